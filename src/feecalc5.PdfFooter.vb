Imports System.IO
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Footer of one contract page: caption ca and the running page number, with the faded logo on
    ''' the first page, as the enrolment screens draw it. pagecnt is zeroed by createEcontractPre.
    ''' </summary>
    Private Sub addfooter(ByRef writer As Object, ByVal ca As Object)
        pagecnt = pagecnt + 1
        Dim table As New PdfPTable(2)
        table.SetTotalWidth(New Single() {500, 40})
        table.LockedWidth = True
        For Each txt As String In {ca, "Page " & pagecnt.ToString}
            Dim cell As New PdfPCell(New Phrase(txt, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK)))
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            cell.Border = PdfPCell.TOP_BORDER
            cell.BorderWidthTop = 0.05
            cell.VerticalAlignment = Element.ALIGN_MIDDLE
            table.AddCell(cell)
        Next
        Try
            table.WriteSelectedRows(0, -1, 20, 20, writer.DirectContent)
        Catch ex As Exception
        End Try
        If pagecnt = 1 Then
            Dim path As String = fpath & "ff.png"
            ' The logo is read from the database only when the cached file is missing.
            If Not File.Exists(path) Then
                Dim da As New SqlDataAdapter("select logo from companies where companycode='FF'", CStr(CN1))
                Dim dt As New DataTable
                da.Fill(dt)
                Using ms As New MemoryStream(CType(dt.Rows(0).Item(0), Byte())), img As System.Drawing.Image = System.Drawing.Image.FromStream(ms)
                    img.Save(path)
                End Using
            End If
            Dim pic As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(path)
            pic.ScalePercent(40)
            pic.SetAbsolutePosition(30, 805)
            Dim gState As New PdfGState()
            gState.FillOpacity = 0.8
            gState.StrokeOpacity = 0.8
            With writer.DirectContentUnder
                .SaveState()
                .SetGState(gState)
                .AddImage(pic)
                .RestoreState()
            End With
        End If
    End Sub

End Class
