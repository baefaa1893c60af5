' Drives the finance reports, fee-sheet approval, online-order, bank master and statement, deposit
' slip, bank reconciliation, bank verification and replacement screens through their menu items.
' Each test seeds the rows it needs with Exec, then reads back what the screen produced: PDF text,
' message boxes, grid cells, exported files or table rows. Keys are built from the clock or
' Unique, so rows left by earlier runs don't match. Prompts and file dialogs are answered by an
' answerer started before the click that raises them and stopped after it.
Imports System.IO

''' <summary>
''' Jobs that had no test (finance reports, approval, Paytm, bank
''' master and statements, deposit slips, bank reconciliation), each opened as the program opens it, on rows the
''' test makes. Its other helpers are ExportsAndMastersTests'.
''' </summary>
Public Class BankAndFinanceReportTests

    Public Sub New()
        ' xUnit makes a new instance for every test, so the connections are set before each test
        ' body; some tests call SetConnections again after building their keys.
        MiveZa.global1.SetConnections()
    End Sub

    ''' <summary>The menu item's screen prints the batch chosen in it (Button3): the text of the PDF it writes (the batch
    ''' and the name's end).</summary>
    Private Shared Function PrintBatch(item As String, batch As String, name As String) As String
        ' The expected file is the temp folder, then the batch, then the suffix: batch B7 with
        ' "_DemandNote.pdf" gives <temp>B7_DemandNote.pdf. Any old copy is deleted first, so the
        ' File.Exists assertion proves this click wrote it. On failure, the collected messages are
        ' joined into the assertion text.
        Dim f = OpenItem(item)
        Dim pdf = Path.GetTempPath() & batch & name
        If File.Exists(pdf) Then File.Delete(pdf)
        ExportsAndMastersTests.ChooseBatch(f, batch)
        Find(Of Button)(f, "Button3").PerformClick()
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        Return PdfText(pdf)
    End Function

    <Fact>
    Public Sub DemandNoteMegacosmPrintsWhatTheBatchStillOwes()
        Dim eno As String = Nothing
        ' eno goes in as Nothing and is used afterwards as the enrolment placed in the new HY-D
        ' batch.
        Dim batch = ExportsAndMastersTests.BatchOf("HY-D", eno)
        ' A 50000 tuition due falls ten days ahead. With the 20000 DD below, 30000 is left, and
        ' the regex needs the enrolment, name, 50000, 20000 and 30000 in that order in the PDF
        ' text.
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate) VALUES (@p0, 'TF', 50000, 0, @p1)", eno, Today.AddDays(10))
        ExportsAndMastersTests.Payment(eno, eno & "D1", "DD", 20000)
        Assert.Matches(eno & ".*Asha Nair.*50000.*20000.*30000", PrintBatch("DemandNoteMegacosmToolStripMenuItem", batch, "_DemandNote.pdf"))
    End Sub

    <Fact>
    Public Sub TaxDifferenceDemandPrintsTheBatchsDifferences()
        Dim eno As String = Nothing
        Dim batch = ExportsAndMastersTests.BatchOf("HY-X", eno)
        ExportsAndMastersTests.Payment(eno, eno & "X1", "DD", 11500, instax:=15)
        ' The expected difference is read from strdt1 rather than worked out here. The assertion
        ' therefore checks only that the PDF shows the stored figure with no decimals, after a
        ' space.
        Dim owed = Scalar("SELECT difference FROM strdt1 WHERE enrollmentno = @p0", eno)
        Assert.Matches(eno & ".*Asha Nair.* " & CDec(owed).ToString("0"), PrintBatch("STDifferenceDemandToolStripMenuItem", batch, "_strd.pdf"))
    End Sub

    <Fact>
    Public Sub ApprovalScreenDeniesTheSheetWithItsReason()
        ' The clock down to milliseconds makes the registration number new on every run.
        Dim regno = "26HY05" & DateTime.Now.ToString("MMddHHmmssfff")
        MiveZa.global1.SetConnections()
        Exec("INSERT INTO registration (regno, candidatename, regcentre) VALUES (@p0, 'Kavya Iyer', 'HY')", regno)
        NewFeeSheet(regno, "Waiting for L1 Approval", "2027", program:="P101")
        ' The seeded user has no approval rights (sp_Egetspls), which Home needs to enable the menu.
        OpenItem("ManagerToolStripMenuItem", approver:="L1,L2")
        ' Looks up a SplitContainer anywhere in the shell by name; the list sits in
        ' SplitContainer1's left panel and the approval screen in SplitContainer2's right panel.
        Dim split = Function(n As String) CType(Shell().Controls.Find(n, True)(0), SplitContainer)
        Dim list = split("SplitContainer1").Panel1.Controls.OfType(Of MiveZa.enrapp)().Single()
        Dim grid = Find(Of DataGridView)(list, "dgschol1")
        Dim row = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = regno)
        ' The grid's click handler is private, so it is invoked by reflection as a content click
        ' in column 10 of this sheet's row. Pump then lets the screen finish placing the approval
        ' control before it is looked up.
        list.GetType().GetMethod("dgschol1_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {grid, New DataGridViewCellEventArgs(10, row.Index)})
        Pump()
        Dim approval = split("SplitContainer2").Panel2.Controls.OfType(Of MiveZa.approvalscreen)().Single()
        ' The answerer must be running before Button2, because the denial asks for its reason
        ' through an input box; the reason is checked below in feecalcrequest.
        Dim answer = AnswerInputBox("Denial Request", "Scholarship not eligible")
        Find(Of Button)(approval, "Button2").PerformClick()
        answer.Stop()
        Dim sheet = Query("SELECT status, reason FROM feecalcrequest WHERE regno = @p0", regno)
        Assert.Equal("Denied", sheet.Rows(0)("status").ToString())
        Assert.Equal("Scholarship not eligible", sheet.Rows(0)("reason").ToString())
    End Sub

    <Fact>
    Public Sub PaytmViewsAnOrderAndMergesUnusedOrders()
        Dim stamp = DateTime.Now.ToString("ddHHmmssfff")
        ' Both orders share one stamp and differ only by the A and B suffix.
        Dim first = "ORD" & stamp & "A", second = "ORD" & stamp & "B"
        Dim shell = OpenItem("PaytmToolStripMenuItem")
        Exec("INSERT INTO onlinepayments (orderid, kind, amount) VALUES (@p0, 'Paytm', 700), (@p1, 'Paytm', 550)", first, second)
        ' Only the first order gets a gateway confirmation, which View shows as amount and status
        ' in vrtb.
        Exec("INSERT INTO paytmconfirmation (ORDERID, TXNID, TXNAMOUNT, STATUS, TXNDATE, PAYMENTMODE) VALUES (@p0, 'T9001', '700.00', 'TXN_SUCCESS', '2026-12-01 10:00:00.0', 'UPI')", first)
        Dim paytm = Pane(shell, "SplitContainer1", False).Controls.OfType(Of MiveZa.Paytm)().Single()
        Dim answer = AnswerInputBox("Search Order ID", first)
        Click(paytm, "ViewToolStripMenuItem")
        answer.Stop()
        Dim view = Find(Of Control)(paytm, "vrtb").Text
        Assert.Contains("Amount 700", view)
        Assert.Contains("Status TXN_SUCCESS", view)
        ' The merge prompt takes a comma-separated list. 700 + 550 = 1250 ends up on the first
        ' order, and the second's usedfor becomes "Merged:" plus the first order's id.
        answer = AnswerInputBox("Merge OrderIDs", first & "," & second)
        Click(paytm, "MergeToolStripMenuItem")
        answer.Stop()
        Assert.Contains("Merged and the current balance is 1250", Messages)
        Assert.Equal("1250", Scalar("SELECT amount FROM onlinepayments WHERE orderid = @p0", first))
        Assert.Equal("Merged:" & first, Scalar("SELECT usedfor FROM onlinepayments WHERE orderid = @p0", second))
    End Sub

    <Fact>
    Public Sub BankStatementCarriesTheClosingBalanceToTheNextDay()
        ' Unique gives a fresh account number, so Single below finds only this test's master row.
        Dim ac = Unique("91")
        MiveZa.global1.SetConnections()
        Exec("INSERT INTO fbankmaster (acnumber, company, collmode, colltype, bankname, brname) VALUES (@p0, 'FL', 'Cheque', 'Fee', 'Axis Bank', 'MG Road')", ac)
        Dim f = ExportsAndMastersTests.Mis("BankMasterToolStripMenuItem")
        ' Button4 lists the bank master into a grid placed in Panel7.
        Find(Of Button)(f, "Button4").PerformClick()
        Dim master = Find(Of Panel)(f, "Panel7").Controls.OfType(Of DataGridView).Single()
        Assert.Contains(master.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("acnumber").Value) = ac AndAlso CStr(r.Cells("bankname").Value) = "Axis Bank")
        Find(Of Button)(f, "Button5").PerformClick()
        Find(Of ComboBox)(f, "cmb_acnum").SelectedItem = ac
        Dim day = Find(Of DateTimePicker)(f, "dtp_valuedt")
        Dim opening = Find(Of TextBox)(f, "t_opbal")
        ' The YES answerer stays running across both days' saves, since each save asks to confirm
        ' the closing balance.
        Dim yes = AnswerInputBox("Confirmation of Closing balance", "YES")
        ' Worked trace: yesterday opens at a typed 100000, plus fee 25000, minus bank charges 100,
        ' giving 124900. Today's date then brings 124900 in as the opening balance, and the same
        ' entries give 124900 + 25000 - 100 = 149800.
        For Each d In {Today.AddDays(-1), Today}
            day.Value = d
            ' The lost-focus handler is raised directly, as leaving the picker would, so the
            ' screen loads the chosen day's opening balance.
            ExportsAndMastersTests.Raise(day, "OnLostFocus", EventArgs.Empty)
            ' Only the earlier day gets a typed opening. Today's must come from yesterday's
            ' closing, which the 124900 assertion checks.
            If d < Today Then opening.Text = "100000"
            For Each box In {"t_fee", "t_other", "t_bankc", "t_trans"}
                Find(Of TextBox)(f, box).Text = If(box = "t_fee", "25000", If(box = "t_bankc", "100", "0"))
            Next
            Find(Of Button)(f, "Button3").PerformClick()
        Next
        yes.Stop()
        Assert.Equal("124900", opening.Text.Split("."c)(0))
        Assert.Contains("Statement saved. Closing balance 149800.00", Messages)
        ' Button7 lists the latest statements, where this account's closingbal must be the second
        ' day's 149800.
        Find(Of Button)(f, "Button7").PerformClick()
        Dim latest = Find(Of Panel)(f, "Panel7").Controls.OfType(Of DataGridView).Single()
        Dim row = latest.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("acnumber").Value) = ac)
        Assert.Equal(149800D, CDec(row.Cells("closingbal").Value))
    End Sub

    <Fact>
    Public Sub DepositSlipPrintsAnEarlierSlipOfTheCentre()
        Dim slip = "P" & DateTime.Now.ToString("HHmmssfff")
        Dim day = ExportsAndMastersTests.OddDay()
        MiveZa.global1.SetConnections()
        ' The slip is saved first so its generated sno can be read back. The instrument row is
        ' tied to that sno, with insid "HY/" plus the slip number.
        Exec("INSERT INTO depositslip (slipno, centre, depositdate, createdby) VALUES (@p0, 'HY', @p1, '10001')", slip, day)
        Dim sno = Scalar("SELECT sno FROM depositslip WHERE slipno = @p0", slip)
        Exec("INSERT INTO depositslipins (sno, insid, eno, name, mode, insno, insdate, bank, amount) VALUES (@p0, @p1, 'E77', 'Asha Nair', 'DD', '310022', @p2, 'Canara Bank', 6100)", sno, "HY/" & slip, day)
        Dim f = OpenItem("DepositSlipToolStripMenuItem")
        Find(Of RadioButton)(f, "RbPrint").Checked = True
        Dim centres = Find(Of CheckedListBox)(f, "clstudy")
        centres.SelectedItem = "HY - Hyderabad Centre"
        ' Both dates are the same day in ddMMyyyy, so the range covers just the seeded slip's
        ' date.
        Find(Of TextBox)(f, "t_date1").Text = day.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "t_date2").Text = day.ToString("ddMMyyyy")
        Dim slips = Find(Of ComboBox)(f, "CmbSlip")
        ' The combo's click handler fills it with the slips of the chosen centre and dates, so it
        ' is raised before the slip can be selected.
        ExportsAndMastersTests.Raise(slips, "OnClick", EventArgs.Empty)
        Assert.Contains(slip, slips.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        slips.SelectedItem = slip
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        Dim viewer = Find(Of Panel)(f, "Panel9").Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer).Single()
        ' Each row of the grid inside the report viewer is flattened to its formatted cell texts
        ' joined by spaces, so the instrument number and amount can be matched as text.
        Dim shown = viewer.Controls.OfType(Of DataGridView).First().Rows.Cast(Of DataGridViewRow).
            Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))).ToList()
        Assert.Contains(shown, Function(r) r.Contains("310022") AndAlso r.Contains("6100"))
    End Sub

    <Fact>
    Public Sub BankReconciliationShowsAndDownloadsWhatWasCollectedAndDeposited()
        Dim stamp = DateTime.Now.ToString("HHmmssfff")
        ' The centre is "B" plus the last four digits of the nine-digit stamp; stamp 103015123
        ' gives B5123.
        Dim centre = "B" & stamp.Substring(5)
        Dim day = ExportsAndMastersTests.OddDay()
        MiveZa.global1.SetConnections()
        ' Two DD payments, 5000 and 4000, fall on the same day and centre.
        Exec("INSERT INTO payments (insid, eno, mode, amount, paydate, centre) VALUES (@p0, 'E1', 'DD', 5000, @p2, @p3), (@p1, 'E2', 'DD', 4000, @p2, @p3)", "BC" & stamp & "1", "BC" & stamp & "2", day, centre)
        ' Only the 5000 instrument is put on a deposit slip, so the centre's row must show 2
        ' instruments, 5000 deposited and 4000 not deposited.
        Exec("INSERT INTO depositslipins (sno, insid, amount) VALUES (0, @p0, 5000)", "BC" & stamp & "1")
        Dim f = OpenItem("BankCollectionToolStripMenuItem")
        Find(Of TextBox)(f, "t_date1").Text = day.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "t_date2").Text = day.ToString("ddMMyyyy")
        Find(Of Button)(f, "Button2").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "DataGridView1")
        Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Centre").Value) = centre)
        Assert.Equal(2, CInt(row.Cells("Instruments").Value))
        Assert.Equal(5000D, CDec(row.Cells("Deposited").Value))
        Assert.Equal(4000D, CDec(row.Cells("NotDeposited").Value))
        ' The old download is deleted so ReadAllLines reads the file this B_proceed click writes.
        Dim file = Path.GetTempPath() & "Bconcile.xls"
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Find(Of Button)(f, "B_proceed").PerformClick()
        Dim lines = IO.File.ReadAllLines(file)
        Assert.StartsWith("COLLECTEDON" & vbTab & "CENTRE" & vbTab, lines(0))
        ' The tab-separated line holds 2 instruments, 9000 collected, 5000 deposited and 4000 not
        ' deposited; the ".00" is optional, since amounts may be written with or without decimals.
        Assert.Matches(centre & "\tDD\t2\t9000(\.00)?\t5000(\.00)?\t4000(\.00)?\t", lines.Single(Function(l) l.Contains(centre)))
    End Sub

    <Fact>
    Public Sub VerifyBankExportsTheBankLinesToTheChosenWorkbook()
        Dim txn = Unique("AXE")
        MiveZa.global1.SetConnections()
        ' The seeded bank line is credited today with match status Manual, and the export is
        ' expected to carry its 4700.
        Exec("INSERT INTO axisbtxn (axisb_txn_id, pickup_point, credit_date, instrument_no, credit_amount, ains, match_status) " &
             "VALUES (@p0, 'HY', CURDATE(), '515151', 4700, '515151', 'Manual')", txn)
        Dim f = OpenItem("VerifyBankStmtToolStripMenuItem")
        ' A filter field picked, its value box left at the placeholder.
        Find(Of CheckedListBox)(f, "clfilter").SelectedIndex = 1
        Find(Of Button)(f, "Button10").PerformClick()
        Dim file = Path.GetTempPath() & txn & ".xlsx"
        ' The file dialog answer gives the workbook path. The Finally stops the answerer even if
        ' raising the link click throws.
        Dim pick = AnswerFileDialog(file)
        Try
            Dim link = Find(Of LinkLabel)(f, "LinkLabel1")
            ExportsAndMastersTests.Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
        Finally
            pick.Stop()
        End Try
        Assert.Contains("4700", ExportsAndMastersTests.Row(ExportsAndMastersTests.Sheet(txn & ".xlsx"), "axisb_txn_id", txn)("credit_amount"))
    End Sub

    <Fact>
    Public Sub ReplacementsShowTheReceiptOfTheEnrolmentsReplacements()
        Dim eno = ExportsAndMastersTests.Student()
        ' A replacement row for the new student, checked below by its old and new instrument
        ' numbers and its receipt number.
        Exec("INSERT INTO replacements (enrollmentno, sname, rdate, oldinsno, newinsno, newmode, bank, amount, receiptno) VALUES (@p0, 'Asha Nair', CURDATE(), '202020', '737373', 'DD', 'Axis Bank', 5900, 'RR-77')", eno)
        Dim enr = EditEnrolment(eno)
        Click(enr, "ReplacementsToolStripMenuItem1")
        Dim receipt = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.viewrepl)().Single()
        Dim shown = Find(Of DataGridView)(receipt, "grid").Rows.Cast(Of DataGridViewRow).
            Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))).ToList()
        Assert.Contains(shown, Function(r) r.Contains("202020") AndAlso r.Contains("737373") AndAlso r.Contains("RR-77"))
    End Sub

    <Fact>
    Public Sub ElnotorReplacementListsTheBooksInstrumentsAndReplacesTheChosenOnly()
        Dim eno = ExportsAndMastersTests.Student()
        Dim due = Today.AddDays(30)
        ' Two pending PDCs fall on the same due date: a Books one of 2360 and a Course Fee one of
        ' 5900. Only the Books row is expected in the replacement grid.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, centre, favour, category, payid, splitid, status) " &
             "VALUES (@p0, @p2, 'PDC', '414141', @p3, 'HDFC Bank', 2360, 2000, 'HY', 'Elnotor Books', 'Books', 3, 0, 'Pending'), " &
             "(@p1, @p2, 'PDC', '424242', @p3, 'HDFC Bank', 5900, 5000, 'HY', 'FEE FL DBS', 'Course Fee', 3, 0, 'Pending')", eno & "/B1", eno & "/C1", eno, due)
        Dim enr = EditEnrolment(eno)
        Click(enr, "ReplacementToolStripMenuItem1")
        Dim mega = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.ReplacementMega)().Single()
        Dim grid = Find(Of DataGridView)(mega, "dgschol")
        Assert.Equal(1, grid.RowCount)
        Assert.Equal("Books", grid.Item(1, 0).Value.ToString())
        grid.Item(0, 0).Value = True
        ' Every input prompt raised while Button5 runs is answered "1". Typed is reset afterwards
        ' so later prompts are not answered.
        Typed = Function(prompt) "1"
        Find(Of Button)(mega, "Button5").PerformClick()
        Typed = Nothing
        Assert.True(Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement1).Any(), String.Join(" | ", Messages))
        ' The one ticked instrument yields one split of 2360, whose insid column holds the
        ' instrument's payid of 3.
        Dim split = Query("SELECT amt, mode, insid FROM splits WHERE eno = @p0", eno)
        Assert.Equal(1, split.Rows.Count)
        Assert.Equal("2360", split.Rows(0)("amt").ToString())
        Assert.Equal("3", split.Rows(0)("insid").ToString())
        PaymentScreensTests.ReplaceWithDd(mega, due.ToString("yyyy-MM-dd"), "2360", "2360")
        ' Statuses are ordered by insid, and "/B1" sorts before "/C1". So "Replaced,Pending" means
        ' only the Books instrument was replaced.
        Assert.Equal("Replaced,Pending", Scalar("SELECT GROUP_CONCAT(status ORDER BY insid) FROM payments WHERE eno = @p0", eno))
    End Sub

    ''' <summary>Elnotor replacement of a Mega student's FL instruments: an 18% one ticked with an untaxed one is refused, two
    ''' 18% ones of other amounts go on to the splits.</summary>
    <Fact>
    Public Sub ElnotorReplacementMergesOneTaxRateOnly()
        Dim eno = ExportsAndMastersTests.Student()
        Dim due = Today.AddDays(30)
        ' Amount over insdue: 5900/5000 and 11800/10000 carry 18 % tax, while the 5000/5000
        ' caution deposit carries none.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, centre, favour, category, payid, splitid, status) " &
             "VALUES (@p0, @p3, 'PDC', '434343', @p4, 'HDFC Bank', 5900, 5000, 'HY', 'FEE FL DBS', 'Course Fee', 3, 0, 'Pending'), " &
             "(@p1, @p3, 'PDC', '444444', @p5, 'HDFC Bank', 11800, 10000, 'HY', 'FEE FL DBS', 'Course Fee', 4, 0, 'Pending'), " &
             "(@p2, @p3, 'PDC', '454545', @p5, 'HDFC Bank', 5000, 5000, 'HY', 'FEE FL DBS', 'Caution Deposit', 5, 0, 'Pending')",
             eno & "/MEGA/1", eno & "/MEGA/2", eno & "/MEGA/3", eno, due, due.AddDays(1))
        Dim enr = EditEnrolment(eno)
        Click(enr, "ReplacementToolStripMenuItem1")
        Dim mega = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.ReplacementMega)().Single()
        ' Ticks each grid row whose column 10 amount is one of the space-separated amounts and
        ' unticks the rest, so each attempt starts from a fresh selection.
        Dim tick = Sub(amounts As String)
                       For Each r As DataGridViewRow In Find(Of DataGridView)(mega, "dgschol").Rows
                           r.Cells(0).Value = amounts.Split(" "c).Contains(CStr(r.Cells(10).Value))
                       Next
                   End Sub
        ' The first attempt mixes a taxed row with an untaxed one and must be refused with the
        ' message below.
        Typed = Function(prompt) "0"
        tick("5900 5000")
        Find(Of Button)(mega, "Button5").PerformClick()
        Assert.Contains("Instruments with different tax rates can't be merged.", Messages)
        Typed = Function(prompt) "1"
        ' The second attempt ticks two 18 % rows of different amounts and dates; it must open
        ' replacement1 in SplitContainer1.
        tick("5900 11800")
        Find(Of Button)(mega, "Button5").PerformClick()
        Typed = Nothing
        Assert.True(Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement1).Any(), String.Join(" | ", Messages))
    End Sub

End Class
