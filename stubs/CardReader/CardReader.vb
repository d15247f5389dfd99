' Stand-in for the desktop contactless (Mifare) card reader/writer and its library. The card on the reader
' is the newest *.card file in the folder named by the environment variable CARDREADER_DIR; no file, no card.
' A card file is text: a line "serial <number>" (the card's 32-bit serial number, in decimal), then one line
' "sector <n> <key> <block0> <block1> <block2>" for any of the sectors 0-15 (key: 12 hex digits, block: 32 hex
' digits). A sector not in the file has the key FFFFFFFFFFFF and zero blocks. A write puts every sector into
' the file.
Namespace CardReader
    Public Enum Status
        OK = 0
        NoReader = 1
        NoCard = 2
        AuthFailed = 3
        NotAuthenticated = 4
        BadAddress = 5
    End Enum

    ''' <summary>One session with the reader: FindCard, then Authenticate a sector, then read or write its blocks.</summary>
    Public Class Reader
        Public Const Sectors As Integer = 16, BlocksPerSector As Integer = 3, BlockSize As Integer = 16
        Private Shared ReadOnly DefaultKey As Byte() = {&HFF, &HFF, &HFF, &HFF, &HFF, &HFF}
        Private CardFile As String
        Private Serial As UInteger
        Private AuthSector As Integer = -1

        Public Function FindCard(ByRef SerialNo As UInteger) As Status
            AuthSector = -1
            Dim Dir = Environment.GetEnvironmentVariable("CARDREADER_DIR")
            If String.IsNullOrEmpty(Dir) OrElse Not IO.Directory.Exists(Dir) Then Return Status.NoReader
            Dim File = New IO.DirectoryInfo(Dir).GetFiles("*.card").OrderByDescending(Function(f) f.LastWriteTimeUtc).FirstOrDefault()
            If File Is Nothing Then Return Status.NoCard
            CardFile = File.FullName
            If Not Load(New Dictionary(Of Integer, Byte()())) Then Return Status.NoCard
            SerialNo = Serial
            Return Status.OK
        End Function

        ''' <summary>Opens a sector with its 6-byte key; a wrong key fails and leaves no sector open.</summary>
        Public Function Authenticate(Sector As Integer, Key As Byte()) As Status
            AuthSector = -1
            If CardFile Is Nothing Then Return Status.NoCard
            If Sector < 0 OrElse Sector >= Sectors Then Return Status.BadAddress
            Dim Data As New Dictionary(Of Integer, Byte()())
            If Not Load(Data) Then Return Status.NoCard
            If Key Is Nothing OrElse Not Key.SequenceEqual(Data(Sector)(0)) Then Return Status.AuthFailed
            AuthSector = Sector
            Return Status.OK
        End Function

        Public Function ReadBlock(Sector As Integer, Block As Integer, ByRef Data As Byte()) As Status
            Dim Card As New Dictionary(Of Integer, Byte()())
            Dim S = Check(Sector, Block, Card)
            If S = Status.OK Then Data = CType(Card(Sector)(Block + 1).Clone(), Byte())
            Return S
        End Function

        Public Function WriteBlock(Sector As Integer, Block As Integer, Data As Byte()) As Status
            If Data Is Nothing OrElse Data.Length <> BlockSize Then Return Status.BadAddress
            Dim Card As New Dictionary(Of Integer, Byte()())
            Dim S = Check(Sector, Block, Card)
            If S <> Status.OK Then Return S
            Card(Sector)(Block + 1) = CType(Data.Clone(), Byte())
            Dim Text As New Text.StringBuilder("serial " & Serial & vbLf)
            For Each Pair In Card.OrderBy(Function(p) p.Key)
                Text.Append("sector " & Pair.Key & " " & String.Join(" ", Pair.Value.Select(Function(b) BitConverter.ToString(b).Replace("-", ""))) & vbLf)
            Next
            IO.File.WriteAllText(CardFile, Text.ToString())
            Return Status.OK
        End Function

        ''' <summary>The reader's buzzer: a bell on the console.</summary>
        Public Sub Beep()
            Console.Write(ChrW(7))
        End Sub

        Private Function Check(Sector As Integer, Block As Integer, Card As Dictionary(Of Integer, Byte()())) As Status
            If Block < 0 OrElse Block >= BlocksPerSector Then Return Status.BadAddress
            If Sector <> AuthSector Then Return Status.NotAuthenticated
            If Not Load(Card) Then Return Status.NoCard
            Return Status.OK
        End Function

        ''' <summary>Reads the card file (False when it is gone) into Card: each sector's key, then its three blocks.</summary>
        Private Function Load(Card As Dictionary(Of Integer, Byte()())) As Boolean
            If Not IO.File.Exists(CardFile) Then Return False
            For i As Integer = 0 To Sectors - 1
                Card(i) = {CType(DefaultKey.Clone(), Byte()), New Byte(BlockSize - 1) {}, New Byte(BlockSize - 1) {}, New Byte(BlockSize - 1) {}}
            Next
            For Each Line In IO.File.ReadAllLines(CardFile)
                Dim W = Line.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If W.Length = 2 AndAlso W(0) = "serial" Then Serial = UInteger.Parse(W(1))
                If W.Length = 6 AndAlso W(0) = "sector" Then Card(Integer.Parse(W(1))) = W.Skip(2).Select(AddressOf FromHex).ToArray()
            Next
            Return True
        End Function

        Private Shared Function FromHex(Hex As String) As Byte()
            Return Enumerable.Range(0, Hex.Length \ 2).Select(Function(i) Convert.ToByte(Hex.Substring(i * 2, 2), 16)).ToArray()
        End Function
    End Class
End Namespace
