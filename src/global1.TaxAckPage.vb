' Builds one PDF page acknowledging a tax-revision payment and writes it into a document the
' caller already holds. printdemand1 runs four stored-procedure lookups through enrcheck: student
' details, study-centre details, instrument amount and tax rate, and the instrument rows. It then
' fills nested iTextSharp tables. Everything is collected in one outer table, which is added to
' doc1 in a single call. After that, addfooter draws the footer and a company logo chosen by cc is
' placed at a fixed position. Each lookup whose first cell contains "Error" shows a message box
' and leaves the sub before anything is added to the page.
Imports System.IO
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Module global1
    Private a As String()
     ''' <summary>
     ''' Draws the acknowledgement for enrollment number eno and instrument id ins onto doc1, using
     ''' wri and cl only for the footer. doc1 and wri are typed Object, so every call on them is
     ''' late-bound. cc picks the logo: "FL", "HC", "RC", "UQ" or "FF". Any other value adds no
     ''' logo.
     ''' </summary>
     Private Sub printdemand1(ByVal eno As String, ByRef doc1 As Object, ByVal cl As String, ByRef wri As Object, ByVal cc As String, ByVal ins As String)
        Dim name, fname, mname, lname, ccode, studycent, str, str1, tm As String
        Dim ft As iTextSharp.text.Font, fontstyle As iTextSharp.text.Font, atd As Double, acct, tper As Double, sstr As String
        Dim doc As iTextSharp.text.Document, dt As DataTable, dtTemp As DataTable
        Dim pdfTable As iTextSharp.text.pdf.PdfPTable, pdfcell As iTextSharp.text.pdf.PdfPCell
        Dim phrase As iTextSharp.text.Phrase, opdir1 As String, rastr As String, rollno As String
        Dim pdfTable1 As iTextSharp.text.pdf.PdfPTable, pdfcell1 As iTextSharp.text.pdf.PdfPCell, phrase1 As iTextSharp.text.Phrase
        Dim ft1 As iTextSharp.text.Font, fb As iTextSharp.text.Font
        Dim prm() As SqlParameter, prm1() As SqlParameter, prm2() As SqlParameter, dta As DataTable, dta2 As DataTable
        Dim cnt As Integer
            Dim gprm() As SqlParameter
            ' These start empty so that, if sp_strdetail3 returns no rows, the receipt still
            ' prints with blank name, father's name and centre fields instead of failing.
            name = "" : fname = "" : studycent = "" : rollno = "" : ccode = ""
            ' Each call gets a fresh page. The first call on an unopened document opens it, and
            ' later calls append one page each. Because this runs before any lookup, an early Exit
            ' Sub leaves that new page empty.
            If doc1.IsOpen = True Then doc1.NewPage() Else doc1.Open()
            ReDim prm(0)
            prm(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
            prm(0).Direction = ParameterDirection.Input
            prm(0).Value = eno
            dt = New DataTable
            ' sp_strdetail3 returns one row per student. Column 0 is checked for an error text,
            ' and columns 1 to 5 are read in fixed positions below.
            dt = enrcheck("sp_strdetail3", prm)
            If dt.Rows.Count > 0 Then
                ' A failing procedure reports its problem as text in the first cell. Any first
                ' cell containing "Error" is shown to the user and ends the sub.
                If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0)(0).ToString)
                    Exit Sub
                Else
                    ' Column order matters: 1 is the name, 2 the father's name, 3 the study
                    ' centre, 4 the roll number and 5 a code. Reordering the procedure's output
                    ' would silently swap printed fields.
                    name = dt.Rows(0)(1).ToString
                    fname = dt.Rows(0)(2).ToString
                    studycent = dt.Rows(0)(3).ToString
                    rollno = dt.Rows(0)(4).ToString
                    ccode = dt.Rows(0)(5).ToString
                End If
            End If
            str = ""
            Dim cno As String = ""
            ReDim prm1(0)
            prm1(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
            prm1(0).Direction = ParameterDirection.Input
            ' The study centre read from the student row is the key here. When the student lookup
            ' found nothing, an empty string is sent.
            prm1(0).Value = studycent
            dta = New DataTable
            tm = ""
            dta = enrcheck("sp_getstudy", prm1)
            If dta.Rows.Count > 0 Then
                If InStr(dta.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dta.Rows(0)(0).ToString)
                    Exit Sub
                Else
                    ' Only tm is used later. It selects the company name for the signature line
                    ' and is passed to addfooter. str and cno are read but not printed.
                    str = dta.Rows(0)(0).ToString : tm = dta.Rows(0)(1).ToString : cno = dta.Rows(0)(2).ToString
                End If
            End If

            doc = New iTextSharp.text.Document
            ' The outer one-column table at 90% page width holds every section as a nested table,
            ' so the whole body is added to doc1 in one step.
            pdfTable = New iTextSharp.text.pdf.PdfPTable(1)
            pdfTable.WidthPercentage = 90
            pdfTable.DefaultCell.BorderWidth = 0
            phrase = New iTextSharp.text.Phrase
            phrase1 = New iTextSharp.text.Phrase
            pdfcell1 = New iTextSharp.text.pdf.PdfPCell(phrase1)
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            ' Inner one-column table for the heading block. Every AddCell below starts a new row,
            ' so the number of blank cells before the title sets the vertical spacing.
            pdfTable1 = New iTextSharp.text.pdf.PdfPTable(1)
            pdfTable1.SetTotalWidth(New Single() {100})
            pdfTable1.DefaultCell.BorderWidth = 0
            pdfTable1.DefaultCell.BorderWidthLeft = 0
            pdfTable1.DefaultCell.BorderWidthRight = 0
            pdfTable1.DefaultCell.BorderWidthBottom = 0
            pdfTable1.DefaultCell.BorderWidthTop = 0
            fb = FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK)
            ft1 = FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK)
            phrase = New iTextSharp.text.Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pdfcell.FixedHeight = 150
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            ' First of two single-space rows at the top of the heading block.
            pdfTable1.AddCell(pdfcell)
            phrase = New iTextSharp.text.Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pdfcell.FixedHeight = 150
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            pdfTable1.AddCell(pdfcell)
            ' Two more blank rows padded with spaces, bringing the spacer rows above the title to
            ' four.
            For jj As Int16 = 0 To 1
                phrase = New iTextSharp.text.Phrase("                 ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
                pdfcell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
                pdfTable1.AddCell(pdfcell)
            Next
            ' The underlined title is the only centred row in the heading block.
            phrase = New iTextSharp.text.Phrase("Tax Revision - Acknowledgement ", FontFactory.GetFont("calibri", 14, iTextSharp.text.Font.UNDERLINE, iTextSharp.text.Color.BLACK))
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            pdfTable1.AddCell(pdfcell)
            ' Three blank rows separate the title from the receipt paragraph.
            For jj As Int16 = 0 To 2
                phrase = New iTextSharp.text.Phrase("                 ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
                pdfcell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
                pdfTable1.AddCell(pdfcell)
            Next
            Dim amount As Integer = 0
            ' 15 is the tax rate printed when sp_getstrp returns no rows. A returned row overrides
            ' both the amount and the rate.
            atd = 15
            ReDim prm2(0)
            prm2(0) = New SqlParameter("@insid", SqlDbType.VarChar, 250)
            prm2(0).Direction = ParameterDirection.Input
            prm2(0).Value = ins
            dta2 = New DataTable
            ' sp_getstrp is keyed by the instrument id in ins, not by enrollment number.
            dta2 = enrcheck("sp_getstrp", prm2)
            If dta2.Rows.Count > 0 Then
                If InStr(dta2.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dta2.Rows(0)(0).ToString)
                    Exit Sub
                Else
                    ' The string cell is converted implicitly to Integer, so the amount must be
                    ' numeric. A fractional value is rounded by the conversion, and a non-numeric
                    ' value throws.
                    amount = dta2.Rows(0)(0).ToString
                    ' The rate is kept as a Double, so a value such as 18 prints as "18%" in the
                    ' sentence below.
                    atd = dta2.Rows(0)(1).ToString
                End If
            End If
            ' Red bold marks values taken from the data, and black normal marks the fixed wording,
            ' inside the same paragraph.
            ft = New iTextSharp.text.Font(5, 12, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED)
            ft1 = New iTextSharp.text.Font(5, 12, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK)
            ' A single Phrase with leading 10 carries the whole sentence, so the chunks flow as
            ' one justified paragraph rather than separate cells.
            phrase = New iTextSharp.text.Phrase(10, "                Received with thanks from Mr./Ms.", FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            phrase.Add(New Chunk(name.ToString, ft))
            phrase.Add(New Chunk(" Enrollment Number (", ft1))
            ' The text uses the eno parameter, and so does the instrument lookup further down. It
            ' must not be Nothing, because ToString on Nothing throws.
            phrase.Add(New Chunk(eno.ToString, ft))
            phrase.Add(New Chunk("), S/o Mr/Ms.", ft1))
            phrase.Add(New Chunk(fname.ToString, ft))
            phrase.Add(New Chunk(" a sum of Rs. ", ft1))
            phrase.Add(New Chunk(amount.ToString + "/-", ft))
            ' The string returned by numtochar for the integer amount is wrapped as "( Rupees …
            ' Only)" next to the figure. For an amount of 500, the figure chunk reads "500/-".
            Dim ss As String = numtochar(amount)
            phrase.Add(New Chunk("( Rupees " + ss.ToString + " Only)", ft))
            phrase.Add(New Chunk(" towards Tax Revision on the Course Fee of the student.", ft1))
            pdfcell.FixedHeight = 400
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            pdfTable1.AddCell(pdfcell)
            ' atd is concatenated directly. With the default of 15, the line reads "The present
            ' tax rate collected is 15%."
            phrase = New iTextSharp.text.Phrase("             The present tax rate collected is " & atd & "%.  Tax will be calculated as applicable on the date of Invoice.", iTextSharp.text.FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            pdfTable1.AddCell(pdfcell)
            ' The heading block becomes the first row of the outer table.
            pdfTable.AddCell(pdfTable1)
            Dim pdfTable2 As New iTextSharp.text.pdf.PdfPTable(1)
            Dim pdfTable3 As New iTextSharp.text.pdf.PdfPTable(2)
            ' One-row caption table placed between the receipt text and the instrument grid.
            phrase = New iTextSharp.text.Phrase("Current Payment on tax revision", iTextSharp.text.FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pdfcell.FixedHeight = 250
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            pdfTable2.AddCell(pdfcell)
            pdfTable.AddCell(pdfTable2)
            Dim pdfTable4 As New iTextSharp.text.pdf.PdfPTable(6)
            pdfTable4 = New iTextSharp.text.pdf.PdfPTable(6)
            ' The six relative widths line up with the six titles below in order: Mode 10, Inst.
            ' Dated 15, Inst. Amount 15, Inst. Drawn from 20, Inst. Number 15, Ref. No. 25.
            pdfTable4.SetTotalWidth(New Single() {10, 15, 15, 20, 15, 25})
            pdfTable4.HorizontalAlignment = Element.ALIGN_CENTER
            Dim strTitle As String() = {"Mode", "Inst. Dated", "Inst. Amount", "Inst. Drawn from ", "Inst. Number", "Ref. No."}
            ' The header cells get a 0.25 border on each side, so the grid shows lines even though
            ' the default border is switched off.
            For jj As Int16 = 0 To 5
                phrase = New iTextSharp.text.Phrase(strTitle(jj), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
                pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
                pdfcell.BorderWidthLeft = 0.25
                pdfcell.BorderWidthRight = 0.25
                pdfcell.BorderWidthTop = 0.25
                pdfcell.BorderWidthBottom = 0.25
                pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                pdfTable4.AddCell(pdfcell)
            Next
            ' prm is resized to two entries and reused. It sends both the enrollment number and
            ' the instrument id, so only instruments of this student with this id are listed.
            ReDim prm(1)
            prm(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
            prm(0).Direction = ParameterDirection.Input
            prm(0).Value = eno
            prm(1) = New SqlParameter("@insid", SqlDbType.NVarChar, 200)
            prm(1).Direction = ParameterDirection.Input
            prm(1).Value = ins
            dt = New DataTable
            ' spn_strdetail5 must return at least six columns per row, because each row is copied
            ' cell by cell from columns 0 to 5.
            dt = enrcheck("spn_strdetail5", prm)
            If dt.Rows.Count > 0 Then
                If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0)(0).ToString)
                    Exit Sub
                End If
            End If
            ' Each result row becomes one grid row of six red cells. With no rows the grid shows
            ' only its header, and an error row has already ended the sub above.
            For jj As Int16 = 0 To dt.Rows.Count - 1
                For ii As Int16 = 0 To 5
                    phrase = New iTextSharp.text.Phrase(dt.Rows(jj)(ii).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
                    pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
                    pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
                    pdfcell.BorderWidthLeft = 0.25
                    pdfcell.BorderWidthRight = 0.25
                    pdfcell.BorderWidthTop = 0.25
                    pdfcell.BorderWidthBottom = 0.25
                    pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                    pdfTable4.AddCell(pdfcell)
                Next
            Next
            ' The instrument grid is the third row of the outer table.
            pdfTable.AddCell(pdfTable4)
            ' Two-column signature table. Cells fill left to right, so every two AddCell calls
            ' make one row.
            Dim pdfTable5 As New iTextSharp.text.pdf.PdfPTable(2)
            pdfTable5.SetTotalWidth(New Single() {50, 50})
            ' Four empty cells give two blank rows above the date and company line.
            For jj As Int16 = 1 To 4
                phrase = New iTextSharp.text.Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                pdfcell.FixedHeight = 150
                pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
                pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
                pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
                pdfTable5.AddCell(pdfcell)
            Next
            ' The current local time is printed as a two-digit day, short month name, four-digit
            ' year and 24-hour time, using the current culture for the month name.
            phrase = New iTextSharp.text.Phrase("Date : " + Convert.ToDateTime(Now).ToString("dd MMM yyyy HH:mm"), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pdfcell.FixedHeight = 150
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            ' A fixed leading of 30 pushes the date text down within its cell. The right-hand
            ' company cell uses 40, so it sits lower than the date.
            pdfcell.SetLeading(30, 0)
            pdfTable5.AddCell(pdfcell)
            ReDim gprm(0)
            gprm(0) = New SqlParameter("@code", SqlDbType.NVarChar, 5)
            gprm(0).Direction = ParameterDirection.Input
            gprm(0).Value = tm
            dt = New DataTable
            ' sp_getcname is looked up by the tm code from the study-centre row. Unlike the other
            ' lookups, its result is not checked for an error text.
            dt = enrcheck("sp_getcname", gprm)
            Dim CNAME As String = ""
            If dt.Rows.Count > 0 Then
                CNAME = dt.Rows(0)(0).ToString
            End If
            ' Surrounding spaces are trimmed from the company name. If no row came back, the cell
            ' reads just "For ".
            phrase = New iTextSharp.text.Phrase("For " & LTrim(RTrim(CNAME)), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pdfcell.FixedHeight = 150
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            pdfcell.SetLeading(40, 0)
            pdfTable5.AddCell(pdfcell)
            ' Four more empty cells add two blank rows between the company line and the issuer
            ' line.
            For jj As Int16 = 1 To 4
                phrase = New iTextSharp.text.Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                pdfcell.FixedHeight = 150
                pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
                pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
                pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
                pdfTable5.AddCell(pdfcell)
            Next
            ' This empty left cell pairs with the issuer cell, so "Issued by" lands in the right
            ' column.
            phrase = New iTextSharp.text.Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pdfcell.FixedHeight = 150
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            pdfTable5.AddCell(pdfcell)
            ' DEFAULTUSER is a module-level value. The trailing spaces keep the right-aligned text
            ' off the cell edge.
            phrase = New iTextSharp.text.Phrase("Issued by " + DEFAULTUSER + "       ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pdfcell.FixedHeight = 150
            pdfcell = New iTextSharp.text.pdf.PdfPCell(phrase)
            pdfcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
            pdfcell.Border = iTextSharp.text.Rectangle.NO_BORDER
            pdfcell.SetLeading(40, 0)
            pdfTable5.AddCell(pdfcell)
            pdfTable.AddCell(pdfTable5)
            ' The whole body is written to the page here. Because of this, every early exit above
            ' leaves the page without content.
            doc1.Add(pdfTable)
            ' The footer is drawn through the writer after the body, using cl and the same tm code
            ' that chose the company name.
            addfooter(wri, cl, tm)
            '***** Add Logo
            Dim ttemp As String
            ' Logos are cached as PNG files in the temp folder. They are fetched from the database
            ' only when the file for that code is missing, so later pages read the file instead.
            ttemp = System.IO.Path.GetTempPath
            ' Removes any "file:\" text from the temp path before file names are appended to it.
            ttemp = Replace(ttemp, "file:\", "")
            ' Each branch differs only in the company code, the cached file name and, for "FL",
            ' the connection string. The placement and scaling are the same in every branch.
            If cc = "FL" Then
                Dim pdfTablelog1 As New iTextSharp.text.pdf.PdfPTable(1)
                Dim path2, ln As String
                ' The file name is the company code plus ".png", so each code keeps its own cached
                ' logo.
                ln = ttemp + "FL.png"
                If System.IO.File.Exists(ln) = False Then
                    Dim connection1 As New SqlClient.SqlConnection
                    ' Only the "FL" logo is read through CN1. The other four codes read through
                    ' CN3.
                    connection1.ConnectionString = CN1
                    Dim command1 As New SqlClient.SqlCommand("select logo from companies where companycode='FL'")
                    command1.Connection = connection1
                    command1.CommandType = CommandType.Text
                    Dim adp11 As New SqlClient.SqlDataAdapter(command1)
                    Dim dta11 As New DataTable()
                    ' Fill opens the closed connection for the query and closes it again
                    ' afterwards. The query must return a row, because Rows(0) is read directly
                    ' and an empty result throws.
                    adp11.Fill(dta11)
                    Dim pic As New PictureBox
                    ' The logo column is cast straight to a byte array, so the stored value must
                    ' be binary image data.
                    Dim ms As New MemoryStream(CType(dta11.Rows(0)(0), Byte()))
                    pic.Image = System.Drawing.Image.FromStream(ms)
                    Dim bmp As System.Drawing.Image = pic.Image
                    ' The image is saved while ms is still open. Image.FromStream needs its stream
                    ' for the image's lifetime, so the streams are disposed only after Save.
                    bmp.Save(ln)
                    bmp.Dispose()
                    pic.Dispose()
                    ms.Dispose()
                End If
                ' iTextSharp reads the cached file, whether it was just written or already
                ' existed.
                Dim logo1 As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(ln)
                logo1.ScalePercent(30)
                ' The absolute position is in PDF points from the bottom-left corner of the page
                ' at 30% scale, so it does not depend on the table layout above.
                logo1.SetAbsolutePosition(490, 805)
                doc1.Add(logo1)
            ElseIf cc = "HC" Then
                Dim pdfTablelog As New iTextSharp.text.pdf.PdfPTable(1)
                Dim path, ln As String
                ' Same caching steps as the "FL" branch, keyed on "HC".
                ln = ttemp + "HC.png"
                If System.IO.File.Exists(ln) = False Then
                    Dim connection As New SqlClient.SqlConnection
                    connection.ConnectionString = CN3
                    Dim command As New SqlClient.SqlCommand("select logo from companies where companycode='HC'")
                    command.Connection = connection
                    command.CommandType = CommandType.Text
                    Dim adp1 As New SqlClient.SqlDataAdapter(command)
                    Dim dta1 As New DataTable()
                    adp1.Fill(dta1)
                    Dim pic As New PictureBox
                    Dim ms As New MemoryStream(CType(dta1.Rows(0)(0), Byte()))
                    pic.Image = System.Drawing.Image.FromStream(ms)
                    Dim bmp As System.Drawing.Image = pic.Image
                    bmp.Save(ln)
                    bmp.Dispose()
                    pic.Dispose()
                    ms.Dispose()
                End If
                Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(ln)
                logo.ScalePercent(30)
                logo.SetAbsolutePosition(490, 805)
                doc1.Add(logo)
            ElseIf cc = "RC" Then
                Dim pdfTablelog As New iTextSharp.text.pdf.PdfPTable(1)
                Dim path, ln As String
                ' Same caching steps, keyed on "RC" and read through CN3.
                ln = ttemp + "RC.png"
                If System.IO.File.Exists(ln) = False Then
                    Dim connection As New SqlClient.SqlConnection
                    connection.ConnectionString = CN3
                    Dim command As New SqlClient.SqlCommand("select logo from companies where companycode='RC'")
                    command.Connection = connection
                    command.CommandType = CommandType.Text
                    Dim adp1 As New SqlClient.SqlDataAdapter(command)
                    Dim dta1 As New DataTable()
                    adp1.Fill(dta1)
                    Dim pic As New PictureBox
                    Dim ms As New MemoryStream(CType(dta1.Rows(0)(0), Byte()))
                    pic.Image = System.Drawing.Image.FromStream(ms)
                    Dim bmp As System.Drawing.Image = pic.Image
                    bmp.Save(ln)
                    bmp.Dispose()
                    pic.Dispose()
                    ms.Dispose()
                End If
                Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(ln)
                logo.ScalePercent(30)
                logo.SetAbsolutePosition(490, 805)
                doc1.Add(logo)
            ElseIf cc = "UQ" Then
                Dim pdfTablelog As New iTextSharp.text.pdf.PdfPTable(1)
                Dim path, ln As String
                ' Same caching steps, keyed on "UQ" and read through CN3.
                ln = ttemp + "UQ.png"
                If System.IO.File.Exists(ln) = False Then
                    Dim connection As New SqlClient.SqlConnection
                    connection.ConnectionString = CN3
                    Dim command As New SqlClient.SqlCommand("select logo from companies where companycode='UQ'")
                    command.Connection = connection
                    command.CommandType = CommandType.Text
                    Dim adp1 As New SqlClient.SqlDataAdapter(command)
                    Dim dta1 As New DataTable()
                    adp1.Fill(dta1)
                    Dim pic As New PictureBox
                    Dim ms As New MemoryStream(CType(dta1.Rows(0)(0), Byte()))
                    pic.Image = System.Drawing.Image.FromStream(ms)
                    Dim bmp As System.Drawing.Image = pic.Image
                    bmp.Save(ln)
                    bmp.Dispose()
                    pic.Dispose()
                    ms.Dispose()
                End If
                Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(ln)
                logo.ScalePercent(30)
                logo.SetAbsolutePosition(490, 805)
                doc1.Add(logo)
            ElseIf cc = "FF" Then
                Dim pdfTablelog As New iTextSharp.text.pdf.PdfPTable(1)
                Dim path, ln As String
                ' Same caching steps, keyed on "FF" and read through CN3. No further codes are
                ' handled, so no logo is added for any other cc value.
                ln = ttemp + "FF.png"
                If System.IO.File.Exists(ln) = False Then
                    Dim connection As New SqlClient.SqlConnection
                    connection.ConnectionString = CN3
                    Dim command As New SqlClient.SqlCommand("select logo from companies where companycode='FF'")
                    command.Connection = connection
                    command.CommandType = CommandType.Text
                    Dim adp1 As New SqlClient.SqlDataAdapter(command)
                    Dim dta1 As New DataTable()
                    adp1.Fill(dta1)
                    Dim pic As New PictureBox
                    Dim ms As New MemoryStream(CType(dta1.Rows(0)(0), Byte()))
                    pic.Image = System.Drawing.Image.FromStream(ms)
                    Dim bmp As System.Drawing.Image = pic.Image
                    bmp.Save(ln)
                    bmp.Dispose()
                    pic.Dispose()
                    ms.Dispose()
                End If
                Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(ln)
                logo.ScalePercent(30)
                logo.SetAbsolutePosition(490, 805)
                doc1.Add(logo)
            End If
            '***** End of logo
     End Sub

    End Module
