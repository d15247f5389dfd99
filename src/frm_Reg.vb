' Registers the program to this machine's disk serial number. On load, the form shows the serial.
' The register button decrypts the entered code, reads lists/ApplyCode from the resulting XML and
' compares it with the serial. On a match, it stores the entered code as a system parameter and
' releases the trial. Cancel either closes the form or exits the application, depending on whether
' the trial has ended.
Imports System.Text
Imports System.Management
Imports Pool
Public Class frm_Reg
    Private Sub frm_Reg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtCode.Text = String.Empty
        txtCode.Focus()
        tbxHard.Text = Para.GetDiskSerialNo
    End Sub

    Private Sub btnReg_Click(sender As Object, e As EventArgs) Handles btnReg.Click
        If Verify.IsNotEmptyInTextBox(txtCode) Then
            Try
                Dim str As String = txtCode.Text.Trim

                Dim pwdstr As String
                Try
                    ' If decryption throws, the code is reported as unrecognizable and the text
                    ' box is refocused with its text selected.
                    pwdstr = Crypto.Decrypt(str)

                Catch ex As Exception
                    MessageBox.Show("无法识别的注册码")
                    txtCode.Focus()
                    txtCode.SelectAll()
                    Return
                End Try


                Try
                    Dim doc As New Xml.XmlDocument
                    ' With no resolver, LoadXml does not fetch external resources referenced by
                    ' the decrypted text.
                    doc.XmlResolver = Nothing
                    doc.LoadXml(pwdstr)
                    Dim ele As Xml.XmlElement = doc.SelectSingleNode("lists/ApplyCode")
                    ' If the node is missing, ele is Nothing and InnerText throws, so control
                    ' lands in the catch that reports missing authorization info.
                    pwdstr = ele.InnerText
                Catch ex As Exception
                    MessageBox.Show("无授权信息,无法注册")
                    txtCode.Focus()
                    txtCode.SelectAll()
                    Return
                End Try

                Dim hard As String = Para.GetDiskSerialNo
                If pwdstr = hard Then

                    Dim sp As New DBData.SysPara
                    sp.Flag = Para.SysParaType.RegInfo
                    ' The trimmed, still-encrypted code is saved as UTF-8 bytes, not the decrypted
                    ' serial.
                    sp.Data = Encoding.UTF8.GetBytes(str)
                    DBStore.AddSysPara(sp)
                    Law.ReleaseTrial()
                    MessageBox.Show("注册成功")
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                    Return
                Else
                    MessageBox.Show("申请码错误!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCode.Focus()
                    txtCode.SelectAll()
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCode.Focus()
                txtCode.SelectAll()
            End Try

        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' Once the trial has ended, cancelling exits the whole application instead of just closing
        ' the form.
        If Not Law.IsInTrialEnd Then
            Me.Close()
        Else
            Application.Exit()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http://www.vendor.example/")
    End Sub
End Class
