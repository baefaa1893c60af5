' Exercises the schedule, export, name-change and transfer screens on shown forms, driving
' controls by name and checking the rows the screens write or the grids they fill. Most tests
' start from SignInC001, which fixes the default centre and leaves one class-09 registration three
' days ahead at test centre 101; later asserts count on that row. The transfer screens read their
' input from global1 (dg, current_eno and the other current_ fields), so those are set before a
' form is shown. Forms hosted in a pane are made non-top-level first.
Imports System.IO
Imports System.Reflection
Imports OfficeOpenXml

''' <summary>
''' Screens (exports, test schedule, MIS, transfers) against the procedures of db/sovereign.sql.
''' </summary>
Public Class ScheduleAndTransferScreensTests

    ''' <summary>
    ''' Signs in, makes C001 the default registration centre, inserts one registration for it and
    ''' returns its regno. The row has class 09, test centre 101, programme 1001 and a test date
    ''' three days ahead, which are the values the schedule tests select by.
    ''' </summary>
    Private Shared Function SignInC001() As String
        SignIn()
        MiveZa.global1.DEFAULTRCCODE = "C001"
        Dim regno = Unique("ST")
        Dim testdate = DateTime.Today.AddDays(3).ToString("yyyy-MM-dd")
        Query("INSERT INTO registration (regno, candidatename, currentclass, regcentre, testcentre, testdate, regdate, programcode, testname) " &
              "VALUES (@p0, 'Meera Das', '09', 'C001', '101', @p1, NOW(), '1001', 'Admission Test')", regno, testdate)
        Return regno
    End Function

    <Fact>
    Public Sub RegistrationExportWritesTheRegistrationsOfTheTestDates()
        Dim regno = SignInC001()
        Dim path = IO.Path.GetTempPath() & "RegData.xlsx"
        If File.Exists(path) Then File.Delete(path)
        Dim f As New MiveZa.exportreg
        f.Show()
        Find(Of RadioButton)(f, "Rbtdate").Checked = True
        Find(Of TextBox)(f, "t_date1").Text = DateTime.Today.ToString("ddMMyyyy")
        ' The range from today to today plus five days covers the test date three days ahead.
        Find(Of TextBox)(f, "t_date2").Text = DateTime.Today.AddDays(5).ToString("ddMMyyyy")
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        f.Close()
        Assert.True(File.Exists(path), String.Join(" | ", Messages))
        Using p As New ExcelPackage(New FileInfo(path))
            Dim ws = p.Workbook.Worksheets(1)
            Assert.Equal("regno", ws.Cells(1, 1).Text)
            ' Takes rows 2 to the last used row, skipping the header; a sheet holding only the
            ' header gives an empty range.
            Dim regnos = Enumerable.Range(2, ws.Dimension.End.Row - 1).Select(Function(r) ws.Cells(r, 1).Text)
            Assert.Contains(regno, regnos)
        End Using
    End Sub

    <Fact>
    Public Sub SeatingPlanListsTheScheduledCentreAndTheRegisteredCountsByClass()
        SignInC001()
        Dim testdate = DateTime.Today.AddDays(3).ToString("yyyy-MM-dd")
        ' INSERT IGNORE lets reruns keep an existing schedule row instead of failing on a
        ' duplicate.
        Query("INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname) VALUES ('1001', '101', @p0, 'Admission Test')", testdate)
        ' The expected count comes from the table, so class-09 rows left by earlier runs on the
        ' same date and centre are counted too.
        Dim registered = CInt(Query("SELECT COUNT(*) FROM registration WHERE testdate = @p0 AND testcentre = '101' AND currentclass = '09'", testdate).Rows(0)(0))
        Dim f As New MiveZa.testschedule
        f.Show()
        Pump()
        Dim dates = Find(Of ComboBox)(f, "cmbtdate")
        Assert.Contains(testdate, dates.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        ' Choosing the date fills the centre list, which is why the UI is pumped before the list
        ' is read.
        dates.SelectedItem = testdate
        Pump()
        Dim centres = Find(Of ComboBox)(f, "cmbtest")
        Assert.Contains("101 - Bengaluru Test Centre", centres.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        centres.Text = "101 - Bengaluru Test Centre"
        Dim status = Find(Of DataGridView)(f, "dgstatus")
        Find(Of Button)(f, "btnp").PerformClick()
        ' Column 5 of the first row is the value compared with the class-09 count.
        Dim class9 = status.Item(5, 0).Value.ToString()
        f.Close()
        Assert.Equal(registered.ToString(), class9)
    End Sub

    <Fact>
    Public Sub StatusGridKeepsAClassCountBeforeARowOfAnotherClass()
        SignInC001()
        ' Ticks \ 10000000 is whole seconds, and mod 5000 gives 0 to 4999, so the date lands 400
        ' to 5399 days ahead. For example, 12345 seconds gives 2345 + 400 = 2745 days.
        Dim testdate = DateTime.Today.AddDays(400 + CInt(DateTime.Now.Ticks \ 10000000 Mod 5000)).ToString("yyyy-MM-dd")
        Query("INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname) VALUES ('1001', '101', @p0, 'Admission Test')", testdate)
        ' Classes 05 and 14 surround 07, so the class-07 count has a row of another class on each
        ' side.
        For Each c In {"05", "07", "14"}
            Query("INSERT INTO registration (regno, candidatename, currentclass, testcentre, testdate, regdate) VALUES (@p0, 'Asha', @p1, '101', @p2, NOW())", Unique("SG"), c, testdate)
        Next
        Dim f As New MiveZa.testschedule
        f.Show()
        Pump()
        Find(Of ComboBox)(f, "cmbtdate").SelectedItem = testdate
        Pump()
        Find(Of ComboBox)(f, "cmbtest").Text = "101 - Bengaluru Test Centre"
        Find(Of Button)(f, "btnp").PerformClick()
        ' Column 3 of the first row is the value compared with the class-07 count.
        Dim class7 = Find(Of DataGridView)(f, "dgstatus").Item(3, 0).Value.ToString()
        f.Close()
        Assert.Equal(Scalar("SELECT COUNT(*) FROM registration WHERE testdate = @p0 AND testcentre = '101' AND currentclass = '07'", testdate), class7)
    End Sub

    <Fact>
    Public Sub CheckScheduleListsTheSchedulesOfTheTestDate()
        SignInC001()
        Dim testdate = DateTime.Today.AddDays(3)
        Query("INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname) VALUES ('1001', '101', @p0, 'Admission Test')", testdate.ToString("yyyy-MM-dd"))
        Dim f As New MiveZa.ChkRegSchedule
        f.Show()
        ' t_testdate takes ddMMyyyy, while the schedule row was stored as yyyy-MM-dd.
        Find(Of TextBox)(f, "t_testdate").Text = testdate.ToString("ddMMyyyy")
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgresult")
        ' Columns are looked up by name, so the check does not depend on their order.
        Dim col = Function(n As String) grid.Columns(n).Index
        Dim found = grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(col("TestCentre")).Value) = "101" AndAlso CStr(r.Cells(col("Program")).Value) = "1001").ToList()
        ' Single fails if centre 101 and programme 1001 appear on more than one row; the count
        ' includes at least the registration SignInC001 made.
        Dim registrations = CInt(found.Single().Cells(col("Registrations")).Value)
        f.Close()
        Assert.True(registrations >= 1)
    End Sub

    <Fact>
    Public Sub NameCorrectionShowsTheNameAndSavesTheRequest()
        SignInC001()
        ' "2612N4" plus a 13-digit stamp (day through five fraction digits) gives a 19-character
        ' regno.
        Dim regno = "2612N4" & DateTime.Now.ToString("ddHHmmssfffff")
        Query("INSERT INTO registration (regno, candidatename, sname1, sname2, sname3, regcentre) VALUES (@p0, 'Ravi K Rao', 'Ravi', 'K', 'Rao', 'C001')", regno)
        Dim f As New MiveZa.NameChange
        f.Show()
        Find(Of TextBox)(f, "t_regno").Text = regno
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        Assert.Equal("Ravi", Find(Of Label)(f, "Lfirstname").Text)
        Assert.Equal("Rao", Find(Of Label)(f, "Llastname").Text)
        Find(Of TextBox)(f, "Tlastname").Text = "Raman"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        ' Exactly one request row is expected, with oname3 holding the old last name and nname3
        ' the new one.
        Dim saved = Query("SELECT oname3, nname3, centre FROM namechange WHERE regno = @p0", regno)
        Assert.Equal(1, saved.Rows.Count)
        Assert.Equal("Rao", saved.Rows(0)(0).ToString())
        Assert.Equal("Raman", saved.Rows(0)(1).ToString())
        Assert.Contains(Messages, Function(m) m.Contains("saved with ID"))
    End Sub

    <Fact>
    Public Sub NameCorrectionRefusesANumberChangedAfterItsLookup()
        SignInC001()
        Dim stamp = DateTime.Now.ToString("ddHHmmssfffff")
        ' Both registrations share the stamp, and the second differs only in N5.
        Query("INSERT INTO registration (regno, candidatename, sname1, sname2, sname3, regcentre) VALUES (@p0, 'Ravi K Rao', 'Ravi', 'K', 'Rao', 'C001'), " &
              "(@p1, 'Uma Devi', 'Uma', '', 'Devi', 'C001')", "2612N4" & stamp, "2612N5" & stamp)
        Dim f As New MiveZa.NameChange
        f.Show()
        Find(Of TextBox)(f, "t_regno").Text = "2612N4" & stamp
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        ' The number is changed after Proceed loaded the first one and before saving.
        Find(Of TextBox)(f, "t_regno").Text = "2612N5" & stamp
        Find(Of TextBox)(f, "Tlastname").Text = "Raman"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Assert.Contains("Please click Proceed for this number first", Messages)
        ' Nothing is saved for the number that was never looked up.
        Assert.Equal(0, Query("SELECT oname3 FROM namechange WHERE regno = @p0", "2612N5" & stamp).Rows.Count)
    End Sub

    <Fact>
    Public Sub CentreTransferRequestIsSavedAsRaised()
        SignInC001()
        Dim eno = Unique("ST")
        Query("INSERT INTO enrollment (eno, cstudy, cprogram, batchcode, feeplancode) VALUES (@p0, 'C001', '1001', 'B1', 'FP1')", eno)
        ' transfer3 gets the enrolment, centre, programme, batch, fee plan and transfer kind
        ' through global1, matching the enrollment row just inserted.
        MiveZa.global1.current_eno = eno
        MiveZa.global1.current_centre = "C001"
        MiveZa.global1.current_program = "1001"
        MiveZa.global1.current_batch = "B1"
        MiveZa.global1.current_feeplan = "FP1"
        MiveZa.global1.transoption = "Centre"
        Dim f As New MiveZa.transfer3
        f.Show()
        Pump()
        Find(Of ComboBox)(f, "cmbmode").SelectedIndex = 0
        Find(Of TextBox)(f, "treason").Text = "moving city"
        Find(Of Button)(f, "Button3").PerformClick()
        Pump()
        f.Close()
        ' Exactly one request must exist for the new eno, and the message must quote its slno.
        Dim saved = Query("SELECT slno, status, treason FROM transferrequest WHERE eno = @p0", eno)
        Assert.Equal(1, saved.Rows.Count)
        Assert.Equal("Raised", saved.Rows(0)("status").ToString())
        Assert.Contains("Request Saved with Tranfer request id " & saved.Rows(0)("slno").ToString(), Messages)
    End Sub

    <Fact>
    Public Sub ClearPanelTakesEveryControlOffThePane()
        SignIn()
        ' Three labels are added to the pane so that clearing it has something to remove.
        Dim pane = Fixtures.Pane("SplitContainer2", True)
        For n = 1 To 3
            pane.Controls.Add(New Label())
        Next
        MiveZa.global1.clearpanel22()
        Assert.Empty(pane.Controls)
    End Sub

    ''' <summary>A grid of transfer8's or transfer4's eleven columns with the one row given.</summary>
    Private Shared Function Grid(ParamArray row() As Object) As DataGridView
        ' AllowUserToAddRows is off, so the grid holds only the given row and RowCount stays 1.
        Dim g As New DataGridView With {.AllowUserToAddRows = False}
        For i = 0 To 10
            ' Eleven columns, c0 to c10, receive the row's values by position.
            g.Columns.Add("c" & i, "c" & i)
        Next
        g.Rows.Add(row)
        Return g
    End Function

    ''' <summary>Consolidation (transfer7) of an enrolment that has no unpaid dues lists the new plan's row as Upgrade.</summary>
    <Fact>
    Public Sub ConsolidationWithoutDuesListsTheNewPlansRows()
        SignIn()
        MiveZa.global1.current_eno = Unique("TRFN")
        ' transfer7 takes its input rows from global1.dg, which must be set before the form is
        ' shown.
        MiveZa.global1.dg = Grid("FEE FL", "Course Fee", "01-06-2027", "PDC", "TF", "40000", "18", "No", "New", "", "")
        ' A Form can only be added to another control's Controls when TopLevel is False.
        Dim f As New MiveZa.transfer7 With {.TopLevel = False}
        Pane(EmptyShell(), "SplitContainer2", False).Controls.Add(f)
        f.Show()
        Pump()
        Dim cons = Find(Of DataGridView)(f, "dgcons")
        Assert.Equal(1, cons.RowCount)
        ' Column 8 holds the row's kind and column 5 its amount.
        Assert.Equal("Upgrade", cons.Item(8, 0).Value)
        Assert.Equal("40000", cons.Item(5, 0).Value)
    End Sub

    ''' <summary>Consolidation (transfer7) saves a percentage concession's fractional amount (10 % of 33333) rounded, as
    ''' transfer4 saves it.</summary>
    <Fact>
    Public Sub ConsolidationSavesAFractionalConcessionRounded()
        SignIn()
        Dim eno = Unique("TRFN")
        MiveZa.global1.current_eno = eno
        ' The concession row has amount -3333.3, type " - Merit" and 10 in the last column.
        MiveZa.global1.dg = Grid("FEE FL", "Course Fee", "01-06-2027", "PDC", "TF", "-3333.3", "18", "No", "New", " - Merit", "10")
        Dim f As New MiveZa.transfer7 With {.TopLevel = False}
        Pane(EmptyShell(), "SplitContainer2", False).Controls.Add(f)
        f.Show()
        Pump()
        Find(Of Button)(f, "Button5").PerformClick()
        ' Button5 saves the amount -3333.3 rounded, so the stage C due holds -3333.
        Assert.Equal("-3333", Scalar("SELECT amount FROM pfdues WHERE eno = @p0 AND stage = 'C'", eno))
    End Sub

    ''' <summary>Finalise > Transfer's Proceed (transfer8) when the transfer cannot be finalised (no approved request)
    ''' saves no instruments and opens no collection.</summary>
    <Fact>
    Public Sub FailedTransferFinaliseDoesNotMoveToTheCollection()
        SignIn()
        Dim eno = EnrolWithDues("TRFN")
        Dim host = EmptyShell()
        Dim t8 As New MiveZa.transfer8 With {.TopLevel = False}
        Pane(host, "SplitContainer2", True).Controls.Add(t8)
        t8.Show()
        Pump()
        ' Proceed with no approved request must show the error and stop there.
        Find(Of Button)(t8, "Button2").PerformClick()
        Pump()
        Assert.Contains("Error: no approved transfer request found", Messages)
        Assert.Empty(Pane(host, "SplitContainer1", True).Controls.OfType(Of MiveZa.transfer9)())
        ' No duesm row may be written when finalising fails.
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM duesm WHERE eno = @p0", eno))
    End Sub

    ''' <summary>transfer9's collection by an NEFT that is already used is not finalised, and Finalise stays open for
    ''' another try.</summary>
    <Fact>
    Public Sub TransferCollectionByAUsedNeftIsNotFinalised()
        Dim eno As String = Nothing
        Dim enr = TransferTests.EditEnrolment(eno)
        TransferTests.ApprovedTransfer(eno)
        Click(enr, "TransferToolStripMenuItem1")
        ' With an approved request, Proceed on transfer8 opens transfer9 in SplitContainer1.
        Find(Of Button)(Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.transfer8)().Single(), "Button2").PerformClick()
        Pump()
        Dim t9 = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.transfer9)().Single()
        Dim g = Find(Of DataGridView)(t9, "dgschol1")
        FillInstruments(g, "55030", "PDC", 90)
        ' Adds an already received NEFT row whose amount equals the first instrument's column 5
        ' value.
        Exec("INSERT INTO neftdetails (category, centre, amount, regno, recorddt, received) VALUES ('Course Fee', 'HY', @p1, @p0, NOW(), 1)", eno, g.Item(5, 0).Value)
        g.Item(6, 0).Value = "NEFT"
        ' Column 6 takes the mode and column 8 the slno of that NEFT.
        g.Item(8, 0).Value = Scalar("SELECT MAX(slno) FROM neftdetails WHERE regno = @p0", eno)
        Find(Of Button)(t9, "Button2").PerformClick()
        Pump()
        Assert.DoesNotContain("Successfully Finalised.", Messages)
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM payments WHERE eno = @p0", eno))
        ' Button2 stays enabled so Finalise can be tried again.
        Assert.True(Find(Of Button)(t9, "Button2").Enabled)
    End Sub

    ''' <summary>A row of transfer9 matched to an NEFT and then given another mode takes its drawn-from again.</summary>
    <Fact>
    Public Sub RowLeavingNeftTakesItsDrawnFromAgain()
        SignIn()
        ' global1.dg seeds transfer9's grid with one DD row.
        MiveZa.global1.dg = Grid(False, "Course Fee", "FEE FL", Today.ToString("yyyy-MM-dd"), "DD", "18", "10000", "No", "1", "", "11800")
        Dim t9 As New MiveZa.transfer9 With {.TopLevel = False}
        Pane(EmptyShell(), "SplitContainer1", True).Controls.Add(t9)
        t9.Show()
        Pump()
        Dim g = Find(Of DataGridView)(t9, "dgschol1")
        ' dg is then pointed at the screen's own grid, which returnneft updates.
        MiveZa.global1.dg = g
        ' The NEFT match fields are shared members and are set for row 0 before returnneft is
        ' called.
        MiveZa.global1.neft_payment_found = 1
        MiveZa.transfer9.rowval = 0
        MiveZa.transfer9.neft_slno = 7
        MiveZa.transfer9.neft_amt = 11800
        MiveZa.transfer9.neft_date = Today
        t9.returnneft()
        ' After the match, the drawn-from cell in column 9 is locked.
        Assert.True(g.Item(9, 0).ReadOnly)
        g.Item(6, 0).Value = "PDC"
        ' The current cell is placed where an edit would leave it before the CellEndEdit handler
        ' is called for column 6, row 0.
        g.CurrentCell = g.Item(6, 0)
        t9.GetType().GetMethod("dgschol1_CellEndEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(t9, {g, New DataGridViewCellEventArgs(6, 0)})
        Assert.False(g.Item(9, 0).ReadOnly)
    End Sub

    ''' <summary>testschedule: the report buttons, clicked before a date and a centre are chosen, open no report.</summary>
    <Fact>
    Public Sub ScheduleReportButtonsWaitForADateAndACentre()
        SignIn()
        Dim f As New MiveZa.testschedule
        f.Show()
        Pump()
        Find(Of Button)(f, "Button6").PerformClick()
        Find(Of Button)(f, "Button14").PerformClick()
        f.Close()
        ' When no date or centre is chosen, neither report button moves REPORTNUMBER off 0.
        Assert.Equal(0, MiveZa.global1.REPORTNUMBER)
    End Sub

End Class
