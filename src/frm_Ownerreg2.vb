' Shows one registration applicant beside the stored owner records found for that applicant's
' name, and lets an operator approve the application against one chosen record. The load handler
' fills both grids from frm_Ownerreg's shared fields and DBStore lookups. The first button writes
' the approval through DBStore, then makes two GET calls to the service at frm_wxsetting.urlser,
' the second only after the first succeeds. The second button opens frm_Ownerreg3.
Imports System.Net
Imports System.IO
Imports Newtonsoft.Json


Public Class frm_Ownerreg2
    ''' <summary>
    ''' Approval date, set only by Button1_Click_1 to today's date with a midnight time part.
    ''' </summary>
    Dim time As DateTime


    Private Sub frm_Ownerreg2_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Row 0 is the applicant's row, added here; nothing else adds rows.
        DataGridView1.ReadOnly = False
        DataGridView1.Rows.Add()
        DataGridView1.Rows(0).Cells(0).Value = frm_Ownerreg.UserName
        DataGridView1.Rows(0).Cells(1).Value = frm_Ownerreg.Sex
        DataGridView1.Rows(0).Cells(2).Value = frm_Ownerreg.PersonalPhone
        DataGridView1.Rows(0).Cells(3).Value = frm_Ownerreg.CredentialNo
        DataGridView1.Rows(0).Cells(4).Value = frm_Ownerreg.Department
        DataGridView1.ReadOnly = True

        Dim dt As New DataTable
        ' The returned table must contain every column name used below, or the column indexer
        ' returns Nothing and the next property access throws.
        dt = DBStore.yezhucheck(frm_Ownerreg.UserName)
        DataGridView2.DataSource = dt
        DataGridView2.Columns("UserID").HeaderText = "业主编号"
        DataGridView2.Columns("UserName").HeaderText = "业主名"
        DataGridView2.Columns("Department").HeaderText = "业主地址"
        DataGridView2.Columns("SexString").HeaderText = "性别"
        DataGridView2.Columns("PersonalPhone").HeaderText = "手机号"
        ' Department is given a header twice; the later text is the one shown.
        DataGridView2.Columns("Department").HeaderText = "住宅地址"


        DataGridView2.Columns("Sex").Visible = False
        DataGridView2.Columns("CardNo").Visible = False

        DataGridView2.Columns("CredentialNo").HeaderText = "身份证号"

        ' Grid row cc is matched to table row cc, which holds while the freshly bound grid is
        ' still unsorted.
        For cc As Integer = 0 To dt.Rows.Count - 1 Step 1             '把业主的部门ID改为业主的部门名
            DataGridView2.Rows(cc).Cells("Department").Value = DBStore.yezhu_department(CStr(DataGridView2.Rows(cc).Cells("Department").Value))
        Next

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        If DataGridView2.SelectedRows.Count = 0 Then
            MessageBox.Show("未选择要更新的记录")
        ElseIf DataGridView2.SelectedRows.Count = 1 Then
            Dim id As ULong
            Dim userid As String
            Dim dep As String
            Dim cardnumber As String
            id = frm_Ownerreg.ID

            userid = CStr(DataGridView2.SelectedRows(0).Cells("UserID").Value)
            ' By now the load loop has replaced the Department ID with its name, so the name is
            ' what gets passed to the update.
            dep = CStr(DataGridView2.SelectedRows(0).Cells("Department").Value)
            cardnumber = CStr(DataGridView2.SelectedRows(0).Cells("CardNo").Value)

            time = DateTime.Now.Date

            ' The database update runs before either push, so a failed push leaves the record
            ' already updated. CULng throws if UserID is empty or non-numeric, and this line is
            ' outside both Try blocks.
            DBStore.Updatayezhu2(id, CULng(userid), dep, cardnumber, time)

            Dim requesturl As String = frm_wxsetting.urlser & "/property/audit/pass?openid=" & frm_Ownerreg.weixin & "&cardNo=" & cardnumber
            Dim request As HttpWebRequest = CType(WebRequest.Create(requesturl), HttpWebRequest)
            request.Method = "GET"

            Try
                Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                Dim responseStram As Stream = response.GetResponseStream
                Dim reader As New StreamReader(responseStram)
                Dim result As String = reader.ReadToEnd
                Console.Write("卡号已推送")
                ' Close does not end this method, so execution continues on to the notification
                ' request.
                Me.Close()
            Catch
                MessageBox.Show("远程服务异常", "推送失败")
                ' Returning here skips the notification when the card push fails.
                Return
            End Try


            ' content packs template fields as name:value pairs separated by |, and %23 is the
            ' percent-encoded # sign.
            requesturl = frm_wxsetting.urlser & "/notify/trade?toUser=" & frm_Ownerreg.weixin & "&templateId=YOUR_TEMPLATE_ID" & "&url=" & "http://link.example/owner" & "&content=first:" & frm_Ownerreg.UserName & "|keyword1:" & "业主注册申请" & "|keyword2:" & "审核通过" & "|remark:" & ":%230000FF"
            request = CType(WebRequest.Create(requesturl), HttpWebRequest)
            request.Method = "GET"

            Try
                Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
                Dim responseStram As Stream = response.GetResponseStream
                Dim reader As New StreamReader(responseStram)
                Dim result As String = reader.ReadToEnd
                Console.Write("提示信息已推送")
                Me.Close()
                ' The owner list form is reinitialised only after both requests succeed.
                frm_Ownerreg.init()
            Catch
                MessageBox.Show("远程服务异常", "推送失败")
            End Try

        Else
            MessageBox.Show("只能选一条记录")
        End If
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click

        Dim frm As New frm_Ownerreg3
        ' Show is modeless, so this form stays usable while frm_Ownerreg3 is open.
        frm.Show()
    End Sub
End Class
