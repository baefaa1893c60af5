' Draws a dues-and-payments block into an iTextSharp PDF document: a fee-particulars table and a
' payment history split across three six-column tables. The four tables are nested in a two-column
' outer table, so the order in which they are added decides where each lands. Fee lines come from
' dtd, and payment rows come from dt by direct index. duecont and paycont set which dt rows fall
' into each payment table. Nothing reaches the document until the outer table is added at the very
' end.
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Math
Imports ConvertNumberToWord.Cls_Numeric_to_word

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reads dtd columns 0 and 1 as fee label and amount, and dt columns 0 to 5 as payment fields.
    ''' dt is indexed directly, so for duecont from 0 to 40 it needs rows 0 through 44, plus rows 45
    ''' through paycont for the lower-right table. Any missing row index throws before anything is
    ''' added to doc1.
    ''' </summary>
    Private Sub fillduepay1(ByRef doc1 As Object, ByRef writer As Object, ByRef dtd As Object, ByVal duecont As Object, ByVal paycont As Object, ByRef dt As Object)
        Dim pt As New iTextSharp.text.Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        Dim cell1 As New PdfPCell(pt)

        ' Outer grid with cells added in this order: fee table (top-left), later payments
        ' (top-right), earlier payments with header (bottom-left), rows from 45 on (bottom-right).
        Dim duetab As New PdfPTable(2)
        With duetab
            ' With the page-relative width below, these act as proportions and give two equal
            ' halves.
            .SetTotalWidth(New Single() {50, 50})
            .WidthPercentage = 90
            .SpacingBefore = 5
            .SpacingAfter = 5
            ' The default cell is what wraps each nested table added with AddCell, so the outer
            ' grid draws no frame of its own.
            .DefaultCell.Border = PdfPCell.NO_BORDER
            .DefaultCell.BorderWidth = 0
        End With

        ' Fee table split 3:1 between the label and the amount.
        Dim duetab5 As New PdfPTable(2)
        With duetab5
            .SetTotalWidth(New Single() {75, 25})
            .WidthPercentage = 100
            .SpacingBefore = 5
            .SpacingAfter = 5
        End With

        Dim arr1() = {"Particulars of Fee", "Amount"}
        Dim cnt111 As Object
        If dtd.Rows.Count > 0 Then
            For cnt111 = 0 To arr1.Length - 1
                pt = New Phrase(arr1(cnt111), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                cell1 = New PdfPCell(pt)
                cell1.Border = PdfPCell.TOP_BORDER
                cell1.BorderWidth = 0.25
                cell1.BorderWidthBottom = 0.25
                cell1.BorderWidthRight = 0.25
                cell1.BorderWidthLeft = 0.25
                cell1.HorizontalAlignment = Element.ALIGN_CENTER
                duetab5.AddCell(cell1)
            Next

            For cnt111 = 0 To dtd.Rows.Count - 1
                Dim vv As Integer = 0
                ' InStr returns 0 when the text is absent, and the tests run in this order. A
                ' label holding both "Grand" and "Total" therefore becomes vv = 1. "%" gives vv =
                ' 3, and anything else gives vv = 4.
                If InStr(dtd.Rows(cnt111)(0).ToString, "Grand") > 0 Then
                    pt = New Phrase(dtd.Rows(cnt111)(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    vv = 1
                ElseIf InStr(dtd.Rows(cnt111)(0).ToString, "Total") > 0 Then
                    pt = New Phrase(dtd.Rows(cnt111)(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                    vv = 2
                ElseIf InStr(dtd.Rows(cnt111)(0).ToString, "%") > 0 Then
                    pt = New Phrase(dtd.Rows(cnt111)(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
                    vv = 3
                Else
                    pt = New Phrase(dtd.Rows(cnt111)(0).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
                    vv = 4
                End If
                cell1 = New PdfPCell(pt)
                ' Total rows (vv 1 and 2) get a full box. Ordinary and percentage rows zero their
                ' top and bottom widths, so consecutive lines merge into one block bounded only at
                ' the sides.
                If vv = 1 Or vv = 2 Then
                    cell1.Border = PdfPCell.TOP_BORDER
                    cell1.BorderWidth = 0.25
                    cell1.BorderWidthBottom = 0.25
                    cell1.BorderWidthRight = 0.25
                    cell1.BorderWidthLeft = 0.25
                    cell1.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    cell1.Border = PdfPCell.TOP_BORDER
                    cell1.BorderWidth = 0.25
                    cell1.BorderWidthBottom = 0
                    cell1.BorderWidthTop = 0
                    cell1.BorderWidthRight = 0.25
                    cell1.BorderWidthLeft = 0.25
                    cell1.HorizontalAlignment = Element.ALIGN_LEFT
                End If
                duetab5.AddCell(cell1)
                ' The amount takes the same colour as its label through vv, so both cells of a row
                ' match.
                If vv = 1 Then
                    pt = New Phrase(dtd.Rows(cnt111)(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                ElseIf vv = 2 Then
                    pt = New Phrase(dtd.Rows(cnt111)(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                ElseIf vv = 3 Then
                    pt = New Phrase(dtd.Rows(cnt111)(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
                Else
                    pt = New Phrase(dtd.Rows(cnt111)(1).ToString, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
                End If
                cell1 = New PdfPCell(pt)
                If vv = 1 Or vv = 2 Then
                    cell1.Border = PdfPCell.TOP_BORDER
                    cell1.BorderWidth = 0.25
                    cell1.BorderWidthBottom = 0.25
                    cell1.BorderWidthRight = 0.25
                    cell1.BorderWidthLeft = 0.25
                    cell1.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    cell1.Border = PdfPCell.TOP_BORDER
                    cell1.BorderWidth = 0.25
                    cell1.BorderWidthBottom = 0
                    cell1.BorderWidthTop = 0
                    cell1.BorderWidthRight = 0.25
                    ' The label cell beside it already draws a 0.25 right border on this edge.
                    cell1.BorderWidthLeft = 0
                    cell1.HorizontalAlignment = Element.ALIGN_RIGHT
                End If

                duetab5.AddCell(cell1)
            Next
        End If
        duetab.AddCell(duetab5)

        Dim paytab As New PdfPTable(6)
        With paytab
            ' Proportions 10:10:15:15:35:15, with Bank widest. The same set is used for all three
            ' payment tables so their columns line up.
            .SetTotalWidth(New Single() {10, 10, 15, 15, 35, 15})
            .WidthPercentage = 100
            .SpacingBefore = 5
            .SpacingAfter = 5
        End With

        Dim arr2() = {"S.No", "Mode", "Dated", "Inst. No", "Bank", "Amount"}
        Dim scnt, dsc1, scnt1 As Integer
        ' Top-right table, with no header, covers dt rows 41 - duecont through 44. With duecont =
        ' 10 that is rows 31 to 44, 14 rows.
        For cnt111 = 40 - duecont + 1 To 44 Step 1

            ' Columns follow arr2's order. Every column gets the same 6-pt dark grey font, and
            ' only the alignment set below differs: Amount right, Bank left, the rest centred.
            For scnt = 0 To arr2.Length - 1
                If scnt = 5 Then
                    pt = New Phrase(dt.Rows(cnt111)(scnt).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                Else
                    If scnt = 4 Then
                        pt = New Phrase(dt.Rows(cnt111)(scnt).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                    Else
                        pt = New Phrase(dt.Rows(cnt111)(scnt).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                    End If
                End If
                cell1 = New PdfPCell(pt)
                cell1.Border = PdfPCell.TOP_BORDER
                cell1.BorderWidth = 0.25
                cell1.BorderWidthBottom = 0.25
                cell1.BorderWidthRight = 0.25
                cell1.BorderWidthLeft = 0.25
                If scnt = 5 Then
                    cell1.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    If scnt = 4 Then
                        cell1.HorizontalAlignment = Element.ALIGN_LEFT
                    Else
                        cell1.HorizontalAlignment = Element.ALIGN_CENTER
                    End If
                End If
                paytab.AddCell(cell1)
            Next
        Next
        ' Second outer cell, which completes the top row beside the fee table.
        duetab.AddCell(paytab)

        Dim paytab1 As New PdfPTable(6)
        With paytab1
            .SetTotalWidth(New Single() {10, 10, 15, 15, 35, 15})
            .WidthPercentage = 100
            .SpacingBefore = 5
            .SpacingAfter = 5
        End With

        ' Only this table carries the column header.
        For cnt111 = 0 To arr2.Length - 1
            pt = New Phrase(arr2(cnt111), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
            cell1 = New PdfPCell(pt)
            cell1.Border = PdfPCell.TOP_BORDER
            cell1.BorderWidth = 0.25
            cell1.BorderWidthBottom = 0.25
            cell1.BorderWidthRight = 0.25
            cell1.BorderWidthLeft = 0.25
            cell1.HorizontalAlignment = Element.ALIGN_CENTER
            paytab1.AddCell(cell1)
        Next

        ' Rows 0 through 40 - duecont, for example rows 0 to 30 when duecont = 10. Together with
        ' the top-right table, each row 0 to 44 appears exactly once.
        For cnt111 = 0 To 40 - duecont
            For dsc1 = 0 To arr2.Length - 1
                If dsc1 = 5 Then
                    pt = New Phrase(dt.Rows(cnt111)(dsc1).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                Else
                    If dsc1 = 4 Then
                        pt = New Phrase(dt.Rows(cnt111)(dsc1).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                    Else
                        pt = New Phrase(dt.Rows(cnt111)(dsc1).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                    End If
                End If
                cell1 = New PdfPCell(pt)
                cell1.Border = PdfPCell.TOP_BORDER
                cell1.BorderWidth = 0.25
                cell1.BorderWidthBottom = 0.25
                cell1.BorderWidthRight = 0.25
                cell1.BorderWidthLeft = 0.25
                If dsc1 = 5 Then
                    cell1.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    If dsc1 = 4 Then
                        cell1.HorizontalAlignment = Element.ALIGN_LEFT
                    Else
                        cell1.HorizontalAlignment = Element.ALIGN_CENTER
                    End If
                End If
                paytab1.AddCell(cell1)
            Next
        Next
        ' Third outer cell, which starts the second row of the grid.
        duetab.AddCell(paytab1)

        Dim paytab2 As New PdfPTable(6)
        With paytab2
            .SetTotalWidth(New Single() {10, 10, 15, 15, 35, 15})
            .WidthPercentage = 100
            .SpacingBefore = 5
            .SpacingAfter = 5
        End With

        ' Rows 45 through paycont - 1. When paycont is 45 or less, the body never runs and cnt111
        ' stays 45.
        For cnt111 = 45 To paycont - 1 Step 1

            For scnt1 = 0 To arr2.Length - 1
                If scnt1 = 5 Then
                    pt = New Phrase(dt.Rows(cnt111)(scnt1).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                Else
                    If scnt1 = 4 Then
                        pt = New Phrase(dt.Rows(cnt111)(scnt1).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                    Else
                        pt = New Phrase(dt.Rows(cnt111)(scnt1).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
                    End If
                End If
                cell1 = New PdfPCell(pt)
                cell1.Border = PdfPCell.TOP_BORDER
                cell1.BorderWidth = 0.25
                cell1.BorderWidthBottom = 0.25
                cell1.BorderWidthRight = 0.25
                cell1.BorderWidthLeft = 0.25
                If scnt1 = 5 Then
                    cell1.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    If scnt1 = 4 Then
                        cell1.HorizontalAlignment = Element.ALIGN_LEFT
                    Else
                        cell1.HorizontalAlignment = Element.ALIGN_CENTER
                    End If
                End If
                paytab2.AddCell(cell1)
            Next
        Next

        ' After the loop, cnt111 equals paycont (or 45 if the loop did not run), so this reads the
        ' row just past the listed payments. Its column 4 spans the first five columns and its
        ' column 5 sits under Amount, both in blue.
        pt = New Phrase(dt.Rows(cnt111)(4).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
        cell1 = New PdfPCell(pt)
        cell1.Colspan = 5
        cell1.Border = PdfPCell.TOP_BORDER
        cell1.BorderWidth = 0.25
        cell1.BorderWidthBottom = 0.25
        cell1.BorderWidthRight = 0.25
        cell1.BorderWidthLeft = 0.25
        cell1.HorizontalAlignment = Element.ALIGN_RIGHT
        paytab2.AddCell(cell1)

        pt = New Phrase(dt.Rows(cnt111)(5).ToString, FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
        cell1 = New PdfPCell(pt)
        cell1.Border = PdfPCell.TOP_BORDER
        cell1.BorderWidth = 0.25
        cell1.BorderWidthBottom = 0.25
        cell1.BorderWidthRight = 0.25
        cell1.BorderWidthLeft = 0.25
        cell1.HorizontalAlignment = Element.ALIGN_RIGHT
        paytab2.AddCell(cell1)
        Dim dc2 As Short
        ' Pads with 80 - duecont - paycont borderless full-width blank rows. When paycont is at
        ' least 45 and that count is not negative, the table is always 36 - duecont rows long. For
        ' example, duecont = 10 and paycont = 50 give dc2 from 7 to 26: 20 blanks after 5 data
        ' rows and 1 closing row, 26 in all. If paycont - 43 exceeds 36 - duecont, no padding is
        ' added.
        For dc2 = paycont - 43 To 36 - duecont

            pt = New Phrase(" ", FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
            cell1 = New PdfPCell(pt)
            cell1.Colspan = 6
            cell1.Border = PdfPCell.NO_BORDER
            cell1.BorderWidth = 0
            cell1.BorderWidthBottom = 0
            cell1.BorderWidthRight = 0
            cell1.BorderWidthLeft = 0
            cell1.HorizontalAlignment = Element.ALIGN_RIGHT
            paytab2.AddCell(cell1)
        Next

        ' Fourth outer cell, bottom-right.
        duetab.AddCell(paytab2)

        ' The whole block enters the document in this single call.
        doc1.Add(duetab)

    End Sub

End Class
