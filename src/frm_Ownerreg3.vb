Imports System.Net
Imports MySql.Data.MySqlClient
Imports System.IO
Public Class frm_Ownerreg3

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only the rejection reason is percent-escaped; the user name and openid from frm_Ownerreg
        ' go into the query string as they are.
        Dim request As HttpWebRequest = WebRequest.Create(frm_wxsetting.urlser + "/notify/trade?toUser=" + frm_Ownerreg.weixin + "&templateId=<TEMPLATE_ID>" + "&url=" + "http://link.example/notice" + "&content=first:" + frm_Ownerreg.UserName + "|keyword1:" + "业主注册申请" + "|keyword2:" + "被拒绝" + "|remark:" + "拒绝理由：" + Uri.EscapeDataString(TextBox1.Text.Trim) + ":%230000FF")
        request.Method = "GET"
        Try
            ' A network failure or an error status throws here and jumps to the outer Catch, so no
            ' database change happens unless the push succeeds.
            Using response As HttpWebResponse = request.GetResponse()
                Using reader As StreamReader = New StreamReader(response.GetResponseStream)
                    Dim text As String = reader.ReadToEnd
                End Using
            End Using
            MessageBox.Show("信息已推送")
            DBStore.yezhurejectbyweixin(frm_Ownerreg.weixin)
            Dim mycon As MySqlConnection
            Dim scon As String = "server=db.example;uid=<DB_USER>;pwd=<DB_PASSWORD>;database=wpm"
            mycon = New MySqlConnection(scon)
            ' Deletes the wpm_user row for the same openid after DBStore records the rejection.
            Dim sql As String = "delete from wpm_user where openid=@openid"
            Dim cmd As New MySqlCommand(sql, mycon)
            cmd.Parameters.AddWithValue("@openid", frm_Ownerreg.weixin)
            Try
                mycon.Open()
                cmd.ExecuteNonQuery()
            Finally
                mycon.Close()
            End Try
            ' Reloads the parent registration form so the removed applicant disappears before this
            ' dialog closes.
            frm_Ownerreg.init()
            Me.Close()
        Catch ee As Exception
            MessageBox.Show("远程服务异常", "推送失败")
        End Try

    End Sub
End Class
