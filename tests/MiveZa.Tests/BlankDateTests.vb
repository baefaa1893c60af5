' Runs three Home flows on the real forms against the test database and checks what each leaves in
' the tables and the message log. The cash-wallet test builds a wallet, answers the "Wallet code"
' prompt with its id, and points both instrument rows at it before submitting. The Cancel Dues
' test seeds pending cancel requests and then calls the grid's Deny handler directly. The
' transfer-report test adds a payment to an enrolment that has no approved transfer and expects
' the report to fail.
Imports System.Reflection

''' <summary>
''' A blank date read as SQL Server reads it (1900-01-01) by a CASH wallet and the transfer
''' report, and Admin > Cancel Dues' Deny; each run from Home.
''' </summary>
Public Class BlankDateTests

    ''' <summary>A CASH wallet (no instrument date) made in Admin > Create Wallet pays the dues it is picked for.</summary>
    <Fact>
    Public Sub CashWalletPaysTheDuesOnSubmit()
        Dim refno = Unique("BW")
        ' The wallet form is the single AddWallet placed in SplitContainer1 by Admin > Create
        ' Wallet.
        Dim w = Pane(OpenItem("CreateWalletToolStripMenuItem"), "SplitContainer1", False).Controls.OfType(Of MiveZa.AddWallet).Single()
        w.trefno.Text = refno
        ' CASH carries no instrument date, which is the blank-date case under test.
        w.cmbmode.SelectedItem = "CASH"
        ' The validity is typed as ddMMyyyy and set 90 days ahead, so the wallet is still valid
        ' when it is used.
        w.tvalid.Text = Today.AddDays(90).ToString("ddMMyyyy")
        w.tamount.Text = "20000"
        w.cmbusedfor.SelectedItem = "Enrollment"
        w.cmbcat.SelectedItem = "Course Fee"
        w.tcentre.Text = "HY"
        w.OK_Button.PerformClick()
        ' The answerer is started before the clicks that raise the prompt and stays active for
        ' both rows until it is stopped after the loop. It replies with the id the new wallet got,
        ' looked up by its unique refno.
        Dim answer = AnswerInputBox("Wallet code", Scalar("SELECT walletid FROM wallet WHERE refno = @p0", refno))
        Click(EnrolmentMenusTests.EditEnrolment(OpenedHome, EnrolWithDues("BW")), "CollectDuesToolStripMenuItem")
        ' Button2 of the latest dues screen hands the dues on to the instrument screen, feecalc5.
        Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues).Last().Button2.PerformClick()
        Dim fees = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5).Last()
        ' This covers the two instrument rows of the enrolment's dues.
        For row = 0 To 1
            ' Column 6 is the mode column. Setting the value in code raises no CellEndEdit, so the
            ' handler is called by reflection below.
            fees.dgschol1.Item(6, row).Value = "Wallet"
            ' CurrentCell is moved to the edited cell first, as a user's edit would leave it.
            fees.dgschol1.CurrentCell = fees.dgschol1.Item(6, row)
            GetType(MiveZa.feecalc5).GetMethod("dgschol1_CellEndEdit", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(fees, {fees.dgschol1, New DataGridViewCellEventArgs(6, row)})
            ' showwallet's OK applies the wallet to the row just edited.
            Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.showwallet).Last().OK_Button.PerformClick()
        Next
        answer.Stop()
        fees.Button2.PerformClick()
        OpenedHome.Close()
        Assert.Contains("Successfully submitted.", Messages)
        ' The wallet started at 20000, so a balance of 2300 means 17700 was drawn for the two
        ' rows.
        Assert.Equal("2300", Scalar("SELECT balance FROM wallet WHERE refno = @p0", refno))
    End Sub

    ''' <summary>Admin > Cancel Dues' Deny denies the request and leaves its dues and payments.</summary>
    <Fact>
    Public Sub CancelDuesDenyLeavesTheDuesAndPayments()
        SignIn()
        Dim eno = EnrolWithDues("BD")
        ' A pending PDC whose insid is the enrolment number plus "/P1", referred to again by the
        ' cancel-payment request.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount, centre, status) VALUES (@p0, @p1, 'PDC', '778899', CURDATE(), 5900, 'HY', 'Pending')", eno & "/P1", eno)
        ' One requested cancellation is copied from each due. Its due date is stored as the
        ' 'YYYY-MM-DD' text that DATE_FORMAT produces.
        Exec("INSERT INTO cancelduesreq (eno, feecategory, amount, duedate, centre, requser, reqon, status) SELECT eno, feecategory, amount, " &
             "DATE_FORMAT(duedate, '%Y-%m-%d'), 'HY', '10001', NOW(), 'Requested' FROM dues WHERE eno = @p0", eno)
        Exec("INSERT INTO cancelpayreq (eno, insid, requser, reqremark, centre, reqon, status) VALUES (@p0, @p1, '10001', 'duplicate', 'HY', NOW(), 'Requested')", eno, eno & "/P1")
        Dim grid = Find(Of DataGridView)(OpenItem("CancelDuesToolStripMenuItem"), "dgadmin")
        ' Column 4 holds the enrolment number, and the row's index is passed to the click handler.
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(4).Value) = eno).Index
        ' Any input prompt is answered with this text as the deny remark.
        Typed = Function(prompt) "fees paid"
        ' Column 1 is the Deny cell. The handler is invoked on the grid's form as a cell click
        ' would call it.
        GetType(MiveZa.Admin).GetMethod("dgadmin_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(grid.FindForm(), {grid, New DataGridViewCellEventArgs(1, row)})
        OpenedHome.Close()
        Assert.Contains("Cancel dues request denied for " & eno, Messages)
        ' DISTINCT folds every request row into one word, so "Denied Denied" means all dues
        ' requests and the payment request were denied.
        Assert.Equal("Denied Denied", Scalar("SELECT CONCAT((SELECT GROUP_CONCAT(DISTINCT status) FROM cancelduesreq WHERE eno = @p0), ' ', " &
                                              "(SELECT status FROM cancelpayreq WHERE eno = @p0))", eno))
        ' Both dues stay Due and the payment stays Pending, so Deny changes nothing but the
        ' requests.
        Assert.Equal("Due,Due Pending", Scalar("SELECT CONCAT((SELECT GROUP_CONCAT(status) FROM dues WHERE eno = @p0), ' ', " &
                                                "(SELECT status FROM payments WHERE eno = @p0))", eno))
    End Sub

    ''' <summary>Details of > Transfer of an enrolment with no approved transfer finds no payment before it.</summary>
    <Fact>
    Public Sub TransferReportWithoutATransferFindsNoPaymentsBeforeIt()
        Dim home = EnrolmentMenusTests.OpenHome()
        Dim eno = EnrolWithDues("BT")
        ' The payment has a fixed date and a receipt, but no approved transfer exists to compare
        ' it with.
        Exec("INSERT INTO payments (eno, mode, insno, dated, bank, amount, receiptno) VALUES (@p0, 'DD', '771205', '2025-06-02', 'HDFC BANK', 11800, 'R-9002')", eno)
        ' The click is wrapped because the Transfer item is expected to open a PDF.
        ClickOpeningPdf(Sub() Click(EnrolmentMenusTests.EditEnrolment(home, eno), "TransferToolStripMenuItem3"))
        home.Close()
        Assert.Contains("Error in finding payments.", Messages)
    End Sub

End Class
