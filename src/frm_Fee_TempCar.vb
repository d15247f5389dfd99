''' <summary>
''' Charges the parking fee for a temporary car card and can undo the card's most recent payment.
''' LoadData loads the temporary-car rate table. A read (the button, or the public ReadCard)
''' computes the fee from the minutes parked and sets CardNo. btnFee_Click saves the payment and
''' then writes the card back. RefreshLatest finds the newest stored payment and sets ID, which
''' btnUnFee_Click needs before it can undo. SetRight disables all three buttons when the account
''' lacks read or database-write rights.
''' </summary>
Public Class frm_Fee_TempCar
    Implements Pool.IForm

    ''' <summary>
    ''' Rate rows with FStartTime and FEndTime in minutes and the fee in FValue; ReadCard scans them
    ''' in table order.
    ''' </summary>
    Dim FeeTbl As DataTable

    ''' <summary>
    ''' ID of the newest stored payment for CardNo, set by RefreshLatest; zero means there is
    ''' nothing to undo.
    ''' </summary>
    Dim ID As ULong = 0

    ''' <summary>
    ''' Set only after ReadCard has computed a fee and emptied at the start of every read, so a
    ''' failed read leaves no card to pay or undo.
    ''' </summary>
    Dim CardNo As String = String.Empty

    ''' <summary>
    ''' When True, a successful payment closes the form with DialogResult OK instead of waiting for
    ''' the next card.
    ''' </summary>
    Dim AutoClose As Boolean = False

    Dim LogCtr As TempCarFeeDetailControl

    ''' <summary>
    ''' Card data filled by ReadTempCarOut and handed back to WriteBackTempCarOut when paying; the
    ''' parameterless constructor leaves it Nothing until a card is read.
    ''' </summary>
    Dim TempEn As Pool.Mifare.TempCar = Nothing

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        LoadData()

    End Sub

    Sub New(ByVal En As Pool.Mifare.TempCar, ByVal AutoClose As Boolean)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        TempEn = En

        LoadData()

        Me.AutoClose = AutoClose

    End Sub

    Private Sub frm_Fee_TempCar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' The read button stays disabled if the rate table is empty or loading throws, because
    ''' ReadCard needs at least one rate row.
    ''' </summary>
    Public Sub LoadData()
        Try
            LogCtr = New TempCarFeeDetailControl
            LogCtr.Dock = DockStyle.Fill

            pnlBottom.Controls.Add(LogCtr)
            btnReadCard.Enabled = False

            FeeTbl = DBStore.LoadFeeRatioTempCar

            If FeeTbl.Rows.Count <= 0 Then
                MessageBox.Show("先先设置临时车辆费率")
                Return
            End If

            btnReadCard.Enabled = True

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    Private Sub btnFee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFee.Click
        Try
            If String.IsNullOrEmpty(txtCardNo.Text) Then
                MessageBox.Show("请读卡")
                btnReadCard.Focus()
                Return
            End If

            If String.IsNullOrEmpty(txtFee.Text) Then
                MessageBox.Show("未能计算出金额，请重新读卡")
                btnReadCard.Focus()
                Return
            End If

            ' Disabling the button before DoEvents stops a second click from saving twice while
            ' the UI repaints; Finally turns it back on.
            btnFee.Enabled = False
            Application.DoEvents()

            Dim En As New DBData.DetailFeeTempCar

            En.CardNo = CardNo
            En.Amount = txtFee.Text
            En.FeeID = 0
            En.InTime = txtInTime.Text
            En.OutTime = txtOutTime.Text
            En.Memo = "临时卡缴费"

            DBStore.AddTempCarFee(En)

            Dim err As String = String.Empty
            ' By this point the payment row is already saved. If the card write fails, the newest
            ' row for this card is deleted so the database does not show a payment the card lacks.
            If Not Pool.MifareCenter.WriteBackTempCarOut(TempEn, err) Then

                Pool.DBCommon.ExecuteNonQuery("delete from DetailFeeTempCar where ID=(select top 1 ID from DetailFeeTempCar where CardNo=N'" & Replace(En.CardNo, "'", "''") & "' order by ID DESC)")

                MessageBox.Show(err)
                Return
            End If

            MessageBox.Show("缴费成功!")

            ClearText()

            If AutoClose Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                btnReadCard.Focus()
                RefreshLatest()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            btnFee.Enabled = True
        End Try
    End Sub

    Private Sub btnReadCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCard.Click
        Try
            btnReadCard.Enabled = False

            CardNo = String.Empty

            ClearText()
            Application.DoEvents()

            Dim err As String = String.Empty
            If Not Pool.MifareCenter.ReadTempCarOut(TempEn, err) Then
                MessageBox.Show(err)
                Return
            End If

            ' The fee is computed only for cards that Law.IsCardNoInLaw accepts.
            If Not Law.IsCardNoInLaw(TempEn.CardNo, True) Then
                Return
            End If

            ReadCard(TempEn.CardNo, TempEn.InTime)

        Catch ex As Exception
            ID = 0
            MessageBox.Show(ex.Message)
        Finally
            btnReadCard.Enabled = True
        End Try
    End Sub

    Public Sub ReadCard(ByVal CardNo As String, ByVal InTime As DateTime)
        Try
            btnReadCard.Enabled = False

            Me.CardNo = String.Empty

            ClearText()
            Application.DoEvents()

            txtCardNo.Text = CardNo

            Dim dtOut As DateTime = Now

            txtInTime.Text = InTime.ToString
            txtOutTime.Text = dtOut.ToString

            Dim mnt As Integer
            ' Whole minutes from the entry time to now; this can be negative if the entry time
            ' lies in the future.
            mnt = DateDiff(DateInterval.Minute, InTime, dtOut)

            Dim FeeValue As Integer = Integer.MinValue

            Dim MinTime As Integer = Integer.MaxValue
            Dim MaxTime As Integer = 0
            Dim MinValue As Decimal = 0
            Dim MaxValue As Decimal = 0
            ' Takes the first row whose inclusive range contains mnt. Until that match, it records
            ' the fee of the row with the lowest start and the fee of the row with the highest
            ' end. Example with rows 0–30 → 5 and 31–120 → 10: 45 minutes gives 10. 200 minutes
            ' matches no row, is above 120, and gives 10. −5 minutes matches no row and gives 5.
            For Each row As DataRow In FeeTbl.Rows
                Dim StartTime As Integer = row("FStartTime")
                Dim EndTime As Integer = row("FEndTime")

                If mnt >= StartTime AndAlso mnt <= EndTime Then
                    FeeValue = row("FValue")
                    Exit For
                End If

                If MinTime > StartTime Then
                    MinTime = StartTime
                    MinValue = row("FValue")
                End If
                If MaxTime < EndTime Then
                    MaxTime = EndTime
                    MaxValue = row("FValue")
                End If

            Next

            ' No range matched, so the fee is the highest-end row's fee when past MaxTime and the
            ' lowest-start row's fee otherwise (gaps between ranges included).
            If FeeValue = Integer.MinValue Then
                If mnt > MaxTime Then
                    FeeValue = CInt(MaxValue)
                Else
                    FeeValue = CInt(MinValue)
                End If
            End If

            ' btnFee_Click stores this text as the payment Amount.
            txtFee.Text = FeeValue

            Me.CardNo = CardNo
            RefreshLatest()

        Catch ex As Exception
            ID = 0
            MessageBox.Show(ex.Message)
        Finally
            btnReadCard.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Shows the newest payment's dates in short date form only and keeps its ID for undo.
    ''' </summary>
    Private Sub RefreshLatest()
        Application.DoEvents()

        Dim En As DBData.DetailFeeTempCar = DBStore.GetLatestTempCarFeeDetail(CardNo)

        If Not IsNothing(En) Then
            txtLastOutTime.Text = En.OutTime.ToString("d")
            txtLastInTime.Text = En.InTime.ToString("d")
            txtLastFee.Text = En.Amount.ToString
            ID = En.ID
        Else
            ID = 0
            txtLastOutTime.Text = String.Empty
            txtLastInTime.Text = String.Empty
            txtLastFee.Text = String.Empty
        End If

        RefreshLog()
    End Sub

    Private Sub RefreshLog()
        Try
            Application.DoEvents()
            LogCtr.LoadDataByCardNo(CardNo)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears ID as well, so an undo cannot act on a payment from a previous card.
    ''' </summary>
    Private Sub ClearText()
        ID = 0
        txtCardNo.Text = String.Empty
        txtFee.Text = String.Empty
        txtInTime.Text = String.Empty
        txtOutTime.Text = String.Empty
        txtLastFee.Text = String.Empty
        txtLastInTime.Text = String.Empty
        txtLastOutTime.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Undo needs both a read card and a loaded payment ID. After the delete, RefreshLatest loads
    ''' whichever payment is now the newest.
    ''' </summary>
    Private Sub btnUnFee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnFee.Click
        If String.IsNullOrEmpty(CardNo) Then
            MessageBox.Show("请读卡")
            btnReadCard.Focus()
            Return
        End If

        If ID <= 0 Then
            MessageBox.Show("无缴费记录")
            btnReadCard.Focus()
            Return
        End If

        Try
            If MessageBox.Show("确定撤销最近一次缴费吗?", "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Return

            DBStore.DeleteTempCarLatestFee(ID, CardNo)

            MessageBox.Show("撤销成功!")

            RefreshLatest()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Either missing right disables the same three buttons; only a missing read right returns
    ''' early.
    ''' </summary>
    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Not Acc.Read Then
            btnFee.Enabled = False
            btnUnFee.Enabled = False
            btnReadCard.Enabled = False

            Return
        End If

        If Not Acc.WriteDatabase Then
            btnFee.Enabled = False
            btnUnFee.Enabled = False
            btnReadCard.Enabled = False
        End If


    End Sub
End Class
