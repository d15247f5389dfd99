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

        ''' <summary>The rows of the query, with Values bound to @p0, @p1 and so on.</summary>
        Public Shared Function GetDatatable(ByVal Sql As String, ByVal ParamArray Values() As Object) As DataTable
            Using Conn As DbConnection = DBFactory.CreateConnection()
                Dim Ds As New DataSet
                Dim Adapter As DbDataAdapter = DBFactory.CreateDataAdapter(Sql, Conn)
                AddParameters(Adapter.SelectCommand, Values)
                Adapter.Fill(Ds)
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

        ''' <summary>The number of rows affected, with Values bound to @p0, @p1 and so on.</summary>
        Public Shared Function ExecuteNonQuery(ByVal Sql As String, ByVal ParamArray Values() As Object) As Integer
            Using Conn As DbConnection = DBFactory.CreateConnection()
                Dim Cmd As DbCommand = Conn.CreateCommand
                Cmd.CommandText = Sql
                AddParameters(Cmd, Values)
                Conn.Open()
                Return Cmd.ExecuteNonQuery()
            End Using
        End Function

        Private Shared Sub AddParameters(ByVal Cmd As DbCommand, ByVal Values() As Object)
            For i As Integer = 0 To Values.Length - 1
                Dim Para As DbParameter = Cmd.CreateParameter
                Para.ParameterName = "@p" & i
                Para.Value = Values(i)
                Cmd.Parameters.Add(Para)
            Next
        End Sub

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
