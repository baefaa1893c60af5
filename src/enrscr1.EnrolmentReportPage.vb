' Builds the enrolment report for the student in current_regno as PDF content. It draws a title
' and header bar, then a grid of student, program and study-centre details with the student's
' photo beside it, then fee-section headings, notes and footer lines. Row data comes from stored
' procedures run through enrcheck, with follow-up lookups for the study-centre name, program name,
' printing centre and company address. Flowing content goes to doc1 through Add, while the notes
' and footers are drawn at fixed page coordinates through writer.DirectContent. One detailtable is
' reused for every banner row, so FlushContent must empty it before each new row is added.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.IO

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Student data comes from current_regno, not from a parameter. ccode picks the Part 2 heading,
    ''' whether the GST note appears and which company address is printed. When the main query
    ''' returns no row, or returns an error row, the method leaves early with only the title block
    ''' added.
    ''' </summary>
    Private Sub printenrollmentdetails(ByRef doc1 As Object, ByRef writer As Object, ByVal ccode As Object)

        Dim W1(0) As Single
        W1(0) = 540.0
        ' detailstable is a second reference to the same table object, so the width set through it
        ' applies to detailtable.
        Dim detailtable As New PdfPTable(1)
        Dim detailstable As PdfPTable = detailtable
        ' A single 540-point column; LockedWidth makes iText use this absolute width rather than a
        ' percentage of the page.
        detailstable.SetTotalWidth(W1)
        detailtable.LockedWidth = True
        detailtable.DefaultCell.Border = PdfPCell.NO_BORDER
        detailtable.DefaultCell.BorderWidth = 0
        Dim p1 As Phrase
        Dim c1 As PdfPCell

        ' PaddingTop 50 leaves blank space above the title inside its cell.
        p1 = New Phrase("ENROLMENT  REPORT", FontFactory.GetFont("calibri", 14, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        c1 = New PdfPCell(p1)
        c1.PaddingTop = 50
        c1.BorderWidth = 0
        c1.BorderWidthLeft = 0
        c1.BorderWidthRight = 0
        c1.BorderWidthTop = 0
        c1.BorderWidthBottom = 0
        Dim tabledet As New PdfPCell(c1)
        c1.Border = PdfPCell.NO_BORDER
        tabledet.Colspan = 4
        tabledet.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        detailtable.AddCell(tabledet)

        Dim wc As String
        ' Enowac's result is used only in the text of this heading bar.
        wc = Enowac(current_regno)
        p1 = New Phrase("Student, Program and Study Centre Details (Part 1) [Web Access Code-" & wc & "]", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))
        c1 = New PdfPCell(p1)
        c1.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        c1.Border = PdfPCell.NO_BORDER
        c1.PaddingBottom = 5
        c1.VerticalAlignment = PdfPCell.ALIGN_CENTER
        c1.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        detailtable.AddCell(c1)
        ' Puts the title row and the Part 1 bar into the document flow. detailtable keeps both
        ' rows until FlushContent empties it after the photo section.
        doc1.Add(detailtable)


        'studentdetails
        Dim i As Integer
        ' Holds column 22 of the report row and later prefixes the footer; it stays empty when
        ' that column is blank.
        Dim srank As String
        srank = ""
        ' Outer two-column table: the 450-point details grid on the left and an 80-point photo
        ' column on the right, 530 points in all.
        Dim ID_WIDTHS(1) As Single
        Dim values() As String
        ID_WIDTHS(0) = 450
        ID_WIDTHS(1) = 80
        Dim widths() As Single = ID_WIDTHS
        Dim whole As New PdfPTable(widths)
        whole.TotalWidth = 530
        whole.LockedWidth = True

        Dim W(3) As Single
        ' Label, value, label, value; 85+120+85+160 = 450, matching x.TotalWidth.
        W(0) = 85 : W(1) = 120 : W(2) = 85 : W(3) = 160
        Dim t As PdfPTable
        Dim x As PdfPTable

        x = New PdfPTable(W)
        x.TotalWidth = 450
        x.LockedWidth = True
        x.DefaultCell.Border = Rectangle.TOP_BORDER
        x.DefaultCell.BorderWidth = 1
        ' Index i here pairs with values(i), so reordering either array prints values under the
        ' wrong labels.
        Dim screens() As String = {"Enrollment No.", "Registration No.", "Student ID", _
                                    "Enrollment Date", "Name of the Student", "Enrolled by", _
                                   "Date of Birth", "Sex", "Mobile Number", _
                                   "Email ID", "Father Name", "Mother Name", "Program", "Studycentre", _
                                   "Feeplan", "Admission Batch", "Induction Prog.", "Course Commen.", "Mailing Address", "Record ID", "TAB Details"}
        ' values gets 21 slots (0 to 20), one per label.
        ReDim values(screens.Length - 1)

        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno
        Dim ds_enr As New DataTable
        ' enrcheck runs the named stored procedure with param and returns its rows as a DataTable;
        ' only row 0 is read.
        ds_enr = enrcheck("sp_getenoreport", param)
        If (ds_enr.Rows.Count > 0) Then
            ' A first column that contains the text Error is treated as a message from the
            ' procedure: it is shown in a message box and the method stops after the title block.
            If (InStr(ds_enr.Rows(0).Item(0).ToString, "Error") > 0) Then
                MsgBox(ds_enr.Rows(0).Item(0).ToString)
                Exit Sub
            End If
            If (ds_enr.Rows(0).Item(22).ToString <> "") Then
                srank = ds_enr.Rows(0).Item(22).ToString
            End If
            values(0) = ds_enr.Rows(0).Item(0).ToString  'enrollmentno
            values(1) = ds_enr.Rows(0).Item(1).ToString  'regno
            values(2) = ds_enr.Rows(0).Item(2).ToString  'studentid
            Try
                ' When column 23 is the string 100, the enrolment date comes from column 4; any
                ' other value takes column 12. A date that Convert.ToDateTime can't parse leaves
                ' the field blank instead of failing the report.
                If (ds_enr.Rows(0).Item(23).ToString = "100") Then
                    values(3) = Convert.ToDateTime(ds_enr.Rows(0).Item(4).ToString).ToString("dd-MMM-yyyy") 'enrollmentdate
                Else
                    values(3) = Convert.ToDateTime(ds_enr.Rows(0).Item(12).ToString).ToString("dd-MMM-yyyy") 'enrollmentdate
                End If

            Catch ex As Exception
                values(3) = "" 'enrollmentdate
            End Try
            values(4) = ds_enr.Rows(0).Item(13).ToString    'name of the student
            values(5) = (ds_enr.Rows(0).Item(5).ToString) 'enrolled by
            Try
                ' Same rule for the date of birth: an unparsable value prints as blank.
                values(6) = Convert.ToDateTime(ds_enr.Rows(0).Item(17).ToString).ToString("dd-MMM-yyyy") 'date of birth
            Catch ex As Exception
                values(6) = "" 'date of birth
            End Try

            ' The remaining columns map to label slots out of order, e.g. column 14 goes to Father
            ' Name (slot 10) and column 7 to Program (slot 12). Slots 12 and 13 are overwritten
            ' below when the name lookups succeed.
            values(7) = ds_enr.Rows(0).Item(18).ToString
            values(8) = ds_enr.Rows(0).Item(19).ToString
            values(9) = ds_enr.Rows(0).Item(20).ToString
            values(10) = ds_enr.Rows(0).Item(14).ToString
            values(11) = ds_enr.Rows(0).Item(15).ToString
            values(12) = ds_enr.Rows(0).Item(7).ToString
            values(13) = ds_enr.Rows(0).Item(6).ToString
            values(14) = ds_enr.Rows(0).Item(3).ToString
            values(15) = ds_enr.Rows(0).Item(8).ToString
            values(16) = ds_enr.Rows(0).Item(9).ToString
            values(17) = ds_enr.Rows(0).Item(10).ToString
            ' Removes every occurrence of that exact run of slashes and spaces from the address;
            ' any other separators stay in.
            values(18) = Replace(ds_enr.Rows(0).Item(16).ToString, " /  /  /  / ", "")
            values(19) = ds_enr.Rows(0).Item(26).ToString
            ' Slot 20 is non-empty only when column 24 has a value, and that alone decides below
            ' whether the TAB Details row is printed.
            If (ds_enr.Rows(0).Item(24).ToString <> "") Then
                values(20) = "Package Code " & ds_enr.Rows(0).Item(24).ToString
            Else
                values(20) = ""
            End If
        End If


        ' Covers the case the block above skips: with no row, nothing but the title block has been
        ' added.
        If (ds_enr.Rows.Count = 0) Then
            Exit Sub
        End If

        ' The single-element param array is reused for each lookup by replacing its element before
        ' every enrcheck call.
        param(0) = New SqlParameter()
        param(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = ds_enr.Rows(0).Item(6).ToString
        Dim ds_sc As New DataTable
        Dim pcAddress As String
        ds_sc = enrcheck("sp_getscnamef", param)
        pcAddress = ""
        If (ds_sc.Rows.Count > 0) Then
            ' On a hit, the Studycentre value becomes code, hyphen, name; e.g. code C1 with name
            ' North gives C1-North. With no row it keeps the bare code from column 6.
            values(13) = ds_enr.Rows(0).Item(6).ToString & "-" & ds_sc.Rows(0).Item(0).ToString
        End If

        param(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = ds_enr.Rows(0).Item(7).ToString
        Dim ds_pc As New DataTable
        ds_pc = enrcheck("sp_getpcnamef", param)

        If (ds_pc.Rows.Count > 0) Then
            ' Same pattern for the program: the code from column 7 is joined to the name that
            ' sp_getpcnamef returns.
            values(12) = ds_enr.Rows(0).Item(7).ToString & "-" & ds_pc.Rows(0).Item(0)
        End If


        ' i = 0, 2, ..., 10 gives six rows, each filling all four columns with two label/value
        ' pairs, which covers slots 0 to 11. Labels are dark grey and values blue.
        For i = 0 To 11 Step 2
            p1 = New Phrase(screens(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            c1 = New PdfPCell(p1)


            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            x.AddCell(c1)
            p1 = New Phrase(values(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            c1 = New PdfPCell(p1)
            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            x.AddCell(c1)
            p1 = New Phrase(screens(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            c1 = New PdfPCell(p1)
            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            x.AddCell(c1)
            p1 = New Phrase(values(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            c1 = New PdfPCell(p1)
            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            x.AddCell(c1)
        Next

        ' Slots 12 to 19 take one row each: a label cell plus a value cell spanning the other
        ' three columns, so long values such as the address get 365 points.
        For i = 12 To 19
            p1 = New Phrase(screens(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            c1 = New PdfPCell(p1)
            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            x.AddCell(c1)
            p1 = New Phrase(values(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            c1 = New PdfPCell(p1)
            c1.Colspan = 3
            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            x.AddCell(c1)
        Next

        ' The printed text is rebuilt from columns 24 and 25 rather than taken from values(20). It
        ' joins three chunks: the package code with the word Payment, a backquote in font f3, then
        ' column 25 in the value font.
        If (values(20) <> "") Then

            p1 = New Phrase(screens(20), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            c1 = New PdfPCell(p1)
            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            x.AddCell(c1)
            Dim f As iTextSharp.text.Font
            f = FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE)


            Dim aparagraph As Phrase = New Phrase()
            Dim achunk1 As New Chunk("Package Code " & ds_enr.Rows(0).Item(24).ToString & ", Payment ", f)
            Dim achunk2 As New Chunk("`", CType(f3, iTextSharp.text.Font))
            Dim achunk3 As New Chunk(ds_enr.Rows(0).Item(25).ToString, f)
            aparagraph.Add(achunk1)
            aparagraph.Add(achunk2)
            aparagraph.Add(achunk3)
            c1 = New PdfPCell(aparagraph)
            c1.Colspan = 3
            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            x.AddCell(c1)


        End If
        Dim tmain As PdfPTable
        tmain = New PdfPTable(1)
        ' One-column photo table, 76 points wide and right-aligned inside the 80-point photo
        ' column of whole.
        tmain.TotalWidth = 76
        tmain.LockedWidth = True
        tmain.HorizontalAlignment = Element.ALIGN_RIGHT

        Dim photoPath1 As String
        ' Photos are cached in the temp folder as the regno plus .jpg; Replace strips a file:\
        ' prefix if the path has one.
        photoPath1 = System.IO.Path.GetTempPath()
        photoPath1 = Replace(photoPath1, "file:\", "")
        Dim enrphotoPath As Object
        enrphotoPath = photoPath1 & current_regno & ".jpg"

        ' Only a missing cache file leads to the database. An existing file is used as it stands,
        ' so a changed photo in the database shows only after that file is removed.
        If System.IO.File.Exists(enrphotoPath) = False Then
            Dim sqlConn As New SqlConnection("Server=sqlserver.example;Database=EnrolmentDb;User ID=<user>;Password=<password>;Trusted_connection=false;")
            ' The photo is reached by following regno to sid in registration, sid to username in
            ' usermaster, and username to userpersonaldetails. The connection from OpenConnection
            ' replaces sqlConn before the command runs.
            Dim sqlcmd1 As New SqlCommand("select photo from  userpersonaldetails where  username in (select username from  usermaster where  sid in (select sid from  registration where regno=@regno))", sqlConn)
            sqlcmd1.Parameters.AddWithValue("@regno", current_regno)
            sqlcmd1.Connection = OpenConnection()
            Dim fileData1() As Byte = Nothing
            Dim img1 As System.Drawing.Image
            ' Set when the student's photo query throws, including when the scalar can't be
            ' converted to a byte array. The fallback branch then saves its photo as dummy.jpg
            ' instead of under the regno.
            Dim photoQueryFailed As Boolean = False
            Try
                fileData1 = sqlcmd1.ExecuteScalar
            Catch ex As Exception
                photoQueryFailed = True
            End Try
            ' A null result, whether from no row or a failed query, sends control to the fallback
            ' photo.
            If fileData1 IsNot Nothing Then
                Dim ms As New MemoryStream(fileData1, 0, fileData1.Length)
                Try
                    ms.Write(fileData1, 0, fileData1.Length)
                    img1 = System.Drawing.Image.FromStream(ms, True)

                    Dim photoPath As String
                    photoPath = System.IO.Path.GetTempPath()
                    photoPath = Replace(photoPath, "file:\", "")
                    Dim enrphoto As Object
                    enrphoto = photoPath & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"

                    ' The decoded image is written to the cache path and iText loads it back from
                    ' that file, so a later print of the same regno takes the cache branch.
                    img1.Save(enrphoto)
                    Dim img2 = iTextSharp.text.Image.GetInstance(enrphoto)
                    ' Passing True makes the cell scale the image to fit its width.
                    Dim imgreader As New pdf.PdfPCell(img2, True)
                    imgreader.Padding = 2
                    imgreader.PaddingTop = 20
                    imgreader.Colspan = 8
                    imgreader.Border = Rectangle.NO_BORDER
                    imgreader.BorderWidth = 0
                    imgreader.BorderWidthLeft = 0
                    imgreader.BorderWidthRight = 0
                    imgreader.BorderWidthTop = 0
                    imgreader.BorderWidthBottom = 0
                    imgreader.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
                    imgreader.VerticalAlignment = PdfPCell.ALIGN_TOP
                    tmain.AddCell(imgreader)
                    ' The grid x goes into the left column and tmain into the right, completing
                    ' the single row of whole.
                    whole.DefaultCell.Border = Rectangle.NO_BORDER
                    whole.DefaultCell.BorderWidth = 0
                    whole.AddCell(x)
                    whole.AddCell(tmain)
                Finally
                    If ms IsNot Nothing Then
                        ms.Dispose()
                    End If
                End Try
            Else
                ' The fallback photo of user 'dummy' is saved under this student's regno. Later
                ' prints then reuse it as the cached photo, unless the student's query failed.
                sqlcmd1 = New SqlCommand("select photo from  userpersonaldetails where  username='dummy'", sqlConn)
                sqlcmd1.Connection = OpenConnection()
                fileData1 = Nothing
                Try
                    fileData1 = sqlcmd1.ExecuteScalar
                    ' Any failure here, including no row for 'dummy', is handled by the outer
                    ' Catch, which adds the grid without a photo.
                    Dim ms As New MemoryStream(fileData1, 0, fileData1.Length)

                    Try
                        ms.Write(fileData1, 0, fileData1.Length)
                        img1 = System.Drawing.Image.FromStream(ms, True)

                        Dim photoPath As String
                        photoPath = System.IO.Path.GetTempPath()
                        photoPath = Replace(photoPath, "file:\", "")
                        Dim enrphoto As Object
                        enrphoto = photoPath & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                        If photoQueryFailed Then enrphoto = photoPath & IO.Path.DirectorySeparatorChar & "dummy.jpg"

                        img1.Save(enrphoto)
                        Dim img2 = iTextSharp.text.Image.GetInstance(enrphoto)
                        Dim imgreader As New pdf.PdfPCell(img2, True)
                        imgreader.Padding = 2
                        imgreader.Colspan = 10
                        imgreader.Border = Rectangle.NO_BORDER
                        imgreader.BorderWidth = 0
                        imgreader.BorderWidthLeft = 0
                        imgreader.BorderWidthRight = 0
                        imgreader.BorderWidthTop = 0
                        imgreader.BorderWidthBottom = 0
                        imgreader.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
                        imgreader.VerticalAlignment = PdfPCell.ALIGN_TOP
                        tmain.AddCell(imgreader)
                        whole.DefaultCell.Border = Rectangle.NO_BORDER
                        whole.DefaultCell.BorderWidth = 0
                        whole.AddCell(x)
                        whole.AddCell(tmain)
                    Finally
                        If ms IsNot Nothing Then
                            ms.Dispose()
                        End If
                    End Try
                Catch ex As Exception
                    ' The grid still goes in, and the empty-string cell completes the two-column
                    ' row. iText doesn't render an incomplete row, so without it the whole details
                    ' grid would be dropped.
                    whole.DefaultCell.Border = Rectangle.NO_BORDER
                    whole.DefaultCell.BorderWidth = 0
                    whole.AddCell(x)
                    whole.AddCell("")
                End Try

            End If

        Else
            ' Cache hit: the stored file is loaded straight from the temp folder with no database
            ' access.
            Dim img2 = iTextSharp.text.Image.GetInstance(enrphotoPath)
            Dim imgreader As New pdf.PdfPCell(img2, True)
            imgreader.Padding = 2
            imgreader.Colspan = 8
            imgreader.Border = Rectangle.NO_BORDER
            imgreader.BorderWidth = 0
            imgreader.BorderWidthLeft = 0
            imgreader.BorderWidthRight = 0
            imgreader.BorderWidthTop = 0
            imgreader.BorderWidthBottom = 0
            imgreader.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
            imgreader.VerticalAlignment = PdfPCell.ALIGN_TOP
            tmain.AddCell(imgreader)
            whole.DefaultCell.Border = Rectangle.NO_BORDER
            whole.DefaultCell.BorderWidth = 0
            whole.AddCell(x)
            whole.AddCell(tmain)
        End If

        ' whole holds the grid and photo when one photo branch completes. When the fallback photo
        ' fails, it holds the grid alone.
        doc1.Add(whole)
        ' Removes the title and Part 1 rows already added, so the next Add prints only the Part
        ' 2/3 bar.
        detailtable.FlushContent()


        ' ccode BS selects the books-fee heading; any other code gets the course-fee heading.
        If ccode = "BS" Then
            p1 = New Phrase("Details of Books Fee (Part 2)                        Payment Schedule (Part 3)", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))

        Else
            p1 = New Phrase("Details of Course Fee, Waivers etc., (Part 2)                        Payment Schedule (Part 3)", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))

        End If

        c1 = New PdfPCell(p1)
        c1.HorizontalAlignment = PdfPCell.ALIGN_LEFT
        c1.Border = PdfPCell.NO_BORDER
        c1.PaddingBottom = 5
        c1.VerticalAlignment = PdfPCell.ALIGN_CENTER
        c1.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        detailtable.AddCell(c1)
        doc1.Add(detailtable)

        ' From here on, detailtable is emptied before each new row and drawn with
        ' WriteSelectedRows, so each call draws exactly one row. Without the flush, earlier rows
        ' would be drawn again at the new position.
        detailtable.FlushContent()
        p1 = New Phrase("Note: This dues are to be cleared on or before duedate subject to scholarship awarded if any. ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
        c1 = New PdfPCell(p1)
        c1.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        c1.Border = PdfPCell.NO_BORDER
        c1.PaddingTop = 2
        c1.PaddingBottom = 4
        c1.VerticalAlignment = PdfPCell.ALIGN_CENTER
        detailtable.AddCell(c1)
        detailtable.SpacingAfter = 5
        detailtable.SpacingBefore = 5
        Try
            ' Rows 0 to -1 means every row. x is 30 and y is 155 points from the bottom of the
            ' page, so the note sits near the page foot however far the flowing content has
            ' reached. An exception here is caught and the row is left out.
            detailtable.WriteSelectedRows(0, -1, 30, 155, writer.DirectContent)
        Catch ex As Exception

        End Try

        detailtable.FlushContent()
        p1 = New Phrase("Important ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
        c1 = New PdfPCell(p1)
        c1.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        c1.Border = PdfPCell.NO_BORDER
        c1.PaddingTop = 2
        c1.PaddingBottom = 4
        c1.VerticalAlignment = PdfPCell.ALIGN_CENTER
        c1.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        detailtable.AddCell(c1)
        detailtable.SpacingAfter = 5
        detailtable.SpacingBefore = 5
        Try
            ' The Important bar goes 15 points lower, at y 140.
            detailtable.WriteSelectedRows(0, -1, 30, 140, writer.DirectContent)
        Catch ex As Exception

        End Try

        ' W is reused for the notes table: a 10-point bullet column and a 520-point text column,
        ' 530 in all.
        ReDim W(1)
        W(0) = 10 : W(1) = 520
        Dim y As PdfPTable

        y = New PdfPTable(W)
        y.TotalWidth = 530
        y.LockedWidth = True
        y.DefaultCell.Border = Rectangle.NO_BORDER
        y.DefaultCell.BorderWidth = 0
        y.WidthPercentage = 100


        ' The four bullets drive the loop below, so only notes(0) to notes(3) are printed,
        ' although notes has 21 slots.
        Dim p2() As String = {"*", "*", "*", "*"}

        Dim notes() As String

        ReDim notes(screens.Length - 1)
        notes(0) = "Your invoice / payment receipt will be issued online within 14 days of payment realisation. You can download the same from www.studentportal.example."
        notes(1) = "All communications, Performance report etc., will be sent to the email address / mobile / mailing address updated by you online."
        notes(2) = "Cheques / DDs subject to realisation."
        ' The GST note, with the rate taken from STRATE, is set only for codes other than BS.
        If ccode <> "BS" Then
            notes(3) = "The GST has been calculated @" & STRATE & "%  as per the current prevailing tax rates/laws and is subject to revision with change in governing GST laws/rules."
        End If
        ' Each pass adds one row: a bold asterisk followed by the note text.
        For i = 0 To p2.Length - 1
            t = New PdfPTable(1)
            t.TotalWidth = 8
            t.LockedWidth = True
            t.DefaultCell.Border = Rectangle.TOP_BORDER
            t.DefaultCell.BorderWidth = 0.25
            p1 = New Phrase(p2(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, Color.BLACK))
            c1 = New PdfPCell(p1)
            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            y.AddCell(c1)
            p1 = New Phrase(notes(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLACK))
            c1 = New PdfPCell(p1)
            c1.Border = Rectangle.NO_BORDER
            c1.BorderWidth = 0
            c1.BorderWidthLeft = 0
            c1.BorderWidthRight = 0
            c1.BorderWidthTop = 0
            c1.BorderWidthBottom = 0
            y.AddCell(c1)
        Next
        ' The notes table is drawn at y 125, just below the Important bar.
        y.WriteSelectedRows(0, -1, 30, 125, writer.DirectContent)

        ' With DEFAULTRCCODE set, the footer names that code and its looked-up name with the
        ' current time, and stays empty if the lookup returns no row. Without it, the footer says
        ' it was generated at the server.
        If DEFAULTRCCODE <> "" Then
            param(0) = New SqlParameter()
            param(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = DEFAULTRCCODE
            ds_sc = New DataTable
            ds_sc = enrcheck("sp_getscname", param)
            pcAddress = ""
            If (ds_sc.Rows.Count > 0) Then
                pcAddress = "Printed at " & DEFAULTRCCODE & " - " & ds_sc.Rows(0).Item(0).ToString & " on " & Convert.ToDateTime(Now()).ToString("dd-MMM-yyyy HH:mm")
            End If
        Else
            pcAddress = "Generated at server on " & Convert.ToDateTime(Now()).ToString("dd-MMM-yyyy HH:mm")
        End If

        ' Any non-empty srank other than 01/01/1900 goes in front; e.g. srank S gives [Effective
        ' from S], four spaces, then the footer text.
        If srank <> "" And srank <> "01/01/1900" Then 'srank
            pcAddress = "[Effective from " & srank & "]    " & pcAddress
        End If

        detailtable.FlushContent()


        p1 = New Phrase(pcAddress, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
        c1 = New PdfPCell(p1)
        c1.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        c1.Border = PdfPCell.NO_BORDER
        c1.PaddingTop = 2
        c1.PaddingBottom = 4
        c1.VerticalAlignment = PdfPCell.ALIGN_CENTER
        ' This second assignment overrides the justified alignment set above, so the footer is
        ' right-aligned.
        c1.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
        c1.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        detailtable.AddCell(c1)
        detailtable.SpacingAfter = 1
        detailtable.SpacingBefore = 5
        Try
            ' The footer is drawn at y 50, below the notes.
            detailtable.WriteSelectedRows(0, -1, 30, 50, writer.DirectContent)
        Catch ex As Exception

        End Try

        ' The company address for ccode is column 0 of the first row; with no row an empty line is
        ' drawn.
        param(0) = New SqlParameter()
        param(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = ccode
        ds_sc = New DataTable
        ds_sc = enrcheck("sp_getcompanyaddress", param)
        pcAddress = ""
        If (ds_sc.Rows.Count > 0) Then
            pcAddress = ds_sc.Rows(0).Item(0).ToString
        End If


        detailtable.FlushContent()
        p1 = New Phrase(pcAddress, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(165, 42, 42)))
        c1 = New PdfPCell(p1)
        c1.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        c1.Border = PdfPCell.NO_BORDER
        c1.PaddingTop = 0
        c1.PaddingBottom = 0
        c1.VerticalAlignment = PdfPCell.ALIGN_CENTER
        ' Centre alignment overrides the justified setting a few lines up.
        c1.HorizontalAlignment = PdfPCell.ALIGN_CENTER
        detailtable.AddCell(c1)
        detailtable.SpacingAfter = 0
        detailtable.SpacingBefore = 0
        Try
            ' The company address is the lowest line, at y 35.
            detailtable.WriteSelectedRows(0, -1, 30, 35, writer.DirectContent)
        Catch ex As Exception

        End Try
    End Sub

End Class
