''' <summary>
''' 物业资讯发布: the estate's news as WeChat lists it (zixun.submit): publish, search by title and by
''' publishing time, edit and delete the selected item.
''' </summary>
Public Class frm_zixun
    Private Sub frm_zixun_Load(sender As Object, e As EventArgs) Handles Me.Load
        ShowList(DBStore.Loadzixunall())
    End Sub

    ''' <summary>
    ''' The status column stays in the data but is hidden from the grid.
    ''' </summary>
    Private Sub ShowList(ByVal dt As DataTable)
        DataGridView1.DataSource = dt
        DataGridView1.Columns("ID").HeaderText = "序号"
        DataGridView1.Columns("title").HeaderText = "标题"
        DataGridView1.Columns("text").HeaderText = "内容"
        DataGridView1.Columns("time").HeaderText = "发布时间"
        DataGridView1.Columns("status").Visible = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' The end day is included: the range runs to the start of the day after it.
            Dim time1 As Date = DateTimePicker1.Value.Date
            Dim time2 As Date = DateTimePicker2.Value.Date.AddDays(1)
            ' Both boxes checked means title and time together; one checked means that filter
            ' alone; neither reloads all. The title text is passed even when empty, as no
            ' emptiness check is made here.
            If CheckBox1.Checked AndAlso CheckBox2.Checked Then
                ShowList(DBStore.Loadzixunbytimeandtitle(TextBox1.Text.Trim, time1, time2))
            ElseIf CheckBox1.Checked Then
                ShowList(DBStore.Loadzixunbytitle(TextBox1.Text.Trim))
            ElseIf CheckBox2.Checked Then
                ShowList(DBStore.Loadzixunbytime(time1, time2))
            Else
                ShowList(DBStore.Loadzixunall())
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' Fills the edit boxes from the selected item, which Button3 overwrites by ID. Button2
        ' ignores the selection and publishes the boxes as a new item.
        TextBox2.Text = DataGridView1.SelectedRows(0).Cells("title").Value.ToString
        TextBox3.Text = DataGridView1.SelectedRows(0).Cells("text").Value.ToString
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Pool.Verify.IsNotEmptyInTextBox(TextBox2) = False Then Exit Sub
        If Pool.Verify.IsNotEmptyInTextBox(TextBox3) = False Then Exit Sub
        ' Publishes with Now as its time. The reload then shows every item, dropping any search
        ' filter.
        DBStore.zixunset(TextBox2.Text.Trim, TextBox3.Text.Trim, Now)
        MessageBox.Show("发布成功")
        ShowList(DBStore.Loadzixunall())
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If DataGridView1.SelectedRows.Count = 0 Then MessageBox.Show("未选择要修改的资讯") : Exit Sub
        If Pool.Verify.IsNotEmptyInTextBox(TextBox2) = False Then Exit Sub
        If Pool.Verify.IsNotEmptyInTextBox(TextBox3) = False Then Exit Sub
        ' Overwrites title and text of the selected item, found by its ID cell, and passes Now
        ' alongside them.
        DBStore.Updatazixun(CULng(DataGridView1.SelectedRows(0).Cells("ID").Value), TextBox2.Text.Trim, TextBox3.Text.Trim, Now)
        MessageBox.Show("修改成功")
        ShowList(DBStore.Loadzixunall())
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If DataGridView1.SelectedRows.Count = 0 Then MessageBox.Show("未选择要删除的资讯") : Exit Sub
        ' Any answer but Yes, including closing the box, cancels the delete.
        If MessageBox.Show("确定删除该资讯吗?", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        DBStore.Deletezixun(CULng(DataGridView1.SelectedRows(0).Cells("ID").Value))
        ShowList(DBStore.Loadzixunall())
    End Sub
End Class
