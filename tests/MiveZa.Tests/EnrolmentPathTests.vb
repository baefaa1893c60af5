Imports System.Reflection
Imports EnrolmentMenus = MiveZa.Tests.EnrolmentMenusTests

''' <summary>
''' A fresh registration enrolled from Home as a new user does it: Enrollment > New, its fee plan and batch,
''' the plan's instalments in the fee calculator, the instruments, the sheet's L1 approval and the finalising.
''' </summary>
Public Class EnrolmentPathTests

    <Fact>
    Public Sub NewEnrolmentIsFinalisedWithThePlansDuesTheInstrumentsAndTheBatch()
        Dim chosen = ""
        Dim eno = Enrol(chosen, False)
        Assert.Equal("Finalised", Scalar("SELECT status FROM feecalcrequest WHERE eno = @p0", eno))
        Assert.Equal("40000 35000", Scalar("SELECT GROUP_CONCAT(amount ORDER BY duedate SEPARATOR ' ') FROM dues WHERE eno = @p0", eno))
        Assert.Equal("Paid", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0", eno))
        Assert.Equal("47200.00 41300.00", Scalar("SELECT GROUP_CONCAT(amount ORDER BY dated SEPARATOR ' ') FROM payments WHERE eno = @p0", eno))
        Assert.Equal(chosen & " " & chosen, Scalar("SELECT CONCAT(e.batchcode, ' ', b.batch) FROM enrollment e JOIN batchassociation b ON b.eno = e.eno WHERE e.eno = @p0", eno))
    End Sub

    ''' <summary>The calculator's Split (feecalc4) of the PDC instalment into two PDCs; or a plan of the given lines: Books
    ''' 2000 and a Waiver of 1992 (a club of 8); Books 2000 wholly waived with an excess of 1180 added on it (Add excess,
    ''' Button1); PDCs of 10000 at 5 % in 60 days and at 5 %, 18 % and 5 % in 90, merged (Button6) at the earliest's 5 %; PDCs
    ''' of 10000 at 18 % in 60 and 90 days merged, an excess of 1180 added on the merged row, which is then split into PDCs
    ''' of <paramref name="parts"/>; TF 10000 and TF 4001 whose rows carry 60 % then 60 % line by line (-6000, -2400 of the
    ''' 10000 line, then -2401, -960 of the 4001 line: 1888 and 755); so TF 11947 and TF 3585 at 70 % (-8363, -2509, -2510,
    ''' -752: 1269 and 381) and TF 10004 and TF 5003 at 50 % (-5002, -2501, -2502, -1250: 2951 and 1476). Once finalised,
    ''' Collect Dues asks what is owed, and when that is collected every due is Paid, no instrument is negative (the
    ''' instruments are <paramref name="paid"/> when given) and enosearch's paid is its fee.</summary>
    <Theory>
    <InlineData(Nothing, "", "", 88500)>
    <InlineData("'Books', '0', 'DD', 'BK', 2000, 0, NULL, NULL), (@p0, 'FL', 'Books', '0', 'DD', 'BK', -1992, 0, 'Waiver', NULL", "", "", 8)>
    <InlineData("'Books', '0', 'DD', 'BK', 2000, 18, NULL, NULL), (@p0, 'FL', 'Books', '0', 'DD', 'BK', -2000, 18, 'Merit', 100", "Button1", "", 1180)>
    <InlineData("'Course Fee', '60', 'PDC', 'CF', 10000, 5, NULL, NULL), (@p0, 'FL', 'Course Fee', '90', 'PDC', 'CF', 10000, 5, NULL, NULL), (@p0, 'FL', 'Course Fee', '90', 'PDC', 'CF', 10000, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '90', 'PDC', 'CF', 10000, 5, NULL, NULL", "Button6", "1300", 43300)>
    <InlineData("'Course Fee', '60', 'PDC', 'CF', 10000, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '90', 'PDC', 'CF', 10000, 18, NULL, NULL", "Button6 Button1", "", 24780, "11800")>
    <InlineData("'Course Fee', '0', 'DD', 'TF', 10000, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', 4001, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -6000, 18, 'Sixty', 60), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -2400, 18, 'Sixty', 60), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -2401, 18, 'Sixty', 60), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -960, 18, 'Sixty', 60", "", "", 2643)>
    <InlineData("'Course Fee', '0', 'DD', 'TF', 11947, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', 3585, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -8363, 18, 'Seventy', 70), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -2509, 18, 'Seventy', 70), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -2510, 18, 'Seventy', 70), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -752, 18, 'Seventy', 70", "", "", 1650, "", "381 1269")>
    <InlineData("'Course Fee', '0', 'DD', 'TF', 10004, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', 5003, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -5002, 18, 'Fifty', 50), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -2501, 18, 'Fifty', 50), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -2502, 18, 'Fifty', 50), (@p0, 'FL', 'Course Fee', '0', 'DD', 'TF', -1250, 18, 'Fifty', 50", "", "", 4427, "", "1476 2951")>
    Public Sub InstalmentsOnTheSheetEndPaidWhenFinalised(lines As String, button As String, owed As String, fee As Integer, Optional parts As String = "", Optional paid As String = "")
        Dim eno = Enrol("", lines Is Nothing, lines:=lines, change:=Sub(calc)
                                                                  Dim grid = Find(Of DataGridView)(calc, "dgschol")
                                                                  For Each b In button.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                                                                      For Each r As DataGridViewRow In grid.Rows
                                                                          r.Cells(0).Value = CStr(r.Cells(4).Value) = "PDC" OrElse CStr(r.Cells(10).Value) = "0"
                                                                      Next
                                                                      Typed = Function(prompt) "1180"
                                                                      Find(Of Button)(calc, b).PerformClick()
                                                                      Typed = Nothing
                                                                  Next
                                                                  If parts = "" Then Return
                                                                  For Each r As DataGridViewRow In grid.Rows
                                                                      r.Cells(0).Value = False
                                                                  Next
                                                                  SplitSecondDue(Of MiveZa.feecalc4)(calc, "PDC", parts, parts, 0)
                                                              End Sub)
        SignIn()
        Dim enr = EditEnrolment(eno)
        Assert.Equal(owed.Split({" "c}, StringSplitOptions.RemoveEmptyEntries), CollectTests.Listed(enr))
        If owed <> "" Then CollectTests.Collect(Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single())
        Assert.Equal("Paid", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0", eno))
        If paid <> "" Then Assert.Equal(paid, Scalar("SELECT GROUP_CONCAT(CAST(amount AS SIGNED) ORDER BY amount SEPARATOR ' ') FROM payments WHERE eno = @p0", eno))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM payments WHERE eno = @p0 AND amount < 0", eno))
        Assert.Equal({fee, fee}, Query("SELECT totalfee, paid FROM enosearch WHERE enrollmentno = @p0", eno).Rows(0).ItemArray.Select(Function(v) CInt(v)))
    End Sub

    ''' <summary>Enrollment > New of a fresh registration with HY1001FP1 (or a plan of the <paramref name="lines"/> of
    ''' feeplandetails, favour FL, from the category on) and the first batch (chosen) of the year (the default unless given),
    ''' its PDC split in two when split, then what <paramref name="change"/> does on the calculator, an instrument a row,
    ''' the sheet submitted, L1-approved by another user and finalised; the enrolment.</summary>
    Friend Shared Function Enrol(ByRef chosen As String, split As Boolean, Optional ay As String = Nothing, Optional lines As String = Nothing,
                                 Optional change As Action(Of MiveZa.feecalc3) = Nothing) As String
        Dim regno = EnrolmentMenus.NewRegistration()
        Dim plan = If(lines Is Nothing, "HY1001FP1", Unique("HY1001FP"))
        If lines IsNot Nothing Then
            Exec("INSERT INTO feeplans (feeplancode, centre, program, feeplanname, validfrom, validto) VALUES (@p0, 'HY', '1001', 'sheet', '2020-01-01', '2099-12-31')", plan)
            Exec("INSERT INTO feeplandetails (feeplancode, favour, category, insdate, mode, feehead, fee, stax, scholtype, scholper) VALUES (@p0, 'FL', " & lines & ")", plan)
        End If
        Dim answer = AnswerInputBox("Confirm Academic Year", "YES")
        Try
            Dim calc = Calculator(regno, plan, chosen, ay)
            Dim rows = Find(Of DataGridView)(calc, "dgschol").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(4).Value & " " & r.Cells(10).Value)
            If lines Is Nothing Then Assert.Equal({"DD 47200", "PDC 41300"}, rows)
            If split Then SplitSecondDue(Of MiveZa.feecalc4)(calc, "PDC", "20000", "21300")
            change?.Invoke(calc)
            Submit(calc)
        Finally
            answer.Stop()
            DefaultForm("Home").Close()
        End Try
        Dim approvals = EnrolmentMenus.OpenApprovals()
        Dim remark = AnswerInputBox("Approve Request", "Sheet verified")
        Try
            EnrolmentMenus.Act(approvals, regno)
            Dim sheet = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.approvalscreen)().Single()
            For Each box In {"cbay", "cbsc", "cbprg", "cbfp", "cbschol", "cbins", "cbcts", "cbfull", "cbid"}
                Find(Of CheckBox)(sheet, box).Checked = True
            Next
            Find(Of Button)(sheet, "Button1").PerformClick()
            Pump()
            EnrolmentMenus.Act(Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.enrapp)().Last(), regno)
            Assert.Contains("Enrollment no is to be generated.", Messages)
        Finally
            remark.Stop()
            DefaultForm("Home").Close()
        End Try
        Return Scalar("SELECT eno FROM enrollment WHERE regno = @p0", regno)
    End Function

    ''' <summary>Enrollment > New of the registration (in the academic year when given; "Confirm Academic Year" answered by
    ''' the caller), programme 1001, the fee plan and the first batch (chosen) on escreen4: the fee calculator it opens.</summary>
    Friend Shared Function Calculator(regno As String, plan As String, ByRef chosen As String, Optional ay As String = Nothing) As MiveZa.feecalc3
        Dim scr = EnterRegistration(regno)
        If ay IsNot Nothing Then Find(Of ComboBox)(scr, "cmbay").Text = ay : Find(Of TextBox)(scr, "tregno").Text = regno : Pump()
        Find(Of ComboBox)(scr, "cmbprog").Text = "1001"
        Pump()
        Find(Of Button)(scr, "Button1").PerformClick()
        Pump()
        Dim fee = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.escreen4)().Single()
        For Each list In {"cmbfp", "cmbbatch"}
            fee.GetType().GetMethod(list & "_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fee, {Find(Of ComboBox)(fee, list), EventArgs.Empty})
        Next
        Find(Of ComboBox)(fee, "cmbfp").Text = plan
        Dim batch = Find(Of ComboBox)(fee, "cmbbatch")
        batch.SelectedIndex = 0
        chosen = batch.Text
        Find(Of Button)(fee, "Button1").PerformClick()
        Pump()
        Return Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.feecalc3)().Single()
    End Function

    ''' <summary>The calculator's instruments confirmed and the sheet submitted on feecalc5 (an instrument a row, the later
    ''' ones PDCs in 90 days).</summary>
    Friend Shared Sub Submit(calc As MiveZa.feecalc3)
        Find(Of Button)(calc, "Button2").PerformClick()
        Pump()
        Dim f5 = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5)().Single()
        FillInstruments(Find(Of DataGridView)(f5, "dgschol1"), "77010", "PDC", 90)
        Find(Of Button)(f5, "Button2").PerformClick()
        ClickOpeningPdf(Sub() Find(Of Button)(f5, "Button1").PerformClick())
        Assert.Contains("Successfully submitted.", Messages)
    End Sub

End Class
