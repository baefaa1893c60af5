' Builds the body of an enrolment contract PDF for the current enrolment number. It queries stored
' procedures through global1.enrcheck and lays the results out as iTextSharp tables in a document
' supplied by the caller. The single method first reads the company details, the enrolment report
' row and the program data, and returns early if the report is empty or carries an error. It then
' writes, in order: the preamble, the student and program details, the fee and installment table,
' the miscellaneous terms, the jurisdiction clause, the photo boxes and the signature blocks.
' Tables are reused from block to block, so each one is added to the document and then flushed so
' its rows are not rendered again. Page breaks are forced before the fee table, optionally after
' the 40th fee row, and before the terms section.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Writes the contract sections into doc1 and uses writer only to pass it to the footer
    ''' routines. doc1 and writer are typed Object, so every member call on them binds at run time,
    ''' and doc1 must expose Add, NewPage, IsOpen and Open. ccode selects the company whose name and
    ''' address are printed. The enrolment number comes from current_regno rather than from a
    ''' parameter, so it must be set before this method is called.
    ''' </summary>
    Private Sub createECtopUQ(ByRef doc1 As Object, ByRef writer As Object, ByVal ccode As Object)
        Dim pcell As PdfPCell
        Dim table As PdfPTable
        Dim mcell, cell As PdfPCell
        Dim phrase As Phrase
        Dim c As String
        Dim Widths() As Single
        Dim sp(), sp1() As SqlClient.SqlParameter
        ' dt4 holds the company row, dt the enrolment report row, dty the program years, dtg the
        ' centre and GSTIN, dt3 the program name and dtz the fee rows.
        Dim dt, dtg, dty, dtz, dt3, dt4 As DataTable
        Dim bmc1 As PdfPCell
        Dim slans() As String
        Dim cc As String
        Dim sanssp() As String
        Dim sanss() As String
        Dim currsession As String
        Dim progtype As Integer = 0
        Dim phs As Phrase
        Dim table3 As PdfPTable
        ' Single-column header table fixed at 540 points. LockedWidth makes iTextSharp use
        ' TotalWidth instead of a percentage of the page width.
        table = New PdfPTable(1)
        With table
            .SetTotalWidth(New Single() {540})
        End With
        table.LockedWidth = True
        table.DefaultCell.Border = PdfPCell.NO_BORDER
        table.DefaultCell.BorderWidth = 0
        phrase = New Phrase("ENROLMENT  CONTRACT ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.Colspan = 3
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        table.AddCell(cell)

        ' The subtitle is printed in red (RGB 196, 23, 27), the same colour used further down for
        ' values filled in from the database.
        phrase = New Phrase("(Pursuant to Rule 6 of Point of Taxation Rules, 2011) ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.Colspan = 3
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        table.AddCell(cell)
        ' progyear stays "0" when sp_getprogramyears returns no row. The preamble then reads "for
        ' a period of about 0 years" and the duration field reads "0 Years".
        Dim progyear As String = "0"
        ' One-element parameter array reused for every procedure call in this method. sp(0) is
        ' replaced before each call, so each call sends only the parameter just built.
        ReDim sp(0)
        sp(0) = New SqlParameter
        sp(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        sp(0).Direction = ParameterDirection.Input
        sp(0).Value = ccode
        dt4 = New DataTable
        ' Column 0 of the first row is taken as the provider name and column 1 as its address.
        ' Both stay empty strings when no row comes back, which leaves blanks in the preamble and
        ' in the provider block.
        dt4 = global1.enrcheck("sp_getcompanyaddress1", sp)
        Dim address, rname As String
        address = ""
        rname = ""

        If dt4.Rows.Count > 0 Then

            rname = dt4.Rows(0)(0).ToString
            address = dt4.Rows(0)(1).ToString
            ' writer and the address are handed to addfooterUQ here, and only when a company row
            ' exists. The later page breaks call addfooter instead.
            addfooterUQ(writer, address)


        End If

        sp(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sp(0).Direction = ParameterDirection.Input
        sp(0).Value = current_regno
        dt = New DataTable
        ' The first row of this result feeds most of the contract. For example, column 13 is
        ' printed as the student name, 14 as the parent name and 16 as the address. Column 7 is
        ' passed on as the program code and column 21 is read as the program type.
        dt = global1.enrcheck("sp_getenoreport", sp)

        If dt.Rows.Count > 0 Then

            ' A first column that contains "Error" anywhere is treated as a message from the
            ' procedure. It is shown and the method returns before anything is added to doc1,
            ' although the footer call above may already have run.
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Exit Sub
            End If
            ' progtype later decides whether the exit-option clause h can appear (values 2, 3 or
            ' 4). Column 21 must therefore hold text that CInt can convert, or the conversion
            ' throws.
            progtype = CInt(dt.Rows(0)(21).ToString)


            sp(0) = New SqlParameter
            sp(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
            sp(0).Direction = ParameterDirection.Input
            sp(0).Value = dt.Rows(0)(7).ToString
            dty = New DataTable
            ' The program code from column 7 of the report row is sent as @pc. Only the first
            ' column of the first returned row is used, as the number of years.
            dty = global1.enrcheck("sp_getprogramyears", sp)
            Dim yy As String = ""
            If dty.Rows.Count > 0 Then

                progyear = dty.Rows(0)(0).ToString
            End If


            ' The preamble pieces are joined by String.Concat. The date in column 12 is printed
            ' with the en-US long date pattern "D" (weekday, month name, day and year), whatever
            ' the machine culture. In the column 16 address, the literal " /  /  /  / " is
            ' replaced by an underline, so an empty address leaves a blank to fill in by hand.
            slans = {"       This contract is executed on ", System.Convert.ToDateTime(dt.Rows(0)(12)).ToString("D", System.Globalization.CultureInfo.CreateSpecificCulture("en-US")), "  between ", rname, ",", address, " and Mr.", dt.Rows(0)(14).ToString, " (Name of Parent / Guardian)  S/D/o Sri. _____________________________________  resident of ", Replace(dt.Rows(0)(16).ToString, " /  /  /  / ", "______________________"), " herein after referred to as  "" Parent / Guardian"" of the ""Student""  for a period of about ", progyear, " years and as per the terms and conditions specified."}
            cc = String.Concat(slans)
            phrase = New Phrase(cc, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pcell = New PdfPCell(phrase)
            pcell.BorderWidth = 0
            pcell.BorderWidthBottom = 0
            pcell.BorderWidthLeft = 0
            pcell.BorderWidthRight = 0
            pcell.BorderWidthTop = 0

            cell = New PdfPCell(pcell)
            pcell.Border = PdfPCell.NO_BORDER
            ' SetLeading(0, 2) sets the line spacing to twice the font size, so the 10 point
            ' preamble gets a 20 point line height.
            cell.SetLeading(0.0, 2.0)
            cell.Colspan = 3
            cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            table.AddCell(cell)
            cc = "1.   STUDENT / PROGRAM DETAILS."
            phrase = New Phrase(cc, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pcell = New PdfPCell(phrase)
            pcell.BorderWidth = 0
            pcell.BorderWidthBottom = 0
            pcell.BorderWidthLeft = 0
            pcell.BorderWidthRight = 0
            pcell.BorderWidthTop = 0

            cell = New PdfPCell(pcell)
            pcell.Border = PdfPCell.NO_BORDER
            cell.SetLeading(0.0, 2.0)
            cell.Colspan = 3
            cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            table.AddCell(cell)
            cc = "The details of the ""Student's"" Enrolment, Course, Program fees, duration of the course and other relevant details shall be as under:"
            phrase = New Phrase(cc, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pcell = New PdfPCell(phrase)
            pcell.BorderWidth = 0
            pcell.BorderWidthBottom = 0
            pcell.BorderWidthLeft = 0
            pcell.BorderWidthRight = 0
            pcell.BorderWidthTop = 0

            cell = New PdfPCell(pcell)
            pcell.Border = PdfPCell.NO_BORDER
            cell.Colspan = 3
            cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            table.AddCell(cell)
        Else
            Exit Sub
        End If
        ' When sp_getenoreport returns no rows, the method leaves before the header table is
        ' added, as in the error case, since later sections read dt.Rows(0).
        doc1.Add(table)
        ' FlushContent empties the header table after it has been rendered. When the section 2
        ' heading is appended to the same table further down, adding it again prints only those
        ' new rows.
        table.FlushContent()

        ' These are relative column widths. With TotalWidth locked at 530, the three columns are
        ' scaled from their total of 540, so the first column becomes 40 × 530 / 540 ≈ 39.3 points
        ' wide.
        Widths = New Single() {40, 200, 300}
        Dim table1 As New PdfPTable(Widths)
        table1.TotalWidth = 530
        table1.LockedWidth = True
        table1.DefaultCell.Border = PdfPCell.NO_BORDER
        table1.DefaultCell.BorderWidth = 0
        table1.WidthPercentage = 100
        ' Header row of three columns: "S. No." fills column one and "Particulars" spans the other
        ' two, both on the light background that marks headings.
        sanss = {"S. No.", "Particulars"}
        ' sanssp is sized to match sanss so that index tt2 pairs a label with its value. Header
        ' rows leave it unused.
        sanssp = New String(sanss.Length - 1) {}


        phrase = New Phrase(sanss(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        pcell.Border = PdfPCell.TOP_BORDER
        pcell.PaddingBottom = 5
        pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        pcell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        table1.AddCell(pcell)
        phs = New Phrase(sanss(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        mcell = New PdfPCell(phs)
        mcell.HorizontalAlignment = Element.ALIGN_CENTER
        mcell.Border = PdfPCell.TOP_BORDER
        mcell.PaddingBottom = 5
        mcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        mcell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        bmc1 = New PdfPCell(mcell)
        bmc1.Colspan = 2
        bmc1.HorizontalAlignment = Element.ALIGN_CENTER
        table1.AddCell(bmc1)
        ' Each block is added and then flushed. Add renders the rows now, and FlushContent removes
        ' them so the next block added through table1 does not repeat them.
        doc1.Add(table1)
        table1.FlushContent()

        ' Section i heading row, built the same way as the header row above.
        sanss = {"i", "Details of Education Provider"}
        sanssp = New String(sanss.Length - 1) {}
        phrase = New Phrase(sanss(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        pcell.Border = PdfPCell.TOP_BORDER
        pcell.PaddingBottom = 5
        pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        pcell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        table1.AddCell(pcell)
        phs = New Phrase(sanss(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        mcell = New PdfPCell(phs)
        mcell.HorizontalAlignment = Element.ALIGN_CENTER
        mcell.Border = PdfPCell.TOP_BORDER
        mcell.PaddingBottom = 5
        mcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        mcell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        bmc1 = New PdfPCell(mcell)
        bmc1.Colspan = 2
        bmc1.HorizontalAlignment = Element.ALIGN_CENTER
        table1.AddCell(bmc1)
        doc1.Add(table1)
        table1.FlushContent()

        ' Label/value rows: each label spans two columns, right-aligned, and its value sits in the
        ' third column, left-aligned in red, so every pair fills one three-column row.
        sanss = {"Full Name of Education Provider", "Head Office Address"}
        sanssp = New String(sanss.Length - 1) {}
        sanssp(0) = rname
        sanssp(1) = address

        For tt2 As Short = 0 To sanss.Length - 1

            phrase = New Phrase(sanss(tt2), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pcell = New PdfPCell(phrase)
            pcell.HorizontalAlignment = Element.ALIGN_RIGHT
            pcell.Border = PdfPCell.TOP_BORDER
            pcell.PaddingBottom = 5
            pcell.Colspan = 2
            pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
            table1.AddCell(pcell)
            phs = New Phrase(sanssp(tt2), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
            mcell = New PdfPCell(phs)
            mcell.HorizontalAlignment = Element.ALIGN_CENTER
            mcell.Border = PdfPCell.TOP_BORDER
            mcell.PaddingBottom = 5
            mcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
            bmc1 = New PdfPCell(mcell)
            bmc1.HorizontalAlignment = Element.ALIGN_LEFT
            table1.AddCell(bmc1)
        Next
        doc1.Add(table1)
        table1.FlushContent()

        ' Section ii heading row: the numeral goes in column one and the title spans two columns.
        sanss = {"ii", "Details of ""Student"" / ""Parent"" / ""Guardian"""}
        sanssp = New String(sanss.Length - 1) {}
        phrase = New Phrase(sanss(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        pcell.Border = PdfPCell.TOP_BORDER
        pcell.PaddingBottom = 5
        pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        pcell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        table1.AddCell(pcell)
        phs = New Phrase(sanss(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        mcell = New PdfPCell(phs)
        mcell.HorizontalAlignment = Element.ALIGN_CENTER
        mcell.Border = PdfPCell.TOP_BORDER
        mcell.PaddingBottom = 5
        mcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        mcell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        bmc1 = New PdfPCell(mcell)
        bmc1.Colspan = 2
        bmc1.HorizontalAlignment = Element.ALIGN_CENTER
        table1.AddCell(bmc1)
        doc1.Add(table1)
        table1.FlushContent()

        ' Ten labels paired by index with the ten values set below. The two arrays must keep the
        ' same length and order, because the loop walks sanss and reads sanssp at the same index.
        sanss = {"Full Name of  the ""Student""", "Date of birth (DD-MMM-YYYY) of the ""Student""", "Sex", "Permanant Address", "Enrolment Number", "Registration Number", """Student"" ID", "Email ID of ""Student""", "Contact Number", "Full name of ""Parent/Guardian"""}
        sanssp = New String(sanss.Length - 1) {}

        sanssp(0) = dt.Rows(0)(13).ToString
        ' An empty column 17 prints an empty date. Otherwise the text is parsed by
        ' Convert.ToDateTime under the current culture and reformatted as dd-MMM-yyyy: two-digit
        ' day, abbreviated month name and four-digit year.
        If dt.Rows(0)(17).ToString = "" Then
            sanssp(1) = ""
        Else
            sanssp(1) = System.Convert.ToDateTime(dt.Rows(0)(17).ToString).ToString("dd-MMM-yyyy")
        End If

        sanssp(2) = dt.Rows(0)(18).ToString
        ' Here the address placeholder " /  /  /  / " is removed entirely, rather than replaced by
        ' an underline as in the preamble.
        sanssp(3) = Replace(dt.Rows(0)(16).ToString, " /  /  /  / ", "")
        sanssp(4) = dt.Rows(0)(0).ToString
        sanssp(5) = dt.Rows(0)(1).ToString
        sanssp(6) = dt.Rows(0)(2).ToString
        sanssp(7) = dt.Rows(0)(20).ToString
        sanssp(8) = dt.Rows(0)(19).ToString
        sanssp(9) = dt.Rows(0)(14).ToString

        For tt2 As Short = 0 To sanss.Length - 1

            phrase = New Phrase(sanss(tt2), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pcell = New PdfPCell(phrase)
            pcell.HorizontalAlignment = Element.ALIGN_RIGHT
            pcell.Border = PdfPCell.TOP_BORDER
            pcell.PaddingBottom = 5
            pcell.Colspan = 2
            pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
            table1.AddCell(pcell)
            phs = New Phrase(sanssp(tt2), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
            mcell = New PdfPCell(phs)
            mcell.HorizontalAlignment = Element.ALIGN_CENTER
            mcell.Border = PdfPCell.TOP_BORDER
            mcell.PaddingBottom = 5
            mcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
            bmc1 = New PdfPCell(mcell)
            bmc1.HorizontalAlignment = Element.ALIGN_LEFT
            table1.AddCell(bmc1)
        Next
        doc1.Add(table1)
        table1.FlushContent()

        ' Section iii heading row, in the same layout as the earlier section headings.
        sanss = {"iii", "Program / Centre related information"}
        sanssp = New String(sanss.Length - 1) {}
        phrase = New Phrase(sanss(0), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        pcell.Border = PdfPCell.TOP_BORDER
        pcell.PaddingBottom = 5
        pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        pcell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        table1.AddCell(pcell)
        phs = New Phrase(sanss(1), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        mcell = New PdfPCell(phs)
        mcell.HorizontalAlignment = Element.ALIGN_CENTER
        mcell.Border = PdfPCell.TOP_BORDER
        mcell.PaddingBottom = 5
        mcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        mcell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        bmc1 = New PdfPCell(mcell)
        bmc1.Colspan = 2
        bmc1.HorizontalAlignment = Element.ALIGN_CENTER
        table1.AddCell(bmc1)
        doc1.Add(table1)
        table1.FlushContent()

        ' The values for these five labels come from four sources: index 0 from sp_getpcnamef,
        ' index 1 from progyear, index 2 from the report row, and indexes 3 and 4 from
        ' sp_EContract_Get_GSTR.
        sanss = {"Full Name of  Program", "Duration of Program", "Course commencement(MMM-YYYY)", "Study centre", "GSTIN No"}
        sanssp = New String(sanss.Length - 1) {}

        sanssp(1) = progyear + " Years"
        ' Commencement text: when column 10 is non-empty, the nine characters starting at index 2
        ' are taken, so that value must be at least 11 characters long. For a 12-character value,
        ' characters 3 to 11 are printed. Otherwise column 8 is used, and an empty string when
        ' both columns are empty.
        If dt.Rows(0)(10).ToString.Length > 0 Then
            sanssp(2) = dt.Rows(0)(10).ToString.Substring(2, 9)
        Else
            If dt.Rows(0)(8).ToString <> "" Then
                sanssp(2) = dt.Rows(0)(8).ToString
            Else
                sanssp(2) = ""
            End If
        End If
        ' A separate parameter array is built here, and its value is read from
        ' global1.current_regno.
        ReDim sp1(0)
        sp1(0) = New SqlParameter
        sp1(0) = New SqlParameter("@Eno", SqlDbType.NVarChar, 20)
        sp1(0).Direction = ParameterDirection.Input
        sp1(0).Value = global1.current_regno
        dtg = New DataTable
        dtg = global1.enrcheck("sp_EContract_Get_GSTR", sp1)
        ' Column 0 of the first row fills the study centre and column 1 the GSTIN. With no row,
        ' both print empty.
        If dtg.Rows.Count > 0 Then
            sanssp(3) = dtg.Rows(0)(0).ToString
            sanssp(4) = dtg.Rows(0)(1).ToString
        Else

            sanssp(3) = ""
            sanssp(4) = ""

        End If

        ' The program code is sent again, this time to sp_getpcnamef for the program's full name.
        ' When no row returns, sanssp(0) is left unassigned.
        sp(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
        sp(0).Direction = ParameterDirection.Input
        sp(0).Value = dt.Rows(0)(7).ToString
        dt3 = New DataTable
        dt3 = global1.enrcheck("sp_getpcnamef", sp)
        If dt3.Rows.Count > 0 Then
            sanssp(0) = dt3.Rows(0)(0)

        End If

        For tt2 As Short = 0 To sanss.Length - 1
            phrase = New Phrase(sanss(tt2), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pcell = New PdfPCell(phrase)
            pcell.HorizontalAlignment = Element.ALIGN_RIGHT
            pcell.Border = PdfPCell.TOP_BORDER
            pcell.PaddingBottom = 5
            pcell.Colspan = 2

            ' This last details block also draws a 0.5 point bottom border on each cell, closing
            ' the table visually.
            pcell.BorderWidthBottom = 0.5
            pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
            table1.AddCell(pcell)
            phs = New Phrase(sanssp(tt2), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
            mcell = New PdfPCell(phs)
            mcell.HorizontalAlignment = Element.ALIGN_CENTER
            mcell.Border = PdfPCell.TOP_BORDER
            mcell.PaddingBottom = 5
            mcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
            bmc1 = New PdfPCell(mcell)
            bmc1.HorizontalAlignment = Element.ALIGN_LEFT
            bmc1.BorderWidthBottom = 0.5
            table1.AddCell(bmc1)
        Next

        ' table1 is not flushed here because it is replaced by a new six-column table before it is
        ' used again.
        doc1.Add(table1)



        ' The section 2 heading and introduction are appended to the header table that was flushed
        ' earlier, so the Add below renders just these two rows.
        cc = "2.   DETAILS ABOUT THE COURSE FEE, SCHOLARSHIPS / WAIVERS AND PAYMENT SCHEDULE:"
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.SetLeading(0.0, 2.0)
        cell.Colspan = 3
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        table.AddCell(cell)

        ' Column 3 of the report row is inserted as the fee plan name.
        cc = "The details of the Course fees (Fee Plan :" & dt.Rows(0)(3).ToString & "), Scholarship / Fee waivers / reward offerred and the payment schedule for the program selected by you for the ""Student"" is as follows:"

        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.Colspan = 3
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        table.AddCell(cell)


        doc1.Add(table)

        ' Forces the fee table onto a new page. If doc1 is already open, a new page is started,
        ' addfooter is called with the address and a one-cell blank table adds a gap at the top.
        ' If doc1 is not open, it is opened, with no page break or spacer.
        If doc1.IsOpen = True Then
            doc1.NewPage()
            addfooter(writer, address)
            table = New PdfPTable(1)
            With table
                .SetTotalWidth(New Single() {540})
            End With
            table.LockedWidth = True
            table.DefaultCell.Border = PdfPCell.NO_BORDER
            table.DefaultCell.BorderWidth = 0
            phrase = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pcell = New PdfPCell(phrase)
            pcell.BorderWidth = 0
            pcell.BorderWidthBottom = 0
            pcell.BorderWidthLeft = 0
            pcell.BorderWidthRight = 0
            pcell.BorderWidthTop = 0

            cell = New PdfPCell(pcell)
            pcell.Border = PdfPCell.NO_BORDER
            cell.Colspan = 3
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            table.AddCell(cell)

            doc1.add(table)
        Else
            doc1.Open()

        End If

        ' Six columns that sum to exactly 530 points (205 + 5 × 65), so no scaling occurs. Every
        ' fee line must supply a total colspan of six to complete its row.
        Widths = New Single() {205, 65, 65, 65, 65, 65}
        table1 = New PdfPTable(Widths)
        table1.TotalWidth = 530
        table1.LockedWidth = True
        table1.DefaultCell.Border = PdfPCell.NO_BORDER
        table1.DefaultCell.BorderWidth = 0
        table1.WidthPercentage = 100
        ' Column headings for the fee table. They are written only when sp_getecontractdetails
        ' returns rows.
        sanss = {"Fee Head", "Actual Amount", "Waiver / Schol", "Fee Payable", "Service Tax", "Amount to Pay"}
        sanssp = New String(sanss.Length - 1) {}




        sp(0) = New SqlParameter
        sp(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sp(0).Direction = ParameterDirection.Input
        sp(0).Value = current_regno
        dtz = New DataTable
        ' Each returned row carries a type marker in column 10. "SUM" rows give the totals and
        ' "NET" rows give an installment's payment mode, date and net amount; any other value is
        ' an itemised fee line.
        dtz = global1.enrcheck("sp_getecontractdetails", sp)
        If dtz.Rows.Count > 0 Then

            For tt2 As Short = 0 To sanss.Length - 1
                ' The headings are bold 8 point. The first column (the fee head) is left-aligned
                ' and the five amount columns are right-aligned.
                phrase = New Phrase(sanss(tt2), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                pcell = New PdfPCell(phrase)
                If tt2 = 0 Then
                    pcell.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    pcell.HorizontalAlignment = Element.ALIGN_RIGHT
                End If

                pcell.Border = PdfPCell.TOP_BORDER
                pcell.PaddingBottom = 5
                pcell.BorderWidthBottom = 0.5
                pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
                table1.AddCell(pcell)
            Next
            ' currsession remembers the last installment heading written, so a heading is printed
            ' only when column 9 changes between consecutive rows.
            currsession = ""

            For tt2 As Short = 0 To dtz.Rows.Count - 1
                ' At the 40th fee row (index 39), the rows built so far are rendered and flushed,
                ' and a new page starts with a blank spacer table; this happens once per contract.
                ' Rows from index 39 on continue into the emptied table1, without a heading row.
                ' If doc1 is closed, it is only opened and the rows stay in table1.
                If tt2 = 39 Then

                    If doc1.IsOpen = True Then

                        doc1.Add(table1)
                        table1.FlushContent()
                        doc1.NewPage()


                        table = New PdfPTable(1)
                        With table
                            .SetTotalWidth(New Single() {540})
                        End With
                        table.LockedWidth = True
                        table.DefaultCell.Border = PdfPCell.NO_BORDER
                        table.DefaultCell.BorderWidth = 0
                        phrase = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                        pcell = New PdfPCell(phrase)
                        pcell.BorderWidth = 0
                        pcell.BorderWidthBottom = 0
                        pcell.BorderWidthLeft = 0
                        pcell.BorderWidthRight = 0
                        pcell.BorderWidthTop = 0

                        cell = New PdfPCell(pcell)
                        pcell.Border = PdfPCell.NO_BORDER
                        cell.Colspan = 3
                        cell.HorizontalAlignment = Element.ALIGN_CENTER
                        table.AddCell(cell)

                        doc1.add(table)
                    Else
                        doc1.Open()
                    End If


                End If

                ' A totals row renders five label/amount lines. Each line is made of a two-column
                ' label, a one-column amount and a three-column blank cell, which fills all six
                ' columns. The block is then rendered and flushed immediately.
                If dtz.Rows(tt2)(10).ToString = "SUM" Then


                    sanss = {"Gross Fee (Without Scholarship) INR ", "Scholarship / Waiver awarded INR ", "Net Fee (after Scholarship/Waiver) INR ", "Service Tax + Cess INR ", "Total fees Payable INR "}
                    sanssp = New String(sanss.Length - 1) {}

                    sanssp(0) = dtz.Rows(tt2)(1).ToString
                    sanssp(1) = dtz.Rows(tt2)(2).ToString
                    sanssp(2) = dtz.Rows(tt2)(3).ToString
                    sanssp(3) = dtz.Rows(tt2)(4).ToString
                    sanssp(4) = dtz.Rows(tt2)(5).ToString

                    For bt As Short = 0 To sanss.Length - 1
                        ' Even indexes (0, 2, 4) print in red and odd indexes (1, 3) in blue.
                        ' Gross, net and total therefore share one colour, and the scholarship and
                        ' tax lines share the other.
                        If bt Mod 2 = 0 Then
                            phrase = New Phrase(sanss(bt), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
                        Else

                            phrase = New Phrase(sanss(bt), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(23, 27, 196)))
                        End If
                        pcell = New PdfPCell(phrase)
                        pcell.HorizontalAlignment = Element.ALIGN_RIGHT
                        pcell.Border = PdfPCell.NO_BORDER
                        pcell.PaddingBottom = 5
                        pcell.Colspan = 2
                        pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
                        table1.AddCell(pcell)


                        If bt Mod 2 = 0 Then
                            ' Each amount must convert with CInt, which throws on empty text and
                            ' rounds fractional text to the nearest integer, half to even, so
                            ' "1500.5" gives 1500. "##,##,##0" groups digits by the current
                            ' culture's group sizes, so under en-US 125000 prints as "125,000".
                            phrase = New Phrase(Format(CInt(sanssp(bt)), "##,##,##0"), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
                        Else

                            phrase = New Phrase(Format(CInt(sanssp(bt)), "##,##,##0"), FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(23, 27, 196)))
                        End If
                        pcell = New PdfPCell(phrase)
                        pcell.HorizontalAlignment = Element.ALIGN_RIGHT
                        pcell.Border = PdfPCell.NO_BORDER
                        pcell.PaddingBottom = 5
                        pcell.Colspan = 1
                        pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
                        table1.AddCell(pcell)
                        phrase = New Phrase("", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                        pcell = New PdfPCell(phrase)
                        pcell.HorizontalAlignment = Element.ALIGN_RIGHT
                        pcell.Border = PdfPCell.NO_BORDER
                        pcell.PaddingBottom = 5

                        pcell.Colspan = 3
                        pcell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
                        table1.AddCell(pcell)
                    Next
                    doc1.Add(table1)
                    table1.FlushContent()


                ElseIf dtz.Rows(tt2)(10).ToString = "NET" Then
                    Widths = New Single() {205, 65, 65, 65, 65, 65}
                    table3 = New PdfPTable(Widths)
                    table3.TotalWidth = 530
                    table3.LockedWidth = True
                    table3.DefaultCell.Border = PdfPCell.NO_BORDER
                    table3.DefaultCell.BorderWidth = 0
                    table3.WidthPercentage = 100
                    ' A NET row becomes one six-column line: the payment mode from column 11 in
                    ' one column, the installment date from column 7 across three, and the net
                    ' amount from column 5 across two. The amount is printed as stored, without
                    ' number formatting.
                    phs = New Phrase("Payment Mode : " + dtz.Rows(tt2)(11).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
                    mcell = New PdfPCell(phs)

                    mcell.PaddingBottom = 5
                    bmc1 = New PdfPCell(mcell)
                    bmc1.HorizontalAlignment = Element.ALIGN_LEFT
                    bmc1.Border = PdfPCell.TOP_BORDER
                    bmc1.BorderWidthBottom = 0.5
                    bmc1.BorderWidthTop = 0
                    bmc1.Colspan = 1
                    table1.AddCell(bmc1)
                    phs = New Phrase("Installment Date : " + dtz.Rows(tt2)(7).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    mcell = New PdfPCell(phs)

                    mcell.PaddingBottom = 5
                    bmc1 = New PdfPCell(mcell)
                    bmc1.HorizontalAlignment = Element.ALIGN_LEFT
                    bmc1.Border = PdfPCell.TOP_BORDER
                    bmc1.BorderWidthBottom = 0.5
                    bmc1.BorderWidthTop = 0

                    bmc1.Colspan = 3
                    table1.AddCell(bmc1)
                    phs = New Phrase("Net Amount : " + dtz.Rows(tt2)(5).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
                    mcell = New PdfPCell(phs)

                    mcell.PaddingBottom = 5
                    bmc1 = New PdfPCell(mcell)
                    bmc1.HorizontalAlignment = Element.ALIGN_RIGHT
                    bmc1.Border = PdfPCell.TOP_BORDER

                    bmc1.BorderWidthBottom = 0.5
                    bmc1.BorderWidthTop = 0
                    bmc1.Colspan = 2

                    table1.AddCell(bmc1)



                Else



                    ' Writes an installment heading spanning all six columns when column 9 differs
                    ' from the previous row's value. For column 9 values "1", "1", "2", "1", a
                    ' heading appears before the first, third and fourth rows.
                    If currsession <> "Installment : " + dtz.Rows(tt2)(9).ToString Then
                        phs = New Phrase("Installment : " + dtz.Rows(tt2)(9).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(0, 23, 247)))
                        mcell = New PdfPCell(phs)
                        mcell.Border = PdfPCell.NO_BORDER

                        mcell.BorderWidthBottom = 0
                        mcell.BorderWidthTop = 0
                        bmc1 = New PdfPCell(mcell)
                        bmc1.HorizontalAlignment = Element.ALIGN_LEFT
                        bmc1.Border = PdfPCell.NO_BORDER
                        bmc1.BorderWidthBottom = 0
                        bmc1.BorderWidthTop = 0
                        bmc1.Colspan = 6
                        table1.AddCell(bmc1)
                        currsession = "Installment : " + dtz.Rows(tt2)(9).ToString
                    End If
                    ' Detail rows print dtz columns 0 to 5 without formatting, one cell for each
                    ' of the six columns of Widths, whatever labels sanss holds after a SUM row.
                    For bt As Short = 0 To Widths.Length - 1

                        ' Amounts in detail rows are printed in red 8 point. Column 0 is
                        ' left-aligned; the others are right-aligned with 5 points of right
                        ' padding.
                        phs = New Phrase(dtz.Rows(tt2)(bt).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
                        mcell = New PdfPCell(phs)
                        mcell.Border = PdfPCell.NO_BORDER

                        bmc1 = New PdfPCell(mcell)

                        If bt = 0 Then
                            bmc1.HorizontalAlignment = Element.ALIGN_LEFT
                        Else
                            bmc1.HorizontalAlignment = Element.ALIGN_RIGHT
                            bmc1.PaddingRight = 5
                        End If
                        table1.AddCell(bmc1)
                    Next
                End If
            Next
            ' Renders the fee rows added since the last flush: the rows after the last totals
            ' block, or after the page break at index 39.
            doc1.Add(table1)

        End If
        ' This runs whether or not fee rows existed. With an empty result, table1 has no rows and
        ' the tax note below becomes its only row.
        table1.FlushContent()
        ' The rate text comes from STRATE and is concatenated as-is into the note, which spans all
        ' six columns.
        phs = New Phrase("The Service tax has been calculated @" & STRATE & "%  as per the current prevailing tax rates/laws and is subject to revision with change in governing service tax laws/rules.", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
        mcell = New PdfPCell(phs)
        mcell.Border = PdfPCell.TOP_BORDER

        bmc1 = New PdfPCell(mcell)
        bmc1.HorizontalAlignment = Element.ALIGN_JUSTIFIED

        bmc1.BorderWidthBottom = 0.5
        bmc1.Colspan = 6
        table1.AddCell(bmc1)
        doc1.add(table1)
        ' Forces the terms section onto a new page, with addfooter and a blank spacer table, as
        ' before the fee table.
        doc1.NewPage()
        addfooter(writer, address)
        table = New PdfPTable(1)
        With table
            .SetTotalWidth(New Single() {540})
        End With
        table.LockedWidth = True
        table.DefaultCell.Border = PdfPCell.NO_BORDER
        table.DefaultCell.BorderWidth = 0
        phrase = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.Colspan = 3
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        table.AddCell(cell)

        doc1.add(table)

        ' The spacer is flushed so the section 3 heading added next renders alone.
        table.FlushContent()
        cc = "3.   MISCELLANEOUS TERMS AND CONDITIONS :"
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.SetLeading(0.0, 2.0)
        cell.Colspan = 3
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        table.AddCell(cell)


        doc1.add(table)

        ' Two-column terms table: a 10 point column for the clause letter and a 520 point column
        ' for its text.
        Widths = New Single() {10, 520}
        table = New PdfPTable(Widths)
        table.TotalWidth = 530
        table.LockedWidth = True
        table.DefaultCell.Border = PdfPCell.NO_BORDER
        table.DefaultCell.BorderWidth = 0
        table.WidthPercentage = 100
        ' Eight letters but only seven clause texts. The fixed clauses a to g use sanssp(0) to
        ' sanssp(6), while h is written separately below, only for the exit option.
        sanss = {"a", "b", "c", "d", "e", "f", "g", "h"}
        sanssp = New String(sanss.Length - 1) {}

        sanssp(0) = "The  ""parent""/ ""Guardian""  shall have to deposit the Local Post dated cheque(s) for prescribed dates as per the policy."
        sanssp(1) = "In case any of the Post dated cheque(s) are dishonoured for any reason whatsoever, the student has to submit a demand draft / Pay Order / NEFT inclusive of Administrative Charges Rs 500/- (Rupees Five Hundred only) and in addition to this a late fine of Rs 50/- (Rupees Fifty only) per day from due date of PDC, for a maximum period of ten days. The total amount of Demand Draft or Pay Order or NEFT has to be inclusive of the amount of dishonoured PDC, administrative charges and the late fine as applicable."
        sanssp(2) = "Only Demand Draft or Pay order or NEFT shall be accepted against any dishonoured cheque and the dishonoured cheque shall not be represented under any circumstance."
        sanssp(3) = "After ten days the student may be debarred from attending classes till he/she makes full payment. The student shall have no claim for the missed classes. A student may not be debarred from the classes despite no payment even after the 10 days period if the parent assures in writing to pay the fee dues within 20 days from the due date and the centre head accepts in writing, the request & the assurances given by the parent. In this situation the bouncing charges will be rupees hundred (Rs 100/-) per day. If the parent fails to honour his commitment then enrolment & all the rights of the student & the parent shall stand terminated and sample institute shall proceed to recover the fee due by the process of law as well as proceed with complaint under section 139 for the dishonour of the said cheque(s)."
        sanssp(4) = "All Communications will be sent to the above mentioned email Address / Mobile / mailing address only and in the event of any change in the above mentioned information, the ""student"" / ""parent""/ ""Guardian"" is required to submit the information to SAMPLE EDUCATION COMPANY within 7 days of such a change being effected. SAMPLE EDUCATION COMPANY shall not be responsible for any loss of correspondence(s) on account of change in information submitted at the time of enrolment."
        sanssp(5) = "The Fee receipt cum invoice shall be issued online within 14 days of payment realization. The  ""student"" / ""parent""/ ""Guardian"" may log on to student account at www.studentportal.example and download the same."
        sanssp(6) = """Enrolment Form"" is filled and signed by the  ""student"" / ""parent""/ ""Guardian"" at the time of enrolling for the above mentioned Course. All the terms & conditions stipulated in the ""Enrolment Form"" are obligatory on part of the  ""student"" / ""parent""/ ""Guardian""."


        ' The loop stops at sanss.Length - 2 (index 6), so letter "h" and the unassigned sanssp(7)
        ' are never printed by it.
        For tt2 As Integer = 0 To sanss.Length - 2
            Dim tablex As New PdfPTable(1)
            With tablex
                .TotalWidth = 8
                .LockedWidth = True
                .DefaultCell.Border = PdfPCell.TOP_BORDER
                .DefaultCell.BorderWidth = 0.25
            End With
            phrase = New Phrase(sanss(tt2), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pcell = New PdfPCell(phrase)
            pcell.Border = PdfPCell.NO_BORDER
            pcell.BorderWidth = 0
            pcell.BorderWidthBottom = 0
            pcell.BorderWidthLeft = 0
            pcell.BorderWidthRight = 0
            pcell.BorderWidthTop = 0

            table.AddCell(pcell)
            phrase = New Phrase(sanssp(tt2), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            pcell = New PdfPCell(phrase)
            pcell.Border = PdfPCell.NO_BORDER
            pcell.BorderWidth = 0
            pcell.BorderWidthBottom = 0
            pcell.BorderWidthLeft = 0
            pcell.BorderWidthRight = 0
            pcell.BorderWidthTop = 0
            pcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED

            table.AddCell(pcell)
        Next
        Dim dt2 As DataTable
        c = ""
        ' The exit-option clause is considered only for program types 2, 3 and 4, as read from
        ' column 21 of the report row.
        If progtype = 2 Or progtype = 3 Or progtype = 4 Then

            sp(0) = New SqlParameter
            sp(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
            sp(0).Direction = ParameterDirection.Input
            sp(0).Value = current_regno
            dt2 = New DataTable
            ' The refund date is read from the first column of the first row this procedure
            ' returns.
            dt2 = global1.enrcheck("sp_getrefunddate", sp)
            Dim refunddate As String
            refunddate = ""

            ' The Try block absorbs any failure in reading or converting the date, such as a
            ' missing row or a value Convert.ToDateTime cannot parse. refunddate then stays empty
            ' and clause h is left out.
            If dtz.Rows.Count > 0 Then
                Try
                    ' The date is formatted as two-digit day, abbreviated month name and
                    ' four-digit year, using the current culture's month names.
                    refunddate = System.Convert.ToDateTime(dt2.Rows(0)(0)).ToString("dd MMM yyyy")
                Catch ex As Exception
                End Try

            End If
            If refunddate <> "" Then
                ' The same date is inserted twice into the clause text.
                slans = {"Exit Option - The parent has opted for an exit option and have given the PDCs for only Class IX and X Curriculum. The parent specifically agrees to pay the PDCs towards class XI,XII curriculum as mentioned on the Fee Acknowledgement on or Before ", refunddate, ". In case parent fails to submit these Fee Instruments by  ", refunddate, " the student will be considered exited and all further benefits, scholarships etc will be withdrawn."}
                c = String.Concat(slans)

                ' The letter cell goes in the narrow column and the clause text in the wide one,
                ' continuing the a to g list as clause h.
                phrase = New Phrase("h", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                pcell = New PdfPCell(phrase)
                pcell.Border = PdfPCell.NO_BORDER
                pcell.BorderWidth = 0
                pcell.BorderWidthBottom = 0
                pcell.BorderWidthLeft = 0
                pcell.BorderWidthRight = 0
                pcell.BorderWidthTop = 0
                pcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED

                table.AddCell(pcell)
                phrase = New Phrase(c, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                pcell = New PdfPCell(phrase)
                pcell.Border = PdfPCell.NO_BORDER
                pcell.BorderWidth = 0
                pcell.BorderWidthBottom = 0
                pcell.BorderWidthLeft = 0
                pcell.BorderWidthRight = 0
                pcell.BorderWidthTop = 0
                pcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                table.AddCell(pcell)

            End If
        End If
        ' The terms table is rendered here, including clause h when it was written. It is then
        ' flushed so the jurisdiction heading appended next prints alone.
        doc1.add(table)

        table.FlushContent()
        cc = "4.   JURISDICTION :"
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.SetLeading(0.0, 2.0)
        cell.Colspan = 3
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        table.AddCell(cell)

        doc1.add(table)
        ' The jurisdiction text uses the same 10/520 layout, with a blank cell in the letter
        ' column.
        Widths = New Single() {10, 520}
        table = New PdfPTable(Widths)
        table.TotalWidth = 530
        table.LockedWidth = True
        table.DefaultCell.Border = PdfPCell.NO_BORDER
        table.DefaultCell.BorderWidth = 0
        table.WidthPercentage = 100

        phrase = New Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.Border = PdfPCell.NO_BORDER
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        table.AddCell(pcell)
        cc = "The registered office of SAMPLE EDUCATION COMPANY is at New Delhi. In case of any dispute, student / parents subject to the exclusive jurisdiction of appropriate courts in Delhi / New Delhi only. All Disputes shall be referred to the sole arbitrator appointed by the management of SAMPLE EDUCATION COMPANY. The decision of the arbitrator shall be final and binding. The Arbitrator so appointed shall not be incapacitated for reasons of their being the employee of SAMPLE EDUCATION COMPANY or its sister concerns, and for reason of having any prior linkage with the company."
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.Border = PdfPCell.NO_BORDER
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0
        pcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED

        table.AddCell(pcell)

        doc1.add(table)

        table.FlushContent()
        ' Photo row: a blank 270 point column, a 120 point framed box for the parent's photo, a 20
        ' point gap and a 120 point box for the student's photo.
        Widths = New Single() {270, 120, 20, 120}
        table = New PdfPTable(Widths)
        table.TotalWidth = 530
        table.LockedWidth = True
        table.DefaultCell.Border = PdfPCell.NO_BORDER
        table.DefaultCell.BorderWidth = 0
        table.WidthPercentage = 100
        cc = ""


        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.HorizontalAlignment = Element.ALIGN_LEFT
        ' SetLeading(10, 0) sets a fixed 10 point line height, independent of the font size.
        cell.SetLeading(10.0, 0.0)
        table.AddCell(cell)
        cc = "Phtograph of Parent / Guardian"
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 1
        pcell.BorderWidthBottom = 1
        pcell.BorderWidthLeft = 1
        pcell.BorderWidthRight = 1
        pcell.BorderWidthTop = 1

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.TOP_BORDER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        ' A MinimumHeight of 160 points reserves room for a pasted photograph, whatever the length
        ' of the caption.
        cell.MinimumHeight = 160.0F
        cell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE

        table.AddCell(cell)
        cc = ""
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.HorizontalAlignment = Element.ALIGN_LEFT
        cell.SetLeading(10.0, 0.0)
        table.AddCell(cell)
        cc = "Phtograph of Student"
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 1
        pcell.BorderWidthBottom = 1
        pcell.BorderWidthLeft = 1
        pcell.BorderWidthRight = 1
        pcell.BorderWidthTop = 1

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.TOP_BORDER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.MinimumHeight = 160.0F
        cell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        cell.SetLeading(10.0, 0.0)
        table.AddCell(cell)

        ' Ten points of space separate the photo row from the jurisdiction text.
        table.SpacingBefore = 10
        doc1.add(table)

        table.FlushContent()
        ' Signature row: the authorised signatory on the left, a blank 230 point middle column,
        ' and the parent's signature on the right. Each cell is at least 100 points tall, to leave
        ' room for signing.
        Widths = New Single() {150, 230, 150}
        table = New PdfPTable(Widths)
        table.TotalWidth = 530
        table.LockedWidth = True
        table.DefaultCell.Border = PdfPCell.NO_BORDER
        table.DefaultCell.BorderWidth = 0
        table.WidthPercentage = 100
        cc = "For SAMPLE EDUCATION COMPANY (Authorised Signatory)"
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.MinimumHeight = 100.0F
        cell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        table.AddCell(cell)
        cc = ""
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER

        cell.HorizontalAlignment = Element.ALIGN_LEFT

        table.AddCell(cell)
        cc = "Signature of Parent / Guardian"
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER

        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.MinimumHeight = 100.0F
        cell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE
        table.AddCell(cell)
        doc1.add(table)


        table.FlushContent()
        ' Closing note in a single 530 point column. Its 100 point minimum height keeps space
        ' around the text below the signatures.
        Widths = New Single() {530}


        table = New PdfPTable(Widths)
        table.TotalWidth = 530
        table.LockedWidth = True
        table.DefaultCell.Border = PdfPCell.NO_BORDER
        table.DefaultCell.BorderWidth = 0
        table.WidthPercentage = 100
        cc = "* Valid only if signed and sealed by the SAMPLE EDUCATION COMPANY Office"
        phrase = New Phrase(cc, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        pcell = New PdfPCell(phrase)
        pcell.BorderWidth = 0
        pcell.BorderWidthBottom = 0
        pcell.BorderWidthLeft = 0
        pcell.BorderWidthRight = 0
        pcell.BorderWidthTop = 0

        cell = New PdfPCell(pcell)
        pcell.Border = PdfPCell.NO_BORDER
        cell.MinimumHeight = 100.0F
        cell.HorizontalAlignment = Element.ALIGN_LEFT
        cell.VerticalAlignment = PdfPCell.ALIGN_MIDDLE

        table.AddCell(cell)
        doc1.add(table)

    End Sub

End Class
