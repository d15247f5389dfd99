Imports System.Data.Common
Imports System.Xml

Namespace Pool
    ''' <summary>
    ''' The program's settings live in one XML file beside the program (Config.xml). Paths are
    ''' slash-separated below the root element. Every write is saved at once.
    ''' </summary>
    Public Module Func
        ''' <summary>The logged-on operator's name; the logon screen sets it.</summary>
        Public UserName As String = String.Empty

        Private ReadOnly ConfigLock As New Object
        Private ReadOnly LogLock As New Object

        Private ReadOnly Property ConfigFileName As String
            Get
                Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config.xml")
            End Get
        End Property

        Private Function LoadConfig() As XmlDocument
            Dim Doc As New XmlDocument
            If IO.File.Exists(ConfigFileName) Then
                Doc.Load(ConfigFileName)
            Else
                Doc.AppendChild(Doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
            End If
            If Doc.DocumentElement Is Nothing Then Doc.AppendChild(Doc.CreateElement("Configuration"))
            Return Doc
        End Function

        ''' <summary>Finds the node, creating any missing ones on the way when Create is True.</summary>
        Private Function FindNode(ByVal Doc As XmlDocument, ByVal Path As String, ByVal Create As Boolean) As XmlElement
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

        ''' <summary>A missing node gives "".</summary>
        Public Function GetNodeValue(ByVal Path As String) As String
            SyncLock ConfigLock
                Dim Node As XmlElement = FindNode(LoadConfig(), Path, False)
                If Node Is Nothing Then Return String.Empty
                Return Node.InnerText
            End SyncLock
        End Function

        ''' <summary>The text of every child element of Path in document order; a missing node gives an empty list.</summary>
        Public Function GetNodeChildrenValues(ByVal Path As String) As List(Of String)
            Dim Values As New List(Of String)
            SyncLock ConfigLock
                Dim Node As XmlElement = FindNode(LoadConfig(), Path, False)
                If Node IsNot Nothing Then
                    For Each Child As XmlNode In Node.ChildNodes
                        If TypeOf Child Is XmlElement Then Values.Add(Child.InnerText)
                    Next
                End If
            End SyncLock
            Return Values
        End Function

        Public Sub WriteConfig(ByVal Path As String, ByVal Value As String)
            SyncLock ConfigLock
                Dim Doc As XmlDocument = LoadConfig()
                FindNode(Doc, Path, True).InnerText = Value
                Doc.Save(ConfigFileName)
            End SyncLock
        End Sub

        ''' <summary>Writes each key as ParentPath/key; nodes not in Values stay as they are.</summary>
        Public Sub WriteConfig(ByVal Values As Dictionary(Of String, String), ByVal ParentPath As String)
            SyncLock ConfigLock
                Dim Doc As XmlDocument = LoadConfig()
                FindNode(Doc, ParentPath, True)
                For Each Item As KeyValuePair(Of String, String) In Values
                    FindNode(Doc, ParentPath & "/" & Item.Key, True).InnerText = Item.Value
                Next
                Doc.Save(ConfigFileName)
            End SyncLock
        End Sub

        ''' <summary>Replaces all children of Path with one element per entry.</summary>
        Public Sub WriteConfigChildrenValue(ByVal Values As Dictionary(Of String, String), ByVal Path As String)
            SyncLock ConfigLock
                Dim Doc As XmlDocument = LoadConfig()
                Dim Node As XmlElement = FindNode(Doc, Path, True)
                Node.RemoveAll()
                For Each Item As KeyValuePair(Of String, String) In Values
                    Node.AppendChild(Doc.CreateElement(Item.Key)).InnerText = Item.Value
                Next
                Doc.Save(ConfigFileName)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Writes one row of the operation log ([SystemLog]). Called from worker threads and from
        ''' Catch blocks, so it never throws.
        ''' </summary>
        Public Sub WriteLog(ByVal Action As String, ByVal Detail As String)
            Try
                SyncLock LogLock
                    Using Conn As DbConnection = DBFactory.CreateConnection()
                        Dim Cmd As DbCommand = Conn.CreateCommand
                        Cmd.CommandText = "insert into SystemLog(UserName,ClientIP,LogDate,Operation,Detail) values(@UserName,@ClientIP,getdate(),@Operation,@Detail)"
                        AddParameter(Cmd, "@UserName", UserName)
                        AddParameter(Cmd, "@ClientIP", GetClientIP())
                        AddParameter(Cmd, "@Operation", Action)
                        AddParameter(Cmd, "@Detail", Detail)
                        Conn.Open()
                        Cmd.ExecuteNonQuery()
                    End Using
                End SyncLock
            Catch ex As Exception
                Debug.WriteLine("WriteLog: " & ex.Message)
            End Try
        End Sub

        Private Sub AddParameter(ByVal Cmd As DbCommand, ByVal Name As String, ByVal Value As String)
            Dim P As DbParameter = Cmd.CreateParameter
            P.ParameterName = Name
            P.DbType = DbType.String
            P.Value = If(Value, String.Empty)
            Cmd.Parameters.Add(P)
        End Sub

        ''' <summary>This machine's first IPv4 address, read from its network interfaces.</summary>
        Private Function GetClientIP() As String
            For Each Card As Net.NetworkInformation.NetworkInterface In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                If Card.NetworkInterfaceType = Net.NetworkInformation.NetworkInterfaceType.Loopback Then Continue For
                For Each Address As Net.NetworkInformation.UnicastIPAddressInformation In Card.GetIPProperties().UnicastAddresses
                    If Address.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then Return Address.Address.ToString
                Next
            Next
            Return "127.0.0.1"
        End Function

        ''' <summary>Def for empty or non-numeric text.</summary>
        Public Function strToDoubleDef(ByVal S As String, ByVal Def As Double) As Double
            Dim Value As Double
            If Double.TryParse(S, Value) Then Return Value
            Return Def
        End Function

        ''' <summary>The address (tree path) of a house by its DepartmentHouse ID; "" when there is none.</summary>
        Public Function GetDepartmentHouseName(ByVal DepartmentID As Integer) As String
            Using Conn As DbConnection = DBFactory.CreateConnection()
                Dim Cmd As DbCommand = Conn.CreateCommand
                Cmd.CommandText = "select top 1 Department from DepartmentHouse where ID=@ID"
                Dim P As DbParameter = Cmd.CreateParameter
                P.ParameterName = "@ID"
                P.DbType = DbType.Int32
                P.Value = DepartmentID
                Cmd.Parameters.Add(P)
                Conn.Open()
                Dim Name As Object = Cmd.ExecuteScalar()
                If Name Is Nothing OrElse IsDBNull(Name) Then Return String.Empty
                Return CStr(Name)
            End Using
        End Function
    End Module
End Namespace
