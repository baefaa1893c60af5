' Drives the program's WinForms screens end to end against its database and checks that the stored
' procedures behind them accept and return values in the forms the screens use. Each test signs
' in, seeds rows with Exec or the shared fixtures, opens a screen or shell, fills controls and
' clicks buttons found by name, then reads the tables back with Query and Scalar and checks the
' collected Messages. Input boxes are answered by timers from AnswerInputBox, and each test that
' starts one stops it in a Finally block. Screens read the current enrolment, registration and
' user from globals in MiveZa.global1, so those are set before the screen that needs them is
' created.
Imports System.IO

''' <summary>
''' Jobs whose procedures must give and take what their callers use: dates in the forms
''' the program sends, the date of birth as a date, an unsplit club without a split id, fees with their tax once,
''' a wallet paying a registration, and an approval routed by its exceptions.
''' </summary>
Public Class ProcedureFitTests

    ''' <summary>A registration of centre HY with its student's details; its 19-character number.</summary>
    Private Shared Function NewRegistration() As String
        ' Later tests read back a date of birth of 04052011 (ddMMyyyy, that is 2011-05-04) from
        ' registrations made here.
        Return Fixtures.NewRegistration("F", "Male", country:="India", result:=Nothing)
    End Function

    ' Edit Details sends the date of birth as yyyy-MM-dd (from the ddMMyyyy box); sp_insertstuddet stores it.
    <Fact>
    Public Sub EditDetailsSavesTheDateOfBirthAndTheName()
        SignIn()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno, "HY27", "F")
        Dim enr = OpenEnrolment(eno, regno, fresh:=True)
        Try
            Click(enr, "EditDetailsToolStripMenuItem")
            ' Single() fails the test if the menu item put no Updatedetails, or more than one, in
            ' the right pane of SplitContainer2.
            Dim ed = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.Updatedetails)().Single()
            ' The stored 2011-05-04 comes back in the box as ddMMyyyy, so 04052011 checks the
            ' reading side of the conversion.
            Assert.Equal("04052011", Find(Of TextBox)(ed, "tdob").Text)
            ' Day 32 cannot parse as ddMMyyyy, so the save must report the conversion message
            ' instead of storing anything.
            Find(Of TextBox)(ed, "tdob").Text = "32082010"
            Find(Of Button)(ed, "Button4").PerformClick()
            Assert.Contains("From Date Conversion Error.", Messages)
            ' 15082010 read as ddMMyyyy is 15 August 2010, which must reach the row as 2010-08-15.
            Find(Of TextBox)(ed, "tdob").Text = "15082010"
            Find(Of TextBox)(ed, "tcname").Text = "Kiran K Rao"
            Find(Of ComboBox)(ed, "cmbstate").Text = "Telangana"
            Find(Of Button)(ed, "Button4").PerformClick()
            ' The joined Messages become the assertion's text, so a failed save shows what the
            ' screen said.
            Assert.True(Messages.Contains("Successfully updated"), String.Join(" | ", Messages))
            Dim row = Query("SELECT dateofbirth, candidatename FROM registration WHERE regno = @p0", regno).Rows(0)
            Assert.Equal(New Date(2010, 8, 15), CDate(row(0)))
            Assert.Equal("Kiran K Rao", row(1).ToString())
        Finally
            ' Closing the shell in Finally keeps a failed assertion from leaving it open.
            Shell().Close()
        End Try
    End Sub

    ''' <summary>The Enrollment shell, its user one with the right to enrol directly.</summary>
    Private Shared Function OpenDirect() As Form
        ' INSERT IGNORE turns a duplicate-key error into a skipped row, so calling this helper
        ' again does not fail; the password is hashed with SHA2 inside the database.
        Exec("INSERT IGNORE INTO users (userid, username, password, actype, centres, rights) VALUES ('10012', 'Direct Clerk', SHA2('x', 256), 'L3', 'HY', 'EDR')")
        Dim f = OpenShell("Enrollment")
        ' DEFAULTUSER is set after OpenShell returns, so the screens used afterwards run as user
        ' 10012.
        MiveZa.global1.DEFAULTUSER = "10012"
        Return f
    End Function

    ''' <summary>Fills Direct's required details (the name and date of birth as given) and saves.</summary>
    Private Shared Sub SaveDirect(d As Control, name As String, dob As String)
        ' Only the name and date of birth vary between calls; every other required field is filled
        ' the same way each time.
        Find(Of TextBox)(d, "sname1").Text = name
        Find(Of TextBox)(d, "fname1").Text = "Suresh"
        Find(Of RadioButton)(d, "rbmale").Checked = True
        Find(Of TextBox)(d, "tdob").Text = dob
        Find(Of TextBox)(d, "tclass").Text = "9"
        ' '9' plus HHmmssfff makes a 10-digit mobile number, for example 9 and 142530123 give
        ' 9142530123, so repeated saves differ by the clock.
        Find(Of TextBox)(d, "cmobile").Text = "9" & DateTime.Now.ToString("HHmmssfff")
        Find(Of RadioButton)(d, "mb1").Checked = True
        Find(Of TextBox)(d, "cmail").Text = "ravi@example.com"
        Find(Of RadioButton)(d, "m1").Checked = True
        Find(Of Control)(d, "cmbstate").Text = "Telangana"
        Find(Of Control)(d, "cmbCountry").Text = "India"
        ' Pump follows the Button5 click so callers read Messages and tregno after the save has
        ' run.
        Find(Of Button)(d, "Button5").PerformClick()
        Pump()
    End Sub

    ' Direct enrolment of a new student sends the date of birth as yyyy-MM-dd; sp_insertereg registers it.
    <Fact>
    Public Sub DirectEnrolmentRegistersTheNewStudentWithTheDateOfBirth()
        SignIn()
        Dim f = OpenDirect()
        Try
            ' escreen1 sits in the left pane of SplitContainer1; checking CheckBox1 is what puts a
            ' Direct screen into the right pane.
            Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
            Find(Of CheckBox)(scr, "CheckBox1").Checked = True
            Pump()
            ' Last() takes the newest Direct, since the right pane may hold earlier ones.
            Dim d = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.Direct)().Last()
            ' 31022012 is a well-formed ddMMyyyy string for 31 February 2012, a day that does not
            ' exist, so it must be refused rather than stored.
            SaveDirect(d, "Ravi", "31022012")
            Assert.Contains("Invalid Date of birth", Messages)
            ' 05032012 is 5 March 2012; after this save the screen shows the new number in tregno,
            ' which is then looked up.
            SaveDirect(d, "Ravi", "05032012")
            Dim regno = Find(Of TextBox)(d, "tregno").Text
            Dim row = Query("SELECT dateofbirth, candidatename, sid, regcentre, sex FROM registration WHERE regno = @p0", regno).Rows
            ' Count = 1 checks that the save made exactly one registration under that number.
            Assert.True(row.Count = 1, String.Join(" | ", Messages))
            Assert.Equal(New Date(2012, 3, 5), CDate(row(0)(0)))
            Assert.Equal("Ravi", row(0)(1).ToString())
            ' The sid stored in the row must equal the one the screen showed in tsid.
            Assert.Equal(Find(Of TextBox)(d, "tsid").Text, row(0)(2).ToString())
            Assert.Equal("HY", row(0)(3).ToString())
            ' Male follows from the rbmale button that SaveDirect checks.
            Assert.Equal("Male", row(0)(4).ToString())
        Finally
            f.Close()
        End Try
    End Sub

    ' "already Regd./Enrld." (Direct enrolment of an existing student) fills Direct from the registration,
    ' its date of birth as ddMMyyyy.
    <Fact>
    Public Sub PreviousDetailsFillDirectEnrolmentWithTheDateOfBirth()
        SignIn()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno, "HY27", "F")
        Dim f = OpenDirect()
        ' answer lives outside the lambda so Finally can stop the last timer if an assertion fails
        ' between entries.
        Dim answer As Timer = Nothing
        Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
        Dim box = Find(Of CheckBox)(scr, "CheckBox2")
        ' enter answers the Previous Details box with a registration or enrolment number, then
        ' returns the newest Direct, or Nothing when none was opened.
        Dim enter = Function(number As String) As Control
                        answer = AnswerInputBox("Previous Details", number)
                        ' Unchecking first makes the next Checked = True a real change, so the
                        ' box's change handler runs on every call even if it was left checked.
                        box.Checked = False
                        box.Checked = True
                        Pump()
                        ' The timer is stopped once the pane is pumped, so it cannot answer a
                        ' later box with this number.
                        answer.Stop()
                        Return Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.Direct)().LastOrDefault()
                    End Function
        Try
            Dim d = enter(regno)
            Assert.True(d IsNot Nothing, String.Join(" | ", Messages))
            Assert.Equal("04052011", Find(Of TextBox)(d, "tdob").Text)
            Assert.Equal("Kiran", Find(Of TextBox)(d, "sname1").Text)
            Assert.True(Find(Of RadioButton)(d, "rbmale").Checked)
            ' Entering the enrolment number instead must reach the same registration, so tregno
            ' shows regno.
            d = enter(eno)
            Assert.Equal(regno, Find(Of TextBox)(d, "tregno").Text)
            Assert.Equal("04052011", Find(Of TextBox)(d, "tdob").Text)
            ' Saving this prefilled Direct registers the student again; the new row shares the sid
            ' made from 'F' and regno from its seventh character on, and is found by that sid with
            ' the old regno excluded.
            SaveDirect(d, "Kiran", "04052011")
            Dim rows = Query("SELECT regno, dateofbirth FROM registration WHERE sid = @p0 AND regno <> @p1", "F" & regno.Substring(6), regno).Rows
            Assert.True(rows.Count = 1, String.Join(" | ", Messages))
            ' The new registration keeps 2011-05-04, the date the box showed as 04052011.
            Assert.Equal(New Date(2011, 5, 4), CDate(rows(0)(1)))
            ' A 19-character number with no registration behind it must produce the not-found
            ' message.
            enter("26HY04999999999999X")
            Assert.Contains("Registration details not found", Messages)
        Finally
            ' The ?. covers a failure that happens before the first entry sets answer.
            answer?.Stop()
            f.Close()
        End Try
    End Sub

    ''' <summary>Collect Dues (shown, after signing in) of an enrolment with two unpaid dues (clubs 1 and 2), the first
    ''' never split (split id 0, as the dues' procedures store it), the second of the split id given.</summary>
    Private Shared Function DuesOf(split As Integer) As MiveZa.Collectdues
        ' Signs in and builds its own registration and enrolment, so each call gives a fresh
        ' Collectdues with its own two dues.
        SignIn()
        Dim eno = NewEnrolment(NewRegistration(), "HY27", "F")
        ' secondMode and secondSplit shape only the second due; the first keeps split id 0.
        UnpaidDues(eno, secondMode:="DD", secondSplit:=split)
        ' Both globals receive the enrolment number, and they are assigned before the form is
        ' created and shown so it opens on this enrolment.
        MiveZa.global1.current_eno = eno
        MiveZa.global1.current_regno = eno
        Dim f As New MiveZa.Collectdues
        ' Shown as its own window rather than in a shell pane, so its controls are found on f
        ' directly.
        f.Show()
        Pump()
        Return f
    End Function

    ' Collect dues merges two clubs never split; a club already split is refused.
    <Fact>
    Public Sub CollectDuesMergesUnsplitDuesAndRefusesASplitOne()
        Dim f = DuesOf(0)
        Dim grid = Find(Of DataGridView)(f, "dgschol")
        Assert.Equal(2, grid.RowCount)
        ' Column 0 is the selection box; both rows are ticked before Button6 merges them.
        grid.Item(0, 0).Value = True
        grid.Item(0, 1).Value = True
        Find(Of Button)(f, "Button6").PerformClick()
        Pump()
        ' No 'splitted' refusal may appear, since neither due carries a split id.
        Assert.DoesNotContain(Messages, Function(m) m.Contains("splitted"))
        ' The two rows collapse into one, whose column 10 holds the merged amount, 17700.
        Assert.Equal(1, grid.RowCount)
        Assert.Equal("17700", grid.Item(10, 0).Value.ToString())
        f.Close()

        f = DuesOf(1)
        grid = Find(Of DataGridView)(f, "dgschol")
        ' Column 9 shows the split id: empty for the due stored with 0, and 1 for the second.
        Assert.Equal({"", "1"}, {grid.Item(9, 0).Value.ToString(), grid.Item(9, 1).Value.ToString()})
        For i = 0 To grid.RowCount - 1
            grid.Item(0, i).Value = True
        Next
        Find(Of Button)(f, "Button6").PerformClick()
        Pump()
        f.Close()
        ' Messages outlives the closed form, so the refusal can be checked after Close.
        Assert.Contains("Already splitted record can't be merged.", Messages)
    End Sub

    ' A transfer to another programme and fee plan, finalised, puts the planned dues (dated as transfer4
    ' wrote them) on the enrolment; transfer8 lists them unsplit and merges two, and refuses to merge one alone.
    <Fact>
    Public Sub FinalisedFeePlanTransferListsThePlannedDuesAndMergesThem()
        SignIn()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno, "HY27", "F")
        ' An approved transfer within centre HY from programme 1001 to 1002 and from plan
        ' HY1001FP1 to HY1002FP1.
        Exec("INSERT INTO transferrequest (eno, scentre, dcentre, sprog, dprog, sbatch, dbatch, sfeeplan, dfeeplan, status, ron, aon) " &
             "VALUES (@p0, 'HY', 'HY', '1001', '1002', 'HY-1001-26-A', 'HY-1002-26-A', 'HY1001FP1', 'HY1002FP1', 'Approved', NOW(), NOW())", eno)
        ' The planned dues carry their dates in two forms, '25-12-2026 00:00:00' (day first, with
        ' time) and '2027-01-25'; transfer8 must show both as yyyy-MM-dd.
        Exec("INSERT INTO pfdues (eno, scholtype, feehead, amount, strate, insdate, mode, feecategory, favour, refundable, tobe, stage) VALUES " &
             "(@p0, 'Fee', 'TF', 40000, 18, '25-12-2026 00:00:00', 'DD', 'Course Fee', 'FEE FL DBS', 'No', 'New', 'P'), " &
             "(@p0, 'Fee', 'TF', 20000, 18, '2027-01-25', 'DD', 'Course Fee', 'FEE FL DBS', 'No', 'New', 'P')", eno)
        Dim enr = OpenEnrolment(eno, regno, fresh:=True)
        Try
            Click(enr, "TransferToolStripMenuItem1")
            Dim t8 = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.transfer8)().Single()
            Dim grid = Find(Of DataGridView)(t8, "dgschol")
            Assert.True(grid.RowCount = 2, String.Join(" | ", Messages))
            Assert.Equal("2026-12-25", grid.Item(3, 0).Value.ToString())
            Assert.Equal("2027-01-25", grid.Item(3, 1).Value.ToString())
            ' The enrolment now carries HY1002FP1, the request's dfeeplan.
            Assert.Equal("HY1002FP1", Scalar("SELECT feeplancode FROM enrollment WHERE eno = @p0", eno))
            ' A single ticked row must be refused before any merge.
            grid.Item(0, 0).Value = True
            Find(Of Button)(t8, "Button6").PerformClick()
            Assert.Contains("Select 2 or more instruments to merge.", Messages)
            grid.Item(0, 0).Value = True
            grid.Item(0, 1).Value = True
            Find(Of Button)(t8, "Button6").PerformClick()
            Pump()
            Assert.True(grid.RowCount = 1, String.Join(" | ", Messages))
            ' 40000 and 20000 at 18% are 47200 and 23600, merged into 70800 in column 10.
            Assert.Equal("70800", grid.Item(10, 0).Value.ToString())
        Finally
            Shell().Close()
        End Try
    End Sub

    ''' <summary>A registration (the current one) with two dues of its own by DD: 60000 today, 10000 in 30 days.</summary>
    Private Shared Function RegistrationDues() As String
        Dim regno = NewRegistration()
        ' The rows are keyed by the registration number in the eno column; 60000 and 10000 at 18%
        ' are 70800 and 11800 with tax.
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, status) VALUES " &
             "(@p0, 'TF', 60000, 18, CURDATE(), 'DD', 'Course Fee', 'FEE FL DBS', 'Due'), " &
             "(@p0, 'TF', 10000, 18, DATE_ADD(CURDATE(), INTERVAL 30 DAY), 'DD', 'Course Fee', 'FEE FL DBS', 'Due')", regno)
        ' current_regno points the fee screens at this registration.
        MiveZa.global1.current_regno = regno
        Return regno
    End Function

    ' The fee advice of feecalc3 gives each instrument its fee with the tax once (duesm holds Fee+Tax).
    <Fact>
    Public Sub FeeAdviceGivesTheInstrumentsTheirTaxOnce()
        SignIn()
        Dim regno = RegistrationDues()
        PlaceholderPhoto()
        ' The advice PDF is expected in the temp folder under the registration number.
        Dim pdf = Path.GetTempPath() & regno & ".pdf"
        ' The timer answers the validity prompt with 30 days while Button3 runs.
        Dim answer = AnswerInputBox("Valid till - from today", "30")
        Dim f = ConfirmedFeeCalculator()
        Try
            ClickOpeningPdf(Sub() Find(Of Button)(f, "Button3").PerformClick())
        Finally
            answer.Stop()
            f.Close()
        End Try
        ' duesm must hold Fee+Tax once per instalment, in insertion order: 70800, then 11800.
        Assert.Equal("70800,11800", String.Join(",", Query("SELECT amt FROM duesm WHERE eno = @p0 ORDER BY id", regno).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString())))
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        Dim text = PdfText(pdf)
        Assert.Contains("70800", text)
        Assert.Contains("11800", text)
        ' 83544 is 70800 taxed again at 18% (70800 × 1.18), so its absence shows the tax was not
        ' added twice.
        Assert.DoesNotContain("83544", text)
    End Sub

    ' The fee calculator's instruments (dated in the form the screen writes) are submitted, and the fee
    ' calculation sheet made from the instalments (Fee+Tax) gives each its tax once; a date that is no date is refused.
    <Fact>
    Public Sub FeeCalculatorSubmitsTheInstrumentsAndTheSheetCountsTheTaxOnce()
        SignIn()
        Dim regno = RegistrationDues()
        ' The procedure maps the registration to fee plan HY1001FP1 before feecalc3 opens.
        Exec("CALL sp_CheckFeePlanCodeRegNoMap(@p0, 'HY1001FP1', NULL)", regno)
        ' The host shell is hidden, not closed, in Finally.
        Dim host = EmptyShell()
        Dim f3 As New MiveZa.feecalc3
        f3.Show()
        Pump()
        Try
            Find(Of Button)(f3, "Button2").PerformClick()
            Pump()
            ' Button2 of feecalc3 puts feecalc5 in the right pane of SplitContainer1, with one
            ' grid row per due.
            Dim f5 = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5)().Single()
            Dim g = Find(Of DataGridView)(f5, "dgschol1")
            Assert.Equal(2, g.RowCount)
            ' The first item of column 9's bank list is used so the value is one that combo column
            ' accepts.
            Dim bank = CType(g.Columns(9), DataGridViewComboBoxColumn).Items(0)
            For i = 0 To 1
                ' Column 5 copies the amount from column 1, so each instrument pays its instalment
                ' exactly; instrument numbers become 550100 and 550101.
                g.Item(5, i).Value = g.Item(1, i).Value
                g.Item(6, i).Value = "DD"
                g.Item(7, i).Value = DateTime.Today.ToString("dd-MM-yyyy")
                g.Item(8, i).Value = "55010" & i
                g.Item(9, i).Value = bank
                g.Item(10, i).Value = "Local"
            Next
            ' Month 13 cannot parse, so the submit is refused, and the message names row 2
            ' (counted from one) and column 7.
            g.Item(7, 1).Value = "31-13-2026"
            Find(Of Button)(f5, "Button2").PerformClick()
            Assert.Contains("check Date/Date format in Row = 2, col= 7", Messages)
            g.Item(7, 1).Value = DateTime.Today.ToString("dd-MM-yyyy")
            Find(Of Button)(f5, "Button2").PerformClick()
            Assert.True(Messages.Contains("Successfully submitted."), String.Join(" | ", Messages))
            ' The paymentsn rows are read by registration number, and both must carry today's
            ' date.
            Dim paid = Query("SELECT dated, amount FROM paymentsn WHERE eno = @p0 ORDER BY insno", regno).Rows
            Assert.Equal(2, paid.Count)
            Assert.Equal(DateTime.Today, CDate(paid(0)(0)))
            Assert.Equal(DateTime.Today, CDate(paid(1)(0)))
            ClickOpeningPdf(Sub() Find(Of Button)(f5, "Button1").PerformClick())
            Dim lines = Query("SELECT amount, tax, total FROM feecalct WHERE regno = @p0 ORDER BY installment", regno).Rows
            Assert.Equal(2, lines.Count)
            ' 60000 + 10800 tax = 70800 and 10000 + 1800 = 11800: the tax is split out of Fee+Tax
            ' once, not added on top.
            Assert.Equal({60000D, 10800D, 70800D}, {CDec(lines(0)(0)), CDec(lines(0)(1)), CDec(lines(0)(2))})
            Assert.Equal({10000D, 1800D, 11800D}, {CDec(lines(1)(0)), CDec(lines(1)(1)), CDec(lines(1)(2))})
        Finally
            f3.Close()
            host.Hide()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a wallet whose amount and balance both equal the given value and returns
    ''' MAX(walletid), the newest wallet's id.
    ''' </summary>
    Private Shared Function NewWallet(balance As Integer) As String
        Exec("INSERT INTO wallet (who, mode, amount, balance, centre) VALUES ('Meena Ravi', 'DD', @p0, @p0, 'HY')", balance)
        Return Scalar("SELECT MAX(walletid) FROM wallet")
    End Function

    ' Registration > New paid from a wallet debits the wallet and records its use; a wallet without enough
    ' balance is refused.
    <Fact>
    Public Sub NewRegistrationPaidFromAWalletDebitsTheWallet()
        SignIn()
        Dim poor = NewWallet(500)
        Dim rich = NewWallet(1000)
        Dim home As New MiveZa.Home
        home.Show()
        ' The first answer names the 500 wallet, which cannot cover the 650 fee.
        Dim answer = AnswerInputBox("Wallet code", poor)
        Try
            Dim f = NewRegistrationScreen(home, Schedule(6), "8" & DateTime.Now.ToString("HHmmssfff"), "meena@example.com", "Female", "Meena", "Ravi", "4")
            ' txtTF shows the fee of 650 that the wallet must cover.
            Assert.True(Find(Of TextBox)(f, "txtTF").Text = "650", String.Join(" | ", Messages))
            Find(Of RadioButton)(f, "optWallet").PerformClick()
            Pump()
            Assert.Contains("Wallet is has no enough funds", Messages)
            ' The first timer is stopped before a second one answers with the 1000 wallet.
            answer.Stop()
            answer = AnswerInputBox("Wallet code", rich)
            Find(Of RadioButton)(f, "optWallet").PerformClick()
            Pump()
            ' Still checked means the 1000 wallet was accepted.
            Assert.True(Find(Of RadioButton)(f, "optWallet").Checked, String.Join(" | ", Messages))
            Find(Of Button)(f, "btnRNo").PerformClick()
            Dim regno = Find(Of Control)(f, "txtRegNo").Text
            ' A saved registration number is 19 characters long; any other length means the save
            ' failed.
            Assert.True(regno.Length = 19, String.Join(" | ", Messages))
            Assert.Equal("Wallet", Scalar("SELECT paymode FROM registration WHERE regno = @p0", regno))
            ' 1000 − 650 leaves 350, and the refused wallet keeps its 500.
            Assert.Equal("350", Scalar("SELECT balance FROM wallet WHERE walletid = @p0", rich))
            Assert.Equal("500", Scalar("SELECT balance FROM wallet WHERE walletid = @p0", poor))
            ' walletused records one use of 650 against the new registration number.
            Dim used = Query("SELECT amt, code FROM walletused WHERE wcode = @p0", rich)
            Assert.Equal(1, used.Rows.Count)
            Assert.Equal("650", used.Rows(0)(0).ToString())
            Assert.Equal(regno, used.Rows(0)(1).ToString())
        Finally
            answer.Stop()
            home.Close()
        End Try
    End Sub

    ' The L1 approval (approvalscreen) sends a sheet with exceptions to L2 and one without to the L1 finalise;
    ' a sheet without instruments is refused.
    <Fact>
    Public Sub L1ApprovalRoutesTheSheetByItsExceptions()
        Dim sheets As New List(Of Integer)
        Dim regnos As New List(Of String)
        ' Three sheets: the first with exceptions ESX and FPX3, the other two with none.
        For Each exceptions In {"ESX,FPX3,", "", ""}
            Dim regno = NewRegistration()
            sheets.Add(NewFeeSheet(regno, "Waiting for L1 Approval", "2026", exceptions))
            regnos.Add(regno)
            ' Only the first two sheets get a payment; the third has no instrument and must be
            ' refused.
            If regnos.Count < 3 Then
                Exec("INSERT INTO paymentsn (eno, mode, insno, dated, bank, amount, centre) VALUES (@p0, 'DD', '112233', CURDATE(), 'SBI', 70800, 'HY')", regno)
            End If
        Next
        Dim f = OpenShell("Approval")
        ' One timer answers every Approve Request box in the loop with 'Checked'.
        Dim answer = AnswerInputBox("Approve Request", "Checked")
        Try
            For i = 0 To 2
                ' The globals are set before each approvalscreen is made, one sheet per pass.
                MiveZa.global1.current_regno = regnos(i)
                MiveZa.global1.current_req_id = sheets(i)
                ' TopLevel False lets the form be added as a child control of the shell pane.
                Dim scr As New MiveZa.approvalscreen With {.TopLevel = False}
                Pane("SplitContainer2", True).Controls.Add(scr)
                scr.Show()
                ' Every check box is ticked, so only exceptions and payments differ between the
                ' three sheets.
                For Each name In {"cbay", "cbsc", "cbprg", "cbfp", "cbschol", "cbins", "cbcts", "cbfull", "cbid"}
                    Find(Of CheckBox)(scr, name).Checked = True
                Next
                Find(Of Button)(scr, "Button1").PerformClick()
                Pump()
            Next
            Assert.Equal("Waiting for L2 Approval", Scalar("SELECT status FROM feecalcrequest WHERE slno = @p0", sheets(0)))
            Assert.Equal("Waiting for L1 Finalise", Scalar("SELECT status FROM feecalcrequest WHERE slno = @p0", sheets(1)))
            ' The third sheet stays waiting for L1 approval, and the payments error explains why.
            Assert.Equal("Waiting for L1 Approval", Scalar("SELECT status FROM feecalcrequest WHERE slno = @p0", sheets(2)))
            Assert.Contains("Error in finding Payments. Please DENY this request and redo feecalculation sheet.", Messages)
        Finally
            answer.Stop()
            f.Close()
        End Try
    End Sub

End Class
