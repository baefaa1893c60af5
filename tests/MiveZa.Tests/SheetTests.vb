''' <summary>
''' Fee calculation sheets made from Home: a sheet redone with another plan after its denial,
''' and a sheet made straight from the batch of the academic year picked.
''' </summary>
Public Class SheetTests

    ''' <summary>A sheet with HY1001FP1 denied by the approver (approval screen's Deny), then Enrollment > New again with another
    ''' plan: the calculator lists that plan's lines (in any order; its Merit 10 % with the line of day 0 it reduces, not the
    ''' first) and the registration's dues are that plan's.</summary>
    <Fact>
    Public Sub SheetRedoneWithAnotherPlanAfterItsDenialListsThatPlan()
        Dim regno = EnrolmentMenusTests.NewRegistration()
        Dim plan = Unique("HY1001FP")
        Exec("INSERT INTO feeplans (feeplancode, centre, program, feeplanname, validfrom, validto) VALUES (@p0, 'HY', '1001', 'one instalment', '2020-01-01', '2099-12-31')", plan)
        Exec("INSERT INTO feeplandetails (feeplancode, favour, category, insdate, mode, feehead, fee, stax, scholtype, scholper) VALUES (@p0, 'FL', 'Course Fee', '0', 'DD', 'CF', 2000, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '0', 'DD', 'CF', 30000, 18, NULL, NULL), (@p0, 'FL', 'Course Fee', '0', 'DD', 'CF', -3000, 18, 'Merit', 10)", plan)
        Dim chosen = ""
        Dim answer = AnswerInputBox("Confirm Academic Year", "YES")
        Dim reason = AnswerInputBox("Denial Request", "Wrong plan")
        Try
            EnrolmentPathTests.Submit(EnrolmentPathTests.Calculator(regno, "HY1001FP1", chosen))
            DefaultForm("Home").Close()
            EnrolmentMenusTests.Act(EnrolmentMenusTests.OpenApprovals(), regno)
            Find(Of Button)(Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.approvalscreen)().Single(), "Button2").PerformClick()
            DefaultForm("Home").Close()
            Dim calc = EnrolmentPathTests.Calculator(regno, plan, chosen)
            Assert.Equal({"DD 2360", "DD 31860"}, Find(Of DataGridView)(calc, "dgschol").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(4).Value & " " & r.Cells(10).Value).OrderBy(Function(a) CStr(a)))
            Assert.Equal("-3000,2000,30000", Scalar("SELECT GROUP_CONCAT(amount ORDER BY amount) FROM dues WHERE eno = @p0", regno))
        Finally
            answer.Stop()
            reason.Stop()
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>AY 2026 picked on escreen1 and a batch of it straight on escreen4 (no pending form): the sheet, the
    ''' finalised enrolment and its number are of 2026.</summary>
    <Fact>
    Public Sub SheetStraightFromTheBatchCarriesTheYearPicked()
        Dim chosen = ""
        Dim eno = EnrolmentPathTests.Enrol(chosen, False, "2026")
        Assert.StartsWith("HY26", eno)
        Assert.Equal("2026 2026", Scalar("SELECT CONCAT(f.say, ' ', e.say) FROM feecalcrequest f JOIN enrollment e ON e.eno = f.eno WHERE f.eno = @p0", eno))
    End Sub

End Class
