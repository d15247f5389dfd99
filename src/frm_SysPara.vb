' Runs the system-parameter window. It imports encrypted .txt files holding terminal MAC
' addresses, card numbers or temp-car card settings, and stores each file's still-encrypted text
' as a SysPara record. It passes the decoded values on to Law or Pool.MifareCenter, and it can
' also wipe the database back to factory state. Every import takes the same path: GetFile picks a
' file, ReadFile loads its text, Crypto.Decrypt yields XML, and the values are checked before
' anything is saved. The card-type combo boxes are loaded from the database when the form opens
' and written back when it closes. The rest drives a card writer on SerialPort1: it probes each
' port with a current-time frame to find the writer, then sends a frame with the picked date and
' time, each frame ending in a one-byte additive checksum.
Imports System.Xml
Imports Solledex.DBData
Imports Solledex.Para

Public Class frm_SysPara

    Private Sub frm_SysPara_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' Only cmbCar takes its value from the database: the first row's carCardType, or 0 when that
    ''' column is DBNull. cmbPerson always starts at 0. The table must hold at least one row, or
    ''' Rows(0) throws while the form loads.
    ''' </summary>
    Sub LoadData()
        Dim dt As DataTable = Module1.DBStore.LoadSysPara()
        cmbPerson.SelectedIndex = 0
        ' Assigning SelectedIndex raises cmbCar_SelectedIndexChanged when the index changes, so
        ' gbtime's visibility follows the loaded value.
        cmbCar.SelectedIndex = CInt(IIf(IsDBNull(dt.Rows(0)("carCardType")), 0, dt.Rows(0)("carCardType")))
    End Sub

    ''' <summary>
    ''' The button stays disabled for the whole import; every Return inside Try still passes through
    ''' Finally, so the button is always re-enabled.
    ''' </summary>
    Private Sub btnReadTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadTerminal.Click
        Try
            btnReadTerminal.Enabled = False

            Dim data As String = ReadFile()
            ' Empty means the dialog was cancelled or ReadFile has already reported an empty file,
            ' so nothing more is shown.
            If String.IsNullOrEmpty(data) Then Return

            Dim plain As String = Crypto.Decrypt(data)

            Dim xmlSetting As New XmlDocument
            xmlSetting.LoadXml(plain)
            ' If the XML has no lists/Data element, SelectSingleNode returns Nothing, InnerText
            ' throws, and the Catch shows the exception message.
            plain = CType(xmlSetting.SelectSingleNode("lists/Data"), XmlElement).InnerText
            If String.IsNullOrEmpty(plain) Then
                MessageBox.Show("文件不合法", btnReadTerminal.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' Entries are split on carriage returns only; with CR LF line ends each later entry
            ' keeps a leading LF, which the Trim below removes for the check.
            Dim list() As String = plain.Split(Chr(13))

            For Each it As String In list
                ' Reassigning the loop variable trims only the local copy, so list keeps the
                ' untrimmed entries that AddMacAddress receives later.
                it = it.Trim()
                If String.IsNullOrEmpty(it) = False Then
                    ' An entry passes when it is 17 characters long and contains a hyphen, e.g.
                    ' 00-1A-2B-3C-4D-5E. Blank entries are skipped, and the first bad entry aborts
                    ' the import before anything is stored.
                    If it.Trim().Length <> 17 OrElse it.IndexOf("-") < 0 Then
                        MessageBox.Show("MAC Address 格式不正确(" + it + ")", btnReadTerminal.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                End If
            Next

            Dim p As New SysPara
            p.Flag = SysParaType.TerminalMacAddress
            ' The stored value is the encrypted file text as read, not the decrypted list, encoded
            ' as UTF-8 bytes.
            p.Data = System.Text.Encoding.UTF8.GetBytes(data)
            DBStore.AddSysPara(p)

            Law.AddMacAddress(list)
            ' The count is list.Length, so blank entries, such as one after a trailing CR, are
            ' counted too.
            MessageBox.Show("操作成功!数量:" + list.Length.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message())
        Finally
            btnReadTerminal.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same path as btnReadTerminal_Click, but each entry must pass IsNumeric instead
    ''' of the MAC check. After saving, this import also calls
    ''' CloudServer.Tools.SendToAll_SysParaChanged, which the terminal import does not.
    ''' </summary>
    Private Sub btnReadCardNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCardNo.Click
        Try
            btnReadCardNo.Enabled = False

            Dim data As String = ReadFile()
            If String.IsNullOrEmpty(data) Then Return

            Dim plain As String = Crypto.Decrypt(data)

            Dim xmlSetting As New XmlDocument
            xmlSetting.LoadXml(plain)
            plain = CType(xmlSetting.SelectSingleNode("lists/Data"), XmlElement).InnerText
            If String.IsNullOrEmpty(plain) Then
                MessageBox.Show("文件不合法", btnReadCardNo.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim list() As String = plain.Split(Chr(13))

            ' check data
            For Each it As String In list
                it = it.Trim()
                If String.IsNullOrEmpty(it) = False Then
                    ' IsNumeric accepts any string VB can convert to a number: 12345 passes and
                    ' 12A45 fails.
                    If IsNumeric(it) = False Then
                        MessageBox.Show("卡号格式不正确(" + it + ")", btnReadCardNo.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                End If
            Next

            Dim p As New SysPara
            p.Flag = SysParaType.CardNo
            p.Data = System.Text.Encoding.UTF8.GetBytes(data)
            DBStore.AddSysPara(p)

            Law.AddCardNo(list)

            ' The notification runs only after both the database record and Law have been updated;
            ' any earlier exception skips it.
            CloudServer.Tools.SendToAll_SysParaChanged()

            MessageBox.Show("操作成功!数量:" + list.Length.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message())
        Finally
            btnReadCardNo.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The factory reset needs a Yes at both prompts; No at either one leaves everything untouched.
    ''' </summary>
    Private Sub btnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefault.Click
        If MessageBox.Show("确定恢复出厂设置吗?" + Chr(13) + Chr(10) + Chr(13) + Chr(10) + "注意:此操作将清空所有资料!", "确认", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            If MessageBox.Show("是否仍要继续?此操作将清空所有资料!", "再次确认", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                Try
                    btnSetDefault.Enabled = False
                    ' All statements go to the server as one space-separated batch. It empties
                    ' each listed table, keeps only Group and TimeZone rows with an ID below 2,
                    ' sets every event color to -1, removes every user except admin, and sets the
                    ' remaining passwords to the empty string.
                    Pool.DBCommon.ExecuteNonQuery("truncate table CarPlace " + _
                                                  "truncate table DepartmentCar " + _
                                                  "truncate table DepartmentHouse " + _
                                                  "truncate table DepartmentTerminal " + _
                                                  "truncate table DetailFeeOwner " + _
                                                  "truncate table DetailFeeStaticCar " + _
                                                  "truncate table DetailFeeTempCar " + _
                                                  "truncate table Door " + _
                                                  "truncate table DoorCaptured " + _
                                                  "truncate table Doorlog " + _
                                                  "truncate table FeeCar " + _
                                                  "truncate table FeeCompany " + _
                                                  "truncate table FeeHouse " + _
                                                  "truncate table FeeTempCar " + _
                                                  "truncate table FloorAccession " + _
                                                  "truncate table FloorStartNumber " + _
                                                  "truncate table GroupAccession " + _
                                                  "truncate table GroupMapping " + _
                                                  "truncate table House " + _
                                                  "truncate table MapPhoto " + _
                                                  "truncate table MapPoint " + _
                                                  "truncate table Person_Photo " + _
                                                  "truncate table PersonDoorAccession " + _
                                                  "truncate table PersonFloorAccession " + _
                                                  "truncate table Persons " + _
                                                  "truncate table RoleAccession " + _
                                                  "truncate table RoleDepartment " + _
                                                  "truncate table Roles " + _
                                                  "truncate table RoleTerminal " + _
                                                  "truncate table SMSLog " + _
                                                  "truncate table SystemLog " + _
                                                  "truncate table Terminal " + _
                                                  "truncate table Visitor " + _
                                                  "truncate table VisitorMinor " + _
                                                  "truncate table VisitorMinorPhoto " + _
                                                  "truncate table VisitorPhoto " + _
                                                  "delete from [Group] where GroupID>=2 " + _
                                                  "delete from [TimeZone] where TimeZoneID>=2 " + _
                                                  "update EventColor set ColorCode=-1 " + _
                                                  "delete from Users where Username<>'admin' " + _
                                                  "truncate table VisitorCardNoStatus " + _
                                                  "update Users set Password='' ")
                    ' The restart's DBHelp.ini puts the seed rows back (the default role 1).
                    Func.WriteConfig("Application/IsDatabaseUpdated", "0")
                    ' The config flag is written only after the batch succeeds. If ExecuteNonQuery
                    ' throws, the Catch shows the message and neither the flag write nor the
                    ' restart happens.
                    MessageBox.Show("软件将重新启动", "操作成功", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Application.Restart starts a new instance, and End then stops this one at
                    ' once.
                    Application.Restart()
                    End
                Catch ex As Exception
                    MessageBox.Show(ex.Message())
                Finally
                    btnSetDefault.Enabled = True
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other two imports, this one checks the decrypted text for emptiness before
    ''' parsing. The XML must hold lists/SectorIndexOfTempCar, convertible by CInt, and
    ''' lists/PasswordOfTempCar; a missing node or a non-numeric index throws into the Catch.
    ''' </summary>
    Private Sub btnReadSysSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadSysSetting.Click
        Try
            btnReadSysSetting.Enabled = False

            Dim data As String = ReadFile()
            If String.IsNullOrEmpty(data) Then Return

            Dim plain As String = Crypto.Decrypt(data)
            If String.IsNullOrEmpty(plain) Then
                MessageBox.Show("文件不合法", "读取", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim xmlSetting As New XmlDocument
            xmlSetting.LoadXml(plain)

            Dim sectorIndex As Integer = CInt(CType(xmlSetting.SelectSingleNode("lists/SectorIndexOfTempCar"), XmlElement).InnerText)
            Dim password As String = xmlSetting.SelectSingleNode("lists/PasswordOfTempCar").InnerText

            Dim p As New SysPara
            p.Flag = SysParaType.SysSettings
            p.Data = System.Text.Encoding.UTF8.GetBytes(data)
            ' The encrypted text is saved before the MifareCenter setters run, so an exception
            ' from a setter still leaves the new file stored.
            DBStore.AddSysPara(p)

            Pool.MifareCenter.SetSectorOfTempCar(sectorIndex)
            Pool.MifareCenter.SetPasswordOfTempCar(password)

            MessageBox.Show("操作成功")
        Catch ex As Exception
            MessageBox.Show(ex.Message())
        Finally
            btnReadSysSetting.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole text of the chosen file. It returns an empty string silently when the
    ''' dialog is cancelled, and with a message when the file is empty; callers treat empty as a
    ''' stop.
    ''' </summary>
    Private Function ReadFile() As String
        Dim file As String = GetFile()
        If String.IsNullOrEmpty(file) Then Return String.Empty

        Dim data As String = IO.File.ReadAllText(file)
        If String.IsNullOrEmpty(data) Then
            MessageBox.Show("文件不合法", "读取", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return String.Empty
        End If
        Return data
    End Function

    Private Function GetFile() As String
        Dim ofd As New OpenFileDialog
        ' Only .txt files are offered.
        ofd.Filter = "文本文件(*.txt)|*.txt"
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return ofd.FileName
        Else
            Return String.Empty
        End If
    End Function

    Private Sub btnViewCardNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewCardNo.Click
        ' The card-number view is opened with 1 and the terminal view with 0; both open modally.
        Dim f As New frm_SysPara_View(1)
        f.ShowDialog()
    End Sub

    Private Sub btnViewTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewTerminal.Click
        Dim f As New frm_SysPara_View(0)
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves both combo indexes on every close, changed or not; cmbPerson's value is whatever was
    ''' picked after LoadData set it to 0.
    ''' </summary>
    Private Sub frm_SysPara_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Dim tb As New SysParaCardType
        tb.psnCardType = cmbPerson.SelectedIndex
        tb.carCardType = cmbCar.SelectedIndex
        Module1.DBStore.AddSysParaCardType(tb)
    End Sub

    Private Sub cmbCar_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCar.SelectedIndexChanged
        ' gbtime is visible only while cmbCar's index is 1.
        gbtime.Visible = (cmbCar.SelectedIndex = 1)
    End Sub
    ''设置蓝牙卡时间
    Private Function setBuletoothTime() As Boolean
        ' Sends the current PC time to the device on SerialPort1 and reports whether it answered
        ' with success; getBuletoothComport uses it as the probe for each port. SerialPort1 must
        ' already be open.
        Dim i1 As Integer
        Dim b1 As Byte
        Dim aa As String
        Try
            ' yyMMddHHmmss adds 12 digits, so the string has 18 hex characters, and each two-digit
            ' field keeps its digits as one byte, e.g. 24 becomes 0x24.
            Dim str As String = "F01006" & Date.Now.ToString("yyMMddHHmmss")
            ' CInt(18/2)+1 gives 10 bytes: nine from the string and a last one left for the
            ' checksum.
            Dim abrt As Byte() = New Byte((CInt(str.Length / 2) + 1) - 1) {}
            For i1 = 1 To str.Length - 1 Step 2
                ' i1 runs 1, 3, 5, ..., so (i1-1)/2 gives byte indexes 0, 1, 2, ...; Val with the
                ' &H prefix parses each pair as hex.
                abrt(CInt((i1 - 1) / 2)) = CByte(Val("&H" & Strings.Mid(str, i1, 2)))
            Next

            Dim sum As Integer = 0
            For i As Integer = 0 To abrt.Length - 2
                sum += abrt(i)
            Next
            ' The checksum is the sum of every byte before the last, modulo 256. Here abrt(2) is
            ' 0x06, so the checksum lands at index 9 and Write sends 6+4 = 10 bytes, the whole
            ' array.
            abrt(abrt(2) + 3) = sum Mod (255 + 1)
            SerialPort1.Write(abrt, 0, abrt(2) + 4)
            ' The reply is read once, after a fixed 300 ms: whatever has arrived by then is read,
            ' and an empty buffer gives False.
            System.Threading.Thread.Sleep(300)
            Dim len As Integer = SerialPort1.BytesToRead
            Dim bfr As Byte() = New Byte(len - 1) {}
            aa = "" '单位产生的和单位接收到的可以通过这个数值来比对，因为有时候单位接收到的会有可能多出来其他数据
            SerialPort1.Read(bfr, 0, len)
            For Each b1 In bfr
                aa += String.Format("{0:X2}", b1)
            Next
            If aa = "" Then Return False
            ' Success is a zero at index bfr(2)+2 of the reply. A reply too short for that index
            ' throws into the Catch, which shows the message and returns False.
            If bfr(bfr(2) + 2) = 0 Then Return True Else Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Finds the writer by sending the current-PC-time frame to every port in turn. It returns the
    ''' first port that answers with success, or "COM1" if none does. A port that fails to open
    ''' is skipped.
    ''' </summary>
    Private Function getBuletoothComport() As String
        Dim i1 As String
        Dim Ss() As String
        Ss = System.IO.Ports.SerialPort.GetPortNames()
        For Each i1 In Ss
            ' Each candidate gets 9600 baud, 8 data bits, one stop bit, no parity and 5-second
            ' timeouts, the same settings btn_writeblue_Click applies afterwards.
            If SerialPort1.IsOpen Then SerialPort1.Close()
            SerialPort1.PortName = i1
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
                ' The port is closed in both cases, so the name returned belongs to a closed port.
                ' An exception inside the probe shows a message box for that port before the
                ' search moves on.
                If setBuletoothTime() = True Then
                    SerialPort1.Close()
                    Return i1
                Else
                    SerialPort1.Close()
                End If
            End If
        Next
        Return "COM1"
    End Function
    ''写蓝牙时间卡
    Private Sub btn_writeblue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_writeblue.Click
        ' Writes the date from dtp_date and the time from dtp_time to the card. Finding the port
        ' has already sent one current-time frame before this card frame.
        If MessageBox.Show("请在发卡器上放好蓝牙管理卡", "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            '下面设置端口
            Try
                ' If no port answered, this is COM1, and the card frame is then sent there
                ' whatever device is attached.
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
                Return
            End Try
            If Not SerialPort1.IsOpen Then
                MsgBox("串口未打开")
                Return
            Else
                If setBuletoothCardSetTime(dtp_date.Value.Year, dtp_date.Value.Month, dtp_date.Value.Day, dtp_time.Value.Hour, dtp_time.Value.Minute, dtp_time.Value.Second) = False Then
                    MsgBox("写校时卡失败")
                Else
                    MsgBox("写校时卡成功")
                End If
            End If
            ' The port is closed after either outcome; the early returns above happen only when it
            ' is not open.
            SerialPort1.Close()
        Else
            Return

        End If
    End Sub
    ''将10进制转成16进制
    Public Function ConvertString(ByVal value As String, ByVal fromBase As Integer, ByVal toBase As Integer) As String

        ' Convert.ToInt32 accepts bases 2, 8, 10 and 16 only, and base-16 output is lowercase and
        ' unpadded, e.g. 12 gives c, which callers pad to 0c.
        Return Convert.ToString(Convert.ToInt32(value, fromBase), toBase)
    End Function

    ''' <summary>
    ''' Builds the card frame from the given date and time and reports whether the writer
    ''' acknowledged it; SerialPort1 must already be open.
    ''' </summary>
    Private Function setBuletoothCardSetTime(ByVal AYY As Integer, ByVal AMM As Integer, ByVal ADD As Integer, ByVal BHH As Integer, ByVal BMM As Integer, ByVal BSS As Integer) As Boolean
        Dim i1 As Integer
        Dim b1 As Byte
        Dim aa As String
        Try
            ' Unlike setBuletoothTime, each field is converted to its hex value rather than copied
            ' as digits: a year ending in 24 becomes 18, and month 12 becomes 0c. The string is 8
            ' + 6*2 + 2 = 22 characters, and the final 00 is one more data byte.
            Dim temStr As String = "F0200805" & _
                                   Strings.Right("00" & ConvertString(Strings.Right(AYY.ToString(), 2), 10, 16), 2) & _
                                   Strings.Right("00" & ConvertString(AMM.ToString(), 10, 16), 2) & _
                                   Strings.Right("00" & ConvertString(ADD.ToString(), 10, 16), 2) & _
                                   Strings.Right("00" & ConvertString(BHH.ToString(), 10, 16), 2) & _
                                   Strings.Right("00" & ConvertString(BMM.ToString(), 10, 16), 2) & _
                                   Strings.Right("00" & ConvertString(BSS.ToString(), 10, 16), 2) & _
                                   "00"

            ' CInt(22/2)+1 gives 12 bytes; indexes 0 to 10 come from the string, and index 11
            ' takes the checksum.
            Dim abrt As Byte() = New Byte((CInt(temStr.Length / 2) + 1) - 1) {}
            For i1 = 1 To temStr.Length - 1 Step 2
                abrt(CInt((i1 - 1) / 2)) = CByte(Val("&H" & Strings.Mid(temStr, i1, 2)))
            Next

            Dim sum As Integer = 0
            For i As Integer = 0 To abrt.Length - 2
                sum += abrt(i)
            Next
            ' abrt(2) is 0x08 here, so the checksum goes to index 11 and Write sends 8+4 = 12
            ' bytes.
            abrt(abrt(2) + 3) = sum Mod (255 + 1)
            SerialPort1.Write(abrt, 0, abrt(2) + 4)
            System.Threading.Thread.Sleep(400)
            ' Nine reply bytes are requested. Read returns once at least one byte is available,
            ' and if no byte arrives within ReadTimeout it throws a TimeoutException into the
            ' Catch.
            Dim len As Integer = 9
            Dim bfr As Byte() = New Byte(len - 1) {}
            aa = "" '单位产生的和单位接收到的可以通过这个数值来比对，因为有时候单位接收到的会有可能多出来其他数据
            SerialPort1.Read(bfr, 0, len)
            For Each b1 In bfr
                aa += String.Format("{0:X2}", b1)
            Next
            If aa = "" Then Return False
            ' As in setBuletoothTime, a zero at index bfr(2)+2 of the reply means success.
            If bfr(bfr(2) + 2) = 0 Then Return True Else Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function
End Class
