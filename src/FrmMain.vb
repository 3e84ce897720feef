' Lets an operator record product repairs by barcode. On load it logs in, starts two external
' capture programs and fills the repair type, reason and result lists from the remote database,
' plus autocomplete text for the repair scheme. Scanning a barcode on the line tab (TxtDevSn) or
' the market tab (TxtMarketSn) builds a three-level tree of product, stations and test runs. The
' market tab also fetches the newest repair request and keeps its product id and document number
' in _pid and _num. Clicking a test-run node fills grids with related repair logs and station test
' logs. Commit uploads up to four pasted images, inserts a repair log row and, on the market tab,
' marks the request repaired; ProductImgs exists only once the form has been shown.
Imports System.Reflection

Public Class FrmMain
    ''' <summary>
    ''' Set only by ShowLoginForm; its user id goes into each ProjectInfo and into the RepairUserId
    ''' written when a market request is closed.
    ''' </summary>
    Property UserInfo As UTS_Core.UTSModule.Login.UserInfo
    ''' <summary>
    ''' Stays Nothing when the login form is disabled or cancelled, and FrmMain_Load then stops
    ''' before building _ftp or loading any lists.
    ''' </summary>
    Property Lic As UTS_Core.UTSModule.License.License
    ''' <summary>
    ''' Built in FrmMain_Load from the registry host and the license FTP port, user and password;
    ''' BtnCommit_Click uses it only to upload repair images.
    ''' </summary>
    Dim _ftp As UTS_Core.UTSModule.FtpService
    ''' <summary>
    ''' Maps each repair result name to its ID. Its keys fill CboRepairResult, so the selected combo
    ''' text is used directly as the lookup key at commit. A duplicate name in the table makes Add
    ''' throw during load.
    ''' </summary>
    Private _RepairResult As New Dictionary(Of String, Integer)
    Private _RepairSource As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Keyed by type name because the combos hold names; CboRepairType's text selects the entry,
    ''' and its reasons fill CboRepairReason.
    ''' </summary>
    Private _RepairTypes As New Dictionary(Of String, RepairTypes)
    ''' <summary>
    ''' One repair type row, holding its reasons keyed by reason text with the reason ID as value.
    ''' </summary>
    Class RepairTypes
        Public ID As Integer
        Public Name As String
        Public RepairReason As New Dictionary(Of String, Integer)
    End Class

    ''' <summary>
    ''' Product id and document number of the newest repair request from the last request search,
    ''' or 0 and Nothing when it found none. The market repair commit uses them.
    ''' </summary>
    Private _pid As Integer
    Private _num As String
    ''' <summary>
    ''' 获取同名的其他运行实例，不存在时返回Nothing
    ''' </summary>
    Private Function RunningInstance() As Process
        Dim current As Process = Process.GetCurrentProcess()
        Dim processes As Process() = Process.GetProcessesByName(current.ProcessName)

        '遍历正在有相同名字运行的例程
        For Each process As Process In processes
            '忽略现有的例程
            If process.Id <> current.Id Then
                '确保例程从EXE文件运行
                If [Assembly].GetExecutingAssembly().Location.Replace("/", "\\") = current.MainModule.FileName Then
                    '返回另一个例程实例
                    Return process
                End If
            End If
        Next

        '没有其他的例程
        Return Nothing
    End Function

    ''' <summary>
    ''' Turns Nothing into an empty string, then doubles backslashes and single quotes so the value
    ''' can sit inside a quoted SQL literal; for example O'Ne\il becomes O''Ne\\il.
    ''' </summary>
    Private Shared Function SqlEscape(value As String) As String
        Return If(value, String.Empty).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Login must come first: every later step needs Lic, and the lookup lists stay empty when it
    ''' is missing.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UTS_Core.DebugLog.ApplicationLog.WriteInfoLog($"{Application.ProductName} {Application.ProductVersion} 加载中。")
        ShowLoginForm()
        If Lic Is Nothing Then Exit Sub
        _ftp = New UTS_Core.UTSModule.FtpService(UTS_Core.UTSModule.UtsRegistry.FtpHost, Lic.FtpPort, Lic.FtpUser, Lic.FtpPwd)
        Me.Text = $"{Application.ProductName} {Application.ProductVersion}"
        Dim cmd As String = $"{Application.StartupPath}\ScreenCapture\AMCAP.exe"
        ' AMCAP is started only when no process of that name runs, while the screen capture
        ' program is started on every load. ExecuteCmd logs start failures itself and does not
        ' rethrow them.
        If Process.GetProcessesByName("AMCAP").Length = 0 Then
            '执行指令
            Try
                ExecuteCmd(cmd)
            Catch ex As Exception
                UTS_Core.DebugLog.ApplicationLog.WriteErrorLog($"开启摄像头软件失败！原因：{ex.Message}")
                MsgBox($"开启摄像头软件失败！原因：{ex.Message}")
            End Try
        End If

        cmd = $"{Application.StartupPath}\ScreenCapture\Apowersoft Screen Capture Pro.exe"
        Try
            ExecuteCmd(cmd)
        Catch ex As Exception
            UTS_Core.DebugLog.ApplicationLog.WriteErrorLog($"开启截屏软件失败！原因：{ex.Message}")
            MsgBox($"开启截屏软件失败！原因：{ex.Message}")
        End Try

        ' One connection serves all lookup queries below and is closed before the Using block
        ' disposes it.
        Using db As New UTS_Core.Database.DbExecutor(UTS_Core.UTSModule.UtsDb.RemoteDbType, UTS_Core.UTSModule.UtsDb.RemoteConnString)
            db.Open()
            Dim cmd_str As String
            Dim typeTable As DataTable
            Dim typeId As Integer
            Dim typeName As String
            ' The empty condition reads every repair type row.
            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                               UTS_Core.UTSModule.DbTableModel.Customer.RepairTypesTable.TableName,
                                               "")
            typeTable = db.ExecuteDataTable(cmd_str, True)
            For Each row As DataRow In typeTable.Rows
                typeId = CType(row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairTypesTable.ColNames.ID}"), Integer)
                typeName = CType(row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairTypesTable.ColNames.TypeName}"), String)
                Dim rType As New RepairTypes With {
                    .ID = typeId,
                    .Name = typeName
                }
                ' Add throws on a duplicate type name, which would abort the rest of the load.
                _RepairTypes.Add(typeName, rType)

                ' Reasons are queried once per type, filtered by that type's id.
                cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                                   UTS_Core.UTSModule.DbTableModel.Customer.RepairReasonTable.TableName,
                                                   $"`{UTS_Core.UTSModule.DbTableModel.Customer.RepairReasonTable.ColNames.TypeId}` = {typeId}")
                Dim reasonTables As DataTable = db.ExecuteDataTable(cmd_str, True)
                For Each reason As DataRow In reasonTables.Rows
                    ' typeId and typeName are reused here for the reason id and reason text; the
                    ' outer loop reassigns both from the next type row, so the overwrite does not
                    ' carry over.
                    typeId = CType(reason($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairReasonTable.ColNames.ID}"), Integer)
                    typeName = CType(reason($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairReasonTable.ColNames.Keys}"), String)
                    ' A reason text repeated within one type makes Add throw.
                    rType.RepairReason.Add(typeName, typeId)
                Next
            Next

            CboRepairType.Items.AddRange(_RepairTypes.Keys.ToArray)

            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                  UTS_Core.UTSModule.DbTableModel.Customer.RepairResultTable.TableName, "")
            typeTable = db.ExecuteDataTable(cmd_str, True)
            For Each row As DataRow In typeTable.Rows
                typeId = CType(row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairResultTable.ColNames.ID}"), Integer)
                typeName = CType(row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairResultTable.ColNames.TypeName}"), String)
                _RepairResult.Add(typeName, typeId)
            Next
            CboRepairResult.Items.AddRange(_RepairResult.Keys.ToArray)

            ' The helper takes only a condition string, so "1 = 1 limit 100" carries the limit and
            ' keeps at most 100 distinct repair comments.
            cmd_str = db.CmdHelper.DbDistinctSearch(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                      $"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.RepairComment}",
                      UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.TableName, "1 = 1 limit 100")
            typeTable = db.ExecuteDataTable(cmd_str, True)
            Dim autoText = New AutoCompleteStringCollection
            For Each row As DataRow In typeTable.Rows
                autoText.Add(row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.RepairComment}").ToString)
            Next
            ' BtnCommit_Click adds each committed scheme to this collection, so new text appears
            ' during the same session.
            CboRepairScheme.AutoCompleteCustomSource = autoText

            db.Close()
        End Using
        UTS_Core.DebugLog.ApplicationLog.WriteInfoLog($"窗体加载完成。")
    End Sub

    ''' <summary>
    ''' 在窗体显示后执行
    ''' </summary>
    Private Sub FrmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The four slots are tied to the four image buttons; a slot's index is what _imgIndex
        ' selects and what ends each uploaded file name. The copy, paste, delete, show and commit
        ' code all index this list, so they depend on Shown having run.
        ProductImgs = New List(Of ProductRepairImage)
        ProductImgs.Add(New ProductRepairImage With {.Control = TsBtnImg0})
        ProductImgs.Add(New ProductRepairImage With {.Control = TsBtnImg1})
        ProductImgs.Add(New ProductRepairImage With {.Control = TsBtnImg2})
        ProductImgs.Add(New ProductRepairImage With {.Control = TsBtnImg3})


    End Sub
    ''' <summary>
    ''' On OK it takes the user and license from the dialog. On cancel it closes the main form. When
    ''' the login form is disabled, neither property is set.
    ''' </summary>
    Private Sub ShowLoginForm()
        If UTS_Core.UTSModule.Login.LoginParams.IsShowLoginForm Then
            Using form As New UTS_Core.UTSModule.Login.LoginForm
                If form.ShowDialog() = DialogResult.OK Then
                    UserInfo = form.UserLoginInfo
                    Lic = form.UserLicense
                Else
                    Me.Close()
                End If
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Builds the product, station and test-run tree for a barcode. Station n of the project takes
    ''' its time and result from the barcode's S{n} and Result{n} columns, matched by position in
    ''' the list that GetBarcodeInfo fills with twelve entries. Each station then gets its test-log
    ''' rows from DbConnector.
    ''' </summary>
    Private Sub SearchRepairRecord(sn As String)
        If String.IsNullOrEmpty(sn) Then
            MsgBox("条码不能为空,请扫码后重试")
            Exit Sub
        End If
        Dim barcodeInfo = GetBarcodeInfo(sn)

        If barcodeInfo Is Nothing Then
            MsgBox($"未查询到条码[{sn}]相关的信息")
            Exit Sub
        End If
        ' The project, loaded locally by product id, gives the product name and the ordered
        ' station list used below.
        Dim project As New UTS_Core.UTSModule.Project.ProjectInfo(UserInfo.UserId, UserInfo.UserName, barcodeInfo.ProductID, UTS_Core.UTSModule.Project.ProjectInfo.InitializeModeEnum.Local)

        Dim productLog As New ProductTestLog
        productLog.BarCode = sn
        productLog.ProjectIndex = barcodeInfo.ProductID
        productLog.ProjectName = project.Name
        productLog.StationTestLogs.Clear()

        For staIdx = 0 To project.Station.Count - 1
            Dim stationLog As New StationTestLog
            stationLog.StationIndex = project.Station(staIdx).StationID
            stationLog.StationName = project.Station(staIdx).Name
            stationLog.TimeString = barcodeInfo.TestResults(staIdx).TestTime
            stationLog.Result = barcodeInfo.TestResults(staIdx).TestResult
            stationLog.ParentProductLog = productLog

            stationLog.BarcodeTestLogs.Clear()
            ' Test-log rows are fetched per station, using the product id, station id and barcode.
            Dim testLogTable = UTS_Core.UTSModule.DbConnect.DbConnector.GetTestResult(productLog.ProjectIndex, stationLog.StationIndex, productLog.BarCode)
            For Each row As DataRow In testLogTable.Rows
                Dim brCodeLog As New BarcodeTestLog
                brCodeLog.TimeString = row($"{UTS_Core.UTSModule.DbTableModel.Customer.TestLogTable.ColNames.TestTime}").ToString
                brCodeLog.ErrorCode = row($"{UTS_Core.UTSModule.DbTableModel.Customer.TestLogTable.ColNames.ErrCode}").ToString

                brCodeLog.ParentStationLog = stationLog

                ' A null FinalResult leaves Result as Nothing, which UpdateTestLog shows as a gray
                ' node with no Pass or Fail.
                Dim obj = row($"{UTS_Core.UTSModule.DbTableModel.Customer.TestLogTable.ColNames.FinalResult}")
                If IsDBNull(obj) Then
                    brCodeLog.Result = Nothing
                Else
                    brCodeLog.Result = CType(obj, Boolean)
                End If

                ' Every column is copied as text keyed by its column name. BtnCommit_Click and the
                ' node click handler later read OrderID, ID, TestPlan, FailSteps, FailMsg, ErrCode
                ' and DUT_SN from here, and Item throws KeyNotFoundException for any column the
                ' table lacks.
                For Idx = 0 To testLogTable.Columns.Count - 1
                    brCodeLog.Fileds.Add(testLogTable.Columns(Idx).ColumnName, row(testLogTable.Columns(Idx).ColumnName).ToString)
                Next
                stationLog.BarcodeTestLogs.Add(brCodeLog)
            Next
            productLog.StationTestLogs.Add(stationLog)
        Next

        ' Tab 0 is line repair and any other tab is market repair; each has its own tree.
        If TabRepairSource.SelectedIndex = 0 Then
            UpdateTestLog(Me.TvwTestLog, productLog)
        Else
            UpdateTestLog(Me.TvwTestLog_Request, productLog)
        End If

        ' Resets the shared repair data to this barcode and product. ErrCode is cleared and
        ' RepairType set to -1; a line commit fills both again from the selected node and combo.
        _productRepairData.DUT_SN = productLog.BarCode
        _productRepairData.ProductID = productLog.ProjectIndex
        _productRepairData.ErrCode = ""
        _productRepairData.RepairType = -1
    End Sub
    Private Sub BtnSearch_Click(sender As Object, e As EventArgs)
        SearchRepairRecord(TxtDevSn.Text)
        TxtDevSn.Focus()
        TxtDevSn.SelectAll()
    End Sub

    ''' <summary>
    ''' Runs the request search first and then the test-record search. The record search runs even
    ''' when no request is found, in which case _pid and _num are left cleared.
    ''' </summary>
    Private Sub TxtMarketSn_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtMarketSn.KeyDown
        If e.KeyCode = Keys.Enter Then
            If String.IsNullOrWhiteSpace(TxtMarketSn.Text) Then
                Exit Sub
            End If
            SearchRepairRequest(TxtMarketSn.Text)
            SearchRepairRecord(TxtMarketSn.Text)
        End If
    End Sub
    ''' <summary>
    ''' Loads only the newest repair request of the barcode, so the loop runs at most once. That row
    ''' sets _pid and _num for a later market commit.
    ''' </summary>
    Private Sub SearchRepairRequest(sn As String)
        If String.IsNullOrEmpty(sn) Then
            MsgBox("条码不能为空,请扫码后重试")
            Exit Sub
        End If

        Dim cmd_str As String
        Dim repairTable As DataTable
        Using db As New UTS_Core.Database.DbExecutor(UTS_Core.UTSModule.UtsDb.RemoteDbType, UTS_Core.UTSModule.UtsDb.RemoteConnString)
            db.Open()
            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                               UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.TableName,
                                               $" `Barcode` = '{SqlEscape(sn)}' Order by ID Desc Limit 1")
            repairTable = db.ExecuteDataTable(cmd_str, False)
            db.Close()
        End Using

        ' Clearing _pid and _num here keeps a later commit from reusing the request of an earlier
        ' barcode.
        If repairTable Is Nothing OrElse repairTable.Rows.Count = 0 Then
            _pid = 0
            _num = Nothing
            MsgBox("未查询到报修记录！")
            Exit Sub
        End If

        TvwRepairRequest.Nodes.Clear()
        For Each row As DataRow In repairTable.Rows
            _pid = CType(row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.ProductID}"), Integer)
            Dim project As New UTS_Core.UTSModule.Project.ProjectInfo(UserInfo.UserId, UserInfo.UserName, _pid, UTS_Core.UTSModule.Project.ProjectInfo.InitializeModeEnum.Local)
            Dim tNode As New TreeNode($"{project.Name}:{sn}")
            tNode.Nodes.Add($"产品类型：{project.Name}")
            tNode.Nodes.Add($"产品条码：{sn}")
            tNode.Nodes.Add($"报修单号：{row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.DocuNumber}")}")
            tNode.Nodes.Add($"不良品来源：{row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.FaultSource}")}")
            tNode.Nodes.Add($"不良代码：{row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.ErrName}")}")
            tNode.Nodes.Add($"不良说明：{row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.ErrDesc}")}")
            tNode.Nodes.Add($"创建时间：{row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.CreateDate}")}")
            tNode.Nodes.Add($"维修进度：{row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.Progress}")}")
            tNode.Nodes.Add($"维修结果：{row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.RepairResult}")}")
            TvwRepairRequest.Nodes.Add(tNode)
            ' Kept as text because the repair log stores the document number as a string field.
            _num = row($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.DocuNumber}").ToString
        Next
        TvwRepairRequest.ExpandAll()
    End Sub

    ''' <summary>
    ''' After a search, the status label shows "Testing" in yellow until a commit sets PASS or FAIL.
    ''' </summary>
    Private Sub TxtDevSn_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDevSn.KeyDown
        If e.KeyCode = Keys.Enter Then
            If String.IsNullOrWhiteSpace(TxtDevSn.Text) Then
                Exit Sub
            End If
            SearchRepairRecord(TxtDevSn.Text)
            lblPassFailDisplay.Text = "Testing"
            lblPassFailDisplay.ForeColor = Color.Yellow
        End If
    End Sub
    ''' <summary>
    ''' One row of the remote SN list: product, creation time and one TResult per station column.
    ''' </summary>
    Class SnListResult
        Public Property ProductID As Integer
        Public Property BarCode As String
        Public Property CreateTime As Date
        Public Property TestResults As New List(Of TResult)
    End Class
    ''' <summary>
    ''' Time text and result of one station column; a Nothing result means the station has no data.
    ''' </summary>
    Class TResult
        Property TestTime As String
        Property TestResult As Boolean?

        Sub New(time As String, result As Boolean?)
            TestTime = time
            TestResult = result
        End Sub
    End Class

    ''' <summary>
    ''' Root of the tree that UpdateTestLog draws. TreeView levels 0, 1 and 2 hold a ProductTestLog,
    ''' a StationTestLog and a BarcodeTestLog in each node's Tag.
    ''' </summary>
    Class ProductTestLog
        Public ProjectIndex As Integer = -1
        Public ProjectName As String
        Public BarCode As String
        Public StationTestLogs As New List(Of StationTestLog)
    End Class
    ''' <summary>
    ''' The parent reference lets level-2 handlers reach the product id through the station.
    ''' </summary>
    Class StationTestLog
        Public ParentProductLog As ProductTestLog
        Public StationIndex As Integer = -1
        Public StationName As String
        Public TimeString As String
        Public Result As Boolean?
        Public BarcodeTestLogs As New List(Of BarcodeTestLog)
    End Class

    ''' <summary>
    ''' One test run. Result is Nothing when the run's FinalResult was null.
    ''' </summary>
    Class BarcodeTestLog
        Public ParentStationLog As StationTestLog
        Public ErrorCode As String = String.Empty
        Public TimeString As String = String.Empty
        Public Result As Boolean?
        Public Fileds As New Dictionary(Of String, String)
    End Class
    ''' <summary>
    ''' Returns Nothing when the barcode has no row. Otherwise it reads only the first row, taking
    ''' station times from S1 to S12 and results from Result1 to Result12.
    ''' </summary>
    Private Function GetBarcodeInfo(barcode As String) As SnListResult
        Dim barcodeTable = UTS_Core.UTSModule.DbConnect.DbConnector.GetRemoteBarcode(barcode)
        If barcodeTable.Rows.Count = 0 Then
            Return Nothing
        End If
        Dim row = barcodeTable(0)

        Dim result As New SnListResult
        result.BarCode = barcode
        result.ProductID = CType(row($"{UTS_Core.UTSModule.DbTableModel.Customer.SnListTable.ColNames.ProductId}"), Integer)
        result.CreateTime = CType(row($"{UTS_Core.UTSModule.DbTableModel.Customer.SnListTable.ColNames.CreateDate}"), Date)
        result.TestResults.Clear()

        Dim _obj As Object
        Dim _testTime As String
        Dim _testResult As Boolean?
        For idx = 0 To 11
            ' Column S{n} holds station n's test time as text; null becomes Nothing.
            _obj = row($"S{idx + 1}")
            If IsDBNull(_obj) Then
                If _obj Is Nothing Then
                    Console.WriteLine($"S{idx + 1} is nothing")
                End If
                _testTime = Nothing
            Else
                _testTime = _obj.ToString
            End If

            _obj = row($"Result{idx + 1}")
            If IsDBNull(_obj) Then
                _testResult = Nothing
            Else
                ' Converts the stored result value to Boolean; a null stays Nothing.
                _testResult = CType(_obj, Boolean)
            End If
            result.TestResults.Add(New TResult(_testTime, _testResult))
        Next
        Return result
    End Function
    ''' <summary>
    ''' Rebuilds the tree from scratch. Level 0 is the product, level 1 the stations, level 2 the
    ''' test runs, and level 3 one line per field. Colors mark each state: gray for no data, green
    ''' for pass, red for fail.
    ''' </summary>
    Private Sub UpdateTestLog(tvw As TreeView, pTestLog As ProductTestLog)
        tvw.Nodes.Clear()
        tvw.ExpandAll()
        Dim PTreeNode = tvw.Nodes.Add($"{pTestLog.ProjectName}:{pTestLog.BarCode}")
        PTreeNode.Tag = pTestLog
        For Each stationLog In pTestLog.StationTestLogs
            Dim sTreeNode As TreeNode
            If Not stationLog.Result.HasValue Then
                sTreeNode = PTreeNode.Nodes.Add($"{stationLog.StationName}:NoData")
                sTreeNode.ForeColor = Color.Gray
            ElseIf stationLog.Result Then
                sTreeNode = PTreeNode.Nodes.Add($"{stationLog.StationName}:Pass")
                sTreeNode.ForeColor = Color.Green
            Else
                sTreeNode = PTreeNode.Nodes.Add($"{stationLog.StationName}:Fail")
                sTreeNode.ForeColor = Color.Red
            End If
            sTreeNode.Tag = stationLog
            For Each bcLog In stationLog.BarcodeTestLogs
                Dim bcTreeNode As TreeNode
                If Not bcLog.Result.HasValue Then
                    bcTreeNode = sTreeNode.Nodes.Add($"{bcLog.TimeString}")
                    bcTreeNode.ForeColor = Color.Gray
                ElseIf bcLog.Result Then
                    bcTreeNode = sTreeNode.Nodes.Add($"{bcLog.TimeString}  Pass")
                    bcTreeNode.ForeColor = Color.Green
                Else
                    bcTreeNode = sTreeNode.Nodes.Add($"{bcLog.TimeString}  Fail")
                    bcTreeNode.ForeColor = Color.Red
                End If

                ' Field lines form level 3 and start collapsed, so only the runs show under each
                ' expanded station.
                For Each kv In bcLog.Fileds
                    bcTreeNode.Nodes.Add($"{kv.Key} : {kv.Value}")
                Next
                bcTreeNode.Collapse()
                ' This Tag is what BtnCommit_Click and the node click handler cast to
                ' BarcodeTestLog at level 2.
                bcTreeNode.Tag = bcLog
            Next
            sTreeNode.Expand()
        Next
        PTreeNode.Expand()

    End Sub

    Private Sub GetBarcodeRepairLog(barcode As String, ByRef _repairData As ProductRepairData)
        Dim df_table = UTS_Core.UTSModule.DbConnect.DbConnector.GetBarcodeRepairLog(barcode)
        If df_table.Rows.Count = 0 Then
            Exit Sub
        End If

        _repairData.ErrCode = ""

    End Sub


    ''' <summary>
    ''' One image slot. Image is the pasted picture and Control is the toolbar button that previews
    ''' it. ImageName and ImagePath are set only during a commit.
    ''' </summary>
    Class ProductRepairImage
        Property Image As Image
        Property ImageName As String
        Property ImagePath As String
        Property Control As ToolStripButton
    End Class

    ''' <summary>
    ''' Selected slot for copy, paste, delete and full view; it starts at 0, so the first slot is
    ''' used before any button is clicked.
    ''' </summary>
    Private _imgIndex As Integer
    Private ProductImgs As List(Of ProductRepairImage)
    ''' <summary>
    ''' The clicked button's Tag gives its slot index. Only that button is checked and the rest are
    ''' unchecked. Clicking the button already selected does nothing.
    ''' </summary>
    Private Sub TsBtnImg0_Click(sender As Object, e As EventArgs) Handles TsBtnImg0.Click, TsBtnImg1.Click, TsBtnImg2.Click, TsBtnImg3.Click
        Dim idx = CType(CType(sender, ToolStripButton).Tag, Integer)
        If _imgIndex = idx Then
            Exit Sub
        End If
        For c = 0 To ProductImgs.Count - 1
            If c = idx Then
                ProductImgs(c).Control.Checked = True
            Else
                ProductImgs(c).Control.Checked = False
            End If
        Next
        SyncLock _changeImgLock
            _imgIndex = idx
        End SyncLock
    End Sub
    Private _changeImgLock As New Object
    ''' <summary>
    ''' Values of one repair log row; ToDbFileds maps them to the repair log column names for the
    ''' insert.
    ''' </summary>
    Class ProductRepairData
        Property ProductID As Int32
        Property StationID As Int32
        Property OrderID As Int32
        Property TestLogID As Int32
        Property DUT_SN As String
        Property TestPlan As String
        Property FailSteps As String
        Property FailMsg As String
        Property ErrCode As String
        Property RepairDate As Date
        Property RepairType As Int32
        Property RepairReason As Int32
        Property RepairSource As String
        Property DocuNumber As String
        Property RepairComment As String
        Property RepairResult As Integer
        Property ProductImages As New List(Of String)

        ''' <summary>
        ''' Every value becomes text through interpolation, and DbInsert builds the insert from the
        ''' resulting column-to-text map.
        ''' </summary>
        Public Function ToDbFileds() As Dictionary(Of String, String)
            Dim dbFileds As New Dictionary(Of String, String)
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.ProductId}", $"{ProductID}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.ProjectStationIndex}", $"{StationID}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.OrderID}", $"{OrderID}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.TestLogID}", $"{TestLogID}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.SN}", $"{DUT_SN}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.TestPlan}", $"{TestPlan}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.FailSteps}", $"{FailSteps}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.FailMsg}", $"{FailMsg}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.ErrCode}", $"{ErrCode}")
            ' The date is written in the current culture's default date-time form.
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.RepairDate}", $"{RepairDate}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.RepairType}", $"{RepairType}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.RepairReason}", $"{RepairReason}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.RepairSource}", $"{RepairSource}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.DocuNumber}", $"{DocuNumber}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.RepairComment}", $"{RepairComment}")
            dbFileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.RepairResult}", $"{RepairResult}")

            ' Columns are numbered from 1. With images only in slots 0 and 2 the result is
            ' ProductImg1=name, ProductImg2="", ProductImg3=name and ProductImg4="".
            For Idx = 0 To ProductImages.Count - 1
                dbFileds.Add($"ProductImg{Idx + 1}", ProductImages(Idx))
            Next
            Return dbFileds
        End Function

    End Class
    ''' <summary>
    ''' Shared by the search code and the commit. A line commit builds on the values set by
    ''' SearchRepairRecord, while a market commit replaces the object.
    ''' </summary>
    Private _productRepairData As New ProductRepairData
    ''' <summary>
    ''' Checks the type, reason, result and scheme first, then collects data for the current tab. It
    ''' saves and uploads images, inserts the repair log and, on the market tab, closes the request.
    ''' Any failure shows FAIL and leaves the images in place.
    ''' </summary>
    Private Sub BtnCommit_Click(sender As Object, e As EventArgs) Handles BtnCommit.Click
        If CboRepairType.SelectedIndex = -1 Then
            MsgBox("请选择返修类型")
            Exit Sub
        End If
        If CboRepairReason.SelectedIndex = -1 Then
            MsgBox("请选择返修原因")
            Exit Sub
        End If
        If CboRepairResult.SelectedIndex = -1 Then
            MsgBox("请选择返修结果")
            Exit Sub
        End If
        If String.IsNullOrWhiteSpace(CboRepairScheme.Text) Then
            MsgBox("请选择或输入返修方案")
            Exit Sub
        End If
        Dim currSn As String
        ' Line repair needs a selected test run, because its fields fill most of the record.
        If TabRepairSource.SelectedIndex = 0 Then
            currSn = TxtDevSn.Text
            If String.IsNullOrWhiteSpace(currSn) Then
                MsgBox("请输入待维修产品条码")
                Exit Sub
            End If
            Dim nodeStation As TreeNode = TvwTestLog.SelectedNode
            If nodeStation Is Nothing Then
                MsgBox("请选择维修记录进行维修")
                Exit Sub
            End If
            ' Only level 2 nodes are test runs with a BarcodeTestLog Tag; product, station and
            ' field nodes are rejected.
            If nodeStation.Level <> 2 Then
                MsgBox("请选择有效的站位维修记录进行维修")
                Exit Sub
            End If
            UTS_Core.DebugLog.ApplicationLog.WriteInfoLog($"产线返修录入，条码：{currSn}")
            Dim testLog As BarcodeTestLog = nodeStation.Tag
            _productRepairData.ProductID = testLog.ParentStationLog.ParentProductLog.ProjectIndex
            _productRepairData.StationID = testLog.ParentStationLog.StationIndex
            ' OrderID and ID arrive as text and are converted here. Empty or non-numeric text
            ' makes CType throw.
            _productRepairData.OrderID = CType(testLog.Fileds.Item("OrderID"), Integer)
            _productRepairData.TestLogID = CType(testLog.Fileds.Item("ID"), Integer)
            _productRepairData.TestPlan = testLog.Fileds.Item("TestPlan")
            _productRepairData.FailSteps = testLog.Fileds.Item("FailSteps")
            ' FailMsg alone is guarded: a missing field is logged as a warning and stored as an
            ' empty string.
            Try
                _productRepairData.FailMsg = testLog.Fileds.Item("FailMsg")
            Catch ex As Exception
                UTS_Core.DebugLog.ApplicationLog.WriteWarningLog($"填充FailMsg字段失败！原因：{ex.Message}")
                _productRepairData.FailMsg = ""
            End Try
            _productRepairData.ErrCode = testLog.Fileds.Item("ErrCode")
            _productRepairData.DUT_SN = currSn
            _productRepairData.RepairSource = "产线返修"
            _productRepairData.DocuNumber = ""
        Else
            currSn = TxtMarketSn.Text
            If String.IsNullOrWhiteSpace(currSn) Then
                MsgBox("请输入待维修产品条码")
                Exit Sub
            End If
            UTS_Core.DebugLog.ApplicationLog.WriteInfoLog($"生产返修录入，条码：{currSn}")
            ' A market record has no test run, so nothing of an earlier line record is kept.
            _productRepairData = New ProductRepairData
            ' Product id and document number come from the last SearchRepairRequest, not from
            ' TxtMarketSn. A search that finds no request leaves them empty.
            _productRepairData.ProductID = _pid
            _productRepairData.DUT_SN = currSn
            _productRepairData.RepairSource = "市场返修"
            _productRepairData.DocuNumber = _num
        End If
        ' The repair date comes from this machine's clock.
        _productRepairData.RepairDate = Now
        ' The type and result are looked up by combo text. The reason is looked up only among the
        ' selected type's reasons, which CboRepairType_SelectedIndexChanged loaded into
        ' CboRepairReason.
        _productRepairData.RepairType = _RepairTypes.Item(CboRepairType.Text).ID

        _productRepairData.RepairReason = _RepairTypes.Item(CboRepairType.Text).RepairReason.Item(CboRepairReason.Text)
        _productRepairData.RepairComment = CboRepairScheme.Text
        _productRepairData.RepairResult = _RepairResult.Item(CboRepairResult.Text)
        ' Cleared so that each commit lists exactly one entry per slot.
        _productRepairData.ProductImages.Clear()

        ' A file name is the barcode, a yyyyMMdd_HHmmss timestamp and the slot index, so slot 2
        ' ends in "_2.jpg". Files are saved under RepairImage and uploaded to the vendor's
        ' MasterImg folder.
        For imgIdx = 0 To ProductImgs.Count - 1
            If ProductImgs(imgIdx).Image IsNot Nothing Then
                ProductImgs(imgIdx).ImageName = $"{_productRepairData.DUT_SN}_{Now:yyyyMMdd_HHmmss}_{imgIdx}.jpg"
                ProductImgs(imgIdx).ImagePath = $"{Application.StartupPath}\RepairImage\{ProductImgs(imgIdx).ImageName}"
                Try
                    ProductImgs(imgIdx).Image.Save(ProductImgs(imgIdx).ImagePath)
                    _ftp.FtpUpload($"/uts_Manager/AUTS/{Lic.VendorName}/Repair/MasterImg/{ProductImgs(imgIdx).ImageName}",
                                   ProductImgs(imgIdx).ImagePath)
                Catch ex As Exception
                    ' A failed save or upload stops the commit before any database write; images
                    ' uploaded from earlier slots stay on the server.
                    Me.lblPassFailDisplay.Text = "FAIL"
                    Me.lblPassFailDisplay.ForeColor = Color.Red
                    UTS_Core.DebugLog.ApplicationLog.WriteErrorLog($"保存产品图像错误，{ex.Message}")
                    MsgBox($"保存产品图像错误，{ex.Message}")
                    Exit Sub
                End Try
                _productRepairData.ProductImages.Add(ProductImgs(imgIdx).ImageName)
            Else
                ' An empty slot still adds "" so each position matches its ProductImg column
                ' number.
                _productRepairData.ProductImages.Add("")
            End If
        Next

        Try

            Using db As New UTS_Core.Database.DbExecutor(UTS_Core.UTSModule.UtsDb.RemoteDbType, UTS_Core.UTSModule.UtsDb.RemoteConnString)
                db.Open()

                Dim SqlCmd As String
                Dim proLogTable As String = UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.TableName
                Dim fileds As Dictionary(Of String, String) = _productRepairData.ToDbFileds
                SqlCmd = db.CmdHelper.DbInsert(UTS_Core.UTSModule.UtsDb.RemotePrivateDb, proLogTable, fileds)
                db.ExecuteNonQuery(SqlCmd)
                ' Market tab only. The newest repair log id for the barcode is the row just
                ' inserted, unless another insert for the same barcode came in between. It is
                ' written into the request as its RepairDoneLogId.
                If TabRepairSource.SelectedIndex = 1 Then
                    Dim wherestr = $"`{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.SN}` = '{SqlEscape(currSn)}' order by id desc limit 1"
                    Dim repairLogId = CType(db.ExecuteScalar(db.CmdHelper.DbSearch(UTS_Core.UTSModule.UtsDb.RemotePrivateDb, $"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.ID}",
                                                          proLogTable, wherestr)), Integer)

                    ' Only the newest request of the barcode, the one shown in the tree, is closed.
                    wherestr = $"`{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.Barcode}` = '{SqlEscape(currSn)}' Order by ID Desc Limit 1"
                    ' The insert is already done, so the dictionary is reused for the request
                    ' update columns.
                    fileds.Clear()
                    fileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.Progress}", "已维修")
                    fileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.RepairResult}", $"{_RepairResult.Item(CboRepairResult.Text)}")
                    fileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.RepairDoneLogId}", $"{repairLogId}")
                    fileds.Add($"{UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.ColNames.RepairUserId}", $"{UserInfo.UserId}")
                    SqlCmd = db.CmdHelper.DbUpdate(UTS_Core.UTSModule.UtsDb.RemotePrivateDb, UTS_Core.UTSModule.DbTableModel.Customer.RepairRequestTable.TableName, fileds, wherestr)
                    db.ExecuteNonQuery(SqlCmd)
                End If
                db.Close()

            End Using


            ' Slots and previews are cleared only on success; after a failure they stay so the
            ' commit can be retried.
            For Idx = 0 To ProductImgs.Count - 1
                ProductImgs(Idx).Image = Nothing
                ProductImgs(Idx).Control.Image = My.Resources.Resources.NoImg40_30
            Next
            lblPassFailDisplay.ForeColor = Color.Green
            lblPassFailDisplay.Text = "PASS"
            CboRepairScheme.AutoCompleteCustomSource.Add(CboRepairScheme.Text)

            ' Focus returns to the line barcode box whichever tab was used.
            TxtDevSn.SelectAll()
            TxtDevSn.Focus()
        Catch ex As Exception
            lblPassFailDisplay.ForeColor = Color.Red
            lblPassFailDisplay.Text = "FAIL"
            UTS_Core.DebugLog.ApplicationLog.WriteErrorLog($"保存维修记录至云端错误，{ex.Message}")
            MsgBox($"保存维修记录至云端错误，{ex.Message}")
        End Try

    End Sub

    ''' <summary>
    ''' Ctrl+C, Ctrl+D and Ctrl+V copy, delete and paste the selected image slot, the same as the
    ''' context menu items.
    ''' </summary>
    Private Sub FrmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.C
                    CopyImage()
                Case Keys.D
                    DeleteImage()
                Case Keys.V
                    PasteImage()
            End Select
        End If
    End Sub

    Private Sub TsmiCopy_Click(sender As Object, e As EventArgs) Handles TsmiCopy.Click
        CopyImage()
    End Sub

    Private Sub TsmiPaste_Click(sender As Object, e As EventArgs) Handles TsmiPaste.Click
        PasteImage()
    End Sub

    Private Sub TsmiDelete_Click(sender As Object, e As EventArgs) Handles TsmiDelete.Click
        DeleteImage()
    End Sub
    ''' <summary>
    ''' Does nothing for an empty slot. Otherwise it puts the slot image on the clipboard, where the
    ''' data does not persist after the application exits.
    ''' </summary>
    Public Sub CopyImage()
        Console.WriteLine("Copy Data!")
        If ProductImgs(_imgIndex).Image Is Nothing Then
            Exit Sub
        End If
        Clipboard.SetDataObject(ProductImgs(_imgIndex).Image)
    End Sub
    ''' <summary>
    ''' Works only when the clipboard holds an image. The button preview and the slot share the same
    ''' Image object, and a commit saves it.
    ''' </summary>
    Public Sub PasteImage()
        If Clipboard.ContainsImage Then
            Try
                ToolStrip2.Focus()
                ProductImgs(_imgIndex).Control.Image = Clipboard.GetImage()
                ProductImgs(_imgIndex).Image = ProductImgs(_imgIndex).Control.Image
            Catch ex As Exception
                UTS_Core.DebugLog.ApplicationLog.WriteErrorLog($"更新预览图失败！原因：{ex.Message}")
                MsgBox($"更新预览图失败！原因：{ex.Message}")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Empties the selected slot and puts the placeholder back on its button.
    ''' </summary>
    Public Sub DeleteImage()
        ProductImgs(_imgIndex).Image = Nothing
        ProductImgs(_imgIndex).Control.Image = My.Resources.Resources.NoImg40_30
    End Sub

    ''' <summary>
    ''' Starts the file at filePath as a new process. A start failure is logged and written to the
    ''' console, then swallowed, so callers see no exception from Start.
    ''' </summary>
    Public Sub ExecuteCmd(filePath As String)
        Dim myprocess As Process
        myprocess = New Process()
        myprocess.StartInfo.FileName = filePath

        Try

            myprocess.Start()
        Catch ex As Exception
            UTS_Core.DebugLog.ApplicationLog.WriteErrorLog($"启动程序[{filePath}]失败，原因：{ex.Message}")
            Console.WriteLine($"ExecuteCmd Error:{ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the reason list whenever the type changes; Items.Clear also drops any earlier reason
    ''' selection.
    ''' </summary>
    Private Sub CboRepairType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboRepairType.SelectedIndexChanged
        If CboRepairType.SelectedIndex = -1 Then
            Exit Sub
        End If
        If _RepairTypes.ContainsKey(CboRepairType.Text) Then
            CboRepairReason.Items.Clear()
            CboRepairReason.Items.AddRange(_RepairTypes.Item(CboRepairType.Text).RepairReason.Keys.ToArray)
        End If
    End Sub
    ''' <summary>
    ''' The test-run node highlighted last, in either tree; its color is restored before the next
    ''' node is highlighted.
    ''' </summary>
    Private _lastNode As TreeNode

    ''' <summary>
    ''' Handles clicks in both trees but only on level 2 test-run nodes. It fills three grids with
    ''' repair logs that share the run's error code, plan with fail steps, or barcode. It fills four
    ''' grids with the station's test logs: all runs, passed, failed, and this barcode's runs.
    ''' </summary>
    Private Sub TvwTestLog_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TvwTestLog.NodeMouseClick, TvwTestLog_Request.NodeMouseClick
        Console.WriteLine($"Level:{e.Node.Level},Index :{e.Node.Index}")
        If e.Node.Level <> 2 Then Exit Sub
        Dim _log As BarcodeTestLog = e.Node.Tag
        Dim ProjectId As Integer = _log.ParentStationLog.ParentProductLog.ProjectIndex
        Dim StationId As Integer = _log.ParentStationLog.StationIndex
        Dim errCode As String = _log.ErrorCode
        ' These Item calls throw when the test-log table has no FailSteps, TestPlan or DUT_SN
        ' column.
        Dim failSteps As String = _log.Fileds.Item("FailSteps")
        Dim testPlan As String = _log.Fileds.Item("TestPlan")
        Dim dut_sn As String = _log.Fileds.Item("DUT_SN")

        If _lastNode IsNot Nothing Then
            _lastNode.BackColor = TvwTestLog.BackColor
        End If
        e.Node.BackColor = Color.SkyBlue
        _lastNode = e.Node

        Dim df_table As DataTable
        Dim cmd_str As String
        Using db As New UTS_Core.Database.DbExecutor(UTS_Core.UTSModule.UtsDb.RemoteDbType, UTS_Core.UTSModule.UtsDb.RemoteConnString)
            db.Open()
            ' Up to 100 newest repair logs with the same error code.
            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                               UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.TableName,
                                               $"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.ErrCode} = '{SqlEscape(errCode)}' order by id desc limit 100")
            df_table = db.ExecuteDataTable(cmd_str, True)
            GrdErrCode.DataSource = df_table
            GrdErrCode.DisplayRowNumber = True
            GrdErrCode.ExtendLastCol = True

            ' Rebuilt on every click from GrdErrCode's header row, starting at column 1, with each
            ' column marked "1" (visible). BtnCheckRepair_Click maps entry position i back to
            ' column i+1 of the three repair grids.
            repairCheckRows.Clear()
            For idx = 1 To GrdErrCode.Cols - 1
                repairCheckRows.Add(GrdErrCode.Cell(0, idx).Text, "1")
            Next


            ' Repair logs sharing both the test plan and the failing steps.
            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                               UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.TableName,
                                               $"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.TestPlan} = '{SqlEscape(testPlan)}' and {UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.FailSteps} = '{SqlEscape(failSteps)}' order by id desc limit 100")
            df_table = db.ExecuteDataTable(cmd_str, True)
            GrdTestPlan.DataSource = df_table
            GrdTestPlan.ExtendLastCol = True
            GrdTestPlan.DisplayRowNumber = True

            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                               UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.TableName,
                                               $"{UTS_Core.UTSModule.DbTableModel.Customer.RepairLogTable.ColNames.SN} = '{SqlEscape(dut_sn)}' order by id desc limit 100")
            df_table = db.ExecuteDataTable(cmd_str, True)
            GrdSnRepair.DataSource = df_table
            GrdSnRepair.ExtendLastCol = True
            GrdSnRepair.DisplayRowNumber = True

            Dim testLogTbl As String
            ' The test-log table name depends on both the product id and the station id.
            testLogTbl = UTS_Core.UTSModule.DbTableModel.Customer.TestLogTable.TableName(ProjectId, StationId)
            ' "id > 0" acts only as a condition so the order and limit can be appended.
            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                               testLogTbl, "id > 0 order by id desc limit 100")
            df_table = db.ExecuteDataTable(cmd_str, False)
            GrdAllRecord.DataSource = df_table
            GrdAllRecord.ExtendLastCol = True
            GrdAllRecord.DisplayRowNumber = True

            ' FinalResult 1 selects passed runs here and 0 selects failed runs in the next query.
            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                               testLogTbl,
                                               $"{UTS_Core.UTSModule.DbTableModel.Customer.TestLogTable.ColNames.FinalResult} = 1 order by id desc limit 100")
            df_table = db.ExecuteDataTable(cmd_str, False)
            GrdPassRecord.DataSource = df_table
            GrdPassRecord.ExtendLastCol = True
            GrdPassRecord.DisplayRowNumber = True

            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                               testLogTbl,
                                               $"{UTS_Core.UTSModule.DbTableModel.Customer.TestLogTable.ColNames.FinalResult} = 0 order by id desc limit 100")
            df_table = db.ExecuteDataTable(cmd_str, False)
            GrdFailRecord.DataSource = df_table
            GrdFailRecord.ExtendLastCol = True
            GrdFailRecord.DisplayRowNumber = True

            cmd_str = db.CmdHelper.DbSearchAll(UTS_Core.UTSModule.UtsDb.RemotePrivateDb,
                                  testLogTbl,
                                  $"{UTS_Core.UTSModule.DbTableModel.Customer.TestLogTable.ColNames.DUT_SN} = '{SqlEscape(dut_sn)}' order by id desc limit 100")
            df_table = db.ExecuteDataTable(cmd_str, False)
            GrdSnRecord.DataSource = df_table
            GrdSnRecord.ExtendLastCol = True
            GrdSnRecord.DisplayRowNumber = True

            ' Built from GrdSnRecord's header, starting at column 1. BtnCheckTest_Click applies
            ' the same positions to all four test-log grids, which all read the same table.
            testCheckRows.Clear()
            For idx = 1 To GrdSnRecord.Cols - 1
                testCheckRows.Add(GrdSnRecord.Cell(0, idx).Text, "1")
            Next

            db.Close()
        End Using

    End Sub

    ''' <summary>
    ''' 显示图片全图
    ''' </summary>
    ''' <param name="index">图片索引</param>
    Private Sub ShowImage(index As Integer)
        ' Does nothing for an empty slot. It reuses a visible viewer and only swaps its picture.
        ' Otherwise it opens a new topmost viewer centered on the main form.
        If ProductImgs(index).Image Is Nothing Then
            Exit Sub
        End If
        If frm Is Nothing OrElse frm.Visible = False Then
            frm = New FrmImage
            ' For example, with the main form at X=100 and width 800 and a viewer width of 400, X
            ' = 100 + (800-400)\2 = 300.
            frm.Location = New Point(Me.Location.X + (Me.Width - frm.Width) \ 2, Me.Location.Y + (Me.Height - frm.Height) \ 2)
            frm.StartPosition = FormStartPosition.Manual
            frm.TopMost = True
            frm.PictureBox1.Image = ProductImgs(index).Image
            frm.Show()
        Else
            frm.PictureBox1.Image = ProductImgs(index).Image
        End If
    End Sub

    Private frm As FrmImage
    ''' <summary>
    ''' Shows the slot selected by _imgIndex.
    ''' </summary>
    Private Sub 完整图像ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 完整图像ToolStripMenuItem.Click
        ShowImage(_imgIndex)
    End Sub

    Private watch As New Stopwatch
    ''' <summary>
    ''' Column header text mapped to "1" for visible; any other value hides the column. Filled by
    ''' the node click handler from GrdErrCode.
    ''' </summary>
    Private repairCheckRows As New Dictionary(Of String, String)
    ''' <summary>
    ''' Same scheme for the test-log grids, filled from GrdSnRecord.
    ''' </summary>
    Private testCheckRows As New Dictionary(Of String, String)
    ''' <summary>
    ''' Shows the column chooser for the test-log grids. On OK, entry i sets the visibility of
    ''' column i+1 in all four grids.
    ''' </summary>
    Private Sub BtnCheckTest_Click(sender As Object, e As EventArgs) Handles BtnCheckTest.Click
        Dim FrmTestCheck As New FrmCheckLog
        FrmTestCheck.CheckRows = testCheckRows

        If FrmTestCheck.ShowDialog = DialogResult.OK Then
            ' Values(indx) takes the entry at position indx, which follows the order the headers
            ' were added.
            For indx = 0 To FrmTestCheck.CheckRows.Count - 1
                If FrmTestCheck.CheckRows.Values(indx) = "1" Then
                    GrdAllRecord.Column(indx + 1).Visible = True
                    GrdPassRecord.Column(indx + 1).Visible = True
                    GrdFailRecord.Column(indx + 1).Visible = True
                    GrdSnRecord.Column(indx + 1).Visible = True
                Else
                    GrdAllRecord.Column(indx + 1).Visible = False
                    GrdPassRecord.Column(indx + 1).Visible = False
                    GrdFailRecord.Column(indx + 1).Visible = False
                    GrdSnRecord.Column(indx + 1).Visible = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same as BtnCheckTest_Click, but applies the choices to the three repair-log grids.
    ''' </summary>
    Private Sub BtnCheckRepair_Click(sender As Object, e As EventArgs) Handles BtnCheckRepair.Click
        Dim FrmRepairCheck As New FrmCheckLog
        FrmRepairCheck.CheckRows = repairCheckRows
        If FrmRepairCheck.ShowDialog = DialogResult.OK Then
            For indx = 0 To FrmRepairCheck.CheckRows.Count - 1
                If FrmRepairCheck.CheckRows.Values(indx) = "1" Then
                    GrdTestPlan.Column(indx + 1).Visible = True
                    GrdErrCode.Column(indx + 1).Visible = True
                    GrdSnRepair.Column(indx + 1).Visible = True
                Else
                    GrdTestPlan.Column(indx + 1).Visible = False
                    GrdErrCode.Column(indx + 1).Visible = False
                    GrdSnRepair.Column(indx + 1).Visible = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only logs the shutdown; there is nothing else to release here.
    ''' </summary>
    Private Sub FrmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        UTS_Core.DebugLog.ApplicationLog.WriteInfoLog($"{Application.ProductName} {Application.ProductVersion} 运行程序关闭中。")
        UTS_Core.DebugLog.ApplicationLog.WriteInfoLog($"运行程序已关闭。")
    End Sub
End Class
