' Builds a PDF enrolment acknowledgement for one enrolment number and opens it in the shell's PDF
' viewer. It reads a balance, a payment list and a dues list through enrcheck, each keyed by the
' form's current_regno field. It stops before any page is drawn when payments or dues come back
' empty. Each company code (FF, HC, UQ, FL, in that order) with dues rows gets its own page:
' printenrollmentdetails draws the header, a cached logo and a barcode are stamped, the payment
' reference is written, and the rows go to fillduepay or fillduepay1. The first company with dues
' opens the document, so each later company starts on a new page.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.xml
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' enn has no declared type, so it arrives as Object. It is only used in the file name and
    ''' copied into current_regno.
    ''' </summary>
    Private Sub createACK_Solrenor_Lockdown(ByVal enn)
        Dim fine, counte, counte1 As Integer
        Dim strsem_cen As String
        Dim aa, bb As New DataTable
        Dim r As Integer = 0
        Dim cap As String
        Dim acc As Integer = 0


        Dim total As Double = 0

        Dim dt As DataTable
        Dim dues, fine1, rebate, cgp As Integer
        Dim colwidth1() As Single = {85.0F, 120.0F, 85.0F, 160.0F}
        Dim pdftable1 As PdfPTable
        Dim fileNam As String
        Dim aldue As Integer = 0
        Dim pdfDoc As Document
        Dim dues1 As Integer
        Dim writerNew As Object
        Dim pdfDocNew As Document
        Dim writerNew1 As PdfWriter
        Dim params(0) As SqlParameter
        Dim tableNa As String
        Dim tab, tab_duesnew As DataTable
        ' The timestamp keeps each run's file name distinct. "HH" is the 24-hour clock.
        fileNam = Now.ToString("ddMMyyHHmmss")
        ' Set first because every query parameter and every barcode below reads this field rather
        ' than enn.
        current_regno = enn
        ' GetTempPath ends with a directory separator, so file names are appended directly. The
        ' Replace strips a "file:\" prefix if one is present and leaves any other path unchanged.
        Dim tempPat As String = Path.GetTempPath()
        tempPat = Replace(tempPat, "file:\", "")
        Dim str5th As String() = {"Enrollment No.", "Registration No.", "Student ID", "Enrollment Date", "Name of the Student", "Enrolled by", "Date of Birth", "Sex", "Mobile Number", "Email ID", "Father Name", "Mother Name", "Program", "Studycentre", "Feeplan", "Admission Batch", "Induction Prog.", "Course Commen.", "Mailing Address"}
        Dim str5th_tit As String() = New String(str5th.Length - 1) {}
        Dim date_1 As String = ""
        Dim tab_due As New DataTable
        Dim bal, sqlstr, ucc_cgpa As String
        Dim tab_balance As DataTable
        bal = ""
        pdfDoc = New Document(PageSize.A4, 5.0F, 5.0F, 25.0F, 5.0F)
        Dim fileStream As FileStream
        ' If the file cannot be created, for example because a viewer still holds it, the method
        ' reports this and returns before any query runs or any page is started.
        Try
            fileStream = New FileStream(tempPat & enn & "_Ack_Lock_" & fileNam & ".pdf", FileMode.Create, FileAccess.Write)
            ' Binding the writer to the stream does not open the document. A page is only started
            ' once a company with dues rows is found.
            writerNew = PdfWriter.GetInstance(pdfDoc, fileStream)


        Catch ex As Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try
        ' One single-column table is reused by every company block. FlushContent empties it before
        ' each reuse, so one company's reference line does not reappear on the next page.
        pdftable1 = New PdfPTable(1)

        Dim phra1, phra5 As Phrase
        phra1 = New Phrase("ENROLMENT REPORT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        Dim pcell1 As New PdfPCell(phra1)
        Dim tab1 As New DataTable
        tableNa = ""
        Dim tot As Integer = 0, tot1 As Integer = 0
        ' A fresh SqlParameter is built for each call because ADO.NET lets one parameter belong to
        ' only one command's parameter collection at a time.
        params(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = current_regno
        tab_balance = New DataTable
        ' bal stays an empty string when the balance query returns no rows. It is passed only to
        ' fillduepay, never to fillduepay1.
        tab_balance = enrcheck("sp_getbalance1", params)
        If tab_balance.Rows.Count > 0 Then
            bal = tab_balance.Rows(0)(0).ToString
        End If
        params(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = current_regno
        tab = New DataTable
        tab = enrcheck("sp_getpayreport", params)
        ' tot holds the last row index rather than a count, so 5 payment rows give tot = 4. A
        ' "100" in the first cell sets it to 39 instead.
        If tab.Rows.Count > 0 Then
            If tab.Rows(0)(0).ToString = "100" Then
                tot = 39
            Else
                tot = tab.Rows.Count - 1
            End If

        Else
            ' Only the stream is closed because the document has not been opened yet. Nothing is
            ' written and no viewer starts.
            fileStream.Close()
            MsgBox("Error in finding payments.")
            Exit Sub
        End If

        params(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = current_regno
        tab_duesnew = New DataTable
        tab_duesnew = enrcheck("sp_getduesreport1_Lockdown", params)
        If tab_duesnew.Rows.Count > 0 Then
            ' This is the whole dues list's last index; each company block overwrites tot1 with
            ' its own index before using it.
            tot1 = tab_duesnew.Rows.Count - 1
            Dim ds As New DataSet
            Dim tabl As DataTable
            ds.Tables.Add(New DataTable)

            Try
                ' Select keeps this company's rows and sorts them by cn, then feehead1.
                ' CopyToDataTable throws when no row matches, and the Catch below swallows that.
                ' So a company without dues is skipped through the exception, not through the
                ' Rows.Count test.
                tab_due = tab_duesnew.Select("cn = 'FF'",
                                           "cn, feehead1").CopyToDataTable

                If tab_due.Rows.Count > 0 Then
                    tot1 = tab_due.Rows.Count - 1
                    ' The first company with dues opens the document; any later one calls NewPage,
                    ' so each company begins on its own page.
                    If pdfDoc.IsOpen Then
                        pdfDoc.NewPage()
                    Else
                        pdfDoc.Open()
                    End If
                    strsem_cen = "FF"
                    printenrollmentdetails(pdfDoc, writerNew, strsem_cen)
                    pdftable1.FlushContent()

                    ' The logo is cached in the temp folder under the company code. The companies
                    ' table is queried only while that file is absent, so a changed logo in the
                    ' database is not used as long as the old file remains.
                    Dim imagen1 As String = tempPat + "ff.png"
                    If Not File.Exists(imagen1) Then

                        Dim ca1 As New SqlConnection
                        ca1.ConnectionString = CN1
                        Dim Stemp As SqlParameter
                        Dim cmdStemp As New SqlCommand("select logo from companies where companycode='FF'")
                        cmdStemp.Connection = ca1
                        cmdStemp.CommandType = CommandType.Text
                        Dim adpn As New SqlDataAdapter(cmdStemp)
                        Dim dtt As New DataTable

                        ' Fill opens the closed connection itself and closes it afterwards. If no
                        ' companies row matches, Rows(0) throws, the Catch ends this company's
                        ' block, and the header already drawn stays on the page without logo or
                        ' tables.
                        adpn.Fill(dtt)
                        Dim pc As New PictureBox
                        Dim byteee() As Byte
                        byteee = CType(dtt.Rows(0)(0), Byte())
                        Dim ms2 As New MemoryStream(byteee)
                        ' The stored bytes are decoded with System.Drawing and saved as a file,
                        ' because Image.GetInstance below loads the logo from that path.
                        pc.Image = System.Drawing.Image.FromStream(ms2)
                        Dim bm As System.Drawing.Image
                        bm = pc.Image
                        bm.Save(tempPat & "ff.png")
                        bm.Dispose()
                        pc.Dispose()
                        ms2.Dispose()



                    End If
                    ' Coordinates are points from the page's bottom-left corner. On an
                    ' 842-point-tall A4 page, y = 805 puts the logo's lower edge 37 points below
                    ' the top, at x = 30 and 40% scale.
                    Dim pim5 As Image = Image.GetInstance(tempPat & "ff.png")

                    pim5.ScalePercent(40.0F)
                    pim5.SetAbsolutePosition(30, 805)

                    ' The graphics state draws the stamp at 80% opacity for both fill and stroke.
                    Dim gState5 As PdfGState = New PdfGState
                    gState5.FillOpacity = 0.8F
                    gState5.StrokeOpacity = 0.8F

                    Dim cb5 As Object
                    ' DirectContentUnder is painted beneath the page's normal content, so text
                    ' drawn later stays on top. SaveState and RestoreState keep the opacity from
                    ' affecting later drawing. cb5 is declared Object, so these calls are resolved
                    ' at run time.
                    cb5 = writerNew.DirectContentUnder
                    cb5.SaveState()
                    cb5.SetGState(gState5)
                    cb5.AddImage(pim5)
                    cb5.RestoreState()
                    ' The barcode encodes current_regno and is placed at x = 460, level with the
                    ' logo, scaled to 80%.
                    Dim barcodeimage As iTextSharp.text.Image = CreateBarcodeImage(current_regno)

                    Dim jpg As iTextSharp.text.Image
                    jpg = iTextSharp.text.Image.GetInstance(barcodeimage)

                    jpg.ScalePercent(80.0F)
                    jpg.SetAbsolutePosition(460, 805)

                    gState5 = New PdfGState
                    gState5.FillOpacity = 0.8F
                    gState5.StrokeOpacity = 0.8F

                    cb5 = writerNew.DirectContentUnder
                    cb5.SaveState()
                    cb5.SetGState(gState5)
                    cb5.AddImage(jpg)
                    cb5.RestoreState()
                    ' This test passes whenever the method gets here, because an empty payment
                    ' list already ended it.
                    If tab.Rows.Count > 0 Then
                        Dim ds1 As New DataSet
                        Dim tabl1 As DataTable
                        ds1.Tables.Add(New DataTable)
                        ' A company with dues but no payment rows gets an empty payment table and
                        ' tot = -1, so its dues table is still printed.
                        If tab.Select("cn = 'FF'").Length > 0 Then tab1 = tab.Select("cn = 'FF'").CopyToDataTable Else tab1 = tab.Clone : tot = -1
                        If tab1.Rows.Count > 0 Then
                            ' tot now covers only this company's payments: 3 matching rows give
                            ' tot = 2.
                            tot = tab1.Rows.Count - 1
                            pdftable1.FlushContent()
                            ' WriteSelectedRows places a table at absolute coordinates and needs a
                            ' fixed total width; 540 points with LockedWidth provides it.
                            pdftable1.SetTotalWidth(New Single() {540.0F})
                            pdftable1.LockedWidth = True
                            ' The reference comes from column 6 of this company's first payment
                            ' row, printed in 5-point black type.
                            phra1 = New Phrase("Ref : " + tab1.Rows(0)(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            pcell1 = New PdfPCell(phra1)
                            pcell1.HorizontalAlignment = Element.ALIGN_LEFT
                            pcell1.Border = PdfPCell.NO_BORDER
                            pcell1.VerticalAlignment = Element.ALIGN_CENTER
                            pdftable1.AddCell(pcell1)
                            Try
                                ' Rows 0 to -1 means every row, drawn with the table's top-left
                                ' corner at x = 400, y = 798, just below the logo and barcode. A
                                ' drawing error here is ignored and the page continues with the
                                ' dues tables.
                                pdftable1.WriteSelectedRows(0, -1, 400, 798, writerNew.DirectContent)
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    ' Two of the four size cases call a filler: fillduepay1, which gets no
                    ' balance, when tot1 is at most 40 and tot is above 40; and fillduepay with
                    ' bal when both are at most 40. For example, 12 dues and 45 payment rows give
                    ' tot1 = 11, tot = 44 and pick fillduepay1. With 6 payment rows instead, tot =
                    ' 5 and fillduepay is chosen.
                    If tot1 > 40 And tot > 40 Then
                    ElseIf tot1 > 40 And tot <= 40 Then
                    ElseIf tot1 <= 40 And tot > 40 Then
                        fillduepay1(pdfDoc, writerNew, tab_due, tot1, tot, tab1)
                    ElseIf tot1 <= 40 And tot <= 40 Then
                        Call fillduepay(pdfDoc, writerNew, tab_due, tot1, tot, tab1, bal)
                    End If
                End If

            Catch ex As Exception

            End Try

            ds = New DataSet
            ds.Tables.Add(New DataTable)
            Try
                ' Same steps as the FF block for company code HC, with its own cached HC.png logo
                ' and its own payment and dues rows.
                tab_due = tab_duesnew.Select("cn = 'HC'",
                                           "cn, feehead1").CopyToDataTable

                If tab_due.Rows.Count > 0 Then
                    tot1 = tab_due.Rows.Count - 1
                    If pdfDoc.IsOpen Then
                        pdfDoc.NewPage()
                    Else
                        pdfDoc.Open()
                    End If
                    strsem_cen = "HC"
                    printenrollmentdetails(pdfDoc, writerNew, strsem_cen)
                    pdftable1.FlushContent()

                    ' The cache file name is per company, so each company's logo is fetched at
                    ' most once while its file exists.
                    Dim imagen1 As String = tempPat + "HC.png"
                    If Not File.Exists(imagen1) Then

                        Dim ca1 As New SqlConnection
                        ca1.ConnectionString = CN1
                        Dim Stemp As SqlParameter
                        Dim cmdStemp As New SqlCommand("select logo from companies where companycode='HC'")
                        cmdStemp.Connection = ca1
                        cmdStemp.CommandType = CommandType.Text
                        Dim adpn As New SqlDataAdapter(cmdStemp)
                        Dim dtt As New DataTable

                        adpn.Fill(dtt)
                        Dim pc As New PictureBox
                        Dim byteee() As Byte
                        byteee = CType(dtt.Rows(0)(0), Byte())
                        Dim ms2 As New MemoryStream(byteee)
                        pc.Image = System.Drawing.Image.FromStream(ms2)
                        Dim bm As System.Drawing.Image
                        bm = pc.Image
                        bm.Save(tempPat & "HC.png")
                        bm.Dispose()
                        pc.Dispose()
                        ms2.Dispose()



                    End If
                    Dim pim5 As Image = Image.GetInstance(tempPat & "HC.png")

                    pim5.ScalePercent(40.0F)
                    pim5.SetAbsolutePosition(30, 805)

                    Dim gState5 As PdfGState = New PdfGState
                    gState5.FillOpacity = 0.8F
                    gState5.StrokeOpacity = 0.8F

                    Dim cb5 As Object
                    cb5 = writerNew.DirectContentUnder
                    cb5.SaveState()
                    cb5.SetGState(gState5)
                    cb5.AddImage(pim5)
                    cb5.RestoreState()
                    Dim barcodeimage As iTextSharp.text.Image = CreateBarcodeImage(current_regno)

                    Dim jpg As iTextSharp.text.Image
                    jpg = iTextSharp.text.Image.GetInstance(barcodeimage)

                    jpg.ScalePercent(80.0F)
                    jpg.SetAbsolutePosition(460, 805)

                    gState5 = New PdfGState
                    gState5.FillOpacity = 0.8F
                    gState5.StrokeOpacity = 0.8F

                    cb5 = writerNew.DirectContentUnder
                    cb5.SaveState()
                    cb5.SetGState(gState5)
                    cb5.AddImage(jpg)
                    cb5.RestoreState()
                    If tab.Rows.Count > 0 Then
                        Dim ds1 As New DataSet
                        Dim tabl1 As DataTable
                        ds1.Tables.Add(New DataTable)
                        If tab.Select("cn = 'HC'").Length > 0 Then tab1 = tab.Select("cn = 'HC'").CopyToDataTable Else tab1 = tab.Clone : tot = -1
                        If tab1.Rows.Count > 0 Then
                            tot = tab1.Rows.Count - 1
                            pdftable1.FlushContent()
                            pdftable1.SetTotalWidth(New Single() {540.0F})
                            pdftable1.LockedWidth = True
                            phra1 = New Phrase("Ref : " + tab1.Rows(0)(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            pcell1 = New PdfPCell(phra1)
                            pcell1.HorizontalAlignment = Element.ALIGN_LEFT
                            pcell1.Border = PdfPCell.NO_BORDER
                            pcell1.VerticalAlignment = Element.ALIGN_CENTER
                            pdftable1.AddCell(pcell1)
                            Try
                                pdftable1.WriteSelectedRows(0, -1, 400, 798, writerNew.DirectContent)
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    ' tot here is HC's own payment index, or -1 when HC has no payments; it does
                    ' not come from the FF block.
                    If tot1 > 40 And tot > 40 Then
                    ElseIf tot1 > 40 And tot <= 40 Then
                    ElseIf tot1 <= 40 And tot > 40 Then
                        fillduepay1(pdfDoc, writerNew, tab_due, tot1, tot, tab1)
                    ElseIf tot1 <= 40 And tot <= 40 Then
                        Call fillduepay(pdfDoc, writerNew, tab_due, tot1, tot, tab1, bal)
                    End If
                End If

            Catch ex As Exception

            End Try
            ds = New DataSet
            ds.Tables.Add(New DataTable)
            Try
                ' Same steps again for company code UQ. Only the choice of payment rows below
                ' differs.
                tab_due = tab_duesnew.Select("cn = 'UQ'",
                                           "cn, feehead1").CopyToDataTable

                If tab_due.Rows.Count > 0 Then
                    tot1 = tab_due.Rows.Count - 1
                    If pdfDoc.IsOpen Then
                        pdfDoc.NewPage()
                    Else
                        pdfDoc.Open()
                    End If
                    strsem_cen = "UQ"
                    printenrollmentdetails(pdfDoc, writerNew, strsem_cen)
                    pdftable1.FlushContent()

                    Dim imagen1 As String = tempPat + "UQ.png"
                    If Not File.Exists(imagen1) Then

                        Dim ca1 As New SqlConnection
                        ca1.ConnectionString = CN1
                        Dim Stemp As SqlParameter
                        Dim cmdStemp As New SqlCommand("select logo from companies where companycode='UQ'")
                        cmdStemp.Connection = ca1
                        cmdStemp.CommandType = CommandType.Text
                        Dim adpn As New SqlDataAdapter(cmdStemp)
                        Dim dtt As New DataTable

                        adpn.Fill(dtt)
                        Dim pc As New PictureBox
                        Dim byteee() As Byte
                        byteee = CType(dtt.Rows(0)(0), Byte())
                        Dim ms2 As New MemoryStream(byteee)
                        pc.Image = System.Drawing.Image.FromStream(ms2)
                        Dim bm As System.Drawing.Image
                        bm = pc.Image
                        bm.Save(tempPat & "UQ.png")
                        bm.Dispose()
                        pc.Dispose()
                        ms2.Dispose()



                    End If
                    Dim pim5 As Image = Image.GetInstance(tempPat & "UQ.png")

                    pim5.ScalePercent(40.0F)
                    pim5.SetAbsolutePosition(30, 805)

                    Dim gState5 As PdfGState = New PdfGState
                    gState5.FillOpacity = 0.8F
                    gState5.StrokeOpacity = 0.8F

                    Dim cb5 As Object
                    cb5 = writerNew.DirectContentUnder
                    cb5.SaveState()
                    cb5.SetGState(gState5)
                    cb5.AddImage(pim5)
                    cb5.RestoreState()
                    Dim barcodeimage As iTextSharp.text.Image = CreateBarcodeImage(current_regno)

                    Dim jpg As iTextSharp.text.Image
                    jpg = iTextSharp.text.Image.GetInstance(barcodeimage)

                    jpg.ScalePercent(80.0F)
                    jpg.SetAbsolutePosition(460, 805)

                    gState5 = New PdfGState
                    gState5.FillOpacity = 0.8F
                    gState5.StrokeOpacity = 0.8F

                    cb5 = writerNew.DirectContentUnder
                    cb5.SaveState()
                    cb5.SetGState(gState5)
                    cb5.AddImage(jpg)
                    cb5.RestoreState()
                    If tab.Rows.Count > 0 Then
                        Dim ds1 As New DataSet
                        Dim tabl1 As DataTable
                        ds1.Tables.Add(New DataTable)
                        ' UQ's payment rows depend on column 7 of the first payment row. If it
                        ' reads UQ, the UQ payments are used; otherwise the FL payments are shown
                        ' here. For example, a first row with FL in column 7 makes this page print
                        ' the FL reference and pass the FL payments to the filler.
                        If tab.Rows(0)(7).ToString = "UQ" Then
                            If tab.Select("cn = 'UQ'").Length > 0 Then tab1 = tab.Select("cn = 'UQ'").CopyToDataTable Else tab1 = tab.Clone : tot = -1
                        Else
                            If tab.Select("cn = 'FL'").Length > 0 Then tab1 = tab.Select("cn = 'FL'").CopyToDataTable Else tab1 = tab.Clone : tot = -1
                        End If

                        If tab1.Rows.Count > 0 Then
                            tot = tab1.Rows.Count - 1
                            pdftable1.FlushContent()
                            pdftable1.SetTotalWidth(New Single() {540.0F})
                            pdftable1.LockedWidth = True
                            phra1 = New Phrase("Ref : " + tab1.Rows(0)(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            pcell1 = New PdfPCell(phra1)
                            pcell1.HorizontalAlignment = Element.ALIGN_LEFT
                            pcell1.Border = PdfPCell.NO_BORDER
                            pcell1.VerticalAlignment = Element.ALIGN_CENTER
                            pdftable1.AddCell(pcell1)
                            Try
                                pdftable1.WriteSelectedRows(0, -1, 400, 798, writerNew.DirectContent)
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    If tot1 > 40 And tot > 40 Then
                    ElseIf tot1 > 40 And tot <= 40 Then
                    ElseIf tot1 <= 40 And tot > 40 Then
                        fillduepay1(pdfDoc, writerNew, tab_due, tot1, tot, tab1)
                    ElseIf tot1 <= 40 And tot <= 40 Then
                        Call fillduepay(pdfDoc, writerNew, tab_due, tot1, tot, tab1, bal)
                    End If
                End If

            Catch ex As Exception

            End Try
            ds = New DataSet
            ds.Tables.Add(New DataTable)
            Try
                ' Last company block, for FL, following the same steps as FF.
                tab_due = tab_duesnew.Select("cn = 'FL'",
                                           "cn, feehead1").CopyToDataTable

                If tab_due.Rows.Count > 0 Then
                    ' tot1 is this company's last dues index: 8 FL dues rows give tot1 = 7.
                    tot1 = tab_due.Rows.Count - 1
                    If pdfDoc.IsOpen Then
                        pdfDoc.NewPage()
                    Else
                        pdfDoc.Open()
                    End If
                    strsem_cen = "FL"
                    printenrollmentdetails(pdfDoc, writerNew, strsem_cen)
                    pdftable1.FlushContent()

                    Dim imagen1 As String = tempPat + "FL.png"
                    If Not File.Exists(imagen1) Then

                        Dim ca1 As New SqlConnection
                        ca1.ConnectionString = CN1
                        Dim Stemp As SqlParameter
                        Dim cmdStemp As New SqlCommand("select logo from companies where companycode='FL'")
                        cmdStemp.Connection = ca1
                        cmdStemp.CommandType = CommandType.Text
                        Dim adpn As New SqlDataAdapter(cmdStemp)
                        Dim dtt As New DataTable

                        adpn.Fill(dtt)
                        Dim pc As New PictureBox
                        Dim byteee() As Byte
                        byteee = CType(dtt.Rows(0)(0), Byte())
                        Dim ms2 As New MemoryStream(byteee)
                        pc.Image = System.Drawing.Image.FromStream(ms2)
                        Dim bm As System.Drawing.Image
                        bm = pc.Image
                        bm.Save(tempPat & "FL.png")
                        bm.Dispose()
                        pc.Dispose()
                        ms2.Dispose()



                    End If
                    Dim pim5 As Image = Image.GetInstance(tempPat & "FL.png")

                    pim5.ScalePercent(40.0F)
                    pim5.SetAbsolutePosition(30, 805)

                    Dim gState5 As PdfGState = New PdfGState
                    gState5.FillOpacity = 0.8F
                    gState5.StrokeOpacity = 0.8F

                    Dim cb5 As Object
                    cb5 = writerNew.DirectContentUnder
                    cb5.SaveState()
                    cb5.SetGState(gState5)
                    cb5.AddImage(pim5)
                    cb5.RestoreState()
                    Dim barcodeimage As iTextSharp.text.Image = CreateBarcodeImage(current_regno)

                    Dim jpg As iTextSharp.text.Image
                    jpg = iTextSharp.text.Image.GetInstance(barcodeimage)

                    jpg.ScalePercent(80.0F)
                    jpg.SetAbsolutePosition(460, 805)

                    gState5 = New PdfGState
                    gState5.FillOpacity = 0.8F
                    gState5.StrokeOpacity = 0.8F

                    cb5 = writerNew.DirectContentUnder
                    cb5.SaveState()
                    cb5.SetGState(gState5)
                    cb5.AddImage(jpg)
                    cb5.RestoreState()
                    ' When the first payment row carries the "100" marker this block is skipped, so tot and tab1 keep the values left
                    ' by the last company block that looked up payments (-1 and an empty table when it
                    ' found none), or the 39 set from the "100" marker.
                    If tab.Rows.Count > 0 And tab.Rows(0)(0).ToString <> "100" Then
                        Dim ds1 As New DataSet
                        Dim tabl1 As DataTable
                        ds1.Tables.Add(New DataTable)
                        If tab.Select("cn = 'FL'").Length > 0 Then tab1 = tab.Select("cn = 'FL'").CopyToDataTable Else tab1 = tab.Clone : tot = -1
                        If tab1.Rows.Count > 0 Then
                            tot = tab1.Rows.Count - 1
                            pdftable1.FlushContent()
                            pdftable1.SetTotalWidth(New Single() {540.0F})
                            pdftable1.LockedWidth = True
                            phra1 = New Phrase("Ref : " + tab1.Rows(0)(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            pcell1 = New PdfPCell(phra1)
                            pcell1.HorizontalAlignment = Element.ALIGN_LEFT
                            pcell1.Border = PdfPCell.NO_BORDER
                            pcell1.VerticalAlignment = Element.ALIGN_CENTER
                            pdftable1.AddCell(pcell1)
                            Try
                                pdftable1.WriteSelectedRows(0, -1, 400, 798, writerNew.DirectContent)
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                    If tot1 > 40 And tot > 40 Then
                    ElseIf tot1 > 40 And tot <= 40 Then
                    ElseIf tot1 <= 40 And tot > 40 Then
                        fillduepay1(pdfDoc, writerNew, tab_due, tot1, tot, tab1)
                    ElseIf tot1 <= 40 And tot <= 40 Then
                        Call fillduepay(pdfDoc, writerNew, tab_due, tot1, tot, tab1, bal)
                    End If
                End If

            Catch ex As Exception

            End Try


        Else
            ' Reached when the dues list is empty. The document was never opened, so only the
            ' stream is closed and the method returns without a file to show.
            fileStream.Close()
            MsgBox("Error in finding dues records.")
            Exit Sub
        End If

        ' Closing the document finishes the PDF. Through the writer it also closes the file
        ' stream, so the file is complete before the viewer is started.
        pdfDoc.Close()


        Dim pr As Process

        pr = New Process
        ' This path repeats the one built for the FileStream, so a change to the naming pattern
        ' must be made in both places.
        pr.StartInfo.FileName = tempPat & enn & "_Ack_Lock_" & fileNam & ".pdf"
        pr.StartInfo.CreateNoWindow = True

        ' Starting a process on a .pdf path opens it in the associated application, since
        ' UseShellExecute defaults to true on .NET Framework.
        pr.Start()

    End Sub

End Class
