' Runs the fee desk for fixed-spot company cars: find a car, charge or undo its parking fee, print
' receipts, and keep a card's expiry date in step, plus a separate water and electricity
' shared-fee ledger. A search by owner or by card fills the form and sets CarID, which every fee
' action then needs. Month-based charges are priced on each month-count or start-date change, and
' the price is kept in FeeEn and FeeEveryMonth for the discount handler and the save. After a
' charge or undo, the latest fee record is re-read, its expiry is written back to persons, and it
' may be written to a serial-port card.
Imports Pool
Public Class frm_Fee_CarStatic
    Implements Pool.IForm

    Dim FeeRatioTbl As DataTable = Nothing
    ''' <summary>
    ''' Id of the car currently shown; 0 means no car is loaded, and the fee, print and undo actions
    ''' refuse to run then.
    ''' </summary>
    Dim CarID As ULong = 0
    Dim CurrentDep As String = String.Empty

    ''' <summary>
    ''' Rate resolved by the last month-count calculation; FindInfo clears it, so each newly loaded
    ''' car gets its rate looked up again.
    ''' </summary>
    Dim FeeEn As DBData.FeeRatioCar = Nothing
    ''' <summary>
    ''' Per-month price worked out in txtMonthCount_TextChanged and reused by CheckDiscount for
    ''' month discounts, so CheckDiscount is only correct after a calculation has run.
    ''' </summary>
    Dim FeeEveryMonth As Decimal
    Dim LogCtr As OwnerFeeDetailControl    '缴费记录

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        FeeRatioTbl = DBStore.LoadFeeRatioCar

        ' The log control fills the bottom panel and is reloaded for the current car by
        ' RefreshLog.
        LogCtr = New OwnerFeeDetailControl(1)
        LogCtr.Dock = DockStyle.Fill
        pnlBottom.Controls.Add(LogCtr)

        '设置默认背景色，否则在VISTA系统下会变成灰色
        Panel1.BackColor = Color.White
        ' Only the direct children of Panel1 are recoloured; controls nested deeper keep their own
        ' colour.
        For Each ctrl As Control In Panel1.Controls
            ctrl.BackColor = Panel1.BackColor
        Next
    End Sub

    Private Sub frm_Fee_CarStatic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ini()
    End Sub

    Private Sub ini()
        ' cmbFee is bound to the rate table here, on Load, so the SelectedValue assignment in
        ' FindInfo can match a car place's rate id against FID.
        Dim dt = DBStore.LoadFeeRatioCar()
        cmbFee.DisplayMember = "Note"
        cmbFee.ValueMember = "FID"
        cmbFee.DataSource = dt
    End Sub


    ''' <summary>
    ''' Both radio buttons share this handler; each fee mode's panel is enabled only while its
    ''' button is checked, and focus moves to that mode's input.
    ''' </summary>
    Private Sub radFee1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radFee2.CheckedChanged, radFee1.CheckedChanged
        pnlFee1.Enabled = radFee1.Checked
        pnlFee2.Enabled = radFee2.Checked
        If pnlFee1.Enabled = True Then
            txtMonthCount.Focus()
            txtMonthCount.SelectAll()
        ElseIf pnlFee2.Enabled = True Then
            txtFeeValue2.Focus()
            txtFeeValue2.SelectAll()
        End If
    End Sub

