' Draws the caution-deposit section of a PDF receipt as a three-column table: a header row, then
' one row with the deposit amount taken from global1.CautionDeposit. Rows are built only when that
' value is not the string "0", but the table is added to the document in every case.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' doc1 is late-bound, so its Add method is resolved at run time and must accept a PdfPTable.
    ''' </summary>
    Private Sub CautionDepositReceipt(ByRef doc1 As Object, ByRef writer As Object)
        Dim cell As PdfPCell
        Dim phrase As New Phrase(" ", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New Color(196, 23, 27)))
        cell = New PdfPCell(phrase)
        Dim textTable12 As New PdfPTable(3)
        ' With WidthPercentage at 100, these equal weights make each column one third of the
        ' usable page width.
        textTable12.SetTotalWidth(New Single() {1, 1, 1})
        textTable12.WidthPercentage = 100
        textTable12.SpacingBefore = 5
        textTable12.SpacingAfter = 5
        textTable12.DefaultCell.Border = PdfPCell.NO_BORDER
        textTable12.DefaultCell.BorderWidth = 0
        Dim tableheader() As String = {"Sr.No", "Description of Goods / Services", "Amount of Deposit"}
        Dim i As Object
        ' The comparison is textual. "0" adds no rows, while "500" adds a header row and a row
        ' reading "500". A value such as "0.00" still prints the rows.
        If global1.CautionDeposit <> "0" Then
            ' Three headers fill exactly one row of the three-column table, so the data cells
            ' start a new row.
            For i = 0 To tableheader.Length - 1
                phrase = New Phrase(tableheader(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
                cell = New PdfPCell(phrase)
                cell.Border = PdfPCell.TOP_BORDER
                cell.BorderWidth = 0.25
                cell.BorderWidthBottom = 0.25
                cell.BorderWidthRight = 0.25
                cell.BorderWidthLeft = 0.25
                cell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                textTable12.AddCell(cell)
            Next

            ' The data cells have no top or bottom border. The first cell draws the left edge and
            ' each cell draws its right edge, so only the vertical column lines appear.
            phrase = New Phrase("1. ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLUE))
            cell = New PdfPCell(phrase)
            cell.Border = PdfPCell.TOP_BORDER
            cell.BorderWidth = 0.25
            cell.BorderWidthBottom = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthRight = 0.25
            cell.BorderWidthLeft = 0.25
            cell.HorizontalAlignment = PdfPCell.ALIGN_LEFT
            textTable12.AddCell(cell)

            phrase = New Phrase("Caution money received from the student in the nature of deposit", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
            cell = New PdfPCell(phrase)
            cell.Border = PdfPCell.TOP_BORDER
            cell.BorderWidth = 0.25
            cell.BorderWidthBottom = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthRight = 0.25
            cell.BorderWidthLeft = 0
            cell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
            textTable12.AddCell(cell)

            ' The amount is printed exactly as stored, with no number formatting.
            phrase = New Phrase(global1.CautionDeposit, FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
            cell = New PdfPCell(phrase)
            cell.Border = PdfPCell.TOP_BORDER
            cell.BorderWidth = 0.25
            cell.BorderWidthBottom = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthRight = 0.25
            cell.BorderWidthLeft = 0
            cell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
            textTable12.AddCell(cell)
        End If
        ' When the deposit is "0", this adds an empty table.
        doc1.Add(textTable12)
    End Sub

End Class
