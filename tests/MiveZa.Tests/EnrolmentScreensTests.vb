' Drives the enrolment screens against a live database. Each test seeds rows with Exec, opens a
' screen inside the shell or on its own, sets its controls and clicks its buttons or menu items,
' then checks the controls, the shared MiveZa.global1 fields, the text of the PDF it wrote, or
' rows read back with Scalar. Input boxes are answered ahead of time with AnswerInputBox. Its
' handle is stopped in Finally together with closing the form, so a failing assertion leaves
' neither running into the next test. Since global1 fields carry state from one screen to the
' next, tests set the fields a screen reads before showing it.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

''' <summary>
''' Screens (enrolment home, the new-enrolment input screens, approvals, FGS, eApplication) against the
''' procedures of db/sovereign.sql, hosted in the Eform1 shell as Home hosts them.
''' </summary>
Public Class EnrolmentScreensTests

    ''' <summary>A registration of centre HY, class 9, selected in its test; its 19-character number.</summary>
    Private Shared Function NewRegistration() As String
        Ui.SignIn()
        ' The enrolment home and new-enrolment tests expect this registration's student to show as
        ' Kiran Rao and as Selected.
        Return Fixtures.NewRegistration("S", "M")
    End Function

    ''' <summary>The academic year escreen1 selects (next year from September).</summary>
    Private Shared Function Ay() As String
        ' A run in September to December of year Y gives Y+1, and a run in January to August gives
        ' Y. Tests that seed pendingenr or feecalcrequest pass this value, so the rows are in the
        ' academic year escreen1 works in.
        Return CStr(If(DateTime.Today.Month > 8, DateTime.Today.Year + 1, DateTime.Today.Year))
    End Function

    <Fact>
    Public Sub EnrolmentHomeShowsTheStudentOfTheEnrolment()
        Dim regno = NewRegistration()
        ' The enrolment built here is opened with fresh set. The labels checked below and
        ' global1.current_batch are what opening it leaves behind.
        Dim eno = NewEnrolment(regno, "HY26", "S")
        Dim enr = OpenEnrolment(eno, regno, fresh:=True)
        Try
            Assert.Equal("Kiran Rao", Find(Of Label)(enr, "Lname").Text)
            Assert.Equal("1001", Find(Of Label)(enr, "Lprogram").Text)
            Assert.Equal("HY1001FP1", Find(Of Label)(enr, "Lfeeplan").Text)
            ' current_batch is a shared field filled as a side effect of opening the enrolment,
            ' not a control of enr, so it is read from global1.
            Assert.Equal("HY-1001-26-A", MiveZa.global1.current_batch)
        Finally
            ' The shell is closed even when an assertion fails, so the next test's Pane lookups
            ' don't find this enrolment's screens.
            Shell().Close()
        End Try
    End Sub

    <Fact>
    Public Sub BlacklistMenuBlacklistsTheEnrolmentOnYes()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno, "HY26", "S")
        Dim enr = OpenEnrolment(eno, regno, fresh:=True)
        ' The click raises the Black list Status input box and waits on it, so the answerer is
        ' started before the click. YES is the answer that blacklists.
        Dim answer = AnswerInputBox("Black list Status", "YES")
        Try
            Click(enr, "BlacklistToolStripMenuItem")
            Assert.Contains("Successfully Blacklisted", Ui.Messages)
            ' A count of exactly 1 shows that one click adds one blacklist row for this enrolment.
            Assert.Equal("1", Scalar("SELECT COUNT(*) FROM blacklist WHERE eno = @p0", eno))
        Finally
            answer.Stop()
            Shell().Close()
        End Try
    End Sub

    <Fact>
    Public Sub TransferStatusTellsTheOpenRequest()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno, "HY26", "S")
        ' Only the columns the status menu needs are seeded. The status Forwarded is expected back
        ' in capitals.
        Exec("INSERT INTO transferrequest (eno, scentre, dcentre, status, ron) VALUES (@p0, 'HY', 'HY', 'Forwarded', NOW())", eno)
        Dim enr = OpenEnrolment(eno, regno, fresh:=True)
        Try
            Click(enr, "TransferToolStripMenuItem2")
            Assert.Contains("FORWARDED", Ui.Messages)
        Finally
            Shell().Close()
        End Try
    End Sub

    <Fact>
    Public Sub FinaliseTransferMovesTheEnrolmentToTheApprovedBatch()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno, "HY26", "S")
        ' An Approved request moving the enrolment from batch A to batch B of the same centre and
        ' programme. Finalising should set enrollment.batchcode to dbatch and mark the request
        ' finalised.
        Exec("INSERT INTO transferrequest (eno, scentre, dcentre, sprog, dprog, sbatch, dbatch, status, ron, aon) " &
             "VALUES (@p0, 'HY', 'HY', '1001', '1001', 'HY-1001-26-A', 'HY-1001-26-B', 'Approved', NOW(), NOW())", eno)
        Dim enr = OpenEnrolment(eno, regno, fresh:=True)
        ' The finalising asks for a transfer fee, which is answered with 0.
        Dim answer = AnswerInputBox("Transfer Fee", "0")
        Try
            Click(enr, "TransferToolStripMenuItem1")
            Assert.Contains("Finalised", Ui.Messages)
            Assert.Equal("HY-1001-26-B", Scalar("SELECT batchcode FROM enrollment WHERE eno = @p0", eno))
            Assert.Equal("1", Scalar("SELECT finalised FROM transferrequest WHERE eno = @p0", eno))
        Finally
            answer.Stop()
            Shell().Close()
        End Try
    End Sub

    <Fact>
    Public Sub FeeCalculationSheetPrintsTheSheetLinesOfTheRegistration()
        Dim regno = NewRegistration()
        ' These two procedures map the registration to HY1001FP1 and then build its sheet, giving
        ' the 47200.00 and 41300.00 lines the PDF is checked for.
        Exec("CALL sp_CheckFeePlanCodeRegNoMap(@p0, 'HY1001FP1', NULL)", regno)
        Exec("CALL sp_VerifyAndUpdatefeecalct(@p0)", regno)
        Dim eno = NewEnrolment(regno, "HY26", "S")
        Dim pdf = Path.Combine(Path.GetTempPath(), regno & ".pdf")
        ' The PDF is named after the registration, so a file left by an earlier run is deleted
        ' first. Otherwise PdfText could read the old file and pass.
        If File.Exists(pdf) Then File.Delete(pdf)
        ' No regno is passed here, so the menu has to find the registration from the enrolment
        ' itself. The current_regno assertion checks that it did.
        Dim enr = OpenEnrolment(eno, "", fresh:=True)
        Try
            Click(enr, "FeeCalculationSheerToolStripMenuItem")
            Assert.Equal(regno, MiveZa.global1.current_regno)
            Dim text = Ui.PdfText(pdf)
            Assert.Contains("Kiran Rao", text)
            Assert.Contains("47200.00", text)
            Assert.Contains("41300.00", text)
        Finally
            Shell().Close()
        End Try
    End Sub

    <Fact>
    Public Sub FormAckPrintsTheStudentAndTheInstrumentsOfThePendingForm()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno, "HY26", "S")
        ' The pending form has ddvalue 40000 and pdcvalue 35000. The 75000 expected on the
        ' acknowledgement is 40000 + 35000.
        Exec("INSERT INTO pendingenr (regno, centre, program, say, ndds, ddvalue, npdcs, pdcvalue, formcollectedon, createdon) " &
             "VALUES (@p0, 'HY', '1001', '2026', 2, 40000, 1, 35000, CURDATE(), NOW())", regno)
        Dim pdf = Path.Combine(Path.GetTempPath(), regno & ".pdf")
        If File.Exists(pdf) Then File.Delete(pdf)
        Dim enr = OpenEnrolment(eno, regno, fresh:=True)
        Try
            ' Set before the click so the menu works with programme 1001 and centre HY, the values
            ' the pendingenr row was inserted with.
            MiveZa.global1.current_program = "1001"
            MiveZa.global1.current_centre = "HY"
            Click(enr, "FormAckToolStripMenuItem1")
            ' The collected messages are the failure text, so a run that writes no PDF shows why.
            Assert.True(File.Exists(pdf), String.Join(" | ", Ui.Messages))
            Dim text = Ui.PdfText(pdf)
            Assert.Contains("KIRAN RAO", text)
            Assert.Contains("75000", text)
        Finally
            Shell().Close()
        End Try
    End Sub

    <Fact>
    Public Sub PendingFormOpensWithTodayAsCompletionDateAndTheEnrolmentScreensPanels()
        Dim regno = NewRegistration()
        Dim f = OpenShell("Enrollment")
        ' escreen1 asks Confirm Academic Year during this flow. The answerer is started before any
        ' control is touched.
        Dim answer = AnswerInputBox("Confirm Academic Year", "YES")
        Try
            Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
            Find(Of TextBox)(scr, "tregno").Text = regno
            Ui.Pump()
            Find(Of ComboBox)(scr, "cmbprog").Text = "1001"
            Ui.Pump()
            Find(Of Button)(scr, "Button2").PerformClick()
            Ui.Pump()
            Dim pending = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.escrren3)().Single()
            Assert.Equal(regno, Find(Of TextBox)(pending, "tregno").Text)
            ' Only the date part is compared, since the picker's value also holds a time of day.
            Assert.Equal(Today, Find(Of DateTimePicker)(pending, "tcomplete").Value.Date)
            ' Assert.Same checks identity, not equality. Code holding global1.p7 and global1.b3
            ' therefore reaches escreen1's own Panel7 and Button3.
            Assert.Same(Find(Of Panel)(scr, "Panel7"), MiveZa.global1.p7)
            Assert.Same(Find(Of Button)(scr, "Button3"), MiveZa.global1.b3)
        Finally
            answer.Stop()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NewEnrolmentGoesFromTheRegistrationToFeePlanAndBatch()
        Dim regno = NewRegistration()
        Dim f = OpenShell("Enrollment")
        Dim answer = AnswerInputBox("Confirm Academic Year", "YES")
        Try
            Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
            ' HY is the study centre escreen1 preselects. The plan and batch lists below are those
            ' of centre HY.
            Assert.Equal("HY", Find(Of ComboBox)(scr, "cmbstudy").Text)
            Find(Of TextBox)(scr, "tregno").Text = regno
            Ui.Pump()
            ' If the pane holds more than one escreen2, Last picks the one added most recently.
            Dim details = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.escreen2)().Last()
            Assert.Equal("Kiran Rao", Find(Of Label)(details, "lsname").Text)
            Assert.Equal("Selected", Find(Of Label)(details, "lselection").Text)
            Dim prog = Find(Of ComboBox)(scr, "cmbprog")
            Assert.Contains("1001", prog.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            prog.Text = "1001"
            Ui.Pump()
            Assert.Equal("Open", Find(Of Label)(details, "lschedule").Text)
            Assert.Equal("Available", Find(Of Label)(details, "lfeeplan").Text)
            Find(Of Button)(scr, "Button1").PerformClick()
            Ui.Pump()
            Dim fee = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.escreen4)().Single()
            Assert.Equal(regno, Find(Of TextBox)(fee, "tregno").Text)
            Dim fp = Find(Of ComboBox)(fee, "cmbfp")
            ' Setting Text does not raise Click. The private cmbfp_Click is invoked through
            ' reflection with the combo as sender so the plan list gets filled, as the next
            ' assertion expects.
            fee.GetType().GetMethod("cmbfp_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fee, {fp, EventArgs.Empty})
            Assert.Contains("HY1001FP1", fp.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            fp.Text = "HY1001FP1"
            Dim batch = Find(Of ComboBox)(fee, "cmbbatch")
            fee.GetType().GetMethod("cmbbatch_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fee, {batch, EventArgs.Empty})
            ' The batch code carries two digits of the year in cmbay. With cmbay 2026,
            ' Substring(2, 2) gives 26 and the expected item is HY-1001-26-A.
            Assert.Contains("HY-1001-" & Find(Of ComboBox)(fee, "cmbay").Text.Substring(2, 2) & "-A", batch.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            batch.SelectedIndex = 0
            Try
                Find(Of Button)(fee, "Button1").PerformClick()
            Catch ex As Exception
                ' The fee calculator it opens next (feecalc3) is tested elsewhere.
            End Try
            ' Both checks hold only if Button1 writes the plan mapping and current_batch before
            ' the calculator it opens can throw.
            Assert.Equal("HY1001FP1", Scalar("SELECT feeplancode FROM feeplanregmap WHERE regno = @p0", regno))
            Assert.Equal(batch.Text, MiveZa.global1.current_batch)
        Finally
            answer.Stop()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BillingStateIsAskedForAndSavedWhenTheRegistrationHasNone()
        Dim regno = NewRegistration()
        ' A registration with no state makes escreen1 ask for a billing state when the
        ' registration number is entered.
        Exec("UPDATE registration SET state = NULL WHERE regno = @p0", regno)
        Dim f = OpenShell("Enrollment")
        ' A Windows Forms Timer ticks on the UI thread. While the state dialog is showing, its
        ' message loop keeps the ticks coming, so the handler can find the dialog in
        ' Application.OpenForms and answer it.
        Dim dialog As New Timer With {.Interval = 100}
        AddHandler dialog.Tick, Sub()
                                    ' ToList takes a copy first, because a click that closes the
                                    ' dialog would change OpenForms while it is being enumerated.
                                    For Each d In Application.OpenForms.OfType(Of MiveZa.escreen1A2)().ToList()
                                        Find(Of ComboBox)(d, "cmbstate").SelectedItem = "Telangana::TS"
                                        Find(Of Button)(d, "cmdProceed").PerformClick()
                                    Next
                                End Sub
        dialog.Start()
        Try
            Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
            Find(Of TextBox)(scr, "tregno").Text = regno
            Ui.Pump()
            Assert.Equal("Telangana::TS", Scalar("SELECT state FROM registration WHERE regno = @p0", regno))
            Dim details = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.escreen2)().Last()
            Assert.Equal("Telangana::TS", Find(Of Label)(details, "lblMS").Text)
        Finally
            ' Stopping the timer in Finally keeps it from clicking escreen1A2 dialogs that later
            ' tests open.
            dialog.Stop()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RegistrationWithAnAcknowledgedPendingFormOffersItsFeeSheet()
        Dim regno = NewRegistration()
        ' formcollectedon is stored as yyyy-MM-dd and shown on Button3 as dd-MMM-yyyy. say is
        ' Ay(), so escreen1 finds the row in its current year.
        Exec("INSERT INTO pendingenr (regno, centre, program, feeplan, say, ndds, ddvalue, formcollectedon, createdon) " &
             "VALUES (@p0, 'HY', '1001', 'HY1001FP1', @p1, 2, 40000, '2026-12-14', NOW())", regno, Ay())
        Dim f = OpenShell("Enrollment")
        Try
            Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
            Find(Of TextBox)(scr, "tregno").Text = regno
            Ui.Pump()
            Dim b3 = Find(Of Button)(scr, "Button3")
            Assert.Equal("Form acknowledgement issued on 14-Dec-2026. Prepare feecalculation sheet.", b3.Text)
            Assert.True(b3.Enabled)
            Assert.Equal("HY1001FP1", MiveZa.global1.current_feeplan)
            ' efmflag 1 flags the form for error correction. The text is cleared and then set
            ' again because assigning the same text raises no change, and the registration has to
            ' be looked up a second time to see the flag.
            Exec("UPDATE pendingenr SET efmflag = 1 WHERE regno = @p0", regno)
            Find(Of TextBox)(scr, "tregno").Text = ""
            Find(Of TextBox)(scr, "tregno").Text = regno
            Ui.Pump()
            Assert.Contains("Waiting for Error correction", b3.Text)
            Assert.False(b3.Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ApproverSeesTheSheetAndApprovingItSendsItToL2ForItsExceptions()
        Dim regno = NewRegistration()
        ' The sheet waits for L1 and carries the exceptions FPX3, with its trailing comma. The
        ' exception list is expected to show the string as stored.
        Dim slno = NewFeeSheet(regno, "Waiting for L1 Approval", Ay(), "FPX3,")
        Dim f = OpenShell("Approval")
        ' These fields give the approver's levels, the registration and the request to the screens
        ' created next, so they are set before either screen exists.
        MiveZa.global1.current_AA = "L1,L2"
        MiveZa.global1.current_regno = regno
        MiveZa.global1.current_req_id = slno
        Dim answer = AnswerInputBox("Approve Request", "Plan checked")
        Try
            ' The screens are built by hand with TopLevel False so they can be added to the
            ' shell's panes the way Home hosts them.
            Dim summary As New MiveZa.enrapp1 With {.TopLevel = False}
            Pane("SplitContainer1", True).Controls.Add(summary)
            summary.Show()
            Dim grid = Find(Of DataGridView)(summary, "dgschol1")
            Assert.Contains("Waiting for L1 Approval", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
            Dim exc As New MiveZa.App_exception With {.TopLevel = False}
            Pane("SplitContainer2", False).Controls.Add(exc)
            exc.Show()
            Ui.Pump()
            Dim lines = Find(Of ListBox)(exc, "ListBox1").Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
            Assert.Contains(lines, Function(l) l.Contains("Exceptions: FPX3,"))
            Find(Of Button)(exc, "Button1").PerformClick()
            Ui.Pump()
            ' Because the sheet has exceptions, approving it at L1 moves it on to L2 instead of
            ' ending its approval.
            Assert.Equal("Waiting for L2 Approval", Scalar("SELECT status FROM feecalcrequest WHERE slno = @p0", slno))
        Finally
            answer.Stop()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DeniedSheetIsShownAsDeniedWhenTheRegistrationIsEnteredAgain()
        Dim regno = NewRegistration()
        ' This sheet has no exceptions. It is denied through App_exception, and the registration
        ' is then entered again in a new shell.
        Dim slno = NewFeeSheet(regno, "Waiting for L1 Approval", Ay(), "")
        Dim f = OpenShell("Enrollment")
        Try
            Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
            Find(Of TextBox)(scr, "tregno").Text = regno
            Ui.Pump()
            ' NewFeeSheet prepares the sheet today, so Button4 starts with today's date in
            ' dd-MMM-yyyy.
            Assert.StartsWith("Fee calc sheet prepared on " & DateTime.Today.ToString("dd-MMM-yyyy"), Find(Of Button)(scr, "Button4").Text)
            Assert.True(Find(Of Button)(scr, "Button7").Enabled)
            Assert.Equal("HY1001FP1", MiveZa.global1.current_feeplan)
            ' Button2 of App_exception denies the request held in current_req_id, using the remark
            ' from the Denial Request input box.
            MiveZa.global1.current_req_id = slno
            Dim answer = AnswerInputBox("Denial Request", "Wrong fee plan")
            Dim exc As New MiveZa.App_exception With {.TopLevel = False}
            Pane("SplitContainer2", False).Controls.Add(exc)
            exc.Show()
            Find(Of Button)(exc, "Button2").PerformClick()
            Ui.Pump()
            answer.Stop()
            Assert.Equal("Denied", Scalar("SELECT status FROM feecalcrequest WHERE slno = @p0", slno))
            f.Close()
            ' A new shell makes escreen1 load the registration from scratch. With the sheet now
            ' denied, Button2 reports it and Button1 is enabled for a new request.
            f = OpenShell("Enrollment")
            scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
            Find(Of TextBox)(scr, "tregno").Text = regno
            Ui.Pump()
            Assert.Equal("Previous Request Denied", Find(Of Button)(scr, "Button2").Text)
            Assert.True(Find(Of Button)(scr, "Button1").Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DuesVsCollectionListsTheDuesWithTaxAndThePayments()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno, "HY26", "S")
        ' With tax the dues come to 10000 × 1.18 + 5000 × 1.00 = 16800, against one payment of
        ' 7000. These are the two sums checked below.
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, status) VALUES (@p0, 'CF', 10000, 18, CURDATE(), 'Due'), (@p0, 'CF', 5000, 0, CURDATE(), 'Due')", eno)
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount, receiptno) VALUES (@p0, @p0, 'DD', '123456', CURDATE(), 7000, 'RT1')", eno)
        Dim f = OpenShell("EditEno")
        MiveZa.global1.current_eno = eno
        Try
            Dim acc As New MiveZa.App_exception1 With {.TopLevel = False}
            Pane("SplitContainer2", True).Controls.Add(acc)
            acc.Show()
            Dim grid = Find(Of DataGridView)(acc, "dgschol")
            ' Val reads each cell's text as a number, and an empty cell gives 0. Column 5 sums to
            ' the dues with tax and column 6 to the amounts paid.
            Dim dues = grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) Val(r.Cells(5).Value.ToString())).Sum()
            Dim paid = grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) Val(r.Cells(6).Value.ToString())).Sum()
            acc.Close()
            Assert.Equal(16800.0, dues)
            Assert.Equal(7000.0, paid)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FgsScreenListsTheSchoolsTheirClassesAndFeePlans()
        Ui.SignIn()
        Dim f As New MiveZa.FGS_escreen1
        f.Show()
        Try
            Dim school = Find(Of ComboBox)(f, "cmbFGSSchoolCode")
            Assert.Contains("FGS01", school.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            ' Picking the school fills the class list with exactly 09 and 10, in that order.
            ' Picking a class then fills the fee plans.
            school.SelectedItem = "FGS01"
            Dim cls = Find(Of ComboBox)(f, "cmbFGSClass")
            Assert.Equal({"09", "10"}, cls.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
            cls.SelectedItem = "09"
            Assert.Contains("FGS01-09-FP1", Find(Of ComboBox)(f, "cmbFGSFeePlanCode").Items.Cast(Of Object).Select(Function(o) o.ToString()))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EApplicationRegistersTheOnlineApplicationForItsTest()
        Ui.SignIn()
        ' A time-of-day stamp down to milliseconds keeps application numbers apart within a day.
        ' The profile's username is the number with u appended.
        Dim app = "EA" & DateTime.Now.ToString("HHmmssfff")
        Exec("INSERT INTO webprofiles (username, firstname, lastname, dateofbirth, sex, fathername, email) " &
             "VALUES (@p0, 'Asha', 'Menon', '2010-02-03', 'Female', 'Ravi Menon', 'asha@example.com')", app & "u")
        ' ON DUPLICATE KEY UPDATE lets repeated runs reuse the schedule for programme 1001, centre
        ' 101 and that test date, and resets its fee to the 500 checked below.
        Exec("INSERT INTO schedules (programcode, testcentrecode, testdate, testname, testfee) VALUES ('1001', '101', '2027-01-10', 'Admission Test', 500) " &
             "ON DUPLICATE KEY UPDATE testfee = 500")
        Dim sch = Scalar("SELECT scheduleid FROM schedules WHERE programcode = '1001' AND testcentrecode = '101' AND testdate = '2027-01-10'")
        Exec("INSERT INTO eapplications (eappsno, username, programcode, testcentre, testdate, scheduleid, flag) " &
             "VALUES (@p0, @p1, '1001', '101', '2027-01-10', @p2, 'N')", app, app & "u", sch)
        ' eApplication asks for the e Registration ID when shown, so it is answered with this
        ' application's number before Show.
        Dim answer = AnswerInputBox("e Registration ID", app)
        Dim f As New MiveZa.eApplication
        Try
            f.Show()
            Ui.Pump()
            Assert.Equal("1001", Find(Of TextBox)(f, "sprogram").Text)
            ' The expected text is the programme 1001 followed by the test date's year 2027.
            Assert.Equal("10012027", Find(Of TextBox)(f, "stestdate").Text)
            Assert.Equal("500", Find(Of TextBox)(f, "testfee").Text)
            Assert.Equal("Asha", Find(Of TextBox)(f, "sname1").Text)
            Assert.True(Find(Of RadioButton)(f, "rbfemale").Checked)
            ' Cash is chosen as the payment mode before Button3 registers the application.
            Find(Of RadioButton)(f, "rbcash").Checked = True
            Find(Of Button)(f, "Button3").PerformClick()
            Ui.Pump()
            Dim regno = Scalar("SELECT regno FROM registration WHERE formno = @p0", app)
            ' An empty regno means no registration row was written, and the messages then explain
            ' the failure.
            Assert.True(regno <> "", String.Join(" | ", Ui.Messages))
            Assert.Contains(regno, Find(Of TextBox)(f, "TextBox3").Text)
            Assert.Equal("Asha Menon", Scalar("SELECT candidatename FROM registration WHERE regno = @p0", regno))
            ' Registering turns the application's flag from N to Done.
            Assert.Equal("Done", Scalar("SELECT flag FROM eapplications WHERE eappsno = @p0", app))
        Finally
            answer.Stop()
            f.Close()
        End Try
    End Sub

    ''' <summary>resevationform1: Enr. Report > SOLRENOR of a student with no photo, and no photo of the account 'dummy'
    ''' either, still prints the student's details.</summary>
    <Fact>
    Public Sub EnrolmentReportWithoutAnyPhotoPrintsTheStudentsDetails()
        Ui.SignIn()
        Dim regno = EnrolmentMenusTests.NewRegistration()
        ' The number is HYFL followed by the unique digits from the fifth on, so each run inserts
        ' its own enrolment. sid is S plus the registration number from its seventh character.
        Dim eno = "HYFL" & UniqueDigits().Substring(4)
        Exec("INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, enrby, status) " &
             "VALUES (@p0, @p1, @p2, 'HY', '1001', 'HY-1001-A', 'FP-HY-01', '2025-06-02', '10001', 'Active')", eno, regno, "S" & regno.Substring(6))
        Exec("INSERT INTO dues (eno, feehead, feecategory, amount, strate, duedate) VALUES (@p0, 'TF1', 'Tuition Fee', 40000, 18, '2025-06-02')", eno)
        ' Only a null logo is filled, here with a generated steel-blue PNG, so the report has a
        ' company logo while no photo exists.
        Exec("UPDATE companies SET logo = @p0 WHERE companycode = 'FL' AND logo IS NULL", Picture(Drawing.Color.SteelBlue, Drawing.Imaging.ImageFormat.Png))
        ' Removing the personal details of the account dummy also removes the photo the report
        ' could otherwise fall back on.
        Exec("DELETE FROM userpersonaldetails WHERE username = 'dummy'")
        MiveZa.global1.current_eno = eno
        Dim screen As New MiveZa.enrscr1()
        screen.Show()
        Ui.Pump()
        ClickOpeningPdf(Sub() CType(Member(screen, "SOLRENORToolStripMenuItem"), ToolStripMenuItem).PerformClick())
        screen.Close()
        ' The file name holds the enrolment number, _Ack_ and a varying suffix, so the one
        ' matching file is read. Single fails if more than one matches.
        Dim text = PdfText(IO.Directory.GetFiles(IO.Path.GetTempPath(), eno & "_Ack_*.pdf").Single())
        ' The + after the space lets any run of spaces between the two words match.
        Assert.Matches("ENROLMENT +REPORT", text)
        Assert.Contains("Latha Reddy", text)
        Assert.Contains(regno, text)
    End Sub

    ''' <summary>resevationform1: Enr. Report > SOLRENOR, and Enr. Report Lockdown > SOLRENOR, print the dues of a company the
    ''' student has paid nothing to.</summary>
    <Theory>
    <InlineData("SOLRENORToolStripMenuItem", "_Ack_")>
    <InlineData("SOLRENORToolStripMenuItem1", "_Ack_Lock_")>
    Public Sub EnrolmentReportPrintsTheDuesOfACompanyWithNoPayments(item As String, name As String)
        Ui.SignIn()
        Dim regno = EnrolmentMenusTests.NewRegistration()
        Dim eno = "HYFL" & UniqueDigits().Substring(4)
        Exec("INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, enrby, status) " &
             "VALUES (@p0, @p1, @p2, 'HY', '1001', 'HY-1001-A', 'FP-HY-01', '2025-06-02', '10001', 'Active')", eno, regno, "S" & regno.Substring(6))
        ' The due is in favour FF, and no payment exists for this enrolment at all.
        Exec("INSERT INTO dues (eno, feehead, feecategory, amount, strate, duedate, favour) VALUES (@p0, 'LB1', 'Lab Fee', 5000, 18, '2025-06-02', 'FF')", eno)
        MiveZa.global1.current_eno = eno
        Dim screen As New MiveZa.enrscr1()
        screen.Show()
        Ui.Pump()
        ClickOpeningPdf(Sub() CType(Member(screen, item), ToolStripMenuItem).PerformClick())
        screen.Close()
        ' The expected line has the due date as dd-MM-yyyy and 5000 with a thousands separator.
        Assert.Matches("Lab Fee \(due 02-06-2025\) +5,000", PdfText(IO.Directory.GetFiles(IO.Path.GetTempPath(), eno & name & "*.pdf").Single()))
    End Sub

    ''' <summary>resevationform1: Details of > Transfer prints the upgrade dues of a company paid nothing since the transfer,
    ''' when another company was.</summary>
    <Fact>
    Public Sub TransferReportPrintsTheUpgradeDuesOfACompanyWithNoPaymentsSinceTheTransfer()
        Ui.SignIn()
        Dim regno = EnrolmentMenusTests.NewRegistration()
        Dim eno = "HYFL" & UniqueDigits().Substring(4)
        Exec("INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, enrby, status) " &
             "VALUES (@p0, @p1, @p2, 'HY', '1001', 'HY-1001-A', 'FP-HY-01', '2025-06-02', '10001', 'Active')", eno, regno, "S" & regno.Substring(6))
        ' The transfer's approval date falls after the first due. The two dues created on
        ' 2025-07-02 come after it.
        Exec("INSERT INTO transferrequest (eno, status, aon) VALUES (@p0, 'Approved', '2025-07-01')", eno)
        Exec("INSERT INTO dues (eno, feehead, feecategory, amount, strate, duedate, favour, createdon) VALUES (@p0, 'TF1', 'Tuition Fee', 40000, 18, " &
             "'2025-06-02', 'FL', NULL), (@p0, 'LB1', 'Lab Fee', 5000, 18, '2025-07-02', 'FF', '2025-07-02'), (@p0, 'CF1', 'Course Fee', 30000, 18, '2025-07-02', 'FL', '2025-07-02')", eno)
        ' FL is paid 47200, which is 40000 × 1.18, before the transfer, and HC is paid 1180 after
        ' it. FF and FL have no payments since the transfer, so both of their later dues are
        ' expected on the report.
        Exec("INSERT INTO payments (eno, mode, insno, dated, bank, amount, favour) VALUES (@p0, 'DD', '771205', '2025-06-02', 'HDFC BANK', 47200, 'FL'), " &
             "(@p0, 'DD', '771206', '2025-07-02', 'HDFC BANK', 1180, 'HC')", eno)
        MiveZa.global1.current_eno = eno
        Dim screen As New MiveZa.enrscr1()
        screen.Show()
        Ui.Pump()
        ClickOpeningPdf(Sub() CType(Member(screen, "TransferToolStripMenuItem3"), ToolStripMenuItem).PerformClick())
        screen.Close()
        ' This report is written to a fixed name made of the enrolment number and _upgAck.
        Dim text = PdfText(IO.Path.Combine(IO.Path.GetTempPath(), eno & "_upgAck.pdf"))
        Assert.Matches("Lab Fee \(due 02-07-2025\) +5,000\.00", text)
        Assert.Matches("Course Fee \(due 02-07-2025\) +30,000\.00", text)
    End Sub

End Class
