' Records property fees for company shops and shows their payment history. A shop is chosen from
' the department tree on the left, the find dialog, or a card read. Each route goes through
' GetHouseInfo, which fills the detail boxes and sets HouseID and DepartmentID. RefreshLatestFee
' then loads the last expiry date, the latest meter readings and the history grids. In monthly
' mode, txtMonthCount_TextChanged computes the amount and expiry from rate × area × months; in
' direct cash mode the user types the amount and picks the expiry. btnFee_Click saves the payment,
' and HouseID = 0 blocks fee, revoke and print actions.
Imports Pool

Partial Public Class frm_Fee_Company
    Inherits System.Windows.Forms.Form
    Implements Pool.IForm



    ''' <summary>
    ''' Builds the company department tree in edit mode and wires its AfterSelect to this form's
    ''' handler. It then paints the top panel and every child control white so labels and boxes
    ''' blend into it.
    ''' </summary>
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        DepCtr = New DepartmentTreeControl(Para.TypeOfDepartment.Company, False)
        With DepCtr
            .Dock = DockStyle.Fill
            .Editable = True
        End With
        AddHandler DepCtr.AfterSelect, AddressOf TreeView1_AfterSelect
        pnlLeft.Controls.Add(DepCtr)
        pnlTop.BackColor = Color.White
        For Each ctr As Control In pnlTop.Controls
            ctr.BackColor = pnlTop.BackColor
        Next
    End Sub

    ''' <summary>
    ''' ini runs before DepCtr.LoadData so that FeeRatioTbl, the rate combo and LogCtr exist before
    ''' a tree selection can call GetHouseInfo, RefreshLatestFee and RefreshLog.
    ''' </summary>
    Private Sub frm_HouseAndOwner_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Application.DoEvents()

        Call ini()
        Call DepCtr.LoadData()
    End Sub

    ''' <summary>
    ''' Caches the company rate table, which later lookups scan by FID to get FValue. It also
    ''' creates the fee log control, which starts with house ID 0 until a shop is selected.
    ''' </summary>
    Private Sub ini()
        Me.FeeRatioTbl = DBStore.LoadFeeRatioCompany()
        Me.cmbHouseFeeRatio.DisplayMember = "Note"
        Me.cmbHouseFeeRatio.ValueMember = "FID"
        Me.cmbHouseFeeRatio.DataSource = Me.FeeRatioTbl

        LogCtr = New OwnerFeeDetailControl(0)
        LogCtr.Dock = DockStyle.Fill
        pnlBottom.Controls.Add(LogCtr)
    End Sub

    ''' <summary>
    ''' Department string of the current selection. It is stored on each new fee and passed to the
    ''' revoke call, so both act on the department shown in the tree.
    ''' </summary>
    Private CurrentDep As String = String.Empty


    ''' <summary>
    ''' 0 means no shop is selected; btnFee, btnUnFee, btnPrint and txtMonthCount_TextChanged all
    ''' refuse to proceed in that state.
    ''' </summary>
    Private HouseID As UInt64 = 0
    ''' <summary>
    ''' Department key of the selected shop, used to push the new expiry date onto the cards of that
    ''' department's persons after a payment.
    ''' </summary>
    Private DepartmentID As UInt64 = 0

    Private Sub TreeView1_AfterSelect(Node As TreeNode)
        If IsNothing(Node) Then
            ' With no node, CurrentDep gets a fresh unique string instead of a department name.
            CurrentDep = Guid.NewGuid.ToString
        Else
            CurrentDep = DepCtr.GetSelectedDepartmentString
        End If

        ' Reset first, so a department-level node or an unhandled level leaves no shop selected
        ' and the fee buttons stay blocked.
        HouseID = 0
        Dim SelectedLevel = DepCtr.SelectedNodeLevel
        Select Case SelectedLevel
            Case Para.DepartmentLevel.Department
                ClearHouse()
            Case Para.DepartmentLevel.Level1
                ' Both IDs are parsed from the node name. GetHouseInfo later replaces them with the
                ' row's ID and department, or HouseID with 0 when no row is found.
                DepartmentID = CULng(Node.Name)
                HouseID = CULng(Node.Name)

                ' The sub-query picks the department key (Did) of the flagged DepartmentHouse row
                ' named by CurrentDep; single quotes are doubled to keep the name inside the N''
                ' literal.
                Dim tmp = " AND House.Department=(select top 1 Did from DepartmentHouse where Flag=1 and Department=N'" & CurrentDep.Replace("'", "''") & "')"
                Call GetHouseInfo(tmp)
            Case Else
        End Select

        ' Computed monthly-fee fields from the previous shop are cleared on every selection, so an
        ' old amount can't be saved against a new shop.
        txtShouldFee.Text = String.Empty
        txtFeeValue1.Text = String.Empty
        txtExpireDate.Text = String.Empty

    End Sub

    Private Sub ClearHouse()
        HouseID = 0
        txtHouseNo.Text = String.Empty
        txtHouseSIze.Text = String.Empty
        txtHouseUsername.Text = String.Empty
        txtHousePhone.Text = String.Empty
        txtHouseStyle.Text = String.Empty
        txtHouseLife.Text = String.Empty
        txtHouseFullname.Text = String.Empty
        txtHouseShortname.Text = String.Empty
        txtHouseProduct.Text = String.Empty
        txtBossName.Text = String.Empty
        txtBossPhone.Text = String.Empty
        txtNote.Text = String.Empty
        txtHouseExpireDate.Text = String.Empty

        txtHouseFeeRatio.Text = String.Empty
        txtHouseIsRent.Text = String.Empty
        txtWorkTime.Text = String.Empty
    End Sub

    Private Sub RefreshLatestFee()
        ' If a prior fee exists, the new period must start where the last one ended, so the start
        ' picker is set to that expiry and locked. Otherwise the user may choose any start.
        Dim det = DBStore.GetLatestOwnerFeeDetail(HouseID)
        With det
            If IsNothing(det) Then
                txtHouseExpireDate.Text = String.Empty
                dtpStartDate.Enabled = True
            Else
                txtHouseExpireDate.Text = .ExpireDate.ToString("d")
                dtpStartDate.Value = .ExpireDate
                dtpStartDate.Enabled = False
            End If
        End With
        Call RefreshLog()

        '商铺物业/设备租赁水费记录
        Dim sql As String = "select top 1 * from DetailFeeOwnerWater where HouseID=" & HouseID & " and flag=0 order by AddDate DESC"
        Dim tblWater As DataTable = Pool.DBCommon.GetDatatable(sql)
        If tblWater.Rows.Count > 0 Then
            edtscchaobiaoDate.Text = tblWater.Rows(0).Item("chaobiaoDate").ToString
            edtscFeeValue.Text = tblWater.Rows(0).Item("FeeValue").ToString
        Else
            edtscchaobiaoDate.Text = String.Empty
            edtscFeeValue.Text = String.Empty
        End If
        '商铺物业/设备租赁电费记录
        sql = "select top 1 * from DetailFeeOwnerPower where HouseID=" & HouseID & " and flag=0 order by AddDate DESC"
        Dim tblPower As DataTable = Pool.DBCommon.GetDatatable(sql)
        If tblPower.Rows.Count > 0 Then
            edtscchaobiaoDatePower.Text = tblPower.Rows(0).Item("chaobiaoDate").ToString
            edtscFeeValuePower.Text = tblPower.Rows(0).Item("FeeValue").ToString
            edtscFeeValueGuPower.Text = tblPower.Rows(0).Item("FeeValueGu").ToString
        Else
            edtscchaobiaoDatePower.Text = String.Empty
            edtscFeeValuePower.Text = String.Empty
            edtscFeeValueGuPower.Text = String.Empty
        End If
        '商铺物业/设备租赁其他收费记录
        Call RefreshLatestFeeWater()
        Call RefreshLatestFeePower()
        Call RefreshLatestFeeCommon()


        '其他收费名称
        Dim tblTypes As DataTable = DBCommon.GetDatatable("select feeStyle from DetaiFeeCommon where feeStyle not in('0','1') group by feeStyle")
        Me.cbx_feeStyle.DisplayMember = "feeStyle"
        Me.cbx_feeStyle.ValueMember = "feeStyle"
        Me.cbx_feeStyle.DataSource = tblTypes

    End Sub


    Private Sub RefreshLatestFeeWater()
        ' Columns get Chinese aliases because the DataTable is bound straight to the grid, so the
        ' aliases become the headers. The CASE turns Flag 0/1/2 into normal, revoked and
        ' revocation record.
        Dim sqlW As String = "select top 10 scchaobiaoDate 上次抄表日期" & _
                          ",scFeeValue 上次抄表度数" & _
                          ",chaobiaoDate 本次抄表日期" & _
                          ",FeeValue 本次抄表度数" & _
                          ",FeeWaterValue 本次用水量" & _
                          ",Amount 单价" & _
                          ",AmountTotal 缴费总额" & _
                          ",AddDate 缴费日期" & _
                          ",case Flag when 0 then '正常' when 1 then '已撤销' when 2 then '撤销记录' end as  状态" & _
                          ",Operator 操作员" & _
                          " from DetailFeeOwnerWater where HouseID=" & HouseID & " order by AddDate DESC"
        Dim tblWater As DataTable = Pool.DBCommon.GetDatatable(sqlW)
        dgv_waterlist.DataSource = tblWater
    End Sub

    Private Sub RefreshLatestFeePower()
        ' Same layout as the water grid, but with paired peak (_峰) and valley (_谷) readings,
        ' usages and unit prices for the two-rate power meter.
        Dim sqlW As String = "select top 10 scchaobiaoDate 上次抄表日期" & _
                          ",scFeeValue 上次抄表度数_峰" & _
                          ",scFeeValuegu 上次抄表度数_谷" & _
                          ",chaobiaoDate 本次抄表日期" & _
                          ",FeeValue 本次抄表度数_峰" & _
                          ",FeeValuegu 本次抄表度数_谷" & _
                          ",FeePowerValue 本次用电量_峰" & _
                          ",FeePowerValuegu 本次用电量_谷" & _
                          ",Amount 单价_峰" & _
                          ",Amountgu 单价_谷" & _
                          ",AmountTotal 缴费总额" & _
                          ",AddDate 缴费日期" & _
                          ",case Flag when 0 then '正常' when 1 then '已撤销' when 2 then '撤销记录' end as  状态" & _
                          ",Operator 操作员" & _
                          " from DetailFeeOwnerPower where HouseID=" & HouseID & " order by AddDate DESC"
        Dim tblWater As DataTable = Pool.DBCommon.GetDatatable(sqlW)
        dgv_powerlist.DataSource = tblWater

    End Sub

    Private Sub RefreshLatestFeeCommon()
        ' Types '0' and '1' display as water and electricity fees; any other feeStyle value is
        ' shown as written.
        Dim sqlW As String = "select top 10 fcIndate 起缴日期,fcOutdate 截至日期,fcFee 缴费总额,adddate 缴费日期,case Flag when 0 then '正常' when 1 then '已撤销' when 2 then '撤销记录' end as  状态,Operator 操作员,case feeStyle when '0' then '水费' when '1' then '电费' else feeStyle end as 类型 from DetaiFeeCommon where HouseID=" & HouseID & " order by AddDate DESC"
        Dim tblWater As DataTable = Pool.DBCommon.GetDatatable(sqlW)
        dgv_commonlist.DataSource = tblWater
    End Sub

    ''' <summary>
    ''' LogCtr shows the fee detail log for HouseID; a load failure is reported in a message box and
    ''' does not stop the rest of the refresh.
    ''' </summary>
    Private Sub RefreshLog()
        Try
            Call Application.DoEvents()

            Call LogCtr.LoadDataByHouseID(HouseID)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' FindStr is an extra SQL condition appended by the caller. Only the first row of the first
    ''' 50-row page is used, so a filter matching several shops shows the first one returned.
    ''' </summary>
    Private Sub GetHouseInfo(FindStr As String)
        Dim tbl = DBStore.LoadCompanyPage(1, 50, FindStr, 0, Nothing)
        If tbl.Rows.Count > 0 Then
            With tbl.Rows(0)
                txtHouseNo.Text = .Item("HNo")
                txtHouseSIze.Text = .Item("HSize")
                txtHouseUsername.Text = .Item("OwnerName")
                txtHousePhone.Text = .Item("OwnerPhone")
                txtHouseStyle.Text = .Item("HStyle")
                ' A null payment date becomes an empty box rather than failing the string
                ' assignment.
                If .Item("HJFDate") IsNot DBNull.Value Then
                    txtHouseJFDate.Text = .Item("HJFDate")
                Else
                    txtHouseJFDate.Text = String.Empty
                End If

                txtHouseLife.Text = .Item("HLife")
                ' Selecting the rate by value lets the read-only text box show that rate's Note
                ' text. If no rate row matches, SelectedValue stays empty, and the monthly
                ' calculation and fee button stop.
                cmbHouseFeeRatio.SelectedValue = .Item("HFeeRatio")
                txtHouseFeeRatio.Text = cmbHouseFeeRatio.Text
                txtHouseIsRent.Text = Para.GetCompanyRentStatusString(CInt(.Item("HRentState")))
                txtHouseFullname.Text = .Item("FullName")
                txtHouseShortname.Text = .Item("ShortName")
                txtHouseProduct.Text = .Item("Products")
                txtBossName.Text = .Item("BossName")
                txtBossPhone.Text = .Item("BossPhone")
                txtNote.Text = .Item("Note")
                ' Missing start or end times are shown using PubDefine.NullDate's time of day, so
                ' the box always reads "HH:mm - HH:mm".
                If .Item("WorkTimeBegin") IsNot DBNull.Value Then
                    txtWorkTime.Text = CDate(.Item("WorkTimeBegin")).ToString("HH:mm")
                Else
                    txtWorkTime.Text = PubDefine.NullDate.ToString("HH:mm")
                End If
                txtWorkTime.Text &= " - "
                If .Item("WorkTimeEnd") IsNot DBNull.Value Then
                    txtWorkTime.Text &= CDate(.Item("WorkTimeEnd")).ToString("HH:mm")
                Else
                    txtWorkTime.Text &= PubDefine.NullDate.ToString("HH:mm")
                End If

                ' HouseID and DepartmentID are taken from the row, so search and card lookups set them as well.
                HouseID = .Item("ID")
                DepartmentID = CULng(.Item("Did"))
                ' Clearing the month count fires txtMonthCount_TextChanged, which empties the
                ' computed fee, amount and expiry boxes and then exits on the empty text.
                txtMonthCount.Text = String.Empty
            End With

        Else
            ' No match clears HouseID, but RefreshLatestFee still runs below, so grids and
            ' readings reload for ID 0.
            HouseID = 0
            MessageBox.Show("未找到相关信息")
        End If

        ' Lets pending window messages run, so the filled boxes can repaint before the history
        ' queries start.
        Call Application.DoEvents()

        Call RefreshLatestFee()
    End Sub

    Private Sub btnFee_Click(sender As System.Object, e As System.EventArgs) Handles btnFee.Click
        If HouseID = 0 Then
            MessageBox.Show("请先选择要缴费的物业!", Me.Text, MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Monthly mode requires 1–240 months, a rate and an amount of 1–65535. Direct cash mode
        ' checks only its own amount in the same range.
        If radFee1.Checked Then
            If Not Verify.IsPureNumberInRangeInTextBoxAndNotEmpty(txtMonthCount, 1, 240) Then Exit Sub

            If IsNothing(cmbHouseFeeRatio.SelectedValue) Then
                MessageBox.Show("请先为该物业设置费率")
                Exit Sub
            End If

            If Not Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtFeeValue1, 1, UShort.MaxValue) Then Exit Sub
        Else
            If Not Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtFeeValue2, 1, UShort.MaxValue) Then Exit Sub
        End If

        Try
            Dim det As New DBData.DetailFeeOwner
            With det
                .DepType = 1
                .HouseID = HouseID
                .OwnerDep = CurrentDep
                .FeeID = cmbHouseFeeRatio.SelectedValue
                .BeginDate = dtpStartDate.Value
                ' FeeValue comes from the cached rate row whose FID matches the selected rate; if
                ' none matches, it keeps the object's default.
                For Each row As DataRow In FeeRatioTbl.Rows
                    If row.Item("FID") = .FeeID Then
                        .FeeValue = row.Item("FValue")
                        Exit For
                    End If
                Next
                If radFee1.Checked Then
                    .Flag = 0
                    ' RawAmount and AmountShouldPay both hold the undiscounted total, while Amount
                    ' holds the discounted figure from txtFeeValue1. ExpireDate is the text
                    ' computed by txtMonthCount_TextChanged.
                    .RawAmount = txtShouldFee.Text
                    .FeeStyle = Para.TypeOfFeeStyle.Monthly
                    .Amount = txtFeeValue1.Text.Trim
                    .ExpireDate = txtExpireDate.Text
                    .AmountShouldPay = txtShouldFee.Text
                    If String.IsNullOrEmpty(txtDiscountValue.Text) Then
                        .DiscountAmount = 0
                        .DiscountType = Para.TypeOfDiscount.None
                    Else
                        .DiscountAmount = CDbl(txtDiscountValue.Text)
                        ' Index 0 means the discount is a number of months and index 1 means
                        ' money. Any other index drops the discount entirely, and in that case no
                        ' memo is written.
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

                Else

                    ' A direct cash payment must run past the recorded expiry. The picked day,
                    ' taken at midnight, is rejected if it is on or before that date.
                    If Not String.IsNullOrEmpty(txtHouseExpireDate.Text) Then
                        Dim tmpDate As Date = txtHouseExpireDate.Text
                        If New Date(dtpExpireDate.Value.Year, dtpExpireDate.Value.Month, dtpExpireDate.Value.Day, 0, 0, 0) <= tmpDate Then
                            MessageBox.Show("该日期已缴费")
                            Exit Sub
                        End If
                    End If

                    .FeeStyle = Para.TypeOfFeeStyle.DirectCash
                    .Amount = CDec(txtFeeValue2.Text)

                    .ExpireDate = New Date(dtpExpireDate.Value.Year, dtpExpireDate.Value.Month, dtpExpireDate.Value.Day, 0, 0, 0)
                End If
            End With

            ' The form then updates from det itself rather than re-reading. The new expiry is
            ' shown and becomes the locked start date for the next payment.
            Call DBStore.AddOwnerFee(det)
            MessageBox.Show("缴费成功！")
            txtMonthCount.Text = String.Empty
            txtShouldFee.Text = String.Empty
            txtFeeValue1.Text = String.Empty
            txtExpireDate.Text = String.Empty
            txtFeeValue2.Text = String.Empty

            txtHouseExpireDate.Text = det.ExpireDate.ToString("d")
            dtpStartDate.Value = det.ExpireDate
            dtpStartDate.Enabled = False
            ' Every person in the shop's department gets the same card expiry, written in the
            ' short date pattern ("d").
            Call Pool.DBCommon.ExecuteNonQuery("update persons set CardExpireDate='" & det.ExpireDate.ToString("d") & "' where Department=" & DepartmentID)

            Call RefreshLog()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try

    End Sub

    Private Sub btnFind_Click(sender As System.Object, e As System.EventArgs) Handles btnFind.Click
        Try
            ' The dialog returns the chosen shop's ID, which GetHouseInfo then uses as an exact
            ' House.ID filter.
            Dim frm = New frmFindHouse(Para.TypeOfDepartment.Company)
            If frm.ShowDialog = DialogResult.OK Then
                Dim tmp = frm.SelectedHouseID
                Call GetHouseInfo(" AND House.ID=" & tmp)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnReadCard_Click(sender As System.Object, e As System.EventArgs) Handles btnReadCard.Click
        Try
            Dim pid As String = String.Empty
            Dim str As String = String.Empty
            ' ReadCardNo returns False on failure and puts the reason in str, which is shown to
            ' the user.
            If Not Pool.MifareCenter.ReadCardNo(pid, str) Then
                MessageBox.Show(str)
                Exit Sub
            End If

            ' The shop is found through the department of a person holding this card with DepType
            ' 2 or 3; the card number's quotes are doubled for the SQL literal.
            Dim finds = " AND House.Department IN(select top 1 Department from Persons where CardNo='" & pid.Replace("'", "''") & "' and DepType IN(2,3))"
            Call GetHouseInfo(finds)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnUnFee_Click(sender As System.Object, e As System.EventArgs) Handles btnUnFee.Click
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If
        ' An empty expiry box means RefreshLatestFee found no fee detail, so there is nothing to
        ' revoke.
        If String.IsNullOrEmpty(txtHouseExpireDate.Text) Then
            MessageBox.Show("无缴费记录")
            Exit Sub
        End If


        If MessageBox.Show("确定撤销最后一次缴费吗?" & vbNewLine & vbNewLine & CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                DBStore.DeleteOwnerLatestFee(HouseID, CurrentDep)
                ' Re-reading after the delete shows the previous expiry. If no fee is left, the
                ' start date picker is unlocked again.
                Call RefreshLatestFee()
                MessageBox.Show("撤销成功")
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If
        If String.IsNullOrEmpty(txtHouseExpireDate.Text) Then
            MessageBox.Show("无缴费记录")
            Exit Sub
        End If

        Try
            ' Prints the latest stored fee detail, not the form's inputs; only the user name and
            ' department are taken from the screen.
            Dim tmp = DBStore.GetLatestOwnerFeeDetail(HouseID)
            tmp.UserName = txtHouseUsername.Text.Trim
            tmp.OwnerDep = CurrentDep

            Call PrintOwnerFee.Print(tmp, "商铺物业缴费凭条")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler. Only the chosen mode's panel is enabled, and focus
    ''' moves to that panel's first input.
    ''' </summary>
    Private Sub radFee1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radFee1.CheckedChanged, radFee2.CheckedChanged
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
    ''' This is the only place that computes the monthly amounts. Any edit first clears the old
    ''' results, so a half-typed value never leaves a stale total for btnFee_Click.
    ''' </summary>
    Private Sub txtMonthCount_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtMonthCount.TextChanged
        txtShouldFee.Text = String.Empty
        txtFeeValue1.Text = String.Empty
        txtExpireDate.Text = String.Empty

        If String.IsNullOrEmpty(txtMonthCount.Text) Then Exit Sub
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            txtMonthCount.Text = String.Empty
            Exit Sub
        End If
        If IsNothing(cmbHouseFeeRatio.SelectedValue) Then Exit Sub

        If String.IsNullOrEmpty(txtMonthCount.Text.Trim) Then Exit Sub


        ' Accepts 1–255 months here; btnFee_Click applies its own 1–240 check before saving.
        If Not Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtMonthCount, 1, Byte.MaxValue) Then Exit Sub

        Try
            Dim months As Integer = CInt(txtMonthCount.Text)

            If String.IsNullOrEmpty(cmbHouseFeeRatio.SelectedValue) Then
                MessageBox.Show("该物业未设定费率，请选择""缴费方式2(自由缴费)""")
                Exit Sub
            End If
            Dim FeeID As UInt64 = cmbHouseFeeRatio.SelectedValue
            Dim FeeVal As Decimal = 0

            For Each row As DataRow In FeeRatioTbl.Rows
                If row.Item("FID") = FeeID Then
                    FeeVal = row.Item("FValue")
                    Exit For
                End If
            Next

            ' A non-numeric area throws and is reported by the Catch below. A zero or negative
            ' area stops the calculation.
            Dim hSize As Decimal = CDec(txtHouseSIze.Text)
            If hSize <= 0 Then
                MessageBox.Show("请设置商铺面积")
                Exit Sub
            End If
            ' Worked example: rate 2.5, area 100, 3 months gives 750.00 in the should-pay box.
            Dim tval = Convert.ToDouble(FeeVal * hSize * months)

            txtShouldFee.Text = Format(tval, "0.00")

            If Not String.IsNullOrEmpty(txtDiscountValue.Text.Trim) Then
                Dim DiscountValue As Decimal = CDec(txtDiscountValue.Text)

                Select Case cmbDiscountUnit.SelectedIndex
                    Case 0
                        ' A month discount re-prices over fewer months: with the example above and
                        ' 1 month off, 2.5 × 100 × 2 = 500. A money discount of 50 instead gives
                        ' 700.
                        Dim dDiscountMonth As Integer = months - DiscountValue
                        tval = Convert.ToDouble(FeeVal * hSize * dDiscountMonth)
                    Case 1
                        tval = tval - DiscountValue
                    Case Else
                        MessageBox.Show("请选择折扣类型")
                        Exit Sub
                End Select
            End If

            ' The payable amount is rounded to one decimal, while the should-pay box keeps two.
            tval = Math.Round(tval, 1)

            ' A discount that removes the whole fee clears the discount box and returns focus to
            ' it, leaving the amount and expiry boxes empty.
            If tval <= 0 Then
                MessageBox.Show("折扣不正确")
                txtDiscountValue.Text = String.Empty
                txtDiscountValue.Focus()
            Else
                txtFeeValue1.Text = tval

                ' The expiry is the start date moved forward by the full month count. Month
                ' discounts lower the price but not the covered period.
                txtExpireDate.Text = dtpStartDate.Value.AddMonths(months).ToString("d")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Both discount inputs call CheckDiscount. The discounted total itself is only recomputed in
    ''' txtMonthCount_TextChanged.
    ''' </summary>
    Private Sub cmbDiscountUnit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbDiscountUnit.SelectedIndexChanged
        CheckDiscount()
    End Sub

    Private Sub txtDiscountValue_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDiscountValue.TextChanged
        CheckDiscount()
    End Sub
End Class
