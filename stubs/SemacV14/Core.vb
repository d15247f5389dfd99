' Stand-in for the outside SemacV14 door/lift controller SDK: the entity and request interfaces and Tools.
Namespace SemacV14
    Public Interface IEntity
        Function ToMyString() As String
    End Interface

    Public Interface IRequest
        ReadOnly Property TerminalID As Integer
        ReadOnly Property CommandType As Define.CommandType
    End Interface

    Public NotInheritable Class Tools
        Private Sub New()
        End Sub
        ' Raises Events.OnIPCameraCapturedInJpegEvent with a picture the program captured itself.
        Public Shared Sub RaiseIPCameraCaptured(ea As Service.ExecuteArgz)
            Service.Events.RaiseCaptured(ea)
        End Sub
    End Class

    ' A reply that is only shown as text (set/write commands, counts, clock).
    Friend Class TextEntity
        Implements IEntity
        Private ReadOnly Text As String
        Friend Sub New(s As String)
            Text = s
        End Sub
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return Text
        End Function
    End Class
End Namespace
