Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.IO

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO.Path

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the subscription acknowledgement PDF for one enrollment. It runs three
    ''' stored-procedure lookups keyed on enn, writes the header, the logo and a barcode for the
    ''' 'BS' rows, picks a dues/payment layout from the row counts, then opens the file in the
    ''' default viewer.
    ''' </summary>
    Private Sub createACK_Megacosm_Lockdown(ByVal enn As Object)
        Dim courT As Integer = 0
        Dim dues_tabtime As Integer = 0
        Dim pay_tabtime As Integer = 0

        ' The second-resolution stamp keeps each run's file name distinct, so a copy left open in
        ' a viewer is not overwritten.
        Dim timeStamp As String = Now.ToString("ddMMyyHHmmss")
        ' current_regno is shared form state. The queries and the barcode below read it, not enn.
        current_regno = enn
        Dim tmpDir As String = System.IO.Path.GetTempPath
        ' Strips a "file:\" prefix if the temp path carries one, so the FileStream gets a plain
        ' path.
        tmpDir = Replace(tmpDir, "file:\", "")
        Dim fileName = tmpDir & enn & "_Ack_Megacosm_LD_" & timeStamp & ".pdf"

        ' A4 with margins in points: 5 left, 5 right, 25 top, 5 bottom.
        Dim _document As New Document(PageSize.A4, 5.0F, 5.0F, 25.0F, 5.0F)
        Dim pdfWrt As Object
        Dim fstr As FileStream = Nothing
        Try
            fstr = New FileStream(fileName, FileMode.Create, FileAccess.Write)
            pdfWrt = PdfWriter.GetInstance(_document, fstr)
        Catch ex As Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try


        ' One-column table holding only the red title cell. It is filled and drawn further down,
        ' once payment rows exist.
        Dim pdfTable As New PdfPTable(1)
        Dim phrs4lp = New Phrase("SUBSCRIPTION REPORT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New Color(196, 23, 27)))
        Dim cell = New PdfPCell(phrs4lp)


        Dim colsizes4() As Single = {85, 120, 85, 160}
        Dim prftab As New DataTable
        Dim profiledata As New DataTable
        Dim param_enrs(0) As SqlParameter
        Dim headers As String() = {"Enrollment No.", "Registration No.", "Student ID", "Enrollment Date", "Name of the Student", "Enrolled by", "Date of Birth", "Sex", "Mobile Number", "Email ID", "Father Name", "Mother Name", "Studycentre", "Mailing Address"}
        Dim Datacells(0 To headers.Length - 1) As String
        Dim heads_dues As String = ""
        Dim headed_tab1 As New DataTable
        Dim headed_tab As New DataTable
        Dim earlierpsdpaid As String = ""

        ' Each lookup builds a fresh SqlParameter holding current_regno in the reused one-slot
        ' array.
        param_enrs(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param_enrs(0).Direction = ParameterDirection.Input
        param_enrs(0).Value = current_regno
        Dim earlierpaiddata As New DataTable
        earlierpaiddata = enrcheck("sp_getbalance1", param_enrs)
        ' earlierpsdpaid keeps the first cell of the balance result, or stays empty if no rows
        ' come back. Only fillduepay receives it.
        If earlierpaiddata.Rows.Count > 0 Then
            earlierpsdpaid = earlierpaiddata.Rows(0)(0).ToString
        End If
        param_enrs(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param_enrs(0).Direction = ParameterDirection.Input
        param_enrs(0).Value = current_regno
        Dim paystab As New DataTable
        paystab = enrcheck("sp_getpayreport_Megacosm", param_enrs)
        If paystab.Rows.Count > 0 Then
            ' A first cell of "100" skips the payment block below, and the count 39 falls in the
            ' range handled by fillduepay.
            If paystab.Rows(0)(0).ToString = "100" Then
                pay_tabtime = 39
            Else
                ' Last row index, e.g. 5 payment rows give 4. It is recomputed later from the 'BS'
                ' rows alone.
                pay_tabtime = paystab.Rows.Count - 1
            End If
        Else
            MsgBox("Error in finding payments.")
            ' Each early exit closes the stream, because the document has not been opened yet.
            fstr.Close()
            Exit Sub
        End If

        param_enrs(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param_enrs(0).Direction = ParameterDirection.Input
        param_enrs(0).Value = current_regno
        Dim contractstab As New DataTable
        contractstab = enrcheck("sp_getduesreport1_Mega_Lockdown", param_enrs)
        If contractstab.Rows.Count > 0 Then

            dues_tabtime = contractstab.Rows.Count - 1
            Dim ds_duepays As New DataSet
            ds_duepays.Tables.Add(New DataTable)
            Try
                ' CopyToDataTable throws when no row matches 'BS'. The outer Catch then reports the
                ' error and ends the routine, as the document is not yet open.
                headed_tab = contractstab.Select("cn = 'BS'", "cn, feehead1").CopyToDataTable

                If headed_tab.Rows.Count > 0 Then


                    ' Replaces the full-table count with the last index of the 'BS' rows, which
                    ' are sorted by cn then feehead1. For example, 12 rows give 11.
                    dues_tabtime = headed_tab.Rows.Count - 1

                    ' Opens the document for its first page and otherwise starts a new one. The
                    ' enrollment details below then land on that page.
                    If _document.IsOpen Then
                        _document.NewPage()
                    Else
                        _document.Open()
                    End If

                    Dim scompnk As String = "BS"
                    printenrollmentdetails_Megacosm(_document, pdfWrt, scompnk)
                    pdfTable.FlushContent()
                    Dim ms_fl As String = tmpDir & "MC.png"
                    ' The logo is cached as MC.png in the temp folder. The database is queried
                    ' only when that file is absent, and later runs reuse the saved image.
                    If File.Exists(ms_fl) = False Then
                        Dim conn11 As New SqlConnection
                        conn11.ConnectionString = CN1
                        Dim _sqlcom_company As New SqlCommand("select logo from companies where companycode='MC'")
                        _sqlcom_company.Connection = conn11
                        _sqlcom_company.CommandType = CommandType.Text
                        Dim adp_cmpy As New SqlDataAdapter(_sqlcom_company)
                        Dim tab_cmpy As New DataTable
                        adp_cmpy.Fill(tab_cmpy)
                        Dim mypic As New PictureBox
                        ' The first cell of the companies row is taken as raw image bytes and
                        ' decoded through a MemoryStream before saving.
                        Dim img() As Byte = tab_cmpy.Rows(0)(0)
                        Dim ms2 As New System.IO.MemoryStream(img)
                        mypic.Image = System.Drawing.Image.FromStream(ms2)
                        Dim myimg As System.Drawing.Image = mypic.Image
                        myimg.Save(ms_fl)
                        myimg.Dispose()
                        mypic.Dispose()
                        ms2.Dispose()
                    End If


                    Dim jpg = Image.GetInstance(ms_fl)
                    jpg.ScalePercent(25.0F)
                    ' Places the logo at the top-left of the page, whose height is 842 points on
                    ' A4, at 25% scale.
                    jpg.SetAbsolutePosition(30.0F, 805.0F)
                    Dim extete = New PdfGState()
                    extete.FillOpacity = 0.8F
                    extete.StrokeOpacity = 0.8F
                    ' DirectContentUnder draws beneath normal page content. The graphics state
                    ' gives 0.8 opacity and is restored so later drawing is unaffected.
                    Dim canu As Object = pdfWrt.DirectContentUnder
                    canu.SaveState()
                    canu.SetGState(extete)
                    canu.AddImage(jpg)
                    canu.RestoreState()
                    ' The barcode encodes current_regno and is placed at the top-right, x 460, at
                    ' 80% scale.
                    Dim mslogo = CreateBarcodeImage(current_regno)
                    jpg = Image.GetInstance(mslogo)
                    jpg.ScalePercent(80.0F)
                    jpg.SetAbsolutePosition(460.0F, 805.0F)
                    extete = New PdfGState()
                    extete.FillOpacity = 0.8F
                    extete.StrokeOpacity = 0.8F
                    canu = pdfWrt.DirectContentUnder
                    canu.SaveState()
                    canu.SetGState(extete)
                    canu.AddImage(jpg)
                    canu.RestoreState()

                    ' Skipped when the payment query's first cell is "100". In that case
                    ' pay_tabtime stays 39 and headed_tab1 stays an empty table.
                    If paystab.Rows.Count > 0 And paystab.Rows(0)(0).ToString <> "100" Then
                        Dim ds_pays As New DataSet
                        ds_pays.Tables.Add(New DataTable)
                        ' With no payment row for 'BS' the payment table is empty and
                        ' pay_tabtime is -1, so the dues table is still printed.
                        If paystab.Select("cn = 'BS'").Length > 0 Then headed_tab1 = paystab.Select("cn = 'BS'").CopyToDataTable Else headed_tab1 = paystab.Clone : pay_tabtime = -1

                        If headed_tab1.Rows.Count > 0 Then


                            ' Last index of the 'BS' payment rows, e.g. 3 rows give 2.
                            pay_tabtime = headed_tab1.Rows.Count - 1

                            pdfTable.FlushContent()
                            pdfTable.SetTotalWidth(New Single() {540.0F})
                            pdfTable.LockedWidth = True
                            pdfTable.AddCell(cell)
                            Try
                                ' Draws the title at x 400, y 798, just below the images. Any
                                ' error here is swallowed, so the rest of the report still
                                ' renders.
                                pdfTable.WriteSelectedRows(0, -1, 400, 798, pdfWrt.DirectContent)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' Routes on the two last-row indices. For example, dues 11 and pay 2 go to
                    ' fillduepay, while dues 11 and pay 45 go to fillduepay1.
                    If dues_tabtime > 40 And pay_tabtime > 40 Then

                    ElseIf dues_tabtime > 40 And pay_tabtime <= 40 Then

                    ElseIf dues_tabtime <= 40 And pay_tabtime > 40 Then
                        fillduepay1(_document, pdfWrt, headed_tab, dues_tabtime, pay_tabtime, headed_tab1)
                    ElseIf dues_tabtime <= 40 And pay_tabtime <= 40 Then
                        fillduepay(_document, pdfWrt, headed_tab, dues_tabtime, pay_tabtime, headed_tab1, earlierpsdpaid)
                    End If
                End If
            Catch ex As Exception
                ' If the document is already open, control falls through so the partial report is
                ' still closed and shown.
                MsgBox("Error in preparing report. " & ex.Message)
                If Not _document.IsOpen Then
                    fstr.Close()
                    Exit Sub
                End If
            End Try
        Else
            MsgBox("Error in finding dues records.")
            fstr.Close()
            Exit Sub
        End If
        ' Closing the document finishes the PDF so it can be opened.
        _document.Close()

        ' Starting a process on the .pdf path opens it with the system's default handler for that
        ' file type.
        Dim form_pdf As New System.Diagnostics.Process()
        form_pdf.StartInfo.FileName = fileName
        form_pdf.StartInfo.CreateNoWindow = True
        form_pdf.Start()

    End Sub


End Class
