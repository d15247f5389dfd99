''' <summary>
''' Shows a paged grid of fee payments for either property or parking, picked by the department code
''' given to the constructor, which sets the title and, through ini, the page loader of a multi-page
''' grid. ini builds the grid's columns and fills the search-field combo from the visible non-date
''' columns, so the combo's keys are column names. btnFind_Click turns the checked payment-date,
''' expiry and field filters into a string of " and ..." clauses and asks the grid to load its first
''' page with it; print and export reuse the same grid. SetRight applies the user's read, print and
''' export permissions.
''' </summary>
Public Class frmReportFee_Owner
    Implements Pool.IForm

    ''' <summary>
    ''' Created in ini, which the constructor calls, and used by the find, print and export
    ''' handlers.
    ''' </summary>
    Private MultiCtr As Pool.MultiPageDatagridviewControl = Nothing
    ''' <summary>
    ''' Holds the department code from the constructor; ini and the Department and FName search
    ''' branches switch on it. Only the Property and Park codes are handled: any other leaves
    ''' MultiCtr as Nothing, and ini then throws when it sets the grid's properties.
    ''' </summary>
    Private DepType As Integer = 0
    Public Sub New(ByVal Dep As Integer)
        InitializeComponent()
        ' Stored before ini runs, because ini picks the page loader from it.
        Me.DepType = Dep
        Select Case Dep
            Case ManagementSoft.DepType.Property
                Me.Text = "物业缴费明细"
            Case ManagementSoft.DepType.Park
                Me.Text = "停车缴费明细"
        End Select
        ' Runs after InitializeComponent, since it adds the grid to SplitContainer1 and binds
        ' cmbItem, both designer controls.
        ini()
    End Sub
    Private Sub frmReportBasic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Defaults the payment-date range to the whole current day, 00:00:00 to 23:59:59, so the
        ' inclusive between filter covers today only.
        dtpFrom.Value = New DateTime(Now.Year, Now.Month, Now.Day, 0, 0, 0)
        dtpTo.Value = New DateTime(Now.Year, Now.Month, Now.Day, 23, 59, 59)
    End Sub
    Private Sub ini()
        '---------设置ComboBox-----
        Select Case DepType
            Case ManagementSoft.DepType.Property
                ' The loader is passed as a delegate that the grid calls to fetch its pages, so
                ' this choice fixes which fee records the form can show.
                MultiCtr = New Pool.MultiPageDatagridviewControl(AddressOf Module1.DBStore.LoadAllOwnerFeePage)
            Case ManagementSoft.DepType.Park
                MultiCtr = New Pool.MultiPageDatagridviewControl(AddressOf Module1.DBStore.LoadAllCarFeePage)
        End Select

        With MultiCtr
            .Dock = DockStyle.Fill
            ' Columns are added by hand and bound through DataPropertyName, so each name must
            ' match a property of the loaded rows.
            .AutoGenerateColumns = False
            Dim NewColumn As DataGridViewColumn
            For Each name As String In {"ID", "Department", "FeeStyleString", "FeeStateString", _
                                        "FName", "FeeValue", "RawAmount", "Amount", "ExpireDate", "DiscountTypeString", "DiscountAmount", "Memo", "Note", "Operator", "AddDate"}
                NewColumn = New DataGridViewColumn(New DataGridViewTextBoxCell)
                NewColumn.Name = name
                NewColumn.DataPropertyName = name
                NewColumn.SortMode = DataGridViewColumnSortMode.Automatic
                .Columns.Add(NewColumn)
            Next
            ' Hidden columns are also left out of the search combo, since the loop below skips
            ' invisible ones.
            .Columns("ID").Visible = False
            .Columns("Note").Visible = False
            .Columns("DiscountTypeString").Visible = False
            .Columns("DiscountAmount").Visible = False
            .Columns("FeeValue").Visible = False
            .Columns("Department").HeaderText = "物业地址"
            .Columns("FeeStyleString").HeaderText = "缴费方式"
            .Columns("FName").HeaderText = "费率名称"
            .Columns("Amount").HeaderText = "实缴金额"
            .Columns("RawAmount").HeaderText = "应缴金额"
            .Columns("ExpireDate").HeaderText = "到期日期"
            .Columns("Memo").HeaderText = "折扣说明"
            .Columns("Operator").HeaderText = "操作员"
            .Columns("AddDate").HeaderText = "缴费日期"
            .Columns("FeeStateString").HeaderText = "缴费状态"

            .Columns("Department").Width = 200
            .Columns("AddDate").Width = 120
        End With
        Me.SplitContainer1.Panel1.Controls.Add(MultiCtr)

        ' Key holds the column name, which btnFind_Click uses to pick the SQL clause; Value holds
        ' the header text shown in the combo.
        Dim dt As New DataTable
        For Each name As String In {"Key", "Value"}
            Dim col As New DataColumn
            col.ColumnName = name
            col.DataType = GetType(String)
            dt.Columns.Add(col)
        Next
        For Each col As DataGridViewColumn In MultiCtr.Columns
            If col.Visible Then
                Select Case col.Name
                    ' Date columns get no combo row; dates are filtered only through the date
                    ' pickers.
                    Case "AddDate", "ExpireDate"

                    Case Else
                        Dim dr As DataRow
                        dr = dt.NewRow
                        dr.Item("Key") = col.Name
                        dr.Item("Value") = col.HeaderText
                        dt.Rows.Add(dr)
                End Select
            End If
        Next
        With cmbItem
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = dt
        End With

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            Dim sql As String = String.Empty
            If chkDate.Checked Then
                ' Style 1 of DateTimeToSQLString is used for the payment range and style 0 for
                ' expiry, and the expiry test keeps only dates strictly earlier than the chosen
                ' value.
                sql &= " and Fee.AddDate between '" & Pool.Tools.DateTimeToSQLString(dtpFrom.Value, 1) & "' and '" & Pool.Tools.DateTimeToSQLString(dtpTo.Value, 1) & "'"
            End If
            If chkExpireDate.Checked Then
                sql &= " and Fee.ExpireDate <'" & Pool.Tools.DateTimeToSQLString(dtpExpireDate.Value, 0) & "'"
            End If
            If chkItem.Checked Then
                ' An empty value ends the search without reloading, leaving the grid as it was.
                If Not Pool.Verify.IsNotEmptyInTextBox(txtValue) Then
                    Exit Sub
                End If
                ' Doubling single quotes keeps a quote in the input from ending the SQL literal.
                Dim val As String = txtValue.Text.Trim.Replace("'", "''")
                Dim key As String = cmbItem.SelectedValue
                Select Case key
                    Case "Amount", "RawAmount"
                        ' CDec parses with the current culture and the invariant culture writes
                        ' the number back with a dot; non-numeric text throws and is shown by the
                        ' Catch. For example "12.5" gives " AND Amount=12.5".
                        val = " AND " & key & "=" & CDec(val).ToString(Globalization.CultureInfo.InvariantCulture)
                    Case "Department"
                        ' The department name is matched through DepartmentHouse ids, by way of
                        ' House for property fees and Persons for parking fees, both against
                        ' Fee.HouseID.
                        Select Case DepType
                            Case ManagementSoft.DepType.Property
                                val = " AND Fee.HouseID IN(select ID from House where Department IN(select Did from DepartmentHouse where Department like N'%" & val & "%'))"
                            Case ManagementSoft.DepType.Park
                                val = " AND Fee.HouseID IN(select ID from Persons where Department IN(select Did from DepartmentHouse where Department like N'%" & val & "%'))"
                        End Select

                    Case "FName"
                        Select Case DepType
                            Case ManagementSoft.DepType.Property
                                val = " AND Fee.FeeID IN(select FID from FeeHouse where FName like N'%" & val & "%')"
                            Case ManagementSoft.DepType.Park
                                val = " AND Fee.FeeID IN(select FID from FeeCar where FName like N'%" & val & "%')"
                        End Select
                    Case "FeeStyleString"
                        ' Accepts either the shown label or its numeric code; any other text gives
                        ' an empty clause, so the field filter is dropped and only the date
                        ' filters apply.
                        Select Case val
                            Case "固定规则", "1"
                                val = " AND Fee.FeeStyle=1"
                            Case "自由缴费", "2"
                                val = " AND Fee.FeeStyle=2"
                            Case Else
                                val = String.Empty
                        End Select
                    Case "FeeStateString"
                        Select Case val
                            Case "缴费成功", "0"
                                val = " AND Fee.FeeState=0"
                            Case "撤销缴费", "1"
                                val = " AND Fee.FeeState=1"
                            Case Else
                                val = String.Empty
                        End Select
                    Case "Memo"
                        val = " AND " & key & " like N'%" & val & "%'"
                    Case "Operator"
                        val = " AND " & key & " like N'%" & val & "%'"
                    Case Else
                        ' Remaining keys use a prefix match, unlike the contains match used for
                        ' Memo and Operator.
                        val = " AND " & key & " like N'" & val & "%'"
                End Select
                sql &= val
            End If
            ' With no boxes checked the string stays empty and the first page loads with no extra
            ' clauses.
            MultiCtr.LoadFirstPage(sql, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        MultiCtr.Print(Me.Text)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        MultiCtr.Export()
    End Sub

    Private Sub chkDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDate.CheckedChanged
        dtpFrom.Enabled = chkDate.Checked
        dtpTo.Enabled = chkDate.Checked
    End Sub

    Private Sub chkItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkItem.CheckedChanged
        cmbItem.Enabled = chkItem.Checked
        txtValue.Enabled = chkItem.Checked
    End Sub

    Private Sub chkExpireDate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExpireDate.CheckedChanged
        dtpExpireDate.Enabled = chkExpireDate.Checked
    End Sub

    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Not Acc.Read Then
            ' Without read access the whole form is disabled; otherwise print is only ever
            ' switched off here, never back on, while export follows the permission directly.
            Me.Enabled = Acc.Read
        Else
            If Not Acc.Print Then
                btnPrint.Enabled = Acc.Print
            End If
            btnExport.Enabled = Acc.Export
        End If
    End Sub
End Class
