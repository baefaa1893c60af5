' Runs jobs from Home's menu items or from the screens they open, and checks the rows, files and
' messages those jobs produce. Screens are found in the shell's panes or in Home's Panel7 after a
' click. Grid cells are clicked through ClickCell, so the grid's own mouse handling picks the
' cell. Prompts are answered by setting Typed and clearing it right after the click. Exported
' clicks the menu item that sets a mode and then the item that runs it, and returns the Excel path
' written; tests open that file with ExcelPackage.
Imports System.IO
Imports System.Reflection
Imports OfficeOpenXml

''' <summary>
''' Jobs that gave a wrong result on good input (a value set under one name and read under another,
''' a line read and dropped, a mode left from the menu item before), each from Home's menu item or
''' the screen that opens it.
''' </summary>
Public Class SlipTests

    ''' <summary>A left mouse click in the middle of the cell, as the grid gets it from the mouse.</summary>
    Private Shared Sub ClickCell(grid As DataGridView, col As Integer, row As Integer)
        ' False keeps the whole cell rectangle rather than only its visible part; a cell out of
        ' view gives an empty rectangle, and the click then lands at the grid's top-left corner.
        Dim r = grid.GetCellDisplayRectangle(col, row, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        ' Down, up and click are raised in that order through the grid's protected handlers, which
        ' hit-test the point to find the cell.
        For Each name In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            GetType(DataGridView).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {e})
        Next
        Pump()
    End Sub

    Private Shared Function Rows(grid As DataGridView) As List(Of String)
        ' Produces one string per row, the formatted cell values joined by spaces, for substring
        ' checks.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.FormattedValue))).ToList()
    End Function

    <Fact>
    Public Sub MisCashDrillDownListsTheClickedCentresCashPayments()
        SignIn()
        Dim receipt = Unique("MC")
        Dim elsewhere = Unique("MC")
        ' the cash taken that day at the centre and at another, as payments and as registrations' fees
        For Each c In {New String() {receipt, DEFAULTRCCODE}, New String() {elsewhere, "ZQ"}}
            ' The receipt number equals the insid, so the drill-down row can be matched by it.
            Exec("INSERT INTO payments (insid, eno, mode, amount, paydate, centre, receiptno) VALUES (@p0, 'E1', 'CASH', 4321, '2026-10-07', @p1, @p0)", c(0), c(1))
            Exec("INSERT INTO registration (regno, candidatename, regcentre, regdate, paymode, amount) VALUES (@p0, 'Anu', @p1, '2026-10-07 11:00', 'Cash', 4321)", c(0), c(1))
        Next
        Dim host = Shell()
        host.Show()
        Dim m As New MiveZa.MISF
        m.Show()
        CType(Member(m, "CashToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        ' The Cash item places MISF1 in SplitContainer1, and Last takes the newest one.
        Dim f = Pane(host, "SplitContainer1", True).Controls.OfType(Of MiveZa.MISF1).Last()
        ' The range is one day, the day both payments are dated.
        Find(Of TextBox)(f, "t_date1").Text = "07102026"
        Find(Of TextBox)(f, "t_date2").Text = "07102026"
        Find(Of Button)(f, "Button1").PerformClick()
        Pump()
        Dim centres = Find(Of Panel)(f, "Panel7").Controls.OfType(Of DataGridView).Single()
        ' Column 0 of the centres grid holds the centre code; clicking it opens MISFr in
        ' SplitContainer2.
        ClickCell(centres, 0, centres.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = DEFAULTRCCODE).Index)
        Dim report = Pane(host, "SplitContainer2", True).Controls.OfType(Of MiveZa.MISFr).Last()
        Dim shown = Rows(CType(Member(report, "CrystalReportViewer1"), Control).Controls.OfType(Of DataGridView).First())
        m.Close() : host.Hide()
        Assert.True(shown.Any(Function(r) r.Contains(receipt) And r.Contains("4321")), String.Join(" | ", shown.Concat(Messages)))
        ' The same amount taken at centre ZQ must not appear.
        Assert.DoesNotContain(shown, Function(r) r.Contains(elsewhere))
    End Sub

    <Fact>
    Public Sub InstrumentReturnBlacklistsTheEnrolmentOnScreen()
        SignIn()
        Dim eno = Unique("BL")
        Exec("INSERT INTO enrollment (eno, regno, cstudy, enrdate) VALUES (@p0, @p0, 'HY', NOW())", eno)
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount, centre, status, statusdate, returnreason) " &
             "VALUES (@p0, @p1, 'PDC', '778899', CURDATE(), 25000, 'HY', 'Returned', NOW(), 'Funds insufficient')", "I" & eno, eno)
        Shell().Show()
        Dim f As New MiveZa.retfollow
        f.Show()
        Find(Of TextBox)(f, "t_date1").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "t_date2").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of Button)(f, "B_proceed").PerformClick()
        Dim follow = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.retfollow1).Last()
        ' Another instrument returned today may be shown first; B_last moves to the last record,
        ' which should be this one.
        If Find(Of TextBox)(follow, "teno").Text <> eno Then Find(Of Button)(follow, "B_last").PerformClick()
        Assert.Equal(eno, Find(Of TextBox)(follow, "teno").Text)
        ' Typed answers every prompt with "yes" until it is reset, so it is cleared right after
        ' the click.
        Typed = Function(prompt) "yes"
        Find(Of Button)(follow, "Button2").PerformClick()
        Pump()
        Typed = Nothing
        f.Close() : follow.Close() : Shell().Hide()
        Assert.Contains("Successfully Blacklisted", Messages)
        Assert.Equal(eno, Scalar("SELECT eno FROM blacklist WHERE eno = @p0", eno))
    End Sub

    <Fact>
    Public Sub NewRegistrationPaidByTheFoundPaytmOrderGetsItsNumber()
        SignIn()
        Dim td = Schedule(5)
        ' "7" plus nine time digits gives a 10-digit mobile.
        Dim mobile = "7" & DateTime.Now.ToString("HHmmssfff")
        Dim order = Unique("PTM")
        Exec("INSERT INTO onlinepayments (orderid, kind, mobile, amount) VALUES (@p0, 'Paytm', @p1, 650)", order, mobile)
        Dim home As New MiveZa.Home
        home.Show()
        Dim f = NewRegistrationScreen(home, td, mobile, "ravi@example.com", "Male", "Ravi", "Mohan", "3")
        ' Choosing Paytm looks up the order by the mobile and fills txtInsNo with it.
        Find(Of RadioButton)(f, "optPayTM").Checked = True
        Assert.Equal(order, Find(Of TextBox)(f, "txtInsNo").Text)
        Find(Of Button)(f, "btnRNo").PerformClick()
        Dim regid = Find(Of Control)(f, "txtRegID").Text, regno = Find(Of Control)(f, "txtRegNo").Text
        home.Close()
        Assert.DoesNotContain("Invalid Mobile Number / Wallet Transaction ID / Order ID.", Messages)
        ' The order must be marked as used by the RegID that btnRNo produced.
        Assert.Equal(regid, Scalar("SELECT usedfor FROM onlinepayments WHERE orderid = @p0", order))
        Assert.Equal(19, regno.Length)
    End Sub

    <Fact>
    Public Sub SmsDeliveryImportStoresEveryLineOfTheDaysReport()
        SignIn()
        ' Picks a day 400 to 5399 days back (seconds mod 5000, plus 400), which other runs are
        ' unlikely to have used.
        Dim day = DateTime.Today.AddDays(-400 - CInt(DateTime.Now.Ticks \ 10000000 Mod 5000))
        ' The mobiles "0…", "1…" and "2…" share the time digits and differ only in the first
        ' digit.
        Dim mobiles = {0, 1, 2}.Select(Function(i) i & DateTime.Now.ToString("HHmmssfff")).ToArray()
        ' Fixed-width fields: the date, then the time padded to 11, sender to 19, type to 11,
        ' mobile to 14 and link to 63, followed by the delivery text.
        Dim lines = mobiles.Select(Function(m) day.ToString("yyyy-MM-dd") & " 10:15:00".PadRight(11) & "SOLREN".PadRight(19) & "REGN".PadRight(11) &
                                               m.PadRight(14) & "http://sms.example/d/".PadRight(63) & "Delivered")
        ' The file name carries the day as dd-MM-yyyy, the day the download is given through
        ' Date1.
        File.WriteAllText("/tmp/outside/ftp/AirtelSMSStatusReport/solrenorftpcpuser_" & day.ToString("dd-MM-yyyy") & "_report.txt", String.Join(vbLf, lines) & vbLf)
        Dim f As New MiveZa.ImportSMSDeliveryStatus
        f.Show()
        Find(Of DateTimePicker)(f, "Date1").Value = day
        Find(Of Button)(f, "cmdDownload").PerformClick()
        Pump()
        f.Close()
        Assert.Contains("Successfully Imported", Messages)
        Assert.Equal("3", Scalar("SELECT COUNT(*) FROM SMSDeliveryStatus WHERE MobNo IN (@p0, @p1, @p2) AND DeliveryMsg = 'Delivered'", mobiles(0), mobiles(1), mobiles(2)))
    End Sub

    <Fact>
    Public Sub SmsDeliveryDownloadOfAMissingReportSaysWhy()
        SignIn()
        Dim f As New MiveZa.ImportSMSDeliveryStatus
        f.Show()
        Find(Of DateTimePicker)(f, "Date1").Value = DateTime.Today.AddDays(-6000 - CInt(DateTime.Now.Ticks \ 10000000 Mod 5000))
        Find(Of Button)(f, "cmdDownload").PerformClick()
        Pump()
        ' The wait list must be hidden again when the report is missing.
        Dim waiting = Find(Of ListBox)(f, "PlsWaitListBox").Visible
        f.Close()
        Assert.NotEmpty(Messages)
        Assert.False(waiting)
    End Sub

    ''' <summary>Home's menu item clicked after the one of the menu before it (which sets its mode), the screen it
    ''' opens run from and to the dates (ddMMyyyy); the Excel file of that name it wrote in temp.</summary>
    Private Shared Function Exported(file As String, before As String, item As String, since As String, till As String) As String
        Dim path = IO.Path.GetTempPath() & file
        ' A file left from an earlier run is deleted, so the existence check shows that this run
        ' wrote it.
        If IO.File.Exists(path) Then IO.File.Delete(path)
        Dim home As New MiveZa.Home
        home.Show()
        ' The first click sets the mode that the second item's screen uses.
        CType(Member(home, before), ToolStripMenuItem).PerformClick()
        CType(Member(home, item), ToolStripMenuItem).PerformClick()
        Dim f = CType(Member(home, "Panel7"), Panel).Controls(0)
        Find(Of TextBox)(f, "t_date1").Text = since
        Find(Of TextBox)(f, "t_date2").Text = till
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        home.Close()
        Assert.True(IO.File.Exists(path), String.Join(" | ", Messages))
        Return path
    End Function

    <Fact>
    Public Sub FeeduesAfterReportOnExitExportsTheDues()
        SignIn()
        ' SPLR is set before the menu clicks that produce the export.
        MiveZa.global1.SPLR = "XID"
        Dim eno = Unique("FD")
        Exec("INSERT INTO enrollment (eno, regno, cstudy, enrdate) VALUES (@p0, @p0, @p1, NOW())", eno, DEFAULTRCCODE)
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, status) VALUES (@p0, 'TF', 12000, 18, '2026-09-15', 'PDC', 'Course Fee', 'Due')", eno)
        Using p As New ExcelPackage(New FileInfo(Exported("ExportDues.xlsx", "ReportOnExitToolStripMenuItem", "FeeduesToolStripMenuItem", "01092026", "30092026")))
            Dim ws = p.Workbook.Worksheets(1)
            ' Single fails unless exactly one data row has this eno in column 1; column 8 holds
            ' feehead.
            Dim r = Enumerable.Range(2, ws.Dimension.End.Row - 1).Single(Function(i) ws.Cells(i, 1).Text = eno)
            Assert.Equal("feehead", ws.Cells(1, 8).Text)
            Assert.Equal("TF", ws.Cells(r, 8).Text)
        End Using
    End Sub

    <Fact>
    Public Sub IasReportAfterEnrollmentExportOnlineExportsTheInstruments()
        SignIn()
        MiveZa.global1.SPLR = "XAO"
        Dim insid = Unique("IA")
        Exec("INSERT INTO payments (insid, eno, mode, insno, amount, paydate, centre) VALUES (@p0, 'E1', 'DD', '445566', 7350, '2026-11-04', @p1)", insid, DEFAULTRCCODE)
        Using p As New ExcelPackage(New FileInfo(Exported("InstrumentAcknowledgement.xlsx", "EnrollmentExportFullToolStripMenuItem", "IASReportToolStripMenuItem", "04112026", "04112026")))
            Dim ws = p.Workbook.Worksheets("Sheet1")
            Assert.Equal("insid", ws.Cells(1, 1).Text)
            ' Column 1 holds insid and column 8 the instrument number.
            Assert.Contains(Enumerable.Range(2, ws.Dimension.End.Row - 1), Function(i) ws.Cells(i, 1).Text = insid AndAlso ws.Cells(i, 8).Text = "445566")
        End Using
    End Sub

    <Fact>
    Public Sub CancelDuesApproveButtonCancelsTheRequestedPayments()
        SignIn()
        Dim eno = Unique("CD")
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount, centre, status) VALUES (@p0, @p1, 'PDC', '778899', CURDATE(), 5900, 'HY', 'Pending')", eno & "/P1", eno)
        Exec("INSERT INTO cancelpayreq (eno, insid, requser, reqremark, centre, reqon, status) VALUES (@p0, @p1, '10001', 'duplicate', 'HY', NOW(), 'Requested')", eno, eno & "/P1")
        Dim home As New MiveZa.Home
        home.Show()
        CType(Member(home, "CancelDuesToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Pump()
        Dim grid = Find(Of DataGridView)(CType(Member(home, "Panel7"), Panel), "dgadmin")
        ' The row is found by any cell that shows the eno.
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) CStr(c.FormattedValue) = eno)).Index
        Typed = Function(prompt) "ok"
        ' Clicking a cell in column AB approves the request, and Typed supplies "ok" to any prompt
        ' raised meanwhile.
        ClickCell(grid, grid.Columns("AB").Index, row)
        Typed = Nothing
        home.Close()
        ' One payment and no dues are cancelled for this eno.
        Assert.Contains("0 dues and 1 payments cancelled for " & eno, Messages)
        Assert.Equal("Cancelled", Scalar("SELECT status FROM payments WHERE insid = @p0", eno & "/P1"))
    End Sub

End Class
