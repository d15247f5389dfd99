' Shows either a house list or a shop list in a paged grid, depending on the type passed to the
' constructor. ini builds the grid's columns and labels for that type and docks the grid in the
' left panel. It then fills the search-field dropdown from the columns that are visible at that
' moment. The find button joins the checked filters into one " AND ..." condition string and loads
' the first page with it. Print and export hand the work to the grid control.
Imports Pool

Public Class frmReportBasic_House
    Implements IForm
    Private MultiCtr As MultiPageDatagridviewControl = Nothing
    ''' <summary>
    ''' Set only by the constructor and read by ini. A value of 0 selects the house loader and
    ''' labels, and 1 selects the shop ones.
    ''' </summary>
    Private DepType As Integer = 0 '0:住宅  1：商铺

    Public Sub New(ByVal Dep As Integer)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' DepType must be assigned before ini runs, because ini chooses the page loader and the
        ' columns from it.
        DepType = Dep
        Select Case DepType
            Case 0
                Me.Text = "住宅信息表"
            Case 1
                Me.Text = "商铺信息表"
        End Select
        ini()
        ' The selected index itself becomes the HRentState value in btnFind_Click, so the list
        ' order must match the stored codes.
        cmbIsRent.SelectedIndex = 0
    End Sub

    Private Sub frmReportBasic_House_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ini()
        If DepType = 0 Then
            MultiCtr = New MultiPageDatagridviewControl(AddressOf DBStore.LoadHousePage)
        Else
            MultiCtr = New MultiPageDatagridviewControl(AddressOf DBStore.LoadCompanyPage)
        End If
        With MultiCtr
            .Dock = DockStyle.Fill
            .AutoGenerateColumns = False

            ' Each name is both the column name and its DataPropertyName, so it must match a field
            ' returned by the page loader. Both report types share this one column set.
            Dim strs() As String = {"ID", "HNo", "Department", "HSize", "OwnerName", "OwnerPhone", _
                                    "FamilyPhone", "Email", "HStyle", "HJFDate", "HLife", "FName", _
                                    "HRentStateString", "FullName", "ShortName", _
                                    "Products", "WorkTimeBegin", "WorkTimeEnd", "BossName", _
                                    "BossPhone", "Note", "endDate", "feeMoneyCC", "feeMoney"}
            For Each str As String In strs
                Dim col As New DataGridViewColumn(New DataGridViewTextBoxCell)
                col.Name = str
                col.DataPropertyName = str
                col.SortMode = DataGridViewColumnSortMode.Automatic
                .Columns.Add(col)
            Next
            .Columns("ID").Visible = False

            .Columns("HNo").HeaderText = "房号"
            .Columns("Department").HeaderText = "物业地址"
            .Columns("HSize").HeaderText = "住房面积"
            .Columns("OwnerName").HeaderText = "户主姓名"
            .Columns("OwnerPhone").HeaderText = "联系电话"
            .Columns("FamilyPhone").HeaderText = "家庭电话"
            .Columns("Email").HeaderText = "电子邮件"
            .Columns("HStyle").HeaderText = "户型"
            .Columns("HJFDate").HeaderText = "交房时间"
            .Columns("HLife").HeaderText = "产权年限"
            .Columns("FName").HeaderText = "费率"
            .Columns("HRentStateString").HeaderText = "自住/出租"
            .Columns("Note").HeaderText = "备注"

            .Columns("endDate").HeaderText = "最近物业缴费到期日"
            .Columns("feeMoneyCC").HeaderText = "欠费月数"
            .Columns("feeMoney").HeaderText = "欠费金额"

            .Columns("WorkTimeBegin").DefaultCellStyle.Format = "HH:mm"
            .Columns("WorkTimeEnd").DefaultCellStyle.Format = "HH:mm"


            ' Shops get relabelled headers. Houses instead hide the shop-only columns and Note,
            ' which also keeps them out of the search dropdown built below.
            If DepType = 1 Then
                .Columns("FullName").HeaderText = "商铺全称"
                .Columns("ShortName").HeaderText = "商铺简称"
                .Columns("Products").HeaderText = "经营产品"
                .Columns("WorkTimeBegin").HeaderText = "营业时间起始"
                .Columns("WorkTimeEnd").HeaderText = "营业时间结束"
                .Columns("BossName").HeaderText = "负责人姓名"
                .Columns("BossPhone").HeaderText = "负责人电话"

                .Columns("HNo").HeaderText = "商铺号"
                .Columns("HSize").HeaderText = "面积"
                .Columns("OwnerName").HeaderText = "业主姓名"

            Else
                .Columns("FullName").Visible = False
                .Columns("ShortName").Visible = False
                .Columns("Products").Visible = False
                .Columns("BossName").Visible = False
                .Columns("BossPhone").Visible = False
                .Columns("WorkTimeBegin").Visible = False
                .Columns("WorkTimeEnd").Visible = False
                .Columns("Note").Visible = False
            End If


            .Columns("HNo").Width = 60
            .Columns("Department").Width = 200
            .Columns("HSize").Width = 60
            .Columns("HStyle").Width = 60
            .Columns("HLife").Width = 60


            ' This sets the starting visibility of the arrears columns from the checkbox.
            ' chk_FeeMoney_CheckedChanged keeps them in step afterwards.
            .Columns("endDate").Visible = chk_FeeMoney.Checked
            .Columns("feeMoneyCC").Visible = chk_FeeMoney.Checked
            .Columns("feeMoney").Visible = chk_FeeMoney.Checked


        End With

        SplitContainer1.Panel1.Controls.Add(MultiCtr)

        ' In this Key/Value table, Key is the column name that btnFind_Click puts into the
        ' condition as a field name, and Value is the header text shown to the user.
        Dim dt As New DataTable
        Dim colnames() As String = {"Key", "Value"}

        For Each str As String In colnames
            Dim col As New DataColumn
            col.ColumnName = str
            col.DataType = GetType(String)
            dt.Columns.Add(col)
        Next

        ' Only columns visible now are listed, so the arrears columns appear only if the checkbox
        ' starts checked. For a house report with it unchecked, the list runs HNo, Department,
        ' HSize, OwnerName and so on, up to HLife.
        For Each col As DataGridViewColumn In MultiCtr.Columns
            If col.Visible Then
                Select Case col.Name
                    ' These two are left out of the free-text search. Rent state has its own
                    ' filter through chkIsRent.
                    Case "HRentStateString", "FName"
                    Case Else
                        Dim r As DataRow = dt.NewRow
                        r.Item("Key") = col.Name
                        r.Item("Value") = col.HeaderText
                        dt.Rows.Add(r)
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
            ' The string stays empty when no filter is checked. Each filter appends a clause that
            ' begins with " AND ".
            Dim strWhere As String = String.Empty
            If chkItem.Checked Then
                Dim obj As Object
                Dim Value As String
                ' If the text box is empty, the method stops here and no query runs.
                If Not Verify.IsNotEmptyInTextBox(txtValue) Then Return
                Value = txtValue.Text.Trim()
                obj = cmbItem.SelectedValue
                Select Case CType(obj, String)
                    Case "HSize"
                        ' Size is compared as a number. Val reads the leading number, so "89.5m"
                        ' gives " AND HSize=89.5", and the invariant culture keeps the decimal
                        ' point.
                        Value = " AND " & obj & "=" + Val(Value).ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Case "Department"
                        ' The address is matched through a subquery on the DepartmentHouse names
                        ' that contain the text. Doubling single quotes keeps the typed text
                        ' inside the literal.
                        Value = " AND House.Department IN(select Did from DepartmentHouse where Department like N'%" & Value.Replace("'", "''") & "%')"
                    Case Else
                        ' Other fields use a prefix match. For example, typing "Li" for OwnerName
                        ' gives " AND OwnerName like N'Li%'".
                        Value = " AND " & obj & " like N'" & Value.Replace("'", "''") & "%'"
                End Select
                strWhere = Value
            End If
            If chkIsRent.Checked Then
                strWhere = String.Concat(strWhere, " AND  HRentState=", cmbIsRent.SelectedIndex.ToString())
            End If

            If chk_FeeMoney.Checked Then
                ' This keeps rows whose last fee end date, or the handover date if there is none,
                ' falls before today. Style 121 cut to 10 characters compares plain yyyy-mm-dd
                ' strings.
                strWhere &= " AND convert(varchar(10),isnull(df.endDate,house.HJFDate),121) < convert(varchar(10),GETDATE(),121) "
            End If


            ' Any error from building the condition or loading the page is shown in the message
            ' box below.
            MultiCtr.LoadFirstPage(strWhere, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The form title, which differs for houses and shops, becomes the print title.
        MultiCtr.Print(Me.Text)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        MultiCtr.Export()
    End Sub

    Private Sub chkItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkItem.CheckedChanged
        ' btnFind_Click ignores these inputs when the box is unchecked, so disabling them only
        ' shows the user that state.
        cmbItem.Enabled = chkItem.Checked
        txtValue.Enabled = chkItem.Checked
    End Sub

    Private Sub chkIsRent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsRent.CheckedChanged
        cmbIsRent.Enabled = chkIsRent.Checked
    End Sub

    Public Sub SetRight(ByVal Acc As AppAccession) Implements IForm.SetRight
        ' Buttons are only ever disabled here and never re-enabled.
        If Not Acc.Export Then btnExport.Enabled = False
        If Not Acc.Print Then btnPrint.Enabled = False
    End Sub

    Private Sub chk_FeeMoney_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_FeeMoney.CheckedChanged
        With MultiCtr
            ' Only the visibility changes. The search dropdown built in ini is not rebuilt, and
            ' the arrears filter takes effect on the next search.
            .Columns("endDate").Visible = chk_FeeMoney.Checked
            .Columns("feeMoneyCC").Visible = chk_FeeMoney.Checked
            .Columns("feeMoney").Visible = chk_FeeMoney.Checked
        End With
    End Sub
End Class
