Partial Public Class frm_Fee_Company
    Inherits System.Windows.Forms.Form
    Implements Pool.IForm

    ''' <summary>
    ''' Recomputes the charged amount in txtFeeValue1 from the amount due in txtShouldFee and the
    ''' current discount, and runs whenever the discount value or its unit changes.
    ''' txtMonthCount_TextChanged is what fills txtShouldFee, so before a month count gives an
    ''' amount due there is nothing to discount and the charge is just cleared.
    ''' </summary>
    Private Sub CheckDiscount()
        Try

            If String.IsNullOrEmpty(txtShouldFee.Text) Then
                txtFeeValue1.Text = String.Empty
                Exit Sub
            End If
            ' With no discount the charge becomes a copy of the amount-due text, so it keeps that
            ' box's two decimals instead of going through the one-decimal rounding below.
            If String.IsNullOrEmpty(txtDiscountValue.Text) Then
                If Not String.IsNullOrEmpty(txtShouldFee.Text) Then
                    txtFeeValue1.Text = txtShouldFee.Text
                End If
                Exit Sub
            End If

            ' Both boxes are converted to Decimal implicitly; a non-numeric discount throws, and
            ' the catch at the end shows the message without touching txtFeeValue1.
            Dim ShouldValue As Decimal = txtShouldFee.Text
            Dim DiscountValue As Decimal = txtDiscountValue.Text
            Dim DiscountUnit As Integer = cmbDiscountUnit.SelectedIndex

            ' Index 0 discounts whole months and index 1 money; any other index, such as -1 with
            ' nothing selected, leaves the amount due unchanged before rounding.
            Select Case DiscountUnit
                Case 0 '按费率折扣
                    ' A month discount subtracts rate × shop size × discount months, with the rate
                    ' taken from the FValue of the row whose FID matches the selected rate. For
                    ' example, a due of 300.00 (rate 2.5, size 40, 3 months) with 1 month off
                    ' gives 300 − 2.5 × 40 × 1 = 200.
                    Dim FID As Integer = cmbHouseFeeRatio.SelectedValue
                    For Each Row As DataRow In FeeRatioTbl.Rows
                        If Row("FID") = FID Then
                            Dim RowValuee As Decimal = Row("FValue")
                            Dim HousSizee As Decimal = txtHouseSIze.Text
                            ShouldValue = ShouldValue - _
                                (RowValuee * HousSizee * DiscountValue)
                        End If
                    Next

                Case 1 '按金额折扣
                    ' A money discount is taken straight off the due: 300.00 with 50 off gives
                    ' 250.00.
                    ShouldValue = ShouldValue - DiscountValue
            End Select

            ' Math.Round on a Decimal sends a midpoint to the even digit, so 12.25 becomes 12.2
            ' while 12.35 becomes 12.4.
            ShouldValue = Math.Round(ShouldValue, 1)
            If ShouldValue <= 0 Then
                MessageBox.Show("折扣不正确")
                ' Clearing the discount raises txtDiscountValue_TextChanged, which calls this
                ' method again; that call takes the no-discount branch and sets the charge back to
                ' the full amount due.
                txtDiscountValue.Text = String.Empty
                Exit Sub
            End If

            txtFeeValue1.Text = ShouldValue
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "IForm"

    ''' <summary>
    ''' Applies the access rights by only ever disabling buttons, never enabling them, so a later
    ''' call with wider rights does not turn back on what an earlier call switched off. The checks
    ''' are independent except that missing read access exits after the first.
    ''' </summary>
    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight


        ' Without read access every button this method handles is disabled, including the four
        ' print buttons, and the later checks are skipped.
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

        ' Without write access the payment and undo buttons of all three sections go off together
        ' with search and card reading, while printing is left to the next check.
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

        ' Print rights govern the property, water, power and shared-fee receipt buttons.
        If Not Acc.Print Then
            btnPrint.Enabled = False
            btnPrintWater.Enabled = False
            btnPrintPower.Enabled = False
            btn_feeGongtanPrint.Enabled = False
        End If
    End Sub

#End Region

#Region "水费"

    '当前用水量修改
    Private Sub edtAmount_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles edtAmount.TextChanged, edtFeeValue.TextChanged
        ' Runs whenever the unit price (edtAmount) or the current reading (edtFeeValue) changes,
        ' and fills usage and total only once both are entered; until then the derived boxes keep
        ' whatever they held.
        If Not String.IsNullOrEmpty(edtAmount.Text) AndAlso Not String.IsNullOrEmpty(edtFeeValue.Text) Then

            ' A missing previous reading, as when RefreshLatestFee found no earlier water record,
            ' is written back as 0, so the usage equals the current reading and 0 is what gets
            ' saved as scFeeValue.
            If String.IsNullOrEmpty(edtscFeeValue.Text) Then
                edtscFeeValue.Text = "0"
            End If

            ' A current reading below the previous one is counted as one pass over 10000: previous
            ' 9950 and current 30 give 30 + 10000 − 9950 = 80.
            If Pool.Func.strToDoubleDef(edtFeeValue.Text, 0) < Pool.Func.strToDoubleDef(edtscFeeValue.Text, 0) Then
                edtFeeWaterValue.Text = Pool.Func.strToDoubleDef(edtFeeValue.Text, 0) + 10000.0 - Pool.Func.strToDoubleDef(edtscFeeValue.Text, 0)
            Else
                edtFeeWaterValue.Text = Pool.Func.strToDoubleDef(edtFeeValue.Text, 0) - Pool.Func.strToDoubleDef(edtscFeeValue.Text, 0)
            End If

            ' The total is the usage read back from its box times the price, shown with two
            ' decimals: 80 × 1.5 gives 120.00.
            Dim val1 As Double = Pool.Func.strToDoubleDef(edtFeeWaterValue.Text, 0)
            Dim val2 As Double = Pool.Func.strToDoubleDef(edtAmount.Text, 0)
            edtAmountTotal.Text = Format(val1 * val2, "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Records a water payment from the entry boxes. The confirmation comes before the emptiness
    ''' check, so a user can confirm and still be stopped by the message below.
    ''' </summary>
    Private Sub btn_feeWater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeWater.Click
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If
        Dim confirm As DialogResult = MessageBox.Show("请确认输入的数据是否正确，真的开始缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If confirm = Windows.Forms.DialogResult.Yes Then

            ' Usage and total come only from edtAmount_TextChanged, which fills them once price
            ' and current reading are both entered.
            If String.IsNullOrEmpty(edtAmount.Text) OrElse String.IsNullOrEmpty(edtFeeValue.Text) _
               OrElse String.IsNullOrEmpty(edtFeeWaterValue.Text) OrElse String.IsNullOrEmpty(edtAmountTotal.Text) Then
                MsgBox("本次用水量、单价、总额不能为空")
                Exit Sub
            End If

            Dim sql As String = Nothing

            ' With no previous reading date the column is written as NULL rather than @p1. Both
            ' statements receive the same nine arguments for @p0 to @p8, and this one leaves the
            ' @p1 value unused. AddDate comes from getdate() on the database server, and Flag 0
            ' marks a normal payment, which the history grid shows as 正常.
            If String.IsNullOrEmpty(edtscchaobiaoDate.Text) Then
                sql = "insert into DetailFeeOwnerWater" & _
                "(HouseID,scchaobiaoDate,scFeeValue,chaobiaoDate,FeeValue,FeeWaterValue,Amount,AmountTotal,AddDate,Flag,Operator) values (" & _
                    "@p0," & _
                    "NULL," & _
                    "@p2," & _
                    "@p3," & _
                    "@p4," & _
                    "@p5," & _
                    "@p6," & _
                    "@p7," & _
                    "getdate()" & "," & _
                    "0" & "," & _
                    "@p8" & _
                    ")"
            Else
                sql = "insert into DetailFeeOwnerWater" & _
                "(HouseID,scchaobiaoDate,scFeeValue,chaobiaoDate,FeeValue,FeeWaterValue,Amount,AmountTotal,AddDate,Flag,Operator) values (" & _
                    "@p0," & _
                    "@p1," & _
                    "@p2," & _
                    "@p3," & _
                    "@p4," & _
                    "@p5," & _
                    "@p6," & _
                    "@p7," & _
                     "getdate()" & "," & _
                    "0" & "," & _
                    "@p8" & _
                    ")"
            End If
            ' HouseID goes as a Long and every other value as the text in its box, with the user
            ' name from Pool.Func.UserName as Operator.
            Dim count As Integer = Pool.DBCommon.ExecuteNonQuery(sql, CLng(HouseID), edtscchaobiaoDate.Text, edtscFeeValue.Text, edtchaobiaoDate.Text, edtFeeValue.Text, edtFeeWaterValue.Text, edtAmount.Text, edtAmountTotal.Text, Pool.Func.UserName)

            ' The success message needs exactly one inserted row. RefreshLatestFeeWater rebinds
            ' only the history grid; the previous-reading boxes keep their values until
            ' RefreshLatestFee runs again.
            If 1 = count Then
                MsgBox("缴费成功")
            End If

            RefreshLatestFeeWater()

        End If

    End Sub

    ''' <summary>
    ''' Undoes the latest normal (Flag 0) water payment of the current shop by appending a reversal
    ''' instead of deleting. Reversal rows carry Flag 2 and the undone row gets Flag 1, so neither
    ''' matches this query again and the next undo reaches the payment before it.
    ''' </summary>
    Private Sub btn_feeWaterUn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeWaterUn.Click
        Dim tbl As DataTable = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerWater where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")

        If tbl.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If

        Dim confirm As DialogResult = MessageBox.Show("只能撤销最后一次缴费记录，真的撤销缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If confirm = Windows.Forms.DialogResult.Yes Then
            ' One batch copies the row with AmountTotal negated, getdate() as AddDate, Flag 2 and
            ' the current user, then marks the original Flag 1. A payment of 120.00 thus leaves
            ' rows of 120.00 (已撤销) and −120.00 (撤销记录) that sum to zero.
            Dim sql As String = "insert into DetailFeeOwnerWater" & _
                  "(HouseID,scchaobiaoDate,scFeeValue,chaobiaoDate,FeeValue,FeeWaterValue,Amount,AmountTotal,AddDate,Flag,Operator) " & _
                  " select HouseID,scchaobiaoDate,scFeeValue,chaobiaoDate,FeeValue,FeeWaterValue,Amount,AmountTotal*-1,getdate(),2,'" & Pool.Func.UserName & "' from DetailFeeOwnerWater where id=" & tbl.Rows(0)("id").ToString & _
                  " update DetailFeeOwnerWater set flag=1 where id=" & tbl.Rows(0)("id").ToString

            ' ExecuteScalar only runs the batch here; its return value is not used.
            Pool.DBCommon.ExecuteScalar(sql)

            MsgBox("撤销成功")

            RefreshLatestFeeWater()
        End If

    End Sub

    ''' <summary>
    ''' Prints the latest normal water payment. The reading date goes into the receipt's ExpireDate
    ''' and AmountTotal into Amount, each through its string form; the payer name and department
    ''' come from the screen.
    ''' </summary>
    Private Sub btnPrintWater_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintWater.Click
        Dim tbl As DataTable = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerWater where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")

        If tbl.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If

        Try
            Dim fee As New DBData.DetailFeeOwner
            fee.AddDate = tbl.Rows(0)("AddDate").ToString
            fee.Amount = tbl.Rows(0)("AmountTotal").ToString
            fee.FeeStyle = Para.TypeOfFeeStyle.water
            fee.ExpireDate = tbl.Rows(0)("chaobiaoDate").ToString
            fee.UserName = txtHouseUsername.Text.Trim
            fee.OwnerDep = CurrentDep

            PrintOwnerFee.Print(fee, "商铺水费缴费凭条")

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

#Region "电费"

    '当前用电量修改
    Private Sub edtAmountPower_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles edtAmountPower.TextChanged, edtFeeValuePower.TextChanged, edtAmountGuPower.TextChanged, edtFeeValueGuPower.TextChanged
        ' The peak pair (edtAmountPower price, edtFeeValuePower reading) and the valley (Gu) pair
        ' are joined with And, so the method exits only when both pairs are incomplete; one
        ' complete pair is enough to recompute.
        If ((String.IsNullOrEmpty(edtAmountPower.Text) OrElse String.IsNullOrEmpty(edtFeeValuePower.Text)) _
            And (String.IsNullOrEmpty(edtAmountGuPower.Text) OrElse String.IsNullOrEmpty(edtFeeValueGuPower.Text))) Then
            Exit Sub
        End If

        ' Missing previous peak and valley readings become 0, so the first record's usage is the
        ' full current reading.
        If String.IsNullOrEmpty(edtscFeeValuePower.Text) Then
            edtscFeeValuePower.Text = "0"
        End If

        If String.IsNullOrEmpty(edtscFeeValueGuPower.Text) Then
            edtscFeeValueGuPower.Text = "0"
        End If

        ' Each reading uses the same pass over 10000 as water: previous 9990 and current 15 give
        ' 15 + 10000 − 9990 = 25.
        If Pool.Func.strToDoubleDef(edtFeeValuePower.Text, 0) < Pool.Func.strToDoubleDef(edtscFeeValuePower.Text, 0) Then
            edtFeePowerValue.Text = Pool.Func.strToDoubleDef(edtFeeValuePower.Text, 0) + 10000.0 - Pool.Func.strToDoubleDef(edtscFeeValuePower.Text, 0)
        Else
            edtFeePowerValue.Text = Pool.Func.strToDoubleDef(edtFeeValuePower.Text, 0) - Pool.Func.strToDoubleDef(edtscFeeValuePower.Text, 0)
        End If

        If Pool.Func.strToDoubleDef(edtFeeValueGuPower.Text, 0) < Pool.Func.strToDoubleDef(edtscFeeValueGuPower.Text, 0) Then
            edtFeePowerValueGu.Text = Pool.Func.strToDoubleDef(edtFeeValueGuPower.Text, 0) + 10000.0 - Pool.Func.strToDoubleDef(edtscFeeValueGuPower.Text, 0)
        Else
            edtFeePowerValueGu.Text = Pool.Func.strToDoubleDef(edtFeeValueGuPower.Text, 0) - Pool.Func.strToDoubleDef(edtscFeeValueGuPower.Text, 0)
        End If

        Dim pk As Double = Pool.Func.strToDoubleDef(edtFeePowerValue.Text, 0)
        Dim ap As Double = Pool.Func.strToDoubleDef(edtAmountPower.Text, 0)

        Dim pg As Double = Pool.Func.strToDoubleDef(edtFeePowerValueGu.Text, 0)
        Dim ag As Double = Pool.Func.strToDoubleDef(edtAmountGuPower.Text, 0)

        ' The total is peak usage × peak price plus valley usage × valley price: 120 × 0.8 + 50 ×
        ' 0.4 gives 116.00.
        edtAmountTotalPower.Text = Format(pk * ap + pg * ag, "0.00")
    End Sub

    ''' <summary>
    ''' Records a power payment. Current readings and prices are passed through strToDoubleDef,
    ''' while usages, total and previous values go as the text in their boxes.
    ''' </summary>
    Private Sub btn_feePower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feePower.Click
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If
        Dim confirm As DialogResult = MessageBox.Show("请确认输入的数据是否正确，真的开始缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If confirm = Windows.Forms.DialogResult.Yes Then

            ' The same either-pair rule as edtAmountPower_TextChanged: a payment with only a peak
            ' pair or only a valley pair passes.
            If ((String.IsNullOrEmpty(edtAmountPower.Text) OrElse String.IsNullOrEmpty(edtFeeValuePower.Text)) _
            And (String.IsNullOrEmpty(edtAmountGuPower.Text) OrElse String.IsNullOrEmpty(edtFeeValueGuPower.Text))) Then
                MsgBox("本次用电量、单价不能为空")
                Exit Sub
            End If

            If String.IsNullOrEmpty(edtAmountTotalPower.Text) Then
                MsgBox("应交总额不能为空")
                Exit Sub
            End If

            Dim sql As String = Nothing
            ' As for water, no previous reading date gives NULL; both statements take thirteen
            ' arguments for @p0 to @p12, and this one ignores the @p1 value.
            If String.IsNullOrEmpty(edtscchaobiaoDatePower.Text) Then
                sql = "insert into DetailFeeOwnerPower(HouseID,scchaobiaoDate,scFeeValue,scFeeValueGu,chaobiaoDate,FeeValue,FeeValueGu,FeePowerValue,FeePowerValueGu,Amount,AmountGu,AmountTotal,AddDate,Flag,Operator) values (" & _
                     "@p0," & _
                     "NULL," & _
                     "@p2," & _
                     "@p3," & _
                     "@p4," & _
                     "@p5," & _
                     "@p6," & _
                     "@p7," & _
                     "@p8," & _
                     "@p9," & _
                     "@p10," & _
                     "@p11," & _
                     "getdate()" & "," & _
                    "0" & "," & _
                    "@p12" & _
                     ")"
            Else
                sql = "insert into DetailFeeOwnerPower(HouseID,scchaobiaoDate,scFeeValue,scFeeValueGu,chaobiaoDate,FeeValue,FeeValueGu,FeePowerValue,FeePowerValueGu,Amount,AmountGu,AmountTotal,AddDate,Flag,Operator) values (" & _
                    "@p0," & _
                    "@p1," & _
                    "@p2," & _
                    "@p3," & _
                   "@p4," & _
                   "@p5," & _
                   "@p6," & _
                     "@p7," & _
                     "@p8," & _
                     "@p9," & _
                     "@p10," & _
                    "@p11," & _
                     "getdate()" & "," & _
                    "0" & "," & _
                    "@p12" & _
                    ")"
            End If

            Dim count As Integer = Pool.DBCommon.ExecuteNonQuery(sql, CLng(HouseID), edtscchaobiaoDatePower.Text, edtscFeeValuePower.Text, edtscFeeValueGuPower.Text, edtchaobiaoDatePower.Text, _
                Pool.Func.strToDoubleDef(edtFeeValuePower.Text, 0), Pool.Func.strToDoubleDef(edtFeeValueGuPower.Text, 0), edtFeePowerValue.Text, edtFeePowerValueGu.Text, _
                Pool.Func.strToDoubleDef(edtAmountPower.Text, 0), Pool.Func.strToDoubleDef(edtAmountGuPower.Text, 0), edtAmountTotalPower.Text, Pool.Func.UserName)

            ' The success message needs exactly one inserted row, and as for water only the
            ' history grid is reloaded.
            If 1 = count Then
                MsgBox("缴费成功")
            End If

            RefreshLatestFeePower()

        End If

    End Sub

    ''' <summary>
    ''' Same reversal scheme as the water undo: a negated copy with Flag 2 is appended and the
    ''' latest Flag 0 power row is set to Flag 1, so repeated undos walk back through earlier
    ''' payments.
    ''' </summary>
    Private Sub btn_feePowerUn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feePowerUn.Click
        Dim tbl As DataTable = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerPower where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")

        If tbl.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If

        Dim confirm As DialogResult = MessageBox.Show("只能撤销最后一次缴费记录，真的撤销缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If confirm = Windows.Forms.DialogResult.Yes Then
            Dim sql As String = "insert into DetailFeeOwnerPower" & _
                  "(HouseID,scchaobiaoDate,scFeeValue,scFeeValueGu,chaobiaoDate,FeeValue,FeeValueGu,FeePowerValue,FeePowerValueGu,Amount,AmountGu,AmountTotal,AddDate,Flag,Operator) " & _
                  " select HouseID,scchaobiaoDate,scFeeValue,scFeeValueGu,chaobiaoDate,FeeValue,FeeValueGu,FeePowerValue,FeePowerValueGu,Amount,AmountGu,AmountTotal*-1,getdate(),2,'" & Pool.Func.UserName & "' from DetailFeeOwnerPower where id=" & tbl.Rows(0)("id").ToString & _
                  " update DetailFeeOwnerPower set flag=1 where id=" & tbl.Rows(0)("id").ToString

            Pool.DBCommon.ExecuteScalar(sql)

            MsgBox("撤销成功")

            RefreshLatestFeePower()
        End If

    End Sub

    ''' <summary>
    ''' Prints the latest normal power payment with the same field mapping as the water receipt.
    ''' </summary>
    Private Sub btnPrintPower_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintPower.Click
        Dim tbl As DataTable = Pool.DBCommon.GetDatatable("select top 1 * from DetailFeeOwnerPower where HouseID=" & HouseID & " and flag=0 order by AddDate DESC")

        If tbl.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If

        Try
            Dim fee As New DBData.DetailFeeOwner
            fee.AddDate = tbl.Rows(0)("AddDate").ToString
            fee.Amount = tbl.Rows(0)("AmountTotal").ToString
            fee.FeeStyle = Para.TypeOfFeeStyle.ElectricFee
            fee.ExpireDate = tbl.Rows(0)("chaobiaoDate").ToString
            fee.UserName = txtHouseUsername.Text.Trim
            fee.OwnerDep = CurrentDep

            PrintOwnerFee.Print(fee, "商铺电费缴费凭条")

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

#Region "公摊及其它"

    ''' <summary>
    ''' Records a shared or other fee for a period. The water and power options here write to
    ''' DetaiFeeCommon, not to the meter tables above.
    ''' </summary>
    Private Sub btn_feeGongtan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeGongtan.Click
        If HouseID <= 0 Then
            MessageBox.Show("请先选择物业")
            Exit Sub
        End If
        Dim confirm As DialogResult = MessageBox.Show("请确认输入的数据是否正确，真的开始缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If confirm = Windows.Forms.DialogResult.Yes Then
            ' Only the date parts are compared, so the period must end at least one day after it
            ' starts: the 1st to the 1st is refused, the 1st to the 2nd accepted.
            If edtfcIndate.Value.Date >= edtfcoutdate.Value.Date Then
                MsgBox("起缴日期不能大于等于截至日期")
                Exit Sub
            End If
            If Pool.Func.strToDoubleDef(edtfcFee.Text, 0) = 0 Then
                MsgBox("应交总额不能为0")
                Exit Sub
            End If

            Dim sql As String = Nothing
            ' feeStyle decides the kind: the others option stores the combo text through @p4, the
            ' water option the literal '0', and otherwise '1'. RefreshLatestFeeCommon shows '0' as
            ' 水费 and '1' as 电费, and RefreshLatestFee keeps both codes out of the other-fee name
            ' list.
            If (rbtn_others.Checked) Then
                sql = "insert into DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) values (" & _
                "@p0," & _
                "@p1," & _
                "@p2," & _
                "@p3," & _
                "getdate()" & "," & _
                "0" & _
                ",@p4," & _
                "@p5" & _
                ")"
            Else
                If (rbtn_water.Checked) Then

                    sql = "insert into DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) values (" & _
                    "@p0," & _
                    "@p1," & _
                    "@p2," & _
                    "@p3," & _
                    "getdate()" & "," & _
                    "0" & _
                    ",'" & "0" & "'," & _
                    "@p5" & _
                    ")"
                Else
                    sql = "insert into DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) values (" & _
                      "@p0," & _
                      "@p1," & _
                      "@p2," & _
                      "@p3," & _
                      "getdate()" & "," & _
                      "0" & _
                      ",'" & "1" & "'," & _
                      "@p5" & _
                      ")"
                End If
            End If

            ' Six arguments are always passed; the two literal-code statements leave the @p4 combo
            ' text unused. The period dates go as the pickers' text.
            Dim count As Integer = Pool.DBCommon.ExecuteNonQuery(sql, CLng(HouseID), edtfcIndate.Text, edtfcoutdate.Text, edtfcFee.Text, cbx_feeStyle.Text, Pool.Func.UserName)

            If 1 = count Then
                MsgBox("缴费成功")
            End If

            ' Only the history grid is reloaded; a new other-fee name enters cbx_feeStyle only
            ' when RefreshLatestFee rebuilds that list.
            RefreshLatestFeeCommon()

        End If

    End Sub

    Private Sub btn_feeGongtanUn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeGongtanUn.Click
        Dim sql As String = String.Empty
        If rbtn_others.Checked Then
            sql = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle=@p0 and flag=0 order by AddDate DESC"
        Else
            If rbtn_water.Checked Then
                sql = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='" & "0" & "' and flag=0 order by AddDate DESC"
            Else
                sql = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='" & "1" & "' and flag=0 order by AddDate DESC"
            End If
        End If
        Dim tbl As DataTable = Pool.DBCommon.GetDatatable(sql, cbx_feeStyle.Text)

        If tbl.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If

        Dim confirm As DialogResult = MessageBox.Show("只能撤销最后一次缴费记录，真的撤销缴费吗?" + vbCrLf + vbCrLf + CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If confirm = Windows.Forms.DialogResult.Yes Then
            ' Same reversal as for the meter fees: fcFee is negated, Flag 2 and the copied
            ' feeStyle keep the reversal in the same kind, and the undone row becomes Flag 1.
            sql = "insert into DetaiFeeCommon" & _
                  "(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) " & _
                  " select HouseID,fcIndate,fcOutdate,fcFee*-1,getdate(),2,feeStyle,'" & Pool.Func.UserName & "' from DetaiFeeCommon where id=" & tbl.Rows(0)("id").ToString & _
                  " update DetaiFeeCommon set flag=1 where id=" & tbl.Rows(0)("id").ToString

            Pool.DBCommon.ExecuteScalar(sql)

            MsgBox("撤销成功")

            RefreshLatestFeeCommon()
        End If

    End Sub

    ''' <summary>
    ''' Selects the record to print with the same queries as the undo, so the receipt shows the
    ''' record that undo would reverse.
    ''' </summary>
    Private Sub btn_feeGongtanPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeGongtanPrint.Click
        Dim getSQL As String = String.Empty
        If rbtn_others.Checked Then
            getSQL = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle=@p0 and flag=0 order by AddDate DESC"
        Else
            If rbtn_water.Checked Then
                getSQL = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='" & "0" & "' and flag=0 order by AddDate DESC"
            Else
                getSQL = "select top 1 * from DetaiFeeCommon where HouseID=" & HouseID & " and feeStyle='" & "1" & "' and flag=0 order by AddDate DESC"
            End If
        End If

        Dim tbl As DataTable = Pool.DBCommon.GetDatatable(getSQL, cbx_feeStyle.Text)

        If tbl.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If

        Try
            Dim fee As New DBData.DetailFeeOwner
            fee.Note = ""
            fee.AddDate = tbl.Rows(0)("AddDate").ToString
            fee.Amount = tbl.Rows(0)("fcFee").ToString
            ' Only the others kind puts its name into Note; water and power receipts carry an
            ' empty Note.
            If rbtn_others.Checked Then
                fee.FeeStyle = Para.TypeOfFeeStyle.other
                fee.Note = cbx_feeStyle.Text
            Else
                If rbtn_water.Checked Then
                    fee.FeeStyle = Para.TypeOfFeeStyle.water2

                Else

                    fee.FeeStyle = Para.TypeOfFeeStyle.power2
                End If
            End If

            ' The receipt's ExpireDate takes the payment's adddate, not the period end in
            ' fcOutdate.
            fee.ExpireDate = tbl.Rows(0)("adddate").ToString
            fee.UserName = txtHouseUsername.Text.Trim
            fee.OwnerDep = CurrentDep

            PrintOwnerFee.Print(fee, "商铺缴费凭条")

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' The fee name combo and its label matter only for the others kind, whose feeStyle is the
    ''' combo text.
    ''' </summary>
    Private Sub rbtn_others_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbtn_others.CheckedChanged
        cbx_feeStyle.Visible = rbtn_others.Checked
        lb_feeStyle.Visible = rbtn_others.Checked
    End Sub

End Class
