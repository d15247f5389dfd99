Imports Pool

''' <summary>
''' Shows one of five paged personnel or vehicle reports, picked by the integer passed to the
''' constructor, and lets the user filter, print and export it. The constructor stores that integer
''' in DepType, sets the caption and detail-pane state, then calls ini. ini creates the paged grid
''' with the matching DBStore page loader, defines and hides its columns, and fills the field picker
''' from whatever columns stayed visible. btnFind_Click turns the filter controls into a WHERE
''' fragment for the grid's LoadFirstPage. For the two access-permission modes, selecting a row
''' loads that user's accessible doors into the lower pane.
''' </summary>
Public Class frmReportBasic_Owner
    Implements IForm

    Sub New(ByVal Dep As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.dgvDetail.AutoGenerateColumns = False
        ' The detail pane starts collapsed, and only modes 3 and 4 reopen it.
        ' MultiCtr_SelectionChanged uses this collapsed state to decide whether to load any
        ' details.
        Me.SplitContainer1.Panel2Collapsed = True
        ' DepType must be set before ini runs, because ini picks the loader and column layout from
        ' it.
        DepType = Dep
        Select Case DepType
            Case 0
                Me.Text = "住户信息表"
            Case 1
                Me.Text = "车辆信息表"
                ' Only mode 1 shows the arrears check box, but ini also reads its Checked state
                ' for mode 3. That state is unchecked unless the designer sets it otherwise.
                Me.chk_FeeMoney.Visible = True
            Case 2
                Me.Text = "商户信息表"
            Case 3
                Me.Text = "车辆通行权限"
                Me.SplitContainer1.Panel2Collapsed = False
            Case 4
                Me.Text = "人员通行权限"
                Me.SplitContainer1.Panel2Collapsed = False
        End Select
        ' ini must run after the arrears box is configured and before the user can search, since
        ' btnFind_Click and the event handlers all use MultiCtr.
        Call ini()
        With Me.cmbIs
            .Items.Add("是否检查过期")
            .Items.Add("是否启用")
            .Items.Add("是否业主")
            .Items.Add("是否租户")
            ' The order of these four entries must match the Select Case in btnFind_Click, which
            ' maps index 0 to 3 onto column names.
            .SelectedIndex = 0
        End With
    End Sub
    Private Sub frmReportBasic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub ini()
        Select Case DepType
            Case 0
                Me.MultiCtr = New MultiPageDatagridviewControl(AddressOf DBStore.LoadOwnerPage)
            ' Modes 1 and 3 share one car loader and differ only in which columns are hidden and
            ' whether the detail pane opens.
            Case 1, 3
                Me.MultiCtr = New MultiPageDatagridviewControl(AddressOf DBStore.LoadAllCarPage)
            Case 2
                Me.MultiCtr = New MultiPageDatagridviewControl(AddressOf DBStore.LoadCompanyEmployeePage)
            Case 4
                Me.MultiCtr = New MultiPageDatagridviewControl(AddressOf DBStore.LoadAllOwnerPage)
        End Select
        With Me.MultiCtr
            .Dock = DockStyle.Fill
            .AutoGenerateColumns = False
            Dim C As DataGridViewColumn
            ' Every mode gets the same column list, whatever the loader returns. Columns that do
            ' not apply are hidden below rather than left out, so every later Columns(name) lookup
            ' always finds its column.
            For Each col As String In New String() {"ID", "UserID", "UserName", "CardNo", "CheckExpire", "CardExpireDate", "CardState", _
                         "LiftGroup", "SexString", "Department", "Email", "CredentialNo", "BirthDate", _
                         "Nation", "BirthPlace", "PersonalPhone", "FamilyPhone", _
                         "IsOwner", "IsRenter", "CarNo", "CarStyle", "CarColor", "CarPlaceNo", "Note", "AddDate", "Operator", "endDate", "feeMoneyCC", "feeMoney"}
                ' These four columns hold flags, so they use check-box cells. They are also the
                ' fields that the yes/no filter in btnFind_Click tests.
                If col = "CheckExpire" OrElse col = "CardState" OrElse _
                   col = "IsOwner" OrElse col = "IsRenter" Then
                    C = New DataGridViewColumn(New DataGridViewCheckBoxCell())
                    C.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Else
                    C = New DataGridViewColumn(New DataGridViewTextBoxCell())
                End If
                C.DataPropertyName = col
                C.Name = col
                C.SortMode = DataGridViewColumnSortMode.Automatic
                .Columns.Add(C)
            Next
            .Columns("ID").Visible = False
            .Columns("UserID").Width = 60
            .Columns("UserID").HeaderText = "编号"
            .Columns("Department").HeaderText = "物业地址"
            .Columns("UserName").HeaderText = "姓名"
            .Columns("CardNo").HeaderText = "卡号"
            .Columns("CheckExpire").HeaderText = "是否检查过期"
            .Columns("FamilyPhone").HeaderText = "家庭电话"
            .Columns("Email").HeaderText = "电子邮件"
            .Columns("CardExpireDate").HeaderText = "有效期截止"
            .Columns("CardState").HeaderText = "是否启用"
            .Columns("LiftGroup").HeaderText = "电梯群组"
            .Columns("SexString").HeaderText = "性别"
            .Columns("CredentialNo").HeaderText = "证件号码"
            .Columns("BirthDate").HeaderText = "出生日期"
            .Columns("Nation").HeaderText = "民族"
            .Columns("BirthPlace").HeaderText = "籍贯"
            .Columns("PersonalPhone").HeaderText = "手机"
            .Columns("IsOwner").HeaderText = "是否业主"
            .Columns("IsRenter").HeaderText = "是否租户"
            .Columns("Note").HeaderText = "备注"
            .Columns("AddDate").HeaderText = "开户时间"
            .Columns("Operator").HeaderText = "操作员"
            .Columns("AddDate").Width = 120
            .Columns("CardExpireDate").DefaultCellStyle.Format = "d" '修改显示方式
            Select Case DepType
                Case 1, 3
                    .Columns("CarNo").HeaderText = "车牌号"
                    .Columns("CarStyle").HeaderText = "车型"
                    .Columns("CarColor").HeaderText = "车身颜色"
                    .Columns("CarPlaceNo").HeaderText = "停车位"
                    .Columns("PersonalPhone").HeaderText = "车主电话"
                    .Columns("endDate").HeaderText = "最近物业缴费到期日"
                    .Columns("feeMoneyCC").HeaderText = "欠费月数"
                    .Columns("feeMoney").HeaderText = "欠费金额"

                    ' The three fee columns start with the check box's current state. After that,
                    ' chk_FeeMoney_CheckedChanged keeps them in step.
                    .Columns("endDate").Visible = Me.chk_FeeMoney.Checked
                    .Columns("feeMoneyCC").Visible = Me.chk_FeeMoney.Checked
                    .Columns("feeMoney").Visible = Me.chk_FeeMoney.Checked
                Case Else
                    .Columns("CarNo").Visible = False
                    .Columns("CarStyle").Visible = False
                    .Columns("CarColor").Visible = False
                    .Columns("CarPlaceNo").Visible = False
                    .Columns("endDate").Visible = False
                    .Columns("feeMoneyCC").Visible = False
                    .Columns("feeMoney").Visible = False
            End Select
            ' This second Select runs after the first, so mode 3 keeps its car columns and also
            ' hides the personal-detail columns.
            Select Case DepType
                Case 3  '车辆通行权限
                    .Columns("SexString").Visible = False
                    .Columns("Email").Visible = False
                    .Columns("LiftGroup").Visible = False
                    .Columns("Nation").Visible = False
                    .Columns("CredentialNo").Visible = False
                    .Columns("BirthDate").Visible = False
                    .Columns("FamilyPhone").Visible = False
                    .Columns("BirthPlace").Visible = False
                    .Columns("IsOwner").Visible = False
                    .Columns("IsRenter").Visible = False
            End Select
            .Columns("Department").Width = 200
        End With
        Me.SplitContainer1.Panel1.Controls.Add(Me.MultiCtr)

        ' This Key/Value table feeds cmbItem. Key is the column name used in the SQL filter, and
        ' Value is the header the user sees.
        Dim dt As New DataTable
        For Each col As String In New String() {"Key", "Value"}
            Dim dc As New DataColumn
            dc.ColumnName = col
            dc.DataType = GetType(String)
            dt.Columns.Add(dc)
        Next
        For Each col As DataGridViewColumn In Me.MultiCtr.Columns
            ' Only columns visible at this moment are offered. For example, in mode 1 with the
            ' arrears box unchecked, endDate is left out and stays out of the list even if the box
            ' is checked later.
            If col.Visible Then
                Select Case col.Name
                    ' Flag columns are skipped here because the cmbIs and radio-button filter
                    ' covers them.
                    Case "CheckExpire", "CardState", "IsOwner", "IsRenter"

                    Case Else
                        Dim dr As DataRow = dt.NewRow
                        dr("Key") = col.Name
                        dr("Value") = col.HeaderText
                        dt.Rows.Add(dr)
                End Select
            End If
        Next
        With Me.cmbItem
            .DisplayMember = "Value"
            .ValueMember = "Key"
            .DataSource = dt
        End With
    End Sub
    ''' <summary>
    ''' Holds the report mode, from 0 to 4, as set by the constructor.
    ''' </summary>
    Dim DepType As Integer = 0
    ''' <summary>
    ''' Declared WithEvents so that MultiCtr_SelectionChanged can handle the grid's SelectionChanged
    ''' event.
    ''' </summary>
    Dim WithEvents MultiCtr As MultiPageDatagridviewControl = Nothing

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            ' Each fragment begins with " AND ", so the fragments can be joined in any combination
            ' and added after the loader's own conditions. An empty string means no extra filter.
            Dim WhereCode As String = String.Empty
            If Me.chkItem.Checked Then
                If Verify.IsNotEmptyInTextBox(Me.txtValue) = False Then Exit Sub
                ' Single quotes are doubled for the SQL literal. For example, O'Brien becomes
                ' O''Brien, which gives " AND UserName like N'O''Brien%'".
                Dim Value As String = Me.txtValue.Text.Trim.Replace("'", "''")
                Dim Item As String = cmbItem.SelectedValue
                Select Case Item
                    Case "HSize"
                        Value = " AND " & Item & "=" & Value
                    Case "Department"
                        ' For property addresses, the user's text is matched anywhere in the name,
                        ' through DepartmentHouse. Other fields match only on a prefix.
                        Value = " AND Persons.Department IN(select Did from DepartmentHouse where Department like N'%" & Value & "%')"
                    Case Else
                        Value = " AND " & Item & " like N'" & Value & "%'"
                End Select
                WhereCode = Value
            End If
            If Me.chkIs.Checked Then
                Dim Item As String = String.Empty
                Select Case Me.cmbIs.SelectedIndex
                    Case 0
                        Item = "CheckExpire"
                    Case 1
                        Item = "CardState"
                    Case 2
                        Item = "IsOwner"
                    Case 3
                        Item = "IsRenter"
                End Select
                ' Appends a 1 or 0 test, such as " AND IsOwner=1" when Yes is selected.
                WhereCode = WhereCode & " AND " & Item & "=" & IIf(radYes.Checked, 1, 0)
            End If
            '欠费
            If Me.chk_FeeMoney.Checked Then
                ' Style 121 renders dates as yyyy-mm-dd, so comparing the first ten characters as
                ' text gives calendar order. The row's end date falls back to CardExpireFrom when
                ' endDate is null.
                WhereCode = WhereCode & "AND convert(varchar(10),isnull(df.endDate,persons.CardExpireFrom),121) < convert(varchar(10),GETDATE(),121) "
            End If
            ' Runs the query from the first page, so an earlier page position does not carry over
            ' to new filter results.
            Me.MultiCtr.LoadFirstPage(WhereCode, Nothing)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        '打印
        Me.MultiCtr.Print(Me.Text)
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        '导出
        Me.MultiCtr.Export()
    End Sub
    Private Sub MultiCtr_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiCtr.SelectionChanged
        ' Only modes 3 and 4 expand the detail pane, so other modes do no detail lookup.
        If Me.SplitContainer1.Panel2Collapsed = False Then
            Try
                ' An empty selection clears the detail grid, so it does not show doors for a row
                ' that is no longer selected.
                If Me.MultiCtr.SelectedRows.Count = 0 Then
                    Me.dgvDetail.DataSource = Nothing
                    Exit Sub
                End If
                ' Lets pending UI messages run before the database call.
                Application.DoEvents()
                ' Reads the user number from the first selected row and converts it implicitly to
                ' ULong. A value that cannot be converted throws, and the Catch block below
                ' reports it.
                Dim UserID As ULong = Me.MultiCtr.SelectedRows.Item(0).Cells("UserID").Value
                Select Case DepType
                    Case 3, 4   '车辆通行权限、人员通行权限
                        Me.dgvDetail.DataSource = DBStore.GetAccessibleDoorTableByUserID(UserID)
                End Select
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub chkItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkItem.CheckedChanged
        ' The text filter controls are enabled only while their check box is ticked. btnFind_Click
        ' likewise ignores them when it is unticked.
        Me.cmbItem.Enabled = Me.chkItem.Checked
        Me.txtValue.Enabled = Me.chkItem.Checked
    End Sub

    Private Sub chkIs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIs.CheckedChanged
        Me.cmbIs.Enabled = Me.chkIs.Checked
        Me.radNo.Enabled = Me.chkIs.Checked
        Me.radYes.Enabled = Me.chkIs.Checked
    End Sub

    ''' <summary>
    ''' This method only disables buttons and never re-enables them, so a right granted later has no
    ''' effect on a form that is already open.
    ''' </summary>
    Public Sub SetRight(ByVal Acc As AppAccession) Implements IForm.SetRight
        '如果没有导出权限，则禁用导出按钮
        If Acc.Export = False Then
            Me.btnExport.Enabled = False
        End If
        '如果没有打印权限，则禁用打印按钮
        If Acc.Print = False Then
            Me.btnPrint.Enabled = False
        End If
    End Sub

    Private Sub chk_FeeMoney_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_FeeMoney.CheckedChanged
        ' Shows or hides the fee columns right away. The arrears filter itself is applied only on
        ' the next search.
        With Me.MultiCtr
            .Columns("endDate").Visible = Me.chk_FeeMoney.Checked
            .Columns("feeMoneyCC").Visible = Me.chk_FeeMoney.Checked
            .Columns("feeMoney").Visible = Me.chk_FeeMoney.Checked
        End With
    End Sub
End Class
