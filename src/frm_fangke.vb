''' <summary>
''' 访客申请管理: the visitor applications owners sent through WeChat, searched by owner or visitor
''' name or phone, and the controllers whose doors a visitor's WeChat may open (fangke.auth).
''' </summary>
Public Class frm_fangke
    Private Sub frm_fangke_Load(sender As Object, e As EventArgs) Handles Me.Load
        ComboBox1.SelectedIndex = 0
        ShowList(DBStore.Loadfangkeall())
        ' The terminal combo shows each Name, and its SelectedValue is the TerminalID that Button2
        ' turns into a controller number.
        ComboBox2.DataSource = Terminal.Copy
        ComboBox2.DisplayMember = "Name"
        ComboBox2.ValueMember = "TerminalID"
        LoadDoors()
    End Sub

    ''' <summary>
    ''' Each table from the visitor loaders must have all the columns named below. The card column
    ''' stays in the data but is hidden.
    ''' </summary>
    Private Sub ShowList(ByVal dt As DataTable)
        DataGridView1.DataSource = dt
        DataGridView1.Columns("ID").HeaderText = "序号"
        DataGridView1.Columns("UserName").HeaderText = "业主名"
        DataGridView1.Columns("weixin").Visible = False
        DataGridView1.Columns("PersonalPhone").HeaderText = "业主手机"
        DataGridView1.Columns("visitorname").HeaderText = "访客名"
        DataGridView1.Columns("visitorphone").HeaderText = "访客手机"
        DataGridView1.Columns("note").HeaderText = "来访事由"
        DataGridView1.Columns("car").HeaderText = "车牌号"
        DataGridView1.Columns("card").Visible = False
        DataGridView1.Columns("reqtime").HeaderText = "来访时间"
        DataGridView1.Columns("time").HeaderText = "申请时间"
    End Sub

    ''' <summary>
    ''' Fields by index: 0 owner name, 1 owner phone, 2 visitor name, 3 visitor phone. An unchecked
    ''' CheckBox1 reloads everything. A checked one with an empty box stops without a query.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            If CheckBox1.Checked = True Then
                If Pool.Verify.IsNotEmptyInTextBox(TextBox1) = False Then Exit Sub
                Dim textb As String = TextBox1.Text.Trim
                ' The case numbers follow the ComboBox item order.
                Select Case ComboBox1.SelectedIndex
                    Case 0
                        ShowList(DBStore.LoadfangkebyUserName(textb))
                    Case 1
                        ShowList(DBStore.LoadfangkebyPersonalPhone(textb))
                    Case 2
                        ShowList(DBStore.Loadfangkebyvisitorname(textb))
                    Case 3
                        ShowList(DBStore.Loadfangkebyvisitorphone(textb))
                End Select
            Else
                ShowList(DBStore.Loadfangkeall())
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The ID column is hidden but kept, because Button3 reads it to pick the row to delete.
    ''' </summary>
    Private Sub LoadDoors()
        DataGridView2.DataSource = DBStore.Loadweixindevice()
        DataGridView2.Columns("ID").Visible = False
        DataGridView2.Columns("door").HeaderText = "控制器编号"
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' SelectedValue is Nothing when no terminal is listed or none is chosen. Adding a
        ' controller already in the list is not checked here.
        If ComboBox2.SelectedValue Is Nothing Then MessageBox.Show("未选择控制器") : Exit Sub
        DBStore.addweixindoor(CInt(ComboBox2.SelectedValue))
        LoadDoors()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If DataGridView2.SelectedRows.Count = 0 Then MessageBox.Show("未选择要删除的控制器") : Exit Sub
        ' Deletes by the row's hidden ID, the list entry's own key, not by the controller number
        ' shown in the door column.
        DBStore.deleteweixindoor(CInt(DataGridView2.SelectedRows(0).Cells("ID").Value))
        LoadDoors()
    End Sub
End Class
