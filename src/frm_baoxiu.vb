''' <summary>
''' 报修管理: the repair requests owners sent through WeChat (baoxiu.submit), searched by owner name,
''' phone or status; the selected request's status and result are saved with Updatabaoxiu.
''' </summary>
Public Class frm_baoxiu
    ''' <summary>
    ''' Selecting index 0 (owner name) up front matters because at -1 a checked search would match
    ''' no Case in Button1_Click and leave the grid as it was.
    ''' </summary>
    Private Sub frm_baoxiu_Load(sender As Object, e As EventArgs) Handles Me.Load
        ComboBox1.SelectedIndex = 0
        ShowList(DBStore.Loadbaoxiuall())
    End Sub

    ''' <summary>
    ''' Every load and search result goes through here, so each table DBStore returns must carry all
    ''' nine column names used below; if one is absent, that header line fails.
    ''' </summary>
    Private Sub ShowList(ByVal dt As DataTable)
        DataGridView1.DataSource = dt
        DataGridView1.Columns("ID").HeaderText = "序号"
        DataGridView1.Columns("UserName").HeaderText = "业主名"
        DataGridView1.Columns("weixin").Visible = False
        DataGridView1.Columns("PersonalPhone").HeaderText = "业主手机"
        DataGridView1.Columns("status").HeaderText = "维修状态"
        DataGridView1.Columns("note").HeaderText = "报修内容"
        DataGridView1.Columns("result").HeaderText = "处理结果"
        DataGridView1.Columns("time").HeaderText = "报修时间"
        DataGridView1.Columns("time2").HeaderText = "处理时间"
    End Sub

    ''' <summary>
    ''' With CheckBox1 unchecked, the text and field are ignored and every request is reloaded. With
    ''' it checked and the box empty, IsNotEmptyInTextBox returns False and the grid is left
    ''' unchanged. DBStore errors are shown in a message box.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            If CheckBox1.Checked = True Then
                If Pool.Verify.IsNotEmptyInTextBox(TextBox1) = False Then Exit Sub
                Dim textb As String = TextBox1.Text.Trim
                ' The case numbers follow the ComboBox item order: name, phone, status.
                Select Case ComboBox1.SelectedIndex
                    Case 0
                        ShowList(DBStore.LoadbaoxiubyUsername(textb))
                    Case 1
                        ShowList(DBStore.LoadbaoxiubyPersonalPhone(textb))
                    Case 2
                        ShowList(DBStore.Loadbaoxiubystatus(textb))
                End Select
            Else
                ShowList(DBStore.Loadbaoxiuall())
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the first selected row's status and result into the editors, so Button2 saves the
    ''' user's changes over the row's current values rather than over blanks.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ComboBox2.Text = DataGridView1.SelectedRows(0).Cells("status").Value.ToString
        TextBox2.Text = DataGridView1.SelectedRows(0).Cells("result").Value.ToString
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If DataGridView1.SelectedRows.Count = 0 Then MessageBox.Show("未选择要处理的记录") : Exit Sub
        ' The record is chosen by its ID cell, converted with CULng. ComboBox2.Text is sent as
        ' typed, so it need not be one of the list's items. Now is passed as the handling time.
        DBStore.Updatabaoxiu(CULng(DataGridView1.SelectedRows(0).Cells("ID").Value), ComboBox2.Text, TextBox2.Text.Trim, Now)
        MessageBox.Show("保存成功")
        ' Re-running the search keeps the user's filter while showing the saved values. If the
        ' filter box has since been emptied with CheckBox1 on, the refresh stops silently.
        Button1_Click(sender, e)
    End Sub
End Class
