Imports System.IO
Imports System.Drawing

''' <summary>
''' The program's iTextSharp PDFs on the served port (iTextSharp.LGPLv2.Core): the barcode label sheet
''' (Generate Barcode) and the enrolment report (enrscr1 "Enr. Report > SOLRENOR"), read back with
''' poppler's pdftotext and pdfimages.
''' </summary>
Public Class PdfTests

    ''' <summary>Width of each image in the PDF (pdfimages -list, after its two header lines; no soft masks).</summary>
    Private Shared Function ImageWidths(pdf As String) As List(Of Integer)
        Dim lines = Ui.Run("pdfimages", "-list """ & pdf & """").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Return lines.Skip(2).Select(Function(l) l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)) _
                    .Where(Function(c) c(2) = "image").Select(Function(c) CInt(c(3))).ToList()
    End Function

    ''' <summary>The top of each image that lies wholly on its page (pdftohtml -xml, in its pixels).</summary>
    Private Shared Function ImageTopsOnPage(pdf As String) As List(Of Integer)
        Dim lines = Ui.Run("pdftohtml", "-xml -stdout """ & pdf & """").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim pageHeight = CInt(lines.First(Function(l) l.StartsWith("<page ")).Split(""""c)(9))
        Return lines.Where(Function(l) l.StartsWith("<image ")).Select(Function(l) l.Split(""""c)) _
                    .Where(Function(v) CInt(v(1)) + CInt(v(7)) <= pageHeight).Select(Function(v) CInt(v(1))).ToList()
    End Function

    <Fact>
    Public Sub GenerateBarcodeWritesASheetOfCode128Labels()
        Ui.StartWatch()
        Dim pdf = Path.GetTempPath() & "5001_5017.pdf"
        If File.Exists(pdf) Then File.Delete(pdf)
        Dim screen As New MiveZa.GenerateBarcode()
        screen.Show()
        screen.Controls.Find("txtSBC", True)(0).Text = "5001"
        screen.Controls.Find("txtTNBC", True)(0).Text = "16"
        ClickOpeningPdf(Sub() CType(screen.Controls.Find("cmdBarcode", True)(0), Button).PerformClick())
        screen.Close()
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        ' 5001 to 5017, one Code 128 image each; a bar code of four digits is some 60 modules wide.
        Dim widths = ImageWidths(pdf)
        Assert.Equal(17, widths.Count)
        Assert.All(widths, Sub(w) Assert.InRange(w, 40, 120))
        ' 8 rows of 2 fill the page; the 17th label is on a page of its own.
        Assert.Equal(17, ImageTopsOnPage(pdf).Count)
    End Sub

    <Fact>
    Public Sub GenerateBarcodeWritesTheLabelsBeyondTheLastFullSheet()
        Ui.StartWatch()
        Dim pdf = Path.GetTempPath() & "5118_5121.pdf"
        If File.Exists(pdf) Then File.Delete(pdf)
        Dim screen As New MiveZa.GenerateBarcode()
        screen.Show()
        screen.Controls.Find("txtSBC", True)(0).Text = "5101"
        screen.Controls.Find("txtTNBC", True)(0).Text = "20"
        ClickOpeningPdf(Sub() CType(screen.Controls.Find("cmdBarcode", True)(0), Button).PerformClick())
        screen.Close()
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        Assert.Equal(4, ImageWidths(pdf).Count)
        ' From an even start too, each pair of labels shares a row.
        Assert.Equal(2, ImageTopsOnPage(pdf).Distinct().Count())
    End Sub

    <Fact>
    Public Sub EnrolmentReportHoldsTheStudentDuesPaymentsLogoBarcodeAndPhoto()
        Ui.SignIn()
        Dim eno = "HYFL250000901", regno = "HY25FL1231512250901", sid = "S250000901"
        For Each t In {"dues", "payments", "enrollment"}
            Exec("DELETE FROM " & t & " WHERE eno = @p0", eno)
        Next
        Exec("DELETE FROM registration WHERE regno = @p0", regno)
        Exec("INSERT INTO registration (regno, sid, candidatename, fathername, dateofbirth, sex, candidatemobile, candidatemailid, address, city) " &
             "VALUES (@p0, @p1, 'MEERA NAIR', 'SURESH NAIR', '2010-04-05', 'F', '9876543210', 'meera@example.com', '12 Lake Road', 'Hyderabad')", regno, sid)
        Exec("INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, enrby, status) " &
             "VALUES (@p0, @p1, @p2, 'HY', '1001', 'HY-1001-A', 'FP-HY-01', '2025-06-02', '10001', 'Active')", eno, regno, sid)
        Exec("INSERT INTO dues (eno, feehead, feecategory, amount, strate, duedate) VALUES (@p0, 'TF1', 'Tuition Fee', 40000, 18, '2025-06-02')", eno)
        Exec("INSERT INTO dues (eno, feehead, feecategory, amount, strate, duedate) VALUES (@p0, 'TF2', 'Tuition Fee', 30000, 18, '2025-10-02')", eno)
        Exec("INSERT INTO payments (eno, mode, insno, dated, bank, amount, receiptno) VALUES (@p0, 'DD', '771204', '2025-06-02', 'HDFC BANK', 47200, 'R-9001')", eno)
        Exec("UPDATE companies SET logo = @p0 WHERE companycode = 'FL'", Picture(Color.SteelBlue, Imaging.ImageFormat.Png))
        ' The report looks the photo up with the enrolment number in current_regno, so it prints the
        ' placeholder photo of the account 'dummy'.
        PlaceholderPhoto()
        Dim temp = Path.GetTempPath()
        For Each f In Directory.GetFiles(temp, eno & "_Ack_*.pdf").Concat({temp & "FL.png", temp & eno & ".jpg"})
            File.Delete(f)
        Next

        MiveZa.global1.current_eno = eno
        Dim screen As New MiveZa.enrscr1()
        screen.Show()
        Ui.Pump()
        Dim report = CType(GetType(MiveZa.enrscr1).GetProperty("SOLRENORToolStripMenuItem", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(screen), ToolStripMenuItem)
        ClickOpeningPdf(Sub() report.PerformClick())
        screen.Close()

        Dim pdf = Directory.GetFiles(temp, eno & "_Ack_*.pdf").Single()
        Dim text = PdfText(pdf)
        Assert.Matches("ENROLMENT +REPORT", text)
        Assert.Contains(regno, text)
        Assert.Contains("MEERA NAIR", text)
        Assert.Contains("1001-Foundation Class 9", text)
        Assert.Matches("Tuition Fee \(due 02-06-2025\) +40,000", text)
        Assert.Matches("GST @ 18% +12,600", text)
        Assert.Matches("Grand Total \(.?\) +82,600", text)
        Assert.Matches("1 +DD +02-06-2025 +771204 +HDFC BANK +47,200", text)
        Assert.Contains("Ref : R-9001", text)
        ' the company logo, the Code 128 barcode of the enrolment and the student's photo
        Assert.Equal(3, ImageWidths(pdf).Count)
    End Sub

End Class
