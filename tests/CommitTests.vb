''' <summary>
''' Committing a repair record, with its photos, on either tab.
''' </summary>
Public Class CommitTests
    <Fact>
    Public Sub LineRepairCommitWritesTheRecordAndUploadsThePhotos()
        Dim p = NewProduct()
        Dim c = NewChoices()
        ' The technician's text keeps its quote and backslash.
        Dim scheme = $"更换 U3 'B\1' {Guid.NewGuid:N}"
        Using form = OpenMain()
            PrepareLineRepair(form, p, c, scheme)
            ' Photos go into slots 0 and 2 only, so the record should name ProductImg1 and
            ' ProductImg3 and leave ProductImg2 and ProductImg4 empty.
            Dim first = PutPhoto(form, 0, 64)
            Dim third = PutPhoto(form, 2, 80)
            form.BtnCommit.PerformClick()
            ' Removing the saved photos before the asserts means a failing assert still leaves no
            ' files behind.
            DeleteSavedPhotos(form)

            ' Single() throws on zero or on several rows, so the commit must have written exactly
            ' one record for the barcode.
            Dim row = Query("SELECT * FROM RepairLog WHERE SN = @p0", p.Barcode).Rows.Cast(Of DataRow).Single()
            Assert.Equal({p.Id, 1, p.Id + 5000, p.FailRunId, c.TypeId, c.ReasonId, c.ResultId},
                         {row("ProductId"), row("ProjectStationIndex"), row("OrderID"), row("TestLogID"), row("RepairType"), row("RepairReason"), row("RepairResult")})
            ' The scheme comes back unchanged, quote and backslash included, and a line repair
            ' carries an empty document number.
            Assert.Equal({p.TestPlan, p.FailSteps, "电压超限", p.ErrCode, "产线返修", "", scheme, ""},
                         {row("TestPlan"), row("FailSteps"), row("FailMsg"), row("ErrCode"), row("RepairSource"), row("DocuNumber"), row("RepairComment"), row("ProductImg2")})
            ' The doubled braces in the interpolated string yield the regex quantifier {8}, so a
            ' name is barcode, eight digits, six digits and the slot index.
            Assert.Matches($"^{p.Barcode}_\d{{8}}_\d{{6}}_0\.jpg$", row("ProductImg1"))
            Assert.Matches($"^{p.Barcode}_\d{{8}}_\d{{6}}_2\.jpg$", row("ProductImg3"))
            Assert.Equal("", row("ProductImg4"))
            ' Comparing the downloaded image's size with the placed photo's shows the FTP upload
            ' really stored it under the recorded name.
            Assert.Equal(first.Size, FtpDownload(row("ProductImg1")).Size)
            Assert.Equal(third.Size, FtpDownload(row("ProductImg3")).Size)

            ' A successful commit shows PASS, clears every photo slot and puts a 40 by 30 image on
            ' the first slot button.
            Assert.Equal("PASS", form.lblPassFailDisplay.Text)
            Assert.All(Slots(form), Sub(s) Assert.Null(s.Image))
            Assert.Equal(New Size(40, 30), form.TsBtnImg0.Image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub CommitAsksForEachMissingChoiceAndWritesNothing()
        Dim p = NewProduct()
        Dim c = NewChoices()
        Using form = OpenMain()
            ' Each step supplies only the choice the last message asked for, so the messages fix
            ' the order of checks: type, reason, result, scheme, barcode, selected record, station
            ' record.
            Assert.Equal({"请选择返修类型"}, MessagesOf(AddressOf form.BtnCommit.PerformClick))
            form.CboRepairType.SelectedIndex = form.CboRepairType.Items.IndexOf(c.TypeName)
            Assert.Equal({"请选择返修原因"}, MessagesOf(AddressOf form.BtnCommit.PerformClick))
            form.CboRepairReason.SelectedIndex = 0
            Assert.Equal({"请选择返修结果"}, MessagesOf(AddressOf form.BtnCommit.PerformClick))
            form.CboRepairResult.SelectedIndex = 0
            Assert.Equal({"请选择或输入返修方案"}, MessagesOf(AddressOf form.BtnCommit.PerformClick))
            form.CboRepairScheme.Text = "补焊"
            Assert.Equal({"请输入待维修产品条码"}, MessagesOf(AddressOf form.BtnCommit.PerformClick))
            Search(form, p.Barcode)
            Assert.Equal({"请选择维修记录进行维修"}, MessagesOf(AddressOf form.BtnCommit.PerformClick))
            ' This node sits one level above the run node chosen in PrepareLineRepair, so it is
            ' refused as no station record.
            form.TvwTestLog.SelectedNode = form.TvwTestLog.Nodes(0).Nodes(0)
            Assert.Equal({"请选择有效的站位维修记录进行维修"}, MessagesOf(AddressOf form.BtnCommit.PerformClick))
        End Using
        ' None of the refused commits may leave a record.
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM RepairLog WHERE SN = @p0", p.Barcode))
    End Sub

    <Fact>
    Public Sub FailedPhotoUploadWritesNothingAndKeepsThePhotos()
        Dim p = NewProduct()
        Dim c = NewChoices()
        ' Nothing listens on port 1 of this machine.
        Using form = OpenMain(ftpPort:=1)
            PrepareLineRepair(form, p, c, "补焊")
            Dim photo = PutPhoto(form, 0)
            Dim messages = MessagesOf(AddressOf form.BtnCommit.PerformClick)
            DeleteSavedPhotos(form)
            ' The upload failure yields exactly one message, keeps FAIL on the display and leaves
            ' the same photo instance in slot 0.
            Assert.StartsWith("保存产品图像错误", Assert.Single(messages))
            Assert.Equal("FAIL", form.lblPassFailDisplay.Text)
            Assert.Same(photo, Slots(form)(0).Image)
        End Using
        ' A failed photo upload stops the commit before any record is written.
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM RepairLog WHERE SN = @p0", p.Barcode))
    End Sub

    <Fact>
    Public Sub MarketRepairCommitClosesTheNewestRequestWithTheNewRecord()
        Dim p = NewProduct()
        Dim c = NewChoices()
        ' Both requests are open; the second gets the higher ID, which the checks below treat as
        ' the newest.
        Sql("INSERT INTO RepairRequest (ProductID, Barcode, DocuNumber, CreateDate, Progress) VALUES (@p0, @p1, 'RR-OLD', NOW(), '待维修')", p.Id, p.Barcode)
        Sql("INSERT INTO RepairRequest (ProductID, Barcode, DocuNumber, CreateDate, Progress) VALUES (@p0, @p1, 'RR-NEW', NOW(), '待维修')", p.Id, p.Barcode)
        Using form = OpenMain()
            ' An earlier line repair of the barcode: its test run must not pass on to the market
            ' record.
            PrepareLineRepair(form, p, c, "补焊")
            form.BtnCommit.PerformClick()
            ' Index 1 is the market repair tab.
            form.TabRepairSource.SelectedIndex = 1
            form.TxtMarketSn.Text = p.Barcode
            PressEnter(form.TxtMarketSn)
            Choose(form, c, "更换主板")
            form.BtnCommit.PerformClick()
            Assert.Equal("PASS", form.lblPassFailDisplay.Text)
        End Using

        Dim record = Query("SELECT * FROM RepairLog WHERE SN = @p0 AND RepairSource = '市场返修'", p.Barcode).Rows.Cast(Of DataRow).Single()
        ' The market record takes the newest request's document number and none of the earlier
        ' line repair's plan, steps or message.
        Assert.Equal({"RR-NEW", "更换主板", "", "", ""}, {record("DocuNumber"), record("RepairComment"), record("TestPlan"), record("FailSteps"), record("FailMsg")})
        Assert.Equal({p.Id, 0, 0, 0}, {record("ProductId"), record("ProjectStationIndex"), record("OrderID"), record("TestLogID")})
        Dim requests = Query("SELECT * FROM RepairRequest WHERE Barcode = @p0 ORDER BY ID", p.Barcode).Rows
        ' The older request stays open and unlinked.
        Assert.Equal({"待维修", DBNull.Value}, {requests(0)("Progress"), requests(0)("RepairDoneLogId")})
        ' The newest request is closed with the chosen result, the new record's ID and the
        ' signed-in user.
        Assert.Equal({"已维修", c.ResultId, record("ID"), UserId}, {requests(1)("Progress"), requests(1)("RepairResult"), requests(1)("RepairDoneLogId"), requests(1)("RepairUserId")})
    End Sub

    ''' <summary>
    ''' Searches the barcode, selects its failed run and picks the choices and scheme.
    ''' </summary>
    Private Shared Sub PrepareLineRepair(form As FrmMain, p As Product, c As Choices, scheme As String)
        Search(form, p.Barcode)
        ' Three levels down is the failed test run; one level up is refused at commit.
        form.TvwTestLog.SelectedNode = form.TvwTestLog.Nodes(0).Nodes(0).Nodes(0)
        Choose(form, c, scheme)
    End Sub
End Class