#Region "查找"
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            ' The dialog is limited to company-car persons, and the chosen id becomes an extra SQL
            ' condition for FindInfo.
            Dim find As New frmFindOwner(TypeOfPerson.CompanyCar)
            If find.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim uid As ULong = find.SelectedPersonID
                Dim FindStr As String = " AND Persons.ID=" & uid
                FindInfo(FindStr)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first car row that matches the given condition into the form, then refreshes its
    ''' fee state; FindStr must begin with " AND" because it is appended to an existing query.
    ''' </summary>
    Private Sub FindInfo(ByVal FindStr As String)
        Using dtperson As DataTable = DBStore.LoadAllCar(FindStr)
            If dtperson.Rows.Count > 0 Then
                Dim rw = dtperson.Rows(0)
                txtDepartment.Text = rw("Department").ToString '楼栋号
                txtUserID.Text = rw("UserID").ToString            '用户号
                txtUserName.Text = rw("UserName").ToString           '用户名
                txtCardNo.Text = rw("CardNo").ToString           '卡号
                txtCardExpireDate.Text = CDate(rw("CardExpireDate")).ToString("d") '卡有效期
                txtCarNo.Text = rw("CarNo").ToString
                txtCarStyle.Text = rw("CarStyleString").ToString
                txtCarColor.Text = rw("CarColor").ToString
                txtPersonalPhone.Text = rw("PersonalPhone").ToString
                txtCardState.Text = GetCardStatusString(rw("CardState"))   '卡状态
                ' A null CheckExpire counts as unchecked; this box later decides whether a new
                ' expiry is written to the card.
                chkCheckExpire.Checked = Not IsDBNull(rw("CheckExpire")) AndAlso rw("CheckExpire")
                Dim cp As DBData.CarPlace = DBStore.GetOneCarPlaceEntityByCarNo(txtCarNo.Text.Trim)
                If Not IsNothing(cp) Then
                    txtCarPlaceNo.Text = cp.PlaceNo
                    ' Selecting by the place's rate id makes cmbFee.Text show that rate's Note,
                    ' which is copied to txtFee.
                    cmbFee.SelectedValue = cp.FeeRatio
                    txtFee.Text = cmbFee.Text
                Else
                    txtCarPlaceNo.Text = String.Empty
                    txtFee.Text = String.Empty
                End If
                CurrentDep = rw("Department").ToString
                txtEmail.Text = rw("Email").ToString
                ' Clearing the month count fires its TextChanged handler, which empties the
                ' computed fee fields before the new car's data is used.
                txtMonthCount.Text = String.Empty
                CarID = rw("ID")
                ' The previous car's rate must not carry over, so it is cleared and looked up
                ' again on the next calculation.
                FeeEn = Nothing
                RefreshLatestFee()
                RefreshLatestFeeCommon()
            Else
                CarID = 0
                MessageBox.Show("未找到相关信息")
            End If
        End Using
    End Sub


    '查询公摊费收费信息
    Private Sub RefreshLatestFeeCommon()
        ' Lists the ten newest shared-fee rows for the car, with Chinese column names; flag 0 is a
        ' normal entry, 1 an undone entry and 2 the reversing entry, and feeStyle 0 is water while
        ' anything else is electricity.
        Dim dt = DBCommon.GetDatatable("select top 10 fcIndate 起缴日期,fcOutdate 截至日期,fcFee 缴费总额,adddate 缴费日期,case Flag when 0 then '正常' when 1 then '已撤销' when 2 then '撤销记录' end as  状态,Operator 操作员,case feeStyle when 0 then '水费' else '电费' end as 类型 from DetaiFeeCommonStaticCar where HouseID=" & CarID & " order by AddDate DESC")
        dgv_commonlist.DataSource = dt
    End Sub

