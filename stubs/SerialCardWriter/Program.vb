' Stand-in for the serial-port ("Bluetooth") card writer that src/frm_Fee_CarStatic.vb and src/frm_SysPara.vb talk
' to. The scripts run it behind socat, which links a pseudo-terminal under /dev/ttyUSB… (a name Mono's
' SerialPort.GetPortNames lists) and passes what is written there to this program's standard input and its
' answers back; modemlines.c lets Mono open that port. The card on the writer is the file named on the command
' line, with the lines "card <number>", "expiry yyyy-MM-dd" and "timecard yyyy-MM-dd HH:mm:ss"; no file or no
' card line, no card.
' Every frame, both ways: F0, command, payload length n, n payload bytes, checksum (the low byte of the sum of
' all bytes before it). Numbers go low byte first; dates as binary bytes, but the clock as two-digit hex digits.
'   10 (6: yy MM dd HH mm ss) set the writer's clock          -> 10 (1: status)
'   21 (0) read the card                                     -> 21 (8: 01, card number (4), expiry yy MM dd)
'   1E (8: 01, card number (4), yy MM dd) write the expiry    -> 1E (5: card number (4), status)
'   20 (8: 05, yy MM dd HH mm ss, 00) write a time-set card   -> 20 (5: card number (4), status)
' Status 0: done; 1: no card, or a bad frame; 2: the card on the writer is not the one named.
Imports System.IO

Module Program
    Private CardFile As String

    Sub Main(args As String())
        CardFile = args(0)
        Dim Input = Console.OpenStandardInput(), Output = Console.OpenStandardOutput()
        Do
            Dim Head = Input.ReadByte()
            If Head < 0 Then Exit Do
            If Head <> &HF0 Then Continue Do
            Dim Cmd = Input.ReadByte(), N = Input.ReadByte()
            If N < 0 Then Exit Do
            Dim Payload(N - 1) As Byte
            Dim Got = 0
            While Got < N
                Dim R = Input.Read(Payload, Got, N - Got)
                If R <= 0 Then Exit Do
                Got += R
            End While
            Dim Sum = Input.ReadByte()
            If Sum < 0 Then Exit Do
            Dim Good = (&HF0 + Cmd + N + Payload.Sum(Function(b) CInt(b))) Mod 256 = Sum
            Dim Answer = Handle(CByte(Cmd), Payload, Good)
            Console.Error.WriteLine("{0:HH:mm:ss} {1:X2} {2} -> {3}", Date.Now, Cmd, Convert.ToHexString(Payload), Convert.ToHexString(Answer))
            Dim Frame = New Byte() {&HF0, CByte(Cmd), CByte(Answer.Length)}.Concat(Answer).ToList()
            Frame.Add(CByte(Frame.Sum(Function(b) CInt(b)) Mod 256))
            Output.Write(Frame.ToArray(), 0, Frame.Count)
            Output.Flush()
        Loop
    End Sub

    Private Function Handle(Cmd As Byte, P As Byte(), Good As Boolean) As Byte()
        Dim Card = Load()
        Dim HasCard = Card.ContainsKey("card")
        Dim Number As UInteger = If(HasCard, UInteger.Parse(Card("card")), 0UI)
        Select Case Cmd
            Case &H10
                Dim Clock As Date
                Return {If(Good AndAlso Date.TryParseExact(Convert.ToHexString(P), "yyMMddHHmmss", Nothing, Globalization.DateTimeStyles.None, Clock), 0, 1)}
            Case &H21
                Dim Expiry = New Byte(2) {}
                If HasCard AndAlso Card.ContainsKey("expiry") Then
                    Dim D = Date.Parse(Card("expiry"))
                    Expiry = {D.Year Mod 100, D.Month, D.Day}
                End If
                Return New Byte() {1}.Concat(BitConverter.GetBytes(Number)).Concat(Expiry).ToArray()
            Case &H1E, &H20
                Dim Status As Byte = 0
                Try
                    If Not Good OrElse Not HasCard OrElse P.Length <> 8 Then
                        Status = 1
                    ElseIf Cmd = &H1E AndAlso BitConverter.ToUInt32(P, 1) <> Number Then
                        Status = 2
                    Else
                        If Cmd = &H1E Then
                            Card("expiry") = New Date(2000 + P(5), P(6), P(7)).ToString("yyyy-MM-dd")
                        Else
                            Card("timecard") = New Date(2000 + P(1), P(2), P(3), P(4), P(5), P(6)).ToString("yyyy-MM-dd HH:mm:ss")
                        End If
                        File.WriteAllLines(CardFile, Card.Select(Function(c) c.Key & " " & c.Value))
                    End If
                Catch ex As ArgumentOutOfRangeException
                    Status = 1 ' not a date
                End Try
                Return BitConverter.GetBytes(Number).Concat({Status}).ToArray()
        End Select
        Return {1}
    End Function

    ''' <summary>The card file's lines as name and value; empty without the file.</summary>
    Private Function Load() As Dictionary(Of String, String)
        Dim Card As New Dictionary(Of String, String)
        If File.Exists(CardFile) Then
            For Each Line In File.ReadAllLines(CardFile).Where(Function(l) l.Contains(" "))
                Card(Line.Substring(0, Line.IndexOf(" "))) = Line.Substring(Line.IndexOf(" ") + 1).Trim()
            Next
        End If
        Return Card
    End Function
End Module
