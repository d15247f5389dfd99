Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Namespace Pool
    ''' <summary>
    ''' Makes the program's database objects from the Connection/* settings (SQL Server), and creates
    ''' or backs up a database.
    ''' </summary>
    Public Class DBFactory
        ''' <summary>
        ''' Built from Connection/ServerName, DatabaseName, IsNT ("1" or missing = Windows login),
        ''' Account and Password (stored with Encrypt.EncryptString).
        ''' </summary>
        Public Shared ReadOnly Property ConnectionString As String
            Get
                Dim Builder As New SqlConnectionStringBuilder
                Builder.DataSource = Func.GetNodeValue("Connection/ServerName")
                Builder.InitialCatalog = Func.GetNodeValue("Connection/DatabaseName")
                Dim IsNT As String = Func.GetNodeValue("Connection/IsNT")
                If IsNT = "1" OrElse IsNT = String.Empty Then
                    Builder.IntegratedSecurity = True
                Else
                    Builder.UserID = Func.GetNodeValue("Connection/Account")
                    Builder.Password = Encrypt.DeEncryptString(Func.GetNodeValue("Connection/Password"))
                End If
                Return Builder.ConnectionString
            End Get
        End Property

        ''' <summary>A new connection, not yet opened.</summary>
        Public Shared Function CreateConnection() As DbConnection
            Return New SqlConnection(ConnectionString)
        End Function

        Public Shared Function CreateDataAdapter(ByVal Sql As String, ByVal Conn As DbConnection) As DbDataAdapter
            Return New SqlDataAdapter(Sql, CType(Conn, SqlConnection))
        End Function

        ''' <summary>
        ''' Called right after CREATE DATABASE with the open command on master: switches the
        ''' connection to the new database and builds the schema in it.
        ''' </summary>
        Public Shared Sub CreateDatabase(ByVal DatabaseName As String, ByVal Cmd As DbCommand)
            Cmd.Connection.ChangeDatabase(DatabaseName)
            ExecuteSchema(Cmd)
        End Sub

        ''' <summary>
        ''' Runs Schema.sql batch by batch (split on GO lines) in the command's current database.
        ''' Every object is created only when it is missing, so this also completes an existing database.
        ''' </summary>
        Public Shared Sub ExecuteSchema(ByVal Cmd As DbCommand)
            Dim Script As String
            Using Reader As New IO.StreamReader(GetType(DBFactory).Assembly.GetManifestResourceStream("Pool.Schema.sql"))
                Script = Reader.ReadToEnd()
            End Using
            For Each Batch As String In Regex.Split(Script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If Batch.Trim.Length = 0 Then Continue For
                Cmd.CommandText = Batch
                Cmd.ExecuteNonQuery()
            Next
        End Sub

        ''' <summary>Backs up the command's current database to FileName (a .bak file).</summary>
        Public Shared Sub BackupDatabase(ByVal FileName As String, ByVal Cmd As DbCommand)
            Cmd.CommandText = "BACKUP DATABASE [" & Cmd.Connection.Database.Replace("]", "]]") & "] TO DISK=@FileName WITH INIT"
            Cmd.Parameters.Clear()
            Dim P As DbParameter = Cmd.CreateParameter
            P.ParameterName = "@FileName"
            P.DbType = DbType.String
            P.Value = FileName
            Cmd.Parameters.Add(P)
            Cmd.ExecuteNonQuery()
        End Sub
    End Class
End Namespace
