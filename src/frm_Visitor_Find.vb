' Provides a search dialog for visitors who have not yet left, so that a caller can pick one
' visitor row. Each filter builds an SQL condition fragment from the checked options, and each
' clause begins with " AND ". The fragment goes to a paged grid control through LoadFirstPage, and
' the control loads its rows with DBStore.LoadVisitorInOutLogPage. The constructor builds the grid
' and the search combo boxes in ini before Load runs the first search. The user confirms a row
' with OK, a double-click, or a card read that gives one match, and the caller then reads
' SelectedRow.
Imports Pool
Imports Pool.Tools
Imports Pool.Verify
Public Class frm_Visitor_Find
    Public Sub New()
        InitializeComponent()
        dgvDetail.AutoGenerateColumns = False
        SplitContainer1.Panel2Collapsed = True
        ' ini must run here, before Load, because the first search in Load uses the grid and the
        ' combo boxes that ini creates.
        ini()
    End Sub
    Private Sub frm_Visitor_InOutLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs the search with the default filter settings, so the dialog opens with a filled
        ' list instead of an empty grid.
        btnFind_Click(sender, e)
    End Sub
    ' The menu and frm_Visitor_Add show one instance again and again; Mono keeps the last
    ' DialogResult across shows, so closing the window would give OK again with no visitor chosen.
    Private Sub frm_Visitor_Find_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Visible Then DialogResult = Windows.Forms.DialogResult.None
    End Sub
    Private Sub ini()
        Try
            ' The default range is today from 00:00:00 to 23:59:59, both ends inclusive; btnFind
            ' uses it only when chkdate is checked.
            dtpFrom.Value = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
            dtpTo.Value = New Date(Now.Year, Now.Month, Now.Day, 23, 59, 59)
            ' The grid control keeps this page loader and calls it later with the filter passed to
            ' LoadFirstPage.
            dgv = New Pool.MultiPageDatagridviewControl(AddressOf DBStore.LoadVisitorInOutLogPage)
            With dgv
                .Dock = DockStyle.Fill
                .AutoGenerateColumns = False
                .DataGridView1.MultiSelect = False
                ' Each name is used as both the column Name and the DataPropertyName, so it must
                ' match a field returned by the page loader; the lookups and the search keys below
                ' use these same names.
                For Each Column As String In {"ID", "UserName", "Sex", "CredentialTypeString", "CredentialNo", "CardNo", _
                                               "Reason", "TotalNumber", "AddDate", "OutDate", _
                                               "WorkUnit", "Address", "CarNo", "CarTypeString", "Belonging", _
                                               "OwnerName", "OwnerPersonalPhone", "OwnerDepartment", "Note"}
                    Dim dgvc As New DataGridViewColumn(New DataGridViewTextBoxCell)
                    dgvc.Name = Column
                    dgvc.DataPropertyName = Column
                    dgvc.SortMode = DataGridViewColumnSortMode.Automatic
                    .Columns.Add(dgvc)
                Next
                .Columns("ID").Visible = False
                .Columns("UserName").HeaderText = "姓名"
                .Columns("Sex").HeaderText = "性别"
                .Columns("CredentialTypeString").HeaderText = "证件类型"
                .Columns("CredentialNo").HeaderText = "证件号码"
                .Columns("CardNo").HeaderText = "卡号"
                .Columns("Reason").HeaderText = "来访事由"
                .Columns("TotalNumber").HeaderText = "总人数"
                .Columns("AddDate").HeaderText = "登记日期"
                .Columns("OutDate").HeaderText = "离开日期"
                .Columns("WorkUnit").HeaderText = "工作单位"
                .Columns("Address").HeaderText = "住址"
                .Columns("CarNo").HeaderText = "车牌号码"
                .Columns("CarTypeString").HeaderText = "车辆类型"
                .Columns("Belonging").HeaderText = "携带物品"
                .Columns("Note").HeaderText = "备注"
                .Columns("OwnerName").HeaderText = "被访人姓名"
                .Columns("OwnerPersonalPhone").HeaderText = "被访人手机"
                .Columns("OwnerDepartment").HeaderText = "被访人地址"
                .Columns("OwnerDepartment").Width = 130
                .Columns("Sex").Width = 50
                .Columns("CredentialNo").Width = 150
                .Columns("AddDate").Width = 130
                .Columns("OutDate").Width = 130
                ' Note takes the width left over by the other columns but never shrinks below 130.
                .Columns("Note").MinimumWidth = 130
                .Columns("Note").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
            SplitContainer1.Panel1.Controls.Add(dgv)

            ' Key holds the column name, which btnFind puts into the SQL as a field name; Value
            ' holds the header text shown in the combo box.
            Dim dt As New DataTable
            Dim dc As DataColumn
            dc = New DataColumn
            dc.ColumnName = "Key"
            dc.DataType = GetType(String)
            dt.Columns.Add(dc)
            dc = New DataColumn
            dc.ColumnName = "Value"
            dc.DataType = GetType(String)
            dt.Columns.Add(dc)
            ' Hidden ID is skipped by the Visible check, and the Select removes four more columns.
            ' From the 19 columns this gives 14 rows.
            For Each dgvc As DataGridViewColumn In dgv.Columns
                If Not dgvc.Visible Then
                    Continue For
                End If
                Select Case dgvc.Name
                    Case "ID", "CredentialTypeString", "CarTypeString", "AddDate", "OutDate"
                    Case Else
                        Dim dr As DataRow = dt.NewRow
                        dr("Key") = dgvc.Name
                        dr("Value") = dgvc.HeaderText
                        dt.Rows.Add(dr)
                End Select
            Next

            cmbVisitor.DisplayMember = "Value"
            cmbVisitor.ValueMember = "Key"
            cmbVisitor.DataSource = dt
            ' A copy is used so the two combo boxes do not share one binding source, which would
            ' keep their selections in sync. Removing rows from the end keeps the lower indexes
            ' valid; with 14 rows, dropping TotalNumber, Reason and WorkUnit leaves 11, because
            ' AddDate and OutDate are already absent.
            Dim dt2 As DataTable = dt.Copy
            For index As Integer = dt2.Rows.Count - 1 To 0 Step -1
                Dim key As Object = dt2.Rows(index).Item("Key")
                If (key = "TotalNumber") OrElse (key = "Reason") OrElse (key = "WorkUnit") OrElse (key = "AddDate") OrElse (key = "OutDate") Then
                    dt2.Rows.RemoveAt(index)
                End If
            Next
            cmbVisitorMinor.DisplayMember = "Value"
            cmbVisitorMinor.ValueMember = "Key"
            cmbVisitorMinor.DataSource = dt2
            With cmbOwner
                .Items.Add("用户编号")
                .Items.Add("姓名")
                .Items.Add("手机号码")
                .Items.Add("物业地址")
                ' The order of the items must match the Select Case in btnFind_Click, where index
                ' 0 matches the owner ID exactly and 1 to 3 map to Persons columns.
                .SelectedIndex = 1
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' The base clause always keeps only visitors whose OutDate is null, and the other filters
        ' are added with AND.
        Dim Findstr As String = " AND Visitor.OutDate IS NULL " '显示未离开的访客
        If chkdate.Checked Then
            Findstr &= " AND Visitor.Adddate >='" & DateTimeToSQLString(dtpFrom.Value, DateType.DateTime) & "'" & _
                       " AND Visitor.AddDate<='" & DateTimeToSQLString(dtpTo.Value, DateType.DateTime) & "'"
        End If

        If chkVisitor.Checked Then
            Dim str As String = txtVisitor.Text.Trim
            If Not String.IsNullOrEmpty(str) Then
                ' This is a prefix match: text "Li" with key UserName gives " AND Visitor.UserName
                ' LIKE N'Li%'". Single quotes are doubled, and the N prefix makes a Unicode
                ' literal.
                Findstr &= " AND Visitor." & cmbVisitor.SelectedValue & " LIKE N'" & str.Replace("'", "''") & "%'"
            End If
        End If

        If chkVisitorMinor.Checked Then
            Dim str As String = txtVisitorMinor.Text.Trim
            If Not String.IsNullOrEmpty(str) Then
                ' Keeps visitors who have at least one VisitorMinor row whose chosen column starts
                ' with the text.
                Findstr &= " AND Visitor.ID IN(select VisitorID from VisitorMinor where " & cmbVisitorMinor.SelectedValue & " LIKE N'" & str.Replace("'", "''") & "%')"
            End If
        End If

        If chkOwner.Checked Then
            Dim str As String = txtOwner.Text.Trim
            If Not String.IsNullOrEmpty(str) Then
                Dim _str As String = String.Empty
                ' For index 0, _str stays empty and the check at the "> 0" test leaves out the
                ' subquery. Indexes 1 to 3 prefix-match the Persons column and keep visitors whose
                ' OwnerID is among the matching person IDs.
                Select Case cmbOwner.SelectedIndex
                    Case 0
                        Findstr &= " AND Visitor.OwnerID='" & str.Replace("'", "''") & "'"
                    Case 1
                        _str = "UserName"
                    Case 2
                        _str = "PersonalPhone"
                    Case 3
                        _str = "Department"
                End Select
                If cmbOwner.SelectedIndex > 0 Then
                    Findstr &= " AND Visitor.OwnerID IN(select ID from Persons where " & _str & " LIKE N'" & str.Replace("'", "''") & "%')"
                End If
            End If
        End If
        LoadData(Findstr)
    End Sub
    Private Sub LoadData(ByVal Findstr As String)
        Try
            ' The second argument is passed as Nothing, and any failure from loading is shown in a
            ' message box instead of being thrown.
            dgv.LoadFirstPage(Findstr, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub chkdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkdate.CheckedChanged
        ' This only enables or disables the inputs; btnFind_Click reads the Checked flags itself.
        dtpFrom.Enabled = chkdate.Checked
        dtpTo.Enabled = dtpFrom.Enabled
    End Sub

    Private Sub chkVisitor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitor.CheckedChanged
        cmbVisitor.Enabled = chkVisitor.Checked
        txtVisitor.Enabled = cmbVisitor.Enabled
    End Sub

    Private Sub chkVisitorMinor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisitorMinor.CheckedChanged
        cmbVisitorMinor.Enabled = chkVisitorMinor.Checked
        txtVisitorMinor.Enabled = cmbVisitorMinor.Enabled
    End Sub

    Private Sub chkOwner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOwner.CheckedChanged
        cmbOwner.Enabled = chkOwner.Checked
        txtOwner.Enabled = cmbOwner.Enabled
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When IsRowsSelected returns false, DialogResult stays None and the dialog stays open.
        If Not IsRowsSelected(dgv.DataGridView1) Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private WithEvents dgv As MultiPageDatagridviewControl
    ''' <summary>
    ''' The check on the selected row count keeps a double-click from returning OK when no row is
    ''' selected.
    ''' </summary>
    Private Sub dgv_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv.CellDoubleClick
        If dgv.SelectedRows.Count > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns the first selected row of the grid. It is meant to be read after the dialog returns
    ''' OK, and both ways of closing with OK first check that a row is selected.
    ''' </summary>
    Public ReadOnly Property SelectedRow() As DataGridViewRow
        Get
            Return dgv.SelectedRows(0)
        End Get
    End Property

    Private Sub btnReadCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCard.Click
        Try
            Dim CardNo As String = String.Empty
            Dim ErrStr As String = String.Empty
            ' ReadCardNo fills CardNo and ErrStr through its arguments. When it fails, the message
            ' is shown and the current list is left as it was.
            If Not MifareCenter.ReadCardNo(CardNo, ErrStr) Then
                MessageBox.Show(ErrStr)
                Exit Sub
            End If

            Dim Findstr As String = String.Empty
            ' Unlike the search button, this filter has no date range; like it, it lists only
            ' visitors who have not left. LIKE without a wildcard matches the whole card number,
            ' and single quotes are doubled.
            Findstr &= " AND Visitor.OutDate IS NULL AND Visitor.CardNo Like N'" & CardNo.Replace("'", "''") & "'"
            LoadData(Findstr)
            ' When exactly one visitor matches, the dialog confirms at once through btnOK_Click,
            ' which still checks the selection. With no match or several matches, the list stays
            ' open for the user to choose.
            If dgv.DataGridView1.RowCount = 1 Then
                btnOK_Click(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
