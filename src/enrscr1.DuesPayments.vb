' Lays out a fee-and-payment summary as a PDF block with iTextSharp and adds it to the given
' document. The block is an outer two-column table, with a fee table from dtd on the left and a
' payments table from dt on the right. Fee rows are coloured and boxed by the text in their first
' column. A non-empty xit adds a red note row and a second fee breakdown read through enrcheck for
' global1.current_regno. duecont and paycont decide how many blank cells or rows pad the shorter
' side so the two tables end at about the same height.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects dtd rows with a label in column 0 and an amount in column 1, and dt rows with six
    ''' columns whose last row is a totals row read only from columns 4 and 5. The parameters are
    ''' untyped, so every member access on them is late-bound and resolved at run time. The only
    ''' output is the single outer table added to doc1.
    ''' </summary>
    Private Sub fillduepay(ByRef doc1, ByRef writer, ByRef dtd, ByVal duecont, ByVal paycont, ByRef dt, ByVal xit)
        ' ph and le are scratch variables that are reassigned before each cell is built. This
        ' first value is never added to a table.
        Dim ph As New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        Dim le As PdfPCell = New PdfPCell(ph)
        ' The width array splits the outer table 40:60, with the fee table in the left cell and
        ' the payments table in the right.
        Dim table1 As New PdfPTable(2)
        table1.SetTotalWidth(New Single(1) {40.0F, 60.0F})
        table1.WidthPercentage = 90
        table1.SpacingBefore = 5
        table1.SpacingAfter = 5
        ' The default cell settings apply to the two cells created when the nested tables are
        ' added, so neither nested table gets an outer frame from table1.
        table1.DefaultCell.Border = PdfPCell.NO_BORDER
        table1.DefaultCell.BorderWidth = 0
        ' Fee table: a 75:25 split between the fee label and its amount.
        Dim table2 As New PdfPTable(2)
        table2.SetTotalWidth(New Single(1) {75.0F, 25.0F})
        table2.WidthPercentage = 100
        table2.SpacingBefore = 5
        table2.SpacingAfter = 5
        Dim arr() As String = {"Particulars of Fee", "Amount"}

        ' The header row and fee rows appear only when dtd has rows. With an empty dtd, table2 can
        ' still receive padding or the xit note below.
        If dtd.Rows.Count > 0 Then
            For i As Object = 0 To arr.Length - 1
                ph = New Phrase(arr(i), FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.DARK_GRAY))
                le = New PdfPCell(ph)
                le.Border = PdfPCell.TOP_BORDER
                le.BorderWidth = 0.25
                With le
                    .BorderWidthBottom = 0.25F
                    .BorderWidthRight = 0.25F
                    .BorderWidthLeft = 0.25F
                End With
                le.HorizontalAlignment = Element.ALIGN_CENTER
                table2.AddCell(le)
            Next

            Dim b As Integer
            For a As Object = 0 To dtd.Rows.Count - 1
                b = 0
                ' Order matters: a label such as "Grand Total" also contains "Total", so "Grand"
                ' must be tested first. For example, "Sub Total" gives b = 2, "Late fee 10%" gives
                ' b = 3, and "Tuition" gives b = 4. InStr returns 0 when the text is absent.
                If InStr(dtd.Rows(a)(0).ToString, "Grand") > 0 Then
                    Dim chunk1 As Chunk
                    Dim chunk11 As Chunk
                    Dim chunk111 As Chunk
                    Dim font11 As iTextSharp.text.Font
                    Dim ph11 As Phrase
                    font11 = FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.BLACK)
                    ph11 = New Phrase
                    ' The row's own label is replaced by a fixed label built from three chunks.
                    ' The middle chunk uses the form-level font f3, while the parentheses use
                    ' font11.
                    chunk1 = New Chunk("Grand Total (", font11)
                    chunk11 = New Chunk("`", f3)
                    chunk111 = New Chunk(")", font11)
                    ph11.Add(chunk1)
                    ph11.Add(chunk11)
                    ph11.Add(chunk111)
                    ph = ph11
                    b = 1
                ElseIf InStr(dtd.Rows(a)(0).ToString, "Total") > 0 Then
                    ph = New Phrase(dtd.Rows(a)(0).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.DARK_GRAY))
                    b = 2
                ElseIf InStr(dtd.Rows(a)(0).ToString, "%") > 0 Then
                    ph = New Phrase(dtd.Rows(a)(0).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.RED))
                    b = 3
                Else
                    ph = New Phrase(dtd.Rows(a)(0).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.BLUE))
                    b = 4

                End If

                le = New PdfPCell(ph)
                ' Total rows (b = 1 or 2) get a full box. Item rows have no top or bottom border,
                ' so a run of items reads as one continuous column between the total rows.
                If b = 1 Or b = 2 Then
                    le.Border = PdfPCell.TOP_BORDER
                    le.BorderWidth = 0.25
                    With le
                        .BorderWidthBottom = 0.25F
                        .BorderWidthRight = 0.25F
                        .BorderWidthLeft = 0.25F
                    End With
                    le.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    le.Border = PdfPCell.TOP_BORDER
                    le.BorderWidth = 0.25
                    With le
                        .BorderWidthBottom = 0
                        .BorderWidthTop = 0
                        .BorderWidthRight = 0.25F
                        .BorderWidthLeft = 0.25F
                    End With
                    le.HorizontalAlignment = Element.ALIGN_LEFT
                End If
                table2.AddCell(le)

                ' The amount cell takes the same colour as its label, chosen by the category found
                ' above.
                If b = 1 Then
                    ph = New Phrase(dtd.Rows(a)(1).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.BLACK))
                ElseIf b = 2 Then
                    ph = New Phrase(dtd.Rows(a)(1).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.DARK_GRAY))
                ElseIf b = 3 Then
                    ph = New Phrase(dtd.Rows(a)(1).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.RED))
                Else
                    ph = New Phrase(dtd.Rows(a)(1).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.BLUE))
                End If
                le = New PdfPCell(ph)

                If b = 1 Or b = 2 Then
                    le.Border = PdfPCell.TOP_BORDER
                    le.BorderWidth = 0.25
                    With le
                        .BorderWidthBottom = 0.25F
                        .BorderWidthRight = 0.25F
                        .BorderWidthLeft = 0.25F
                    End With
                    le.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    ' The item amount cell has no left border because the label cell's right
                    ' border already draws the divider. That keeps the divider from being drawn
                    ' twice.
                    le.Border = PdfPCell.TOP_BORDER
                    le.BorderWidth = 0.25
                    With le
                        .BorderWidthBottom = 0
                        .BorderWidthTop = 0
                        .BorderWidthRight = 0.25F
                        .BorderWidthLeft = 0.0F
                    End With
                    le.HorizontalAlignment = Element.ALIGN_RIGHT
                End If
                table2.AddCell(le)

            Next
        End If
        ' The count is in cells, not rows, and table2 has two columns. An odd count is rounded up
        ' so the last row is complete. For example, paycont 5 and duecont 2 add 4 blank cells.
        If duecont < paycont And dt.Rows.Count > 0 Then
            Dim E As Int16
            ' Padding cells have no border and use a smaller font than the fee rows, so they only
            ' add height.
            For E = 1 To paycont - duecont + (paycont - duecont) Mod 2 : ph = New Phrase(" ", FontFactory.GetFont("calibri", 7, FontStyle.Regular, iTextSharp.text.Color.BLUE))
                le = New PdfPCell(ph)
                le.Border = PdfPCell.NO_BORDER
                le.BorderWidth = 0
                With le
                    .BorderWidthBottom = 0.0F
                    .BorderWidthRight = 0.0F
                    .BorderWidthLeft = 0.0F
                End With
                le.HorizontalAlignment = Element.ALIGN_RIGHT
                table2.AddCell(le)
            Next
        End If
        ' The note spans both fee columns and is drawn with a single bottom rule under the text.
        If xit <> "" Then
            ph = New Phrase(xit, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.RED))
            le = New PdfPCell(ph)
            le.Colspan = 2
            le.Border = PdfPCell.TOP_BORDER
            le.BorderWidth = 0
            With le
                .BorderWidthBottom = 0.25F
                .BorderWidthRight = 0
                .BorderWidthLeft = 0
                .BorderWidthTop = 0
            End With
            le.HorizontalAlignment = Element.ALIGN_CENTER
            table2.AddCell(le)
            ' The parameter carries the current registration number as a 25-character NVarChar
            ' input. Whatever enrcheck returns for "sp_getduesreport2" fills ds77.
            Dim ds77 As New DataTable
            Dim param77(0) As SqlParameter
            param77(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
            param77(0).Direction = ParameterDirection.Input
            param77(0).Value = global1.current_regno

            ds77 = enrcheck("sp_getduesreport2", param77)

            ' The returned rows are appended after the note with the same category rules as dtd.
            ' One difference: a "Grand" row here keeps its own label text instead of the fixed
            ' chunked label.
            If ds77.Rows.Count > 0 Then
                Dim c As Integer
                For i As Object = 0 To ds77.Rows.Count - 1
                    c = 0

                    If InStr(ds77.Rows(i)(0).ToString, "Grand") > 0 Then
                        ph = New Phrase(ds77.Rows(i)(0).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.BLACK))
                        c = 1
                    ElseIf InStr(ds77.Rows(i)(0).ToString, "Total") > 0 Then
                        ph = New Phrase(ds77.Rows(i)(0).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.DARK_GRAY))
                        c = 2
                    ElseIf InStr(ds77.Rows(i)(0).ToString, "%") > 0 Then
                        ph = New Phrase(ds77.Rows(i)(0).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.RED))
                        c = 3
                    Else
                        ph = New Phrase(ds77.Rows(i)(0).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.BLUE))
                        c = 4
                    End If

                    le = New PdfPCell(ph)
                    If c = 1 Or c = 2 Then
                        le.Border = PdfPCell.TOP_BORDER
                        le.BorderWidth = 0.25
                        With le
                            .BorderWidthBottom = 0.25F
                            .BorderWidthRight = 0.25F
                            .BorderWidthLeft = 0.25F
                        End With
                        le.HorizontalAlignment = Element.ALIGN_LEFT
                    Else
                        le.Border = PdfPCell.TOP_BORDER
                        le.BorderWidth = 0.25
                        With le
                            .BorderWidthBottom = 0
                            .BorderWidthTop = 0
                            .BorderWidthRight = 0.25F
                            .BorderWidthLeft = 0.25F
                        End With
                        le.HorizontalAlignment = Element.ALIGN_LEFT
                    End If
                    table2.AddCell(le)

                    ' As with the dtd rows, the amount colour follows the label's category c.
                    If c = 1 Then
                        ph = New Phrase(ds77.Rows(i)(1).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.BLACK))
                    ElseIf c = 2 Then
                        ph = New Phrase(ds77.Rows(i)(1).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.DARK_GRAY))
                    ElseIf c = 3 Then
                        ph = New Phrase(ds77.Rows(i)(1).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.RED))
                    Else
                        ph = New Phrase(ds77.Rows(i)(1).ToString, FontFactory.GetFont("calibri", 8, FontStyle.Regular, iTextSharp.text.Color.BLUE))
                    End If
                    le = New PdfPCell(ph)

                    If c = 1 Or c = 2 Then
                        le.Border = PdfPCell.TOP_BORDER
                        le.BorderWidth = 0.25
                        With le
                            .BorderWidthBottom = 0.25F
                            .BorderWidthRight = 0.25F
                            .BorderWidthLeft = 0.25F
                        End With
                        le.HorizontalAlignment = Element.ALIGN_RIGHT
                    Else
                        ' This uses the same border layout as the dtd item amounts: only a right
                        ' border, because the label cell supplies the divider.
                        le.Border = PdfPCell.TOP_BORDER
                        le.BorderWidth = 0.25
                        With le
                            .BorderWidthBottom = 0
                            .BorderWidthTop = 0
                            .BorderWidthRight = 0.25F
                            .BorderWidthLeft = 0.0F
                        End With
                        le.HorizontalAlignment = Element.ALIGN_RIGHT
                    End If
                    table2.AddCell(le)
                Next
            End If
        End If

        ' The finished fee table becomes the left cell of the outer table.
        table1.AddCell(table2)

        ' Payments table with six columns in proportions 10:10:15:15:40:10. The "Bank" column is
        ' the widest.
        Dim table3 As New PdfPTable(6)
        table3.SetTotalWidth(New Single(5) {10.0F, 10.0F, 15.0F, 15.0F, 40.0F, 10.0F})
        table3.WidthPercentage = 100
        table3.SpacingBefore = 5
        table3.SpacingAfter = 5

        ' With no payment rows in dt, the payments table is left empty, and the trailing fee
        ' padding above is skipped too.
        If dt.Rows.Count > 0 Then
            ' arr is reused for the six payment headers. Its length also drives the column loop
            ' below, so every dt row read there must have at least six columns.
            arr = {"S.No", "Mode", "Dated", "DD/Chq. No", "Bank", "Amount"}
            For i As Object = 0 To arr.Length - 1
                ph = New Phrase(arr(i), FontFactory.GetFont("calibri", 7, FontStyle.Regular, iTextSharp.text.Color.DARK_GRAY))
                le = New PdfPCell(ph)
                le.Border = PdfPCell.TOP_BORDER
                le.BorderWidth = 0.25
                With le
                    .BorderWidthBottom = 0.25F
                    .BorderWidthRight = 0.25F
                    .BorderWidthLeft = 0.25F
                End With
                le.HorizontalAlignment = Element.ALIGN_CENTER
                table3.AddCell(le)
            Next

            ' Every row except the last is a detail row, and the last row is kept for the totals
            ' line. With a single row in dt, this loop runs from 0 to -1, so nothing is added here
            ' and only the totals line appears.
            For i As Object = 0 To dt.Rows.Count - 2
                For j As Integer = 0 To arr.Length - 1
                    ' All three branches build the same dark-grey phrase. Columns differ only in
                    ' the alignment set below: the amount is right-aligned, the bank is
                    ' left-aligned, and the rest are centred.
                    If j = 5 Then
                        ph = New Phrase(dt.Rows(i)(j).ToString, FontFactory.GetFont("calibri", 7, FontStyle.Regular, iTextSharp.text.Color.DARK_GRAY))
                    ElseIf j = 4 Then
                        ph = New Phrase(dt.Rows(i)(j).ToString, FontFactory.GetFont("calibri", 7, FontStyle.Regular, iTextSharp.text.Color.DARK_GRAY))
                    Else
                        ph = New Phrase(dt.Rows(i)(j).ToString, FontFactory.GetFont("calibri", 7, FontStyle.Regular, iTextSharp.text.Color.DARK_GRAY))
                    End If
                    le = New PdfPCell(ph)
                    le.Border = PdfPCell.TOP_BORDER
                    le.BorderWidth = 0.25
                    With le
                        .BorderWidthBottom = 0.25F
                        .BorderWidthRight = 0.25F
                        .BorderWidthLeft = 0.25F
                    End With
                    If j = 5 Then
                        le.HorizontalAlignment = Element.ALIGN_RIGHT
                    ElseIf j = 4 Then
                        le.HorizontalAlignment = Element.ALIGN_LEFT
                    Else
                        le.HorizontalAlignment = Element.ALIGN_CENTER
                    End If
                    table3.AddCell(le)
                Next
            Next

            ' The totals line puts column 4 of the last dt row across the first five columns and
            ' column 5 in the amount column. Together they fill exactly one six-cell row.
            ph = New Phrase(dt.Rows(dt.Rows.Count - 1)(4).ToString, FontFactory.GetFont("calibri", 7, FontStyle.Regular, iTextSharp.text.Color.BLUE))
            le = New PdfPCell(ph)
            le.Colspan = 5
            le.Border = PdfPCell.TOP_BORDER
            le.BorderWidth = 0.25
            With le
                .BorderWidthBottom = 0.25F
                .BorderWidthRight = 0.25F
                .BorderWidthLeft = 0.25F
            End With
            le.HorizontalAlignment = Element.ALIGN_RIGHT
            table3.AddCell(le)

            ph = New Phrase(dt.Rows(dt.Rows.Count - 1)(5).ToString, FontFactory.GetFont("calibri", 7, FontStyle.Regular, iTextSharp.text.Color.BLUE))
            le = New PdfPCell(ph)
            le.Border = PdfPCell.TOP_BORDER
            le.BorderWidth = 0.25
            With le
                .BorderWidthBottom = 0.25F
                .BorderWidthRight = 0.25F
                .BorderWidthLeft = 0.25F
            End With
            le.HorizontalAlignment = Element.ALIGN_RIGHT
            table3.AddCell(le)

            ' When the fee side has more entries, the payments side gets full-width blank rows.
            ' The count is inclusive, giving duecont - paycont + 1 rows; for example, duecont 5
            ' and paycont 2 add 4 rows. This is counted in rows, while the fee padding above is
            ' counted in cells.
            If duecont > paycont Then
                Dim F As Int16
                For F = 0 To duecont - paycont
                    ph = New Phrase(" ", FontFactory.GetFont("calibri", 7, FontStyle.Regular, iTextSharp.text.Color.BLUE))
                    le = New PdfPCell(ph)
                    le.Colspan = 6
                    le.Border = PdfPCell.NO_BORDER
                    le.BorderWidth = 0
                    With le
                        .BorderWidthBottom = 0.0F
                        .BorderWidthRight = 0.0F
                        .BorderWidthLeft = 0.0F
                    End With
                    le.HorizontalAlignment = Element.ALIGN_RIGHT
                    table3.AddCell(le)
                Next
            Else

            End If
        End If
        ' Adding table3 as the second cell completes table1's single row. Only then is the block
        ' added to doc1.
        table1.AddCell(table3)
        doc1.Add(table1)
    End Sub
End Class
