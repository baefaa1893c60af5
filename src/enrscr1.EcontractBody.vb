' Builds the body of an enrolment contract as a PDF with iTextSharp, writing into a document and
' writer passed in by the caller and reached through late binding. createECtop reads several
' result sets through enrcheck, each call taking a single-element SqlParameter array: the company
' row, the enrolment row, program years, study centre, program name, fee rows and refund date. It
' lays them out as a run of tables: an opening paragraph, a three-column particulars grid, a
' six-column fee and installment grid, lettered terms, jurisdiction, photo boxes and signature
' lines. Tables are reused across sections by adding them to the document and then calling
' FlushContent, so each section must be added and then flushed to print only once. Page breaks
' call doc1.NewPage and then addfooter with the company address, and the enrolment row read early
' into dt supplies most of the later sections.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser
Imports iTextSharp.text.xml
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the whole contract body in a fixed order. ccode selects the company row, and
    ''' current_regno selects the enrolment row, the fee rows and the refund date. doc1 and writer
    ''' are typed Object, so every call on them (Add, NewPage, IsOpen, Open and the lower-case add)
    ''' is bound at run time, which is why the casing of add does not matter. If the enrolment
    ''' lookup returns an error text, the method returns before any table reaches doc1.
    ''' </summary>
    Private Sub createECtop(ByRef doc1 As Object, ByRef writer As Object, ByVal ccode As Object)
        Dim rname As String
        Dim address As String
        Dim cell As PdfPCell  'single cell
        Dim cell1 As PdfPCell
        Dim invoicetable As PdfPTable  'table head or general table
        Dim cwidth() As Single
        Dim dtfeehead, dt, dtaddress As DataTable

        Dim fheadcell As PdfPCell
        Dim fphead2 As Phrase
        Dim fradd As PdfPCell
        Dim famount As PdfPCell
        Dim cparti As PdfPCell
        ' Program length in years, read from column 21 of the enrolment row. Near the end it
        ' decides which exit-option clause is printed as item h: 4 gets one wording, 1 to 3
        ' another, and any other value gets none.
        Dim intinsyear As Integer = 0
        ' Single-column wrapper table, 540 points wide, for headings and running text. LockedWidth
        ' makes the fixed total width apply instead of any percentage width.
        invoicetable = New PdfPTable(1)
        With invoicetable
            .SetTotalWidth(New Single() {540})
        End With
        invoicetable.LockedWidth = True
        invoicetable.DefaultCell.Border = PdfPCell.NO_BORDER
        invoicetable.DefaultCell.BorderWidth = 0
        Dim ph As Phrase
        ' FontFactory style 1 is bold and 0 is normal throughout this method. The red used for
        ' values and notes is the RGB triple 196, 23, 27.
        ph = New Phrase("ENROLMENT  CONTRACT ", FontFactory.GetFont("calibri", 11, 1, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        ' cell1 is built from cell by the PdfPCell copy constructor, so the phrase and the zeroed
        ' border widths carry over. Only cell1 is added to the table.
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.Colspan = 3
        cell1.HorizontalAlignment = Element.ALIGN_CENTER
        invoicetable.AddCell(cell1)

        ' Under the title comes a bold red 8-point line citing the tax rule, centred like the
        ' title.
        ph = New Phrase("(Pursuant to Rule 6 of Point of Taxation Rules, 2011) ", FontFactory.GetFont("calibri", 8, 1, New Color(196, 23, 27)))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.Colspan = 3
        cell1.HorizontalAlignment = Element.ALIGN_CENTER
        invoicetable.AddCell(cell1)


        ' Default used in the contract text and in the Duration row when sp_getprogramyears
        ' returns no row. The contract then reads 'about 0 years' and the row reads '0 Years'.
        Dim inyear As String = "0"

        ' One-element parameter array reused for every stored-procedure call below. Each lookup
        ' replaces element 0 with a parameter of its own name and size, so each call carries
        ' exactly one input.
        Dim sparr(0) As SqlParameter
        sparr(0) = New SqlParameter()
        sparr(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        sparr(0).Direction = ParameterDirection.Input
        sparr(0).Value = ccode

        dtaddress = New DataTable
        ' The first row supplies the company name (column 0) and the address (column 1). Both stay
        ' empty strings when no row comes back, and in that case addfooter is not called for the
        ' first page.
        dtaddress = enrcheck("sp_getcompanyaddress1", sparr)
        address = ""
        rname = ""
        If dtaddress.Rows.Count > 0 Then
            rname = dtaddress.Rows(0).Item(0).ToString
            address = dtaddress.Rows(0).Item(1).ToString
            Call addfooter(writer, address)
        End If

        ' current_regno, not a method parameter, identifies the enrolment here and in the fee and
        ' refund-date lookups, so it must be set before this method runs.
        sparr(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sparr(0).Direction = ParameterDirection.Input
        sparr(0).Value = current_regno
        dt = New DataTable
        ' Main enrolment row, whose columns feed most later sections: 0 enrolment number, 1
        ' registration number, 2 student ID, 3 fee plan, 6 study-centre code, 7 program code, 12
        ' contract date, 13 student name, 14 parent name, 16 address, 21 program years.
        dt = enrcheck("sp_getenoreport", sparr)
        If dt.Rows.Count > 0 Then
            ' The procedure reports an error as text in the first cell. If 'Error' appears
            ' anywhere in that cell, a message box shows the text and the method leaves before the
            ' first table is added to doc1.
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            Else

                ' CInt needs column 21 to hold whole-number text. The value is kept for the
                ' exit-option choice near the end.
                intinsyear = CInt(dt.Rows(0).Item(21).ToString)

                ' The program code in column 7 is the key for this years lookup and, later, for
                ' the program-name lookup.
                sparr(0) = New SqlParameter()
                sparr(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
                sparr(0).Direction = ParameterDirection.Input
                sparr(0).Value = dt.Rows(0).Item(7).ToString

                dtfeehead = New DataTable
                dtfeehead = enrcheck("sp_getprogramyears", sparr)
                Dim myear As String = ""
                If dtfeehead.Rows.Count > 0 Then


                    ' Only the first cell of the first result row is used as the duration in
                    ' years.
                    inyear = dtfeehead.Rows(0).Item(0).ToString
                End If
                ' Opening paragraph. The contract date from column 12 is written in the long date
                ' pattern of the en-US culture, whatever the machine's culture. If the stored
                ' address contains the run ' /  /  /  / ', that run becomes underscores so a blank
                ' line prints for hand completion. The father's name of the parent is always
                ' printed as a blank.
                myear = "       This contract is executed on " & Convert.ToDateTime(dt.Rows(0).Item(12)).ToString("D", Globalization.CultureInfo.CreateSpecificCulture("en-US")) & "  between " & rname & "," & address & " and Mr." & dt.Rows(0).Item(14).ToString & " (Name of Parent / Guardian)  S/D/o Sri. _____________________________________  resident of " & Replace(dt.Rows(0).Item(16).ToString, " /  /  /  / ", "______________________") & " herein after referred to as " & " "" Parent / Guardian"" of the ""Student"" " & " for a period of about " & inyear & " years and as per the terms and conditions specified."
                ph = New Phrase(myear, FontFactory.GetFont("calibri", 10, 0, Color.BLACK))
                cell = New PdfPCell(ph)
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell1 = New PdfPCell(cell)
                cell.Border = PdfPCell.NO_BORDER
                ' SetLeading(0, 2) sets no fixed leading and a multiplied leading of twice the
                ' font size, which gives double-spaced lines.
                cell1.SetLeading(0, 2)
                cell1.Colspan = 3
                cell1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                invoicetable.AddCell(cell1)

                ' Section 1 heading, double-spaced at 10 points, followed by an 8-point lead-in
                ' without extra leading. Both join the opening paragraph in the same wrapper and
                ' are written by the Add after this block.
                myear = "1.   STUDENT / PROGRAM DETAILS."
                ph = New Phrase(myear, FontFactory.GetFont("calibri", 10, 0, Color.BLACK))
                cell = New PdfPCell(ph)
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell1 = New PdfPCell(cell)
                cell.Border = PdfPCell.NO_BORDER
                cell1.SetLeading(0, 2)
                cell1.Colspan = 3
                cell1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                invoicetable.AddCell(cell1)

                myear = "The details of the ""Student's"" Enrolment, Course, Program fees, duration of the course and other relevant details shall be as under:"
                ph = New Phrase(myear, FontFactory.GetFont("calibri", 8, 0, Color.BLACK))
                cell = New PdfPCell(ph)
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell1 = New PdfPCell(cell)
                cell.Border = PdfPCell.NO_BORDER
                cell1.Colspan = 3
                cell1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                invoicetable.AddCell(cell1)
            End If
        End If

        ' Adding the wrapper and then calling FlushContent removes its rows. The same object can
        ' then take later heading rows without printing these again.
        doc1.Add(invoicetable)
        invoicetable.FlushContent()
        '******************* program *****************************************
        cwidth = New Single(2) {40, 200, 300}
        Dim table As PdfPTable

        table = New PdfPTable(cwidth)
        table.TotalWidth = 530.0F
        table.LockedWidth = True
        table.DefaultCell.Border = PdfPCell.NO_BORDER
        table.DefaultCell.BorderWidth = 0
        table.WidthPercentage = 100
        ' Grid heading: 'S. No.' in the first column and 'Particulars' spanning the other two,
        ' both shaded. TOP_BORDER draws only the upper edge of each cell.
        Dim stall3() As String = {"S. No.", "Particulars"}
        Dim args3 As [String]() = New [String](stall3.Length - 1) {}
        ph = New Phrase(stall3(0), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        fheadcell = New PdfPCell(ph)
        fheadcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        fheadcell.Border = PdfPCell.TOP_BORDER
        fheadcell.PaddingBottom = 5
        fheadcell.VerticalAlignment = Element.ALIGN_CENTER
        fheadcell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        table.AddCell(fheadcell)
        fphead2 = New Phrase(stall3(1), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        fradd = New PdfPCell(fphead2)
        fradd.HorizontalAlignment = Element.ALIGN_CENTER
        fradd.Border = PdfPCell.TOP_BORDER
        fradd.PaddingBottom = 5
        fradd.VerticalAlignment = Element.ALIGN_CENTER
        fradd.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        famount = New PdfPCell(fradd)
        famount.Colspan = 2
        famount.HorizontalAlignment = Element.ALIGN_CENTER
        table.AddCell(famount)

        ' Each section is added and flushed before the next one starts, so doc1 receives one
        ' section's rows per Add and the shared table begins empty again.
        doc1.Add(table)
        table.FlushContent()

        ' Sub-heading 'i' uses the same shaded two-part layout as the grid heading: the numeral in
        ' column one and the title across columns two and three.
        Dim stall4() As String = {"i", "Details of Education Provider"}
        Dim args4 As [String]() = New [String](stall4.Length - 1) {}
        ph = New Phrase(stall4(0), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        fheadcell = New PdfPCell(ph)
        fheadcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        fheadcell.Border = PdfPCell.TOP_BORDER
        fheadcell.PaddingBottom = 5
        fheadcell.VerticalAlignment = Element.ALIGN_CENTER
        fheadcell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        table.AddCell(fheadcell)
        fphead2 = New Phrase(stall4(1), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        fradd = New PdfPCell(fphead2)
        fradd.HorizontalAlignment = Element.ALIGN_CENTER
        fradd.Border = PdfPCell.TOP_BORDER
        fradd.PaddingBottom = 5
        fradd.VerticalAlignment = Element.ALIGN_CENTER
        fradd.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        famount = New PdfPCell(fradd)
        famount.Colspan = 2
        famount.HorizontalAlignment = Element.ALIGN_CENTER
        table.AddCell(famount)

        doc1.Add(table)
        table.FlushContent()

        ' Labels pair with args4e by index, so both arrays must keep the same length and order.
        ' The values come from the company lookup and are empty strings when that lookup returned
        ' no row.
        Dim stall4e() As String = {"Full Name of Education Provider", "Head Office Address"}
        Dim args4e As [String]() = New [String](stall4e.Length - 1) {}
        args4e(0) = rname
        args4e(1) = address
        For Loopx As Int16 = 0 To stall4e.Length - 1 Step 1
            ph = New Phrase(stall4e(Loopx), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
            fheadcell = New PdfPCell(ph)
            ' The label spans the first two columns, right-aligned. The red value fills the third
            ' column, left-aligned.
            fheadcell.HorizontalAlignment = Element.ALIGN_RIGHT
            fheadcell.Border = PdfPCell.TOP_BORDER
            fheadcell.PaddingBottom = 5
            fheadcell.Colspan = 2
            fheadcell.VerticalAlignment = Element.ALIGN_CENTER
            table.AddCell(fheadcell)

            fphead2 = New Phrase(args4e(Loopx), FontFactory.GetFont("calibri", 11, 0, New Color(196, 23, 27)))
            fradd = New PdfPCell(fphead2)
            fradd.HorizontalAlignment = Element.ALIGN_CENTER
            fradd.Border = PdfPCell.TOP_BORDER
            fradd.PaddingBottom = 5
            fradd.VerticalAlignment = Element.ALIGN_CENTER
            famount = New PdfPCell(fradd)
            famount.HorizontalAlignment = Element.ALIGN_LEFT
            table.AddCell(famount)

        Next

        doc1.Add(table)
        table.FlushContent()

        ' Sub-heading 'ii' opens the student and parent block with the same shaded layout.
        Dim stall5() As String = {"ii", "Details of ""Student"" / ""Parent"" / ""Guardian"""}
        Dim args5 As [String]() = New [String](stall5.Length - 1) {}
        ph = New Phrase(stall5(0), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        fheadcell = New PdfPCell(ph)
        fheadcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        fheadcell.Border = PdfPCell.TOP_BORDER
        fheadcell.PaddingBottom = 5
        fheadcell.VerticalAlignment = Element.ALIGN_CENTER
        fheadcell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        table.AddCell(fheadcell)
        fphead2 = New Phrase(stall5(1), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        fradd = New PdfPCell(fphead2)
        fradd.HorizontalAlignment = Element.ALIGN_CENTER
        fradd.Border = PdfPCell.TOP_BORDER
        fradd.PaddingBottom = 5
        fradd.VerticalAlignment = Element.ALIGN_CENTER
        fradd.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        famount = New PdfPCell(fradd)
        famount.Colspan = 2
        famount.HorizontalAlignment = Element.ALIGN_CENTER
        table.AddCell(famount)

        doc1.Add(table)
        table.FlushContent()

        ' Ten labels pair with args6 below by index. The loop runs over stall6's length, so adding
        ' or reordering a label needs the matching args6 entry.
        Dim stall6() As String = {"Full Name of  the ""Student""", "Date of birth (DD-MMM-YYYY) of the ""Student""", "Sex", "Permanant Address", "Enrolment Number", "Registration Number", """Student"" ID", "Email ID of ""Student""", "Contact Number", "Full name of ""Parent/Guardian"""}
        Dim args6 As [String]() = New [String](stall6.Length - 1) {}
        args6(0) = dt.Rows(0).Item(13).ToString
        ' An empty birth-date column prints as blank. Otherwise Convert.ToDateTime parses the text
        ' under the current culture, and it is reprinted as two-digit day, abbreviated month and
        ' four-digit year.
        If dt.Rows(0).Item(17).ToString = "" Then
            args6(1) = ""
        Else
            args6(1) = Convert.ToDateTime(dt.Rows(0).Item(17).ToString).ToString("dd-MMM-yyyy")
        End If
        args6(2) = dt.Rows(0).Item(18).ToString
        ' In the table the placeholder run is removed outright. The opening paragraph instead
        ' turns it into a blank line.
        args6(3) = Replace(dt.Rows(0).Item(16).ToString, " /  /  /  / ", "")
        args6(4) = dt.Rows(0).Item(0).ToString
        args6(5) = dt.Rows(0).Item(1).ToString
        args6(6) = dt.Rows(0).Item(2).ToString
        args6(7) = dt.Rows(0).Item(20).ToString
        args6(8) = dt.Rows(0).Item(19).ToString
        args6(9) = dt.Rows(0).Item(14).ToString

        For Loopx As Int16 = 0 To stall6.Length - 1 Step 1
            ph = New Phrase(stall6(Loopx), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
            fheadcell = New PdfPCell(ph)
            fheadcell.HorizontalAlignment = Element.ALIGN_RIGHT
            fheadcell.Border = PdfPCell.TOP_BORDER
            fheadcell.PaddingBottom = 5
            fheadcell.Colspan = 2
            fheadcell.VerticalAlignment = Element.ALIGN_CENTER
            table.AddCell(fheadcell)

            fphead2 = New Phrase(args6(Loopx), FontFactory.GetFont("calibri", 11, 0, New Color(196, 23, 27)))
            fradd = New PdfPCell(fphead2)
            fradd.HorizontalAlignment = Element.ALIGN_CENTER
            fradd.Border = PdfPCell.TOP_BORDER
            fradd.PaddingBottom = 5
            fradd.VerticalAlignment = Element.ALIGN_CENTER
            famount = New PdfPCell(fradd)
            famount.HorizontalAlignment = Element.ALIGN_LEFT
            table.AddCell(famount)

        Next

        doc1.Add(table)
        table.FlushContent()

        ' Sub-heading 'iii' opens the program and centre block with the same shaded layout.
        Dim stall7() As String = {"iii", "Program / Centre related information"}
        Dim args7 As [String]() = New [String](stall7.Length - 1) {}
        ph = New Phrase(stall7(0), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        fheadcell = New PdfPCell(ph)
        fheadcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        fheadcell.Border = PdfPCell.TOP_BORDER
        fheadcell.PaddingBottom = 5
        fheadcell.VerticalAlignment = Element.ALIGN_CENTER
        fheadcell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        table.AddCell(fheadcell)
        fphead2 = New Phrase(stall7(1), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        fradd = New PdfPCell(fphead2)
        fradd.HorizontalAlignment = Element.ALIGN_CENTER
        fradd.Border = PdfPCell.TOP_BORDER
        fradd.PaddingBottom = 5
        fradd.VerticalAlignment = Element.ALIGN_CENTER
        fradd.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        famount = New PdfPCell(fradd)
        famount.Colspan = 2
        famount.HorizontalAlignment = Element.ALIGN_CENTER
        table.AddCell(famount)

        doc1.Add(table)
        table.FlushContent()

        ' Five labels. args8 is filled out of order: slot 1 from inyear, slot 2 from the
        ' commencement columns, slots 3 and 4 from the study-centre lookup, and slot 0 from the
        ' program-name lookup.
        Dim stall8() As String = {"Full Name of  Program", "Duration of Program", "Course commencement(MMM-YYYY)", "Study Centre", "GSTIN"}
        Dim args8 As [String]() = New [String](stall8.Length - 1) {}
        args8(1) = inyear & " Years"
        ' Commencement prefers column 10, taking nine characters starting at its third character.
        ' When column 10 is empty, column 8 is used as it stands. When both are empty, the cell is
        ' blank.
        If dt.Rows(0).Item(10).ToString.Length > 0 Then
            args8(2) = dt.Rows(0).Item(10).ToString.Substring(2, 9)
        Else
            If dt.Rows(0).Item(8).ToString <> "" Then
                args8(2) = dt.Rows(0).Item(8).ToString
            Else
                args8(2) = ""
            End If

        End If

        sparr(0) = New SqlParameter()
        sparr(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        sparr(0).Direction = ParameterDirection.Input
        ' Study-centre code from column 6. The first result row gives the centre name in column 0
        ' and the GSTIN in column 1.
        sparr(0).Value = dt.Rows(0).Item(6).ToString

        Dim dtscname As DataTable
        dtscname = New DataTable
        dtscname = enrcheck("sp_getscnamef1", sparr)
        If dtscname.Rows.Count > 0 Then
            args8(3) = dtscname.Rows(0).Item(0).ToString
            args8(4) = dtscname.Rows(0).Item(1).ToString

        End If

        sparr(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
        sparr(0).Direction = ParameterDirection.Input
        sparr(0).Value = dt.Rows(0).Item(7).ToString

        Dim dtpcname As DataTable
        dtpcname = New DataTable
        ' The program code from column 7 is used again. The first cell of the result becomes the
        ' program name in slot 0.
        dtpcname = enrcheck("sp_getpcnamef", sparr)
        If dtpcname.Rows.Count > 0 Then
            args8(0) = dtpcname.Rows(0).Item(0)

        End If

        For Loopx As Int16 = 0 To stall8.Length - 1 Step 1
            ph = New Phrase(stall8(Loopx), FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
            fheadcell = New PdfPCell(ph)
            fheadcell.HorizontalAlignment = Element.ALIGN_RIGHT
            fheadcell.Border = PdfPCell.TOP_BORDER
            fheadcell.PaddingBottom = 5
            fheadcell.Colspan = 2
            ' These rows add a 0.5-point bottom rule, which closes the particulars grid.
            fheadcell.BorderWidthBottom = 0.5
            fheadcell.VerticalAlignment = Element.ALIGN_CENTER
            table.AddCell(fheadcell)

            fphead2 = New Phrase(args8(Loopx), FontFactory.GetFont("calibri", 11, 0, New Color(196, 23, 27)))
            fradd = New PdfPCell(fphead2)
            fradd.HorizontalAlignment = Element.ALIGN_CENTER
            fradd.Border = PdfPCell.TOP_BORDER
            fradd.PaddingBottom = 5
            fradd.VerticalAlignment = Element.ALIGN_CENTER
            famount = New PdfPCell(fradd)
            famount.HorizontalAlignment = Element.ALIGN_LEFT
            famount.BorderWidthBottom = 0.5
            table.AddCell(famount)

        Next

        ' No FlushContent here, because the variable table is replaced by a new six-column table
        ' before it is used again.
        doc1.Add(table)
        ' The section 2 heading and its lead-in are appended to the wrapper that was flushed after
        ' the opening paragraph. They are then added to doc1 as a second block.
        Dim myear1 As String = "2.   DETAILS ABOUT THE COURSE FEE, SCHOLARSHIPS / WAIVERS AND PAYMENT SCHEDULE:"
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 10, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.SetLeading(0, 2)
        cell1.Colspan = 3
        cell1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        invoicetable.AddCell(cell1)

        ' The fee-plan name from column 3 of the enrolment row is placed inside the lead-in text.
        myear1 = "The details of the Course fees (Fee Plan :" & dt.Rows(0).Item(3).ToString & "), Scholarship / Fee waivers / reward offerred and the payment schedule for the program selected by you for the ""Student"" is as follows:"
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.Colspan = 3
        cell1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        invoicetable.AddCell(cell1)

        doc1.Add(invoicetable)
        ' When the document is open, the fee section starts a new page: NewPage, a footer call
        ' with the company address, and a one-cell blank wrapper as top spacing. If doc1 is not
        ' open yet, it is opened instead and no break is made.
        If doc1.IsOpen = True Then
            doc1.NewPage()
            Call addfooter(writer, address)
            invoicetable = New PdfPTable(1)
            With invoicetable
                .SetTotalWidth(New Single() {540})
            End With
            invoicetable.LockedWidth = True
            invoicetable.DefaultCell.Border = PdfPCell.NO_BORDER
            invoicetable.DefaultCell.BorderWidth = 0
            ph = New Phrase(" ", FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
            cell = New PdfPCell(ph)
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            cell1 = New PdfPCell(cell)
            cell.Border = PdfPCell.NO_BORDER
            cell1.Colspan = 3
            cell1.HorizontalAlignment = Element.ALIGN_CENTER
            invoicetable.AddCell(cell1)
            doc1.add(invoicetable)
        Else
            doc1.Open()
        End If
        '******************************************** fee details of the program *************
        cwidth = New Single(5) {205.0F, 65.0F, 65.0F, 65.0F, 65.0F, 65.0F}
        table = New PdfPTable(cwidth)
        table.TotalWidth = 530.0F
        table.LockedWidth = True
        table.DefaultCell.Border = PdfPCell.NO_BORDER
        table.DefaultCell.BorderWidth = 0
        table.WidthPercentage = 100
        ' Header labels in column order. Detail rows print items 0 to 5 of each fee row under
        ' these headers, so item 0 is the head name and items 1 to 5 are the amounts.
        Dim stall10() As String = {"Fee Head", "Actual Amount", "Waiver / Schol", "Fee Payable", "GST", "Amount to Pay"}
        Dim args10 As [String]() = New [String](stall10.Length - 1) {}
        sparr(0) = New SqlParameter()
        sparr(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sparr(0).Direction = ParameterDirection.Input
        sparr(0).Value = current_regno
        Dim dtfee As DataTable
        dtfee = New DataTable
        ' Fee rows for the enrolment. Column 10 marks each row as SUM (totals), NET (installment
        ' footer) or anything else (a fee line). Column 9 holds the installment number, 7 the
        ' installment date and 11 the payment mode.
        dtfee = enrcheck("sp_getecontractdetails", sparr)
        ' When no fee rows come back, neither the header nor any fee line is printed, and only the
        ' GST note below reaches the page.
        If dtfee.Rows.Count > 0 Then


            ' The first header cell is left-aligned over the text column and the other five are
            ' right-aligned over amounts. All are bold at 8 points.
            For Loopx As Int16 = 0 To stall10.Length - 1 Step 1
                ph = New Phrase(stall10(Loopx), FontFactory.GetFont("calibri", 8, 1, Color.BLACK))
                fheadcell = New PdfPCell(ph)
                If Loopx = 0 Then
                    fheadcell.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    fheadcell.HorizontalAlignment = Element.ALIGN_RIGHT
                End If
                fheadcell.Border = PdfPCell.TOP_BORDER
                fheadcell.PaddingBottom = 5
                fheadcell.BorderWidthBottom = 0.5
                fheadcell.VerticalAlignment = Element.ALIGN_CENTER
                table.AddCell(fheadcell)

            Next
            ' Remembers the last installment heading printed. A heading therefore appears once per
            ' run of consecutive rows that share the same column 9 value.
            Dim abc As String = ""
            For c As Int16 = 0 To dtfee.Rows.Count - 1 Step 1
                ' After 39 fee rows (indices 0 to 38), the grid so far is written and flushed, and
                ' the grid continues on a new page behind a blank spacer row. This break happens
                ' once, at index 39, and only when the document is open. Otherwise the document is
                ' opened instead.
                If c = 39 Then
                    If doc1.IsOpen = True Then


                        doc1.Add(table)
                        table.FlushContent()
                        doc1.NewPage()
                        invoicetable = New PdfPTable(1)
                        With invoicetable
                            .SetTotalWidth(New Single() {540})
                        End With
                        invoicetable.LockedWidth = True
                        invoicetable.DefaultCell.Border = PdfPCell.NO_BORDER
                        invoicetable.DefaultCell.BorderWidth = 0
                        ph = New Phrase(" ", FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
                        cell = New PdfPCell(ph)
                        cell.BorderWidth = 0
                        cell.BorderWidthLeft = 0
                        cell.BorderWidthRight = 0
                        cell.BorderWidthTop = 0
                        cell.BorderWidthBottom = 0
                        cell1 = New PdfPCell(cell)
                        cell.Border = PdfPCell.NO_BORDER
                        cell1.Colspan = 3
                        cell1.HorizontalAlignment = Element.ALIGN_CENTER
                        invoicetable.AddCell(cell1)
                        doc1.add(invoicetable)
                    Else
                        doc1.Open()
                    End If

                End If
                ' A SUM row prints five total lines, with items 1 to 5 mapped to gross, waiver,
                ' net, GST and total. stall10 and args10 are replaced with the total labels and
                ' amounts.
                If dtfee.Rows(c).Item(10).ToString = "SUM" Then
                    stall10 = New String() {"Gross Fee (Without Scholarship) INR ", "Scholarship / Waiver awarded INR ", "Net Fee (after Scholarship/Waiver) INR ", "GST ", "Total fees Payable INR "}
                    args10 = New [String](stall10.Length - 1) {}
                    args10(0) = dtfee.Rows(c).Item(1).ToString
                    args10(1) = dtfee.Rows(c).Item(2).ToString
                    args10(2) = dtfee.Rows(c).Item(3).ToString
                    args10(3) = dtfee.Rows(c).Item(4).ToString
                    args10(4) = dtfee.Rows(c).Item(5).ToString
                    ' Each total line fills all six columns: a two-column label, a one-column
                    ' amount and a three-column blank. The next line therefore starts on a fresh
                    ' row.
                    For Loopx As Int16 = 0 To stall10.Length - 1 Step 1

                        ' Even indices (gross, net, total) print in red and odd indices (waiver,
                        ' GST) in blue. For example, index 3, GST, prints in the blue 23, 27, 196.
                        If Loopx Mod 2 = 0 Then
                            ph = New Phrase(stall10(Loopx), FontFactory.GetFont("calibri", 11, 0, New Color(196, 23, 27)))
                        Else
                            ph = New Phrase(stall10(Loopx), FontFactory.GetFont("calibri", 11, 0, New Color(23, 27, 196)))
                        End If

                        fheadcell = New PdfPCell(ph)
                        fheadcell.HorizontalAlignment = Element.ALIGN_RIGHT
                        fheadcell.Border = PdfPCell.NO_BORDER
                        fheadcell.PaddingBottom = 5
                        fheadcell.Colspan = 2
                        fheadcell.VerticalAlignment = Element.ALIGN_CENTER
                        table.AddCell(fheadcell)
                        '******************* amount

                        If Loopx Mod 2 = 0 Then
                            ' CInt needs the amount text to convert to a number, and any fraction
                            ' is rounded away before the grouped pattern is applied. The grouping
                            ' separator comes from the current culture.
                            ph = New Phrase(Format(CInt(args10(Loopx)), "##,##,##0"), FontFactory.GetFont("calibri", 11, 0, New Color(196, 23, 27)))
                        Else
                            ph = New Phrase(Format(CInt(args10(Loopx)), "##,##,##0"), FontFactory.GetFont("calibri", 11, 0, New Color(23, 27, 196)))
                        End If


                        fheadcell = New PdfPCell(ph)
                        fheadcell.HorizontalAlignment = Element.ALIGN_RIGHT
                        fheadcell.Border = PdfPCell.NO_BORDER
                        fheadcell.PaddingBottom = 5
                        fheadcell.Colspan = 1
                        fheadcell.VerticalAlignment = Element.ALIGN_CENTER
                        table.AddCell(fheadcell)
                        ph = New Phrase("", FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
                        fheadcell = New PdfPCell(ph)
                        fheadcell.HorizontalAlignment = Element.ALIGN_RIGHT
                        fheadcell.Border = PdfPCell.NO_BORDER
                        fheadcell.PaddingBottom = 5
                        fheadcell.Colspan = 3
                        fheadcell.VerticalAlignment = Element.ALIGN_CENTER
                        table.AddCell(fheadcell)

                    Next

                    ' The totals are written and flushed at once, so any fee lines after the SUM
                    ' row start a fresh set of rows in the same table.
                    doc1.Add(table)
                    table.FlushContent()
                ElseIf dtfee.Rows(c).Item(10).ToString = "NET" Then


                    cwidth = New Single(5) {205.0F, 65.0F, 65.0F, 65.0F, 65.0F, 65.0F}
                    Dim ptable As New PdfPTable(cwidth)
                    ptable.TotalWidth = 530.0F
                    ptable.LockedWidth = True

                    ptable.DefaultCell.Border = PdfPCell.NO_BORDER
                    ptable.DefaultCell.BorderWidth = 0
                    ptable.WidthPercentage = 100



                    fphead2 = New Phrase("Payment Mode : " & dtfee.Rows(c).Item(11).ToString, FontFactory.GetFont("calibri", 9, 1, Color.BLUE))
                    fradd = New PdfPCell(fphead2)
                    fradd.PaddingBottom = 5
                    cparti = New PdfPCell(fradd)
                    cparti.HorizontalAlignment = Element.ALIGN_LEFT
                    cparti.Border = PdfPCell.TOP_BORDER
                    cparti.BorderWidthBottom = 0.5
                    ' Only the 0.5-point rule under the row is drawn, because the top width is set
                    ' to zero.
                    cparti.BorderWidthTop = 0
                    cparti.Colspan = 1
                    table.AddCell(cparti)

                    ' The installment date is printed as the raw text of column 7, without
                    ' reformatting.
                    fphead2 = New Phrase("Installment Date : " & dtfee.Rows(c).Item(7).ToString, FontFactory.GetFont("calibri", 9, 1, Color.BLACK))
                    fradd = New PdfPCell(fphead2)
                    fradd.PaddingBottom = 5
                    cparti = New PdfPCell(fradd)
                    cparti.HorizontalAlignment = Element.ALIGN_LEFT
                    cparti.Border = PdfPCell.TOP_BORDER
                    cparti.BorderWidthBottom = 0.5
                    cparti.BorderWidthTop = 0
                    cparti.Colspan = 3
                    table.AddCell(cparti)

                    ' The net amount is column 5 printed as text and unformatted, unlike the
                    ' grouped totals of a SUM row.
                    fphead2 = New Phrase("Net Amount : " & dtfee.Rows(c).Item(5).ToString, FontFactory.GetFont("calibri", 9, 1, Color.BLUE))
                    fradd = New PdfPCell(fphead2)
                    fradd.PaddingBottom = 5
                    cparti = New PdfPCell(fradd)
                    cparti.HorizontalAlignment = Element.ALIGN_RIGHT
                    cparti.Border = PdfPCell.TOP_BORDER
                    cparti.BorderWidthBottom = 0.5
                    cparti.BorderWidthTop = 0
                    cparti.Colspan = 2
                    table.AddCell(cparti)

                Else
                    ' Example: rows with column 9 values 1, 1, 2 print 'Installment : 1' before
                    ' the first row, nothing before the second and 'Installment : 2' before the
                    ' third. The heading spans all six columns without borders.
                    If abc <> "Installment : " & dtfee.Rows(c).Item(9).ToString Then

                        fphead2 = New Phrase("Installment : " & dtfee.Rows(c).Item(9).ToString, FontFactory.GetFont("calibri", 9, 1, New Color(0, 23, 247)))
                        fradd = New PdfPCell(fphead2)
                        fradd.Border = PdfPCell.NO_BORDER
                        fradd.BorderWidthBottom = 0
                        fradd.BorderWidthTop = 0
                        cparti = New PdfPCell(fradd)
                        cparti.HorizontalAlignment = Element.ALIGN_LEFT
                        cparti.Border = PdfPCell.NO_BORDER
                        cparti.BorderWidthBottom = 0
                        cparti.BorderWidthTop = 0
                        cparti.Colspan = 6
                        table.AddCell(cparti)
                        abc = "Installment : " & dtfee.Rows(c).Item(9).ToString
                    End If
                    ' The bound is cwidth.Length, the six fee columns, whatever labels stall10
                    ' holds after a SUM row.
                    For rows As Int16 = 0 To cwidth.Length - 1 Step 1

                        ' One cell per fee column, from items 0 to 5 of the row, in red at 8
                        ' points. The head name is left-aligned and the amounts are right-aligned
                        ' with 5 points of right padding.
                        fphead2 = New Phrase(dtfee.Rows(c).Item(rows).ToString, FontFactory.GetFont("calibri", 8, 0, New Color(196, 23, 27)))
                        fradd = New PdfPCell(fphead2)
                        fradd.Border = PdfPCell.NO_BORDER
                        cparti = New PdfPCell(fradd)
                        If rows = 0 Then
                            cparti.HorizontalAlignment = Element.ALIGN_LEFT
                        Else
                            cparti.HorizontalAlignment = Element.ALIGN_RIGHT
                            cparti.PaddingRight = 5
                        End If
                        table.AddCell(cparti)


                    Next

                End If


            Next
            ' Writes whatever rows have accumulated since the last Add or flush.
            doc1.Add(table)
        End If
        table.FlushContent()
        '****************************************************** note *********************
        fphead2 = New Phrase("The GST has been calculated @" & STRATE & "%  as per the current prevailing tax rates/laws and is subject to revision with change in governing GST laws/rules.", FontFactory.GetFont("calibri", 8, 0, New Color(196, 23, 27)))
        fradd = New PdfPCell(fphead2)
        fradd.Border = PdfPCell.TOP_BORDER
        cparti = New PdfPCell(fradd)
        cparti.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cparti.BorderWidthBottom = 0.5
        cparti.Colspan = 6
        table.AddCell(cparti)

        doc1.add(table)

        ' The terms start on their own page, again followed by a footer call with the company
        ' address and a blank spacer row.
        doc1.NewPage()
        Call addfooter(writer, address)

        invoicetable = New PdfPTable(1)
        With invoicetable
            .SetTotalWidth(New Single() {540})
        End With
        invoicetable.LockedWidth = True
        invoicetable.DefaultCell.Border = PdfPCell.NO_BORDER
        invoicetable.DefaultCell.BorderWidth = 0
        ph = New Phrase(" ", FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.Colspan = 3
        cell1.HorizontalAlignment = Element.ALIGN_CENTER
        invoicetable.AddCell(cell1)
        doc1.add(invoicetable)
        invoicetable.FlushContent()
        ' The section 3 heading goes into the wrapper after its spacer row was flushed, so this
        ' Add prints only the heading.
        myear1 = "3.   MISCELLANEOUS TERMS AND CONDITIONS :"
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.SetLeading(0, 2)
        cell1.Colspan = 3
        cell1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        invoicetable.AddCell(cell1)
        doc1.add(invoicetable)

        ' Two-column layout for the lettered items: a 10-point letter column and a 520-point text
        ' column, summing to 530.
        cwidth = New Single(1) {10.0F, 520.0F}

        invoicetable = New PdfPTable(cwidth)
        invoicetable.TotalWidth = 530.0F
        invoicetable.LockedWidth = True
        invoicetable.DefaultCell.Border = PdfPCell.NO_BORDER
        invoicetable.DefaultCell.BorderWidth = 0
        invoicetable.WidthPercentage = 100
        ' Eight letters but only seven texts. The loop stops at index 6 (letters a to g), and
        ' letter h is written separately for the exit option.
        Dim stall3a() As String = {"a", "b", "c", "d", "e", "f", "g", "h"}
        Dim args3a As [String]() = New [String](stall3a.Length - 1) {}
        args3a(0) = "The  ""parent""/ ""Guardian""  shall have to deposit the Local Post dated cheque(s) for prescribed dates as per the policy."
        args3a(1) = "In case any of the Post dated cheque(s) are dishonoured for any reason whatsoever, the student has to submit a demand draft / Pay Order / NEFT inclusive of Administrative Charges Rs 500/- (Rupees Five Hundred only) and in addition to this a late fine of Rs 50/- (Rupees Fifty only) per day from due date of PDC, for a maximum period of ten days. The total amount of Demand Draft or Pay Order or  NEFT has to be inclusive of the amount of dishonoured PDC, administrative charges and the late fine as applicable."
        args3a(2) = "Only Demand Draft or Pay order or NEFT shall be accepted against any dishonoured cheque and the dishonoured cheque shall not be represented under any circumstance."
        args3a(3) = "After ten days the student may be debarred from attending classes till he/she makes full payment. The student shall have no claim for the missed classes. A student may not be debarred from the classes despite no payment even after the 10 days period if the parent assures in writing to pay the fee dues within 20 days from the due date and the centre head accepts in writing, the request & the assurances given by the parent. In this situation the bouncing charges will be rupees hundred (Rs 100/-) per day. If the parent fails to honour his commitment then enrolment & all the rights of the student & the parent shall stand terminated and solrenor shall proceed to recover the fee due by the process of law as well as proceed with complaint under section 139 for the dishonour of the said cheque(s)."
        args3a(4) = "All Communications will be sent to the above mentioned email Address / Mobile / mailing address only and in the event of any change in the above mentioned information, the ""student"" / ""parent""/ ""Guardian"" is required to submit the information to SOLRENOR within 7 days of such a change being effected. SOLRENOR shall not be responsible for any loss of correspondence(s) on account of change in information submitted at the time of enrolment."
        args3a(5) = "The Fee receipt cum invoice shall be issued online within 14 days of payment realization. The  ""student"" / ""parent""/ ""Guardian"" may log on to student account at www.studentlogin.example and download the same."
        args3a(6) = """Enrolment Form"" is filled and signed by the  ""student"" / ""parent""/ ""Guardian"" at the time of enrolling for the above mentioned Course. All the terms & conditions stipulated in the ""Enrolment Form"" are obligatory on part of the  ""student"" / ""parent""/ ""Guardian""."

        ' Each pass adds a letter cell and a justified text cell, which together make one row of
        ' the two-column table.
        For Loopv As Integer = 0 To args3a.Length - 2 Step 1

            Dim itable As New PdfPTable(1)
            With itable
                .TotalWidth = 8.0F
                .LockedWidth = True

                .DefaultCell.Border = PdfPCell.TOP_BORDER
                .DefaultCell.BorderWidth = 0.25

                cell = New PdfPCell(New Phrase(stall3a(Loopv), FontFactory.GetFont("calibri", 10, 0, Color.BLACK)))
                With cell
                    .Border = PdfPCell.NO_BORDER
                    .BorderWidth = 0
                    .BorderWidthLeft = 0
                    .BorderWidthRight = 0
                    .BorderWidthTop = 0
                    .BorderWidthBottom = 0
                End With
                invoicetable.AddCell(cell)
                cell = New PdfPCell(New Phrase(args3a(Loopv), FontFactory.GetFont("calibri", 10, 0, Color.BLACK)))
                With cell
                    .Border = PdfPCell.NO_BORDER
                    .BorderWidth = 0
                    .BorderWidthLeft = 0
                    .BorderWidthRight = 0
                    .BorderWidthTop = 0
                    .BorderWidthBottom = 0
                    .HorizontalAlignment = Element.ALIGN_JUSTIFIED
                End With
                invoicetable.AddCell(cell)
            End With
        Next
        Dim a As String = ""
        ' Exit-option clause h depends on the program length read earlier. Four years gets one
        ' wording, 1 to 3 years gets another, and any other value prints no clause.
        If intinsyear = 4 Then
            sparr(0) = New SqlParameter()
            sparr(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
            sparr(0).Direction = ParameterDirection.Input
            sparr(0).Value = current_regno

            Dim dte As DataTable
            dte = New DataTable
            ' The first cell of the refund-date row is reformatted as day, abbreviated month and
            ' year. A value that cannot be converted is caught and leaves newd1 empty, which
            ' suppresses the clause.
            dte = enrcheck("sp_getrefunddate", sparr)
            Dim newd1 As String = ""
            If dte.Rows.Count > 0 Then
                Try
                    newd1 = Convert.ToDateTime(dte.Rows(0).Item(0)).ToString("dd MMM yyyy")
                Catch ex As Exception

                End Try
            End If
            If newd1 <> "" Then
                ' The refund date is inserted twice, as the deadline for handing over the later
                ' fee instruments.
                a = "Exit Option - The parent has opted for an exit option and have given the PDCs for only Class IX and X Curriculum. The parent specifically agrees to pay the PDCs towards class XI,XII curriculum as mentioned on the Fee Acknowledgement on or Before " & newd1 & ". In case parent fails to submit these Fee Instruments by  " & newd1 & " the student will be considered exited and all further benefits, scholarships etc will be withdrawn."
                ph = New Phrase("h", FontFactory.GetFont("calibri", 10, 0, Color.BLACK))
                cell = New PdfPCell(ph)
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                invoicetable.AddCell(cell)
                ph = New Phrase(a, FontFactory.GetFont("calibri", 10, 0, Color.BLACK))
                cell = New PdfPCell(ph)
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                invoicetable.AddCell(cell)
            End If
        ElseIf intinsyear = 2 Or intinsyear = 3 Or intinsyear = 1 Then

            sparr(0) = New SqlParameter()
            sparr(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
            sparr(0).Direction = ParameterDirection.Input
            sparr(0).Value = current_regno

            Dim dte As DataTable
            dte = New DataTable
            dte = enrcheck("sp_getrefunddate", sparr)
            Dim newd1 As String = ""
            If dte.Rows.Count > 0 Then
                Try
                    newd1 = Convert.ToDateTime(dte.Rows(0).Item(0)).ToString("dd MMM yyyy")
                Catch ex As Exception

                End Try
            End If
            If newd1 <> "" Then
                ' newd1 is repeated five times in this clause as the single cut-off date for the
                ' exit notice.
                a = "Exit Option - This Program gives student an option of leaving this course after the completion of class X curriculum provided a written communication in prescribed format only is submitted to the SOLRENOR study center on or before  " & newd1 & " and acknowledgment is received from SOLRENOR office with the seal and signature of the centre head. In such a case SOLRENOR will not present any PDC on or after dated  " & newd1 & " and will return these PDC's to the parent/Legal Guardian within 180 days of the due date of the information i.e." & newd1 & ", in the event such an Intimation is not received by the SOLRENOR Office by " & newd1 & "  it will be automatically considered that the parent/Legal Guardian wants student to complete the Full Term of this course and all PDC's will be payable by the parent/Legal Guardian. SOLRENOR will not receive any exit intimation after the due date i.e. " & newd1 & " under any circumstances. (The Prescribed Format is available at our Download section in our Website: http://www.institute.example or at our Study centre.)"

                ph = New Phrase("h", FontFactory.GetFont("calibri", 10, 0, Color.BLACK))
                cell = New PdfPCell(ph)
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                invoicetable.AddCell(cell)
                ph = New Phrase(a, FontFactory.GetFont("calibri", 10, 0, Color.BLACK))
                cell = New PdfPCell(ph)
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthLeft = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthTop = 0
                cell.BorderWidthBottom = 0
                cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                invoicetable.AddCell(cell)
            End If
        End If

        ' The lettered terms, with or without clause h, are written in one Add and then flushed.
        doc1.add(invoicetable)
        invoicetable.FlushContent()
        ' The jurisdiction heading goes into the lettered-terms table just flushed, so this Add
        ' prints only the heading.
        myear1 = "4.   JURISDICTION :"
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.SetLeading(0, 2)
        cell1.Colspan = 3
        cell1.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        invoicetable.AddCell(cell1)
        doc1.add(invoicetable)

        ' New two-column table. A blank first cell in the 10-point column keeps the jurisdiction
        ' text aligned with the lettered terms above.
        cwidth = New Single(1) {10.0F, 520.0F}

        invoicetable = New PdfPTable(cwidth)
        invoicetable.TotalWidth = 530.0F
        invoicetable.LockedWidth = True
        invoicetable.DefaultCell.Border = PdfPCell.NO_BORDER
        invoicetable.DefaultCell.BorderWidth = 0
        invoicetable.WidthPercentage = 100
        ph = New Phrase(" ", FontFactory.GetFont("calibri", 10, 1, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.Border = PdfPCell.NO_BORDER
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        invoicetable.AddCell(cell)
        Dim aa As String = ("The registered office of SOLRENOR Limited is at New Delhi. In case of any dispute, student / parents subject to the exclusive jurisdiction of appropriate courts in Delhi / New Delhi only. All Disputes shall be referred to the sole arbitrator appointed by the management of SOLRENOR Limited. The decision of the arbitrator shall be final and binding. The Arbitrator so appointed shall not be incapacitated for reasons of their being the employee of SOLRENOR Limited or its sister concerns, and for reason of having any prior linkage with the company.")

        ph = New Phrase(aa, FontFactory.GetFont("calibri", 10, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.Border = PdfPCell.NO_BORDER
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        invoicetable.AddCell(cell)

        doc1.add(invoicetable)
        invoicetable.FlushContent()

        ' Photo-row widths 270, 120, 20 and 120 sum to 530. The cells follow in that order: a
        ' blank left area, the parent photo box, a gap and the student photo box.
        cwidth = New Single(3) {270.0F, 120.0F, 20.0F, 120.0F}

        invoicetable = New PdfPTable(cwidth)
        invoicetable.TotalWidth = 530.0F
        invoicetable.LockedWidth = True
        invoicetable.DefaultCell.Border = PdfPCell.NO_BORDER
        invoicetable.DefaultCell.BorderWidth = 0
        invoicetable.WidthPercentage = 100
        myear1 = ""
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.HorizontalAlignment = Element.ALIGN_LEFT
        cell1.SetLeading(10, 0)
        invoicetable.AddCell(cell1)

        myear1 = "Phtograph of Parent / Guardian"
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 9, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 1
        cell.BorderWidthLeft = 1
        cell.BorderWidthRight = 1
        cell.BorderWidthTop = 1
        cell.BorderWidthBottom = 1
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.TOP_BORDER
        cell1.HorizontalAlignment = Element.ALIGN_CENTER
        ' MinimumHeight 160 keeps the bordered box tall enough for a pasted photograph, even
        ' though it holds one short line of text.
        cell1.MinimumHeight = 160
        cell1.VerticalAlignment = Element.ALIGN_MIDDLE
        invoicetable.AddCell(cell1)

        myear1 = ""
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.HorizontalAlignment = Element.ALIGN_LEFT
        cell1.SetLeading(10, 0)
        invoicetable.AddCell(cell1)


        myear1 = "Phtograph of Student"
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 9, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 1
        cell.BorderWidthLeft = 1
        cell.BorderWidthRight = 1
        cell.BorderWidthTop = 1
        cell.BorderWidthBottom = 1
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.TOP_BORDER
        cell1.HorizontalAlignment = Element.ALIGN_CENTER
        cell1.MinimumHeight = 160
        cell1.VerticalAlignment = Element.ALIGN_MIDDLE
        cell1.SetLeading(10, 0)
        invoicetable.AddCell(cell1)
        ' 10 points of space above the photo row separate it from the jurisdiction text.
        invoicetable.SpacingBefore = 10.0F
        doc1.add(invoicetable)
        invoicetable.FlushContent()

        ' Signature row: a 150-point company signatory cell, a 230-point blank gap and a 150-point
        ' parent signature cell. The 100-point minimum height leaves room to sign above the
        ' vertically centred captions.
        cwidth = New Single(2) {150.0F, 230.0F, 150.0F}

        invoicetable = New PdfPTable(cwidth)
        invoicetable.TotalWidth = 530.0F
        invoicetable.LockedWidth = True
        invoicetable.DefaultCell.Border = PdfPCell.NO_BORDER
        invoicetable.DefaultCell.BorderWidth = 0
        invoicetable.WidthPercentage = 100
        myear1 = "For SOLRENOR LIMITED (Authorised Signatory)"
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.HorizontalAlignment = Element.ALIGN_CENTER
        cell1.MinimumHeight = 100
        cell1.VerticalAlignment = Element.ALIGN_MIDDLE
        invoicetable.AddCell(cell1)

        myear1 = ""
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.HorizontalAlignment = Element.ALIGN_LEFT
        invoicetable.AddCell(cell1)


        myear1 = "Signature of Parent / Guardian"
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 11, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.HorizontalAlignment = Element.ALIGN_CENTER
        cell1.MinimumHeight = 100
        cell1.VerticalAlignment = Element.ALIGN_MIDDLE
        invoicetable.AddCell(cell1)
        doc1.add(invoicetable)
        invoicetable.FlushContent()

        ' Final single-column note on validation, 100 points tall. It is the last content this
        ' method adds, and the method does not close doc1.
        cwidth = New Single(0) {530.0F}

        invoicetable = New PdfPTable(cwidth)
        invoicetable.TotalWidth = 530.0F
        invoicetable.LockedWidth = True
        invoicetable.DefaultCell.Border = PdfPCell.NO_BORDER
        invoicetable.DefaultCell.BorderWidth = 0
        invoicetable.WidthPercentage = 100
        myear1 = "* Valid only if signed and sealed by the SOLRENOR office"
        ph = New Phrase(myear1, FontFactory.GetFont("calibri", 9, 0, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        cell1 = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell1.MinimumHeight = 100
        cell1.HorizontalAlignment = Element.ALIGN_LEFT
        cell1.VerticalAlignment = Element.ALIGN_MIDDLE
        invoicetable.AddCell(cell1)
        doc1.add(invoicetable)
    End Sub
End Class
