Imports System.Reflection
Imports UTS_Core.UTSModule

''' <summary>
''' The program's start and sign-in.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' Builds the main form as the application framework does, through MyApplication's non-public
    ''' OnCreateMainForm and MainForm, then shows it without sign-in and checks the title and the
    ''' lists filled from the database.
    ''' </summary>
    <Fact>
    Public Sub StartShowsTheMainWindowWithTheListsOfTheDatabase()
        Dim c = NewChoices()
        Dim other = NewChoices()
        Dim scheme = $"方案{Guid.NewGuid:N}"
        AddRepairLog("SN-START", "E0", "P0", "S0")
        ' The unique scheme stored as a RepairComment must then appear among the scheme box's
        ' autocomplete entries.
        Sql("UPDATE RepairLog SET RepairComment = @p0 WHERE SN = 'SN-START'", scheme)
        Dim app As New AUTS_Repair.My.MyApplication
        app.GetType().GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Using form = Assert.IsType(Of FrmMain)(app.GetType().GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app))
            ' Set before Show so that no sign-in dialog opens. The licence with the FTP port is
            ' given here because no sign-in supplies one.
            Login.LoginParams.IsShowLoginForm = False
            form.Lic = New License.License With {.FtpPort = CInt(Setting("FtpPort"))}
            form.Show()
            ' The program's own name and version, alone.
            Dim program = GetType(FrmMain).Assembly
            ' The title is the product name and informational version joined by one space.
            Assert.Equal($"{program.GetCustomAttribute(Of AssemblyProductAttribute).Product} {program.GetCustomAttribute(Of AssemblyInformationalVersionAttribute).InformationalVersion}", form.Text)
            Assert.Contains(c.TypeName, form.CboRepairType.Items.Cast(Of String))
            Assert.Contains(c.ResultName, form.CboRepairResult.Items.Cast(Of String))
            Assert.Contains(scheme, form.CboRepairScheme.AutoCompleteCustomSource.Cast(Of String))
            ' The reasons follow the type picked.
            form.CboRepairType.SelectedIndex = form.CboRepairType.Items.IndexOf(c.TypeName)
            Assert.Equal(c.Reasons, form.CboRepairReason.Items.Cast(Of String))
            form.CboRepairType.SelectedIndex = form.CboRepairType.Items.IndexOf(other.TypeName)
            Assert.Equal(other.Reasons, form.CboRepairReason.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub SignInHandsTheUserAndLicenceToTheMainWindow()
        Login.LoginParams.IsShowLoginForm = True
        Using form As New FrmMain
            ' form.Show opens the modal sign-in, and Answer types a user name and presses its
            ' accept button while it is open.
            Answer(Of Login.LoginForm)(Sub(dialog)
                                           dialog.Controls("TxtUserName").Text = "张工"
                                           CType(dialog.AcceptButton, Button).PerformClick()
                                       End Sub, AddressOf form.Show)
            Assert.True(form.Visible)
            Assert.Equal("张工", form.UserInfo.UserName)
            ' The user id and the licence fields are expected to match the App.config settings.
            Assert.Equal(CInt(Setting("LoginUserId")), form.UserInfo.UserId)
            Assert.Equal(Setting("VendorName"), form.Lic.VendorName)
            Assert.Equal(CInt(Setting("FtpPort")), form.Lic.FtpPort)
            Assert.Equal(Setting("FtpUser"), form.Lic.FtpUser)
            Assert.Equal(Setting("FtpPwd"), form.Lic.FtpPwd)
            Assert.NotEmpty(form.CboRepairType.Items)
        End Using
    End Sub

    <Fact>
    Public Sub CancelledSignInClosesTheMainWindowWithoutAnError()
        Login.LoginParams.IsShowLoginForm = True
        Dim errors As New List(Of Exception)
        ' Errors raised on the UI thread are collected so the test can assert that none occurred.
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(sender, e) errors.Add(e.Exception)
        AddHandler Application.ThreadException, onError
        Using form As New FrmMain
            Answer(Of Login.LoginForm)(Sub(dialog) CType(dialog.CancelButton, Button).PerformClick(), AddressOf form.Show)
            ' Runs any queued messages so that their errors arrive before the handler is removed.
            Application.DoEvents()
            RemoveHandler Application.ThreadException, onError
            Assert.Empty(errors)
            ' After the cancel the form is hidden, has no licence and has loaded no repair types.
            Assert.False(form.Visible)
            Assert.Null(form.Lic)
            Assert.Empty(form.CboRepairType.Items)
        End Using
    End Sub
End Class
