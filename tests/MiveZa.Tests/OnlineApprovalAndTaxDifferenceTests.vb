' Each test seeds rows with Exec, opens a screen the way Home reaches it through the
' EnrolmentMenusTests helpers, fills named controls, clicks buttons and pumps the UI. It then
' checks the captured Messages, the database or the grid contents. Finally blocks stop any
' input-box answerer and close the forms so later tests start clean.
Imports EnrolmentMenus = MiveZa.Tests.EnrolmentMenusTests

''' <summary>
''' Jobs that had no test: the approval screen's online approval, the tax-difference instruments of the
''' enrolment home, each opened from Home as login shows it.
''' </summary>
Public Class OnlineApprovalAndTaxDifferenceTests

    ''' <summary>approvalscreen (online): the online sheet, all points checked, is approved for finalising.</summary>
    <Fact>
    Public Sub OnlineSheetIsApprovedForFinalising()
        Dim regno = EnrolmentMenus.NewRegistration()
        ' The summary screen is searched by regno and sheet 42 below, so the request is seeded
        ' with that sheet number and the 'Waiting for L1 Approval' status the approval starts
        ' from.
        Exec("INSERT INTO feecalcrequest (regno, status, centre, program, feeplan, say, sheetno, raisedby, raisedon) " &
             "VALUES (@p0, 'Waiting for L1 Approval', 'HY', '1001', 'HYP101FP2', '2026', 42, '10002', NOW())", regno)
        ' The regno fills both insid and eno, so the payment row is tied to this registration
        ' however the screen joins it.
        Exec("INSERT INTO paymentsn (insid, eno, mode, insno, dated, bank, amount) VALUES (@p0, @p0, 'DD', '620001', CURDATE(), 'Axis Bank', 30000)", regno)
        EnrolmentMenus.OpenApprovals()
        ' The answer is registered before anything is clicked, so the input box titled "Approve
        ' Request" is answered when the approval raises it; it is stopped in Finally.
        Dim answer = AnswerInputBox("Approve Request", "Sheet verified")
        Try
            ' Last() takes the most recently added summary form in the pane, in case earlier ones
            ' remain.
            Dim summary = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.enrapp1)().Last()
            Find(Of TextBox)(summary, "tregno").Text = regno
            Find(Of TextBox)(summary, "tsheet").Text = "42"
            Find(Of Button)(summary, "Button2").PerformClick()
            Ui.Pump()
            Dim sheet = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.approvalscreen)().Single()
            Find(Of Button)(sheet, "Button1").PerformClick()
            ' The first click with no boxes ticked must be refused with this warning before any
            ' approval happens.
            Assert.Contains("Please check all the informations to proceed.", Messages)
            For Each box In {"cbay", "cbsc", "cbprg", "cbfp", "cbschol", "cbins", "cbcts", "cbfull", "cbid"}
                Find(Of CheckBox)(sheet, box).Checked = True
            Next
            Find(Of Button)(sheet, "Button1").PerformClick()
            Ui.Pump()
            Assert.Contains("Success", Messages)
            ' Status and actionby are compared as one concatenated string, so both the new status
            ' and who acted are checked in a single query.
            Assert.Equal("Waiting for L1 Finalise 20901", Scalar("SELECT CONCAT(status, ' ', actionby) FROM feecalcrequest WHERE regno = @p0", regno))
        Finally
            answer.Stop()
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>strcollection (enrolment home "Tax Collection Ack"): the instruments owing tax difference are listed, and two merged into one.</summary>
    <Fact>
    Public Sub TaxDifferenceInstrumentsAreListedAndMerged()
        Dim home = EnrolmentMenus.OpenHome()
        Dim eno = EnrolmentMenus.NewEnrolment(EnrolmentMenus.NewRegistration())
        Exec("INSERT INTO payments (eno, mode, insno, dated, bank, amount, instax, favour) VALUES " &
             "(@p0, 'PDC', '700001', '2026-08-01', 'SBI', 11200, 12, 'FEE FL DBS'), (@p0, 'PDC', '700002', '2026-07-01', 'SBI', 22400, 12, 'FEE FL DBS')", eno)
        Try
            Click(EnrolmentMenus.EditEnrolment(home, eno), "STCollectionToolStripMenuItem")
            Dim f = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.strcollection)().Single()
            Dim grid = Find(Of DataGridView)(f, "dgschol")
            ' The lambda re-reads the grid on each call. It skips the new-row placeholder and
            ' joins cells 1 to 4, leaving out column 0, which holds the selection ticks set below.
            Dim rows = Function() grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(" ", Enumerable.Range(1, 4).Select(Function(c) r.Cells(c).Value))).ToList()
            ' The rows come out in date order, so the July instrument is listed first even though
            ' it was inserted second.
            Assert.Equal({"2026-07-01 1200 12.00 FEE FL DBS", "2026-08-01 600 12.00 FEE FL DBS"}, rows())
            grid.Item(0, 0).Value = True
            grid.Item(0, 1).Value = True
            Find(Of Button)(f, "Button6").PerformClick()
            ' Merging the two selected rows leaves one row with 1200 + 600 = 1800. The tax now
            ' shows as "12" rather than "12.00".
            Assert.Equal({"2026-07-01 1800 12 FEE FL DBS"}, rows())
        Finally
            home.Close()
        End Try
    End Sub

End Class
