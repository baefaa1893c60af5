' Draws a footer on each PDF page: a two-column table with the caller's text and a running page
' number. On the first call it also places a logo near the top of the page. The logo comes from a
' PNG in fpath; if that file is missing, the logo bytes are read from the companies table and
' saved there first. The shared pagecnt field goes up by one on every call, so the method must be
' called once per page, in page order.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Math
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' writer is declared as Object, so DirectContent and DirectContentUnder are resolved at run
    ''' time. ca becomes the left cell's text through CStr.
    ''' </summary>
    Private Sub addfooterUQ(ByRef writer As Object, ByVal ca As Object)
        ' The first call sets pagecnt to 1, which prints "Page 1" and triggers the logo block
        ' below.
        pagecnt = pagecnt + 1
        Dim phra_header As Phrase
        Dim cell_header As PdfPCell
        Dim tab_header As New PdfPTable(2)
        With tab_header
            ' With LockedWidth on, these are absolute widths in points: 500 + 40 = 540 for the
            ' whole table.
            Dim w(1) As Single
            w(0) = 500
            w(1) = 40
            .SetTotalWidth(w)
            .LockedWidth = True
        End With
        tab_header.DefaultCell.Border = PdfPCell.NO_BORDER
        tab_header.DefaultCell.BorderWidth = 0

        phra_header = New Phrase(CStr(ca), FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell_header = New PdfPCell(phra_header)
        cell_header.HorizontalAlignment = Element.ALIGN_CENTER
        ' Only a thin top border is drawn, giving a rule above the footer text.
        cell_header.Border = PdfPCell.TOP_BORDER
        cell_header.BorderWidthTop = 0.05
        cell_header.VerticalAlignment = Element.ALIGN_MIDDLE
        tab_header.AddCell(cell_header)

        phra_header = New Phrase("Page " + pagecnt.ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell_header = New PdfPCell(phra_header)
        cell_header.HorizontalAlignment = Element.ALIGN_CENTER
        cell_header.Border = PdfPCell.TOP_BORDER
        cell_header.BorderWidthTop = 0.05
        cell_header.VerticalAlignment = Element.ALIGN_MIDDLE
        tab_header.AddCell(cell_header)
        Try
            ' Rows 0 to -1 writes every row, with the table's top-left corner at x=20, y=20 from
            ' the page's bottom-left. Any exception is swallowed, so the page is still produced
            ' without a footer.
            tab_header.WriteSelectedRows(0, -1, 20, 20, writer.DirectContent)
        Catch ex As Exception
        End Try

        If pagecnt = 1 Then
            Dim photofile As String
            Dim image As System.Drawing.Image
            photofile = fpath + "UQ.png"

            ' The database is queried only when the file is absent; later calls reuse the saved
            ' file.
            If File.Exists(photofile) = False Then
                Dim logo_cmd As SqlCommand
                Dim logo_sda As SqlDataAdapter
                Dim logo_ds As DataTable
                Dim cn As SqlConnection
                Dim imgConv As Byte()
                Dim blobStream As MemoryStream
                Dim ImgUsers As PictureBox
                cn = New SqlConnection
                cn.ConnectionString = global1.CN1
                logo_cmd = New SqlCommand("select logo from companies where companycode='UQ'")
                logo_cmd.Connection = cn
                logo_cmd.CommandType = CommandType.Text
                logo_sda = New SqlDataAdapter(logo_cmd)
                logo_ds = New DataTable
                logo_sda.Fill(logo_ds)
                ImgUsers = New PictureBox
                ' This takes the first column of the first row, so an empty result throws here.
                imgConv = CType(logo_ds.Rows(0)(0), Byte())
                blobStream = New MemoryStream(imgConv)
                ImgUsers.Image = System.Drawing.Image.FromStream(blobStream)
                image = ImgUsers.Image
                image.Save(photofile)
                image.Dispose()
                blobStream.Dispose()
                ImgUsers.Dispose()
            End If

            Dim Logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(photofile)
            ' The logo is drawn at 40% of its natural size. Its lower-left corner sits at x=30,
            ' y=805.
            Logo.ScalePercent(40)
            Logo.SetAbsolutePosition(30, 805)
            Dim gState As New PdfGState()
            gState.FillOpacity = 0.8F
            gState.StrokeOpacity = 0.8F
            ' DirectContentUnder puts the logo beneath the page content. SaveState and
            ' RestoreState keep the 0.8 opacity to the logo alone.
            Dim directContent As Object = writer.DirectContentUnder
            directContent.SaveState()
            directContent.SetGState(gState)
            directContent.AddImage(Logo)
            directContent.RestoreState()
        End If
    End Sub
End Class
