' Lets the user choose which person doors and car gates the monitor uses for entry and exit, drawn
' from doors that are unbound or bound to the current user. LoadData fills four combo boxes from
' DBStore.LoadDoor and preselects each one from its saved config node through SetDoorID.
' btnOK_Click works in reverse: GetDoorID extracts each ID, the IDs are written back to config,
' the non-empty ones go to DBStore.UpdateDoorBindInfo, and OnRefresh is raised. Both directions
' depend on items being formatted as "[ID]Name".
Imports Pool

Public Class frm_Monitor_Door_Setting
    ''' <summary>
    ''' Shared, so listeners can subscribe without holding a reference to a form instance.
    ''' </summary>
    Public Shared Event OnRefresh()
    Public Sub New()
        InitializeComponent()
        ' The capture tab is detached during construction, so it is never displayed.
        TabControl1.TabPages.Remove(Me.TabCapture)
    End Sub

    Private Sub frm_Monitor_Door_Setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub LoadData()
        Try
            cmbInDoor.Items.Clear()
            cmbOutDoor.Items.Clear()
            cmbInCar.Items.Clear()
            cmbOutCar.Items.Clear()
            ' Each list gets this placeholder at index 0. SetDoorID selects it when no ID is
            ' saved, and GetDoorID turns it back into an empty ID because its bracketed text is
            ' not numeric.
            Dim notFound As String = "[未设定]"
            cmbInDoor.Items.Add(notFound)
            cmbOutDoor.Items.Add(notFound)
            cmbInCar.Items.Add(notFound)
            cmbOutCar.Items.Add(notFound)
            Using DT As DataTable = DBStore.LoadDoor(String.Empty)
                For Each row As DataRow In DT.Rows
                    Dim _bindInfo As Object = row("BindInfo")
                    ' A door is listed only if its BindInfo is null or empty, or equals the
                    ' current user, so doors bound to other users are hidden.
                    If _bindInfo Is DBNull.Value _
                        OrElse String.IsNullOrEmpty(_bindInfo) _
                        OrElse _bindInfo = Func.UserName Then
                        Dim S As String = "[" & row("DoorID") & "]" & row("DoorName")
                        ' Type 0 fills the two door lists and type 1 the two car lists; any other
                        ' type is skipped.
                        Select Case row("DoorType")
                            Case 0
                                cmbInDoor.Items.Add(S)
                                cmbOutDoor.Items.Add(S)
                            Case 1
                                cmbInCar.Items.Add(S)
                                cmbOutCar.Items.Add(S)
                        End Select
                    End If
                Next
            End Using
            Dim doorID As String
            doorID = Func.GetNodeValue("Monitor/Door/InDoorID")
            SetDoorID(doorID, cmbInDoor)

            doorID = Func.GetNodeValue("Monitor/Door/OutDoorID")
            SetDoorID(doorID, cmbOutDoor)

            doorID = Func.GetNodeValue("Monitor/Door/InCarID")
            SetDoorID(doorID, cmbInCar)

            doorID = Func.GetNodeValue("Monitor/Door/OutCarID")
            SetDoorID(doorID, cmbOutCar)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SetDoorID(ByVal S As String, ByVal cmb As ComboBox)
        If String.IsNullOrEmpty(S) Then
            cmb.SelectedIndex = 0
            Return
        End If
        ' The closing bracket makes the prefix test exact: ID 12 becomes "[12]", which matches
        ' "[12]Gate" at position 0 but not "[120]Gate". If nothing matches, the selection is left
        ' unchanged.
        S = "[" & S & "]"
        For Each curItem As String In cmb.Items
            If curItem.IndexOf(S) = 0 Then
                cmb.Text = curItem
                Return
            End If
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim imagePath As String = txtCapturedImagePath.Text.Trim
            Dim inDoorID As String = GetDoorID(cmbInDoor.Text)
            Dim outDoorID As String = GetDoorID(cmbOutDoor.Text)
            Dim inCarID As String = GetDoorID(cmbInCar.Text)
            Dim outCarID As String = GetDoorID(cmbOutCar.Text)
            Dim lst As New List(Of String)
            If Not String.IsNullOrEmpty(inDoorID) Then lst.Add(inDoorID)
            If Not String.IsNullOrEmpty(outDoorID) Then lst.Add(outDoorID)
            If Not String.IsNullOrEmpty(inCarID) Then lst.Add(inCarID)
            If Not String.IsNullOrEmpty(outCarID) Then lst.Add(outCarID)
            Func.WriteConfig("Monitor/Door/InDoorID", inDoorID)
            Func.WriteConfig("Monitor/Door/OutDoorID", outDoorID)
            Func.WriteConfig("Monitor/Door/InCarID", inCarID)
            Func.WriteConfig("Monitor/Door/OutCarID", outCarID)
            ' Only non-empty IDs are bound. A door chosen for two roles appears twice in this
            ' list.
            Dim doorLst As New List(Of Integer)
            For i As Integer = 0 To lst.Count - 1
                doorLst.Add(CInt(lst(i)))
            Next
            DBStore.UpdateDoorBindInfo(doorLst)

            ' Raised after the config is written, so listeners reload the new values.
            RaiseEvent OnRefresh()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the text between the leading bracket and the first "]": "[12]Gate" has k = 3, so
    ''' Substring(1, 2) gives "12". Empty text or a non-numeric ID yields an empty string.
    ''' </summary>
    Private Function GetDoorID(ByVal s As String) As String
        If String.IsNullOrEmpty(s) Then
            Return String.Empty
        End If
        Dim k As Integer = s.IndexOf("]")
        Dim doorID As String = s.Substring(1, k - 1)
        If Not IsNumeric(doorID) Then
            Return String.Empty
        End If
        Return doorID
    End Function

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim F As New FolderBrowserDialog
        If F.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtCapturedImagePath.Text = F.SelectedPath
        End If
    End Sub
End Class
