' Builds a PDF subscription report for one registration number and opens it in the default viewer.
' The balance, payment and due rows come from three stored procedures run through enrcheck, and
' dues and payments are then filtered to rows whose cn is 'MP'. printenrollmentdetails_Zaldedor
' writes the header after the document is opened. A cached logo and a barcode are drawn under the
' page content. The row counts of dues and payments decide whether fillduepay1 or fillduepayEdfora
' writes the tables. The document must be closed before the file is launched.
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    Private Sub createACK_Zaldedor(ByVal enn)

        Dim widths() As Single = New Single() {85, 120, 85, 160}
        Dim dt As DataTable
        Dim dtpays As DataTable
        Dim dues As DataTable
        Dim opbaldue As Integer = 0
        Dim dt2 As DataTable
        Dim mpec As Integer = 0

        Dim dt1 As New DataTable
        Dim dtcompname As New DataTable

        dues = New DataTable
        Dim aname As String = ""
        dtpays = New DataTable
        Dim sch_balance As String = ""

        Dim fn As String
        ' The timestamp keeps each run's file name distinct to the second; a run at 14:05:09 on 3
        ' March 2024 gives "030324140509".
        fn = Now.ToString("ddMMyyHHmmss")
        ' current_regno is set here because the SQL parameters and the barcode below read it, not
        ' enn.
        current_regno = enn
        Dim logopath As String
        logopath = Path.GetTempPath()
        ' Removes a "file:\" prefix if the temp path carries one, so the path can be used directly
        ' for files.
        logopath = Replace(logopath, "file:\", "")

        ''the target file
        Dim targetFile = logopath & enn & "_" & "Ack_Zaldedor_" & fn & ".pdf"

        Dim doc As Document
        ' A4 page with 5-point left, right and bottom margins and a 25-point top margin.
        doc = New Document(PageSize.A4, 5, 5, 25, 5)

        Dim writer As Object
        ' For performing stream open in try catch block
        Dim documentStream As FileStream = Nothing
        Try
            ' FileMode.Create overwrites an existing file of the same name; if another program
            ' holds the file open, the report stops here with a message.
            documentStream = New FileStream(targetFile, FileMode.Create, FileAccess.Write)
            writer = PdfWriter.GetInstance(doc, documentStream)
        Catch ex As Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Return
        End Try

        Dim pftp As New PdfPTable(1)
        Dim cell As PdfPCell

        Dim pcell As New Phrase("SUBSCRIPTION REPORT", FontFactory.GetFont("calibri", 11, 1, New iTextSharp.text.Color(196, 23, 27)))
        cell = New PdfPCell(pcell)

        Dim pb As PictureBox

        Dim rim As System.Drawing.Image
        Dim image1 As iTextSharp.text.Image
        Dim jpgPath As String

        ' The one-slot parameter array is refilled with a fresh SqlParameter before each
        ' stored-procedure call.
        Dim para(0) As SqlParameter

        para(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        para(0).Direction = ParameterDirection.Input
        para(0).Value = current_regno
        Dim dtScholarBal As New DataTable
        dtScholarBal = enrcheck("sp_getbalance1", para)
        If dtScholarBal.Rows.Count > 0 Then
            ' sch_balance stays empty when the balance procedure returns no row.
            sch_balance = dtScholarBal.Rows(0).Item(0).ToString()
        End If
        '''''''''''''''''''''''''<<PAYMENTS>>'''''''''''''''''''''''''''
        Dim pccount As Integer = 0

        para(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        para(0).Direction = ParameterDirection.Input
        para(0).Value = current_regno
        dt2 = New DataTable
        dt2 = enrcheck("sp_getpayreport_Zaldedor", para)
        If dt2.Rows.Count > 0 Then

            ' When the first cell of the first payment row reads "100", the payment table is
            ' skipped at the check below, and pccount 39 falls into the branches for 40 or fewer.
            If dt2.Rows(0).Item(0).ToString() = "100" Then
                pccount = 39
            Else
                ' pccount holds the index of the last payment row, not the count: 12 rows give 11.
                pccount = dt2.Rows.Count - 1
            End If

        Else
            MsgBox("Error in finding payments.")
            documentStream.Close()
            Return
        End If

        '''''<<<Due Report>>>''''''''''''''

        para(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        para(0).Direction = ParameterDirection.Input
        para(0).Value = current_regno
        dt = New DataTable

        dt = enrcheck("sp_getduesreport1_Zaldedor", para)

        If dt.Rows.Count > 0 Then

            ' Like pccount, opbaldue is a last index; it is replaced below by the count of the
            ' 'MP' rows.
            opbaldue = dt.Rows.Count - 1

            '''''''''''''''''''''''''<<LOGO START>>''''''''''''''''''''''''''''
            Dim ds As New DataSet
            ds.Tables.Add(New DataTable)
            Try

                ' CopyToDataTable throws when no row has cn = 'MP', so an empty filter ends in the
                ' catch at the bottom with an error message.
                dues = dt.Select("cn = 'MP'", "cn, feehead1").CopyToDataTable
                If dues.Rows.Count > 0 Then
                    opbaldue = dues.Rows.Count - 1
                    ' The document is opened on first use; if it is already open, a new page is
                    ' started instead.
                    If doc.IsOpen = True Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If

                    Dim asggroup = "MP"
                    printenrollmentdetails_Zaldedor(doc, writer, asggroup)
                    pftp.FlushContent()
                    ' The logo is cached in the temp folder as MP.png, so the companies table is
                    ' queried only when that file is missing.
                    jpgPath = logopath & "MP" & ".png"
                    If Not File.Exists(jpgPath) Then
                        Dim CN1 As New SqlClient.SqlConnection
                        CN1.ConnectionString = global1.CN1
                        Dim SCMD1 As New SqlClient.SqlCommand("select logo from companies where companycode='MP'")
                        SCMD1.Connection = CN1
                        SCMD1.CommandType = CommandType.Text
                        Dim SDA1 As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(SCMD1)
                        Dim dtLogo As DataTable = New DataTable
                        SDA1.Fill(dtLogo)
                        pb = New PictureBox
                        ' Assumes the companies query returns a row whose first column holds image
                        ' bytes.
                        Dim tmps As Byte() = dtLogo.Rows(0).Item(0)
                        Dim ms1 = New MemoryStream(tmps)
                        pb.Image = System.Drawing.Image.FromStream(ms1)
                        rim = pb.Image
                        rim.Save(jpgPath)
                        rim.Dispose()
                        pb.Dispose()
                        ms1.Dispose()
                    End If
                    image1 = iTextSharp.text.Image.GetInstance(jpgPath)
                    image1.ScalePercent(25.0F)
                    ' A4 is 842 points high, so y 805 places the logo about 37 points below the
                    ' top edge.
                    image1.SetAbsolutePosition(30, 805)

                    Dim gState2 As New PdfGState
                    gState2.FillOpacity = 0.8F
                    gState2.StrokeOpacity = 0.8F
                    ' Drawing on DirectContentUnder puts the logo beneath the page text at 80%
                    ' opacity; writer is typed Object, so these calls bind late.
                    Dim pdfContentByte As Object = writer.DirectContentUnder
                    pdfContentByte.SaveState()
                    pdfContentByte.SetGState(gState2)
                    pdfContentByte.AddImage(image1)
                    pdfContentByte.RestoreState()
                    'barcode
                    Dim bc As iTextSharp.text.Image
                    bc = CreateBarcodeImage(current_regno)

                    image1 = iTextSharp.text.Image.GetInstance(bc)
                    image1.ScalePercent(80.0F)
                    ' The barcode sits at the same height as the logo, on the right at x 460.
                    image1.SetAbsolutePosition(460, 805)

                    gState2 = New PdfGState()
                    gState2.FillOpacity = 0.8F
                    gState2.StrokeOpacity = 0.8F
                    pdfContentByte = writer.DirectContentUnder
                    pdfContentByte.SaveState()
                    pdfContentByte.SetGState(gState2)
                    pdfContentByte.AddImage(image1)
                    pdfContentByte.RestoreState()

                    pftp.SpacingBefore = 350
                    ' The payment table is written only when the first payment cell is not the
                    ' "100" marker.
                    If dt2.Rows.Count > 0 And Not dt2.Rows(0).Item(0).ToString() = "100" Then

                        Dim ds1 As New DataSet
                        ds1.Tables.Add(New DataTable)

                        Dim mpPays As DataRow() = dt2.Select("cn = 'MP'")
                        If mpPays.Length > 0 Then
                            dtpays = mpPays.CopyToDataTable
                        Else
                            ' With no 'MP' payments, pccount becomes -1 and dtpays stays empty, so
                            ' the block below is skipped and the count falls into the 40-or-fewer
                            ' branches.
                            pccount = -1
                        End If

                        If dtpays.Rows.Count > 0 Then
                            pccount = dtpays.Rows.Count - 1
                            pftp.FlushContent()
                            pftp.SetTotalWidth(New Single() {540})
                            pftp.LockedWidth = True
                            Try
                                ' The table is fixed at 540 points wide and written at x 400, y
                                ' 798 on the direct content; any error from this write is ignored.
                                pftp.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    ' Both counts are last indexes, so "40" here means 41 rows; when opbaldue
                    ' exceeds 40, no table is written.
                    If opbaldue > 40 And pccount > 40 Then
                        ' For illuminate no two headers in single page bottom portion

                    ElseIf opbaldue > 40 And pccount <= 40 Then
                        '   For illuminate no two headers in single page bottom portion
                    ElseIf opbaldue <= 40 And pccount > 40 Then

                        ' For example, 11 due rows (opbaldue 10) and 46 payment rows (pccount 45)
                        ' take this branch.
                        fillduepay1(doc, writer, dues, opbaldue, pccount, dtpays)
                    ElseIf opbaldue <= 40 And pccount <= 40 Then
                        ' This is the only branch that receives the scholar balance.
                        fillduepayEdfora(doc, writer, dues, opbaldue, pccount, dtpays, sch_balance)
                    End If
                End If

            Catch ex As Exception
                ' On any failure the document and the stream are closed, and no file is launched.
                MsgBox("Error in creating report: " & ex.Message)
                Try
                    If doc.IsOpen Then doc.Close()
                Catch
                End Try
                documentStream.Close()
                Return
            End Try

        Else
            MsgBox("Error in finding dues records.")
            documentStream.Close()
            Return
        End If

        ' Closing the document completes the PDF, and this must happen before the viewer opens the
        ' file.
        doc.Close()
        Dim proc As New Process

        ' Starting the PDF path opens it with whatever program the system associates with .pdf
        ' files.
        proc.StartInfo.FileName = targetFile
        proc.StartInfo.CreateNoWindow = True
        proc.Start()

    End Sub

End Class
