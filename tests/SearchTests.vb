''' <summary>
''' A barcode's history on both tabs, and the grids of a test run.
''' </summary>
Public Class SearchTests
    <Fact>
    Public Sub LineSearchBuildsTheTestHistoryTree()
        Dim p = NewProduct()
        Using form = OpenMain()
            ' The N-format Guid gives a barcode that no product row carries, so the search finds
            ' nothing whatever earlier tests left in the shared database.
            Dim unknown = $"NOSUCH{Guid.NewGuid:N}"
            Assert.Equal({$"未查询到条码[{unknown}]相关的信息"}, MessagesOf(Sub() Search(form, unknown)))
            Assert.Empty(form.TvwTestLog.Nodes)

            Search(form, p.Barcode)
            Dim product = Assert.Single(form.TvwTestLog.Nodes.Cast(Of TreeNode))
            Assert.Equal($"{p.Name}:{p.Barcode}", product.Text)
            ' NewProduct writes Result1 = 0 and Result2 = 1 into SnList and nothing for a third
            ' station, and the tree shows these as Fail, Pass and NoData.
            Assert.Equal({"站1:Fail", "站2:Pass", "站3:NoData"}, TreeTexts(product.Nodes))
            ' A run without a final result shows its time alone.
            Assert.Equal({$"{p.FailTime}  Fail", $"{p.OpenTime}"}, TreeTexts(product.Nodes(0).Nodes))
            ' Node 0 of 站1 is the failed run, whose children are "name : value" lines, so Contains
            ' checks a few of them without fixing their order or count.
            Dim fields = TreeTexts(product.Nodes(0).Nodes(0).Nodes)
            Assert.Contains($"ID : {p.FailRunId}", fields)
            Assert.Contains($"ErrCode : {p.ErrCode}", fields)
            Assert.Contains($"TestPlan : {p.TestPlan}", fields)
            ' FailMsg is the literal that AddRun writes for every run.
            Assert.Contains("FailMsg : 电压超限", fields)
            Assert.Equal("Testing", form.lblPassFailDisplay.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MarketSearchShowsTheNewestRequestAndTheHistory()
        Dim p = NewProduct()
        ' RR-OLD sets no FaultSource, ErrName or ErrDesc, so any of its fields in the tree would
        ' differ from the RR-NEW lines expected below.
        Sql("INSERT INTO RepairRequest (ProductID, Barcode, DocuNumber, CreateDate, Progress) VALUES (@p0, @p1, 'RR-OLD', NOW(), '已维修')", p.Id, p.Barcode)
        Sql("INSERT INTO RepairRequest (ProductID, Barcode, DocuNumber, FaultSource, ErrName, ErrDesc, CreateDate, Progress) " &
            "VALUES (@p0, @p1, 'RR-NEW', '客户退回', '不开机', '上电无反应', '2026-12-02 08:30:00', '待维修')", p.Id, p.Barcode)
        Dim noRequest = NewProduct()
        Dim c = NewChoices()
        Using form = OpenMain()
            ' Index 1 of TabRepairSource is the tab whose search box is TxtMarketSn, and the Enter
            ' key raised below goes to that box.
            form.TabRepairSource.SelectedIndex = 1
            form.TxtMarketSn.Text = p.Barcode
            PressEnter(form.TxtMarketSn)
            Dim request = Assert.Single(form.TvwRepairRequest.Nodes.Cast(Of TreeNode))
            Assert.Equal($"{p.Name}:{p.Barcode}", request.Text)
            ' 维修结果 has nothing after its colon because neither insert sets a result.
            Assert.Equal({$"产品类型：{p.Name}", $"产品条码：{p.Barcode}", "报修单号：RR-NEW", "不良品来源：客户退回", "不良代码：不开机",
                          "不良说明：上电无反应", $"创建时间：{New Date(2026, 12, 2, 8, 30, 0)}", "维修进度：待维修", "维修结果："}, TreeTexts(request.Nodes))
            ' This search fills TvwTestLog_Request with the product node and leaves the test-line
            ' tree TvwTestLog empty.
            Assert.Equal({$"{p.Name}:{p.Barcode}"}, TreeTexts(form.TvwTestLog_Request.Nodes))
            Assert.Empty(form.TvwTestLog.Nodes)

            form.TxtMarketSn.Text = noRequest.Barcode
            Assert.Equal({"未查询到报修记录！"}, MessagesOf(Sub() PressEnter(form.TxtMarketSn)))
            Assert.Equal({$"{noRequest.Name}:{noRequest.Barcode}"}, TreeTexts(form.TvwTestLog_Request.Nodes))
            ' A commit now takes no request of the earlier barcode.
            Choose(form, c, "更换主板")
            form.BtnCommit.PerformClick()
        End Using
        ' The commit wrote a RepairLog row for noRequest's barcode with ProductId 0 and an empty
        ' DocuNumber, so RR-NEW's product and document number did not carry over from the earlier
        ' search.
        Dim record = Query("SELECT * FROM RepairLog WHERE SN = @p0", noRequest.Barcode).Rows.Cast(Of DataRow).Single()
        Assert.Equal({0, ""}, {record("ProductId"), record("DocuNumber")})
    End Sub

    <Fact>
    Public Sub ClickedTestRunFillsTheSevenGrids()
        Dim p = NewProduct()
        ' byCode matches the product only by error code. byPlan matches by both test plan and
        ' failed steps. The row below shares the plan but not the steps and appears in no grid, so
        ' the plan grid needs both to match.
        Dim byCode = AddRepairLog("SN-OTHER", p.ErrCode, "PlanX", "StepX")
        Dim byPlan = AddRepairLog("SN-OTHER", "EX", p.TestPlan, p.FailSteps)
        AddRepairLog("SN-OTHER", "EX", p.TestPlan, "StepX")
        Dim bySn = AddRepairLog(p.Barcode, "EX", "PlanX", "StepX")
        ' A passing run of another barcode in 站1's table, at the same time as the open run.
        Dim otherPass = AddRun(p, "SN-OTHER", p.OpenTime, True)
        Using form = OpenMain()
            ClickFailedRun(form, p)
            Assert.Equal({byCode}, GridIds(form.GrdErrCode))
            Assert.Equal({byPlan}, GridIds(form.GrdTestPlan))
            Assert.Equal({bySn}, GridIds(form.GrdSnRepair))
            ' The three runs of 站1's table are listed in the reverse of their insertion order.
            Assert.Equal({otherPass, p.OpenRunId, p.FailRunId}, GridIds(form.GrdAllRecord))
            ' Only otherPass has FinalResult true. The open run's null result puts it in neither
            ' the pass grid nor the fail grid.
            Assert.Equal({otherPass}, GridIds(form.GrdPassRecord))
            Assert.Equal({p.FailRunId}, GridIds(form.GrdFailRecord))
            Assert.Equal({p.OpenRunId, p.FailRunId}, GridIds(form.GrdSnRecord))
            ' Row 2 reads "2" in the fixed column 0, so rows are numbered from 1 there.
            Assert.Equal("2", form.GrdSnRecord.Cell(2, 0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ColumnChoiceHidesTheUntickedColumnInItsGrids()
        Dim p = NewProduct()
        AddRepairLog(p.Barcode, "EX", "PlanX", "StepX")
        Using form = OpenMain()
            ClickFailedRun(form, p)
            Dim testGrids = {form.GrdAllRecord, form.GrdPassRecord, form.GrdFailRecord, form.GrdSnRecord}
            Dim repairGrids = {form.GrdErrCode, form.GrdTestPlan, form.GrdSnRepair}

            ' ChooseColumns returns the ticks as the dialog opened, so every column reads "1"
            ' before ErrCode is unticked.
            Dim listed = ChooseColumns(AddressOf form.BtnCheckTest.PerformClick, "ErrCode", True)
            Assert.Equal({"ID", "OrderID", "DUT_SN", "TestPlan", "TestTime", "FinalResult", "ErrCode", "FailSteps", "FailMsg"}, listed.Keys)
            Assert.All(listed.Values, Sub(tick) Assert.Equal("1", tick))
            ' Visibility skips column 0, so ErrCode, seventh in the list, is the seventh flag.
            Assert.All(testGrids, Sub(grid) Assert.Equal({True, True, True, True, True, True, False, True, True}, Visibility(grid)))

            ChooseColumns(AddressOf form.BtnCheckRepair.PerformClick, "RepairComment", True)
            ' RepairComment's column is found by its header text, and flag i of Visibility is
            ' column i + 1, so only that column should be hidden.
            Dim comment = Enumerable.Range(1, form.GrdErrCode.Cols - 1).First(Function(c) form.GrdErrCode.Cell(0, c).Text = "RepairComment")
            Assert.All(repairGrids, Sub(grid) Assert.Equal(Visibility(grid).Select(Function(v, i) i + 1 <> comment), Visibility(grid)))

            ' Cancel changes nothing, and the dialog lists the choice made before.
            listed = ChooseColumns(AddressOf form.BtnCheckTest.PerformClick, "TestPlan", False)
            ' The reopened dialog shows ErrCode as "0", kept from the OK above. Cancelling after
            ' unticking TestPlan leaves TestPlan shown.
            Assert.Equal("0", listed("ErrCode"))
            Assert.All(testGrids, Sub(grid) Assert.Equal({True, True, True, True, True, True, False, True, True}, Visibility(grid)))
        End Using
    End Sub

    Private Shared Sub ClickFailedRun(form As FrmMain, p As Product)
        Search(form, p.Barcode)
        ' Product, then 站1, then its first run: the failed run whose fields the first test reads.
        Dim run = form.TvwTestLog.Nodes(0).Nodes(0).Nodes(0)
        Raise(form.TvwTestLog, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(run, MouseButtons.Left, 1, 0, 0))
    End Sub

    Private Shared Function Visibility(grid As FlexCell.Grid) As Boolean()
        ' Column 0 is left out, so element i is column i + 1.
        Return Enumerable.Range(1, grid.Cols - 1).Select(Function(c) grid.Column(c).Visible).ToArray()
    End Function

    ''' <summary>
    ''' Opens the column choice with the button, unticks one column with the mouse and closes it
    ''' with OK or Cancel. Returns each column listed with its tick as the dialog opened.
    ''' </summary>
    Private Shared Function ChooseColumns(openDialog As Action, untick As String, ok As Boolean) As Dictionary(Of String, String)
        Dim listed As New Dictionary(Of String, String)
        Answer(Of FrmCheckLog)(
            Sub(dialog)
                ' Row 0 is the header. Column 2 of each row holds the column name and column 1 its
                ' tick, both read before any click. Add throws if a name is listed twice.
                For row = 1 To dialog.Grid1.Rows - 1
                    listed.Add(dialog.Grid1.Cell(row, 2).Text, dialog.Grid1.Cell(row, 1).Text)
                Next
                Dim view = CType(dialog.Grid1.Controls(0), DataGridView)
                ' The target is column 0 of the view's row at the untick name's position among the
                ' rows read above.
                Dim box = view.GetCellDisplayRectangle(0, listed.Keys.ToList().IndexOf(untick), False)
                ' Integer division puts the click at the cell's middle: a box at X 10 with width
                ' 25 gives X 22.
                Dim click As New MouseEventArgs(MouseButtons.Left, 1, box.X + box.Width \ 2, box.Y + box.Height \ 2, 0)
                ' The three events are raised in the order a real click delivers them.
                Raise(view, "OnMouseDown", click)
                Raise(view, "OnMouseUp", click)
                Raise(view, "OnMouseClick", click)
                If ok Then dialog.BtnOk.PerformClick() Else dialog.BtnCencel.PerformClick()
            End Sub, openDialog)
        Return listed
    End Function
End Class
