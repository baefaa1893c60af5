' Runs NEFT, collection, deposit and bank-statement screens, opening each one from its Home menu
' item or from the screen that opens it. Every test seeds rows under unique keys, drives the
' screen, and checks its labels, grid cells, messages, exported workbooks or saved rows. Grid
' events the user would trigger by clicking or leaving a cell are invoked through the forms'
' private handlers by reflection (`ClickCell`, `Type`), then followed by `Pump` so the resulting
' UI work runs. Exports are read back with EPPlus through `Sheet`. `NeftRequest` builds the
' credit-plus-modify-request chain that the NEFT tests start from.
Imports System.IO
Imports System.Reflection
Imports OfficeOpenXml

''' <summary>
''' Jobs that had no test (NEFT admin and history, collections, deposits, bank master ...), each
''' opened from Home's menu item or the screen that opens it, as the program does, on rows the test makes.
''' </summary>
Public Class NeftAndDepositTests

    Public Sub New()
        ' Each test gets a new class instance under xUnit, so connection strings are set before
        ' every test.
        MiveZa.global1.SetConnections()
    End Sub

    ''' <summary>Clicks a cell of the screen's grid as the user does (its CellContentClick handler).</summary>
    Private Shared Sub ClickCell(f As Form, grid As String, col As Integer, row As Integer)
        ' Throws if the form has no handler named after the grid, which fails the test.
        f.GetType().GetMethod(grid & "_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f, {Find(Of DataGridView)(f, grid), New DataGridViewCellEventArgs(col, row)})
        Pump()
    End Sub

    ''' <summary>Types into a cell of the screen's grid and leaves it (its CellEndEdit handler); returns the messages it gave.</summary>
    Private Shared Function Type(f As Form, grid As String, col As Integer, row As Integer, text As String) As String
        Dim g = Find(Of DataGridView)(f, grid)
        ' Cleared first, so the returned text holds only this edit's messages. An empty string
        ' means the edit was accepted silently.
        Messages.Clear()
        g.Item(col, row).Value = text
        ' The current cell is set before the handler runs, because handlers may read the edited
        ' cell from `CurrentCell` instead of from the event arguments.
        g.CurrentCell = g.Item(col, row)
        f.GetType().GetMethod(grid & "_CellEndEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {g, New DataGridViewCellEventArgs(col, row)})
        Return String.Join(" | ", Messages)
    End Function

    ''' <summary>The grid's row whose cell in that column holds the value.</summary>
    Private Shared Function RowOf(grid As DataGridView, col As Integer, value As String) As Integer
        ' `First` throws when no row holds the value, so a missing row fails at the lookup.
        Return grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(col).Value) = value).Index
    End Function

    ''' <summary>The cells of the first sheet of a workbook, row by row.</summary>
    Private Shared Function Sheet(path As String) As List(Of String())
        Dim rows As New List(Of String())
        Using p As New ExcelPackage(New FileInfo(path))
            Dim ws = p.Workbook.Worksheets(1)
            ' Rows and columns are 1-based and bounded by the sheet's used range. `Text` is the
            ' cell's displayed text, so number formats affect the comparisons.
            For r = 1 To ws.Dimension.End.Row
                rows.Add(Enumerable.Range(1, ws.Dimension.End.Column).Select(Function(c) ws.Cells(r, c).Text).ToArray())
            Next
        End Using
        Return rows
    End Function

    ''' <summary>A NEFT credit of a new registration and a modify request raised on it; returns the request id.</summary>
    Private Shared Function NeftRequest(action As String, amount As Integer, ByRef regno As String) As String
        ' `regno` is returned to the caller by reference, since the tests match rows on `"U" &
        ' regno` and `"1001" & regno`.
        regno = Unique("NDN")
        Exec("INSERT INTO neftdetails (category, centre, amount, regno, accountno, txnno, recorddt) VALUES ('Course Fee', 'HY', @p1, @p0, @p2, @p3, NOW())",
             regno, amount, "1001" & regno, "U" & regno)
        ' The credit's `slno` is found by its unique transaction number and passed to the
        ' procedure that raises the modify request.
        Dim slno = Scalar("SELECT slno FROM neftdetails WHERE txnno = @p0", "U" & regno)
        ' The procedure's result is the new request id.
        Dim modid = Scalar("CALL sp_insertneftmodify(@p0, '10001', 'HY')", slno)
        ' Adds the request's details: the amount, the chosen action and a fixed new bank account.
        Exec("CALL sp_insertneftmodifydetails(@p0, @p1, @p2, 'Wrong account', '55501234', 'UTIB0000001', 'R Parent', 'NEFT-Modification')", modid, amount, action)
        Return modid
    End Function

    <Fact>
    Public Sub NeftAdminListsApprovedReverseTransfersMarksThemExecutedAndExportsThem()
        Dim regno As String = Nothing
        Dim modid = NeftRequest("Recommend for Reverse Transfer", 6100, regno)
        ' Approves the request first, because the admin list below shows only approved reverse
        ' transfers.
        Exec("CALL sp_approveneftmodify(@p0, '10001', 'Recommend for Reverse Transfer')", modid)
        Dim f = OpenItem("NEFTApprovalToolStripMenuItem", newHome:=True)
        ' Both date boxes take today as ddMMyyyy, covering the credit that was just inserted.
        Find(Of TextBox)(f, "t_neftdt1").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "t_neftdt2").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of RadioButton)(f, "rbapprove").Checked = True
        Find(Of Button)(f, "B_proceed").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "dgadmin1")
        Dim row = RowOf(grid, 10, modid)
        ' Column 1 is the transaction number, 11 is the amount and 13 is the new account number.
        Assert.Equal({"U" & regno, "6100", "55501234"}, {grid.Item(1, row).Value, grid.Item(11, row).Value, grid.Item(13, row).Value})
        ' The ticked row and the remark are what `Button2` marks as executed.
        grid.Item(0, row).Value = True
        Find(Of TextBox)(f, "tremark").Text = "Refunded by cheque"
        Find(Of Button)(f, "Button2").PerformClick()
        Assert.Contains("1 records updated successfully.", Messages)
        Assert.Equal("Refunded by cheque", Scalar("SELECT revtremark FROM neftdetails WHERE txnno = @p0", "U" & regno))
        Assert.Equal("Executed", Scalar("SELECT status FROM neftmodify WHERE modid = @p0", modid))

        Dim file = Path.Combine(Path.GetTempPath(), "RevTransfer" & modid & ".xlsx")
        ' A unique path per request, so `Sheet` reads this export and not an older file.
        Dim answer = AnswerFileDialog(file)
        Find(Of Button)(f, "Button3").PerformClick()
        answer.Stop()
        Dim rows = Sheet(file)
        ' The header row's 11th cell names the column that holds the request id.
        Assert.Equal("Modified ID", rows(0)(10))
        Assert.Contains(rows, Function(r) r(10) = modid And r(1) = "U" & regno)
    End Sub

    <Fact>
    Public Sub NeftModificationAdminVerifiesAsksForMoreDocumentsAndApproves()
        Dim regno As String = Nothing
        Dim modid = NeftRequest("Trans. to another student (No change in Category)", 4200, regno)
        ' A document row for the request, so the verify step has an entry for the document combo.
        Exec("INSERT INTO NEFTModificationUploadedDocuments (CC, UserID, FilePath, Category, Document, Modid) VALUES ('HY', '10001', @p1, 'Transfer', 'Parent letter', @p0)",
             modid, "x_HY_" & modid)
        Dim f = OpenItem("NEFTApprovalToolStripMenuItem1", newHome:=True)
        Find(Of RadioButton)(f, "optTransfer").Checked = True
        Find(Of Button)(f, "btnView").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "dgadmin")
        ' Column 12 of the request's row shows its credit in the verify grid and fills the
        ' document list.
        ClickCell(f, "dgadmin", 12, RowOf(grid, 0, modid))
        Dim verify = Find(Of DataGridView)(f, "DGVerify")
        Assert.Equal({"1001" & regno, "U" & regno, "4200"}, {verify.Item(0, 0).Value, verify.Item(1, 0).Value, verify.Item(6, 0).Value})
        ' Combo items read as document name, then "/", then a suffix.
        Assert.StartsWith("Parent letter/", Find(Of ComboBox)(f, "cmbDocument").Items(0).ToString())
        Find(Of TextBox)(f, "txtMoreDocument").Text = "Bank statement"
        Find(Of Button)(f, "cmdMoreDocument").PerformClick()
        Assert.Contains("Successfully Updated.", Messages)
        Assert.Equal("Bank statement", Scalar("SELECT moredocuments FROM neftmodify WHERE modid = @p0", modid))
        ' Column 10 approves the request, and the row then leaves the list.
        ClickCell(f, "dgadmin", 10, RowOf(grid, 0, modid))
        Assert.Equal("Approved", Scalar("SELECT status FROM neftmodify WHERE modid = @p0", modid))
        Assert.DoesNotContain(grid.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(0).Value) = modid)
    End Sub

    <Fact>
    Public Sub NeftModificationMarksTheDocumentsTheChosenActionNeeds()
        Dim f = OpenItem("StatusToolStripMenuItem", newHome:=True)
        Dim action = Find(Of ComboBox)(f, "cmbAction")
        ' The action is added to the combo by hand, so its change handler runs without a request
        ' being loaded.
        action.Items.Add("Recommend for Reverse Transfer")
        action.SelectedIndex = 0
        ' The four documents this action needs are shown with red buttons. `cmdSSCS` must not be
        ' marked.
        For Each needed In {"cmdBrowseNMF", "cmdPBS", "cmdCCL", "cmdHWRL"}
            Assert.Equal(System.Drawing.Color.Red, Find(Of Button)(f, needed).BackColor)
        Next
        Assert.NotEqual(System.Drawing.Color.Red, Find(Of Button)(f, "cmdSSCS").BackColor)
    End Sub

    <Fact>
    Public Sub NeftModificationHistoryShowsMyRequestAndOpensItsUpload()
        Dim regno As String = Nothing
        Dim modid = NeftRequest("Trans. to same SID", 3300, regno)
        Dim f = OpenItem("NEFTModificationHistoryToolStripMenuItem1", newHome:=True)
        Dim ids = Find(Of ComboBox)(f, "cmbReqID")
        Assert.Contains(modid, ids.Items.Cast(Of String))
        ids.Text = modid
        Find(Of Button)(f, "cmdProceed").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "dgadmin")
        Assert.Equal(1, grid.RowCount)
        Assert.Equal({"3300", "Trans. to same SID", "Upload Document"}, {grid.Item(4, 0).Value, grid.Item(5, 0).Value, grid.Item(11, 0).Value})
        ' Answers yes only to the prompt that names this request, so any other prompt is refused.
        Typed = Function(prompt) If(prompt.Contains("Your Request id : " & modid), "yes", "")
        ' Column 11 ("Upload Document") opens the upload panel for this request.
        ClickCell(f, "dgadmin", 11, 0)
        Assert.True(Find(Of Panel)(f, "PnlUploadDocument").Visible)
        Assert.Equal("Trans. to same SID", Find(Of ComboBox)(f, "cmbAction").Text)
        Assert.Equal(System.Drawing.Color.Red, Find(Of Button)(f, "cmdBrowseNMF").BackColor)
    End Sub

    <Fact>
    Public Sub NeftModificationHistoryStoresTheParentsLetterUnderTheNameItIsAskedFor()
        Dim regno As String = Nothing
        Dim modid = NeftRequest("Recommend for Reverse Transfer", 2800, regno)
        Dim doc = Path.Combine(Path.GetTempPath(), "letter" & modid & ".pdf")
        ' Three bytes are enough: only the file's name and the stored document name are checked.
        File.WriteAllBytes(doc, {1, 2, 3})
        Dim f = OpenItem("NEFTModificationHistoryToolStripMenuItem1", newHome:=True)
        Find(Of ComboBox)(f, "cmbReqID").Text = modid
        Find(Of Button)(f, "cmdProceed").PerformClick()
        Typed = Function(prompt) If(prompt.Contains("Your Request id : " & modid), "yes", "")
        ClickCell(f, "dgadmin", 11, 0)
        Find(Of TextBox)(f, "txtHWRL").Text = doc
        Find(Of Button)(f, "cmdUpload").PerformClick()
        Pump()
        ' The success message repeats the uploaded file's name.
        Assert.Contains("You have successfully uploaded the file : " & Path.GetFileName(doc), Messages)
        ' The hand-written letter box stores its document under this longer title.
        Assert.Equal("Hand written request letter from parent", Scalar("SELECT Document FROM NEFTModificationUploadedDocuments WHERE Modid = @p0", modid))
    End Sub

    <Fact>
    Public Sub NeftModificationStoresTheTabInvoiceAndTheManagementApprovalUnderTheirNames()
        Dim modid = UniqueDigits()
        Dim f = OpenItem("StatusToolStripMenuItem", newHome:=True)
        ' The screen is opened without a request, so its private `modid` field is set by
        ' reflection so that uploads are filed under this id.
        f.GetType().GetField("modid", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, modid)
        ' The panel and upload button are shown by hand, as loading a request would do.
        Find(Of Panel)(f, "PnlUploadDocument").Visible = True
        Find(Of Button)(f, "cmdUpload").Visible = True
        For Each box In {"txtTabInvoice", "txtManagementApproval"}
            Dim doc = Path.Combine(Path.GetTempPath(), box & modid & ".pdf")
            File.WriteAllBytes(doc, {1, 2, 3})
            Find(Of TextBox)(f, box).Text = doc
            Find(Of Button)(f, "cmdUpload").PerformClick()
            Pump()
            ' Each box is emptied after its upload, so the next pass uploads only one file.
            Find(Of TextBox)(f, box).Text = ""
        Next
        ' `SNo` order gives upload order, so the invoice comes before the approval.
        Assert.Equal({"Tab Invoice", "Management Approval"},
                     Query("SELECT Document FROM NEFTModificationUploadedDocuments WHERE Modid = @p0 ORDER BY SNo", modid).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
    End Sub

    <Fact>
    Public Sub NeftModificationCountsNoDocumentForAFailedUpload()
        Dim modid = UniqueDigits()
        Dim f = OpenItem("StatusToolStripMenuItem", newHome:=True)
        f.GetType().GetField("modid", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, modid)
        Find(Of Panel)(f, "PnlUploadDocument").Visible = True
        Dim action = Find(Of ComboBox)(f, "cmbAction")
        action.Items.Add("Trans. to same SID")
        action.SelectedIndex = 0
        Dim doc = Path.Combine(Path.GetTempPath(), "form" & modid & ".pdf")
        File.WriteAllBytes(doc, {1, 2, 3})
        ' The first path does not exist, so its upload fails. The second path is real. The success
        ' message then means the failed attempt was not counted as an uploaded document.
        For Each name In {doc & ".missing", doc}
            Find(Of TextBox)(f, "txtNMF").Text = name
            Find(Of Button)(f, "cmdUpload").PerformClick()
            Pump()
        Next
        Assert.Contains("You have successfully uploaded all the mandatory files", Messages)
    End Sub

    <Fact>
    Public Sub NeftModificationKeepsModifyOffForASearchWithNoCredit()
        Dim f = OpenItem("StatusToolStripMenuItem", newHome:=True)
        ' A unique search value that matches no NEFT credit.
        Find(Of TextBox)(f, "t_neft").Text = Unique("NDV")
        Find(Of Button)(f, "B_proceed").PerformClick()
        ' The first cell reports a validation text, and Modify (`Button3`) stays disabled.
        Assert.StartsWith("Validation", CStr(Find(Of DataGridView)(f, "DataGridView1").Item(0, 0).Value))
        Assert.False(Find(Of Button)(f, "Button3").Enabled)
    End Sub

    <Fact>
    Public Sub NeftModificationAdminSaysWhenTheDocumentIsNotOnTheServer()
        Dim regno As String = Nothing
        Dim modid = NeftRequest("Recommend for Reverse Transfer", 2600, regno)
        ' The stored path points at a folder and file that the download step will not find.
        Exec("INSERT INTO NEFTModificationUploadedDocuments (CC, UserID, FilePath, Category, Document, Modid) VALUES ('HY', '10001', @p1, 'Refund', 'Parent letter', @p0)",
             modid, "x_HY_" & modid & "/letter.pdf")
        Dim sno = Scalar("SELECT SNo FROM NEFTModificationUploadedDocuments WHERE Modid = @p0", modid)
        ' The cast gives direct access to the screen's controls, with no lookup by name.
        Dim f = CType(OpenItem("NEFTApprovalToolStripMenuItem1", newHome:=True), MiveZa.NEFTModificationAdmin)
        f.Panel8.Visible = True : f.Panel9.Visible = True : f.Panel10.Visible = True
        ' The item copies the "name/SNo" form the screen loads, so the download resolves this
        ' document row.
        f.cmbDocument.Items.Add("Parent letter/" & sno) : f.cmbDocument.SelectedIndex = 0
        Dim dest = Path.Combine(Path.GetTempPath(), "neftdl" & modid)
        Directory.CreateDirectory(dest)
        f.FldrBrowserDialog1.SelectedPath = dest
        ' The folder dialog appears as a form titled "Browse For Folder". This timer accepts it so
        ' the download can continue to its file check.
        Dim ok As New Timer With {.Interval = 100}
        AddHandler ok.Tick, Sub()
                                For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "Browse For Folder").ToList()
                                    d.AcceptButton.PerformClick()
                                Next
                            End Sub
        ok.Start()
        f.btnDownload.PerformClick()
        ok.Stop()
        ' The message begins with the stored path and states that it does not exist.
        Assert.Contains(Messages, Function(m) m.StartsWith("The File / Folder: x_HY_" & modid & "/letter.pdf does not exist"))
    End Sub

    <Fact>
    Public Sub CancelDuesTotalsTheTickedDuesAndPayments()
        SignIn()
        Dim eno = EnrolWithDues("NDE", centre:="HY")
        ' Two pending PDC payments of 5900 and 2950, which total 8850.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount, centre, status) VALUES (@p0, @p1, 'PDC', '778800', CURDATE(), 5900, 'HY', 'Pending'), " &
             "(@p2, @p1, 'PDC', '778801', CURDATE(), 2950, 'HY', 'Pending')", eno & "/P1", eno, eno & "/P2")
        ' The cancel screens read this mode flag from `global1`.
        MiveZa.global1.cancelD = "M"
        Dim dues As New MiveZa.canceldues
        Dim pays As New MiveZa.canceldues1
        dues.Show()
        pays.Show()
        Pump()
        ' The same steps run on both screens: tick both rows, then click a cell so the totals are
        ' recalculated.
        For Each f As Form In {dues, pays}
            Dim grid = Find(Of DataGridView)(f, "dgschol1")
            Assert.Equal("Total rows 2", Find(Of Label)(f, "lstat1").Text)
            grid.Item(0, 0).Value = True
            grid.Item(0, 1).Value = True
            ' The recalculation happens in the cell-click handler, so ticking alone does not
            ' change the total label.
            ClickCell(f, "dgschol1", 0, 1)
        Next
        Assert.Equal("Total Amount 15000", Find(Of Label)(dues, "lstat2").Text)
        ' 5900 + 2950.
        Assert.Equal("Total Amount 8850", Find(Of Label)(pays, "lstat2").Text)
        dues.Close()
        pays.Close()
    End Sub

    <Fact>
    Public Sub DepositSlipExportsTheInstrumentsDueForDeposit()
        Dim insid = Unique("HY/ND/")
        ' A DD payment dated today for a unique instrument id. It falls inside the date range set
        ' below.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, centre, favour, category, paydate) " &
             "VALUES (@p0, 'NDDEP', 'DD', '464646', CURDATE(), 'State Bank', 7654, 'HY', 'FEE FL DBS', 'Course Fee', CURDATE())", insid)
        Dim f = OpenItem("DepositSlipToolStripMenuItem", newHome:=True)
        Dim centres = Find(Of CheckedListBox)(f, "clstudy")
        ' Ticks the centre by its listed caption. `IndexOf` returns -1 if the caption is missing,
        ' and `SetItemChecked` then throws.
        centres.SetItemChecked(centres.Items.IndexOf("HY - Hyderabad Centre"), True)
        Find(Of RadioButton)(f, "Rbcreate").Checked = True
        Find(Of TextBox)(f, "t_date1").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "t_date2").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of Button)(f, "B_proceed").PerformClick()
        ' The file name includes the time down to milliseconds, so every run exports to a new
        ' file.
        Dim file = Path.Combine(Path.GetTempPath(), "DueforDeposit" & DateTime.Now.ToString("HHmmssfff") & ".xlsx")
        Dim answer = AnswerFileDialog(file)
        Find(Of Button)(f, "Bexport").PerformClick()
        answer.Stop()
        Dim rows = Sheet(file)
        ' Column 2 holds the instrument id. The amount is matched by its leading digits, since the
        ' sheet may format it with decimals.
        Assert.Contains(rows, Function(r) r(1) = insid And r.Any(Function(c) c.StartsWith("7654")))
    End Sub

    <Fact>
    Public Sub ManualDepositNamesTheStudentReadsTheDateAndAddsAndDeletesRows()
        SignIn()
        Dim eno = EnrolWithDues("NDE", centre:="HY")
        Dim host = OpenItem("CreateDirectInstToolStripMenuItem", newHome:=True)
        Dim f = Pane(host, "SplitContainer1", False).Controls.OfType(Of MiveZa.ManualDeposit).Single()
        Dim grid = Find(Of DataGridView)(f, "dgschol1")
        ' Adds a first row when the grid opens empty.
        If grid.RowCount = 0 Then Find(Of Button)(f, "bend").PerformClick()
        ' Types an enrolment number (column 1), a bank name (column 3) and an instrument date in
        ' ddMMyyyy form (column 7), each through `CellEndEdit`.
        For Each cell In {New With {.Col = 1, .Text = eno}, New With {.Col = 3, .Text = "SOLRENOR"}, New With {.Col = 7, .Text = "03022026"}}
            Type(f, "dgschol1", cell.Col, 0, cell.Text)
        Next
        ' The enrolment number fills in the student's name in column 2, and the date is rewritten
        ' as yyyy-MM-dd.
        Assert.Equal({"Kiran Rao", "2026-02-03"}, {grid.Item(2, 0).Value, grid.Item(7, 0).Value})
        Find(Of Button)(f, "bend").PerformClick()
        Assert.Equal("2 Instrument(s)", Find(Of Label)(f, "Lrows").Text)
        ' Adding a row copies the bank name into it and locks that column.
        Assert.Equal("SOLRENOR", grid.Item(3, 1).Value)
        Assert.True(grid.Columns(3).ReadOnly)
        ' `Button1` deletes the current row. Selecting row 1 leaves the first row behind.
        grid.CurrentCell = grid.Item(1, 1)
        Find(Of Button)(f, "Button1").PerformClick()
        Assert.Equal("1 Instrument(s)", Find(Of Label)(f, "Lrows").Text)
        Assert.Equal(eno, grid.Item(1, 0).Value)
    End Sub

    <Fact>
    Public Sub BankMasterAdjustmentIsSavedForTheStatementDateAndOverwrittenOnYes()
        Dim acno = Unique("9190")
        ' A bank account made unique for this run, created through the master's own procedure.
        Exec("CALL spf_insertbankmaster(@p0, 'SOLRENOR Ltd', 'NEFT', 'Fee', 'Axis Bank', 'Ameerpet')", acno)
        Dim f = ExportsAndMastersTests.Mis("BankMasterToolStripMenuItem")
        Find(Of Button)(f, "Button5").PerformClick()
        Find(Of ComboBox)(f, "cmb_acnum").SelectedItem = acno
        Find(Of DateTimePicker)(f, "dtp_valuedt").Value = New Date(2020, 1, 11)
        ' Opens the adjustment entry for the chosen account and statement date.
        Find(Of Button)(f, "Button6").PerformClick()
        Find(Of DateTimePicker)(f, "Dtp_vd").Value = New Date(2020, 1, 9)
        Find(Of TextBox)(f, "tfee").Text = "75"
        ' The first save for this statement date adds the adjustment.
        Find(Of Button)(f, "Button8").PerformClick()
        Assert.Contains("Adjustment saved", Messages)
        Find(Of Button)(f, "Button6").PerformClick()
        Find(Of TextBox)(f, "tfee").Text = "80"
        ' The second save finds an adjustment for the same statement date. Answering Yes to that
        ' prompt overwrites it, and any other prompt gets No.
        Typed = Function(prompt) If(prompt.Contains("Adjustment is already available"), "Yes", "No")
        Find(Of Button)(f, "Button8").PerformClick()
        Assert.Equal(2, Messages.Where(Function(m) m = "Adjustment saved").Count())
        ' A single row remains, holding the second fee and the value date. `GROUP_CONCAT` would
        ' list two entries if both had been kept.
        Assert.Equal("80.00 2020-01-09", Scalar("SELECT GROUP_CONCAT(CONCAT(feecredits, ' ', valuedate)) FROM fbankadjust WHERE acnumber = @p0 AND statementdate = '2020-01-11'", acno))
    End Sub

    <Fact>
    Public Sub VerifyBankListsPickupsAndDataFlagsAndShowsTheFlaggedLines()
        Dim kept = Unique("K")
        Dim other = Unique("O")
        ' Two statement lines for the same pickup and day. Each line's data flag equals its own
        ' id, so each flag picks out one line.
        Exec("INSERT INTO axisbtxn (axisb_txn_id, pickup_point, credit_date, instrument_no, credit_amount, data_flag, match_status) VALUES " &
             "(@p0, 'HY', '2001-05-06', '515151', 2100, @p0, 'Manual'), (@p1, 'HY', '2001-05-06', '525252', 3200, @p1, 'Manual')", kept, other)
        Dim f = OpenItem("VerifyBankStmtToolStripMenuItem", newHome:=True)
        Dim pickups = Find(Of CheckedListBox)(f, "clstudy")
        ' The pickup list must show exactly these two entries.
        Assert.Equal({"00$DIRECT", "01$HY"}, pickups.Items.Cast(Of String).ToArray())
        pickups.SetItemChecked(1, True)
        Find(Of DateTimePicker)(f, "crdate1").Value = New Date(2001, 5, 6)
        Find(Of DateTimePicker)(f, "crdate2").Value = New Date(2001, 5, 6)
        Dim flags = Find(Of CheckedListBox)(f, "cltype")
        Assert.Contains(other, flags.Items.Cast(Of String))
        flags.SetItemChecked(flags.Items.IndexOf(kept), True)
        ' Raises `LostFocus` on the flag list by reflection, as leaving the list would, so the
        ' screen takes in the ticked flag before the search.
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(flags, {EventArgs.Empty})
        Find(Of Button)(f, "Button10").PerformClick()
        Assert.Equal("Total number of records found is 1", Find(Of Label)(f, "Label6").Text)
        ' Column 74 of the result shows the kept line's data flag.
        Assert.Equal(kept, Find(Of DataGridView)(f, "DataGridView1").Item(73, 0).Value)
    End Sub

    <Fact>
    Public Sub NeftCancelHandsTheDueBackToTheFeeScreenAsPdc()
        SignIn()
        EnrolWithDues("NDE", centre:="HY")
        Dim host = EmptyShell()
        Dim dues As New MiveZa.Collectdues
        dues.Show()
        Pump()
        Find(Of Button)(dues, "Button2").PerformClick()
        ' Collecting dues places `feecalc5` in the shell's first pane.
        Dim fees = Pane(host, "SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5).Single()
        Dim grid = Find(Of DataGridView)(fees, "dgschol1")
        ' Typing NEFT as the mode opens the NEFT screen in the other pane and locks the fee grid.
        Type(fees, "dgschol1", 6, 0, "NEFT")
        Dim neft = Pane(host, "SplitContainer2", False).Controls.OfType(Of MiveZa.NEFT).Single()
        Assert.False(grid.Enabled)
        Find(Of Button)(neft, "Button1").PerformClick()
        ' Read before the forms close, so the assertions run after the cleanup.
        Dim mode = grid.Item(6, 0).Value
        Dim enabled = grid.Enabled
        dues.Close()
        host.Hide()
        ' Cancelling the NEFT screen sets the mode back to PDC, re-enables the grid and disposes
        ' the NEFT screen.
        Assert.Equal("PDC", mode)
        Assert.True(enabled)
        Assert.True(neft.IsDisposed)
    End Sub

    <Fact>
    Public Sub NewCollectionChecksEachInstrumentsAmountDateAndNumberAsTyped()
        SignIn()
        EnrolWithDues("NDE", centre:="HY")
        Dim host = EmptyShell()
        Dim dues As New MiveZa.CollectionNew
        dues.Show()
        Pump()
        Find(Of Button)(dues, "Button2").PerformClick()
        Dim f = Pane(host, "SplitContainer1", True).Controls.OfType(Of MiveZa.CollectionNewReplacement).Single()
        Dim grid = Find(Of DataGridView)(f, "dgschol1")
        Try
            ' An accepted amount gives no message and updates the collected total.
            Assert.Equal("", Type(f, "dgschol1", 5, 0, "11805"))
            Assert.Equal("Total amount collected 11805", Find(Of Label)(f, "lstat3").Text)
            ' A different amount in the second row is reported as a mismatch.
            Assert.Equal("Amount Mismatch", Type(f, "dgschol1", 5, 1, "5880"))
            Assert.Equal("", Type(f, "dgschol1", 7, 0, DateTime.Today.ToString("ddMMyyyy")))
            ' A date typed as ddMMyyyy is stored back as yyyy-MM-dd.
            Assert.Equal(DateTime.Today.ToString("yyyy-MM-dd"), grid.Item(7, 0).Value)
            ' A date five days ahead is refused.
            Assert.Equal("Please check your instrument date", Type(f, "dgschol1", 7, 1, DateTime.Today.AddDays(5).ToString("ddMMyyyy")))
            Assert.Equal("Please enter 6 digits Instrument No", Type(f, "dgschol1", 8, 0, "12345"))
        Finally
            dues.Close()
            host.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub TaxDifferenceInstrumentwiseChecksTheDateAndNumberAsTyped()
        SignIn()
        Dim eno = EnrolWithDues("NDE", centre:="HY")
        ' One DD payment whose amount is the due of 10000 plus 12% tax, which is 11200.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount, insdue, instax, centre, favour, category) " &
             "VALUES (@p0, @p1, 'DD', '131313', CURDATE(), 11200, 10000, 12, 'HY', 'FEE FL DBS', 'Course Fee')", eno & "/T3", eno)
        Dim f As New MiveZa.CollectTaxDiffInstwise
        f.Show()
        Pump()
        Try
            Assert.Equal("", Type(f, "dgschol1", 13, 0, DateTime.Today.ToString("ddMMyyyy")))
            Assert.Equal(DateTime.Today.ToString("yyyy-MM-dd"), Find(Of DataGridView)(f, "dgschol1").Item(13, 0).Value)
            Assert.Equal("Please check your instrument date", Type(f, "dgschol1", 13, 0, DateTime.Today.AddDays(3).ToString("ddMMyyyy")))
            ' Only the ddMMyyyy form is accepted. A dashed date is reported as a format error.
            Assert.Equal("Date format Error.", Type(f, "dgschol1", 13, 0, DateTime.Today.ToString("dd-MM-yyyy")))
            ' Instrument numbers must have exactly 6 digits, so 7 digits are refused.
            Assert.Equal("Please enter 6 digits Instrument No", Type(f, "dgschol1", 14, 0, "1234567"))
        Finally
            f.Close()
        End Try
    End Sub

End Class
