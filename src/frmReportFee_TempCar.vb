' Report screen for temporary-car fee records, shown in a paged grid filled by
' DBStore.LoadTempCarFeePage. The constructor runs ini once to build the grid columns and fill the
' filter combo from them, and Load presets the date pickers to today. btnFind turns the two
' checkboxes into one SQL condition fragment and passes it to LoadFirstPage. Print and export work
' on that grid, and SetRight enables or disables parts of the form according to account
' permissions.
Imports System.Globalization
Imports Pool

Public Class frmReportFee_TempCar
    Implements IForm

    Public Sub New()
        InitializeComponent()
        ini()
    End Sub

    Private Sub frmReportBasic_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' From is midnight today and To is 23:59:59 today, so the default date filter covers
        ' exactly the current day.
        dtpFrom.Value = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
        dtpTo.Value = New Date(Now.Year, Now.Month, Now.Day, 23, 59, 59)
    End Sub

    Private MultiCtr As MultiPageDatagridviewControl = Nothing

    Private Sub ini()
        ' AutoGenerateColumns is off, so each column below is added by hand, and its
        ' DataPropertyName must match a field the page loader returns.
        MultiCtr = New MultiPageDatagridviewControl(AddressOf DBStore.LoadTempCarFeePage)
        With MultiCtr
            .Dock = DockStyle.Fill
            .AutoGenerateColumns = False
            Dim Col As DataGridViewColumn
            For Each Title As String In New String() {
                "ID",
                "CardNo",
                "Amount",
                "FeeStateString",
                "InTime",
                "OutTime",
                "FeeID",
                "Memo",
                "Operator",
                "AddDate",
                "Note"}
                Col = New DataGridViewColumn(New DataGridViewTextBoxCell)
                With Col
                    .Name = Title
                    .DataPropertyName = Title
                    .SortMode = DataGridViewColumnSortMode.Automatic
                End With
                .Columns.Add(Col)
            Next
            ' Hidden columns are also kept out of the filter combo, because only visible columns
            ' become search items.
            .Columns("ID").Visible = False
            .Columns("FeeID").Visible = False
            .Columns("Memo").Visible = False
            .Columns("Note").Visible = False
            .Columns("CardNo").HeaderText = "卡号"
            .Columns("InTime").HeaderText = "进入小区时间"
            .Columns("OutTime").HeaderText = "离开小区时间"
            .Columns("Amount").HeaderText = "金额"
            .Columns("Operator").HeaderText = "操作员"
            .Columns("AddDate").HeaderText = "缴费日期"
            .Columns("FeeStateString").HeaderText = "缴费状态"
            .Columns("InTime").Width = 120
            .Columns("OutTime").Width = 120
            .Columns("AddDate").Width = 120
        End With
        SplitContainer1.Panel1.Controls.Add(Me.MultiCtr)

        '加载所有要查询的条目
        Dim ItemTable As New DataTable
        For Each ColumnName As String In New String() {"Key", "Value"}
            Dim Column As New DataColumn
            With Column
                .ColumnName = ColumnName
                .DataType = GetType(String)
            End With
            ItemTable.Columns.Add(Column)
        Next
        ' Each visible column except the three date columns becomes a Key/Value row. Key is the
        ' column name used in the SQL condition, and Value is the header text shown to the user.
        ' The date columns are left out because the date range covers them.
        For Each entry As DataGridViewColumn In MultiCtr.Columns
            If entry.Visible Then
                Select Case entry.Name
                    Case "InTime", "OutTime", "AddDate"
                    Case Else
                        Dim nRow As DataRow = ItemTable.NewRow
                        nRow("Key") = entry.Name
                        nRow("Value") = entry.HeaderText
                        ItemTable.Rows.Add(nRow)
                End Select
            End If
        Next
        With cmbItem
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = ItemTable
        End With
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        Try
            Dim Condition As String = String.Empty
            If chkItem.Checked Then
                If Not Verify.IsNotEmptyInTextBox(txtValue) Then Exit Sub
                Dim sValue As String = txtValue.Text.Trim
                Dim sItem As String = CStr(cmbItem.SelectedValue)
                ' Each branch leaves either a fragment starting with " AND " or an empty string,
                ' so the date clause can simply be appended to it.
                Select Case sItem
                    Case "FeeStateString"
                        ' The state accepts either its label or its digit, so "1" gives " AND
                        ' FeeState=1". Any other text drops the item filter instead of raising an
                        ' error.
                        Select Case sValue
                            Case "缴费成功", "0"
                                sValue = " AND FeeState=0"
                            Case "撤销缴费", "1"
                                sValue = " AND FeeState=1"
                            Case Else
                                sValue = String.Empty
                        End Select
                    Case "Amount"
                        Dim dAmount As Decimal
                        If Decimal.TryParse(sValue, dAmount) Then
                            ' Invariant culture keeps '.' as the decimal point in the SQL text, so
                            ' an input of 12.5 gives " AND Amount=12.5".
                            sValue = " AND " + sItem + "=" + dAmount.ToString(CultureInfo.InvariantCulture)
                        Else
                            sValue = String.Empty
                        End If
                    Case Else
                        ' Text items use a prefix match with single quotes doubled, so typing A1
                        ' for CardNo gives " AND CardNo like N'A1%'".
                        sValue = " AND " + sItem + " like N'" + sValue.Replace("'", "''") + "%'"
                End Select
                Condition = sValue
            End If
            If chkDate.Checked Then
                ' The range is inclusive at both ends and is ANDed after any item filter.
                Condition += " AND AddDate>='" + Tools.DateTimeToSQLString(dtpFrom.Value, Tools.DateType.DateTime) + "' AND AddDate<='" + Tools.DateTimeToSQLString(dtpTo.Value, Tools.DateType.DateTime) + "'"
            End If
            MultiCtr.LoadFirstPage(Condition, Nothing)
        Catch ex As Exception
            ' Any failure while building the condition or loading the page is reported only as a
            ' message box.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        MultiCtr.Print(Me.Text)
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        MultiCtr.Export()
    End Sub

    Private Sub chkItem_CheckedChanged(sender As Object, e As EventArgs) Handles chkItem.CheckedChanged
        cmbItem.Enabled = chkItem.Checked
        txtValue.Enabled = chkItem.Checked
    End Sub

    Private Sub chkDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkDate.CheckedChanged
        dtpFrom.Enabled = chkDate.Checked
        dtpTo.Enabled = chkDate.Checked
    End Sub

    Sub SetRight(ByVal Acc As AppAccession) Implements IForm.SetRight
        ' Without Read the whole form is disabled and the button settings are skipped. Print can
        ' only be turned off here, while Export follows its permission both ways.
        If Not Acc.Read Then
            Me.Enabled = False
            Exit Sub
        End If
        If Not Acc.Print Then btnPrint.Enabled = False
        btnExport.Enabled = Acc.Export
    End Sub
End Class
