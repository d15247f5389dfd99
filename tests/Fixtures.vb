Imports Pool
Imports SemacV14.Service
Imports Solledex

''' <summary>What the test classes share: a fresh database, the program's terminal services, waiting.</summary>
Public Module Fixtures
    ''' <summary>The terminal listener and the cloud server, started once as MainForm starts them.</summary>
    Public ReadOnly Ports As New Lazy(Of Integer())(
        Function()
            NewDatabase()
            Para.LogonUser = New DBData.UserEntity With {.UserName = "admin"}
            WelsarexEventCenter.ini()
            Dim P As Integer() = {FreePort(), FreePort()}
            CurrentService.StartListen("127.0.0.1", P(0))
            CloudServer.Current.Initialize(New CloudHelper)
            CloudServer.Current.Open("127.0.0.1", P(1))
            Return P
        End Function)

    ''' <summary>Config.xml beside the tests, where the screens save their settings; a class whose screens save some puts it back after each test.</summary>
    Public ReadOnly ConfigFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config.xml")

    Public Function FreePort() As Integer
        Dim L As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        L.Start()
        FreePort = CType(L.LocalEndpoint, Net.IPEndPoint).Port
        L.Stop()
    End Function

    ''' <summary>Points Connection/* at a new database of the SQL Server stand-in, built by DBFactory.CreateDatabase.</summary>
    Public Sub NewDatabase()
        Dim Name As String = "T" & Guid.NewGuid.ToString("N").Substring(0, 12)
        UseStandIn()
        Using Cn = DBFactory.CreateConnection()
            Cn.Open()
            Dim Cmd = Cn.CreateCommand
            Cmd.CommandText = "CREATE DATABASE [" & Name & "]"
            Cmd.ExecuteNonQuery()
            DBFactory.CreateDatabase(Name, Cmd)
        End Using
        Func.WriteConfig("Connection/DatabaseName", Name)
    End Sub

    ''' <summary>Points Connection/* at the stand-in's master, whatever server an earlier test left in the config.</summary>
    Public Sub UseStandIn()
        Func.WriteConfig(New Dictionary(Of String, String) From {
            {"ServerName", "127.0.0.1," & Environment.GetEnvironmentVariable("SQLSERVER_PORT")}, {"DatabaseName", "master"},
            {"IsNT", "0"}, {"Account", "sa"}, {"Password", Encrypt.EncryptString("pw")}}, "Connection")
    End Sub

    Public Function Until(ByVal Condition As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 200
            If Condition() Then Return True
            Threading.Thread.Sleep(50)
        Next
        Return False
    End Function

    Public Function Count(ByVal Sql As String) As Integer
        Return CInt(DBCommon.ExecuteScalar("select count(*) from " & Sql))
    End Function
End Module

''' <summary>A TCP client reading the other side's lines: a terminal (after HELLO) or a remote client.</summary>
Public Class LineClient
    Implements IDisposable
    Private ReadOnly Client As New Net.Sockets.TcpClient
    Private ReadOnly Writer As IO.StreamWriter
    Private ReadOnly Lines As New Concurrent.BlockingCollection(Of String)
    Public Tid As Integer

    Public Sub New(ByVal Port As Integer)
        Client.Connect("127.0.0.1", Port)
        Dim Reader As New IO.StreamReader(Client.GetStream)
        Writer = New IO.StreamWriter(Client.GetStream) With {.AutoFlush = True, .NewLine = vbLf}
        Dim T As New Threading.Thread(Sub()
                                          Try
                                              Do
                                                  Dim L = Reader.ReadLine()
                                                  If L Is Nothing Then Exit Do
                                                  Lines.Add(L)
                                              Loop
                                          Catch ex As Exception
                                          End Try
                                      End Sub) With {.IsBackground = True}
        T.Start()
    End Sub

    Public Shared Function Connect(ByVal Tid As Integer, Optional ByVal Groups As Boolean = True, Optional ByVal Model As String = "S1") As LineClient
        Dim C As New LineClient(Ports.Value(0)) With {.Tid = Tid}
        C.Send("HELLO " & Tid & " " & Model & " 00:11:22:33:44:" & Tid)
        C.WaitFor("OK ")
        Assert.True(Until(Function() Terminal.IsAlive(Tid)))
        If Groups Then C.WaitFor("CMD AddGroup OK Groups:4")
        Return C
    End Function

    Public Sub Send(ByVal Line As String)
        Writer.WriteLine(Line)
    End Sub

    ''' <summary>The first line (from here on) that holds Text.</summary>
    Public Function WaitFor(ByVal Text As String) As String
        Dim L As String = Nothing
        Do
            Assert.True(Lines.TryTake(L, 10000), "No line with " & Text)
        Loop Until L.Contains(Text)
        Return L
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Client.Close()
        If Tid > 0 Then Until(Function() Not Terminal.IsAlive(Tid))
    End Sub
End Class
