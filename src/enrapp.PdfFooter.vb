' Stamps a footer on each PDF page written with iTextSharp, and a faded logo on the first page
' only. Each call increments the shared pagecnt, so numbering starts at 1 only if pagecnt is zero
' before the first page. The logo is read from fpath & "ff.png". If that file is missing, it is
' first fetched from the companies table and saved there.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.tool
Imports iTextSharp.tool.xml
Imports SGCContract


Partial Public Class enrapp
    Inherits System.Windows.Forms.Form

    Private Sub addfooter(ByRef writer As Object, ByVal ca As Object)
        Dim pc As PdfPCell
        Dim ph As Phrase
        pagecnt = pagecnt + 1
        Dim table As PdfPTable = New PdfPTable(2)
        With table
            ' Widths are absolute points, 540 in all; LockedWidth makes the table use them as
            ' given.
            .SetTotalWidth({500, 40})
            .LockedWidth = True
            .DefaultCell.Border = PdfPCell.NO_BORDER
            .DefaultCell.BorderWidth = 0
            ph = New Phrase(ca, FontFactory.GetFont("calibri", 5, 0, iTextSharp.text.Color.BLACK))
            pc = New PdfPCell(ph)
            pc.HorizontalAlignment = Element.ALIGN_CENTER
            pc.Border = PdfPCell.TOP_BORDER
            pc.BorderWidthTop = 0.05
            pc.VerticalAlignment = Element.ALIGN_MIDDLE
            table.AddCell(pc)
            ph = New Phrase("Page " & pagecnt.ToString, FontFactory.GetFont("calibri", 5, 0, iTextSharp.text.Color.BLACK))
            pc = New PdfPCell(ph)
            pc.HorizontalAlignment = Element.ALIGN_CENTER
            pc.Border = PdfPCell.TOP_BORDER
            pc.BorderWidthTop = 0.05
            pc.VerticalAlignment = Element.ALIGN_MIDDLE
            table.AddCell(pc)
            Try
                ' Rows 0 to -1 writes every row, with the table's top-left corner at (20, 20),
                ' near the page bottom. Any failure is ignored, so the logo step still runs.
                table.WriteSelectedRows(0, -1, 20, 20, writer.DirectContent)
            Catch ex As Exception
            End Try
        End With

        'display faded logo on 1st page
        If pagecnt = 1 Then
            Dim pic As iTextSharp.text.Image
            Dim gState As iTextSharp.text.pdf.PdfGState

            Dim path As String = fpath & "ff.png"
            If Not (File.Exists(path)) Then
                Dim cmd As SqlCommand
                Dim con As SqlConnection
                Dim da As SqlDataAdapter
                Dim dt As DataTable

                con = New SqlConnection
                con.ConnectionString = CN1
                ' This query only runs when no cached file exists. The first row's first column
                ' must hold the image bytes.
                cmd = New SqlCommand("select logo from companies where companycode='FF'")
                cmd.Connection = con
                cmd.CommandType = CommandType.Text
                da = New SqlDataAdapter(cmd)
                dt = New DataTable
                da.Fill(dt)
                Dim pic1 As New PictureBox
                Dim pic2 As Byte() = dt.Rows(0).Item(0)
                Dim iDataByte1 As New MemoryStream(pic2)
                pic1.Image = Drawing.Image.FromStream(iDataByte1)
                Dim p As Drawing.Image = pic1.Image
                ' Saving the image to path lets later first pages read the file instead of
                ' querying the database.
                p.Save(path)
                p.Dispose()
                iDataByte1.Dispose()
                pic1.Dispose()
            End If

            pic = iTextSharp.text.Image.GetInstance(path)
            pic.ScalePercent(40)
            pic.SetAbsolutePosition(30, 805)
            gState = New PdfGState()
            gState.FillOpacity = 0.8
            gState.StrokeOpacity = 0.8
            ' Drawing under the page content inside SaveState and RestoreState keeps the 0.8
            ' opacity from affecting later drawing.
            With writer.DirectContentUnder
                .SaveState()
                .SetGState(gState)
                .AddImage(pic)
                .RestoreState()
            End With
        End If
    End Sub
End Class