#End Region


    ''' <summary>
    ''' With no fee record the start date stays editable; otherwise the next period is locked to
    ''' start at the last expiry, and that expiry is copied into persons.CardExpireDate so
    ''' WriteBlueCardExpireDate can read it back.
    ''' </summary>
    Private Sub RefreshLatestFee()
        Dim dtl As DBData.DetailFeeOwner = DBStore.GetLatestStaticCarFeeDetail(CarID)
        If IsNothing(dtl) Then
            txtHouseLatestFeeAmount.Text = String.Empty
            txtHouseLatestFeeDate.Text = String.Empty
            txtHouseExpireDate.Text = String.Empty
            dtpStartDate.Enabled = True
        Else
            With dtl
                txtHouseLatestFeeAmount.Text = .Amount
                txtHouseLatestFeeDate.Text = .AddDate.ToString("d")
                txtHouseExpireDate.Text = .ExpireDate.ToString("d")
                ' Setting the start date raises dtpStartDate_ValueChanged, which recomputes any
                ' month-based charge already typed.
                dtpStartDate.Value = .ExpireDate
                dtpStartDate.Enabled = False
                DBCommon.ExecuteNonQuery("update persons set CardExpireDate='" & .ExpireDate.ToString("d") & "' where id=" & CarID)
            End With
        End If
        RefreshLog()
    End Sub

    Private Sub RefreshLog()
        Try
            ' Pending UI messages are processed first so the form repaints before the log loads.
            Application.DoEvents()
            LogCtr.LoadDataByHouseID(CarID)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "发卡器串口操作,读卡,写有效期,时钟同步,自动寻找串口号"
    Private Function getBuletoothCardno() As String
        Dim cardno As String
        Try
            Dim data As String = "F02100"
            ' A VB array bound is its upper index, so this gives one byte per hex pair plus one
            ' spare slot at the end for the checksum.
            Dim databyte(CInt(data.Length / 2)) As Byte
            For i As Integer = 1 To data.Length - 1 Step 2
                ' Each two-character slice of the hex string becomes one byte; Mid is 1-based, so
                ' i runs 1, 3, 5 and maps to indexes 0, 1, 2.
                databyte((i - 1) / 2) = Val("&H" & Mid(data, i, 2))
            Next
            Dim verifysum As Integer = 0
            ' The checksum is the sum of every byte except the last slot, taken mod 256; the byte
            ' at index 2 sets where it is stored and how many bytes are sent (that value plus
            ' four).
            For i As Integer = 0 To databyte.Length - 2
                verifysum = verifysum + databyte(i)
            Next
            databyte(databyte(2) + 3) = verifysum Mod 256
            SerialPort1.Write(databyte, 0, databyte(2) + 4)
            Threading.Thread.Sleep(400)
            ' A fixed 12-byte reply is read after a 400 ms wait; Read blocks up to the 5 s
            ' ReadTimeout set by the caller.
            Dim length As Integer = 12
            Dim m_dataReceive(length - 1) As Byte
            Dim readstr As String = ""
            SerialPort1.Read(m_dataReceive, 0, length)
            For Each b As Byte In m_dataReceive
                readstr = readstr & String.Format("{0:X2}", CInt(b))
            Next
            If readstr = "" Then
                Return "0"
            Else
                ' Three reply bytes, found at offsets counted back from the value at index 2, are
                ' joined in reverse order and read as one hex number; e.g. bytes 12, 34, 56 (hex)
                ' at -4, -3, -2 give "563412", which becomes decimal 5649426.
                readstr = String.Format("{0:X2}", m_dataReceive(m_dataReceive(2) - 2)) & String.Format("{0:X2}", m_dataReceive(m_dataReceive(2) - 3)) & String.Format("{0:X2}", m_dataReceive(m_dataReceive(2) - 4))
                cardno = ConvertString(readstr, 16, 10)
                Return cardno
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message)
            Return -1
        End Try
    End Function


    Private Function setBuletoothTime() As Boolean
        Try
            ' The date digits are placed straight into the hex string, so each two-digit field
            ' becomes one byte whose hex digits equal the decimal ones, e.g. minute 25 is sent as
            ' byte 25 hex.
            Dim data As String = "F01006" & DateTime.Now.ToString("yyMMddHHmmss")
            Dim databyte(CInt(data.Length / 2)) As Byte
            For i As Integer = 1 To data.Length - 1 Step 2
                databyte((i - 1) / 2) = Val("&H" & Mid(data, i, 2))
            Next
            Dim verifysum As Integer = 0
            For i As Integer = 0 To databyte.Length - 2
                verifysum = verifysum + databyte(i)
            Next
            databyte(databyte(2) + 3) = verifysum Mod 256
            SerialPort1.Write(databyte, 0, databyte(2) + 4)
            Threading.Thread.Sleep(300)
            ' Unlike the card read, this reads only what has arrived; if nothing has, the array is
            ' empty, readstr stays empty and the result is False.
            Dim length As Integer = CType(SerialPort1.BytesToRead, Integer)
            Dim m_dataReceive(length - 1) As Byte
            Dim readstr As String = ""
            SerialPort1.Read(m_dataReceive, 0, length)
            For Each b As Byte In m_dataReceive
                readstr = readstr & String.Format("{0:X2}", CInt(b))
            Next
            If readstr = "" Then
                Return False
            Else
                ' Success is judged only by a zero byte at the index given by the reply's byte at
                ' index 2, plus two.
                If m_dataReceive(m_dataReceive(2) + 2) = &H0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Goes through a 32-bit signed integer, so the value must fit Int32 or Convert throws; e.g.
    ''' ("FF", 16, 10) gives "255".
    ''' </summary>
    Public Function ConvertString(ByVal value As String, ByVal fromBase As Integer, ByVal toBase As Integer) As String
        Return Convert.ToString(Convert.ToInt32(value, fromBase), toBase)
    End Function

    ''' <summary>
    ''' Each port is probed by sending the clock-set command, so a successful probe also sets the
    ''' reader's clock. The port is closed before returning, so the caller must reopen it. If no
    ''' port answers, the result is "COM1". A port that fails to open is skipped.
    ''' </summary>
    Private Function getBuletoothComport() As String
        For Each port As String In System.IO.Ports.SerialPort.GetPortNames()
            Dim portname = port
            If SerialPort1.IsOpen Then SerialPort1.Close()
            SerialPort1.PortName = portname
            SerialPort1.BaudRate = 9600
            SerialPort1.DataBits = 8
            SerialPort1.StopBits = IO.Ports.StopBits.One
            SerialPort1.Parity = IO.Ports.Parity.None
            SerialPort1.ReadTimeout = 5000
            SerialPort1.WriteTimeout = 5000
            Try
                SerialPort1.Open()
            Catch
                Continue For
            End Try
            If SerialPort1.IsOpen Then
                If setBuletoothTime() Then
                    SerialPort1.Close()
                    Return portname
                Else
                    SerialPort1.Close()
                End If
            End If
        Next
        Return "COM1"
    End Function
