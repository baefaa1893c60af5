' Renders a fee-dues and payments block into an iTextSharp PDF document as one borderless
' two-column grid holding four nested tables. The fee breakdown from dtd fills the top-left cell.
' Rows of dt fill the other three cells: the top-right gets rows 41 - duecont to 44, the
' bottom-left gets a header plus rows 0 to 40 - duecont, and the bottom-right gets rows 45 to
' paycont - 1 followed by one summary row. duecont and paycont therefore decide where dt is cut,
' and dt must hold enough rows for every index these ranges reach. The finished grid is appended
' to doc1 in one step at the end.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.xml
Imports iTextSharp.tool.xml
Imports iTextSharp.text.api
Imports iTextSharp.text.rtf
Imports ConvertNumberToWord

Partial Public Class enrapp
    Inherits System.Windows.Forms.Form


#Region "Function"


    ''' <summary>
    ''' A two-column PdfPTable fills its cells left to right, so the tables are built in this order:
    ''' table11 and table12 form the first grid row, and table13 and table14 form the second.
    ''' </summary>
    Private Sub fillduepay1(ByRef doc1 As Object, ByRef writer As Object, ByRef dtd As Object, ByVal duecont As Object, ByVal paycont As Object, ByRef dt As Object)
        Dim rcell As PdfPCell
        Dim phrase As New iTextSharp.text.Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New Color(196, 23, 27)))
        rcell = New PdfPCell(phrase)
        ' This is the outer layout grid. Its default cell has no border, so the nested tables sit
        ' without an outer frame, and the 50/50 widths split 90% of the page width equally.
        Dim te2 As New PdfPTable(2)
        te2.SetTotalWidth(New Single() {50, 50})
        te2.WidthPercentage = 90
        te2.SpacingBefore = 5
        te2.SpacingAfter = 5
        te2.DefaultCell.Border = Rectangle.NO_BORDER
        te2.DefaultCell.BorderWidth = 0


        ' The fee breakdown gives three quarters of its width to the description and one quarter
        ' to the amount.
        Dim table11 As New PdfPTable(2)
        table11.SetTotalWidth(New Single() {75, 25})
        table11.WidthPercentage = 100
        table11.SpacingBefore = 5
        table11.SpacingAfter = 5


        Dim m As Object
        Dim hd1 As String() = {"Particulars of Fee", "Amount"}
        ' With no fee rows the header is skipped as well, but the empty table11 is still added
        ' below, so it keeps the first grid cell and the later tables keep their positions.
        If dtd.Rows.Count > 0 Then
            For m = 0 To hd1.Length - 1
                phrase = New iTextSharp.text.Phrase(hd1(m), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                rcell = New PdfPCell(phrase)
                rcell.Border = Rectangle.TOP_BORDER
                rcell.BorderWidth = 0.25
                rcell.BorderWidthBottom = 0.25
                rcell.BorderWidthRight = 0.25
                rcell.BorderWidthLeft = 0.25
                rcell.HorizontalAlignment = Element.ALIGN_CENTER
                table11.AddCell(rcell)
            Next
            For m = 0 To dtd.Rows.Count - 1
                Dim padixbol As Integer = 0
                ' The row class comes from the label text, tested in this order: a label
                ' containing Grand is class 1 (black) even if it also contains Total, Total alone
                ' gives class 2 (dark gray), % gives class 3 (red), and anything else gives class
                ' 4 (blue).
                If InStr(dtd.Rows(m).Item(0).ToString(), "Grand") > 0 Then
                    phrase = New iTextSharp.text.Phrase((dtd.Rows(m).Item(0).ToString()), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
                    padixbol = 1
                ElseIf InStr(dtd.Rows(m).Item(0).ToString(), "Total") > 0 Then
                    phrase = New iTextSharp.text.Phrase((dtd.Rows(m).Item(0).ToString()), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                    padixbol = 2
                ElseIf InStr(dtd.Rows(m).Item(0).ToString(), "%") > 0 Then
                    phrase = New iTextSharp.text.Phrase((dtd.Rows(m).Item(0).ToString()), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                    padixbol = 3
                Else
                    phrase = New iTextSharp.text.Phrase((dtd.Rows(m).Item(0).ToString()), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
                    padixbol = 4
                End If

                rcell = New PdfPCell(phrase)
                ' Total and Grand rows get full 0.25 borders. Other rows set their top and bottom
                ' widths to zero, so consecutive fee lines are not divided by rules.
                If padixbol = 1 Or padixbol = 2 Then
                    rcell.Border = Rectangle.TOP_BORDER
                    rcell.BorderWidth = 0.25
                    rcell.BorderWidthBottom = 0.25
                    rcell.BorderWidthRight = 0.25
                    rcell.BorderWidthLeft = 0.25
                    rcell.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    rcell.Border = Rectangle.TOP_BORDER
                    rcell.BorderWidth = 0.25
                    rcell.BorderWidthBottom = 0
                    rcell.BorderWidthTop = 0
                    rcell.BorderWidthRight = 0.25
                    rcell.BorderWidthLeft = 0.25
                    rcell.HorizontalAlignment = Element.ALIGN_LEFT
                End If
                table11.AddCell(rcell)

                ' The amount cell reuses the colour of its label's class, so each line reads in a
                ' single colour.
                If padixbol = 1 Then
                    phrase = New iTextSharp.text.Phrase((dtd.Rows(m).Item(1).ToString()), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
                ElseIf padixbol = 2 Then
                    phrase = New iTextSharp.text.Phrase((dtd.Rows(m).Item(1).ToString()), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                ElseIf padixbol = 3 Then
                    phrase = New iTextSharp.text.Phrase((dtd.Rows(m).Item(1).ToString()), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.RED))
                Else
                    phrase = New iTextSharp.text.Phrase((dtd.Rows(m).Item(1).ToString()), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
                End If

                rcell = New PdfPCell(phrase)
                If padixbol = 1 Or padixbol = 2 Then
                    rcell.Border = Rectangle.TOP_BORDER
                    rcell.BorderWidth = 0.25
                    rcell.BorderWidthBottom = 0.25
                    rcell.BorderWidthRight = 0.25
                    rcell.BorderWidthLeft = 0.25
                    rcell.HorizontalAlignment = Element.ALIGN_RIGHT
                Else
                    rcell.Border = Rectangle.TOP_BORDER
                    rcell.BorderWidth = 0.25
                    rcell.BorderWidthBottom = 0
                    rcell.BorderWidthTop = 0
                    rcell.BorderWidthRight = 0.25
                    ' The left width is zero here because the label cell beside it already draws
                    ' that edge with its right border.
                    rcell.BorderWidthLeft = 0
                    rcell.HorizontalAlignment = Element.ALIGN_RIGHT
                End If

                table11.AddCell(rcell)
            Next
        End If
        te2.AddCell(table11)

        Dim table12 As New PdfPTable(6)
        table12.SetTotalWidth(New Single() {10, 10, 15, 15, 35, 15})
        table12.WidthPercentage = 100
        table12.SpacingBefore = 5
        table12.SpacingAfter = 5
        Dim hd As String() = {"S.No", "Mode", "Dated", "Inst. No", "Bank", "Amount"}
        ' This loop fills the right-hand list with dt rows 41 - duecont to 44, and it has no
        ' header row. With duecont = 10 that is rows 31 to 44, which is 14 rows. duecont must be
        ' at most 41, or the start index goes below zero.
        For m = 40 - duecont + 1 To 44
            For k As Integer = 0 To hd.Length - 1
                ' All three branches make the same 6-point dark-gray text. Only the alignment
                ' below differs by column: the amount is right-aligned, the bank is left-aligned
                ' and the rest are centred.
                If k = 5 Then
                    phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(k).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                ElseIf k = 4 Then
                    phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(k).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                Else
                    phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(k).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                End If

                rcell = New PdfPCell(phrase)
                rcell.Border = Rectangle.TOP_BORDER
                rcell.BorderWidth = 0.25
                rcell.BorderWidthBottom = 0.25
                rcell.BorderWidthRight = 0.25
                rcell.BorderWidthLeft = 0.25
                If k = 5 Then
                    rcell.HorizontalAlignment = Element.ALIGN_RIGHT
                ElseIf k = 4 Then
                    rcell.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    rcell.HorizontalAlignment = Element.ALIGN_CENTER
                End If

                table12.AddCell(rcell)
            Next
        Next
        te2.AddCell(table12)

        Dim table13 As New PdfPTable(6)
        table13.SetTotalWidth(New Single() {10, 10, 15, 15, 35, 15})
        table13.WidthPercentage = 100
        table13.SpacingBefore = 5
        table13.SpacingAfter = 5
        ' Only the left-hand list carries the column header row.
        For m = 0 To hd.Length - 1
            phrase = New iTextSharp.text.Phrase(hd(m), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            rcell = New PdfPCell(phrase)
            rcell.Border = Rectangle.TOP_BORDER
            rcell.BorderWidth = 0.25
            rcell.BorderWidthBottom = 0.25
            rcell.BorderWidthRight = 0.25
            rcell.BorderWidthLeft = 0.25
            rcell.HorizontalAlignment = Element.ALIGN_CENTER
            table13.AddCell(rcell)
        Next

        ' This loop covers rows 0 to 40 - duecont, so together with table12 it covers rows 0 to 44
        ' with no gap or overlap. With duecont = 10 that is rows 0 to 30, which is 31 rows.
        For m = 0 To 40 - duecont
            For k As Integer = 0 To hd.Length - 1
                If k = 5 Then
                    phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(k).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                ElseIf k = 4 Then
                    phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(k).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                Else
                    phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(k).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                End If

                rcell = New PdfPCell(phrase)
                rcell.Border = Rectangle.TOP_BORDER
                rcell.BorderWidth = 0.25
                rcell.BorderWidthBottom = 0.25
                rcell.BorderWidthRight = 0.25
                rcell.BorderWidthLeft = 0.25
                If k = 5 Then
                    rcell.HorizontalAlignment = Element.ALIGN_RIGHT
                ElseIf k = 4 Then
                    rcell.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    rcell.HorizontalAlignment = Element.ALIGN_CENTER
                End If

                table13.AddCell(rcell)
            Next
        Next

        te2.AddCell(table13)


        Dim table14 As New PdfPTable(6)
        table14.SetTotalWidth(New Single() {10, 10, 15, 15, 35, 15})
        table14.WidthPercentage = 100
        table14.SpacingBefore = 5
        table14.SpacingAfter = 5

        ' Rows from 45 onward are listed in the bottom-right table. When paycont is 45 or less,
        ' this loop adds nothing.
        For m = 45 To paycont - 1
            For k As Integer = 0 To hd.Length - 1
                If k = 5 Then
                    phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(k).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                ElseIf k = 4 Then
                    phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(k).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                Else
                    phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(k).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                End If

                rcell = New PdfPCell(phrase)
                rcell.Border = Rectangle.TOP_BORDER
                rcell.BorderWidth = 0.25
                rcell.BorderWidthBottom = 0.25
                rcell.BorderWidthRight = 0.25
                rcell.BorderWidthLeft = 0.25
                If k = 5 Then
                    rcell.HorizontalAlignment = Element.ALIGN_RIGHT
                ElseIf k = 4 Then
                    rcell.HorizontalAlignment = Element.ALIGN_LEFT
                Else
                    rcell.HorizontalAlignment = Element.ALIGN_CENTER
                End If

                table14.AddCell(rcell)
            Next
        Next
        ' m is read after the loop. Once the loop finishes it equals paycont, or it stays 45 if
        ' the loop never ran. This summary line therefore comes from dt row paycont: item 4 is its
        ' caption, spread over five columns, and item 5 is its amount. For paycont = 50, rows 45
        ' to 49 are listed and row 50 is the summary.
        phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(4).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.BLUE))
        rcell = New PdfPCell(phrase)
        rcell.Colspan = 5
        rcell.Border = Rectangle.TOP_BORDER
        rcell.BorderWidth = 0.25
        rcell.BorderWidthBottom = 0.25
        rcell.BorderWidthRight = 0.25
        rcell.BorderWidthLeft = 0.25
        rcell.HorizontalAlignment = Element.ALIGN_RIGHT
        table14.AddCell(rcell)

        ' The summary amount goes in the sixth column, right-aligned under the listed amounts.
        phrase = New iTextSharp.text.Phrase(dt.Rows(m).Item(5).ToString(), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.BLUE))
        rcell = New PdfPCell(phrase)
        rcell.Border = Rectangle.TOP_BORDER
        rcell.BorderWidth = 0.25
        rcell.BorderWidthBottom = 0.25
        rcell.BorderWidthRight = 0.25
        rcell.BorderWidthLeft = 0.25
        rcell.HorizontalAlignment = Element.ALIGN_RIGHT
        table14.AddCell(rcell)

        Dim kk As Int16
        Dim mm As Int16
        ' kk and mm bound the padding loop, which adds mm - kk + 1 = 80 - duecont - paycont blank
        ' rows, so table14 ends with 36 - duecont rows in all. With duecont = 10 and paycont = 50,
        ' kk = 7 and mm = 26 give 20 blank rows after 5 payments and the summary, which is 26
        ' rows. If kk exceeds mm, no padding is added.
        kk = paycont - 43
        mm = 36 - duecont

        For k As Int16 = kk To mm
            ' Each padding row is one borderless cell spanning all six columns. It holds a single
            ' space so the row still takes a line of height.
            phrase = New iTextSharp.text.Phrase(" ", FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.BLUE))
            rcell = New PdfPCell(phrase)
            rcell.Colspan = 6
            rcell.Border = Rectangle.NO_BORDER
            rcell.BorderWidth = 0
            rcell.BorderWidthBottom = 0
            rcell.BorderWidthRight = 0
            rcell.BorderWidthLeft = 0
            rcell.HorizontalAlignment = Element.ALIGN_RIGHT
            table14.AddCell(rcell)
        Next
        te2.AddCell(table14)
        ' The grid reaches doc1 only here, after all four nested tables are complete.
        doc1.Add(te2)
    End Sub


#End Region

End Class
