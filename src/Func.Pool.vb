''' <summary>
''' Inside the Solledex namespace the name Func means this class, not Pool.Func, so the calls
''' "Func.X" to Pool's config and log members land here and are passed on.
''' </summary>
Partial Public Class Func
    Public Shared Function GetNodeValue(ByVal Path As String) As String
        Return Pool.Func.GetNodeValue(Path)
    End Function

    Public Shared Sub WriteConfig(ByVal Path As String, ByVal Value As String)
        Pool.Func.WriteConfig(Path, Value)
    End Sub

    Public Shared Sub WriteConfig(ByVal Values As Dictionary(Of String, String), ByVal ParentPath As String)
        Pool.Func.WriteConfig(Values, ParentPath)
    End Sub

    Public Shared Sub WriteLog(ByVal Action As String, ByVal Detail As String)
        Pool.Func.WriteLog(Action, Detail)
    End Sub

    Public Shared Function strToDoubleDef(ByVal S As String, ByVal Def As Double) As Double
        Return Pool.Func.strToDoubleDef(S, Def)
    End Function

    Public Shared Property UserName As String
        Get
            Return Pool.Func.UserName
        End Get
        Set(ByVal Value As String)
            Pool.Func.UserName = Value
        End Set
    End Property
End Class
