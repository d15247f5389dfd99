''' <summary>
''' Records, revokes and prints owner payments for one selected house: monthly or free-amount
''' property fees, metered water and two-rate power, and shared or other fees. A house is picked
''' from the department tree, the find dialog or a card read. Each route builds an " AND ..." filter
''' for GetHouseInfo, which fills the house fields, sets HouseID and DepartmentID, and calls
''' RefreshLatestFee to reload the latest records, the log and the history grids. HouseID is the
''' state every payment, revoke and print handler reads. Property fees are saved through DBStore,
''' while water, power and shared fees are written with direct SQL.
''' </summary>
Public Class frm_Fee_Owner
    Implements Pool.IForm
    ''' <summary>
    ''' Loaded in ini and bound to cmbHouseFeeRatio. Its FID column is the rate key and FValue the
    ''' rate per unit of area per month, which btnFee_Click, txtMonthCount_TextChanged and
    ''' CheckDiscount find by scanning rows for the selected FID.
    ''' </summary>
    Private FeeRatioTbl As DataTable = Nothing
    ''' <summary>
    ''' Built in the constructor, but it gets its data only in the Load handler, after ini has run.
    ''' </summary>
    Private DepCtr As DepartmentTreeControl = Nothing
    ''' <summary>
    ''' Set only by tree selection. The find and card-read routes leave it unchanged. It goes into
    ''' the tree filter, onto saved and printed fees as OwnerDep, into DeleteOwnerLatestFee, and
    ''' into every confirmation dialog.
    ''' </summary>
    Private CurrentDep As String = String.Empty
    ''' <summary>
    ''' Zero means no house is loaded; payment, revoke and print handlers check for it.
    ''' TreeView1_AfterSelect, ClearHouse and a failed GetHouseInfo reset it, and a successful
    ''' GetHouseInfo sets it from the row's ID column.
    ''' </summary>
    Private HouseID As ULong = 0
    ''' <summary>
    ''' In the shown code it is read only by the persons update in btnFee_Click.
    ''' </summary>
    Private DepartmentID As ULong = 0 '部门ID 以便缴费时同时更新住户表的到期日
    ''' <summary>
    ''' Created in ini for ID 0 and reloaded for the current HouseID by RefreshLog.
    ''' </summary>
    Private LogCtr As OwnerFeeDetailControl
    ''' <summary>
    ''' Only builds and wires controls. Loading the fee table and the tree waits for the Load
    ''' handler, so that ini has run before any selection arrives.
    ''' </summary>
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        DepCtr = New DepartmentTreeControl(Para.TypeOfDepartment.Owner, False)
        With DepCtr
            .Dock = DockStyle.Fill
            .Editable = True
        End With

        ' The handler receives the selected TreeNode, or Nothing when no node is selected.
        AddHandler DepCtr.AfterSelect, AddressOf TreeView1_AfterSelect '响应选择
        Me.pnlLeft.Controls.Add(DepCtr)
        '统一控件背景色
        Me.pnlTop.BackColor = Color.White
        ' Controls holds only the direct children of pnlTop, so controls nested inside them keep
        ' their own background.
        For Each ctr As Control In Me.pnlTop.Controls
            ctr.BackColor = Me.pnlTop.BackColor
        Next
    End Sub

    '单引号转义，用于拼接SQL字符串常量
    Private Shared Function SqlText(ByVal s As String) As String
        If s Is Nothing Then Return String.Empty
        Return s.Replace("'", "''")
    End Function

    '数值校验，用于拼接SQL数值，非数值时写入NULL
    Private Shared Function SqlNumber(ByVal s As String) As String
        Dim v As Double
        If Double.TryParse(s, v) Then
            Return v.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

    ''' <summary>
    ''' DoEvents lets the form paint before loading. ini must come before DepCtr.LoadData:
    ''' selections lead to GetHouseInfo and RefreshLog, which need FeeRatioTbl and LogCtr to exist.
    ''' </summary>
    Private Sub frm_HouseAndOwner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
        Call ini()
        DepCtr.LoadData()
    End Sub

    Private Sub ini()
        ' Read once per form. Rates changed elsewhere show only after the form is reopened.
        FeeRatioTbl = DBStore.LoadFeeRatioHouse
        ' DisplayMember and ValueMember are set before DataSource, so the combo binds once to the
        ' right columns and SelectedValue returns FID.
        cmbHouseFeeRatio.DisplayMember = "Note"
        cmbHouseFeeRatio.ValueMember = "FID"
        cmbHouseFeeRatio.DataSource = FeeRatioTbl

        ' Starts with house ID 0 until a house is chosen.
        LogCtr = New OwnerFeeDetailControl(0)
        LogCtr.Dock = DockStyle.Fill
        pnlBottom.Controls.Add(LogCtr)
    End Sub

    '响应选择事件
    Private Sub TreeView1_AfterSelect(ByVal Node As TreeNode)
        If IsNothing(Node) Then
            '没有节点被选中
            CurrentDep = Guid.NewGuid.ToString
        Else
            CurrentDep = DepCtr.GetSelectedDepartmentString
        End If
        ' Reset first, so a department-level node or a failed lookup leaves no house selected for
        ' the payment handlers.
        HouseID = 0

        Select Case DepCtr.SelectedNodeLevel
            Case Para.DepartmentLevel.Department
                ClearHouse()
            Case Para.DepartmentLevel.Level1
                ' Node.Name must be numeric or CULng throws. GetHouseInfo replaces both IDs with
                ' the ones from the loaded row.
                DepartmentID = CULng(Node.Name)
                HouseID = CULng(Node.Name)
                Dim FindStr As Object
                ' Matches the house whose Department is the Did of the first flag-0
                ' DepartmentHouse row named like the node. The N prefix keeps Chinese text intact
                ' in the literal.
                FindStr = " AND House.Department=(select top 1 Did from DepartmentHouse where Flag=0 and Department=N'" + SqlText(CurrentDep) + "')"
                GetHouseInfo(FindStr)
        End Select
        ' Clears any monthly amount computed for the previous house, so it cannot be saved against
        ' the new one.
        txtShouldFee.Text = String.Empty
        txtFeeValue1.Text = String.Empty
        txtExpireDate.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Clears only the house summary fields. txtHouseJFDate, the meter fields, the history grids
    ''' and the log keep their previous contents.
    ''' </summary>
    Private Sub ClearHouse()
        HouseID = 0
        txtHouseNo.Text = String.Empty
        txtHouseSIze.Text = String.Empty
        txtHouseUsername.Text = String.Empty
        txtHousePhone.Text = String.Empty
        txtHouseEmail.Text = String.Empty
        txtHouseFamilyPhone.Text = String.Empty
        txtHouseStyle.Text = String.Empty
        txtHouseLife.Text = String.Empty
        txtHouseLatestFeeAmount.Text = String.Empty
        txtHouseLatestFeeDate.Text = String.Empty
        txtHouseExpireDate.Text = String.Empty
        txtHouseFeeRatio.Text = String.Empty
        txtHouseIsRent.Text = String.Empty

    End Sub

    '最近一次缴费记录
    Private Sub RefreshLatestFee()
        Dim Fee As DBData.DetailFeeOwner = DBStore.GetLatestOwnerFeeDetail(HouseID)
        ' With no previous fee, the operator picks the start date freely.
        If IsNothing(Fee) Then
            txtHouseLatestFeeAmount.Text = String.Empty
            txtHouseLatestFeeDate.Text = String.Empty
            txtHouseExpireDate.Text = String.Empty
            dtpStartDate.Enabled = True
        Else
            With Fee
                txtHouseLatestFeeAmount.Text = .Amount
                txtHouseLatestFeeDate.Text = .AddDate.ToString("d")
                txtHouseExpireDate.Text = .ExpireDate.ToString("d")
                ' Locks the next monthly period to begin where the last one ended.
                ' txtMonthCount_TextChanged adds the month count to this value.
                dtpStartDate.Value = .ExpireDate
                dtpStartDate.Enabled = False
            End With
        End If
        Call RefreshLog()

        Dim dt As DataTable

        '上次缴费记录 - 水
        dt = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerWater where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")
        If dt.Rows.Count > 0 Then
            edtscchaobiaoDate.Text = dt.Rows(0)("chaobiaoDate").ToString
            edtscFeeValue.Text = dt.Rows(0)("FeeValue").ToString
        Else
            edtscchaobiaoDate.Text = String.Empty
            edtscFeeValue.Text = String.Empty
        End If
        '上次缴费记录 - 电
        dt = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerPower where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")
        If dt.Rows.Count > 0 Then
            edtscchaobiaoDatePower.Text = dt.Rows(0)("chaobiaoDate").ToString
            edtscFeeValuePower.Text = dt.Rows(0)("FeeValue").ToString
            edtscFeeValueGuPower.Text = dt.Rows(0)("FeeValueGu").ToString
        Else
            edtscchaobiaoDatePower.Text = String.Empty
            edtscFeeValuePower.Text = String.Empty
            edtscFeeValueGuPower.Text = String.Empty
        End If
        RefreshLatestFeeWater()
        RefreshLatestFeePower()
        RefreshLatestFeeCommon()
        ' Lists the distinct feeStyle values other than '0' (water) and '1' (power), which are the
        ' free-text kinds already recorded. The list is rebuilt on every refresh, so a kind typed
        ' for a new payment appears after its first save.
        Dim fcdt As DataTable = Pool.DBCommon.GetDatatable("select feeStyle from DetaiFeeCommon where feeStyle not in('0','1') group by feeStyle")
        cbx_feeStyle.DisplayMember = "feeStyle"
        cbx_feeStyle.ValueMember = "feeStyle"
        cbx_feeStyle.DataSource = fcdt
    End Sub
    ''' <summary>
    ''' Shows the ten newest rows of every flag, revocations included. The Chinese aliases become
    ''' the grid headers, and Flag 0/1/2 is shown as normal, revoked or revocation record.
    ''' </summary>
    Private Sub RefreshLatestFeeWater()
        Dim dt As DataTable = Pool.DBCommon.GetDatatable("select top 10 scchaobiaoDate 上次抄表日期,scFeeValue 上次抄表度数,chaobiaoDate 本次抄表日期,FeeValue 本次抄表度数,FeeWaterValue 本次用水量,Amount 单价,AmountTotal 缴费总额,AddDate 缴费日期,case Flag when 0 then '正常' when 1 then '已撤销' when 2 then '撤销记录' end as  状态,Operator 操作员 from DetailFeeOwnerWater where HouseID=" & HouseID & " order by AddDate DESC")
        dgv_waterlist.DataSource = dt
    End Sub
    ''' <summary>
    ''' Same as the water grid, with separate 峰 and 谷 readings, usages and unit prices.
    ''' </summary>
    Private Sub RefreshLatestFeePower()
        Dim dt As DataTable = Pool.DBCommon.GetDatatable("select top 10 scchaobiaoDate 上次抄表日期,scFeeValue 上次抄表度数_峰,scFeeValuegu 上次抄表度数_谷,chaobiaoDate 本次抄表日期,FeeValue 本次抄表度数_峰,FeeValuegu 本次抄表度数_谷,FeePowerValue 本次用电量_峰,FeePowerValuegu 本次用电量_谷,Amount 单价_峰,Amountgu 单价_谷,AmountTotal 缴费总额,AddDate 缴费日期,case Flag when 0 then '正常' when 1 then '已撤销' when 2 then '撤销记录' end as  状态,Operator 操作员 from DetailFeeOwnerPower where HouseID=" & HouseID & " order by AddDate DESC")
        dgv_powerlist.DataSource = dt
    End Sub
    Private Sub RefreshLatestFeeCommon()
        ' feeStyle '0' and '1' are shown as water and power fee, and any other value is shown as
        ' stored.
        Dim dt As DataTable = Pool.DBCommon.GetDatatable("select top 10 fcIndate 起缴日期,fcOutdate 截至日期,fcFee 缴费总额,adddate 缴费日期,case Flag when 0 then '正常' when 1 then '已撤销' when 2 then '撤销记录' end as  状态,Operator 操作员,case feeStyle when '0' then '水费' when '1' then '电费' else feeStyle end as 类型 from DetaiFeeCommon where HouseID=" & HouseID & " order by AddDate DESC")
        dgv_commonlist.DataSource = dt
    End Sub
    ''' <summary>
    ''' Errors are shown here and not rethrown. This keeps callers such as btnFee_Click, whose save
    ''' has already succeeded, from reporting the log reload as a payment failure.
    ''' </summary>
    Private Sub RefreshLog()
        Try
            Application.DoEvents()
            LogCtr.LoadDataByHouseID(HouseID)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' FindStr must start with " AND " because LoadHousePage appends it as an extra condition. Only
    ''' the first row of page 1 (up to 50 rows) is used, so a filter matching several houses
    ''' silently takes whichever row comes first.
    ''' </summary>
    Private Sub GetHouseInfo(ByVal FindStr As String)
        Dim RecordCount As Integer = 0
        Dim tbl As DataTable = DBStore.LoadHousePage(1, 50, FindStr, RecordCount, Nothing)
        If tbl.Rows.Count > 0 Then
            With tbl.Rows(0)
                ' HJFDate is the only column checked for DBNull. The other columns assigned here
                ' must hold values, or the conversion to String throws.
                txtHouseNo.Text = .Item("HNo")
                txtHouseSIze.Text = .Item("HSize")
                txtHouseUsername.Text = .Item("OwnerName")
                txtHousePhone.Text = .Item("OwnerPhone")
                txtHouseStyle.Text = .Item("HStyle")
                txtHouseEmail.Text = .Item("Email")
                txtHouseFamilyPhone.Text = .Item("FamilyPhone")

                If .Item("HJFDate") IsNot DBNull.Value Then
                    txtHouseJFDate.Text = .Item("HJFDate")
                Else
                    txtHouseJFDate.Text = String.Empty
                End If

                txtHouseLife.Text = .Item("HLife")
                ' Selecting the rate by value and then copying the combo text shows the rate's
                ' Note. It also sets the FID that the monthly calculation and btnFee_Click use.
                cmbHouseFeeRatio.SelectedValue = .Item("HFeeRatio")
                txtHouseFeeRatio.Text = cmbHouseFeeRatio.Text
                txtHouseIsRent.Text = Para.GetHouseRentStatusString(.Item("HRentState"))
                HouseID = .Item("ID")
                DepartmentID = CULng(.Item("Did"))
                ' Clears the month count, which also clears the computed amount and expiry through
                ' txtMonthCount_TextChanged.
                txtMonthCount.Text = String.Empty
            End With
        Else
            ' The payment handlers refuse a zero HouseID. RefreshLatestFee below still runs, so
            ' the latest-fee fields and grids follow ID 0.
            HouseID = 0
            MessageBox.Show("未找到相关信息")
        End If
        Application.DoEvents()
        Call RefreshLatestFee()
    End Sub

    Private Sub btnFee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFee.Click
        ' The monthly mode needs a month count from 1 to 240, a selected rate and a computed
        ' amount from 1 to 65535 in txtFeeValue1. The free mode needs only an amount from 1 to
        ' 65535 in txtFeeValue2.
        If HouseID = 0 Then
            MessageBox.Show("请先选择要缴费的物业!", Me.Text, MessageBoxButtons.OK)
        Else
            If radFee1.Checked Then
                If Pool.Verify.IsPureNumberInRangeInTextBoxAndNotEmpty(txtMonthCount, 1, 240) Then
                    If IsNothing(cmbHouseFeeRatio.SelectedValue) Then
                        MessageBox.Show("请先为该物业设置费率")
                        Exit Sub
                    End If
                    If Not Pool.Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtFeeValue1, 1, 65535) Then
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

            Else
                If Not Pool.Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtFeeValue2, 1, 65535) Then
                    Exit Sub
                End If
            End If
            Try
                Dim NewFee As New DBData.DetailFeeOwner
                With NewFee
                    .DepType = 0 '部门类型：0业主 1租户
                    .HouseID = HouseID
                    .OwnerDep = CurrentDep '部门ID
                    .FeeID = cmbHouseFeeRatio.SelectedValue
                    .BeginDate = dtpStartDate.Value
                    Dim r As DataRow
                    ' Records the rate value in force at payment time. If no row matches, FeeValue
                    ' keeps its default.
                    For Each r In FeeRatioTbl.Rows
                        If r.Item("FID") = NewFee.FeeID Then
                            NewFee.FeeValue = r.Item("FValue")
                            Exit For
                        End If
                    Next
                    If radFee1.Checked Then
                        .Flag = 0
                        ' RawAmount and AmountShouldPay both take the undiscounted total from
                        ' txtShouldFee. Amount takes the discounted total from txtFeeValue1. Text
                        ' that does not convert throws, and the catch below reports it.
                        .RawAmount = txtShouldFee.Text
                        .FeeStyle = Para.TypeOfFeeStyle.Monthly
                        .Amount = txtFeeValue1.Text.Trim
                        .ExpireDate = txtExpireDate.Text
                        .AmountShouldPay = txtShouldFee.Text
                        If String.IsNullOrEmpty(txtDiscountValue.Text) Then
                            .DiscountAmount = 0
                            .DiscountType = Para.TypeOfDiscount.None
                        Else
                            .DiscountAmount = txtDiscountValue.Text
                            ' Index 0 means a discount in months and index 1 a discount in money.
                            ' For example, 2 with index 0 stores Memo "优惠2个月". Any other index
                            ' drops the discount, matching how CheckDiscount ignores it.
                            Select Case cmbDiscountUnit.SelectedIndex
                                Case 0
                                    .DiscountType = Para.TypeOfDiscount.Months
                                    .Memo = "优惠" & .DiscountAmount & "个月"
                                Case 1
                                    .DiscountType = Para.TypeOfDiscount.Money
                                    .Memo = "优惠" & .DiscountAmount & "元"
                                Case Else
                                    .DiscountType = Para.TypeOfDiscount.None
                                    .DiscountAmount = 0
                            End Select
                        End If

                    Else '自由缴费时 不能缴费到当前的到期日或当前到期日之前
                        If Not String.IsNullOrEmpty(txtHouseExpireDate.Text) Then
                            Dim xExpire As Date = txtHouseExpireDate.Text
                            ' Compares dates only, dropping the picker's time of day. An expiry on
                            ' or before the current one is refused, so the free mode can only
                            ' extend coverage.
                            If New Date(dtpExpireDate.Value.Year, dtpExpireDate.Value.Month, dtpExpireDate.Value.Day) <= xExpire Then
                                MessageBox.Show("该日期已缴费")
                                Exit Sub
                            End If
                        End If
                        .FeeStyle = Para.TypeOfFeeStyle.DirectCash
                        .Amount = txtFeeValue2.Text
                        .ExpireDate = New Date(dtpExpireDate.Value.Year, dtpExpireDate.Value.Month, dtpExpireDate.Value.Day)
                    End If

                End With
                ' Clearing txtMonthCount fires txtMonthCount_TextChanged, which also clears the
                ' amount and expiry fields.
                DBStore.AddOwnerFee(NewFee)
                MessageBox.Show("缴费成功！")
                txtMonthCount.Text = String.Empty
                txtShouldFee.Text = String.Empty
                txtFeeValue1.Text = String.Empty
                txtExpireDate.Text = String.Empty
                txtFeeValue2.Text = String.Empty
                With NewFee
                    ' The latest-fee fields are updated from NewFee in memory rather than reread,
                    ' and the start picker is locked to the new expiry, as RefreshLatestFee would
                    ' do.
                    txtHouseLatestFeeAmount.Text = .Amount
                    txtHouseLatestFeeDate.Text = Now.ToString("d")
                    txtHouseExpireDate.Text = .ExpireDate.ToString("d")
                    dtpStartDate.Value = .ExpireDate
                    dtpStartDate.Enabled = False
                    ' The card expiry of the department's persons follows the new expire date.
                    ' DepartmentID is the paid house's department.
                    Pool.DBCommon.ExecuteNonQuery("update persons set CardExpireDate='" + .ExpireDate.ToString("d") + "' where Department=" + DepartmentID.ToString)
                    Call RefreshLog()
                End With
            Catch ex As Exception
                ' Shows the full exception text, stack included, unlike the other handlers, which
                ' show only the message.
                MessageBox.Show(ex.ToString)
            End Try


        End If
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' The dialog returns a house ID. Because it is a ULong, the filter needs no quoting.
        Dim frm As New frmFindHouse(Para.TypeOfDepartment.Owner)
        Dim r As DialogResult
        r = frm.ShowDialog
        If r = Windows.Forms.DialogResult.OK Then
            Dim hid As ULong = frm.SelectedHouseID
            Dim FindStr As String
            FindStr = " AND House.ID=" + hid.ToString
            Call GetHouseInfo(FindStr)
        End If
    End Sub

    ''' <summary>
    ''' ReadCardNo returns False with a reason in Msg. The filter then finds the house whose
    ''' Department is that of the first person holding the card with DepType 0 or 1. CurrentDep is
    ''' not updated by this route.
    ''' </summary>
    Private Sub btnReadCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCard.Click
        Try
            Dim CardNo As String = String.Empty
            Dim Msg As String = String.Empty
            If Not Pool.MifareCenter.ReadCardNo(CardNo, Msg) Then
                MessageBox.Show(Msg)
                Exit Sub
            End If

            Dim FindStr As String = " AND House.Department IN(select top 1 Department from Persons where CardNo='" + SqlText(CardNo) + "' and DepType IN(0,1))"

            GetHouseInfo(FindStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    '撤销缴费
    Private Sub btnUnFee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnFee.Click
        ' txtHouseLatestFeeAmount is filled only when a latest fee is known, so an empty field
        ' stands for no record to revoke.
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If

        If String.IsNullOrEmpty(txtHouseLatestFeeAmount.Text) Then
            MessageBox.Show("无缴费记录")
            Exit Sub
        End If
        '撤销最后一次缴费
        If MessageBox.Show("只能撤销最后一次的缴费记录，确定撤销最后一次缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Passes CurrentDep, which comes from the last tree selection and may not belong
                ' to a house loaded by find or card read. RefreshLatestFee afterwards unlocks the
                ' start picker if no fee remains.
                DBStore.DeleteOwnerLatestFee(HouseID, CurrentDep)
                Call RefreshLatestFee()
                MessageBox.Show("撤销成功")
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub
    '打印凭条
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Same guards as the revoke handler.
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If

        If String.IsNullOrEmpty(txtHouseLatestFeeAmount.Text) Then
            MessageBox.Show("无缴费记录")
            Exit Sub
        End If
        Try
            ' The receipt uses the latest stored record, not the form fields, with only the owner
            ' name and department taken from the form. If no record is returned, the Fee access
            ' throws and the catch shows the message.
            Dim Fee As DBData.DetailFeeOwner = DBStore.GetLatestOwnerFeeDetail(HouseID)
            Fee.UserName = txtHouseUsername.Text.Trim
            Fee.OwnerDep = CurrentDep
            PrintOwnerFee.Print(Fee, "住宅物业缴费凭条")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Handles both radio buttons. Each panel is enabled with its own button, and focus moves to
    ''' the first input of whichever panel is now enabled.
    ''' </summary>
    Private Sub radFee1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radFee1.CheckedChanged, radFee2.CheckedChanged
        pnlFee1.Enabled = radFee1.Checked
        pnlFee2.Enabled = radFee2.Checked
        If pnlFee1.Enabled Then
            txtMonthCount.Focus()
            txtMonthCount.SelectAll()
        ElseIf pnlFee2.Enabled Then
            txtFeeValue2.Focus()
            txtFeeValue2.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the undiscounted total, the discounted amount and the expiry on every edit. With
    ''' rate 1.5, size 100 and 12 months, txtShouldFee is 1800.00. A 2-month discount gives
    ''' 1.5*100*10 = 1500, and a money discount of 50 gives 1750. The expiry is the start date plus
    ''' 12 months.
    ''' </summary>
    Private Sub txtMonthCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonthCount.TextChanged
        ' Cleared first so any failed check below leaves them empty, and btnFee_Click then refuses
        ' the empty amount.
        txtShouldFee.Text = String.Empty
        txtFeeValue1.Text = String.Empty
        txtExpireDate.Text = String.Empty
        If Not String.IsNullOrEmpty(txtMonthCount.Text) Then
            If HouseID <= 0 Then
                MessageBox.Show("请先选择物业")
                ' Clearing the text re-enters this handler, which stops at the empty check.
                txtMonthCount.Text = String.Empty
                Exit Sub
            End If
            If IsNothing(cmbHouseFeeRatio.SelectedValue) Then
                Exit Sub
            End If
            If Not String.IsNullOrEmpty(txtMonthCount.Text.Trim) Then
                If Pool.Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtMonthCount, 1, 255) Then
                    '构建费用
                    Try
                        Dim MonthCount As Integer = txtMonthCount.Text
                        '费率
                        If String.IsNullOrEmpty(cmbHouseFeeRatio.SelectedValue) Then
                            MessageBox.Show("该物业未设定费率，请选择""缴费方式2(自由缴费)""")
                            Exit Sub
                        End If

                        Dim FeeID As ULong = cmbHouseFeeRatio.SelectedValue
                        Dim FeeValue As Decimal = 0
                        Dim r As DataRow
                        For Each r In FeeRatioTbl.Rows
                            If r.Item("FID") = FeeID Then
                                FeeValue = r.Item("FValue")
                                Exit For
                            End If
                        Next

                        '面积
                        Dim xSize As Decimal = txtHouseSIze.Text
                        ' An empty or non-numeric size throws on the conversion above, and the
                        ' catch reports it. Zero or negative sizes are refused here.
                        If xSize <= 0 Then
                            MessageBox.Show("请设置房屋面积")
                            Exit Sub
                        End If
                        Dim TotalAmount As Double = FeeValue * xSize * MonthCount

                        ' The undiscounted total with two decimals. CheckDiscount starts from this
                        ' value when only the discount changes.
                        txtShouldFee.Text = Format(TotalAmount, "0.00")

                        '折扣
                        If Not String.IsNullOrEmpty(txtDiscountValue.Text.Trim) Then
                            '折扣金额
                            Dim DiscountValue As Decimal = txtDiscountValue.Text
                            '折扣类型
                            Select Case cmbDiscountUnit.SelectedIndex
                                Case 0
                                    '月
                                    Dim DiscountedMonth As Integer = MonthCount - DiscountValue
                                    TotalAmount = FeeValue * xSize * DiscountedMonth
                                Case 1
                                    '金额
                                    TotalAmount = TotalAmount - DiscountValue
                                Case Else
                                    MessageBox.Show("请选择折扣类型")
                                    Exit Sub
                            End Select
                        End If
                        ' Rounds to one decimal place, for example 1749.96 becomes 1750.0. A total
                        ' at or below zero means the discount consumed the whole fee.
                        TotalAmount = Math.Round(TotalAmount, 1)
                        '实际缴费
                        If TotalAmount <= 0 Then
                            MessageBox.Show("折扣不正确")
                            ' Clearing the discount fires CheckDiscount, which copies txtShouldFee
                            ' into txtFeeValue1, so the undiscounted total remains as the amount.
                            txtDiscountValue.Text = String.Empty
                            txtDiscountValue.Focus()
                            Exit Sub
                        End If

                        ' This is the amount btnFee_Click saves as Amount.
                        txtFeeValue1.Text = TotalAmount
                        '截至日期
                        txtExpireDate.Text = dtpStartDate.Value.AddMonths(MonthCount).ToString("d")

                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Changing the discount unit recomputes only the discounted amount.
    ''' </summary>
    Private Sub cmbDiscountUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDiscountUnit.SelectedIndexChanged
        CheckDiscount()
    End Sub

    ''' <summary>
    ''' Editing the discount value also recomputes only the discounted amount.
    ''' </summary>
    Private Sub txtDiscountValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscountValue.TextChanged
        CheckDiscount()
    End Sub

    ''' <summary>
    ''' Derives txtFeeValue1 from txtShouldFee without touching the month count. With should-fee
    ''' 1800, rate 1.5 and size 100, a 2-month discount subtracts 1.5*100*2 = 300, giving 1500, and
    ''' a money discount of 50 gives 1750. A unit index other than 0 or 1 leaves the total
    ''' unchanged.
    ''' </summary>
    Private Sub CheckDiscount()
        Try
            ' No undiscounted total has been computed yet, so there is nothing to discount.
            If String.IsNullOrEmpty(txtShouldFee.Text) Then
                txtFeeValue1.Text = String.Empty
                Exit Sub
            End If
            If String.IsNullOrEmpty(txtDiscountValue.Text) Then
                If Not String.IsNullOrEmpty(txtShouldFee.Text) Then
                    txtFeeValue1.Text = txtShouldFee.Text
                End If
                Exit Sub
            End If
            Dim xSFee As Decimal = txtShouldFee.Text
            Dim xDisValue As Decimal = txtDiscountValue.Text
            Select Case cmbDiscountUnit.SelectedIndex
                Case 0
                    '月
                    Dim FeeID As Integer = cmbHouseFeeRatio.SelectedValue
                    Dim r As DataRow
                    ' Subtracts once for each row whose FID matches.
                    For Each r In FeeRatioTbl.Rows
                        If r.Item("FID") = FeeID Then
                            Dim xFeeValue As Decimal = r.Item("FValue")
                            Dim xsize As Decimal = txtHouseSIze.Text
                            xSFee = xSFee - xFeeValue * xsize * xDisValue
                        End If
                    Next
                Case 1
                    '金额
                    xSFee = xSFee - xDisValue
            End Select
            ' Rounded to one decimal place, as in txtMonthCount_TextChanged.
            xSFee = Math.Round(xSFee, 1)
            If xSFee <= 0 Then
                MessageBox.Show("折扣不正确")
                ' Clearing the discount re-enters this method through TextChanged, which restores
                ' txtFeeValue1 to txtShouldFee.
                txtDiscountValue.Text = String.Empty
                Exit Sub
            End If
            txtFeeValue1.Text = xSFee
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Without Read, every action button is disabled and nothing else is checked. Without
    ''' WriteDatabase, payment, revoke, find and card-read buttons are disabled but printing stays.
    ''' Without Print, the four print buttons are disabled.
    ''' </summary>
    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Not Acc.Read Then
            btnFee.Enabled = False
            btnFind.Enabled = False
            btnUnFee.Enabled = False
            btnReadCard.Enabled = False
            btnPrint.Enabled = False
            btn_feeWater.Enabled = False
            btn_feeWaterUn.Enabled = False
            btn_feePower.Enabled = False
            btn_feePowerUn.Enabled = False
            btn_feeGongtan.Enabled = False
            btn_feeGongtanUn.Enabled = False
            btnPrintWater.Enabled = False
            btnPrintPower.Enabled = False
            btn_feeGongtanPrint.Enabled = False
            Exit Sub
        End If
        If Not Acc.WriteDatabase Then
            btnFee.Enabled = False
            btnFind.Enabled = False
            btnUnFee.Enabled = False
            btnReadCard.Enabled = False
            btn_feeWater.Enabled = False
            btn_feeWaterUn.Enabled = False
            btn_feePower.Enabled = False
            btn_feePowerUn.Enabled = False
            btn_feeGongtan.Enabled = False
            btn_feeGongtanUn.Enabled = False
        End If
        If Not Acc.Print Then
            btnPrint.Enabled = False
            btnPrintWater.Enabled = False
            btnPrintPower.Enabled = False
            btn_feeGongtanPrint.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Runs only when both the unit price and the current reading are filled. An empty previous
    ''' reading becomes "0" in the field itself, and that value is what btn_feeWater_Click inserts.
    ''' </summary>
    Private Sub edtAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edtAmount.TextChanged, edtFeeValue.TextChanged
        If Not (String.IsNullOrEmpty(edtAmount.Text) OrElse String.IsNullOrEmpty(edtFeeValue.Text)) Then
            If String.IsNullOrEmpty(edtscFeeValue.Text) Then
                edtscFeeValue.Text = "0"
            End If


            ' A current reading below the previous one still yields positive usage. For example,
            ' previous 9990 and current 15 gives 15 + 10000 - 9990 = 25.
            If Pool.Func.strToDoubleDef(edtFeeValue.Text, 0) < Pool.Func.strToDoubleDef(edtscFeeValue.Text, 0) Then
                edtFeeWaterValue.Text = Pool.Func.strToDoubleDef(edtFeeValue.Text, 0) + 10000 - Pool.Func.strToDoubleDef(edtscFeeValue.Text, 0)
            Else
                edtFeeWaterValue.Text = Pool.Func.strToDoubleDef(edtFeeValue.Text, 0) - Pool.Func.strToDoubleDef(edtscFeeValue.Text, 0)
            End If

            Dim a, b As Double
            a = Pool.Func.strToDoubleDef(edtFeeWaterValue.Text, 0)
            b = Pool.Func.strToDoubleDef(edtAmount.Text, 0)

            ' The total is usage times unit price with two decimals; for example 25 * 3.2 = 80.00.
            edtAmountTotal.Text = Format(a * b, "0.00")
        End If
    End Sub

    Private Sub btn_feeWater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeWater.Click
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If
        ' Asks for confirmation before checking that the fields are filled.
        If MessageBox.Show("请确认输入的数据是否正确，真的开始缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If (String.IsNullOrEmpty(edtAmount.Text) OrElse String.IsNullOrEmpty(edtFeeValue.Text) OrElse String.IsNullOrEmpty(edtFeeWaterValue.Text) OrElse String.IsNullOrEmpty(edtAmountTotal.Text)) Then
                MsgBox("本次用水量、单价、总额不能为空")
                Exit Sub
            End If
            Dim sqlstr As String = Nothing
            ' With no previous reading date, scchaobiaoDate is stored as NULL. Dates are inserted
            ' as quoted display text, and numbers go through SqlNumber.
            If String.IsNullOrEmpty(edtscchaobiaoDate.Text) Then
                '上次抄表日期为空时
                sqlstr = "insert into DetailFeeOwnerWater(HouseID,scchaobiaoDate,scFeeValue,chaobiaoDate,FeeValue,FeeWaterValue,Amount,AmountTotal,AddDate,Flag,Operator) values (" & _
                HouseID & ",NULL," & SqlNumber(edtscFeeValue.Text) & ",'" & SqlText(edtchaobiaoDate.Text) & "'," & SqlNumber(edtFeeValue.Text) & "," & SqlNumber(edtFeeWaterValue.Text) & "," & SqlNumber(edtAmount.Text) & "," & SqlNumber(edtAmountTotal.Text) & ",getdate(),0,'" & SqlText(Pool.Func.UserName) & "')"
            Else
                sqlstr = "insert into DetailFeeOwnerWater(HouseID,scchaobiaoDate,scFeeValue,chaobiaoDate,FeeValue,FeeWaterValue,Amount,AmountTotal,AddDate,Flag,Operator) values (" & _
                HouseID & ",'" & SqlText(edtscchaobiaoDate.Text) & "'," & SqlNumber(edtscFeeValue.Text) & ",'" & SqlText(edtchaobiaoDate.Text) & "'," & SqlNumber(edtFeeValue.Text) & "," & SqlNumber(edtFeeWaterValue.Text) & "," & SqlNumber(edtAmount.Text) & "," & SqlNumber(edtAmountTotal.Text) & ",getdate(),0,'" & SqlText(Pool.Func.UserName) & "')"
            End If
            ' Success is reported only when exactly one row is affected. The grid is reloaded
            ' either way, but the previous-reading fields keep their values until RefreshLatestFee
            ' runs again.
            If 1 = Pool.DBCommon.ExecuteNonQuery(sqlstr) Then
                MsgBox("缴费成功")
            End If
            Call RefreshLatestFeeWater()
        End If
    End Sub
    Private Sub btn_feeWaterUn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeWaterUn.Click
        ' Takes the newest flag-0 record, so repeated revokes walk back through older unrevoked
        ' payments.
        Dim dt As DataTable = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerWater where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")
        If dt.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If
        If MessageBox.Show("只能撤销最后一次缴费记录，真的撤销缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' One batch copies the record with AmountTotal negated, flag 2 and the current
            ' operator, then sets the original to flag 1. The history keeps both rows, and the
            ' flag-0 queries no longer see the original.
            Pool.DBCommon.ExecuteScalar("insert into DetailFeeOwnerWater(HouseID,scchaobiaoDate,scFeeValue,chaobiaoDate,FeeValue,FeeWaterValue,Amount,AmountTotal,AddDate,Flag,Operator) " & _
" select HouseID,scchaobiaoDate,scFeeValue,chaobiaoDate,FeeValue,FeeWaterValue,Amount,AmountTotal*-1,getdate(),2,'" & SqlText(Pool.Func.UserName) & "' from DetailFeeOwnerWater where id=" & dt.Rows(0)("id").ToString & " update DetailFeeOwnerWater set flag=1 where id=" & dt.Rows(0)("id").ToString)
            MsgBox("撤销成功")
            Call RefreshLatestFeeWater()
        End If
    End Sub
    Private Sub btnPrintWater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintWater.Click
        ' Prints the newest flag-0 water record.
        Dim dt As DataTable = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerWater where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")
        If dt.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If

        Try
            Dim Fee As New DBData.DetailFeeOwner
            ' The receipt shows AmountTotal as its amount and the reading date in the ExpireDate
            ' slot. Both are converted from their string form.
            Fee.AddDate = dt.Rows(0)("AddDate").ToString
            Fee.Amount = dt.Rows(0)("AmountTotal").ToString
            Fee.FeeStyle = Para.TypeOfFeeStyle.HouseWater
            Fee.ExpireDate = dt.Rows(0)("chaobiaoDate").ToString
            Fee.UserName = txtHouseUsername.Text.Trim
            Fee.OwnerDep = CurrentDep
            PrintOwnerFee.Print(Fee, "住宅水费缴费凭条")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Private Sub edtAmountPower_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edtAmountPower.TextChanged, edtFeeValuePower.TextChanged, _
        edtAmountGuPower.TextChanged, edtFeeValueGuPower.TextChanged
        ' Recomputes when at least one rate is complete, meaning its unit price and current
        ' reading are both filled. With 峰 readings 100 to 150 at 0.6 and 谷 readings 80 to 100 at
        ' 0.3, the total is 50*0.6 + 20*0.3 = 36.00.
        If Not ((String.IsNullOrEmpty(edtAmountPower.Text) OrElse String.IsNullOrEmpty(edtFeeValuePower.Text)) And (String.IsNullOrEmpty(edtAmountGuPower.Text) OrElse String.IsNullOrEmpty(edtFeeValueGuPower.Text))) Then

            ' Empty previous readings become "0" in the fields, and those values are what
            ' btn_feePower_Click inserts.
            If String.IsNullOrEmpty(edtscFeeValuePower.Text) Then
                edtscFeeValuePower.Text = "0"
            End If
            If String.IsNullOrEmpty(edtscFeeValueGuPower.Text) Then
                edtscFeeValueGuPower.Text = "0"
            End If
            ' A lower current reading is handled as in the water calculation, adding 10000 before
            ' subtracting.
            If Pool.Func.strToDoubleDef(edtFeeValuePower.Text, 0) < Pool.Func.strToDoubleDef(edtscFeeValuePower.Text, 0) Then
                edtFeePowerValue.Text = Pool.Func.strToDoubleDef(edtFeeValuePower.Text, 0) + 10000 - Pool.Func.strToDoubleDef(edtscFeeValuePower.Text, 0)
            Else
                edtFeePowerValue.Text = Pool.Func.strToDoubleDef(edtFeeValuePower.Text, 0) - Pool.Func.strToDoubleDef(edtscFeeValuePower.Text, 0)
            End If
            If Pool.Func.strToDoubleDef(edtFeeValueGuPower.Text, 0) < Pool.Func.strToDoubleDef(edtscFeeValueGuPower.Text, 0) Then
                edtFeePowerValueGu.Text = Pool.Func.strToDoubleDef(edtFeeValueGuPower.Text, 0) + 10000 - Pool.Func.strToDoubleDef(edtscFeeValueGuPower.Text, 0)
            Else
                edtFeePowerValueGu.Text = Pool.Func.strToDoubleDef(edtFeeValueGuPower.Text, 0) - Pool.Func.strToDoubleDef(edtscFeeValueGuPower.Text, 0)
            End If

            Dim a, b, c, d As Double
            a = Pool.Func.strToDoubleDef(edtFeePowerValue.Text, 0)
            b = Pool.Func.strToDoubleDef(edtAmountPower.Text, 0)
            c = Pool.Func.strToDoubleDef(edtFeePowerValueGu.Text, 0)
            d = Pool.Func.strToDoubleDef(edtAmountGuPower.Text, 0)

            edtAmountTotalPower.Text = Format(a * b + c * d, "0.00")
        End If
    End Sub

    Private Sub btn_feePower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feePower.Click
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If
        If MessageBox.Show("请确认输入的数据是否正确，真的开始缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Same completeness rule as the calculation: at least one of the two rates must have
            ' both its price and its reading.
            If (String.IsNullOrEmpty(edtAmountPower.Text) OrElse String.IsNullOrEmpty(edtFeeValuePower.Text)) And (String.IsNullOrEmpty(edtAmountGuPower.Text) OrElse String.IsNullOrEmpty(edtFeeValueGuPower.Text)) Then
                MsgBox("本次用电量、单价不能为空")
                Exit Sub
            End If
            If String.IsNullOrEmpty(edtAmountTotalPower.Text) Then
                MsgBox("应交总额不能为空")
                Exit Sub
            End If
            Dim sqlstr As String = Nothing
            ' Same insert pattern as water, with both rates' readings, usages and prices.
            If String.IsNullOrEmpty(edtscchaobiaoDatePower.Text) Then
                '上次抄表日期为空时
                sqlstr = "insert into DetailFeeOwnerPower(HouseID,scchaobiaoDate,scFeeValue,scFeeValueGu,chaobiaoDate,FeeValue,FeeValueGu,FeePowerValue,FeePowerValueGu,Amount,AmountGu,AmountTotal,AddDate,Flag,Operator) values (" & _
                HouseID & ",NULL," & SqlNumber(edtscFeeValuePower.Text) & "," & SqlNumber(edtscFeeValueGuPower.Text) & ",'" & SqlText(edtchaobiaoDatePower.Text) & "'," & SqlNumber(edtFeeValuePower.Text) & "," & SqlNumber(edtFeeValueGuPower.Text) & "," & SqlNumber(edtFeePowerValue.Text) & "," & SqlNumber(edtFeePowerValueGu.Text) & "," & SqlNumber(edtAmountPower.Text) & "," & SqlNumber(edtAmountGuPower.Text) & "," & SqlNumber(edtAmountTotalPower.Text) & ",getdate(),0,'" & SqlText(Pool.Func.UserName) & "')"
            Else
                sqlstr = "insert into DetailFeeOwnerPower(HouseID,scchaobiaoDate,scFeeValue,scFeeValueGu,chaobiaoDate,FeeValue,FeeValueGu,FeePowerValue,FeePowerValueGu,Amount,AmountGu,AmountTotal,AddDate,Flag,Operator) values (" & _
                HouseID & ",'" & SqlText(edtscchaobiaoDatePower.Text) & "'," & SqlNumber(edtscFeeValuePower.Text) & "," & SqlNumber(edtscFeeValueGuPower.Text) & ",'" & SqlText(edtchaobiaoDatePower.Text) & "'," & SqlNumber(edtFeeValuePower.Text) & "," & SqlNumber(edtFeeValueGuPower.Text) & "," & SqlNumber(edtFeePowerValue.Text) & "," & SqlNumber(edtFeePowerValueGu.Text) & "," & SqlNumber(edtAmountPower.Text) & "," & SqlNumber(edtAmountGuPower.Text) & "," & SqlNumber(edtAmountTotalPower.Text) & ",getdate(),0,'" & SqlText(Pool.Func.UserName) & "')"
            End If

            If 1 = Pool.DBCommon.ExecuteNonQuery(sqlstr) Then
                MsgBox("缴费成功")
            End If
            Call RefreshLatestFeePower()
        End If
    End Sub
    Private Sub btn_feePowerUn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feePowerUn.Click
        ' Takes the newest flag-0 power record.
        Dim dt As DataTable = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerPower where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")
        If dt.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If
        If MessageBox.Show("只能撤销最后一次缴费记录，真的撤销缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Same revoke pattern as water: a negated copy with flag 2, and the original set to
            ' flag 1.
            Pool.DBCommon.ExecuteScalar("insert into DetailFeeOwnerPower(HouseID,scchaobiaoDate,scFeeValue,scFeeValueGu,chaobiaoDate,FeeValue,FeeValueGu,FeePowerValue,FeePowerValueGu,Amount,AmountGu,AmountTotal,AddDate,Flag,Operator) " & _
" select HouseID,scchaobiaoDate,scFeeValue,scFeeValueGu,chaobiaoDate,FeeValue,FeeValueGu,FeePowerValue,FeePowerValueGu,Amount,AmountGu,AmountTotal*-1,getdate(),2,'" & SqlText(Pool.Func.UserName) & "' from DetailFeeOwnerPower where id=" & dt.Rows(0)("id").ToString & " update DetailFeeOwnerPower set flag=1 where id=" & dt.Rows(0)("id").ToString)
            MsgBox("撤销成功")
            Call RefreshLatestFeePower()
        End If
    End Sub
    Private Sub btnPrintPower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintPower.Click
        ' Prints the newest flag-0 power record, with AmountTotal as the amount and the reading
        ' date in the ExpireDate slot.
        Dim dt As DataTable = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerPower where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")
        If dt.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If

        Try
            Dim Fee As New DBData.DetailFeeOwner
            Fee.AddDate = dt.Rows(0)("AddDate").ToString
            Fee.Amount = dt.Rows(0)("AmountTotal").ToString
            Fee.FeeStyle = Para.TypeOfFeeStyle.ElectricFee
            Fee.ExpireDate = dt.Rows(0)("chaobiaoDate").ToString
            Fee.UserName = txtHouseUsername.Text.Trim
            Fee.OwnerDep = CurrentDep
            PrintOwnerFee.Print(Fee, "住宅电费缴费凭条")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Private Sub btn_feeGongtan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeGongtan.Click
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If
        If MessageBox.Show("请确认输入的数据是否正确，真的开始缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Compares dates only. The end date must be later than the start date.
            If edtfcIndate.Value.Date >= edtfcoutdate.Value.Date Then
                MsgBox("起缴日期不能大于等于截至日期")
                Exit Sub
            End If
            ' Only a fee that evaluates to 0 is refused.
            If Pool.Func.strToDoubleDef(edtfcFee.Text, 0) = 0 Then
                MsgBox("应交总额不能为0")
                Exit Sub
            End If

            Dim sqlstr As String = Nothing
            ' feeStyle comes from the combo text for the other kind, and is '0' for water and '1'
            ' for power. The fee and the dates are inserted as quoted text.
            If rbtn_others.Checked Then
                sqlstr = "insert into DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) values (" & HouseID & ",'" & SqlText(edtfcIndate.Text) & "','" & SqlText(edtfcoutdate.Text) & "','" & SqlText(edtfcFee.Text) & "',getdate(),0,'" & SqlText(cbx_feeStyle.Text) & "','" & SqlText(Pool.Func.UserName) & "')"
            Else
                If rbtn_water.Checked Then
                    sqlstr = "insert into DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) values (" & HouseID & ",'" & SqlText(edtfcIndate.Text) & "','" & SqlText(edtfcoutdate.Text) & "','" & SqlText(edtfcFee.Text) & "',getdate(),0,'0','" & SqlText(Pool.Func.UserName) & "')"
                Else
                    sqlstr = "insert into DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) values (" & HouseID & ",'" & SqlText(edtfcIndate.Text) & "','" & SqlText(edtfcoutdate.Text) & "','" & SqlText(edtfcFee.Text) & "',getdate(),0,'1','" & SqlText(Pool.Func.UserName) & "')"
                End If
            End If
            If 1 = Pool.DBCommon.ExecuteNonQuery(sqlstr) Then
                MsgBox("缴费成功")
            End If
            Call RefreshLatestFeeCommon()
        End If
    End Sub
    Private Sub btn_feeGongtanUn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeGongtanUn.Click
        ' Builds the lookup for the kind chosen by the radio buttons; for the other kind it also
        ' matches the combo text.
        Dim sqlstr As String = String.Empty


        If rbtn_others.Checked Then
            sqlstr = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='" & SqlText(cbx_feeStyle.Text) & "' and flag=0 order by AddDate DESC"
        Else
            If rbtn_water.Checked Then '公摊水电
                sqlstr = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='0' and flag=0 order by AddDate DESC"
            Else
                sqlstr = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='1' and flag=0 order by AddDate DESC"
            End If
        End If
        Dim dt As DataTable = Pool.DBCommon.GetDatatable(sqlstr)

        If dt.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If
        If MessageBox.Show("只能撤销最后一次缴费记录，真的撤销缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Same revoke pattern as water and power: fcFee negated on a flag-2 copy, and the
            ' original set to flag 1.
            Pool.DBCommon.ExecuteScalar("insert into DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator)  select HouseID,fcIndate,fcOutdate,fcFee*-1,getdate(),2,feeStyle,'" & SqlText(Pool.Func.UserName) & "' from DetaiFeeCommon where " & _
            "id=" & dt.Rows(0)("id").ToString & " update DetaiFeeCommon set flag=1 where id=" & dt.Rows(0)("id").ToString)

            MsgBox("撤销成功")
            Call RefreshLatestFeeCommon()
        End If
    End Sub
    Private Sub btn_feeGongtanPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeGongtanPrint.Click
        ' Uses the same kind selection as the revoke handler to find the newest flag-0 record.
        Dim sqlstr As String = String.Empty


        If rbtn_others.Checked Then
            sqlstr = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='" & SqlText(cbx_feeStyle.Text) & "' and flag=0 order by AddDate DESC"
        Else
            If rbtn_water.Checked Then '公摊水电
                sqlstr = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='0' and flag=0 order by AddDate DESC"
            Else
                sqlstr = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='1' and flag=0 order by AddDate DESC"
            End If
        End If
        Dim dt As DataTable = Pool.DBCommon.GetDatatable(sqlstr)
        If dt.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If
        Try
            Dim Fee As New DBData.DetailFeeOwner
            With Fee
                ' Note carries the fee kind name only for the other kind.
                .Note = ""
                .AddDate = dt.Rows(0)("AddDate").ToString
                .Amount = dt.Rows(0)("fcFee").ToString
                If rbtn_others.Checked Then
                    .FeeStyle = Para.TypeOfFeeStyle.CommonFeeOthers
                    .Note = cbx_feeStyle.Text
                Else
                    If rbtn_water.Checked Then '公摊水电
                        .FeeStyle = Para.TypeOfFeeStyle.CommonFeeWater
                    Else
                        .FeeStyle = Para.TypeOfFeeStyle.CommonFeePower
                    End If
                End If
                ' The receipt's ExpireDate slot holds the payment date here, not fcOutdate.
                .ExpireDate = dt.Rows(0)("adddate").ToString
                .UserName = txtHouseUsername.Text.Trim
                .OwnerDep = CurrentDep
            End With

            PrintOwnerFee.Print(Fee, "住宅缴费凭条")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' The kind combo and its label are shown only while the other kind is selected.
    ''' </summary>
    Private Sub rbtn_others_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtn_others.CheckedChanged
        cbx_feeStyle.Visible = rbtn_others.Checked
        lb_feeStyle.Visible = rbtn_others.Checked
    End Sub

End Class
