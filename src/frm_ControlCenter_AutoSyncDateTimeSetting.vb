''' <summary>
''' 自动校正设置: kept in the config file under ControlCenter/AutoSyncDateTime.
''' </summary>
Public Class frm_ControlCenter_AutoSyncDateTimeSetting

    ''' <summary>
    ''' The path here must match the one passed to SaveConfig below, or the saved settings would not
    ''' be loaded again.
    ''' </summary>
    Private Sub frm_ControlCenter_AutoSyncDateTimeSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AutoRunSettingControl1.LoadConfig("ControlCenter/AutoSyncDateTime")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' OK is returned and the form closed only when SaveConfig reports True; a False result
            ' or an exception leaves it open.
            If AutoRunSettingControl1.SaveConfig("ControlCenter/AutoSyncDateTime") Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
