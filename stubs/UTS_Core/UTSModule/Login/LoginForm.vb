' Stand-in for the maker's sign-in service: a plain dialog that checks no password. OK hands back
' the typed user name with the user id and licence data of App.config.

Namespace UTSModule.Login
    Public Class LoginForm
        Public Property UserLoginInfo As UserInfo
        Public Property UserLicense As License.License

        Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
            UserLoginInfo = New UserInfo With {
                .UserId = CInt(ConfigurationManager.AppSettings("LoginUserId")),
                .UserName = TxtUserName.Text
            }
            UserLicense = New License.License With {
                .VendorName = ConfigurationManager.AppSettings("VendorName"),
                .FtpPort = CInt(ConfigurationManager.AppSettings("FtpPort")),
                .FtpUser = ConfigurationManager.AppSettings("FtpUser"),
                .FtpPwd = ConfigurationManager.AppSettings("FtpPwd")
            }
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
