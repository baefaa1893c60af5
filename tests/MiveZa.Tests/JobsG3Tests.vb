Imports System.Reflection
Imports G1 = MiveZa.Tests.JobsG1Tests

''' <summary>
''' Group 3 jobs that had no test: the approval screen's decisions, the tax-difference instruments of the
''' enrolment home, each opened from Home as login shows it.
''' </summary>
Public Class JobsG3Tests

    ''' <summary>approvalscreen J3: a sheet opened for L1 approval is denied with its reason and leaves the list.</summary>
    <Fact>
    Public Sub SheetOpenedForApprovalIsDeniedAndLeavesTheList()
        Dim regno = G1.NewRegistration()
        Exec("INSERT INTO feecalcrequest (regno, status, centre, program, feeplan, say, raisedby, raisedon, formdate) " &
             "VALUES (@p0, 'Waiting for L1 Approval', 'HY', 'P101', 'HYP101FP1', '2026', '10002', NOW(), CURDATE())", regno)
        Dim list = G1.OpenApprovals()
        Dim answer = AnswerInputBox("Denial Request", "Plan not offered this year")
        Try
            G1.Act(list, regno)
            Find(Of Button)(G1.Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.approvalscreen)().Single(), "Button2").PerformClick()
            Ui.Pump()
            Assert.Equal("Denied Plan not offered this year", Scalar("SELECT CONCAT(status, ' ', reason) FROM feecalcrequest WHERE regno = @p0", regno))
            Assert.DoesNotContain(G1.Listed(G1.Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.enrapp)().Last()), Function(r) r.StartsWith(regno))
        Finally
            answer.Stop()
            G1.DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>approvalscreen J2 (online): the online sheet, all points checked, is approved for finalising.</summary>
    <Fact>
    Public Sub OnlineSheetIsApprovedForFinalising()
        Dim regno = G1.NewRegistration()
        Exec("INSERT INTO feecalcrequest (regno, status, centre, program, feeplan, say, sheetno, raisedby, raisedon) " &
             "VALUES (@p0, 'Waiting for L1 Approval', 'HY', 'P101', 'HYP101FP2', '2026', 42, '10002', NOW())", regno)
        Exec("INSERT INTO paymentsn (insid, eno, mode, insno, dated, bank, amount) VALUES (@p0, @p0, 'DD', '620001', CURDATE(), 'Axis Bank', 30000)", regno)
        G1.OpenApprovals()
        Dim answer = AnswerInputBox("Approve Request", "Sheet verified")
        Try
            Dim summary = G1.Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.enrapp1)().Last()
            Find(Of TextBox)(summary, "tregno").Text = regno
            Find(Of TextBox)(summary, "tsheet").Text = "42"
            Find(Of Button)(summary, "Button2").PerformClick()
            Ui.Pump()
            Dim sheet = G1.Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.approvalscreen)().Single()
            Find(Of Button)(sheet, "Button1").PerformClick()
            Assert.Contains("Please check all the informations to proceed.", Messages)
            For Each box In {"cbay", "cbsc", "cbprg", "cbfp", "cbschol", "cbins", "cbcts", "cbfull", "cbid"}
                Find(Of CheckBox)(sheet, box).Checked = True
            Next
            Find(Of Button)(sheet, "Button1").PerformClick()
            Ui.Pump()
            Assert.Contains("Success", Messages)
            Assert.Equal("Waiting for L1 Finalise 20901", Scalar("SELECT CONCAT(status, ' ', actionby) FROM feecalcrequest WHERE regno = @p0", regno))
        Finally
            answer.Stop()
            G1.DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>strcollection J1, J2 (enrolment home "Tax Collection Ack"): the instruments owing tax difference are listed, and two merged into one.</summary>
    <Fact>
    Public Sub TaxDifferenceInstrumentsAreListedAndMerged()
        Dim home = G1.OpenHome()
        Dim eno = G1.NewEnrolment(G1.NewRegistration())
        Exec("INSERT INTO payments (eno, mode, insno, dated, bank, amount, instax, favour) VALUES " &
             "(@p0, 'PDC', '700001', '2026-08-01', 'SBI', 11200, 12, 'FEE FL DBS'), (@p0, 'PDC', '700002', '2026-07-01', 'SBI', 22400, 12, 'FEE FL DBS')", eno)
        Try
            Click(G1.EditEnrolment(home, eno), "STCollectionToolStripMenuItem")
            Dim f = G1.Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.strcollection)().Single()
            Dim grid = Find(Of DataGridView)(f, "dgschol")
            Dim rows = Function() grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(" ", Enumerable.Range(1, 4).Select(Function(c) r.Cells(c).Value))).ToList()
            Assert.Equal({"2026-07-01 1200 12.00 FEE FL DBS", "2026-08-01 600 12.00 FEE FL DBS"}, rows())
            grid.Item(0, 0).Value = True
            grid.Item(0, 1).Value = True
            Find(Of Button)(f, "Button6").PerformClick()
            Assert.Equal({"2026-07-01 1800 12 FEE FL DBS"}, rows())
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>FbankMaster J3-J5: a day's statement opens at the last closing balance and is saved with its closing, an adjustment is saved beside it, and it is the latest shown.</summary>
    <Fact>
    Public Sub DailyBankStatementOpensAtTheLastClosingAndIsShownAsTheLatest()
        Dim home = G1.OpenHome()
        Dim acno = "9" & G1.Unique()
        Exec("INSERT INTO fbankmaster (acnumber, company, collmode, colltype, bankname, brname) VALUES (@p0, 'FL', 'NEFT', 'Course', 'Axis Bank', 'Ameerpet')", acno)
        Exec("INSERT INTO fdailybankst (acnumber, valuedate, openingbal, feecredits, othercredits, bankcharges, transfers, closingbal) " &
             "VALUES (@p0, DATE_SUB(CURDATE(), INTERVAL 1 DAY), 40000, 10000, 0, 0, 0, 50000)", acno)
        Dim yes = AnswerInputBox("Confirmation of Closing balance", "Yes")
        Try
            Click(home, "FinanceToolStripMenuItem2")
            Click(G1.Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.MISF)().Single(), "BankMasterToolStripMenuItem")
            Dim f = G1.Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.FbankMaster)().Single()
            Find(Of Button)(f, "Button5").PerformClick()
            Dim accounts = Find(Of ComboBox)(f, "cmb_acnum")
            accounts.SelectedItem = acno
            Find(Of DateTimePicker)(f, "dtp_valuedt").Value = Today
            f.GetType().GetMethod("dtp_valuedt_LostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
            Assert.Equal("50000.00", Find(Of TextBox)(f, "t_opbal").Text)
            For Each t In {"t_fee:12000", "t_other:500", "t_bankc:100", "t_trans:2400"}
                Find(Of TextBox)(f, t.Split(":"c)(0)).Text = t.Split(":"c)(1)
            Next
            Find(Of Button)(f, "Button3").PerformClick()
            Assert.Contains("Statement saved. Closing balance 60000.00", Messages)
            Find(Of Button)(f, "Button6").PerformClick()
            Assert.Equal(acno, Find(Of ComboBox)(f, "cmb_acno").Text)
            Find(Of DateTimePicker)(f, "Dtp_vd").Value = Today.AddDays(-1)
            Find(Of TextBox)(f, "tfee").Text = "750"
            Find(Of Button)(f, "Button8").PerformClick()
            Assert.Contains("Adjustment saved", Messages)
            Assert.Equal(Today.ToString("yyyy-MM-dd") & " " & Today.AddDays(-1).ToString("yyyy-MM-dd") & " 750.00",
                         Scalar("SELECT CONCAT(statementdate, ' ', valuedate, ' ', feecredits) FROM fbankadjust WHERE acnumber = @p0", acno))
            Find(Of Button)(f, "Button7").PerformClick()
            Dim latest = Find(Of Panel)(f, "Panel7").Controls.OfType(Of DataGridView)().Single()
            Dim row = latest.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(0).Value) = acno)
            Assert.Equal(Today, CDate(row.Cells(3).Value))
            Assert.Equal(60000D, CDec(row.Cells(9).Value))
        Finally
            yes.Stop()
            home.Close()
        End Try
    End Sub

    ''' <summary>DepositSlip J5: a slip made earlier is found among the centre's slips of the dates and shown with its instruments.</summary>
    <Fact>
    Public Sub EarlierDepositSlipIsFoundAndShown()
        Dim home = G1.OpenHome()
        Dim slip = "P" & G1.Unique().Substring(5)
        Dim insid = "HY/G3P/" & slip
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, centre, favour, category, paydate) " &
             "VALUES (@p0, 'G3PRN', 'DD', '556677', CURDATE(), 'Canara Bank', 6543, 'HY', 'FEE FL DBS', 'Course Fee', CURDATE())", insid)
        Dim day = Today.ToString("yyyy-MM-dd")
        Exec("CALL sp_savefdepositslip1(@p0, 'HY', @p1)", slip, day)
        Exec("CALL sp_savefdepositslip2(@p0, @p1, @p2)", insid, day, slip)
        Try
            Click(home, "DepositSlipToolStripMenuItem")
            Dim f = CType(Find(Of Panel)(home, "Panel7").Controls(0), Form)
            Dim centres = Find(Of CheckedListBox)(f, "clstudy")
            centres.SelectedIndex = centres.Items.IndexOf("HY - Hyderabad Centre")
            Find(Of RadioButton)(f, "RbPrint").Checked = True
            Find(Of TextBox)(f, "t_date1").Text = Today.ToString("ddMMyyyy")
            Find(Of TextBox)(f, "t_date2").Text = Today.ToString("ddMMyyyy")
            Dim slips = Find(Of ComboBox)(f, "CmbSlip")
            f.GetType().GetMethod("CmbSlip_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {slips, EventArgs.Empty})
            slips.SelectedItem = slip
            Find(Of Button)(f, "B_proceed").PerformClick()
            Ui.Pump()
            Dim viewer = Find(Of Panel)(f, "Panel9").Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().Single()
            Dim rows = viewer.Controls.OfType(Of DataGridView)().First().Rows.Cast(Of DataGridViewRow)().
                Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.FormattedValue))).ToList()
            Assert.Contains(rows, Function(r) r.Contains(insid) And r.Contains("556677") And r.Contains("6543"))
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>Answers the file dialog titled <paramref name="title"/> with the path, until stopped.</summary>
    Private Shared Function AnswerFileDialog(title As String, path As String) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Text = title).ToList()
                                   ' the file name box: of the dialog's two plain combo boxes the upper (the lower one holds the file types)
                                   d.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = path
                                   d.AcceptButton.PerformClick()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>DepositSlip J6: Export All writes the instruments due for deposit to the sheet chosen.</summary>
    <Fact>
    Public Sub DepositSlipExportWritesTheInstrumentsDueToASheet()
        Dim home = G1.OpenHome()
        Dim insid = "HY/G3X/" & G1.Unique()
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, centre, favour, category, paydate) " &
             "VALUES (@p0, 'G3EXP', 'DD', '667788', CURDATE(), 'Indian Bank', 8765, 'HY', 'FEE FL DBS', 'Course Fee', CURDATE())", insid)
        Dim sheet = IO.Path.Combine(IO.Path.GetTempPath(), "DueforDeposit" & G1.Unique() & ".xlsx")
        Dim save = AnswerFileDialog("Save As", sheet)
        Try
            Click(home, "DepositSlipToolStripMenuItem")
            Dim f = CType(Find(Of Panel)(home, "Panel7").Controls(0), Form)
            Dim centres = Find(Of CheckedListBox)(f, "clstudy")
            centres.SetItemChecked(centres.Items.IndexOf("HY - Hyderabad Centre"), True)
            Find(Of RadioButton)(f, "Rbcreate").Checked = True
            Find(Of TextBox)(f, "t_date1").Text = Today.ToString("ddMMyyyy")
            Find(Of TextBox)(f, "t_date2").Text = Today.ToString("ddMMyyyy")
            Find(Of Button)(f, "B_proceed").PerformClick()
            Find(Of Button)(f, "Bexport").PerformClick()
            Ui.Pump()
            Assert.True(IO.File.Exists(sheet), String.Join(" | ", Messages))
            Dim cells = SheetRow(sheet, insid)
            Assert.Contains("667788", cells)
            Assert.Contains(cells, Function(c) c.StartsWith("8765"))
        Finally
            save.Stop()
            home.Close()
        End Try
    End Sub

    ''' <summary>The row of the first sheet of the workbook that has the text in a cell, as its cells' texts.</summary>
    Private Shared Function SheetRow(path As String, text As String) As List(Of String)
        Using p As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(path))
            Dim ws = p.Workbook.Worksheets(1)
            Dim cols = Enumerable.Range(1, ws.Dimension.End.Column)
            Dim r = Enumerable.Range(2, ws.Dimension.End.Row - 1).Single(Function(i) cols.Any(Function(c) ws.Cells(i, c).Text = text))
            Return cols.Select(Function(c) ws.Cells(r, c).Text).ToList()
        End Using
    End Function

    ''' <summary>VerifyBank J5: "Export this Data" writes the bank lines shown to the workbook chosen.</summary>
    <Fact>
    Public Sub VerifyBankExportWritesTheBankLinesToAWorkbook()
        Dim home = G1.OpenHome()
        Dim txn = "AXE" & G1.Unique()
        Exec("INSERT INTO axisbtxn (axisb_txn_id, pickup_point, credit_date, instrument_no, credit_amount, ains, match_status) " &
             "VALUES (@p0, 'HY', CURDATE(), '515151', 4200, '515151', 'Manual')", txn)
        Dim book = IO.Path.Combine(IO.Path.GetTempPath(), "AxisTransaction" & G1.Unique() & ".xlsx")
        Dim save = AnswerFileDialog("Save As", book)
        Try
            Click(home, "VerifyBankStmtToolStripMenuItem")
            Dim f = CType(Find(Of Panel)(home, "Panel7").Controls(0), Form)
            Find(Of Button)(f, "Button10").PerformClick()
            f.GetType().GetMethod("LinkLabel1_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(f, {Find(Of LinkLabel)(f, "LinkLabel1"), New LinkLabelLinkClickedEventArgs(Nothing)})
            Ui.Pump()
            Assert.True(IO.File.Exists(book), String.Join(" | ", Messages))
            Dim cells = SheetRow(book, txn)
            Assert.Contains("515151", cells)
            Assert.Contains(cells, Function(c) c.StartsWith("4200"))
        Finally
            save.Stop()
            home.Close()
        End Try
    End Sub

    ''' <summary>Bcollect J1: the collections of the dates are summed by day, centre and mode, split into deposited and not.</summary>
    <Fact>
    Public Sub BankReconciliationSumsTheCollectionsDepositedAndNot()
        Dim home = G1.OpenHome()
        Dim centre = "B" & G1.Unique().Substring(5)
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, centre, paydate) VALUES " &
             "(@p0, 'G3BR', 'DD', '100001', CURDATE(), 'SBI', 7000, @p2, CURDATE()), (@p1, 'G3BR', 'DD', '100002', CURDATE(), 'SBI', 3000, @p2, CURDATE())",
             centre & "/1", centre & "/2", centre)
        Exec("INSERT INTO depositslipins (sno, insid, amount) VALUES (0, @p0, 7000)", centre & "/1")
        Try
            Click(home, "BankCollectionToolStripMenuItem")
            Dim f = CType(Find(Of Panel)(home, "Panel7").Controls(0), Form)
            Find(Of TextBox)(f, "t_date1").Text = Today.ToString("ddMMyyyy")
            Find(Of TextBox)(f, "t_date2").Text = Today.ToString("ddMMyyyy")
            Find(Of Button)(f, "Button2").PerformClick()
            Dim row = Find(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Single(Function(r) Convert.ToString(r.Cells("Centre").Value) = centre)
            Assert.Equal("DD 2 10000.00 7000.00 3000.00", String.Join(" ", Enumerable.Range(2, 5).Select(Function(c) row.Cells(c).FormattedValue)))
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>ReplacementMega J1, J2: Elnotor > Replacement lists only the Elnotor instruments, and the one ticked is split for replacing.</summary>
    <Fact>
    Public Sub ElnotorReplacementListsItsInstrumentsAndSplitsTheOneTicked()
        Dim home = G1.OpenHome()
        Dim eno = G1.NewEnrolment(G1.NewRegistration())
        Dim due = Today.AddDays(40).ToString("yyyy-MM-dd")
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, centre, favour, category, payid, splitid, status) VALUES " &
             "(@p1, @p0, 'PDC', '404001', @p3, 'HDFC Bank', 2360, 2000, 'HY', 'Elnotor Cognitions', 'Books', 3, 0, 'Pending'), " &
             "(@p2, @p0, 'PDC', '404002', @p3, 'HDFC Bank', 11800, 10000, 'HY', 'FEE FL DBS', 'Course Fee', 4, 0, 'Pending')", eno, eno & "/B3", eno & "/C4", due)
        Dim splits = AnswerInputBox("Number of splits.", "2")
        Try
            Click(G1.EditEnrolment(home, eno), "ReplacementToolStripMenuItem1")
            Dim f = G1.Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.ReplacementMega)().Single()
            Dim grid = Find(Of DataGridView)(f, "dgschol")
            Assert.Equal(1, grid.RowCount)
            Assert.Equal("Books", grid.Item(1, 0).Value)
            grid.Item(0, 0).Value = True
            Find(Of Button)(f, "Button5").PerformClick()
            Ui.Pump()
            Assert.Equal(2, Find(Of DataGridView)(G1.Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement1)().Single(), "dgschol1").RowCount)
            Assert.Equal(due & " 2360 PDC 3", String.Join(" ", Query("SELECT dt, amt, mode, insid FROM splits WHERE eno = @p0", eno).Rows(0).ItemArray))
        Finally
            splits.Stop()
            home.Close()
        End Try
    End Sub

    ''' <summary>A NEFT credit of 4000 of a registration and a request raised by 10001 to move it (action given); its request ID.</summary>
    Private Shared Function NeftRequest(action As String) As String
        MiveZa.global1.SetConnections()
        Dim regno = "G3N" & G1.Unique()
        Exec("INSERT INTO neftdetails (category, centre, amount, regno, accountno, txnno, recorddt) VALUES ('Course Fee', 'HY', 4000, @p0, @p1, @p2, NOW())",
             regno, "1001" & regno, "U" & regno)
        Dim slno = Scalar("SELECT slno FROM neftdetails WHERE txnno = @p0", "U" & regno)
        Dim modid = Scalar("CALL sp_insertneftmodify(@p0, '10001', 'HY')", slno)
        Exec("CALL sp_insertneftmodifydetails(@p0, 4000, @p1, 'Paid for the wrong student', '1001G3X', '', '', 'NEFT-Modification')", modid, action)
        Return modid
    End Function

    Private Shared Sub ClickCell(f As Form, grid As DataGridView, column As Integer, modid As String)
        Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = modid).Index
        f.GetType().GetMethod("dgadmin_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {grid, New DataGridViewCellEventArgs(column, row)})
        Ui.Pump()
    End Sub

    ''' <summary>NEFTModificationAdmin J4, J6: Verify lists the request's documents and its credit; more documents are asked for.</summary>
    <Fact>
    Public Sub NeftApprovalVerifiesTheDocumentsAndAsksForMore()
        Dim modid = NeftRequest("Trans. to another student (No change in Category)")
        Exec("CALL sp_Insert_NEFTModificationUploadedDocuments('HY', '10001', @p0, 'NEFT', 'NEFT Modification Form', @p1)", "uploads/x/" & modid & ".pdf", modid)
        Dim home = G1.OpenHome()
        Try
            Click(home, "NEFTApprovalToolStripMenuItem1")
            Dim f = CType(Find(Of Panel)(home, "Panel7").Controls(0), Form)
            Find(Of RadioButton)(f, "optTransfer").Checked = True
            Find(Of Button)(f, "btnView").PerformClick()
            ClickCell(f, Find(Of DataGridView)(f, "dgadmin"), 12, modid)
            Assert.Equal({"NEFT Modification Form/" & Scalar("SELECT SNo FROM NEFTModificationUploadedDocuments WHERE Modid = @p0", modid)},
                         Find(Of ComboBox)(f, "cmbDocument").Items.Cast(Of Object)().Select(Function(o) o.ToString()))
            Dim verify = Find(Of DataGridView)(f, "DGVerify").Rows(0)
            Assert.Equal({"4000", "4000", "1001G3X"}, {CStr(verify.Cells(3).Value), CStr(verify.Cells(6).Value), CStr(verify.Cells(7).Value)})
            Find(Of TextBox)(f, "txtMoreDocument").Text = "Bank statement of the parent"
            Find(Of Button)(f, "cmdMoreDocument").PerformClick()
            Assert.Contains("Successfully Updated.", Messages)
            Assert.Equal("Bank statement of the parent", Scalar("SELECT moredocuments FROM neftmodify WHERE modid = @p0", modid))
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>NEFTModificationHistory J1-J3: my requests are listed, and a request's upload asks for the documents of its action.</summary>
    <Fact>
    Public Sub NeftHistoryListsMyRequestAndOpensItsDocumentUpload()
        Dim modid = NeftRequest("Trans. to another student (No change in Category)")
        Dim home = G1.OpenHome()
        Dim yes = AnswerInputBox("MiveZa", "yes")
        Try
            Click(home, "NEFTModificationHistoryToolStripMenuItem1")
            Dim f = CType(Find(Of Panel)(home, "Panel7").Controls(0), Form)
            Dim ids = Find(Of ComboBox)(f, "cmbReqID")
            Assert.Contains(modid, ids.Items.Cast(Of Object)().Select(Function(o) o.ToString()))
            ids.Text = modid
            Find(Of Button)(f, "cmdProceed").PerformClick()
            Dim grid = Find(Of DataGridView)(f, "dgadmin")
            Assert.Equal("Paid for the wrong student", grid.Item(6, 0).Value)
            Assert.Equal("Upload Document", grid.Item(11, 0).Value)
            ClickCell(f, grid, 11, modid)
            Assert.True(Find(Of Panel)(f, "PnlUploadDocument").Visible)
            Assert.Equal("Trans. to another student (No change in Category)", Find(Of ComboBox)(f, "cmbAction").Text)
            Assert.True(Find(Of Button)(f, "cmdBrowseNMF").Enabled)
        Finally
            yes.Stop()
            home.Close()
        End Try
    End Sub

End Class
