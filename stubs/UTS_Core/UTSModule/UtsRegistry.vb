' Stand-in for the maker's UTS_Core library: machine settings, read from App.config.

Namespace UTSModule
    Public Class UtsRegistry
        ''' <summary>
        ''' The FTP server's host (appSettings FtpHost).
        ''' </summary>
        Public Shared ReadOnly Property FtpHost As String = ConfigurationManager.AppSettings("FtpHost")
    End Class
End Namespace
