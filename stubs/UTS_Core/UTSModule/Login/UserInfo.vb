' Stand-in for the maker's UTS_Core library: the signed-in user.

Namespace UTSModule.Login
    Public Class UserInfo
        Public Property UserId As Integer
        Public Property UserName As String
    End Class
End Namespace
