' Stand-in for the ID-card reader and its library. The ID card on the reader is the file idcard.txt in the
' folder named by the environment variable IDCARD_DIR, one field a line: Name=, Sex=, Nation=, IDNo=, Address=;
' its photo is the optional file photo.* (bmp, jpg, png) beside it. No idcard.txt, no card.
Namespace IDCardReader
    Public Enum Status
        OK = 0
        NoReader = 1
        NoCard = 2
    End Enum

    Public Class CardContent
        Public Name, Sex, Nation, IDNo, Address As String
        ''' <summary>The photo file's bytes, Nothing when the card has none.</summary>
        Public Photo As Byte()
    End Class

    Public NotInheritable Class Reader
        Private Sub New()
        End Sub

        Public Shared Function ReadCard(ByRef Content As CardContent) As Status
            Dim Dir = Environment.GetEnvironmentVariable("IDCARD_DIR")
            If String.IsNullOrEmpty(Dir) OrElse Not IO.Directory.Exists(Dir) Then Return Status.NoReader
            Dim File = IO.Path.Combine(Dir, "idcard.txt")
            If Not IO.File.Exists(File) Then Return Status.NoCard
            Dim Fields As New Dictionary(Of String, String)
            For Each Line In IO.File.ReadAllLines(File).Where(Function(l) l.Contains("="))
                Fields(Line.Substring(0, Line.IndexOf("=")).Trim()) = Line.Substring(Line.IndexOf("=") + 1).Trim()
            Next
            Dim Field = Function(Name As String) If(Fields.ContainsKey(Name), Fields(Name), "")
            Content = New CardContent With {.Name = Field("Name"), .Sex = Field("Sex"), .Nation = Field("Nation"), .IDNo = Field("IDNo"), .Address = Field("Address")}
            Dim Photo = IO.Directory.GetFiles(Dir, "photo.*").FirstOrDefault()
            If Photo IsNot Nothing Then Content.Photo = IO.File.ReadAllBytes(Photo)
            Return Status.OK
        End Function
    End Class
End Namespace
