' Builds the body of an enrolment contract as a PDF with iTextSharp, filling it from
' stored-procedure results for one enrolment. The steps run in page order: company and enrolment
' rows are fetched, then the title, opening paragraph and section 1 detail tables are written,
' then the fee table with totals and installments, then the lettered terms with an optional exit
' clause, the jurisdiction text and the photo and signature boxes. Every query goes through
' enrcheck with a one-slot parameter array keyed by ccode, current_regno or codes taken from the
' enrolment row. A few table objects are reused section by section: each is added to doc1 and then
' flushed or replaced, so rows are never printed twice. Page breaks call addfooter again with the
' registered address, and doc1 is opened here if it is found closed at a page break.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.xml
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the whole contract body into doc1, using writer only for the addfooter calls. ccode
    ''' selects the company whose name and registered address head the contract, and the enrolment
    ''' comes from current_regno. The parameters have no declared types, so they are Object and
    ''' their iTextSharp members are reached by late binding at run time. Each section is added to
    ''' doc1 as soon as it is built, so the doc1.Add calls must stay in reading order.
    ''' </summary>
    Private Sub createECtop(ByRef doc1, ByRef writer, ByVal ccode)
        Dim paragraph1 As String
        Dim text1, celltext2, celltext3 As PdfPTable
        Dim cell1, sp1, cell, cell2 As PdfPCell
        Dim widths() As Single
        Dim dttable, dttable1, dt1, dt2, dt3, dt4, dt10 As DataTable
        Dim celltext31 As PdfPCell
        Dim celltext21 As PdfPCell
        Dim phrase1 As Phrase
        Dim sparr(), sparr1(), sparr2(), sparr3() As String
        Dim tempdate As Date
        Dim i As Integer
        Dim j As Short
        Dim yrs As String
        Dim msg1 As String
        Dim zz As String

        ' This single-column text table is 540 points wide with LockedWidth set, so the fixed
        ' width is used instead of a page-width percentage. It is reused for later paragraphs:
        ' after each doc1.Add its rows are flushed or the table is replaced.
        text1 = New PdfPTable(1)
        Dim widths4() As Single = {540}
        text1.SetTotalWidth(widths4)
        text1.LockedWidth = True
        text1.DefaultCell.Border = PdfPCell.NO_BORDER
        text1.DefaultCell.BorderWidth = 0

        ' Every text row uses the same pattern: a cell is given zero border widths, copied into
        ' sp1 through the PdfPCell copy constructor, and sp1 gets the span and alignment before it
        ' is added. Setting NO_BORDER on cell1 after the copy does not change sp1.
        phrase1 = New Phrase("ENROLMENT  CONTRACT ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.Colspan = 3
        sp1.HorizontalAlignment = Element.ALIGN_CENTER
        text1.AddCell(sp1)

        ' The subtitle is smaller, at 8 points, and uses the red colour (196, 23, 27) that the
        ' method uses for data values throughout.
        phrase1 = New Phrase("(Pursuant to Rule 6 of Point of Taxation Rules, 2011) ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.Colspan = 3
        sp1.HorizontalAlignment = Element.ALIGN_CENTER
        text1.AddCell(sp1)

        ' Defaults to "0" so that the duration text still holds a number when sp_getprogramyears
        ' returns no row.
        yrs = "0"
        ' One parameter slot is reused for every stored procedure below. Before each call, slot 0
        ' gets a newly created parameter with the name and size that procedure expects: @ccode,
        ' @pc and @sc take 20 characters and @eno takes 25.
        Dim sqlparam(0) As SqlClient.SqlParameter
        Dim iqty As Integer = 0
        sqlparam(0) = New SqlClient.SqlParameter()
        sqlparam(0) = New SqlClient.SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        sqlparam(0).Direction = ParameterDirection.Input
        sqlparam(0).Value = ccode
        dttable = New DataTable
        ' In row 0 of sp_getcompanyaddress1, column 0 is the provider name (str2) and column 1 is
        ' the registered address (str1). With no row, both stay empty, addfooter is not called for
        ' the first page, and the contract prints blanks in those places.
        dttable = enrcheck("sp_getcompanyaddress1", sqlparam)
        Dim str1, str2 As String
        str1 = ""
        str2 = ""
        If dttable.Rows.Count > 0 Then
            str2 = dttable.Rows(0)(0).ToString
            str1 = dttable.Rows(0)(1).ToString
            ' Called before any content is added. Each later NewPage in this method calls
            ' addfooter again with the same str1.
            addfooter(writer, str1)
        End If

        sqlparam(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sqlparam(0).Direction = ParameterDirection.Input
        sqlparam(0).Value = current_regno
        dttable1 = New DataTable
        ' sp_getenoreport_pre returns the enrolment row, and the method reads its columns by
        ' position. 0 is the enrolment number, 1 the registration number, 2 the student ID, 3 the
        ' fee plan, 6 is passed as @sc, 7 as @pc, 10 is the commencement text, 13 the student
        ' name, 14 the parent/guardian name, 16 the address, 17 the birth date, 18 the sex, 19 the
        ' contact number, 20 the email and 21 iqty.
        dttable1 = enrcheck("sp_getenoreport_pre", sqlparam)
        If dttable1.Rows.Count > 0 Then
            ' If the first column contains "Error", the row is a message rather than data. It is
            ' shown in a message box and the method returns before text1 is added, so the title
            ' rows already built are never written.
            If InStr(dttable1.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dttable1.Rows(0)(0).ToString)
                Exit Sub
            End If
            ' Column 21 is converted from text to Integer on assignment. Its value later decides
            ' which exit-option clause, if any, closes the lettered terms.
            iqty = dttable1.Rows(0)(21).ToString
            sqlparam(0) = New SqlClient.SqlParameter
            sqlparam(0) = New SqlClient.SqlParameter("@pc", SqlDbType.NVarChar, 20)
            sqlparam(0).Direction = ParameterDirection.Input
            sqlparam(0).Value = dttable1.Rows(0)(7).ToString
            dt1 = New DataTable
            ' The program years come from the program code in column 7, and only row 0, column 0
            ' of the result is read.
            dt1 = enrcheck("sp_getprogramyears", sqlparam)
            zz = ""
            If dt1.Rows.Count > 0 Then
                yrs = dt1.Rows(0)(0).ToString

            End If

            ' Today is formatted with the en-US "D" pattern, a long date with weekday and month
            ' name, whatever the machine culture is. An address made only of empty parts, exactly
            ' " /  /  /  / ", becomes an underscore line to be filled in by hand; any other
            ' address prints as stored.
            paragraph1 = "       This contract is executed on " + Convert.ToDateTime(Today).ToString("D", System.Globalization.CultureInfo.CreateSpecificCulture("en-US")) + "  between " + str2 + "," + str1 + " and Mr." + dttable1.Rows(0)(14).ToString + " (Name of Parent / Guardian)  S/D/o Sri. _____________________________________  resident of " + Replace(dttable1.Rows(0)(16).ToString, " /  /  /  / ", "______________________") + " herein after referred to as  "" Parent / Guardian"" of the ""Student""  for a period of about " + yrs + " years and as per the terms and conditions specified."
            phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell1 = New PdfPCell(phrase1)
            cell1.BorderWidth = 0
            cell1.BorderWidthLeft = 0
            cell1.BorderWidthRight = 0
            cell1.BorderWidthTop = 0
            cell1.BorderWidthBottom = 0
            sp1 = New PdfPCell(cell1)
            cell1.Border = PdfPCell.NO_BORDER
            ' SetLeading(0, 2) sets no fixed leading and a multiplier of 2 on the font size, so
            ' this 10-point paragraph gets lines about 20 points apart.
            sp1.SetLeading(0.0, 2)
            sp1.Colspan = 3
            sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            text1.AddCell(sp1)

            paragraph1 = "1.   STUDENT / PROGRAM DETAILS."
            phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell1 = New PdfPCell(phrase1)
            cell1.BorderWidth = 0
            cell1.BorderWidthLeft = 0
            cell1.BorderWidthRight = 0
            cell1.BorderWidthTop = 0
            cell1.BorderWidthBottom = 0
            sp1 = New PdfPCell(cell1)
            cell1.Border = PdfPCell.NO_BORDER
            sp1.SetLeading(0.0, 2)
            sp1.Colspan = 3
            sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            text1.AddCell(sp1)

            paragraph1 = "The details of the ""Student's"" Enrolment, Course, Program fees, duration of the course and other relevant details shall be as under:"
            phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell1 = New PdfPCell(phrase1)
            cell1.BorderWidth = 0
            cell1.BorderWidthLeft = 0
            cell1.BorderWidthRight = 0
            cell1.BorderWidthTop = 0
            cell1.BorderWidthBottom = 0
            sp1 = New PdfPCell(cell1)
            cell1.Border = PdfPCell.NO_BORDER
            sp1.Colspan = 3
            sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            text1.AddCell(sp1)

        End If
        ' Writes the title rows and, when the enrolment row was found, the opening paragraphs.
        ' FlushContent then deletes the written rows so text1 can collect the section 2 paragraphs
        ' without repeating these.
        doc1.Add(text1)
        text1.FlushContent()


        ' The relative widths 40, 200 and 300 add up to 540 but are scaled to the locked 530-point
        ' total. The columns therefore come out at about 39.3, 196.3 and 294.4 points.
        Dim widths3() As Single = {40, 200, 300}
        widths = widths3


        celltext2 = New PdfPTable(widths)
        celltext2.TotalWidth = 530
        celltext2.LockedWidth = True
        celltext2.DefaultCell.Border = PdfPCell.NO_BORDER
        celltext2.DefaultCell.BorderWidth = 0
        celltext2.WidthPercentage = 100
        ' In a block header row, the first string sits in the narrow numbering column and the
        ' second spans the other two columns, both on a papaya-whip background. sparr is sized to
        ' match the labels but is not filled for header rows.
        sparr1 = {"S. No.", "Particulars"}
        sparr = New String(sparr1.Length - 1) {}
        phrase1 = New Phrase(sparr1(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


        sp1 = New PdfPCell(phrase1)
        sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        sp1.Border = PdfPCell.TOP_BORDER
        sp1.PaddingBottom = 5
        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
        sp1.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        celltext2.AddCell(sp1)

        phrase1 = New Phrase(sparr1(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


        celltext21 = New PdfPCell(phrase1)
        celltext21.HorizontalAlignment = Element.ALIGN_CENTER
        celltext21.Border = PdfPCell.TOP_BORDER
        celltext21.PaddingBottom = 5
        celltext21.VerticalAlignment = Element.ALIGN_MIDDLE
        celltext21.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        ' celltext31 copies celltext21 so that the copy can take Colspan 2. One column plus two
        ' fills all three columns and completes the row.
        celltext31 = New PdfPCell(celltext21)
        celltext31.Colspan = 2
        celltext31.HorizontalAlignment = Element.ALIGN_CENTER
        celltext2.AddCell(celltext31)

        ' Adding the table and then flushing it lets celltext2 be reused for each block: the rows
        ' just written are deleted, while the column widths and settings stay.
        doc1.Add(celltext2)
        celltext2.FlushContent()

        ' Each block heading ("i", "ii", "iii") repeats the same shaded header-row pattern as the
        ' column captions above.
        sparr1 = {"i", "Details of Education Provider"}
        sparr = New String(sparr1.Length - 1) {}
        phrase1 = New Phrase(sparr1(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


        sp1 = New PdfPCell(phrase1)
        sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        sp1.Border = PdfPCell.TOP_BORDER
        sp1.PaddingBottom = 5
        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
        sp1.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        celltext2.AddCell(sp1)

        phrase1 = New Phrase(sparr1(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


        celltext21 = New PdfPCell(phrase1)
        celltext21.HorizontalAlignment = Element.ALIGN_CENTER
        celltext21.Border = PdfPCell.TOP_BORDER
        celltext21.PaddingBottom = 5
        celltext21.VerticalAlignment = Element.ALIGN_MIDDLE
        celltext21.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        celltext31 = New PdfPCell(celltext21)
        celltext31.Colspan = 2
        celltext31.HorizontalAlignment = Element.ALIGN_CENTER
        celltext2.AddCell(celltext31)

        doc1.Add(celltext2)
        celltext2.FlushContent()

        ' In a detail row, the label spans the first two columns (about 236 points) right-aligned
        ' in black, and the value fills the third column in red. sparr holds the values in the
        ' same order as the labels in sparr1, so the two arrays must keep the same length and
        ' order.
        sparr1 = {"Full Name of Education Provider", "Registered Address"}
        sparr = New String(sparr1.Length - 1) {}

        ' The name and registered address read from sp_getcompanyaddress1 are printed again here
        ' as section 1 values.
        sparr(0) = str2
        sparr(1) = str1
        For i = 0 To sparr1.Length - 1
            phrase1 = New Phrase(sparr1(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


            sp1 = New PdfPCell(phrase1)
            sp1.HorizontalAlignment = Element.ALIGN_RIGHT
            sp1.Border = PdfPCell.TOP_BORDER
            sp1.PaddingBottom = 5
            sp1.Colspan = 2
            sp1.VerticalAlignment = Element.ALIGN_MIDDLE
            celltext2.AddCell(sp1)

            phrase1 = New Phrase(sparr(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))


            celltext21 = New PdfPCell(phrase1)
            celltext21.HorizontalAlignment = Element.ALIGN_CENTER
            celltext21.Border = PdfPCell.TOP_BORDER
            celltext21.PaddingBottom = 5
            celltext21.VerticalAlignment = Element.ALIGN_MIDDLE
            celltext31 = New PdfPCell(celltext21)
            celltext31.HorizontalAlignment = Element.ALIGN_LEFT
            celltext2.AddCell(celltext31)


        Next
        doc1.Add(celltext2)
        celltext2.FlushContent()

        sparr1 = {"ii", "Details of ""Student"" / ""Parent"" / ""Guardian"""}
        sparr = New String(sparr1.Length - 1) {}
        phrase1 = New Phrase(sparr1(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


        sp1 = New PdfPCell(phrase1)
        sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        sp1.Border = PdfPCell.TOP_BORDER
        sp1.PaddingBottom = 5
        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
        sp1.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        celltext2.AddCell(sp1)

        phrase1 = New Phrase(sparr1(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


        celltext21 = New PdfPCell(phrase1)
        celltext21.HorizontalAlignment = Element.ALIGN_CENTER
        celltext21.Border = PdfPCell.TOP_BORDER
        celltext21.PaddingBottom = 5
        celltext21.VerticalAlignment = Element.ALIGN_MIDDLE
        celltext21.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        celltext31 = New PdfPCell(celltext21)
        celltext31.Colspan = 2
        celltext31.HorizontalAlignment = Element.ALIGN_CENTER
        celltext2.AddCell(celltext31)

        doc1.Add(celltext2)
        celltext2.FlushContent()

        ' There are ten labels, each matched by index with a value read from the enrolment row
        ' below. A label added here needs its value set at the same index in sparr.
        sparr1 = {"Full Name of  the ""Student""", "Date of birth (DD-MMM-YYYY) of the ""Student""", "Sex", "Permanant Address", "Enrolment Number", "Registration Number", """Student"" ID", "Email ID of ""Student""", "Contact Number", "Full name of ""Parent/Guardian"""}
        sparr = New String(sparr1.Length - 1) {}
        ' From here on, row 0 of the enrolment result is read without a row-count check, so the
        ' method needs that row to exist.
        sparr(0) = dttable1.Rows(0)(13).ToString
        ' A database null birth date prints as an empty cell. Otherwise the value is turned into
        ' text and parsed back into a Date using the current culture, then shown as day,
        ' abbreviated month and four-digit year joined by hyphens.
        If IsDBNull(dttable1.Rows(0)(17)) Then
            sparr(1) = ""
        Else
            sparr(1) = Convert.ToDateTime(dttable1.Rows(0)(17).ToString).ToString("dd-MMM-yyyy")
        End If

        sparr(2) = dttable1.Rows(0)(18).ToString
        ' Here the empty-address pattern is removed rather than replaced with underscores, so an
        ' address with no parts prints as an empty value cell.
        sparr(3) = Replace(dttable1.Rows(0)(16).ToString, " /  /  /  / ", "")

        sparr(4) = dttable1.Rows(0)(0).ToString
        sparr(5) = dttable1.Rows(0)(1).ToString
        sparr(6) = dttable1.Rows(0)(2).ToString
        sparr(7) = dttable1.Rows(0)(20).ToString
        sparr(8) = dttable1.Rows(0)(19).ToString
        sparr(9) = dttable1.Rows(0)(14).ToString
        ' Prints the ten student and parent rows in label order, using the same two-cell layout as
        ' the provider block.
        For i = 0 To sparr1.Length - 1
            phrase1 = New Phrase(sparr1(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


            sp1 = New PdfPCell(phrase1)
            sp1.HorizontalAlignment = Element.ALIGN_RIGHT
            sp1.Border = PdfPCell.TOP_BORDER
            sp1.PaddingBottom = 5
            sp1.Colspan = 2
            sp1.VerticalAlignment = Element.ALIGN_MIDDLE
            celltext2.AddCell(sp1)

            phrase1 = New Phrase(sparr(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))


            celltext21 = New PdfPCell(phrase1)
            celltext21.HorizontalAlignment = Element.ALIGN_CENTER
            celltext21.Border = PdfPCell.TOP_BORDER
            celltext21.PaddingBottom = 5
            celltext21.VerticalAlignment = Element.ALIGN_MIDDLE
            celltext31 = New PdfPCell(celltext21)
            celltext31.HorizontalAlignment = Element.ALIGN_LEFT
            celltext2.AddCell(celltext31)


        Next
        doc1.Add(celltext2)
        celltext2.FlushContent()

        ' This opens the third block, whose values come partly from the enrolment row and partly
        ' from two name lookups.
        sparr1 = {"iii", "Program / Centre related information"}
        sparr = New String(sparr1.Length - 1) {}
        phrase1 = New Phrase(sparr1(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


        sp1 = New PdfPCell(phrase1)
        sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        sp1.Border = PdfPCell.TOP_BORDER
        sp1.PaddingBottom = 5
        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
        sp1.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        celltext2.AddCell(sp1)

        phrase1 = New Phrase(sparr1(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


        celltext21 = New PdfPCell(phrase1)
        celltext21.HorizontalAlignment = Element.ALIGN_CENTER
        celltext21.Border = PdfPCell.TOP_BORDER
        celltext21.PaddingBottom = 5
        celltext21.VerticalAlignment = Element.ALIGN_MIDDLE
        celltext21.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        celltext31 = New PdfPCell(celltext21)
        celltext31.Colspan = 2
        celltext31.HorizontalAlignment = Element.ALIGN_CENTER
        celltext2.AddCell(celltext31)

        doc1.Add(celltext2)
        celltext2.FlushContent()

        sparr1 = {"Full Name of  Program", "Duration of Program", "Course commencement(MMM-YYYY)", "Place of Supply"}
        sparr = New String(sparr1.Length - 1) {}
        ' The duration reuses yrs from the program-years lookup, so it reads "0 Years" when that
        ' lookup returned no row.
        sparr(1) = yrs + " Years"

        If dttable1.Rows(0)(10).ToString.Length > 0 Then

            ' For a non-empty column 10, this takes nine characters starting at index 2, so the
            ' value must be at least 11 characters long. An empty value prints as an empty cell.
            sparr(2) = dttable1.Rows(0)(10).ToString.Substring(2, 9)
        Else
            sparr(2) = ""
        End If


        sqlparam(0) = New SqlClient.SqlParameter
        sqlparam(0) = New SqlClient.SqlParameter("@sc", SqlDbType.NVarChar, 20)
        sqlparam(0).Direction = ParameterDirection.Input

        sqlparam(0).Value = dttable1.Rows(0)(6).ToString
        dt10 = New DataTable
        ' The place of supply comes from sp_getscnamef1, keyed by column 6 of the enrolment row.
        ' With no row returned, sparr(3) is left unassigned.
        dt10 = enrcheck("sp_getscnamef1", sqlparam)
        If dt10.Rows.Count > 0 Then
            sparr(3) = dt10.Rows(0)(0).ToString

        End If
        sqlparam(0) = New SqlClient.SqlParameter("@pc", SqlDbType.NVarChar, 20)
        sqlparam(0).Direction = ParameterDirection.Input

        sqlparam(0).Value = dttable1.Rows(0)(7).ToString
        dt10 = New DataTable
        ' The program name comes from sp_getpcnamef, keyed by the same program code as the years
        ' lookup. The returned object is converted to String when it is assigned.
        dt10 = enrcheck("sp_getpcnamef", sqlparam)
        If dt10.Rows.Count > 0 Then
            sparr(0) = dt10.Rows(0)(0)

        End If
        ' This is the last block of section 1, and it is the only one whose label and value cells
        ' also set a bottom border width of 0.5.
        For i = 0 To sparr1.Length - 1
            phrase1 = New Phrase(sparr1(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


            sp1 = New PdfPCell(phrase1)
            sp1.HorizontalAlignment = Element.ALIGN_RIGHT
            sp1.Border = PdfPCell.TOP_BORDER
            sp1.PaddingBottom = 5
            sp1.Colspan = 2
            sp1.BorderWidthBottom = 0.5

            sp1.VerticalAlignment = Element.ALIGN_MIDDLE
            celltext2.AddCell(sp1)

            phrase1 = New Phrase(sparr(i), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))


            celltext21 = New PdfPCell(phrase1)
            celltext21.HorizontalAlignment = Element.ALIGN_CENTER
            celltext21.Border = PdfPCell.TOP_BORDER
            celltext21.PaddingBottom = 5
            celltext21.VerticalAlignment = Element.ALIGN_MIDDLE
            celltext31 = New PdfPCell(celltext21)
            celltext31.HorizontalAlignment = Element.ALIGN_LEFT
            celltext31.BorderWidthBottom = 0.5
            celltext2.AddCell(celltext31)


        Next
        ' This write is not followed by a flush. The fee table below is a new PdfPTable, so these
        ' rows are not repeated.
        doc1.Add(celltext2)

        ' These two paragraphs go into text1, which was flushed after its first write, so only
        ' they are printed when text1 is added next.
        paragraph1 = "2.   DETAILS ABOUT THE COURSE FEE, SCHOLARSHIPS / WAIVERS AND PAYMENT SCHEDULE:"
        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.SetLeading(0.0, 2)
        sp1.Colspan = 3
        sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        text1.AddCell(sp1)

        ' Column 3 of the enrolment row, the fee plan, is embedded inside the sentence.
        paragraph1 = "The details of the Course fees (Fee Plan :" + dttable1.Rows(0)(3).ToString + "), Scholarship / Fee waivers / reward offerred and the payment schedule for the program selected by you for the ""Student"" is as follows:"
        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.Colspan = 3
        sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        text1.AddCell(sp1)
        doc1.Add(text1)

        ' If doc1 is already open, the fee table starts on a new page that first gets addfooter
        ' and a blank spacer row. If doc1is not open, it is only opened and the table follows
        ' without a page break.
        If doc1.IsOpen = True Then
            doc1.NewPage()
            addfooter(writer, str1)
            text1 = New PdfPTable(1)

            Dim widths6() As Single = {540}
            text1.SetTotalWidth(widths6)
            text1.LockedWidth = True
            text1.DefaultCell.Border = PdfPCell.NO_BORDER
            text1.DefaultCell.BorderWidth = 0

            phrase1 = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

            cell1 = New PdfPCell(phrase1)
            cell1.BorderWidth = 0
            cell1.BorderWidthLeft = 0
            cell1.BorderWidthRight = 0
            cell1.BorderWidthTop = 0
            cell1.BorderWidthBottom = 0
            sp1 = New PdfPCell(cell1)
            cell1.Border = PdfPCell.NO_BORDER
            sp1.Colspan = 3
            sp1.HorizontalAlignment = Element.ALIGN_CENTER
            text1.AddCell(sp1)

            doc1.Add(text1)
        Else
            doc1.Open()

        End If

        ' The six relative widths add up to exactly 530 (205 + 5 × 65). With the locked 530-point
        ' total, each width maps to the same number of points.
        Dim widths7() As Single = {205, 65, 65, 65, 65, 65}
        widths = widths7


        celltext2 = New PdfPTable(widths)
        celltext2.TotalWidth = 530
        celltext2.LockedWidth = True
        celltext2.DefaultCell.Border = PdfPCell.NO_BORDER
        celltext2.DefaultCell.BorderWidth = 0
        celltext2.WidthPercentage = 100
        ' These six captions are printed only when sp_getecontractdetails_pre returns rows. If it
        ' returns none, the fee table shows nothing but the tax note.
        sparr1 = {"Fee Head", "Actual Amount", "Waiver / Schol", "Fee Payable", "Service Tax", "Amount to Pay"}
        sparr = New String(sparr1.Length - 1) {}


        sqlparam(0) = New SqlClient.SqlParameter
        sqlparam(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sqlparam(0).Direction = ParameterDirection.Input

        sqlparam(0).Value = current_regno 'Enrolment Number
        dt4 = New DataTable
        ' The rows come back in print order. Column 10 marks a row as "SUM" (totals) or "NET"
        ' (installment summary), and any other value makes it an ordinary fee line. For fee lines,
        ' column 9 is the installment label and columns 0 to 5 are the six printed values.
        dt4 = enrcheck("sp_getecontractdetails_pre", sqlparam)
        If dt4.Rows.Count > 0 Then

            ' The fee-head caption is left-aligned and the five amount captions are right-aligned,
            ' matching the alignment of the fee lines below.
            For j = 0 To sparr1.Length - 1
                phrase1 = New Phrase(sparr1(j), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))


                sp1 = New PdfPCell(phrase1)
                If j = 0 Then
                    sp1.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    sp1.HorizontalAlignment = Element.ALIGN_RIGHT
                End If

                sp1.Border = PdfPCell.TOP_BORDER
                sp1.PaddingBottom = 5
                sp1.BorderWidthBottom = 0.5
                sp1.VerticalAlignment = Element.ALIGN_MIDDLE
                celltext2.AddCell(sp1)


            Next
            Dim str4 As String = ""
            For i = 0 To dt4.Rows.Count - 1
                ' This happens only once, when the 40th row (index 39) is reached. The rows
                ' gathered so far are written, the table is flushed and a new page starts with a
                ' blank spacer row. The column captions are not repeated, and rows after index 39
                ' continue with no further breaks. If doc1 is not open at that point, it is only
                ' opened.
                If i = 39 Then
                    If doc1.IsOpen = True Then
                        doc1.Add(celltext2)
                        celltext2.FlushContent()
                        doc1.NewPage()
                        text1 = New PdfPTable(1)

                        Dim widthsn() As Single = {540}
                        text1.SetTotalWidth(widthsn)
                        text1.LockedWidth = True
                        text1.DefaultCell.Border = PdfPCell.NO_BORDER
                        text1.DefaultCell.BorderWidth = 0

                        phrase1 = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                        cell1 = New PdfPCell(phrase1)
                        cell1.BorderWidth = 0
                        cell1.BorderWidthLeft = 0
                        cell1.BorderWidthRight = 0
                        cell1.BorderWidthTop = 0
                        cell1.BorderWidthBottom = 0
                        sp1 = New PdfPCell(cell1)
                        cell1.Border = PdfPCell.NO_BORDER
                        sp1.Colspan = 3
                        sp1.HorizontalAlignment = Element.ALIGN_CENTER
                        text1.AddCell(sp1)

                        doc1.Add(text1)
                    Else
                        doc1.Open()

                    End If
                End If


                ' A SUM row prints five totals, each on its own full-width line. Each line has a
                ' label spanning two columns, the amount in one column and a blank cell spanning
                ' three, so 2 + 1 + 3 = 6 columns.
                If dt4.Rows(i)(10).ToString = "SUM" Then
                    ' Reassigning sparr1 here replaces the six headers with five labels.
                    sparr1 = {"Gross Fee (Without Scholarship) INR ", "Scholarship / Waiver awarded INR ", "Net Fee (after Scholarship/Waiver) INR ", "Service Tax + Cess INR ", "Total fees Payable INR "}
                    sparr = New String(sparr1.Length - 1) {}

                    ' The values come from columns 1 to 5 of the SUM row, in the same order as the
                    ' five labels.
                    sparr(0) = dt4.Rows(i)(1).ToString
                    sparr(1) = dt4.Rows(i)(2).ToString
                    sparr(2) = dt4.Rows(i)(3).ToString
                    sparr(3) = dt4.Rows(i)(4).ToString
                    sparr(4) = dt4.Rows(i)(5).ToString
                    For j = 0 To sparr1.Length - 1
                        ' Even indexes (gross, net, total) print in red (196, 23, 27) and odd
                        ' indexes (scholarship, service tax) print in blue (23, 27, 196). The
                        ' colour alternates down the five lines.
                        If j Mod 2 = 0 Then
                            phrase1 = New Phrase(sparr1(j), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
                        Else
                            phrase1 = New Phrase(sparr1(j), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(23, 27, 196)))
                        End If

                        sp1 = New PdfPCell(phrase1)
                        sp1.HorizontalAlignment = Element.ALIGN_RIGHT
                        sp1.Border = PdfPCell.NO_BORDER
                        sp1.PaddingBottom = 5
                        sp1.Colspan = 2
                        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
                        celltext2.AddCell(sp1)
                        If j Mod 2 = 0 Then
                            ' CInt rounds the text to a whole number, so 1234.6 becomes 1235, and
                            ' Format adds digit grouping with at least one digit, so zero prints
                            ' as 0. Text that is not numeric makes CInt throw.
                            phrase1 = New Phrase(Format(CInt(sparr(j)), "##,##,##0"), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
                        Else
                            phrase1 = New Phrase(Format(CInt(sparr(j)), "##,##,##0"), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(23, 27, 196)))
                        End If


                        celltext21 = New PdfPCell(phrase1)
                        celltext21.HorizontalAlignment = Element.ALIGN_RIGHT
                        celltext21.Border = PdfPCell.NO_BORDER
                        celltext21.PaddingBottom = 5
                        celltext21.Colspan = 1
                        celltext21.VerticalAlignment = Element.ALIGN_MIDDLE
                        celltext2.AddCell(celltext21)
                        phrase1 = New Phrase("", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))


                        celltext21 = New PdfPCell(phrase1)
                        celltext21.HorizontalAlignment = Element.ALIGN_RIGHT
                        celltext21.Border = PdfPCell.NO_BORDER
                        celltext21.PaddingBottom = 5
                        celltext21.Colspan = 3
                        celltext21.VerticalAlignment = Element.ALIGN_MIDDLE
                        celltext2.AddCell(celltext21)
                    Next
                    ' The totals are written and flushed at once, so any rows after a SUM row
                    ' start a fresh set of rows in the same table object.
                    doc1.Add(celltext2)
                    celltext2.FlushContent()

                ElseIf dt4.Rows(i)(10).ToString = "NET" Then

                    ' widths is replaced by another six-entry array. The column loop for ordinary
                    ' fee lines therefore still covers columns 0 to 5.
                    Dim widths5() As Single = {205, 65, 65, 65, 65, 65}
                    widths = widths5


                    celltext3 = New PdfPTable(widths)
                    celltext3.TotalWidth = 530
                    celltext3.LockedWidth = True
                    celltext3.DefaultCell.Border = PdfPCell.NO_BORDER
                    celltext3.DefaultCell.BorderWidth = 0
                    celltext3.WidthPercentage = 100

                    ' A NET row prints one summary line across the six columns. The payment mode
                    ' from column 11 spans one column, the installment date from column 7 spans
                    ' three, and the net amount from column 5 spans two.
                    phrase1 = New Phrase("Payment Mode : " + dt4.Rows(i)(11).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))


                    ' The cell is created with padding and then copied. The copy keeps the
                    ' padding, and its alignment, borders and span are set next.
                    sp1 = New PdfPCell(phrase1)
                    sp1.PaddingBottom = 5
                    sp1 = New PdfPCell(sp1)
                    sp1.HorizontalAlignment = Element.ALIGN_LEFT
                    sp1.Border = PdfPCell.TOP_BORDER
                    sp1.BorderWidthBottom = 0.5
                    sp1.BorderWidthTop = 0
                    sp1.Colspan = 1
                    celltext2.AddCell(sp1)

                    phrase1 = New Phrase("Installment Date : " + dt4.Rows(i)(7).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))


                    sp1 = New PdfPCell(phrase1)
                    sp1.PaddingBottom = 5
                    sp1 = New PdfPCell(sp1)
                    sp1.HorizontalAlignment = Element.ALIGN_LEFT
                    sp1.Border = PdfPCell.TOP_BORDER
                    sp1.BorderWidthBottom = 0.5
                    sp1.BorderWidthTop = 0
                    sp1.Colspan = 3
                    celltext2.AddCell(sp1)

                    phrase1 = New Phrase("Net Amount : " + dt4.Rows(i)(5).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))


                    sp1 = New PdfPCell(phrase1)
                    sp1.PaddingBottom = 5
                    sp1 = New PdfPCell(sp1)
                    sp1.HorizontalAlignment = Element.ALIGN_RIGHT
                    sp1.Border = PdfPCell.TOP_BORDER
                    sp1.BorderWidthBottom = 0.5
                    sp1.BorderWidthTop = 0
                    sp1.Colspan = 2
                    celltext2.AddCell(sp1)
                Else
                    ' str4 holds the last installment heading printed. A new full-width heading is
                    ' added only when column 9 differs from it. For example, ordinary rows with
                    ' column 9 values 1, 1 and 2 get headings before the first and third rows
                    ' only. SUM and NET rows do not reset str4.
                    If str4 <> "Installment : " + dt4.Rows(i)(9).ToString Then
                        phrase1 = New Phrase("Installment : " + dt4.Rows(i)(9).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(0, 23, 247)))


                        cell2 = New PdfPCell(phrase1)
                        cell2.Border = PdfPCell.NO_BORDER

                        cell2.BorderWidthBottom = 0
                        cell2.BorderWidthTop = 0
                        sp1 = New PdfPCell(cell2)

                        sp1.HorizontalAlignment = Element.ALIGN_LEFT
                        sp1.Border = PdfPCell.NO_BORDER
                        sp1.BorderWidthBottom = 0
                        sp1.BorderWidthTop = 0
                        sp1.Colspan = 6
                        celltext2.AddCell(sp1)
                        str4 = "Installment : " + dt4.Rows(i)(9).ToString
                    End If
                    ' Result columns 0 to 5, one for each of the six widths, are printed in
                    ' order, with the fee head left-aligned and the amounts right-aligned.
                    For j = 0 To widths.Length - 1


                        ' Columns 0 to 5 are printed in 8-point red, and the amount cells get 5
                        ' points of right padding.
                        phrase1 = New Phrase(dt4.Rows(i)(j).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))


                        cell2 = New PdfPCell(phrase1)
                        cell2.Border = PdfPCell.NO_BORDER
                        sp1 = New PdfPCell(cell2)
                        If j = 0 Then
                            sp1.HorizontalAlignment = Element.ALIGN_LEFT
                        Else
                            sp1.HorizontalAlignment = Element.ALIGN_RIGHT


                            sp1.PaddingRight = 5
                        End If
                        celltext2.AddCell(sp1)
                    Next

                End If
            Next
            ' Writes the rows collected since the last flush, which is either the page break or
            ' the last SUM row.
            doc1.Add(celltext2)
        End If
        ' This flush runs whether or not fee rows were found, so celltext2 is empty before the tax
        ' note is added.
        celltext2.FlushContent()
        ' The note spans all six columns and closes the fee section.
        phrase1 = New Phrase("The Service tax has been calculated @ 14.0%  as per the current prevailing tax rates/laws and is subject to revision with change in governing service tax laws/rules.", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))


        cell2 = New PdfPCell(phrase1)
        cell2.Border = PdfPCell.TOP_BORDER

        ' The copy takes the top border from cell2, and a bottom border width of 0.5 is added to
        ' it.
        sp1 = New PdfPCell(cell2)

        sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        sp1.BorderWidthBottom = 0.5
        sp1.Colspan = 6
        celltext2.AddCell(sp1)

        doc1.Add(celltext2)
        ' The terms always start on a new page, which gets addfooter and then a blank spacer row.
        doc1.NewPage()
        addfooter(writer, str1)
        text1 = New PdfPTable(1)

        Dim widths2() As Single = {540}
        text1.SetTotalWidth(widths2)
        text1.LockedWidth = True
        text1.DefaultCell.Border = PdfPCell.NO_BORDER
        text1.DefaultCell.BorderWidth = 0

        phrase1 = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0

        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.Colspan = 3
        sp1.HorizontalAlignment = Element.ALIGN_CENTER
        text1.AddCell(sp1)

        doc1.Add(text1)
        text1.FlushContent()

        ' The heading is added to text1 after the spacer row was flushed, so only the heading is
        ' printed by the next write.
        paragraph1 = "3.   MISCELLANEOUS TERMS AND CONDITIONS :"
        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.SetLeading(0.0, 2)
        sp1.Colspan = 3
        sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        text1.AddCell(sp1)

        doc1.Add(text1)
        ' The lettered clauses use two columns: a 10-point letter column and a 520-point text
        ' column, 530 points in total.
        Dim widths1() As Single = {10, 520}
        text1 = New PdfPTable(widths1)

        text1.TotalWidth = 530
        text1.LockedWidth = True
        text1.DefaultCell.Border = PdfPCell.NO_BORDER
        text1.DefaultCell.BorderWidth = 0
        text1.WidthPercentage = 100


        ' There are eight letters, a to h, but sparr gets text only for indexes 0 to 6. "h" is
        ' kept for the exit-option clause.
        sparr2 = {"a", "b", "c", "d", "e", "f", "g", "h"}
        sparr = New String(sparr2.Length - 1) {}


        sparr(0) = "The ""Student"" shall have to deposit the Local Post dated cheque(s) for prescribed dates as per the policy."
        sparr(1) = "In case any of the Post dated cheque(s) are dishonoured for any reason whatsoever, the student has to submit a demand draft / Pay Order inclusive of Administrative Charges Rs 500/- (Rupees Five Hundred only) and in addition to this a late fine of Rs 50/- (Rupees Fifty only) per day from due date of PDC, for a maximum period of ten days. The total amount of Demand Draft or Pay Order has to be inclusive of the amount of dishonoured PDC, administrative charges and the late fine as applicable."
        sparr(2) = "Only Demand Draft or Pay order shall be accepted against any dishonoured cheque and the dishonoured cheque shall not be represented under any circumstance."
        sparr(3) = "After ten days the student may be debarred from attending classes till he/she makes full payment. The student shall have no claim for the missed classes. A student may not be debarred from the classes despite no payment even after the 10 days period if the parent assures in writing to pay the fee dues within 20 days from the due date and the centre head accepts in writing, the request & the assurances given by the parent. In this situation the bouncing charges will be rupees hundred (Rs 100/-) per day. If the parent fails to honour his commitment then enrolment & all the rights of the student & the parent shall stand terminated and solrenor shall proceed to recover the fee due by the process of law as well as proceed with complaint under section 139 for the dishonour of the said cheque(s)."
        sparr(4) = "All Communications will be sent to the above mentioned email Address / Mobile / mailing address only and in the event of any change in the above mentioned information, the ""student"" / ""parent""/ ""Guardian"" is required to submit the information to SOLRENOR within 7 days of such a change being effected. SOLRENOR shall not be responsible for any loss of correspondence(s) on account of change in information submitted at the time of enrolment."
        sparr(5) = "The Fee receipt cum invoice shall be issued online within 14 days of payment realization. The  ""student"" / ""parent""/ ""Guardian"" may log on to student account at www.solrenor.com with enrolment No and web access code and download the same."
        sparr(6) = """Enrolment Form"" is filled and signed by the  ""student"" / ""parent""/ ""Guardian"" at the time of enrolling for the above mentioned Course. All the terms & conditions stipulated in the ""Enrolment Form"" are obligatory on part of the  ""student"" / ""parent""/ ""Guardian""."


        ' The loop runs to Length - 2, so only clauses a to g (seven clauses) are printed here.
        ' Clause h is added below only when an exit date is found.
        For i = 0 To sparr2.Length - 2
            celltext2 = New PdfPTable(1)
            celltext2.TotalWidth = 8
            celltext2.LockedWidth = True
            celltext2.DefaultCell.Border = PdfPCell.TOP_BORDER
            celltext2.DefaultCell.BorderWidth = 0.25

            ' Each clause fills one row of the clause table: the letter cell first, then the
            ' justified text cell.
            phrase1 = New Phrase(sparr2(i), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

            cell1 = New PdfPCell(phrase1)
            cell1.Border = PdfPCell.NO_BORDER
            cell1.BorderWidth = 0
            cell1.BorderWidthLeft = 0
            cell1.BorderWidthRight = 0
            cell1.BorderWidthTop = 0
            cell1.BorderWidthBottom = 0
            text1.AddCell(cell1)

            phrase1 = New Phrase(sparr(i), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

            cell1 = New PdfPCell(phrase1)
            cell1.Border = PdfPCell.NO_BORDER
            cell1.BorderWidth = 0
            cell1.BorderWidthLeft = 0
            cell1.BorderWidthRight = 0
            cell1.BorderWidthTop = 0
            cell1.BorderWidthBottom = 0
            cell1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            text1.AddCell(cell1)
        Next

        paragraph1 = ""


        ' iqty picks the exit clause. A value of 3 gives the text for PDCs covering only part of
        ' the curriculum, 1 or 2 gives the standard exit-option text, and any other value adds no
        ' clause h.
        If iqty = 3 Then
            sqlparam(0) = New SqlClient.SqlParameter()
            sqlparam(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
            sqlparam(0).Direction = ParameterDirection.Input
            sqlparam(0).Value = current_regno
            dt2 = New DataTable
            ' Both variants take their date from row 0, column 0 of sp_getrefunddate_pre. The date
            ' is formatted as two-digit day, abbreviated month and four-digit year in the current
            ' culture.
            dt2 = enrcheck("sp_getrefunddate_pre", sqlparam)
            msg1 = ""

            ' A null date or an unparsable date ends in the Catch, leaving msg1 empty so the
            ' clause is left out.
            If dt2.Rows.Count > 0 Then
                Try
                    tempdate = Convert.ToDateTime(dt2.Rows(0)(0))
                    msg1 = tempdate.ToString("dd MMM yyyy")
                Catch ex As Exception

                End Try


            End If
            If msg1 <> "" Then


                ' The clause is built by joining the five parts in order, so the date appears
                ' twice.
                sparr3 = {"Exit Option - The parent has opted for an exit option and have given the PDCs for only Class IX and X Curriculum. The parent specifically agrees to pay the PDCs towards class XI,XII curriculum as mentioned on the Fee Acknowledgement on or Before ", msg1, ". In case parent fails to submit these Fee Instruments by  ", msg1, " the student will be considered exited and all further benefits, scholarships etc will be withdrawn."}
                paragraph1 = String.Concat(sparr3)

                ' The letter "h" and the clause fill the two columns of one row, in the same way
                ' as a to g.
                phrase1 = New Phrase("h", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                cell = New PdfPCell(phrase1)
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                text1.AddCell(cell)

                phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                cell = New PdfPCell(phrase1)
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                text1.AddCell(cell)

            End If
        ElseIf iqty = 2 Or iqty = 1 Then
            sqlparam(0) = New SqlClient.SqlParameter()
            sqlparam(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
            sqlparam(0).Direction = ParameterDirection.Input
            sqlparam(0).Value = current_regno
            dt3 = New DataTable
            dt3 = enrcheck("sp_getrefunddate_pre", sqlparam)
            ' str3 stays empty unless a row with a convertible date comes back. An empty str3
            ' skips the clause, just as an empty msg1 does in the branch for 3.
            Dim str3 As String = ""
            If dt3.Rows.Count > 0 Then
                Try
                    tempdate = Convert.ToDateTime(dt3.Rows(0)(0))
                    str3 = tempdate.ToString("dd MMM yyyy")
                Catch ex As Exception

                End Try

            End If


            If str3 <> "" Then

                ' The single date str3 is repeated five times in the clause.
                sparr3 = {"Exit Option - This Program gives student an option of leaving this course after the completion of class X curriculum provided a written communication is submitted to the SOLRENOR Study center on or before ", str3, " and an acknowledgement is received from SOLRENOR office with the seal and signature of the center Head. In such a case SOLRENOR will not present Any PDC on or after dated ", str3, " and will return these PDCs to the Parent / legal guardian within 180 days of the due date of the Information i.e. ", str3, ". In the event such an intimation is not received by the SOLRENOR Office by ", str3, ", it will be automatically considered that the parent/Legal Guardian wants student to complete the Full term of this course and all PDCs will be payable by the Parent / Legal Guardian. SOLRENOR will not receive any exit intimation after the due date i.e. ", str3, " under any circumstances."}
                paragraph1 = String.Concat(sparr3)

                phrase1 = New Phrase("h", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                cell = New PdfPCell(phrase1)
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                text1.AddCell(cell)

                phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                cell = New PdfPCell(phrase1)
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                text1.AddCell(cell)
            End If
        End If
        ' Writes clauses a to g plus the optional h, then flushes so that the jurisdiction heading
        ' can reuse the same table.
        doc1.Add(text1)
        text1.FlushContent()

        sparr3 = {"4.   JURISDICTION :"}
        paragraph1 = sparr3(0)

        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.SetLeading(0.0, 2)
        sp1.Colspan = 3
        sp1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        text1.AddCell(sp1)
        doc1.Add(text1)
        ' A fresh two-column table with the 10 and 520 widths puts the jurisdiction text in the
        ' text column, with a blank cell in the letter column.
        text1 = New PdfPTable(widths1)

        text1.TotalWidth = 530
        text1.LockedWidth = True
        text1.DefaultCell.Border = PdfPCell.NO_BORDER
        text1.DefaultCell.BorderWidth = 0
        text1.WidthPercentage = 100

        phrase1 = New Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))

        cell1 = New PdfPCell(phrase1)
        cell1.Border = PdfPCell.NO_BORDER
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        text1.AddCell(cell1)

        ' The jurisdiction and arbitration text is fixed and contains no data from the queries.
        paragraph1 = "The registered office of SOLRENOR Limited is at New Delhi. In case of any dispute, student / parents subject to the exclusive jurisdiction of appropriate courts in Delhi / New Delhi only. All Disputes shall be referred to the sole arbitrator appointed by the management of SOLRENOR Limited. The decision of the arbitrator shall be final and binding. The Arbitrator so appointed shall not be incapacitated for reasons of their being the employee of SOLRENOR Limited or its sister concerns, and for reason of having any prior linkage with the company."

        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

        cell1 = New PdfPCell(phrase1)
        cell1.Border = PdfPCell.NO_BORDER
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        cell1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        text1.AddCell(cell1)
        doc1.Add(text1)

        text1.FlushContent()

        ' The photo row has widths 270 blank, 120 photo box, 20 gap and 120 photo box, 530 points
        ' in total.
        Dim widths8() As Single = {270, 120, 20, 120}


        text1 = New PdfPTable(widths8)

        text1.TotalWidth = 530
        text1.LockedWidth = True
        text1.DefaultCell.Border = PdfPCell.NO_BORDER
        text1.DefaultCell.BorderWidth = 0
        text1.WidthPercentage = 100


        paragraph1 = ""

        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.HorizontalAlignment = Element.ALIGN_LEFT
        ' SetLeading(10, 0) gives this blank spacer cell a fixed 10-point line height.
        sp1.SetLeading(10.0, 0.0)
        text1.AddCell(sp1)

        paragraph1 = "Phtograph of Parent / Guardian"
        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

        ' Each photo box gets 1-point border widths on all four sides. The 160-point minimum
        ' height leaves room to paste a photo around the centred caption.
        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 1
        cell1.BorderWidthLeft = 1
        cell1.BorderWidthRight = 1
        cell1.BorderWidthTop = 1
        cell1.BorderWidthBottom = 1
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.TOP_BORDER
        sp1.HorizontalAlignment = Element.ALIGN_CENTER
        sp1.MinimumHeight = 160
        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
        text1.AddCell(sp1)

        paragraph1 = ""

        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.HorizontalAlignment = Element.ALIGN_LEFT
        sp1.SetLeading(10.0, 0.0)
        text1.AddCell(sp1)

        paragraph1 = "Phtograph of Student"
        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 1
        cell1.BorderWidthLeft = 1
        cell1.BorderWidthRight = 1
        cell1.BorderWidthTop = 1
        cell1.BorderWidthBottom = 1
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.TOP_BORDER
        sp1.HorizontalAlignment = Element.ALIGN_CENTER
        sp1.MinimumHeight = 160
        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
        sp1.SetLeading(10.0, 0.0)
        text1.AddCell(sp1)

        ' Puts 10 points of space above the photo row.
        text1.SpacingBefore = 10

        doc1.Add(text1)


        text1.FlushContent()


        ' The signature row has widths of 150 for the company signatory, 230 blank and 150 for the
        ' parent's signature.
        Dim widths9() As Single = {150, 230, 150}


        text1 = New PdfPTable(widths9)

        text1.TotalWidth = 530
        text1.LockedWidth = True
        text1.DefaultCell.Border = PdfPCell.NO_BORDER
        text1.DefaultCell.BorderWidth = 0
        text1.WidthPercentage = 100


        paragraph1 = "For SOLRENOR LIMITED (Authorised Signatory)"

        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.HorizontalAlignment = Element.ALIGN_CENTER
        ' The 100-point minimum height with vertical centring leaves space around the caption for
        ' a handwritten signature.
        sp1.MinimumHeight = 100
        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
        text1.AddCell(sp1)

        paragraph1 = ""

        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.HorizontalAlignment = Element.ALIGN_LEFT
        text1.AddCell(sp1)

        paragraph1 = "Signature of Parent / Guardian"
        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.HorizontalAlignment = Element.ALIGN_CENTER
        sp1.MinimumHeight = 100
        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
        text1.AddCell(sp1)

        doc1.Add(text1)
        text1.FlushContent()

        Dim widths10() As Single = {530}


        text1 = New PdfPTable(widths10)

        text1.TotalWidth = 530
        text1.LockedWidth = True
        text1.DefaultCell.Border = PdfPCell.NO_BORDER
        text1.DefaultCell.BorderWidth = 0
        text1.WidthPercentage = 100


        ' This is a single full-width row with a 100-point minimum height, and it holds the
        ' validity note.
        paragraph1 = "* Valid only if signed and sealed by the SOLRENOR office"

        phrase1 = New Phrase(paragraph1, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

        cell1 = New PdfPCell(phrase1)
        cell1.BorderWidth = 0
        cell1.BorderWidthLeft = 0
        cell1.BorderWidthRight = 0
        cell1.BorderWidthTop = 0
        cell1.BorderWidthBottom = 0
        sp1 = New PdfPCell(cell1)
        cell1.Border = PdfPCell.NO_BORDER
        sp1.MinimumHeight = 100
        sp1.HorizontalAlignment = Element.ALIGN_LEFT
        sp1.VerticalAlignment = Element.ALIGN_MIDDLE
        text1.AddCell(sp1)
        ' This is the method's last write; doc1 is not closed here.
        doc1.Add(text1)


    End Sub

End Class
