' Runs screens end to end from the place the program opens them, either Home's menu or a screen
' placed inside the shared shell, through to the rows they write. Each test seeds its own rows
' under unique keys and sets the `global1` fields that the screens read. It then drives buttons,
' grid cells and the prompt hook `Typed`, following screens as each one places the next into a
' split-container pane of the shell. Assertions check both the visible screen chain and the
' database tables written at the end. `OpenShell` clears forms left in the shell's panes by
' earlier tests, so a pane lookup with `Single()` sees only this test's screens.
Imports System.Reflection

''' <summary>
''' Screens written for names the first commit's callers use, each run from where the program opens it
''' (Home's menu, or the screen before it in the shell) to what it saves.
''' </summary>
Public Class JoinTests

    ''' <summary>The shell, shown with empty panels, as a screen before the one tested leaves it.</summary>
    Private Shared Function OpenShell() As Form
        ' The shell is shared between tests, so forms left in either pane of either split
        ' container are disposed first.
        Dim host = Shell()
        For Each sc In host.Controls.Find("SplitContainer1", True).Concat(host.Controls.Find("SplitContainer2", True)).Cast(Of SplitContainer)
            For Each stale In sc.Panel1.Controls.OfType(Of Form).Concat(sc.Panel2.Controls.OfType(Of Form)).ToList()
                stale.Dispose()
            Next
        Next
        host.Show()
        Pump()
        Return host
    End Function

    <Fact>
    Public Sub ShellPlacesOnlyWhatTheOpeningItemAskedFor()
        Dim home = OpenHome()
        ' Every prompt is answered with an empty string, so the three items open without typed
        ' input.
        Typed = Function(prompt) ""
        Try
            Click(home, "NewToolStripMenuItem1")
            Click(home, "FeecalculatorToolStripMenuItem")
            Click(home, "ForwardToolStripMenuItem")
            Dim shell = home.Controls.Find("Panel7", True)(0).Controls(0)
            ' The pane must contain exactly one control, `transfer10`. Screens placed by the two
            ' earlier clicks must have been removed, not stacked.
            Assert.Equal({"transfer10"}, Pane(shell, "SplitContainer1", False).Controls.Cast(Of Control).Select(Function(c) c.GetType().Name))
            Assert.Equal("Transfer Request(S) - Waiting for Forward", shell.Controls.Find("ltitle", True)(0).Text)
        Finally
            home.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FeeCalculatorFromHomeSplitsAndConfirmsTheRegistrationsInstruments()
        SignIn()
        ' Each run gets its own registration number from a fixed prefix plus unique digits, so
        ' rows from earlier runs do not mix in.
        Dim regno = "26HY16" & UniqueDigits()
        Exec("INSERT INTO registration (regno, candidatename, fathername) VALUES (@p0, 'Meera Iyer', 'Ravi Iyer')", regno)
        ' A single due of 20000 with an 18% rate. 18% of 20000 is 3600, so the grid's
        ' tax-inclusive column should show 23600.
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, status) VALUES (@p0, 'TF', 20000, 18, CURDATE(), 'DD', 'Course Fee', 'FEE FL DBS', 'Due')", regno)
        Dim home = OpenHome()
        ' The split-count prompt gets 2. Every other prompt gets the registration number.
        Typed = Function(prompt) If(prompt.Contains("How many splits"), "2", regno)
        Try
            Click(home, "FeecalculatorToolStripMenuItem")
            Dim shell = home.Controls.Find("Panel7", True)(0).Controls(0).Controls.OfType(Of MiveZa.Eform1).Single()
            Dim fees = Pane(shell, "SplitContainer2", False).Controls.OfType(Of MiveZa.feecalc3).Single()
            Dim grid = Find(Of DataGridView)(fees, "dgschol")
            Assert.Equal("23600", grid.Item(10, 0).Value.ToString())
            ' Ticks the first due and splits it with `Button5`.
            grid.Item(0, 0).Value = True
            Find(Of Button)(fees, "Button5").PerformClick()
            Pump()
            Assert.True(Pane(shell, "SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc4).Single().Visible)
            ' The split is stored against the registration with the 23600 total.
            Assert.Equal("23600", Scalar("SELECT amt FROM splits WHERE eno = @p0", regno))
            ' Clears the hook before the next step, so prompts there are not answered by the
            ' split-count function.
            Typed = Nothing
            Try
                Find(Of Button)(fees, "Button2").PerformClick()
            Catch ex As Exception
                ' An exception from the click is stored in `Messages`, so the assertion below
                ' prints it alongside the other messages if `feecalc5` did not appear.
                Messages.Add("I have Instr.: " & ex.Message)
            End Try
            Pump()
            Assert.True(Pane(shell, "SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5).Single().Visible, String.Join(" | ", Messages))
            ' Confirming the instruments writes the same 23600 to `duesm`.
            Assert.Equal("23600", Scalar("SELECT amt FROM duesm WHERE eno = @p0", regno))
        Finally
            home.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FeeCalculatorSplitsAMergeOfInstrumentsAtTheSameFractionalTaxRate()
        SignIn()
        Dim regno = "26HY16" & UniqueDigits()
        Exec("INSERT INTO registration (regno, candidatename, fathername) VALUES (@p0, 'Meera Iyer', 'Ravi Iyer')", regno)
        ' Two dues at 12.36% with the same category and favour. Their merge is 22000, with tax
        ' 1236 + 1483.2 = 2719.2, which gives a fractional total of 24719.2.
        For Each fee In {"10000", "12000"}
            Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, status) VALUES (@p0, 'TF', " & fee & ", 12.36, CURDATE(), 'DD', 'Course Fee', 'FEE FL DBS', 'Due')", regno)
        Next
        Dim home = OpenHome()
        Typed = Function(prompt) If(prompt.Contains("How many splits"), "2", regno)
        Try
            Click(home, "FeecalculatorToolStripMenuItem")
            Dim shell = home.Controls.Find("Panel7", True)(0).Controls(0).Controls.OfType(Of MiveZa.Eform1).Single()
            Dim fees = Pane(shell, "SplitContainer2", False).Controls.OfType(Of MiveZa.feecalc3).Single()
            Dim grid = Find(Of DataGridView)(fees, "dgschol")
            grid.Item(0, 0).Value = True : grid.Item(0, 1).Value = True
            ' `Button6` merges the two ticked rows. The merged instrument is then expected in the
            ' grid's last row, which is ticked for the split.
            Find(Of Button)(fees, "Button6").PerformClick()
            Pump()
            grid.Item(0, grid.RowCount - 1).Value = True
            Find(Of Button)(fees, "Button5").PerformClick()
            Pump()
            Assert.True(Pane(shell, "SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc4).Any(), String.Join(" | ", Messages))
        Finally
            home.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FeeCalculatorSplitsAfterARefusedMergeOfDifferentRates()
        SignIn()
        Dim regno = "26HY16" & UniqueDigits()
        Exec("INSERT INTO registration (regno, candidatename, fathername) VALUES (@p0, 'Meera Iyer', 'Ravi Iyer')", regno)
        ' The two dues differ in fee category and rate but share a favour, so a merge of both must
        ' be refused.
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, status) VALUES (@p0, 'TF', 20000, 18, CURDATE(), 'DD', 'Course Fee', 'FEE FL DBS', 'Due'), " &
             "(@p0, 'BS', 3000, 12, CURDATE() + INTERVAL 30 DAY, 'DD', 'Books', 'FEE FL DBS', 'Due')", regno)
        Dim home = OpenHome()
        Typed = Function(prompt) If(prompt.Contains("How many splits"), "2", regno)
        Try
            Click(home, "FeecalculatorToolStripMenuItem")
            Dim shell = home.Controls.Find("Panel7", True)(0).Controls(0).Controls.OfType(Of MiveZa.Eform1).Single()
            Dim fees = Pane(shell, "SplitContainer2", False).Controls.OfType(Of MiveZa.feecalc3).Single()
            Dim grid = Find(Of DataGridView)(fees, "dgschol")
            grid.Item(0, 0).Value = True : grid.Item(0, 1).Value = True
            Find(Of Button)(fees, "Button6").PerformClick()
            ' The refusal message names both category and favour, although only the category
            ' differs here.
            Assert.Contains("Fee category and company favour should be same to merge instruments.", Messages)
            ' Ticks the first due again and splits it alone, checking that the refused merge did
            ' not block a later split.
            grid.Item(0, 0).Value = True
            Find(Of Button)(fees, "Button5").PerformClick()
            Pump()
            Assert.True(Pane(shell, "SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc4).Any(), String.Join(" | ", Messages))
        Finally
            home.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FeeCalculatorSplitStoresNoPartWhenAnAmountIsNotAWholeNumber()
        SignIn()
        Dim regno = "26HY16" & UniqueDigits()
        Exec("INSERT INTO registration (regno, candidatename, fathername) VALUES (@p0, 'Meera Iyer', 'Ravi Iyer')", regno)
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, status) VALUES (@p0, 'TF', 20000, 18, CURDATE(), 'DD', 'Course Fee', 'FEE FL DBS', 'Due')", regno)
        Dim home = OpenHome()
        Typed = Function(prompt) regno
        Try
            Click(home, "FeecalculatorToolStripMenuItem")
            Dim shell = home.Controls.Find("Panel7", True)(0).Controls(0).Controls.OfType(Of MiveZa.Eform1).Single()
            ' Splits the second due with the parts given, one of which has a fractional part. The
            ' assertion below then expects no `splits1` row for the registration, so a fractional
            ' amount must stop the whole split, not just one part.
            SplitSecondDue(Of MiveZa.feecalc4)(Pane(shell, "SplitContainer2", False).Controls.OfType(Of MiveZa.feecalc3).Single(), "DD", "12000", "11600.50", 0)
            Assert.Equal("0", Scalar("SELECT COUNT(*) FROM splits1 WHERE eno = @p0", regno))
        Finally
            home.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FeePlanTransferSavesTheNewPlanWithItsConcessionAndItsDues()
        SignIn()
        Dim eno = Unique("FPT")
        Dim plan = Unique("FPUP")
        ' An enrolment on plan FP1 with one old due of 30000. A new plan is given one detail of
        ' 40000, and its favour, instalment date and mode are checked at the end.
        Exec("INSERT INTO enrollment (eno, regno, cstudy, cprogram, batchcode, feeplancode, enrdate) VALUES (@p0, @p0, 'HY', '1001', 'B1', 'FP1', NOW())", eno)
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, status) VALUES (@p0, 'TF', 30000, 18, CURDATE(), 'DD', 'Course Fee', 'FEE FL DBS', 'Due')", eno)
        Exec("INSERT INTO feeplans (feeplancode, centre, program, feeplanname) VALUES (@p0, 'HY', '1001', 'Upgrade plan')", plan)
        Exec("INSERT INTO feeplandetails (feeplancode, favour, category, insdate, mode, feehead, fee, stax) VALUES (@p0, 'FEE FL', 'Course Fee', '01-06-2027', 'PDC', 'TF', 40000, 18)", plan)
        ' The transfer screens read the current student's keys from these globals, so they are set
        ' to match the seeded enrolment.
        MiveZa.global1.current_eno = eno : MiveZa.global1.current_regno = eno
        MiveZa.global1.current_centre = "HY" : MiveZa.global1.current_program = "1001"
        MiveZa.global1.current_batch = "B1" : MiveZa.global1.current_feeplan = "FP1"
        Dim shell = OpenShell()
        ' `TopLevel = False` lets the form sit inside the pane like a screen the program places.
        Dim request As New MiveZa.transfer2 With {.TopLevel = False}
        Pane(shell, "SplitContainer2", True).Controls.Add(request)
        request.Show()
        Find(Of RadioButton)(request, "rbfee1").Checked = True
        Find(Of Button)(request, "Button2").PerformClick()
        Pump()
        Dim details = Pane(shell, "SplitContainer2", True).Controls.OfType(Of MiveZa.transfer3).Single()
        ' Picks the new plan. The reason box must be filled for `Button3` to move on to
        ' `transfer4`.
        Find(Of ComboBox)(details, "cmbfeeplan").SelectedItem = plan
        Find(Of ComboBox)(details, "cmbmode").SelectedIndex = 0
        Find(Of TextBox)(details, "treason").Text = "upgrade"
        Find(Of Button)(details, "Button3").PerformClick()
        Pump()
        Dim newplan = Pane(shell, "SplitContainer1", True).Controls.OfType(Of MiveZa.transfer4).Single()
        ' Opens the concession screen for the new plan.
        Find(Of Button)(newplan, "Button5").PerformClick()
        Pump()
        Dim schol = Pane(shell, "SplitContainer2", False).Controls.OfType(Of MiveZa.feecalc2).Single()
        Find(Of TextBox)(schol, "tscholname").Text = "Merit"
        Find(Of TextBox)(schol, "theads").Text = "TF"
        Find(Of TextBox)(schol, "tvalues").Text = "5000"
        Find(Of RadioButton)(schol, "rbamount").Checked = True
        ' Applies a fixed concession of 5000 on fee head TF.
        Find(Of Button)(schol, "Button1").PerformClick()
        Pump()
        Assert.Contains("Schol applied for 1 records.", Messages)
        ' The total without tax is the new 40000 less the 5000 concession.
        Assert.Equal("Total amount (WO tax) 35000", Find(Of Label)(newplan, "lstat2").Text)
        Find(Of Button)(newplan, "Button1").PerformClick()
        ' The proposed stage (P) stores the concession as its own negative row after the fee row.
        Assert.Equal({"40000", "-5000"}, Query("SELECT amount FROM pfdues WHERE eno = @p0 AND stage = 'P' ORDER BY id", eno).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
        Find(Of Button)(newplan, "Button2").PerformClick()
        Pump()
        Dim consolidated = Pane(shell, "SplitContainer2", False).Controls.OfType(Of MiveZa.transfer7).Single()
        Find(Of Button)(consolidated, "Button5").PerformClick()
        Pump()
        ' The consolidated stage (C) holds the old due marked Old, then the new plan's two rows
        ' marked Upgrade, in insert order.
        Dim saved = Query("SELECT favour, feehead, amount, insdate, mode, tobe FROM pfdues WHERE eno = @p0 AND stage = 'C' ORDER BY id", eno)
        Assert.Equal({"Old|TF|30000", "Upgrade|TF|40000", "Upgrade|TF|-5000"}, saved.Rows.Cast(Of DataRow).Select(Function(r) r("tobe") & "|" & r("feehead") & "|" & r("amount")))
        ' The new fee row keeps the plan detail's favour, instalment date and mode exactly as
        ' stored.
        Assert.Equal("FEE FL", saved.Rows(1)("favour").ToString())
        Assert.Equal("01-06-2027", saved.Rows(1)("insdate").ToString())
        Assert.Equal("PDC", saved.Rows(1)("mode").ToString())
    End Sub

    <Fact>
    Public Sub TransferApprovalShowsTheRequestsFeesAndApprovesIt()
        SignIn()
        Dim eno = Unique("TRA")
        Exec("INSERT INTO transferrequest (eno, scentre, dcentre, sprog, dprog, treason, tmode, rby, ron, status) VALUES (@p0, 'HY', 'HY', '1001', '1001', 'upgrade', 'Fee', '10001', NOW(), 'Forwarded')", eno)
        ' A forwarded request with one proposed due of 40000 for the approval screen to show.
        Exec("INSERT INTO pfdues (eno, feehead, amount, strate, insdate, mode, feecategory, favour, tobe, stage) VALUES (@p0, 'TF', 40000, 18, '01-06-2027', 'PDC', 'Course Fee', 'FEE FL', 'New', 'P')", eno)
        Dim slno = Scalar("SELECT slno FROM transferrequest WHERE eno = @p0", eno)
        Dim home = OpenHome()
        Try
            Click(home, "ApprovalToolStripMenuItem")
            Dim shell = home.Controls.Find("Panel7", True)(0).Controls(0)
            Dim approval = Pane(shell, "SplitContainer1", False).Controls.OfType(Of MiveZa.transapp1).Single()
            Dim grid = Find(Of DataGridView)(approval, "dgschol1")
            Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = slno).Index
            ' The grid's private `CellContentClick` handler is called by reflection with a column
            ' and row. This is how the test clicks a cell's button.
            Dim cellClick = approval.GetType().GetMethod("dgschol1_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Column 11 of the request's row opens its dues in `updues`.
            cellClick.Invoke(approval, {grid, New DataGridViewCellEventArgs(11, row)})
            Pump()
            Dim fees = Find(Of DataGridView)(Pane(shell, "SplitContainer2", True).Controls.OfType(Of MiveZa.updues).Single(), "dgschol1")
            Assert.Equal("40000", fees.Rows(0).Cells("fee").Value.ToString())
            ' The approval prompt asks for a reason, and this answer should be saved in `areason`.
            Typed = Function(prompt) "fee checked"
            ' Column 8 approves the request.
            cellClick.Invoke(approval, {grid, New DataGridViewCellEventArgs(8, row)})
            Pump()
            Assert.Equal("Approved|fee checked", Scalar("SELECT CONCAT(status, '|', areason) FROM transferrequest WHERE slno = @p0", slno))
        Finally
            home.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ShowTabOptionsListsTheTabsAndTakesTheOnePicked()
        SignIn()
        Dim model = Unique("TabOp-")
        ' A tab model made unique for this run, so exactly one grid row can match it.
        Exec("INSERT INTO tabsales (centre, tabmodel, amount) VALUES ('HY', @p0, 9999)", model)
        ' The tab screen lists by centre and academic-year start, both of which it reads from
        ' these globals.
        MiveZa.global1.current_centre = "HY" : MiveZa.global1.AYStart = "2026"
        Dim shell = OpenShell()
        Dim fee As New MiveZa.escreen4 With {.TopLevel = False}
        Pane(shell, "SplitContainer2", True).Controls.Add(fee)
        fee.Show()
        Pump()
        ' Choosing this option opens `TAB1` in the same pane.
        Find(Of RadioButton)(fee, "Rbtab2").Checked = True
        Pump()
        Dim tabs = Pane(shell, "SplitContainer2", False).Controls.OfType(Of MiveZa.TAB1).Single()
        Assert.True(tabs.Visible)
        Dim grid = Find(Of DataGridView)(tabs, "dgschol")
        ' The grid shows the model with an "@" prefix, and the chosen value keeps that prefix.
        Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = "@" & model)
        row.Cells(0).Value = True
        ' `Button1` takes the ticked row into `global1.TAB_option`.
        Find(Of Button)(tabs, "Button1").PerformClick()
        Assert.Equal("@" & model, MiveZa.global1.TAB_option)
    End Sub

    <Fact>
    Public Sub LoginCaptionsShowOnTheirButtonsPlaceholder()
        Using f As New MiveZa.login()
            For Each b In {Find(Of Button)(f, "Button1"), Find(Of Button)(f, "Button2")}
                ' Each caption button's image must cover the whole button.
                Dim img = CType(b.Image, Drawing.Bitmap)
                Assert.True(img.Width >= b.Width AndAlso img.Height >= b.Height)
                Dim tone = img.GetPixel(0, 0)
                ' The top-left pixel must be fully opaque.
                Assert.Equal(255, CInt(tone.A))
                ' `GetBrightness` ranges from 0 to 1, so a difference above 0.5 means light text
                ' on a much darker image.
                Assert.True(b.ForeColor.GetBrightness() - tone.GetBrightness() > 0.5, tone.ToString())
            Next
        End Using
    End Sub

End Class
