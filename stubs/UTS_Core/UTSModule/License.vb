' Stand-in for the maker's UTS_Core library: the licence data that the program reads.

Namespace UTSModule.License
    ''' <summary>
    ''' The vendor and its FTP account, handed over at sign-in.
    ''' </summary>
    Public Class License
        Public Property VendorName As String
        Public Property FtpPort As Integer
        Public Property FtpUser As String
        Public Property FtpPwd As String
    End Class
End Namespace
