' Searches visitor entry and exit records and shows them in a paged grid whose rows come from
' DBStore.LoadVisitorInOutLogPage. The constructor builds the grid columns, then derives the
' search-field pickers from those columns. btnFind turns the checked criteria into a string of "
' AND ..." SQL clauses and passes it to the grid's first-page load. A collapsible lower pane lists
' the accompanying visitors (VisitorMinor) of the selected row. It only queries while the pane is
' open. SetRight applies access rights after construction.
Imports Pool
Imports Pool.Tools
Public Class frm_Visitor_InOutLog
    Implements IForm
    Public Sub New()
        InitializeComponent()
        ' Only columns added explicitly appear in the detail grid.
        dgvDetail.AutoGenerateColumns = False
        SplitContainer1.Panel2Collapsed = True   '默认不显示子表
        ' ini uses the designer-created controls, so it has to run after InitializeComponent.
        ini()
    End Sub

    Private Sub frm_Visitor_InOutLog_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub ini()
        Try
            ' The default range is the whole current day, from 00:00:00 to 23:59:59, and both ends
            ' are inclusive in btnFind.
            dtpFrom.Value = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
            dtpTo.Value = New Date(Now.Year, Now.Month, Now.Day, 23, 59, 59)
            ' The grid calls this loader with the filter string that LoadFirstPage receives.
            dgv = New MultiPageDatagridviewControl(AddressOf DBStore.LoadVisitorInOutLogPage)
            With dgv
                .Dock = DockStyle.Fill
                .AutoGenerateColumns = False
                ' Each name is both the column Name and its DataPropertyName, so it must match a
                ' field of the rows the loader returns. The names also become SQL column names
                ' through the search combos.
                Dim arr() As String = {"ID",
                                       "UserName",
                                       "Sex",
                                       "CredentialTypeString",
                                       "CredentialNo",
                                       "CardNo",
                                       "Reason",
                                       "TotalNumber",
                                       "AddDate",
                                       "OutDate",
                                       "WorkUnit",
                                       "Address",
                                       "CarNo",
                                       "CarTypeString",
                                       "Belonging",
                                       "OwnerName",
                                       "OwnerPersonalPhone",
                                       "OwnerDepartment",
                                       "Note"}
                For Each i As String In arr
                    Dim ColT As New DataGridViewColumn(New DataGridViewTextBoxCell)
                    ColT.Name = i
                    ColT.DataPropertyName = i
                    ColT.SortMode = DataGridViewColumnSortMode.Automatic
                    .Columns.Add(ColT)
                Next
                ' ID stays hidden but is kept in the grid because dgv_SelectionChanged reads it to
                ' load the detail rows.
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
                .Columns("Note").MinimumWidth = 130
                ' Note takes whatever width is left, down to 130 pixels.
                .Columns("Note").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            End With
            SplitContainer1.Panel1.Controls.Add(dgv)

            ' In this Key/Value table, Key is the grid column name that btnFind pastes into SQL,
            ' and Value is the header the user sees.
            Dim dt As New DataTable
            Dim mColKey As New DataColumn
            mColKey.ColumnName = "Key"
            mColKey.DataType = GetType(String)
            dt.Columns.Add(mColKey)
            mColKey = New DataColumn
            mColKey.ColumnName = "Value"
            mColKey.DataType = GetType(String)
            dt.Columns.Add(mColKey)
            ' Hidden columns are skipped, and so are the type-string and date columns. The
            ' remaining text fields are searched by prefix with LIKE.
            For Each i As DataGridViewColumn In dgv.Columns
                If i.Visible Then
                    Select Case i.Name
                        Case "ID",
                             "CredentialTypeString",
                             "CarTypeString",
                             "AddDate",
                             "OutDate"
                            Continue For
                    End Select
                    Dim r As DataRow = dt.NewRow
                    r("Key") = i.Name
                    r("Value") = i.HeaderText
                    dt.Rows.Add(r)
                End If
            Next
            cmbVisitor.DisplayMember = "Value"
            cmbVisitor.ValueMember = "Key"
            cmbVisitor.DataSource = dt

            ' A copy is used so that removing rows for the minor-visitor picker leaves
            ' cmbVisitor's list unchanged.
            Dim dt1 As DataTable = dt.Copy
            '随行客人没有 TotalNumber（人数）\Reason（事由）\
            For i As Integer = dt1.Rows.Count - 1 To 0 Step -1
                Dim o As Object = dt1.Rows(i)("Key")
                If o = "TotalNumber" OrElse
                    o = "Reason" OrElse
                    o = "WorkUnit" OrElse
                    o = "AddDate" OrElse
                    o = "OutDate" Then
                    dt1.Rows.RemoveAt(i)
                End If
            Next
            cmbVisitorMinor.DisplayMember = "Value"
            cmbVisitorMinor.ValueMember = "Key"
            cmbVisitorMinor.DataSource = dt1
            With cmbOwner
                ' The order of these items matters, because btnFind maps SelectedIndex 0 to 3 onto
                ' OwnerID, UserName, PersonalPhone and Department.
                .Items.Add("用户编号")
                .Items.Add("姓名")
                .Items.Add("手机号码")
                .Items.Add("物业地址")
                .SelectedIndex = 1
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        ' Every clause starts with " AND ", so the clauses combine in any order. An empty string
        ' adds no filter.
        Dim Findstr As String = String.Empty

        If chkdate.Checked Then
            Findstr += $" AND Visitor.Adddate >='{Tools.DateTimeToSQLString(dtpFrom.Value, Tools.DateType.DateTime)}' AND Visitor.AddDate<='{Tools.DateTimeToSQLString(dtpTo.Value, Tools.DateType.DateTime)}'"
        End If

        If chkVisitor.Checked Then
            ' Doubled single quotes keep the text inside the N'...' literal, and the trailing %
            ' makes it a prefix match. For example, O'Brien becomes LIKE N'O''Brien%'. Text that
            ' is empty after trimming drops this criterion.
            Dim s As String = txtVisitor.Text.Trim.Replace("'", "''")
            If Not String.IsNullOrEmpty(s) Then
                ' SelectedValue is the Key column, which is a grid column name used as a column of
                ' Visitor.
                Findstr += $" AND Visitor.{cmbVisitor.SelectedValue} LIKE N'{s}%'"
            End If
        End If

        If chkVisitorMinor.Checked Then
            Dim s As String = txtVisitorMinor.Text.Trim.Replace("'", "''")
            If Not String.IsNullOrEmpty(s) Then
                ' This keeps visitors that have at least one VisitorMinor row whose chosen field
                ' starts with the text.
                Findstr += $" AND Visitor.ID IN(select VisitorID from VisitorMinor where {cmbVisitorMinor.SelectedValue} LIKE N'{s}%')"
            End If
        End If

        If chkOwner.Checked Then
            Dim s As String = txtOwner.Text.Trim.Replace("'", "''")
            If Not String.IsNullOrEmpty(s) Then
                Dim mCol As String = String.Empty
                Select Case cmbOwner.SelectedIndex
                    Case 0
                        Dim mOwnerID As ULong
                        ' Input "123" gives OwnerID=123. Input "abc" adds 1=0, so the search
                        ' returns nothing instead of ignoring the owner criterion.
                        If ULong.TryParse(s, mOwnerID) Then
                            Findstr += $" AND Visitor.OwnerID={mOwnerID}"
                        Else
                            Findstr += " AND 1=0"
                        End If
                    Case 1
                        mCol = "UserName"
                    Case 2
                        mCol = "PersonalPhone"
                    Case 3
                        mCol = "Department"
                End Select
                ' Index 0 was handled above and leaves mCol empty. Indexes 1 to 3 match through
                ' Persons. With no selection (-1), no owner clause is added.
                If cmbOwner.SelectedIndex > 0 Then
                    Findstr += $" AND Visitor.OwnerID IN(select ID from Persons where {mCol} LIKE N'{s}%')"
                End If
            End If
        End If
        LoadData(Findstr)
    End Sub

    Private Sub LoadData(ByVal Findstr As String)
        Try
            ' Each new search starts at the first page.
            dgv.LoadFirstPage(Findstr, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnViewDetail_Click(sender As Object, e As EventArgs) Handles btnViewDetail.Click
        ' While the pane was collapsed, selection changes loaded nothing, so the detail is
        ' refreshed right away when it opens.
        SplitContainer1.Panel2Collapsed = Not SplitContainer1.Panel2Collapsed
        If Not SplitContainer1.Panel2Collapsed Then
            dgv_SelectionChanged(sender, e)
        End If
    End Sub


    Private Sub chkdate_CheckedChanged(sender As Object, e As EventArgs) Handles chkdate.CheckedChanged
        ' This only enables or disables the pickers, because btnFind checks chkdate.Checked
        ' itself.
        dtpFrom.Enabled = chkdate.Checked
        dtpTo.Enabled = dtpFrom.Enabled
    End Sub

    Private Sub chkVisitor_CheckedChanged(sender As Object, e As EventArgs) Handles chkVisitor.CheckedChanged
        cmbVisitor.Enabled = chkVisitor.Checked
        txtVisitor.Enabled = cmbVisitor.Enabled
    End Sub

    Private Sub chkVisitorMinor_CheckedChanged(sender As Object, e As EventArgs) Handles chkVisitorMinor.CheckedChanged
        cmbVisitorMinor.Enabled = chkVisitorMinor.Checked
        txtVisitorMinor.Enabled = cmbVisitorMinor.Enabled
    End Sub

    Private Sub chkOwner_CheckedChanged(sender As Object, e As EventArgs) Handles chkOwner.CheckedChanged
        cmbOwner.Enabled = chkOwner.Checked
        txtOwner.Enabled = cmbOwner.Enabled
    End Sub

    Private Sub dgv_SelectionChanged(sender As Object, e As EventArgs) Handles dgv.SelectionChanged
        ' No database query runs while the detail pane is hidden.
        If Not SplitContainer1.Panel2Collapsed Then   ' 子表显示
            If dgv.SelectedRows.Count = 0 Then
                dgvDetail.DataSource = Nothing
            Else
                Try
                    ' The hidden ID cell value is converted to ULong. A failed conversion or load
                    ' is shown in a message box.
                    Dim ID As ULong = dgv.SelectedRows(0).Cells("ID").Value
                    dgvDetail.DataSource = DBStore.LoadVisitorMinorByVisitorID(ID)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' The grid control itself carries out the export.
        dgv.Export()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        dgv.Print("访客报表")
    End Sub

    ''' <summary>
    ''' WithEvents is needed for the Handles dgv.SelectionChanged clause. The instance is created in
    ''' ini, not by the designer.
    ''' </summary>
    Private WithEvents dgv As MultiPageDatagridviewControl
    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements IForm.SetRight
        ' Without read access the whole form is disabled and no other right is checked.
        If Acc.Read = False Then
            Enabled = False
            Exit Sub
        End If
        Dim ReadOnlyMode As Boolean = Acc.WriteDatabase = False
        ' Buttons are only ever disabled here and never re-enabled, so granting a right relies on
        ' the designer's default state.
        If Acc.Print = False Then btnPrint.Enabled = False
        If Acc.Export = False Then btnExport.Enabled = False
    End Sub
End Class
