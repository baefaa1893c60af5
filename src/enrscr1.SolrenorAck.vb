' Builds an enrolment acknowledgement PDF for one enrolment number and opens it in the system's
' PDF viewer. createACK reads balance, payment and dues tables through enrcheck. It then walks
' four company codes in a fixed order: FF, HC, UQ, FL. Each code that has dues rows gets its own
' page with the enrolment details, the company logo, a barcode of the number, a reference line and
' the dues and payment tables. The first section with dues opens the document and later sections
' start new pages, so the page order follows that code order. The variables dt, ss and dues carry
' over from one section to the next.
Imports System.IO
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' enn is the enrolment number. It names the output file, feeds every stored-procedure
    ''' parameter through current_regno and is encoded in each page's barcode. If the file can't be
    ''' opened, or the payment or dues rows are missing, a message is shown and the method returns
    ''' without starting a viewer.
    ''' </summary>
    Private Sub createACK(ByVal enn)
        Dim coinst As Integer = 0
        Dim dues As Integer = 0
        Dim path1
        Dim floatarr As Single() = New Single(3) {85, 120, 85, 160}
        Dim pen As PdfPCell
        Dim fname As String
        ' dt holds the current company's payment rows and is handed to the fill routines. It
        ' starts as an empty table, so a section that skips its own payment lookup still passes a
        ' table.
        Dim dt, dimst As New DataTable
        Dim dt1 As DataTable
        Dim pms(0) As SqlParameter
        Dim pdfdocument As Document
        Dim PDFtable1 As PdfPTable
        Dim ans() As String = {"Enrollment No.", "Registration No.", "Student ID", "Enrollment Date", "Name of the Student", "Enrolled by", "Date of Birth", "Sex", "Mobile Number", "Email ID", "Father Name", "Mother Name", "Program", "Studycentre", "Feeplan", "Admission Batch", "Induction Prog.", "Course Commen.", "Mailing Address"}
        Dim ans1(ans.Length - 1) As String
        Dim phr As iTextSharp.text.Phrase
        Dim spp As String = ""
        Dim pp, repa As New DataTable

        ' The timestamp has two digits each for day, month, year, hour, minute and second, 12
        ' characters in all. Runs made in different seconds therefore write separate files.
        fname = Now.ToString("ddMMyyHHmmss")

        ' Stored in the form-level current_regno. The parameters and barcodes below read this copy
        ' rather than enn.
        current_regno = enn
        Dim tempfolder As String
        tempfolder = System.IO.Path.GetTempPath
        ' Strips a "file:\" prefix, if one is present, so the temp path can be used as a plain
        ' file-system path.
        tempfolder = Replace(tempfolder, "file:\", "")
        ' For enrolment number E100 this becomes the temp folder, then E100_Ack_, then the
        ' 12-digit timestamp and .pdf.
        path1 = tempfolder & enn & "_" & "Ack_" & fname & ".pdf"
        ' A4 page with 5-point left, right and bottom margins and a 25-point top margin. The
        ' document is not opened here; the first company section with dues rows opens it.
        pdfdocument = New Document(PageSize.A4, 5.0F, 5.0F, 25.0F, 5.0F)
        Dim writer
        Dim stream As FileStream = Nothing
        Try
            ' FileMode.Create overwrites any earlier file of the same name. If another program
            ' holds the file, this call or GetInstance throws and the method stops before any
            ' query runs.
            stream = New FileStream(path1, FileMode.Create, FileAccess.Write)
            writer = PdfWriter.GetInstance(pdfdocument, stream)
        Catch exioe As Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try

        ' Single-column table reused by every section for the reference line. FlushContent empties
        ' it before each use.
        PDFtable1 = New PdfPTable(1)
        phr = New Phrase("ENROLMENT REPORT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        pen = New PdfPCell(phr)

        ' ss holds the last payment row index for the section being built, or -1 when that section
        ' has no payments.
        Dim ss As Integer = 0
        Dim remm1 As String = ""
        Dim da4 As New DataTable
        pms(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        pms(0).Direction = ParameterDirection.Input
        pms(0).Value = current_regno
        ' The first cell of the first balance row becomes remm1, which only the fillduepay path
        ' receives. With no rows it stays empty.
        da4 = enrcheck("sp_getbalance1", pms)
        If da4.Rows.Count > 0 Then
            remm1 = da4.Rows(0).Item(0).ToString
        End If
        ' A fresh parameter object is built before each enrcheck call instead of passing the same
        ' one again.
        pms(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        pms(0).Direction = ParameterDirection.Input
        pms(0).Value = current_regno


        Dim da1 As New DataTable
        ' Payment rows for the enrolment. The code reads column 0 for the marker, column 6 for the
        ' reference text and column 7 for a company code, and filters on the cn column. With no
        ' rows at all the report is abandoned and the file stream is closed.
        da1 = enrcheck("sp_getpayreport", pms)
        If da1.Rows.Count > 0 Then
            ' A first column of "100" sets ss to 39. The FL section checks for this marker and then
            ' skips its own payment lookup. Otherwise ss is the last row index, so 12 payment rows give
            ' 11.
            If da1.Rows(0).Item(0).ToString = "100" Then ss = 39 Else ss = da1.Rows.Count - 1
        Else
            MsgBox("Error in finding payments.")
            stream.Close()
            Exit Sub
        End If

        Dim da As New DataTable
        pms(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        pms(0).Direction = ParameterDirection.Input
        pms(0).Value = current_regno


        ' Dues rows for the enrolment, later split by the cn column into one section per company
        ' code. With none, the method shows a message and stops.
        da = enrcheck("sp_getduesreport1", pms)
        If da.Rows.Count > 0 Then
            ' A provisional value only; each company section resets dues to its own row count
            ' minus one.
            dues = da.Rows.Count - 1
            Dim ds As New DataSet
            ds.Tables.Add(New DataTable)
            Try
                ' Takes only the FF dues rows, sorted by cn and then feehead1. CopyToDataTable
                ' throws when the filter matches nothing, so a code with no dues rows drops
                ' straight to the Catch and gets no page.
                dt1 = da.Select("cn = 'FF'", "cn, feehead1").CopyToDataTable
                If dt1.Rows.Count > 0 Then
                    dues = dt1.Rows.Count - 1
                    ' The first section to reach here opens the document, and any later section
                    ' starts a new page. Each company therefore begins on its own page.
                    If pdfdocument.IsOpen = True Then
                        pdfdocument.NewPage()
                    Else
                        pdfdocument.Open()
                    End If
                    ' Writes the enrolment details block for this company code before the header
                    ' graphics are placed.
                    Call printenrollmentdetails(pdfdocument, writer, "FF")
                    PDFtable1.FlushContent()
                    Dim path As String = tempfolder & "ff.png"
                    ' The logo is cached in the temp folder as ff.png. The companies table is
                    ' queried only when that file is missing, so an existing cached file is used
                    ' as it is.
                    If Not IO.File.Exists(path) Then
                        Dim conn As New SqlConnection
                        conn.ConnectionString = CN1
                        Dim cmd2 As New SqlCommand("select logo from companies where companycode='FF'")
                        cmd2.Connection = conn
                        cmd2.CommandType = CommandType.Text
                        Dim da2 As New SqlDataAdapter(cmd2)
                        Dim dt2 As New DataTable
                        ' The adapter receives a closed connection, so Fill opens it for the query
                        ' and closes it again afterwards.
                        da2.Fill(dt2)
                        Dim dp As New PictureBox
                        ' The logo column is read as raw image bytes and decoded through
                        ' System.Drawing before being written to the cache path.
                        Dim bin() As Byte = CType(dt2.Rows(0)(0), Byte())
                        Dim ms As New IO.MemoryStream(bin)
                        dp.Image = Drawing.Image.FromStream(ms)
                        Dim bi As Drawing.Image
                        bi = dp.Image
                        bi.Save(path)
                        bi.Dispose()
                        dp.Dispose()
                        ms.Dispose()
                    End If
                    ' At 40 percent scale the logo sits near the top-left corner. A4 is 842 points
                    ' tall, so y = 805 leaves 37 points between the image's bottom edge and the
                    ' top of the page.
                    Dim imgcol As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(path)
                    imgcol.ScalePercent(40)
                    imgcol.SetAbsolutePosition(30, 805)
                    Dim gState As iTextSharp.text.pdf.PdfGState = New iTextSharp.text.pdf.PdfGState()
                    ' Sets 80 percent opacity for the header images. SaveState and RestoreState
                    ' keep this graphics state from affecting anything drawn later on the
                    ' under-layer.
                    gState.FillOpacity = 0.8
                    gState.StrokeOpacity = 0.8
                    ' DirectContentUnder draws beneath the page's regular content, so the details
                    ' text is painted over the images where they overlap.
                    Dim over = writer.DirectContentUnder
                    over.SaveState()
                    over.SetGState(gState)
                    over.AddImage(imgcol)
                    over.RestoreState()
                    Dim barcode As iTextSharp.text.Image
                    ' The barcode encodes current_regno and is placed at x = 460, to the right of
                    ' the logo at the same height.
                    barcode = CreateBarcodeImage(current_regno)
                    imgcol = iTextSharp.text.Image.GetInstance(barcode)
                    imgcol.ScalePercent(80)
                    imgcol.SetAbsolutePosition(460, 805)
                    gState = New iTextSharp.text.pdf.PdfGState()
                    gState.FillOpacity = 0.8
                    gState.StrokeOpacity = 0.8
                    over = writer.DirectContentUnder
                    over.SaveState()
                    over.SetGState(gState)
                    over.AddImage(imgcol)
                    over.RestoreState()

                    If da1.Rows.Count > 0 Then
                        Dim ds1 As New DataSet
                        ds1.Tables.Add(New DataTable)
                        ' A company with no payment rows gets an empty payment table and ss = -1,
                        ' so its dues table is still printed.
                        If da1.Select("cn = 'FF'").Length > 0 Then dt = da1.Select("cn = 'FF'").CopyToDataTable Else dt = da1.Clone : ss = -1

                        ' With matching payment rows, ss becomes this company's last payment row
                        ' index (5 rows give 4). This replaces the value from sp_getpayreport or
                        ' from the "100" marker.
                        If dt.Rows.Count > 0 Then
                            ss = dt.Rows.Count - 1
                            PDFtable1.FlushContent()
                            PDFtable1.SetTotalWidth(New Single() {540})
                            PDFtable1.LockedWidth = True
                            ' The reference text comes from column 6 of the first payment row for
                            ' this company and is set in 5-point type.
                            phr = New Phrase("Ref : " & dt.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            pen = New PdfPCell(phr)
                            pen.HorizontalAlignment = Element.ALIGN_LEFT
                            pen.Border = PdfPCell.NO_BORDER
                            pen.VerticalAlignment = Element.ALIGN_CENTER
                            PDFtable1.AddCell(pen)

                            Try
                                ' WriteSelectedRows with 0 and -1 writes every row, placing the
                                ' table's top-left corner at x = 400, y = 798, just under the
                                ' header images. The width must be fixed first with SetTotalWidth
                                ' and LockedWidth because absolute writing needs it. Any exception
                                ' from this write is ignored so the rest of the page still prints.
                                PDFtable1.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception

                            End Try


                        End If
                    End If
                    ' The dues and payment indexes pick the filler. With dues = 11 and ss = 49,
                    ' fillduepay1 runs. With dues = 11 and ss = 4, the marker's 39 or -1 from an
                    ' empty payment table, fillduepay runs and also gets the balance text.
                    If dues > 40 And ss > 40 Then

                    ElseIf dues > 40 And ss <= 40 Then

                    ElseIf dues <= 40 And ss > 40 Then
                        Call fillduepay1(pdfdocument, writer, dt1, dues, ss, dt)
                    ElseIf dues <= 40 And ss <= 40 Then
                        Call fillduepay(pdfdocument, writer, dt1, dues, ss, dt, remm1)
                    End If
                End If
            Catch exhc As Exception

            End Try

            '--------------------HC
            ds = New DataSet
            ds.Tables.Add(New DataTable)
            Try
                ' The HC section repeats the FF steps with HC dues rows, the HC.png cache file and
                ' HC payment rows.
                dt1 = da.Select("cn = 'HC'", "cn, feehead1").CopyToDataTable

                If dt1.Rows.Count > 0 Then
                    dues = dt1.Rows.Count - 1
                    If pdfdocument.IsOpen = True Then
                        pdfdocument.NewPage()
                    Else
                        pdfdocument.Open()
                    End If
                    Call printenrollmentdetails(pdfdocument, writer, "HC")
                    PDFtable1.FlushContent()
                    Dim path As String = tempfolder & "HC.png"
                    If Not IO.File.Exists(path) Then
                        Dim conn As New SqlConnection
                        conn.ConnectionString = CN1
                        Dim cmd2 As New SqlCommand("select logo from companies where companycode='HC'")
                        cmd2.Connection = conn
                        cmd2.CommandType = CommandType.Text
                        Dim da2 As New SqlDataAdapter(cmd2)
                        Dim dt2 As New DataTable
                        da2.Fill(dt2)
                        Dim dp As New PictureBox
                        Dim bin() As Byte = CType(dt2.Rows(0)(0), Byte())
                        Dim ms As New IO.MemoryStream(bin)
                        dp.Image = Drawing.Image.FromStream(ms)
                        Dim bi As Drawing.Image
                        bi = dp.Image
                        bi.Save(path)
                        bi.Dispose()
                        dp.Dispose()
                        ms.Dispose()
                    End If
                    Dim imgcol As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(path)
                    imgcol.ScalePercent(40)
                    imgcol.SetAbsolutePosition(30, 805)
                    Dim gState As iTextSharp.text.pdf.PdfGState = New iTextSharp.text.pdf.PdfGState()
                    gState.FillOpacity = 0.8
                    gState.StrokeOpacity = 0.8
                    Dim over = writer.DirectContentUnder
                    over.SaveState()
                    over.SetGState(gState)
                    over.AddImage(imgcol)
                    over.RestoreState()
                    Dim barcode As iTextSharp.text.Image
                    barcode = CreateBarcodeImage(current_regno)
                    imgcol = iTextSharp.text.Image.GetInstance(barcode)
                    imgcol.ScalePercent(80)
                    imgcol.SetAbsolutePosition(460, 805)
                    gState = New iTextSharp.text.pdf.PdfGState()
                    gState.FillOpacity = 0.8
                    gState.StrokeOpacity = 0.8
                    over = writer.DirectContentUnder
                    over.SaveState()
                    over.SetGState(gState)
                    over.AddImage(imgcol)
                    over.RestoreState()

                    If da1.Rows.Count > 0 Then
                        Dim ds1 As New DataSet
                        ds1.Tables.Add(New DataTable)
                        ' If HC has no payment rows, ss becomes -1 and dt an empty copy of the
                        ' payment columns, so an earlier section's payments are not carried onto
                        ' this page.
                        If da1.Select("cn = 'HC'").Length > 0 Then dt = da1.Select("cn = 'HC'").CopyToDataTable Else dt = da1.Clone : ss = -1
                        If dt.Rows.Count > 0 Then
                            ss = dt.Rows.Count - 1
                            PDFtable1.FlushContent()
                            PDFtable1.SetTotalWidth(New Single() {540})
                            PDFtable1.LockedWidth = True
                            phr = New Phrase("Ref : " & dt.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            pen = New PdfPCell(phr)
                            pen.HorizontalAlignment = Element.ALIGN_LEFT
                            pen.Border = PdfPCell.NO_BORDER
                            pen.VerticalAlignment = Element.ALIGN_CENTER
                            PDFtable1.AddCell(pen)

                            Try
                                PDFtable1.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception

                            End Try

                        End If
                    End If
                    If dues > 40 And ss > 40 Then

                    ElseIf dues > 40 And ss <= 40 Then

                    ElseIf dues <= 40 And ss > 40 Then
                        Call fillduepay1(pdfdocument, writer, dt1, dues, ss, dt)
                    ElseIf dues <= 40 And ss <= 40 Then
                        ' remm1 is the single balance string from sp_getbalance1, and the same
                        ' value goes to every section that reaches fillduepay.
                        Call fillduepay(pdfdocument, writer, dt1, dues, ss, dt, remm1)
                    End If
                End If

            Catch exhc As Exception

            End Try
            '----------------UQ

            ds = New DataSet
            ds.Tables.Add(New DataTable)
            Try
                ' The UQ section follows the same steps, except that its payment rows are chosen
                ' by the check below.
                dt1 = da.Select("cn = 'UQ'", "cn, feehead1").CopyToDataTable

                If dt1.Rows.Count > 0 Then
                    dues = dt1.Rows.Count - 1
                    If pdfdocument.IsOpen = True Then
                        pdfdocument.NewPage()
                    Else
                        pdfdocument.Open()
                    End If
                    Call printenrollmentdetails(pdfdocument, writer, "UQ")
                    PDFtable1.FlushContent()
                    Dim path As String = tempfolder & "UQ.png"
                    If Not IO.File.Exists(path) Then
                        Dim conn As New SqlConnection
                        conn.ConnectionString = CN1
                        Dim cmd2 As New SqlCommand("select logo from companies where companycode='UQ'")
                        cmd2.Connection = conn
                        cmd2.CommandType = CommandType.Text
                        Dim da2 As New SqlDataAdapter(cmd2)
                        Dim dt2 As New DataTable
                        da2.Fill(dt2)
                        Dim dp As New PictureBox
                        Dim bin() As Byte = CType(dt2.Rows(0)(0), Byte())
                        Dim ms As New IO.MemoryStream(bin)
                        dp.Image = Drawing.Image.FromStream(ms)
                        Dim bi As Drawing.Image
                        bi = dp.Image
                        bi.Save(path)
                        bi.Dispose()
                        dp.Dispose()
                        ms.Dispose()
                    End If
                    Dim imgcol As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(path)
                    imgcol.ScalePercent(40)
                    imgcol.SetAbsolutePosition(30, 805)
                    Dim gState As iTextSharp.text.pdf.PdfGState = New iTextSharp.text.pdf.PdfGState()
                    gState.FillOpacity = 0.8
                    gState.StrokeOpacity = 0.8
                    Dim over = writer.DirectContentUnder
                    over.SaveState()
                    over.SetGState(gState)
                    over.AddImage(imgcol)
                    over.RestoreState()
                    Dim barcode As iTextSharp.text.Image
                    barcode = CreateBarcodeImage(current_regno)
                    imgcol = iTextSharp.text.Image.GetInstance(barcode)
                    imgcol.ScalePercent(80)
                    imgcol.SetAbsolutePosition(460, 805)
                    gState = New iTextSharp.text.pdf.PdfGState()
                    gState.FillOpacity = 0.8
                    gState.StrokeOpacity = 0.8
                    over = writer.DirectContentUnder
                    over.SaveState()
                    over.SetGState(gState)
                    over.AddImage(imgcol)
                    over.RestoreState()

                    If da1.Rows.Count > 0 Then
                        Dim ds1 As New DataSet
                        ds1.Tables.Add(New DataTable)
                        ' Column 7 of the very first payment row picks the payment source for the
                        ' UQ page: UQ rows when it reads UQ, otherwise the FL rows.
                        If da1.Rows(0).Item(7).ToString = "UQ" Then
                            If da1.Select("cn = 'UQ'").Length > 0 Then dt = da1.Select("cn = 'UQ'").CopyToDataTable Else dt = da1.Clone : ss = -1
                        Else
                            ' For example, if the first payment row's column 7 is FL, the UQ page
                            ' is printed with the FL payment rows and their Ref text.
                            If da1.Select("cn = 'FL'").Length > 0 Then dt = da1.Select("cn = 'FL'").CopyToDataTable Else dt = da1.Clone : ss = -1
                        End If

                        If dt.Rows.Count > 0 Then
                            ss = dt.Rows.Count - 1
                            PDFtable1.FlushContent()
                            PDFtable1.SetTotalWidth(New Single() {540})
                            PDFtable1.LockedWidth = True
                            phr = New Phrase("Ref : " & dt.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            pen = New PdfPCell(phr)
                            pen.HorizontalAlignment = Element.ALIGN_LEFT
                            pen.Border = PdfPCell.NO_BORDER
                            pen.VerticalAlignment = Element.ALIGN_CENTER
                            PDFtable1.AddCell(pen)

                            Try
                                PDFtable1.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception

                            End Try


                        End If
                    End If
                    If dues > 40 And ss > 40 Then

                    ElseIf dues > 40 And ss <= 40 Then

                    ElseIf dues <= 40 And ss > 40 Then
                        Call fillduepay1(pdfdocument, writer, dt1, dues, ss, dt)
                    ElseIf dues <= 40 And ss <= 40 Then
                        Call fillduepay(pdfdocument, writer, dt1, dues, ss, dt, remm1)
                    End If
                End If

            Catch exhc As Exception

            End Try
            '----------------------------fl
            ds = New DataSet
            ds.Tables.Add(New DataTable)

            Try
                ' FL is the last section. When the marker row is present, its page uses the ss and
                ' dt left by the most recent earlier section. If no earlier section ran, ss is
                ' still 39 from the marker and dt is the empty table declared at the top.
                dt1 = da.Select("cn = 'FL'", "cn, feehead1").CopyToDataTable

                If dt1.Rows.Count > 0 Then
                    dues = dt1.Rows.Count - 1
                    If pdfdocument.IsOpen = True Then
                        pdfdocument.NewPage()
                    Else
                        pdfdocument.Open()
                    End If
                    ' The details block, logo and barcode are drawn as in the other sections
                    ' before the payment lookup is decided.
                    Call printenrollmentdetails(pdfdocument, writer, "FL")
                    PDFtable1.FlushContent()
                    Dim path As String = tempfolder & "FL.png"
                    If Not IO.File.Exists(path) Then
                        Dim conn As New SqlConnection
                        conn.ConnectionString = CN1
                        Dim cmd2 As New SqlCommand("select logo from companies where companycode='FL'")
                        cmd2.Connection = conn
                        cmd2.CommandType = CommandType.Text
                        Dim da2 As New SqlDataAdapter(cmd2)
                        Dim dt2 As New DataTable
                        da2.Fill(dt2)
                        Dim dp As New PictureBox
                        Dim bin() As Byte = CType(dt2.Rows(0)(0), Byte())
                        Dim ms As New IO.MemoryStream(bin)
                        dp.Image = Drawing.Image.FromStream(ms)
                        Dim bi As Drawing.Image
                        bi = dp.Image
                        bi.Save(path)
                        bi.Dispose()
                        dp.Dispose()
                        ms.Dispose()
                    End If
                    Dim imgcol As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(path)
                    imgcol.ScalePercent(40)
                    imgcol.SetAbsolutePosition(30, 805)
                    Dim gState As iTextSharp.text.pdf.PdfGState = New iTextSharp.text.pdf.PdfGState()
                    gState.FillOpacity = 0.8
                    gState.StrokeOpacity = 0.8
                    Dim over = writer.DirectContentUnder
                    over.SaveState()
                    over.SetGState(gState)
                    over.AddImage(imgcol)
                    over.RestoreState()
                    Dim barcode As iTextSharp.text.Image
                    barcode = CreateBarcodeImage(current_regno)
                    imgcol = iTextSharp.text.Image.GetInstance(barcode)
                    imgcol.ScalePercent(80)
                    imgcol.SetAbsolutePosition(460, 805)
                    gState = New iTextSharp.text.pdf.PdfGState()
                    gState.FillOpacity = 0.8
                    gState.StrokeOpacity = 0.8
                    over = writer.DirectContentUnder
                    over.SaveState()
                    over.SetGState(gState)
                    over.AddImage(imgcol)
                    over.RestoreState()

                    ' After the "100" marker this page reuses dt and ss left by the earlier
                    ' section.
                    If da1.Rows.Count > 0 AndAlso da1.Rows(0).Item(0).ToString <> "100" Then
                        Dim ds1 As New DataSet
                        ds1.Tables.Add(New DataTable)
                        If da1.Select("cn = 'FL'").Length > 0 Then dt = da1.Select("cn = 'FL'").CopyToDataTable Else dt = da1.Clone : ss = -1
                        If dt.Rows.Count > 0 Then
                            ss = dt.Rows.Count - 1
                            PDFtable1.FlushContent()
                            PDFtable1.SetTotalWidth(New Single() {540})
                            PDFtable1.LockedWidth = True
                            phr = New Phrase("Ref : " & dt.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            pen = New PdfPCell(phr)
                            pen.HorizontalAlignment = Element.ALIGN_LEFT
                            pen.Border = PdfPCell.NO_BORDER
                            pen.VerticalAlignment = Element.ALIGN_CENTER
                            PDFtable1.AddCell(pen)

                            Try
                                PDFtable1.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception

                            End Try


                        End If
                    End If
                    If dues > 40 And ss > 40 Then

                    ElseIf dues > 40 And ss <= 40 Then

                    ElseIf dues <= 40 And ss > 40 Then
                        ' Same index test as the other sections, but ss and dt may come from an
                        ' earlier company when the marker is present.
                        Call fillduepay1(pdfdocument, writer, dt1, dues, ss, dt)
                    ElseIf dues <= 40 And ss <= 40 Then
                        Call fillduepay(pdfdocument, writer, dt1, dues, ss, dt, remm1)
                    End If
                End If
            Catch exhc As Exception

            End Try


        Else
            MsgBox("Error in finding dues records.")
            stream.Close()
            Exit Sub
        End If

        ' If the document is still closed here, no section got as far as opening it, for example
        ' because none of the four codes had dues rows. The stream is closed and no viewer starts.
        If Not pdfdocument.IsOpen Then
            stream.Close()
            MsgBox("Error in finding dues records.")
            Exit Sub
        End If

        ' Closing the document completes the PDF at path1 before it is handed to the viewer.
        pdfdocument.Close()
        Dim process1 As New System.Diagnostics.Process()
        process1.StartInfo.FileName = path1
        process1.StartInfo.CreateNoWindow = True
        ' Starting a process on the .pdf path lets the shell open it with the program associated
        ' with PDF files.
        process1.Start()

    End Sub
End Class
