''' <summary>
''' Dialog that edits which user-way doors an owner may pass through. Construction rejects an owner
''' whose UserID is zero or less. Load fills a DoorTreeControl and ticks the doors that DBStore
''' reports as accessible. The user-way button uploads the person to the terminals through that
''' control, closing the dialog only on success and showing the error message otherwise.
''' </summary>
Public Class frmSetAccession
    Private En As DBData.Owner = Nothing
    Private CtrUser As DoorTreeControl = Nothing
    Public Sub New(ByVal Entity As DBData.Owner)
        MyBase.New()
        InitializeComponent()
        If Entity.UserID <= 0 Then
            Throw New Exception("卡未设编号")
        End If
        En = Entity
    End Sub
    Private Sub frmSetAccession_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
        Dim DoorList As List(Of Integer) = DBStore.GetAccessibleDoorListByUserID(En.UserID)
        CtrUser = New DoorTreeControl(Para.TypeOfDoor.UserWay)
        With CtrUser
            .Dock = DockStyle.Fill
            pnlUser.Controls.Add(CtrUser)
            .LoadData()
            .SetValue(DoorList)
        End With

    End Sub
    Private Sub btnUserWay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserWay.Click
        Try
            CtrUser.UploadPersonToTerminal(En)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text)
        End Try

    End Sub

    Private Sub btnCarWay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCarWay.Click

    End Sub
End Class
