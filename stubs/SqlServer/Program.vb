' Stand-in for Microsoft SQL Server, written for this project's tests and runs.
' Entry point: command line, the data folder (one SQLite file per database) and the TCP listener.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Public DataDir As String = "."
    Private ReadOnly DbLock As New Object()

    Function Main(args As String()) As Integer
        Dim port = 1433
        Dim creates As New List(Of String)
        Dim i = 0
        While i < args.Length
            Select Case args(i).ToLowerInvariant()
                Case "--port" : i += 1 : port = Integer.Parse(args(i))
                Case "--data" : i += 1 : DataDir = args(i)
                Case "--create"
                    While i + 1 < args.Length AndAlso Not args(i + 1).StartsWith("--")
                        i += 1 : creates.Add(args(i))
                    End While
                Case Else
                    Console.Error.WriteLine("usage: SqlServer --port N --data DIR [--create DBNAME ...]")
                    Return 2
            End Select
            i += 1
        End While
        Directory.CreateDirectory(DataDir)
        SQLitePCL.Batteries_V2.Init()
        creates.Add("master")
        For Each name In creates
            If Not DbExists(name) Then CreateDb(name)
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Console.Out.Flush()
        While True
            Dim client = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Call New TdsConnection(client).Run())
            t.IsBackground = True
            t.Start()
        End While
        Return 0
    End Function

    ''' <summary>The file of a database: an existing file whose name matches case-insensitively, else DIR/name.db.</summary>
    Function DbPath(name As String) As String
        For Each f In Directory.GetFiles(DataDir, "*.db")
            If String.Equals(Path.GetFileNameWithoutExtension(f), name, StringComparison.OrdinalIgnoreCase) Then Return f
        Next
        Return Path.Combine(DataDir, name & ".db")
    End Function

    Function DbExists(name As String) As Boolean
        Return File.Exists(DbPath(name))
    End Function

    Function ListDatabases() As List(Of String)
        Return Directory.GetFiles(DataDir, "*.db").Select(Function(f) Path.GetFileNameWithoutExtension(f)).ToList()
    End Function

    ''' <summary>Canonical spelling of an existing database's name (as its file is named).</summary>
    Function DbName(name As String) As String
        Return Path.GetFileNameWithoutExtension(DbPath(name))
    End Function

    Sub CreateDb(name As String)
        SyncLock DbLock
            If DbExists(name) Then Throw New SqlError(1801, $"Database '{name}' already exists. Choose a different database name.")
            If name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse name.Trim() = "" Then Throw New SqlError(1801, $"Invalid database name '{name}'.")
            Using c As New Microsoft.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(DataDir, name & ".db") & ";Pooling=False")
                c.Open()
                Using cmd = c.CreateCommand()
                    cmd.CommandText = "PRAGMA journal_mode=WAL; CREATE TABLE IF NOT EXISTS __procs(name TEXT PRIMARY KEY COLLATE NOCASE, body TEXT); CREATE TABLE IF NOT EXISTS __identity(tbl TEXT PRIMARY KEY COLLATE NOCASE, col TEXT, type TEXT)"
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End SyncLock
    End Sub
End Module

''' <summary>An error to report to the client as a TDS ERROR token.</summary>
Public Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer
    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class
