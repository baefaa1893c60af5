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
    Private Shared Function Enrol(ByRef chosen As String, split As Boolean) As String
        Dim regno = G1.NewRegistration()
        Dim home = OpenHome()
        Dim answer = AnswerInputBox("Confirm Academic Year", "YES")
        Try
            Click(home, "NewToolStripMenuItem1")
            Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
            Find(Of TextBox)(scr, "tregno").Text = regno
            Pump()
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
            If split Then
                Find(Of DataGridView)(calc, "dgschol").Item(0, 1).Value = True
                Typed = Function(prompt) "2"
                Find(Of Button)(calc, "Button5").PerformClick()
                Pump()
                Typed = Nothing
                Dim parts = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc4)().Single()
                Dim pg = Find(Of DataGridView)(parts, "dgschol")
                For i = 0 To 1
                    pg.Item(0, i).Value = "PDC"
                    pg.Item(1, i).Value = CType(pg.Columns(1), DataGridViewComboBoxColumn).Items(0)
                    pg.Item(2, i).Value = {"20000", "21300"}(i)
                Next
                Find(Of Button)(parts, "Button6").PerformClick()
                Pump()
            End If
            Find(Of Button)(calc, "Button2").PerformClick()
            Pump()
            Dim f5 = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5)().Single()
            Dim g = Find(Of DataGridView)(f5, "dgschol1")
            For i = 0 To g.RowCount - 1
                g.Item(5, i).Value = g.Item(1, i).Value
                g.Item(6, i).Value = If(i = 0, "DD", "PDC")
                g.Item(7, i).Value = DateTime.Today.AddDays(If(i = 0, 0, 90)).ToString("dd-MM-yyyy")
                g.Item(8, i).Value = "77010" & i
                g.Item(9, i).Value = CType(g.Columns(9), DataGridViewComboBoxColumn).Items(0)
                g.Item(10, i).Value = "Local"
            Next
            Find(Of Button)(f5, "Button2").PerformClick()
            ClickOpeningPdf(Sub() Find(Of Button)(f5, "Button1").PerformClick())
            Assert.Contains("Successfully submitted.", Messages)
        Finally
            answer.Stop()
            home.Close()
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
