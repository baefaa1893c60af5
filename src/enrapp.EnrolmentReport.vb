' Builds one page of an enrolment report for the student held in current_regno, written into an
' iTextSharp document that the caller supplies. Student and program fields come from one
' stored-procedure row. Two further lookups expand the study centre and program codes, and the
' fields are laid out in a four-column grid beside a photo. The photo is read from a file in the
' temp folder when one exists, otherwise from the database, with a placeholder photo as fallback.
' The header banners and the details block flow through doc1.Add. The notes, print stamp and
' company address are written at fixed page coordinates through writer.DirectContent, so they land
' in the same place whatever the height of the flowed content.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail

Partial Public Class enrapp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' doc1 and writer are untyped, so their Add and DirectContent members are bound at run time.
    ''' ccode only selects the company address printed last. The method returns early, with only the
    ''' header table added, when the report procedure yields no row or an error text.
    ''' </summary>
    Private Sub printenrollmentdetails(ByRef doc1, ByRef writer, ByVal ccode)
        Dim ltrtxt As String
        Dim cell As PdfPCell
        Dim tmpcell As PdfPCell
        ' ltrtbl is a one-column, 540-point banner table reused throughout. Each banner is added
        ' and emitted, then FlushContent removes its rows before the next banner goes in.
        Dim ltrtbl As New PdfPTable(1)
        ltrtbl.SetTotalWidth(New Single() {540.0F})
        ltrtbl.LockedWidth = True
        ltrtbl.DefaultCell.Border = PdfPCell.NO_BORDER
        ltrtbl.DefaultCell.BorderWidth = 0
        Dim ltrp As Phrase
        ltrp = New Phrase("ENROLMENT  REPORT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New Color(196, 23, 27)))
        cell = New PdfPCell(ltrp)
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        ' tmpcell copies cell after its border widths are already zero. The NO_BORDER set on cell
        ' after the copy affects only cell, which is then replaced.
        tmpcell = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        tmpcell.Colspan = 4
        tmpcell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
        ltrtbl.AddCell(tmpcell)
        ltrp = New Phrase("Student & Program Details", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(ltrp)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingBottom = 5.0F
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        ltrtbl.AddCell(cell)
        doc1.Add(ltrtbl)

        ' ltrtbl1 holds one row of two nested tables: the 450-point details grid and the 80-point
        ' photo column, scaled proportionally into 530 points.
        Dim ltrtbl1 As New PdfPTable(New Single() {450.0F, 80.0F})
        ltrtbl1.TotalWidth = 530.0F
        ltrtbl1.LockedWidth = True
        ' Four columns (label, value, label, value) whose widths sum to the locked 450 points.
        Dim ltrtbl11 As New PdfPTable(New Single() {85.0F, 120.0F, 85.0F, 160.0F})
        ltrtbl11.TotalWidth = 450.0F
        ltrtbl11.LockedWidth = True
        ltrtbl11.DefaultCell.Border = PdfPCell.TOP_BORDER
        ltrtbl11.DefaultCell.BorderWidth = 1

        ' The 19 labels. detailvalue is filled slot for slot, and the two layout loops below
        ' depend on this order: slots 0 to 11 pair up two per row, and slots 12 to 18 get a full
        ' row each.
        Dim details() As String = {"Enrollment No.", "Registration No.", "Student ID", "Enrollment Date", "Name of the Student", "Enrolled by", "Date of Birth", "Sex", "Mobile Number", "Email ID", "Father Name", "Mother Name", "Program", "Studycentre", "Feeplan", "Admission Batch", "Induction Prog.", "Course Commen.", "Mailing Address"}
        Dim detailvalue(details.Length - 1) As String

        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno

        Dim rdt As New DataTable
        rdt = enrcheck("sp_getenoreport", param)
        ' If the procedure returns no row, the page stops after the header table, as on an error.
        If rdt.Rows.Count > 0 Then
            ' A first column containing the text Error anywhere is treated as a failure message
            ' from the procedure rather than as data.
            If InStr(rdt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(rdt.Rows(0)(0).ToString)
                Exit Sub
            Else
                ' Result columns are not in label order, so each assignment maps a column index to
                ' a label slot; for example, column 13 feeds Name of the Student in slot 4 and
                ' column 12 feeds Enrollment Date in slot 3.
                detailvalue(0) = rdt.Rows(0)(0).ToString
                detailvalue(1) = rdt.Rows(0)(1).ToString
                detailvalue(2) = rdt.Rows(0)(2).ToString
                Try
                    ' The text is parsed with the current culture and reformatted as two-digit
                    ' day, abbreviated month and four-digit year. A blank or unparseable value
                    ' leaves the field empty instead of aborting the report.
                    detailvalue(3) = Convert.ToDateTime(rdt.Rows(0)(12).ToString).ToString("dd-MMM-yyyy")
                Catch ex As Exception
                    detailvalue(3) = ""
                End Try

                detailvalue(4) = rdt.Rows(0)(13).ToString
                detailvalue(5) = rdt.Rows(0)(5).ToString

                Try
                    detailvalue(6) = Convert.ToDateTime(rdt.Rows(0)(17).ToString).ToString("dd-MMM-yyyy")
                Catch ex As Exception
                    detailvalue(6) = ""
                End Try

                detailvalue(7) = rdt.Rows(0)(18).ToString
                detailvalue(8) = rdt.Rows(0)(19).ToString
                detailvalue(9) = rdt.Rows(0)(20).ToString
                detailvalue(10) = rdt.Rows(0)(14).ToString
                detailvalue(11) = rdt.Rows(0)(15).ToString
                detailvalue(12) = rdt.Rows(0)(7).ToString
                detailvalue(13) = rdt.Rows(0)(6).ToString
                detailvalue(14) = rdt.Rows(0)(3).ToString
                detailvalue(15) = rdt.Rows(0)(8).ToString
                detailvalue(16) = rdt.Rows(0)(9).ToString
                detailvalue(17) = rdt.Rows(0)(10).ToString
                detailvalue(18) = rdt.Rows(0)(16).ToString
            End If
        Else
            Exit Sub
        End If


        ' The single-element param array is refilled before each procedure call, so every lookup
        ' takes exactly one parameter.
        param(0) = New SqlParameter
        param(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = rdt.Rows(0)(6).ToString
        Dim rdtsc As New DataTable
        rdtsc = enrcheck("sp_getscnamef", param)
        Dim coursecomencement As String = ""
        ' When the name lookup finds a row, the bare code from column 6 becomes code-name; for
        ' example, SC01 and Central give SC01-Central. With no row, the bare code stays.
        If rdtsc.Rows.Count > 0 Then
            detailvalue(13) = rdt.Rows(0)(6).ToString & "-" & rdtsc.Rows(0)(0).ToString
        End If

        Dim rdtpc As New DataTable
        param(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = rdt.Rows(0)(7).ToString
        rdtpc = enrcheck("sp_getpcnamef", param)
        ' The program code from column 7 is expanded the same way.
        If rdtpc.Rows.Count > 0 Then
            detailvalue(12) = rdt.Rows(0)(7).ToString & "-" & rdtpc.Rows(0)(0)

        End If


        ' i takes 0, 2, 4, 6, 8 and 10, so six rows each show two label/value pairs, i and i+1,
        ' covering slots 0 to 11.
        For i = 0 To 11 Step 2
            ltrp = New Phrase(details(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
            cell = New PdfPCell(ltrp)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            ltrtbl11.AddCell(cell)
            ltrp = New Phrase(detailvalue(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
            cell = New PdfPCell(ltrp)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            ltrtbl11.AddCell(cell)
            ltrp = New Phrase(details(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
            cell = New PdfPCell(ltrp)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            ltrtbl11.AddCell(cell)
            ltrp = New Phrase(detailvalue(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
            cell = New PdfPCell(ltrp)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            ltrtbl11.AddCell(cell)
        Next

        ' Slots 12 to 18 take one row each: the label cell plus a value cell spanning the other
        ' three columns. This gives longer texts, such as the mailing address, 365 points of width
        ' (120 + 85 + 160).
        For i = 12 To 18
            ltrp = New Phrase(details(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
            cell = New PdfPCell(ltrp)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            ltrtbl11.AddCell(cell)
            ltrp = New Phrase(detailvalue(i), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
            cell = New PdfPCell(ltrp)
            cell.Colspan = 3
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            ltrtbl11.AddCell(cell)
        Next

        ' ltrtbl12 is the single-column photo holder nested in the second cell of ltrtbl1.
        Dim ltrtbl12 As New PdfPTable(1)
        ltrtbl12.TotalWidth = 76.0F
        ltrtbl12.LockedWidth = True
        ltrtbl12.HorizontalAlignment = Element.ALIGN_RIGHT


        ' Photos are kept in the temp folder under the regno with a .jpg extension. The existence
        ' check below decides whether the database is queried at all.
        Dim imgpath As String = System.IO.Path.GetTempPath()
        imgpath = Replace(imgpath, "file:\", "")
        Dim imgfile = imgpath & current_regno & ".jpg"

        If Not File.Exists(imgfile) Then
            Dim connection As New SqlConnection("Server=sqlhost.example;Database=Solrenor_azure;User ID=<user>;Password=<password>;Trusted_connection=false;")
            ' The query walks from regno to sid to username to reach the photo column. Its
            ' Connection is replaced just below by OpenConnection, so the query runs on that
            ' connection.
            Dim cmd As SqlCommand = New System.Data.SqlClient.SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username in (select username from [solrenor_azure].[dbo].usermaster where  sid in (select sid from sovereign.dbo.registration where regno=@regno))", connection)
            cmd.Parameters.AddWithValue("@regno", current_regno)
            cmd.Connection = OpenConnection()
            Dim img As Byte()
            img = Nothing
            Dim photoQueryFailed As Boolean = False
            ' Any exception from the query, or from converting its result to a byte array, sets
            ' photoQueryFailed and leaves img as Nothing. Control then goes to the placeholder
            ' branch, just as when no row matches.
            Try
                img = cmd.ExecuteScalar
            Catch ex As Exception
                photoQueryFailed = True
            End Try

            If Not img Is Nothing Then

                ' The bytes are decoded to an image and saved to the temp file, which iTextSharp
                ' then reads back to build the PDF image.
                Using ms As New System.IO.MemoryStream(img, 0, img.Length)
                    ms.Write(img, 0, img.Length)
                    Dim image As System.Drawing.Image = System.Drawing.Image.FromStream(ms, True)
                    Dim imgpath1 As String = System.IO.Path.GetTempPath()
                    imgpath1 = Replace(imgpath1, "file:\", "")
                    imgfile = imgpath1 & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                    image.Save(imgfile)
                    Dim intergraph1 As iTextSharp.text.Image = DirectCast(iTextSharp.text.Image.GetInstance(imgfile), iTextSharp.text.Image)

                    ' The True argument makes iTextSharp scale the image to fit the cell width, so
                    ' the photo is sized by the 76-point holder table.
                    tmpcell = New PdfPCell(intergraph1, True)
                    tmpcell.Padding = 2
                    tmpcell.Colspan = 8
                    tmpcell.Border = PdfPCell.NO_BORDER
                    tmpcell.BorderWidth = 0
                    tmpcell.BorderWidthLeft = 0
                    tmpcell.BorderWidthRight = 0
                    tmpcell.BorderWidthTop = 0
                    tmpcell.BorderWidthBottom = 0
                    tmpcell.HorizontalAlignment = Element.ALIGN_RIGHT
                    tmpcell.VerticalAlignment = Element.ALIGN_TOP

                    ltrtbl12.AddCell(tmpcell)

                    ' The details grid is added to ltrtbl1 together with a photo, in each of the
                    ' three branches, or alone when the placeholder fails.
                    ltrtbl1.DefaultCell.Border = PdfPCell.NO_BORDER
                    ltrtbl1.DefaultCell.BorderWidth = 0
                    ' Adding a PdfPTable as a cell nests it using the DefaultCell settings, which
                    ' is why the borders are cleared just before.
                    ltrtbl1.AddCell(ltrtbl11)
                    ltrtbl1.AddCell(ltrtbl12)
                End Using

            Else
                ' The placeholder photo belongs to user 'dummy' but is cached under this student's
                ' regno, unless the student's query failed. Later prints keep showing it until the
                ' temp file is removed.
                cmd = New System.Data.SqlClient.SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username='dummy'", connection)
                cmd.Connection = OpenConnection()
                img = Nothing
                ' If the placeholder also fails, the details grid is added to ltrtbl1 without a
                ' photo.
                Try
                    img = cmd.ExecuteScalar
                    ' If ExecuteScalar returned Nothing, img.Length throws here and the Catch
                    ' below takes over.
                    Using ms As New System.IO.MemoryStream(img, 0, img.Length)
                        ms.Write(img, 0, img.Length)
                        Dim image As System.Drawing.Image = System.Drawing.Image.FromStream(ms, True)
                        Dim imgpath1 As String = System.IO.Path.GetTempPath()
                        imgpath1 = Replace(imgpath1, "file:\", "")
                        imgfile = imgpath1 & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                        ' When the student's own query threw, the placeholder is saved as
                        ' dummy.jpg instead of under the regno.
                        If photoQueryFailed Then imgfile = imgpath1 & IO.Path.DirectorySeparatorChar & "dummy.jpg"
                        image.Save(imgfile)
                        Dim intergraph1 As iTextSharp.text.Image = DirectCast(iTextSharp.text.Image.GetInstance(imgfile), iTextSharp.text.Image)

                        tmpcell = New PdfPCell(intergraph1, True)
                        tmpcell.Padding = 2
                        tmpcell.Colspan = 10
                        tmpcell.Border = PdfPCell.NO_BORDER
                        tmpcell.BorderWidth = 0
                        tmpcell.BorderWidthLeft = 0
                        tmpcell.BorderWidthRight = 0
                        tmpcell.BorderWidthTop = 0
                        tmpcell.BorderWidthBottom = 0
                        tmpcell.HorizontalAlignment = Element.ALIGN_RIGHT
                        tmpcell.VerticalAlignment = Element.ALIGN_TOP

                        ltrtbl12.AddCell(tmpcell)

                        ltrtbl1.DefaultCell.Border = PdfPCell.NO_BORDER
                        ltrtbl1.DefaultCell.BorderWidth = 0
                        ltrtbl1.AddCell(ltrtbl11)
                        ltrtbl1.AddCell(ltrtbl12)
                    End Using
                Catch ex As Exception
                    ltrtbl1.DefaultCell.Border = PdfPCell.NO_BORDER
                    ltrtbl1.DefaultCell.BorderWidth = 0
                    ltrtbl1.AddCell(ltrtbl11)
                    ' The empty cell completes the two-cell row. iTextSharp leaves an incomplete
                    ' last row out of the output, so without it the details grid would not print.
                    ltrtbl1.AddCell("")
                End Try

            End If
        Else
            ' A photo file is already present, so it is used as is, with no database access.
            Dim intergraph1 As iTextSharp.text.Image = DirectCast(iTextSharp.text.Image.GetInstance(imgfile), iTextSharp.text.Image)

            tmpcell = New PdfPCell(intergraph1, True)
            tmpcell.Padding = 2
            tmpcell.Colspan = 8
            tmpcell.Border = PdfPCell.NO_BORDER
            tmpcell.BorderWidth = 0
            tmpcell.BorderWidthLeft = 0
            tmpcell.BorderWidthRight = 0
            tmpcell.BorderWidthTop = 0
            tmpcell.BorderWidthBottom = 0
            tmpcell.HorizontalAlignment = Element.ALIGN_RIGHT
            tmpcell.VerticalAlignment = Element.ALIGN_TOP

            ltrtbl12.AddCell(tmpcell)

            ltrtbl1.DefaultCell.Border = PdfPCell.NO_BORDER
            ltrtbl1.DefaultCell.BorderWidth = 0
            ltrtbl1.AddCell(ltrtbl11)
            ltrtbl1.AddCell(ltrtbl12)
        End If


        ' The details block is added to the flow. Everything after the next banner is placed by
        ' absolute coordinates instead.
        doc1.Add(ltrtbl1)
        ltrtbl.FlushContent()
        ltrp = New Phrase("Details of Dues and Collections", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(ltrp)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingBottom = 5.0F
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        ltrtbl.AddCell(cell)
        doc1.Add(ltrtbl)
        ltrtbl.FlushContent()
        ltrp = New Phrase("Important ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(ltrp)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 2.0F
        cell.PaddingBottom = 4.0F
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        ltrtbl.AddCell(cell)
        ltrtbl.SpacingAfter = 5.0F
        ltrtbl.SpacingBefore = 5.0F
        Try
            ' Passing 0 and -1 writes all rows, with the top-left corner at x 30 and y 140 points
            ' above the page bottom, independent of the flow of doc1. Errors are swallowed, so a
            ' failed banner is simply missing.
            ltrtbl.WriteSelectedRows(0, -1, 30, 140, writer.DirectContent)
        Catch ex As Exception

        End Try
        ' ltrtbl2 pairs a 10-point star column with a 520-point note column. It is written with
        ' its top at y 125, just below the Important banner, so the notes must fit above the print
        ' stamp at y 50.
        Dim ltrtbl2 As New PdfPTable(New Single() {10.0F, 520.0F})
        ltrtbl2.TotalWidth = 530.0F
        ltrtbl2.LockedWidth = True
        ltrtbl2.DefaultCell.Border = PdfPCell.NO_BORDER
        ltrtbl2.DefaultCell.BorderWidth = 0
        ltrtbl2.WidthPercentage = 100
        Dim title() As String = {"*", "*", "*", "*", "*"}
        ' This array is sized like details, but only slots 0 to 4 are set, and the loop reads only
        ' as many entries as title has.
        Dim description(details.Length - 1) As String
        description(0) = "Visit www.studentportal.example and create an online student / parent account. Use add enrollment link on the web page and add your enrollment number mentioned here with the help of web access code. Once you are done with this, update your user profile online. If you already have an account at www.studentportal.example, you need to only add your enrollment number. Parents can add registration / enrollment numbers of more than one child in the same account."
        description(1) = "Your invoice / payment receipt will be issued online within 14 days of payment realisation. You can download the same from www.studentportal.example."
        description(2) = "All communications will be sent to the above mentioned email address / mobile / mailing address or on email ID as updated by you online."
        description(3) = "Cheques / DDs subject to realisation."
        description(4) = "This is a computer-generated document and does not require a signature."

        ' Each pass adds one star and one note, completing one two-column row.
        For i = 0 To title.Length - 1

            Dim ltrtbl21 As New PdfPTable(1)
            ltrtbl21.TotalWidth = 8.0F
            ltrtbl21.LockedWidth = True
            ltrtbl21.DefaultCell.Border = PdfPCell.TOP_BORDER
            ltrtbl21.DefaultCell.BorderWidth = 0.25F
            ltrp = New Phrase(title(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            cell = New PdfPCell(ltrp)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            ltrtbl2.AddCell(cell)
            ltrp = New Phrase(description(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell = New PdfPCell(ltrp)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            ltrtbl2.AddCell(cell)

        Next
        ' Unlike the banner writes, this call has no Try, so an exception here propagates out of
        ' the method.
        ltrtbl2.WriteSelectedRows(0, -1, 30, 125, writer.DirectContent)

        Dim cmstr As String = ""
        ' With a code set, the stamp names the print location. If the name lookup returns no row,
        ' cmstr stays empty and a blank banner is still written.
        If DEFAULTRCCODE <> "" Then
            param(0) = New SqlParameter
            param(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = DEFAULTRCCODE
            rdtsc = New DataTable
            rdtsc = enrcheck("sp_getscname", param)
            coursecomencement = ""
            If rdtsc.Rows.Count > 0 Then
                cmstr = "Printed at " & DEFAULTRCCODE & " - " & rdtsc.Rows(0)(0).ToString & " on " & Convert.ToDateTime(Now).ToString("dd-MMM-yyyy HH:mm")
            End If
        Else
            ' The time is formatted as day, abbreviated month and year, followed by 24-hour hours
            ' and minutes.
            cmstr = "Generated at server on " & Convert.ToDateTime(Now).ToString("dd-MMM-yyyy HH:mm")
        End If

        ' The rows of the Important banner are removed so that only the stamp is written at y 50.
        ltrtbl.FlushContent()
        ltrp = New Phrase(cmstr, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
        cell = New PdfPCell(ltrp)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 2.0F
        cell.PaddingBottom = 4.0F
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.HorizontalAlignment = Element.ALIGN_RIGHT
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        ltrtbl.AddCell(cell)
        ltrtbl.SpacingAfter = 1.0F
        ltrtbl.SpacingBefore = 5.0F
        Try
            ltrtbl.WriteSelectedRows(0, -1, 30, 50, writer.DirectContent)

        Catch ex As Exception

        End Try

        param(0) = New SqlParameter
        param(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = ccode
        rdtsc = New DataTable
        ' Looks up the company address for ccode. With no row, the address line is written empty.
        rdtsc = enrcheck("sp_getcompanyaddress", param)

        Dim cmpadd As String = ""
        If rdtsc.Rows.Count > 0 Then
            cmpadd = rdtsc.Rows(0)(0).ToString

        End If
        ltrtbl.FlushContent()
        ltrp = New Phrase(cmpadd, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New Color(165, 42, 42)))
        cell = New PdfPCell(ltrp)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 0.0F
        cell.PaddingBottom = 0.0F
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        ltrtbl.AddCell(cell)
        ltrtbl.SpacingAfter = 0
        ltrtbl.SpacingBefore = 0
        Try
            ' Written at y 35, the lowest of the fixed rows, centred and without the background
            ' colour the other banners use.
            ltrtbl.WriteSelectedRows(0, -1, 30, 35, writer.DirectContent)
        Catch ex As Exception

        End Try


    End Sub

End Class
