''' <summary>
''' Shows registration records from DBStore in DataGridView1 and lets the user open a pending one
''' for review. Each load (form Load, init, Button1) rebinds the grid, renames the column headers
''' and hides the weixin and Sex columns, so the column names returned by DBStore must match the
''' ones used here. Button1 either filters by the field picked in ComboBox1 when CheckBox1 is
''' checked, or reloads everything. Button3 copies the selected pending row into the public fields
''' before showing a new frm_Ownerreg2.
''' </summary>
Public Class frm_Ownerreg
    ''' <summary>
    ''' These fields hold the row last taken by Button3 and keep their values until another pending
    ''' row is chosen; being public, they can be read from outside the form.
    ''' </summary>
    Public ID As ULong
    Public UserName As String
    Public Sex As String
    Public weixin As String
    Public PersonalPhone As String
    Public CredentialNo As String
    Public Department As String
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' When CheckBox1 is unchecked the search text and ComboBox1 are ignored and all
            ' records are loaded.
            If CheckBox1.Checked = True Then
                ' The search stops without querying when IsNotEmptyInTextBox returns False.
                If Pool.Verify.IsNotEmptyInTextBox(TextBox1) = False Then Exit Sub
                Dim textb As String = TextBox1.Text.Trim
                ' The index picks the field to search: 0 UserName, 1 PersonalPhone, 2
                ' CredentialNo, 3 status. Any other index, such as -1 with nothing selected,
                ' matches no Case, so dt stays an empty DataTable with no columns.
                Dim selecti As Integer = ComboBox1.SelectedIndex
                Dim dt As New System.Data.DataTable()
                Select Case selecti
                    Case 0
                        dt = DBStore.LoadyezhubyUserName(textb)
                    Case 1
                        dt = DBStore.LoadyezhubyPersonalPhone(textb)
                    Case 2
                        dt = DBStore.LoadyezhubyCredentialNo(textb)
                    Case 3
                        dt = DBStore.Loadyezhubystatus(textb)
                End Select
                ' With no columns bound, Columns("ID") returns Nothing and setting HeaderText
                ' throws; the Catch below then shows that message.
                DataGridView1.DataSource = dt
                DataGridView1.Columns("ID").HeaderText = "序号"
                DataGridView1.Columns("UserID").HeaderText = "业主编号"
                DataGridView1.Columns("UserName").HeaderText = "业主名"
                DataGridView1.Columns("weixin").Visible = False
                DataGridView1.Columns("Sex").Visible = False
                DataGridView1.Columns("PersonalPhone").HeaderText = "业主手机"
                DataGridView1.Columns("CredentialNo").HeaderText = "业主身份证"
                DataGridView1.Columns("Department").HeaderText = "业主地址"
                DataGridView1.Columns("CardNo").HeaderText = "业主卡号"
                DataGridView1.Columns("status").HeaderText = "当前状态"
                DataGridView1.Columns("time").HeaderText = "申请时间"
            Else
                DataGridView1.DataSource = DBStore.Loadyezhuall()
                DataGridView1.Columns("ID").HeaderText = "序号"
                DataGridView1.Columns("UserID").HeaderText = "业主编号"
                DataGridView1.Columns("UserName").HeaderText = "业主名"
                DataGridView1.Columns("weixin").Visible = False
                DataGridView1.Columns("Sex").Visible = False
                DataGridView1.Columns("PersonalPhone").HeaderText = "业主手机"
                DataGridView1.Columns("CredentialNo").HeaderText = "业主身份证"
                DataGridView1.Columns("Department").HeaderText = "业主地址"
                DataGridView1.Columns("CardNo").HeaderText = "业主卡号"
                DataGridView1.Columns("status").HeaderText = "当前状态"
                DataGridView1.Columns("time").HeaderText = "申请时间"
            End If
        Catch ex As Exception
            ' Any exception from the query or the column setup ends up here, and the grid keeps
            ' whatever DataSource was assigned last.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub frm_Ownerreg_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Unlike Button1, Load has no Try, so a failed query or a missing column propagates out of
        ' the Load event.
        DataGridView1.DataSource = DBStore.Loadyezhuall()
        DataGridView1.Columns("ID").HeaderText = "序号"
        DataGridView1.Columns("UserID").HeaderText = "业主编号"
        DataGridView1.Columns("UserName").HeaderText = "业主名"
        DataGridView1.Columns("weixin").Visible = False
        DataGridView1.Columns("Sex").Visible = False
        DataGridView1.Columns("PersonalPhone").HeaderText = "业主手机"
        DataGridView1.Columns("CredentialNo").HeaderText = "业主身份证"
        DataGridView1.Columns("Department").HeaderText = "业主地址"
        DataGridView1.Columns("CardNo").HeaderText = "业主卡号"
        DataGridView1.Columns("status").HeaderText = "当前状态"
        DataGridView1.Columns("time").HeaderText = "申请时间"
    End Sub
    ''' <summary>
    ''' Same rebinding as Load, public so other code can refresh the grid.
    ''' </summary>
    Public Sub init()
        DataGridView1.DataSource = DBStore.Loadyezhuall()
        DataGridView1.Columns("ID").HeaderText = "序号"
        DataGridView1.Columns("UserID").HeaderText = "业主编号"
        DataGridView1.Columns("UserName").HeaderText = "业主名"
        DataGridView1.Columns("weixin").Visible = False
        DataGridView1.Columns("Sex").Visible = False
        DataGridView1.Columns("PersonalPhone").HeaderText = "业主手机"
        DataGridView1.Columns("CredentialNo").HeaderText = "业主身份证"
        DataGridView1.Columns("Department").HeaderText = "业主地址"
        DataGridView1.Columns("CardNo").HeaderText = "业主卡号"
        DataGridView1.Columns("status").HeaderText = "当前状态"
        DataGridView1.Columns("time").HeaderText = "申请时间"
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The colon keeps Exit Sub on the If line, so it runs only when no row is selected.
        If DataGridView1.SelectedRows.Count = 0 Then MessageBox.Show("未选择要审核的记录") : Exit Sub
        ' Only the first selected row is checked, and it passes only if its status text equals the
        ' pending value exactly.
        If DataGridView1.SelectedRows.Item(0).Cells("status").Value = "等待审核" Then
            ' Cell values are converted implicitly to the field types on assignment, ULong for ID
            ' and String for the rest.
            ID = DataGridView1.SelectedRows.Item(0).Cells("ID").Value
            UserName = DataGridView1.SelectedRows.Item(0).Cells("UserName").Value
            Sex = DataGridView1.SelectedRows.Item(0).Cells("Sex").Value
            weixin = DataGridView1.SelectedRows.Item(0).Cells("weixin").Value
            PersonalPhone = DataGridView1.SelectedRows.Item(0).Cells("PersonalPhone").Value
            CredentialNo = DataGridView1.SelectedRows.Item(0).Cells("CredentialNo").Value
            Department = DataGridView1.SelectedRows.Item(0).Cells("Department").Value
            ' Each click creates and shows a new modeless window, so several can be open at once.
            Dim dgf As New frm_Ownerreg2
            dgf.Show()
        Else
            ' Reached for any status other than the pending one.
            MessageBox.Show("该记录是已审核记录")
        End If
    End Sub
End Class
