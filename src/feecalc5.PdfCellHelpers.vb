' Lays out one row of a fee PDF for the current student with iTextSharp. buildNestedTables looks
' up the fee record for current_regno through a stored procedure, then builds a fixed-width
' three-column table. It fills that table with cells made by addphrase1 and addphrase, and places
' the table inside the caller's outer table. Both helpers add one bordered 9-point Calibri cell,
' bold or normal, to whatever table they are given; the helpers differ only in padding.
Option Explicit On
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports ConvertNumberToWord.english
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Data.SqlClient
Imports System.Data
Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameters are untyped, so table is late-bound and needs an AddCell method. The bold branch
    ''' uses zero top and bottom padding, giving a tighter cell than addphrase.
    ''' </summary>
    Private Sub addphrase1(ByRef table, ByVal phr, ByVal boldt)
        Dim boldPhrase As Phrase
        Dim cell As iTextSharp.text.pdf.PdfPCell
        Dim phrase1 As Phrase
        Dim cell1 As iTextSharp.text.pdf.PdfPCell

        If boldt = True Then
            boldPhrase = New Phrase(phr, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            cell = New iTextSharp.text.pdf.PdfPCell(boldPhrase)
            cell.Border = PdfPCell.TOP_BORDER
            cell.BorderWidth = 0.25
            cell.BorderWidthLeft = 0.25
            cell.BorderWidthRight = 0.25
            cell.BorderWidthTop = 0.25
            cell.BorderWidthBottom = 0.25
            cell.PaddingTop = 0
            cell.PaddingBottom = 0
            table.AddCell(cell)
        Else
            phrase1 = New Phrase(phr, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell1 = New iTextSharp.text.pdf.PdfPCell(phrase1)
            cell1.Border = PdfPCell.TOP_BORDER
            cell1.BorderWidth = 0.25
            cell1.BorderWidthLeft = 0.25
            cell1.BorderWidthRight = 0.25
            cell1.BorderWidthTop = 0.25
            cell1.BorderWidthBottom = 0.25
            cell1.PaddingTop = 2
            ' Padding sets all four sides to 2, so the normal branch pads top, bottom, left and
            ' right alike.
            cell1.Padding = 2
            table.AddCell(cell1)
        End If
    End Sub
    ''' <summary>
    ''' Both branches pad top and bottom by 2, so the only difference between bold and normal cells
    ''' is the font weight.
    ''' </summary>
    Private Sub addphrase(ByRef table, ByVal phr, ByVal boldt)
        Dim boldPhrase As Phrase
        Dim cell As iTextSharp.text.pdf.PdfPCell
        Dim phrase1 As Phrase
        Dim cell1 As iTextSharp.text.pdf.PdfPCell

        If boldt = True Then
            boldPhrase = New Phrase(phr, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            cell = New iTextSharp.text.pdf.PdfPCell(boldPhrase)
            cell.Border = PdfPCell.TOP_BORDER
            cell.BorderWidth = 0.25
            cell.BorderWidthLeft = 0.25
            cell.BorderWidthRight = 0.25
            cell.BorderWidthTop = 0.25
            cell.BorderWidthBottom = 0.25
            cell.PaddingTop = 2
            cell.PaddingBottom = 2
            table.AddCell(cell)
        Else
            phrase1 = New Phrase(phr, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell1 = New iTextSharp.text.pdf.PdfPCell(phrase1)
            cell1.Border = PdfPCell.TOP_BORDER
            cell1.BorderWidth = 0.25
            cell1.BorderWidthLeft = 0.25
            cell1.BorderWidthRight = 0.25
            cell1.BorderWidthTop = 0.25
            cell1.BorderWidthBottom = 0.25
            cell1.PaddingTop = 2
            cell1.PaddingBottom = 2
            table.AddCell(cell1)
        End If
    End Sub
    ''' <summary>
    ''' Adds a three-column row holding the current student's name to outerTable, or shows the
    ''' database error and adds nothing. Adds nothing when no fee record is returned.
    ''' </summary>
    Private Sub buildNestedTables(ByVal outerTable)
        Dim innerTable As iTextSharp.text.pdf.PdfPTable
        Dim tuitionmisco() As SqlClient.SqlParameter
        Dim sql As String
        Dim tuitionmisct As DataTable

        ReDim tuitionmisco(0)
        ' The stored procedure gets a single input, @regno, as nvarchar(20).
        tuitionmisco(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        tuitionmisco(0).Direction = ParameterDirection.Input

        tuitionmisco(0).Value = current_regno
        tuitionmisct = New DataTable
        sql = "sp_getfeecalcdet"
        ' The empty DataTable made above is replaced by the table that enrcheck returns.
        tuitionmisct = enrcheck(sql, tuitionmisco)

        If tuitionmisct.Rows.Count > 0 Then
            ' A failure is detected as the text "Error" anywhere in the first column of the first
            ' row. For "Error: timeout", InStr gives 1, so the message is shown and the row is
            ' skipped.
            If InStr(tuitionmisct.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(tuitionmisct.Rows(0).Item(0).ToString)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        innerTable = New iTextSharp.text.pdf.PdfPTable(3)
        ' The column widths add up to 385 points. LockedWidth makes the table keep these absolute
        ' widths instead of stretching to its container.
        innerTable.SetTotalWidth(New Single() {10, 95, 280})
        innerTable.LockedWidth = True
        innerTable.HorizontalAlignment = Element.ALIGN_LEFT
        innerTable.DefaultCell.Border = PdfPCell.NO_BORDER
        ' A blank spacer cell goes first, then the label, then the name taken from the first
        ' column of the first row.
        addphrase1(innerTable, "  ", True)
        addphrase(innerTable, "Name of the student", True)
        addphrase(innerTable, tuitionmisct.Rows(0).Item(0).ToString, False)
        ' Adding the inner table puts all three columns into a single cell of the outer table.
        outerTable.addCell(innerTable)
    End Sub
End Class
