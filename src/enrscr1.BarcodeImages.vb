' Makes Code 128 barcode images for iTextSharp documents and opens the caution-deposit receipt
' view for an enrolment number. Each barcode helper renders through System.Drawing to GIF bytes,
' then reloads those bytes as an iTextSharp image. The receipt routine queries a stored procedure
' and, on success, embeds ViewCautionDeposit inside the Home panel.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a standalone image built only from the given text, so it can be placed in any PDF
    ''' without a writer or content byte.
    ''' </summary>
    Private Shared Function CreateBarcodeImage(ByVal barcodeText As String) As iTextSharp.text.Image
        Dim barcode As New iTextSharp.text.pdf.Barcode128()
        barcode.ChecksumText = True
        barcode.GenerateChecksum = True
        barcode.StartStopText = True
        barcode.Code = barcodeText
        barcode.AltText = barcodeText
        barcode.GenerateChecksum = True
        barcode.BarHeight = 20

        ' The bars are drawn black on a white background, and the result is copied into a Bitmap
        ' so it can be saved in GIF format.
        Dim bm As New Bitmap(barcode.CreateDrawingImage(System.Drawing.Color.Black, System.Drawing.Color.White).ToBitmap())
        Dim ImageStream As New MemoryStream
        bm.Save(ImageStream, System.Drawing.Imaging.ImageFormat.Gif)

        Dim ei As iTextSharp.text.Image

        ei = iTextSharp.text.Image.GetInstance(ImageStream.ToArray())
        Return ei
    End Function
    Private Sub createACK_CautionDepositPdf(ByVal enn)


        Dim sp(0) As SqlParameter
        sp(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sp(0).Direction = ParameterDirection.Input
        sp(0).Value = enn
        Dim ds As New DataTable
        ' An empty result table does nothing at all, and a first cell containing "Error" is shown
        ' to the user instead of opening the view.
        ds = enrcheck("sp_getDepositReceiverDetails", sp)
        If ds.Rows.Count > 0 Then
            If InStr(ds.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(ds.Rows(0)(0).ToString)
            Else
                viewrepl.Label1.Text = "Receipt for Caution Fees / Security Deposit"
                ' A form must stop being top-level before it can be added to another control's
                ' Controls collection.
                ViewCautionDeposit.TopLevel = False
                ' Clearing the panel first means only the receipt form is shown, filling it
                ' through DockStyle.Fill.
                Home.Panel7.Controls.Clear()
                Home.Panel7.Controls.Add(ViewCautionDeposit)
                ViewCautionDeposit.FormBorderStyle = FormBorderStyle.FixedSingle
                ViewCautionDeposit.Dock = DockStyle.Fill
                ViewCautionDeposit.Show()


            End If
        End If

    End Sub
    Private Sub EnrReportToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrReportToolStripMenuItem1.Click
    End Sub

    Private Shared Function CreateBarcodeImageT(ByVal barcodeText As String) As iTextSharp.text.Image
        Dim barcode As New iTextSharp.text.pdf.Barcode128()
        barcode.ChecksumText = True
        barcode.GenerateChecksum = True
        ' This variant differs from CreateBarcodeImage by using a negative baseline, a text size
        ' of 12, CodeType 9 and half the bar height.
        barcode.Baseline = -1
        barcode.Size = 12

        barcode.Code = barcodeText
        barcode.AltText = barcodeText
        barcode.CodeType = 9
        barcode.GenerateChecksum = True
        barcode.BarHeight = 10

        Dim bm As New Bitmap(barcode.CreateDrawingImage(System.Drawing.Color.Black, System.Drawing.Color.White).ToBitmap())
        Dim ImageStream As New MemoryStream
        bm.Save(ImageStream, System.Drawing.Imaging.ImageFormat.Gif)
        Dim ei As iTextSharp.text.Image

        ei = iTextSharp.text.Image.GetInstance(ImageStream.ToArray())
        Return ei
    End Function
End Class
