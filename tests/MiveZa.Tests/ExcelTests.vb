' Drives several screens end to end and checks the files they write: two Excel exports, an Excel
' import into AdminBatches, a cash deposit challan PDF and a hall ticket PDF. Each test signs in
' and seeds its own rows where it needs them. It then shows the form, sets controls by name
' through Find, clicks with PerformClick and calls Pump before closing the form. The result is
' read back through EPPlus's ExcelPackage for workbooks, PdfText for PDFs and Query for table
' rows. File checks carry the joined Messages, so a failure shows what the screen reported.
Imports System.IO
Imports OfficeOpenXml

''' <summary>
''' The sheet export and import, the amount in words and the hall ticket, each through a screen
''' that uses them, against the SQL Server stand-in.
''' </summary>
Public Class ExcelTests

    <Fact>
    Public Sub MasterExportWritesTheStudyCentresOfTheProcedureToASheet()
        SignIn()
        ' The export is looked for under this fixed name in the temp folder. Deleting it first
        ' means the File.Exists check below can only pass on a file written during this test.
        Dim path = IO.Path.GetTempPath() & "MasterData_STUDYCENTRES.xlsx"
        If File.Exists(path) Then File.Delete(path)
        Dim f As New MiveZa.ExportMaster
        f.Show()
        Find(Of RadioButton)(f, "optStudyCentre").Checked = True
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        f.Close()
        Assert.True(File.Exists(path), String.Join(" | ", Messages))
        ' The centre name is read from the centres table rather than written into the test, so the
        ' check holds whatever name the default centre carries.
        Dim name = Query("SELECT centrename FROM centres WHERE centre = @p0", DEFAULTRCCODE).Rows(0)(0).ToString()
        Using p As New ExcelPackage(New FileInfo(path))
            Dim ws = p.Workbook.Worksheets(1)
            Assert.Equal("centre", ws.Cells(1, 1).Text)
            ' Rows 2 to Dimension.End.Row are the data rows under the header. Range takes a start
            ' and a count, so End.Row - 1 rows are scanned; with End.Row 5 that is rows 2 to 5.
            Assert.Contains(Enumerable.Range(2, ws.Dimension.End.Row - 1),
                            Function(r) ws.Cells(r, 1).Text = DEFAULTRCCODE AndAlso ws.Cells(r, 2).Text = name)
        End Using
    End Sub

    <Fact>
    Public Sub InstrumentAcknowledgementWritesTheDaysPaymentsCellByCell()
        SignIn()
        ' Single below fails unless exactly one sheet row carries this id, so the id from Unique
        ' must not already sit in payments.
        Dim insid = Unique("XL")
        Query("INSERT INTO payments (insid, eno, mode, insno, amount, paydate, centre) VALUES (@p0, 'E1', 'DD', '445566', 7350, '2026-11-03', @p1)", insid, DEFAULTRCCODE)
        Dim path = IO.Path.GetTempPath() & "InstrumentAcknowledgement.xlsx"
        If File.Exists(path) Then File.Delete(path)
        Dim f As New MiveZa.ExpInstAck
        f.Show()
        ' The date boxes take ddMMyyyy with no separators. Both are set to the payment's paydate,
        ' 2026-11-03, so the range is that one day.
        Find(Of TextBox)(f, "t_date1").Text = "03112026"
        Find(Of TextBox)(f, "t_date2").Text = "03112026"
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        f.Close()
        Assert.True(File.Exists(path), String.Join(" | ", Messages))
        Using p As New ExcelPackage(New FileInfo(path))
            Dim ws = p.Workbook.Worksheets("Sheet1")
            Assert.Equal("insid", ws.Cells(1, 1).Text)
            Dim r = Enumerable.Range(2, ws.Dimension.End.Row - 1).Single(Function(i) ws.Cells(i, 1).Text = insid)
            ' The instrument number is expected in column 8 and the amount in column 11. The
            ' amount is compared through Value as a decimal, so the cell's number format does not
            ' matter.
            Assert.Equal("445566", ws.Cells(r, 8).Text)
            Assert.Equal(7350D, Convert.ToDecimal(ws.Cells(r, 11).Value))
        End Using
    End Sub

    <Fact>
    Public Sub AdminBatchImportLoadsTheSheetIntoAdminBatches()
        SignIn()
        ' The batch name from Unique is the key the AdminBatches table is queried by after the
        ' import.
        Dim batch = Unique("T")
        Dim path = IO.Path.GetTempPath() & "adminbatch.xlsx"
        If File.Exists(path) Then File.Delete(path)
        Using p As New ExcelPackage()
            Dim ws = p.Workbook.Worksheets.Add("Sheet1")
            ' The header row names the AdminBatches columns; the data row below holds every value
            ' as a string, with the dates written as dd-MM-yyyy.
            Dim row() As Object = {"CentreCode", "ProgramCode", "Years", "BatchName", "StartDate", "EndDate", "Capacity"}
            For c = 0 To row.Length - 1 : ws.Cells(1, c + 1).Value = row(c) : Next
            row = {DEFAULTRCCODE, "1001", "2026", batch, "01-04-2026", "31-03-2028", "60"}
            For c = 0 To row.Length - 1 : ws.Cells(2, c + 1).Value = row(c) : Next
            p.SaveAs(New FileInfo(path))
        End Using
        Dim f As New MiveZa.ImportAdminBatch
        f.Show()
        Find(Of TextBox)(f, "txtFileName").Text = path
        Find(Of Button)(f, "cmdImport").PerformClick()
        Pump()
        f.Close()
        ' Success is read from the collected Messages. The query then needs exactly one row for
        ' this batch name, with ProgramCode 1001 and Capacity 60 carried over as text.
        Assert.Contains("Successfully Imported", Messages)
        Dim dt = Query("SELECT CentreCode, ProgramCode, Capacity FROM AdminBatches WHERE BatchName = @p0", batch)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("1001", dt.Rows(0)("ProgramCode").ToString())
        Assert.Equal("60", dt.Rows(0)("Capacity").ToString())
    End Sub

    <Fact>
    Public Sub AdminBatchImportShowsAFailedStagingAndImportsNothing()
        SignIn()
        Dim batch = Unique("T")
        Dim path = IO.Path.GetTempPath() & "adminbatchremarks.xlsx"
        If File.Exists(path) Then File.Delete(path)
        Using p As New ExcelPackage()
            Dim ws = p.Workbook.Worksheets.Add("Sheet1")
            ' This is the same sheet as the previous test plus an eighth header, Remarks, and that
            ' extra column is the only difference between the two imports.
            Dim row() As Object = {"CentreCode", "ProgramCode", "Years", "BatchName", "StartDate", "EndDate", "Capacity", "Remarks"}
            For c = 0 To row.Length - 1 : ws.Cells(1, c + 1).Value = row(c) : Next
            row = {DEFAULTRCCODE, "1001", "2026", batch, "01-04-2026", "31-03-2028", "60", "Evening batch"}
            For c = 0 To row.Length - 1 : ws.Cells(2, c + 1).Value = row(c) : Next
            p.SaveAs(New FileInfo(path))
        End Using
        Dim f As New MiveZa.ImportAdminBatch
        f.Show()
        Find(Of TextBox)(f, "txtFileName").Text = path
        Find(Of Button)(f, "cmdImport").PerformClick()
        Pump()
        f.Close()
        ' Exactly one message is expected and it must mention ColumnMapping. The zero count then
        ' shows that no row for this batch reached AdminBatches.
        Assert.Equal(1, Messages.Count)
        Assert.Contains("ColumnMapping", Messages(0))
        Assert.Equal("0", Query("SELECT COUNT(*) FROM AdminBatches WHERE BatchName = @p0", batch).Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub CashDepositChallanPrintsTheAmountInWords()
        SignIn()
        ' A one-page landscape A4 PDF named FL-CashChallan.pdf is built with iTextSharp in its own
        ' temp subfolder. The current directory is switched to that folder around the click.
        Dim dir = Path.Combine(Path.GetTempPath(), "challan-template")
        Directory.CreateDirectory(dir)
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4.Rotate())
        Using fs As New FileStream(Path.Combine(dir, "FL-CashChallan.pdf"), FileMode.Create)
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
            doc.Open()
            doc.Add(New iTextSharp.text.Paragraph("CASH DEPOSIT CHALLAN"))
            doc.Close()
        End Using
        ' INSERT IGNORE lets a rerun pass when the account row already exists instead of failing
        ' on the duplicate key.
        Query("INSERT IGNORE INTO fbankmaster (acnumber, company) VALUES ('100198765432', 'SOLRENOR Ltd')")
        ' One second is taken off so that a file stamped in the same second as the click still
        ' counts; output files are picked by LastWriteTime at or after this.
        Dim start = DateTime.Now.AddSeconds(-1)
        Dim old = Environment.CurrentDirectory
        Environment.CurrentDirectory = dir
        ' The Finally restores the working directory even if the screen throws, so later tests do
        ' not run from the template folder.
        Try
            Dim f As New MiveZa.CashDepositChallan
            f.Show()
            Find(Of ComboBox)(f, "cmbAccountCat").SelectedIndex = 0
            Find(Of TextBox)(f, "txtAcNo").Text = "100198765432"
            Find(Of TextBox)(f, "txtAmt").Text = "125040"
            Find(Of Button)(f, "cmdProceed").PerformClick()
            Pump()
            f.Close()
        Finally
            Environment.CurrentDirectory = old
        End Try
        ' The output is found by the FL-CashChallan_*.pdf pattern in the temp folder rather than
        ' by a fixed name, and exactly one file written since start must match.
        Dim made = New DirectoryInfo(Path.GetTempPath()).GetFiles("FL-CashChallan_*.pdf").Where(Function(x) x.LastWriteTime >= start).ToList()
        Assert.True(made.Count = 1, String.Join(" | ", Messages))
        Dim text = PdfText(made(0).FullName)
        ' 125040 reads as one hundred twenty five thousand and forty. The expected text puts a
        ' comma after Thousand and closes with Only, while the figure itself appears after INR.
        Assert.Contains("Rupees One Hundred Twenty Five Thousand, Forty Only", text)
        Assert.Contains("INR 125040", text)
    End Sub

    <Fact>
    Public Sub HallTicketReprintHoldsTheRegistrationsTestDetails()
        SignIn()
        ' The registration number comes from Unique, and the ticket is expected in the temp folder
        ' as that number followed by .pdf.
        Dim regno = Unique("HT0126FL")
        Query("INSERT IGNORE INTO testcentres (tccode, tcname, address, city) VALUES ('XL1', 'Ticket Test Centre', '1 Hall Road', 'Hyderabad')")
        Query("INSERT INTO registration (regno, candidatename, fathername, dateofbirth, currentclass, regcentre, testcentre, testdate, testname) " &
              "VALUES (@p0, 'Asha Verma', 'Ravi Verma', '2012-05-04', '08', @p1, 'XL1', '2026-12-27', 'Foundation Test')", regno, DEFAULTRCCODE)
        Dim path = IO.Path.GetTempPath() & regno & ".pdf"
        Dim f As New MiveZa.RegNrlT
        f.Show()
        ' The reprint option is chosen and the registration number goes into txtStatus before
        ' btnGo is clicked.
        Find(Of RadioButton)(f, "optReprint").Checked = True
        Find(Of TextBox)(f, "txtStatus").Text = regno
        Find(Of Button)(f, "btnGo").PerformClick()
        Pump()
        f.Close()
        Assert.True(File.Exists(path), String.Join(" | ", Messages))
        Dim text = PdfText(path)
        Assert.Contains("HALL TICKET", text)
        Assert.Contains(regno, text)
        Assert.Contains("Asha Verma", text)
        ' The test date, stored as 2026-12-27, is expected on the ticket as 27-12-2026. The centre
        ' is expected as its code, a spaced hyphen, then its name.
        Assert.Contains("27-12-2026", text)
        Assert.Contains("XL1 - Ticket Test Centre", text)
    End Sub

End Class
