Imports System.Data.Common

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

        Private Function LoadConfig() As XMLFunc
            If IO.File.Exists(ConfigFileName) Then Return New XMLFunc(IO.File.ReadAllText(ConfigFileName))
            Return New XMLFunc()
        End Function

        ''' <summary>Loads the file, changes it and saves it, under the lock.</summary>
        Private Sub ChangeConfig(ByVal Change As Action(Of XMLFunc))
            SyncLock ConfigLock
                Dim Config As XMLFunc = LoadConfig()
                Change(Config)
                IO.File.WriteAllBytes(ConfigFileName, Config.ToByteArray())
            End SyncLock
        End Sub

        ''' <summary>A missing node gives "".</summary>
        Public Function GetNodeValue(ByVal Path As String) As String
            SyncLock ConfigLock
                Return LoadConfig().GetNodeValue(Path)
            End SyncLock
        End Function

        ''' <summary>The text of every child element of Path in document order; a missing node gives an empty list.</summary>
        Public Function GetNodeChildrenValues(ByVal Path As String) As List(Of String)
            SyncLock ConfigLock
                Return LoadConfig().GetNodeChildrenValues(Path)
            End SyncLock
        End Function

        Public Sub WriteConfig(ByVal Path As String, ByVal Value As String)
            ChangeConfig(Sub(Config) Config.WriteConfig(Path, Value))
        End Sub

        ''' <summary>Writes each key as ParentPath/key; nodes not in Values stay as they are.</summary>
        Public Sub WriteConfig(ByVal Values As Dictionary(Of String, String), ByVal ParentPath As String)
            ChangeConfig(Sub(Config) Config.WriteConfig(Values, ParentPath))
        End Sub

        ''' <summary>Replaces all children of Path with one element per entry.</summary>
        Public Sub WriteConfigChildrenValue(ByVal Values As Dictionary(Of String, String), ByVal Path As String)
            ChangeConfig(Sub(Config) Config.WriteConfigChildrenValue(Values, Path))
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
