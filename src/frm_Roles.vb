' Lists roles from DBStore in a grid and lets the user add, edit or delete them through
' frm_Roles_Add dialogs. LoadData is the single refresh path, used by load, refresh, delete and by
' add or edit when the dialog returns OK. SetRight, from the IForm interface, disables parts of
' the form according to the AppAccession flags. Role ID 1 is blocked from both edit and delete.
Imports Pool

Public Class frm_Roles
    Implements Pool.IForm

    Public Shared ReadOnly ModuleID As Integer = 504

    Private Sub frm_Roles_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Only designer columns are shown; later code reads cells by the names RoleID, Note and
        ' RoleName, so those grid columns must keep these names.
        DataGridView1.AutoGenerateColumns = False
        LoadData()
    End Sub

    Public Sub LoadData()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor paint before the blocking load starts.
            Application.DoEvents()
            Dim dt As DataTable = DBStore.LoadRoles("")
            DataGridView1.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btn_add_Click(sender As System.Object, e As System.EventArgs) Handles btn_add.Click
        Dim f As New frm_Roles_Add
        f.IsAdd = True
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LoadData()
        End If
    End Sub

    Private Sub btn_delete_Click(sender As System.Object, e As System.EventArgs) Handles btn_delete.Click
        If Not Verify.IsRowsSelected(DataGridView1) Then Exit Sub
        If MessageBox.Show("确定删除选定记录吗", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        Try
            Dim Ids As New List(Of Int32)
            For Each row As DataGridViewRow In DataGridView1.SelectedRows
                Dim Value As Int32 = row.Cells("RoleID").Value
                ' Any selected row with ID 1 abandons the whole delete, including rows already
                ' collected. For example, selecting IDs 3, 1 and 5 collects 3, reaches 1 and exits
                ' before DeleteRole is called.
                If Value = 1 Then
                    MessageBox.Show("默认权限不能删除")
                    Exit Sub
                End If
                Ids.Add(Value)
            Next
            If Ids.Count > 0 Then
                ' All collected IDs are deleted in a single call.
                DBStore.DeleteRole(Ids)
            End If
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btn_edit_Click(sender As System.Object, e As System.EventArgs) Handles btn_edit.Click
        If Not Verify.IsRowsSelected(DataGridView1) Then Exit Sub
        Try

            ' With several rows selected, only the first in SelectedRows is edited.
            Dim row As DataGridViewRow = DataGridView1.SelectedRows(0)

            Dim RoleID As Int32 = row.Cells("RoleID").Value
            If RoleID = 1 Then
                MessageBox.Show("默认权限不能修改")
                Exit Sub
            End If
            Dim f As New frm_Roles_Add
            f.IsAdd = False
            f.txt_RoleID.Text = RoleID
            f.txt_Note.Text = row.Cells("Note").Value
            f.txt_Name.Text = row.Cells("RoleName").Value
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DataGridView1_DoubleClick(sender As Object, e As System.EventArgs) Handles DataGridView1.DoubleClick
        ' Double-click follows the edit button's enabled state, so a write restriction from
        ' SetRight also blocks editing this way.
        If btn_edit.Enabled Then
            btn_edit_Click(sender, e)
        End If
    End Sub

    Private Sub btn_Refresh_Click(sender As System.Object, e As System.EventArgs) Handles btn_Refresh.Click
        LoadData()
    End Sub

    Public Sub SetRight(Smc As AppAccession) Implements IForm.SetRight
        ' Without read access, the toolbar and grid are both disabled and the write check is
        ' skipped.
        If Not Smc.Read Then
            ToolStrip1.Enabled = False
            DataGridView1.Enabled = False
            Exit Sub
        End If
        If Not Smc.WriteDatabase Then
            btn_add.Enabled = False
            btn_delete.Enabled = False
            btn_edit.Enabled = False
        End If
        If Smc.Print Then
        End If
        If Smc.Export Then
        End If
    End Sub
End Class
