Imports System.Net
Imports System.Reflection
Imports MySqlConnector
Imports UTS_Core.UTSModule

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's forms as a technician would: rows of the tests' own in the database, the
''' main window past the modal sign-in, events raised on the controls, and dialogs and message
''' boxes answered while they are open.
''' </summary>
Friend Module TestSupport
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Const UserId As Integer = 7

    Function Setting(key As String) As String
        Return ConfigurationManager.AppSettings(key)
    End Function

    ''' <summary>
    ''' Runs SQL whose values are @p0, @p1… and returns the first value it reads.
    ''' </summary>
    Function Sql(commandText As String, ParamArray values() As Object) As Object
        Return Query(commandText, values).Rows.Cast(Of DataRow).FirstOrDefault()?(0)
    End Function

    Function Query(commandText As String, ParamArray values() As Object) As DataTable
        Using connection As New MySqlConnection(Setting("RemoteConnString")), cmd As New MySqlCommand(commandText, connection)
            For idx = 0 To values.Length - 1
                cmd.Parameters.AddWithValue($"@p{idx}", values(idx))
            Next
            connection.Open()
            Dim table As New DataTable
            table.Load(cmd.ExecuteReader())
            Return table
        End Using
    End Function

    ''' <summary>
    ''' A product with stations 站1 (Fail), 站2 (Pass) and 站3 (no data), each with its test log
    ''' table, and a barcode that ran twice on 站1: a failed run, then one with no final result. Its
    ''' error code, test plan and failed steps are the product's own.
    ''' </summary>
    Class Product
        Public Id As Integer
        Public Name As String
        Public Barcode As String
        Public ErrCode As String
        Public TestPlan As String
        Public FailSteps As String
        Public FailTime As New Date(2026, 12, 1, 9, 5, 7)
        Public OpenTime As New Date(2026, 12, 1, 10, 0, 0)
        Public FailRunId As Integer
        Public OpenRunId As Integer
    End Class

    Function NewProduct() As Product
        Dim p As New Product With {.Name = $"产品{Guid.NewGuid:N}".Substring(0, 12)}
        p.Id = CInt(Sql("INSERT INTO ProjectList (ProjectName) VALUES (@p0); SELECT LAST_INSERT_ID();", p.Name))
        p.Barcode = $"SN{p.Id}X{Guid.NewGuid:N}".Substring(0, 16)
        p.ErrCode = $"E{p.Id}"
        p.TestPlan = $"Plan{p.Id}"
        p.FailSteps = $"Step{p.Id}"
        For idx = 0 To 2
            Sql("INSERT INTO ProjectStation (ProductID, StationIndex, StationID, StationName) VALUES (@p0, @p1, @p2, @p3)", p.Id, idx, idx + 1, $"站{idx + 1}")
            Sql($"CREATE TABLE TestLog_{p.Id}_{idx + 1} LIKE TestLogTemplate")
        Next
        Sql("INSERT INTO SnList (BarCode, ProductId, CreateDate, S1, Result1, S2, Result2) VALUES (@p0, @p1, NOW(), @p2, 0, @p2, 1)", p.Barcode, p.Id, p.OpenTime)
        p.FailRunId = AddRun(p, p.Barcode, p.FailTime, False)
        p.OpenRunId = AddRun(p, p.Barcode, p.OpenTime, Nothing)
        Return p
    End Function

    ''' <summary>
    ''' A run on 站1 of the product, with the product's error code, test plan and failed steps.
    ''' </summary>
    Function AddRun(p As Product, barcode As String, time As Date, result As Boolean?) As Integer
        Return CInt(Sql($"INSERT INTO TestLog_{p.Id}_1 (OrderID, DUT_SN, TestPlan, TestTime, FinalResult, ErrCode, FailSteps, FailMsg) " &
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, '电压超限'); SELECT LAST_INSERT_ID();",
                        p.Id + 5000, barcode, p.TestPlan, time, If(result.HasValue, CObj(result.Value), DBNull.Value), p.ErrCode, p.FailSteps))
    End Function

    Function AddRepairLog(sn As String, errCode As String, testPlan As String, failSteps As String) As Integer
        Return CInt(Sql("INSERT INTO RepairLog (ProductId, SN, TestPlan, FailSteps, ErrCode, RepairDate, RepairType, RepairReason, RepairSource, RepairComment, RepairResult) " &
                        "VALUES (1, @p0, @p1, @p2, @p3, NOW(), 1, 1, '产线返修', '更换元件', 1); SELECT LAST_INSERT_ID();", sn, testPlan, failSteps, errCode))
    End Function

    ''' <summary>
    ''' A repair type with two reasons, and a repair result, all of the test's own.
    ''' </summary>
    Class Choices
        Public TypeName As String = $"类型{Guid.NewGuid:N}".Substring(0, 10)
        Public TypeId As Integer
        Public Reasons As String() = {$"原因{Guid.NewGuid:N}".Substring(0, 10), $"原因{Guid.NewGuid:N}".Substring(0, 10)}
        Public ReasonId As Integer
        Public ResultName As String = $"结果{Guid.NewGuid:N}".Substring(0, 10)
        Public ResultId As Integer
    End Class

    Function NewChoices() As Choices
        Dim c As New Choices
        c.TypeId = CInt(Sql("INSERT INTO RepairTypes (TypeName) VALUES (@p0); SELECT LAST_INSERT_ID();", c.TypeName))
        c.ReasonId = CInt(Sql("INSERT INTO RepairReason (TypeId, `Keys`) VALUES (@p0, @p1); SELECT LAST_INSERT_ID();", c.TypeId, c.Reasons(0)))
        Sql("INSERT INTO RepairReason (TypeId, `Keys`) VALUES (@p0, @p1)", c.TypeId, c.Reasons(1))
        c.ResultId = CInt(Sql("INSERT INTO RepairResult (TypeName) VALUES (@p0); SELECT LAST_INSERT_ID();", c.ResultName))
        Return c
    End Function

    ''' <summary>
    ''' Picks the type, its first reason, the result and the scheme as the technician does.
    ''' </summary>
    Sub Choose(form As FrmMain, c As Choices, scheme As String)
        form.CboRepairType.SelectedIndex = form.CboRepairType.Items.IndexOf(c.TypeName)
        form.CboRepairReason.SelectedIndex = form.CboRepairReason.Items.IndexOf(c.Reasons(0))
        form.CboRepairResult.SelectedIndex = form.CboRepairResult.Items.IndexOf(c.ResultName)
        form.CboRepairScheme.Text = scheme
    End Sub

    ''' <summary>
    ''' The main window, shown, past the modal sign-in: the user and the licence of App.config are
    ''' set on it as the sign-in dialog sets them.
    ''' </summary>
    Function OpenMain(Optional ftpPort As Integer = 0) As FrmMain
        Login.LoginParams.IsShowLoginForm = False
        Dim form As New FrmMain With {
            .UserInfo = New Login.UserInfo With {.UserId = UserId, .UserName = "测试员"},
            .Lic = New License.License With {
                .VendorName = Setting("VendorName"),
                .FtpPort = If(ftpPort = 0, CInt(Setting("FtpPort")), ftpPort),
                .FtpUser = Setting("FtpUser"),
                .FtpPwd = Setting("FtpPwd")
            }
        }
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Raises an event through the control's protected On… method, as Windows Forms does.
    ''' </summary>
    Sub Raise(control As Control, onMethod As String, e As EventArgs)
        control.GetType().GetMethod(onMethod, Flags, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    Sub PressEnter(box As TextBox)
        Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    Sub Search(form As FrmMain, barcode As String)
        form.TxtDevSn.Text = barcode
        PressEnter(form.TxtDevSn)
    End Sub

    Function TreeTexts(nodes As TreeNodeCollection) As String()
        Return nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    Function PrivateField(target As Object, name As String) As Object
        Return GetType(FrmMain).GetField(name, Flags).GetValue(target)
    End Function

    ''' <summary>
    ''' The photo slots: Image is the slot's photo, Control its tool strip button.
    ''' </summary>
    Function Slots(form As FrmMain) As List(Of FrmMain.ProductRepairImage)
        Return CType(PrivateField(form, "ProductImgs"), List(Of FrmMain.ProductRepairImage))
    End Function

    ''' <summary>
    ''' Puts a photo in a slot as PasteImage does. Mono's X11 clipboard carries no images, so
    ''' Clipboard.GetImage hands PasteImage nothing here.
    ''' </summary>
    Function PutPhoto(form As FrmMain, slot As Integer, Optional width As Integer = 64) As Image
        Dim photo As New Bitmap(width, 48)
        Using g = Graphics.FromImage(photo)
            g.Clear(Color.OrangeRed)
        End Using
        Slots(form)(slot).Control.Image = photo
        Slots(form)(slot).Image = photo
        Return photo
    End Function

    ''' <summary>
    ''' Removes the photos that a commit saved beside the test host.
    ''' </summary>
    Sub DeleteSavedPhotos(form As FrmMain)
        For Each slot In Slots(form)
            If slot.ImagePath IsNot Nothing Then IO.File.Delete(slot.ImagePath)
        Next
    End Sub

    Function FtpDownload(fileName As String) As Image
        Using client As New WebClient With {.Credentials = New NetworkCredential(Setting("FtpUser"), Setting("FtpPwd"))}
            Dim bytes = client.DownloadData($"ftp://{Setting("FtpHost")}:{Setting("FtpPort")}/uts_Manager/AUTS/{Setting("VendorName")}/Repair/MasterImg/{fileName}")
            Return Image.FromStream(New IO.MemoryStream(bytes))
        End Using
    End Function

    ''' <summary>
    ''' The IDs that a grid shows, from row 1 on.
    ''' </summary>
    Function GridIds(grid As FlexCell.Grid) As Integer()
        Dim col = Enumerable.Range(1, grid.Cols - 1).First(Function(c) grid.Cell(0, c).Text = "ID")
        Return Enumerable.Range(1, grid.Rows - 1).Select(Function(r) CInt(grid.Cell(r, col).Text)).ToArray()
    End Function

    ''' <summary>
    ''' Runs action, closing each message box that it shows; returns their texts in order.
    ''' </summary>
    Function MessagesOf(action As Action) As String()
        Dim texts As New List(Of String)
        Answer(Function(f) f.GetType().Name = "MessageBoxForm",
               Sub(f)
                   texts.Add(CStr(f.GetType().GetField("msgbox_text", Flags).GetValue(f)))
                   f.Close()
               End Sub, action)
        Return texts.ToArray()
    End Function

    ''' <summary>
    ''' Runs action, answering each dialog of type T that it opens.
    ''' </summary>
    Sub Answer(Of T As Form)(answerDialog As Action(Of T), action As Action)
        Answer(Function(f) TypeOf f Is T, Sub(f) answerDialog(CType(f, T)), action)
    End Sub

    Private Sub Answer(match As Func(Of Form, Boolean), answerForm As Action(Of Form), action As Action)
        Dim answered As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso match(x) AndAlso Not answered.Contains(x)).ToList()
                        answered.Add(f)
                        answerForm(f)
                    Next
                End Sub
            timer.Start()
            action()
        End Using
    End Sub
End Module