#End Region

    ''' <summary>
    ''' The reader type comes from the carCardType system setting: 1 means the serial reader, any
    ''' other value the Mifare reader, and a null value skips reading, so the search then runs with
    ''' an empty card number.
    ''' </summary>
    Private Sub btnReadCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCard.Click
        Dim words As String = String.Empty
        Dim reason As String = String.Empty
        Dim syspara As DataTable = DBStore.LoadSysPara()
        If Not (syspara.Rows(0)("carCardType") Is DBNull.Value) Then
            If syspara.Rows(0)("carCardType") = 1 Then
                Try
                    ' Port discovery closes the port it found, so the settings are reapplied and
                    ' the port opened again here.
                    SerialPort1.PortName = getBuletoothComport()
                    SerialPort1.BaudRate = 9600
                    SerialPort1.DataBits = 8
                    SerialPort1.StopBits = IO.Ports.StopBits.One
                    SerialPort1.Parity = IO.Ports.Parity.None
                    SerialPort1.ReadTimeout = 5000
                    SerialPort1.WriteTimeout = 5000
                    If SerialPort1.IsOpen Then
                        SerialPort1.Close()
                    End If
                    SerialPort1.Open()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                If SerialPort1.IsOpen = False Then MsgBox("串口未打开") : Exit Sub
                words = getBuletoothCardno()
                SerialPort1.Close()
                ' The port is closed before the result is checked, so it is released whether or
                ' not a card number came back.
                If words = "0" Then MsgBox("读取卡号失败") : Exit Sub
            Else
                If Not MifareCenter.ReadCardNo(words, reason) Then
                    MessageBox.Show(reason)
                    Exit Sub
                End If
            End If
        End If
        Try
            ' Single quotes in the card number are doubled before it goes into the SQL text.
            Dim FindStr As String = " AND Persons.CardNo='" & Replace(words, "'", "''") & "'"
            FindInfo(FindStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "发卡器串口操作,读卡,写有效期,时钟同步,自动寻找串口号"
    Private Function setBuletoothCardInfo(ByVal kh As Integer, ByVal enddate As Date) As Boolean 'kh卡号，enddate有效期 2011.8.20
        Try
            ' The decimal card number becomes eight hex digits, left-padded with zeros, and the
            ' next line reverses the byte pairs; e.g. 1000 gives "000003e8", then "e8030000".
            Dim strkh As String = Strings.Right("00000000" & ConvertString(kh.ToString(), 10, 16), 8) '8字节卡号
            strkh = strkh.Substring(6, 2) & strkh.Substring(4, 2) & strkh.Substring(2, 2) & strkh.Substring(0, 2)
            ' Year, month and day are each sent as one byte holding the number itself; e.g. year
            ' 25 becomes "19" and month 12 becomes "0C".
            Dim endyear As String = Strings.Right("00" & Hex(Integer.Parse(enddate.ToString("yy"))), 2)
            Dim endmonth As String = String.Format("{0:X2}", enddate.Month)
            Dim endday As String = String.Format("{0:X2}", enddate.Day)

            Dim data As String = "F01E0801" & strkh & endyear & endmonth & endday
            Dim databyte(CInt(data.Length / 2)) As Byte
            For i As Integer = 1 To data.Length - 1 Step 2
                databyte((i - 1) / 2) = Val("&H" & Mid(data, i, 2)) '&H值 & 对应的值
            Next

            Dim verifysum As Integer = 0
            For i As Integer = 0 To databyte.Length - 2
                verifysum = verifysum + databyte(i)
            Next
            databyte(databyte(2) + 3) = verifysum Mod 256
            SerialPort1.Write(databyte, 0, databyte(2) + 4)
            Threading.Thread.Sleep(400)
            Dim length As Integer = 9 '串口检查到的字节数
            Dim m_dataReceive(length - 1) As Byte '缓冲器
            Dim readstr As String = ""
            SerialPort1.Read(m_dataReceive, 0, length) '读取串口数据
            For Each b As Byte In m_dataReceive
                readstr = readstr & String.Format("{0:X2}", CInt(b)) '串口返回的全部数据
            Next
            If readstr = "" Then
                Return False
            Else
                If m_dataReceive(m_dataReceive(2) + 2) = &H0 Then '串口返回成功语句
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the serial card's expiry after a charge or undo, using the latest fee record's
    ''' expiry; it writes only when such a record exists, carCardType is 1, the expiry check box is
    ''' ticked and the user confirms.
    ''' </summary>
    Private Sub WriteBlueCardExpireDate() 'XP发卡器写蓝牙卡有效期 2011.8.20
        Dim dt As DataTable = DBCommon.GetDatatable("select CardExpireDate from persons where id=" & CarID)
        If dt.Rows.Count > 0 Then
            ' The date from persons was just set by RefreshLatestFee; when a fee record exists it
            ' is replaced by that record's expiry below.
            dtpCardExpireDate.Value = dt.Rows(0)(0)
            Dim ExpireDate As Date = dtpCardExpireDate.Value
            Dim dtl As DBData.DetailFeeOwner = DBStore.GetLatestStaticCarFeeDetail(CarID)
            If Not IsNothing(dtl) Then
                ExpireDate = dtl.ExpireDate
                Dim syspara As DataTable = DBStore.LoadSysPara()
                If Not (syspara.Rows(0)("carCardType") Is DBNull.Value) AndAlso (syspara.Rows(0)("carCardType") = 1 And chkCheckExpire.Checked) Then
                    If MessageBox.Show("请在发卡器上放好蓝牙卡", "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Try
                            '写有效期
                            SerialPort1.PortName = getBuletoothComport()
                            SerialPort1.BaudRate = 9600
                            SerialPort1.DataBits = 8
                            SerialPort1.StopBits = IO.Ports.StopBits.One
                            SerialPort1.Parity = IO.Ports.Parity.None
                            SerialPort1.ReadTimeout = 5000
                            SerialPort1.WriteTimeout = 5000
                            If SerialPort1.IsOpen Then
                                SerialPort1.Close()
                            End If
                            SerialPort1.Open()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                        If SerialPort1.IsOpen = False Then MsgBox("串口未打开") : Exit Sub
                        ' txtCardNo must hold a decimal number that fits Int32, or Integer.Parse
                        ' throws.
                        If setBuletoothCardInfo(Integer.Parse(txtCardNo.Text), ExpireDate) = False Then
                            SerialPort1.Close()
                            MsgBox("写有效期失败")
                            Exit Sub
                        End If
                        SerialPort1.Close()
                    End If
                End If
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Saves one fee record in either mode, then refreshes the display from the database and may
    ''' update the card; nothing is saved while no car is loaded or the inputs fail the range
    ''' checks.
    ''' </summary>
    Private Sub btnFee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFee.Click
        If CarID = 0 Then
            MessageBox.Show("请先选择要缴费的车辆!", Text, MessageBoxButtons.OK)
            Exit Sub
        End If

        If radFee1.Checked Then
            ' The save allows 1 to 240 months, which is tighter than the 1 to 255 accepted while
            ' the price is being calculated.
            If Not Verify.IsPureNumberInRangeInTextBoxAndNotEmpty(txtMonthCount, 1, 240) Then Exit Sub
            If Not Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtFeeValue1, 1D, 65535) Then Exit Sub
        Else
            If Not Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtFeeValue2, 1D, 65535) Then Exit Sub
        End If


        Try
            Dim dtl As New DBData.DetailFeeOwner
            With dtl
                .HouseID = CarID
                .OwnerDep = txtDepartment.Text
                .BeginDate = dtpStartDate.Value
                ' FeeEn is set only by a month-mode calculation, so direct-cash records carry a
                ' rate only if one was resolved earlier for this car.
                If Not IsNothing(FeeEn) Then
                    .FeeID = FeeEn.FeeID
                    .FeeValue = FeeEn.FeeValue
                End If
                If radFee1.Checked Then
                    ' The undiscounted price and the discounted amount are stored separately, and
                    ' the expiry is the start date plus the month count worked out in
                    ' txtMonthCount_TextChanged.
                    .RawAmount = txtShouldFee.Text
                    .FeeStyle = TypeOfFeeStyle.Monthly
                    .Amount = txtFeeValue1.Text.Trim
                    .ExpireDate = txtExpireDate.Text
                    .AmountShouldPay = txtShouldFee.Text

                    If String.IsNullOrEmpty(txtDiscountValue.Text) Then
                        .DiscountAmount = 0
                        .DiscountType = TypeOfDiscount.None
                    Else
                        .DiscountAmount = CDbl(txtDiscountValue.Text)
                        ' Discount unit index 0 means months and 1 means money; any other index
                        ' stores no discount.
                        Select Case cmbDiscountUnit.SelectedIndex
                            Case 0
                                .DiscountType = TypeOfDiscount.Months
                                .Memo = "优惠" & .DiscountAmount & "个月"
                            Case 1
                                .DiscountType = TypeOfDiscount.Money
                                .Memo = "优惠" & .DiscountAmount & "元"
                            Case Else
                                .DiscountType = TypeOfDiscount.None
                                .DiscountAmount = 0
                        End Select
                    End If
                Else
                    If Not String.IsNullOrEmpty(txtHouseExpireDate.Text) Then
                        Dim old As Date = CDate(txtHouseExpireDate.Text)
                        ' The chosen expiry is cut to midnight and must be later than the current
                        ' one; picking the same day as the current expiry is rejected.
                        If New Date(dtpExpireDate.Value.Year, dtpExpireDate.Value.Month, dtpExpireDate.Value.Day, 0, 0, 0) <= old Then
                            MessageBox.Show("该日期已缴费")
                            Exit Sub
                        End If
                    End If
                    .FeeStyle = TypeOfFeeStyle.DirectCash
                    .Amount = CDec(txtFeeValue2.Text)
                    .ExpireDate = New Date(dtpExpireDate.Value.Year, dtpExpireDate.Value.Month, dtpExpireDate.Value.Day, 0, 0, 0)
                End If
            End With

            DBStore.AddStaticCarFee(dtl)
            MessageBox.Show("缴费成功！")

            ' Clearing the month count also fires its TextChanged handler, so the form ends with
            ' no pending calculation.
            txtMonthCount.Text = String.Empty
            txtShouldFee.Text = String.Empty
            txtFeeValue1.Text = String.Empty
            txtExpireDate.Text = String.Empty
            txtFeeValue2.Text = String.Empty

            With dtl
                txtHouseLatestFeeAmount.Text = .Amount
                txtHouseLatestFeeDate.Text = Now.ToString("d")
                txtHouseExpireDate.Text = .ExpireDate.ToString("d")
                dtpStartDate.Value = .ExpireDate
                dtpStartDate.Enabled = False
            End With
            RefreshLog()
            ' Re-reads the saved record from the database, which also writes its expiry to persons
            ' before WriteBlueCardExpireDate reads it.
            RefreshLatestFee()
            WriteBlueCardExpireDate()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        If CarID <= 0 Then
            MessageBox.Show("请先选择车辆")
            Exit Sub
        End If

        If String.IsNullOrEmpty(txtHouseLatestFeeAmount.Text) Then
            MessageBox.Show("无缴费记录")
            Exit Sub
        End If

        Try
            ' The receipt uses the newest stored fee record, with the name and department shown on
            ' the form laid over it.
            Dim dtl = DBStore.GetLatestStaticCarFeeDetail(CarID)
            dtl.UserName = txtUserName.Text.Trim
            dtl.OwnerDep = CurrentDep
            PrintOwnerFee.Print(dtl, "固定车辆物业缴费凭条")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnUnFee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnFee.Click
        If CarID <= 0 Then
            MessageBox.Show("请先选择车辆")
            Exit Sub
        End If

        If String.IsNullOrEmpty(txtHouseLatestFeeAmount.Text) Then
            MessageBox.Show("无缴费记录")
            Exit Sub
        End If

        If MessageBox.Show("确定撤销最后一次缴费吗?" & ControlChars.CrLf & ControlChars.CrLf & CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Undo needs the confirmation; the latest fee is removed through DBStore, then the
                ' display and the card are brought back to the previous record.
                DBStore.DeleteStaticCarLatestFee(CarID, CurrentDep)
                RefreshLatestFee()
                MessageBox.Show("撤销成功")
                WriteBlueCardExpireDate()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Prices a month-based charge: finds the car's rate, turns it into a per-month price, applies
    ''' any discount and sets the expiry to the start date plus the months.
    ''' </summary>
    Private Sub txtMonthCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonthCount.TextChanged
        ' Results are cleared first so an invalid or empty entry never leaves a stale price
        ' behind.
        txtShouldFee.Text = String.Empty
        txtFeeValue1.Text = String.Empty
        txtExpireDate.Text = String.Empty

        If String.IsNullOrEmpty(txtMonthCount.Text) Then Exit Sub
        If CarID <= 0 Then
            MessageBox.Show("请先选择车辆")
            txtMonthCount.Text = String.Empty
            Exit Sub
        End If
        If Not Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtMonthCount, 1, 255) Then
            Exit Sub
        End If

        Try
            Dim CarPlaceNo As String = txtCarPlaceNo.Text.Trim
            If String.IsNullOrEmpty(CarPlaceNo) Then
                MessageBox.Show("该车辆未设定停车位，请选择""缴费方式2(自由缴费)""")
                txtMonthCount.Text = String.Empty
                radFee2.Checked = True
                Exit Sub
            End If

            ' Car place "0" takes its rate from the cmbFee selection instead of from the car
            ' place.
            If CarPlaceNo = "0" Then
                'CarPlaceNO为0的是其它车辆，根据其费率Fid值来设定FeeEn
                If String.IsNullOrEmpty(cmbFee.SelectedValue) Then
                    MessageBox.Show("该车辆未设定费率，请选择""缴费方式2(自由缴费)""")
                    Exit Sub
                End If

                FeeEn = DBStore.GetFeeRatioCarByCarFid(cmbFee.SelectedValue)
            Else
                FeeEn = DBStore.GetFeeRatioCarByCarPlaceNo(CarPlaceNo)
            End If


            If IsNothing(FeeEn) Then
                MessageBox.Show("找不到该车辆的费率。请选择""缴费方式2(自由缴费)""")
                txtMonthCount.Text = String.Empty
                radFee2.Checked = True
                Exit Sub
            End If
            Dim cnt As Integer = txtMonthCount.Text

            Dim VSum As Double = 0
            Select Case FeeEn.CountUnit
                Case DBData.FeeRatioCar.UnitDefine.Month
                    ' FeeValue is made a whole number before integer division, so the monthly
                    ' price drops any remainder; a rate of 100 per 3 months gives 33 a month.
                    FeeEveryMonth = CLng(FeeEn.FeeValue) \ FeeEn.CountNumber
                    ' A count equal to one full rate period charges the exact FeeValue; with the
                    ' rate above, 3 months costs 100, but 2 months costs 66.
                    If cnt = FeeEn.CountNumber Then
                        VSum = FeeEn.FeeValue
                    Else
                        VSum = CDec(FeeEveryMonth * cnt)
                    End If
                Case DBData.FeeRatioCar.UnitDefine.Quarter
                    ' For quarter rates the period is CountNumber times 3 months; e.g. 300 per 1
                    ' quarter gives 100 a month, so 3 months costs 300 and 5 months 500.
                    FeeEveryMonth = CLng(FeeEn.FeeValue) \ FeeEn.CountNumber \ 3
                    If cnt = FeeEn.CountNumber * 3 Then
                        VSum = FeeEn.FeeValue
                    Else
                        VSum = CDec(FeeEveryMonth * cnt)
                    End If
                Case DBData.FeeRatioCar.UnitDefine.Year
                    FeeEveryMonth = CLng(FeeEn.FeeValue) \ FeeEn.CountNumber \ 12
                    If cnt = FeeEn.CountNumber * 12 Then
                        VSum = FeeEn.FeeValue
                    Else
                        VSum = CDec(FeeEveryMonth * cnt)
                    End If
            End Select
            ' This box keeps the price before discount, and CheckDiscount starts from it.
            txtShouldFee.Text = Format(VSum, "0.00")

            Dim dtStart As Date

            If Not String.IsNullOrEmpty(txtDiscountValue.Text.Trim) Then
                Dim v As Decimal = CDec(txtDiscountValue.Text)
                Select Case cmbDiscountUnit.SelectedIndex
                    Case 0
                        ' A month discount charges the remaining months at the monthly price; e.g.
                        ' 6 months less 1 at 100 gives 500.
                        Dim c As Integer = CInt(cnt - v)
                        VSum = FeeEveryMonth * c
                    Case 1
                        VSum = VSum - v
                    Case Else
                        MessageBox.Show("请选择折扣类型")
                        Exit Sub
                End Select
            End If

            ' The result is rounded to one decimal place, and a zero or negative result rejects
            ' the discount.
            VSum = Math.Round(VSum, 1)
            If VSum <= 0 Then
                MessageBox.Show("折扣不正确")
                txtDiscountValue.Text = String.Empty
                txtDiscountValue.Focus()
                Exit Sub
            End If


            txtFeeValue1.Text = VSum

            dtStart = dtpStartDate.Value
            ' The expiry is the start date plus the month count, and the same date goes to the
            ' card expiry picker.
            txtExpireDate.Text = dtStart.AddMonths(cnt).ToString("d")
            dtpCardExpireDate.Value = dtStart.AddMonths(cnt)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub cmbDiscountUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDiscountUnit.SelectedIndexChanged
        CheckDiscount()
    End Sub

    Private Sub txtDiscountValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscountValue.TextChanged
        CheckDiscount()
    End Sub

    ''' <summary>
    ''' Works out the discounted amount again when only the discount changes, starting from
    ''' txtShouldFee and using the FeeEveryMonth from the last month calculation.
    ''' </summary>
    Private Sub CheckDiscount()

        Try
            If String.IsNullOrEmpty(txtShouldFee.Text) Then
                txtFeeValue1.Text = String.Empty
                Exit Sub
            End If

            If String.IsNullOrEmpty(txtDiscountValue.Text) Then
                ' With no discount, the payable amount equals the price before discount.
                If Not String.IsNullOrEmpty(txtShouldFee.Text) Then txtFeeValue1.Text = txtShouldFee.Text
                Exit Sub
            End If

            If IsNothing(FeeEn) Then Exit Sub

            Dim VSum As Decimal = txtShouldFee.Text
            Dim v As Decimal = txtDiscountValue.Text
            ' Any unit other than months or money leaves the price before discount unchanged.
            Select Case cmbDiscountUnit.SelectedIndex
                Case 0
                    Dim m As Integer = txtMonthCount.Text
                    Dim mt As Integer = txtDiscountValue.Text
                    Dim c As Integer = m - mt
                    VSum = FeeEveryMonth * c
                Case 1
                    VSum = VSum - v
            End Select

            VSum = Math.Round(VSum, 1)
            If VSum <= 0D Then
                MessageBox.Show("折扣不正确")
                txtDiscountValue.Text = String.Empty
                Exit Sub
            End If

            txtFeeValue1.Text = VSum

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Without read rights every action is disabled; without write rights the fee, undo, search and
    ''' card-read buttons are disabled but printing stays; the print right alone controls both print
    ''' buttons.
    ''' </summary>
    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Acc.Read = False Then
            btnFee.Enabled = False
            btnFind.Enabled = False
            btnUnFee.Enabled = False
            btnReadCard.Enabled = False
            btnPrint.Enabled = False
            btn_feeGongtan.Enabled = False
            btn_feeGongtanUn.Enabled = False
            btn_feeGongtanPrint.Enabled = False
        Else
            If Acc.WriteDatabase = False Then
                btnFee.Enabled = False
                btnFind.Enabled = False
                btnUnFee.Enabled = False
                btnReadCard.Enabled = False
                btn_feeGongtan.Enabled = False
                btn_feeGongtanUn.Enabled = False
            End If
            If Acc.Print = False Then btnPrint.Enabled = False : btn_feeGongtanPrint.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The expiry depends on the start date, so the month calculation is run again.
    ''' </summary>
    Private Sub dtpStartDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStartDate.ValueChanged
        txtMonthCount_TextChanged(sender, e)
    End Sub

#Region "公摊费"
    ''' <summary>
    ''' Records one water or electricity shared-fee payment for the car; the date range and a
    ''' nonzero amount are checked only after the user confirms.
    ''' </summary>
    Private Sub btn_feeGongtan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeGongtan.Click
        If CarID <= 0 Then MessageBox.Show("请先选择车辆") : Exit Sub
        If MessageBox.Show("请确认输入的数据是否正确，真的开始缴费吗?" & ControlChars.CrLf & ControlChars.CrLf & CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If edtfcIndate.Value.Date >= edtfcoutdate.Value.Date Then MsgBox("起缴日期不能大于等于截至日期") : Exit Sub

            If Func.strToDoubleDef(edtfcFee.Text, 0.0) = 0.0 Then MsgBox("应交总额不能为0") : Exit Sub

            Dim fee As String = Nothing
            If rbtn_water.Checked = True Then
                ' Dates and amount go in as quoted text with single quotes doubled; flag 0 marks a
                ' normal entry and feeStyle 0 water, 1 electricity.
                fee = "insert into DetaiFeeCommonStaticCar(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) values (" & CarID & ",'" & Replace(edtfcIndate.Text, "'", "''") & "','" & Replace(edtfcoutdate.Text, "'", "''") & "','" & Replace(edtfcFee.Text, "'", "''") & "',getdate(),0,0,'" & Replace(Func.UserName, "'", "''") & "')"
            Else
                fee = "insert into DetaiFeeCommonStaticCar(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) values (" & CarID & ",'" & Replace(edtfcIndate.Text, "'", "''") & "','" & Replace(edtfcoutdate.Text, "'", "''") & "','" & Replace(edtfcFee.Text, "'", "''") & "',getdate(),0,1,'" & Replace(Func.UserName, "'", "''") & "')"
            End If

            ' The success message needs exactly one affected row, but the list is refreshed either
            ' way.
            If 1 = DBCommon.ExecuteNonQuery(fee) Then
                MsgBox("缴费成功")
            End If
            RefreshLatestFeeCommon()
        End If
    End Sub

    ''' <summary>
    ''' Undoes only the newest normal (flag 0) shared-fee entry of the selected type.
    ''' </summary>
    Private Sub btn_feeGongtanUn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeGongtanUn.Click
        Dim gettop1 As String = String.Empty
        '取top1记录，可以撤销
        If rbtn_water.Checked Then
            gettop1 = "select top 1 * from DetaiFeeCommonStaticCar where HouseID=" & CarID & " and feeStyle=0 and flag=0 order by AddDate DESC"
        Else
            gettop1 = "select top 1 * from DetaiFeeCommonStaticCar where HouseID=" & CarID & " and feeStyle=1 and flag=0 order by AddDate DESC"
        End If

        Dim dt1 As DataTable = DBCommon.GetDatatable(gettop1)
        If dt1.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If
        If MessageBox.Show("只能撤销最后一次缴费记录，真的撤销缴费吗?" & ControlChars.CrLf & ControlChars.CrLf & CurrentDep, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim recordId As Long = CLng(dt1.Rows(0)("id"))
            ' The undo keeps history: one batch inserts a copy with the fee negated and flag 2,
            ' then marks the original entry with flag 1, so it no longer matches the flag 0
            ' lookup.
            DBCommon.ExecuteScalar("insert into DetaiFeeCommonStaticCar(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator)  select HouseID,fcIndate,fcOutdate,fcFee*-1,getdate(),2,feeStyle,'" & Replace(Func.UserName, "'", "''") & "' from DetaiFeeCommonStaticCar where id=" & recordId & " update DetaiFeeCommonStaticCar set flag=1 where id=" & recordId)
            MsgBox("撤销成功")
            RefreshLatestFeeCommon()
        End If
    End Sub

    ''' <summary>
    ''' Prints a receipt for the newest normal shared-fee entry of the selected type, built in the
    ''' same record type the parking receipt uses.
    ''' </summary>
    Private Sub btn_feeGongtanPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_feeGongtanPrint.Click
        Dim gettop1 As String = String.Empty
        '取top1记录，可以撤销
        If rbtn_water.Checked = True Then
            gettop1 = "select top 1 * from DetaiFeeCommonStaticCar where HouseID=" & CarID & " and feeStyle=0 and flag=0 order by AddDate DESC"
        Else
            gettop1 = "select top 1 * from DetaiFeeCommonStaticCar where HouseID=" & CarID & " and feeStyle=1 and flag=0 order by AddDate DESC"
        End If
        Dim dt1 As DataTable = DBCommon.GetDatatable(gettop1)
        If dt1.Rows.Count <= 0 Then
            MsgBox("无缴费记录")
            Exit Sub
        End If
        Try
            Dim dtl As New DBData.DetailFeeOwner
            With dtl
                .AddDate = CDate(dt1.Rows(0)("AddDate").ToString)
                .Amount = CDec(dt1.Rows(0)("fcFee").ToString)
                If rbtn_water.Checked = True Then
                    ' FeeStyle is 5 for water and 6 otherwise.
                    .FeeStyle = 5
                Else
                    .FeeStyle = 6
                End If

                ' This receipt's expiry is the entry's add date, not its fee period.
                .ExpireDate = CDate(dt1.Rows(0)("adddate").ToString)
                .UserName = txtUserName.Text
                .OwnerDep = CurrentDep
            End With
            PrintOwnerFee.Print(dtl, "车位公摊费缴费凭条")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

End Class
