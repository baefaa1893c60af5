' Drives the registration, follow-up, fee-calculator, fee-plan and transfer-fee screens through
' their controls as a user would, then checks both what the screens show and what they wrote to
' the database. Each test signs in and seeds its own rows with Query or Exec. The keys come from
' timestamps or Unique, so runs do not collide. It then sets the global1 fields used by the
' screen, creates and shows the form, fills controls found by name and clicks buttons with
' PerformClick. Reg, FilledRegNrl, AdditionalFeeScreen, TypedConcession and PrintedWithoutAnyPhoto
' build the shared starting states. Assertions pass the collected Messages as failure text, so a
' failing test shows what the screen reported.
Imports System.IO
Imports System.Reflection

''' <summary>
''' Screens (registration, follow-ups, fee calculators, fee plans, transfer fee) against the
''' procedures of db/sovereign.sql.
''' </summary>
Public Class RegistrationAndFeeScreensTests

    <Fact>
    Public Sub NewRegistrationGivesSidRegIdRegistrationNumberHallTicketAndMail()
        SignIn()
        Dim td = Schedule(5)
        Dim home As New MiveZa.Home
        home.Show()
        ' Mobile is "9" plus HHmmssfff, ten digits that differ between runs, so the registration
        ' found later belongs to this test.
        Dim mobile = "9" & DateTime.Now.ToString("HHmmssfff")
        Dim f = NewRegistrationScreen(home, td, mobile, "asha@example.com", "Female", "Asha", "Ravi", "2")
        ' The student id appears only once the screen has accepted the candidate's details; if it
        ' is empty the test fails and shows the screen's messages.
        Dim sid = Find(Of Control)(f, "txtSID").Text
        Assert.True(sid <> "", String.Join(" | ", Messages))
        ' 650 is the test fee the screen shows for this programme and test date, and the same
        ' amount is expected later in registration.amount.
        Assert.Equal("650", Find(Of TextBox)(f, "txtTF").Text)
        Find(Of RadioButton)(f, "optCash").Checked = True
        Find(Of Button)(f, "btnRNo").PerformClick()
        ' Clicking btnRNo with cash chosen assigns the registration number; 19 characters matches
        ' numbers built as in Reg: "0426" plus fifteen timestamp characters.
        Dim regno = Find(Of Control)(f, "txtRegNo").Text
        Assert.Equal(19, regno.Length)
        ' The printed hall ticket is expected in the temp folder, named after the registration
        ' number.
        Dim pdf = Path.GetTempPath() & regno & ".pdf"
        Find(Of Button)(f, "btnPrint").PerformClick()
        Find(Of Button)(f, "btnEMail").PerformClick()
        ' Home is closed before the database and file checks, so the screen's work is over when
        ' they run.
        home.Close()
        Assert.Contains("EMail has been sent.", Messages)
        Assert.Equal("asha@example.com", Query("SELECT sendto FROM emailqueue WHERE regno = @p0", regno).Rows(0)(0).ToString())
        ' One row read back checks the name, the sid the screen showed, the pay mode and the
        ' amount together.
        Dim row = Query("SELECT candidatename, sid, paymode, amount, billno FROM registration WHERE regno = @p0", regno).Rows(0)
        Assert.Equal("Asha", row(0).ToString())
        Assert.Equal(sid, row(1).ToString())
        Assert.Equal("Cash", row(2).ToString())
        Assert.Equal(650D, CDec(row(3)))
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        ' PdfText reads the printed file, so the name must be in the PDF itself and not only in
        ' the database.
        Assert.Contains("Asha", PdfText(pdf))
    End Sub

    ''' <summary>A registration of test date td at test centre tc (future by default).</summary>
    Private Shared Function Reg(name As String, mobile As String, Optional tc As String = "901", Optional paymode As String = "Cash",
                                Optional td As Date = Nothing) As String
        ' The regno is "0426" plus the first fifteen characters of MMddHHmmssfffffff, which run
        ' from the month down to ten-microsecond digits, making 19 characters in all. The sid
        ' reuses the characters from index 8 on, with "S" in front.
        Dim regno = "0426" & DateTime.Now.ToString("MMddHHmmssfffffff").Substring(0, 15)
        ' A Date parameter left as Nothing equals Date.MinValue, so the test date defaults to five
        ' days from today, the date RegCount later searches on.
        If td = Nothing Then td = DateTime.Today.AddDays(5)
        ' Pay mode, test centre and test date vary per caller, while the fee is fixed at 650 and
        ' the status at 'Registered'.
        Query("INSERT INTO registration (regno, sid, candidatename, fathername, candidatemobile, regcentre, regdate, testcentre, testdate, programcode, testname, paymode, amount, regby, status) " &
              "VALUES (@p0, @p1, @p2, 'Ravi', @p3, 'HY', NOW(), @p4, @p5, '9001', 'NSAT', @p6, 650, '10001', 'Registered')", regno, "S" & regno.Substring(8), name, mobile, tc, td, paymode)
        ' Only ten-microsecond precision is kept in regno, so back-to-back calls could repeat it;
        ' the 2 ms pause makes the next call's timestamp differ.
        Threading.Thread.Sleep(2)
        Return regno
    End Function

    <Fact>
    Public Sub RegistrationSearchByMobileShowsTheRegistration()
        SignIn()
        Dim mobile = "8" & DateTime.Now.ToString("HHmmssfff")
        Dim regno = Reg("Kiran Rao", mobile)
        Dim f As New MiveZa.regsearch
        f.Show()
        ' Searching by this fresh mobile should find exactly this one registration, shown in
        ' lsname and lregno, with the count in Ltotal.
        Find(Of TextBox)(f, "t_search").Text = mobile
        Find(Of Button)(f, "B_proceed").PerformClick()
        Dim name = Find(Of Control)(f, "lsname").Text, shown = Find(Of Control)(f, "lregno").Text, total = Find(Of Control)(f, "Ltotal").Text
        ' All three values are read before the form is closed.
        f.Close()
        Assert.Equal("Kiran Rao", name)
        Assert.Equal(regno, shown)
        Assert.Equal("Found records 1", total)
    End Sub

    <Fact>
    Public Sub RegistrationCountSplitsTheTestDatesRegistrationsByMode()
        SignIn()
        ' A centre code of "Z" plus seven time digits is used only by this run's two
        ' registrations, so its counts come to exactly one per mode.
        Dim tc = "Z" & DateTime.Now.ToString("HHmmssf")
        Query("INSERT INTO testcentres (tccode, tcname, controlcentre) VALUES (@p0, 'Count Centre', 'HY')", tc)
        Reg("Anu", "8000000001", tc, "Cash")
        Reg("Binu", "8000000002", tc, "Paytm")
        Dim f As New MiveZa.RegCount
        f.Show()
        ' The date typed is Reg's default test date, in the ddMMyyyy form the screen takes.
        Find(Of TextBox)(f, "t_testdate").Text = DateTime.Today.AddDays(5).ToString("ddMMyyyy")
        Find(Of Button)(f, "Button2").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "dgresult")
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString() = tc)
        ' In the result grid, cell 0 is the centre, cell 4 the cash count, cell 6 the count for
        ' the second mode and cell 9 the total, so 1 + 1 = 2.
        Dim cash = row.Cells(4).Value.ToString(), paytm = row.Cells(6).Value.ToString(), total = row.Cells(9).Value.ToString()
        f.Close()
        Assert.Equal("1", cash)
        Assert.Equal("1", paytm)
        Assert.Equal("2", total)
    End Sub

    <Fact>
    Public Sub PendingOnlineRegistrationsListTheUnpaidRegIds()
        SignIn()
        Dim td = DateTime.Today.AddDays(6)
        Dim regid = Unique("P")
        ' A regrequests row with a test fee and no registration is what the follow-up screen is
        ' expected to list as pending; its regid is unique.
        Query("INSERT INTO regrequests (regid, sid, class, programcode, regcentre, testcentre, testdate, testfee, createdon) VALUES (@p0, 'S1', '10', '9001', 'HY', '901', @p1, 650, NOW())", regid, td)
        Dim f As New MiveZa.regfollow
        f.Show()
        Find(Of TextBox)(f, "t_testdate").Text = td.ToString("ddMMyyyy")
        Find(Of Button)(f, "Button2").PerformClick()
        ' Only the first cell of each row, the regid, is collected.
        Dim ids = Find(Of DataGridView)(f, "dgresult").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString()).ToList()
        f.Close()
        Assert.Contains(regid, ids)
    End Sub

    <Fact>
    Public Sub RegistrationReversalLooksUpAndCancelsTheRegistration()
        SignIn()
        Dim regno = Reg("Meena Iyer", "8000000003")
        Dim f As New MiveZa.cancelreg
        f.Show()
        Find(Of TextBox)(f, "tregno").Text = regno
        ' Button1 looks up the number, and a 'Registered' row is expected to show with status
        ' "Valid".
        Find(Of Button)(f, "Button1").PerformClick()
        Assert.Equal("Meena Iyer", Find(Of TextBox)(f, "tname").Text)
        Assert.Equal("Valid", Find(Of TextBox)(f, "tstatus").Text)
        ' A reason is typed before Button2 cancels the registration.
        Find(Of TextBox)(f, "treason").Text = "Duplicate registration"
        Find(Of Button)(f, "Button2").PerformClick()
        f.Close()
        Assert.Contains(Messages, Function(m) m.Contains(regno & " cancelled"))
        ' The cancel must both report "<regno> cancelled" and change the stored status.
        Assert.Equal("Cancelled", Query("SELECT status FROM registration WHERE regno = @p0", regno).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub RegistrationReversalWithoutTheRightKeepsHomeOpen()
        ' No SignIn is done here; OpenItem opens the menu item on a new Home, and the test expects
        ' a refusal for lack of rights.
        OpenItem("RegistrationReversalToolStripMenuItem1", newHome:=True)
        Try
            Assert.Contains("Sorry! You don't have enough rights", Messages)
            ' The refusal must not close Home.
            Assert.False(OpenedHome.IsDisposed)
        Finally
            ' Closing in Finally keeps a failed assertion from leaving Home open for later tests.
            OpenedHome.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MRegistrationCashIsRecordedAgainstItsRegistration()
        SignIn()
        ' The registration starts as Online, so its change to Cash after collection can be seen.
        Dim regno = Reg("Sita Ram", "8000000004", paymode:="Online")
        Dim passcode = Unique("M")
        ' The mreg row ties the passcode to the registration with an amount of 600.
        Query("INSERT INTO mreg (passcode, regno, amount) VALUES (@p0, @p1, 600)", passcode, regno)
        Dim f As New MiveZa.mreg
        f.Show()
        Find(Of TextBox)(f, "tpc").Text = passcode
        Find(Of TextBox)(f, "tfee").Text = "600"
        ' Proceeding with the passcode and a fee of 600 is expected to fill tregno from the mreg
        ' row.
        Find(Of Button)(f, "B_proceed").PerformClick()
        Dim shown = Find(Of Control)(f, "tregno").Text
        f.Close()
        Assert.Equal(regno, shown)
        ' The join checks that the collected amount and centre went to mreg and that the linked
        ' registration's pay mode became Cash.
        Dim row = Query("SELECT m.amountc, m.regcentre, r.paymode, r.amount FROM mreg m JOIN registration r ON r.regno = m.regno WHERE m.passcode = @p0", passcode).Rows(0)
        Assert.Equal("600", row(0).ToString())
        Assert.Equal("HY", row(1).ToString())
        Assert.Equal("Cash", row(2).ToString())
    End Sub

    <Fact>
    Public Sub FeePlanSearchListsThePlansInstalments()
        SignIn()
        Dim code = Unique("FPSR")
        Query("INSERT INTO feeplans (feeplancode, centre, program, feeplanname) VALUES (@p0, 'HY', '9001', 'Two year plan')", code)
        ' Two TF instalments of 50000 and 40000, each with stax 18.
        Query("INSERT INTO feeplandetails (feeplancode, favour, category, insdate, mode, feehead, fee, stax) VALUES (@p0, 'FEE FL', 'Course Fee', 'On Admission', 'DD', 'TF', 50000, 18), (@p0, 'FEE FL', 'Course Fee', '01-06-2027', 'PDC', 'TF', 40000, 18)", code)
        Dim f As New MiveZa.v_feeplan
        f.Show()
        Find(Of TextBox)(f, "t_feeplan").Text = code
        Find(Of Button)(f, "b_search").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "DataGridView1")
        ' Total is fee plus 18 percent: 50000 × 1.18 = 59000 and 40000 × 1.18 = 47200. The grid's
        ' new-row placeholder is skipped.
        Dim totals = grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("Total").Value.ToString()).ToList()
        f.Close()
        Assert.Equal({"59000", "47200"}, totals)
    End Sub

    <Fact>
    Public Sub ScholarshipPickFillsItsHeadsAndValues()
        SignIn()
        ' A time-stamped name keeps this scholarship apart from any others in the list.
        Dim name = "Merit SP " & DateTime.Now.ToString("HHmmssfff")
        ' With Programs and Centres set to '*', the row is expected to be offered, and ValueType
        ' 'PER' to check RadioButton1.
        Query("INSERT INTO Scholarship (ScholarshipName, ScholType, FeeHeads, SValue, ValueType, Programs, Centres) VALUES (@p0, 'Scholarship', 'TF', '25', 'PER', '*', '*')", name)
        Dim f As New MiveZa.feecalc2
        f.Show()
        Dim types = Find(Of ComboBox)(f, "ComboBox2"), names = Find(Of ComboBox)(f, "ComboBox1")
        ' Choosing the type fills ComboBox1 with names; choosing a name then fills the heads and
        ' values.
        types.SelectedItem = "Scholarship"
        Assert.Contains(name, names.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        names.SelectedItem = name
        Dim heads = Find(Of TextBox)(f, "TextBox2").Text, values = Find(Of TextBox)(f, "TextBox1").Text
        Dim percent = Find(Of RadioButton)(f, "RadioButton1").Checked
        f.Close()
        Assert.Equal("TF", heads)
        Assert.Equal("25", values)
        Assert.True(percent)
    End Sub

    <Fact>
    Public Sub TransferFeeIsCollectedAsADueAndItsPayment()
        SignIn()
        Dim eno = Unique("E")
        Query("INSERT INTO enrollment (eno, cstudy, status) VALUES (@p0, 'HY', 'Active')", eno)
        ' The enrolment number is put in global1.current_eno before the screen is created.
        MiveZa.global1.current_eno = eno
        Dim f As New MiveZa.Transferfee
        f.Show()
        Find(Of TextBox)(f, "tamt").Text = "1180"
        Find(Of ComboBox)(f, "cmbmode").Text = "DD"
        Find(Of TextBox)(f, "tdate").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "tins").Text = "445566"
        Find(Of ComboBox)(f, "cmbbank").Text = "Axis Bank"
        ' Button2 is expected to record both a due and a payment for the enrolment.
        Find(Of Button)(f, "Button2").PerformClick()
        f.Close()
        Dim due = Query("SELECT amount, feehead FROM dues WHERE eno = @p0", eno).Rows(0)
        ' The due is 1000 while the payment keeps the full 1180, since 1000 plus 18 percent is
        ' 1180.
        Assert.Equal("1000", due(0).ToString())
        Dim pay = Query("SELECT amount, insno, bank FROM payments WHERE eno = @p0", eno).Rows(0)
        Assert.Equal(1180D, CDec(pay(0)))
        Assert.Equal("445566", pay(1).ToString())
    End Sub

    <Fact>
    Public Sub StudentsOfAMobileAreListedForRegNrlT()
        SignIn()
        Dim mobile = "7" & DateTime.Now.ToString("HHmmssfff")
        Dim sid = "MB" & DateTime.Now.ToString("ddHHmmssff")
        Query("INSERT INTO students (sid, firstname, ffirstname, prefmobile, dateofbirth) VALUES (@p0, 'Nila', 'Raj', @p1, '2011-02-03')", sid, mobile)
        ' global1.MobileNo is set before the screen is created, and the grid should then list the
        ' student with that mobile.
        MiveZa.global1.MobileNo = mobile
        Dim f As New MiveZa.RegNrlT_Mobile
        f.Show()
        ' Pump runs after Show and before the grid is read.
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgschol")
        ' Every cell is turned into a string, with null values becoming "", so the sid and first
        ' name are found whichever columns hold them.
        Dim cells = grid.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) If(c.Value, "").ToString())).ToList()
        f.Close()
        Assert.Contains(sid, cells)
        Assert.Contains("Nila", cells)
    End Sub

    ''' <summary>RegNrl filled for a fresh candidate paying cash (its test fee found); the mobile in Tag.</summary>
    Private Shared Function FilledRegNrl(td As Date) As Form
        Dim f As New MiveZa.RegNrl
        f.Show()
        Pump()
        Find(Of RadioButton)(f, "rbfresh").Checked = True
        Find(Of TextBox)(f, "sprogram").Text = "9001"
        Find(Of TextBox)(f, "stestcentre").Text = "901"
        Find(Of TextBox)(f, "stestdate").Text = td.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "sstudycentre").Text = "HY"
        Find(Of TextBox)(f, "tclass").Text = "10"
        Find(Of TextBox)(f, "sname1").Text = "Pooja"
        Find(Of TextBox)(f, "fname1").Text = "Mohan"
        Find(Of TextBox)(f, "tdob").Text = "05052011"
        Find(Of RadioButton)(f, "rbfmale").Checked = True
        ' The mobile is kept in f.Tag so callers can match it against the saved registration.
        f.Tag = "9" & DateTime.Now.ToString("HHmmssfff")
        Find(Of TextBox)(f, "cmobile").Text = f.Tag.ToString()
        Find(Of RadioButton)(f, "rbpmob1").Checked = True
        Find(Of ComboBox)(f, "cmbstate").Text = "Telangana"
        Find(Of ComboBox)(f, "cmbCountry").Text = "India"
        Find(Of Control)(f, "schid").Text = "1"
        ' An 11-digit base, "3" plus ten time digits, gets its Verhoeff check digit appended,
        ' giving a 12-digit number with a valid check digit.
        Dim aadhaar = "3" & DateTime.Now.ToString("ddHHmmssff")
        Find(Of TextBox)(f, "tAdhaar").Text = aadhaar & MiveZa.global1.generateVerhoeff(aadhaar)
        Find(Of RadioButton)(f, "rbcash").Checked = True
        ' Checking for 650 before returning makes a failed fee lookup report the screen's
        ' messages.
        Assert.True(Find(Of Control)(f, "testfee").Text = "650", String.Join(" | ", Messages))
        Return f
    End Function

    <Fact>
    Public Sub NormalRegistrationPrintSavesTheRegistrationAndItsHallTicket()
        SignIn()
        ' The date from Schedule(4) is both typed into the screen and compared with the stored
        ' testdate.
        Dim td = Schedule(4)
        Dim f = FilledRegNrl(td)
        ' printbutton saves and prints in one click; tregnot holds a number only when saving
        ' succeeded.
        Find(Of Button)(f, "printbutton").PerformClick()
        Dim regno = Find(Of Control)(f, "tregnot").Text
        f.Close()
        Assert.True(regno.Length = 19, String.Join(" | ", Messages))
        Dim row = Query("SELECT candidatename, candidatemobile, paymode, amount, testdate, billno, sid FROM registration WHERE regno = @p0", regno).Rows(0)
        Assert.Equal("Pooja", row(0).ToString())
        Assert.Equal(f.Tag.ToString(), row(1).ToString())
        ' This screen is expected to store the pay mode as "CASH", unlike the "Cash" stored by the
        ' first screen tested above.
        Assert.Equal("CASH", row(2).ToString())
        Assert.Equal(650D, CDec(row(3)))
        Assert.Equal(td, CDate(row(4)))
        ' A bill number must have been given.
        Assert.NotEqual("", row(5).ToString())
        Assert.True(File.Exists(Path.GetTempPath() & regno & ".pdf"), String.Join(" | ", Messages))
    End Sub

    <Fact>
    Public Sub NormalRegistrationWithNoGenderAsksForIt()
        SignIn()
        Dim f = FilledRegNrl(Schedule(4))
        ' With the only chosen gender cleared, printing must stop before anything is saved.
        Find(Of RadioButton)(f, "rbfmale").Checked = False
        Find(Of Button)(f, "printbutton").PerformClick()
        Dim regno = Find(Of Control)(f, "tregnot").Text
        f.Close()
        Assert.Contains("Please select gender.", Messages)
        ' The empty registration number shows nothing was saved.
        Assert.Equal("", regno)
    End Sub

    <Fact>
    Public Sub NormalRegistrationEmailSavesTheRegistrationAndQueuesItsMail()
        SignIn()
        Dim f = FilledRegNrl(Schedule(4))
        ' An address and rbpmail1 give the email button somewhere to queue the mail.
        Find(Of TextBox)(f, "cmail").Text = "pooja@example.com"
        Find(Of RadioButton)(f, "rbpmail1").Checked = True
        Find(Of Button)(f, "emailbutton").PerformClick()
        Dim regno = Find(Of Control)(f, "tregnot").Text
        f.Close()
        Assert.True(regno.Length = 19, String.Join(" | ", Messages))
        Assert.Equal("Pooja", Query("SELECT candidatename FROM registration WHERE regno = @p0", regno).Rows(0)(0).ToString())
        ' Exactly one queued mail of type 'B' must exist for the registration.
        Assert.Equal(1, Query("SELECT * FROM emailqueue WHERE regno = @p0 AND type = 'B'", regno).Rows.Count)
    End Sub

    <Fact>
    Public Sub RegNrlTLooksUpAStudentByRegistrationNumberAndReprintsTheHallTicket()
        SignIn()
        Dim regno = Reg("Lakshmi", "8000000005")
        Dim home As New MiveZa.Home
        home.Show()
        ' Clicking NewToolStripMenuItem loads the screen into Home's Panel7, and its first control
        ' is the screen used below.
        CType(Member(home, "NewToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Dim f = CType(Member(home, "Panel7"), Panel).Controls(0)
        ' With optRNo chosen, btnGo looks up the text in txtStatus as a registration number.
        Find(Of RadioButton)(f, "optRNo").Checked = True
        Find(Of TextBox)(f, "txtStatus").Text = regno
        Find(Of Button)(f, "btnGo").PerformClick()
        Dim name = Find(Of TextBox)(f, "txtFN").Text, mobile = Find(Of TextBox)(f, "txtSMN").Text, sid = Find(Of Control)(f, "txtSID").Text
        Dim pdf = Path.GetTempPath() & regno & ".pdf"
        ' Deleting any earlier PDF means its presence afterwards proves the reprint wrote it.
        If File.Exists(pdf) Then File.Delete(pdf)
        ' The same box and button, with optReprint chosen, reprint the hall ticket.
        Find(Of RadioButton)(f, "optReprint").Checked = True
        Find(Of TextBox)(f, "txtStatus").Text = regno
        Find(Of Button)(f, "btnGo").PerformClick()
        home.Close()
        Assert.Equal("Lakshmi", name)
        Assert.Equal("8000000005", mobile)
        ' The sid is the one Reg built: "S" plus regno from index 8.
        Assert.Equal("S" & regno.Substring(8), sid)
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
    End Sub

    <Fact>
    Public Sub InstrumentReturnListsTheReturnedInstrumentsForFollowUp()
        SignIn()
        Dim eno = Unique("R")
        ' A PDC payment marked Returned now, with a reason; insid is "I" plus the unique eno.
        Query("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, centre, category, status, statusdate, returnreason) " &
              "VALUES (@p0, @p1, 'PDC', '778899', CURDATE(), 'HDFC Bank', 25000, 'HY', 'Course Fee', 'Returned', NOW(), 'Funds insufficient')", "I" & eno, eno)
        Dim f As New MiveZa.retfollow
        f.Show()
        ' Both ends of the range are today, which is the statusdate of the seeded row.
        Find(Of TextBox)(f, "t_date1").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "t_date2").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of Button)(f, "B_proceed").PerformClick()
        f.Close()
        ' Results are read from global1.interdt after the form closes. Columns 0, 5, 7 and 13 hold
        ' the eno, instrument id, instrument number and reason.
        Dim row = MiveZa.global1.interdt.Rows.Cast(Of DataRow).First(Function(r) r(0).ToString() = eno)
        Assert.Equal("I" & eno, row(5).ToString())
        Assert.Equal("778899", row(7).ToString())
        Assert.Equal("Funds insufficient", row(13).ToString())
    End Sub

    <Fact>
    Public Sub TypedConcessionAddsItsDiscountRowsToTheFeeGrid()
        ' 10 percent on TF is applied to the five-row grid that TypedConcession builds.
        Dim dg = TypedConcession("10", True)
        ' Two discount rows follow the original five, one for each TF row.
        Assert.Equal(7, dg.RowCount)
        ' 10 percent of 50000 gives -5000 and of 40000 gives -4000, both in column 5.
        Assert.Equal({-5000D, -4000D}, {CDec(dg.Item(5, 5).Value), CDec(dg.Item(5, 6).Value)})
        Assert.Equal(" - Merit", dg.Item(9, 5).Value.ToString())
        Assert.Contains("Schol applied for 2 records.", Messages)
        ' The total without tax is 50000 + 40000 + 5000 − 5000 − 4000 = 86000, written to the lfp
        ' label.
        Assert.Equal("Total amount (WO tax) 86000", MiveZa.global1.lfp.Text)
    End Sub

    ''' <summary>
    ''' UpgADfee on a new approved transfer request (slno), adding to the grid dg, with an FL Additional fee
    ''' by DD chosen.
    ''' </summary>
    Private Shared Function AdditionalFeeScreen(dg As DataGridView, ByRef slno As String) As MiveZa.UpgADfee
        SignIn()
        Dim eno = Unique("T")
        ' The eno is unique, so MAX(slno) for it is the request just inserted; slno goes back to
        ' the caller through ByRef.
        Query("INSERT INTO transferrequest (eno, status) VALUES (@p0, 'Approved')", eno)
        slno = Query("SELECT MAX(slno) FROM transferrequest WHERE eno = @p0", eno).Rows(0)(0).ToString()
        ' The request and the target grid are handed over through global1 before the screen is
        ' created.
        MiveZa.global1.transrequest = slno
        MiveZa.global1.dg = dg
        Dim f As New MiveZa.UpgADfee
        f.Show()
        ' Company FL, category Additional and mode DD are chosen here; the amount, date and fee
        ' head are left to the caller.
        Find(Of ComboBox)(f, "cmbco").Text = "FL"
        Find(Of ComboBox)(f, "cmbcat").Text = "Additional"
        Find(Of ComboBox)(f, "cmbmode").Text = "DD"
        Return f
    End Function

    <Fact>
    Public Sub AdditionalFeeOfATransferIsAddedToTheGridAndTheRequest()
        Dim slno As String = Nothing
        ' With seven columns and no new-row placeholder, RowCount counts only the rows the screen
        ' adds.
        Dim dg As New DataGridView With {.AllowUserToAddRows = False, .ColumnCount = 7}
        Dim f = AdditionalFeeScreen(dg, slno)
        Find(Of Control)(f, "lfhead").Text = "AD"
        Find(Of TextBox)(f, "tamount").Text = "2000"
        Find(Of TextBox)(f, "tinsdate").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of Button)(f, "bend").PerformClick()
        f.Close()
        ' One row is added with fee head AD in column 4, and the request's adfee becomes 2000.
        Assert.True(dg.RowCount = 1, String.Join(" | ", Messages))
        Assert.Equal("AD", dg.Item(4, 0).Value.ToString())
        Assert.Equal("2000", Query("SELECT adfee FROM transferrequest WHERE slno = @p0", slno).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub AdditionalFeeThatIsNotSavedIsReportedAndLeftOutOfTheGrid()
        Dim slno As String = Nothing
        Dim dg As New DataGridView With {.AllowUserToAddRows = False, .ColumnCount = 7}
        Dim f = AdditionalFeeScreen(dg, slno)
        ' For 2000.50 the test expects "Amount could not be saved", no grid row, and bend still
        ' enabled for another try.
        Find(Of TextBox)(f, "tamount").Text = "2000.50"
        Find(Of TextBox)(f, "tinsdate").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of Button)(f, "bend").PerformClick()
        Dim again = Find(Of Button)(f, "bend").Enabled
        f.Close()
        Assert.Equal(0, dg.RowCount)
        Assert.True(again)
        Assert.Contains(Messages, Function(m) m.StartsWith("Amount could not be saved"))
    End Sub

    <Fact>
    Public Sub FeeCalculatorConfirmsTheInstrumentsAndPrintsTheirFeeAdvice()
        SignIn()
        Dim regno = Reg("Arjun Das", "8000000006")
        ' The due is keyed on the regno as eno, TF 50000 at rate 18, so the advice is expected to
        ' show 50000 × 1.18 = 59000.
        Query("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, status) VALUES (@p0, 'TF', 50000, 18, CURDATE(), 'DD', 'Course Fee', 'FEE FL DBS', 'Due')", regno)
        MiveZa.global1.current_regno = regno
        ' With no photo of the student's, the fee advice shows the placeholder photo of the account 'dummy'.
        PlaceholderPhoto()
        Dim pdf = Path.GetTempPath() & regno & ".pdf"
        ' AnswerInputBox answers the "Valid till - from today" prompt with 30 until Stop is called
        ' after the print.
        Dim answer = AnswerInputBox("Valid till - from today", "30")
        Dim f = ConfirmedFeeCalculator()
        ' Confirming the calculator must have written exactly one duesm row.
        Assert.Equal(1, Query("SELECT * FROM duesm WHERE eno = @p0", regno).Rows.Count)
        ' The print click on Button3 runs inside ClickOpeningPdf.
        ClickOpeningPdf(Sub() Find(Of Button)(f, "Button3").PerformClick())
        answer.Stop()
        f.Close()
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        Dim text = PdfText(pdf)
        Assert.True(text.Contains("Arjun Das"), String.Join(" | ", Messages))
        Assert.Contains("59000", text)
    End Sub

    ''' <summary>feecalc2's concession Merit on TF of the values typed (a percentage or an amount), applied to a fee grid (dg)
    ''' of TF 50000 and 40000, BK 5000 and two empty rows; the grid.</summary>
    Private Shared Function TypedConcession(values As String, percent As Boolean) As DataGridView
        SignIn()
        ' Eleven columns hold three fee rows (TF 50000 and 40000, BK 5000, all at 18) plus two
        ' empty rows of zeros.
        Dim dg As New DataGridView With {.AllowUserToAddRows = False, .ColumnCount = 11}
        For Each v In {New Object() {"", "Course Fee", "FEE FL", "On Admission", "TF", 50000, 18, "", "", "", ""},
                       New Object() {"", "Course Fee", "FEE FL", "01-06-2027", "TF", 40000, 18, "", "", "", ""},
                       New Object() {"", "Books", "FEE FL", "On Admission", "BK", 5000, 18, "", "", "", ""},
                       New Object() {"", "", "", "", "", 0, 0, "", "", "", ""}, New Object() {"", "", "", "", "", 0, 0, "", "", "", ""}}
            dg.Rows.Add(v)
        Next
        MiveZa.global1.dg = dg
        ' Fresh lsc and lfp labels let the results be read without a fee screen.
        MiveZa.global1.lsc = New Label : MiveZa.global1.lfp = New Label
        ' enr_STATUS is cleared, so any later value comes from this run.
        MiveZa.global1.enr_STATUS = ""
        Dim f As New MiveZa.feecalc2
        f.Show()
        Find(Of TextBox)(f, "tscholname").Text = "Merit"
        Find(Of TextBox)(f, "theads").Text = "TF"
        Find(Of TextBox)(f, "tvalues").Text = values
        ' rbpercent or rbamount decides whether the values are read as percentages or amounts.
        Find(Of RadioButton)(f, If(percent, "rbpercent", "rbamount")).Checked = True
        Find(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Return dg
    End Function

    ''' <summary>A typed "10%" is refused with a message, and the grid keeps its five rows.</summary>
    <Fact>
    Public Sub TypedConcessionWithAPercentSignIsRefused()
        Dim dg = TypedConcession("10%", True)
        Assert.Contains("Values must be numbers separated by commas.", Messages)
        Assert.Equal(5, dg.RowCount)
    End Sub

    ''' <summary>A typed 45000 fits the 50000 row but not the 40000 one: its row is kept and marked, no half-copied row.</summary>
    <Fact>
    Public Sub TypedAmountLargerThanARowLeavesNoHalfRow()
        Dim dg = TypedConcession("45000", False)
        Assert.Contains("Invalid amount ...", Messages)
        Assert.Equal(6, dg.RowCount)
        ' The 45000 discount lands in the sixth row's column 5; none is added for the 40000 row.
        Assert.Equal(-45000D, CDec(dg.Item(5, 5).Value))
        ' enr_STATUS is expected to be set to OSA.
        Assert.Equal("OSA", MiveZa.global1.enr_STATUS)
    End Sub

    ''' <summary>Collect Dues under an OPTIONAL exit plan, the second instrument left blank but for its date, typed and
    ''' cleared (a database null): the blank date is skipped and the collection is submitted. (Needs feecalc5's
    ''' checkvalidity2 to skip it as well.)</summary>
    <Fact>
    Public Sub OptionalPlanSkipsAClearedInstrumentDate()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e)
                                                              ' INSERT IGNORE lets the plan row already exist from
                                                              ' an earlier run.
                                                              Exec("INSERT IGNORE INTO feeplans (feeplancode, exitplan) VALUES ('HYEXITOPT', 'OPTIONAL')")
                                                              Exec("UPDATE enrollment SET feeplancode = 'HYEXITOPT' WHERE eno = @p0", e)
                                                              ' refundable is cleared on the student's dues of
                                                              ' clubid 1.
                                                              Exec("UPDATE dues SET refundable = NULL WHERE eno = @p0 AND clubid = 1", e)
                                                          End Sub)
        ' Typed answers YES to every prompt raised during collection.
        Typed = Function(prompt) "YES"
        CollectTests.Collect(dues, blank:=1, edit:=Sub(g) g.Item(7, 1).Value = DBNull.Value)
    End Sub

    ''' <summary>Collect Dues of an OPTIONAL plan, the second instrument's number emptied (a database null) and the rest
    ''' filled: submitted.</summary>
    <Fact>
    Public Sub OptionalPlanSubmitsWithAnEmptiedInstrumentNumber()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = CollectTests.OpenCollectDues(eno, enr)
        ' The current exit plan code is saved so the Finally block can restore it for later tests.
        Dim plan = MiveZa.global1.current_exitplancode
        Try
            CollectTests.Collect(dues, edit:=Sub(g)
                                                 g.Item(8, 1).Value = DBNull.Value
                                                 ' The plan is set to OPTIONAL inside the edit, after
                                                 ' OpenCollectDues has run.
                                                 MiveZa.global1.current_exitplancode = "OPTIONAL"
                                             End Sub)
        Finally
            MiveZa.global1.current_exitplancode = plan
        End Try
    End Sub

    ''' <summary>The fee calculator's print (Button3) for a new registration with a due and no photo, and no placeholder
    ''' photo either (the account 'dummy'); with <paramref name="instrument"/>, one instrument too, so that the print is
    ''' the fee calculation sheet rather than the fee advice. The PDF's text.</summary>
    Private Shared Function PrintedWithoutAnyPhoto(instrument As Boolean) As String
        SignIn()
        ' The regno follows the same 19-character scheme as Reg, written inline here with a fixed
        ' candidate.
        Dim regno = "0426" & DateTime.Now.ToString("MMddHHmmssfffffff").Substring(0, 15)
        Query("INSERT INTO registration (regno, sid, candidatename, fathername, candidatemobile, regcentre, regdate, testcentre, testdate, programcode, testname, paymode, amount, regby, status) " &
              "VALUES (@p0, @p1, 'Meera Iyer', 'Ravi', '8000000067', 'HY', NOW(), '901', @p2, '9001', 'NSAT', 'Cash', 650, '10001', 'Registered')", regno, "S" & regno.Substring(8), DateTime.Today.AddDays(5))
        Query("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, status) VALUES (@p0, 'TF', 50000, 18, CURDATE(), 'DD', 'Course Fee', 'FEE FL DBS', 'Due')", regno)
        If instrument Then
            ' One DD instrument of 59000, the 50000 due plus 18 percent; @p0 fills both insid and
            ' eno with the regno.
            Exec("INSERT INTO paymentsn (insid, eno, mode, insno, dated, bank, amount) VALUES (@p0, @p0, 'DD', '670001', CURDATE(), 'Axis Bank', 59000)", regno)
        End If
        ' Removing the 'dummy' details takes away the placeholder photo too.
        Exec("DELETE FROM userpersonaldetails WHERE username = 'dummy'")
        MiveZa.global1.current_regno = regno
        Dim pdf = IO.Path.GetTempPath() & regno & ".pdf"
        Dim answer = AnswerInputBox("Valid till - from today", "30")
        Dim f = ConfirmedFeeCalculator()
        ClickOpeningPdf(Sub() Find(Of Button)(f, "Button3").PerformClick())
        answer.Stop()
        f.Close()
        Assert.True(IO.File.Exists(pdf), String.Join(" | ", Messages))
        Return PdfText(pdf)
    End Function

    ''' <summary>The fee calculation sheet (feecalc5) without any photo still holds the student's details.</summary>
    <Fact>
    Public Sub FeeSheetWithoutAnyPhotoHoldsTheStudentsDetails()
        Assert.Contains("Meera Iyer", PrintedWithoutAnyPhoto(True))
    End Sub

    ''' <summary>The fee advice (feecalc3) without any photo still holds the student's details.</summary>
    <Fact>
    Public Sub FeeAdviceWithoutAnyPhotoHoldsTheStudentsDetails()
        Assert.Contains("Meera Iyer", PrintedWithoutAnyPhoto(False))
    End Sub

    ''' <summary>regsearch: a search that finds one record keeps it on First, Previous, Next and Last.</summary>
    <Fact>
    Public Sub RegistrationSearchKeepsItsOnlyRecordOnEachPagingButton()
        Ui.SignIn()
        ' NewRegistration returns the registration number searched for below.
        Dim regno = EnrolmentMenusTests.NewRegistration()
        ' Using disposes the form even when an assertion fails.
        Using f As New MiveZa.regsearch()
            f.Show()
            f.t_search.Text = regno
            f.B_proceed.PerformClick()
            ' With one record found, each paging button must leave lregno and lsname on that
            ' record.
            For Each b In {f.B_first, f.B_previous, f.B_next, f.B_last}
                b.PerformClick()
                Assert.Equal(regno, f.lregno.Text)
                Assert.Equal("Latha Reddy", f.lsname.Text)
            Next
        End Using
    End Sub

End Class
