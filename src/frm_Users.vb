Imports System.Windows.Forms

Public Class frm_Users
    Implements Pool.IForm
    Public Shared ReadOnly ModuleID As Integer = 504

    Private Sub frm_Users_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns are not generated from the table, so only the grid's designed columns appear;
        ' the cell lookups by name below ("UserName", "RoleID", "Password" and so on) depend on
        ' those designed column names.
        Me.DataGridView1.AutoGenerateColumns = False
        LoadData()
    End Sub

    Sub LoadData()
        Try
            ' DoEvents lets the wait cursor paint before the load blocks the UI thread; the
            ' Finally block restores the cursor even if the load throws.
            Me.Cursor = Cursors.WaitCursor : Application.DoEvents()
            Dim Dt As DataTable = DBStore.LoadUsers()
            Me.DataGridView1.DataSource = Dt
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub btn_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Refresh.Click
        LoadData()
    End Sub

    Private Sub btn_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_add.Click

        Dim fuser As New frm_Users_Add
        fuser.IsAdd = True
        ' The add dialog reloads this grid through its OnRefresh event rather than through its
        ' dialog result, so the list can refresh while the dialog is still open.
        AddHandler fuser.OnRefresh, AddressOf LoadData
        fuser.ShowDialog()
        fuser.Dispose()
    End Sub

    Private Sub btn_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_edit.Click
        ' Only the first selected row is edited, even when several rows are selected.
        If Not Pool.Verify.IsRowsSelected(DataGridView1) Then Exit Sub
        Try
            Dim DR As DataGridViewRow = DataGridView1.SelectedRows(0)
            Dim fuser As New frm_Users_Add
            fuser.IsAdd = False
            fuser.txt_UserName.Text = DR.Cells("UserName").Value
            fuser.txt_Note.Text = Convert.ToString(DR.Cells("Note").Value)
            ' The grid holds the stored password string, which is decoded here; the confirm box is
            ' then filled with the same text so both fields start equal.
            fuser.txt_Password.Text = Pool.Encrypt.DeEncryptString(Convert.ToString(DR.Cells("Password").Value))
            fuser.txt_PasswordConfirm.Text = fuser.txt_Password.Text
            fuser.txt_NickName.Text = Convert.ToString(DR.Cells("NickName").Value)
            ' A RoleID of 0 means no role, so the combo is left with nothing selected instead of
            ' being set to a value it does not list.
            If DR.Cells("RoleID").Value = 0 Then
                fuser.cbo_Roles.SelectedIndex = -1
            Else
                fuser.cbo_Roles.SelectedValue = DR.Cells("RoleID").Value
            End If
            ' The role of the user named "system" (any letter case) cannot be changed from this
            ' dialog.
            If DR.Cells("UserName").Value.ToString.ToLower = "system" Then
                fuser.cbo_Roles.Enabled = False
            End If
            If fuser.ShowDialog() = DialogResult.OK Then

                LoadData()
            End If
            fuser.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_delete.Click
        If Not Pool.Verify.IsRowsSelected(DataGridView1) Then Exit Sub
        If MessageBox.Show("确定删除选定的记录吗", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        Try
            Dim IDs As New List(Of String)
            For Each DR As DataGridViewRow In Me.DataGridView1.SelectedRows
                ' Rows named "admin" (any letter case) are dropped from the list, so a selection
                ' that mixes admin with other users deletes only the others.
                If DR.Cells("UserName").Value.ToString.ToLower <> "admin" Then
                    IDs.Add(DR.Cells("UserName").Value)

                End If
            Next
            ' Only a selection of exactly the admin row gets this message; in that case nothing is
            ' deleted.
            If Me.DataGridView1.SelectedRows.Count = 1 AndAlso _
       Me.DataGridView1.SelectedRows(0).Cells("UserName").Value.ToString.ToLower = "admin" Then
                MessageBox.Show("系统预设用户,不可删除", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            DBStore.DeleteUser(IDs)

            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub


    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        ' Tying double-click to the edit button's Enabled state means SetRight's write restriction
        ' also blocks editing from the grid.
        If Me.btn_edit.Enabled Then
            btn_edit_Click(sender, e)
        End If
    End Sub

    Public Sub SetRight(ByVal Smc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Not Smc.Read Then
            Me.ToolStrip1.Enabled = False : Me.DataGridView1.Enabled = False
        Else
            ' In a single-line If, every colon-separated statement belongs to the condition, so
            ' all three buttons are disabled together when database writes are not allowed.
            If Not Smc.WriteDatabase Then Me.btn_add.Enabled = False : Me.btn_delete.Enabled = False : Me.btn_edit.Enabled = False
            Dim canOpen As Boolean = Smc.OperateTerminal
            Dim canPrint As Boolean = Smc.Print
            Dim canExport As Boolean = Smc.Export

        End If
    End Sub
End Class
