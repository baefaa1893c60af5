' Draws a block of dues and payments into a PDF with iTextSharp. A fee table built from dtd and a
' payment table built from dt are placed side by side as the two cells of one outer table, and
' that table is then added to doc1. Each fee row is styled by the text in its first column.
' Payment rows are copied column by column, and the last payment row is printed as a summary line.
' The counts duecont and paycont decide how much blank padding goes under whichever table has the
' smaller count, so the two columns end up closer in height.
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' dtd holds fee rows with particulars in column 0 and the amount in column 1. dt holds payment
    ''' rows with six columns, and its last row is the summary. xit is an optional note printed
    ''' under the fee table. Nothing is returned, because the only output is the table added to
    ''' doc1.
    ''' </summary>
    Private Sub fillduepayEdfora(ByRef doc1, ByRef writer, ByRef dtd, ByVal duecont, ByVal paycont, ByRef dt, ByVal xit)

        Dim phs As Phrase
        Dim cellr, cellfn, celletcn As iTextSharp.text.pdf.PdfPCell

        Dim cnt As Integer
        Dim i As Object

        Dim ft10() As String
        Dim fphs = New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New Color(196, 23, 27)))
        cellfn = New PdfPCell(fphs)
        Dim ftbl As PdfPTable
        ' The outer holder has two columns with relative widths 40:60. Its first cell becomes the
        ' fee table and its second cell becomes the payment table, in the order of the AddCell
        ' calls near the end.
        ftbl = New PdfPTable(2)
        With ftbl
            .SetTotalWidth(New Single() {40, 60})
            .WidthPercentage = 90
            .SpacingBefore = 5
            .SpacingAfter = 5

            ' Clearing the default cell border keeps the frame invisible, so only the inner tables
            ' draw lines.
            CType(.DefaultCell, PdfPCell).Border = PdfPCell.NO_BORDER
            CType(.DefaultCell, PdfPCell).BorderWidth = 0
        End With

        Dim tbl As PdfPTable
        Dim fhs10 As Phrase

        tbl = New PdfPTable(2)
        With tbl

            .SetTotalWidth(New Single() {75, 25})

            .WidthPercentage = 100
            .SpacingBefore = 5
            .SpacingAfter = 5
        End With

        ft10 = New String() {"Particulars of Fee", "Amount"}
        ' With no fee rows, not even the header row is written, and the fee table is added empty.
        If dtd.Rows.Count > 0 Then

            For i = 0 To ft10.Length - 1
                fhs10 = New Phrase(ft10(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                celletcn = New PdfPCell(fhs10)
                celletcn.Border = Rectangle.TOP_BORDER
                celletcn.BorderWidth = 0.25
                celletcn.BorderWidthBottom = 0.25
                celletcn.BorderWidthRight = 0.25
                celletcn.BorderWidthLeft = 0.25
                celletcn.HorizontalAlignment = Element.ALIGN_CENTER
                tbl.AddCell(celletcn)
            Next

            For i = 0 To dtd.Rows.Count - 1
                cnt = 0
                ' cnt records the kind of row for the styling below. 1 means a grand total, 2
                ' another total, 3 a row containing a percent sign, and 4 a plain item. The tests
                ' run in that order, so "Grand Total" matches 1 and never 2.
                If InStr(dtd.Rows(i).Item(0).ToString, "Grand") > 0 Then
                    Dim f As Font = FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK)
                    Dim grandPhrase As New Phrase()
                    Dim c1 As New Chunk("Grand Total (", f)
                    ' The middle chunk uses the class-level font f3 rather than f, so it can be
                    ' drawn in a different typeface. The text of column 0 is replaced by this
                    ' fixed label, and column 1 still supplies the amount.
                    Dim c2 As New Chunk("`", CType(f3, Font))
                    Dim c3 As New Chunk(")", f)
                    ' Now we add the Chunks to the Phrase
                    grandPhrase.Add(c1)
                    grandPhrase.Add(c2)
                    grandPhrase.Add(c3)

                    phs = grandPhrase
                    cnt = 1
                Else

                    If InStr(dtd.Rows(i).Item(0).ToString, "Total") > 0 Then
                        phs = New Phrase(dtd.Rows(i).Item(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                        cnt = 2
                    ElseIf InStr(dtd.Rows(i).Item(0).ToString, "%") > 0 Then
                        phs = New Phrase(dtd.Rows(i).Item(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                        cnt = 3
                    Else
                        phs = New Phrase(dtd.Rows(i).Item(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
                        cnt = 4

                    End If
                End If
                cellr = New PdfPCell(phs)
                ' Total rows get a full box. Other rows set their top and bottom widths to zero,
                ' so consecutive items read as one ruled column. The per-side widths set after
                ' Border decide which edges are drawn.
                If cnt = 1 Or cnt = 2 Then
                    cellr.Border = Rectangle.TOP_BORDER
                    cellr.BorderWidth = 0.25
                    cellr.BorderWidthBottom = 0.25
                    cellr.BorderWidthRight = 0.25
                    cellr.BorderWidthLeft = 0.25
                    cellr.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    cellr.Border = Rectangle.TOP_BORDER
                    cellr.BorderWidth = 0.25
                    cellr.BorderWidthBottom = 0
                    cellr.BorderWidthTop = 0
                    cellr.BorderWidthRight = 0.25
                    cellr.BorderWidthLeft = 0.25
                    cellr.HorizontalAlignment = Element.ALIGN_LEFT

                End If
                tbl.AddCell(cellr)
                ' The amount cell reuses the colour chosen for the particulars cell, so both
                ' halves of a row match. For example, a "10% discount" row is red on both sides.
                If cnt = 1 Then

                    phs = New Phrase(dtd.Rows(i).Item(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
                ElseIf cnt = 2 Then

                    phs = New Phrase(dtd.Rows(i).Item(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                ElseIf cnt = 3 Then
                    phs = New Phrase(dtd.Rows(i).Item(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                Else

                    phs = New Phrase(dtd.Rows(i).Item(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))

                End If
                cellr = New PdfPCell(phs)
                If cnt = 1 Or cnt = 2 Then
                    cellr.Border = Rectangle.TOP_BORDER
                    cellr.BorderWidth = 0.25
                    cellr.BorderWidthBottom = 0.25
                    cellr.BorderWidthRight = 0.25
                    cellr.BorderWidthLeft = 0.25
                    cellr.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    cellr.Border = Rectangle.TOP_BORDER
                    cellr.BorderWidth = 0.25
                    cellr.BorderWidthBottom = 0
                    cellr.BorderWidthTop = 0
                    cellr.BorderWidthRight = 0.25
                    ' On item rows the amount cell has no left edge, because the particulars cell
                    ' beside it already draws that line.
                    cellr.BorderWidthLeft = 0
                    cellr.HorizontalAlignment = Element.ALIGN_RIGHT

                End If
                tbl.AddCell(cellr)


            Next

        End If


        ' Adds one blank cell for each count that paycont exceeds duecont, rounded up to even so the
        ' last row is complete. For example, duecont 3 and paycont 8 give 6 blank cells. With no
        ' payment rows in dt, no padding is added.
        If duecont < paycont And dt.Rows.Count > 0 Then
            For n As Short = 1 To paycont - duecont + (paycont - duecont) Mod 2
                phs = New Phrase(" ", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
                cellr = New PdfPCell(phs)
                cellr.Border = Rectangle.NO_BORDER
                cellr.BorderWidth = 0
                cellr.BorderWidthBottom = 0
                cellr.BorderWidthRight = 0
                cellr.BorderWidthLeft = 0
                cellr.HorizontalAlignment = Element.ALIGN_RIGHT
                tbl.AddCell(cellr)
            Next

        End If
        ' A non-empty note spans both columns, centred in red, with only a bottom rule.
        If xit <> "" Then
            phs = New Phrase(xit, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
            cellr = New PdfPCell(phs)
            cellr.Colspan = 2
            cellr.Border = Rectangle.TOP_BORDER
            cellr.BorderWidth = 0
            cellr.BorderWidthBottom = 0.25
            cellr.BorderWidthRight = 0
            cellr.BorderWidthLeft = 0
            cellr.BorderWidthTop = 0
            cellr.HorizontalAlignment = Element.ALIGN_CENTER
            tbl.AddCell(cellr)
        End If
        ftbl.AddCell(tbl)
        Dim htbl As PdfPTable
        ' Six columns for serial number, mode, date, cheque or draft number, bank and amount, with
        ' relative widths 10:10:15:15:40:10.
        htbl = New PdfPTable(6)
        With htbl
            .SetTotalWidth(New Single() {10, 10, 15, 15, 40, 10})
            .WidthPercentage = 100
            .SpacingBefore = 5
            .SpacingAfter = 5
        End With

        ' With no payment rows in dt, the payment table is left with no rows at all.
        If dt.Rows.Count > 0 Then
            ft10 = New String() {"S.No", "Mode", "Dated", "DD/Chq. No", "Bank", "Amount"}
            For i = 0 To ft10.Length - 1
                fhs10 = New Phrase(ft10(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                celletcn = New PdfPCell(fhs10)
                celletcn.Border = Rectangle.TOP_BORDER
                celletcn.BorderWidth = 0.25
                celletcn.BorderWidthBottom = 0.25
                celletcn.BorderWidthRight = 0.25
                celletcn.BorderWidthLeft = 0.25
                celletcn.HorizontalAlignment = Element.ALIGN_CENTER
                htbl.AddCell(celletcn)
            Next

            ' Stopping at Count - 2 leaves the last row out of the detail lines. With 4 payment
            ' rows, rows 0 to 2 are printed in full and row 3 is handled below. With a single row
            ' the loop does not run.
            For i = 0 To dt.Rows.Count - 2

                For j = 0 To ft10.Length - 1


                    ' All three branches build the same dark-grey phrase. The column index only
                    ' matters for the alignment chosen further down.
                    If j = 5 Then
                        phs = New Phrase(dt.Rows(i).Item(j).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))

                    ElseIf j = 4 Then
                        phs = New Phrase(dt.Rows(i).Item(j).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))

                    Else

                        phs = New Phrase(dt.Rows(i).Item(j).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))

                    End If


                    cellr = New PdfPCell(phs)
                    cellr.Border = Rectangle.TOP_BORDER
                    cellr.BorderWidth = 0.25
                    cellr.BorderWidthBottom = 0.25
                    cellr.BorderWidthRight = 0.25
                    cellr.BorderWidthLeft = 0.25
                    If j = 5 Then
                        cellr.HorizontalAlignment = Element.ALIGN_RIGHT
                    ElseIf j = 4 Then
                        cellr.HorizontalAlignment = Element.ALIGN_LEFT
                    Else
                        cellr.HorizontalAlignment = Element.ALIGN_CENTER
                    End If
                    htbl.AddCell(cellr)
                Next
            Next
            ' After the loop, i holds Count - 1, so this reads the last row. Its column 4 becomes
            ' a right-aligned label spanning the first five columns. Its column 5 fills the amount
            ' column, giving a total line.
            phs = New Phrase(dt.Rows(i).Item(4).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))

            cellr = New PdfPCell(phs)
            cellr.Colspan = 5
            cellr.Border = Rectangle.TOP_BORDER
            cellr.BorderWidth = 0.25
            cellr.BorderWidthBottom = 0.25
            cellr.BorderWidthRight = 0.25
            cellr.BorderWidthLeft = 0.25
            cellr.HorizontalAlignment = Element.ALIGN_RIGHT
            htbl.AddCell(cellr)

            phs = New Phrase(dt.Rows(i).Item(5).ToString, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            cellr = New PdfPCell(phs)
            cellr.Border = Rectangle.TOP_BORDER
            cellr.BorderWidth = 0.25
            cellr.BorderWidthBottom = 0.25
            cellr.BorderWidthRight = 0.25
            cellr.BorderWidthLeft = 0.25
            cellr.HorizontalAlignment = Element.ALIGN_RIGHT
            htbl.AddCell(cellr)

            ' Adds duecont - paycont + 1 blank rows, each spanning all six columns. For example,
            ' duecont 5 and paycont 2 give rows 0 to 3, which is 4 rows. When the counts are
            ' equal, no padding is added.
            If duecont > paycont Then
                For n As Short = 0 To duecont - paycont
                    phs = New Phrase(" ", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
                    cellr = New PdfPCell(phs)
                    cellr.Colspan = 6
                    cellr.Border = Rectangle.NO_BORDER
                    cellr.BorderWidth = 0
                    cellr.BorderWidthBottom = 0
                    cellr.BorderWidthRight = 0
                    cellr.BorderWidthLeft = 0
                    cellr.HorizontalAlignment = Element.ALIGN_RIGHT
                    htbl.AddCell(cellr)

                Next

            Else


            End If

        End If
        ' The payment table goes into the right-hand cell. It is still added when dt has no rows,
        ' in which case it has no content.
        ftbl.AddCell(htbl)

        ' Both tables reach the document in this single Add. Nothing is written if the method
        ' fails earlier.
        doc1.Add(ftbl)


    End Sub
End Class
