' Exercises the enrolment home's menus, the approval list and the new-enrolment input screens as
' Home opens them, each on rows the test writes to the database first. Shared helpers create a
' registration and an enrolment, open Home or the approval list as a chosen user, and answer the
' "Enrollment Edit" prompt to reach an enrolment's screen. Grid handlers that a user would trigger
' by clicking are called by reflection, and the UI is pumped afterwards. Results are read from
' grid cells, the message log, the database, or text pulled from PDFs written to the temp folder.
' Each test closes Home in Finally.
Imports System.IO
Imports System.Reflection

''' <summary>
''' Jobs that had no test: the enrolment home's
''' menus, the approval list, the new-enrolment input screens, each opened as Home opens it.
''' </summary>
Public Class EnrolmentMenusTests

    ''' <summary>A registration of centre HY, class 9, selected in its test; its 19-character number.</summary>
    Friend Shared Function NewRegistration() As String
        ' Only the connections are set here, not a sign-in, so a registration can be made before
        ' any Home opens.
        MiveZa.global1.SetConnections()
        ' The name and address given here are what the caution deposit, acknowledgement and SGC
        ' contract tests look for.
        Return Fixtures.NewRegistration("S", "F", "Latha Reddy", "Ravi Reddy", "9876500022", "latha@example.com", "2 Hill Road", "Telangana::TS")
    End Function

    ''' <summary>An enrolment of the registration; its 13-character number.</summary>
    Friend Shared Function NewEnrolment(regno As String) As String
        ' The number is as long as UniqueDigits' result: its first four places are replaced by the
        ' four-character centre and year prefix.
        Dim eno = "HY26" & UniqueDigits().Substring(4)
        ' The sid is "S" followed by the registration number from its seventh character. The
        ' enrolment is Active in centre HY, programme 1001, plan HY1001FP1, year 2026, enrolled by
        ' user 10001.
        Exec("INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, enrby, status, say) " &
             "VALUES (@p0, @p1, @p2, 'HY', '1001', 'HY-1001-26-A', 'HY1001FP1', NOW(), '10001', 'Active', '2026')", eno, regno, "S" & regno.Substring(6))
        Return eno
    End Function

    ''' <summary>Home as login shows it.</summary>
    Friend Shared Function OpenHome() As Form
        Ui.SignIn()
        ' DefaultHome is shown and pumped so its Load has run before a menu is clicked.
        Dim home = DefaultHome()
        home.Show()
        Ui.Pump()
        Return home
    End Function

    ''' <summary>Home's Enrollment > Edit on the enrolment: the enrolment home it places in the shell.</summary>
    Friend Shared Function EditEnrolment(home As Form, eno As String) As MiveZa.enrscr1
        ' The prompt answerer must be running before the click that raises the prompt. It is
        ' stopped in Finally so it cannot answer prompts raised later.
        Dim answer = AnswerInputBox("Enrollment Edit", eno)
        Try
            Click(home, "EditToolStripMenuItem")
        Finally
            answer.Stop()
        End Try
        ' Edit places exactly one enrolment screen in SplitContainer1, and Single fails if there
        ' are none or several.
        Return Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.enrscr1)().Single()
    End Function

    ''' <summary>The rows of a report viewer's grid, each as one line of its cells.</summary>
    Friend Shared Function ViewerRows(f As Control) As List(Of String)
        ' The viewer is reached by member name, and its rows are read from the first DataGridView
        ' among its child controls.
        Dim grid = CType(Member(f, "CrystalReportViewer1"), Control).Controls.OfType(Of DataGridView).First()
        ' FormattedValue is used, so each line holds the text as displayed, cells joined by single
        ' spaces.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))).ToList()
    End Function

    ''' <summary>Home's Approval as an approver with L1 and L2 rights of every centre: the approval list of the shell.</summary>
    Friend Shared Function OpenApprovals() As MiveZa.enrapp
        Ui.SignIn()
        ' INSERT IGNORE keeps reruns from failing on the existing user. Centres '*' and approvals
        ' 'L1,L2' let this approver see every centre's cases at both levels.
        Exec("INSERT IGNORE INTO users (userid, username, password, actype, centres, approvals) VALUES ('20901', 'Approver', SHA2('x', 256), 'L2', '*', 'L1,L2')")
        ' DEFAULTUSER is switched before Home is created, so Home and the list run as the
        ' approver.
        MiveZa.global1.DEFAULTUSER = "20901"
        Dim home = DefaultHome()
        home.Show()
        Ui.Pump()
        Click(home, "ManagerToolStripMenuItem")
        ' Last is taken because acting on a case can add a rebuilt list after the first one.
        Return Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.enrapp)().Last()
    End Function

    ''' <summary>Clicks the Action button of the list's row of the registration.</summary>
    Friend Shared Sub Act(list As MiveZa.enrapp, regno As String)
        Dim grid = Find(Of DataGridView)(list, "dgschol1")
        Dim row = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = regno)
        ' The Action column's index is looked up by name, not fixed. The handler is invoked with
        ' that cell's coordinates as a click would pass them.
        list.GetType().GetMethod("dgschol1_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {grid, New DataGridViewCellEventArgs(grid.Columns("Action").Index, row.Index)})
        Ui.Pump()
    End Sub

    Friend Shared Function Listed(list As MiveZa.enrapp) As List(Of String)
        ' Each row becomes "regno status", which is the form the assertions match on.
        Return Find(Of DataGridView)(list, "dgschol1").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value) & " " & CStr(r.Cells(9).Value)).ToList()
    End Function

    ''' <summary>"Correct Error" on a pending form's schedule error clears it, and the rebuilt list no longer holds it.</summary>
    <Fact>
    Public Sub CorrectErrorClearsThePendingFormsErrorFromTheList()
        ' another pending form, so the rebuilt list has a case to show (with none it closes)
        Dim regno = NewRegistration(), other = NewRegistration()
        ' Both forms carry esmflag 1 and were raised by 10002, not by the approver, so both are
        ' listed as schedule errors.
        Exec("INSERT INTO pendingenr (regno, centre, program, say, raisedby, createdon, formcollectedon, esmflag) " &
             "VALUES (@p0, 'HY', '1001', '2026', '10002', NOW(), CURDATE(), 1), (@p1, 'HY', '1001', '2026', '10002', NOW(), CURDATE(), 1)", regno, other)
        Dim list = OpenApprovals()
        Try
            Assert.Contains(regno & " Eschedule Error", Listed(list))
            Act(list, regno)
            ' Correcting resets esmflag to 0 and marks the form Corrected in a single step.
            Assert.Equal("0 Corrected", Scalar("SELECT CONCAT(esmflag, ' ', status) FROM pendingenr WHERE regno = @p0", regno))
            Dim rebuilt = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.enrapp)().Last()
            ' A different enrapp instance shows that the list was rebuilt, not refreshed in place.
            Assert.NotSame(list, rebuilt)
            Assert.DoesNotContain(Listed(rebuilt), Function(r) r.StartsWith(regno))
            Assert.Contains(other & " Eschedule Error", Listed(rebuilt))
        Finally
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>L1 approval is refused to the sheet's own raiser; for another the exception and approval screens open on it.</summary>
    <Fact>
    Public Sub L1ApprovalIsRefusedToTheRaiserAndOpensTheSheetForAnother()
        Dim regno = NewRegistration()
        ' The sheet is raised by 20901, the same user the approval list runs as, which triggers
        ' the refusal. Its exception code is 'FPX3,'.
        Exec("INSERT INTO feecalcrequest (regno, status, centre, program, feeplan, batch, say, raisedby, raisedon, formdate, exceptioncode) " &
             "VALUES (@p0, 'Waiting for L1 Approval', 'HY', '1001', 'HY1001FP1', 'HY-1001-26-A', '2026', '20901', NOW(), CURDATE(), 'FPX3,')", regno)
        Dim list = OpenApprovals()
        Try
            Act(list, regno)
            Assert.Contains("ERROR! You can't Approve, the feecalculation sheet creator and Approver can't be the same.", Messages)
            Assert.Empty(Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.App_exception)())
            ' Changing the raiser to another user makes the same Action click go through.
            Exec("UPDATE feecalcrequest SET raisedby = '10002' WHERE regno = @p0", regno)
            Act(list, regno)
            Dim exc = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.App_exception)().Single()
            ' The exception screen's list carries the sheet's exception codes after "Exceptions:
            ' ".
            Assert.Contains(Find(Of ListBox)(exc, "ListBox1").Items.Cast(Of Object)(), Function(l) l.ToString().Contains("Exceptions: FPX3,"))
            Dim sheet = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.approvalscreen)().Single()
            Assert.Equal("HY1001FP1", Find(Of Label)(sheet, "Lfp").Text)
            Assert.True(Find(Of Button)(sheet, "Button1").Visible)
        Finally
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>Online Sheet opens the approval screen on the registration's numbered sheet and its instruments.</summary>
    <Fact>
    Public Sub OnlineSheetOpensTheApprovalScreenOnTheNumberedSheet()
        Dim regno = NewRegistration()
        Exec("INSERT INTO feecalcrequest (regno, status, centre, program, feeplan, say, sheetno, raisedby, raisedon) " &
             "VALUES (@p0, 'Waiting for L1 Approval', 'HY', '1001', 'HYP101FP2', '2026', 41, '10002', NOW())", regno)
        ' Both instruments use the registration number as insid and eno. 30000 plus 20000 gives
        ' the 50000 checked below.
        Exec("INSERT INTO paymentsn (insid, eno, mode, insno, dated, bank, amount) VALUES (@p0, @p0, 'DD', '610001', CURDATE(), 'Axis Bank', 30000), " &
             "(@p0, @p0, 'PDC', '610002', CURDATE(), 'Axis Bank', 20000)", regno)
        OpenApprovals()
        Try
            Dim summary = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.enrapp1)().Last()
            Find(Of TextBox)(summary, "tregno").Text = regno
            ' Sheet 99 does not exist for this registration, so the refusal is tested before the
            ' real sheet number.
            Find(Of TextBox)(summary, "tsheet").Text = "99"
            Find(Of Button)(summary, "Button2").PerformClick()
            Assert.Contains("No Feecalculation sheet found.", Messages)
            Find(Of TextBox)(summary, "tsheet").Text = "41"
            Find(Of Button)(summary, "Button2").PerformClick()
            Ui.Pump()
            Dim sheet = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.approvalscreen)().Single()
            Assert.Equal("HYP101FP2", Find(Of Label)(sheet, "Lfp").Text)
            Assert.Equal("Total amount collected is 50000", Find(Of Label)(sheet, "Label2").Text)
        Finally
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>The academic year escreen1 selects (next year from September).</summary>
    Private Shared Function Ay() As String
        ' A month of 9 to 12 gives next calendar year, and 1 to 8 gives the current one.
        Return CStr(If(DateTime.Today.Month > 8, DateTime.Today.Year + 1, DateTime.Today.Year))
    End Function

    ''' <summary>Filter and Reset label a sheet waiting to be finalised "Finalise", as the list does when it opens.</summary>
    <Fact>
    Public Sub FilterAndResetKeepTheFinaliseLabel()
        Dim regno = NewRegistration()
        NewFeeSheet(regno, "Waiting for L1 Finalise", "2026")
        Dim list = OpenApprovals()
        Try
            Dim grid = Find(Of DataGridView)(list, "dgschol1")
            ' Filter column 1 matches the registration number, so only its row remains and row 0
            ' is that row.
            Find(Of DataGridView)(list, "dgfilter")(1, 0).Value = regno
            Find(Of Button)(list, "Button2").PerformClick()
            Assert.Equal("Finalise", grid.Rows(0).Cells("Action").Value)
            Find(Of Button)(list, "Button1").PerformClick()
            ' After Reset the full list returns, and the row is found by registration number since
            ' its position may differ.
            Assert.Equal("Finalise", grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = regno).Cells("Action").Value)
        Finally
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>The fee plan screen opens on the plan of an acknowledged pending form, and on that of a sheet to redo.</summary>
    <Fact>
    Public Sub FeePlanScreenOpensOnThePlanOfTheAcknowledgedFormOrOfTheSheetToRedo()
        Dim acknowledged = NewRegistration()
        Exec("INSERT INTO pendingenr (regno, centre, program, feeplan, say, ndds, ddvalue, formcollectedon, createdon) " &
             "VALUES (@p0, 'HY', '1001', 'HY1001FP1', @p1, 2, 40000, CURDATE(), NOW())", acknowledged, Ay())
        Dim redo = NewRegistration()
        Exec("INSERT INTO feecalcrequest (regno, status, centre, program, feeplan, batch, say, raisedby, raisedon, formdate) " &
             "VALUES (@p0, 'Waiting for L1 Approval', 'HY', '1001', 'HYP101FP2', 'HY-1001-26-A', @p1, '10002', NOW(), CURDATE())", redo, Ay())
        Try
            Dim scr = EnterRegistration(acknowledged)
            Find(Of Button)(scr, "Button3").PerformClick()
            Ui.Pump()
            Dim fee = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.escreen4)().Single()
            Assert.Equal(acknowledged, Find(Of TextBox)(fee, "tregno").Text)
            Assert.Equal("HY1001FP1", Find(Of ComboBox)(fee, "cmbfp").Text)
            Assert.Equal(Ay(), Find(Of ComboBox)(fee, "cmbay").Text)
            ' Home is closed between the two cases, so the second registration is entered on a
            ' fresh screen.
            DefaultForm("Home").Close()
            scr = EnterRegistration(redo)
            ' Button7 is the redo path. It reads the plan and programme from the waiting sheet,
            ' not from a pending form.
            Find(Of Button)(scr, "Button7").PerformClick()
            Ui.Pump()
            fee = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.escreen4)().Single()
            Assert.Equal(redo, Find(Of TextBox)(fee, "tregno").Text)
            Assert.Equal("1001", Find(Of TextBox)(fee, "tprogram").Text)
            Assert.Equal("HYP101FP2", Find(Of ComboBox)(fee, "cmbfp").Text)
        Finally
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>NEFT Status lists the registration's NEFT credits.</summary>
    <Fact>
    Public Sub NeftStatusListsTheRegistrationsNeftCredits()
        Dim regno = NewRegistration()
        ' Received is stored as 1 or 0, and the grid shows it as "Received" or "Not received", in
        ' insertion order.
        Exec("INSERT INTO neftdetails (regno, amount, received) VALUES (@p0, 47200, 1), (@p0, 23600, 0)", regno)
        Try
            Dim scr = EnterRegistration(regno)
            Find(Of Button)(scr, "Button6").PerformClick()
            Ui.Pump()
            Dim status = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.neftstatus)().Single()
            Dim rows = Find(Of DataGridView)(status, "dgschol").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow) _
                .Select(Function(r) r.Cells(2).FormattedValue.ToString() & " " & r.Cells(3).FormattedValue.ToString()).ToList()
            Assert.Equal({"47200 Received", "23600 Not received"}, rows)
        Finally
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>The pending form's Save / Print records the request with its instruments and prints its acknowledgement.</summary>
    <Fact>
    Public Sub PendingFormSaveRecordsTheRequestAndPrintsItsAcknowledgement()
        Dim regno = NewRegistration()
        Dim pdf = Path.Combine(Path.GetTempPath(), regno & ".pdf")
        ' An old file from an earlier run is removed first, so the PDF read below is the one this
        ' save writes.
        If File.Exists(pdf) Then File.Delete(pdf)
        ' The academic-year prompt is answered YES while the pending form is saved.
        Dim answer = AnswerInputBox("Confirm Academic Year", "YES")
        Try
            Dim scr = EnterRegistration(regno)
            Dim prog = Find(Of ComboBox)(scr, "cmbprog")
            prog.Text = prog.Items(0).ToString()
            Ui.Pump()
            Find(Of Button)(scr, "Button2").PerformClick()
            Ui.Pump()
            Dim form = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.escrren3)().Single()
            Dim fp = Find(Of ComboBox)(form, "cmbfp")
            ' The click handler loads the plan list, and it is called directly because setting the
            ' index raises no Click.
            form.GetType().GetMethod("cmbfp_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {fp, EventArgs.Empty})
            fp.SelectedIndex = 0
            Find(Of TextBox)(form, "treason").Text = "Cheques to follow"
            Find(Of TextBox)(form, "t_ndds").Text = "2"
            Find(Of TextBox)(form, "t_vdds").Text = "40000"
            Find(Of TextBox)(form, "t_npdcs").Text = "1"
            Find(Of TextBox)(form, "t_vpdcs").Text = "35000"
            Find(Of ComboBox)(form, "cmbay").Text = Ay()
            Find(Of Button)(form, "Button1").PerformClick()
            Ui.Pump()
            Dim row = Query("SELECT feeplan, ndds, ddvalue, npdcs, pdcvalue FROM pendingenr WHERE regno = @p0", regno).Rows(0)
            ' The combo's text is the plan code followed by '#' and more. Only the part before '#'
            ' is stored.
            Assert.Equal(fp.Text.Split("#"c)(0) & " 2 40000 1 35000", String.Join(" ", row.ItemArray))
            Dim text = PdfText(pdf)
            Assert.Contains("LATHA REDDY", text.ToUpper())
            ' 75000 is the DD value 40000 plus the PDC value 35000.
            Assert.Contains("75000", text)
            Assert.StartsWith("Form acknowledgement issued on", Find(Of Button)(scr, "Button3").Text)
            ' After saving, Button3 is relabelled with the acknowledgement date and stays enabled
            ' for the fee plan step.
            Assert.True(Find(Of Button)(scr, "Button3").Enabled, Find(Of Button)(scr, "Button3").Text & " | " & String.Join(" | ", Messages))
        Finally
            answer.Stop()
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>Elnotor > New Collection opens the collection of the dues while nothing of BS is paid, and refuses after.</summary>
    <Fact>
    Public Sub ElnotorNewCollectionOpensOnlyWhileNothingOfItIsPaid()
        Dim home = OpenHome()
        Dim eno = NewEnrolment(NewRegistration())
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, clubid, splitid, status) " &
             "VALUES (@p0, 'TF', 9000, 18, CURDATE(), 'DD', 'Course Fee', 'BS', 'No', 1, 0, 'Due')", eno)
        Try
            Dim enr = EditEnrolment(home, eno)
            Click(enr, "NewCollectionToolStripMenuItem")
            Dim collect = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.CollectionNew)().Single()
            Assert.Equal(1, Find(Of DataGridView)(collect, "dgschol").RowCount)
            ' A BS payment of exactly that 10620 means part of BS is now paid, so the second click
            ' is refused.
            Exec("INSERT INTO payments (eno, mode, insno, dated, amount, favour) VALUES (@p0, 'DD', '420001', CURDATE(), 10620, 'BS')", eno)
            Click(enr, "NewCollectionToolStripMenuItem")
            Assert.Contains("No Dues to be collected", Messages)
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>Enrollment > Edit refuses an enrolment of a centre that is only part of the code of the user's centre.</summary>
    <Fact>
    Public Sub EditRefusesTheEnrolmentOfACentreThatIsNotTheUsers()
        Dim home = OpenHome()
        Dim eno = NewEnrolment(NewRegistration())
        ' The user's centre is 'HYD', whose code contains the enrolment's centre 'HY' without
        ' being it.
        Exec("INSERT IGNORE INTO users (userid, username, password, actype, centres) VALUES ('20902', 'HYD Manager', SHA2('x', 256), 'L2', 'HYD')")
        Dim login = CType(DefaultForm("login"), MiveZa.login)
        ' The login form's fields are set to this user for the edit check and put back in Finally.
        login.t_username.Text = "20902"
        login.t_password.Text = "x"
        Dim answer = AnswerInputBox("Enrollment Edit", eno)
        Try
            Click(home, "EditToolStripMenuItem")
            Assert.Contains("Sorry You can't edit this enrollment number.", Messages)
        Finally
            answer.Stop()
            ' The seeded user's sign-in is restored, so later tests run as before.
            login.t_username.Text = "10001"
            login.t_password.Text = "sov@123"
            home.Close()
        End Try
    End Sub

    ''' <summary>Status of > Cancel Dues tells the state of the enrolment's latest request.</summary>
    <Fact>
    Public Sub CancelDuesStatusTellsTheStateOfTheLatestRequest()
        Dim home = OpenHome()
        Dim eno = NewEnrolment(NewRegistration())
        ' The request time is stored as a timestamp and shown in the message as day-month-year.
        Exec("INSERT INTO cancelduesreq (eno, reqon, status) VALUES (@p0, '2026-12-01 10:00', 'Pending')", eno)
        Try
            Click(EditEnrolment(home, eno), "CancelDuesToolStripMenuItem1")
            Assert.Contains("Cancel dues request raised on 01-12-2026 is Pending for approval.", Messages)
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>Enr. Report Lockdown > SOLRENOR prints the dues of the enrolment, without those cancelled.</summary>
    <Fact>
    Public Sub LockdownEnrolmentReportPrintsTheDuesLeftAfterCancellations()
        Dim home = OpenHome()
        Dim eno = NewEnrolment(NewRegistration())
        ' Two dues are added, one of them Cancelled. Only the Tuition Fee due should reach the
        ' report.
        Exec("INSERT INTO dues (eno, feehead, feecategory, amount, strate, duedate, status) VALUES " &
             "(@p0, 'TF1', 'Tuition Fee', 20000, 18, '2026-07-01', 'Due'), (@p0, 'TF2', 'Lab Fee', 7000, 18, '2026-08-01', 'Cancelled')", eno)
        ' 23600 is the 20000 due plus 18 % tax, which matches the grand total asserted below.
        Exec("INSERT INTO payments (eno, mode, insno, dated, bank, amount, receiptno) VALUES (@p0, 'DD', '551234', '2026-07-01', 'SBI', 23600, 'R-5512')", eno)
        ' A logo is set only where none exists, so a company's existing logo is kept.
        Exec("UPDATE companies SET logo = @p0 WHERE companycode = 'FL' AND logo IS NULL", Picture(Drawing.Color.SteelBlue, Drawing.Imaging.ImageFormat.Png))
        Try
            Click(EditEnrolment(home, eno), "SOLRENORToolStripMenuItem1")
            ' Single fails if no PDF or several match the enrolment's lockdown name pattern in the
            ' temp folder.
            Dim pdf = Directory.GetFiles(Path.GetTempPath(), eno & "_Ack_Lock_*.pdf").Single()
            Dim text = PdfText(pdf)
            ' " +" accepts however many spaces the PDF text puts between columns.
            Assert.Matches("ENROLMENT +REPORT", text)
            Assert.Matches("Tuition Fee \(due 01-07-2026\) +20,000", text)
            Assert.DoesNotContain("Lab Fee", text)
            ' ".?" lets the total's bracket hold one symbol or nothing.
            Assert.Matches("Grand Total \(.?\) +23,600", text)
            Assert.Matches("DD +01-07-2026 +551234 +SBI +23,600", text)
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>Enr. Caution Deposit shows the deposit receipt of the enrolment in Home.</summary>
    <Fact>
    Public Sub CautionDepositShowsTheReceiptOfTheEnrolment()
        Dim home = OpenHome()
        Dim eno = NewEnrolment(NewRegistration())
        Try
            Click(EditEnrolment(home, eno), "EnrCautionDepositToolStripMenuItem")
            ' The receipt is placed in Home's Panel7, not in a split container.
            Dim receipt = Find(Of Panel)(home, "Panel7").Controls.OfType(Of MiveZa.ViewCautionDeposit)().Single()
            Dim rows = ViewerRows(receipt)
            Assert.Contains(rows, Function(r) r.Contains("Latha Reddy") And r.Contains("2 Hill Road") And r.Contains("enrollment " & eno))
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>SGC Contract prints the contract of a registration under it, and refuses one that is not.</summary>
    <Fact>
    Public Sub SgcContractPrintsTheContractOnlyOfARegistrationUnderIt()
        Dim home = OpenHome()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno)
        Try
            Dim enr = EditEnrolment(home, eno)
            Click(enr, "SGCContractToolStripMenuItem")
            ' With no contract row for the registration, the item refuses with this message.
            Assert.Contains("Not applicable for this student please consult with National Admissions Delhi", Messages)
            Exec("INSERT INTO sgccontract (regno, contractdate) VALUES (@p0, '2026-06-15')", regno)
            Click(enr, "SGCContractToolStripMenuItem")
            ' The contract PDF is named after the registration number, not the enrolment number.
            Dim text = PdfText(Directory.GetFiles(Path.GetTempPath(), regno & "_SGC_*.pdf").Single())
            Assert.Contains("SGC CONTRACT", text)
            Assert.Matches("Enrollment No\. +" & eno, text)
            Assert.Matches("Student Name +Latha Reddy", text)
            Assert.Matches("Contract Date +15-06-2026", text)
        Finally
            home.Close()
        End Try
    End Sub

End Class
