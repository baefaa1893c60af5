Imports System.Reflection
Imports G1 = MiveZa.Tests.JobsG1Tests

''' <summary>
''' A fresh registration enrolled from Home as a new user does it (issue 21): Enrollment > New, its fee plan and batch,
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

    ''' <summary>The calculator's Split (feecalc4) of the PDC instalment into two PDCs: the instalment ends Paid by its parts.</summary>
    <Fact>
    Public Sub InstalmentSplitOnTheSheetEndsPaidWhenFinalised()
        Dim eno = Enrol("", True)
        Assert.Equal("Paid", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0", eno))
        Assert.Equal("47200.00 20000.00 21300.00", Scalar("SELECT GROUP_CONCAT(amount ORDER BY dated, amount SEPARATOR ' ') FROM payments WHERE eno = @p0", eno))
    End Sub

    ''' <summary>Enrollment > New of a fresh registration with HY1001FP1 and the first batch (chosen), its PDC split in two
    ''' when split, an instrument a row, the sheet submitted, L1-approved by another user and finalised; the enrolment.</summary>
    Friend Shared Function Enrol(ByRef chosen As String, split As Boolean) As String
        Dim regno = G1.NewRegistration()
        Dim answer = AnswerInputBox("Confirm Academic Year", "YES")
        Try
            Dim scr = EnterRegistration(regno)
            Find(Of ComboBox)(scr, "cmbprog").Text = "1001"
            Pump()
            Find(Of Button)(scr, "Button1").PerformClick()
            Pump()
            Dim fee = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.escreen4)().Single()
            For Each list In {"cmbfp", "cmbbatch"}
                fee.GetType().GetMethod(list & "_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fee, {Find(Of ComboBox)(fee, list), EventArgs.Empty})
            Next
            Find(Of ComboBox)(fee, "cmbfp").Text = "HY1001FP1"
            Dim batch = Find(Of ComboBox)(fee, "cmbbatch")
            batch.SelectedIndex = 0
            chosen = batch.Text
            Find(Of Button)(fee, "Button1").PerformClick()
            Pump()
            Dim calc = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.feecalc3)().Single()
            Dim plan = Find(Of DataGridView)(calc, "dgschol").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(4).Value & " " & r.Cells(10).Value)
            Assert.Equal({"DD 47200", "PDC 41300"}, plan)
            If split Then SplitSecondDue(Of MiveZa.feecalc4)(calc, "PDC", "20000", "21300")
            Find(Of Button)(calc, "Button2").PerformClick()
            Pump()
            Dim f5 = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5)().Single()
            FillInstruments(Find(Of DataGridView)(f5, "dgschol1"), "77010", "PDC", 90)
            Find(Of Button)(f5, "Button2").PerformClick()
            ClickOpeningPdf(Sub() Find(Of Button)(f5, "Button1").PerformClick())
            Assert.Contains("Successfully submitted.", Messages)
        Finally
            answer.Stop()
            DefaultForm("Home").Close()
        End Try
        Dim approvals = G1.OpenApprovals()
        Dim remark = AnswerInputBox("Approve Request", "Sheet verified")
        Try
            G1.Act(approvals, regno)
            Dim sheet = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.approvalscreen)().Single()
            For Each box In {"cbay", "cbsc", "cbprg", "cbfp", "cbschol", "cbins", "cbcts", "cbfull", "cbid"}
                Find(Of CheckBox)(sheet, box).Checked = True
            Next
            Find(Of Button)(sheet, "Button1").PerformClick()
            Pump()
            G1.Act(Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.enrapp)().Last(), regno)
            Assert.Contains("Enrollment no is to be generated.", Messages)
        Finally
            remark.Stop()
            DefaultForm("Home").Close()
        End Try
        Return Scalar("SELECT eno FROM enrollment WHERE regno = @p0", regno)
    End Function

End Class
