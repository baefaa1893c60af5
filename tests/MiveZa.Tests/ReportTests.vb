' Runs two reports from the screens that produce them and reads what they show. One report is
' written as a PDF to the temp folder and its text is searched; the other is read row by row from
' the viewer's data grid. Each test first deletes any rows with its fixed regno, so reruns leave
' only one set.
Imports System.IO
Imports System.Reflection

''' <summary>
''' The typed reports through their callers' own code, against the SQL Server stand-in: an export to
''' PDF (Home "Print Test Result") and a report in the viewer (Registration "Collection").
''' </summary>
Public Class ReportTests

    <Fact>
    Public Sub PrintTestResultWritesThePdfOfTheRegistrationsResults()
        SignIn()
        Dim regno = "HY25FL1231512250091"
        Exec("DELETE FROM TestResultsNew WHERE regno = @p0", regno)
        Exec("INSERT INTO TestResultsNew (regno, sname, testname, subject, marks, maxmarks) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", regno, "ASHA RAO", "NSAT", "Physics", 42, 60)
        Exec("INSERT INTO TestResultsNew (regno, sname, testname, subject, marks, maxmarks) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", regno, "ASHA RAO", "NSAT", "Chemistry", 51, 60)
        Dim pdf = Path.GetTempPath() & "TestResult.pdf"
        If File.Exists(pdf) Then File.Delete(pdf)
        ' Answers the Registration Number prompt that the menu item raises with the inserted
        ' regno; the answer is stopped once the click returns.
        Dim answer = AnswerInputBoxAsking("Registration Number", regno)
        Dim home As New MiveZa.Home
        ClickOpeningPdf(Sub() CType(Member(home, "TestResultToolStripMenuItem"), ToolStripMenuItem).PerformClick())
        answer.Stop()
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        Dim text = PdfText(pdf)
        Assert.Contains(regno, text)
        ' " +" allows any run of spaces between subject and marks in the extracted text.
        Assert.Matches("Physics +42", text)
        Assert.Matches("Chemistry +51", text)
    End Sub

    <Fact>
    Public Sub RegistrationCollectionShowsTheCentresRegistrationsInTheViewer()
        SignIn()
        Exec("DELETE FROM registration WHERE regno = @p0", "HY26FL1231012260007")
        ' regdate lies inside the range typed below in ddMMyyyy, and regcentre is the signed-in
        ' default centre.
        Exec("INSERT INTO registration (regno, candidatename, regcentre, regdate, testname, paymode, amount) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
             "HY26FL1231012260007", "RAVI KUMAR", MiveZa.global1.DEFAULTRCCODE, New Date(2026, 12, 10), "NSAT", "Cash", 750)
        Dim f As New MiveZa.RegCollection
        f.Show()
        Pump()
        CType(Member(f, "t_Startdate"), TextBox).Text = "01122026"
        CType(Member(f, "t_Enddate"), TextBox).Text = "15122026"
        CType(Member(f, "B_proceed"), Button).PerformClick()
        Pump()
        ' The viewer's rows are read from its first child DataGridView.
        Dim grid = CType(Member(f, "CrystalReportViewer1"), Control).Controls.OfType(Of DataGridView).First()
        Dim rows = grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))).ToList()
        f.Close()
        Assert.Contains(rows, Function(r) r.Contains("HY26FL1231012260007") And r.Contains("RAVI KUMAR") And r.Contains("750"))
    End Sub

End Class
