' Runs the program's screens against its database from their first step, checking the rows their
' stored procedures write and the values the screens then read back. Enrol writes a registration
' and an enrolment under different numbers and sets the globals the screens read, so each test can
' tell whether a row was saved under the registration or under the enrolment. Tests drive controls
' by name and answer input boxes, file dialogs and typed prompts through timers and the Typed
' hook. Handlers that changes made in code do not raise, such as CellEndEdit, LostFocus,
' MouseClick and CellClick, are invoked through reflection.
Imports System.IO
Imports System.Reflection
Imports OfficeOpenXml

''' <summary>
''' Jobs whose procedures must give their callers what they read, each run from its start.
''' </summary>
Public Class ProcedureRowsTests

    ''' <summary>An enrolled student (registration and enrolment numbers differ) with the screens' globals set.</summary>
    Friend Shared Function Enrol(regno As String, eno As String) As String
        ' The two rows differ in number; the four globals then name them, centre HY and plan
        ' HY1001FP1 for the screens opened afterwards.
        Exec("INSERT INTO registration (regno, candidatename, fathername, regcentre) VALUES (@p0, 'Kiran Rao', 'Mohan Rao', 'HY')", regno)
        Exec("INSERT INTO enrollment (eno, regno, cstudy, cprogram, feeplancode, enrdate, status) VALUES (@p0, @p1, 'HY', '1001', 'HY1001FP1', NOW(), 'Active')", eno, regno)
        MiveZa.global1.current_eno = eno
        MiveZa.global1.current_regno = regno
        MiveZa.global1.current_centre = "HY"
        MiveZa.global1.current_feeplan = "HY1001FP1"
        Return eno
    End Function

    ''' <summary>Clicks the button while the input box of that title is answered with the text.</summary>
    Private Shared Sub ClickAnswering(button As Button, title As String, text As String)
        ' The timer starts before the click because the click opens the modal input box; Finally
        ' stops it even if the click throws.
        Dim answer = AnswerInputBox(title, text)
        Try
            button.PerformClick()
            Pump()
        Finally
            answer.Stop()
        End Try
    End Sub

    ' ------------------------------------------------------------------ registration numbers of the seeded schedule
    <Fact>
    Public Sub EApplicationMailsTheHallTicketsOfTheSeededSchedule()
        SignIn()
        ' Takes the first seeded schedule of programme 1001 at test centre 101.
        Dim sch = Scalar("SELECT scheduleid FROM schedules WHERE programcode = '1001' AND testcentrecode = '101' ORDER BY scheduleid LIMIT 1")
        Dim apps = {Unique("EM1"), Unique("EM2"), Unique("EM3")}
        For Each app In apps
            Exec("INSERT INTO webprofiles (username, firstname, lastname, dateofbirth, sex, fathername, email) " &
                 "VALUES (@p0, 'Asha', 'Menon', '2010-02-03', 'Female', 'Ravi Menon', @p1)", app & "u", app & "@example.com")
            ' Each application copies its programme, test centre, date and schedule from that
            ' schedule, with flag N.
            Exec("INSERT INTO eapplications (eappsno, username, programcode, testcentre, testdate, scheduleid, flag) " &
                 "SELECT @p0, @p1, s.programcode, s.testcentrecode, s.testdate, s.scheduleid, 'N' FROM schedules s WHERE s.scheduleid = @p2", app, app & "u", sch)
            Threading.Thread.Sleep(5)
        Next
        For i = 0 To 2
            Dim answer = AnswerInputBox("e Registration ID", apps(i))
            Dim f As New MiveZa.eApplication
            Try
                f.Show()
                Pump()
                ' The first two applications pay cash and must register; the third is paid by DD.
                If i < 2 Then
                    Find(Of RadioButton)(f, "rbcash").Checked = True
                Else
                    ' a DD whose date is not ddMMyyyy: refused before anything is queued
                    Find(Of RadioButton)(f, "rbdd").Checked = True
                    ' '31-02-2027' has dashes and names a 31 February, so it fails on both counts.
                    Find(Of TextBox)(f, "insdated").Text = "31-02-2027"
                End If
                Find(Of Button)(f, "Button2").PerformClick()
                Pump()
            Finally
                answer.Stop()
                f.Close()
            End Try
        Next
        For i = 0 To 1
            ' formno holds the application number, linking each application to the registration it
            ' made.
            Dim regno = Scalar("SELECT regno FROM registration WHERE formno = @p0", apps(i))
            Assert.Matches("^[0-9]{19}$", regno)
            Dim mail = Query("SELECT wac, sendto, type FROM emailqueue WHERE regno = @p0", regno)
            Assert.Equal(1, mail.Rows.Count)
            ' The queued mail carries the code Regnowac derives from the registration number.
            Assert.Equal(MiveZa.global1.Regnowac(regno), mail.Rows(0)("wac").ToString())
            Assert.Equal(apps(i) & "@example.com", mail.Rows(0)("sendto").ToString())
        Next
        ' Exactly two confirmations: one per cash application, none for the refused DD.
        Assert.Equal(2, Messages.Where(Function(m) m = "Hallticket will be emailed within 24 hrs.").Count())
        Assert.Contains("Error in instrumentdate.", Messages)
        ' No registration may carry the third application's number.
        Assert.Equal("", Scalar("SELECT regno FROM registration WHERE formno = @p0", apps(2)))
    End Sub

    ' ------------------------------------------------------------------ a prepaid instrument replacing a PDC
    <Fact>
    Public Sub ReplacementTakesOverThePrepaidInstrument()
        SignIn()
        Dim eno = Enrol(Unique("RR8"), Unique("HY8"))
        ' The due date is 30 days ahead in yyyy-MM-dd and is reused for the split parts.
        Dim due = DateTime.Today.AddDays(30).ToString("yyyy-MM-dd")
        ' One pending PDC of 5900 (insdue 5000) with payid 2, and one prepaid DD of 2360 with no
        ' payid or split id, waiting to be claimed.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, centre, favour, category, payid, splitid, status) VALUES " &
             "(@p0, @p1, 'PDC', '202020', @p2, 'HDFC Bank', 5900, 5000, 'HY', 'FEE FL DBS', 'Course Fee', 2, 0, 'Pending'), " &
             "(@p3, @p1, 'DD', '414141', CURDATE(), 'ICICI Bank', 2360, 2000, 'HY', 'FEE FL DBS', 'Course Fee', NULL, NULL, 'Prepaid')",
             eno & "/P2", eno, due, eno & "/PP")
        Dim enr = OpenEnrolment()
        Click(enr, "ReplacementToolStripMenuItem")
        Dim f = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.replacement).Single()
        Dim pdcs = Find(Of DataGridView)(f, "dgschol")
        ' Only the PDC is listed; the prepaid DD is not offered for replacement.
        Assert.Equal(1, pdcs.RowCount)
        pdcs.Item(0, 0).Value = True
        ' Ticking the PDC and asking for two splits opens replacement1.
        ClickAnswering(Find(Of Button)(f, "Button5"), "Number of splits.", "2")
        Dim splitter = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement1).Single()
        Dim parts = Find(Of DataGridView)(splitter, "dgschol1")
        ' The parts, 3540 and 2360, add up to the PDC's 5900.
        parts.Item(0, 0).Value = "DD" : parts.Item(1, 0).Value = due : parts.Item(2, 0).Value = "3540"
        parts.Item(0, 1).Value = "DD" : parts.Item(1, 1).Value = due : parts.Item(2, 1).Value = "2360"
        Find(Of Button)(splitter, "Button6").PerformClick()
        Pump()
        Dim entry = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement2).Single()
        Dim grid = Find(Of DataGridView)(entry, "dgschol1")
        Assert.Equal(2, grid.RowCount)
        ' rowOf finds a row by its amount in column 1, so the entry grid's row order does not
        ' matter.
        Dim rowOf = Function(amount As String) grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = amount).Index
        ' Setting a cell's Value in code does not raise CellEndEdit, so setMode makes the cell
        ' current, sets the mode and calls the private handler through reflection.
        Dim setMode = Sub(row As Integer, mode As String)
                          grid.CurrentCell = grid(6, row)
                          grid(6, row).Value = mode
                          entry.GetType().GetMethod("dgschol1_CellEndEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(entry, {grid, New DataGridViewCellEventArgs(6, row)})
                      End Sub
        ' no instrument was given beforehand for 3540
        Dim big = rowOf("3540")
        ' Prepaid on the 3540 row must report Not Found, after which that row is given a new DD
        ' for the full amount.
        setMode(big, "Prepaid")
        Assert.Contains("Not Found", Messages)
        setMode(big, "DD")
        grid(5, big).Value = "3540" : grid(7, big).Value = DateTime.Today.ToString("yyyy-MM-dd")
        grid(8, big).Value = "303030" : grid(9, big).Value = "Axis Bank"
        Dim small = rowOf("2360")
        ' For 2360 the handler finds the prepaid DD of that amount and fills column 5 with it.
        setMode(small, "Prepaid")
        Assert.Equal("2360", CStr(grid(5, small).Value))
        Find(Of Button)(entry, "Button2").PerformClick()
        Pump()
        Assert.True(Messages.Any(Function(m) m.StartsWith("Successfully Replaced!")), String.Join(" | ", Messages))
        Dim rows = Query("SELECT insid, insno, amount, IFNULL(status, '') AS status FROM payments WHERE eno = @p0 ORDER BY insno", eno)
        ' After replacing, the PDC is marked Replaced, while the new DD 303030 and the prepaid
        ' 414141 carry no status.
        Assert.Equal({"202020 Replaced", "303030 ", "414141 "}, rows.Rows.Cast(Of DataRow).Select(Function(r) r("insno") & " " & r("status")).ToArray())
        ' The prepaid instrument takes over payid 2 from the PDC it replaced.
        Assert.Equal("2", Scalar("SELECT payid FROM payments WHERE insid = @p0", eno & "/PP"))
    End Sub

    ' ------------------------------------------------------------------ tax difference already collected
    <Fact>
    Public Sub CollectTaxDifferenceOffersOnlyWhatIsStillDue()
        SignIn()
        Dim eno = Enrol(Unique("RT9"), Unique("HY9"))
        ' Two instruments charged at 12% tax: 10000 + 1200 = 11200 and 5000 + 600 = 5600.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount, insdue, instax, centre, favour, category) VALUES " &
             "(@p0, @p1, 'DD', '123123', CURDATE(), 11200, 10000, 12, 'HY', 'FEE FL DBS', 'Course Fee'), " &
             "(@p2, @p1, 'PDC', '123124', CURDATE(), 5600, 5000, 12, 'HY', 'FEE FL DBS', 'Course Fee')", eno & "/T1", eno, eno & "/T2")
        Dim prompts As New List(Of String)
        ' Typed answers each prompt YES and records it, so the test can check the offered amount
        ' and, later, that no prompt came.
        Typed = Function(prompt)
                    prompts.Add(prompt)
                    Return "YES"
                End Function
        Dim enr = OpenEnrolment()
        Click(enr, "CollectSTDiffToolStripMenuItem")
        ' 900 is 6% of the 15000 of insdue the two instruments carry.
        Assert.Contains(prompts, Function(p) p.Contains("A service tax due of rupees 900 exists"))
        Dim f = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.strcoll).Single()
        Find(Of RadioButton)(f, "rbrefig").Checked = True
        Dim company = Find(Of ComboBox)(f, "ccompany")
        company.SelectedItem = "SOLRENOR"
        ' Selecting an item in code does not raise LostFocus, so OnLostFocus is invoked to run the
        ' handler that fills tbal.
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(company, {EventArgs.Empty})
        Assert.Equal("900", Find(Of TextBox)(f, "tbal").Text)
        Find(Of ComboBox)(f, "cmode").SelectedItem = "DD"
        Find(Of ComboBox)(f, "cbank").SelectedItem = "Axis Bank"
        Find(Of TextBox)(f, "tinsno").Text = "889900"
        Find(Of TextBox)(f, "tdate").Text = DateTime.Today.ToString("ddMMyyyy")
        ' 600 falls short of the 900 balance, so the collection must be refused.
        Find(Of TextBox)(f, "tamt").Text = "600"
        Find(Of Button)(f, "Button2").PerformClick()
        Assert.Contains("Balance and Collection Mismatch", Messages)
        Find(Of TextBox)(f, "tamt").Text = "900"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        ' The collection is saved as a Tax Difference payment of 900.00.
        Assert.Equal("900.00", Scalar("SELECT amount FROM payments WHERE eno = @p0 AND category = 'Tax Difference'", eno))
        prompts.Clear()
        Click(enr, "CollectSTDiffToolStripMenuItem")
        ' A second opening finds nothing due, so it asks nothing and says so.
        Assert.Empty(prompts)
        Assert.Contains("No Service tax difference to be collected as on date.", Messages)
    End Sub

    ' ------------------------------------------------------------------ rows saved by registration number, read by enrolment
    <Fact>
    Public Sub CollectDuesKeepsTheExcessAndTheInstrumentsUnderTheEnrolment()
        SignIn()
        ' regno is kept to show that no dues end up under the registration number.
        Dim regno = Unique("RD10")
        Dim eno = Enrol(regno, Unique("HY10"))
        UnpaidDues(eno, refundable:=Nothing)
        Dim enr = OpenEnrolment()
        Click(enr, "CollectDuesToolStripMenuItem")
        Dim f = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues).Single()
        Dim grid = Find(Of DataGridView)(f, "dgschol")
        Assert.Equal(2, grid.RowCount)
        grid(0, 0).Value = True : grid(0, 1).Value = True
        ' An excess needs exactly one ticked instrument, so two are refused.
        Find(Of Button)(f, "Button3").PerformClick()
        Assert.Contains("Please select single instrument in which excess payment is made.", Messages)
        grid(0, 1).Value = False
        ' The 1180 entered as excess on club 1's instrument is stored as a due of 1000, its amount
        ' before 18% tax (1000 + 180).
        ClickAnswering(Find(Of Button)(f, "Button3"), "Excess Payment", "1180")
        Assert.Equal(3, grid.RowCount)
        Dim dues = Query("SELECT scholtype, amount FROM dues WHERE eno = @p0 ORDER BY amount", eno)
        ' Ordered by amount: the new Excess 1000, then the 5000 and 10000 dues with no scholtype.
        Assert.Equal({"Excess 1000", " 5000", " 10000"}, dues.Rows.Cast(Of DataRow).Select(Function(r) r("scholtype").ToString() & " " & CLng(r("amount"))).ToArray())
        ' Nothing was written under the registration number.
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM dues WHERE eno = @p0", regno))
        ' collected: the instruments to collect are kept for the enrolment the instrument screen works on
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        Assert.True(Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5).Any(), String.Join(" | ", Messages))
        Dim saved = Query("SELECT amt FROM duesm WHERE eno = @p0 ORDER BY amt", eno)
        ' duesm holds each instrument with its tax: 1180, 5000 + 900 = 5900 and 10000 + 1800 =
        ' 11800.
        Assert.Equal({"1180", "5900", "11800"}, saved.Rows.Cast(Of DataRow).Select(Function(r) CLng(r("amt")).ToString()).ToArray())
        ' the due added shows again, on the instrument it was added to, when the dues are opened anew
        Click(enr, "CollectDuesToolStripMenuItem")
        Dim again = Find(Of DataGridView)(Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues).Single(), "dgschol")
        ' Reopened, the 1000 excess is folded into club 1's 10000 as 11000 and club 2 keeps 5000;
        ' column 8 is the club and column 6 the amount.
        Assert.Equal({"1 11000", "2 5000"}, again.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(8).Value & " " & r.Cells(6).Value).ToArray())
    End Sub

    ' ------------------------------------------------------------------ Refundable held as a date
    <Fact>
    Public Sub ReplacementMegaAddsTheExcessWithTheDuesRefundableDate()
        SignIn()
        Dim eno = Enrol(Unique("RM11"), Unique("HY11"))
        Dim due = DateTime.Today.AddDays(30).ToString("yyyy-MM-dd")
        ' A Books due of 3000 at 0% tax in club 1, refundable on 2027-03-31, and a Tab due of 8000
        ' at 18% in club 2 with no refundable date.
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, clubid, splitid, status) VALUES " &
             "(@p0, 'BS', 3000, 0, @p1, 'PDC', 'Books', 'Books Elnotor', '2027-03-31', 1, 0, 'Paid'), " &
             "(@p0, 'TF', 8000, 18, @p1, 'PDC', 'Tab', 'Elnotor Tab', NULL, 2, 0, 'Paid')", eno, due)
        ' Their pending PDCs: 3000 with no tax, and 9440 = 8000 + 1440.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, centre, favour, category, payid, splitid, status) VALUES " &
             "(@p0, @p1, 'PDC', '515151', @p2, 'HDFC Bank', 3000, 3000, 'HY', 'Books Elnotor', 'Books', 1, 0, 'Pending'), " &
             "(@p3, @p1, 'PDC', '525252', @p2, 'HDFC Bank', 9440, 8000, 'HY', 'Elnotor Tab', 'Tab', 2, 0, 'Pending')", eno & "/B1", eno, due, eno & "/B2")
        Dim enr = OpenEnrolment()
        Click(enr, "ReplacementToolStripMenuItem1")
        Dim f = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.ReplacementMega).Single()
        Dim grid = Find(Of DataGridView)(f, "dgschol")
        Assert.Equal(2, grid.RowCount)
        ' excess ticks only the given row, then answers the Excess Payment box with the amount.
        Dim excess = Sub(row As Integer, amount As String)
                         For i = 0 To grid.RowCount - 1
                             grid(0, i).Value = (i = row)
                         Next
                         ClickAnswering(Find(Of Button)(f, "Button1"), "Excess Payment", amount)
                     End Sub
        ' A negative amount is refused with the less-than-a-rupee message.
        excess(0, "-5")
        Assert.Contains("Value can not be less than a rupee.", Messages)
        excess(0, "500")
        ' 500 on the untaxed Books row stays 500, while 1180 on the 18% Tab row becomes 1000.
        excess(1, "1180")
        ' Each accepted excess adds a row: 2 + 2 = 4.
        Assert.Equal(4, grid.RowCount)
        Dim added = Query("SELECT feecategory, amount, IFNULL(refundable, '') AS refundable FROM dues WHERE eno = @p0 AND scholtype LIKE 'Excess%' ORDER BY amount", eno)
        ' The Books excess takes the Books due's refundable date; the Tab excess stays without
        ' one.
        Assert.Equal({"Books 500 2027-03-31", "Tab 1000 "}, added.Rows.Cast(Of DataRow).Select(Function(r) r("feecategory") & " " & CLng(r("amount")) & " " & r("refundable")).ToArray())
    End Sub

    <Fact>
    Public Sub FeePlanTransferPlansTheNewPlansDuesWithTheirRefundableDates()
        SignIn()
        Dim eno = Enrol(Unique("RF11"), Unique("HY11"))
        Dim plan = Unique("HYFP")
        ' The plan is valid from 2020 to 2099, so the current date falls inside it.
        Exec("INSERT INTO feeplans (feeplancode, centre, program, feeplanname, validfrom, validto) VALUES (@p0, 'HY', '1001', 'one year', '2020-01-01', '2099-12-31')", plan)
        ' Two plan lines: Course Fee 40000 at 18% with no refundable date, and Caution Deposit
        ' 5000 at 0%, refundable 2027-03-31.
        Exec("INSERT INTO feeplandetails (feeplancode, favour, category, insdate, mode, feehead, fee, stax, refundable) VALUES " &
             "(@p0, 'FL', 'Course Fee', '0', 'DD', 'CF', 40000, 18, NULL), (@p0, 'FL', 'Caution Deposit', '0', 'DD', 'CD', 5000, 0, '2027-03-31')", plan)
        ' The globals choose the fee-plan transfer option and keep the programme and batch
        ' unchanged.
        MiveZa.global1.transoption = "Fee1"
        MiveZa.global1.current_program = "1001" : MiveZa.global1.current_batch = "HY-1001-26-A"
        MiveZa.global1.new_batch = "HY-1001-26-A"
        Shell().Show()
        Dim f As New MiveZa.transfer3
        f.Show()
        Pump()
        Dim plans = Find(Of ComboBox)(f, "cmbfeeplan")
        ' Selecting in code raises no click, so the plan list's mouse-click handler is invoked
        ' through reflection before the new plan is selected.
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(plans, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        plans.SelectedItem = plan
        Find(Of ComboBox)(f, "cmbmode").SelectedIndex = 0
        ' A mode with no reason is refused.
        Find(Of Button)(f, "Button3").PerformClick()
        Assert.Contains("Please select mode / give reason", Messages)
        Find(Of TextBox)(f, "treason").Text = "one-year plan"
        Find(Of Button)(f, "Button3").PerformClick()
        Pump()
        ' transfer3 is closed after it has placed transfer4 in the shell.
        f.Close()
        Dim page = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.transfer4).Single()
        Assert.Equal(2, Find(Of DataGridView)(page, "dgnewfp").RowCount)
        Find(Of Button)(page, "Button1").PerformClick()
        ' Saving writes one planned due per plan line, two in all.
        Assert.Contains("Saved 2 records", Messages)
        Dim planned = Query("SELECT feecategory, IFNULL(refundable, '') AS refundable FROM pfdues WHERE eno = @p0 ORDER BY feecategory", eno)
        ' The planned dues keep each line's refundable date, empty for the course fee.
        Assert.Equal({"Caution Deposit 2027-03-31", "Course Fee "}, planned.Rows.Cast(Of DataRow).Select(Function(r) r("feecategory") & " " & r("refundable")).ToArray())
    End Sub

    ' ------------------------------------------------------------------ the seating plan's test date
    <Fact>
    Public Sub SeatingPlanImportSeatsTheRegistrationsOnTheirTestDate()
        SignIn()
        Dim regnos = {Unique("SP1"), Unique("SP2")}
        ' missing is a number never inserted, used to make the first import fail.
        Dim missing = Unique("SPX")
        For Each r In regnos
            Exec("INSERT INTO registration (regno, candidatename, regcentre) VALUES (@p0, 'Meera Das', 'HY')", r)
            Threading.Thread.Sleep(2)
        Next
        Dim testdate = New Date(2027, 3, 5)
        ' sheet writes an xlsx whose xpschedule sheet has the ten headers and one seat per
        ' registration: centre 101, the test date, room R1 and seat i + 1.
        Dim sheet = Function(rows As String()) As String
                        Dim path = IO.Path.GetTempPath() & Unique("seating") & ".xlsx"
                        Using p As New ExcelPackage()
                            Dim ws = p.Workbook.Worksheets.Add("xpschedule")
                            Dim head = {"Slno", "Testcentre", "Testdate", "Regno", "Roomname", "Seatno", "Session1OMR", "Session2OMR", "Regcentre", "SovUser"}
                            For c = 0 To head.Length - 1 : ws.Cells(1, c + 1).Value = head(c) : Next
                            For i = 0 To rows.Length - 1
                                ws.Cells(i + 2, 1).Value = i + 1 : ws.Cells(i + 2, 2).Value = "101"
                                ' The date is stored as a date value with a display format, so the
                                ' import has to read the date itself rather than text.
                                ws.Cells(i + 2, 3).Value = testdate : ws.Cells(i + 2, 3).Style.Numberformat.Format = "dd-mm-yyyy"
                                ws.Cells(i + 2, 4).Value = rows(i) : ws.Cells(i + 2, 5).Value = "R1" : ws.Cells(i + 2, 6).Value = i + 1
                            Next
                            p.SaveAs(New FileInfo(path))
                        End Using
                        Return path
                    End Function
        Dim f As New MiveZa.testschedule
        f.Show()
        Pump()
        ' First a sheet with one unknown number, which must import nothing, then one with both
        ' known numbers.
        For Each rows In New String()() {New String() {regnos(0), missing}, regnos}
            ' AnswerFileDialog supplies the sheet's path when Button5 opens the file dialog.
            Dim answer = AnswerFileDialog(sheet(rows))
            Try
                Find(Of Button)(f, "Button5").PerformClick()
                Pump()
            Finally
                answer.Stop()
            End Try
        Next
        f.Close()
        Assert.Contains(Messages, Function(m) m.StartsWith("Please correct the Error(s) and try import again,") AndAlso m.EndsWith("1 registration number(s) not found; nothing imported"))
        Assert.Contains("Completed importing..2 seats imported", Messages)
        Dim seats = Query("SELECT regno, DATE_FORMAT(testdate, '%Y-%m-%d') AS d, seatno FROM testseating WHERE regno IN (@p0, @p1, @p2) ORDER BY seatno", regnos(0), regnos(1), missing)
        ' Both seats carry 2027-03-05 with seat numbers 1 and 2, and nothing was kept for the
        ' unknown number.
        Assert.Equal({regnos(0) & " " & testdate.ToString("yyyy-MM-dd") & " 1", regnos(1) & " " & testdate.ToString("yyyy-MM-dd") & " 2"},
                     seats.Rows.Cast(Of DataRow).Select(Function(r) r("regno") & " " & r("d") & " " & r("seatno")).ToArray())
    End Sub

    ' ------------------------------------------------------------------ OTAT figure and its drill-down
    <Fact>
    Public Sub OtatCashFigureAndItsDrillDownReadTheSameRegistrations()
        SignIn()
        ' Picks a day from 2035-01-01 up to 2999 days later, depending on the clock's ticks.
        Dim day = New Date(2035, 1, 1).AddDays(CInt(DateTime.Now.Ticks Mod 3000))
        Dim regnos = {Unique("OC1"), Unique("OC2"), Unique("OC3"), Unique("OC4")}
        ' Of the four registrations only the first two are HY cash (500 and 700); the third is
        ' paid by card and the fourth is cash at C001.
        Exec("INSERT INTO registration (regno, candidatename, regcentre, paymode, amount, regdate) VALUES " &
             "(@p0, 'Asha', 'HY', 'Cash', 500, @p4), (@p1, 'Ravi', 'HY', 'Cash', 700, @p4), " &
             "(@p2, 'Meera', 'HY', 'Card', 900, @p4), (@p3, 'Kiran', 'C001', 'Cash', 300, @p4)", regnos(0), regnos(1), regnos(2), regnos(3), day)
        ' A 4000 cash payment at HY on the same day, which the registration figure must leave out.
        Exec("INSERT INTO payments (insid, eno, mode, dated, paydate, amount, centre) VALUES (@p0, @p1, 'CASH', @p2, @p2, 4000, 'HY')", Unique("OCP"), Unique("OCE"), day)
        OpenItem("FinanceToolStripMenuItem2", newHome:=True)
        Try
            Dim mis = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.MISF).Single()
            Click(mis, "CashToolStripMenuItem")
            Dim f = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.MISF1).Single()
            ' A start date one day after the end date must be refused.
            Find(Of TextBox)(f, "t_date1").Text = day.AddDays(1).ToString("ddMMyyyy")
            Find(Of TextBox)(f, "t_date2").Text = day.ToString("ddMMyyyy")
            Find(Of Button)(f, "Button1").PerformClick()
            Assert.Contains("Start date can't be higher than End date", Messages)
            Find(Of TextBox)(f, "t_date1").Text = day.ToString("ddMMyyyy")
            Find(Of Button)(f, "Button1").PerformClick()
            Pump()
            Dim figure = Find(Of Panel)(f, "Panel7").Controls.OfType(Of DataGridView).Single()
            Dim hy = figure.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "HY")
            ' HY's figure is 500 + 700 = 1200: the card registration, the other centre and the
            ' payment are not counted.
            Assert.Equal(1200D, CDec(hy.Cells(1).Value))
            ' The private click handler is invoked through reflection on HY's row, since code
            ' raises no click.
            f.GetType().GetMethod("dataGridView1_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {figure, New DataGridViewCellEventArgs(0, hy.Index)})
            Pump()
            Dim detail = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.MISFr).Single()
            Dim rows = CType(Find(Of DataGridView)(detail, "grid").DataSource, DataTable)
            ' The drill-down lists the same two registrations, 500 and 700, that made up the
            ' figure.
            Assert.Equal({regnos(0) & " 500", regnos(1) & " 700"}, rows.Rows.Cast(Of DataRow).Select(Function(r) r("regno") & " " & CLng(r("amount"))).ToArray())
        Finally
            OpenedHome.Close()
        End Try
    End Sub

End Class
