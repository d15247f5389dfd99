Imports System.Data.Common

Namespace Pool
    ''' <summary>
    ''' E-mail notices. Its settings are the XML document (nodes under Email/) kept in the sysPara row
    ''' with Flag 5.
    ''' </summary>
    Public Class MailCenter
        ''' <summary>The settings document as last read; "" when there is no row.</summary>
        Public Shared Property Setting As String = String.Empty

        ''' <summary>Re-reads the settings, called after the row was written.</summary>
        Public Shared Sub UpdateSetting()
            Setting = ReadSysPara(5)
        End Sub

        ''' <summary>The text of a sysPara row's Data by its Flag; "" when there is none.</summary>
        Friend Shared Function ReadSysPara(ByVal Flag As Integer) As String
            Using Conn As DbConnection = DBFactory.CreateConnection()
                Dim Cmd As DbCommand = Conn.CreateCommand
                Cmd.CommandText = "select top 1 Data from sysPara where Flag=@Flag"
                Dim P As DbParameter = Cmd.CreateParameter
                P.ParameterName = "@Flag"
                P.Value = Flag
                Cmd.Parameters.Add(P)
                Conn.Open()
                Dim Data As Object = Cmd.ExecuteScalar()
                If TypeOf Data Is Byte() Then Return Tools.GetStringFromBytes(CType(Data, Byte()))
                Return String.Empty
            End Using
        End Function
    End Class
End Namespace
