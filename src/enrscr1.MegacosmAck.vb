' Builds a one-page-start PDF acknowledgement of dues and payments for one enrollment number and
' opens it in the default viewer. A menu click passes current_eno to createACK_Megacosm, which
' copies it into current_regno so that every stored-procedure parameter and the barcode use it.
' The method reads the opening balance, payment rows and dues rows through enrcheck and keeps only
' the 'BS' rows. It then writes the enrollment details, the company logo and a barcode into the
' page header. Finally it hands the dues and payments to fillduepay or fillduepay1, depending on
' how many rows each has.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both the Megacosm and Elnotor menu items run this one handler, so either produces the same
    ''' acknowledgement for current_eno.
    ''' </summary>
    Private Sub MegacosmToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MegacosmToolStripMenuItem1.Click, ElnotorToolStripMenuItem1.Click
        createACK_Megacosm(current_eno)
    End Sub

    ''' <summary>
    ''' enn is copied into current_regno, which the three procedure calls and the barcode then read
    ''' instead of enn.
    ''' </summary>
    Private Sub createACK_Megacosm(ByVal enn)
        Dim dtpt As PdfPCell
        Dim wid() As Single
        Dim FILE_NAME As String
        Dim tmonth1 As String
        Dim document As Document
        Dim writer
        Dim dt, dt1, dtdues, dtdues1, dbal, dtdues2, dtydues As DataTable
        Dim tcount, tcount1 As Integer
        Dim stcount As Integer = 0
        Dim tcount2 As Integer
        tcount = 0
        tcount1 = 0
        Dim fileName
        Dim p1 As Process
        Dim param(0) As SqlParameter
        Dim sno As Integer
        Dim gpath As String
        Dim stt As String
        Dim balfee As String
        Dim pdth2 As Single
        ' Day, month, two-digit year, hour, minute and second with no separators, so two runs
        ' within the same second share a file name.
        FILE_NAME = Now.ToString("ddMMyyHHmmss")
        current_regno = enn
        gpath = System.IO.Path.GetTempPath()
        ' Strips a "file:\" prefix in case the temp path carries one.
        gpath = Replace(gpath, "file:\", "")


        ' Name pattern is <enn>_Ack_Megacosm_<timestamp>.pdf in the temp folder.
        fileName = gpath & enn & "_Ack_Megacosm_" + FILE_NAME + ".pdf"
        ' A4 page with margins of 5 points on the left, right and bottom, and 25 points on top.
        document = New Document(iTextSharp.text.PageSize.A4, 5.0F, 5.0F, 25.0F, 5.0F)
        Dim fs As FileStream
        ' Creating the stream fails if a file of that name is locked, and the method then exits
        ' before any query runs.
        Try
            fs = New FileStream(fileName, FileMode.Create, FileAccess.Write)
            writer = PdfWriter.GetInstance(document, fs)
        Catch ex As Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try

        ' A single-column table, later placed at the absolute position (400, 798) on the 'BS'
        ' page.
        Dim tpt As New PdfPTable(1)
        Dim ph As New Phrase("SUBSCRIPTION REPORT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        dtpt = New PdfPCell(ph)
        wid = New Single() {85, 120, 85, 160}
        dt = New DataTable
        dt1 = New DataTable
        ' Fourteen field labels at indices 0 to 13; prec is sized to match.
        Dim spldet(13) As String
        Dim prec(spldet.Length - 1) As String
        Dim pre As String
        Dim tquery As String
        Dim tcn As String
        Dim myFile As String
        Dim tamt As Integer
        Dim tcscode As String
        Dim i As Integer
        Dim agcode As String
        Dim mqry, agg As String
        Dim fn, ln As String
        Dim birthMonth As String
        Dim fp1, tddno, tstrength, tcourse, tsem As String
        Dim clv, slv, stp As Single
        Dim totq As String
        Dim pdth As Single
        Dim atee As Single
        Dim stxt, astxt As String
        Dim des, cno As String
        Dim dtotal As Single
        Dim mindate, maxdate As String
        Dim minmonth, minyear, maxmonth, maxyear As String
        Dim st As String
        Dim obbalfee As String = ""
        spldet(0) = "Enrollment No."
        spldet(1) = "Registration No."
        spldet(2) = "Student ID"

        spldet(3) = "Enrollment Date"

        spldet(4) = "Name of the Student"
        spldet(5) = "Enrolled by"
        spldet(6) = "Date of Birth"
        spldet(7) = "Sex"
        spldet(8) = "Mobile Number"
        spldet(9) = "Email ID"
        spldet(10) = "Father Name"
        spldet(11) = "Mother Name"
        spldet(12) = "Studycentre"
        spldet(13) = "Mailing Address"
        pre = ""

        dtdues = New DataTable
        dtdues2 = New DataTable

        ' A fresh parameter carrying the same enrollment number is built before each of the three
        ' procedure calls.
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno
        Dim dsbal As New DataTable
        dsbal = enrcheck("sp_getbalance1", param)
        ' obbalfee stays "" when the balance procedure returns no rows; it is passed on only to
        ' fillduepay.
        If dsbal.Rows.Count > 0 Then obbalfee = dsbal.Rows(0)(0).ToString
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno

        dtydues = New DataTable
        dtydues = enrcheck("sp_getpayreport_Megacosm", param)
        ' stcount holds a last index, not a count. A first cell of "100" sets it to 39; otherwise
        ' 5 payment rows give 4.
        If dtydues.Rows.Count > 0 Then
            If dtydues.Rows(0)(0).ToString = "100" Then
                stcount = 39
            Else
                stcount = dtydues.Rows.Count - 1
            End If

        Else
            ' With no payment rows the stream is closed before dues are read, leaving an empty
            ' file on disk and opening no viewer.
            MsgBox("Error in finding payments.")
            fs.Close()
            Exit Sub
        End If
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno

        dtdues1 = New DataTable
        dtdues1 = enrcheck("sp_getduesreport1_Mega", param)
        If dtdues1.Rows.Count > 0 Then
            ' Like stcount, tcount1 is a last index, and it is replaced below by the count of the
            ' filtered 'BS' rows.
            tcount1 = dtdues1.Rows.Count - 1
            Dim ds1 As New DataSet
            ds1.Tables.Add(New DataTable)
            Try
                ' Keeps only the 'BS' dues, ordered by cn then feehead1. CopyToDataTable throws
                ' when nothing matches, so an enrollment without 'BS' dues ends in the catch
                ' below.
                dtdues = dtdues1.Select("cn = 'BS'", "cn, feehead1").CopyToDataTable()
                If dtdues.Rows.Count > 0 Then
                    tcount1 = dtdues.Rows.Count - 1
                    ' Opens the document on first use; otherwise it starts a new page.
                    If document.IsOpen Then
                        document.NewPage()
                    Else

                        document.Open()
                    End If
                    printenrollmentdetails_Megacosm(document, writer, "BS")

                    tpt.FlushContent()
                    ' The logo is cached in the temp folder as MC.png, and the companies table is
                    ' queried only when that file is missing.
                    Dim imageFilePath As String = gpath + "MC.png"
                    If Not System.IO.File.Exists(imageFilePath) Then
                        Dim con As New SqlConnection
                        con.ConnectionString = CN1
                        Dim sda As New SqlDataAdapter("select logo from companies where companycode='MC'", con)
                        sda.SelectCommand.CommandType = CommandType.Text
                        Dim dt_fil As New DataTable
                        sda.Fill(dt_fil)
                        Dim pb As New PictureBox
                        ' The logo column is read as raw image bytes, decoded through GDI+ and
                        ' saved to the cache path.
                        Dim rawtp() As Byte = CType(dt_fil.Rows(0)(0), Byte())
                        Dim mstp As New MemoryStream(rawtp)

                        pb.Image = System.Drawing.Image.FromStream(mstp)

                        Dim bmpfp As System.Drawing.Image = pb.Image
                        bmpfp.Save(imageFilePath)
                        bmpfp.Dispose()
                        pb.Dispose()
                        mstp.Dispose()
                    End If
                    Dim imgfp As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(imageFilePath)
                    ' Scaled to 25% and anchored 30 points from the left and 805 from the bottom,
                    ' near the top of the 842-point-high A4 page.
                    imgfp.ScalePercent(25.0F)
                    imgfp.SetAbsolutePosition(30, 805)
                    ' Drawn at 80% opacity in DirectContentUnder, so the logo sits beneath the
                    ' page's text.
                    Dim g As PdfGState = New PdfGState()
                    g.FillOpacity = 0.8F
                    g.StrokeOpacity = 0.8F
                    With writer.DirectContentUnder
                        .SaveState()
                        .SetGState(g)
                        .AddImage(imgfp)
                        .RestoreState()
                    End With

                    Dim objBitmap As iTextSharp.text.Image
                    ' A barcode of current_regno goes to the top right at (460, 805), scaled to
                    ' 80%.
                    objBitmap = CreateBarcodeImage(current_regno)
                    Dim img1 As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(objBitmap)
                    img1.ScalePercent(80.0F)
                    img1.SetAbsolutePosition(460, 805)
                    Dim g1 As PdfGState = New PdfGState()
                    g1.FillOpacity = 0.8F
                    g1.StrokeOpacity = 0.8F
                    With writer.DirectContentUnder
                        .SaveState()
                        .SetGState(g1)
                        .AddImage(img1)
                        .RestoreState()
                    End With

                    ' Payments are filtered to 'BS' only when the "100" marker is absent. With the
                    ' marker, dtdues2 stays the empty table created earlier and stcount stays 39.
                    If dtydues.Rows.Count > 0 AndAlso dtydues.Rows(0)(0).ToString <> "100" Then
                        Dim ds2dtyd As New DataSet
                        ds2dtyd.Tables.Add(New DataTable)
                        ' With no 'BS' payment rows the payment table is empty and stcount is -1,
                        ' so the dues are still printed.
                        If dtydues.Select("cn = 'BS'").Length > 0 Then dtdues2 = dtydues.Select("cn = 'BS'").CopyToDataTable() Else dtdues2 = dtydues.Clone : stcount = -1
                        ' With filtered rows, stcount becomes their last index; for example, 3
                        ' 'BS' payments give 2.
                        If dtdues2.Rows.Count > 0 Then
                            stcount = dtdues2.Rows.Count - 1
                            tpt.FlushContent()
                            tpt.SetTotalWidth(New Single() {540})
                            tpt.LockedWidth = True
                            Try
                                ' Rows 0 to -1 means all rows, written with their top-left corner
                                ' at (400, 798); any error here is ignored.
                                tpt.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception

                            End Try


                        End If
                    End If
                    ' Routes on the two last indices against 40. When dues exceed 40, neither fill
                    ' routine runs. Payments above 40 with dues at or below 40 go to fillduepay1.
                    ' When both are at or below 40, fillduepay is called with obbalfee; for
                    ' example, the marker value 39 with 10 dues goes there.
                    If tcount1 > 40 And stcount > 40 Then
                    ElseIf tcount1 > 40 And stcount <= 40 Then
                    ElseIf tcount1 <= 40 And stcount > 40 Then

                        fillduepay1(document, writer, dtdues, tcount1, stcount, dtdues2)

                    ElseIf tcount1 <= 40 And stcount <= 40 Then
                        fillduepay(document, writer, dtdues, tcount1, stcount, dtdues2, obbalfee)


                    End If

                Else

                End If
            Catch ex As Exception
                ' Errors from filtering, the logo, the barcode or the fill routines end here; the
                ' stream is closed and no viewer starts.
                MsgBox("Error in creating acknowledgement: " & ex.Message)
                fs.Close()
                Exit Sub
            End Try


        Else
            MsgBox("Error in finding dues records.")
            fs.Close()
            Exit Sub
        End If

        ' Closing finishes the PDF and releases the file stream the writer was given.
        document.Close()

        ' Starting the PDF path opens it with the shell's default handler for .pdf files.
        p1 = New Process
        p1.StartInfo.FileName = fileName
        p1.StartInfo.CreateNoWindow = True
        p1.Start()

    End Sub


End Class
