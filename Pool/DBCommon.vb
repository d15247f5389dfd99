Imports System.Data.Common

Namespace Pool
    ''' <summary>
    ''' One-call helpers, each on its own connection. Sql may be a batch of several statements.
    ''' </summary>
    Public Class DBCommon
        ''' <summary>The rows of the query; an empty table when there are none.</summary>
        Public Shared Function GetDatatable(ByVal Sql As String) As DataTable
            Using Conn As DbConnection = DBFactory.CreateConnection()
                Dim Ds As New DataSet
                DBFactory.CreateDataAdapter(Sql, Conn).Fill(Ds)
                Return Ds.Tables(0)
            End Using
        End Function

        ''' <summary>The number of rows affected.</summary>
        Public Shared Function ExecuteNonQuery(ByVal Sql As String) As Integer
            Using Conn As DbConnection = DBFactory.CreateConnection()
                Dim Cmd As DbCommand = Conn.CreateCommand
                Cmd.CommandText = Sql
                Conn.Open()
                Return Cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Nothing when there is no row, DBNull when the value is NULL.</summary>
        Public Shared Function ExecuteScalar(ByVal Sql As String) As Object
            Using Conn As DbConnection = DBFactory.CreateConnection()
                Dim Cmd As DbCommand = Conn.CreateCommand
                Cmd.CommandText = Sql
                Conn.Open()
                Return Cmd.ExecuteScalar()
            End Using
        End Function
    End Class
End Namespace
