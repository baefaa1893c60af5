' Tests that open an enrolment in the enrolment screen, print or show its dues documents, and
' check the printed text or the grid rows. NewEnrolment, Due and Paid insert a registration, an
' enrolment and its dues and instruments straight into the database. Document then clicks a menu
' item and reads the one PDF that matches a name pattern in the temp folder, and PaneRows reads a
' grid as label=amount strings. Each dues and payments row carries a favour code, and the tests
' check that each document picks only its own code's rows and adds tax at the fixed 18% rate.
Imports System.IO

''' <summary>
''' The enrolment screen's (enrscr1) documents and panes that rest on the procedures, views and company rows:
''' Dues and Payments, E Contract, the Elnotor demand note, the ZALDEDOR / Elnotor enrolment
''' reports (and their lockdown forms), the cancel due request / acknowledgement and the tax difference
''' demand. enrscr1 is hosted in the Eform1 shell as Home's Enrollment > Edit hosts it.
''' </summary>
Public Class ProcedureTests

    ''' <summary>
    ''' GetTempPath returns the folder with a trailing separator, so Temp &amp; name (as at 122) is
    ''' already a full file path.
    ''' </summary>
    Private Shared ReadOnly Temp As String = Path.GetTempPath()

    ''' <summary>A registration and its enrolment at HY (billed, with an exit option); the enrolment number.</summary>
    Private Shared Function NewEnrolment(exitoption As String) As String
        Ui.SignIn()
        ' Time to the millisecond keeps the numbers of each call apart within a day. The
        ' registration number also takes the month and day, so it stays apart across days.
        Dim stamp = DateTime.Now.ToString("HHmmssfff")
        Dim regno = "26HY04" & DateTime.Now.ToString("MMdd") & stamp
        Dim eno = "HY27" & stamp
        ' The same "S" & stamp student id goes into the registration and, below, into the
        ' enrolment, which links the two rows.
        Exec("INSERT INTO registration (regno, sid, candidatename, fathername, dateofbirth, sex, candidatemobile, candidatemailid, " &
             "address, city, regcentre) VALUES (@p0, @p1, 'Asha Verma', 'Ravi Verma', '2011-03-09', 'F', '9876500022', " &
             "'asha@example.com', '4 Hill Road', 'Hyderabad', 'HY')", regno, "S" & stamp)
        ' An empty exitoption stands for no exit option. The tests pass "2" and "3" for the two
        ' exit clauses.
        Exec("INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, billdate, status, exitoption) " &
             "VALUES (@p0, @p1, @p2, 'HY', '1001', 'HY-1001-27-A', 'HY1001FP1', NOW(), '2026-05-20', 'Active', @p3)", eno, regno, "S" & stamp, exitoption)
        Return eno
    End Function

    ''' <summary>A due of the enrolment.</summary>
    Private Shared Sub Due(eno As String, head As String, category As String, amount As Integer, duedate As String, favour As String,
                           Optional scholper As Object = Nothing, Optional refundable As Object = Nothing, Optional mode As String = "DD")
        ' Every due is stored at an 18% tax rate with status 'Due'. A scholarship percent or
        ' refundable date left as Nothing is written as DBNull, so the column is NULL rather than
        ' 0 or an empty string.
        Exec("INSERT INTO dues (eno, feehead, feecategory, amount, strate, duedate, mode, favour, scholper, refundable, status) " &
             "VALUES (@p0, @p1, @p2, @p3, 18, @p4, @p5, @p6, @p7, @p8, 'Due')",
             eno, head, category, amount, duedate, mode, favour, If(scholper, DBNull.Value), If(refundable, DBNull.Value))
    End Sub

    ''' <summary>An instrument of the enrolment.</summary>
    Private Shared Sub Paid(eno As String, insno As String, amount As Integer, favour As String, Optional instax As Object = Nothing)
        ' insid is eno-insno, so instrument numbers only need to differ within one enrolment.
        ' Mode, date, bank and centre are the same for every instrument.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, favour, instax, centre) " &
             "VALUES (@p0, @p1, 'DD', @p2, '2026-06-01', 'HDFC BANK', @p3, @p4, @p5, 'HY')",
             eno & "-" & insno, eno, insno, amount, favour, If(instax, DBNull.Value))
    End Sub

    ''' <summary>Clicks the enrolment screen's menu item and returns the text of the one PDF it wrote (name pattern in temp).</summary>
    Private Shared Function Document(eno As String, item As String, pattern As String) As String
        ' Deleting earlier matches first means the Single() below can only see the file this click
        ' writes. A wildcard pattern would otherwise also catch an earlier run's PDF.
        For Each old In Directory.GetFiles(Temp, pattern)
            File.Delete(old)
        Next
        Dim enr = OpenEnrolment(eno, eno)
        Try
            Click(enr, item)
            ' Single throws when the click wrote no file or more than one match exists, so a
            ' missing document fails here.
            Dim pdf = Directory.GetFiles(Temp, pattern).Single()
            ' The failure message joins the dialogs the screen raised, so an error dialog shows up
            ' when the PDF is empty.
            Assert.True(New FileInfo(pdf).Length > 0, String.Join(" | ", Messages))
            Return PdfText(pdf)
        Finally
            ' The shell is closed even when the click or an assertion throws, so the next test
            ' opens a fresh enrolment screen.
            Shell().Close()
        End Try
    End Function

    ''' <summary>Clicks the enrolment screen's menu item and returns the rows (label=amount) of the grid it shows in a
    ''' pane of SplitContainer2.</summary>
    Private Shared Function PaneRows(eno As String, item As String, second As Boolean, grid As String) As List(Of String)
        Dim enr = OpenEnrolment(eno, eno)
        Try
            Click(enr, item)
            ' Each row becomes "first cell=second cell". The grid must have no empty placeholder
            ' row, or .Value would be Nothing and ToString would throw.
            Return Find(Of DataGridView)(Pane("SplitContainer2", second), grid).Rows.Cast(Of DataGridViewRow).
                Select(Function(r) r.Cells(0).Value.ToString() & "=" & r.Cells(1).Value.ToString()).ToList()
        Finally
            Shell().Close()
        End Try
    End Function

    <Fact>
    Public Sub DuesPaneListsTheDuesOfEachCompanyWithTheirTotals()
        Dim eno = NewEnrolment("")
        Due(eno, "TF", "Tuition Fee", 40000, "2026-06-01", "FL")
        Due(eno, "TF", "Tuition Fee", 30000, "2026-10-01", "FL")
        ' 40,000 + 30,000 = 70,000, and 18% of it is 12,600, so the grand total is 82,600. Dates
        ' show as dd-MM-yyyy and amounts with thousands separators.
        Assert.Equal({"Tuition Fee (due 01-06-2026)=40,000", "Tuition Fee (due 01-10-2026)=30,000", "Total=70,000",
                      "GST @ 18%=12,600", "Grand Total=82,600"}, PaneRows(eno, "DuesAndPaymentsToolStripMenuItem", False, "dgschol1"))
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub EContractStatesTheCompanyTheFeeScheduleAndTheExitDate()
        ' an enrolment without exit option: no exit clause
        Dim plain = NewEnrolment("")
        Due(plain, "TF", "Tuition Fee", 40000, "2026-06-01", "FL")
        Dim contract = Document(plain, "EContractToolStripMenuItem", plain & "_Econtract.pdf")
        ' Regex " +" lets any run of spaces stand between columns. With no scholarship percent,
        ' actual equals payable (40000), the scholarship is 0 and the tax is 7200.
        Assert.Matches("Tuition Fee +40000 +0 +40000 +7200 +47200", contract)
        Assert.DoesNotContain("Exit Option", contract)

        Dim eno = NewEnrolment("3")
        ' A 20% scholarship with a refundable date. The 40000 payable is 80% of an actual 50000,
        ' which gives the 10000 scholarship column.
        Due(eno, "TF", "Tuition Fee", 40000, "2026-06-01", "FL", 20, "2027-03-31")
        Due(eno, "TF", "Tuition Fee", 30000, "2026-10-01", "FL", 20, "2027-03-31", "PDC")
        Dim text = Document(eno, "EContractToolStripMenuItem", eno & "_Econtract.pdf")
        Assert.Contains("Sovereign Education Pvt Ltd", text)
        Assert.Contains("Asha Verma", text)
        Assert.Contains("Hyderabad Centre", text)
        Assert.Contains("2 Years", text)
        ' fee head, actual, scholarship, payable, tax, to pay; then each instalment's net and the totals
        Assert.Matches("Tuition Fee +50000 +10000 +40000 +7200 +47200", text)
        ' The second instalment's net is 30000 plus 18%, which is 35400.
        Assert.Matches("Net Amount : 35400", text)
        ' The gross is the payable dues before scholarship: 70000 / 0.8 = 87,500.
        Assert.Matches("Gross Fee \(Without Scholarship\) INR +87,500", text)
        Assert.Matches("Total fees Payable INR +82,600", text)
        ' The refundable date of the dues is printed in the exit clause of option 3.
        Assert.Contains("on or Before 31 Mar 2027", text)

        ' exit option 2: the clause names the date from which the PDCs are not presented
        Dim two = NewEnrolment("2")
        Due(two, "TF", "Tuition Fee", 40000, "2026-06-01", "FL", 20, "2027-03-31")
        Assert.Matches("on\s+or\s+after\s+dated\s+31\s+Mar\s+2027\s+and\s+will\s+return", Document(two, "EContractToolStripMenuItem", two & "_Econtract.pdf"))
    End Sub

    <Fact>
    Public Sub EContractOfAnEnrolmentWithoutFLDuesWritesNoDocument()
        Dim eno = NewEnrolment("")
        ' The only due is in favour of MP, so no due is in favour of FL.
        Due(eno, "TF", "Tuition Fee", 5000, "2026-06-01", "MP")
        Dim enr = OpenEnrolment(eno, eno)
        Try
            Click(enr, "EContractToolStripMenuItem")
        Finally
            Shell().Close()
        End Try
        ' No PDF is written, and a single error dialog takes its place.
        Assert.False(File.Exists(Temp & eno & "_Econtract.pdf"))
        Assert.Contains("Error in finding dues records.", Messages)
    End Sub

    <Fact>
    Public Sub ElnotorDemandNoteShowsTheBooksDuesOfTheEnrolment()
        Dim eno = NewEnrolment("")
        Due(eno, "BK", "Books", 5000, "2026-06-01", "BS")
        Due(eno, "TF", "Tuition Fee", 40000, "2026-06-01", "FL")
        ' Only the BS due is listed, and the FL tuition due is left out: 5,000 + 18% = 5,900. True
        ' selects the other pane of SplitContainer2.
        Assert.Equal({"Books (due 01-06-2026)=5,000", "Total=5,000", "GST @ 18%=900", "Grand Total=5,900"},
                     PaneRows(eno, "DemandNoteToolStripMenuItem", True, "grid"))
    End Sub

    <Fact>
    Public Sub ZaldedorReportPrintsTheDuesAndPaymentsInFavourOfMP()
        Dim eno = NewEnrolment("")
        Due(eno, "TF", "Tuition Fee", 40000, "2026-06-01", "FL")
        Due(eno, "TB", "Tablet", 10000, "2026-06-01", "MP")
        Paid(eno, "771301", 11800, "MP")
        ' The wildcard covers a suffix the report adds after the enrolment number.
        Dim text = Document(eno, "ZALDEDORToolStripMenuItem", eno & "_Ack_Zaldedor_*.pdf")
        Assert.Matches("Tablet \(due 01-06-2026\) +10,000", text)
        ' 11,800 is the 10,000 tablet due plus 18%.
        Assert.Matches("771301 +HDFC BANK +11,800", text)
        ' The FL tuition due is left out of the MP report.
        Assert.DoesNotContain("Tuition Fee", text)
    End Sub

    <Fact>
    Public Sub ElnotorReportPrintsTheBooksDuesAndPayments()
        Dim eno = NewEnrolment("")
        Due(eno, "BK", "Books", 5000, "2026-06-01", "BS")
        Paid(eno, "771302", 5900, "BS")
        Dim text = Document(eno, "ElnotorToolStripMenuItem1", eno & "_Ack_Megacosm_*.pdf")
        Assert.Matches("Books \(due 01-06-2026\) +5,000", text)
        Assert.Matches("Grand Total.* +5,900", text)
        Assert.Matches("771302 +HDFC BANK +5,900", text)
    End Sub

    ''' <summary>39 payments and their total make 40 rows, whose last index 39 is also the no-payment marker.</summary>
    <Theory>
    <InlineData("ElnotorToolStripMenuItem1", "_Ack_Megacosm_", "BS")>
    <InlineData("ZALDEDORToolStripMenuItem", "_Ack_Zaldedor_", "MP")>
    Public Sub ReportPrintsThePaymentsWhenTheyAreFortyRows(item As String, name As String, favour As String)
        Dim eno = NewEnrolment("")
        Due(eno, "BK", "Books", 5000, "2026-06-01", favour)
        ' Each of the 39 instruments is for 100, giving a total of 3,900.
        For n = 1 To 39
            Paid(eno, (771400 + n).ToString(), 100, favour)
        Next
        Dim text = Document(eno, item, eno & name & "*.pdf")
        Assert.Matches("771401 +HDFC BANK +100", text)
        Assert.Matches("Total +3,900", text)
    End Sub

    <Fact>
    Public Sub LockdownReportsLeaveOutTheCancelledDues()
        Dim eno = NewEnrolment("")
        Due(eno, "BK", "Books", 5000, "2026-06-01", "BS")
        Due(eno, "BK", "Books Part 2", 3000, "2026-10-01", "BS")
        Due(eno, "TB", "Tablet", 10000, "2026-06-01", "MP")
        Due(eno, "TB", "Tablet Cover", 2000, "2026-10-01", "MP")
        ' This cancels both dues of the later date, one in each favour, so each lockdown report
        ' loses exactly one row.
        Exec("UPDATE dues SET status = 'Cancelled' WHERE eno = @p0 AND duedate = '2026-10-01'", eno)
        Paid(eno, "771303", 11800, "MP")
        Dim elnotor = Document(eno, "ElnotorToolStripMenuItem2", eno & "_Ack_Megacosm_LD_*.pdf")
        Assert.Matches("Books \(due 01-06-2026\) +5,000", elnotor)
        Assert.DoesNotContain("Books Part 2", elnotor)
        ' ZALDEDOR's page needs its company's (MP) logo
        Dim zaldedor = Document(eno, "ZaldedorToolStripMenuItem1", eno & "_Ack_Zaldedor_LD_*.pdf")
        Assert.Matches("Tablet \(due 01-06-2026\) +10,000", zaldedor)
        Assert.DoesNotContain("Tablet Cover", zaldedor)
        Assert.Matches("771303 +HDFC BANK +11,800", zaldedor)
    End Sub

    <Fact>
    Public Sub CancelDueRequestAndAcknowledgementPrintTheEnrolmentAndItsRequest()
        Dim eno = NewEnrolment("")
        Due(eno, "TF", "Tuition Fee", 40000, "2026-06-01", "FL")
        Due(eno, "TF", "Tuition Fee", 30000, "2026-10-01", "FL")
        Paid(eno, "771304", 40000, "FL")
        ' The request is for the second tuition due, 30000 before tax.
        Exec("INSERT INTO cancelduesreq (eno, feehead, amount, strate, duedate, feecategory, reqon, status) " &
             "VALUES (@p0, 'TF', 30000, 18, '2026-10-01', 'Tuition Fee', NOW(), 'Pending')", eno)
        ' The request document is printed while the status is Pending. The acknowledgement is
        ' printed after the update to Approved.
        Dim request = Document(eno, "CancelDueAckToolStripMenuItem1", eno & "_CD.pdf")
        Assert.Contains("Asha Verma", request)
        ' fee 82600 with tax, 40000 paid, 42600 due; 35400 (30000 with tax) asked to be cancelled
        Assert.Matches("82600 +40000.00 +42600.00", request)
        Assert.Matches("35400 +Pending", request)
        Exec("UPDATE cancelduesreq SET status = 'Approved' WHERE eno = @p0", eno)
        Dim ack = Document(eno, "CancelDueAckToolStripMenuItem", eno & "_CDAck.pdf")
        Assert.Contains("Asha Verma", ack)
        Assert.Contains("Approved", ack)
    End Sub

    <Fact>
    Public Sub TaxDifferenceDemandPrintsWhatIsStillOwed()
        Dim eno = NewEnrolment("")
        ' 11200 paid at 12%: 11200 * 6 / 112 = 600 still owed at 18%, of which 100 was collected
        Paid(eno, "771305", 11200, "FL", 12)
        ' @p0 serves as both insid and eno. This cash row's 'Tax Difference' category marks it as
        ' part of the 600 already collected.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount, favour, category, centre) " &
             "VALUES (@p0, @p0, 'CASH', '0', '2026-07-01', 100, 'FL', 'Tax Difference', 'HY')", eno)
        Dim text = Document(eno, "STDiffDemandToolStripMenuItem", eno & "_strd.pdf")
        Assert.Contains("Asha Verma", text)
        ' Columns: instrument amount, difference collected, difference owed at 18%, and what is
        ' still open (600 - 100 = 500.00).
        Assert.Matches("11200.00 +100.00 +600 +500.00", text)
    End Sub

End Class
