''' <summary>
''' A fee-plan transfer to the seeded HY1001FP1 (instalments 40000 on day 0 and 35000 on day 90), from Home:
''' its concessions, the approval's new fee, and the finalised dues' dates.
''' </summary>
Public Class TransferTests

    ''' <summary>Home > Enrollment > Edit of a new enrolment (fee plan FP1); the enrolment screen.</summary>
    Friend Shared Function EditEnrolment(ByRef eno As String) As MiveZa.enrscr1
        SignIn()
        eno = NewEnrolment(NewRegistration("T", "Male"), "HY22", "T")
        Exec("UPDATE enrollment SET feeplancode = 'FP1' WHERE eno = @p0", eno)
        Return Fixtures.EditEnrolment(eno)
    End Function

    ''' <summary>The planned dues of the new plan, as transfer4 saves them.</summary>
    Friend Shared Sub PlannedDues(eno As String)
        Exec("INSERT INTO pfdues (eno, feehead, amount, strate, insdate, mode, feecategory, favour, tobe, stage) VALUES " &
             "(@p0, 'CF', 40000, 18, '0', 'DD', 'Course Fee', 'FL', 'New', 'P'), (@p0, 'CF', 35000, 18, '90', 'PDC', 'Course Fee', 'FL', 'New', 'P')", eno)
    End Sub

    ''' <summary>An approved transfer of the enrolment to HY1001FP1, with its planned dues.</summary>
    Friend Shared Sub ApprovedTransfer(eno As String)
        Exec("INSERT INTO transferrequest (eno, scentre, dcentre, sprog, dprog, sfeeplan, dfeeplan, status, ron, aon) " &
             "VALUES (@p0, 'HY', 'HY', '1001', '1001', 'FP1', 'HY1001FP1', 'Approved', NOW(), NOW())", eno)
        PlannedDues(eno)
    End Sub

    ''' <summary>transfer8's instruments (Button2), then transfer9's filled (an instrument a row, the later ones PDCs in 90
    ''' days) and collected.</summary>
    Friend Shared Sub CollectTransfer(t8 As MiveZa.transfer8, insno As String)
        Find(Of Button)(t8, "Button2").PerformClick()
        Pump()
        Dim t9 = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.transfer9)().Single()
        FillInstruments(Find(Of DataGridView)(t9, "dgschol1"), insno, "PDC", 90)
        Find(Of Button)(t9, "Button2").PerformClick()
        Pump()
    End Sub

    ''' <summary>Action > Transfer, fee plan: Apply (typed, 5%) and the configured scholarship's Apply (10%) each add
    ''' their rows, named and valued in scholtype and scholper, and the plan is saved so.</summary>
    <Fact>
    Public Sub FeePlanTransferTakesTheTypedAndTheConfiguredScholarship()
        Dim eno As String = Nothing
        Dim enr = EditEnrolment(eno)
        Dim name = Unique("Merit T")
        Exec("INSERT INTO Scholarship (ScholarshipName, ScholType, FeeHeads, SValue, ValueType, Programs, Centres) VALUES (@p0, 'Scholarship', 'CF', '10', 'PER', '*', '*')", name)
        Click(enr, "TransferToolStripMenuItem")
        Dim kind = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.transfer2)().Single()
        Find(Of RadioButton)(kind, "rbfee1").Checked = True
        ExportsAndMastersTests.Raise(Find(Of Button)(kind, "Button2"), "OnClick", EventArgs.Empty)
        Dim request = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.transfer3)().Single()
        Find(Of ComboBox)(request, "cmbfeeplan").SelectedItem = "HY1001FP1"
        Find(Of ComboBox)(request, "cmbmode").SelectedIndex = 0
        Find(Of TextBox)(request, "treason").Text = "two instalments"
        Find(Of Button)(request, "Button3").PerformClick()
        Pump()
        Dim plan = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.transfer4)().Single()
        Dim schol = Function()
                        ExportsAndMastersTests.Raise(Find(Of Button)(plan, "Button5"), "OnClick", EventArgs.Empty)
                        Return Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.feecalc2)().Single()
                    End Function
        Dim typed = schol()
        Find(Of TextBox)(typed, "tscholname").Text = "Merit"
        Find(Of TextBox)(typed, "theads").Text = "CF"
        Find(Of TextBox)(typed, "tvalues").Text = "5"
        Find(Of RadioButton)(typed, "rbpercent").Checked = True
        ExportsAndMastersTests.Raise(Find(Of Button)(typed, "Button1"), "OnClick", EventArgs.Empty)
        Dim configured = schol()
        MiveZa.global1.SiblingENo = "" ' an earlier sibling concession's number is kept for the next one
        Find(Of ComboBox)(configured, "ComboBox2").SelectedItem = "Scholarship"
        Find(Of ComboBox)(configured, "ComboBox1").SelectedItem = name
        ExportsAndMastersTests.Raise(Find(Of Button)(configured, "Button4"), "OnClick", EventArgs.Empty)
        Assert.Equal("Total amount (WO tax) 63750", Find(Of Label)(plan, "lstat2").Text)
        Find(Of Button)(plan, "Button1").PerformClick()
        Dim saved = Query("SELECT CONCAT(amount, '|', IFNULL(scholtype, ''), '|', IFNULL(scholper, '')) FROM pfdues WHERE eno = @p0 AND stage = 'P' ORDER BY id", eno)
        Assert.Equal({"40000||", "35000||", "-2000| - Merit|5.00", "-1750| - Merit|5.00", "-4000| - Scholarship : " & name & "|10.00",
                      "-3500| - Scholarship : " & name & "|10.00"}, saved.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
    End Sub

    ''' <summary>Transfers > Approval > New Fee lists, totals and exports the new plan's dues only, not the old and
    ''' upgrade rows consolidated beside them.</summary>
    <Fact>
    Public Sub ApprovalsNewFeeShowsAndExportsOnlyTheNewPlan()
        SignIn()
        Dim eno = Unique("TA")
        Exec("INSERT INTO transferrequest (eno, scentre, dcentre, sprog, dprog, sfeeplan, dfeeplan, treason, tmode, rby, ron, status) " &
             "VALUES (@p0, 'HY', 'HY', '1001', '1001', 'FP1', 'HY1001FP1', 'two instalments', 'Fee', '10001', NOW(), 'Forwarded')", eno)
        PlannedDues(eno)
        Exec("INSERT INTO pfdues (eno, feehead, amount, strate, insdate, mode, feecategory, favour, tobe, stage) VALUES " &
             "(@p0, 'TF', 30000, 18, '01-06-2027', 'DD', 'Course Fee', 'FL', 'Old', 'C'), (@p0, 'CF', 40000, 18, '0', 'DD', 'Course Fee', 'FL', 'Upgrade', 'C')", eno)
        Dim file = IO.Path.GetTempPath() & eno & "-new.xlsx"
        Dim shell = OpenItem("ApprovalToolStripMenuItem", newHome:=True)
        Dim approval = Pane(shell, "SplitContainer1", False).Controls.OfType(Of MiveZa.transapp1)().Single()
        Dim grid = Find(Of DataGridView)(approval, "dgschol1")
        Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = eno).Index
        approval.GetType().GetMethod("dgschol1_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(approval, {grid, New DataGridViewCellEventArgs(11, row)})
        Pump()
        Dim fees = Pane(shell, "SplitContainer2", True).Controls.OfType(Of MiveZa.updues).Single()
        Assert.Equal("Total Amount (W.o Tax) 75000", Find(Of Label)(fees, "lstat2").Text)
        Dim pick = AnswerFileDialog(file)
        Try
            Find(Of Button)(fees, "Button2").PerformClick()
        Finally
            pick.Stop()
            OpenedHome.Close()
        End Try
        Assert.Equal({"40000", "35000"}, ExportsAndMastersTests.Sheet(IO.Path.GetFileName(file)).Select(Function(r) r("fee").TrimStart("'"c)))
    End Sub

    ''' <summary>Finalise > Transfer of the approved fee-plan transfer: the new dues fall on the plan's days from today
    ''' (day 0 today, day 90 in 90 days), as transfer8 lists them, and end Paid when transfer9 collects them.</summary>
    <Fact>
    Public Sub FinalisedFeePlanTransferDatesTheDuesByThePlansDaysAndCollectsThem()
        Dim eno As String = Nothing
        Dim enr = EditEnrolment(eno)
        ApprovedTransfer(eno)
        Click(enr, "TransferToolStripMenuItem1")
        Dim t8 = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.transfer8)().Single()
        Dim grid = Find(Of DataGridView)(t8, "dgschol")
        Assert.Equal({Today.ToString("yyyy-MM-dd"), Today.AddDays(90).ToString("yyyy-MM-dd")}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)))
        CollectTransfer(t8, "55010")
        Assert.Equal("Paid", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0", eno))
    End Sub

End Class
