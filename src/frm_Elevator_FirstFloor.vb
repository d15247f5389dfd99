''' <summary>
''' Sets the label of the lift's lowest floor (e.g. -2 for two basements). Floor rights and calls
''' travel to the lift controllers as floor indexes, so the label lives in the database
''' (FloorStartNumber) and in Para.StartFloorNumber; the selected controllers need no command.
''' </summary>
Public Class frm_Elevator_FirstFloor

    Public Sub New(ByVal Dict As Dictionary(Of Integer, String))
        InitializeComponent()
    End Sub
    Private Sub frm_Elevator_FirstFloor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nud_StartFloor.Minimum = 1 - Para.MaxFloorNo
        nud_StartFloor.Maximum = Para.MaxFloorNo
        nud_StartFloor.Value = Para.StartFloorNumber
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim StartNumber As Integer = CInt(nud_StartFloor.Value)
            DBStore.UpdateElevatorStartFloor(StartNumber)
            Para.StartFloorNumber = StartNumber
            MessageBox.Show("保存成功", Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
