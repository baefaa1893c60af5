' Tests that check collection screens, upload forms and reports give the same results under the
' India date format and on a file system with "/" paths whose names are case sensitive. Collect
' hands the dues of Collect Dues to the instrument screen. The instrument tests call its private
' CellEndEdit handler by reflection after setting the current cell, which runs the same conversion
' an edit runs. Other tests write files to known temp paths, then compare the stored bytes, count
' the database rows or read the PDF and log the application wrote.
Imports System.IO
Imports System.Reflection

''' <summary>
''' The jobs that rest on the machine's regional format (India: dd-MM-yyyy dates, which scripts/test.sh sets
''' with LANG and LC_ALL) and on this machine's file names ("/" paths, names whose case counts).
''' </summary>
Public Class RegionTests

    ''' <summary>Collect Dues' Collect: the instrument screen (feecalc5) the dues are handed to, in the shown shell.</summary>
    Private Shared Function Collect(dues As MiveZa.Collectdues) As MiveZa.feecalc5
        ' The shell is shown first because the instrument screen opens inside one of its panes.
        Dim host = Shell()
        host.Show()
        Find(Of Button)(dues, "Button2").PerformClick()
        Pump()
        ' Last() takes the newest instrument screen if earlier ones still sit in the pane.
        Return Pane(host, "SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5).Last()
    End Function

    <Fact>
    Public Sub InstrumentScreenKeepsTheDueDatesOfTheDues()
        SignIn()
        EnrolWithDues("RGE", firstDue:="2026-01-25", secondDue:="2026-02-25", secondMode:="DD")
        Dim dues As New MiveZa.Collectdues
        dues.Show()
        Pump()
        Dim fees = Collect(dues)
        Dim grid = Find(Of DataGridView)(fees, "dgschol1")
        dues.Close()
        ' Column 3 keeps yyyy-MM-dd as stored, not the dd-MM-yyyy display format of the machine.
        Assert.Equal("2026-01-25", grid.Item(3, 0).Value)
        Assert.Equal("2026-02-25", grid.Item(3, 1).Value)
        ' an instrument of today for a past due is taken, and kept as the procedures read it
        grid.Item(7, 0).Value = Today.ToString("ddMMyyyy")
        grid.CurrentCell = grid.Item(7, 0)
        GetType(MiveZa.feecalc5).GetMethod("dgschol1_CellEndEdit", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(fees, {grid, New DataGridViewCellEventArgs(7, 0)})
        Assert.Equal(Today.ToString("yyyy-MM-dd"), grid.Item(7, 0).Value)
    End Sub

    <Fact>
    Public Sub WalletOkPutsTheWalletsInstrumentOnTheRow()
        SignIn()
        EnrolWithDues("RGE", firstDue:="2026-01-25", secondDue:="2026-02-25", secondMode:="DD")
        Dim refno = Unique("RGW")
        Exec("INSERT INTO wallet (who, mode, insno, insdate, drawn, amount, balance, validtill, centre, category, refno, splfee) " &
             "VALUES ('Kiran Rao', 'DD', '818181', '2026-01-20', 'State Bank', 50000, 50000, '2026-12-31', 'HY', 'Course Fee', @p0, 0)", refno)
        Dim wcode = Scalar("SELECT walletid FROM wallet WHERE refno = @p0", refno)
        Dim dues As New MiveZa.Collectdues
        dues.Show()
        Pump()
        Dim fees = Collect(dues)
        Dim grid = Find(Of DataGridView)(fees, "dgschol1")
        grid.Item(6, 0).Value = "Wallet"
        grid.CurrentCell = grid.Item(6, 0)
        ' The handler asks for a wallet code in an input box. The code is answered with the new
        ' wallet's id.
        Dim answer = AnswerInputBox("Wallet code", wcode)
        GetType(MiveZa.feecalc5).GetMethod("dgschol1_CellEndEdit", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(fees, {grid, New DataGridViewCellEventArgs(6, 0)})
        answer.Stop()
        Dim wallet = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.showwallet).Last()
        ' OK on the wallet pane copies the wallet's instrument onto row 0: its date to column 7,
        ' its bank to column 9, with the mode left at Wallet.
        wallet.OK_Button.PerformClick()
        dues.Close()
        Assert.Equal("2026-01-20", grid.Item(7, 0).Value)
        Assert.Equal("Wallet", grid.Item(6, 0).Value)
        Assert.Equal("State Bank", grid.Item(9, 0).Value)
    End Sub

    <Fact>
    Public Sub MergeKeepsTheEarliestDueDateAndAddsTheFees()
        SignIn()
        Dim eno = EnrolWithDues("RGE", firstDue:="2026-01-25", secondDue:="2026-02-25", secondMode:="DD")
        Dim dues As New MiveZa.Collectdues
        dues.Show()
        Pump()
        Dim grid = Find(Of DataGridView)(dues, "dgschol")
        ' Both dues are ticked before Button6 merges them into one row.
        grid.Item(0, 0).Value = True
        grid.Item(0, 1).Value = True
        Find(Of Button)(dues, "Button6").PerformClick()
        Assert.Equal(1, grid.RowCount)
        ' The merged row keeps the earlier of the two due dates and adds the fees.
        Assert.Equal("2026-01-25", grid.Item(3, 0).Value)
        Assert.Equal("15000", grid.Item(6, 0).Value.ToString())
        dues.Close()
        ' DISTINCT collapses to one value only when every due of the enrolment carries the same
        ' club id.
        Assert.Equal("3", Scalar("SELECT GROUP_CONCAT(DISTINCT clubid) FROM dues WHERE eno = @p0", eno))
    End Sub

    ''' <summary>On the NEFT request screen given (shown here): a document of this machine (a "/" path) picked for the
    ''' request's action and uploaded; it is stored under its name in the FTP folder the request's uploads go to.</summary>
    Private Shared Sub UploadsAPickedDocument(f As Form)
        ' Ticks modulo 100,000,000 give an id of up to eight digits. The form's private modid
        ' field is set to it, which fixes the upload folder's name.
        Dim modid = (DateTime.Now.Ticks Mod 100000000).ToString()
        Dim doc = Path.Combine(Path.GetTempPath(), "letter" & modid & ".pdf")
        ' 2000 bytes of a repeating pattern. The content only needs to compare equal after the
        ' upload.
        File.WriteAllBytes(doc, Enumerable.Range(0, 2000).Select(Function(i) CByte(i Mod 251)).ToArray())
        ' The folder is named by today's ddMMyyyy, the centre and the modid.
        Dim folder = Path.Combine("/tmp/outside/ftp/uploads", DateTime.Now.ToString("ddMMyyyy") & "_HY_" & modid)
        f.Show() : Pump()
        f.GetType().GetField("modid", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, modid)
        Find(Of Panel)(f, "PnlUploadDocument").Visible = True
        Dim action = Find(Of ComboBox)(f, "cmbAction")
        action.Items.Add("Refund") : action.SelectedIndex = 0
        Find(Of TextBox)(f, "txtOthers").Text = doc
        Find(Of Button)(f, "cmdUpload").PerformClick()
        Pump()
        f.Close()
        ' The success message names the file by its own name, and the stored copy must match the
        ' bytes byte for byte.
        Assert.Contains("You have successfully uploaded the file : " & Path.GetFileName(doc), Messages)
        Assert.Equal(File.ReadAllBytes(doc), File.ReadAllBytes(Path.Combine(folder, Path.GetFileName(doc))))
    End Sub

    <Fact>
    Public Sub NeftRequestUploadsAPickedDocumentUnderItsName()
        SignIn()
        UploadsAPickedDocument(New MiveZa.NEFTModification())
    End Sub

    <Fact>
    Public Sub NeftHistoryUploadsAPickedDocumentUnderItsName()
        SignIn()
        UploadsAPickedDocument(New MiveZa.NEFTModificationHistory())
    End Sub

    <Theory>
    <InlineData(".jpg")>
    <InlineData(".jpeg")>
    Public Sub LogoUploadStoresThePictureUnderItsFileName(extension As String)
        SignIn()
        Dim eno = Unique("RGL")
        ' The folder is named after the enrolment number, so the picked file is named enrolment
        ' number plus extension. The assertion expects a photo row under that number.
        Dim dir = Path.Combine(Path.GetTempPath(), eno)
        Directory.CreateDirectory(dir)
        Dim picked = Path.Combine(dir, eno & extension)
        ' PNG bytes are saved under a .jpg or .jpeg name. Only the extension of the file name
        ' varies between the two cases.
        File.WriteAllBytes(picked, Picture(Drawing.Color.Teal, Drawing.Imaging.ImageFormat.Png))
        Dim home As New MiveZa.Home()
        home.Show() : Pump()
        home.LogoUploadToolStripMenuItem.Enabled = True
        Dim pick = AnswerFileDialog(picked)
        home.LogoUploadToolStripMenuItem.PerformClick()
        pick.Stop()
        home.Close()
        Assert.Empty(Messages)
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM studentphotos WHERE eno = @p0 AND photo IS NOT NULL", eno))
    End Sub

    <Fact>
    Public Sub TransferReportPrintsTheStudentsPart()
        SignIn()
        ' The registration number equals the enrolment number. The student id links the
        ' registration, the enrolment and a user row.
        Dim eno = Unique("HYFL"), sid = Unique("SRG")
        Exec("INSERT INTO registration (regno, sid, candidatename, fathername, dateofbirth, sex) VALUES (@p0, @p1, 'RAVI VERMA', 'ANIL VERMA', '2010-04-05', 'M')", eno, sid)
        Exec("INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, enrby, status) " &
             "VALUES (@p0, @p0, @p1, 'HY', '1001', 'HY-1001-A', 'FP-HY-01', '2025-06-02', '10001', 'Active')", eno, sid)
        Exec("INSERT INTO dues (eno, feehead, feecategory, amount, strate, duedate) VALUES (@p0, 'TF1', 'Tuition Fee', 40000, 18, '2025-06-02')", eno)
        Exec("INSERT INTO payments (eno, mode, insno, dated, bank, amount, receiptno) VALUES (@p0, 'DD', '771205', '2025-06-02', 'HDFC BANK', 47200, 'R-9002')", eno)
        Exec("INSERT INTO transferrequest (eno, status, aon) VALUES (@p0, 'Approved', '2025-07-01')", eno)
        Exec("INSERT INTO usermaster (username, sid) VALUES (@p0, @p1)", "u" & sid, sid)
        ' The user's photo is stored under a username built from the student id.
        Exec("INSERT INTO userpersonaldetails (username, photo) VALUES (@p0, @p1)", "u" & sid, Picture(Drawing.Color.Olive, Drawing.Imaging.ImageFormat.Jpeg))
        ' The screen reads the current enrolment from this global, so it is set before the screen
        ' is created.
        MiveZa.global1.current_eno = eno
        Dim screen As New MiveZa.enrscr1()
        screen.Show() : Pump()
        ' The transfer report's menu item is reached through Member rather than by its text.
        Dim report = CType(Member(screen, "TransferToolStripMenuItem3"), ToolStripMenuItem)
        ClickOpeningPdf(Sub() report.PerformClick())
        screen.Close()
        ' The report is written to the temp folder as the enrolment number followed by
        ' _upgAck.pdf.
        Dim text = PdfText(Path.Combine(Path.GetTempPath(), eno & "_upgAck.pdf"))
        Assert.Contains("RAVI VERMA", text)
        Assert.Contains(sid, text)
    End Sub

    <Fact>
    Public Sub BankReconciliationOpensTheSheetItDownloaded()
        SignIn()
        Dim f As New MiveZa.Bcollect
        f.Show() : Pump()
        Find(Of TextBox)(f, "t_date1").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "t_date2").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of Button)(f, "Button2").PerformClick()
        Find(Of Button)(f, "B_proceed").PerformClick()
        Dim opened = "/tmp/miveza-opened.log"
        ' The log's lines are counted before the download, so only lines added by this click are
        ' checked.
        Dim before = If(File.Exists(opened), File.ReadAllLines(opened).Length, 0)
        Find(Of Button)(f, "Button3").PerformClick()
        f.Close()
        Assert.Empty(Messages)
        ' The sheet is opened after the click returns, so the log is polled up to 50 times,
        ' pumping messages between checks.
        For i = 1 To 50
            If File.Exists(opened) AndAlso File.ReadAllLines(opened).Length > before Then Exit For
            Pump(100)
        Next
        ' Single means exactly one file was opened, and it is the sheet downloaded to the temp
        ' folder.
        Assert.Equal(Path.GetTempPath() & "Bconcile.xls", File.ReadAllLines(opened).Skip(before).Single())
    End Sub

End Class
