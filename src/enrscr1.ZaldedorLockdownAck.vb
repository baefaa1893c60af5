' Builds a one-company acknowledgement PDF for the current enrolment and opens it in the default
' viewer when a menu item is clicked. The builder runs three stored procedures through enrcheck,
' each with the enrolment number as @eno: a balance lookup, a payment report and a dues report. It
' keeps only rows whose cn column is 'MP'. It writes the enrolment header, with a logo and a
' barcode under the page content, then passes the filtered dues and payments to fillduepay1 or
' fillduepayEdfora depending on their row counts. The file goes to the user's temp folder, and
' errors show a message box and end the build without opening anything.
Imports System.Data.SqlClient
Imports System.Drawing.Graphics
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Math

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both menu items build the same acknowledgement for the enrolment held in current_eno.
    ''' </summary>
    Private Sub ZaldedorToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZaldedorToolStripMenuItem1.Click, EdforaToolStripMenuItem1.Click
        createACK_Zaldedor_Lockdown(current_eno)
    End Sub

    Private Sub createACK_Zaldedor_Lockdown(ByVal enn As Object)

        Dim counter As Integer = 0
        Dim due_row As Integer = 0
        Dim strfilename
        Dim sno As String
        Dim sPath As String
        Dim rst As System.Data.DataTable
        Dim rst4 As DataTable
        Dim pays_row_ind As Integer = 0
        Dim no_pays As Boolean = False
        Dim filenam = Now.ToString("ddMMyyHHmmss")
        ' current_regno is set first because every @eno parameter below reads it rather than enn;
        ' it also stays set on the form after this method returns.
        current_regno = enn
        Dim stPath As String = System.IO.Path.GetTempPath()
        ' Strips a "file:\" prefix if the temp path carries one; an ordinary path is left
        ' unchanged.
        stPath = Replace(stPath, "file:\", "")
        ' The name is the enrolment number, "_Ack_Zaldedor_LD_" and a 12-digit time stamp with
        ' a 24-hour clock. Two builds in the same second share one file.
        strfilename = stPath & enn & "_Ack_Zaldedor_LD_" & filenam & ".pdf"
        ' A4 with margins of 5 points on the left, right and bottom and 25 at the top; the
        ' document is not opened until 'MP' dues rows are found.
        Dim PDFDoc = New Document(PageSize.A4, 5.0F, 5.0F, 25.0F, 5.0F)
        Dim PDFW As Object

        Dim fs As FileStream
        Try
            ' FileMode.Create replaces a file of the same name; any failure to open it, such as a
            ' viewer still holding the file, ends the build before a query runs.
            fs = New FileStream(strfilename, FileMode.Create, FileAccess.Write)
            PDFW = PdfWriter.GetInstance(PDFDoc, fs)
        Catch ex As System.Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try
        Dim table1 As New PdfPTable(1)
        Dim phrase1 As New Phrase("SUBSCRIPTION REPORT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(&HC4, &H17, &H1B)))
        Dim pc1 As New PdfPCell(phrase1)
        Dim wdth() As Single = {85.0F, 120.0F, 85.0F, 160.0F}
        Dim rst26 As New DataTable
        Dim rst2 As New DataTable
        Dim sp(0) As SqlParameter
        Dim atsno1 As String = ""
        Dim rst3 As New DataTable
        Dim rst1 As New DataTable
        Dim atsno As String = ""

        ' Each query gets a newly built @eno parameter holding current_regno as NVarChar of up to
        ' 25 characters.
        sp(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sp(0).Direction = ParameterDirection.Input
        sp(0).Value = current_regno
        Dim rst25 As New DataTable
        rst25 = enrcheck("sp_getbalance1", sp)
        If rst25.Rows.Count > 0 Then
            ' Atsno stays empty when the balance query returns no rows; it is only passed to
            ' fillduepayEdfora.
            atsno = rst25.Rows(0).Item(0).ToString
        End If

        sp(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sp(0).Direction = ParameterDirection.Input
        sp(0).Value = current_regno
        rst4 = New DataTable
        rst4 = enrcheck("sp_getpayreport_Zaldedor", sp)

        ' A first cell of "100" marks an enrolment with no payments: pays_row_ind is pinned at 39
        ' so the layout check below treats payments as fitting within 40 rows. Otherwise it is the
        ' last row index, so 5 rows give 4.
        If rst4.Rows.Count > 0 Then
            If rst4.Rows(0).Item(0).ToString = "100" Then
                pays_row_ind = 39
                no_pays = True
            Else
                pays_row_ind = rst4.Rows.Count - 1
            End If
        Else
            ' An empty payment result, without even the marker row, counts as an error.
            MsgBox("Error in finding payments.")
            fs.Close()
            Exit Sub
        End If

        sp(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sp(0).Direction = ParameterDirection.Input
        sp(0).Value = current_regno
        rst = New DataTable
        rst = enrcheck("sp_getduesreport1_Zaldedor_Lockdown", sp)

        If rst.Rows.Count > 0 Then
            due_row = rst.Rows.Count - 1
            Dim dt As New DataSet
            dt.Tables.Add(New DataTable)
            Try
                ' Keeps only 'MP' dues rows ordered by cn then feehead1; CopyToDataTable throws
                ' when nothing matches, so an enrolment without 'MP' dues ends in the catch below.
                rst1 = rst.Select("cn = 'MP'", "cn, feehead1").CopyToDataTable
                If rst1.Rows.Count > 0 Then
                    due_row = rst1.Rows.Count - 1
                    ' Opens the document on first use; if it is already open, a new page starts
                    ' this section.
                    If PDFDoc.IsOpen() Then
                        PDFDoc.NewPage()
                    Else
                        PDFDoc.Open()
                    End If
                    sno = "MP"
                    printenrollmentdetails_Zaldedor(PDFDoc, PDFW, sno)
                    table1.FlushContent()

                    'for putting watermark
                    sPath = stPath & "MP.png"
                    Dim bmpImage As System.Drawing.Image

                    ' The logo is cached in the temp folder as MP.png, so the companies table is
                    ' read only when that file is missing; an existing file is reused as is.
                    If Not File.Exists(sPath) Then
                        Dim cmd1 As SqlCommand
                        Dim adp1 As SqlDataAdapter
                        Dim dt1 As DataTable
                        Dim img1 As PictureBox

                        Dim cn3 As SqlConnection
                        cn3 = New SqlConnection()
                        cn3.ConnectionString = CN1
                        cmd1 = New SqlCommand("select logo from companies where companycode='MP'")
                        cmd1.Connection = cn3
                        cmd1.CommandType = CommandType.Text
                        adp1 = New SqlDataAdapter(cmd1)
                        dt1 = New DataTable
                        adp1.Fill(dt1)
                        img1 = New PictureBox
                        ' The first column of the first row must hold image bytes; an empty result
                        ' throws here and is caught by the outer handler.
                        Dim aimg1() As Byte = dt1.Rows(0)(0)
                        Dim ms1 As New MemoryStream(aimg1)
                        img1.Image = Bitmap.FromStream(ms1)
                        bmpImage = img1.Image
                        bmpImage.Save(sPath)
                    End If

                    ' Coordinates are in points from the bottom-left corner, so y 805 on an
                    ' 842-point-tall A4 page puts the logo near the top left, at a quarter of its
                    ' size.
                    Dim watermarkImage As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(sPath)
                    watermarkImage.ScalePercent(25.0F)
                    watermarkImage.SetAbsolutePosition(30, 805)

                    Dim watermark_state = New PdfGState()
                    watermark_state.FillOpacity = 0.8F
                    watermark_state.StrokeOpacity = 0.8F
                    Dim pdfContent As Object
                    ' DirectContentUnder draws beneath text and tables; SaveState and RestoreState
                    ' keep the 0.8 opacity from applying to anything drawn later on this layer.
                    pdfContent = PDFW.DirectContentUnder
                    pdfContent.SaveState()
                    pdfContent.SetGState(watermark_state)
                    pdfContent.AddImage(watermarkImage)
                    pdfContent.RestoreState()

                    'for putting barcode
                    Dim barcode As iTextSharp.text.Image = CreateBarcodeImage(current_regno)
                    ' The enrolment number's barcode goes at the same height on the right, at 80
                    ' percent size and with the same opacity.
                    Dim NewWatermarkImageBarcode As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(barcode)
                    NewWatermarkImageBarcode.ScalePercent(80.0F)
                    NewWatermarkImageBarcode.SetAbsolutePosition(460, 805)

                    Dim watermark_state_barcde = New PdfGState()
                    watermark_state_barcde.FillOpacity = 0.8F
                    watermark_state_barcde.StrokeOpacity = 0.8F
                    pdfContent = PDFW.DirectContentUnder
                    pdfContent.SaveState()
                    pdfContent.SetGState(watermark_state_barcde)
                    pdfContent.AddImage(NewWatermarkImageBarcode)
                    pdfContent.RestoreState()

                    table1.SpacingBefore = 350
                    ' Payment rows are filtered only when real payments exist; with the no-payment
                    ' marker, rst3 stays the empty table created above and pays_row_ind stays 39.
                    If rst4.Rows.Count > 0 And Not no_pays Then
                        Dim dt3 As New DataSet
                        dt3.Tables.Add(New DataTable)
                        rst3 = rst4.Select("cn = 'MP'").CopyToDataTable
                        If rst3.Rows.Count > 0 Then
                            ' pays_row_ind now counts only 'MP' payments; if none match,
                            ' CopyToDataTable has already thrown to the outer catch.
                            pays_row_ind = rst3.Rows.Count - 1
                            table1.FlushContent()
                            table1.SetTotalWidth(New Single() {540.0F})
                            table1.LockedWidth = True
                            Try
                                ' Writes all rows (0 to -1) at x 400, y 798 with the table fixed
                                ' at 540 points wide; any error here is ignored so the rest of the
                                ' page is still built.
                                table1.WriteSelectedRows(0, -1, 400, 798, PDFW.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    ' Picks the filler from the last row indexes against a limit of 40. Rows are
                    ' written only when dues fit: fillduepay1 runs when payments exceed 40,
                    ' fillduepayEdfora otherwise. For example, 12 dues and 3 payments give 11 and
                    ' 2 and take fillduepayEdfora. If dues exceed 40, the page keeps only the
                    ' header, logo and barcode.
                    If due_row > 40 And pays_row_ind > 40 Then
                    ElseIf due_row > 40 And pays_row_ind <= 40 Then
                    ElseIf due_row <= 40 And pays_row_ind > 40 Then
                        fillduepay1(PDFDoc, PDFW, rst1, due_row, pays_row_ind, rst3)
                    ElseIf due_row <= 40 And pays_row_ind <= 40 Then
                        fillduepayEdfora(PDFDoc, PDFW, rst1, due_row, pays_row_ind, rst3, atsno)
                    End If
                End If

            Catch ex As Exception
                MsgBox("Error in creating acknowledgement: " & ex.Message)
                ' Closing an open document also finishes the writer; before the document is
                ' opened, only the file stream needs closing.
                If PDFDoc.IsOpen() Then PDFDoc.Close() Else fs.Close()
                Exit Sub
            End Try
        Else
            MsgBox("Error in finding dues records.")
            fs.Close()
            Exit Sub
        End If

        ' Closing writes out the PDF; starting a process with the file name opens it in the
        ' program associated with .pdf files.
        PDFDoc.Close()
        Dim Ps As New Process
        Ps.StartInfo.FileName = strfilename
        Ps.StartInfo.CreateNoWindow = True
        Ps.Start()
    End Sub

    ''' <summary>
    ''' These two menu items build the Megacosm acknowledgement for the enrolment in current_eno.
    ''' </summary>
    Private Sub ElnotorToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElnotorToolStripMenuItem2.Click, MegacosmToolStripMenuItem2.Click
        createACK_Megacosm_Lockdown(current_eno)
    End Sub

End Class
