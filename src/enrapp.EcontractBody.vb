' Writes the body of an enrolment contract PDF for the form's current_regno into the document it
' is given, reading every variable value through enrcheck calls to stored procedures. The company
' name and address come first and feed the footer. The enrolment record from sp_getenoreport then
' drives the preamble, the detail tables and the fee-plan text; if that record is missing or
' reports an error, nothing is added. The fee schedule from sp_getecontractdetails follows on a
' new page, then terms, jurisdiction, photograph boxes and signatures on another. Each PdfPTable
' is added and then flushed, so the next Add writes only newer rows.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class enrapp
    Inherits System.Windows.Forms.Form

    'get function for enrolment contract

    Private Sub createECtop(ByRef doc1 As Object, ByRef writer As Object, ByVal ccode As Object)

        ' VehicleTable holds headings and running text. It is rebuilt several times below with
        ' different column widths, and each explicit NewPage is followed by a one-space spacer row
        ' added through it.
        Dim VehicleTable As PdfPTable

        VehicleTable = New PdfPTable(1)
        With VehicleTable
            ' SetTotalWidth with a one-entry array sets the absolute width to 540 points.
            ' LockedWidth on the next line makes iTextSharp use that width instead of a percentage
            ' of the page.
            .SetTotalWidth(New Single() {540})
        End With
        VehicleTable.LockedWidth = True
        ' Default-cell settings apply only to cells added from a phrase or string. Every cell here
        ' is built explicitly, so each cell's own border properties decide what is drawn.
        VehicleTable.DefaultCell.Border = PdfPCell.NO_BORDER
        VehicleTable.DefaultCell.BorderWidth = 0

        ' In the title cell, spc carries the phrase and pc is a copy made through the PdfPCell
        ' copy constructor. The copy is what goes into the table, centred.
        Dim sph = New Phrase("ENROLMENT  CONTRACT ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, Color.BLACK))
        Dim spc As PdfPCell
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        Dim pc As PdfPCell
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.Colspan = 3
        pc.HorizontalAlignment = Element.ALIGN_CENTER
        VehicleTable.AddCell(pc)
        ' The second heading line is 8-point bold in New Color(196, 23, 27). The same color is
        ' used again below for filled-in values and for the service-tax note.
        sph = New Phrase("(Pursuant to Rule 6 of Point of Taxation Rules, 2011) ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, New Color(196, 23, 27)))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.Colspan = 3
        pc.HorizontalAlignment = Element.ALIGN_CENTER
        VehicleTable.AddCell(pc)

        Dim dsprgyr As DataTable
        ' pr is a one-element parameter array shared by every enrcheck call in this method. Each
        ' lookup replaces pr(0) with a new SqlParameter, so a procedure never receives the
        ' parameter built for the previous call.
        Dim pr(0) As SqlParameter
        pr(0) = New SqlParameter()
        ' eyear defaults to "0". If sp_getprogramyears returns no row, the preamble reads "about 0
        ' years" and the duration row shows "0 Years".
        Dim eyear As String = "0"
        pr(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        pr(0).Direction = ParameterDirection.Input
        pr(0).Value = ccode
        Dim dtxx As New DataTable

        ' The first result column becomes the company name (cn) and the second the registered
        ' address (ex), which is also the footer text passed to addfooter. With no row, both stay
        ' empty, this first addfooter call is skipped, and the later calls receive an empty
        ' string.
        dtxx = enrcheck("sp_getcompanyaddress1", pr)
        Dim ex, cn As String
        ex = ""
        cn = ""
        If (dtxx.Rows.Count > 0) Then
            cn = dtxx.Rows(0)(0).ToString()
            ex = dtxx.Rows(0)(1).ToString()
            addfooter(writer, ex)
        End If
        ' The enrolment record is looked up by the form's current_regno, not by ccode.
        pr(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        pr(0).Direction = ParameterDirection.Input
        pr(0).Value = current_regno
        Dim dt As New DataTable

        dt = enrcheck("sp_getenoreport", pr)
        Dim lat As Integer = 0
        ' Everything after this block reads dt.Rows(0) directly, so with no row the method leaves
        ' here, as in the error case. Every dt column number used below follows that procedure's
        ' result order.
        If (dt.Rows.Count > 0) Then
            ' The procedure reports an error as text in the first column of the first row. InStr
            ' returns a 1-based position, so any occurrence of "Error" gives a value above 0.
            ' Leaving here means the heading cells already built in VehicleTable are never added
            ' to doc1.
            If InStr(dt.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString())
                Exit Sub
            End If
            ' Column 21 selects the exit-option clause h in section 3: 3 and 2 choose different
            ' texts, and any other value omits it. The text is converted to Integer implicitly on
            ' assignment.
            lat = dt.Rows(0)(21).ToString()
            pr(0) = New SqlParameter
            pr(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
            pr(0).Direction = ParameterDirection.Input
            ' Column 7 is the program code. The same value is passed again as @pc to sp_getpcnamef
            ' to get the program name for part iii.
            pr(0).Value = dt.Rows(0)(7).ToString()
            dsprgyr = New DataTable
            dsprgyr = enrcheck("sp_getprogramyears", pr)
            Dim fnm As String = ""
            If (dsprgyr.Rows.Count > 0) Then
                ' Only the first column of the first row is used, as the program length in years.
                eyear = dsprgyr.Rows(0)(0).ToString()
            End If
            Dim st As String

            ' The execution date uses the en-US long date pattern ("D": weekday, month name, day
            ' and year), whatever culture the machine runs under. ex, the parent name (column 14)
            ' and the address (column 16) are spliced into the text, and the leading spaces act as
            ' a paragraph indent.
            st = "       This contract is executed on " & Convert.ToDateTime(dt.Rows(0)(12)).ToString("D", System.Globalization.CultureInfo.CreateSpecificCulture("en-US")) & _
                "  between " & ex & " and Mr." & dt.Rows(0)(14).ToString() & _
                " (Name of Parent / Guardian)  S/D/o Sri. _____________________________________  resident of " & dt.Rows(0)(16).ToString() & " herein after referred to as  "" " _
                & "Parent / Guardian"" of the """ & "Student""  for a period of about " & eyear & " years and as per the terms and conditions specified."
            sph = New Phrase(st, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK))
            spc = New PdfPCell(sph)
            spc.BorderWidth = 0
            spc.BorderWidthLeft = 0
            spc.BorderWidthRight = 0
            spc.BorderWidthTop = 0
            spc.BorderWidthBottom = 0
            pc = New PdfPCell(spc)
            spc.Border = PdfPCell.NO_BORDER
            ' SetLeading(0, 2) gives no fixed leading and a multiplier of 2, so lines of this
            ' 10-point paragraph sit 20 points apart.
            pc.SetLeading(0.0F, 2)
            pc.Colspan = 3
            pc.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            VehicleTable.AddCell(pc)

            st = "1.   STUDENT / PROGRAM DETAILS."
            sph = New Phrase(st, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK))
            spc = New PdfPCell(sph)
            spc.BorderWidth = 0
            spc.BorderWidthLeft = 0
            spc.BorderWidthRight = 0
            spc.BorderWidthTop = 0
            spc.BorderWidthBottom = 0
            pc = New PdfPCell(spc)
            spc.Border = PdfPCell.NO_BORDER
            pc.SetLeading(0.0F, 2)
            pc.Colspan = 3
            pc.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            VehicleTable.AddCell(pc)

            st = "The details of the ""Student's"" Enrolment, Course, Program fees, duration of the course and other relevant details shall be as under:"
            ' This note uses a smaller 8-point font and no SetLeading call, so it keeps the
            ' default line spacing.
            sph = New Phrase(st, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
            spc = New PdfPCell(sph)
            spc.BorderWidth = 0
            spc.BorderWidthLeft = 0
            spc.BorderWidthRight = 0
            spc.BorderWidthTop = 0
            spc.BorderWidthBottom = 0
            pc = New PdfPCell(spc)
            spc.Border = PdfPCell.NO_BORDER
            pc.Colspan = 3
            pc.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            VehicleTable.AddCell(pc)
        Else
            Exit Sub
        End If

        ' Only now is the opening block written. FlushContent then removes its rows, so adding
        ' VehicleTable again later writes just the cells appended after this point.
        doc1.Add(VehicleTable)
        VehicleTable.FlushContent()
        ' header1 holds the label texts of a block and header the matching values. header is
        ' re-dimensioned to the same length before each block, so index i pairs each label with
        ' its value.
        Dim header1 As String() = {"S. No.", "Particulars"}
        Dim header() As String
        Dim cell As PdfPCell
        Dim table1 As PdfPTable
        Dim cell2 As PdfPCell
        ' The three relative widths, 40:200:300, are scaled to the locked 530-point total: about
        ' 39.3, 196.3 and 294.4 points. Heading rows put the number in the first column and span
        ' the other two. Data rows span the first two with the label and put the value in the
        ' third.
        Dim width1(2) As Single
        width1(0) = 40
        width1(1) = 200
        width1(2) = 300
        table1 = New PdfPTable(width1)
        table1.TotalWidth = 530
        table1.LockedWidth = True
        table1.DefaultCell.Border = PdfPCell.NO_BORDER
        table1.DefaultCell.BorderWidth = 0
        table1.WidthPercentage = 100
        ' i is a Short counter shared by every For loop below; the widest range it covers is 0 to
        ' 9.
        Dim i As Short
        ReDim header(header1.Length - 1)
        sph = New Phrase(header1(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        cell = New PdfPCell(sph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.TOP_BORDER
        cell.PaddingBottom = 5.0F
        cell.VerticalAlignment = Element.ALIGN_MIDDLE
        ' Heading rows are shaded with the System.Drawing PapayaWhip color, wrapped in an
        ' iTextSharp Color.
        cell.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        table1.AddCell(cell)
        Dim ph1 = New Phrase(header1(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        Dim pc11 As PdfPCell
        pc11 = New PdfPCell(ph1)
        pc11.HorizontalAlignment = Element.ALIGN_CENTER
        pc11.Border = PdfPCell.TOP_BORDER
        pc11.PaddingBottom = 5.0F
        pc11.VerticalAlignment = Element.ALIGN_MIDDLE
        pc11.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        ' cell2 copies pc11 and spans two columns, so the number cell plus this title fill all
        ' three columns of the row.
        cell2 = New PdfPCell(pc11)
        cell2.Colspan = 2
        cell2.HorizontalAlignment = Element.ALIGN_CENTER
        table1.AddCell(cell2)
        ' table1 follows the same Add-then-FlushContent cycle as VehicleTable. The one table
        ' object collects every block below, yet each block is written only once.
        doc1.Add(table1)
        table1.FlushContent()

        ' The part i heading row has the same layout as the column header above: a number cell
        ' plus a two-column title.
        header1 = New String() {"i", "Details of Education Provider"}
        ReDim header(header1.Length - 1)
        sph = New Phrase(header1(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        cell = New PdfPCell(sph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.TOP_BORDER
        cell.PaddingBottom = 5.0F
        cell.VerticalAlignment = Element.ALIGN_MIDDLE
        cell.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        table1.AddCell(cell)
        ph1 = New Phrase(header1(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        pc11 = New PdfPCell(ph1)
        pc11.HorizontalAlignment = Element.ALIGN_CENTER
        pc11.Border = PdfPCell.TOP_BORDER
        pc11.PaddingBottom = 5.0F
        pc11.VerticalAlignment = Element.ALIGN_MIDDLE
        pc11.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        cell2 = New PdfPCell(pc11)
        cell2.Colspan = 2
        cell2.HorizontalAlignment = Element.ALIGN_CENTER
        table1.AddCell(cell2)
        doc1.Add(table1)
        table1.FlushContent()

        ' Two label/value rows describe the education provider.
        header1 = New String() {"Full Name of Education Provider", "Registered Address"}
        ReDim header(header1.Length - 1)
        ' These values come from the company lookup; they stay empty strings when
        ' sp_getcompanyaddress1 returned no row.
        header(0) = cn
        header(1) = ex
        ' Each pass adds a right-aligned label spanning two columns and a value in the accent
        ' color, which together make one full row.
        For i = 0 To header1.Length - 1
            sph = New Phrase(header1(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
            cell = New PdfPCell(sph)
            cell.HorizontalAlignment = Element.ALIGN_RIGHT
            cell.Border = PdfPCell.TOP_BORDER
            cell.PaddingBottom = 5.0F
            cell.Colspan = 2
            cell.VerticalAlignment = Element.ALIGN_MIDDLE
            table1.AddCell(cell)
            ph1 = New Phrase(header(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
            pc11 = New PdfPCell(ph1)
            pc11.HorizontalAlignment = Element.ALIGN_CENTER
            pc11.Border = PdfPCell.TOP_BORDER
            pc11.PaddingBottom = 5.0F
            pc11.VerticalAlignment = Element.ALIGN_MIDDLE
            cell2 = New PdfPCell(pc11)
            cell2.HorizontalAlignment = Element.ALIGN_LEFT

            table1.AddCell(cell2)
        Next

        doc1.Add(table1)
        table1.FlushContent()

        ' Part ii heading, built the same way as part i.
        header1 = New String() {"ii", "Details of ""Student"" / ""Parent"" / ""Guardian"""}
        ReDim header(header1.Length - 1)
        sph = New Phrase(header1(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        cell = New PdfPCell(sph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.TOP_BORDER
        cell.PaddingBottom = 5.0F
        cell.VerticalAlignment = Element.ALIGN_MIDDLE
        cell.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        table1.AddCell(cell)
        ph1 = New Phrase(header1(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        pc11 = New PdfPCell(ph1)
        pc11.HorizontalAlignment = Element.ALIGN_CENTER
        pc11.Border = PdfPCell.TOP_BORDER
        pc11.PaddingBottom = 5.0F
        pc11.VerticalAlignment = Element.ALIGN_MIDDLE
        pc11.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        cell2 = New PdfPCell(pc11)
        cell2.Colspan = 2
        cell2.HorizontalAlignment = Element.ALIGN_CENTER
        table1.AddCell(cell2)
        doc1.Add(table1)
        table1.FlushContent()

        ' There are ten labels here and ten values below. Both arrays must keep the same length
        ' and order, because the loop indexes both with i.
        header1 = New String() {"Full Name of  the ""Student""", "Date of birth (DD-MMM-YYYY) of the ""Student""", "Sex", "Permanant Address", "Enrolment Number", "Registration Number", """Student"" ID", "Email ID of ""Student""", "Contact Number", "Full name of ""Parent/Guardian"""}
        ReDim header(header1.Length - 1)
        ' The values come from these enrolment-record columns: 13 student name, 17 birth date, 18
        ' sex, 16 address, 0 enrolment number, 1 registration number, 2 student ID, 20 email, 19
        ' contact number and 14 parent name.
        header(0) = dt.Rows(0)(13).ToString()
        ' The birth date is parsed from its string form using the machine culture, then printed as
        ' a two-digit day, abbreviated month name and four-digit year, separated by hyphens.
        header(1) = Convert.ToDateTime(dt.Rows(0)(17).ToString()).ToString("dd-MMM-yyyy")
        header(2) = dt.Rows(0)(18).ToString()
        header(3) = dt.Rows(0)(16).ToString()
        header(4) = dt.Rows(0)(0).ToString()
        header(5) = dt.Rows(0)(1).ToString()
        header(6) = dt.Rows(0)(2).ToString()
        header(7) = dt.Rows(0)(20).ToString()
        header(8) = dt.Rows(0)(19).ToString()
        header(9) = dt.Rows(0)(14).ToString()
        For i = 0 To header1.Length - 1
            sph = New Phrase(header1(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
            cell = New PdfPCell(sph)
            cell.HorizontalAlignment = Element.ALIGN_RIGHT
            cell.Border = PdfPCell.TOP_BORDER
            cell.PaddingBottom = 5.0F
            cell.Colspan = 2
            cell.VerticalAlignment = Element.ALIGN_MIDDLE
            table1.AddCell(cell)
            ph1 = New Phrase(header(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
            pc11 = New PdfPCell(ph1)
            pc11.HorizontalAlignment = Element.ALIGN_CENTER
            pc11.Border = PdfPCell.TOP_BORDER
            pc11.PaddingBottom = 5.0F
            pc11.VerticalAlignment = Element.ALIGN_MIDDLE
            cell2 = New PdfPCell(pc11)
            cell2.HorizontalAlignment = Element.ALIGN_LEFT

            table1.AddCell(cell2)
        Next

        doc1.Add(table1)
        table1.FlushContent()

        ' Part iii heading, built the same way as parts i and ii.
        header1 = New String() {"iii", "Program / Centre related information"}
        ReDim header(header1.Length - 1)
        sph = New Phrase(header1(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        cell = New PdfPCell(sph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.TOP_BORDER
        cell.PaddingBottom = 5.0F
        cell.VerticalAlignment = Element.ALIGN_MIDDLE
        cell.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        table1.AddCell(cell)
        ph1 = New Phrase(header1(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        pc11 = New PdfPCell(ph1)
        pc11.HorizontalAlignment = Element.ALIGN_CENTER
        pc11.Border = PdfPCell.TOP_BORDER
        pc11.PaddingBottom = 5.0F
        pc11.VerticalAlignment = Element.ALIGN_MIDDLE
        pc11.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        cell2 = New PdfPCell(pc11)
        cell2.Colspan = 2
        cell2.HorizontalAlignment = Element.ALIGN_CENTER
        table1.AddCell(cell2)
        doc1.Add(table1)
        table1.FlushContent()

        ' These are the four program and centre rows. header(1) and header(2) come from data
        ' already read; header(3) and header(0) come from the two lookups below and are left unset
        ' if a lookup returns no row.
        header1 = New String() {"Full Name of  Program", "Duration of Program", "Course commencement(MMM-YYYY)", "Place of Supply"}
        ReDim header(header1.Length - 1)
        ' Duration repeats eyear with a " Years" suffix, for example "4 Years" when the procedure
        ' returned 4.
        header(1) = eyear & " Years"
        ' Substring(2, 9) takes nine characters starting at the third. A non-empty column 10
        ' therefore needs at least 11 characters; an empty one leaves the commencement cell blank.
        If (dt.Rows(0)(10).ToString().Length > 0) Then
            header(2) = dt.Rows(0)(10).ToString().Substring(2, 9)
        Else
            header(2) = ""
        End If

        pr(0) = New SqlParameter
        pr(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        pr(0).Direction = ParameterDirection.Input
        ' Column 6 is sent as @sc, and the first column of the answer becomes the Place of Supply
        ' value.
        pr(0).Value = dt.Rows(0)(6).ToString()
        Dim dtsc = New DataTable
        dtsc = enrcheck("sp_getscnamef1", pr)
        If (dtsc.Rows.Count > 0) Then
            header(3) = dtsc.Rows(0)(0).ToString()
        End If
        pr(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
        pr(0).Direction = ParameterDirection.Input
        pr(0).Value = dt.Rows(0)(7).ToString()
        Dim dtpc As New DataTable

        ' The first column returned by sp_getpcnamef is the program name shown in the first row of
        ' this block.
        dtpc = enrcheck("sp_getpcnamef", pr)
        If (dtpc.Rows.Count > 0) Then
            header(0) = dtpc.Rows(0)(0)
        End If
        For i = 0 To header1.Length - 1
            sph = New Phrase(header1(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
            cell = New PdfPCell(sph)
            cell.HorizontalAlignment = Element.ALIGN_RIGHT
            cell.Border = PdfPCell.TOP_BORDER
            cell.PaddingBottom = 5.0F
            cell.Colspan = 2
            cell.BorderWidthBottom = 0.5F
            cell.VerticalAlignment = Element.ALIGN_MIDDLE
            table1.AddCell(cell)
            ph1 = New Phrase(header(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
            pc11 = New PdfPCell(ph1)
            pc11.HorizontalAlignment = Element.ALIGN_CENTER
            pc11.Border = PdfPCell.TOP_BORDER
            pc11.PaddingBottom = 5.0F
            pc11.VerticalAlignment = Element.ALIGN_MIDDLE
            cell2 = New PdfPCell(pc11)
            cell2.HorizontalAlignment = Element.ALIGN_LEFT
            cell2.BorderWidthBottom = 0.5F
            table1.AddCell(cell2)
        Next

        ' table1 is added once more, without a flush, and is not used again after this.
        doc1.Add(table1)
        Dim st1 As String
        ' The section 2 heading and its lead-in sentence go into VehicleTable, which was flushed
        ' before the detail tables, so the Add below writes only these two cells.
        st1 = "2.   DETAILS ABOUT THE COURSE FEE, SCHOLARSHIPS / WAIVERS AND PAYMENT SCHEDULE:"
        sph = New Phrase(st1, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.SetLeading(0.0F, 2)
        pc.Colspan = 3
        pc.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        VehicleTable.AddCell(pc)

        ' Column 3 of the enrolment record is shown as the fee plan name.
        st1 = "The details of the Course fees (Fee Plan :" & dt.Rows(0)(3).ToString() & "), Scholarship / Fee waivers / reward offerred and the payment schedule for the program selected by you for the ""Student"" is as follows:"
        sph = New Phrase(st1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.Colspan = 3
        pc.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        VehicleTable.AddCell(pc)
        doc1.Add(VehicleTable)
        ' With an open document, the fee schedule starts on a new page that receives the footer
        ' and a spacer row. Otherwise the document is opened here instead.
        If doc1.IsOpen = True Then
            doc1.NewPage()
            addfooter(writer, ex)
            VehicleTable = New PdfPTable(1)
            With VehicleTable
                .SetTotalWidth(New Single() {540})
            End With
            VehicleTable.LockedWidth = True
            VehicleTable.DefaultCell.Border = PdfPCell.NO_BORDER
            VehicleTable.DefaultCell.BorderWidth = 0


            sph = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
            spc = New PdfPCell(sph)
            spc.BorderWidth = 0
            spc.BorderWidthLeft = 0
            spc.BorderWidthRight = 0
            spc.BorderWidthTop = 0
            spc.BorderWidthBottom = 0
            pc = New PdfPCell(spc)
            spc.Border = PdfPCell.NO_BORDER
            pc.Colspan = 3
            pc.HorizontalAlignment = Element.ALIGN_CENTER
            VehicleTable.AddCell(pc)

            ' This spacer row is added at the top of the new page.
            doc1.add(VehicleTable)
        Else
            doc1.Open()
        End If

        ' Six columns, 205 plus five of 65, add up exactly to the 530-point locked width, so no
        ' scaling happens. The spans of every schedule row must total 6.
        Dim width() As Single
        width = {205, 65, 65, 65, 65, 65}
        Dim table2 As PdfPTable
        Dim cell3 As PdfPCell
        table2 = New PdfPTable(width)
        table2.TotalWidth = 530
        table2.LockedWidth = True
        table2.DefaultCell.Border = PdfPCell.NO_BORDER
        table2.DefaultCell.BorderWidth = 0
        table2.WidthPercentage = 100

        ' header2 first labels the schedule header row. It is replaced by the totals labels when a
        ' SUM row is met.
        Dim header2 As String() = {"Fee Head", "Actual Amount", "Waiver / Schol", "Fee Payable", "Service Tax", "Amount to Pay"}
        ReDim header(header2.Length - 1)
        pr(0) = New SqlParameter()
        pr(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        pr(0).Direction = ParameterDirection.Input
        pr(0).Value = current_regno
        Dim dt22 As New DataTable

        ' Column 10 of each row sets its kind: "SUM" is the totals row, "NET" is an installment's
        ' net line, and anything else is a fee-head detail row printed from columns 0 to 5.
        dt22 = enrcheck("sp_getecontractdetails", pr)
        ' With no rows, the header row is not printed and only the service-tax note below reaches
        ' the document.
        If (dt22.Rows.Count > 0) Then
            For i = 0 To header2.Length - 1
                sph = New Phrase(header2(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, Color.BLACK))
                cell3 = New PdfPCell(sph)
                ' The Fee Head column is left-aligned and the five amount columns right-aligned,
                ' in both the header and the detail rows.
                If i = 0 Then
                    cell3.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    cell3.HorizontalAlignment = Element.ALIGN_RIGHT
                End If
                cell3.Border = PdfPCell.TOP_BORDER
                cell3.PaddingBottom = 5.0F
                cell3.BorderWidthBottom = 0.5
                cell3.VerticalAlignment = Element.ALIGN_MIDDLE
                table2.AddCell(cell3)

            Next
            ' programname remembers the last installment heading printed, so a heading is emitted
            ' only when column 9 differs from the previous detail row's value. For column 9 values
            ' 1, 1, 2, headings appear before the first and third rows. NET and SUM rows leave it
            ' unchanged.
            Dim programname As String = ""
            For j As Short = 0 To dt22.Rows.Count - 1
                ' At index 39, the fortieth row, the rows collected so far are written and
                ' flushed, and a new page with a spacer row begins. This check matches only that
                ' single index.
                If j = 39 Then
                    If doc1.IsOpen = True Then
                        doc1.add(table2)
                        table2.FlushContent()
                        ' The page break comes after the partial table is written, so rows from
                        ' index 39 onward continue on the next page below the spacer.
                        doc1.NewPage()
                        VehicleTable = New PdfPTable(1)
                        With VehicleTable
                            .SetTotalWidth(New Single() {540})
                        End With
                        VehicleTable.LockedWidth = True
                        VehicleTable.DefaultCell.Border = PdfPCell.NO_BORDER
                        VehicleTable.DefaultCell.BorderWidth = 0


                        sph = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
                        spc = New PdfPCell(sph)
                        spc.BorderWidth = 0
                        spc.BorderWidthLeft = 0
                        spc.BorderWidthRight = 0
                        spc.BorderWidthTop = 0
                        spc.BorderWidthBottom = 0
                        pc = New PdfPCell(spc)
                        spc.Border = PdfPCell.NO_BORDER
                        pc.Colspan = 3
                        pc.HorizontalAlignment = Element.ALIGN_CENTER
                        VehicleTable.AddCell(pc)

                        doc1.add(VehicleTable)
                    Else
                        doc1.Open()
                    End If
                End If
                ' The totals row holds five label/value pairs. Each pair is laid out as a label
                ' spanning 2 columns, the value in 1 and an empty filler spanning 3, so every pair
                ' fills one 6-column row.
                If dt22.Rows(j)(10).ToString() = "SUM" Then

                    header2 = New String() {"Gross Fee (Without Scholarship) INR ", "Scholarship / Waiver awarded INR ", "Net Fee (after Scholarship/Waiver) INR ", "Service Tax + Cess INR ", "Total fees Payable INR "}
                    ReDim header(header2.Length - 1)


                    ' Columns 1 to 5 of the SUM row are taken in the same order as the five
                    ' labels.
                    header(0) = dt22.Rows(j)(1).ToString()
                    header(1) = dt22.Rows(j)(2).ToString()
                    header(2) = dt22.Rows(j)(3).ToString()
                    header(3) = dt22.Rows(j)(4).ToString()
                    header(4) = dt22.Rows(j)(5).ToString()
                    For i = 0 To header2.Length - 1

                        ' Pairs alternate color by index: even i (0, 2, 4) uses New Color(196, 23,
                        ' 27) and odd i (1, 3) uses New Color(23, 27, 196), for both the label and
                        ' the number.
                        If i Mod 2 = 0 Then

                            sph = New Phrase(header2(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
                        Else
                            sph = New Phrase(header2(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New Color(23, 27, 196)))
                        End If
                        cell3 = New PdfPCell(sph)
                        cell3.HorizontalAlignment = Element.ALIGN_RIGHT
                        cell3.Border = PdfPCell.NO_BORDER
                        cell3.PaddingBottom = 5.0F
                        cell3.Colspan = 2
                        cell3.VerticalAlignment = Element.ALIGN_MIDDLE
                        table2.AddCell(cell3)

                        If i Mod 2 = 0 Then

                            ' CInt rounds the amount to a whole number using VB's
                            ' round-half-to-even rule, so 1500.5 becomes 1500. The commas in the
                            ' pattern turn on group separators, whose spacing comes from the
                            ' current culture.
                            sph = New Phrase(Format(CInt(header(i)), "##,##,##0"), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
                        Else
                            sph = New Phrase(Format(CInt(header(i)), "##,##,##0"), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New Color(23, 27, 196)))
                        End If
                        cell3 = New PdfPCell(sph)
                        cell3.HorizontalAlignment = Element.ALIGN_RIGHT
                        cell3.Border = PdfPCell.NO_BORDER
                        cell3.PaddingBottom = 5.0F
                        cell3.Colspan = 1
                        cell3.VerticalAlignment = Element.ALIGN_MIDDLE
                        table2.AddCell(cell3)

                        ' This empty filler cell spans the remaining 3 columns of the row.
                        sph = New Phrase("", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
                        cell3 = New PdfPCell(sph)
                        cell3.HorizontalAlignment = Element.ALIGN_RIGHT
                        cell3.Border = PdfPCell.NO_BORDER
                        cell3.PaddingBottom = 5.0F
                        cell3.Colspan = 3
                        cell3.VerticalAlignment = Element.ALIGN_MIDDLE
                        table2.AddCell(cell3)

                    Next
                    ' The totals are written and flushed at once, so rows after the SUM row start
                    ' an empty table2, which the Add after the loop writes.
                    doc1.Add(table2)
                    table2.FlushContent()

                Else

                    ' In a NET row, payment mode (column 11), installment date (column 7) and net
                    ' amount (column 5) fill spans of 1 + 3 + 2 = 6.
                    If dt22.Rows(j)(10).ToString() = "NET" Then
                        width = {205, 65, 65, 65, 65, 65}
                        Dim tb As New PdfPTable(width)
                        tb.TotalWidth = 530
                        tb.LockedWidth = True
                        tb.DefaultCell.Border = PdfPCell.NO_BORDER
                        tb.DefaultCell.BorderWidth = 0
                        tb.WidthPercentage = 100
                        ' This uses the library's Color.BLUE, not the custom blue used in the
                        ' totals rows.
                        pc11 = New PdfPCell(New Phrase("Payment Mode : " & dt22.Rows(j)(11).ToString(), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, Color.BLUE)))
                        pc11.PaddingBottom = 5.0F
                        cell2 = New PdfPCell(pc11)
                        cell2.HorizontalAlignment = Element.ALIGN_LEFT
                        cell2.Border = PdfPCell.TOP_BORDER
                        cell2.BorderWidthBottom = 0.5
                        cell2.BorderWidthTop = 0
                        cell2.Colspan = 1
                        table2.AddCell(cell2)

                        pc11 = New PdfPCell(New Phrase("Installment Date : " & dt22.Rows(j)(7).ToString(), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, Color.BLACK)))
                        pc11.PaddingBottom = 5.0F
                        cell2 = New PdfPCell(pc11)
                        cell2.HorizontalAlignment = Element.ALIGN_LEFT
                        cell2.Border = PdfPCell.TOP_BORDER
                        cell2.BorderWidthBottom = 0.5
                        cell2.BorderWidthTop = 0
                        cell2.Colspan = 3

                        table2.AddCell(cell2)
                        pc11 = New PdfPCell(New Phrase("Net Amount : " & dt22.Rows(j)(5).ToString(), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, Color.BLUE)))
                        pc11.PaddingBottom = 5.0F
                        cell2 = New PdfPCell(pc11)
                        cell2.HorizontalAlignment = Element.ALIGN_RIGHT
                        cell2.Border = PdfPCell.TOP_BORDER
                        cell2.BorderWidthBottom = 0.5
                        cell2.BorderWidthTop = 0
                        cell2.Colspan = 2
                        table2.AddCell(cell2)
                    Else
                        ' The heading cell spans all 6 columns. programname is then updated so the
                        ' following rows of the same installment skip the heading.
                        If programname <> "Installment : " & dt22.Rows(j)(9).ToString() Then
                            pc11 = New PdfPCell(New Phrase("Installment : " & dt22.Rows(j)(9).ToString(), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, New Color(0, 23, 247))))
                            pc11.Border = PdfPCell.NO_BORDER
                            pc11.BorderWidthBottom = 0
                            pc11.BorderWidthTop = 0
                            cell2 = New PdfPCell(pc11)
                            cell2.HorizontalAlignment = Element.ALIGN_LEFT
                            cell2.Border = PdfPCell.NO_BORDER
                            cell2.BorderWidthBottom = 0
                            cell2.BorderWidthTop = 0
                            cell2.Colspan = 6
                            table2.AddCell(cell2)
                            programname = "Installment : " & dt22.Rows(j)(9).ToString()
                        End If
                        ' Detail rows print columns from 0 up to the number of entries width
                        ' holds, one cell for each of the six schedule columns, whether or not a
                        ' SUM row has replaced header2 with the totals labels.
                        For i = 0 To width.Length - 1
                            ' Detail values are printed as their raw text, with no number
                            ' formatting, in 8-point accent color.
                            Dim pn1 As New Phrase(dt22.Rows(j)(i).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
                            Dim p11 As New PdfPCell(pn1)
                            p11.Border = PdfPCell.NO_BORDER
                            Dim cel2 As New PdfPCell(p11)
                            If i = 0 Then
                                cel2.HorizontalAlignment = Element.ALIGN_LEFT

                            Else
                                cel2.HorizontalAlignment = Element.ALIGN_RIGHT
                                ' Amount cells get 5 points of right padding, keeping the figures
                                ' off the column edge.
                                cel2.PaddingRight = 5.0F
                            End If
                            table2.AddCell(cel2)

                        Next

                    End If

                End If
            Next
            ' This writes whatever rows were added since the last flush, including any that came
            ' after the SUM row.
            doc1.Add(table2)
        End If


        ' Flushing before the note is added keeps the schedule rows from being written a second
        ' time by the Add below.
        table2.FlushContent()
        ' The note is a single cell spanning all 6 columns. Its text is fixed and reads nothing
        ' from the database.
        pc11 = New PdfPCell(New Phrase("The Service tax has been calculated @ 12.36%  as per the current prevailing tax rates/laws and is subject to revision with change in governing service tax laws/rules.", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27))))
        pc11.Border = PdfPCell.TOP_BORDER
        Dim celline As New PdfPCell(pc11)
        celline.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        celline.BorderWidthBottom = 0.5F
        celline.Colspan = 6
        table2.AddCell(celline)
        doc1.add(table2)
        ' Section 3 always starts on a new page; unlike the earlier break, no IsOpen check is made
        ' here.
        doc1.NewPage()
        addfooter(writer, ex)
        VehicleTable = New PdfPTable(1)
        With VehicleTable
            .SetTotalWidth(New Single() {540})
        End With
        VehicleTable.LockedWidth = True
        VehicleTable.DefaultCell.Border = PdfPCell.NO_BORDER
        VehicleTable.DefaultCell.BorderWidth = 0


        sph = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.Colspan = 3
        pc.HorizontalAlignment = Element.ALIGN_CENTER
        VehicleTable.AddCell(pc)

        doc1.add(VehicleTable)
        ' After this flush, the Add below writes only the section 3 heading.
        VehicleTable.FlushContent()
        st1 = "3.   MISCELLANEOUS TERMS AND CONDITIONS :"
        sph = New Phrase(st1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.SetLeading(0.0F, 2)
        pc.Colspan = 3
        pc.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        VehicleTable.AddCell(pc)
        doc1.add(VehicleTable)

        ' The terms table has a 10-point letter column and a 520-point text column, 530 points in
        ' total.
        Dim width2() As Single
        width2 = {10, 520}
        Dim headerb As String

        ' There are eight letters for at most eight clauses. The loop prints a to g with header(0)
        ' to header(6), and h is used only by the exit-option clause below; header(7) is never
        ' filled.
        Dim headera() As String = {"a", "b", "c", "d", "e", "f", "g", "h"}
        VehicleTable = New PdfPTable(width2)
        VehicleTable.TotalWidth = 530
        VehicleTable.LockedWidth = True
        VehicleTable.DefaultCell.Border = PdfPCell.NO_BORDER
        VehicleTable.DefaultCell.BorderWidth = 0
        VehicleTable.WidthPercentage = 100
        ReDim header(headera.Length - 1)
        ' These clause texts are fixed strings. Only the exit-option clause below includes a value
        ' from the database.
        header(0) = "The ""Student"" shall have to deposit the Local Post dated cheque(s) for prescribed dates as per the policy."
        header(1) = "In case any of the Post dated cheque(s) are dishonoured for any reason whatsoever, the student has to submit a demand draft / Pay Order inclusive of Administrative Charges Rs 500/- (Rupees Five Hundred only) and in addition to this a late fine of Rs 50/- (Rupees Fifty only) per day from due date of PDC, for a maximum period of ten days. The total amount of Demand Draft or Pay Order has to be inclusive of the amount of dishonoured PDC, administrative charges and the late fine as applicable."
        header(2) = "Only Demand Draft or Pay order shall be accepted against any dishonoured cheque and the dishonoured cheque shall not be represented under any circumstance."
        header(3) = "After ten days the student may be debarred from attending classes till he/she makes full payment. The student shall have no claim for the missed classes. A student may not be debarred from the classes despite no payment even after the 10 days period if the parent assures in writing to pay the fee dues within 20 days from the due date and the centre head accepts in writing, the request & the assurances given by the parent. In this situation the bouncing charges will be rupees hundred (Rs 100/-) per day. If the parent fails to honour his commitment then enrolment & all the rights of the student & the parent shall stand terminated and solrenor shall proceed to recover the fee due by the process of law as well as proceed with complaint under section 139 for the dishonour of the said cheque(s)."
        header(4) = "All Communications will be sent to the above mentioned email Address / Mobile / mailing address only and in the event of any change in the above mentioned information, the ""student"" / ""parent""/ ""Guardian"" is required to submit the information to SOLRENOR within 7 days of such a change being effected. SOLRENOR shall not be responsible for any loss of correspondence(s) on account of change in information submitted at the time of enrolment."
        header(5) = "The Fee receipt cum invoice shall be issued online within 14 days of payment realization. The  ""student"" / ""parent""/ ""Guardian"" may log on to student account at www.solrenor.com with enrolment No and web access code and download the same."
        header(6) = """Enrolment Form"" is filled and signed by the  ""student"" / ""parent""/ ""Guardian"" at the time of enrolling for the above mentioned Course. All the terms & conditions stipulated in the ""Enrolment Form"" are obligatory on part of the  ""student"" / ""parent""/ ""Guardian""."
        ' Length - 2 stops the loop at index 6, one short of the last letter, which leaves h for
        ' the exit-option clause.
        For i = 0 To headera.Length - 2
            Dim celll As New PdfPTable(1)
            celll.TotalWidth = 8
            celll.LockedWidth = True
            celll.DefaultCell.Border = PdfPCell.TOP_BORDER
            celll.DefaultCell.BorderWidth = 0.25
            pc11 = New PdfPCell(New Phrase(headera(i), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK)))
            pc11.Border = PdfPCell.NO_BORDER
            pc11.BorderWidth = 0
            pc11.BorderWidthLeft = 0
            pc11.BorderWidthRight = 0
            pc11.BorderWidthTop = 0
            pc11.BorderWidthBottom = 0
            VehicleTable.AddCell(pc11)
            ' The text cells are justified so long clauses fill the 520-point column.
            pc11 = New PdfPCell(New Phrase(header(i), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK)))
            pc11.Border = PdfPCell.NO_BORDER
            pc11.BorderWidth = 0
            pc11.BorderWidthLeft = 0
            pc11.BorderWidthRight = 0
            pc11.BorderWidthTop = 0
            pc11.BorderWidthBottom = 0
            pc11.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            VehicleTable.AddCell(pc11)

        Next
        ' headerb stays empty unless an exit-option clause is built.
        headerb = ""
        ' lat, read earlier from column 21, picks the exit-option wording. Values 3 and 2 each
        ' have their own text and both need the refund date; other values add no clause h.
        If lat = 3 Then
            pr(0) = New SqlParameter()
            pr(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
            pr(0).Direction = ParameterDirection.Input
            pr(0).Value = current_regno
            Dim dtrefund As New DataTable

            ' sp_getrefunddate is queried with the enrolment number, and only the first column of
            ' its first row is used.
            dtrefund = enrcheck("sp_getrefunddate", pr)
            Dim rf As String = ""
            ' The refund date is read only when the procedure returned a row. A non-date value
            ' is caught by the Try, which leaves rf empty so clause h is omitted.
            If (dtrefund.Rows.Count > 0) Then
                Try
                    rf = Convert.ToDateTime(dtrefund.Rows(0)(0)).ToString("dd MMM yyyy")
                Catch ex1 As Exception

                End Try

            End If
            If rf <> "" Then
                ' The formatted date appears twice in this clause. The letter cell h and this text
                ' cell together make one two-column row.
                headerb = "Exit Option - The parent has opted for an exit option and have given the PDCs for only Class IX and X Curriculum. The parent specifically agrees to pay the PDCs towards class XI,XII curriculum as mentioned on the Fee Acknowledgement on or Before " & rf & ". In case parent fails to submit these Fee Instruments by  " & rf & " the student will be considered exited and all further benefits, scholarships etc will be withdrawn."
                pc11 = New PdfPCell(New Phrase("h", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK)))
                pc11.Border = PdfPCell.NO_BORDER
                pc11.BorderWidth = 0
                pc11.BorderWidthLeft = 0
                pc11.BorderWidthRight = 0
                pc11.BorderWidthTop = 0
                pc11.BorderWidthBottom = 0
                pc11.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                VehicleTable.AddCell(pc11)

                pc11 = New PdfPCell(New Phrase(headerb, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK)))
                pc11.Border = PdfPCell.NO_BORDER
                pc11.BorderWidth = 0
                pc11.BorderWidthLeft = 0
                pc11.BorderWidthRight = 0
                pc11.BorderWidthTop = 0
                pc11.BorderWidthBottom = 0
                pc11.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                VehicleTable.AddCell(pc11)
            End If
        ElseIf lat = 2 Then
            pr(0) = New SqlParameter()
            pr(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
            pr(0).Direction = ParameterDirection.Input
            pr(0).Value = current_regno
            Dim dtrefund As New DataTable

            ' This is the same lookup and parsing as the lat = 3 branch: a missing row or a value
            ' that is not a date leaves rf empty and omits clause h.
            dtrefund = enrcheck("sp_getrefunddate", pr)
            Dim rf As String = ""
            If (dtrefund.Rows.Count > 0) Then
                Try
                    rf = Convert.ToDateTime(dtrefund.Rows(0)(0)).ToString("dd MMM yyyy")
                Catch ex1 As Exception

                End Try
            End If
            If rf <> "" Then
                ' This wording repeats rf five times, and its letter and text cells again form one
                ' row.
                headerb = "Exit Option - This Program gives student an option of leaving this course after the completion of class X curriculum provided a written communication is submitted to the SOLRENOR Study center on or before " & rf & " and an acknowledgement is received from SOLRENOR office with the seal and signature of the center Head. In such a case SOLRENOR will not present Any PDC on or after dated " & rf & " and will return these PDCs to the Parent / legal guardian within 180 days of the due date of the Information i.e. " & rf & ". In the event such an intimation is not received by the SOLRENOR Office by " & rf & ", it will be automatically considered that the parent/Legal Guardian wants student to complete the Full term of this course and all PDCs will be payable by the Parent / Legal Guardian. SOLRENOR will not receive any exit intimation after the due date i.e. " & rf & " under any circumstances."
                pc11 = New PdfPCell(New Phrase("h", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK)))
                pc11.Border = PdfPCell.NO_BORDER
                pc11.BorderWidth = 0
                pc11.BorderWidthLeft = 0
                pc11.BorderWidthRight = 0
                pc11.BorderWidthTop = 0
                pc11.BorderWidthBottom = 0
                pc11.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                VehicleTable.AddCell(pc11)
                pc11 = New PdfPCell(New Phrase(headerb, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK)))
                pc11.Border = PdfPCell.NO_BORDER
                pc11.BorderWidth = 0
                pc11.BorderWidthLeft = 0
                pc11.BorderWidthRight = 0
                pc11.BorderWidthTop = 0
                pc11.BorderWidthBottom = 0
                pc11.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                VehicleTable.AddCell(pc11)

            End If
        End If
        ' This writes all the clauses and flushes them, so the section 4 heading added next goes
        ' out alone.
        doc1.add(VehicleTable)
        VehicleTable.FlushContent()

        st1 = "4.   JURISDICTION :"
        sph = New Phrase(st1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.SetLeading(0.0F, 2)
        pc.Colspan = 3
        pc.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        VehicleTable.AddCell(pc)
        doc1.add(VehicleTable)

        ' Jurisdiction uses the same two-column layout as the terms, with an empty bold cell in
        ' the letter column so the text lines up with the clauses above.
        width2 = {10, 520}
        VehicleTable = New PdfPTable(width2)
        VehicleTable.TotalWidth = 530
        VehicleTable.LockedWidth = True
        VehicleTable.DefaultCell.Border = PdfPCell.NO_BORDER
        VehicleTable.DefaultCell.BorderWidth = 0
        VehicleTable.WidthPercentage = 100

        pc11 = New PdfPCell(New Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.BOLD, Color.BLACK)))
        pc11.Border = PdfPCell.NO_BORDER
        pc11.BorderWidth = 0
        pc11.BorderWidthLeft = 0
        pc11.BorderWidthRight = 0
        pc11.BorderWidthTop = 0
        pc11.BorderWidthBottom = 0
        VehicleTable.AddCell(pc11)
        Dim s2 As String
        ' The jurisdiction text is fixed and justified in the wide column.
        s2 = "The registered office of SOLRENOR Limited is at New Delhi. In case of any dispute, student / parents subject to the exclusive jurisdiction of appropriate courts in Delhi / New Delhi only. All Disputes shall be referred to the sole arbitrator appointed by the management of SOLRENOR Limited. The decision of the arbitrator shall be final and binding. The Arbitrator so appointed shall not be incapacitated for reasons of their being the employee of SOLRENOR Limited or its sister concerns, and for reason of having any prior linkage with the company."
        pc11 = New PdfPCell(New Phrase(s2, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, Color.BLACK)))
        pc11.Border = PdfPCell.NO_BORDER
        pc11.BorderWidth = 0
        pc11.BorderWidthLeft = 0
        pc11.BorderWidthRight = 0
        pc11.BorderWidthTop = 0
        pc11.BorderWidthBottom = 0
        pc11.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        VehicleTable.AddCell(pc11)
        doc1.add(VehicleTable)
        VehicleTable.FlushContent()

        ' The photograph row is a 270-point blank, a 120-point parent box, a 20-point gap and a
        ' 120-point student box. These sum to 530, so the four cells make exactly one row.
        width1 = {270, 120, 20, 120}
        VehicleTable = New PdfPTable(width1)
        VehicleTable.TotalWidth = 530
        VehicleTable.LockedWidth = True
        VehicleTable.DefaultCell.Border = PdfPCell.NO_BORDER
        VehicleTable.DefaultCell.BorderWidth = 0
        VehicleTable.WidthPercentage = 100
        st1 = ""

        sph = New Phrase(st1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.HorizontalAlignment = Element.ALIGN_LEFT
        ' SetLeading(10, 0) sets a fixed 10-point line spacing with no multiplier.
        pc.SetLeading(10, 0)
        VehicleTable.AddCell(pc)

        st1 = "Phtograph of Parent / Guardian"
        sph = New Phrase(st1, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 1
        spc.BorderWidthLeft = 1
        spc.BorderWidthRight = 1
        spc.BorderWidthTop = 1
        spc.BorderWidthBottom = 1
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.TOP_BORDER
        pc.HorizontalAlignment = Element.ALIGN_CENTER
        ' A minimum height of 160 points keeps the box that tall even though it holds only a
        ' one-line caption.
        pc.MinimumHeight = 160
        pc.VerticalAlignment = Element.ALIGN_MIDDLE
        VehicleTable.AddCell(pc)

        st1 = ""

        sph = New Phrase(st1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.HorizontalAlignment = Element.ALIGN_LEFT
        pc.SetLeading(10, 0)
        VehicleTable.AddCell(pc)

        st1 = "Phtograph of Student"
        sph = New Phrase(st1, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 1
        spc.BorderWidthLeft = 1
        spc.BorderWidthRight = 1
        spc.BorderWidthTop = 1
        spc.BorderWidthBottom = 1
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.TOP_BORDER
        pc.HorizontalAlignment = Element.ALIGN_CENTER
        pc.MinimumHeight = 160
        pc.VerticalAlignment = Element.ALIGN_MIDDLE
        pc.SetLeading(10, 0)
        VehicleTable.AddCell(pc)
        ' 10 points of space above the photo row separate it from the jurisdiction text.
        VehicleTable.SpacingBefore = 10.0F
        doc1.add(VehicleTable)
        VehicleTable.FlushContent()

        ' The signature row is 150 + 230 + 150 = 530 points. The authority line sits on the left,
        ' the middle is blank and the parent line is on the right; each outer cell is at least 100
        ' points tall, leaving room to sign.
        width1 = {150, 230, 150}
        VehicleTable = New PdfPTable(width1)
        VehicleTable.TotalWidth = 530
        VehicleTable.LockedWidth = True
        VehicleTable.DefaultCell.Border = PdfPCell.NO_BORDER
        VehicleTable.DefaultCell.BorderWidth = 0
        VehicleTable.WidthPercentage = 100

        st1 = "For SOLRENOR LIMITED (Authorised Signatory)"
        sph = New Phrase(st1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.HorizontalAlignment = Element.ALIGN_CENTER
        pc.MinimumHeight = 100
        pc.VerticalAlignment = Element.ALIGN_MIDDLE
        VehicleTable.AddCell(pc)

        st1 = ""

        sph = New Phrase(st1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.HorizontalAlignment = Element.ALIGN_LEFT
        VehicleTable.AddCell(pc)

        st1 = "Signature of Parent / Guardian"
        sph = New Phrase(st1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.HorizontalAlignment = Element.ALIGN_CENTER
        pc.MinimumHeight = 100
        pc.VerticalAlignment = Element.ALIGN_MIDDLE
        VehicleTable.AddCell(pc)

        doc1.add(VehicleTable)
        VehicleTable.FlushContent()

        ' The final note is a single 530-point column. Its 100-point minimum height and middle
        ' vertical alignment centre the line in that space.
        width1 = {530}
        VehicleTable = New PdfPTable(width1)
        VehicleTable.TotalWidth = 530
        VehicleTable.LockedWidth = True
        VehicleTable.DefaultCell.Border = PdfPCell.NO_BORDER
        VehicleTable.DefaultCell.BorderWidth = 0
        VehicleTable.WidthPercentage = 100

        st1 = "* Valid only if signed and sealed by the SOLRENOR office"
        sph = New Phrase(st1, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))
        spc = New PdfPCell(sph)
        spc.BorderWidth = 0
        spc.BorderWidthLeft = 0
        spc.BorderWidthRight = 0
        spc.BorderWidthTop = 0
        spc.BorderWidthBottom = 0
        pc = New PdfPCell(spc)
        spc.Border = PdfPCell.NO_BORDER
        pc.MinimumHeight = 100
        pc.HorizontalAlignment = Element.ALIGN_LEFT
        pc.VerticalAlignment = Element.ALIGN_MIDDLE
        VehicleTable.AddCell(pc)

        ' The last table is added without a flush, and the method never calls Close, so doc1 stays
        ' open for the caller.
        doc1.add(VehicleTable)

    End Sub

End Class
