Imports Pool

''' <summary>
''' 微信功能申请注册: asks for the WeChat service (the user number and key that 启动微信服务 takes) for
''' this estate, in its province, city and area, mailed with the machine code as frm_SendRegApply
''' mails the program's registration request.
''' </summary>
Public Class frm_weixinreg
    ''' <summary>
    ''' DisplayMember is set before the data arrives. Binding the provinces selects the first one,
    ''' which raises cmbProvince_SelectedIndexChanged; that fills the cities, and their change fills
    ''' the areas.
    ''' </summary>
    Private Sub frm_weixinreg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbProvince.DisplayMember = "name"
        cmbCity.DisplayMember = "name"
        cmbArea.DisplayMember = "name"
        cmbProvince.DataSource = DBStore.provinceload()
    End Sub

    Private Sub cmbProvince_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbProvince.SelectedIndexChanged
        ' Cities are looked up by the province's display name, not by a code.
        cmbCity.DataSource = DBStore.cityload(cmbProvince.Text)
    End Sub

    Private Sub cmbCity_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCity.SelectedIndexChanged
        cmbArea.DataSource = DBStore.areaload(cmbCity.Text)
    End Sub

    Private Sub btnSend_Click(sender As System.Object, e As System.EventArgs) Handles btnSend.Click
        ' The four boxes are checked in order, and the first empty one ends the send.
        If Not Verify.IsNotEmptyInTextBox(txtCompanyName) Then Exit Sub
        If Not Verify.IsNotEmptyInTextBox(txtUser) Then Exit Sub
        If Not Verify.IsNotEmptyInTextBox(txtPhone) Then Exit Sub
        If Not Verify.IsNotEmptyInTextBox(txtAddress) Then Exit Sub
        Try
            ' The button stays disabled while mailing. The Finally block re-enables it on every
            ' path, including the Exit Sub below when no disk serial is found, so the user can try
            ' again.
            btnSend.Enabled = False
            Dim GetDiskSerialNo As String = Para.GetDiskSerialNo
            If String.IsNullOrEmpty(GetDiskSerialNo) Then
                MessageBox.Show("获取硬件参数失败")
                Exit Sub
            End If

            [Custom].Email.SendEmailMessageIsForbidden = False

            ' Each name is resolved within its parent: the province name gives a code, which with
            ' the city name gives the city code. That code with the area name gives the area code
            ' written in brackets in the body.
            Dim citycode As String = DBStore.getcitycode(cmbCity.Text, DBStore.getprovincecode(cmbProvince.Text))
            ' The body is HTML, with <br /> as line breaks. The machine code (disk serial) goes
            ' last.
            Dim BodyStr As String = "微信功能申请注册" & "<br />" & _
                                    "公司名称:" & txtCompanyName.Text.Trim & "<br />" & _
                                    "联系人:" & txtUser.Text.Trim & "<br />" & _
                                    "联系电话:" & txtPhone.Text.Trim & "<br />" & _
                                    "所在地区:" & cmbProvince.Text & cmbCity.Text & cmbArea.Text & "(" & DBStore.getareacode(cmbArea.Text, citycode) & ")<br />" & _
                                    "详细地址:" & txtAddress.Text.Trim & "<br />" & _
                                    "邮件发送日期:" & Now.ToString & "<br />" & _
                                    "<br />" & _
                                    "注册申请码:" & GetDiskSerialNo & "<br />"

            Dim ErrorMessage As String = String.Empty
            ' A False return means failure, and ErrorMessage is then shown. The form closes only
            ' on success, so a failed request can be resent unchanged.
            If Not MailCenter.ApplyForSerialNo(BodyStr, ErrorMessage) Then
                MessageBox.Show(ErrorMessage, "发送失败", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("发送成功")
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            btnSend.Enabled = True
        End Try
    End Sub
End Class
