' Builds and opens a PDF acknowledgement for one registration number, using data from several
' stored-procedure lookups made through enrcheck. Each lookup reuses a one-element SqlParameter
' array and a DataTable. If the first cell of a result contains "Error", that text is shown in a
' message box and the method returns before any file is written. The page is a single-column outer
' table holding nested tables in order: title, intro line, student details, instrument table,
' notice paragraph, and the date and signature block. After a cut line, the same nested tables are
' added again, so the page carries a second copy. The PDF is written to the temp folder and opened
' with the shell.
Imports System.Data.SqlClient
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class enrscr1
    Inherits Form

    Sub generateFormAck(regno)
        Dim p3, p4 As Phrase
        Dim c1, c2, c3, c4, c5 As PdfPCell
        Dim strFormName, spath, num As String
        Dim pdfTab, pdfTab1, pdfTab10, pdfTab11, pdfTab12, pdfTab13, pdfTab14, pdfTab15 As PdfPTable
        Dim Prms() As SqlParameter
        Dim strarr(), strarr1() As String
        Dim doc As Document
        Dim dt, dt2, dt4, dt5 As DataTable
        Dim para, xpara As Paragraph
        Dim path As String
        Dim loc As String
        Dim strName As String
        loc = ""
        strName = ""
        num = ""
        ' GetTempPath ends with a directory separator, so regno and ".pdf" can be appended
        ' directly at the file-name step. The Replace strips a "file:\" prefix if one is present.
        path = IO.Path.GetTempPath
        path = Replace(path, "file:\", "")
        ' One slot is enough because every lookup below passes a single parameter. Each lookup
        ' overwrites Prms(0) with a new SqlParameter before calling enrcheck.
        ReDim Prms(0)
        Prms(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        Prms(0).Direction = ParameterDirection.Input
        Prms(0).Value = regno
        dt = New DataTable
        dt = enrcheck("sp_checkenr9", Prms)
        ' With no rows, strName and loc stay empty and the form still prints with blank fields.
        ' Only a first cell containing "Error" stops generation.
        If dt.Rows.Count > 0 Then
            ' InStr is 1-based and returns 0 when the text is absent, so any occurrence of "Error"
            ' in the first column counts as a failure.
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            Else
                strName = dt.Rows(0).Item(0).ToString
                ' Column 1 is kept in loc and is later printed, upper-cased, under "Father /
                ' Guardian Name".
                loc = dt.Rows(0).Item(1).ToString
                num = dt.Rows(0).Item(1).ToString & " / " & dt.Rows(0).Item(2).ToString
            End If
        End If

        Prms(0) = New SqlParameter("@uname", SqlDbType.NVarChar, 20)
        Prms(0).Direction = ParameterDirection.Input
        ' Looks up the name of the current default user. It is printed at the bottom as "Issued
        ' by".
        Prms(0).Value = DEFAULTUSER
        dt = New DataTable
        dt = enrcheck("sp_getemp", Prms)
        Dim empName As String = ""
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            Else
                empName = dt.Rows(0).Item(0).ToString
            End If
        End If
        doc = New Document

        ' Outer container: one column at 90% of the page width. Every section is added to it as a
        ' nested table or cell, so the order of the AddCell calls is the order on the page.
        pdfTab = New PdfPTable(1)
        pdfTab.WidthPercentage = 90
        pdfTab.DefaultCell.BorderWidth = 0
        p4 = New Phrase
        Dim XX As String
        p3 = New Phrase
        c5 = New PdfPCell(p4)

        c4 = New PdfPCell(p3)

        pdfTab14 = New PdfPTable(1)

        pdfTab14.SetTotalWidth(New Single() {100})

        pdfTab14.DefaultCell.BorderWidth = 0
        pdfTab14.DefaultCell.BorderWidthLeft = 0
        pdfTab14.DefaultCell.BorderWidthRight = 0
        pdfTab14.DefaultCell.BorderWidthBottom = 0
        pdfTab14.DefaultCell.BorderWidthTop = 0
        strarr1 = New String() {"Instruments Acknowledgement"}
        strarr = New String() {""}



        ' strarr1 and strarr each hold one element here, so this loop adds two rows: the centred
        ' red title and a blank left-aligned row beneath it.
        For i As Integer = 0 To strarr1.Length - 1

            p4 = New Phrase(strarr1(i), FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
            c5 = New PdfPCell(p4)
            c5.Border = PdfPCell.NO_BORDER
            c5.HorizontalAlignment = Element.ALIGN_CENTER
            pdfTab14.AddCell(c5)

            p3 = New Phrase(strarr(i), FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
            c4 = New PdfPCell(p3)

            c4.HorizontalAlignment = Element.ALIGN_LEFT
            c4.Border = PdfPCell.NO_BORDER
            pdfTab14.AddCell(c4)
        Next
        pdfTab.AddCell(pdfTab14)
        Dim prg As String = ""
        Prms(0) = New SqlParameter
        Prms(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
        Prms(0).Direction = ParameterDirection.Input
        ' current_program is resolved to a display name. An empty result leaves prg as "".
        Prms(0).Value = current_program
        dt = New DataTable
        dt = enrcheck("sp_getprogram", Prms)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            Else
                prg = dt.Rows(0).Item(0).ToString
            End If
        End If
        Dim cent As String = ""
        Dim scode As String
        Prms(0) = New SqlParameter
        Prms(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        Prms(0).Direction = ParameterDirection.Input
        Prms(0).Value = current_centre
        dt = New DataTable
        scode = ""
        ' The study-centre lookup returns two columns. Column 0 is printed as the centre, and
        ' column 1 is kept in scode for the name lookup near the signature block.
        dt = enrcheck("sp_getstudy", Prms)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            Else
                cent = dt.Rows(0).Item(0).ToString
                scode = dt.Rows(0).Item(1).ToString

            End If
        End If
        pdfTab10 = New PdfPTable(1)
        pdfTab10.SetTotalWidth(New Single() {100})
        pdfTab10.DefaultCell.BorderWidth = 0
        pdfTab10.DefaultCell.BorderWidthLeft = 0
        pdfTab10.DefaultCell.BorderWidthRight = 0
        pdfTab10.DefaultCell.BorderWidthBottom = 0
        pdfTab10.DefaultCell.BorderWidthTop = 0
        p4 = New Phrase("          This is an acknowledgement of the Enrollment Form with following details. ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        c5.FixedHeight = 150
        c5 = New PdfPCell(p4)
        c5.Border = PdfPCell.NO_BORDER
        c5.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        pdfTab10.AddCell(c5)
        pdfTab.AddCell(pdfTab10)
        ' The details table has four columns, with widths 24, 37, 20 and 19, summing to 100. The
        ' first row pairs two label/value sets. Each later row holds a label followed by a value
        ' spanning three columns, so every row fills exactly four cells.
        pdfTab1 = New PdfPTable(4)
        pdfTab1.SetTotalWidth(New Single() {24, 37, 20, 19})
        strarr1 = New String() {"Name of the Student", "Registration Number", "Father / Guardian Name", "Program Requested", "Study Centre Requested"}
        ' strarr is resized to match the five labels (indexes 0 to 4), so strarr(i) lines up with
        ' strarr1(i) in the loop further down.
        ReDim strarr(strarr1.Length - 1)
        strarr(0) = UCase(strName)
        strarr(1) = regno
        strarr(2) = UCase(loc)
        strarr(3) = prg
        strarr(4) = cent

        ' Labels are 9pt black bold and values are 8pt blue bold. The first row's cells get both a
        ' top and a bottom hairline (0.25) to open the table.
        p4 = New Phrase(strarr1(0), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        c5 = New PdfPCell(p4)
        c5.VerticalAlignment = Element.ALIGN_MIDDLE
        c5.Border = PdfPCell.NO_BORDER
        c5.BorderWidthLeft = 0
        c5.BorderWidthRight = 0
        c5.BorderWidthTop = 0.25
        c5.BorderWidthBottom = 0.25

        c5.HorizontalAlignment = Element.ALIGN_LEFT

        pdfTab1.AddCell(c5)

        p4 = New Phrase(strarr(0), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
        c5 = New PdfPCell(p4)
        c5.VerticalAlignment = Element.ALIGN_MIDDLE
        c5.Border = PdfPCell.NO_BORDER
        c5.BorderWidthLeft = 0
        c5.BorderWidthRight = 0
        c5.BorderWidthTop = 0.25
        c5.BorderWidthBottom = 0.25

        c5.HorizontalAlignment = Element.ALIGN_LEFT

        pdfTab1.AddCell(c5)

        p4 = New Phrase(strarr1(1), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        c5 = New PdfPCell(p4)
        c5.VerticalAlignment = Element.ALIGN_MIDDLE
        c5.Border = PdfPCell.NO_BORDER
        c5.BorderWidthLeft = 0
        c5.BorderWidthRight = 0
        c5.BorderWidthTop = 0.25
        c5.BorderWidthBottom = 0.25

        c5.HorizontalAlignment = Element.ALIGN_LEFT

        pdfTab1.AddCell(c5)

        p4 = New Phrase(strarr(1), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
        c5 = New PdfPCell(p4)
        c5.VerticalAlignment = Element.ALIGN_MIDDLE
        c5.Border = PdfPCell.NO_BORDER
        c5.BorderWidthLeft = 0
        c5.BorderWidthRight = 0
        c5.BorderWidthTop = 0.25
        c5.BorderWidthBottom = 0.25

        c5.HorizontalAlignment = Element.ALIGN_LEFT

        pdfTab1.AddCell(c5)

        ' Rows for labels 2 to 4 draw only a bottom hairline. The value cell's Colspan of 3
        ' completes the four-column row. For example, i = 3 gives "Program Requested" in column 0
        ' and prg across columns 1 to 3.
        For i As Integer = 2 To 4
            p4 = New Phrase(strarr1(i), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            c5 = New PdfPCell(p4)
            c5.VerticalAlignment = Element.ALIGN_MIDDLE
            c5.Border = PdfPCell.NO_BORDER
            c5.BorderWidthLeft = 0
            c5.BorderWidthRight = 0
            c5.BorderWidthTop = 0
            c5.BorderWidthBottom = 0.25

            c5.HorizontalAlignment = Element.ALIGN_LEFT

            pdfTab1.AddCell(c5)

            p4 = New Phrase(strarr(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
            c5 = New PdfPCell(p4)
            c5.VerticalAlignment = Element.ALIGN_MIDDLE
            c5.Border = PdfPCell.NO_BORDER
            c5.BorderWidthLeft = 0
            c5.BorderWidthRight = 0
            c5.BorderWidthTop = 0
            c5.BorderWidthBottom = 0.25
            c5.Colspan = 3
            c5.HorizontalAlignment = Element.ALIGN_LEFT

            pdfTab1.AddCell(c5)
        Next
        pdfTab.AddCell(pdfTab1)

        pdfTab12 = New PdfPTable(1)

        pdfTab12.SetTotalWidth(New Single() {100})
        p4 = New Phrase("Instrument Details", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
        c5.FixedHeight = 150
        c5 = New PdfPCell(p4)
        c5.HorizontalAlignment = Element.ALIGN_LEFT
        c5.Border = PdfPCell.NO_BORDER
        pdfTab12.AddCell(c5)
        pdfTab.AddCell(pdfTab12)
        ' Five equal columns. Columns 0 and 4 are borderless blanks that frame and centre the
        ' three bordered middle columns.
        pdfTab11 = New PdfPTable(5)

        pdfTab11.SetTotalWidth(New Single() {20, 20, 20, 20, 20})

        pdfTab11.HorizontalAlignment = Element.ALIGN_CENTER

        strarr1 = New String() {"", "Mode", "No of Instruments", "Value", ""}
        ' Header row: i = 0 and i = 4 are empty, borderless spacer cells. i = 1 to 3 give "Mode",
        ' "No of Instruments" and "Value", each boxed with 0.25 borders.
        For i As Short = 0 To 4
            If i = 0 Or i = 4 Then
                p4 = New Phrase(strarr1(i), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                c5 = New PdfPCell(p4)
                c5.Border = PdfPCell.NO_BORDER
                c5.HorizontalAlignment = Element.ALIGN_CENTER
                pdfTab11.AddCell(c5)
            Else
                p4 = New Phrase(strarr1(i), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                c5 = New PdfPCell(p4)
                c5.Border = PdfPCell.NO_BORDER
                c5.BorderWidthLeft = 0.25
                c5.BorderWidthRight = 0.25
                c5.BorderWidthTop = 0.25
                c5.BorderWidthBottom = 0.25
                c5.HorizontalAlignment = Element.ALIGN_CENTER
                pdfTab11.AddCell(c5)
            End If
        Next
        Prms(0) = New SqlParameter
        Prms(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        Prms(0).Direction = ParameterDirection.Input
        Prms(0).Value = regno
        dt = New DataTable
        ' Each returned row becomes one table row. The result's first three columns map to Mode,
        ' No of Instruments and Value. If there are no rows, only the header is printed.
        dt = enrcheck("sp_pendingcollection2", Prms)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            Else
                For i As Short = 0 To dt.Rows.Count - 1
                    ' Column j of the table shows column j - 1 of the result. For example, j = 2
                    ' prints result column 1 in blue under "No of Instruments", and j = 3 prints
                    ' result column 2 in red under "Value".
                    For j As Short = 0 To 4
                        If j = 0 Or j = 4 Then
                            p4 = New Phrase("", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            c5 = New PdfPCell(p4)
                            c5.Border = PdfPCell.NO_BORDER

                            c5.HorizontalAlignment = Element.ALIGN_CENTER
                            pdfTab11.AddCell(c5)
                        Else
                            If j = 1 Then
                                p4 = New Phrase(dt.Rows(i).Item(j - 1).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                            ElseIf j = 2 Then
                                p4 = New Phrase(dt.Rows(i).Item(j - 1).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
                            ElseIf j = 3 Then
                                p4 = New Phrase(dt.Rows(i).Item(j - 1).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))

                            End If
                            c5 = New PdfPCell(p4)
                            c5.Border = PdfPCell.NO_BORDER
                            c5.BorderWidthLeft = 0.25
                            c5.BorderWidthRight = 0.25
                            c5.BorderWidthTop = 0.25
                            c5.BorderWidthBottom = 0.25

                            c5.HorizontalAlignment = Element.ALIGN_CENTER
                            pdfTab11.AddCell(c5)
                        End If

                    Next
                Next
            End If


        End If
        Prms(0) = New SqlParameter
        Prms(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        Prms(0).Direction = ParameterDirection.Input
        Prms(0).Value = regno
        dt = New DataTable
        ' This lookup supplies the totals row. Only its first result row is read: column 0 is
        ' printed under the instrument count and column 1 under the value.
        dt = enrcheck("sp_pendingcollection3", Prms)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            Else

                For j As Short = 0 To 4
                    If j = 0 Or j = 4 Then
                        p4 = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                        c5 = New PdfPCell(p4)
                        c5.Border = PdfPCell.NO_BORDER

                        c5.HorizontalAlignment = Element.ALIGN_CENTER
                        pdfTab11.AddCell(c5)
                    ElseIf j = 1 Then
                        ' The first bordered cell of the totals row holds the fixed label "Total".
                        ' The next two cells take result columns j - 2, that is, 0 and 1.
                        p4 = New Phrase("Total", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))

                        c5 = New PdfPCell(p4)
                        c5.BorderWidthLeft = 0.25
                        c5.BorderWidthRight = 0.25
                        c5.BorderWidthTop = 0.25
                        c5.BorderWidthBottom = 0.25

                        c5.HorizontalAlignment = Element.ALIGN_CENTER
                        pdfTab11.AddCell(c5)
                    Else
                        If j = 2 Then
                            p4 = New Phrase(dt.Rows(0).Item(j - 2).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))

                        ElseIf j = 3 Then
                            p4 = New Phrase(dt.Rows(0).Item(j - 2).ToString.ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))

                        End If
                        c5 = New PdfPCell(p4)
                        c5.BorderWidthLeft = 0.25
                        c5.BorderWidthRight = 0.25
                        c5.BorderWidthTop = 0.25
                        c5.BorderWidthBottom = 0.25

                        c5.HorizontalAlignment = Element.ALIGN_CENTER
                        pdfTab11.AddCell(c5)
                    End If
                Next
            End If


        End If
        pdfTab.AddCell(pdfTab11)
        para = New Paragraph("          The enrollment form will be scrutinised and if everything is found correct, the enrollment report will be emailed within 7 working days. SOLRENOR reserves the right to REJECT this enrollment form if any deficiency reported by the SOLRENOR officer is not fulfilled by the student/parent within 3 days of intimation. Further the receipt shall be issued post realisation of the instruments.", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        para.Alignment = Element.ALIGN_JUSTIFIED

        ' The notice paragraph is wrapped in one borderless cell with 10pt top padding and a fixed
        ' leading of 15 for its text.
        c2 = New PdfPCell(para)
        c2.Colspan = 0
        c2.PaddingTop = 10
        c2.Border = PdfPCell.NO_BORDER
        c2.HorizontalAlignment = Element.ALIGN_JUSTIFIED

        c2.SetLeading(15, 0)
        para.SetLeading(25, 0)
        pdfTab.AddCell(c2)
        ' Two equal columns. The cells below fill it row by row: date and "For" name, then three
        ' blanks, then "Issued by". That makes 6 cells in 3 rows, so "Issued by" lands in the
        ' right column of the last row.
        pdfTab13 = New PdfPTable(2)

        pdfTab13.SetTotalWidth(New Single() {50, 50})


        ' Current local time in the pattern "dd MMM yyyy HH:mm".
        p4 = New Phrase("Date : " & Convert.ToDateTime(Now()).ToString("dd MMM yyyy HH:mm"), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        c5.FixedHeight = 150
        c5 = New PdfPCell(p4)
        c5.HorizontalAlignment = Element.ALIGN_LEFT
        c5.Border = PdfPCell.NO_BORDER

        c5.SetLeading(30, 0)
        pdfTab13.AddCell(c5)
        Prms(0) = New SqlParameter
        ' The parameter is NVarChar(5), so scode is sent to the server at that declared length.
        Prms(0) = New SqlParameter("@code", SqlDbType.NVarChar, 5)
        Prms(0).Direction = ParameterDirection.Input
        Prms(0).Value = scode
        dt = New DataTable
        dt = enrcheck("sp_getcname", Prms)
        ' If the lookup returns rows, scode is replaced by the first column. Otherwise the code
        ' from sp_getstudy is printed as is. This lookup has no "Error" check, so any first cell
        ' is used.
        If dt.Rows.Count > 0 Then

            scode = dt.Rows(0).Item(0).ToString

        End If
        ' LTrim(RTrim(...)) removes leading and trailing spaces so the right-aligned text sits
        ' flush.
        p4 = New Phrase("For " & LTrim(RTrim(scode)), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        c5.FixedHeight = 150
        c5 = New PdfPCell(p4)
        c5.HorizontalAlignment = Element.ALIGN_RIGHT
        c5.Border = PdfPCell.NO_BORDER

        c5.SetLeading(40, 0)
        pdfTab13.AddCell(c5)
        ' Three empty borderless cells fill the right half of row two and the left half of row
        ' three, pushing "Issued by" into the bottom-right corner.
        For i As Integer = 1 To 3
            p4 = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            c5.FixedHeight = 120
            c5 = New PdfPCell(p4)
            c5.HorizontalAlignment = Element.ALIGN_RIGHT
            c5.Border = PdfPCell.NO_BORDER


            pdfTab13.AddCell(c5)
        Next
        p4 = New Phrase("Issued by " & empName & "       ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        c5.FixedHeight = 140
        c5 = New PdfPCell(p4)
        c5.HorizontalAlignment = Element.ALIGN_RIGHT
        c5.Border = PdfPCell.NO_BORDER

        c5.SetLeading(40, 0)
        pdfTab13.AddCell(c5)
        pdfTab.AddCell(pdfTab13)

        pdfTab15 = New PdfPTable(1)
        pdfTab15.SetTotalWidth(New Single() {100})
        ' Thirteen rows, with only x = 7 holding the dashed "Please cut here" line. That leaves
        ' seven empty rows above it and five below as spacing.
        For x As Integer = 0 To 12
            If x = 7 Then
                p4 = New Phrase("- - - - - - - - - - - - - - - - - - - - - - - - - - - - - -   Please cut here   - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                c5.FixedHeight = 150
                c5 = New PdfPCell(p4)
                c5.HorizontalAlignment = Element.ALIGN_CENTER
                c5.Border = PdfPCell.NO_BORDER
                pdfTab15.AddCell(c5)
            Else

                p4 = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                c5.FixedHeight = 150
                c5 = New PdfPCell(p4)
                c5.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                c5.Border = PdfPCell.NO_BORDER
                pdfTab15.AddCell(c5)
            End If
        Next
        pdfTab.AddCell(pdfTab15)


        ' The same title, intro, details, instrument, notice and signature sections are added
        ' again after the cut line, so the page repeats the acknowledgement below it.
        pdfTab.AddCell(pdfTab14)
        pdfTab.AddCell(pdfTab10)
        pdfTab.AddCell(pdfTab1)
        pdfTab.AddCell(pdfTab12)
        pdfTab.AddCell(pdfTab11)
        pdfTab.AddCell(c2)
        pdfTab.AddCell(pdfTab13)

        ' The file is named after regno in the temp folder. File.Create truncates any existing
        ' file with that name, so generating again for the same regno replaces the earlier PDF.
        strFormName = path & regno & ".pdf"


        Using fs = File.Create(strFormName)

            ' A new Document is bound to the file stream by PdfWriter. Open must come before Add,
            ' and Close finishes writing the PDF before the Using block disposes the stream.
            Dim doc1 = New Document()
            PdfWriter.GetInstance(doc1, fs)
            doc1.Open()
            doc1.Add(pdfTab)

            doc1.Close()

        End Using
        ' Starting a Process with the PDF path as FileName relies on the shell's file association
        ' to open it in the default viewer.
        Dim proc As New Process
        proc.StartInfo.FileName = strFormName
        proc.StartInfo.CreateNoWindow = True
        proc.Start()


    End Sub


End Class
