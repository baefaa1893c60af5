Imports System.IO
Imports System.Reflection

''' <summary>
''' Group 1 jobs that had no test (survey ids in each test's name comment): the enrolment home's
''' menus, the approval list, the new-enrolment input screens, each opened as Home opens it.
''' </summary>
Public Class JobsG1Tests

    Private Shared Function Unique() As String
        Threading.Thread.Sleep(2)
        Return DateTime.Now.ToString("MMddHHmmssfff").Replace("0", "8")
    End Function

    Private Shared Function Pane(name As String, second As Boolean) As SplitterPanel
        Dim sc = CType(Shell().Controls.Find(name, True)(0), SplitContainer)
        Return If(second, sc.Panel2, sc.Panel1)
    End Function

    ''' <summary>A registration of centre HY, class 9, selected in its test; its 19-character number.</summary>
    Private Shared Function NewRegistration() As String
        Dim regno = "26HY04" & Unique()
        Exec("INSERT INTO registration (regno, sid, candidatename, fathername, dateofbirth, sex, currentclass, candidatemobile, " &
             "candidatemailid, address, city, pin, state, regcentre, result, regdate) VALUES (@p0, @p1, 'Latha Reddy', 'Ravi Reddy', " &
             "'2011-05-04', 'F', '09', '9876500022', 'latha@example.com', '2 Hill Road', 'Hyderabad', '500001', 'Telangana::TS', 'HY', 'SEL', NOW())",
             regno, "S" & regno.Substring(6))
        Return regno
    End Function

    ''' <summary>An enrolment of the registration; its 13-character number.</summary>
    Private Shared Function NewEnrolment(regno As String) As String
        Dim eno = "HY26" & Unique().Substring(4)
        Exec("INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, enrby, status, say) " &
             "VALUES (@p0, @p1, @p2, 'HY', 'P101', 'HY-P101-26-A', 'HYP101FP1', NOW(), '10001', 'Active', '2026')", eno, regno, "S" & regno.Substring(6))
        Return eno
    End Function

    ''' <summary>The program's default instance of a form (My.Forms), which login shows and the screens write to.</summary>
    Private Shared Function DefaultForm(name As String) As Form
        Dim forms = GetType(MiveZa.global1).Assembly.GetType("MiveZa.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name).GetValue(forms), Form)
    End Function

    ''' <summary>Home as login shows it.</summary>
    Private Shared Function OpenHome() As Form
        Ui.SignIn()
        Dim home = DefaultForm("Home")
        home.Show()
        Ui.Pump()
        Return home
    End Function

    ''' <summary>Home's Enrollment > Edit on the enrolment: the enrolment home it places in the shell.</summary>
    Private Shared Function EditEnrolment(home As Form, eno As String) As MiveZa.enrscr1
        Dim answer = AnswerInputBox("Enrollment Edit", eno)
        Try
            Click(home, "EditToolStripMenuItem")
        Finally
            answer.Stop()
        End Try
        Return Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.enrscr1)().Single()
    End Function

    ''' <summary>The rows of a report viewer's grid, each as one line of its cells.</summary>
    Private Shared Function ViewerRows(f As Control) As List(Of String)
        Dim grid = CType(Member(f, "CrystalReportViewer1"), Control).Controls.OfType(Of DataGridView).First()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))).ToList()
    End Function

    ''' <summary>E4: Status of > Cancel Dues tells the state of the enrolment's latest request.</summary>
    <Fact>
    Public Sub CancelDuesStatusTellsTheStateOfTheLatestRequest()
        Dim home = OpenHome()
        Dim eno = NewEnrolment(NewRegistration())
        Exec("INSERT INTO cancelduesreq (eno, reqon, status) VALUES (@p0, '2026-12-01 10:00', 'Pending')", eno)
        Try
            Click(EditEnrolment(home, eno), "CancelDuesToolStripMenuItem1")
            Assert.Contains("Cancel dues request raised on 01-12-2026 is Pending for approval.", Messages)
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>E11 (and E23, the same viewer): Details of > Replacements shows the enrolment's replacement receipt.</summary>
    <Fact>
    Public Sub ReplacementsShowTheEnrolmentsReplacementReceipt()
        Dim home = OpenHome()
        Dim eno = NewEnrolment(NewRegistration())
        Exec("INSERT INTO replacements (enrollmentno, sname, rdate, oldinsno, newinsno, newmode, bank, amount, receiptno) " &
             "VALUES (@p0, 'Latha Reddy', CURDATE(), '300111', '300999', 'DD', 'ICICI Bank', 12500, 'RR-77')", eno)
        Try
            Click(EditEnrolment(home, eno), "ReplacementsToolStripMenuItem1")
            Dim rows = ViewerRows(Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.viewrepl)().Single())
            Assert.Contains(rows, Function(r) r.Contains("300111") And r.Contains("300999") And r.Contains("12500") And r.Contains("RR-77"))
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>E29: Enr. Report Lockdown > SOLRENOR prints the dues of the enrolment, without those cancelled.</summary>
    <Fact>
    Public Sub LockdownEnrolmentReportPrintsTheDuesLeftAfterCancellations()
        Dim home = OpenHome()
        Dim eno = NewEnrolment(NewRegistration())
        Exec("INSERT INTO dues (eno, feehead, feecategory, amount, strate, duedate, status) VALUES " &
             "(@p0, 'TF1', 'Tuition Fee', 20000, 18, '2026-07-01', 'Due'), (@p0, 'TF2', 'Lab Fee', 7000, 18, '2026-08-01', 'Cancelled')", eno)
        Exec("INSERT INTO payments (eno, mode, insno, dated, bank, amount, receiptno) VALUES (@p0, 'DD', '551234', '2026-07-01', 'SBI', 23600, 'R-5512')", eno)
        Exec("UPDATE companies SET logo = @p0 WHERE companycode = 'FL' AND logo IS NULL", Picture(Drawing.Color.SteelBlue, Drawing.Imaging.ImageFormat.Png))
        Try
            Click(EditEnrolment(home, eno), "SOLRENORToolStripMenuItem1")
            Dim pdf = Directory.GetFiles(Path.GetTempPath(), eno & "_Ack_Lock_*.pdf").Single()
            Dim text = PdfText(pdf)
            Assert.Matches("ENROLMENT +REPORT", text)
            Assert.Matches("Tuition Fee \(due 01-07-2026\) +20,000", text)
            Assert.DoesNotContain("Lab Fee", text)
            Assert.Matches("Grand Total \(.?\) +23,600", text)
            Assert.Matches("DD +01-07-2026 +551234 +SBI +23,600", text)
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>E33: Enr. Caution Deposit shows the deposit receipt of the enrolment in Home.</summary>
    <Fact>
    Public Sub CautionDepositShowsTheReceiptOfTheEnrolment()
        Dim home = OpenHome()
        Dim eno = NewEnrolment(NewRegistration())
        Try
            Click(EditEnrolment(home, eno), "EnrCautionDepositToolStripMenuItem")
            Dim receipt = Find(Of Panel)(home, "Panel7").Controls.OfType(Of MiveZa.ViewCautionDeposit)().Single()
            Dim rows = ViewerRows(receipt)
            Assert.Contains(rows, Function(r) r.Contains("Latha Reddy") And r.Contains("2 Hill Road") And r.Contains("enrollment " & eno))
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>E34: SGC Contract prints the contract of a registration under it, and refuses one that is not.</summary>
    <Fact>
    Public Sub SgcContractPrintsTheContractOnlyOfARegistrationUnderIt()
        Dim home = OpenHome()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno)
        Try
            Dim enr = EditEnrolment(home, eno)
            Click(enr, "SGCContractToolStripMenuItem")
            Assert.Contains("Not applicable for this student please consult with National Admissions Delhi", Messages)
            Exec("INSERT INTO sgccontract (regno, contractdate) VALUES (@p0, '2026-06-15')", regno)
            Click(enr, "SGCContractToolStripMenuItem")
            Dim text = PdfText(Directory.GetFiles(Path.GetTempPath(), regno & "_SGC_*.pdf").Single())
            Assert.Contains("SGC CONTRACT", text)
            Assert.Matches("Enrollment No\. +" & eno, text)
            Assert.Matches("Student Name +Latha Reddy", text)
            Assert.Matches("Contract Date +15-06-2026", text)
        Finally
            home.Close()
        End Try
    End Sub

End Class
