Namespace Pool
    ''' <summary>
    ''' Progress of a long save; srcObject is the list being saved, so a listener shows only its own.
    ''' </summary>
    Public Class StatusBar
        Public Shared Event OnValueChanged(ByVal Value As Integer, ByVal srcObject As Object)
    End Class
End Namespace
