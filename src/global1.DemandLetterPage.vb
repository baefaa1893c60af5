' Builds one service-tax demand letter page for each company row returned for an enrolment number,
' and writes it into a PDF document the caller supplies. For each row it looks up the student
' details, the study-centre details, the installment breakdown and the amount already paid, then
' lays these out as nested iTextSharp tables inside one outer single-column table. The balance
' between tax due and tax paid decides whether the two payment options are printed, and
' exit-option installments add a two-cheque footnote. After the content it calls addfooter and
' places a company logo, cached in the temp folder, at a fixed position. Any lookup whose first
' cell contains "Error" shows that text in a message box and ends the whole run.
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text.pdf
Imports iTextSharp.text

Partial Module global1

    ''' <summary>
    ''' eno is sent to every lookup and printed after "Enr. No.". doc1 is late-bound and must expose
    ''' IsOpen, Open, NewPage and Add. wri, cl and the course details go to addfooter. cc is
    ''' overwritten with each row's company code before it is read, so its incoming value plays no
    ''' part.
    ''' </summary>
    Public Sub printdemand(ByVal eno As String, ByRef doc1 As Object, ByVal cl As String, ByRef wri As Object, ByVal cc As String)

        Dim strco As String
        Dim st As Integer
        ' st sums column 6 of the installment rows that have no exit-option mark, and becomes the
        ' amount of cheque 1 in the footnote.
        st = 0
        ' exem sums column 6 of the exit-option rows, and the footnote is printed only when it is
        ' above zero. ex is first the negated total of the hidden rows and is then replaced by the
        ' paid amount when spn_getstpaid returns a row.
        Dim exem As Integer = 0
        Dim ex, pamt As Integer
        ' Holds the cheque 2 date from sp_strdetail2nr. It stays empty when no installment row
        ' carries the exit-option mark.
        Dim resdate As String
        resdate = ""
        ' This is the single @eno parameter for the company-list lookup that drives the per-page
        ' loop.
        Dim Par1() As SqlParameter = New SqlParameter(0) {}
        Par1(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
        Par1(0).Direction = ParameterDirection.Input
        Par1(0).Value = eno
        Dim dt6 As New DataTable
        strco = "spn_strdetail1nc"
        Dim f As iTextSharp.text.Font
        ' Each row of dt6 yields one page. Column 0 of the row is a company code that is tested by
        ' substring for the brand wording and the logo, and uppercased for the payment lookups.
        dt6 = enrcheck(strco, Par1)
        If dt6.Rows.Count > 0 Then
            Dim row As Short
            ' row is a Short, so the loop assumes fewer than 32768 company rows.
            For row = 0 To dt6.Rows.Count - 1
                ' These strings are reset for every page, so values from the previous company
                ' cannot leak into this page when a lookup returns no rows.
                Dim fo, sal, com, sc, pc, companyadds2, batch, coursedet As String
                fo = ""
                sal = ""
                sc = ""
                pc = ""
                batch = ""

                ' The first page opens the document and every later company row starts a new page.
                ' Content can only be added once the document is open, so this has to come before
                ' any Add.
                If doc1.IsOpen = True Then
                    doc1.NewPage()
                Else
                    doc1.Open()
                End If
                Dim doc As New Document()

                ' A fresh parameter array is built for each lookup rather than reusing Par1.
                Dim par() As SqlParameter = New SqlParameter(0) {}

                par(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
                par(0).Direction = ParameterDirection.Input

                par(0).Value = eno
                Dim dt As New DataTable()

                ' spn_strdetail3 returns one row whose columns 1 to 5 feed the address block.
                ' Column 0 is read only to check for an error text.
                dt = enrcheck("spn_strdetail3", par)
                If dt.Rows.Count > 0 Then
                    ' Every lookup in this method follows the same convention: a first cell that
                    ' contains "Error" is treated as a failure and shown to the user.
                    If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then

                        MsgBox(dt.Rows(0).Item(0).ToString)

                        ' Exit Sub ends the whole method, not just this page. Pages already added
                        ' for earlier rows stay in doc1, and addfooter is skipped for this page.
                        Exit Sub
                    Else

                        ' The column order is fixed by the procedure. Columns 1 to 5 fill the name
                        ' printed after "Sri.", the F/O value, the study centre code, the program
                        ' code and the batch code.
                        fo = dt.Rows(0).Item(1).ToString
                        sal = dt.Rows(0).Item(2).ToString
                        sc = dt.Rows(0).Item(3).ToString
                        pc = dt.Rows(0).Item(4).ToString
                        batch = dt.Rows(0).Item(5).ToString
                    End If


                End If


                companyadds2 = ""

                Dim par2() As SqlParameter

                ReDim par2(0)

                ' The study centre code from the previous lookup is the key here, so the two calls
                ' must run in this order. If spn_strdetail3 returned no rows, sc is still empty
                ' and that empty string is what gets sent.
                par2(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
                par2(0).Direction = ParameterDirection.Input

                par2(0).Value = sc
                Dim dt2 As New DataTable()
                coursedet = ""

                ' Column 1 of the sp_getstudy result becomes coursedet, which is passed to
                ' addfooter at the end of the page.
                dt2 = enrcheck("sp_getstudy", par2)
                If dt2.Rows.Count > 0 Then
                    If InStr(dt2.Rows(0).Item(0).ToString, "Error") > 0 Then

                        MsgBox(dt2.Rows(0).Item(0).ToString)

                        Exit Sub
                    Else
                        companyadds2 = dt2.Rows(0).Item(0).ToString
                        coursedet = dt2.Rows(0).Item(1).ToString

                    End If
                End If

                ' The outer table takes 90% of the page width and has one column. Each nested
                ' table added to it with AddCell becomes one full-width row of the letter.
                Dim table As New PdfPTable(1)
                table.WidthPercentage = 90
                table.DefaultCell.BorderWidth = 0

                ' Fill the table
                Dim phrase2 As New Phrase
                Dim ph2 As New Phrase
                Dim cell2 As New PdfPCell(ph2)
                Dim cell1 As New PdfPCell(phrase2)


                'table 1
                Dim tableOne As New PdfPTable(1)

                ' With one column, the width array only sets a proportion, so tableOne fills the
                ' outer table's cell.
                tableOne.SetTotalWidth(New Single() {100})
                tableOne.DefaultCell.BorderWidth = 0
                tableOne.DefaultCell.BorderWidthLeft = 0
                tableOne.DefaultCell.BorderWidthRight = 0
                tableOne.DefaultCell.BorderWidthBottom = 0
                tableOne.DefaultCell.BorderWidthTop = 0
                ' The address block uses 8-point type, with bold labels in f and normal values in
                ' font2. Both fonts are redefined at 10 points before the body text.
                Dim font2 As iTextSharp.text.Font = FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK)

                f = FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK)
                phrase2 = New Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                ' Every text row in this method is built the same way: a new PdfPCell around the
                ' phrase, with middle vertical alignment and no border, then added as one row of
                ' the current table.
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_LEFT
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)

                phrase2 = New Phrase("To ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_LEFT
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)

                phrase2 = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                ' Bold label chunks alternate with normal value chunks inside one phrase, so label
                ' and value share a line. Example: "Sri." in bold followed by the name in normal
                ' weight.
                phrase2.Add(New Chunk("Sri.", f))
                phrase2.Add(New Chunk(sal.ToString, font2))
                phrase2.Add(New Chunk("    ", f))
                phrase2.Add(New Chunk("", font2))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_LEFT
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)


                phrase2 = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                ' The wide runs of spaces before "Enr. No. - " are what separate the two fields on
                ' the same printed line.
                phrase2.Add(New Chunk("F/O - ", f))
                phrase2.Add(New Chunk(fo.ToString, font2))
                phrase2.Add(New Chunk("        Enr. No. - ", f))
                phrase2.Add(New Chunk(eno.ToString, font2))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_LEFT
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)

                phrase2 = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                ' The centre code, program code and batch code all come from the spn_strdetail3
                ' row read earlier.
                phrase2.Add(New Chunk("Study Centre Code - ", f))
                phrase2.Add(New Chunk(sc.ToString, font2))
                phrase2.Add(New Chunk("        Program Code - ", f))
                phrase2.Add(New Chunk(pc.ToString, font2))
                phrase2.Add(New Chunk("        Batch Code - ", f))
                phrase2.Add(New Chunk(batch.ToString, font2))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_LEFT
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)

                ' Phrases holding a single space act as blank spacer rows between blocks.
                phrase2 = New Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)

                phrase2 = New Phrase("Dear Parent", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_LEFT
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)

                phrase2 = New Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)
                ' From here on the body text is 10 points, with f as bold and font2 as normal.
                font2 = FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK)
                f = FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK)
                ' This picks the brand wording used in the subject line, the body, the contact
                ' line and the sign-off. The test is a substring test on the raw company code: a
                ' code containing "EF" takes the second wording, otherwise one containing "UQ"
                ' takes the third, and any other code keeps the default. "EF" is checked first, so
                ' it wins when both appear.
                Dim cou As String = "SOLRENOR"
                If InStr(dt6.Rows(row).Item(0).ToString, "EF") > 0 Then
                    cou = "ZALDEDOR"
                ElseIf InStr(dt6.Rows(row).Item(0).ToString, "UQ") > 0 Then
                    cou = "SOLRENOR/USA UQ"

                End If
                phrase2 = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                ' The brand wording is concatenated straight into the subject, which is printed in
                ' bold.
                phrase2.Add(New Chunk("Subject :-    Outstanding amount payable towards Course fee of your ward studying in " & cou & " due to revision in Service tax. ", f))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)
                phrase2 = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                phrase2.Add(New Chunk("              We thank you for choosing " & cou & " for a meaningfull education of your ward. With due regards we wish to draw your attention towards the outstanding amount payable towards course fee of your ward studying in " & cou & " due to revision in Service tax. Please refer to the following ", font2))

                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                tableOne.AddCell(cell1)
                ' The finished address and introduction block becomes the first row of the outer
                ' table.
                table.AddCell(tableOne)
                'next table

                Dim tableTwo As New PdfPTable(6)
                ' These are six relative column widths: five columns at 15 and the last at 25, so
                ' the additional-tax column gets 25 of the 100 units. iTextSharp rejects an array
                ' whose length differs from the column count.
                tableTwo.SetTotalWidth(New Single() {15, 15, 15, 15, 15, 25})

                tableTwo.HorizontalAlignment = Element.ALIGN_CENTER

                ' The six headers line up one-to-one with columns 1 to 6 of each spn_strdetail1n
                ' row printed below.
                Dim header() As String
                ReDim header(5)
                header(0) = "Your Fee Installment Due Date"
                header(1) = "Fee Component in this installment"
                header(2) = "Service Tax Already collected in this instrument"
                header(3) = "ST Rate at which the tax is collected"
                header(4) = "ST rate applicable on the date of invoice/Print Date"
                header(5) = "Additional Service Tax Payable now"

                ' Fill the table

                Dim m As Short = 0

                ' Header cells use 8-point type with hairline 0.25-point borders on all four
                ' sides, which gives the grid its ruled look.
                For m = 0 To 5
                    phrase2 = New Phrase(header(m), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1 = New PdfPCell(phrase2)
                    cell1.Border = PdfPCell.NO_BORDER
                    cell1.BorderWidthLeft = 0.25
                    cell1.BorderWidthRight = 0.25
                    cell1.BorderWidthTop = 0.25
                    cell1.BorderWidthBottom = 0.25

                    cell1.HorizontalAlignment = Element.ALIGN_CENTER

                    tableTwo.AddCell(cell1)

                Next

                Dim companyadds1 As String = ""
                Dim ct As Integer = 0
                Dim com2 As String = ""
                Dim company As String = ""
                ' This is a two-parameter array (@eno and @company), since the lookups below are
                ' made per company.
                Dim Par4() As SqlParameter = New SqlParameter(1) {}
                Par4(0) = New SqlParameter()
                Par4(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
                Par4(0).Direction = ParameterDirection.Input
                Par4(0).Value = eno
                Par4(1) = New SqlParameter()
                Par4(1) = New SqlParameter("@company", SqlDbType.NVarChar, 200)
                Par4(1).Direction = ParameterDirection.Input
                ' The uppercased code is both the @company value for the next lookups and the key
                ' for the exact-match beneficiary choice further down.
                com = UCase(dt6.Rows(row).Item(0).ToString)
                Par4(1).Value = com
                Dim dt4 As New DataTable
                dt4 = enrcheck("spn_strdetail2n", Par4)
                If dt4.Rows.Count > 0 Then
                    If InStr(dt4.Rows(0).Item(0).ToString, "Error") > 0 Then

                        MsgBox(dt4.Rows(0).Item(0).ToString)

                        Exit Sub
                    Else
                        ' Column 2 is the A/c No line in Option 1 (through com2). Cheque 1 of the
                        ' exit-option footnote is dated as the cheque to be issued: the print date.
                        companyadds1 = Convert.ToDateTime(Today).ToString("dd MMM yyyy")
                        ' Column 1 holds the total tax as a negative figure, and multiplying by -1
                        ' flips it. Example: "-1200" gives ct = 1200. Val reads only leading
                        ' numeric text and yields 0 for non-numeric text, and a fractional result
                        ' is rounded when it is stored in the Integer.
                        ct = Val(dt4.Rows(0).Item(1).ToString) * -1
                        com2 = dt4.Rows(0).Item(2).ToString
                        ' New parameter objects with the same values are built for the second
                        ' call, so no SqlParameter is reused across calls. ADO.NET rejects adding
                        ' a SqlParameter that still belongs to another command's collection.
                        Par4(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
                        Par4(0).Direction = ParameterDirection.Input
                        Par4(0).Value = eno
                        Par4(1) = New SqlParameter("@company", SqlDbType.NVarChar, 200)
                        Par4(1).Direction = ParameterDirection.Input
                        Par4(1).Value = com
                        Dim dt41 As New DataTable
                        ' spn_strdetail1n returns the installment rows for this company. Each row
                        ' supplies the six printed columns, the amount in column 6 and the
                        ' exit-option mark in column 9.
                        dt41 = enrcheck("spn_strdetail1n", Par4)
                        If dt41.Rows.Count > 0 Then
                            If InStr(dt41.Rows(0).Item(0).ToString, "Error") > 0 Then

                                MsgBox(dt41.Rows(0).Item(0).ToString)

                                Exit Sub
                            End If


                        End If

                        ' Fill the table
                        ex = 0
                        pamt = 0
                        exem = 0
                        st = 0
                        ' m is reused from the header loop as the row index here.
                        For m = 0 To dt41.Rows.Count - 1

                            ' Only rows whose column 6 amount is positive get a line in the grid.
                            ' The rest feed ex in the Else branch below.
                            If dt41.Rows(m).Item(6) > 0 Then

                                ' Column 0 of the row is not printed. Columns 1 to 6 fill the six
                                ' header positions in order.
                                For cells As Short = 1 To 6

                                    If dt41.Rows(m).Item(9).ToString <> "" Then
                                        pamt = 1

                                    End If


                                    ' Each value is shown as its plain string form, without number
                                    ' or date formatting.
                                    phrase2 = New Phrase(dt41.Rows(m).Item(cells).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))

                                    ' A non-empty column 9 marks an exit-option installment. Its
                                    ' first cell gets a raised, underlined "**" that points to the
                                    ' footnote at the end of the letter.
                                    If dt41.Rows(m).Item(9).ToString <> "" And cells = 1 Then
                                        Dim superScript As Chunk = New Chunk("**", FontFactory.GetFont(FontFactory.HELVETICA, 8, iTextSharp.text.Font.UNDERLINE)).SetTextRise(2.0F)

                                        phrase2.Add(superScript)
                                        Dim par3() As SqlParameter = New SqlParameter(1) {}

                                        par3(0) = New SqlParameter()
                                        par3(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
                                        par3(0).Direction = ParameterDirection.Input
                                        par3(0).Value = eno
                                        par3(1) = New SqlParameter()

                                        par3(1) = New SqlParameter("@company", SqlDbType.NVarChar, 200)
                                        par3(1).Direction = ParameterDirection.Input
                                        par3(1).Value = com
                                        Dim dt5 As New DataTable()

                                        ' The cheque 2 date is fetched again for every marked row.
                                        ' When several rows are marked, the last lookup decides
                                        ' resdate.
                                        dt5 = enrcheck("sp_strdetail2nr", par3)
                                        If dt5.Rows.Count > 0 Then
                                            If InStr(dt5.Rows(0).Item(0).ToString, "Error") > 0 Then

                                                MsgBox(dt5.Rows(0).Item(0).ToString)

                                                Exit Sub
                                            Else

                                                resdate = dt5.Rows(0).Item(0).ToString


                                            End If


                                        End If

                                    ElseIf dt41.Rows(m).Item(9).ToString <> "" And cells = 6 Then
                                        ' Amounts are added only while the cells loop is on cell
                                        ' 6, so each row is counted once. Example: positive rows
                                        ' of 300 (unmarked) and 200 (marked) give st = 300 and
                                        ' exem = 200.
                                        exem += dt41.Rows(m).Item(6)
                                    ElseIf dt41.Rows(m).Item(9).ToString = "" And cells = 6 Then
                                        st += dt41.Rows(m).Item(6)
                                    End If

                                    cell1 = New PdfPCell(phrase2)
                                    cell1.Border = PdfPCell.NO_BORDER
                                    cell1.BorderWidthLeft = 0.25
                                    cell1.BorderWidthRight = 0.25
                                    cell1.BorderWidthTop = 0.25
                                    cell1.BorderWidthBottom = 0.25

                                    cell1.HorizontalAlignment = Element.ALIGN_CENTER

                                    tableTwo.AddCell(cell1)

                                Next


                            Else
                                ' A row with a zero or negative amount is not drawn, and its
                                ' negated amount is added to ex instead. Example: -100 adds 100.
                                ex += -1 * dt41.Rows(m).Item(6)
                            End If
                        Next

                    End If
                End If

                ' The installment grid becomes the second row of the outer table, even when it
                ' holds only the header.
                table.AddCell(tableTwo)

                ' The beneficiary name uses an exact match on the uppercased code, unlike the
                ' substring test used for the brand wording. Any other code leaves company empty,
                ' so the payee lines print just "- ".
                If com = "FL" Then
                    company = "SOLRENOR Limited Fee Collection A/c"

                ElseIf com = "EF" Then
                    company = "ZALDEDOR Infotech Private Limited"
                ElseIf com = "UQ" Then
                    company = "USA PELVOZA Pvt. Ltd."

                End If

                ' TableA holds full-width text rows. TableB is a two-column label/value layout
                ' split 65:35.
                Dim TableA As New PdfPTable(1)

                TableA.SetTotalWidth(New Single() {100})
                TableA.DefaultCell.BorderWidth = 0
                TableA.DefaultCell.BorderWidthLeft = 0
                TableA.DefaultCell.BorderWidthRight = 0
                TableA.DefaultCell.BorderWidthBottom = 0
                TableA.DefaultCell.BorderWidthTop = 0


                Dim TableB As New PdfPTable(2)

                TableB.SetTotalWidth(New Single() {65, 35})
                TableB.DefaultCell.BorderWidth = 0
                TableB.DefaultCell.BorderWidthLeft = 0
                TableB.DefaultCell.BorderWidthRight = 0
                TableB.DefaultCell.BorderWidthBottom = 0
                TableB.DefaultCell.BorderWidthTop = 0




                ' The total printed here is ct from spn_strdetail2n, shown with today's date as
                ' the reference date.
                phrase2 = New Phrase("Total Revised Service Tax payable as on " & Convert.ToDateTime(Today).ToString("dd MMM yyyy") & "  is  INR " & ct.ToString & "/-.", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                TableA.AddCell(cell1)

                'amount already paid 


                Dim parF() As SqlParameter

                ReDim parF(1)

                ' This lookup is keyed on the same enrolment number and company code as the
                ' installment lookup.
                parF(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
                parF(0).Direction = ParameterDirection.Input

                parF(0).Value = eno
                parF(1) = New SqlParameter("@company", SqlDbType.NVarChar, 20)
                parF(1).Direction = ParameterDirection.Input

                parF(1).Value = com
                Dim dtf As New DataTable()

                ' When spn_getstpaid returns a row, its column 2 replaces ex, overriding the total
                ' built from hidden rows. When it returns no rows, ex keeps that total.
                dtf = enrcheck("spn_getstpaid", parF)
                If dtf.Rows.Count > 0 Then
                    ' The string is converted implicitly to Integer on assignment.
                    ex = dtf.Rows(0).Item(2).ToString
                End If


                phrase2 = New Phrase("Amount already paid towards revised service tax is  INR " & ex.ToString & "/-.", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                TableA.AddCell(cell1)

                ' Example: ct = 1200 and ex = 1500 gives -300, so "Balance Available is INR 300"
                ' is printed and no payment options follow. With ex = 500 the Else branch prints a
                ' payable balance of 700 and both payment options.
                If ct - ex <= 0 Then

                    ' The order is reversed here (ex - ct) so the available balance prints as a
                    ' positive number.
                    phrase2 = New Phrase("Balance Available is  INR " & (ex - ct).ToString & "/-.", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableA.AddCell(cell1)


                Else

                    phrase2 = New Phrase("Balance payable is  INR " & (ct - ex).ToString & "/-.", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableA.AddCell(cell1)

                    phrase2 = New Phrase("You have 2 options to pay this revised service tax.", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableA.AddCell(cell1)

                    phrase2 = New Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableA.AddCell(cell1)
                    ' Option 1 is printed only when a balance is payable, and both options use the
                    ' same amount, ct - ex.
                    phrase2 = New Phrase("Option 1 (Recommended)", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableA.AddCell(cell1)
                    phrase2 = New Phrase("Please transfer this amount of INR " & (ct - ex).ToString & "/- through NEFT ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableA.AddCell(cell1)
                    ' In this branch the totals rows are committed to the outer table here, and a
                    ' new TableA is built later for the closing rows. In the other branch the same
                    ' TableA also receives the closing rows and is added at the end.
                    table.AddCell(TableA)


                    'Table B
                    TableB = New PdfPTable(2)

                    TableB.SetTotalWidth(New Single() {65, 35})
                    TableB.DefaultCell.BorderWidth = 0
                    TableB.DefaultCell.BorderWidthLeft = 0
                    TableB.DefaultCell.BorderWidthRight = 0
                    TableB.DefaultCell.BorderWidthBottom = 0
                    TableB.DefaultCell.BorderWidthTop = 0



                    phrase2 = New Phrase("Total Revised Service Tax payable (To be paid as NEFT Now)", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    ' The value cell carries the same ct - ex amount as the text above it, in
                    ' bold.
                    phrase2 = New Phrase("– INR " & (ct - ex).ToString & "/-", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    phrase2 = New Phrase("Name of the Beneficiary ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    ' The beneficiary comes from the exact-match choice on com.
                    phrase2 = New Phrase("- " & company, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    phrase2 = New Phrase("A/c No" & vbTab, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    ' Trim removes any padding around the account value returned by the lookup.
                    phrase2 = New Phrase("- " & Trim(com2.ToString), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)


                    phrase2 = New Phrase("IFSC Code", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    ' The bank code and branch lines are fixed text, not looked up, so every
                    ' company code prints the same ones.
                    phrase2 = New Phrase("- UTIB0CCH274", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)


                    phrase2 = New Phrase("Bank and Branch Name ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    phrase2 = New Phrase("- Axis Bank Mumbai Branch", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)

                    ' Colspan 2 lets an instruction paragraph run across both the label and the
                    ' value columns.
                    phrase2 = New Phrase("Please use only NEFT as a transfer mode even if you are transferring this money from an Axis Bank A/c. Never Use IMPS / Cash Deposit / Within Bank Transfer. Kindly Execute this NEFT within 7 days of the date of issue of this letter. Your acknowledgement will be sent to your registered mail ID / Mobile No. ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    cell1.Colspan = 2
                    TableB.AddCell(cell1)
                    phrase2 = New Phrase("For any further clarifications, you can contact to your " & cou & " Study Centre. ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    cell1.Colspan = 2

                    TableB.AddCell(cell1)

                    ' The deadline is today plus 7 days. DateAdd carries the date over month and
                    ' year ends before it is formatted.
                    phrase2 = New Phrase("We anticipate your cooperation in complying the same on or before " & Convert.ToDateTime(DateAdd(DateInterval.Day, 7, Today)).ToString("dd MMM yyyy") & " positively. ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    cell1.Colspan = 2
                    TableB.AddCell(cell1)
                    phrase2 = New Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    cell1.Colspan = 2
                    TableB.AddCell(cell1)
                    'add to final table
                    table.AddCell(TableB)

                    'Option2
                    TableA = New PdfPTable(1)

                    ' A fresh TableA starts the Option 2 block. The previous TableA has already
                    ' been added to the outer table.
                    TableA.SetTotalWidth(New Single() {100})
                    TableA.DefaultCell.BorderWidth = 0
                    TableA.DefaultCell.BorderWidthLeft = 0
                    TableA.DefaultCell.BorderWidthRight = 0
                    TableA.DefaultCell.BorderWidthBottom = 0
                    TableA.DefaultCell.BorderWidthTop = 0

                    phrase2 = New Phrase("Option 2", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableA.AddCell(cell1)

                    phrase2 = New Phrase("You can submit a single cheque of this amount along with this letter at your studycentre. ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableA.AddCell(cell1)
                    table.AddCell(TableA)


                    'Table B
                    TableB = New PdfPTable(2)

                    TableB.SetTotalWidth(New Single() {65, 35})
                    TableB.DefaultCell.BorderWidth = 0
                    TableB.DefaultCell.BorderWidthLeft = 0
                    TableB.DefaultCell.BorderWidthRight = 0
                    TableB.DefaultCell.BorderWidthBottom = 0
                    TableB.DefaultCell.BorderWidthTop = 0



                    phrase2 = New Phrase("Total Revised Service Tax payable (To be paid as a single Cheque Now)", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    ' The cheque amount matches the NEFT amount in Option 1.
                    phrase2 = New Phrase("– INR " & (ct - ex).ToString & "/-", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    phrase2 = New Phrase("Cheque to be issued in favour of ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    phrase2 = New Phrase("- " & company, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    phrase2 = New Phrase("Cheque to be issued dated ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    ' The cheque date is the print date, the same value used as the cheque 1 date
                    ' in the exit-option footnote.
                    phrase2 = New Phrase("- " & Convert.ToDateTime(Today).ToString("dd MMM yyyy"), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableB.AddCell(cell1)
                    ' The deposit deadline uses the same today-plus-7-days calculation as the NEFT
                    ' instruction.
                    phrase2 = New Phrase("Kindly deposit this instrument to your " & cou & " Study center on or before " & Convert.ToDateTime(DateAdd(DateInterval.Day, 7, Today)).ToString("dd MMM yyyy"), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    cell1.Colspan = 2
                    TableB.AddCell(cell1)
                    phrase2 = New Phrase("Note: Please do write Student’s Name and Enrolment No. on the backside of cheque(s).", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    cell1.Colspan = 2
                    TableB.AddCell(cell1)
                    'add to final table
                    table.AddCell(TableB)

                    'lastline
                    TableA = New PdfPTable(1)

                    ' This last TableA starts with a spacer row and then collects the closing rows
                    ' added after the If.
                    TableA.SetTotalWidth(New Single() {100})
                    TableA.DefaultCell.BorderWidth = 0
                    TableA.DefaultCell.BorderWidthLeft = 0
                    TableA.DefaultCell.BorderWidthRight = 0
                    TableA.DefaultCell.BorderWidthBottom = 0
                    TableA.DefaultCell.BorderWidthTop = 0

                    phrase2 = New Phrase(" ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    TableA.AddCell(cell1)

                End If
                ' The closing rows go into whichever TableA is current. In the balance-available
                ' branch that is the table already holding the totals, and otherwise it is the one
                ' created just above.
                phrase2 = New Phrase("Warm Regards, ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                cell1.Colspan = 2
                TableA.AddCell(cell1)

                phrase2 = New Phrase(" ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                cell1.Colspan = 2
                TableA.AddCell(cell1)

                ' The sign-off uses the same brand wording chosen from the company code near the
                ' top of the page.
                phrase2 = New Phrase(cou & " Team ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                cell1.Colspan = 2
                TableA.AddCell(cell1)
                phrase2 = New Phrase("* If you witness any error in this calculation. Please contact the study centre where your ward is studying.", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                cell1.FixedHeight = 150
                cell1 = New PdfPCell(phrase2)
                cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                cell1.HorizontalAlignment = Element.ALIGN_Justified
                cell1.Border = PdfPCell.NO_BORDER
                cell1.Colspan = 2
                TableA.AddCell(cell1)
                ' The footnote appears only when marked rows added a positive amount. Example: st
                ' = 300 and exem = 200 print cheque 1 for INR 300, dated the print date, and
                ' cheque 2 for INR 200, dated resdate.
                If exem > 0 Then
                    phrase2 = New Phrase("**  As you have opted for an Exit Option you can submit 2 cheques instead of one and in the event you prefere to exercise your Exit Option at a later stage the second cheque will be cancelled and returned to you as per the terms of Exit Option in the Enrollment Contract. Cheque 1 for INR " & st & "/- Dated " & companyadds1 & " and cheque 2 for INR " & exem & "/- Dated " & resdate, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell1.FixedHeight = 150
                    cell1 = New PdfPCell(phrase2)
                    cell1.VerticalAlignment = Element.ALIGN_MIDDLE
                    cell1.HorizontalAlignment = Element.ALIGN_Justified
                    cell1.Border = PdfPCell.NO_BORDER
                    cell1.Colspan = 2
                    TableA.AddCell(cell1)
                End If
                ' The closing table is always the last row of the outer table, in both balance
                ' branches.
                table.AddCell(TableA)

                'print here
                doc1.Add(table)

                ' The footer for this page is requested only after the letter body has been added,
                ' using the course details from sp_getstudy.
                addfooter(wri, cl, coursedet)


                ' The raw company code of this row decides which logo goes on the page.
                cc = dt6.Rows(row).Item(0).ToString
                Dim img As String
                ' Logos are cached as image files in the user's temp folder. Any "file:\" prefix
                ' is stripped from the path before the file name is appended.
                Dim rownames As String = System.IO.Path.GetTempPath
                rownames = Replace(rownames, "file:\", "")
                ' This is a substring test in the order FL, UQ, EF. A code matching none of them
                ' gets no logo, and the brand wording tests EF first while this tests FL first.
                If InStr(cc, "FL") > 0 Then
                    Dim objTable As New PdfPTable(1)
                    img = rownames & "FL.png"

                    ' The database is read only when the cached file is missing, so later pages
                    ' and later runs reuse the saved image.
                    If Not File.Exists(img) Then
                        Dim conn1 As New SqlConnection()
                        ' The connection is never opened here. SqlDataAdapter.Fill opens a closed
                        ' connection itself and closes it again afterwards.
                        conn1.ConnectionString = CN1
                        Dim cmd As New SqlCommand("select logo from companies where companycode='FL'")
                        cmd.Connection = conn1
                        cmd.CommandType = CommandType.Text
                        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        Dim dt33 As New DataTable()
                        Dim pic As PictureBox = New PictureBox()
                        da.Fill(dt33)
                        ' The first row's logo column is read as a byte array and decoded through
                        ' System.Drawing before being written to the cache path.
                        Dim ms As MemoryStream = New MemoryStream(CType(dt33.Rows(0).Item(0), Byte()))
                        pic.Image = System.Drawing.Image.FromStream(ms)
                        Dim img2 As System.Drawing.Image = pic.Image
                        img2.Save(img)
                        img2.Dispose()
                        pic.Dispose()
                        ms.Dispose()
                    End If
                    Dim logo As iTextSharp.text.Image = Nothing

                    ' ScalePercent(30) draws the image at 30% of its natural size. The absolute
                    ' position is in points from the page's lower-left corner, which places the
                    ' logo near the top of the page.
                    logo = iTextSharp.text.Image.GetInstance(img)
                    logo.ScalePercent(30.0F)
                    logo.SetAbsolutePosition(490, 805)
                    doc1.Add(logo)

                ElseIf InStr(cc, "UQ") > 0 Then
                    Dim objTable As New PdfPTable(1)
                    img = rownames & "UQ.png"

                    ' The UQ logo follows the same cache-or-database path as FL, using a different
                    ' cache file name and company code.
                    If Not File.Exists(img) Then
                        Dim conn1 As New SqlConnection()
                        conn1.ConnectionString = CN1
                        Dim cmd As New SqlCommand("select logo from companies where companycode='UQ'")
                        cmd.Connection = conn1
                        cmd.CommandType = CommandType.Text
                        Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
                        Dim dt33 As New DataTable()
                        Dim pic As PictureBox = New PictureBox()
                        da.Fill(dt33)
                        Dim ms As MemoryStream = New MemoryStream(CType(dt33.Rows(0).Item(0), Byte()))
                        pic.Image = System.Drawing.Image.FromStream(ms)
                        Dim img2 As System.Drawing.Image = pic.Image
                        img2.Save(img)
                        img2.Dispose()
                        pic.Dispose()
                        ms.Dispose()
                    End If
                    Dim logo As iTextSharp.text.Image = Nothing

                    logo = iTextSharp.text.Image.GetInstance(img)
                    logo.ScalePercent(30.0F)
                    logo.SetAbsolutePosition(490, 805)
                    doc1.Add(logo)
                ElseIf InStr(cc, "EF") > 0 Then
                    Dim objTable As New PdfPTable(1)
                    img = rownames & "mypat.png"

                    ' For EF there is no database fallback. A missing cached file switches to an
                    ' image shipped in the application's includes folder.
                    If Not File.Exists(img) Then
                        img = Application.StartupPath
                        img = img & "\includes\" & "mypat.png"

                    End If


                    Dim logo As iTextSharp.text.Image = Nothing

                    logo = iTextSharp.text.Image.GetInstance(img)
                    logo.ScalePercent(30.0F)
                    logo.SetAbsolutePosition(490, 805)
                    doc1.Add(logo)
                End If

            Next
        Else
            ' When dt6 is empty, nothing is written and doc1 is left exactly as the caller passed
            ' it.
            MsgBox("Invalid company detail")
            Exit Sub

        End If

    End Sub


End Module
