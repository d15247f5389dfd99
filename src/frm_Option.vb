''' <summary>
''' 选项：写入程序启动时读取的配置（小区名称、控制器与远程客户端的监听、功能模块菜单、电梯底楼），
''' 重新启动软件后生效。
''' </summary>
Public Class frm_Option
    Private Sub frm_Option_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtCompany.Text = Pool.Func.GetNodeValue("Option/Company")
        ' Only "1" turns on the fixed-IP mode; the CheckedChanged handler below sets the IP box's
        ' Enabled state when this changes the check state.
        chkListenIPMode.Checked = (Pool.Func.GetNodeValue("Option/ListenIPMode") = "1")
        txtListenIP.Text = Pool.Func.GetNodeValue("Option/ListenIP")
        ' 与 MainForm 一样，未设置的端口为 2000 和 2001
        txtListenPort.Text = Pool.Func.GetNodeValue("Option/ListenPort")
        ' A missing or non-numeric stored port is shown as the default, so saving without editing
        ' writes "2000" (and "2001" below) into the config.
        If Not IsNumeric(txtListenPort.Text) Then txtListenPort.Text = "2000"
        txtClientPortSDK.Text = Pool.Func.GetNodeValue("Option/ClientPortSDK")
        If Not IsNumeric(txtClientPortSDK.Text) Then txtClientPortSDK.Text = "2001"
        ' The three module flags follow the same rule: "1" ticks the box, anything else leaves it
        ' clear.
        chk_dtgl.Checked = (Pool.Func.GetNodeValue("Option/dtgl") = "1")
        chk_fkgl.Checked = (Pool.Func.GetNodeValue("Option/fkgl") = "1")
        chk_ssjk.Checked = (Pool.Func.GetNodeValue("Option/ssjk") = "1")
        chkEnableGroundFloor.Checked = (Pool.Func.GetNodeValue("Lift/Option/EnableGroundFloor") = "1")
    End Sub

    Private Sub chkListenIPMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkListenIPMode.CheckedChanged
        txtListenIP.Enabled = chkListenIPMode.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The IP is required only when the fixed-IP mode is on; with it off, whatever text is in
        ' the box is still saved below.
        If chkListenIPMode.Checked AndAlso Not Pool.Verify.IsNotEmptyInTextBox(txtListenIP) Then Exit Sub
        ' Both ports must be whole numbers from 1 to 65535; the first failing check ends the
        ' handler and the form stays open with nothing written.
        If Not Pool.Verify.IsPureNumberInRangeInTextBoxAndNotEmpty(txtListenPort, 1, 65535) Then Exit Sub
        If Not Pool.Verify.IsPureNumberInRangeInTextBoxAndNotEmpty(txtClientPortSDK, 1, 65535) Then Exit Sub
        Try
            Dim dic As New Dictionary(Of String, String)
            dic.Add("Company", txtCompany.Text.Trim)
            dic.Add("ListenIPMode", If(chkListenIPMode.Checked, "1", "0"))
            dic.Add("ListenIP", txtListenIP.Text.Trim)
            dic.Add("ListenPort", txtListenPort.Text.Trim)
            dic.Add("ClientPortSDK", txtClientPortSDK.Text.Trim)
            dic.Add("dtgl", If(chk_dtgl.Checked, "1", "0"))
            dic.Add("fkgl", If(chk_fkgl.Checked, "1", "0"))
            dic.Add("ssjk", If(chk_ssjk.Checked, "1", "0"))
            Pool.Func.WriteConfig(dic, "Option")
            ' The ground-floor flag lives under Lift/Option rather than the Option node, so it is
            ' written on its own after the dictionary.
            Pool.Func.WriteConfig("Lift/Option/EnableGroundFloor", If(chkEnableGroundFloor.Checked, "1", "0"))
            ' The running program is not updated; the values are read when the software next
            ' starts.
            MessageBox.Show("保存成功,重新启动软件后生效", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
