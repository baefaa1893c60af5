' Builds a PDF from the first row sp_SGCContract returns for a registration and opens it.
' PrintSGCContract runs the procedure with the Print option, stops on an empty result or an error
' row, then writes a centred title, one label and value line per result column, and a signature
' line. The finished file is then handed to the shell.
Namespace Global.SGCContract

    ''' <summary>
    ''' The SGC contract of a registration: a PDF in the temp folder from sp_SGCContract's
    ''' "Print" row, opened like the program's other PDFs. Errors are thrown to the caller.
    ''' </summary>
    Public Class SGC

        Public Sub PrintSGCContract(ByVal regno As String)
            ' Array bounds in VB are upper indexes, so param(1) holds both parameters.
            Dim param(1) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@RegNo", SqlDbType.VarChar, 50)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = regno
            param(1) = New SqlClient.SqlParameter("@Option", SqlDbType.VarChar, 50)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = "Print"
            Dim dt As DataTable = MiveZa.global1.enrcheck("sp_SGCContract", param)
            If dt.Rows.Count = 0 Then Throw New Exception("No SGC contract details for registration " & regno)
            ' A failure arrives as an ordinary row, so the first cell is searched for "Error" and
            ' its text becomes the exception message.
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then Throw New Exception(dt.Rows(0)(0).ToString)

            ' The name carries the registration and a timestamp to the second (hh is the 12-hour
            ' clock), so repeated prints normally get separate files.
            Dim path As String = Replace(IO.Path.GetTempPath, "file:\", "") & regno & "_SGC_" & Now.ToString("ddMMyyhhmmss") & ".pdf"
            Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4, 36, 36, 36, 36)
            Using fs As New IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.Write)
                ' GetInstance ties the writer to doc and must come before Open.
                iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
                doc.Open()
                Dim head As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("calibri", 16, iTextSharp.text.Font.BOLD, iTextSharp.text.BaseColor.Black)
                Dim lab As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.DarkGray)
                Dim val As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, iTextSharp.text.BaseColor.Black)
                Dim title As New iTextSharp.text.Paragraph("SGC CONTRACT", head)
                title.Alignment = iTextSharp.text.Element.ALIGN_CENTER
                doc.Add(title)
                doc.Add(New iTextSharp.text.Paragraph(" "))
                ' One labelled line per column the procedure returns.
                Dim tbl As New iTextSharp.text.pdf.PdfPTable(2)
                tbl.SetWidths(New Single() {35, 65})
                tbl.WidthPercentage = 100
                ' Only row 0 is printed. Labels follow the procedure's column order, and a null
                ' value prints as an empty cell.
                For Each col As DataColumn In dt.Columns
                    Dim c1 As New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(col.ColumnName, lab))
                    Dim c2 As New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(dt.Rows(0)(col).ToString, val))
                    c1.Padding = 5 : c2.Padding = 5
                    tbl.AddCell(c1)
                    tbl.AddCell(c2)
                Next
                doc.Add(tbl)
                doc.Add(New iTextSharp.text.Paragraph(" "))
                doc.Add(New iTextSharp.text.Paragraph("Signature of the Student / Parent                                                    Authorised Signatory", lab))
                ' Close completes the PDF while the stream is still open. Process.Start runs after
                ' the Using, so the viewer gets the whole file.
                doc.Close()
            End Using
            Process.Start(path)
        End Sub

    End Class

End Namespace
