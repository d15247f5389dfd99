' Collects company contact details, checks a six-digit on-screen code, and emails a registration
' request containing the disk serial number through MailCenter.ApplyForSerialNo. The code is
' regenerated on load and by btnRand. btnSend stays disabled while a send is in progress.
Imports Pool

Public Class frm_SendRegApply

    Public Sub New()
        InitializeComponent()
    End Sub

    Dim Rand = New Random

    Private Sub frm_SendRegApply_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reuses the button handler so a code is already shown before the user types.
        btnRand_Click(sender, e)
    End Sub

    Private Sub btnRand_Click(sender As Object, e As EventArgs) Handles btnRand.Click
        ' Next excludes its upper bound, so the code ranges from 111111 to 999998 and is stored as
        ' text for the string comparison in btnSend_Click.
        lblCode.Text = Rand.next(111111, 999999)
    End Sub

    Private Sub btnSend_Click(sender As System.Object, e As System.EventArgs) Handles btnSend.Click

        If Not Verify.IsNotEmptyInTextBox(txtCompanyName) Then Exit Sub
        If Not Verify.IsNotEmptyInTextBox(txtUser) Then Exit Sub
        If Not Verify.IsNotEmptyInTextBox(txtPhone) Then Exit Sub
        If Not Verify.IsNotEmptyInTextBox(txtAddress) Then Exit Sub
        ' This is an exact string match, so stray spaces in txtCode count as a mismatch.
        If txtCode.Text <> lblCode.Text Then
            MessageBox.Show("验证码错误")
            txtCode.Focus()
            Exit Sub
        End If
        Try
            ' The Finally block re-enables the button on every exit, including the early Exit Sub
            ' below.
            btnSend.Enabled = False
            Dim GetDiskSerialNo As String = Para.GetDiskSerialNo
            If String.IsNullOrEmpty(GetDiskSerialNo) Then
                MessageBox.Show("获取硬件参数失败")
                Exit Sub
            End If

            [Custom].Email.SendEmailMessageIsForbidden = False

            Dim BodyStr As String = "公司名称:" & txtCompanyName.Text.Trim & "<br />" & _
                                    "联系人:" & txtUser.Text.Trim & "<br />" & _
                                    "联系电话:" & txtPhone.Text.Trim & "<br />" & _
                                    "公司地址:" & txtAddress.Text.Trim & "<br />" & _
                                    "邮件发送日期:" & Now.ToString & "<br />" & _
                                    "<br />" & _
                                    "注册申请码:" & GetDiskSerialNo & "<br />"

            Dim ErrorMessage As String = String.Empty
            ' When this returns False, ErrorMessage is shown as the failure text; the form closes
            ' only on success.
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
