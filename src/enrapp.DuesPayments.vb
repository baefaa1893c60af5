' Renders a dues-and-payments section into an iTextSharp PDF as one outer two-column layout table.
' The left column nests a fee table built from the rows of dtd, and each row's colour and borders
' follow keywords in its first column. The right column nests a six-column payment table built
' from dt, whose last row becomes a totals line. duecont and paycont are compared, and blank
' padding is added to one nested table or the other depending on which count is larger. Nothing
' reaches doc1 until the single Add at the end.
Imports iTextSharp.text
Imports iTextSharp.text.html
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Partial Public Class enrapp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameters are late-bound. dtd and dt must expose Rows with Item(index), doc1 must accept
    ''' Add, and duecont and paycont must compare and subtract as numbers.
    ''' </summary>
    Private Sub fillduepay(ByRef doc1, ByRef writer, ByRef dtd, ByVal duecont, ByVal paycont, ByRef dt)
        Dim i As Object, j As Integer
        Dim k As Short
        Dim n As Short
        Dim cell As PdfPCell
        Dim phrase As Phrase
        Dim table1 As PdfPTable
        phrase = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        cell = New PdfPCell(phrase)
        ' Outer layout table: the widths 40 and 60 act as proportions of 90% of the usable width.
        ' Default borders are removed so that only the nested tables draw lines.
        table1 = New PdfPTable(2)
        table1.SetTotalWidth(New Single() {40, 60})
        table1.WidthPercentage = 90
        table1.SpacingBefore = 5
        table1.SpacingAfter = 5
        table1.DefaultCell.Border = PdfPCell.NO_BORDER
        table1.DefaultCell.BorderWidth = 0


        ' Fee table: the description takes three quarters of the left column and the amount one
        ' quarter.
        Dim table2 As New PdfPTable(2)
        table2.SetTotalWidth(New Single() {75, 25})
        table2.WidthPercentage = 100
        table2.SpacingBefore = 5
        table2.SpacingAfter = 5
        Dim str As String()
        str = {"Particulars of Fee", "Amount"}
        ' When dtd has no rows the header is skipped too, so table2 holds at most padding cells.
        If dtd.Rows.Count > 0 Then
            For i = 0 To str.Length - 1
                phrase = New Phrase(str(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                cell = New PdfPCell(phrase)
                cell.Border = PdfPCell.TOP_BORDER
                cell.BorderWidth = 0.25
                cell.BorderWidthBottom = 0.25
                cell.BorderWidthRight = 0.25
                cell.BorderWidthLeft = 0.25
                cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                table2.AddCell(cell)
            Next
            For i = 0 To dtd.Rows.Count - 1
                Dim rw = 0
                ' Row kind is chosen by the first match in this order. So "Grand Total" is kind 1
                ' (black), not kind 2. Other "Total" rows are dark gray, any text containing "%"
                ' is red, and everything else is blue.
                If InStr(dtd.Rows(i).Item(0).ToString, "Grand") > 0 Then
                    phrase = New Phrase(dtd.Rows(i).Item(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
                    rw = 1
                ElseIf InStr(dtd.Rows(i).Item(0).ToString, "Total") > 0 Then
                    phrase = New Phrase(dtd.Rows(i).Item(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                    rw = 2
                ElseIf InStr(dtd.Rows(i).Item(0).ToString, "%") > 0 Then
                    phrase = New Phrase(dtd.Rows(i).Item(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                    rw = 3
                Else
                    phrase = New Phrase(dtd.Rows(i).Item(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
                    rw = 4
                End If
                cell = New PdfPCell(phrase)
                ' Kinds 1 and 2 get 0.25 widths on all four sides. The other kinds keep top and
                ' bottom widths at zero, so consecutive item lines share one framed block.
                If rw = 1 Or rw = 2 Then
                    cell.Border = PdfPCell.TOP_BORDER
                    cell.BorderWidth = 0.25
                    cell.BorderWidthBottom = 0.25
                    cell.BorderWidthRight = 0.25
                    cell.BorderWidthLeft = 0.25
                    cell.HorizontalAlignment = PdfPCell.ALIGN_LEFT
                Else
                    cell.Border = PdfPCell.TOP_BORDER
                    cell.BorderWidth = 0.25
                    cell.BorderWidthBottom = 0
                    cell.BorderWidthTop = 0
                    cell.BorderWidthRight = 0.25
                    cell.BorderWidthLeft = 0.25
                    cell.HorizontalAlignment = PdfPCell.ALIGN_LEFT
                End If

                table2.AddCell(cell)
                ' The amount cell reuses the colour of its row kind, taken from the description
                ' text.
                If rw = 1 Then
                    phrase = New Phrase(dtd.Rows(i).Item(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
                ElseIf rw = 2 Then
                    phrase = New Phrase(dtd.Rows(i).Item(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                ElseIf rw = 3 Then
                    phrase = New Phrase(dtd.Rows(i).Item(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                Else
                    phrase = New Phrase(dtd.Rows(i).Item(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
                End If
                cell = New PdfPCell(phrase)
                If rw = 1 Or rw = 2 Then
                    cell.Border = PdfPCell.TOP_BORDER
                    cell.BorderWidth = 0.25
                    cell.BorderWidthBottom = 0.25
                    cell.BorderWidthRight = 0.25
                    cell.BorderWidthLeft = 0.25
                    cell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
                Else
                    ' The left width is zero here, so the dividing line between description and
                    ' amount comes only from the description cell's right edge.
                    cell.Border = PdfPCell.TOP_BORDER
                    cell.BorderWidth = 0.25
                    cell.BorderWidthBottom = 0
                    cell.BorderWidthTop = 0
                    cell.BorderWidthRight = 0.25
                    cell.BorderWidthLeft = 0
                    cell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
                End If

                table2.AddCell(cell)
            Next
        End If
        ' When paycont exceeds duecont, one borderless blank cell is added per unit of difference.
        ' With two columns, two cells make one row: paycont 7 and duecont 3 give 4 cells, or two
        ' blank rows.
        If duecont < paycont Then
            For k = 1 To paycont - duecont
                phrase = New Phrase(" ", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
                cell = New PdfPCell(phrase)
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthBottom = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthLeft = 0
                cell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
                table2.AddCell(cell)
            Next
        End If
        ' The finished fee table becomes the left cell of the outer table.
        table1.AddCell(table2)
        ' Payment table: six columns, sized in proportion 10, 10, 15, 15, 40 and 10, matching the
        ' header labels below.
        Dim table As New PdfPTable(6)
        table.SetTotalWidth(New Single() {10, 10, 15, 15, 40, 10})
        table.WidthPercentage = 100
        table.SpacingBefore = 5
        table.SpacingAfter = 5
        str = {"S.No", "Mode", "Dated", "Inst. No", "Bank", "Amount"}
        For i = 0 To str.Length - 1
            phrase = New Phrase(str(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            cell = New PdfPCell(phrase)
            cell.Border = PdfPCell.TOP_BORDER
            cell.BorderWidth = 0.25
            cell.BorderWidthBottom = 0.25
            cell.BorderWidthRight = 0.25
            cell.BorderWidthLeft = 0.25
            cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
            table.AddCell(cell)
        Next
        ' Rows 0 through Count-2 are printed column by column, which holds back the last row of dt
        ' for the totals line. For example, with 4 rows, rows 0 to 2 print here.
        For i = 0 To dt.Rows.Count - 2
            For j = 0 To str.Length - 1
                ' All three branches use the same 7-point dark gray font. Only the alignment
                ' chosen below differs by column.
                If j = 5 Then
                    phrase = New Phrase(dt.Rows(i).Item(j).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                ElseIf j = 4 Then
                    phrase = New Phrase(dt.Rows(i).Item(j).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                Else
                    phrase = New Phrase(dt.Rows(i).Item(j).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                End If
                cell = New PdfPCell(phrase)
                cell.Border = PdfPCell.TOP_BORDER
                cell.BorderWidth = 0.25
                cell.BorderWidthBottom = 0.25
                cell.BorderWidthRight = 0.25
                cell.BorderWidthLeft = 0.25
                ' Column 5 (amount) is right-aligned, column 4 (bank) is left-aligned, and the
                ' rest are centred.
                If j = 5 Then
                    cell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
                Else
                    If j = 4 Then
                        cell.HorizontalAlignment = PdfPCell.ALIGN_LEFT
                    Else
                        cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                    End If
                End If

                table.AddCell(cell)
            Next
        Next
        ' After the loop, i equals dt.Rows.Count - 1, the last row, so dt must have at least one
        ' row. Its Item(4) spans the first five columns, right-aligned next to the amount, in
        ' blue.
        phrase = New Phrase(dt.Rows(i).Item(4).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
        cell = New PdfPCell(phrase)
        cell.Colspan = 5
        cell.Border = PdfPCell.TOP_BORDER
        cell.BorderWidth = 0.25
        cell.BorderWidthBottom = 0.25
        cell.BorderWidthRight = 0.25
        cell.BorderWidthLeft = 0.25
        cell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
        table.AddCell(cell)
        ' The last row's Item(5) fills the sixth column, right-aligned under the amounts above.
        phrase = New Phrase(dt.Rows(i).Item(5).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
        cell = New PdfPCell(phrase)
        cell.Border = PdfPCell.TOP_BORDER
        cell.BorderWidth = 0.25
        cell.BorderWidthBottom = 0.25
        cell.BorderWidthRight = 0.25
        cell.BorderWidthLeft = 0.25
        cell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
        table.AddCell(cell)


        ' Here n runs from 0 to the difference inclusive. So duecont 5 and paycont 3 add three
        ' full-width blank rows, one more than the difference.
        If duecont > paycont Then
            For n = 0 To duecont - paycont

                phrase = New Phrase(" ", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
                cell = New PdfPCell(phrase)
                ' Colspan 6 makes each blank cell a whole row of the payment table.
                cell.Colspan = 6
                cell.Border = PdfPCell.NO_BORDER
                cell.BorderWidth = 0
                cell.BorderWidthBottom = 0
                cell.BorderWidthRight = 0
                cell.BorderWidthLeft = 0
                cell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
                table.AddCell(cell)
            Next
        Else
        End If


        ' The payment table fills the right cell, and adding table1 writes the whole section to
        ' doc1 in one step.
        table1.AddCell(table)
        doc1.Add(table1)
    End Sub

End Class
