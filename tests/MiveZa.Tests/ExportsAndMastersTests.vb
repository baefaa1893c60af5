' Opens many screens through Home's menu items with OpenItem and checks what each writes or shows:
' Excel exports read back from the temp folder, grids and labels on the form, and rows left in the
' database. Tests seed their own rows through the builders Student, Payment, BatchOf and
' Programme, then pick those rows by unique enrolment or instrument ids. Go fills the date boxes
' and clicks, Clear removes earlier exports by pattern, Sheet needs exactly one matching file and
' maps its rows by header, and Row narrows them to one match. Raise invokes a control's protected
' On… method by reflection.
Imports System.IO
Imports OfficeOpenXml

''' <summary>
''' Jobs that had no test (exports, MIS, test schedules, masters, search), each opened from
''' Home's menu item as the program opens it, on rows the test makes.
''' </summary>
Public Class ExportsAndMastersTests

    ''' <summary>
    ''' The test window runs from two days before today to two days after, written ddMMyyyy as the
    ''' date boxes take it. Student and Payment stamp their rows with Today, so those rows fall
    ''' inside it. These Shared ReadOnly fields are set once when the class is first used, so a run
    ''' crossing midnight keeps the earlier day.
    ''' </summary>
    Private Shared ReadOnly Today As Date = DateTime.Today
    Private Shared ReadOnly D1 As String = Today.AddDays(-2).ToString("ddMMyyyy")
    Private Shared ReadOnly D2 As String = Today.AddDays(2).ToString("ddMMyyyy")

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so SetConnections runs before every
    ''' test here.
    ''' </summary>
    Public Sub New()
        MiveZa.global1.SetConnections()
    End Sub

    ''' <summary>Sets the from/to date boxes and clicks the button.</summary>
    Friend Shared Sub Go(f As Form, button As String, Optional from As String = Nothing, Optional upto As String = Nothing)
        ' If falls back to D1 or D2 when no date is passed; the MIS tests pass the same day for
        ' both dates to get a one-day range.
        Find(Of TextBox)(f, "t_date1").Text = If(from, D1)
        Find(Of TextBox)(f, "t_date2").Text = If(upto, D2)
        Find(Of Button)(f, button).PerformClick()
        Pump()
    End Sub

    ''' <summary>Removes earlier exports named by the pattern (in the temp folder).</summary>
    Friend Shared Sub Clear(pattern As String)
        ' The pattern is a wildcard for Directory.GetFiles. For example, ExportDuesData*.xlsx
        ' deletes every file it matches, not only the one about to be written.
        For Each p In Directory.GetFiles(Path.GetTempPath(), pattern)
            File.Delete(p)
        Next
    End Sub

    ''' <summary>The rows of the first sheet of the export named by the pattern, each by its header.</summary>
    Friend Shared Function Sheet(pattern As String) As List(Of Dictionary(Of String, String))
        ' SingleOrDefault throws when two files match, which is why callers Clear the same pattern
        ' before exporting. When no file matches, the assertion message carries the pattern and
        ' the collected Messages.
        Dim file = Directory.GetFiles(Path.GetTempPath(), pattern).SingleOrDefault()
        Assert.True(file IsNot Nothing, pattern & " was not written: " & String.Join(" | ", Messages))
        Dim rows As New List(Of Dictionary(Of String, String))
        Using p As New ExcelPackage(New FileInfo(file))
            Dim ws = p.Workbook.Worksheets(1)
            For r = 2 To ws.Dimension.End.Row
                ' Keys ignore case, so a MobNo header is also found as mobno. When a header is
                ' repeated across columns, the later column's text overwrites the earlier one.
                Dim row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For c = 1 To ws.Dimension.End.Column
                    ' Text is the cell as displayed, so amounts may carry decimals. Callers split
                    ' on '.' and keep the first part to compare whole amounts; for example,
                    ' 5000.00 becomes 5000.
                    row(ws.Cells(1, c).Text) = ws.Cells(r, c).Text
                Next
                rows.Add(row)
            Next
        End Using
        Return rows
    End Function

    Friend Shared Function Row(rows As List(Of Dictionary(Of String, String)), column As String, value As String) As Dictionary(Of String, String)
        ' A column missing from the sheet throws KeyNotFoundException from the dictionary. Zero or
        ' several matches fail with a message such as "X in eno: 0 rows of 12".
        Dim found = rows.Where(Function(r) r(column) = value).ToList()
        Assert.True(found.Count = 1, value & " in " & column & ": " & found.Count & " rows of " & rows.Count)
        Return found(0)
    End Function

    ''' <summary>A registration and its enrolment at the centre; returns the enrolment number.</summary>
    Friend Shared Function Student(Optional centre As String = "HY", Optional result As String = Nothing) As String
        ' The registration number is the enrolment number with R in front, and tests rebuild it as
        ' "R" & eno. Both rows are dated Today, so they fall within D1 to D2, and the enrolment
        ' starts in the fixed batch HY-P101-26-A.
        Dim eno = Unique("EX")
        Exec("INSERT INTO registration (regno, candidatename, candidatemobile, currentclass, regcentre, testcentre, testdate, regdate, programcode, result) " &
             "VALUES (@p0, 'Asha Nair', '9876512345', '09', @p1, 'T01', @p2, NOW(), 'P101', @p3)", "R" & eno, centre, Today, result)
        Exec("INSERT INTO enrollment (eno, regno, cstudy, cprogram, batchcode, feeplancode, enrdate, billdate, status) " &
             "VALUES (@p0, @p1, @p2, 'P101', 'HY-P101-26-A', 'HYP101FP1', NOW(), NOW(), 'Active')", eno, "R" & eno, centre)
        Return eno
    End Function

    ''' <summary>A programme of class 09 that the tests' batches are of (the seeded codes may change).</summary>
    Friend Shared Function Programme() As String
        ' INSERT IGNORE keeps this repeatable. The first call adds J409, later calls leave the row
        ' as it is, and every batch the tests make shares this one code.
        Exec("INSERT IGNORE INTO programs (programcode, programname, class, years) VALUES ('J409', 'Jobs Class 9', '09', '2')")
        Return "J409"
    End Function

    Friend Shared Sub Payment(eno As String, insid As String, mode As String, amount As Integer, Optional bank As String = "HDFC Bank",
                               Optional status As String = Nothing, Optional category As String = "Course Fee", Optional instax As Object = Nothing)
        ' The instrument number is the last six characters of insid, so insid must have at least
        ' six or Substring throws. Both dated and paydate take Today through @p4. statusdate gets
        ' NOW() only when a status is passed, and a missing instax is sent as DBNull.Value so the
        ' column is NULL.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, paydate, centre, category, status, statusdate, instax, enteredby) " &
             "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p4, 'HY', @p7, @p8, IF(@p8 IS NULL, NULL, NOW()), @p9, '10001')",
             insid, eno, mode, insid.Substring(insid.Length - 6), Today, bank, amount, category, status, If(instax, DBNull.Value))
    End Sub

    ''' <summary>A batch of centre HY for the class 09 programme, named the prefix and the tail of a new enrolment
    ''' (<see cref="Student"/>) that it holds; its name.</summary>
    Friend Shared Function BatchOf(prefix As String, ByRef eno As String) As String
        ' Each call makes a fresh enrolment. The batch name is the prefix plus that enrolment's
        ' last eight characters, and the enrolment's batchcode is moved onto the batch, so the
        ' batch holds exactly this one student.
        eno = Student()
        Dim batch = prefix & eno.Substring(eno.Length - 8)
        Exec("INSERT INTO AdminBatches (CentreCode, ProgramCode, Years, BatchName) VALUES ('HY', @p1, '2026', @p0)", batch, Programme())
        Exec("UPDATE enrollment SET batchcode = @p0 WHERE eno = @p1", batch, eno)
        Return batch
    End Function

    ''' <summary>Chooses centre HY and class 09 as the user does (the batches load when the class box is left), then the batch.</summary>
    Friend Shared Sub ChooseBatch(f As Form, batch As String)
        Find(Of ComboBox)(f, "cmbcentre").Text = "HY"
        Dim cls = Find(Of ComboBox)(f, "cmbclass")
        cls.SelectedItem = "09"
        Raise(cls, "OnLostFocus", EventArgs.Empty)
        Dim batches = Find(Of ComboBox)(f, "cmbbatch")
        ' The assertion fails right after the class box loses focus, listing the loaded batches,
        ' rather than letting an unloaded list go unnoticed at the SelectedItem line.
        Assert.Contains(batch, batches.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        batches.SelectedItem = batch
    End Sub

    ''' <summary>Raises a protected event method of a control (OnLostFocus, OnCellClick …) as the user's action does.</summary>
    Friend Shared Sub Raise(c As Control, method As String, e As EventArgs)
        ' GetMethod matches by name and by the exact runtime type of e. A
        ' DataGridViewCellEventArgs finds OnCellClick or OnCellEndEdit, and EventArgs.Empty finds
        ' OnLostFocus or OnClick. Protected methods inherited from Control are included. If no
        ' overload matches, GetMethod returns Nothing and the Invoke call throws.
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ' ---------------------------------------------------------------- exports

    <Fact>
    Public Sub FeeduesDataExportsTheCentresDuesWithTheirTax()
        Dim eno = Student()
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour) VALUES (@p0, 'TF', 10000, 18, @p1, 'PDC', 'Course Fee', 'FL')", eno, Today)
        Dim f = OpenItem("FeeduesToolStripMenuItem", "XID")
        ' Clear comes right before the click because Sheet fails if an older ExportDues.xlsx is
        ' still in the temp folder.
        Clear("ExportDues.xlsx")
        Go(f, "B_proceed")
        Assert.Equal("1800", Row(Sheet("ExportDues.xlsx"), "eno", eno)("tax"))
    End Sub

    <Fact>
    Public Sub ReportOnExitExportsTheEnrolmentsThatTookTheExitOption()
        Dim eno = Student()
        Exec("UPDATE enrollment SET exitoption = 'Exit after Year 1', exitdate = NOW() WHERE eno = @p0", eno)
        Dim f = OpenItem("ReportOnExitToolStripMenuItem")
        Clear("ExportDues.xlsx")
        ' Only the upper date is widened, to 60 days ahead, while the lower date stays at D1.
        Go(f, "B_proceed", upto:=Today.AddDays(60).ToString("ddMMyyyy"))
        Assert.Equal("Exit after Year 1", Row(Sheet("ExportDues.xlsx"), "eno", eno)("exitoption"))
    End Sub

    <Fact>
    Public Sub EnrollmentDataExportsTheEnrolmentsOfTheDates()
        Dim eno = Student()
        Dim f = OpenItem("EnrollmentDataToolStripMenuItem", "XED")
        Clear("EnrollmentData.xlsx")
        Find(Of RadioButton)(f, "rbenr").Checked = True
        Go(f, "B_proceed")
        Assert.Equal("Asha Nair", Row(Sheet("EnrollmentData.xlsx"), "eno", eno)("candidatename"))
    End Sub

    <Fact>
    Public Sub EnrollmentExportOnlineWritesTheUsersCentresEnrolmentsCellByCell()
        Dim eno = Student()
        Exec("UPDATE registration SET fathername = 'Gopal Nair', city = 'Kochi' WHERE regno = @p0", "R" & eno)
        Dim f = OpenItem("EnrollmentExportFullToolStripMenuItem", "XAO")
        ' This export writes InstrumentAcknowledgement.xlsx, the same name the instrument
        ' acknowledgement screen uses in ExcelTests, so the clear before the click is what makes
        ' Sheet find one file.
        Clear("InstrumentAcknowledgement.xlsx")
        Go(f, "B_proceed")
        Dim r = Row(Sheet("InstrumentAcknowledgement.xlsx"), "eno", eno)
        Assert.Equal("Gopal Nair", r("fathername"))
        Assert.Equal("Kochi", r("city"))
    End Sub

    <Fact>
    Public Sub AxisBankExportListsTheAxisTransfersOnly()
        Dim eno = Student()
        ' Both transfers belong to one enrolment and differ only in bank name. The first, for
        ' 5000, must be listed and the second must be absent.
        Payment(eno, eno & "A1", "NEFT", 5000, "Axis Bank")
        Payment(eno, eno & "A2", "NEFT", 6000, "HDFC Bank")
        Dim f = OpenItem("ExportAxisBankDataToolStripMenuItem")
        Clear("CorFinExportAxisBtxn.xlsx")
        Go(f, "Button4")
        Dim rows = Sheet("CorFinExportAxisBtxn.xlsx")
        Assert.Equal("5000", Row(rows, "insid", eno & "A1")("amount").Split("."c)(0))
        Assert.DoesNotContain(rows, Function(r) r("insid") = eno & "A2")
    End Sub

    <Fact>
    Public Sub BouncingInstrumentsExportsTheBouncedWithWhatWasRecovered()
        Dim eno = Student()
        Payment(eno, eno & "B1", "PDC", 7000, status:="Bounced")
        ' The second instrument is a DD whose grem reads "against " followed by the last six
        ' characters of B1's insid, which is the instrument number Payment gave B1. The test
        ' expects B1's recovered column to show this DD's 7000.
        Exec("INSERT INTO payments (insid, eno, mode, amount, grem, paydate) VALUES (@p0, @p1, 'DD', 7000, @p2, @p3)", eno & "B2", eno, "against " & (eno & "B1").Substring((eno & "B1").Length - 6), Today)
        Dim f = OpenItem("BouncingInstrumentsToolStripMenuItem")
        Clear("ExpBouncedData.xlsx")
        Go(f, "B_proceed")
        Dim bounced = Row(Sheet("ExpBouncedData.xlsx"), "insid", eno & "B1")
        Assert.Equal("7000", bounced("recovered").Split("."c)(0))

        ' a second download on the same screen exports what it finds then, not the first table
        Payment(eno, eno & "B3", "PDC", 3000, status:="Bounced")
        Clear("ExpBouncedData.xlsx")
        Go(f, "B_proceed")
        ' Row fails unless B3, added after the first export, is now in the file.
        Row(Sheet("ExpBouncedData.xlsx"), "insid", eno & "B3")
    End Sub

    <Fact>
    Public Sub ConfirmationExportListsTheConfirmedNeftReceipts()
        Dim eno = Student()
        Payment(eno, eno & "C1", "NEFT", 8200)
        Dim f = OpenItem("ExportConfirmationDataToolStripMenuItem")
        Clear("CorFinExportConfirmation.xlsx")
        Go(f, "Button4")
        ' The default bank and the NEFT mode are used here, and the row must link back to the
        ' registration "R" & eno.
        Assert.Equal("R" & eno, Row(Sheet("CorFinExportConfirmation.xlsx"), "insid", eno & "C1")("regno"))
    End Sub

    ''' <summary>Bill Date lists the dues of the enrolments billed in the dates; Admin Dues lists the Administrative Fee
    ''' that Collect Dues adds (1000, with every due paid) with its enrolment, and not its Course dues.</summary>
    <Fact>
    Public Sub ExportFeeduesDataExportsTheDuesOfTheBilledEnrolments()
        Dim eno = Student()
        ' The due of 20000 at strate 18 gives the 3600 tax expected from the bill-date export. Its
        ' due date is 90 days out, so it lies outside the due-date window used later.
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour) VALUES (@p0, 'TF', 20000, 18, @p1, 'PDC', 'Course Fee', 'FL')", eno, Today.AddDays(90))
        Dim f = OpenItem("ExportFeeduesDataToolStripMenuItem")
        Clear("ExportDuesData_Bill*.xlsx")
        Find(Of RadioButton)(f, "optBillDate").Checked = True
        Go(f, "B_proceed")
        Assert.Equal("3600", Row(Sheet("ExportDuesData_Bill*.xlsx"), "eno", eno)("tax"))
        Dim admin = "", enr As MiveZa.enrscr1 = Nothing
        ' The callback passed to OpenCollectDues marks every due of its enrolment Paid. admin
        ' comes back holding the enrolment number that the last check looks up.
        Dim dues = CollectTests.OpenCollectDues(admin, enr, Sub(e) Exec("UPDATE dues SET status = 'Paid' WHERE eno = @p0", e))
        ' Typed answers 1000 only around the Button3 click and is reset to Nothing straight after.
        ' That 1000 is the Administrative Fee amount checked at the end.
        Typed = Function(prompt) "1000"
        Find(Of Button)(dues, "Button3").PerformClick()
        Typed = Nothing
        f = OpenItem("ExportFeeduesDataToolStripMenuItem")
        ' The wider pattern also removes the ExportDuesData_Bill file from the first export.
        ' Otherwise the ExportDuesData*.xlsx pattern in Sheet would match two files and throw.
        Clear("ExportDuesData*.xlsx")
        Find(Of RadioButton)(f, "optDueDate").Checked = True
        Go(f, "B_proceed")
        Assert.Equal("1000", Row(Sheet("ExportDuesData*.xlsx"), "eno", admin)("amount"))
    End Sub

    <Fact>
    Public Sub EnrolmentExportGivesTheFeeAndWhatWasPaid()
        Dim eno = Student()
        ' Two dues of 30000 and 20000 make the 50000 total fee. Paid is 12000 because only the DD
        ' counts and the bounced 9000 PDC is left out.
        Exec("INSERT INTO dues (eno, feehead, amount, duedate) VALUES (@p0, 'TF', 30000, @p1), (@p0, 'TF', 20000, @p1)", eno, Today)
        Payment(eno, eno & "E1", "DD", 12000)
        Payment(eno, eno & "E2", "PDC", 9000, status:="Bounced")
        Dim f = OpenItem("ExportEnrolmentDataToolStripMenuItem")
        Clear("CorFinEnrollmentDat.xlsx")
        Find(Of RadioButton)(f, "rbedate").Checked = True
        Go(f, "B_proceed")
        Dim r = Row(Sheet("CorFinEnrollmentDat.xlsx"), "eno", eno)
        Assert.Equal("50000", r("totalfee").Split("."c)(0))
        Assert.Equal("12000", r("paid").Split("."c)(0))
    End Sub

    <Fact>
    Public Sub FeedetailsExportListsTheNeftAdvicesValidInTheDates()
        Dim eno = Student()
        ' The account number "AC" & eno is what identifies this advice in the sheet. Its validtill
        ' of Today is what the validity option is meant to fall within.
        Exec("INSERT INTO neftdetails (regno, category, centre, amount, programcode, validtill, accountno) VALUES (@p0, 'Registration', 'HY', 1500, 'P101', @p1, @p2)", "R" & eno, Today, "AC" & eno)
        Dim f = OpenItem("ExportFeedetailsToolStripMenuItem1")
        Clear("Feedetails.xlsx")
        Find(Of RadioButton)(f, "optValidity").Checked = True
        Go(f, "B_proceed")
        Assert.Equal("1500", Row(Sheet("Feedetails.xlsx"), "accountno", "AC" & eno)("amount"))
    End Sub

    <Fact>
    Public Sub NeftModificationExportListsTheRequestsLines()
        Dim eno = Student()
        Exec("INSERT INTO neftmodify (neftslno, raisedby, centre, raisedon, status) VALUES ('77', '10001', 'HY', NOW(), 'Raised')")
        ' The new modification's id is read back as the highest modid and becomes the parent of
        ' the detail line inserted next.
        Dim modid = Scalar("SELECT MAX(modid) FROM neftmodify")
        Exec("INSERT INTO neftmodifydetails (modid, regno, oldamount, newamount, category, mode) VALUES (@p0, @p1, 5000, 4500, 'Course Fee', 'NEFT')", modid, "R" & eno)
        Dim f = OpenItem("ExportNEFTModificationDetailsToolStripMenuItem")
        ' With optNMD chosen the file is NEFTModifyDetails_2.xlsx, and the line is found by regno
        ' with its new amount 4500.
        Clear("NEFTModifyDetails_2.xlsx")
        Find(Of RadioButton)(f, "optNMD").Checked = True
        Go(f, "btnDownload")
        Assert.Equal("4500", Row(Sheet("NEFTModifyDetails_2.xlsx"), "regno", "R" & eno)("newamount"))
    End Sub

    <Fact>
    Public Sub PaymentsExportListsTheInstrumentsDatedInTheDates()
        Dim eno = Student()
        Payment(eno, eno & "P1", "DD", 4400)
        Dim f = OpenItem("ExportPaymentsDataToolStripMenuItem")
        Clear("CorFinExportPayments.xlsx")
        Find(Of RadioButton)(f, "RadioButton1").Checked = True
        Go(f, "B_proceed")
        Assert.Equal(eno, Row(Sheet("CorFinExportPayments.xlsx"), "insid", eno & "P1")("eno"))
    End Sub

    <Fact>
    Public Sub RegistrationDataExportsAndCountsTheRegistrationsOfTheTestDates()
        Dim eno = Student()
        Dim f = OpenItem("ExportRegistrationDataToolStripMenuItem")
        Clear("CorRegData.xlsx")
        Find(Of RadioButton)(f, "Rbtdate").Checked = True
        Go(f, "B_proceed")
        Assert.Equal("Asha Nair", Row(Sheet("CorRegData.xlsx"), "regno", "R" & eno)("candidatename"))
        ' Button2 is the count, and Label2 must equal the number of all registrations with a test
        ' date in the window. That includes rows other tests left, which is why the expected
        ' figure is queried rather than fixed.
        Find(Of Button)(f, "Button2").PerformClick()
        Dim count = Scalar("SELECT COUNT(*) FROM registration WHERE testdate BETWEEN @p0 AND @p1", Today.AddDays(-2), Today.AddDays(2))
        Assert.Equal(count, Find(Of Label)(f, "Label2").Text)
    End Sub

    <Fact>
    Public Sub ResultExportListsTheTestResultsOfTheDates()
        Dim eno = Student()
        Exec("INSERT INTO TestResultsNew (regno, sname, testname, testdate, subject, marks, maxmarks) VALUES (@p0, 'Asha Nair', 'NSAT', @p1, 'Physics', 47, 60)", "R" & eno, Today)
        Dim f = OpenItem("ExportResultDataToolStripMenuItem")
        Clear("ExportResult.xlsx")
        Go(f, "B_proceed")
        ' The marks of 47 are compared before any decimal point in the cell text.
        Assert.Equal("47", Row(Sheet("ExportResult.xlsx"), "regno", "R" & eno)("marks").Split("."c)(0))
    End Sub

    <Fact>
    Public Sub ValidationExportListsTheInstrumentsWithTheirStatus()
        Dim eno = Student()
        Payment(eno, eno & "V1", "PDC", 3300, status:="Cleared")
        Dim f = OpenItem("ExportValidationDataToolStripMenuItem")
        Clear("CorFinExportValidation.xlsx")
        Go(f, "B_proceed")
        Assert.Equal("Cleared", Row(Sheet("CorFinExportValidation.xlsx"), "insid", eno & "V1")("status"))
    End Sub

    <Fact>
    Public Sub RpiMasterDataExportsTheEnrolmentsOfTheNumbersDigits()
        ' The nine characters from Unique("9") are typed one per box into txtR1 to txtR9, so
        ' Unique must give at least nine. The trailing 1 makes the enrolment one of the numbers
        ' those digits cover. The enrolment has no registration, so it reaches the export through
        ' the enrolment table alone.
        Dim eno = Unique("9") & "1"
        Exec("INSERT INTO enrollment (eno, regno, cstudy, cprogram, status) VALUES (@p0, NULL, 'HY', 'P101', 'Active')", eno)
        Dim f = OpenItem("ExportRPIMasterDataToolStripMenuItem1")
        Clear("RPI_Masterdata_*.xlsx")
        For i = 1 To 9
            Find(Of TextBox)(f, "txtR" & i).Text = eno(i - 1).ToString()
        Next
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        Dim rows = Sheet("RPI_Masterdata_*.xlsx")
        Assert.Equal("P101", Row(rows, "eno", eno)("cprogram"))
        ' Every exported row must start with the same nine characters, so nothing outside the
        ' typed digits is exported.
        Assert.All(rows, Sub(r) Assert.StartsWith(eno.Substring(0, 9), r("eno")))
    End Sub

    <Fact>
    Public Sub PaymentsDataExportsTheCentresInstruments()
        Dim eno = Student()
        Payment(eno, eno & "Q1", "DD", 2100)
        Dim f = OpenItem("PaymentsToolStripMenuItem", "XID")
        Clear("PaymentDataInstDate.xlsx")
        Find(Of RadioButton)(f, "RadioButton1").Checked = True
        Go(f, "B_proceed")
        Assert.Equal(eno, Row(Sheet("PaymentDataInstDate.xlsx"), "insid", eno & "Q1")("eno"))
    End Sub

    <Fact>
    Public Sub PaymentsDataOnAnEmptyHomeTakesTheCentresOfItsRight()
        SignIn()
        ' INSERT IGNORE leaves the user as it is on reruns. The user has centre HY and right XID,
        ' and DEFAULTUSER and SPLR are set before a fresh Home is built and shown.
        Exec("INSERT IGNORE INTO users (userid, username, password, actype, centres, rights) VALUES ('10065', 'Payments Clerk', SHA2('x', 256), 'L3', 'HY', 'XID')")
        MiveZa.global1.DEFAULTUSER = "10065"
        MiveZa.global1.SPLR = "XID"
        OpenedHome = New MiveZa.Home()
        OpenedHome.Show()
        Pump()
        Try
            Dim mi As ToolStripItem = MenuItem(OpenedHome.Controls.Find("MenuStrip1", True).OfType(Of MenuStrip)().First().Items, "PaymentsToolStripMenuItem")
            Dim up = mi
            ' Each item from the menu item up its OwnerItem chain is enabled, because PerformClick
            ' on a disabled ToolStripItem raises no Click.
            While up IsNot Nothing
                up.Enabled = True
                up = up.OwnerItem
            End While
            ' Panel7 hosts no screen, as after the screen it hosted is closed.
            OpenedHome.Controls.Find("Panel7", True)(0).Controls.Clear()
            mi.PerformClick()
            Pump()
            ' The check is that after the click, CENTRES holds the new user's single centre, HY.
            Assert.Equal("HY", MiveZa.global1.CENTRES)
        Finally
            OpenedHome.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SelectedNotJoinedExportsTheSelectedWhoDidNotEnrol()
        ' This registration is marked Selected and also enrolled, while the one inserted next is
        ' Selected with no enrolment. Only the second may appear in the export.
        Dim joined = Student(result:="Selected")
        Dim regno = Unique("RS")
        Exec("INSERT INTO registration (regno, candidatename, regcentre, testdate, result) VALUES (@p0, 'Vikram Shah', 'HY', @p1, 'Selected')", regno, Today)
        Dim f = OpenItem("SelectedNotJoinedToolStripMenuItem", "XED")
        Clear("ExportSNJ.xlsx")
        Go(f, "B_proceed")
        Dim rows = Sheet("ExportSNJ.xlsx")
        Assert.Equal("Vikram Shah", Row(rows, "regno", regno)("candidatename"))
        Assert.DoesNotContain(rows, Function(r) r("regno") = "R" & joined)
    End Sub

    <Fact>
    Public Sub TaxDifferenceReportExportsTheDemandAndTheCollection()
        Dim eno = Student()
        Payment(eno, eno & "T1", "DD", 11500, instax:=15)
        Payment(eno, eno & "T2", "DD", 100, category:="Tax Difference")
        ' The expected difference is read from strdt1 rather than worked out here. Both sides go
        ' through CDec, so 100 and 100.00 compare equal.
        Dim owed = Scalar("SELECT difference FROM strdt1 WHERE enrollmentno = @p0", eno)
        Dim f = OpenItem("STDifferenceDemandToolStripMenuItem1")
        Clear("CorFinExportTaxDifference.xlsx")
        Find(Of Button)(f, "Button5").PerformClick()
        Pump()
        Assert.Equal(CDec(owed), CDec(Row(Sheet("CorFinExportTaxDifference.xlsx"), "enrollmentno", eno)("difference")))
        ' Button5 and Button6 write the same file name, so it is cleared between the two clicks
        ' for Sheet to find one file.
        Clear("CorFinExportTaxDifference.xlsx")
        Find(Of Button)(f, "Button6").PerformClick()
        Pump()
        Assert.Equal("100", Row(Sheet("CorFinExportTaxDifference.xlsx"), "enrollmentno", eno)("taxpaid").Split("."c)(0))
    End Sub

    <Fact>
    Public Sub StrCollectionExportsTheTaxCollectedAtTheCentres()
        Dim eno = Student()
        Payment(eno, eno & "S1", "DD", 250, category:="Tax Difference")
        Dim f = OpenItem("STRCollectionToolStripMenuItem1")
        Clear("Exportpayc2.xlsx")
        Go(f, "B_proceed")
        Assert.Equal(eno, Row(Sheet("Exportpayc2.xlsx"), "insid", eno & "S1")("eno"))
    End Sub

    <Fact>
    Public Sub SmsDeliveryStatusExportsTheDaysReportOfTheMobile()
        ' The mobile is 98 plus nine clock digits from ddHHmmssf; at 14:05:09.3 on the 7th it is
        ' 98071405093.
        Dim mobile = "98" & DateTime.Now.ToString("ddHHmmssf")
        Dim day = Today.AddDays(-5)
        ' The delivery is stamped 10:15 five days ago, and Date1 is set to that same day for the
        ' download.
        Exec("INSERT INTO SMSDeliveryStatus (DeliveryDate, Sender, Keyword, MobNo, DeliveryLink, DeliveryMsg) VALUES (@p0, 'SOVRGN', 'REG', @p1, 'http://l.example/1', 'DELIVRD')", day.ToString("yyyy-MM-dd") & " 10:15:00", mobile)
        Dim f = OpenItem("SMSDeliveryStatusToolStripMenuItem")
        Find(Of DateTimePicker)(f, "Date1").Value = day
        Find(Of Button)(f, "cmdDownload").PerformClick()
        Pump()
        Assert.Contains("Ready to Export", Messages)
        ' The report's file name carries the chosen day as ddMMyyyy.
        Clear("SMSDeliveryReport" & day.ToString("ddMMyyyy") & ".xlsx")
        Find(Of TextBox)(f, "txtMobileNo").Text = mobile
        Find(Of Button)(f, "cmdExport").PerformClick()
        Pump()
        Dim rows = Sheet("SMSDeliveryReport" & day.ToString("ddMMyyyy") & ".xlsx")
        Assert.Equal("DELIVRD", Row(rows, "MobNo", mobile)("DeliveryMsg"))
        ' Assert.Single shows that the mobile filter left only this test's row.
        Assert.Single(rows)
    End Sub

    ' ---------------------------------------------------------------- masters, search, batches

    <Fact>
    Public Sub StudyAndTestCentresListTheCentresOfTheFilter()
        ' The code is Q plus minutes, seconds and tenths; at 12:34.5 it is Q12345.
        Dim tc = "Q" & DateTime.Now.ToString("mmssf")
        Exec("INSERT INTO testcentres (tccode, tcname, city, controlcentre) VALUES (@p0, 'Lakeview Hall', 'Mysuru', 'HY')", tc)
        Dim f = OpenItem("TestCentresToolStripMenuItem1")
        Find(Of TextBox)(f, "t_search").Text = tc
        Find(Of Button)(f, "B_proceed").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "dgtest")
        Assert.Equal("Lakeview Hall", grid.Rows(0).Cells("Name").Value.ToString())
        ' Searching by this code must match only the one centre just inserted.
        Assert.Equal("Displaying 1 rows.", Find(Of Label)(f, "lstat1").Text)
        f = OpenItem("StudyCentresToolStripMenuItem1")
        Find(Of TextBox)(f, "t_search").Text = "HY"
        Find(Of Button)(f, "B_proceed").PerformClick()
        grid = Find(Of DataGridView)(f, "dgtest")
        ' The centre's name is read from the table, so the grid check holds whatever HY is called.
        Dim name = Scalar("SELECT centrename FROM centres WHERE centre = 'HY'")
        Assert.Contains(grid.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("Code").Value) = "HY" AndAlso CStr(r.Cells("Name").Value) = name)
    End Sub

    <Fact>
    Public Sub ViewExistingScholarshipsListsTheValidOrTheExpired()
        Dim name = Unique("Merit ")
        ' The scholarship ran from 30 days ago to yesterday, so it must show under Expired and not
        ' under Valid.
        Exec("INSERT INTO Scholarship (ScholarshipName, ScholType, FeeHeads, SValue, ValidFrom, ValidTill) VALUES (@p0, 'Percent', 'TF', '10', @p1, @p2)", name, Today.AddDays(-30), Today.AddDays(-1))
        Dim f = OpenItem("ViewExistingToolStripMenuItem")
        Find(Of RadioButton)(f, "optExpired").Checked = True
        Find(Of Button)(f, "btnView").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "dgresult")
        Assert.Contains(grid.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("ScholarshipName").Value) = name)
        Find(Of RadioButton)(f, "optValid").Checked = True
        Find(Of Button)(f, "btnView").PerformClick()
        ' grid still refers to the dgresult control found after the first view, and it is checked
        ' again after the second.
        Assert.DoesNotContain(grid.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("ScholarshipName").Value) = name)
    End Sub

    <Fact>
    Public Sub EnrolmentSearchShowsTheStudentOfTheMobile()
        Dim eno = Student()
        ' The mobile is 97 plus the enrolment's last eight characters, ten digits that tie the
        ' search to this one student.
        Dim mobile = "97" & eno.Substring(eno.Length - 8)
        Exec("UPDATE registration SET candidatemobile = @p0, fathername = 'Gopal Nair' WHERE regno = @p1", mobile, "R" & eno)
        Dim f = OpenItem("SearchToolStripMenuItem1")
        Find(Of TextBox)(f, "t_search").Text = mobile
        Find(Of Button)(f, "B_proceed").PerformClick()
        Assert.Equal("Found records 1", Find(Of Label)(f, "Ltotal").Text)
        Assert.Equal("Asha Nair", Find(Of Control)(f, "lsname").Text)
        Assert.Equal("Gopal Nair", Find(Of Control)(f, "lfname").Text)
        Assert.Equal(eno, Find(Of Control)(f, "leno").Text)
    End Sub

    <Fact>
    Public Sub MergeSidGivesTheListedStudentsTheRetainedSid()
        ' The stamp is 11 clock digits from ddHHmmssfff. The three registration numbers end 0001
        ' to 0003, and their sids end 0, 1 and 2.
        Dim stamp = DateTime.Now.ToString("ddHHmmssfff")
        Dim regnos = {"2604" & stamp & "0001", "2604" & stamp & "0002", "2604" & stamp & "0003"}
        For i = 0 To 2
            Exec("INSERT INTO registration (regno, sid, candidatename, dateofbirth, regcentre) VALUES (@p0, @p1, 'Ravi Kumar', '2011-02-03', 'HY')", regnos(i), "S" & stamp & i)
        Next
        Dim f = OpenItem("MergeSIDToolStripMenuItem")
        MiveZa.global1.DEFAULTUSER = "M" & stamp
        Dim n = 0
        ' The lambda captures n, which the For below uses as its loop variable, so each cmdAdd
        ' prompt gets regnos(n) for the current pass. Math.Min keeps the index at 2 once n reaches
        ' 3 after the loop.
        Typed = Function(prompt) regnos(Math.Min(n, 2))
        For n = 0 To 2
            Find(Of Button)(f, "cmdAdd").PerformClick()
            Pump()
        Next
        Typed = Nothing
        Dim grid = Find(Of DataGridView)(f, "DG1")
        Assert.Equal(3, grid.Rows.Count)
        ' Ticking row 2 and deleting it drops the third registration from the list, so the merge
        ' leaves its sid alone.
        grid.Rows(2).Cells(0).Value = True
        Find(Of Button)(f, "cmdDelete").PerformClick()
        grid = Find(Of DataGridView)(f, "DG1")
        Assert.Equal(2, grid.Rows.Count)
        grid.Rows(0).Cells(0).Value = True
        ' Row 0 is ticked and its cell click raised before merging. Afterwards the second
        ' registration must hold the first one's sid, while the dropped third keeps its own.
        Raise(grid, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
        Find(Of Button)(f, "cmdMerge").PerformClick()
        Assert.False(grid.Visible)
        Assert.Equal("S" & stamp & "0", Scalar("SELECT sid FROM registration WHERE regno = @p0", regnos(1)))
        Assert.Equal("S" & stamp & "2", Scalar("SELECT sid FROM registration WHERE regno = @p0", regnos(2)))
    End Sub

    <Fact>
    Public Sub BatchDetailsInsertsFindsAndEndsTheEnrolmentThenTheWholeBatch()
        Dim eno = Student()
        ' The batch name is HY-B plus the enrolment's last six characters.
        Dim batch = "HY-B" & eno.Substring(eno.Length - 6)
        Dim f = OpenItem("DetailsToolStripMenuItem", "BAX")
        Find(Of TextBox)(f, "tsearch").Text = eno
        ' The input box titled Insert Batch is answered YES only for this first Button3 click, and
        ' the answerer is stopped straight after.
        Dim yes = AnswerInputBox("Insert Batch", "YES")
        Find(Of Button)(f, "Button3").PerformClick()
        Pump()
        yes.Stop()
        Find(Of TextBox)(f, "teno").Text = eno
        Find(Of TextBox)(f, "tstudy").Text = "HY"
        Find(Of TextBox)(f, "tbatch").Text = batch
        Find(Of Button)(f, "binsert").PerformClick()
        Assert.Contains("Successfully Inserted.", Messages)
        Assert.Equal(batch, Scalar("SELECT batchcode FROM enrollment WHERE eno = @p0", eno))
        Find(Of Button)(f, "Button3").PerformClick()
        Assert.Equal("Found records 1", Find(Of Label)(f, "Ltotal").Text)
        Assert.Equal(batch, Find(Of TextBox)(f, "tbatch").Text)
        Find(Of TextBox)(f, "treason").Text = "left the batch"
        Find(Of Button)(f, "bend").PerformClick()
        Assert.Contains("Successfully Ended.", Messages)
        ' The stored reason must begin with the typed text, a hyphen and 10001, and its row must
        ' have an end date.
        Assert.StartsWith("left the batch-10001", Scalar("SELECT reason FROM batchassociation WHERE eno = @p0 AND endedon IS NOT NULL", eno))
        Dim other = Student()
        ' A second enrolment is tied to the same batch directly in batchassociation, so Button4
        ' has another open association to end.
        Exec("INSERT INTO batchassociation (eno, batch, cstudy, startedon) VALUES (@p0, @p1, 'HY', NOW())", other, batch)
        Find(Of TextBox)(f, "treason").Text = "batch closed"
        Find(Of Button)(f, "Button4").PerformClick()
        ' Two "Successfully Ended." messages are counted, one from bend and one from Button4.
        Assert.Equal(2, Messages.Where(Function(m) m = "Successfully Ended.").Count())
        Assert.StartsWith("batch closed-10001", Scalar("SELECT reason FROM batchassociation WHERE eno = @p0 AND endedon IS NOT NULL", other))
    End Sub

    <Fact>
    Public Sub StudentListExportsTheBatchOfTheCentreAndClass()
        Dim eno As String = Nothing
        Dim batch = BatchOf("HY-L", eno)
        Dim f = OpenItem("DetailsToolStripMenuItem1", "BAX")
        ChooseBatch(f, batch)
        Clear("ExportClassBatch.xlsx")
        Find(Of Button)(f, "Button3").PerformClick()
        Pump()
        Dim rows = Sheet("ExportClassBatch.xlsx")
        Assert.Equal("Asha Nair", Row(rows, "eno", eno)("candidatename"))
        ' The batch from BatchOf holds only its one enrolment, so the export has exactly one row.
        Assert.Single(rows)
    End Sub

    ' ---------------------------------------------------------------- MIS (Finance)

    ''' <summary>Home > MIS > Finance, then the MIS menu's item: the report screen it puts beside the menu.</summary>
    Friend Shared Function Mis(item As String) As Form
        ' The Finance shell keeps the MIS menu form in Panel1 and opens reports in Panel2. Last
        ' takes the most recently added form if Panel2 holds more than one.
        Dim shell = OpenItem("FinanceToolStripMenuItem2")
        Dim split = CType(shell.Controls.Find("SplitContainer1", True)(0), SplitContainer)
        Click(CType(split.Panel1.Controls(0), Form), item)
        Return split.Panel2.Controls.OfType(Of Form).Last()
    End Function

    Friend Shared Function Grid(f As Form) As DataGridView
        ' Single fails if Panel7 holds no grid or more than one.
        Return Find(Of Panel)(f, "Panel7").Controls.OfType(Of DataGridView).Single()
    End Function

    Friend Shared Function OddDay() As Date
        ' \ binds tighter than Mod, so this is the clock's milliseconds modulo 7000 added as days.
        ' The result falls between 1995-01-01 and 2014-03-01, a past day the tests use as a
        ' one-day range.
        Return New Date(1995, 1, 1).AddDays(DateTime.Now.Ticks \ 10000 Mod 7000)
    End Function

    <Fact>
    Public Sub TabSalesAndCollectionTotalTheTabletsOfTheDates()
        Dim day = OddDay()
        ' The two sales total 12000 + 3500 = 15500, and their collections 11000 + 3500 = 14500.
        ' These are the totals expected at the end of Label1.
        Exec("INSERT INTO tabsales (regno, centre, tabmodel, salesdate, amount, collectedon, collected) VALUES ('RT1', 'HY', 'Tab A', @p0, 12000, @p0, 11000), ('RT2', 'HY', 'Tab A', @p0, 3500, @p0, 3500)", day)
        Dim f = Mis("SalesToolStripMenuItem1")
        Go(f, "Button1", day.ToString("ddMMyyyy"), day.ToString("ddMMyyyy"))
        Assert.Equal(2, Grid(f).RowCount)
        Assert.EndsWith("15,500 __ 2 row(s)", Find(Of Label)(f, "Label1").Text)
        f = Mis("CollectionToolStripMenuItem1")
        Go(f, "Button1", day.ToString("ddMMyyyy"), day.ToString("ddMMyyyy"))
        Assert.EndsWith("14,500 __ 2 row(s)", Find(Of Label)(f, "Label1").Text)
    End Sub

    <Fact>
    Public Sub NeftModifyListsTheModificationsRaisedInTheDates()
        Dim day = OddDay()
        Exec("INSERT INTO neftmodify (neftslno, raisedby, centre, raisedon, status) VALUES ('91', '10001', 'HY', @p0, 'Raised')", day)
        Dim f = Mis("NEFTModifyToolStripMenuItem")
        Go(f, "Button1", day.ToString("ddMMyyyy"), day.ToString("ddMMyyyy"))
        Dim g = Grid(f)
        Assert.Equal(1, g.RowCount)
        Assert.Equal("91", g.Rows(0).Cells("neftslno").Value.ToString())
    End Sub

    <Fact>
    Public Sub MisEnrollmentDataExportsTheEnrolmentsWithFeeAndPaid()
        Dim eno = Student()
        ' A single due of 40000 and one DD of 15000 are expected as totalfee and paid in the MIS
        ' enrolment export.
        Exec("INSERT INTO dues (eno, feehead, amount, duedate) VALUES (@p0, 'TF', 40000, @p1)", eno, Today)
        Payment(eno, eno & "M1", "DD", 15000)
        Dim f = Mis("EnrollmentDataToolStripMenuItem")
        Clear("EnrData.xlsx")
        Go(f, "Button1")
        Dim r = Row(Sheet("EnrData.xlsx"), "eno", eno)
        Assert.Equal("40000", r("totalfee").Split("."c)(0))
        Assert.Equal("15000", r("paid").Split("."c)(0))
    End Sub

    ' ---------------------------------------------------------------- test schedules

    ''' <summary>Two class-09 registrations for a test centre's schedule; Home > Seating Plan with its date and centre
    ''' chosen, its registered counts loaded and one room laid out. Gives the centre, the date, the registrations and the class-09 count.</summary>
    Private Shared Function SeatingPlan(ByRef tc As String, ByRef day As Date, ByRef regnos As String(), ByRef class9 As String) As Form
        ' The stamp is ddHHmmssfff. The centre is Z plus the last two millisecond digits, and the
        ' day comes from characters 7 and 8. With ss 45 and fff 678 that gives Z78 and Today plus
        ' 20 + 56 days, so days range from 20 to 119 ahead.
        Dim stamp = DateTime.Now.ToString("ddHHmmssfff")
        tc = "Z" & stamp.Substring(9, 2)
        day = Today.AddDays(20 + CInt(stamp.Substring(7, 2)))
        Exec("INSERT IGNORE INTO testcentres (tccode, tcname, controlcentre) VALUES (@p0, 'Seating Hall', 'HY')", tc)
        Exec("INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname) VALUES ('P101', @p0, @p1, 'Admission Test')", tc, day)
        regnos = {"RZ" & stamp & "1", "RZ" & stamp & "2"}
        For Each r In regnos
            Exec("INSERT INTO registration (regno, candidatename, candidatemobile, currentclass, regcentre, testcentre, testdate, testname) " &
                 "VALUES (@p0, 'Nila Rao', '9800011122', '09', 'HY', @p1, @p2, 'Admission Test')", r, tc, day)
        Next
        ' The class-09 count is read from the table, so it includes any class-09 registrations
        ' already at that centre and day. The board's class-9 column is set to this count.
        class9 = Scalar("SELECT COUNT(*) FROM registration WHERE testcentre = @p0 AND testdate = @p1 AND currentclass = '09'", tc, day)
        Dim f = OpenItem("TestScheduleToolStripMenuItem")
        ' The date list holds yyyy-MM-dd text, and the test box is filled as code, a spaced hyphen
        ' and the centre name.
        Find(Of ComboBox)(f, "cmbtdate").SelectedItem = day.ToString("yyyy-MM-dd")
        Pump()
        Find(Of ComboBox)(f, "cmbtest").Text = tc & " - Seating Hall"
        Find(Of Button)(f, "btnp").PerformClick()
        ' One session and one room are entered before Button2 lays out the board.
        Find(Of TextBox)(f, "sessions").Text = "1"
        Find(Of TextBox)(f, "availroom").Text = "1"
        Find(Of Button)(f, "Button2").PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub SeatingPlanIsFinalisedReloadedExportedPrintedAndSentBySms()
        Dim tc As String = Nothing, day As Date, regnos As String() = Nothing, class9 As String = Nothing
        Dim f = SeatingPlan(tc, day, regnos, class9)
        Dim board = Find(Of DataGridView)(f, "board")
        ' Cells are set by column index on the board's first row: 1 takes 40, 2 the room name, and
        ' 7 the class-09 count, which must match the registrations.
        board.Item(1, 0).Value = "40"
        board.Item(2, 0).Value = "Hall A"
        board.Item(7, 0).Value = class9
        board.Item(16, 0).Value = "5001"
        board.Item(17, 0).Value = "6001"
        Find(Of Button)(f, "Button4").PerformClick()
        Pump()
        Assert.Contains("Finalised.", Messages)
        ' ToDictionary keys by regno and throws if a registration is seated twice. Both
        ' registrations must be in Hall A.
        Dim seated = Query("SELECT regno, room FROM testseating WHERE testcentre = @p0 AND testdate = @p1", tc, day).Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r(0)), Function(r) CStr(r(1)))
        Assert.Equal("Hall A", seated(regnos(0)))
        Assert.Equal("Hall A", seated(regnos(1)))
        ' Button2 and Button3 rebuild the board from what was finalised. The room and the class
        ' count must come back in the same cells.
        Find(Of Button)(f, "Button2").PerformClick()
        Find(Of Button)(f, "Button3").PerformClick()
        Assert.Equal("Hall A", board.Item(2, 0).Value.ToString())
        Assert.Equal(class9, board.Item(7, 0).Value.ToString())
        Clear("ExportRegDataSeatindPlan.xlsx")
        Find(Of Button)(f, "Button15").PerformClick()
        Pump()
        Assert.Equal("Hall A", Row(Sheet("ExportRegDataSeatindPlan.xlsx"), "Regno", regnos(1))("Roomname"))
        Find(Of Button)(f, "Button7").PerformClick()
        Pump()
        Dim report = Find(Of DataGridView)(OpenedHome.Controls.Find("Panel7", True)(0), "grid")
        ' Each report row is flattened into its formatted cell values joined by spaces, so one
        ' line can be checked for both the regno and the room.
        Dim lines = report.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))).ToList()
        Assert.Contains(lines, Function(l) l.Contains(regnos(0)) AndAlso l.Contains("Hall A"))
        ' Button1 on the report form swaps Panel7's content, so the form is fetched again from
        ' Panel7 after each click.
        f = CType(OpenedHome.Controls.Find("Panel7", True)(0).Controls(0), Form)
        Find(Of Button)(f, "Button1").PerformClick()
        f = CType(OpenedHome.Controls.Find("Panel7", True)(0).Controls(0), Form)
        Find(Of ComboBox)(f, "cmbtdate").SelectedItem = day.ToString("yyyy-MM-dd")
        Find(Of ComboBox)(f, "cmbtest").Text = tc & " - Seating Hall"
        Find(Of Button)(f, "Button13").PerformClick()
        Dim sms = CType(OpenedHome.Controls.Find("Panel7", True)(0).Controls(0), Form)
        Find(Of Button)(sms, "btnp").PerformClick()
        Assert.Contains("SMS sent.", Messages)
        ' The LIKE pattern starts with % only, so it matches a queued message that ends with the
        ' first regno. That message must name the room.
        Assert.Contains("room Hall A", Scalar("SELECT message FROM smsqueue WHERE message LIKE @p0", "%" & regnos(0)))
    End Sub

    <Fact>
    Public Sub SeatingPlanRefusesAClassOverItsRegistrationsAndSavesOnceCorrected()
        Dim tc As String = Nothing, day As Date, regnos As String() = Nothing, class9 As String = Nothing
        Dim f = SeatingPlan(tc, day, regnos, class9)
        Dim board = Find(Of DataGridView)(f, "board")
        board.Item(1, 0).Value = "40"
        board.Item(2, 0).Value = "Hall B"
        board.CurrentCell = board.Item(7, 0)
        ' One over the count is tried first, then the count itself. With a count of 2, column 12
        ' shows 3 and column 13 shows 37 on the first pass, and the save is refused. On the second
        ' pass they show 2 and 38, and the save goes through.
        For Each n In {CInt(class9) + 1, CInt(class9)}
            board.Item(7, 0).Value = n.ToString()
            Raise(board, "OnCellEndEdit", New DataGridViewCellEventArgs(7, 0))
            Assert.Equal(n, CInt(board.Item(12, 0).Value))
            Assert.Equal(40 - n, CInt(board.Item(13, 0).Value))
            Find(Of Button)(f, "btnsave").PerformClick()
        Next
        ' The filtered messages must appear in this order: the refusal first, then the save.
        Assert.Equal({"Error in count of class 9", "Saved."}, Messages.Where(Function(m) m.StartsWith("Error in count") OrElse m = "Saved.").ToArray())
        ' The test date is passed as yyyy-MM-dd text, and exactly one row must be saved with
        ' remaining at 40 minus the class-09 count.
        Dim saved = Query("SELECT roomname, class9, allocated, remaining FROM seatingplan WHERE testcentre = @p0 AND testdate = @p1", tc, day.ToString("yyyy-MM-dd"))
        Assert.Equal(1, saved.Rows.Count)
        Assert.Equal("Hall B", saved.Rows(0)("roomname").ToString())
        Assert.Equal(class9, saved.Rows(0)("class9").ToString())
        Assert.Equal((40 - CInt(class9)).ToString(), saved.Rows(0)("remaining").ToString())
    End Sub

    <Fact>
    Public Sub ModifyTestScheduleShowsTheScheduleAndStopsItsOnlineRegistration()
        Dim stamp = DateTime.Now.ToString("ddHHmmssfff")
        ' The centre is Y plus the last two millisecond digits, and the first millisecond digit
        ' sets the day 40 to 49 days ahead.
        Dim tc = "Y" & stamp.Substring(9, 2)
        Dim day = Today.AddDays(40 + CInt(stamp.Substring(8, 1)))
        Exec("INSERT IGNORE INTO testcentres (tccode, tcname, controlcentre) VALUES (@p0, 'Schedule Hall', 'HY')", tc)
        Exec("INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname) VALUES ('P101', @p0, @p1, 'Admission Test')", tc, day)
        ' INSERT IGNORE may keep a schedule row left by an earlier run, so stoponline is reset to
        ' 0 first for the Open check to hold.
        Exec("UPDATE schedules SET stoponline = 0 WHERE testcentrecode = @p0 AND testdate = @p1", tc, day)
        Dim shell = OpenItem("ModifyTestScheduleToolStripMenuItem")
        Dim split1 = CType(shell.Controls.Find("SplitContainer1", True)(0), SplitContainer)
        ' The shell's left pane holds the search form and its right pane the flags form; both are
        ' taken from SplitContainer1.
        Dim search = CType(split1.Panel1.Controls(0), Form)
        Find(Of TextBox)(search, "tprogram").Text = "P101"
        Find(Of TextBox)(search, "ttest").Text = tc
        Find(Of TextBox)(search, "tdate").Text = day.ToString("ddMMyyyy")
        Find(Of Button)(search, "binsert").PerformClick()
        Dim shown = Find(Of DataGridView)(shell, "dgshow")
        Assert.Equal("Open", shown.Rows(0).Cells("online").Value.ToString())
        Dim flags = CType(split1.Panel2.Controls(0), Form)
        Find(Of CheckBox)(flags, "c1").Checked = True
        Find(Of Button)(flags, "binsert").PerformClick()
        shown = Find(Of DataGridView)(shell, "dgshow")
        Assert.Equal("Stopped", shown.Rows(0).Cells("online").Value.ToString())
        ' Ticking c1 and saving must show Stopped in the grid and leave stoponline at 1 in the
        ' table.
        Assert.Equal("1", Scalar("SELECT stoponline FROM schedules WHERE testcentrecode = @p0 AND testdate = @p1", tc, day))
    End Sub

    <Fact>
    Public Sub UploadTestScheduleAsksForAnUnknownPlanThenSavesTheSchedules()
        Dim stamp = DateTime.Now.ToString("ddHHmmssfff")
        Dim plan = "TP" & stamp
        ' The day is 60 plus the last two millisecond digits of the stamp, so 60 to 159 days
        ' ahead.
        Dim day = Today.AddDays(60 + CInt(stamp.Substring(9, 2)))
        Dim path = IO.Path.GetTempPath() & "schedules" & stamp & ".xlsx"
        Using p As New ExcelPackage()
            Dim ws = p.Workbook.Worksheets.Add("Schedules")
            Dim cells = {"programcode", "testcentrecode", "testdate", "testname", "tpcode", "P101", "U" & stamp.Substring(9, 2), day.ToString("yyyy-MM-dd"), "Upload Test", plan}
            ' The first five entries are the header and the next five the data row. Each pass
            ' writes column c + 1 of both rows.
            For c = 0 To 4
                ws.Cells(1, c + 1).Value = cells(c)
                ws.Cells(2, c + 1).Value = cells(c + 5)
            Next
            p.SaveAs(New FileInfo(path))
        End Using
        ' The file dialog is answered with this workbook until pick.Stop in the Finally, across
        ' both openings of the screen.
        Dim pick = AnswerFileDialog(path)
        Try
            Dim f = OpenItem("UploadTestscheduleToolStripMenuItem")
            ' The first opening finds the sheet's tpcode unknown and asks for the plan. Button3
            ' then saves the plan, and the second opening stores the schedule under it.
            Assert.Contains("Please insert Test Plan details", Messages)
            Find(Of TextBox)(f, "tpcode").Text = plan
            Find(Of TextBox)(f, "tpname").Text = "Upload plan"
            Find(Of TextBox)(f, "tdetails").Text = "One session"
            Find(Of Button)(f, "Button3").PerformClick()
            Assert.Equal("Upload plan", Scalar("SELECT tpname FROM testplans WHERE tpcode = @p0", plan))
            f = OpenItem("UploadTestscheduleToolStripMenuItem")
            Assert.Equal("Upload Test", Scalar("SELECT testname FROM schedules WHERE tpcode = @p0 AND testdate = @p1", plan, day))
        Finally
            pick.Stop()
        End Try
    End Sub

    ''' <summary>A workbook in the temp folder with one sheet of a header row and the rows given.</summary>
    Private Shared Function Workbook(sheet As String, ParamArray rows()() As Object) As String
        ' The time suffix gives each workbook its own file. rows(0) becomes the header row, and
        ' each array after it becomes one row below.
        Dim path = IO.Path.GetTempPath() & sheet & DateTime.Now.ToString("HHmmssfff") & ".xlsx"
        Using p As New ExcelPackage()
            Dim ws = p.Workbook.Worksheets.Add(sheet)
            For r = 0 To rows.Length - 1
                For c = 0 To rows(r).Length - 1
                    ws.Cells(r + 1, c + 1).Value = rows(r)(c)
                Next
            Next
            p.SaveAs(New FileInfo(path))
        End Using
        Return path
    End Function

    <Fact>
    Public Sub CreateCouponsImportsTheSheetsCoupons()
        Dim code = Unique("CP")
        Dim pick = AnswerFileDialog(Workbook("Sheet1", {"CouponCode", "Discount", "ValidTill"}, {code, "500", Today.AddDays(30).ToString("yyyy-MM-dd")}))
        Try
            Dim f = OpenItem("CreateCouponsToolStripMenuItem")
            Dim grid = Find(Of DataGridView)(f, "dgresult")
            Assert.Contains(grid.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("CouponCode").Value) = code AndAlso CStr(r.Cells("Result").Value) = "Created")
            ' The Discount comes back as the text 500.00.
            Assert.Equal("500.00", Scalar("SELECT Discount FROM RCoupon WHERE CouponCode = @p0", code))
        Finally
            pick.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub BatchImportAssociatesTheSheetsEnrolmentsWithTheirBatches()
        Dim eno = Student()
        Dim batch = "HY-I" & eno.Substring(eno.Length - 6)
        ' The sheet links this enrolment to a new HY batch, named from its last six characters.
        ' The enrolment's batchcode must carry that batch after Button2's import.
        Dim pick = AnswerFileDialog(Workbook("Sheet1", {"eno", "batch", "cstudy"}, {eno, batch, "HY"}))
        Try
            Dim f = OpenItem("DetailsToolStripMenuItem", "BAX")
            Find(Of Button)(f, "Button2").PerformClick()
            Pump()
        Finally
            pick.Stop()
        End Try
        Assert.Contains("1 associations imported", Messages)
        Assert.Equal(batch, Scalar("SELECT batchcode FROM enrollment WHERE eno = @p0", eno))
    End Sub

    <Fact>
    Public Sub RegistrationCountSplitsTheTestDatesRegistrationsByCentreAndClass()
        Dim day = OddDay()
        For i = 1 To 3
            ' Two of the three registrations are class 09 and the third is class 10, all at T01 on
            ' the one odd day.
            Exec("INSERT INTO registration (regno, candidatename, currentclass, regcentre, testcentre, testdate) VALUES (@p0, 'Count Student', @p1, 'HY', 'T01', @p2)",
                 Unique("RC") & i, If(i = 3, "10", "09"), day)
        Next
        Dim f = OpenItem("RegistrationDataToolStripMenuItem", "XED")
        Find(Of TextBox)(f, "t_td").Text = day.ToString("ddMMyyyy")
        Find(Of Button)(f, "Button4").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "dgins")
        ' Rows are narrowed to centre T01 and keyed by class. ToDictionary throws if a class
        ' appears twice for that centre.
        Dim counts = grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells("TestCentre").Value) = "T01").ToDictionary(Function(r) CStr(r.Cells("Class").Value), Function(r) CInt(r.Cells("Registrations").Value))
        Assert.Equal(2, counts("09"))
        Assert.Equal(1, counts("10"))
    End Sub

    <Fact>
    Public Sub RegistrationAddsSchoolsAndPicksOneOfThoseFound()
        Dim name = Unique("Lotus Vidya ")
        Dim reg = OpenItem("NewToolStripMenuItem")
        Find(Of RadioButton)(reg, "optFresh").Checked = True
        Find(Of Button)(reg, "btnGo").PerformClick()
        Dim ids As New List(Of String)
        For Each suffix In {" East", " West"}
            Find(Of Button)(reg, "btnAddSchool").PerformClick()
            ' Single needs exactly one add-school dialog open, so the one from the previous pass
            ' must already be gone.
            Dim add = Application.OpenForms.OfType(Of MiveZa.AddSch).Single()
            Find(Of TextBox)(add, "tname").Text = name & suffix
            Find(Of TextBox)(add, "spin").Text = "560001"
            ' Leaving the PIN box fills the city list, which must then include Bengaluru North for
            ' PIN 560001.
            Raise(Find(Of TextBox)(add, "spin"), "OnLostFocus", EventArgs.Empty)
            Dim city = Find(Of ComboBox)(add, "cmbcity")
            Assert.Contains("Bengaluru North", city.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            city.Text = "Bengaluru North"
            Find(Of Button)(add, "OK_Button").PerformClick()
            Dim added = Messages.Last()
            Assert.StartsWith("School Added with ID ", added)
            ' The new school's id is whatever follows the fixed prefix of the last message.
            ids.Add(added.Substring("School Added with ID ".Length))
        Next
        Assert.Equal(name & " West", Scalar("SELECT schoolname FROM schools WHERE schoolid = @p0", ids(1)))
        Find(Of TextBox)(reg, "txtSchName").Text = name
        Find(Of Button)(reg, "btnFetchSchool").PerformClick()
        Pump()
        Dim pick = Application.OpenForms.OfType(Of MiveZa.SchoolsN).Single()
        Dim found = Find(Of DataGridView)(pick, "dgschool")
        ' The new-row placeholder is not counted, so both schools saved under the name must be
        ' listed.
        Assert.Equal(2, found.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        found.ClearSelection()
        found.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = name & " West").Selected = True
        Find(Of Button)(pick, "B_Proceed").PerformClick()
        ' Choosing the West row and proceeding must put that school's id into txtSchID.
        Assert.Equal(ids(1), Find(Of TextBox)(reg, "txtSchID").Text)
    End Sub

    <Fact>
    Public Sub RegistrationAddsASchoolWithAnApostropheOnce()
        Dim name = Unique("St. Mary's ")
        Dim reg = OpenItem("NewToolStripMenuItem")
        Find(Of RadioButton)(reg, "optFresh").Checked = True
        Find(Of Button)(reg, "btnGo").PerformClick()
        For i = 1 To 2
            Find(Of Button)(reg, "btnAddSchool").PerformClick()
            Dim add = Application.OpenForms.OfType(Of MiveZa.AddSch).Single()
            Find(Of TextBox)(add, "tname").Text = name
            Find(Of TextBox)(add, "spin").Text = "560001"
            Find(Of Button)(add, "OK_Button").PerformClick()
            ' Only the second pass closes the dialog here. The first pass's Single already
            ' required just one dialog open.
            If i = 2 Then add.Close()
        Next
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM schools WHERE schoolname = @p0", name))
        ' The count of one and the last message show that the second add of the same apostrophe
        ' name was refused.
        Assert.Equal("This school name already found", Messages.Last())
    End Sub

    <Fact>
    Public Sub EditDetailsLoadsTheStudentAndFindsTheSchool()
        Dim eno = Student()
        ' The school name ends with the enrolment's last eight characters, so the lookup by name
        ' returns only this school.
        Dim school = "Cedar Grove " & eno.Substring(eno.Length - 8)
        Exec("UPDATE registration SET dateofbirth = '2011-07-14', fathername = 'Gopal Nair', candidatemailid = 'asha@example.com', city = 'Kochi' WHERE regno = @p0", "R" & eno)
        Exec("INSERT INTO schools (schoolname, city, pin, board) VALUES (@p0, 'Kochi', '682001', 'CBSE')", school)
        Dim id = Scalar("SELECT schoolid FROM schools WHERE schoolname = @p0", school)
        Click(EditEnrolment(eno), "EditDetailsToolStripMenuItem")
        Dim f = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.Updatedetails)().Single()
        Assert.Equal("Asha Nair", Find(Of TextBox)(f, "tcname").Text)
        ' The date of birth stored as 2011-07-14 is expected in the box as ddMMyyyy, 14072011.
        Assert.Equal("14072011", Find(Of TextBox)(f, "tdob").Text)
        Assert.Equal("Gopal Nair", Find(Of TextBox)(f, "tfname").Text)
        Assert.Equal("Kochi", Find(Of TextBox)(f, "tcity").Text)
        Find(Of TextBox)(f, "FTSchN").Text = school
        Find(Of Button)(f, "Button11").PerformClick()
        ' Button11 looks the school up by the name in FTSchN, and schid must show the id read from
        ' the table.
        Assert.Equal(id, Find(Of Control)(f, "schid").Text)
    End Sub

    <Fact>
    Public Sub TransferOfTheProgrammeOffersTheProgrammesToMoveTo()
        Dim eno = Student()
        Click(EditEnrolment(eno), "TransferToolStripMenuItem")
        Dim kind = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.transfer2)().Single()
        Find(Of RadioButton)(kind, "rbprogram").Checked = True
        ' the shell keeps this pane collapsed to a sliver, where a button takes no PerformClick; the click is raised
        Raise(Find(Of Button)(kind, "Button2"), "OnClick", EventArgs.Empty)
        Dim request = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.transfer3)().Single()
        Assert.Equal("HY", Find(Of ComboBox)(request, "cmbcentre").Text)
        Dim programs = Find(Of ComboBox)(request, "cmbprogram")
        Assert.True(programs.Enabled)
        ' The first active programme code, with a NULL active counting as active, must begin one
        ' of the listed entries. The centre box stays fixed at HY and disabled.
        Dim first = Scalar("SELECT programcode FROM programs WHERE IFNULL(active, 1) = 1 ORDER BY programcode LIMIT 1")
        Assert.Contains(programs.Items.Cast(Of Object).Select(Function(o) o.ToString()), Function(i) i.StartsWith(first))
        Assert.False(Find(Of ComboBox)(request, "cmbcentre").Enabled)
    End Sub

End Class
