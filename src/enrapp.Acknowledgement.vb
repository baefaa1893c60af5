' Builds an enrolment report PDF for one enrolment number in the temp folder, then opens it in the
' system's PDF viewer. Payment rows and due rows are each fetched once through enrcheck. The due
' rows are then split by company code in a fixed order: FF, SU, HC, RC, UQ, FL. Each code that has
' dues gets its own page, holding the enrolment details, that company's logo, a reference line
' from its first payment row, and a dues/payments table. The Document is opened only by the first
' such page, so the final IsOpen test tells whether any page was written. companypays supplies
' each page's payment rows, which go on to fillduepay or fillduepay1.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports iTextSharp.text.pdf
Imports System.Drawing
Imports System.Runtime.InteropServices.Marshal
Imports iTextSharp.text.html


Partial Public Class enrapp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes &lt;temp&gt;&lt;enn&gt;_Ack.pdf and opens it in a viewer. enn is untyped, so it
    ''' arrives as Object and is used both in the file name and as the procedure parameter value. A
    ''' failure inside one company's block is reported and that block is abandoned, but the later
    ''' companies are still tried.
    ''' </summary>
    Private Sub createACK(ByVal enn)
        Dim count As Integer = 0

        Dim duecnt As Integer = 0

        ' Both stored procedure calls below read their @eno value from this field rather than from
        ' enn.
        current_regno = enn

        Dim strTempFile2 As String
        strTempFile2 = Path.GetTempPath()
        ' GetTempPath ends with a directory separator, so the file name is appended directly. The
        ' Replace removes any "file:\" text so that a plain file path remains.
        strTempFile2 = Replace(strTempFile2, "file:\", "")
        ' There is one file per enrolment number, overwritten on each run. For example, enn "E123"
        ' gives "<temp>E123_Ack.pdf".
        Dim ack = strTempFile2 & enn & "_Ack.pdf"
        ' A4 page with margins of left 5, right 5, top 25 and bottom 5 points. The logo and the
        ' Ref line are placed by absolute coordinates, so these margins do not move them.
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4, 5, 5, 25, 5)
        Dim writer As Object
        Dim fs As FileStream
        Try
            ' FileMode.Create truncates an earlier report of the same name. It throws when a
            ' viewer still holds that file open, which is the case the message names.
            fs = New FileStream(ack, FileMode.Create, FileAccess.Write)
            ' The writer must be bound to the document before the document is opened. writer is
            ' declared as Object, so DirectContent and DirectContentUnder are resolved at run
            ' time.
            writer = PdfWriter.GetInstance(doc, fs)
        Catch ex As Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try

        Dim ppp As Process
        Dim cell As PdfPCell
        Dim table As PdfPTable
        ' This one-column table carries only the small Ref line. It is reused on every company
        ' page and emptied with FlushContent before each reuse.
        table = New PdfPTable(1)
        Dim phrase1 As New iTextSharp.text.Phrase("ENROLMENT REPORT", iTextSharp.text.FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        cell = New PdfPCell(phrase1)

        Dim paycnt As Integer = 0

        Dim widths(3) As Single
        widths(0) = 85.0 : widths(1) = 120.0 : widths(2) = 85.0 : widths(3) = 160.0
        Dim payt, duet As DataTable
        payt = New DataTable()
        duet = New DataTable
        ' A one-slot parameter array, filled with a fresh @eno parameter before each enrcheck
        ' call.
        Dim param(0) As SqlParameter
        Dim reqp(18) As String
        reqp(0) = "Enrollment No." : reqp(1) = "Registration No." : reqp(2) = "Student ID" : reqp(3) = "Enrollment Date" : reqp(4) = "Name of the Student" : reqp(5) = "Enrolled by" : reqp(6) = "Date of Birth" : reqp(7) = "Sex" : reqp(8) = "Mobile Number" : reqp(9) = "Email ID" : reqp(10) = "Father Name" : reqp(11) = "Mother Name" : reqp(12) = "Program" : reqp(13) = "Studycentre" : reqp(14) = "Feeplan" : reqp(15) = "Admission Batch" : reqp(16) = "Induction Prog." : reqp(17) = "Course Commen." : reqp(18) = "Mailing Address"
        Dim prop(reqp.Length - 1) As String

        Dim m, l As String
        l = ""
        Dim dt As New DataTable()
        Dim dc As New DataTable()

        'get payments
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno
        Dim dp1 As New DataTable
        ' Holds all payment rows for this student across every company. companypays later splits
        ' them per company.
        dp1 = enrcheck("sp_getpayreport", param)
        If dp1.Rows.Count > 0 Then
            ' paycnt holds the last row index (rows minus one), not a row count. Every comparison
            ' with 40 below uses it that way.
            paycnt = dp1.Rows.Count - 1
        End If



        'get dues reports
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno
        Dim dp As New DataTable
        ' A new SqlParameter was built for this second call because a parameter that one command's
        ' collection still holds cannot be added to another collection.
        dp = enrcheck("sp_getduesreport", param)
        If dp.Rows.Count > 0 Then
            ' With no due rows at all, every company block is skipped and the document is never
            ' opened. That leads to the no-dues exit at the end.
            duecnt = dp.Rows.Count - 1


            Dim ds As New DataSet()

            ds.Tables.Add(New DataTable())
            Try
                ' CopyToDataTable throws when the filter matches no rows. A student with no FF
                ' dues therefore goes straight to the Catch and gets no FF page, and the
                ' Rows.Count test below never sees zero. Rows are ordered by feehead1 within the
                ' company.
                duet = dp.Select("cn = 'FF'", "cn, feehead1").CopyToDataTable()

                ' This test always holds once CopyToDataTable has succeeded. duecnt becomes this
                ' company's last due index; for example, 13 FF rows give 12.
                If duet.Rows.Count > 0 Then
                    duecnt = duet.Rows.Count - 1
                    ' The first company with dues opens the document, which starts page one, and
                    ' each later company starts a new page. The document is opened here rather
                    ' than at the start, so a student with no dues is never left with an empty
                    ' PDF.
                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    m = "FF"
                    ' Runs after Open or NewPage, so the details land on this company's own page.
                    printenrollmentdetails(doc, writer, m)
                    ' Clears the Ref row left in the table by the previous company's page.
                    table.FlushContent()

                    ' Logos are cached in the temp folder under the company code. Once the file
                    ' exists, the database is not queried again, so a logo changed in the
                    ' companies table appears only after this file is deleted.
                    Dim imagePath = strTempFile2 & "ff.png"

                    If File.Exists(imagePath) = False Then
                        Dim constr1 = New SqlConnection
                        constr1.ConnectionString = CN1
                        Dim comm = New SqlCommand("select logo from companies where companycode='FF'")
                        comm.Connection = constr1
                        comm.CommandType = CommandType.Text
                        Dim da = New SqlDataAdapter(comm)
                        Dim dt1 = New DataTable
                        ' Fill opens and closes the connection itself, so constr1 is never opened
                        ' explicitly here.
                        da.Fill(dt1)
                        Dim pbox = New PictureBox
                        Dim arrImage() As Byte
                        ' Throws when the company has no row or a null logo. The outer Catch then
                        ' reports the FF page error, and the page already started stays in the
                        ' document.
                        arrImage = dt1.Rows(0).Item(0)
                        Dim mstream = New System.IO.MemoryStream(arrImage)
                        ' Image.FromStream needs its stream open for as long as the image is used.
                        ' The MemoryStream is therefore disposed only after Save has written the
                        ' file.
                        pbox.Image = Image.FromStream(mstream)
                        Dim bm = pbox.Image
                        bm.Save(imagePath)
                        bm.Dispose()
                        pbox.Dispose()
                        mstream.Dispose()
                    End If
                    ' At 40% scale, with the lower-left corner at (30, 805) points, the logo sits
                    ' near the top of the 842-point-high A4 page.
                    Dim logo1 = iTextSharp.text.Image.GetInstance(imagePath)
                    logo1.ScalePercent(40)
                    logo1.SetAbsolutePosition(30, 805)
                    Dim gState1 As PdfGState = New PdfGState()

                    gState1.FillOpacity = 0.8F
                    gState1.StrokeOpacity = 0.8F
                    ' The under-content layer lies beneath the page's normal text, so the details
                    ' printed earlier stay readable over the 80% opaque logo.
                    Dim over1 = writer.DirectContentUnder

                    ' SaveState and RestoreState keep the 0.8 opacity from applying to anything
                    ' drawn later on the under layer.
                    over1.SaveState()
                    over1.SetGState(gState1)
                    over1.AddImage(logo1)
                    over1.RestoreState()

                    ' When the student has no payments at all, payt keeps the empty table created
                    ' at the start and paycnt stays 0, so the dues table is still drawn through
                    ' fillduepay.
                    If dp1.Rows.Count > 0 Then
                        Dim ds7 As New DataSet()
                        ds7.Tables.Add(New DataTable())
                        ' When FF has no payment rows, one blank row stands in for them so the
                        ' dues table for this page is still drawn.
                        payt = companypays(dp1, "FF")
                        ' companypays always returns at least one row, so this test holds whenever
                        ' dp1 has any rows. With only the blank row, paycnt is 0.
                        If payt.Rows.Count > 0 Then
                            paycnt = payt.Rows.Count - 1
                            table.FlushContent()
                            ' WriteSelectedRows needs a fixed total width, hence the locked
                            ' 540-point width.
                            table.SetTotalWidth(New Single() {540.0F})
                            table.LockedWidth = True
                            ' The Ref text is the seventh column of the company's first payment
                            ' row. For the blank row that column is DBNull, whose ToString is
                            ' empty, so only "Ref : " prints.
                            phrase1 = New iTextSharp.text.Phrase("Ref : " & payt.Rows(0).Item(6).ToString, iTextSharp.text.FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phrase1)
                            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                            table.AddCell(cell)

                            Try

                                ' Rows 0 to -1 selects every row. The table's top-left corner is
                                ' placed at x 400, y 798, just below the logo's lower edge. Any
                                ' drawing error is swallowed so that the dues table still follows.
                                table.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception


                            End Try

                        End If
                    End If
                    ' Both values are last indexes, so the limit of 40 means 41 rows. When dues
                    ' exceed 41 rows, neither fill method runs and the page keeps only the
                    ' details, logo and Ref line. For example, 13 dues and 45 payments give 12 and
                    ' 44, so fillduepay1 is used; 41 of each give 40 and 40, so fillduepay is
                    ' used.
                    If duecnt > 40 And paycnt > 40 Then
                    ElseIf duecnt > 40 And paycnt <= 40 Then
                    ElseIf duecnt <= 40 And paycnt > 40 Then
                        fillduepay1(doc, writer, duet, duecnt, paycnt, payt)
                    ElseIf duecnt <= 40 And paycnt <= 40 Then
                        fillduepay(doc, writer, duet, duecnt, paycnt, payt)
                    End If

                End If
            Catch ex As Exception
                ' Re-checks for FF dues, so the exception raised for an empty selection stays
                ' silent and only a failure on a real FF page is shown.
                If dp.Select("cn = 'FF'").Length > 0 Then
                    MsgBox("Error in preparing the FF page of the report: " & ex.Message)
                End If
            End Try
            ds = New DataSet()

            ds.Tables.Add(New DataTable())
            Try
                ' SU page. It follows the same steps as FF, including the logo cache and the Ref
                ' line.
                duet = dp.Select("cn = 'SU'", "cn, feehead1").CopyToDataTable()
                If duet.Rows.Count > 0 Then
                    duecnt = duet.Rows.Count - 1
                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    m = "SU"
                    printenrollmentdetails(doc, writer, m)
                    table.FlushContent()

                    Dim imagePath = strTempFile2 & "SU.png"

                    If File.Exists(imagePath) = False Then
                        Dim constr1 = New SqlConnection
                        constr1.ConnectionString = CN1
                        Dim comm = New SqlCommand("select logo from companies where companycode='SU'")
                        comm.Connection = constr1
                        comm.CommandType = CommandType.Text
                        Dim da = New SqlDataAdapter(comm)
                        Dim dt1 = New DataTable
                        da.Fill(dt1)
                        Dim pbox = New PictureBox
                        Dim arrImage() As Byte
                        arrImage = dt1.Rows(0).Item(0)
                        Dim mstream = New System.IO.MemoryStream(arrImage)
                        pbox.Image = Image.FromStream(mstream)
                        Dim bm = pbox.Image
                        bm.Save(imagePath)
                        bm.Dispose()
                        pbox.Dispose()
                        mstream.Dispose()
                    End If
                    Dim logo1 = iTextSharp.text.Image.GetInstance(imagePath)
                    ' SU's logo is drawn at 30%; every other company's logo is drawn at 40%.
                    logo1.ScalePercent(30)
                    logo1.SetAbsolutePosition(30, 805)
                    Dim gState1 As PdfGState = New PdfGState()

                    gState1.FillOpacity = 0.8F
                    gState1.StrokeOpacity = 0.8F
                    Dim over1 = writer.DirectContentUnder

                    over1.SaveState()
                    over1.SetGState(gState1)
                    over1.AddImage(logo1)
                    over1.RestoreState()

                    If dp1.Rows.Count > 0 Then
                        Dim ds7 As New DataSet()
                        ds7.Tables.Add(New DataTable())
                        payt = companypays(dp1, "SU")
                        If payt.Rows.Count > 0 Then
                            paycnt = payt.Rows.Count - 1
                            table.FlushContent()
                            table.SetTotalWidth(New Single() {540.0F})
                            table.LockedWidth = True
                            phrase1 = New iTextSharp.text.Phrase("Ref : " & payt.Rows(0).Item(6).ToString, iTextSharp.text.FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phrase1)
                            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                            table.AddCell(cell)

                            Try

                                table.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception


                            End Try

                        End If
                    End If
                End If
                ' Here the branch sits outside the row-count test. CopyToDataTable has already
                ' guaranteed at least one row, so the behaviour matches the other blocks.
                If duecnt > 40 And paycnt > 40 Then
                ElseIf duecnt > 40 And paycnt <= 40 Then
                ElseIf duecnt <= 40 And paycnt > 40 Then
                    fillduepay1(doc, writer, duet, duecnt, paycnt, payt)
                ElseIf duecnt <= 40 And paycnt <= 40 Then
                    fillduepay(doc, writer, duet, duecnt, paycnt, payt)
                End If
            Catch ex As Exception
                ' As for FF, a missing SU selection stays silent; only a failure on an SU page
                ' with dues shows a message.
                If dp.Select("cn = 'SU'").Length > 0 Then MsgBox("Error in preparing the SU page of the report: " & ex.Message)
            End Try
            ds = New DataSet()

            ds.Tables.Add(New DataTable())
            Try
                ' HC page, same steps as FF, with its logo cached as HC.png.
                duet = dp.Select("cn = 'HC'", "cn, feehead1").CopyToDataTable()

                If duet.Rows.Count > 0 Then
                    duecnt = duet.Rows.Count - 1
                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    m = "HC"
                    printenrollmentdetails(doc, writer, m)
                    table.FlushContent()

                    Dim imagePath = strTempFile2 & "HC.png"

                    If File.Exists(imagePath) = False Then
                        Dim constr1 = New SqlConnection
                        constr1.ConnectionString = CN1
                        Dim comm = New SqlCommand("select logo from companies where companycode='HC'")
                        comm.Connection = constr1
                        comm.CommandType = CommandType.Text
                        Dim da = New SqlDataAdapter(comm)
                        Dim dt1 = New DataTable
                        da.Fill(dt1)
                        Dim pbox = New PictureBox
                        Dim arrImage() As Byte
                        arrImage = dt1.Rows(0).Item(0)
                        Dim mstream = New System.IO.MemoryStream(arrImage)
                        pbox.Image = Image.FromStream(mstream)
                        Dim bm = pbox.Image
                        bm.Save(imagePath)
                        bm.Dispose()
                        pbox.Dispose()
                        mstream.Dispose()
                    End If
                    Dim logo1 = iTextSharp.text.Image.GetInstance(imagePath)
                    logo1.ScalePercent(40)
                    logo1.SetAbsolutePosition(30, 805)
                    Dim gState1 As PdfGState = New PdfGState()

                    gState1.FillOpacity = 0.8F
                    gState1.StrokeOpacity = 0.8F
                    Dim over1 = writer.DirectContentUnder

                    over1.SaveState()
                    over1.SetGState(gState1)
                    over1.AddImage(logo1)
                    over1.RestoreState()

                    If dp1.Rows.Count > 0 Then
                        Dim ds7 As New DataSet()
                        ds7.Tables.Add(New DataTable())
                        ' payt and paycnt are overwritten for each company whenever payments
                        ' exist, so the fill call never sees another company's payments.
                        payt = companypays(dp1, "HC")
                        If payt.Rows.Count > 0 Then
                            paycnt = payt.Rows.Count - 1
                            table.FlushContent()
                            table.SetTotalWidth(New Single() {540.0F})
                            table.LockedWidth = True
                            phrase1 = New iTextSharp.text.Phrase("Ref : " & payt.Rows(0).Item(6).ToString, iTextSharp.text.FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phrase1)
                            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                            table.AddCell(cell)

                            Try

                                table.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception


                            End Try

                        End If
                    End If
                    If duecnt > 40 And paycnt > 40 Then
                    ElseIf duecnt > 40 And paycnt <= 40 Then
                    ElseIf duecnt <= 40 And paycnt > 40 Then
                        fillduepay1(doc, writer, duet, duecnt, paycnt, payt)
                    ElseIf duecnt <= 40 And paycnt <= 40 Then
                        fillduepay(doc, writer, duet, duecnt, paycnt, payt)
                    End If
                End If
            Catch ex As Exception
                ' Silent when HC has no dues, as for FF.
                If dp.Select("cn = 'HC'").Length > 0 Then MsgBox("Error in preparing the HC page of the report: " & ex.Message)
            End Try
            ds = New DataSet()

            ds.Tables.Add(New DataTable())
            Try
                ' RC page, same steps as FF.
                duet = dp.Select("cn = 'RC'", "cn, feehead1").CopyToDataTable()
                If duet.Rows.Count > 0 Then
                    duecnt = duet.Rows.Count - 1
                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    m = "RC"
                    printenrollmentdetails(doc, writer, m)
                    table.FlushContent()

                    Dim imagePath = strTempFile2 & "RC.png"

                    If File.Exists(imagePath) = False Then
                        Dim constr1 = New SqlConnection
                        constr1.ConnectionString = CN1
                        Dim comm = New SqlCommand("select logo from companies where companycode='RC'")
                        comm.Connection = constr1
                        comm.CommandType = CommandType.Text
                        Dim da = New SqlDataAdapter(comm)
                        Dim dt1 = New DataTable
                        da.Fill(dt1)
                        Dim pbox = New PictureBox
                        Dim arrImage() As Byte
                        arrImage = dt1.Rows(0).Item(0)
                        Dim mstream = New System.IO.MemoryStream(arrImage)
                        pbox.Image = Image.FromStream(mstream)
                        Dim bm = pbox.Image
                        bm.Save(imagePath)
                        bm.Dispose()
                        pbox.Dispose()
                        mstream.Dispose()
                    End If
                    Dim logo1 = iTextSharp.text.Image.GetInstance(imagePath)
                    logo1.ScalePercent(40)
                    logo1.SetAbsolutePosition(30, 805)
                    Dim gState1 As PdfGState = New PdfGState()

                    gState1.FillOpacity = 0.8F
                    gState1.StrokeOpacity = 0.8F
                    Dim over1 = writer.DirectContentUnder

                    over1.SaveState()
                    over1.SetGState(gState1)
                    over1.AddImage(logo1)
                    over1.RestoreState()

                    If dp1.Rows.Count > 0 Then
                        Dim ds7 As New DataSet()
                        ds7.Tables.Add(New DataTable())
                        ' Each call returns a new table, so the RC page holds only RC payments or
                        ' the single blank row.
                        payt = companypays(dp1, "RC")

                        If payt.Rows.Count > 0 Then
                            paycnt = payt.Rows.Count - 1
                            table.FlushContent()
                            table.SetTotalWidth(New Single() {540.0F})
                            table.LockedWidth = True
                            phrase1 = New iTextSharp.text.Phrase("Ref : " & payt.Rows(0).Item(6).ToString, iTextSharp.text.FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phrase1)
                            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                            table.AddCell(cell)

                            Try

                                table.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception


                            End Try

                        End If
                    End If
                    If duecnt > 40 And paycnt > 40 Then
                    ElseIf duecnt > 40 And paycnt <= 40 Then
                    ElseIf duecnt <= 40 And paycnt > 40 Then
                        fillduepay1(doc, writer, duet, duecnt, paycnt, payt)
                    ElseIf duecnt <= 40 And paycnt <= 40 Then
                        fillduepay(doc, writer, duet, duecnt, paycnt, payt)
                    End If
                End If
            Catch ex As Exception
                ' Silent when RC has no dues, as for FF.
                If dp.Select("cn = 'RC'").Length > 0 Then MsgBox("Error in preparing the RC page of the report: " & ex.Message)
            End Try
            ds = New DataSet()

            ds.Tables.Add(New DataTable())
            Try
                ' UQ page, same steps as FF.
                duet = dp.Select("cn = 'UQ'", "cn, feehead1").CopyToDataTable()

                If duet.Rows.Count > 0 Then
                    duecnt = duet.Rows.Count - 1
                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    m = "UQ"
                    printenrollmentdetails(doc, writer, m)
                    table.FlushContent()

                    Dim imagePath = strTempFile2 & "UQ.png"

                    If File.Exists(imagePath) = False Then
                        Dim constr1 = New SqlConnection
                        constr1.ConnectionString = CN1
                        Dim comm = New SqlCommand("select logo from companies where companycode='UQ'")
                        comm.Connection = constr1
                        comm.CommandType = CommandType.Text
                        Dim da = New SqlDataAdapter(comm)
                        Dim dt1 = New DataTable
                        da.Fill(dt1)
                        Dim pbox = New PictureBox
                        Dim arrImage() As Byte
                        arrImage = dt1.Rows(0).Item(0)
                        Dim mstream = New System.IO.MemoryStream(arrImage)
                        pbox.Image = Image.FromStream(mstream)
                        Dim bm = pbox.Image
                        bm.Save(imagePath)
                        bm.Dispose()
                        pbox.Dispose()
                        mstream.Dispose()
                    End If
                    Dim logo1 = iTextSharp.text.Image.GetInstance(imagePath)
                    logo1.ScalePercent(40)
                    logo1.SetAbsolutePosition(30, 805)
                    Dim gState1 As PdfGState = New PdfGState()

                    gState1.FillOpacity = 0.8F
                    gState1.StrokeOpacity = 0.8F
                    Dim over1 = writer.DirectContentUnder

                    over1.SaveState()
                    over1.SetGState(gState1)
                    over1.AddImage(logo1)
                    over1.RestoreState()

                    If dp1.Rows.Count > 0 Then
                        Dim ds7 As New DataSet()
                        ds7.Tables.Add(New DataTable())
                        payt = companypays(dp1, "UQ")

                        If payt.Rows.Count > 0 Then
                            paycnt = payt.Rows.Count - 1
                            table.FlushContent()
                            table.SetTotalWidth(New Single() {540.0F})
                            table.LockedWidth = True
                            phrase1 = New iTextSharp.text.Phrase("Ref : " & payt.Rows(0).Item(6).ToString, iTextSharp.text.FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phrase1)
                            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                            table.AddCell(cell)

                            Try

                                table.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)
                            Catch ex As Exception


                            End Try

                        End If
                    End If
                    If duecnt > 40 And paycnt > 40 Then
                    ElseIf duecnt > 40 And paycnt <= 40 Then
                    ElseIf duecnt <= 40 And paycnt > 40 Then
                        fillduepay1(doc, writer, duet, duecnt, paycnt, payt)
                    ElseIf duecnt <= 40 And paycnt <= 40 Then
                        fillduepay(doc, writer, duet, duecnt, paycnt, payt)
                    End If
                End If
            Catch ex As Exception
                ' Silent when UQ has no dues, as for FF.
                If dp.Select("cn = 'UQ'").Length > 0 Then MsgBox("Error in preparing the UQ page of the report: " & ex.Message)
            End Try
            ds = New DataSet()

            ds.Tables.Add(New DataTable())
            Try
                ' FL is the last code handled. Due rows with any code other than these six never
                ' get a page.
                duet = dp.Select("cn = 'FL'", "cn, feehead1").CopyToDataTable()

                If duet.Rows.Count > 0 Then
                    duecnt = duet.Rows.Count - 1
                    If doc.IsOpen Then
                        doc.NewPage()
                    Else
                        doc.Open()
                    End If
                    m = "FL"
                    printenrollmentdetails(doc, writer, m)
                    table.FlushContent()

                    Dim imagePath = strTempFile2 & "FL.png"

                    If File.Exists(imagePath) = False Then
                        Dim constr1 = New SqlConnection
                        constr1.ConnectionString = CN1
                        Dim comm = New SqlCommand("select logo from companies where companycode='FL'")
                        comm.Connection = constr1
                        comm.CommandType = CommandType.Text
                        Dim da = New SqlDataAdapter(comm)
                        Dim dt1 = New DataTable
                        da.Fill(dt1)
                        Dim pbox = New PictureBox
                        Dim arrImage() As Byte
                        arrImage = dt1.Rows(0).Item(0)
                        Dim mstream = New System.IO.MemoryStream(arrImage)
                        pbox.Image = Image.FromStream(mstream)
                        Dim bm = pbox.Image
                        bm.Save(imagePath)
                        bm.Dispose()
                        pbox.Dispose()
                        mstream.Dispose()
                    End If
                    Dim logo1 = iTextSharp.text.Image.GetInstance(imagePath)
                    logo1.ScalePercent(40)
                    logo1.SetAbsolutePosition(30, 805)
                    Dim gState1 As PdfGState = New PdfGState()

                    gState1.FillOpacity = 0.8F
                    gState1.StrokeOpacity = 0.8F
                    Dim over1 = writer.DirectContentUnder

                    over1.SaveState()
                    over1.SetGState(gState1)
                    over1.AddImage(logo1)
                    over1.RestoreState()

                    If dp1.Rows.Count > 0 Then
                        Dim ds7 As New DataSet()
                        ds7.Tables.Add(New DataTable())
                        payt = companypays(dp1, "FL")

                        If payt.Rows.Count > 0 Then
                            paycnt = payt.Rows.Count - 1
                            table.FlushContent()
                            table.SetTotalWidth(New Single() {540.0F})
                            table.LockedWidth = True
                            phrase1 = New iTextSharp.text.Phrase("Ref : " & payt.Rows(0).Item(6).ToString, iTextSharp.text.FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            cell = New PdfPCell(phrase1)
                            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                            cell.Border = PdfPCell.NO_BORDER
                            cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                            table.AddCell(cell)
                            Try

                                table.WriteSelectedRows(0, -1, 400, 798, writer.DirectContent)

                            Catch ex As Exception

                            End Try

                        End If
                    End If

                    If duecnt > 40 And paycnt > 40 Then
                    ElseIf duecnt > 40 And paycnt <= 40 Then
                    ElseIf duecnt <= 40 And paycnt > 40 Then
                        fillduepay1(doc, writer, duet, duecnt, paycnt, payt)
                    ElseIf duecnt <= 40 And paycnt <= 40 Then
                        fillduepay(doc, writer, duet, duecnt, paycnt, payt)

                    End If
                End If
            Catch ex As Exception
                ' Silent when FL has no dues, as for FF.
                If dp.Select("cn = 'FL'").Length > 0 Then MsgBox("Error in preparing the FL page of the report: " & ex.Message)
            End Try
        End If


        ' A document never opened cannot be closed; its empty file is removed instead.
        If Not doc.IsOpen Then
            ' The FileStream still holds the file, so it is closed before File.Delete can remove
            ' it.
            fs.Close()
            File.Delete(ack)
            MsgBox("No dues found for this enrolment number. The report was not created.")
            Exit Sub
        End If
        ' Closing the document writes out the finished PDF before the viewer is started on it.
        doc.Close()

        ppp = New Process()
        ppp.StartInfo.FileName = ack
        ppp.StartInfo.CreateNoWindow = True
        ' Starting a Process on the .pdf path opens the file in whatever program the system
        ' associates with PDF files.
        ppp.Start()

    End Sub

    ''' <summary>
    ''' The payment rows of company cn, or one blank row (the total line fillduepay draws) when it has none.
    ''' </summary>
    Private Function companypays(ByVal dp1 As DataTable, ByVal cn As String) As DataTable
        ' The filter uses the same cn column that the dues rows are split on in createACK.
        Dim rows() As DataRow = dp1.Select("cn = '" & cn & "'")
        ' CopyToDataTable keeps the source columns, so Item(6) in createACK reads the same column
        ' position as in dp1.
        If rows.Length > 0 Then Return rows.CopyToDataTable
        ' Clone copies the columns without any rows. The added row holds each column's default,
        ' which is DBNull unless a default is set, so createACK gets a one-row table and paycnt 0.
        companypays = dp1.Clone
        companypays.Rows.Add(companypays.NewRow)
    End Function

End Class
