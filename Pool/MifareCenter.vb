Imports CardReader

Namespace Pool
    ''' <summary>What the program keeps on a Mifare card.</summary>
    Public Class Mifare
        ''' <summary>A temporary parking card as read at the exit: its number and the entry time written at the entry.</summary>
        Public Class TempCar
            Public CardNo As String
            Public InTime As Date
        End Class

        ''' <summary>A person's lift rights for an offline lift: one byte a floor in FloorData, non-zero = allowed.</summary>
        Public Class FloorAccession
            Public UserID As UInteger
            Public CardNo As String
            Public CheckExpire As Boolean
            Public CardExpireFrom As Date
            Public CardExpireDate As Date
            Public CardState As Integer
            Public PersonalPassword As String
            Public FloorData As Byte()
        End Class
    End Class

    ''' <summary>
    ''' The desktop card reader/writer. Card layout (16-byte blocks 0-2 of a sector):
    ''' temporary-car sector (SetSectorOfTempCar, default 1, key SetPasswordOfTempCar, default FFFFFFFFFFFF),
    ''' block 0: 1 = car in / 0 = none, entry year (2 bytes), month, day, hour, minute, second;
    ''' floor sector 2 (key FFFFFFFFFFFF), block 0: UserID, card number (4 bytes each), valid from and to
    ''' (year in 2 bytes, month, day); block 1: check-expire flag, card state, personal password (UTF-8, up to
    ''' 14 bytes); block 2: the floors, one bit each (128).
    ''' </summary>
    Public Class MifareCenter
        Private Const FloorSector As Integer = 2
        Private Shared ReadOnly DefaultKey As Byte() = {&HFF, &HFF, &HFF, &HFF, &HFF, &HFF}
        Private Shared SectorOfTempCar As Integer = 1
        Private Shared PasswordOfTempCar As Byte() = DefaultKey

        Public Shared Sub SetSectorOfTempCar(ByVal Sector As Integer)
            SectorOfTempCar = Sector
        End Sub

        ''' <summary>The sector key as 12 hex digits.</summary>
        Public Shared Sub SetPasswordOfTempCar(ByVal Password As String)
            If Password Is Nothing OrElse Password.Trim.Length <> 12 Then Throw New ArgumentException("卡片密码应为12位十六进制数")
            PasswordOfTempCar = Enumerable.Range(0, 6).Select(Function(i) Convert.ToByte(Password.Trim.Substring(i * 2, 2), 16)).ToArray()
        End Sub

        ''' <summary>The card's number as the terminals report it (its serial number in decimal).</summary>
        Public Shared Function ReadCardNo(ByRef CardNo As String, ByRef Msg As String, Optional ByVal Beep As Boolean = True) As Boolean
            Dim Reader As New Reader
            Dim Serial As UInteger
            If Not Done(Reader.FindCard(Serial), Msg) Then Return False
            CardNo = Serial.ToString
            If Beep Then Reader.Beep()
            Return True
        End Function

        ''' <summary>Issues a temporary card at the entry: writes the entry time.</summary>
        Public Shared Function SetTempCarIn(ByRef Msg As String) As Boolean
            Dim Reader As New Reader
            If Not Open(Reader, SectorOfTempCar, PasswordOfTempCar, Nothing, Msg) Then Return False
            Dim B(Reader.BlockSize - 1) As Byte
            Dim T As Date = Now
            B(0) = 1
            PutDate(B, 1, T)
            B(5) = T.Hour : B(6) = T.Minute : B(7) = T.Second
            Return Done(Reader.WriteBlock(SectorOfTempCar, 0, B), Msg)
        End Function

        ''' <summary>Reads a temporary card at the exit into a new Car; a card without an entry is refused.</summary>
        Public Shared Function ReadTempCarOut(ByRef Car As Mifare.TempCar, ByRef Msg As String) As Boolean
            Dim Reader As New Reader
            Dim CardNo As String = Nothing
            Dim B As Byte() = Nothing
            If Not Open(Reader, SectorOfTempCar, PasswordOfTempCar, CardNo, Msg) OrElse Not Done(Reader.ReadBlock(SectorOfTempCar, 0, B), Msg) Then Return False
            If B(0) <> 1 Then
                Msg = "此卡没有入场记录"
                Return False
            End If
            Dim D As Date = GetDate(B, 1)
            Car = New Mifare.TempCar With {.CardNo = CardNo, .InTime = New Date(D.Year, D.Month, D.Day, B(5), B(6), B(7))}
            Return True
        End Function

        ''' <summary>Clears the entry after payment, on the same card that was read.</summary>
        Public Shared Function WriteBackTempCarOut(ByVal Car As Mifare.TempCar, ByRef Msg As String) As Boolean
            Dim Reader As New Reader
            Dim CardNo As String = Nothing
            If Not Open(Reader, SectorOfTempCar, PasswordOfTempCar, CardNo, Msg) Then Return False
            If Car Is Nothing OrElse Car.CardNo <> CardNo Then
                Msg = "读卡器上的卡不是刚才读取的卡"
                Return False
            End If
            Return Done(Reader.WriteBlock(SectorOfTempCar, 0, New Byte(Reader.BlockSize - 1) {}), Msg)
        End Function

        Public Shared Function Write_Floor(ByVal Fa As Mifare.FloorAccession, ByRef Msg As String) As Boolean
            Dim Password As Byte() = Text.Encoding.UTF8.GetBytes(If(Fa.PersonalPassword, ""))
            If Password.Length > 14 Then
                Msg = "个人密码太长"
                Return False
            End If
            Dim Reader As New Reader
            If Not Open(Reader, FloorSector, DefaultKey, Nothing, Msg) Then Return False
            Dim B0(15) As Byte, B1(15) As Byte, B2(15) As Byte
            BitConverter.GetBytes(Fa.UserID).CopyTo(B0, 0)
            BitConverter.GetBytes(CUInt(Val(Fa.CardNo))).CopyTo(B0, 4)
            PutDate(B0, 8, Fa.CardExpireFrom)
            PutDate(B0, 12, Fa.CardExpireDate)
            B1(0) = If(Fa.CheckExpire, 1, 0)
            B1(1) = Fa.CardState
            Password.CopyTo(B1, 2)
            If Fa.FloorData IsNot Nothing Then
                For i As Integer = 0 To Math.Min(Fa.FloorData.Length, 128) - 1
                    If Fa.FloorData(i) <> 0 Then B2(i \ 8) = B2(i \ 8) Or CByte(1 << (i Mod 8))
                Next
            End If
            Return Done(Reader.WriteBlock(FloorSector, 0, B0), Msg) AndAlso Done(Reader.WriteBlock(FloorSector, 1, B1), Msg) AndAlso Done(Reader.WriteBlock(FloorSector, 2, B2), Msg)
        End Function

        ''' <summary>Fills Fa from the card; a card without floor rights is refused.</summary>
        Public Shared Function Read_Floor(ByVal Fa As Mifare.FloorAccession, ByRef Msg As String) As Boolean
            Dim Reader As New Reader
            Dim B0 As Byte() = Nothing, B1 As Byte() = Nothing, B2 As Byte() = Nothing
            If Not Open(Reader, FloorSector, DefaultKey, Nothing, Msg) OrElse Not Done(Reader.ReadBlock(FloorSector, 0, B0), Msg) OrElse
               Not Done(Reader.ReadBlock(FloorSector, 1, B1), Msg) OrElse Not Done(Reader.ReadBlock(FloorSector, 2, B2), Msg) Then Return False
            Fa.UserID = BitConverter.ToUInt32(B0, 0)
            If Fa.UserID = 0 Then
                Msg = "此卡没有楼层权限"
                Return False
            End If
            Dim CardNo As UInteger = BitConverter.ToUInt32(B0, 4)
            Fa.CardNo = If(CardNo = 0, "", CardNo.ToString)
            Fa.CardExpireFrom = GetDate(B0, 8)
            Fa.CardExpireDate = GetDate(B0, 12)
            Fa.CheckExpire = B1(0) <> 0
            Fa.CardState = B1(1)
            Fa.PersonalPassword = Text.Encoding.UTF8.GetString(B1, 2, 14).TrimEnd(ChrW(0))
            Fa.FloorData = Enumerable.Range(0, 128).Select(Function(i) CByte((B2(i \ 8) >> (i Mod 8)) And 1)).ToArray()
            Return True
        End Function

        ''' <summary>Finds the card (CardNo: its number) and opens the sector with the key.</summary>
        Private Shared Function Open(ByVal Reader As Reader, ByVal Sector As Integer, ByVal Key As Byte(), ByRef CardNo As String, ByRef Msg As String) As Boolean
            Dim Serial As UInteger
            If Not Done(Reader.FindCard(Serial), Msg) Then Return False
            CardNo = Serial.ToString
            Return Done(Reader.Authenticate(Sector, Key), Msg)
        End Function

        Private Shared Function Done(ByVal S As Status, ByRef Msg As String) As Boolean
            Select Case S
                Case Status.OK : Return True
                Case Status.NoReader : Msg = "未连接读卡器"
                Case Status.NoCard : Msg = "读卡器上没有卡，请放卡"
                Case Status.AuthFailed : Msg = "卡片密码错误，不是本系统的卡"
                Case Else : Msg = "读写卡失败(" & S.ToString & ")"
            End Select
            Return False
        End Function

        Private Shared Sub PutDate(ByVal B As Byte(), ByVal At As Integer, ByVal D As Date)
            B(At) = D.Year >> 8 : B(At + 1) = D.Year And &HFF : B(At + 2) = D.Month : B(At + 3) = D.Day
        End Sub

        Private Shared Function GetDate(ByVal B As Byte(), ByVal At As Integer) As Date
            Return New Date(B(At) * 256 + B(At + 1), B(At + 2), B(At + 3))
        End Function
    End Class
End Namespace
