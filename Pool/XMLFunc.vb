Imports System.Xml

Namespace Pool
    ''' <summary>
    ''' Settings kept in an XML document in memory (e.g. the notice settings stored in sysPara).
    ''' Paths are slash-separated below the root element; a missing node reads as "" or an empty list,
    ''' and a write creates the missing nodes. Func keeps the program's config file with it.
    ''' </summary>
    Public Class XMLFunc
        Private ReadOnly Doc As New XmlDocument

        Public Sub New()
            Doc.AppendChild(Doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            Doc.AppendChild(Doc.CreateElement("Configuration"))
        End Sub

        ''' <summary>An empty string gives an empty document.</summary>
        Public Sub New(ByVal Xml As String)
            Me.New()
            If Not String.IsNullOrEmpty(Xml) Then Doc.LoadXml(Xml)
        End Sub

        Private Function FindNode(ByVal Path As String, ByVal Create As Boolean) As XmlElement
            Dim Node As XmlElement = Doc.DocumentElement
            For Each Name As String In Path.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim Child As XmlElement = Node.Item(Name)
                If Child Is Nothing Then
                    If Not Create Then Return Nothing
                    Child = Doc.CreateElement(Name)
                    Node.AppendChild(Child)
                End If
                Node = Child
            Next
            Return Node
        End Function

        Public Function GetNodeValue(ByVal Path As String) As String
            Dim Node As XmlElement = FindNode(Path, False)
            If Node Is Nothing Then Return String.Empty
            Return Node.InnerText
        End Function

        ''' <summary>The text of every child element of Path in document order.</summary>
        Public Function GetNodeChildrenValues(ByVal Path As String) As List(Of String)
            Dim Values As New List(Of String)
            Dim Node As XmlElement = FindNode(Path, False)
            If Node IsNot Nothing Then
                For Each Child As XmlNode In Node.ChildNodes
                    If TypeOf Child Is XmlElement Then Values.Add(Child.InnerText)
                Next
            End If
            Return Values
        End Function

        Public Sub WriteConfig(ByVal Path As String, ByVal Value As String)
            FindNode(Path, True).InnerText = Value
        End Sub

        ''' <summary>Writes each key as ParentPath/key; nodes not in Values stay as they are.</summary>
        Public Sub WriteConfig(ByVal Values As Dictionary(Of String, String), ByVal ParentPath As String)
            FindNode(ParentPath, True)
            For Each Item As KeyValuePair(Of String, String) In Values
                FindNode(ParentPath & "/" & Item.Key, True).InnerText = Item.Value
            Next
        End Sub

        ''' <summary>Replaces all children of Path with one element per entry.</summary>
        Public Sub WriteConfigChildrenValue(ByVal Values As Dictionary(Of String, String), ByVal Path As String)
            Dim Node As XmlElement = FindNode(Path, True)
            Node.RemoveAll()
            For Each Item As KeyValuePair(Of String, String) In Values
                Node.AppendChild(Doc.CreateElement(Item.Key)).InnerText = Item.Value
            Next
        End Sub

        ''' <summary>The document as UTF-8 bytes; Tools.GetStringFromBytes reads them back.</summary>
        Public Function ToByteArray() As Byte()
            Using Stream As New IO.MemoryStream
                Doc.Save(Stream)
                Return Stream.ToArray
            End Using
        End Function
    End Class
End Namespace
