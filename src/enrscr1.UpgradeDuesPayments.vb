' Builds one PDF block with iTextSharp: a borderless two-column outer table whose left cell holds
' a dues table and whose right cell holds a payments table, and appends it to the document passed
' in. The left side prints "Upgrade Dues" and "Old Dues", and the right side prints "Upgrade
' Payments" and "Previous Payments". Each section takes its rows from its own DataTable. Dues rows
' are coloured and boxed by keywords found in their first column. In each payment table the last
' row is treated as a totals row. The caller's due and payment row counts only decide how many
' blank rows pad the shorter side so the two halves line up.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out a two-column outer table: dues on the left (t0) and payments on the right (t1),
    ''' then adds it to doc1. duecont and paycont are row counts used only to pad the shorter side
    ''' with blank rows. dto must hold at least one row; an empty dt gets no totals row.
    ''' </summary>
    Private Sub fillduepay2(ByRef doc1, ByRef writer, ByRef dtd, ByVal duecont, paycont, ByRef dt, ByRef dto, ByRef dtdo)
        Dim pCell As PdfPCell
        Dim phr As Phrase
        ' The parameters are untyped, so they are Object and every member access on them, such as
        ' Rows.Count, is resolved at run time.
        phr = New Phrase(" ", FontFactory.GetFont("calibri", 11, 1, New iTextSharp.text.Color(196, 23, 27)))
        pCell = New PdfPCell(phr)
        ' Outer layout table: exactly two cells are ever added to it (t0, then t1), so it holds a
        ' single row.
        Dim table1 = New PdfPTable(2)
        With table1
            ' Because LockedWidth is not set, these widths act as proportions of the 90% table
            ' width, giving the dues side 40% and the payments side 60%.
            .SetTotalWidth(New Single() {40, 60})
            .WidthPercentage = 90
            .SpacingBefore = 5.0F
            .SpacingAfter = 5.0F
            ' The nested tables are later added with AddCell(PdfPTable), which takes its border
            ' settings from DefaultCell, so neither half gets an outer frame.
            CType(.DefaultCell, PdfPCell).Border = PdfPCell.NO_BORDER
            CType(.DefaultCell, PdfPCell).BorderWidth = CType(0.0F, Single)
        End With
        ' Dues table: a wide particulars column and a narrow amount column (75:25).
        Dim t0 = New PdfPTable(2)
        With t0
            .SetTotalWidth(New Single() {75, 25})
            .WidthPercentage = 100
            .SpacingBefore = 5.0F
            .SpacingAfter = 5.0F
        End With
        ' Column labels for the dues header. The same array is reassigned later to the six payment
        ' headers, and its length then drives the payment column loops.
        Dim heads() As String = {"Particulars of Fee", "Amount"}
        phr = New Phrase("Upgrade Dues", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
        pCell = New PdfPCell(phr)
        pCell.Colspan = 2
        ' Setting a side's width to zero clears that side and a positive width enables it.
        ' TOP_BORDER is therefore overridden, and the title shows only a thin rule beneath it.
        pCell.Border = PdfPCell.TOP_BORDER
        pCell.BorderWidth = 0
        pCell.BorderWidthBottom = 0.25
        pCell.BorderWidthRight = 0
        pCell.BorderWidthLeft = 0
        pCell.BorderWidthTop = 0
        pCell.HorizontalAlignment = Element.ALIGN_CENTER
        t0.AddCell(pCell)
        ' The title is always printed, but the header row and item rows appear only when upgrade
        ' dues exist. Only columns 0 and 1 of each row are read.
        If dtd.Rows.Count > 0 Then
            For k As Integer = 0 To heads.Length - 1
                phr = New Phrase(heads(k), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                pCell = New PdfPCell(phr)
                pCell.Border = PdfPCell.TOP_BORDER
                pCell.BorderWidth = 0.25
                pCell.BorderWidthBottom = 0.25
                pCell.BorderWidthRight = 0.25
                pCell.BorderWidthLeft = 0.25
                pCell.HorizontalAlignment = Element.ALIGN_CENTER
                t0.AddCell(pCell)
            Next
            For j = 0 To dtd.Rows.Count - 1
                Dim h As Integer = 0
                ' Rows are classed by their label text, in this order: "Grand" gives 1, "Total"
                ' gives 2, "%" gives 3, and anything else gives 4. The order matters. "Grand
                ' Total" contains both words, and because "Grand" is tested first it is classed 1
                ' and printed in black. InStr returns 0 when the text is absent.
                If InStr(dtd.Rows(j)(0).ToString(), "Grand") > 0 Then
                    phr = New Phrase(dtd.Rows(j)(0).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
                    h = 1
                ElseIf InStr(dtd.Rows(j)(0).ToString(), "Total") > 0 Then
                    phr = New Phrase(dtd.Rows(j)(0).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                    h = 2
                ElseIf InStr(dtd.Rows(j)(0).ToString(), "%") > 0 Then
                    phr = New Phrase(dtd.Rows(j)(0).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                    h = 3
                Else
                    phr = New Phrase(dtd.Rows(j)(0).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
                    h = 4
                End If
                pCell = New PdfPCell(phr)
                ' Total rows (classes 1 and 2) are boxed on all four sides. Ordinary rows get no
                ' top or bottom line, so a run of items reads as one open column bounded only by
                ' vertical rules until the next total closes it.
                If h = 1 Or h = 2 Then
                    pCell.Border = PdfPCell.TOP_BORDER
                    pCell.BorderWidth = 0.25
                    pCell.BorderWidthBottom = 0.25
                    pCell.BorderWidthRight = 0.25
                    pCell.BorderWidthLeft = 0.25
                    pCell.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    pCell.Border = PdfPCell.TOP_BORDER
                    pCell.BorderWidth = 0.25
                    pCell.BorderWidthBottom = 0
                    pCell.BorderWidthTop = 0
                    pCell.BorderWidthRight = 0.25
                    pCell.BorderWidthLeft = 0.25
                    pCell.HorizontalAlignment = Element.ALIGN_LEFT
                End If
                t0.AddCell(pCell)
                ' The amount cell reuses the class found from the label, so an amount always has
                ' the same colour as its label.
                If h = 1 Then
                    phr = New Phrase(dtd.Rows(j)(1).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
                ElseIf h = 2 Then
                    phr = New Phrase(dtd.Rows(j)(1).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                ElseIf h = 3 Then
                    phr = New Phrase(dtd.Rows(j)(1).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                Else
                    phr = New Phrase(dtd.Rows(j)(1).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
                End If
                pCell = New PdfPCell(phr)
                If h = 1 Or h = 2 Then
                    pCell.Border = PdfPCell.TOP_BORDER
                    pCell.BorderWidth = 0.25
                    pCell.BorderWidthBottom = 0.25
                    pCell.BorderWidthRight = 0.25
                    pCell.BorderWidthLeft = 0.25
                    pCell.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    pCell.Border = PdfPCell.TOP_BORDER
                    pCell.BorderWidth = 0.25
                    pCell.BorderWidthBottom = 0
                    pCell.BorderWidthTop = 0
                    pCell.BorderWidthRight = 0.25
                    ' The amount cell of an ordinary row has no left border because the
                    ' particulars cell's right border already draws the dividing line. Total rows
                    ' draw both, which doubles that segment.
                    pCell.BorderWidthLeft = 0
                    pCell.HorizontalAlignment = Element.ALIGN_RIGHT
                End If
                t0.AddCell(pCell)
            Next
        End If
        ' Pads the dues side when payments run longer. Each blank cell fills one of the two
        ' columns, so a difference of 4 adds two blank rows; an odd difference is rounded up so
        ' the last row is complete.
        If duecont < paycont Then
            ' Blank cells have no colspan, so each fills one of t0's two columns.
            For l As Short = 1 To (paycont - duecont) + (paycont - duecont) Mod 2
                phr = New Phrase(" ", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
                pCell = New PdfPCell(phr)
                pCell.Border = PdfPCell.NO_BORDER
                pCell.BorderWidth = 0
                pCell.BorderWidthBottom = 0
                pCell.BorderWidthRight = 0
                pCell.BorderWidthLeft = 0
                pCell.HorizontalAlignment = Element.ALIGN_RIGHT
                t0.AddCell(pCell)
            Next
        End If
        ' The "Old Dues" title follows immediately, with no column header row of its own. It is
        ' printed even when no old dues exist.
        phr = New Phrase("Old Dues", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
        pCell = New PdfPCell(phr)
        pCell.Colspan = 2
        pCell.Border = PdfPCell.TOP_BORDER
        pCell.BorderWidth = 0
        pCell.BorderWidthBottom = 0.25
        pCell.BorderWidthRight = 0
        pCell.BorderWidthLeft = 0
        pCell.BorderWidthTop = 0
        pCell.HorizontalAlignment = Element.ALIGN_CENTER
        t0.AddCell(pCell)
        ' Old dues use the same keyword classes, colours and border rules as the upgrade dues
        ' above. A maintainer changing one loop should change the other to keep both sections
        ' looking alike.
        If dtdo.Rows.Count > 0 Then
            For k = 0 To dtdo.Rows.Count - 1
                Dim h2 As Integer = 0
                If InStr(dtdo.Rows(k)(0).ToString(), "Grand") > 0 Then
                    phr = New Phrase(dtdo.Rows(k)(0).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
                    h2 = 1
                ElseIf InStr(dtdo.Rows(k)(0).ToString(), "Total") > 0 Then
                    phr = New Phrase(dtdo.Rows(k)(0).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                    h2 = 2
                ElseIf InStr(dtdo.Rows(k)(0).ToString(), "%") > 0 Then
                    phr = New Phrase(dtdo.Rows(k)(0).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                    h2 = 3
                Else
                    phr = New Phrase(dtdo.Rows(k)(0).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
                    h2 = 4
                End If
                pCell = New PdfPCell(phr)
                If h2 = 1 Or h2 = 2 Then
                    pCell.Border = PdfPCell.TOP_BORDER
                    pCell.BorderWidth = 0.25
                    pCell.BorderWidthBottom = 0.25
                    pCell.BorderWidthRight = 0.25
                    pCell.BorderWidthLeft = 0.25
                    pCell.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    pCell.Border = PdfPCell.TOP_BORDER
                    pCell.BorderWidth = 0.25
                    pCell.BorderWidthBottom = 0
                    pCell.BorderWidthTop = 0
                    pCell.BorderWidthRight = 0.25
                    pCell.BorderWidthLeft = 0.25
                    pCell.HorizontalAlignment = Element.ALIGN_LEFT
                End If
                t0.AddCell(pCell)
                If h2 = 1 Then
                    phr = New Phrase(dtdo.Rows(k)(1).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
                ElseIf h2 = 2 Then
                    phr = New Phrase(dtdo.Rows(k)(1).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                ElseIf h2 = 3 Then
                    phr = New Phrase(dtdo.Rows(k)(1).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                Else
                    phr = New Phrase(dtdo.Rows(k)(1).ToString(), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
                End If
                pCell = New PdfPCell(phr)
                If h2 = 1 Or h2 = 2 Then
                    pCell.Border = PdfPCell.TOP_BORDER
                    pCell.BorderWidth = 0.25
                    pCell.BorderWidthBottom = 0.25
                    pCell.BorderWidthRight = 0.25
                    pCell.BorderWidthLeft = 0.25
                    pCell.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    pCell.Border = PdfPCell.TOP_BORDER
                    pCell.BorderWidth = 0.25
                    pCell.BorderWidthBottom = 0
                    pCell.BorderWidthTop = 0
                    pCell.BorderWidthRight = 0.25
                    pCell.BorderWidthLeft = 0
                    pCell.HorizontalAlignment = Element.ALIGN_RIGHT
                End If
                t0.AddCell(pCell)
            Next
        End If
        ' The finished dues table becomes the outer table's left cell.
        table1.AddCell(t0)
        ' Payments table with six columns, sized 10:10:15:15:40:10 so the bank column gets the
        ' most room.
        Dim t1 = New PdfPTable(6)
        With t1
            .SetTotalWidth(New Single() {10, 10, 15, 15, 40, 10})
            .WidthPercentage = 100
            .SpacingBefore = 5.0F
            .SpacingAfter = 5.0F
        End With
        phr = New Phrase("Upgrade Payments", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
        pCell = New PdfPCell(phr)
        pCell.Colspan = 6
        pCell.Border = PdfPCell.TOP_BORDER
        pCell.BorderWidth = 0
        pCell.BorderWidthBottom = 0.25
        pCell.BorderWidthRight = 0
        pCell.BorderWidthLeft = 0
        pCell.BorderWidthTop = 0
        pCell.HorizontalAlignment = Element.ALIGN_CENTER
        t1.AddCell(pCell)
        ' heads now has six entries. The row loops below read columns 0 to 5 by this length, so
        ' each payment row must have at least six columns.
        heads = {"S.No", "Mode", "Dated", "DD/Chq. No", "Bank", "Amount"}
        For k = 0 To heads.Length - 1
            phr = New Phrase(heads(k), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            pCell = New PdfPCell(phr)
            pCell.Border = PdfPCell.TOP_BORDER
            pCell.BorderWidth = 0.25
            pCell.BorderWidthBottom = 0.25
            pCell.BorderWidthRight = 0.25
            pCell.BorderWidthLeft = 0.25
            pCell.HorizontalAlignment = Element.ALIGN_CENTER
            t1.AddCell(pCell)
        Next
        ' The last row of dt is the totals row, printed separately after this loop, so only rows 0
        ' to Count-2 are details. With 4 rows, rows 0–2 are listed and row 3 is the total. An
        ' empty dt lists no rows and gets no totals row.
        For m = 0 To dt.Rows.Count - 2
            For n = 0 To heads.Length - 1
                ' All three branches pick the same font. Only the alignment below differs by
                ' column: the amount (column 5) is right-aligned, the bank (column 4) is
                ' left-aligned, and the rest are centred.
                If n = 5 Then
                    phr = New Phrase(dt.Rows(m)(n).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                Else
                    If n = 4 Then
                        phr = New Phrase(dt.Rows(m)(n).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                    Else
                        phr = New Phrase(dt.Rows(m)(n).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                    End If
                End If
                pCell = New PdfPCell(phr)
                pCell.Border = PdfPCell.TOP_BORDER
                pCell.BorderWidth = 0.25
                pCell.BorderWidthBottom = 0.25
                pCell.BorderWidthRight = 0.25
                pCell.BorderWidthLeft = 0.25
                If n = 5 Then
                    pCell.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    If n = 4 Then
                        pCell.HorizontalAlignment = Element.ALIGN_LEFT
                    Else
                        pCell.HorizontalAlignment = Element.ALIGN_CENTER
                    End If
                End If
                t1.AddCell(pCell)
            Next
        Next
        ' Totals row: column 4 of the last row becomes a right-aligned label spanning five
        ' columns, and column 5 supplies the figure under Amount. Together they fill exactly six
        ' columns, so the row is complete.
        If dt.Rows.Count > 0 Then
            phr = New Phrase(dt.Rows(dt.Rows.Count - 1)(4).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            pCell = New PdfPCell(phr)
            pCell.Colspan = 5
            pCell.Border = PdfPCell.TOP_BORDER
            pCell.BorderWidth = 0.25
            pCell.BorderWidthBottom = 0.25
            pCell.BorderWidthRight = 0.25
            pCell.BorderWidthLeft = 0.25
            pCell.HorizontalAlignment = Element.ALIGN_RIGHT
            t1.AddCell(pCell)
            phr = New Phrase(dt.Rows(dt.Rows.Count - 1)(5).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            pCell = New PdfPCell(phr)
            pCell.Border = PdfPCell.TOP_BORDER
            pCell.BorderWidth = 0.25
            pCell.BorderWidthBottom = 0.25
            pCell.BorderWidthRight = 0.25
            pCell.BorderWidthLeft = 0.25
            pCell.HorizontalAlignment = Element.ALIGN_RIGHT
            t1.AddCell(pCell)
        End If
        Dim l1 As Integer = 0
        ' l1 is how far the due count exceeds the payment count, so only a shorter payments side
        ' is padded.
        If duecont > paycont Then
            ' Example: with 5 dues and 3 payments, l1 is 2.
            l1 = duecont - paycont
        Else
            l1 = 0
        End If
        ' The loop runs from 0 to l1 inclusive, so it adds l1 + 1 full-width blank rows. That is
        ' three rows for the example above, and one row even when the counts are equal or payments
        ' are the longer side.
        For l As Short = 0 To l1
            phr = New Phrase(" ", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            pCell = New PdfPCell(phr)
            pCell.Colspan = 6
            pCell.Border = PdfPCell.NO_BORDER
            pCell.BorderWidth = 0
            pCell.BorderWidthBottom = 0
            pCell.BorderWidthRight = 0
            pCell.BorderWidthLeft = 0
            pCell.HorizontalAlignment = Element.ALIGN_RIGHT
            t1.AddCell(pCell)
        Next

        ' "Previous Payments" always gets its title and a repeat of the six column headers,
        ' whatever the data.
        phr = New Phrase("Previous Payments", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
        pCell = New PdfPCell(phr)
        pCell.Colspan = 6
        pCell.Border = PdfPCell.TOP_BORDER
        pCell.BorderWidth = 0
        pCell.BorderWidthBottom = 0.25
        pCell.BorderWidthRight = 0
        pCell.BorderWidthLeft = 0
        pCell.BorderWidthTop = 0
        pCell.HorizontalAlignment = Element.ALIGN_CENTER
        t1.AddCell(pCell)
        For k = 0 To heads.Length - 1
            phr = New Phrase(heads(k), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            pCell = New PdfPCell(phr)
            pCell.Border = PdfPCell.TOP_BORDER
            pCell.BorderWidth = 0.25
            pCell.BorderWidthBottom = 0.25
            pCell.BorderWidthRight = 0.25
            pCell.BorderWidthLeft = 0.25
            pCell.HorizontalAlignment = Element.ALIGN_CENTER
            t1.AddCell(pCell)
        Next
        ' Same detail layout as the upgrade payments. A dto holding only its totals row lists no
        ' details, and the loop is skipped.
        For m = 0 To dto.Rows.Count - 2
            For n = 0 To heads.Length - 1
                If n = 5 Then
                    phr = New Phrase(dto.Rows(m)(n).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                Else
                    If n = 4 Then
                        phr = New Phrase(dto.Rows(m)(n).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                    Else
                        phr = New Phrase(dto.Rows(m)(n).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                    End If
                End If
                pCell = New PdfPCell(phr)
                pCell.Border = PdfPCell.TOP_BORDER
                pCell.BorderWidth = 0.25
                pCell.BorderWidthBottom = 0.25
                pCell.BorderWidthRight = 0.25
                pCell.BorderWidthLeft = 0.25
                If n = 5 Then
                    pCell.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    If n = 4 Then
                        pCell.HorizontalAlignment = Element.ALIGN_LEFT
                    Else
                        pCell.HorizontalAlignment = Element.ALIGN_CENTER
                    End If
                End If
                t1.AddCell(pCell)
            Next
        Next
        ' Unlike the upgrade payments, the totals row here is written without a row-count check.
        ' It reads the last row's columns 4 and 5.
        phr = New Phrase(dto.Rows(dto.Rows.Count - 1)(4).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
        pCell = New PdfPCell(phr)
        pCell.Colspan = 5
        pCell.Border = PdfPCell.TOP_BORDER
        pCell.BorderWidth = 0.25
        pCell.BorderWidthBottom = 0.25
        pCell.BorderWidthRight = 0.25
        pCell.BorderWidthLeft = 0.25
        pCell.HorizontalAlignment = Element.ALIGN_RIGHT
        t1.AddCell(pCell)
        phr = New Phrase(dto.Rows(dto.Rows.Count - 1)(5).ToString(), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
        pCell = New PdfPCell(phr)
        pCell.Border = PdfPCell.TOP_BORDER
        pCell.BorderWidth = 0.25
        pCell.BorderWidthBottom = 0.25
        pCell.BorderWidthRight = 0.25
        pCell.BorderWidthLeft = 0.25
        pCell.HorizontalAlignment = Element.ALIGN_RIGHT
        t1.AddCell(pCell)
        If dto.rows.count > dto.rows.count Then
            For l As Short = 0 To duecont - paycont
                phr = New Phrase(" ", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
                pCell = New PdfPCell(phr)
                pCell.Colspan = 6
                pCell.Border = PdfPCell.NO_BORDER
                pCell.BorderWidth = 0
                pCell.BorderWidthBottom = 0
                pCell.BorderWidthRight = 0
                pCell.BorderWidthLeft = 0
                pCell.HorizontalAlignment = Element.ALIGN_RIGHT
                t1.AddCell(pCell)
            Next
        Else
        End If
        ' The payments table becomes the outer table's right cell, which completes table1's only
        ' row. iTextSharp drops incomplete rows, so both cells are needed for anything to print.
        table1.AddCell(t1)
        ' The document has to be open already, because iTextSharp refuses content added to a
        ' document that has not been opened.
        doc1.Add(table1)
    End Sub

End Class
