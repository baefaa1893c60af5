' Builds an acknowledgement PDF for one enrollment in the temp folder, with a separate section for
' each company, and then opens it with the program associated with PDF files. Stored procedures
' called through enrcheck supply the balance text, the transfer date, old payments, old dues,
' current payments and current dues; an empty old-payments or old-dues result aborts the report.
' The dues and payments are then filtered by company code in the fixed order FF, SU, HC, RC, UQ,
' FL. Each code that has dues rows starts a page with enrollment details, a cached logo, a Ref
' line and listings from one of the fill routines. The document is opened lazily by the first such
' page, and sr1, tocnt, dtp, dtm and firstTable are shared across the pages, so values left by one
' company can carry into the next.
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and opens the acknowledgement PDF for the enrollment number passed as enn. enn has no
    ''' declared type, so it arrives as Object. It is copied into the shared current_regno, which
    ''' keys every lookup except the transfer-date query. Each early exit shows a message box and
    ''' returns without launching a viewer.
    ''' </summary>
    Private Sub createupgACK(ByVal enn)
        ' sr1 holds the last row index of the dues rows being printed (row count minus one), so -1
        ' means there are none. tocnt does the same for payment rows but starts at 0, not -1.
        Dim sr As Integer = 0
        Dim sr1 As Integer = 0
        Dim tocnt = 0
        current_regno = enn
        Dim tmppath As String
        ' GetTempPath returns a path ending in a directory separator, so file names are appended
        ' directly. The Replace strips a file:\ prefix if one is present.
        tmppath = System.IO.Path.GetTempPath
        tmppath = Replace(tmppath, "file:\", "")

        ' For enn E1001 this gives the temp folder followed by E1001_upgAck.pdf. The same name is
        ' used on every run for that enrollment, so a new run replaces the previous report.
        Dim outputpdffilename = tmppath & enn & "_upgAck.pdf"
        Dim dtb3, dtbdue, dtbdetf, dtp, dtm, dtd, dtd1, dtduecp1, dtduehd1, dtb As DataTable
        ' The page is A4 with margins of 5 points left, right and bottom and 25 at the top. The
        ' logo and Ref line are placed by absolute coordinates, so the margins do not move them.
        Dim doc As New Document(PageSize.A4, 5, 5, 25, 5)
        ' Declared as Object, so DirectContent and DirectContentUnder below are resolved by late
        ' binding at run time.
        Dim writer As Object
        Dim fileStr As System.IO.FileStream
        Try
            ' FileMode.Create truncates an existing report of the same name. When a PDF viewer
            ' holds that file open, opening it fails, which is the case the message below
            ' describes.
            fileStr = New System.IO.FileStream(CStr(outputpdffilename), System.IO.FileMode.Create, System.IO.FileAccess.Write)
            writer = PdfWriter.GetInstance(doc, fileStr)
        Catch ex As Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try

        'table for header details starts here table with one cell
        Dim firstTable As PdfPTable
        ' One-column table reused on every company page to hold only that page's Ref line. It is
        ' flushed before each use so rows from an earlier page are not written again.
        firstTable = New PdfPTable(1)
        Dim phr As Phrase
        phr = New Phrase("TRANSFER REPORT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        Dim cell As PdfPCell = New PdfPCell(phr)

        Dim cellwid1() As Single = New Single(3) {85.0F, 120.0F, 85.0F, 160.0F}

        dtb = New DataTable
        dtb3 = New DataTable()
        Dim sqlParam1(0) As SqlClient.SqlParameter
        ' sqlParam1 carries only @eno. sqlParam carries @eno plus @date for the two report
        ' procedures that also need the transfer date.
        Dim sqlParam(1) As SqlClient.SqlParameter

        Dim lmk(18) As String
        lmk = {"Enrollment No.", "Registration No.", "Student ID", "Enrollment Date", _
               "Name of the Student", "Enrolled by", "Date of Birth", _
               "Sex", "Mobile Number", "Email ID", "Father Name", "Mother Name", _
               "Program", "Studycentre", "Feeplan", "Admission Batch", "Induction Prog.", "Course Commen.", "Mailing Address"}
        Dim fldm(lmk.Length - 1) As String
        Dim err_str = ""
        dtm = New DataTable
        dtp = New DataTable
        dtd1 = New DataTable
        Dim paidtomonth = ""
        ' paidtomonth becomes the first column of the first row from sp_getbalance1, as text, or
        ' stays an empty string when the procedure returns no rows. It is passed only to
        ' fillduepay.
        sqlParam1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sqlParam1(0).Direction = ParameterDirection.Input
        sqlParam1(0).Value = current_regno
        dtduecp1 = New DataTable
        dtduecp1 = enrcheck("sp_getbalance1", sqlParam1)
        If dtduecp1.Rows.Count > 0 Then
            paidtomonth = dtduecp1.Rows(0).Item(0).ToString
        End If


        ' The transfer date is looked up with enn itself rather than current_regno. With no rows,
        ' trn_date stays empty and is still sent as the @date argument of the two report queries
        ' below.
        Dim trn_date = ""
        sqlParam1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sqlParam1(0).Direction = ParameterDirection.Input
        sqlParam1(0).Value = enn
        dtbdetf = New DataTable
        dtbdetf = enrcheck("sp_gettransdate", sqlParam1)
        If dtbdetf.Rows.Count > 0 Then
            trn_date = dtbdetf.Rows(0).Item(0).ToString
        End If

        Dim recnocnt1 = 0
        ' sp_getpayreportold must return at least one row or the report is abandoned. recnocnt1 is
        ' the last row index, so it exceeds 0 only with two or more rows, which later selects
        ' fillduepay2 on the FL page. A single row gives 0 and falls through to fillduepay.
        sqlParam(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sqlParam(0).Direction = ParameterDirection.Input
        sqlParam(0).Value = current_regno
        sqlParam(1) = New SqlClient.SqlParameter("@date", SqlDbType.VarChar, 10)
        sqlParam(1).Direction = ParameterDirection.Input
        sqlParam(1).Value = trn_date
        dtd1 = enrcheck("sp_getpayreportold", sqlParam)
        If dtd1.Rows.Count > 0 Then
            recnocnt1 = dtd1.Rows.Count - 1
        Else
            ' The document has not been opened yet, so the raw file stream is closed directly
            ' before returning.
            fileStr.Close()
            MsgBox("Error in finding payments.")
            Exit Sub
        End If

        sqlParam1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sqlParam1(0).Direction = ParameterDirection.Input
        sqlParam1(0).Value = current_regno
        dtbdue = New DataTable
        ' The old dues are needed only as the dtbdue argument of fillduepay2, but an empty result
        ' still aborts the whole report, just as missing old payments do.
        dtbdue = enrcheck("sp_getduesold", sqlParam1)
        If dtbdue.Rows.Count > 0 Then
        Else
            fileStr.Close()
            MsgBox("Error in finding old Dues.")
            Exit Sub
        End If

        sqlParam(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sqlParam(0).Direction = ParameterDirection.Input
        sqlParam(0).Value = current_regno
        sqlParam(1) = New SqlClient.SqlParameter("@date", SqlDbType.VarChar, 10)
        sqlParam(1).Direction = ParameterDirection.Input
        sqlParam(1).Value = trn_date
        dtd = New DataTable
        ' dtd holds the payments for every company, and each company page later filters it by the
        ' cn column. tocnt becomes its last row index and stays 0 when there are no payments.
        dtd = enrcheck("sp_getpayreport3", sqlParam)
        If dtd.Rows.Count > 0 Then
            tocnt = dtd.Rows.Count - 1
        Else
        End If

        Dim dss As DataSet
        sqlParam1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sqlParam1(0).Direction = ParameterDirection.Input
        sqlParam1(0).Value = current_regno
        dtduehd1 = New DataTable
        ' dtduehd1 holds the dues rows for every company, each tagged with a company code in
        ' column cn. Every block below filters it, and a company gets a page only when at least
        ' one row carries its code.
        dtduehd1 = enrcheck("sp_getduesreport3", sqlParam1)
        If dtduehd1.Rows.Count >= 0 Then
            ' Set from the unfiltered table. A company block overwrites sr1 only when its filter
            ' matches, so after all six blocks sr1 is still -1 exactly when dtduehd1 had no rows,
            ' which triggers the fallback FL page at the end.
            sr1 = dtduehd1.Rows.Count - 1

            dss = New DataSet()
            dss.Tables.Add(New DataTable())
            Try
                ' Filters this company's dues, sorted by cn then feehead1. CopyToDataTable throws
                ' when no row matches, so a company without dues goes straight to the empty Catch:
                ' no page is added, and dtp and sr1 keep the previous company's values.
                dtp = dtduehd1.Select("cn = 'FF'", "cn, feehead1").CopyToDataTable
                If dtp.Rows.Count > 0 Then
                    ' Last row index of this company's dues; for example, 12 dues rows give 11.
                    ' The 40-row limits below test this index, not the count.
                    sr1 = dtp.Rows.Count - 1
                    ' The first company with dues opens the document and every later one starts a
                    ' new page. Because opening is lazy, doc.IsOpen at the end tells whether any
                    ' page was produced.
                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    ' Enrollment details for the page come from printenrollmentdetails, called
                    ' with this page's company code. Both FL pages call printenrollmentdetailst
                    ' instead.
                    printenrollmentdetails(doc, writer, "FF")
                    firstTable.FlushContent()
                    ' The logo is cached in the temp folder under the company code, so the
                    ' companies table is queried only when that file does not exist yet. Deleting
                    ' the file forces a fresh read on the next run.
                    Dim logofile As String = tmppath & "ff.png"
                    If Not File.Exists(logofile) Then
                        Dim con As New SqlConnection()
                        con.ConnectionString = CN1
                        Dim cmd As New SqlCommand("select logo from companies where companycode='FF'")
                        cmd.Connection = con
                        cmd.CommandType = CommandType.Text
                        Dim da As New SqlDataAdapter(cmd)
                        Dim dtlogo As New DataTable
                        ' Fill opens and closes the connection itself, so con is never opened
                        ' explicitly. Row 0 must exist and hold image bytes; otherwise the
                        ' exception ends this company's block in the Catch, after the enrollment
                        ' details have already been printed.
                        da.Fill(dtlogo)
                        Dim pb As New PictureBox
                        Dim logobytes As Byte() = CType(dtlogo.Rows(0).Item(0), Byte())
                        Dim ms As New MemoryStream(logobytes)
                        ' The bytes are decoded through System.Drawing and saved to logofile,
                        ' which iTextSharp then reads back by path.
                        pb.Image = System.Drawing.Image.FromStream(ms)
                        Dim img As System.Drawing.Image = pb.Image
                        img.Save(logofile)
                        img.Dispose()
                        pb.Dispose()
                        ms.Dispose()
                    End If
                    ' Scaled to 40 percent and anchored at x 30, y 805 points from the bottom-left
                    ' corner, which on an A4 page about 842 points tall puts it near the top left.
                    Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(logofile)
                    logo.ScalePercent(40.0F)
                    logo.SetAbsolutePosition(30.0F, 805.0F)
                    ' The logo is drawn on the layer beneath the page content at 80 percent
                    ' opacity. SaveState and RestoreState keep that opacity from applying to
                    ' anything drawn later on the same layer.
                    Dim gstate As New PdfGState()
                    gstate.FillOpacity = 0.8F
                    gstate.StrokeOpacity = 0.8F
                    Dim under = writer.DirectContentUnder
                    under.SaveState()
                    under.SetGState(gstate)
                    under.AddImage(logo)
                    under.RestoreState()
                    If dtd.Rows.Count > 0 Then
                        Dim dss1 As New DataSet
                        dss1.Tables.Add(New DataTable())
                        ' When dtd has rows but none for this company, dtm is an empty table and
                        ' tocnt is -1, so the page has no Ref line but still gets the listings.
                        ' When dtd is empty, dtm stays the empty table from the start and tocnt
                        ' stays 0.
                        If dtd.Select("cn = 'FF'").Length > 0 Then dtm = dtd.Select("cn = 'FF'").CopyToDataTable Else dtm = dtd.Clone : tocnt = -1
                        ' Only a company with its own payments gets a Ref line. Its text is column
                        ' 6 of the company's first payment row, set in 5-point type.
                        If dtm.Rows.Count > 0 Then
                            tocnt = dtm.Rows.Count - 1
                            ' Flushed again so the table holds only this one cell. The total width
                            ' must be set and locked before WriteSelectedRows, which cannot lay
                            ' out a table without a fixed width.
                            firstTable.FlushContent()
                            Dim cellwd(0) As Single
                            cellwd(0) = 540.0F
                            firstTable.SetTotalWidth(cellwd)
                            firstTable.LockedWidth = True
                            phr = New Phrase("Ref : " & dtm.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phr)
                            cell.HorizontalAlignment = Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = Element.ALIGN_MIDDLE
                            firstTable.AddCell(cell)
                            Try
                                ' Rows 0 to -1 means every row. The table's top-left corner is
                                ' placed at x 400, y 798, seven points below the logo's bottom
                                ' edge. A failure here is ignored so the listings are still
                                ' written.
                                firstTable.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' Picks the listing routine from the two last-row indexes. With both at 40 or
                    ' less, fillduepay draws the listings and receives paidtomonth. With dues at
                    ' 40 or less but payments above 40, fillduepay1 is used without paidtomonth.
                    ' When dues exceed 40, neither is called. Example: 10 dues rows and 45
                    ' payments give sr1 9 and tocnt 44, so fillduepay1 runs.
                    If sr1 > 40 And tocnt > 40 Then
                    ElseIf sr1 > 40 And tocnt <= 40 Then
                    ElseIf sr1 <= 40 And tocnt > 40 Then
                        fillduepay1(doc, writer, dtp, sr1, tocnt, dtm)
                    ElseIf sr1 <= 40 And tocnt <= 40 Then
                        fillduepay(doc, writer, dtp, sr1, tocnt, dtm, paidtomonth)
                    End If
                End If
            Catch ex As Exception

            End Try

            ' cancelled acknowledgement starts here
            dss = New DataSet()
            ' The SU page follows the same steps as the FF page, using SU's dues rows, logo file
            ' and logo query.
            dss.Tables.Add(New DataTable())
            Try
                dtp = dtduehd1.Select("cn = 'SU'", "cn, feehead1").CopyToDataTable
                If dtp.Rows.Count > 0 Then
                    sr1 = dtp.Rows.Count - 1
                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    printenrollmentdetails(doc, writer, "SU")
                    firstTable.FlushContent()
                    Dim logofile As String = tmppath & "SU.png"
                    If Not File.Exists(logofile) Then
                        Dim con As New SqlConnection()
                        con.ConnectionString = CN1
                        Dim cmd As New SqlCommand("select logo from companies where companycode='SU'")
                        cmd.Connection = con
                        cmd.CommandType = CommandType.Text
                        Dim da As New SqlDataAdapter(cmd)
                        Dim dtlogo As New DataTable
                        da.Fill(dtlogo)
                        Dim pb As New PictureBox
                        Dim logobytes As Byte() = CType(dtlogo.Rows(0).Item(0), Byte())
                        Dim ms As New MemoryStream(logobytes)
                        pb.Image = System.Drawing.Image.FromStream(ms)
                        Dim img As System.Drawing.Image = pb.Image
                        img.Save(logofile)
                        img.Dispose()
                        pb.Dispose()
                        ms.Dispose()
                    End If
                    Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(logofile)
                    ' SU's logo is scaled to 30 percent, smaller than the 40 percent used for the
                    ' other companies.
                    logo.ScalePercent(30.0F)
                    logo.SetAbsolutePosition(30.0F, 805.0F)
                    Dim gstate As New PdfGState()
                    gstate.FillOpacity = 0.8F
                    gstate.StrokeOpacity = 0.8F
                    Dim under = writer.DirectContentUnder
                    under.SaveState()
                    under.SetGState(gstate)
                    under.AddImage(logo)
                    under.RestoreState()
                    If dtd.Rows.Count > 0 Then
                        Dim dss1 As New DataSet
                        dss1.Tables.Add(New DataTable())
                        ' When SU has no payments, dtm becomes an empty copy of dtd's columns, so
                        ' the fill routine gets an empty payment table rather than the previous
                        ' company's payments.
                        If dtd.Select("cn = 'SU'").Length > 0 Then dtm = dtd.Select("cn = 'SU'").CopyToDataTable Else dtm = dtd.Clone : tocnt = -1
                        If dtm.Rows.Count > 0 Then
                            tocnt = dtm.Rows.Count - 1
                            firstTable.FlushContent()
                            Dim cellwd(0) As Single
                            cellwd(0) = 540.0F
                            firstTable.SetTotalWidth(cellwd)
                            firstTable.LockedWidth = True
                            phr = New Phrase("Ref : " & dtm.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phr)
                            cell.HorizontalAlignment = Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = Element.ALIGN_MIDDLE
                            firstTable.AddCell(cell)
                            Try
                                firstTable.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
                ' Reached only when SU's filter matched, because a filter with no match throws
                ' inside the Try before this point. The routine choice therefore behaves as it
                ' does inside the If for the other companies.
                If sr1 > 40 And tocnt > 40 Then
                ElseIf sr1 > 40 And tocnt <= 40 Then
                ElseIf sr1 <= 40 And tocnt > 40 Then
                    fillduepay1(doc, writer, dtp, sr1, tocnt, dtm)
                ElseIf sr1 <= 40 And tocnt <= 40 Then
                    fillduepay(doc, writer, dtp, sr1, tocnt, dtm, paidtomonth)
                End If
            Catch ex As Exception

            End Try

            dss = New DataSet()
            dss.Tables.Add(New DataTable())
            Try
                ' The HC page is built with the same steps as the FF page, using HC's dues rows,
                ' logo file and logo query.
                dtp = dtduehd1.Select("cn = 'HC'", "cn, feehead1").CopyToDataTable
                If dtp.Rows.Count > 0 Then
                    sr1 = dtp.Rows.Count - 1

                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    printenrollmentdetails(doc, writer, "HC")
                    firstTable.FlushContent()
                    Dim logofile As String = tmppath & "HC.png"
                    If Not File.Exists(logofile) Then
                        Dim con As New SqlConnection()
                        con.ConnectionString = CN1
                        Dim cmd As New SqlCommand("select logo from companies where companycode='HC'")
                        cmd.Connection = con
                        cmd.CommandType = CommandType.Text
                        Dim da As New SqlDataAdapter(cmd)
                        Dim dtlogo As New DataTable
                        da.Fill(dtlogo)
                        Dim pb As New PictureBox
                        Dim logobytes As Byte() = CType(dtlogo.Rows(0).Item(0), Byte())
                        Dim ms As New MemoryStream(logobytes)
                        pb.Image = System.Drawing.Image.FromStream(ms)
                        Dim img As System.Drawing.Image = pb.Image
                        img.Save(logofile)
                        img.Dispose()
                        pb.Dispose()
                        ms.Dispose()
                    End If
                    Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(logofile)
                    logo.ScalePercent(40.0F)
                    logo.SetAbsolutePosition(30.0F, 805.0F)
                    Dim gstate As New PdfGState()
                    gstate.FillOpacity = 0.8F
                    gstate.StrokeOpacity = 0.8F
                    Dim under = writer.DirectContentUnder
                    under.SaveState()
                    under.SetGState(gstate)
                    under.AddImage(logo)
                    under.RestoreState()
                    If dtd.Rows.Count > 0 Then
                        Dim dss1 As New DataSet
                        dss1.Tables.Add(New DataTable())
                        If dtd.Select("cn = 'HC'").Length > 0 Then dtm = dtd.Select("cn = 'HC'").CopyToDataTable Else dtm = dtd.Clone : tocnt = -1
                        If dtm.Rows.Count > 0 Then
                            tocnt = dtm.Rows.Count - 1
                            firstTable.FlushContent()
                            Dim cellwd(0) As Single
                            cellwd(0) = 540.0F
                            firstTable.SetTotalWidth(cellwd)
                            firstTable.LockedWidth = True
                            phr = New Phrase("Ref : " & dtm.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phr)
                            cell.HorizontalAlignment = Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = Element.ALIGN_MIDDLE
                            firstTable.AddCell(cell)
                            Try
                                firstTable.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    If sr1 > 40 And tocnt > 40 Then
                    ElseIf sr1 > 40 And tocnt <= 40 Then
                    ElseIf sr1 <= 40 And tocnt > 40 Then
                        fillduepay1(doc, writer, dtp, sr1, tocnt, dtm)
                    ElseIf sr1 <= 40 And tocnt <= 40 Then
                        fillduepay(doc, writer, dtp, sr1, tocnt, dtm, paidtomonth)
                    End If
                End If

            Catch ex As Exception

            End Try


            dss = New DataSet()
            dss.Tables.Add(New DataTable())
            Try
                ' The RC page is built with the same steps as the FF page, using RC's dues rows,
                ' logo file and logo query.
                dtp = dtduehd1.Select("cn = 'RC'", "cn, feehead1").CopyToDataTable
                If dtp.Rows.Count > 0 Then
                    sr1 = dtp.Rows.Count - 1
                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    printenrollmentdetails(doc, writer, "RC")
                    firstTable.FlushContent()
                    Dim logofile As String = tmppath & "RC.png"
                    If Not File.Exists(logofile) Then
                        Dim con As New SqlConnection()
                        con.ConnectionString = CN1
                        Dim cmd As New SqlCommand("select logo from companies where companycode='RC'")
                        cmd.Connection = con
                        cmd.CommandType = CommandType.Text
                        Dim da As New SqlDataAdapter(cmd)
                        Dim dtlogo As New DataTable
                        da.Fill(dtlogo)
                        Dim pb As New PictureBox
                        Dim logobytes As Byte() = CType(dtlogo.Rows(0).Item(0), Byte())
                        Dim ms As New MemoryStream(logobytes)
                        pb.Image = System.Drawing.Image.FromStream(ms)
                        Dim img As System.Drawing.Image = pb.Image
                        img.Save(logofile)
                        img.Dispose()
                        pb.Dispose()
                        ms.Dispose()
                    End If
                    Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(logofile)
                    logo.ScalePercent(40.0F)
                    logo.SetAbsolutePosition(30.0F, 805.0F)
                    Dim gstate As New PdfGState()
                    gstate.FillOpacity = 0.8F
                    gstate.StrokeOpacity = 0.8F
                    Dim under = writer.DirectContentUnder
                    under.SaveState()
                    under.SetGState(gstate)
                    under.AddImage(logo)
                    under.RestoreState()
                    If dtd.Rows.Count > 0 Then
                        Dim dss1 As New DataSet
                        dss1.Tables.Add(New DataTable())
                        If dtd.Select("cn = 'RC'").Length > 0 Then dtm = dtd.Select("cn = 'RC'").CopyToDataTable Else dtm = dtd.Clone : tocnt = -1
                        If dtm.Rows.Count > 0 Then
                            tocnt = dtm.Rows.Count - 1
                            firstTable.FlushContent()
                            Dim cellwd(0) As Single
                            cellwd(0) = 540.0F
                            firstTable.SetTotalWidth(cellwd)
                            firstTable.LockedWidth = True
                            phr = New Phrase("Ref : " & dtm.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phr)
                            cell.HorizontalAlignment = Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = Element.ALIGN_MIDDLE
                            firstTable.AddCell(cell)
                            Try
                                firstTable.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    If sr1 > 40 And tocnt > 40 Then
                    ElseIf sr1 > 40 And tocnt <= 40 Then
                    ElseIf sr1 <= 40 And tocnt > 40 Then
                        fillduepay1(doc, writer, dtp, sr1, tocnt, dtm)
                    ElseIf sr1 <= 40 And tocnt <= 40 Then
                        fillduepay(doc, writer, dtp, sr1, tocnt, dtm, paidtomonth)
                    End If
                End If

            Catch ex As Exception

            End Try


            dss = New DataSet()
            dss.Tables.Add(New DataTable())
            Try
                ' The UQ page is built with the same steps as the FF page, using UQ's dues rows,
                ' logo file and logo query.
                dtp = dtduehd1.Select("cn = 'UQ'", "cn, feehead1").CopyToDataTable
                If dtp.Rows.Count > 0 Then
                    sr1 = dtp.Rows.Count - 1

                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    printenrollmentdetails(doc, writer, "UQ")
                    firstTable.FlushContent()
                    Dim logofile As String = tmppath & "UQ.png"
                    If Not File.Exists(logofile) Then
                        Dim con As New SqlConnection()
                        con.ConnectionString = CN1
                        Dim cmd As New SqlCommand("select logo from companies where companycode='UQ'")
                        cmd.Connection = con
                        cmd.CommandType = CommandType.Text
                        Dim da As New SqlDataAdapter(cmd)
                        Dim dtlogo As New DataTable
                        da.Fill(dtlogo)
                        Dim pb As New PictureBox
                        Dim logobytes As Byte() = CType(dtlogo.Rows(0).Item(0), Byte())
                        Dim ms As New MemoryStream(logobytes)
                        pb.Image = System.Drawing.Image.FromStream(ms)
                        Dim img As System.Drawing.Image = pb.Image
                        img.Save(logofile)
                        img.Dispose()
                        pb.Dispose()
                        ms.Dispose()
                    End If
                    Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(logofile)
                    logo.ScalePercent(40.0F)
                    logo.SetAbsolutePosition(30.0F, 805.0F)
                    Dim gstate As New PdfGState()
                    gstate.FillOpacity = 0.8F
                    gstate.StrokeOpacity = 0.8F
                    Dim under = writer.DirectContentUnder
                    under.SaveState()
                    under.SetGState(gstate)
                    under.AddImage(logo)
                    under.RestoreState()
                    If dtd.Rows.Count > 0 Then
                        Dim dss1 As New DataSet
                        dss1.Tables.Add(New DataTable())
                        If dtd.Select("cn = 'UQ'").Length > 0 Then dtm = dtd.Select("cn = 'UQ'").CopyToDataTable Else dtm = dtd.Clone : tocnt = -1
                        If dtm.Rows.Count > 0 Then
                            tocnt = dtm.Rows.Count - 1
                            firstTable.FlushContent()
                            Dim cellwd(0) As Single
                            cellwd(0) = 540.0F
                            firstTable.SetTotalWidth(cellwd)
                            firstTable.LockedWidth = True
                            phr = New Phrase("Ref : " & dtm.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phr)
                            cell.HorizontalAlignment = Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = Element.ALIGN_MIDDLE
                            firstTable.AddCell(cell)
                            Try
                                firstTable.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    If sr1 > 40 And tocnt > 40 Then
                    ElseIf sr1 > 40 And tocnt <= 40 Then
                    ElseIf sr1 <= 40 And tocnt > 40 Then
                        fillduepay1(doc, writer, dtp, sr1, tocnt, dtm)
                    ElseIf sr1 <= 40 And tocnt <= 40 Then
                        fillduepay(doc, writer, dtp, sr1, tocnt, dtm, paidtomonth)
                    End If
                End If

            Catch ex As Exception

            End Try

            dss = New DataSet()
            dss.Tables.Add(New DataTable())
            Try
                ' The FL page matches the FF page except that the enrollment details come from
                ' printenrollmentdetailst and the routine choice below has a third option.
                dtp = dtduehd1.Select("cn = 'FL'", "cn, feehead1").CopyToDataTable
                If dtp.Rows.Count > 0 Then
                    sr1 = dtp.Rows.Count - 1

                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    printenrollmentdetailst(doc, writer, "FL")
                    firstTable.FlushContent()
                    Dim logofile As String = tmppath & "FL.png"
                    If Not File.Exists(logofile) Then
                        Dim con As New SqlConnection()
                        con.ConnectionString = CN1
                        Dim cmd As New SqlCommand("select logo from companies where companycode='FL'")
                        cmd.Connection = con
                        cmd.CommandType = CommandType.Text
                        Dim da As New SqlDataAdapter(cmd)
                        Dim dtlogo As New DataTable
                        da.Fill(dtlogo)
                        Dim pb As New PictureBox
                        Dim logobytes As Byte() = CType(dtlogo.Rows(0).Item(0), Byte())
                        Dim ms As New MemoryStream(logobytes)
                        pb.Image = System.Drawing.Image.FromStream(ms)
                        Dim img As System.Drawing.Image = pb.Image
                        img.Save(logofile)
                        img.Dispose()
                        pb.Dispose()
                        ms.Dispose()
                    End If
                    Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(logofile)
                    logo.ScalePercent(40.0F)
                    logo.SetAbsolutePosition(30.0F, 805.0F)
                    Dim gstate As New PdfGState()
                    gstate.FillOpacity = 0.8F
                    gstate.StrokeOpacity = 0.8F
                    Dim under = writer.DirectContentUnder
                    under.SaveState()
                    under.SetGState(gstate)
                    under.AddImage(logo)
                    under.RestoreState()
                    If dtd.Rows.Count > 0 Then
                        Dim dss1 As New DataSet
                        dss1.Tables.Add(New DataTable())
                        If dtd.Select("cn = 'FL'").Length > 0 Then dtm = dtd.Select("cn = 'FL'").CopyToDataTable Else dtm = dtd.Clone : tocnt = -1
                        If dtm.Rows.Count > 0 Then
                            tocnt = dtm.Rows.Count - 1
                            firstTable.FlushContent()
                            Dim cellwd(0) As Single
                            cellwd(0) = 540.0F
                            firstTable.SetTotalWidth(cellwd)
                            firstTable.LockedWidth = True
                            phr = New Phrase("Ref : " & dtm.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phr)
                            cell.HorizontalAlignment = Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = Element.ALIGN_MIDDLE
                            firstTable.AddCell(cell)
                            Try
                                firstTable.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' The recnocnt1 test must come before the plain 40-and-under branch, or
                    ' fillduepay2 could never be reached. fillduepay2 receives the old payments
                    ' and old dues tables instead of paidtomonth, and is chosen only when
                    ' sp_getpayreportold returned two or more rows.
                    If sr1 > 40 And tocnt > 40 Then
                    ElseIf sr1 > 40 And tocnt <= 40 Then
                    ElseIf sr1 <= 40 And tocnt > 40 Then
                        fillduepay1(doc, writer, dtp, sr1, tocnt, dtm)
                    ElseIf sr1 <= 40 And tocnt <= 40 And recnocnt1 > 0 Then
                        fillduepay2(doc, writer, dtp, sr1, tocnt, dtm, dtd1, dtbdue)
                    ElseIf sr1 <= 40 And tocnt <= 40 Then
                        fillduepay(doc, writer, dtp, sr1, tocnt, dtm, paidtomonth)
                    End If
                End If

            Catch ex As Exception

            End Try
            ' Reached only when dtduehd1 had no rows at all, so no company page was built. dtp is
            ' then still the empty table created at the start, and an FL page is produced from the
            ' enrollment details, the logo and any payments that carry cn FL.
            If sr1 = -1 Then
                Try
                    ' With dtp empty this yields -1, which passes both 40-row tests, so the branch
                    ' below ends in fillduepay2 or fillduepay unless FL's payment index exceeds
                    ' 40.
                    sr1 = dtp.Rows.Count - 1

                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    ' Uses the same page steps as the FL block above, but with no dues filter,
                    ' because there are no dues rows to filter.
                    printenrollmentdetailst(doc, writer, "FL")
                    firstTable.FlushContent()
                    Dim logofile As String = tmppath & "FL.png"
                    If Not File.Exists(logofile) Then
                        Dim con As New SqlConnection()
                        con.ConnectionString = CN1
                        Dim cmd As New SqlCommand("select logo from companies where companycode='FL'")
                        cmd.Connection = con
                        cmd.CommandType = CommandType.Text
                        Dim da As New SqlDataAdapter(cmd)
                        Dim dtlogo As New DataTable
                        da.Fill(dtlogo)
                        Dim pb As New PictureBox
                        Dim logobytes As Byte() = CType(dtlogo.Rows(0).Item(0), Byte())
                        Dim ms As New MemoryStream(logobytes)
                        pb.Image = System.Drawing.Image.FromStream(ms)
                        Dim img As System.Drawing.Image = pb.Image
                        img.Save(logofile)
                        img.Dispose()
                        pb.Dispose()
                        ms.Dispose()
                    End If
                    Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(logofile)
                    logo.ScalePercent(40.0F)
                    logo.SetAbsolutePosition(30.0F, 805.0F)
                    Dim gstate As New PdfGState()
                    gstate.FillOpacity = 0.8F
                    gstate.StrokeOpacity = 0.8F
                    Dim under = writer.DirectContentUnder
                    under.SaveState()
                    under.SetGState(gstate)
                    under.AddImage(logo)
                    under.RestoreState()
                    If dtd.Rows.Count > 0 Then
                        Dim dss1 As New DataSet
                        dss1.Tables.Add(New DataTable())
                        If dtd.Select("cn = 'FL'").Length > 0 Then dtm = dtd.Select("cn = 'FL'").CopyToDataTable Else dtm = dtd.Clone : tocnt = -1
                        If dtm.Rows.Count > 0 Then
                            tocnt = dtm.Rows.Count - 1
                            firstTable.FlushContent()
                            Dim cellwd(0) As Single
                            cellwd(0) = 540.0F
                            firstTable.SetTotalWidth(cellwd)
                            firstTable.LockedWidth = True
                            phr = New Phrase("Ref : " & dtm.Rows(0).Item(6).ToString, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phr)
                            cell.HorizontalAlignment = Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = Element.ALIGN_MIDDLE
                            firstTable.AddCell(cell)
                            Try
                                firstTable.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    If sr1 > 40 And tocnt > 40 Then
                    ElseIf sr1 > 40 And tocnt <= 40 Then
                    ElseIf sr1 <= 40 And tocnt > 40 Then
                        fillduepay1(doc, writer, dtp, sr1, tocnt, dtm)
                    ElseIf sr1 <= 40 And tocnt <= 40 And recnocnt1 > 0 Then
                        fillduepay2(doc, writer, dtp, sr1, tocnt, dtm, dtd1, dtbdue)
                    ElseIf sr1 <= 40 And tocnt <= 40 Then
                        fillduepay(doc, writer, dtp, sr1, tocnt, dtm, paidtomonth)
                    End If

                Catch ex As Exception

                End Try
            End If
        Else
            MsgBox("Error in finding dues records.")
            Exit Sub
        End If

        ' Closing writes the finished PDF before the viewer is launched; if no company page was
        ' ever opened, the file stream is closed and no viewer is launched.
        If doc.IsOpen Then
            doc.Close()
        Else
            fileStr.Close()
            MsgBox("Error in finding dues records.")
            Exit Sub
        End If
        ' The PDF path itself is given as the file to start, so it opens in the program associated
        ' with PDF files.
        Dim proc As New Process
        proc.StartInfo.FileName = outputpdffilename
        proc.StartInfo.CreateNoWindow = True
        ' Start returns once the viewer is launched; the method does not wait for it to exit.
        proc.Start()

    End Sub

End Class
