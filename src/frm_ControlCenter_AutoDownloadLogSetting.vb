''' <summary>
''' 自动下载记录设置: kept in the config file under ControlCenter/AutoDownloadLog.
''' </summary>
Public Class frm_ControlCenter_AutoDownloadLogSetting

    ''' <summary>
    ''' LoadConfig and SaveConfig are given the same node path, so the control reads and writes one
    ''' config section.
    ''' </summary>
    Private Sub frm_ControlCenter_AutoDownloadLogSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AutoRunSettingControl1.LoadConfig("ControlCenter/AutoDownloadLog")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The dialog closes with OK only when SaveConfig returns True; when it returns False
            ' or throws, the form stays open.
            If AutoRunSettingControl1.SaveConfig("ControlCenter/AutoDownloadLog") Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
