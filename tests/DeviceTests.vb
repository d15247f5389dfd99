Imports System.Windows.Forms
Imports Pool

''' <summary>
''' The desktop devices through Pool, called as the screens call them: the card reader/writer, the
''' ID-card reader and the PC camera, each stand-in's folder made fresh by the test.
''' </summary>
Public Class DeviceTests
    Implements IDisposable

    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "devices-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("CARDREADER_DIR", Folder)
        Environment.SetEnvironmentVariable("IDCARD_DIR", Folder)
    End Sub

    ''' <summary>
    ''' The temp-car sector and key are set through shared calls that outlast one test, so they go
    ''' back to sector 1 and the all-F key that the other tests' sectorless cards are issued with.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        MifareCenter.SetSectorOfTempCar(1)
        MifareCenter.SetPasswordOfTempCar("FFFFFFFFFFFF")
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>Puts a card alone on the reader; Sectors are "sector n key block0 block1 block2" lines.</summary>
    Private Sub PutCard(ByVal Serial As UInteger, ParamArray Sectors As String())
        ' Removing every earlier .card file leaves the given card alone on the reader, which is
        ' how a test swaps one card for another.
        For Each Card In IO.Directory.GetFiles(Folder, "*.card")
            IO.File.Delete(Card)
        Next
        ' The file is named after the serial and starts with a serial line, then the sector lines
        ' in the order given; PutCard(2003, s) writes 2003.card holding "serial 2003" and s.
        IO.File.WriteAllLines(IO.Path.Combine(Folder, Serial & ".card"), {"serial " & Serial}.Concat(Sectors))
    End Sub

    <Fact>
    Public Sub TheCardOnTheReaderGivesItsNumberAndNoCardOrNoReaderSaysSo()
        Dim CardNo As String = "", Msg As String = ""
        ' With no .card file in the folder the read fails with the no-card message.
        Assert.False(MifareCenter.ReadCardNo(CardNo, Msg))
        Assert.Equal("读卡器上没有卡，请放卡", Msg)
        PutCard(3735928559UI)
        Assert.True(MifareCenter.ReadCardNo(CardNo, Msg, False))
        ' 3735928559 is above Int32.MaxValue (2147483647), so this checks that the serial comes
        ' back as its unsigned decimal value.
        Assert.Equal("3735928559", CardNo)
        ' With the variable unset the reader counts as not connected; the next test's constructor
        ' sets it again.
        Environment.SetEnvironmentVariable("CARDREADER_DIR", Nothing)
        Assert.False(MifareCenter.ReadCardNo(CardNo, Msg))
        Assert.Equal("未连接读卡器", Msg)
    End Sub

    <Fact>
    Public Sub ATempCardIsIssuedReadWithItsEntryTimeAndClearedAndOnlyAnIssuedCardIsRead()
        PutCard(1001)
        Dim Car As Mifare.TempCar = Nothing, Msg As String = ""
        ' A card with no sector lines has no entry record yet.
        Assert.False(MifareCenter.ReadTempCarOut(Car, Msg))
        Assert.Equal("此卡没有入场记录", Msg)
        ' The range starts a second before issuing, which leaves slack for how finely the entry
        ' time is kept.
        Dim Before = Now.AddSeconds(-1)
        Assert.True(MifareCenter.SetTempCarIn(Msg))
        Assert.True(MifareCenter.ReadTempCarOut(Car, Msg))
        Assert.Equal("1001", Car.CardNo)
        Assert.InRange(Car.InTime, Before, Now)
        ' Writing back at exit clears the entry, so the next read fails as it did on the fresh
        ' card.
        Assert.True(MifareCenter.WriteBackTempCarOut(Car, Msg))
        Assert.False(MifareCenter.ReadTempCarOut(Car, Msg))
        Assert.Equal("此卡没有入场记录", Msg)
    End Sub

    <Fact>
    Public Sub TheImportedSectorAndKeyGuardTheTempCarAndOnlyTheCardReadIsCleared()
        MifareCenter.SetSectorOfTempCar(5)
        MifareCenter.SetPasswordOfTempCar("A1B2C3D4E5F6")
        Dim Car As Mifare.TempCar = Nothing, Msg As String = ""
        PutCard(2002)
        ' Card 2002 has no sector 5 holding the imported key, so issuing is refused as a foreign
        ' card.
        Assert.False(MifareCenter.SetTempCarIn(Msg))
        Assert.Equal("卡片密码错误，不是本系统的卡", Msg)
        ' The sector line carries the imported key and three blocks of 32 zeros each.
        Dim Sector5 As String = "sector 5 A1B2C3D4E5F6 " & String.Join(" ", Enumerable.Repeat(New String("0"c, 32), 3))
        PutCard(2003, Sector5)
        Assert.True(MifareCenter.SetTempCarIn(Msg))
        Assert.True(MifareCenter.ReadTempCarOut(Car, Msg))
        Assert.Equal("2003", Car.CardNo)
        ' Card 2004 replaces 2003 on the reader, so the write-back is refused because it is not
        ' the card Car was read from.
        PutCard(2004, Sector5)
        Assert.False(MifareCenter.WriteBackTempCarOut(Car, Msg))
        Assert.Equal("读卡器上的卡不是刚才读取的卡", Msg)
    End Sub

    <Fact>
    Public Sub FloorRightsWrittenToACardAreReadBackTheSame()
        PutCard(3003)
        Dim Floors(127) As Byte
        ' The first, a middle and the last of the 128 floor bytes are set, so both ends of the
        ' array are checked.
        Floors(0) = 1 : Floors(9) = 1 : Floors(127) = 1
        Dim Written As New Mifare.FloorAccession With {.UserID = 95000, .CardNo = "3003", .CheckExpire = True, .CardExpireFrom = #1/2/2026#,
            .CardExpireDate = #12/31/2027#, .CardState = 1, .PersonalPassword = "8866", .FloorData = Floors}
        Dim Read As New Mifare.FloorAccession, Msg As String = ""
        ' A fresh card holds no floor rights, so the read fails before anything is written.
        Assert.False(MifareCenter.Read_Floor(Read, Msg))
        Assert.Equal("此卡没有楼层权限", Msg)
        Assert.True(MifareCenter.Write_Floor(Written, Msg))
        Assert.True(MifareCenter.Read_Floor(Read, Msg))
        ' Comparing the JSON texts checks every serialized property, including the floor array and
        ' both dates, without relying on the type's own equality.
        Assert.Equal(Newtonsoft.Json.JsonConvert.SerializeObject(Written), Newtonsoft.Json.JsonConvert.SerializeObject(Read))
    End Sub

    <Fact>
    Public Sub AnIDCardGivesItsFieldsAndPhotoAndNoCardGivesTheReason()
        Dim Msg As String = ""
        ' With no idcard.txt in the folder, Read returns Nothing and the message asks for a card.
        Assert.Null(IDCard.Read(Msg))
        Assert.Equal("请将身份证放在阅读器上", Msg)
        IO.File.WriteAllLines(IO.Path.Combine(Folder, "idcard.txt"), {"Name=张三", "Sex=男", "Nation=汉", "IDNo=110101199001011234", "Address=北京市东城区1号"})
        ' Only the photo's size is checked, so a blank 102×126 bitmap is enough.
        Using Photo As New Drawing.Bitmap(102, 126)
            Photo.Save(IO.Path.Combine(Folder, "photo.bmp"))
        End Using
        Dim En = IDCard.Read(Msg)
        Assert.Equal({"张三", "男", "汉", "110101199001011234", "北京市东城区1号"}, {En.UserName, En.Sex, En.Nation, En.IDNo, En.Address})
        Assert.Equal(New Drawing.Size(102, 126), En.Photo.Size)
    End Sub

    <Fact>
    Public Sub GrabCameraImageReturnsTheCamerasPicture()
        ' ShowDialog blocks the test thread in its modal loop, so the grab button is pressed by a
        ' Forms timer whose Tick runs inside that loop every 300 ms.
        Using Grab As New GrabCameraImage, Timer As New Timer With {.Interval = 300}
            AddHandler Timer.Tick, Sub() CType(Grab.Controls("btnGrab"), Button).PerformClick()
            Timer.Start()
            Assert.Equal(DialogResult.OK, Grab.ShowDialog())
            Assert.Equal(New Drawing.Size(640, 480), Grab.Image.Size)
        End Using
    End Sub
    ''' <summary>
    ''' Sends a frame to the serial card writer as frm_Fee_CarStatic and frm_SysPara build it (the hex bytes, then
    ''' the low byte of their sum) and returns what arrived within their wait.
    ''' </summary>
    Private Function Send(ByVal Hex As String) As Byte()
        ' The port name comes from SERIALCARD_PORT, and the line runs at 9600 baud with 8 data
        ' bits, no parity and one stop bit; reads and writes time out after 5 seconds.
        Using Port As New IO.Ports.SerialPort(Environment.GetEnvironmentVariable("SERIALCARD_PORT"), 9600, IO.Ports.Parity.None, 8, IO.Ports.StopBits.One) With {.ReadTimeout = 5000, .WriteTimeout = 5000}
            Port.Open()
            ' Each pair of hex digits becomes one byte, so "F02100" gives F0, 21, 00; an odd last
            ' digit is dropped by the integer division.
            Dim Frame = Enumerable.Range(0, Hex.Length \ 2).Select(Function(i) Convert.ToByte(Hex.Substring(i * 2, 2), 16)).ToList()
            ' The checksum is the byte sum kept to its low byte: F0 + 21 + 00 = 273, and 273 Mod
            ' 256 = 17, so the byte 11 is appended.
            Frame.Add(CByte(Frame.Sum(Function(b) CInt(b)) Mod 256))
            Port.Write(Frame.ToArray(), 0, Frame.Count)
            ' After a fixed 400 ms wait, only what has already arrived is read; if nothing has
            ' arrived, BytesToRead is 0 and the array is empty.
            Threading.Thread.Sleep(400)
            Dim Answer(Port.BytesToRead - 1) As Byte
            Port.Read(Answer, 0, Answer.Length)
            Return Answer
        End Using
    End Function

    ''' <summary>The status byte where both forms look for it.</summary>
    Private Function Status(ByVal Answer As Byte()) As Byte
        ' The third byte is used as an offset, so when Answer(2) is 8 the status is Answer(10); an
        ' answer shorter than that offset throws IndexOutOfRangeException.
        Return Answer(Answer(2) + 2)
    End Function

    <Fact>
    Public Sub TheSerialCardWriterIsFoundByThePortScanItsCardIsReadAndAWrittenExpiryIsOnTheCard()
        Assert.Contains(Environment.GetEnvironmentVariable("SERIALCARD_PORT"), IO.Ports.SerialPort.GetPortNames())
        Dim CardFile = Environment.GetEnvironmentVariable("SERIALCARD_FILE")
        IO.File.WriteAllText(CardFile, "card 197121" & vbLf)
        ' The current time follows the command bytes as six two-digit values and must be answered
        ' with status 0.
        Assert.Equal(0, Status(Send("F01006" & Now.ToString("yyMMddHHmmss"))))
        ' Card 197121 (030201) expires 2027-12-31, as setBuletoothCardInfo writes them.
        Assert.Equal(0, Status(Send("F01E0801" & "01020300" & "1B0C1F")))
        Dim A = Send("F02100")
        Assert.Equal(12, A.Length)
        ' The card number's three bytes lie just below offset A(2), lowest byte first, so they are
        ' joined highest first: bytes 03, 02, 01 give "030201", which is 197121.
        Assert.Equal(197121, Convert.ToInt32(String.Format("{0:X2}{1:X2}{2:X2}", A(A(2) - 2), A(A(2) - 3), A(A(2) - 4)), 16))
        ' Bytes 8 to 10 of the answer hold the expiry exactly as the earlier frame wrote it.
        Assert.Equal({&H1B, &HC, &H1F}, A.Skip(8).Take(3).Select(Function(b) CInt(b)))
        ' The time-set card of frm_SysPara: 2026-12-15 10:30:00.
        Assert.Equal(0, Status(Send("F0200805" & "1A0C0F0A1E00" & "00")))
        ' The card file records each accepted write as a line after the card line, in the order
        ' sent.
        Assert.Equal({"card 197121", "expiry 2027-12-31", "timecard 2026-12-15 10:30:00"}, IO.File.ReadAllLines(CardFile))
    End Sub

    <Fact>
    Public Sub TheSerialCardWriterWithoutACardReadsNumberZeroAndWritesOnlyTheCardNamed()
        Dim CardFile = Environment.GetEnvironmentVariable("SERIALCARD_FILE")
        IO.File.Delete(CardFile)
        Dim A = Send("F02100")
        ' With no card file, the three number bytes read as zero.
        Assert.Equal({0, 0, 0}, {A(A(2) - 2), A(A(2) - 3), A(A(2) - 4)})
        Assert.NotEqual(0, Status(Send("F01E0801" & "01020300" & "1B0C1F")))
        IO.File.WriteAllText(CardFile, "card 5" & vbLf)
        ' Card 5 is present but the frame names card 197121, so the write is refused and the file
        ' keeps only its card line.
        Assert.NotEqual(0, Status(Send("F01E0801" & "01020300" & "1B0C1F")))
        Assert.Equal({"card 5"}, IO.File.ReadAllLines(CardFile))
    End Sub
End Class
