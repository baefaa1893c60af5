' Drives the payment screens end to end: each test seeds rows with SQL, opens a form the way its
' caller opens it, fills its grids and boxes, clicks its buttons, and then checks the messages
' raised and the rows written. Several screens take their input from shared fields on global1,
' feecalc5 and transfer9 rather than from arguments, so tests set those fields before a form is
' created and reset any that would otherwise carry into later tests. Screens that open further
' screens place them in a shell's split-container panes, which the tests reach through Pane.
' Private grid handlers, and protected focus and end-edit handlers, are invoked by reflection
' where no public member raises them. Prompts are answered ahead of the click that raises them,
' through Answer, Typed or an input-box answerer that is stopped once the click returns.
Imports System.Reflection

''' <summary>
''' Screens (NEFT, collections, deposits, cancellations, bank master, UPI) against the procedures of
''' db/sovereign.sql, each opened as its caller opens it.
''' </summary>
Public Class PaymentScreensTests

    <Fact>
    Public Sub CollectDuesListsTheUnpaidDuesAndSavesTheInstrumentsToCollect()
        SignIn()
        ' With refundable Nothing, the enrolment gets the two dues this test relies on: both the
        ' grid's row count and the saved row count expect 2.
        Dim eno = EnrolWithDues("PSE", refundable:=Nothing)
        Dim f As New MiveZa.Collectdues
        f.Show()
        ' The grid is read only after Pump, once the form has shown and filled it.
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgschol")
        Assert.Equal(2, grid.RowCount)
        ' Column 10 of the first row holds the first due's amount as text, 11800 for this
        ' enrolment.
        Assert.Equal("11800", grid.Item(10, 0).Value.ToString())
        Dim collect = Find(Of Button)(f, "Button2")
        ' The shell is created before Button2 is clicked because the collect step puts a feecalc5
        ' into the shell's SplitContainer1 pane instead of opening a window of its own.
        Dim host = EmptyShell()
        collect.PerformClick()
        Pump()
        ' Single fails the test if the click added no feecalc5 or more than one.
        Dim fees = Pane(host, "SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5).Single()
        Assert.Equal(2, Find(Of DataGridView)(fees, "dgschol1").RowCount)
        f.Close()
        host.Hide()
        ' duesm is read after both screens are closed; ordering by clubid makes row 0 the first
        ' due (amount 11800) and row 1 the second, whose mode is PDC.
        Dim saved = Query("SELECT amt, mode, clubid FROM duesm WHERE eno = @p0 ORDER BY clubid", eno)
        Assert.Equal(2, saved.Rows.Count)
        Assert.Equal("11800", saved.Rows(0)("amt").ToString())
        Assert.Equal("PDC", saved.Rows(1)("mode").ToString())
    End Sub

    ''' <summary>
    ''' Collect Dues asking the NEFT screen for a fee of 11800 of regno, its row 0 in the returned grid.
    ''' </summary>
    Private Shared Function FeeDueOnNeft(regno As String) As DataGridView
        ' NEFT takes its request from these shared fields: the student, the screen that asked, the
        ' kind of due, its amount and the row to fill. All of them are set before the form is
        ' created.
        MiveZa.global1.current_regno = regno
        MiveZa.global1.current_screen = "CollectDues"
        MiveZa.feecalc5.neft_type = "fee"
        MiveZa.feecalc5.neft_amt = 11800
        MiveZa.feecalc5.rowval = 0
        ' The grid given to NEFT through global1.dg has eleven columns, c0 to c10, and one row, so
        ' that row 0's column 6 (mode) and column 8 (credit serial), which NEFT fills, exist.
        Dim target As New DataGridView
        For i = 0 To 10
            target.Columns.Add("c" & i, "c" & i)
        Next
        target.Rows.Add()
        MiveZa.global1.dg = target
        ' The same grid object is returned, so the caller can read what NEFT wrote into it.
        Return target
    End Function

    <Fact>
    Public Sub NeftPicksTheStudentsCreditForTheDueBeingPaid()
        SignIn()
        ' Unique gives per-run values, so the lookups by registration and UTR below find only this
        ' test's credit.
        Dim regno = Unique("PSN")
        Dim utr = Unique("UTR")
        ' The credit's amount of 11800 equals the neft_amt set by FeeDueOnNeft, so the credit
        ' matches the due being paid.
        Query("INSERT INTO neftdetails (category, centre, amount, regno, accountno, txnno, recorddt) VALUES ('Course Fee', 'HY', 11800, @p0, @p1, @p2, NOW())",
              regno, "1001" & regno, utr)
        ' slno is the credit's serial; after the pick, NEFT is expected to copy it into column 8
        ' of the caller's grid.
        Dim slno = Query("SELECT slno FROM neftdetails WHERE txnno = @p0", utr).Rows(0)(0).ToString()
        Dim target = FeeDueOnNeft(regno)
        Dim f As New MiveZa.NEFT
        f.Show()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgschol")
        ' Column 1 of the NEFT grid shows the transaction number, which confirms that the first
        ' row is this test's credit.
        Assert.Equal(utr, grid.Item(1, 0).Value.ToString())
        ' Ticking column 2 selects the credit; Button2 then writes it back to the calling grid.
        grid.Item(2, 0).Value = True
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Assert.Equal(slno, target.Item(8, 0).Value.ToString())
        Assert.Equal("NEFT", target.Item(6, 0).Value.ToString())
    End Sub

    <Fact>
    Public Sub NeftRefusesACreditOfTheAmountLeftOnTheTransferScreen()
        SignIn()
        Dim regno = Unique("PSS")
        Dim utr = Unique("UTR")
        ' The credit here is 5000, while FeeDueOnNeft asks for 11800.
        Query("INSERT INTO neftdetails (category, centre, amount, regno, accountno, txnno, recorddt) VALUES ('Course Fee', 'HY', 5000, @p0, @p1, @p2, NOW())",
              regno, "1001" & regno, utr)
        Dim target = FeeDueOnNeft(regno)
        ' transfer9.neft_amt is a shared field that the NEFT screen also sees. With it at 5000,
        ' equal to the credit, the pick is refused with 'No matching Amount found!'.
        MiveZa.transfer9.neft_amt = 5000
        Try
            Dim f As New MiveZa.NEFT
            f.Show()
            Pump()
            Find(Of DataGridView)(f, "dgschol").Item(2, 0).Value = True
            Find(Of Button)(f, "Button2").PerformClick()
            Pump()
            f.Close()
        Finally
            ' The reset sits in Finally so that a failing step cannot leave 5000 in the shared
            ' field for later tests.
            MiveZa.transfer9.neft_amt = 0
        End Try
        Assert.Contains(Messages, Function(m) m.StartsWith("No matching Amount found!"))
        ' Column 8 of the calling grid stays Nothing, because the refusal wrote nothing back.
        Assert.Null(target.Item(8, 0).Value)
    End Sub

    <Fact>
    Public Sub DepositSlipPutsTheTickedInstrumentOnTheSlipAndShowsIt()
        SignIn()
        Dim insid = Unique("HY/PS/")
        ' The slip number is built from the time down to the millisecond, so each run saves a new
        ' slip.
        Dim slip = "S" & DateTime.Now.ToString("HHmmssfff")
        Query("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, centre, favour, category, paydate) " &
              "VALUES (@p0, 'PSDEP', 'DD', '445566', CURDATE(), 'State Bank', 4321, 'HY', 'FEE FL DBS', 'Course Fee', CURDATE())", insid)
        Dim today = DateTime.Today.ToString("ddMMyyyy")
        Dim f As New MiveZa.DepositSlip
        f.Show()
        Pump()
        Dim centres = Find(Of CheckedListBox)(f, "clstudy")
        ' IndexOf returns -1 when the centre list lacks the HY item, and the next assert turns
        ' that into a failure.
        Dim hy = centres.Items.IndexOf("HY - Hyderabad Centre")
        Assert.True(hy >= 0)
        centres.SetItemChecked(hy, True)
        Dim create = Find(Of RadioButton)(f, "Rbcreate")
        ' Unchecking before checking makes CheckedChanged fire even if Rbcreate was already
        ' checked when the form opened.
        create.Checked = False
        create.Checked = True
        ' Both range ends are today in ddMMyyyy, the format these boxes take, so the search covers
        ' the payment inserted with CURDATE().
        Find(Of TextBox)(f, "t_date1").Text = today
        Find(Of TextBox)(f, "t_date2").Text = today
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgins")
        ' Single picks the row whose column 1 is this test's instrument id; any other instruments
        ' of the day stay unticked.
        Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = insid)
        row.Cells(0).Value = True
        Find(Of TextBox)(f, "t_depodate").Text = today
        Find(Of TextBox)(f, "t_slipno").Text = slip
        ' Answer is Yes only around the Bdeposit click, so its confirmation is accepted; it is
        ' then set back to OK for the prompts that follow.
        Answer = "Yes"
        Find(Of Button)(f, "Bdeposit").PerformClick()
        Pump()
        Answer = "OK"
        ' After depositing, the form shows a report viewer in Panel9. The slip's lines are read
        ' from the first DataGridView inside that viewer, with each row's formatted cells joined
        ' by spaces.
        Dim viewer = Find(Of Panel)(f, "Panel9").Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer).Single()
        Dim shown = viewer.Controls.OfType(Of DataGridView).First().Rows.Cast(Of DataGridViewRow).
            Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))).ToList()
        f.Close()
        ' A shown row passes only if it carries both the instrument id and 4321.
        Assert.Contains(shown, Function(r) r.Contains(insid) And r.Contains("4321"))
        ' Once the payment is on a slip, its status reads Deposited.
        Assert.Equal("Deposited", Query("SELECT status FROM payments WHERE insid = @p0", insid).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub CancelDuesRequestIsCarriedOutByTheAdmin()
        SignIn()
        Dim eno = EnrolWithDues("PSE", refundable:=Nothing)
        ' A pending PDC of 5900 under the id eno/P1 is the payment cancelled along with the due.
        Query("INSERT INTO payments (insid, eno, mode, insno, dated, amount, centre, status) VALUES (@p0, @p1, 'PDC', '778899', CURDATE(), 5900, 'HY', 'Pending')",
              eno & "/P1", eno)
        ' cancelD is set before the two cancel screens are created. Once they have loaded, the
        ' test publishes their grids as global1.dg1 (dues) and global1.dg (payments), the shared
        ' grids whose ticks the save works from.
        MiveZa.global1.cancelD = "M"
        Dim dues As New MiveZa.canceldues
        Dim pays As New MiveZa.canceldues1
        dues.Show()
        pays.Show()
        Pump()
        MiveZa.global1.dg1 = Find(Of DataGridView)(dues, "dgschol1")
        MiveZa.global1.dg = Find(Of DataGridView)(pays, "dgschol1")
        ' Row 1 of the dues grid and row 0 of the payments grid are ticked; the final check on
        ' clubid 2 expects row 1 to be that due.
        MiveZa.global1.dg1.Item(0, 1).Value = True
        MiveZa.global1.dg.Item(0, 0).Value = True
        ' The save needs a reason, so index 1 of cmbreason is selected.
        Find(Of ComboBox)(pays, "cmbreason").SelectedIndex = 1
        Answer = "Yes"
        Find(Of Button)(pays, "Button2").PerformClick()
        Answer = "OK"
        Pump()
        dues.Close()
        pays.Close()
        ' 'Request Saved' shows that only a request was stored; the dues change once the admin
        ' acts on it.
        Assert.Contains("Request Saved", Messages)
        Dim admin As New MiveZa.Admin
        ' Label1's text chooses which requests Admin lists, so it is set before Show.
        Find(Of Label)(admin, "Label1").Text = "Cancel Dues"
        admin.Show()
        Pump()
        Dim requests = Find(Of DataGridView)(admin, "dgadmin")
        ' Column 4 of the admin grid holds the enrolment number, which picks out this test's
        ' request among any others pending.
        Dim row = requests.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(4).Value) = eno).Index
        ' The remark answerer starts before the click and is stopped after it, so it answers only
        ' the Enter Remark box that this click raises.
        Dim remark = AnswerInputBoxAsking("Enter Remark", "ok")
        ' dgadmin_CellContentClick is private, so it is invoked by reflection with column 0 of the
        ' found row, as a click on that cell's content would raise it.
        GetType(MiveZa.Admin).GetMethod("dgadmin_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(admin, {requests, New DataGridViewCellEventArgs(0, row)})
        remark.Stop()
        admin.Close()
        ' The message counts one due and one payment, matching the single row ticked in each grid.
        Assert.Contains("1 dues and 1 payments cancelled for " & eno, Messages)
        Assert.Equal("Cancelled", Query("SELECT status FROM dues WHERE eno = @p0 AND clubid = 2", eno).Rows(0)(0).ToString())
    End Sub

    ''' <summary>UPIConfirmation shown after signing in, with a UPI credit's account (regno refno) awaiting it.</summary>
    Private Shared Function UpiConfirmationOfAnAccount(refno As String, account As String) As MiveZa.UPIConfirmation
        SignIn()
        ' The UPI credit starts with only a category, a centre, the reference as regno and an
        ' account, so its account shows up in the confirmation's account list.
        Query("INSERT INTO neftdetails (category, centre, regno, accountno) VALUES ('UPI', 'HY', @p0, @p1)", refno, account)
        Dim f As New MiveZa.UPIConfirmation
        f.Show()
        Pump()
        Return f
    End Function

    <Fact>
    Public Sub UpiConfirmationRecordsTheCreditAndMapsItToAStudent()
        Dim refno = Unique("UPI")
        ' The account is the reference with a fixed prefix, so it is unique whenever the reference
        ' is.
        Dim account = "0272" & refno
        Dim f = UpiConfirmationOfAnAccount(refno, account)
        Dim accounts = Find(Of ComboBox)(f, "txtNeftAcNo")
        ' Items are compared as strings because the combo box holds them as Object.
        Assert.Contains(account, accounts.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        accounts.Text = account
        Find(Of TextBox)(f, "txtAmt").Text = "2500"
        Dim d = Find(Of TextBox)(f, "txtDate")
        d.Text = DateTime.Today.ToString("ddMMyyyy")
        ' OnLostFocus is protected on Control, so reflection raises the date box's LostFocus,
        ' where the typed date is checked. Setting Text alone does not run that check.
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, {EventArgs.Empty})
        Find(Of TextBox)(f, "txtSenderUPI").Text = "kiran@upi"
        Find(Of TextBox)(f, "txtTxnRefNo").Text = refno
        Find(Of Button)(f, "cmdProceed").PerformClick()
        Pump()
        f.Close()
        ' The collected messages are passed as the failure text, so any refusal message explains a
        ' failed assert.
        Assert.True(Messages.Contains("UPI confirmation saved for " & refno), String.Join(" | ", Messages))
        ' After saving, the credit carries the typed amount, and its regno is still the reference.
        Dim credit = Query("SELECT amount, regno FROM neftdetails WHERE txnno = @p0", refno)
        Assert.Equal("2500", credit.Rows(0)(0).ToString())
        Assert.Equal(refno, credit.Rows(0)(1).ToString())

        Dim other = Unique("PSU")
        ' A second credit, under another registration, supplies the account number that UPIFollow
        ' maps the UPI credit to.
        Query("INSERT INTO neftdetails (category, centre, regno, accountno) VALUES ('Course Fee', 'HY', @p0, @p1)", other, "1001" & other)
        Dim follow As New MiveZa.UPIFollow
        follow.Show()
        Find(Of TextBox)(follow, "txtSenderUPI").Text = "kiran@upi"
        Find(Of TextBox)(follow, "txtTxnRefNo").Text = refno
        ' The target account is 1001 followed by the other registration, the account of the credit
        ' inserted just above.
        Find(Of TextBox)(follow, "txtNeftAcNo").Text = "1001" & other
        Find(Of Button)(follow, "cmdProceed").PerformClick()
        Pump()
        follow.Close()
        Assert.Contains("UPI " & refno & " mapped to " & other, Messages)
        ' After mapping, the UPI credit's regno names the other registration.
        Assert.Equal(other, Query("SELECT regno FROM neftdetails WHERE txnno = @p0", refno).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub UpiConfirmationStoresADateTypedWithHyphensAndSetsAnIncompleteDateBack()
        Dim refno = Unique("UPI")
        Dim account = "0272" & refno
        Dim f = UpiConfirmationOfAnAccount(refno, account)
        Find(Of ComboBox)(f, "txtNeftAcNo").Text = account
        Find(Of TextBox)(f, "txtAmt").Text = "1200"
        Dim d = Find(Of TextBox)(f, "txtDate")
        Dim lostFocus = GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Seven digits cannot be read as ddMMyyyy, so on losing focus the box is set back to the
        ' mask text ddMMyyyy.
        d.Text = "0503202"
        lostFocus.Invoke(d, {EventArgs.Empty})
        Assert.Equal("ddMMyyyy", d.Text)
        ' A date three days back is typed as dd-MM-yyyy with hyphens, which the box accepts.
        Dim paid = DateTime.Today.AddDays(-3)
        d.Text = paid.ToString("dd-MM-yyyy")
        lostFocus.Invoke(d, {EventArgs.Empty})
        Find(Of TextBox)(f, "txtSenderUPI").Text = "kiran@upi"
        Find(Of TextBox)(f, "txtTxnRefNo").Text = refno
        Find(Of Button)(f, "cmdProceed").PerformClick()
        Pump()
        f.Close()
        Assert.True(Messages.Contains("UPI confirmation saved for " & refno), String.Join(" | ", Messages))
        ' DATE_FORMAT turns recorddt into yyyy-MM-dd, so the stored date is compared without its
        ' time part.
        Assert.Equal(paid.ToString("yyyy-MM-dd"), Query("SELECT DATE_FORMAT(recorddt, '%Y-%m-%d') FROM neftdetails WHERE txnno = @p0", refno).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub NewCollectionSavesThePaymentsOfTheDues()
        SignIn()
        Dim eno = EnrolWithDues("PSE", refundable:=Nothing)
        MiveZa.global1.current_centre = "HY"
        Dim f As New MiveZa.CollectionNew
        f.Show()
        Pump()
        Assert.Equal(2, Find(Of DataGridView)(f, "dgschol").RowCount)
        Dim collect = Find(Of Button)(f, "Button2")
        Dim host = EmptyShell()
        collect.PerformClick()
        Pump()
        ' CollectionNewReplacement appears in the shell's SplitContainer1 pane, and its grid has
        ' one row per due.
        Dim x = Pane(host, "SplitContainer1", True).Controls.OfType(Of MiveZa.CollectionNewReplacement).Single()
        Dim grid = Find(Of DataGridView)(x, "dgschol1")
        ' For each due row: column 5 takes the amount from column 1, column 6 the mode (DD for the
        ' first row, PDC for the second), column 7 the date from column 3, column 8 the instrument
        ' number 123450 or 123451, and column 9 the bank.
        For r = 0 To 1
            grid.Item(5, r).Value = grid.Item(1, r).Value.ToString()
            grid.Item(6, r).Value = If(r = 0, "DD", "PDC")
            grid.Item(7, r).Value = grid.Item(3, r).Value.ToString()
            grid.Item(8, r).Value = "12345" & r
            grid.Item(9, r).Value = "Axis Bank"
        Next
        Find(Of Button)(x, "Button2").PerformClick()
        Pump()
        f.Close()
        host.Hide()
        Dim paid = Query("SELECT amount, mode, receiptno FROM payments WHERE eno = @p0 ORDER BY dated", eno)
        Assert.True(paid.Rows.Count = 2, String.Join(" | ", Messages))
        ' payments.amount comes back with two decimals, so the expected text is 11800.00, unlike
        ' the 11800 read from duesm.
        Assert.Equal("11800.00", paid.Rows(0)("amount").ToString())
        Assert.Equal("PDC", paid.Rows(1)("mode").ToString())
        ' Once both payments are saved, no due of the enrolment is left in any status other than
        ' Paid.
        Assert.Equal("0", Query("SELECT COUNT(*) FROM dues WHERE eno = @p0 AND status <> 'Paid'", eno).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub NewCollectionAsksForTheAmountOfARowLeftEmpty()
        SignIn()
        Dim eno = EnrolWithDues("PSE", refundable:=Nothing)
        MiveZa.global1.current_centre = "HY"
        Dim f As New MiveZa.CollectionNew
        f.Show()
        Pump()
        Dim host = EmptyShell()
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        Dim x = Pane(host, "SplitContainer1", True).Controls.OfType(Of MiveZa.CollectionNewReplacement).Single()
        Dim grid = Find(Of DataGridView)(x, "dgschol1")
        ' Only row 0 is filled; row 1 keeps no amount.
        grid.Item(5, 0).Value = grid.Item(1, 0).Value.ToString()
        grid.Item(6, 0).Value = "DD"
        grid.Item(7, 0).Value = grid.Item(3, 0).Value.ToString()
        grid.Item(8, 0).Value = "123450"
        grid.Item(9, 0).Value = "Axis Bank"
        Find(Of Button)(x, "Button2").PerformClick()
        Pump()
        f.Close()
        host.Hide()
        ' Rows in the message count from 1, so the empty second row is Row = 2. On this screen the
        ' amount column, index 5 in the grid, is reported as col= 4.
        Assert.Contains("check Amount in Row = 2, col= 4", Messages)
        ' When one row fails, no payment at all is saved for the enrolment.
        Assert.Equal("0", Query("SELECT COUNT(*) FROM payments WHERE eno = @p0", eno).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub ManualDepositSlipSavesTheInstrumentsUnderTheSlip()
        SignIn()
        Dim slip = "M" & DateTime.Now.ToString("HHmmssfff")
        Dim f As New MiveZa.ManualDeposit
        f.Show()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgschol1")
        ' The grid may open with no rows, so bend adds one before row 0 is written.
        If grid.RowCount = 0 Then Find(Of Button)(f, "bend").PerformClick()
        ' values(0) stays empty because column 0 is not written. Columns 1 to 9 take the values in
        ' order, ending with the date in yyyy-MM-dd, the amount 6200 and the instrument number
        ' 334455.
        Dim values() As String = {"", "PSMAN1", "Latha M", "SOLRENOR", "Course Fee", "Axis Bank", "DD", DateTime.Today.ToString("yyyy-MM-dd"), "6200", "334455"}
        For c = 1 To 9
            grid.Item(c, 0).Value = values(c)
        Next
        ' The deposit date is typed as ddMMyyyy, while the grid's date uses yyyy-MM-dd; each field
        ' takes its own format.
        Find(Of TextBox)(f, "t_depodate").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "tslip").Text = slip
        Answer = "Yes"
        Find(Of Button)(f, "Button2").PerformClick()
        Answer = "OK"
        Pump()
        f.Close()
        ' the slip's viewer took the place of the shell's split containers: later tests get a new shell
        Shell().Dispose()
        ' The slip is found by its number and centre HY, and its instruments are joined in from
        ' depositslipins on sno.
        Dim saved = Query("SELECT i.insid, i.accname, i.amount FROM depositslip d JOIN depositslipins i ON i.sno = d.sno WHERE d.slipno = @p0 AND d.centre = 'HY'", slip)
        Assert.True(saved.Rows.Count = 1, String.Join(" | ", Messages))
        ' The account name is filled in by the save, since the grid rows supplied none.
        Assert.Equal("FEE FL DBS", saved.Rows(0)("accname").ToString())
        ' Manual instruments get ids beginning HY/MCF/ followed by today's date as yyyyMMdd.
        Assert.StartsWith("HY/MCF/" & DateTime.Today.ToString("yyyyMMdd") & "/", saved.Rows(0)("insid").ToString())
    End Sub

    <Fact>
    Public Sub ManualDepositSlipWithARowOfADisallowedCategorySavesNothing()
        SignIn()
        Dim slip = "M" & DateTime.Now.ToString("HHmmssfff")
        Dim f As New MiveZa.ManualDeposit
        f.Show()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgschol1")
        ' bend is clicked until the grid has at least two rows.
        While grid.RowCount < 2
            Find(Of Button)(f, "bend").PerformClick()
        End While
        For r = 0 To 1
            ' Row 0 is a Course Fee and row 1 a Consultancy Fee, the category that the save
            ' refuses here.
            Dim values() As String = {"", "PSMAN" & r, "Latha M", "SOLRENOR", If(r = 0, "Course Fee", "Consultancy Fee"), "Axis Bank", "DD", DateTime.Today.ToString("yyyy-MM-dd"), "6200", "33445" & r}
            For c = 1 To 9
                grid.Item(c, r).Value = values(c)
            Next
        Next
        Find(Of TextBox)(f, "t_depodate").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "tslip").Text = slip
        Answer = "Yes"
        Find(Of Button)(f, "Button2").PerformClick()
        Answer = "OK"
        Pump()
        f.Close()
        ' The second row raises 'Error in Company Account', and none of the slip is saved: the
        ' count for its number is 0.
        Assert.Contains("Error in Company Account", Messages)
        Assert.Equal("0", Query("SELECT COUNT(*) FROM depositslip WHERE slipno = @p0 AND centre = 'HY'", slip).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub BankMasterAddsTheAccount()
        SignIn()
        ' The prefixed unique value gives an account number that is not yet in fbankmaster.
        Dim acno = Unique("9180")
        Dim f As New MiveZa.FbankMaster
        f.Show()
        ' Button1 is clicked before any field is typed, as a user starts a new account on the
        ' screen.
        Find(Of Button)(f, "Button1").PerformClick()
        Find(Of TextBox)(f, "t_acno").Text = acno
        Find(Of TextBox)(f, "t_comp").Text = "SOLRENOR Ltd"
        Find(Of TextBox)(f, "t_mode").Text = "NEFT"
        Find(Of TextBox)(f, "t_type").Text = "Fee"
        Find(Of TextBox)(f, "t_bank").Text = "Axis Bank"
        Find(Of TextBox)(f, "t_branch").Text = "Banjara Hills"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Assert.Contains("Account " & acno & " added", Messages)
        Assert.Equal("Axis Bank", Query("SELECT bankname FROM fbankmaster WHERE acnumber = @p0", acno).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub NeftModificationRefusesADestinationTooShortToCheck()
        SignIn()
        Dim regno = Unique("PSM")
        Dim utr = Unique("UTR")
        Query("INSERT INTO neftdetails (category, centre, amount, regno, accountno, txnno, recorddt) VALUES ('Course Fee', 'HY', 7000, @p0, @p1, @p2, NOW())",
              regno, "1001" & regno, utr)
        Dim f As New MiveZa.NEFTModification
        f.Show()
        Pump()
        Find(Of TextBox)(f, "t_neft").Text = "1001" & regno
        ' Proceed lists the credits on that account in DataGridView1.
        Find(Of Button)(f, "B_proceed").PerformClick()
        Find(Of DataGridView)(f, "DataGridView1").Item(0, 0).Value = True
        ' Button3 asks whether a refund is involved; answering NO leads to the split grid dgschol
        ' for a transfer.
        Dim answer = AnswerInputBoxAsking("involve refund", "NO")
        Find(Of Button)(f, "Button3").PerformClick()
        answer.Stop()
        Dim split = Find(Of DataGridView)(f, "dgschol")
        ' OnCellEndEdit is protected, so reflection raises CellEndEdit for column 5 and then
        ' column 3, running the checks the form makes when a user leaves those cells.
        Dim endEdit = GetType(DataGridView).GetMethod("OnCellEndEdit", BindingFlags.NonPublic Or BindingFlags.Instance)
        split.Item(1, 0).Value = "7000"
        split.Item(2, 0).Value = "Trans. to another student (No change in Category)"
        ' Column 5 takes the destination account; '12' is too short to check against any account.
        split.Item(5, 0).Value = "12"
        endEdit.Invoke(split, {New DataGridViewCellEventArgs(5, 0)})
        split.Item(3, 0).Value = "Paid into the wrong account"
        endEdit.Invoke(split, {New DataGridViewCellEventArgs(3, 0)})
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        ' The transfer is refused with the account message, and no 'Request Saved' follows.
        Assert.Contains("Invalid Account Number / transfer, Please check", Messages)
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Request Saved"))
    End Sub

    <Fact>
    Public Sub NeftModificationRaisesATransferThatTheAdminApproves()
        SignIn()
        Dim regno = Unique("PSM")
        Dim other = Unique("PSO")
        Dim utr = Unique("UTR")
        Query("INSERT INTO neftdetails (category, centre, amount, regno, accountno, txnno, recorddt) VALUES ('Course Fee', 'HY', 7000, @p0, @p1, @p2, NOW())",
              regno, "1001" & regno, utr)
        ' The other student's credit gives 1001 plus that registration as an existing account,
        ' which becomes the destination of the transfer.
        Query("INSERT INTO neftdetails (category, centre, amount, regno, accountno) VALUES ('Course Fee', 'HY', 7000, @p0, @p1)", other, "1001" & other)
        Dim f As New MiveZa.NEFTModification
        f.Show()
        Pump()
        Find(Of TextBox)(f, "t_neft").Text = "1001" & regno
        Find(Of Button)(f, "B_proceed").PerformClick()
        Dim credits = Find(Of DataGridView)(f, "DataGridView1")
        Assert.Equal(utr, credits.Item(1, 0).Value.ToString())
        credits.Item(0, 0).Value = True
        Dim answer = AnswerInputBoxAsking("involve refund", "NO")
        Find(Of Button)(f, "Button3").PerformClick()
        answer.Stop()
        Dim split = Find(Of DataGridView)(f, "dgschol")
        split.Item(1, 0).Value = "7000"
        split.Item(2, 0).Value = "Trans. to another student (No change in Category)"
        split.Item(3, 0).Value = "Paid into the wrong account"
        ' The destination is the other student's account, so the transfer's checks can find it.
        split.Item(5, 0).Value = "1001" & other
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Dim saved = Messages.FirstOrDefault(Function(m) m.StartsWith("Request Saved. Please note down the ID "))
        Assert.True(saved IsNot Nothing, String.Join(" | ", Messages))
        ' The request id is the last word of the message, after its final space.
        Dim modid = saved.Substring(saved.LastIndexOf(" ") + 1)

        Dim admin As New MiveZa.NEFTAdmin
        admin.Show()
        Pump()
        Dim pending = Find(Of DataGridView)(admin, "dgadmin")
        ' Column 0 of the pending grid holds the request id.
        Dim row = pending.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = modid).Index
        ' Column 8 of the found row is the cell whose content click approves the request.
        GetType(MiveZa.NEFTAdmin).GetMethod("dgadmin_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(admin, {pending, New DataGridViewCellEventArgs(8, row)})
        admin.Close()
        Assert.Equal("Approved", Query("SELECT status FROM neftmodify WHERE modid = @p0", modid).Rows(0)(0).ToString())
        ' Approval writes the destination registration into usedforremark of the original credit.
        Assert.Equal(other, Query("SELECT usedforremark FROM neftdetails WHERE txnno = @p0", utr).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub CreateWalletSavesTheAdvanceUnderItsReference()
        SignIn()
        ' The reference is unique per run, so the wallet is found by it afterwards.
        Dim refno = Unique("W")
        Dim f As New MiveZa.AddWallet
        f.Show()
        Pump()
        Find(Of TextBox)(f, "trefno").Text = refno
        Find(Of ComboBox)(f, "cmbmode").SelectedItem = "DD"
        Find(Of TextBox)(f, "tinsno").Text = "556677"
        ' The instrument date is today and the validity is 90 days later, both typed as ddMMyyyy.
        Find(Of TextBox)(f, "tinsdate").Text = DateTime.Today.ToString("ddMMyyyy")
        Dim banks = Find(Of ComboBox)(f, "cmbbank")
        banks.SelectedItem = "Axis Bank"
        Find(Of TextBox)(f, "tvalid").Text = DateTime.Today.AddDays(90).ToString("ddMMyyyy")
        Find(Of TextBox)(f, "tamount").Text = "15000"
        Find(Of ComboBox)(f, "cmbusedfor").SelectedItem = "Enrollment"
        Find(Of ComboBox)(f, "cmbcat").SelectedItem = "Course Fee"
        Find(Of TextBox)(f, "twho").Text = "PSWALLET"
        Find(Of TextBox)(f, "tcentre").Text = "HY"
        Find(Of Button)(f, "OK_Button").PerformClick()
        Pump()
        f.Close()
        Dim created = Messages.FirstOrDefault(Function(m) m.StartsWith("The wallet is created! Please note down the ID "))
        Assert.True(created IsNot Nothing, String.Join(" | ", Messages))
        Dim w = Query("SELECT amount, balance, who, mode FROM wallet WHERE refno = @p0", refno)
        ' A new wallet's balance equals its amount, 15000.
        Assert.Equal("15000", w.Rows(0)("balance").ToString())
        Assert.Equal("PSWALLET", w.Rows(0)("who").ToString())
    End Sub

    <Fact>
    Public Sub AdminApprovesANameChange()
        SignIn()
        Dim regno = Unique("PSR")
        ' The current name is stored whole in candidatename, with its first and last parts in
        ' sname1 and sname3.
        Query("INSERT INTO registration (regno, candidatename, sname1, sname3) VALUES (@p0, 'Anil Kumar', 'Anil', 'Kumar')", regno)
        ' The request keeps the old first and last parts and three new parts, with status PENDING.
        Query("INSERT INTO namechange (centre, ruser, regno, oname1, oname3, nname1, nname2, nname3, ron, status) " &
              "VALUES ('HY', '10001', @p0, 'Anil', 'Kumar', 'Anil', 'K', 'Kumaran', NOW(), 'PENDING')", regno)
        Dim f As New MiveZa.Admin
        Find(Of Label)(f, "Label1").Text = "Name Change"
        f.Show()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgadmin")
        ' Column 2 of the name-change grid holds the regno.
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = regno).Index
        ' Column 10 is the approve cell.
        GetType(MiveZa.Admin).GetMethod("dgadmin_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f, {grid, New DataGridViewCellEventArgs(10, row)})
        f.Close()
        Assert.Contains("Approved", Messages)
        ' The approved name is the three new parts joined by single spaces.
        Assert.Equal("Anil K Kumaran", Query("SELECT candidatename FROM registration WHERE regno = @p0", regno).Rows(0)(0).ToString())
    End Sub

    ''' <summary>
    ''' Signs in at HY and enrols with dues, paid by a DD (insid eno/suffix, number insno) of 11200 for a due of
    ''' 10000 taxed at 12 %: its tax difference is left to collect. Returns the enrolment number.
    ''' </summary>
    Private Shared Function EnrolWithTaxDue(suffix As String, insno As String) As String
        ' The DD of 11200 is 10000 with 12 % tax (10000 × 1.12). Its id is the enrolment number, a
        ' slash and the suffix.
        SignIn()
        Dim eno = EnrolWithDues("PSE", refundable:=Nothing)
        MiveZa.global1.current_centre = "HY"
        Query("INSERT INTO payments (insid, eno, mode, insno, dated, amount, insdue, instax, centre, favour, category) " &
              "VALUES (@p0, @p1, 'DD', @p2, CURDATE(), 11200, 10000, 12, 'HY', 'FEE FL DBS', 'Course Fee')", eno & "/" & suffix, eno, insno)
        Return eno
    End Function

    <Fact>
    Public Sub TaxDifferenceIsCollectedForTheCompany()
        Dim eno = EnrolWithTaxDue("T1", "123123")
        Dim f As New MiveZa.strcoll
        f.Show()
        Pump()
        Dim company = Find(Of ComboBox)(f, "ccompany")
        ' For this enrolment, the company combo box must list exactly one entry.
        Assert.Equal({"SOLRENOR"}, company.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
        Find(Of RadioButton)(f, "rbrefno").Checked = True
        company.SelectedIndex = 0
        ' The company's LostFocus is raised by reflection after the selection, and the balance box
        ' is filled from it.
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(company, {EventArgs.Empty})
        ' 600 = 11800 − 11200: the gap between the 11800 due and the 11200 DD, which was 10000 at
        ' 12 %. It is equally 6 % of 10000.
        Assert.Equal("600", Find(Of TextBox)(f, "tbal").Text)
        Find(Of ComboBox)(f, "cmode").SelectedItem = "DD"
        Find(Of ComboBox)(f, "cbank").SelectedItem = "Axis Bank"
        Find(Of TextBox)(f, "tinsno").Text = "889900"
        Find(Of TextBox)(f, "tdate").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "tamt").Text = "600"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Assert.True(Messages.Any(Function(m) m.Contains("Tax collection Ack")), String.Join(" | ", Messages))
        Dim paid = Query("SELECT amount, favour FROM payments WHERE eno = @p0 AND category = 'Tax Difference'", eno)
        ' The Tax Difference payment is stored as 600.00 against the enrolment.
        Assert.Equal("600.00", paid.Rows(0)("amount").ToString())
        ' The first cell returned by spn_strdetail2n for the enrolment and company is expected to
        ' be 0 once the 600 is collected.
        Assert.Equal("0", Query("CALL spn_strdetail2n(@p0, 'SOLRENOR')", eno).Rows(0)(0).ToString())
    End Sub

    ''' <summary>The replacement screen's rows of the Fee+Tax <paramref name="ticked"/> (the only rows ticked) replaced, in one
    ''' split dated <paramref name="due"/> (or one a part of <paramref name="amount"/>), by a DD 303030 (303031 …) of Axis Bank
    ''' of today for <paramref name="amount"/> (each part) (the split and entry screens in the shell's right pane).</summary>
    Friend Shared Sub ReplaceWithDd(f As Form, due As String, Optional amount As String = "5900", Optional ticked As String = "5900")
        ' The pane is looked up once, before any click, and both replacement1 and replacement2 are
        ' later found in it. amount is split on spaces, giving one part per split.
        Dim panel = Pane("SplitContainer1", True), amounts = amount.Split(" "c)
        For Each r As DataGridViewRow In Find(Of DataGridView)(f, "dgschol").Rows
            ' A row is ticked only when its column 10 value is among the space-separated ticked
            ' values; with the default of 5900, only the 5900 row is ticked.
            r.Cells(0).Value = ticked.Split(" "c).Contains(CStr(r.Cells(10).Value))
        Next
        ' The split count answered is the number of parts, for example 2 for amount '2950 2950'.
        Dim answer = AnswerInputBoxAsking("How many splits", CStr(amounts.Length))
        Find(Of Button)(f, "Button5").PerformClick()
        answer.Stop()
        Assert.True(panel.Controls.OfType(Of MiveZa.replacement1).Any(), String.Join(" | ", Messages))
        ' Last is used because earlier replacement1 controls may still be in the pane.
        Dim splitter = panel.Controls.OfType(Of MiveZa.replacement1).Last()
        Dim parts = Find(Of DataGridView)(splitter, "dgschol1")
        For i = 0 To amounts.Length - 1
            parts.Item(0, i).Value = "DD"
            parts.Item(1, i).Value = due
            parts.Item(2, i).Value = amounts(i)
        Next
        ' Button6 turns the parts into the rows of a replacement2 entry screen, one row per part.
        Find(Of Button)(splitter, "Button6").PerformClick()
        Pump()
        Dim entry = panel.Controls.OfType(Of MiveZa.replacement2).Last()
        Dim grid = Find(Of DataGridView)(entry, "dgschol1")
        Assert.True(grid.RowCount = amounts.Length, String.Join(" | ", Messages))
        For i = 0 To amounts.Length - 1
            ' Column 5 copies column 1's amount, dates are today as yyyy-MM-dd, and instrument
            ' numbers run 303030, 303031 and so on by row.
            grid.Item(5, i).Value = grid.Item(1, i).Value.ToString()
            grid.Item(6, i).Value = "DD"
            grid.Item(7, i).Value = DateTime.Today.ToString("yyyy-MM-dd")
            grid.Item(8, i).Value = "30303" & i
            grid.Item(9, i).Value = "Axis Bank"
        Next
        Find(Of Button)(entry, "Button2").PerformClick()
        Pump()
        Assert.True(Messages.Any(Function(m) m.StartsWith("Successfully Replaced!")), String.Join(" | ", Messages))
    End Sub

    <Fact>
    Public Sub ReplacementReplacesAPdcWithANewInstrument()
        SignIn()
        Dim eno = EnrolWithDues("PSE", refundable:=Nothing)
        MiveZa.global1.current_centre = "HY"
        Dim due = DateTime.Today.AddDays(30).ToString("yyyy-MM-dd")
        Query("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, centre, favour, category, payid, splitid, status) " &
              "VALUES (@p0, @p1, 'PDC', '202020', @p2, 'HDFC Bank', 5900, 5000, 'HY', 'FEE FL DBS', 'Course Fee', 2, 0, 'Pending')", eno & "/P2", eno, due)
        Dim host = EmptyShell()
        Dim f As New MiveZa.replacement
        f.Show()
        Pump()
        Assert.Equal(1, Find(Of DataGridView)(f, "dgschol").RowCount)
        ReplaceWithDd(f, due)
        f.Close()
        host.Hide()
        ' The old instrument is marked Replaced, and a new DD 303030 of 5900.00 is added under the
        ' enrolment.
        Assert.Equal("Replaced", Query("SELECT status FROM payments WHERE insid = @p0", eno & "/P2").Rows(0)(0).ToString())
        Dim now = Query("SELECT mode, amount FROM payments WHERE eno = @p0 AND insno = '303030'", eno)
        Assert.Equal("DD", now.Rows(0)("mode").ToString())
        Assert.Equal("5900.00", now.Rows(0)("amount").ToString())
    End Sub

    ''' <summary>Bcollect shown, with today as both its From and To dates.</summary>
    Private Shared Function BankReconciliationOfToday() As MiveZa.Bcollect
        Dim f As New MiveZa.Bcollect
        f.Show()
        Pump()
        ' Both range ends are today, the day on which the rows below are inserted with NOW().
        Find(Of TextBox)(f, "t_date1").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "t_date2").Text = DateTime.Today.ToString("ddMMyyyy")
        Return f
    End Function

    <Fact>
    Public Sub BankReconciliationImportsAMissingNeft()
        SignIn()
        Dim req = Unique("REQ")
        Dim regno = Unique("PSB")
        ' The credit row with account 1001 plus regno lets the import find which student the
        ' missing NEFT belongs to.
        Query("INSERT INTO neftdetails (category, centre, amount, regno, accountno) VALUES ('Course Fee', 'HY', 9000, @p0, @p1)", regno, "1001" & regno)
        ' A failed request (flag F, error E12) for 9000 to that account, with UTR U followed by
        ' the request id, that has no matching row in neftdetails.
        Query("INSERT INTO neftrequests (Req_id, Appl_user_id, Req_dtls, Stts_flg, Corp_code, Err_cd, Err_desc, Req_dt_time, Amount, Infosenton, accountno, utr) " &
              "VALUES (@p0, 'AXIS', 'credit', 'F', '1001', 'E12', 'Timeout', NOW(), 9000, NOW(), @p1, @p2)", req, "1001" & regno, "U" & req)
        Dim f = BankReconciliationOfToday()
        ' Button4 lists the missing NEFTs in DataGridView1, with the request id in column 1.
        Find(Of Button)(f, "Button4").PerformClick()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "DataGridView1")
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = req).Index
        Answer = "Yes"
        ' Column 11 is the import cell; its confirmation is answered Yes through Answer.
        GetType(MiveZa.Bcollect).GetMethod("DataGridView1_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f, {grid, New DataGridViewCellEventArgs(11, row)})
        Answer = "OK"
        f.Close()
        Assert.Contains("Successfully Imported.", Messages)
        ' The imported credit carries 9000 and the registration found through the account.
        Dim credit = Query("SELECT amount, regno FROM neftdetails WHERE txnno = @p0", "U" & req)
        Assert.Equal("9000", credit.Rows(0)("amount").ToString())
        Assert.Equal(regno, credit.Rows(0)("regno").ToString())
    End Sub

    <Fact>
    Public Sub BankReconciliationShowsTheMissingNeftsAfterTheCollections()
        SignIn()
        Dim req = Unique("REQ")
        Query("INSERT INTO neftrequests (Req_id, Appl_user_id, Req_dtls, Stts_flg, Corp_code, Err_cd, Err_desc, Req_dt_time, Amount, Infosenton, accountno, utr) " &
              "VALUES (@p0, 'AXIS', 'credit', 'F', '1001', 'E12', 'Timeout', NOW(), 9000, NOW(), @p1, @p2)", req, "1001" & req, "U" & req)
        Dim f = BankReconciliationOfToday()
        ' Button2 is clicked before Button4, so the missing list is drawn after the collections
        ' view; this order must not raise 'Fill Table Error'.
        Find(Of Button)(f, "Button2").PerformClick()
        Find(Of Button)(f, "Button4").PerformClick()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "DataGridView1")
        Dim shown = grid.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells(1).Value) = req)
        f.Close()
        Assert.DoesNotContain("Fill Table Error", Messages)
        Assert.True(shown)
    End Sub

    <Fact>
    Public Sub BankReconciliationDownloadWaitsForAView()
        SignIn()
        Dim f = BankReconciliationOfToday()
        Find(Of Button)(f, "B_proceed").PerformClick()
        ' Button3's state is read before the form closes: after Proceed alone it stays disabled,
        ' and no message is raised.
        Dim open = Find(Of Button)(f, "Button3").Enabled
        f.Close()
        Assert.False(open)
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub VerifyBankCorrectsTheInstrumentOfABankLine()
        SignIn()
        Dim txn = Unique("AX")
        ' A bank line of 3000 whose match status is Manual, for which column 0 shows 'Click to
        ' Edit'.
        Query("INSERT INTO axisbtxn (axisb_txn_id, pickup_point, credit_date, instrument_no, credit_amount, ains, match_status) " &
              "VALUES (@p0, 'HY', CURDATE(), '404040', 3000, '404040', 'Manual')", txn)
        Dim f As New MiveZa.VerifyBank
        f.Show()
        Pump()
        Find(Of Button)(f, "Button10").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "DataGridView1")
        ' Column 73 holds the bank line's id.
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(73).Value) = txn).Index
        Assert.Equal("Click to Edit", grid.Item(0, row).Value)
        ' The id typed into the prompt becomes instrument_id, and the status turns to 'Manual
        ' Matched'.
        Dim answer = AnswerInputBoxAsking("Instrument ID to update", "HY/PS/404040")
        GetType(MiveZa.VerifyBank).GetMethod("DataGridView1_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f, {grid, New DataGridViewCellEventArgs(0, row)})
        answer.Stop()
        f.Close()
        Assert.Contains("Updated", Messages)
        Dim line = Query("SELECT instrument_id, match_status FROM axisbtxn WHERE axisb_txn_id = @p0", txn)
        Assert.Equal("HY/PS/404040", line.Rows(0)(0).ToString())
        Assert.Equal("Manual Matched", line.Rows(0)(1).ToString())
    End Sub

    <Fact>
    Public Sub VerifyBankLeavesTheApprovalToTheApprovingLogins()
        SignIn()
        ' DEFAULTUSER is changed after SignIn; the approval attempted below is refused for this
        ' login.
        MiveZa.global1.DEFAULTUSER = "110001-Clerk"
        Dim txn = Unique("AX")
        Query("INSERT INTO axisbtxn (axisb_txn_id, pickup_point, credit_date, instrument_no, credit_amount, ains, match_status) " &
              "VALUES (@p0, 'HY', CURDATE(), '404041', 3000, '404041', 'Approval Pending')", txn)
        ' A DD with the same instrument number and amount as the bank line.
        Query("INSERT INTO payments (insid, eno, mode, insno, dated, amount, enteredon) VALUES (@p0, @p0, 'DD', '404041', CURDATE(), 3000, NOW())", "HY/PS/" & txn)
        Dim f As New MiveZa.VerifyBank
        f.Show()
        Pump()
        ' Nine centre items, 01$C1 to 09$C9, are added to clstudy before Button10 lists the lines.
        For i = 1 To 9
            Find(Of CheckedListBox)(f, "clstudy").Items.Add(i.ToString("00") & "$C" & i)
        Next
        Find(Of Button)(f, "Button10").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "DataGridView1")
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(73).Value) = txn).Index
        Dim answer = AnswerInputBoxAsking("Approval remarks", "Checked")
        GetType(MiveZa.VerifyBank).GetMethod("DataGridView1_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f, {grid, New DataGridViewCellEventArgs(0, row)})
        answer.Stop()
        f.Close()
        ' The refusal message is raised, and match_status stays 'Approval Pending'.
        Assert.Contains("Please contact Sovereign Team", Messages)
        Assert.Equal("Approval Pending", Query("SELECT match_status FROM axisbtxn WHERE axisb_txn_id = @p0", txn).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub ApprovalScreenApprovesTheFeeSheet()
        SignIn()
        Dim regno = Unique("PSA")
        Query("INSERT INTO registration (regno, candidatename) VALUES (@p0, 'Divya S')", regno)
        ' A fee sheet waiting for L1 approval; its slno serves as the request id.
        Query("INSERT INTO feecalcrequest (regno, status, centre, program, feeplan, say, raisedon) VALUES (@p0, 'Waiting for L1 Approval', 'HY', '1001', 'FP1', '2026', NOW())", regno)
        ' paymentsn holds 25000 collected against the registration, which Label2 reports.
        Query("INSERT INTO paymentsn (insid, eno, mode, insno, dated, bank, amount) VALUES (@p0, @p0, 'DD', '777888', CURDATE(), 'Axis Bank', 25000)", regno)
        Dim slno = Query("SELECT slno FROM feecalcrequest WHERE regno = @p0", regno).Rows(0)(0).ToString()
        MiveZa.global1.current_regno = regno
        Dim f As New MiveZa.approvalscreen
        f.Show()
        Pump()
        ' After loading, the screen has set current_req_id to the sheet's slno.
        Assert.Equal(slno, MiveZa.global1.current_req_id.ToString())
        Assert.Equal("Total amount collected is 25000", Find(Of Label)(f, "Label2").Text)
        ' Every check box is ticked before approving.
        For Each box In {"cbay", "cbsc", "cbprg", "cbfp", "cbschol", "cbins", "cbcts", "cbfull", "cbid"}
            Find(Of CheckBox)(f, box).Checked = True
        Next
        Dim answer = AnswerInputBoxAsking("remark for Approval", "Documents verified")
        Find(Of Button)(f, "Button1").PerformClick()
        answer.Stop()
        Pump()
        f.Close()
        Dim sheet = Query("SELECT status, reason FROM feecalcrequest WHERE slno = @p0", slno)
        ' Approval moves the sheet on to 'Waiting for L1 Finalise' and stores the remark as its
        ' reason.
        Assert.Equal("Waiting for L1 Finalise", sheet.Rows(0)("status").ToString())
        Assert.Equal("Documents verified", sheet.Rows(0)("reason").ToString())
    End Sub

    <Fact>
    Public Sub TaxDifferenceInstrumentwiseCollectsEachInstrumentsBalance()
        SignIn()
        Dim eno = EnrolWithDues("PSE", refundable:=Nothing)
        MiveZa.global1.current_centre = "HY"
        ' The same DD as in EnrolWithTaxDue: 10000 at 12 %, paid as 11200.
        Query("INSERT INTO payments (insid, eno, mode, insno, dated, amount, insdue, instax, centre, favour, category) " &
              "VALUES (@p0, @p1, 'DD', '121212', CURDATE(), 11200, 10000, 12, 'HY', 'FEE FL DBS', 'Course Fee')", eno & "/T2", eno)
        Dim f As New MiveZa.CollectTaxDiffInstwise
        f.Show()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgschol1")
        Assert.Equal(1, grid.RowCount)
        ' Column 4 shows the company of the instrument's account.
        Assert.Equal("SOLRENOR", grid.Item(4, 0).Value.ToString())
        ' Columns 11 to 15 describe the new instrument: the amount copied from column 3, then
        ' mode, date as yyyy-MM-dd, number and bank.
        grid.Item(11, 0).Value = grid.Item(3, 0).Value.ToString()
        grid.Item(12, 0).Value = "DD"
        grid.Item(13, 0).Value = DateTime.Today.ToString("yyyy-MM-dd")
        grid.Item(14, 0).Value = "565656"
        grid.Item(15, 0).Value = "Axis Bank"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Assert.True(Messages.Any(Function(m) m.StartsWith("Successfully Inserted!")), String.Join(" | ", Messages))
        Dim paid = Query("SELECT amount, insno FROM payments WHERE eno = @p0 AND category = 'Tax Difference'", eno)
        ' 600.00 is the instrument's balance, worked as 11800 − 11200.
        Assert.Equal("600.00", paid.Rows(0)("amount").ToString())
        Assert.Equal("565656", paid.Rows(0)("insno").ToString())
    End Sub

    <Fact>
    Public Sub TaxDifferenceInstrumentwiseSavesARowWithNoModeChosen()
        Dim eno = EnrolWithTaxDue("T4", "141414")
        Dim f As New MiveZa.CollectTaxDiffInstwise
        f.Show()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgschol1")
        grid.Item(11, 0).Value = grid.Item(3, 0).Value.ToString()
        ' Column 12, the mode, is left empty, and the row still saves.
        grid.Item(13, 0).Value = DateTime.Today.ToString("yyyy-MM-dd")
        grid.Item(14, 0).Value = "575757"
        grid.Item(15, 0).Value = "Axis Bank"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Assert.True(Messages.Any(Function(m) m.StartsWith("Successfully Inserted!")), String.Join(" | ", Messages))
        Dim paid = Query("SELECT mode, insno FROM payments WHERE eno = @p0 AND category = 'Tax Difference'", eno)
        Assert.Equal("575757", paid.Rows(0)("insno").ToString())
        ' The missing mode is stored as a database null.
        Assert.True(IsDBNull(paid.Rows(0)("mode")))
    End Sub

    <Fact>
    Public Sub NeftModificationAdminDeniesARefundRequest()
        SignIn()
        Dim regno = Unique("PSD")
        Query("INSERT INTO neftdetails (category, centre, amount, regno, accountno, txnno, recorddt) VALUES ('Course Fee', 'HY', 4000, @p0, @p1, @p2, NOW())",
              regno, "1001" & regno, "U" & regno)
        Dim slno = Query("SELECT slno FROM neftdetails WHERE txnno = @p0", "U" & regno).Rows(0)(0).ToString()
        ' sp_insertneftmodify returns the new request id in its first cell;
        ' sp_insertneftmodifydetails then adds a refund line of 4000 with the account number, IFSC
        ' and account name.
        Dim modid = Query("CALL sp_insertneftmodify(@p0, '10001', 'HY')", slno).Rows(0)(0).ToString()
        Query("CALL sp_insertneftmodifydetails(@p0, 4000, 'Recommend for Reverse Transfer', 'Parent asked for refund', '55501234', 'UTIB0000001', 'R Parent', 'NEFT-Modification')", modid)
        Dim f As New MiveZa.NEFTModificationAdmin
        f.Show()
        Pump()
        ' With optRefund checked, btnView lists the refund requests.
        Find(Of RadioButton)(f, "optRefund").Checked = True
        Find(Of Button)(f, "btnView").PerformClick()
        Dim grid = Find(Of DataGridView)(f, "dgadmin")
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = modid).Index
        ' Column 7 joins the account number, IFSC and account name with ' / '.
        Assert.Equal("55501234 / UTIB0000001 / R Parent", grid.Item(7, row).Value)
        Dim reason = AnswerInputBoxAsking("Reason for Deny", "Bank statement missing")
        ' Column 11 is the deny cell; the reason typed at its prompt becomes denyremarks.
        GetType(MiveZa.NEFTModificationAdmin).GetMethod("dgadmin_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f, {grid, New DataGridViewCellEventArgs(11, row)})
        reason.Stop()
        f.Close()
        Dim request = Query("SELECT status, denyremarks FROM neftmodify WHERE modid = @p0", modid)
        Assert.Equal("Denied", request.Rows(0)("status").ToString())
        Assert.Equal("Bank statement missing", request.Rows(0)("denyremarks").ToString())
    End Sub

    ''' <summary>showwallet: the captions Category and Centre to use stand beside the category and the centre.</summary>
    <Fact>
    Public Sub WalletScreenCaptionsStandBesideTheirValues()
        ' The form is created but never shown, and Using disposes it. Designer fields are read
        ' directly.
        Using f As New MiveZa.showwallet()
            Assert.Equal("Category", f.Label3.Text)
            ' Each caption's Top equals its box's Top, so each pair sits on one line.
            Assert.Equal(f.tcat.Top, f.Label3.Top)
            Assert.Equal("Centre to use", f.Label11.Text)
            Assert.Equal(f.tcentre.Top, f.Label11.Top)
        End Using
    End Sub

    ''' <summary>A student enrolled under another number, set as the screens' current one, with a PDC of 5900 (5000 and
    ''' its tax) of the Course Fee due in 30 days (its date).</summary>
    Private Shared Function EnrolWithPdc(prefix As String, ByRef eno As String) As String
        ' eno is returned through ByRef while the function returns the due date; the registration
        ' and the enrolment are both unique per run.
        Dim regno = Unique(prefix & "R")
        eno = Unique(prefix & "E")
        Dim due = DateTime.Today.AddDays(30).ToString("yyyy-MM-dd")
        ' ProcedureRowsTests.Enrol creates the registration and the enrolment.
        ProcedureRowsTests.Enrol(regno, eno)
        ' The same PDC of 5900 as in ReplacementReplacesAPdcWithANewInstrument, under id eno/P2.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, centre, favour, category, payid, splitid, status) VALUES " &
             "(@p0, @p1, 'PDC', '202020', @p2, 'HDFC Bank', 5900, 5000, 'HY', 'FEE FL DBS', 'Course Fee', 2, 0, 'Pending')", eno & "/P2", eno, due)
        Return due
    End Function

    ''' <summary>Replacement opened with its only row (the PDC) ticked, split in parts of <paramref name="amounts"/> dated
    ''' <paramref name="due"/> as DDs (Proceed clicked): the split screen.</summary>
    Private Shared Function Split(due As String, ParamArray amounts() As String) As MiveZa.replacement1
        ' The replacement screen is opened from the enrolment's menu and lands in SplitContainer2;
        ' the split screen then appears in SplitContainer1.
        Click(OpenEnrolment(), "ReplacementToolStripMenuItem")
        Dim f = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.replacement).Single()
        Find(Of DataGridView)(f, "dgschol").Item(0, 0).Value = True
        ' This path's prompt is 'Number of splits.', and the answer is the number of amounts.
        Dim answer = AnswerInputBox("Number of splits.", CStr(amounts.Length))
        Find(Of Button)(f, "Button5").PerformClick()
        Pump()
        answer.Stop()
        ' Single requires this path to add exactly one split screen.
        Dim splitter = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement1).Single()
        Dim parts = Find(Of DataGridView)(splitter, "dgschol1")
        For i = 0 To amounts.Length - 1
            ' Each part is a DD dated due, carrying its own amount.
            parts.Item(0, i).Value = "DD" : parts.Item(1, i).Value = due : parts.Item(2, i).Value = amounts(i)
        Next
        Find(Of Button)(splitter, "Button6").PerformClick()
        Pump()
        ' The split screen is returned so that a test can correct a part and click Button6 again.
        Return splitter
    End Function

    <Fact>
    Public Sub ReplacementAddsTheExcessWithItsInstrumentsRefundable()
        SignIn()
        Dim eno As String = Nothing
        Dim due = EnrolWithPdc("RPX", eno)
        ' Two paid dues: the Course Fee at 18 % with a refundable date in club 2, and Books in
        ' club 3 with refundable 'No'.
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, clubid, splitid, status) VALUES " &
             "(@p0, 'TF', 5000, 18, @p1, 'PDC', 'Course Fee', 'FEE FL DBS', '2027-03-31', 2, 0, 'Paid'), " &
             "(@p0, 'BS', 3000, 0, @p1, 'PDC', 'Books', 'Books Elnotor', 'No', 3, 0, 'Paid')", eno, due)
        ' A second pending PDC of 3000 for Books, with payid 3.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, insdue, centre, favour, category, payid, splitid, status) VALUES " &
             "(@p0, @p1, 'PDC', '515151', @p2, 'HDFC Bank', 3000, 3000, 'HY', 'Books Elnotor', 'Books', 3, 0, 'Pending')", eno & "/B3", eno, due)
        Click(OpenEnrolment(), "ReplacementToolStripMenuItem")
        Dim f = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.replacement).Single()
        Dim grid = Find(Of DataGridView)(f, "dgschol")
        ' For each category, only that category's rows are ticked, Button1 is clicked with every
        ' prompt answered 590, and Typed is cleared again.
        For Each category In {"Books", "Course Fee"}
            For Each r As DataGridViewRow In grid.Rows
                r.Cells(0).Value = CStr(r.Cells(1).Value) = category
            Next
            Typed = Function(prompt) "590"
            Find(Of Button)(f, "Button1").PerformClick()
            Typed = Nothing
        Next
        ' The added dues have a scholtype starting with Excess, and each takes its refundable
        ' value from the paid due of its category.
        Dim added = Query("SELECT feecategory, refundable FROM dues WHERE eno = @p0 AND scholtype LIKE 'Excess%' ORDER BY feecategory", eno)
        ' The rows are ordered by feecategory, so Books comes before Course Fee.
        Assert.Equal({"Books No", "Course Fee 2027-03-31"}, added.Rows.Cast(Of DataRow).Select(Function(r) r("feecategory") & " " & r("refundable")).ToArray())
    End Sub

    <Fact>
    Public Sub ReplacementSplitStopsAtAnAmountThatIsNotANumber()
        SignIn()
        Dim eno As String = Nothing
        Dim due = EnrolWithPdc("RPS", eno)
        ' 3540 + 2360 = 5900, the PDC's amount. The second part has a letter O in place of the
        ' last zero, so it is not a number.
        Dim splitter = Split(due, "3540", "236O")
        Assert.Contains("Please provide all the information.", Messages)
        ' A refused split opens no entry screen.
        Assert.Empty(Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement2))
        ' Once the part is corrected and Button6 is clicked again, exactly one entry screen
        ' appears.
        Find(Of DataGridView)(splitter, "dgschol1").Item(2, 1).Value = "2360"
        Find(Of Button)(splitter, "Button6").PerformClick()
        Pump()
        Assert.Single(Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement2))
    End Sub

    <Fact>
    Public Sub ReplacementEntryTakesTheInstrumentAgainAfterAMissingDateAndANumberWithLetters()
        SignIn()
        Dim eno As String = Nothing
        Split(EnrolWithPdc("RPN", eno), "5900")
        Dim entry = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement2).Single()
        Dim grid = Find(Of DataGridView)(entry, "dgschol1")
        ' Column 7, the date, is left empty for the first submit.
        grid(5, 0).Value = "5900" : grid(6, 0).Value = "DD" : grid(8, 0).Value = "303030" : grid(9, 0).Value = "Axis Bank"
        Dim submit = Find(Of Button)(entry, "Button2")
        submit.PerformClick()
        ' This screen counts rows from 1 and reports the date column, index 7, as col= 7.
        Assert.Contains("check Date/Date format in Row = 1, col= 7", Messages)
        ' The date is now set, but the instrument number contains letters.
        grid(7, 0).Value = DateTime.Today.ToString("yyyy-MM-dd") : grid(8, 0).Value = "AB303"
        submit.PerformClick()
        Assert.Contains("check Instrument No. in Row = 1, col= 8", Messages)
        grid(8, 0).Value = "303030"
        submit.PerformClick()
        Pump()
        Assert.True(Messages.Any(Function(m) m.StartsWith("Successfully Replaced!")), String.Join(" | ", Messages))
        ' IFNULL turns the new instrument's null status into an empty string, so that pair reads
        ' '303030 ', while the old PDC reads Replaced.
        Assert.Equal({"202020 Replaced", "303030 "}, Query("SELECT insno, IFNULL(status, '') AS status FROM payments WHERE eno = @p0 ORDER BY insno", eno).Rows.Cast(Of DataRow).Select(Function(r) r("insno") & " " & r("status")).ToArray())
    End Sub

    <Fact>
    Public Sub ReplacementEntryReportsAnInstrumentLeftWithoutItsAmount()
        SignIn()
        Dim eno As String = Nothing
        ' Two parts of 2950 each make up the 5900.
        Split(EnrolWithPdc("RPA", eno), "2950", "2950")
        Dim entry = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement2).Single()
        ' Only row 1 gets an amount, so the empty row 0 is reported as Row = 1, col= 5.
        Find(Of DataGridView)(entry, "dgschol1")(5, 1).Value = "5900"
        Find(Of Button)(entry, "Button2").PerformClick()
        Assert.Contains("check Amount in Row = 1, col= 5", Messages)
    End Sub

    <Fact>
    Public Sub ReplacementEntryRefusesAnAmountNotWholeAndReplacesNothing()
        SignIn()
        Dim eno As String = Nothing
        Split(EnrolWithPdc("RPW", eno), "2950", "2950")
        Dim entry = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.replacement2).Single()
        Dim grid = Find(Of DataGridView)(entry, "dgschol1")
        For i = 0 To 1
            ' Row 0 gets 2950 and row 1 gets 2950.40, an amount that is not whole.
            grid(5, i).Value = If(i = 0, "2950", "2950.40") : grid(6, i).Value = "DD" : grid(7, i).Value = DateTime.Today.ToString("yyyy-MM-dd")
            grid(8, i).Value = "30303" & i : grid(9, i).Value = "Axis Bank"
        Next
        Find(Of Button)(entry, "Button2").PerformClick()
        Pump()
        Assert.Contains("check Amount in Row = 2, col= 5", Messages)
        ' The only payment of the enrolment is still Pending, so nothing was replaced.
        Assert.Equal("Pending", Scalar("SELECT status FROM payments WHERE eno = @p0", eno))
    End Sub

    ''' <summary>strcoll: a collection refused for its instrument date (over 60 days old) leaves the instruments already
    ''' entered for the enrolment.</summary>
    <Fact>
    Public Sub RefusedTaxCollectionKeepsTheInstrumentsEntered()
        Dim eno = EnrolWithTaxDue("T1", "123123")
        ' A paymentsn row already entered for the enrolment before the collection is tried.
        Exec("INSERT INTO paymentsn (insid, eno, mode, insno, dated, bank, amount) VALUES (@p0, @p0, 'DD', '620001', CURDATE(), 'Axis Bank', 5000)", eno)
        Dim f As New MiveZa.strcoll
        f.Show()
        Pump()
        Find(Of RadioButton)(f, "rbrefno").Checked = True
        Dim company = Find(Of ComboBox)(f, "ccompany")
        company.SelectedIndex = 0
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(company, {EventArgs.Empty})
        Find(Of ComboBox)(f, "cmode").SelectedItem = "DD"
        Find(Of ComboBox)(f, "cbank").SelectedItem = "Axis Bank"
        Find(Of TextBox)(f, "tinsno").Text = "889900"
        ' The instrument date is 70 days before today, past the 60-day limit.
        Find(Of TextBox)(f, "tdate").Text = DateTime.Today.AddDays(-70).ToString("ddMMyyyy")
        Find(Of TextBox)(f, "tamt").Text = "600"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Assert.Contains("Instrument can't be older than 60 days", Messages)
        ' The earlier instrument stays: paymentsn still holds one row for the enrolment.
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM paymentsn WHERE eno = @p0", eno))
    End Sub

    ''' <summary>strcollection: an instrument without tax is not merged with one taxed at 12 %, and two large ones merge to
    ''' their whole total.</summary>
    <Fact>
    Public Sub TaxDifferenceMergeKeepsOneRateAndTheWholeTotal()
        SignIn()
        Dim eno = EnrolWithDues("TDMG")
        ' Three PDCs: 10000 with no tax, and two of 336000 each taxed at 12 %.
        Exec("INSERT INTO payments (eno, mode, insno, dated, bank, amount, instax, favour) VALUES " &
             "(@p0, 'PDC', '710001', '2026-07-01', 'SBI', 10000, 0, 'FEE FL DBS'), (@p0, 'PDC', '710002', '2026-08-01', 'SBI', 336000, 12, 'FEE FL DBS'), " &
             "(@p0, 'PDC', '710003', '2026-09-01', 'SBI', 336000, 12, 'FEE FL DBS')", eno)
        Dim f As New MiveZa.strcollection
        f.Show()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgschol")
        ' Rows 0 and 1 have different rates (0 and 12), so the merge is refused.
        grid.Item(0, 0).Value = True
        grid.Item(0, 1).Value = True
        Find(Of Button)(f, "Button6").PerformClick()
        Assert.Contains(Messages, Function(m) m.Contains("instruments of same tax rate to merge"))
        ' Rows 1 and 2, both at 12 %, are merged instead.
        grid.Item(0, 0).Value = False
        grid.Item(0, 2).Value = True
        Find(Of Button)(f, "Button6").PerformClick()
        ' Each row is read as columns 1 to 4 joined by spaces, skipping the new-row placeholder.
        Dim rows = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(" ", Enumerable.Range(1, 4).Select(Function(c) r.Cells(c).Value))).ToList()
        f.Close()
        ' Worked expectations: 10000 at 0 % leaves 1800 (18 % of 10000). The two 336000 at 12 %
        ' are 600000 before tax (2 × 336000 / 1.12), and 6 % of that is 36000, on one merged row.
        Assert.Equal({"2026-07-01 1800 0.00 FEE FL DBS", "2026-08-01 36000 12 FEE FL DBS"}, rows)
    End Sub

    ''' <summary>strcollection2: an amount typed and cleared (a database null) is reported as a missing amount.</summary>
    <Fact>
    Public Sub TaxCollectionReportsAClearedAmount()
        SignIn()
        EnrolWithDues("TDNL")
        ' amt_tobe1 is set to 600 before the form is created.
        MiveZa.global1.amt_tobe1 = 600
        Dim f As New MiveZa.strcollection2
        f.Show()
        Pump()
        ' DBNull.Value is what an amount typed and then cleared leaves in the cell.
        Find(Of DataGridView)(f, "dgschol1").Item(5, 0).Value = DBNull.Value
        Find(Of Button)(f, "Button2").PerformClick()
        f.Close()
        ' Rows count from 1, and the amount column is reported as col= 5.
        Assert.Contains("check Amount in Row = 1, col= 5", Messages)
    End Sub

End Class
