Namespace DBData
    ''' <summary>
    ''' 访客登记（Visitor/VisitorPhoto/VisitorMinor 表）
    ''' </summary>
    Public Class Visitor
        Public UserName As String = String.Empty
        Public Sex As String = String.Empty
        Public Address As String = String.Empty
        Public CardNo As String = String.Empty
        ''' <summary>
        ''' Starts at None until a credential type is recorded.
        ''' </summary>
        Public CredentialType As Para.TypeOfCredential = Para.TypeOfCredential.None
        Public CredentialNo As String = String.Empty
        Public WorkUnit As String = String.Empty
        Public Reason As String = String.Empty
        Public CarNo As String = String.Empty
        Public Belonging As String = String.Empty
        Public Note As String = String.Empty
        ''' <summary>
        ''' Starts at 1, the visitor alone. This class does not count the entries in OtherPersons
        ''' into it.
        ''' </summary>
        Public TotalNumber As Integer = 1
        Public CarType As Integer = 0
        Public OwnerID As ULong = 0                         '被访住户
        ''' <summary>
        ''' Nothing by default, so readers must handle a visitor without photo bytes.
        ''' </summary>
        Public PhotoBytes As Byte() = Nothing
        ''' <summary>
        ''' Created empty and never Nothing. Each Others entry has its own identity, credential and
        ''' photo fields, but no car, reason, count or owner fields.
        ''' </summary>
        Public OtherPersons As New List(Of Others)          '随访者
        ''' <summary>
        ''' 随访者
        ''' </summary>
        Public Class Others
            Public UserName As String = String.Empty
            Public Sex As String = String.Empty
            Public Address As String = String.Empty
            Public CardNo As String = String.Empty
            ''' <summary>
            ''' Like the visitor's own field, this defaults to None.
            ''' </summary>
            Public CredentialType As Para.TypeOfCredential = Para.TypeOfCredential.None
            Public CredentialNo As String = String.Empty
            Public Belonging As String = String.Empty
            Public Note As String = String.Empty
            Public PhotoBytes As Byte() = Nothing
        End Class
    End Class
End Namespace
