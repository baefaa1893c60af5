' Draws a footer on each page of a PDF being built with iTextSharp, and on the first page places a
' semi-transparent logo near the top left. The logo comes from the companies table and is cached
' as a file so later runs skip the query. Page numbering relies on the form's shared pagecnt
' counter, which addfooter increments on every call. Two button handlers also build an e-contract
' for current_eno, or embed an Insids form into Eform1's panel.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports System.Data.SqlClient
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    Private Sub addfooter(ByRef writer, ByVal ca)
        ' The first call prints "Page 1" and draws the logo, the third prints "Page 3".
        pagecnt = pagecnt + 1
        Dim cb As PdfPTable = New PdfPTable(2)
        ' LockedWidth makes these 500 and 40 point columns absolute, so the footer is 540 points
        ' wide whatever the page size.
        cb.SetTotalWidth(New Single() {500, 40})
        cb.LockedWidth = True
        cb.DefaultCell.Border = PdfPCell.NO_BORDER
        cb.DefaultCell.BorderWidth = 0
        Dim ph1 As New Phrase(ca, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Dim cell As New PdfPCell(ph1)
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Border = PdfPCell.TOP_BORDER
        cell.BorderWidthTop = 0.05
        cell.VerticalAlignment = Element.ALIGN_MIDDLE
        cb.AddCell(cell)
        ph1 = New Phrase("Page " & pagecnt.ToString(), FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(ph1)
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        cell.Border = PdfPCell.TOP_BORDER
        cell.BorderWidthTop = 0.05
        cell.VerticalAlignment = Element.ALIGN_MIDDLE
        cb.AddCell(cell)
        Try
            ' Rows 0 to -1 means all rows, with the table's top-left corner at (20, 20) from the
            ' page's bottom-left. Errors here are ignored and the logo step still runs.
            cb.WriteSelectedRows(0, -1, 20, 20, writer.DirectContent)
        Catch ex As Exception

        End Try
        If pagecnt = 1 Then
            Dim logopath As String = fpath + "fL.png"
            ' The database is queried only when fL.png is missing under fpath.
            If System.IO.File.Exists(logopath) = False Then
                Dim con1 As New SqlConnection
                con1.ConnectionString = CN1
                Dim cmd As New SqlCommand("select logo from companies where companycode='FL'")
                cmd.Connection = con1
                cmd.CommandType = CommandType.Text
                Dim da1 As New SqlDataAdapter(cmd)
                Dim dt0 As New DataTable

                da1.Fill(dt0)
                Dim pb As PictureBox
                pb = New PictureBox
                Dim b1 As Byte()
                Dim ms As MemoryStream
                Dim img1 As System.Drawing.Image
                ' The first row's first column is read as image bytes, so at least one matching
                ' row must exist.
                b1 = dt0.Rows(0).Item(0)
                ms = New MemoryStream(b1)
                pb.Image = System.Drawing.Image.FromStream(ms)
                img1 = pb.Image
                ' The image is saved to disk so GetInstance below can load it by path.
                img1.Save(logopath)
                img1.Dispose()
                ms.Dispose()
                pb.Dispose()
            End If
            'logo in left
            Dim logo1 As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(logopath)
            logo1.ScalePercent(40)
            logo1.SetAbsolutePosition(30, 805)
            Dim gState As PdfGState = New PdfGState()
            gState.FillOpacity = 0.8F
            gState.StrokeOpacity = 0.8F
            Dim over As Object
            ' The logo is drawn under the page content, and RestoreState keeps the 0.8 opacity
            ' from affecting later drawing.
            over = writer.DirectContentUnder()
            over.SaveState()
            over.SetGState(gState)
            over.AddImage(logo1)
            over.RestoreState()

        End If


    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        createEcontract(current_eno)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        clearpanel22()
        Dim frm As New Insids
        frm.TopLevel = False
        My.Forms.Eform1.SplitContainer2.Panel2.Controls.Add(frm)
        frm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        frm.Dock = DockStyle.Fill
        frm.Show()
        ' Afterwards dg1 refers to the embedded form's grid.
        dg1 = frm.dgschol1
    End Sub

End Class
