' Renders a one-page caution-deposit receipt for the enrollment in current_regno into an
' iTextSharp document supplied by the caller. Student, program and study-centre data come from
' sp_getenoreport, sp_getscnamef and sp_getpcnamef; the receipt serial and the CautionDeposit
' value come from sp_Insert_ENoCautionDepositMap; receiver details come from
' sp_getDepositReceiverDetails; and the closing address line comes from sp_getcompanyaddress, all
' through enrcheck. The upper sections flow into the document through doc1.add in order: title
' band, details table beside a photo, date and serial band, then receiver table. The notes, the
' printed-at line and the address are instead drawn at fixed coordinates on writer.DirectContent,
' so they land in the same place near the page bottom whatever the flowed part occupied. The
' student photo is cached as a file in the temp folder, keyed by registration number, and is read
' from the database only when that file is missing.
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds the whole receipt page in one pass. doc1 and writer are typed Object, so doc1.add and
    ''' writer.DirectContent are bound late and must be an iTextSharp Document and PdfWriter at run
    ''' time; ccode selects the company address for the last line. It reads current_regno,
    ''' DEFAULTRCCODE and f3 from outside the method and sets CautionDeposit. An error message from
    ''' sp_getenoreport, sp_Insert_ENoCautionDepositMap or sp_getDepositReceiverDetails stops the
    ''' method after a MsgBox, and whatever was already added to doc1 stays in place.
    ''' </summary>
    Private Sub PrintEnrollmentDetails_CautionDeposit(ByRef doc1 As Object, ByRef writer As Object, ccode As Object)
        Dim RegNoEnroll As String
        Dim mdt4 As DataTable
        Dim address As String
        Dim mtblmain1 As PdfPTable
        ' mtblmain is a single full-width band of 540 points, reused for every shaded strip on the
        ' page. FlushContent empties its rows between uses so that earlier strips are not drawn
        ' again.
        Dim mtblmain As New PdfPTable(1)
        Dim w(0) As Single

        w(0) = 540
        mtblmain.SetTotalWidth(w)
        mtblmain.LockedWidth = True
        mtblmain.DefaultCell.Border = Rectangle.NO_BORDER
        mtblmain.DefaultCell.BorderWidth = 0

        Dim mphrase As New Phrase("Receipt For Caution Fees / Security Deposit", FontFactory.GetFont("calibri", 14, iTextSharp.text.Font.BOLD, New Color(196, 23, 27)))
        Dim mcell As New PdfPCell(mphrase)

        mcell.BorderWidth = 0
        mcell.BorderWidthLeft = 0
        mcell.BorderWidthRight = 0
        mcell.BorderWidthTop = 0
        mcell.BorderWidthBottom = 0

        Dim th1 As New PdfPCell(mcell)

        mcell.Border = Rectangle.NO_BORDER
        th1.Colspan = 4
        th1.HorizontalAlignment = Element.ALIGN_CENTER
        mtblmain.AddCell(th1)

        Dim WebAccessCode As String
        WebAccessCode = Enowac(current_regno)
        mphrase = New Phrase("Student, Program and Study Centre Details (Part 1) [Web Access Code-" & WebAccessCode & "]", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.black))
        mcell = New PdfPCell(mphrase)
        mcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        mcell.Border = Rectangle.NO_BORDER
        mcell.PaddingBottom = 5
        mcell.VerticalAlignment = Element.ALIGN_CENTER
        mcell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        mtblmain.AddCell(mcell)
        ' First flowed content: the title and the part-1 heading go into the document before any
        ' data is fetched, so an early Exit Sub still leaves them in doc1.
        doc1.add(mtblmain)

        Dim CodeEffectiveFrom As String = ""

        ' Outer two-column row: 450 points for the details table and 80 for the photo column, 530
        ' in total.
        Dim w2() As Single = {450, 80}
        mtblmain1 = New PdfPTable(w2)
        mtblmain1.TotalWidth = 530
        mtblmain1.LockedWidth = True

        ' Four relative widths summing to 450, used as label/value/label/value; with TotalWidth
        ' 450 they map one to one onto points. The receiver table reuses this array at 540, which
        ' scales each width by 1.2 to 102, 144, 102 and 192.
        Dim w3() As Single = {85, 120, 85, 160}
        Dim table As New PdfPTable(w3)
        table.TotalWidth = 450
        table.LockedWidth = True
        table.DefaultCell.Border = Rectangle.TOP_BORDER
        table.DefaultCell.BorderWidth = 1

        Dim objpara(0) As SqlClient.SqlParameter
        Dim objparaENOC(0) As SqlClient.SqlParameter

        Dim HeaderArray() As String
        Dim mDt1 As DataTable
        Dim calast As String

        ' Twenty-one labels, at indexes 0 to 20. StudDetailsArray gets the same upper bound so
        ' that each label's value sits at the same index. The value indexes do not follow the
        ' procedure's column order: for example, index 4, the student name, comes from column 13.
        HeaderArray = New String(20) {"Enrollment No.", "Registration No.", "Student ID", "Enrollment Date", "Name of the Student", "Enrolled by", "Date of Birth", "Sex", "Mobile Number", "Email ID", "Father Name", _
                                      "Mother Name", "Program", "Studycentre", "Feeplan", "Admission Batch", "Induction Prog.", "Course Commen.", "Mailing Address", "Record ID", "TAB Details"}
        Dim StudDetailsArray(UBound(HeaderArray)) As String
        Dim mDtCS As DataTable

        objpara(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        objpara(0).Direction = ParameterDirection.Input
        objpara(0).Value = current_regno

        mdt1 = New DataTable

        ' Only row 0 of the result is used. A first column whose text contains Error is treated as
        ' a message from the procedure rather than as data.
        mdt1 = enrcheck("sp_getenoreport", objpara)
        If mdt1.Rows.Count > 0 Then

            If InStr(mdt1.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(mdt1.Rows(0)(0).ToString())
                Exit Sub
            End If
            ' Column 22 is kept for the footer, where it becomes an [Effective from ...] prefix.
            If mdt1.Rows(0)(22).ToString <> "" Then
                CodeEffectiveFrom = mdt1.Rows(0)(22).ToString
            End If

            StudDetailsArray(0) = mdt1.Rows(0)(0).ToString
            StudDetailsArray(1) = mdt1.Rows(0)(1).ToString
            RegNoEnroll = mdt1.Rows(0)(1).ToString
            StudDetailsArray(2) = mdt1.Rows(0)(2).ToString

            Try
                ' Column 23 equal to the string 100 picks column 4 as the enrollment date;
                ' otherwise column 12 is used. A value that will not convert to a date leaves the
                ' field blank instead of failing the receipt.
                If mdt1.Rows(0)(23).ToString = "100" Then
                    StudDetailsArray(3) = Convert.ToDateTime(mdt1.Rows(0)(4).ToString()).ToString("dd-MMM-yyyy")
                    calast = Convert.ToDateTime(mdt1.Rows(0)(4).ToString()).ToString("dd-MMM-yyyy")
                Else
                    StudDetailsArray(3) = Convert.ToDateTime(mdt1.Rows(0)(12).ToString()).ToString("dd-MMM-yyyy")
                    calast = Convert.ToDateTime(mdt1.Rows(0)(12).ToString()).ToString("dd-MMM-yyyy")
                End If
            Catch ex As Exception
                StudDetailsArray(3) = ""
            End Try
            StudDetailsArray(4) = mdt1.Rows(0)(13).ToString
            StudDetailsArray(5) = mdt1.Rows(0)(5).ToString

            Try
                ' Same rule for the date of birth from column 17: text that cannot be parsed
                ' prints as blank.
                StudDetailsArray(6) = Convert.ToDateTime(mdt1.Rows(0)(17).ToString()).ToString("dd-MMM-yyyy")
            Catch ex As Exception
                StudDetailsArray(6) = ""
            End Try

            StudDetailsArray(7) = mdt1.Rows(0)(18).ToString
            StudDetailsArray(8) = mdt1.Rows(0)(19).ToString
            StudDetailsArray(9) = mdt1.Rows(0)(20).ToString
            StudDetailsArray(10) = mdt1.Rows(0)(14).ToString
            StudDetailsArray(11) = mdt1.Rows(0)(15).ToString
            StudDetailsArray(12) = mdt1.Rows(0)(7).ToString
            StudDetailsArray(13) = mdt1.Rows(0)(6).ToString
            StudDetailsArray(14) = mdt1.Rows(0)(3).ToString
            StudDetailsArray(15) = mdt1.Rows(0)(8).ToString
            StudDetailsArray(16) = mdt1.Rows(0)(9).ToString
            StudDetailsArray(17) = mdt1.Rows(0)(10).ToString
            ' Removes the exact run of four ' / ' separators with nothing between them, so an
            ' address made only of empty parts prints as blank. An address with any part filled
            ' keeps its separators.
            StudDetailsArray(18) = Replace(mdt1.Rows(0)(16).ToString, " /  /  /  / ", "")
            StudDetailsArray(19) = mdt1.Rows(0)(26).ToString
            ' A package code in column 24 turns on the TAB Details row. The text stored here only
            ' acts as that switch, because the row itself is rebuilt from columns 24 and 25.
            If mdt1.Rows(0)(24).ToString <> "" Then
                StudDetailsArray(20) = "Package Code " & mdt1.Rows(0)(24).ToString
            Else
                StudDetailsArray(20) = ""
            End If

        End If

        ' The deposit mapping call runs even when sp_getenoreport returned no rows; RegNo then
        ' falls back to NA because RegNoEnroll was never set.
        Dim objparaENOC1(1) As SqlClient.SqlParameter
        objparaENOC1(0) = New SqlClient.SqlParameter("@ENo", SqlDbType.NVarChar, 30)
        objparaENOC1(0).Direction = ParameterDirection.Input
        objparaENOC1(0).Value = current_regno
        objparaENOC1(1) = New SqlClient.SqlParameter("@RegNo", SqlDbType.NVarChar, 30)
        objparaENOC1(1).Direction = ParameterDirection.Input
        If Not String.IsNullOrEmpty(RegNoEnroll) Then
            objparaENOC1(1).Value = RegNoEnroll
        Else
            objparaENOC1(1).Value = "NA"
        End If

        Dim mdt5 As DataTable = New DataTable

        Dim receiptserial As String

        ' Row 0 gives the receipt serial printed as SNo and, in column 1, the CautionDeposit value
        ' kept outside this method. With no row, CautionDeposit keeps its earlier value and the
        ' SNo line shows no number.
        mdt5 = enrcheck("sp_Insert_ENoCautionDepositMap", objparaENOC1)
        If mdt5.Rows.Count > 0 Then
            If InStr(mdt5.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(mdt5.Rows(0)(0).ToString())
                Exit Sub
            End If
            receiptserial = mdt5.Rows(0)(0).ToString()
            CautionDeposit = mdt5.Rows(0)(1).ToString()
        End If

        objpara(0) = New SqlClient.SqlParameter()
        objpara(0) = New SqlClient.SqlParameter("@sc", SqlDbType.NVarChar, 20)
        objpara(0).Direction = ParameterDirection.Input
        ' This reads the first enrollment row again. With no row from sp_getenoreport the
        ' method stops here.
        If mdt1.Rows.Count = 0 Then Exit Sub
        objpara(0).Value = mdt1.Rows(0)(6).ToString

        Dim sq As String = ""

        mDtCS = New DataTable
        ' The study centre code from column 6 is looked up for its name. On a hit the value
        ' becomes code-name; for example, code 0123 with name North gives 0123-North. Without a
        ' hit, the bare code from the first pass stays.
        mDtCS = enrcheck("sp_getscnamef", objpara)
        If (mDtCS.Rows.Count > 0) Then
            StudDetailsArray(13) = mdt1.Rows(0)(6).ToString & "-" & mDtCS.Rows(0)(0).ToString
        End If

        objpara(0) = New SqlClient.SqlParameter("@pc", SqlDbType.NVarChar, 20)
        objpara(0).Direction = ParameterDirection.Input
        objpara(0).Value = mdt1.Rows(0)(7).ToString

        mdt4 = New DataTable
        ' The program code from column 7 is expanded the same way to code-name; no row leaves the
        ' bare code.
        mdt4 = enrcheck("sp_getpcnamef", objpara)
        If (mdt4.Rows.Count > 0) Then
            StudDetailsArray(12) = mdt1.Rows(0)(7).ToString & "-" & mdt4.Rows(0)(0)
        End If

        Dim cell As PdfPCell

        ' i takes the values 0, 2, 4, 6, 8 and 10, so six rows each carry two label/value pairs
        ' and fill the four columns exactly, covering indexes 0 to 11.
        For i = 0 To 11 Step 2
            mphrase = New Phrase(HeaderArray(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            cell = New PdfPCell(mphrase)

            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table.AddCell(cell)

            mphrase = New Phrase(StudDetailsArray(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            cell = New PdfPCell(mphrase)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table.AddCell(cell)

            mphrase = New Phrase(HeaderArray(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            cell = New PdfPCell(mphrase)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table.AddCell(cell)

            mphrase = New Phrase(StudDetailsArray(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            cell = New PdfPCell(mphrase)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table.AddCell(cell)
        Next
        ' Indexes 12 to 19 need more room, so each row holds one label with its value spanning the
        ' remaining three columns.
        For j = 12 To 19
            mphrase = New Phrase(HeaderArray(j), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            cell = New PdfPCell(mphrase)

            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table.AddCell(cell)

            mphrase = New Phrase(StudDetailsArray(j), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            cell = New PdfPCell(mphrase)
            cell.Colspan = 3
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table.AddCell(cell)
        Next
        ' TAB Details row: a label plus a three-column value built from chunks, so the middle
        ' chunk can take f3 while the text before and after it uses ph. The text comes straight
        ' from columns 24 and 25 of row 0.
        If StudDetailsArray(20) <> "" Then
            mphrase = New Phrase(HeaderArray(20), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            cell = New PdfPCell(mphrase)

            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table.AddCell(cell)
            Dim ph As Font = FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE)
            Dim mphrase1 As New Phrase

            Dim chunk1 As New Chunk("Package Code " & mdt1.Rows(0)(24).ToString & ", " & "Payment ", ph)

            Dim chunk2 As New Chunk("`", f3)

            Dim chunk3 As New Chunk(mdt1.Rows(0)(25).ToString, ph)

            '' Construct the phrase
            mphrase1.Add(chunk1)
            mphrase1.Add(chunk2)
            mphrase1.Add(chunk3)
            cell = New PdfPCell(mphrase1)
            cell.Colspan = 3
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table.AddCell(cell)
        End If

        ' Single-column table of 76 points for the photo, right-aligned inside the 80-point outer
        ' column.
        Dim table1 As New PdfPTable(1)

        table1.TotalWidth = 76
        table1.LockedWidth = True
        table1.HorizontalAlignment = Element.ALIGN_RIGHT

        Dim imgname As Object, tempImgLoc As String

        ' Cache file for the photo: the temp folder plus the registration number plus .jpg, after
        ' removing any file:\ prefix from the temp path. If the file already exists, the database
        ' is not queried and the file is embedded as it is.
        tempImgLoc = System.IO.Path.GetTempPath
        tempImgLoc = Replace(tempImgLoc, "file:\", "")
        imgname = tempImgLoc & current_regno & ".jpg"

        If Not System.IO.File.Exists(imgname) Then
            Dim cn1 As SqlClient.SqlConnection = New SqlClient.SqlConnection("Server=dbserver.example;Database=AppDb;User ID=<user>;Password=<password>;Trusted_connection=false;")

            ' Walks from registration to usermaster by sid, then from usermaster to
            ' userpersonaldetails by username, to reach the photo. The registration number is
            ' passed as a parameter, not spliced into the SQL text.
            Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("select photo from  userpersonaldetails where  username in (select username from  usermaster where  sid in (select sid from  registration where regno=@regno))", cn1)
            cmd.Parameters.AddWithValue("@regno", current_regno)
            ' The query runs on the connection from OpenConnection, which replaces cn1 on the
            ' command.
            cmd.Connection = OpenConnection()
            Dim data As Byte() = Nothing
            ' Any failure here is swallowed, including a result that cannot be assigned to a byte
            ' array. data then stays Nothing, which sends control to the fallback image.
            Try
                data = cmd.ExecuteScalar()
            Catch ex As Exception
            End Try
            If Not (data Is Nothing) Then
                Using ms As New MemoryStream(data, 0, data.Length)
                    ms.Write(data, 0, data.Length)
                    Dim image = System.Drawing.Image.FromStream(ms, True)
                    Dim tempImgLoc1 As String
                    tempImgLoc1 = System.IO.Path.GetTempPath
                    tempImgLoc1 = Replace(tempImgLoc1, "file:\", "")
                    Dim img As Object
                    Dim mimg As Object
                    ' Saves the decoded image in the temp folder under the registration number,
                    ' the same file name the File.Exists check looks for, so later receipts for
                    ' this student take the cached branch.
                    img = tempImgLoc1 & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                    image.Save(img)
                    image.Dispose()
                    mimg = iTextSharp.text.Image.GetInstance(img)
                    ' The True argument scales the image to fit the cell width instead of keeping
                    ' its natural size.
                    Dim Celltble1 As PdfPCell = New PdfPCell(mimg, True)
                    Celltble1.Padding = 2
                    Celltble1.Colspan = 8
                    Celltble1.Border = Rectangle.NO_BORDER
                    Celltble1.BorderWidth = 0
                    Celltble1.BorderWidthLeft = 0
                    Celltble1.BorderWidthRight = 0
                    Celltble1.BorderWidthTop = 0
                    Celltble1.BorderWidthBottom = 0
                    Celltble1.HorizontalAlignment = Element.ALIGN_RIGHT
                    Celltble1.VerticalAlignment = Element.ALIGN_TOP
                    table1.AddCell(Celltble1)
                    mtblmain1.DefaultCell.Border = Rectangle.NO_BORDER
                    mtblmain1.DefaultCell.BorderWidth = 0
                    ' The part-1 details table enters the outer table together with a photo, here
                    ' and in the two other photo branches. When no image loads at all, it is
                    ' added with an empty photo cell.
                    mtblmain1.AddCell(table)
                    mtblmain1.AddCell(table1)
                End Using
            Else
                ' The fallback image comes from the 'dummy' user's row and is saved as dummy.jpg,
                ' so it does not take the place of this student's cached photo.
                cmd = New SqlClient.SqlCommand("select photo from  userpersonaldetails where  username='dummy'", cn1)
                cmd.Connection = OpenConnection()
                data = Nothing
                ' The Try covers the whole fallback. If the dummy row yields no bytes, data.Length
                ' throws and the Catch below adds the details table with an empty photo cell, so
                ' the outer row is still complete.
                Try
                    data = cmd.ExecuteScalar()
                    Using ms As New MemoryStream(data, 0, data.Length)
                        ms.Write(data, 0, data.Length)
                        Dim image = System.Drawing.Image.FromStream(ms, True)
                        Dim tempImgLoc1 As String
                        tempImgLoc1 = System.IO.Path.GetTempPath
                        tempImgLoc1 = Replace(tempImgLoc1, "file:\", "")
                        Dim img As Object
                        Dim mimg As Object
                        img = tempImgLoc1 & IO.Path.DirectorySeparatorChar & "dummy.jpg"
                        image.Save(img)
                        image.Dispose()
                        mimg = iTextSharp.text.Image.GetInstance(img)
                        Dim Celltble1 As PdfPCell = New PdfPCell(mimg, True)
                        Celltble1.Padding = 2
                        Celltble1.Colspan = 10
                        Celltble1.Border = Rectangle.NO_BORDER
                        Celltble1.BorderWidth = 0
                        Celltble1.BorderWidthLeft = 0
                        Celltble1.BorderWidthRight = 0
                        Celltble1.BorderWidthTop = 0
                        Celltble1.BorderWidthBottom = 0
                        Celltble1.HorizontalAlignment = Element.ALIGN_RIGHT
                        Celltble1.VerticalAlignment = Element.ALIGN_TOP
                        table1.AddCell(Celltble1)
                        mtblmain1.DefaultCell.Border = Rectangle.NO_BORDER
                        mtblmain1.DefaultCell.BorderWidth = 0
                        mtblmain1.AddCell(table)
                        mtblmain1.AddCell(table1)
                    End Using
                Catch ex As Exception
                    mtblmain1.DefaultCell.Border = Rectangle.NO_BORDER
                    mtblmain1.DefaultCell.BorderWidth = 0
                    mtblmain1.AddCell(table)
                    mtblmain1.AddCell("")
                End Try
            End If
        Else
            ' Cached branch: the file saved by an earlier run is embedded directly.
            Dim mimg As Object
            mimg = iTextSharp.text.Image.GetInstance(imgname)
            Dim Celltble1 As PdfPCell = New PdfPCell(mimg, True)
            Celltble1.Padding = 2
            Celltble1.Colspan = 8
            Celltble1.Border = Rectangle.NO_BORDER
            Celltble1.BorderWidth = 0
            Celltble1.BorderWidthLeft = 0
            Celltble1.BorderWidthRight = 0
            Celltble1.BorderWidthTop = 0
            Celltble1.BorderWidthBottom = 0
            Celltble1.HorizontalAlignment = Element.ALIGN_RIGHT
            Celltble1.VerticalAlignment = Element.ALIGN_TOP
            table1.AddCell(Celltble1)
            mtblmain1.DefaultCell.Border = Rectangle.NO_BORDER
            mtblmain1.DefaultCell.BorderWidth = 0
            mtblmain1.AddCell(table)
            mtblmain1.AddCell(table1)
        End If


        ' Second flowed block: the details table and the photo side by side.
        doc1.add(mtblmain1)

        ' Drops the title and heading rows so the same band can hold the date and serial lines.
        mtblmain.FlushContent()

        ' The leading spaces push the timestamp toward the right edge of a left-aligned cell. The
        ' stamp is the current local time, not the enrollment date.
        mphrase = New Phrase("                                                                                                                                                                           Date :" & Convert.ToDateTime(Now()).ToString("dd-MMM-yyyy HH:mm"), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.black))
        mcell = New PdfPCell(mphrase)
        mcell.HorizontalAlignment = Element.ALIGN_LEFT
        mcell.Border = Rectangle.NO_BORDER
        mcell.VerticalAlignment = Element.ALIGN_CENTER
        mcell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        mtblmain.AddCell(mcell)


        ' The same spacing places the receipt serial from sp_Insert_ENoCautionDepositMap toward
        ' the right.
        mphrase = New Phrase("Details of Deposit Receiver                                                                                                                                  SNo :" & receiptserial, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.black))
        mcell = New PdfPCell(mphrase)
        mcell.HorizontalAlignment = Element.ALIGN_LEFT
        mcell.Border = Rectangle.NO_BORDER
        mcell.PaddingBottom = 5
        mcell.VerticalAlignment = Element.ALIGN_CENTER
        mcell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        mtblmain.AddCell(mcell)
        doc1.add(mtblmain)

        ' Empties the band again so the Notes heading later starts on a fresh row.
        mtblmain.FlushContent()

        ' The arrays are reused for the three receiver fields. StudDetailsArray is reallocated
        ' with upper bound 2, so nothing from the student section carries over.
        HeaderArray = New String(2) {"Name", "Address", "GSTIN"}
        StudDetailsArray = New String(HeaderArray.Length - 1) {}

        objparaENOC(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        objparaENOC(0).Direction = ParameterDirection.Input
        objparaENOC(0).Value = current_regno

        Dim mDt2 As DataTable = New DataTable
        Dim ReceiverGSTNo As String
        Dim pText As String

        ' Columns 0 to 2 fill name, address and GSTIN. With no row, the three values stay Nothing.
        mDt2 = enrcheck("sp_getDepositReceiverDetails", objparaENOC)
        If mDt2.Rows.Count > 0 Then

            If InStr(mDt2.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(mDt2.Rows(0)(0).ToString())
                Exit Sub
            End If

            StudDetailsArray(0) = mDt2.Rows(0)(0).ToString
            StudDetailsArray(1) = mDt2.Rows(0)(1).ToString
            StudDetailsArray(2) = mDt2.Rows(0)(2).ToString()
            ReceiverGSTNo = mDt2.Rows(0)(3).ToString
            pText = mDt2.Rows(0)(4).ToString

        End If

        ' Each row holds a label and then a three-column value, so each value gets 438 of the 540
        ' points (144 + 102 + 192).
        Dim receiverTable As New PdfPTable(w3)
        receiverTable.TotalWidth = 540
        receiverTable.LockedWidth = True
        For i = 0 To 2
            mphrase = New Phrase(HeaderArray(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            cell = New PdfPCell(mphrase)

            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            receiverTable.AddCell(cell)

            mphrase = New Phrase(StudDetailsArray(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            cell = New PdfPCell(mphrase)
            cell.Colspan = 3
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            receiverTable.AddCell(cell)
        Next


        ' Last flowed block; everything after this is drawn at absolute positions.
        doc1.add(receiverTable)
        mtblmain.FlushContent()
        mtblmain.FlushContent()


        mphrase = New Phrase("Notes ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.black))
        mcell = New PdfPCell(mphrase)
        mcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        mcell.Border = Rectangle.NO_BORDER
        mcell.PaddingTop = 2
        mcell.PaddingBottom = 4
        mcell.VerticalAlignment = Element.ALIGN_CENTER
        mcell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        mtblmain.AddCell(mcell)

        mtblmain.SpacingAfter = 5
        mtblmain.SpacingBefore = 5

        Try
            ' WriteSelectedRows(0, -1, ...) draws every row with the table's top-left corner at x
            ' 30, y 140, in PDF points from the page's lower-left corner, independent of where the
            ' flowed content ended. A drawing failure is ignored, and the page is still produced
            ' without this band.
            mtblmain.WriteSelectedRows(0, -1, 30, 140, writer.DirectContent)
        Catch ex As Exception
        End Try

        Dim mtblmain_mainNotes As PdfPTable
        Dim w1(1) As Single


        ' Two columns of 10 and 520 points, for the note number and the note text. With
        ' LockedWidth set, TotalWidth governs and WidthPercentage has no effect.
        w1(0) = 10
        w1(1) = 520
        mtblmain_mainNotes = New PdfPTable(w1)
        mtblmain_mainNotes.TotalWidth = 530 ' Width of table.
        mtblmain_mainNotes.LockedWidth = True
        mtblmain_mainNotes.DefaultCell.Border = Rectangle.NO_BORDER
        mtblmain_mainNotes.DefaultCell.BorderWidth = 0
        mtblmain_mainNotes.WidthPercentage = 100


        Dim pNotesArray() As String

        HeaderArray = New String(2) {"1", "2", "3"}
        pNotesArray = New String(HeaderArray.Length - 1) {}

        ' The note texts are fixed and are the same for every receipt.
        pNotesArray(0) = " Caution money is refundable in nature and shall be refunded if the student honour its commitment."
        pNotesArray(1) = " Caution money shall be adjusted towards the fees if the student does not pay the agreed fees."
        pNotesArray(2) = " GST shall be applicable when the caution money is adjusted towards the fees."

        Dim p_notesTable As PdfPTable
        For i = 0 To HeaderArray.Length - 1
            p_notesTable = New PdfPTable(1)

            p_notesTable.TotalWidth = 8
            p_notesTable.LockedWidth = True
            p_notesTable.DefaultCell.Border = Rectangle.TOP_BORDER
            p_notesTable.DefaultCell.BorderWidth = 0.25

            mphrase = New Phrase(HeaderArray(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, Color.BLACK))
            cell = New PdfPCell(mphrase)

            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            mtblmain_mainNotes.AddCell(cell)

            mphrase = New Phrase(pNotesArray(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLACK))
            cell = New PdfPCell(mphrase)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            mtblmain_mainNotes.AddCell(cell)
        Next

        ' Drawn 15 points below the top edge of the Notes band. Unlike the other absolute writes,
        ' an exception here is not caught and leaves the method.
        mtblmain_mainNotes.WriteSelectedRows(0, -1, 30, 125, writer.DirectContent)

        ' Footer text: with a DEFAULTRCCODE, the line names that centre as the print location, but
        ' only when sp_getscname finds it; a code with no match leaves the line empty. Without a
        ' code, the line says it was generated at the server.
        If Not DEFAULTRCCODE = "" Then
            objpara(0) = New SqlClient.SqlParameter()
            objpara(0) = New SqlClient.SqlParameter("@sc", SqlDbType.NVarChar, 20)
            objpara(0).Direction = ParameterDirection.Input
            objpara(0).Value = DEFAULTRCCODE

            mDtCS = New DataTable
            mDtCS = enrcheck("sp_getscname", objpara)
            sq = ""
            If mDtCS.Rows.Count > 0 Then
                sq = "Printed at " & DEFAULTRCCODE & " - " & mDtCS.Rows(0)(0).ToString() & " on " & Convert.ToDateTime(Now()).ToString("dd-MMM-yyyy HH:mm")
            End If
        Else
            sq = "Generated at server on " & Convert.ToDateTime(Now()).ToString("dd-MMM-yyyy HH:mm")
        End If

        ' A stored effective date is placed in front unless it is empty or 01/01/1900; for
        ' example, a value D gives [Effective from D], four spaces, then the location text.
        If (CodeEffectiveFrom <> "") And (CodeEffectiveFrom <> "01/01/1900") Then
            sq = "[Effective from " & CodeEffectiveFrom & "]" & "    " & sq
        End If
        ' Removes the Notes row already drawn at y 140; otherwise it would be drawn again with the
        ' footer.
        mtblmain.FlushContent()
        mphrase = New Phrase(sq, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
        mcell = New PdfPCell(mphrase)
        mcell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        mcell.Border = Rectangle.NO_BORDER
        mcell.PaddingTop = 2
        mcell.PaddingBottom = 4
        mcell.VerticalAlignment = Element.ALIGN_CENTER
        mcell.HorizontalAlignment = Element.ALIGN_RIGHT
        mcell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        mtblmain.AddCell(mcell)

        mtblmain.SpacingAfter = 1
        mtblmain.SpacingBefore = 5
        Try
            ' Footer drawn at y 50, below the notes list; failures are ignored.
            mtblmain.WriteSelectedRows(0, -1, 30, 50, writer.DirectContent)
        Catch ex As Exception
        End Try

        objpara(0) = New SqlClient.SqlParameter()
        objpara(0) = New SqlClient.SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        objpara(0).Direction = ParameterDirection.Input
        objpara(0).Value = ccode

        mDtCS = New DataTable

        ' Company address for ccode, taken from the first column of the first row; it stays blank
        ' when nothing is found.
        mDtCS = enrcheck("sp_getcompanyaddress", objpara)

        address = ""

        If mDtCS.Rows.Count > 0 Then
            address = mDtCS.Rows(0)(0).ToString()
        End If

        ' Clears the footer row so only the address is drawn at y 35.
        mtblmain.FlushContent()

        mphrase = New Phrase(address, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New Color(165, 42, 42)))
        cell = New PdfPCell(mphrase)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = Rectangle.NO_BORDER
        cell.PaddingTop = 0
        cell.PaddingBottom = 0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        mtblmain.AddCell(cell)

        mtblmain.SpacingAfter = 0
        mtblmain.SpacingBefore = 0
        Try
            ' Final line at y 35, 15 points below the footer; a drawing failure is ignored here
            ' too.
            mtblmain.WriteSelectedRows(0, -1, 30, 35, writer.DirectContent)
        Catch ex As Exception
        End Try


    End Sub

End Class
