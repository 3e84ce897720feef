' Stand-in for the maker's UTS_Core library: sign-in settings.

Namespace UTSModule.Login
    Public Class LoginParams
        ''' <summary>
        ''' Whether the program asks for sign-in when it starts.
        ''' </summary>
        Public Shared Property IsShowLoginForm As Boolean = True
    End Class
End Namespace
