''' <summary>
''' Lets the user choose one set of floor-permission bytes in an embedded FloorListControl, then
''' either save it for every person in the supplied table or exchange it with a card. The
''' constructor stores the table and the FloorAccession object and docks the control into Panel1,
''' and Load binds the table to ListBox1 for display. The OK handler collects every row's UserID,
''' then deletes or batch-updates their floor data through DBStore before closing with
''' DialogResult.OK. The card buttons either write the control's current bytes through the stored
''' FloorAccession or read a fresh FloorAccession and load its bytes into the control.
''' </summary>
Public Class frm_PersonLift_BatchModify

    Private myTable As DataTable = Nothing
    Private Ctr As FloorListControl = Nothing

    ''' <summary>
    ''' Used only by the write-card button, which overwrites its FloorData with the control's
    ''' current selection before each write.
    ''' </summary>
    Private FloorUser As Pool.Mifare.FloorAccession = Nothing

    Public Sub New(ByVal dt As DataTable, ByVal FloorInfo As Pool.Mifare.FloorAccession)
        ' 此调用是必需的。
        Me.InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.FloorUser = FloorInfo
        myTable = dt
        Ctr = New FloorListControl(False, FloorListControl.FType.Mifare)
        Ctr.Dock = DockStyle.Fill
        Me.Panel1.Controls.Add(Ctr)
    End Sub

    Private Sub frm_MifareLift_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '显示数据
        ListBox1.ValueMember = "UserID"
        ListBox1.DisplayMember = "UserName"
        ListBox1.DataSource = myTable
    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Try
            Dim lstID As New List(Of ULong)
            ' Reads from myTable rather than the ListBox selection, so every row is affected. An
            ' empty table gives an empty list that is still passed to DBStore.
            For Each row As DataRow In Me.myTable.Rows
                lstID.Add(CULng(row.Item("UserID")))
            Next
            Dim floordata() As Byte = Ctr.GetFloorData()
            ' If every byte is zero, or the array is empty, the people's floor records are
            ' deleted. For example, {0,0,0} deletes them, while {0,4,0} stops the scan at index 1
            ' and updates them.
            Dim AllIsZero As Boolean = True
            For index As Integer = 0 To floordata.Length - 1
                If floordata(index) > 0 Then
                    AllIsZero = False
                    Exit For
                End If
            Next
            If AllIsZero Then
                DBStore.DeletePersonFloorData(lstID)
            Else
                DBStore.UpdatePersonFloorDataBatch(lstID, floordata)
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' On any exception the form stays open and DialogResult is not set.
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click

    End Sub

    Public Sub SetValue(ByVal B() As Byte)
        ' Presets the control's selection for a caller, the same way a successful card read does.
        Ctr.SetValueForWrite(B)
    End Sub

    Private Sub btn_WriteCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_WriteCard.Click
        Try
            Me.FloorUser.FloorData = Ctr.GetFloorData()
            Dim ErrMsg As String = String.Empty
            Dim DataWritten As Boolean = Pool.MifareCenter.Write_Floor(Me.FloorUser, ErrMsg)
            If Not DataWritten Then
                MessageBox.Show(ErrMsg, Me.btn_WriteCard.Text)
            Else
                MessageBox.Show("写入成功", Me.btn_WriteCard.Text)
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btn_ReadCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ReadCard.Click
        Try
            Dim ParamFloorAccession As New Pool.Mifare.FloorAccession
            Dim ErrMsg As String = String.Empty
            Dim DataRead As Boolean = Pool.MifareCenter.Read_Floor(ParamFloorAccession, ErrMsg)
            If DataRead Then
                ' This only changes the control. Nothing reaches the database until OK is pressed.
                Ctr.SetValueForWrite(ParamFloorAccession.FloorData)
            Else
                MessageBox.Show(ErrMsg, Me.btn_ReadCard.Text)
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
