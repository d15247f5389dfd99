''' <summary>
''' Further forwarders to Pool.Func for the data layer's "Func.X" calls (see Func.Pool.vb).
''' </summary>
Partial Public Class Func
    Public Shared Sub WriteLog(ByVal Action As String, ByVal Detail As String)
        Pool.Func.WriteLog(Action, Detail)
    End Sub

    Public Shared Property UserName As String
        Get
            Return Pool.Func.UserName
        End Get
        Set(ByVal Value As String)
            Pool.Func.UserName = Value
        End Set
    End Property
End Class
