' Builds one page of a subscription report for the student whose registration number is in
' current_regno. The page is written into an iTextSharp document. Student fields come by column
' position from the sp_getenoreport row into a label/value grid, placed beside a photo in the
' table wt, and that table, then a fee heading band, flow into doc1. The photo is read from a
' cached regno.jpg in the temp folder, or loaded from the database and cached there, with a
' placeholder image or an empty cell as fallbacks. Footer blocks are then drawn at fixed
' coordinates on writer.DirectContent, reusing the one-column table t, which is flushed before
' each block. ccode picks book or course wording, the tax note and the company address.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' doc1 and writer are late-bound Objects, so Add and DirectContent are resolved at run time.
    ''' doc1 must already be open, and writer must write that same document, because the footer is
    ''' drawn on the page currently being built.
    ''' </summary>
    Private Sub printenrollmentdetails_Zaldedor(ByRef doc1 As Object, ByRef writer As Object, ByVal ccode As Object)
        Dim t As New PdfPTable(1)
        Dim table As PdfPTable = t
        Dim l1 As Integer

        ' SetTotalWidth with a one-element array makes the single column, and the table, exactly
        ' 540 points wide.
        Dim width() As Single = New Single(0) {540}
        table.SetTotalWidth(width)
        t.LockedWidth = True
        t.DefaultCell.Border = PdfPCell.NO_BORDER
        t.DefaultCell.BorderWidth = 0

        Dim cell As PdfPCell
        Dim p As Phrase
        Dim tempdt As DataTable
        Dim headimage As System.Drawing.Image
        Dim eff As String
        p = New Phrase("SUBSCRIPTION  REPORT", FontFactory.GetFont("calibri", 14, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        cell = New PdfPCell(p)
        cell.PaddingTop = 0
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0

        Dim cell2 As PdfPCell = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        cell2.Colspan = 4
        cell2.HorizontalAlignment = Element.ALIGN_CENTER

        t.SpacingAfter = 5
        t.AddCell(cell2)

        'details of student registration
        eff = ""
        ' The relative widths 450 and 80 sum to the locked 530, so wt's two columns are exactly
        ' 450 points for the details and 80 for the photo.
        Dim w() As Single = {450, 80}
        Dim wt As PdfPTable = New PdfPTable(w)
        wt.TotalWidth = 530
        wt.LockedWidth = True
        ' 85 + 120 + 85 + 160 = 450 matches table2's locked width. Each row holds two label/value
        ' pairs: labels are 85 points wide, and values are 120 and 160.
        Dim width2() As Single = {85, 120, 85, 160}
        Dim table2 As PdfPTable = New PdfPTable(width2)
        table2.TotalWidth = 450
        table2.LockedWidth = True
        table2.DefaultCell.Border = PdfPCell.TOP_BORDER
        table2.DefaultCell.BorderWidth = 1
        table2.SpacingAfter = 5

        p = New Phrase(" ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(p)
        cell.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER

        cell.PaddingBottom = 5
        cell.VerticalAlignment = Element.ALIGN_CENTER

        table2.AddCell(cell)
        doc1.Add(table2)
        table2.AddCell(cell2)
        ' details of student end here

        Dim enrcheck() As String
        Dim tempdt1 As DataTable
        Dim generated As String
        ' Labels for the grid. enrcheck1 holds the value for the same index, so reordering either
        ' array means reordering the other and the column reads below.
        enrcheck = {"Enrollment No.", "Registration No.", "Student ID", "Subscription Date", "Name of the Student", "Entered by", "Date of Birth", "Sex", "Mobile Number", "Email ID", "Father Name", "Mother Name", "Studycentre", "Mailing Address"}
        Dim enrcheck1(enrcheck.Length - 1) As String
        Dim param2(0) As SqlParameter
        param2(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param2(0).Direction = ParameterDirection.Input
        param2(0).Value = current_regno
        tempdt = New DataTable
        tempdt = global1.enrcheck("sp_getenoreport", param2)
        If tempdt.Rows.Count > 0 Then
            ' sp_getenoreport reports failure as a row whose first column contains "Error". That
            ' text is shown to the user, and the method returns before the grid, photo or footer
            ' are added.
            If InStr(tempdt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(tempdt.Rows(0)(0).ToString)
                Exit Sub
            End If
            ' Column 22 becomes the effective date that may prefix the generated line at the
            ' bottom. An empty column leaves eff empty.
            If tempdt.Rows(0)(22).ToString <> "" Then
                eff = tempdt.Rows(0)(22).ToString
            End If

            enrcheck1(0) = tempdt.Rows(0)(0).ToString
            enrcheck1(1) = tempdt.Rows(0)(1).ToString
            enrcheck1(2) = tempdt.Rows(0)(2).ToString
            Try
                ' The subscription date is read from column 4 when column 23 is exactly "100", and
                ' from column 12 otherwise. It is reformatted as day, short month name and
                ' four-digit year. A value that does not parse leaves the field blank instead of
                ' stopping the report.
                If tempdt.Rows(0)(23).ToString = "100" Then
                    enrcheck1(3) = Convert.ToDateTime(tempdt.Rows(0)(4).ToString).ToString("dd-MMM-yyyy")
                Else
                    enrcheck1(3) = Convert.ToDateTime(tempdt.Rows(0)(12).ToString).ToString("dd-MMM-yyyy")
                End If
            Catch ex As Exception
                enrcheck1(3) = ""
            End Try
            enrcheck1(4) = tempdt.Rows(0)(13).ToString
            enrcheck1(5) = tempdt.Rows(0)(5).ToString
            Try
                ' Same rule as the subscription date: an unparsable date of birth shows as blank.
                enrcheck1(6) = Convert.ToDateTime(tempdt.Rows(0)(17).ToString).ToString("dd-MMM-yyyy")
            Catch ex As Exception
                enrcheck1(6) = ""
            End Try
            enrcheck1(7) = tempdt.Rows(0)(18).ToString
            enrcheck1(8) = tempdt.Rows(0)(19).ToString
            enrcheck1(9) = tempdt.Rows(0)(20).ToString
            enrcheck1(10) = tempdt.Rows(0)(14).ToString
            enrcheck1(11) = tempdt.Rows(0)(15).ToString
            ' Only that exact separator run is removed. A single " / " between two parts is kept,
            ' so the other address text is unchanged.
            enrcheck1(13) = Replace(tempdt.Rows(0)(16).ToString, " /  /  /  / ", "")
        Else
            ' No row for the registration number: the method returns without a message, and the
            ' grid and footer are not added.
            Exit Sub
        End If
        ' get studycentre name
        param2(0) = New SqlParameter
        param2(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        param2(0).Direction = ParameterDirection.Input
        ' Column 6 holds the study centre code. If sp_getscnamef returns no row, enrcheck1(12) is
        ' left unset.
        param2(0).Value = tempdt.Rows(0)(6).ToString
        tempdt1 = New DataTable
        tempdt1 = global1.enrcheck("sp_getscnamef", param2)
        generated = ""
        If tempdt1.Rows.Count > 0 Then
            ' Shown as code and name joined by a hyphen, e.g. code A1 with name North gives
            ' "A1-North".
            enrcheck1(12) = tempdt.Rows(0)(6).ToString & "-" & tempdt1.Rows(0)(0).ToString
        End If

        ' Indexes 0 to 11 are taken in pairs. w1 = 0, 2, ..., 10 gives six rows of label(w1),
        ' value(w1), label(w1+1), value(w1+1), which fill table2's four columns exactly.
        For w1 As Integer = 0 To 11 Step 2
            p = New Phrase(enrcheck(w1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
            cell = New PdfPCell(p)

            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0

            table2.AddCell(cell)
            p = New Phrase(enrcheck1(w1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
            cell = New PdfPCell(p)

            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table2.AddCell(cell)
            p = New Phrase(enrcheck(w1 + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
            cell = New PdfPCell(p)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0

            table2.AddCell(cell)
            p = New Phrase(enrcheck1(w1 + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
            cell = New PdfPCell(p)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table2.AddCell(cell)
        Next
        ' Study centre and mailing address each take a whole row. The label sits in the first
        ' column and the value spans the other three (1 + 3 = 4).
        For i As Integer = 12 To 13
            p = New Phrase(enrcheck(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.DARK_GRAY))
            cell = New PdfPCell(p)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table2.AddCell(cell)
            p = New Phrase(enrcheck1(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
            cell = New PdfPCell(p)
            cell.Colspan = 3
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0

            table2.AddCell(cell)

        Next

        ' pdfwriter image
        Dim t2 As PdfPTable = New PdfPTable(1)
        ' At 76 points wide and right-aligned, t2 fits inside wt's 80-point right column.
        t2.TotalWidth = 76
        t2.LockedWidth = True
        t2.HorizontalAlignment = Element.ALIGN_RIGHT
        Dim temppath As String = System.IO.Path.GetTempPath
        temppath = Replace(temppath, "file:\", "")
        Dim fi As System.Drawing.Image
        Dim cell1 As PdfPCell
        Dim fl As Object = temppath & current_regno & ".jpg"

        ' Photos are cached in the temp folder as regno.jpg. An existing file is used as it is,
        ' with no database query. GetTempPath ends with a separator, so the later temp & separator &
        ' regno paths name the same file.
        If Not System.IO.File.Exists(fl) Then
            Dim cn As New SqlConnection("Server=dbserver.example;Database=appdb;User ID=<db-user>;Password=<db-password>;Trusted_connection=false;")

            ' The photo is found from regno through registration.sid, usermaster.username and
            ' userpersonaldetails.photo, with regno passed as a parameter. ExecuteScalar gives the
            ' first row's photo, or Nothing when no row matches.
            Dim cm As New SqlCommand("select photo from  userpersonaldetails where  username in (select username from  usermaster where  sid in (select sid from  registration where regno=@regno))", cn)
            cm.Parameters.AddWithValue("@regno", current_regno)

            ' The command runs on the connection that OpenConnection returns, which replaces cn
            ' before execution.
            cm.Connection = OpenConnection()
            Dim bimage() As Byte = Nothing
            Dim photoQueryFailed As Boolean = False
            ' An exception from the query, or from converting its result to Byte(), sets
            ' photoQueryFailed. bimage then stays Nothing, so the placeholder branch runs.
            Try
                bimage = cm.ExecuteScalar
            Catch ex As Exception
                photoQueryFailed = True
            End Try

            ' The bytes are decoded with System.Drawing, saved as the cached regno.jpg, and read
            ' back from that file by iTextSharp. The True argument to PdfPCell scales the image to
            ' fit the cell.
            If Not bimage Is Nothing Then
                Dim mstream As New System.IO.MemoryStream(bimage, 0, bimage.Length)
                ' This Try has only a Finally, so a decode or save error is not caught in this
                ' method and ends it.
                Try
                    mstream.Write(bimage, 0, bimage.Length)
                    headimage = System.Drawing.Image.FromStream(mstream, True)

                    Dim temppath1 As String = System.IO.Path.GetTempPath
                    temppath1 = Replace(temppath1, "file:\", "")
                    Dim leftphoto As Object = temppath1 & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                    headimage.Save(leftphoto)
                    cell1 = New PdfPCell(iTextSharp.text.Image.GetInstance(leftphoto), True)
                    cell1.Padding = 2
                    cell1.PaddingTop = 20
                    cell1.Colspan = 8
                    cell1.Border = PdfPCell.NO_BORDER
                    cell1.BorderWidth = 0
                    cell1.BorderWidthLeft = 0
                    cell1.BorderWidthRight = 0
                    cell1.BorderWidthTop = 0
                    cell1.BorderWidthBottom = 0
                    cell1.HorizontalAlignment = Element.ALIGN_RIGHT
                    cell1.VerticalAlignment = Element.ALIGN_TOP
                    t2.AddCell(cell1)

                    wt.DefaultCell.Border = PdfPCell.NO_BORDER
                    wt.DefaultCell.BorderWidth = 0
                    ' Details and photo share one row of wt, 450 points on the left and 80 on the
                    ' right. Each branch adds both itself; when no photo cell can be built, wt gets
                    ' the details alone.
                    wt.AddCell(table2)
                    wt.AddCell(t2)
                Finally
                    If Not (mstream Is Nothing) Then
                        mstream.Dispose()
                    End If
                End Try
            Else
                ' Reached when the student query returned no photo or threw. The picture stored
                ' for the user named dummy is used instead.
                cm = New SqlCommand("select photo from  userpersonaldetails where  username='dummy'", cn)
                cm.Connection = OpenConnection()
                bimage = Nothing
                ' Any failure in this branch leaves the student details table on the page without
                ' a photo.
                Try
                    bimage = cm.ExecuteScalar
                    Dim mstream As New System.IO.MemoryStream(bimage, 0, bimage.Length)
                    Try
                        mstream.Write(bimage, 0, bimage.Length)
                        fi = System.Drawing.Image.FromStream(mstream, True)
                        Dim temppath1 As String = System.IO.Path.GetTempPath
                        temppath1 = Replace(temppath1, "file:\", "")
                        ' The placeholder is saved under this student's own number, so later runs
                        ' find that file at the exists check and never query for the real photo
                        ' again while it remains, unless the student's query failed.
                        Dim fl1 As Object = temppath1 & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                        If photoQueryFailed Then fl1 = temppath1 & IO.Path.DirectorySeparatorChar & "dummy.jpg"

                        fi.Save(fl1)
                        cell1 = New PdfPCell(iTextSharp.text.Image.GetInstance(fl1), True)
                        cell1.Padding = 2
                        cell1.Colspan = 10
                        cell1.Border = PdfPCell.NO_BORDER
                        cell1.BorderWidth = 0
                        cell1.BorderWidthLeft = 0
                        cell1.BorderWidthRight = 0
                        cell1.BorderWidthTop = 0
                        cell1.BorderWidthBottom = 0
                        cell1.HorizontalAlignment = Element.ALIGN_RIGHT
                        cell1.VerticalAlignment = Element.ALIGN_TOP
                        t2.AddCell(cell1)

                        wt.DefaultCell.Border = PdfPCell.NO_BORDER
                        wt.DefaultCell.BorderWidth = 0
                        wt.AddCell(table2)
                        wt.AddCell(t2)
                    Finally
                        If Not (mstream Is Nothing) Then
                            mstream.Dispose()
                        End If
                    End Try
                Catch ex As Exception
                    ' Also reached when the placeholder query finds no row: a Nothing buffer makes
                    ' the MemoryStream constructor throw.
                    wt.DefaultCell.Border = PdfPCell.NO_BORDER
                    wt.DefaultCell.BorderWidth = 0
                    wt.AddCell(table2)
                    ' The empty-string cell gives wt's row both of its cells, so the details still
                    ' appear without a photo.
                    wt.AddCell("")
                End Try
            End If

        Else
            ' Cache hit: iTextSharp reads the saved file directly, and no database query runs.
            Dim im3 As Object = iTextSharp.text.Image.GetInstance(fl)

            cell1 = New PdfPCell(im3, True)
            cell1.Padding = 2
            cell1.Colspan = 8
            cell1.Border = PdfPCell.NO_BORDER
            cell1.BorderWidth = 0
            cell1.BorderWidthLeft = 0
            cell1.BorderWidthRight = 0
            cell1.BorderWidthTop = 0
            cell1.BorderWidthBottom = 0
            cell1.HorizontalAlignment = Element.ALIGN_RIGHT
            cell1.VerticalAlignment = Element.ALIGN_TOP
            t2.AddCell(cell1)

            wt.DefaultCell.Border = PdfPCell.NO_BORDER
            wt.DefaultCell.BorderWidth = 0
            wt.AddCell(table2)
            wt.AddCell(t2)
        End If
        ' pdfwriter image
        doc1.Add(wt)
        ' FlushContent removes the rows t holds so far, so t starts empty for the heading band.
        t.FlushContent()

        ' "BS" selects book-fee wording. Any other ccode gets the course-fee wording.
        If ccode = "BS" Then
            p = New Phrase("Details of Books Fee (Part 2)                        Payment Schedule (Part 3)", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Else
            p = New Phrase("Details of Course Fee, Waivers etc., (Part 2)                        Payment Schedule (Part 3)", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        End If

        cell = New PdfPCell(p)
        cell.HorizontalAlignment = Element.ALIGN_LEFT
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingBottom = 5
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        t.AddCell(cell)

        ' The heading band flows after wt. t is flushed straight away so this row is not drawn
        ' again by the fixed-position writes below.
        doc1.Add(t)
        t.FlushContent()
        p = New Phrase("Note: This dues are to be cleared on or before duedate subject to scholarship awarded if any. ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(p)
        cell.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 2
        cell.PaddingBottom = 4
        cell.VerticalAlignment = Element.ALIGN_CENTER
        t.AddCell(cell)
        t.SpacingAfter = 5
        t.SpacingBefore = 5
        Try
            ' WriteSelectedRows(0, -1, ...) draws every row of t with its top-left corner at x =
            ' 30 and y = 155, measured in points from the page's bottom-left, independent of
            ' doc1's flow. Exceptions are discarded, so a failure just leaves this block off the
            ' page.
            t.WriteSelectedRows(0, -1, 30, 155, writer.DirectContent)
        Catch ex As Exception

        End Try
        ' Without this flush, the note row would be drawn a second time at y = 140, above
        ' "Important".
        t.FlushContent()
        p = New Phrase("Important ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(p)
        cell.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 2
        cell.PaddingBottom = 4
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        t.AddCell(cell)

        t.SpacingAfter = 5
        t.SpacingBefore = 5
        Try
            ' The footer stacks downward: note at 155, "Important" at 140, bullet list at 125,
            ' generated line at 50 and address at 35.
            t.WriteSelectedRows(0, -1, 30, 140, writer.DirectContent)
        Catch ex As Exception

        End Try


        Dim clwd2(1) As Single
        clwd2(0) = 10
        clwd2(1) = 520
        ' Two columns, 10 points for the bullet and 520 for the text, locked to a 530 total.
        Dim table3 As PdfPTable = New PdfPTable(clwd2)
        table3.TotalWidth = 530
        table3.LockedWidth = True
        table3.DefaultCell.Border = PdfPCell.NO_BORDER
        table3.DefaultCell.BorderWidth = 0
        table3.WidthPercentage = 100
        Dim enrcheck7() As String
        ' Four markers mean exactly four rows are drawn. enrcheck8 is sized from the 14 labels,
        ' but only indexes 0 to 3 are read.
        enrcheck7 = {"*", "*", "*", "*"}
        Dim enrcheck8(enrcheck.Length - 1) As String
        enrcheck8(0) = "Your invoice / payment receipt will be issued online within 14 days of payment realisation. You can download the same from our website."
        enrcheck8(1) = "All communications, Performance report etc., will be sent to the email address / mobile / mailing address updated by you online."
        enrcheck8(2) = "Cheques / DDs subject to realisation."
        ' Set only when ccode is not "BS", using the rate in STRATE. For example, STRATE = 18
        ' gives "The GST has been calculated @18%  as per ...".
        If ccode <> "BS" Then
            enrcheck8(3) = "The GST has been calculated @" & STRATE & "%  as per the current prevailing tax rates/laws and is subject to revision with change in governing GST laws/rules."
        End If
        For l1 = 0 To enrcheck7.Length - 1
            Dim t1 As New PdfPTable(1)
            t1.TotalWidth = 8
            t1.LockedWidth = True
            t1.DefaultCell.Border = PdfPCell.TOP_BORDER
            t1.DefaultCell.BorderWidth = 0.25
            p = New Phrase(enrcheck7(l1), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            cell = New PdfPCell(p)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table3.AddCell(cell)
            p = New Phrase(enrcheck8(l1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell = New PdfPCell(p)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            table3.AddCell(cell)
        Next
        ' Unlike the other footer blocks, this write is not wrapped in a Try, so an error here
        ' ends the method.
        table3.WriteSelectedRows(0, -1, 30, 125, writer.DirectContent)

        'generated automatically on
        If DEFAULTRCCODE <> "" Then
            param2(0) = New SqlParameter
            param2(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
            param2(0).Direction = ParameterDirection.Input
            param2(0).Value = DEFAULTRCCODE
            tempdt1 = New DataTable
            tempdt1 = global1.enrcheck("sp_getscname", param2)

            generated = ""
            If tempdt1.Rows.Count > 0 Then
                ' Built only when the centre name is found. Otherwise generated stays empty, and
                ' only an effective-date prefix, if any, is printed.
                generated = "Printed at " & DEFAULTRCCODE & " - " & tempdt1.Rows(0)(0).ToString & " on " & Convert.ToDateTime(Now).ToString("dd-MMM-yyyy HH:mm")
            End If
        Else
            generated = "Generated at server on " & Convert.ToDateTime(Now).ToString("dd-MMM-yyyy HH:mm")
        End If
        ' An empty eff and the literal "01/01/1900" both mean no prefix. Any other value gives
        ' "[Effective from <eff>]    " followed by the printed or generated text.
        If eff <> "" And eff <> "01/01/1900" Then
            generated = "[Effective from " & eff & "]    " & generated
        End If
        ' Clears the "Important" row so that only the generated line is drawn at y = 50.
        t.FlushContent()
        p = New Phrase(generated, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(196, 23, 27)))
        cell = New PdfPCell(p)
        cell.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 2
        cell.PaddingBottom = 4
        cell.VerticalAlignment = Element.ALIGN_CENTER

        ' This later assignment replaces the justified alignment set above, so the line is
        ' right-aligned.
        cell.HorizontalAlignment = Element.ALIGN_RIGHT
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.PapayaWhip)
        t.AddCell(cell)
        t.SpacingAfter = 1
        t.SpacingBefore = 5
        Try
            t.WriteSelectedRows(0, -1, 30, 50, writer.DirectContent)
        Catch ex As Exception

        End Try


        param2(0) = New SqlParameter
        param2(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        param2(0).Direction = ParameterDirection.Input
        param2(0).Value = ccode
        tempdt1 = New DataTable
        ' The company address is chosen by ccode. It stays empty when sp_getcompanyaddress returns
        ' no row, and an empty line is still drawn.
        tempdt1 = global1.enrcheck("sp_getcompanyaddress", param2)
        Dim addr As String = ""
        If tempdt1.Rows.Count > 0 Then
            addr = tempdt1.Rows(0)(0).ToString
        End If
        t.FlushContent()
        p = New Phrase(addr, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New iTextSharp.text.Color(165, 42, 42)))
        cell = New PdfPCell(p)
        cell.HorizontalAlignment = PdfPCell.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 0
        cell.PaddingBottom = 0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        ' Again the later assignment wins: the address is centred, not justified.
        cell.HorizontalAlignment = Element.ALIGN_CENTER

        t.AddCell(cell)
        t.SpacingAfter = 0
        t.SpacingBefore = 0
        Try
            ' The lowest block, with its top at y = 35 points above the page's bottom edge.
            t.WriteSelectedRows(0, -1, 30, 35, writer.DirectContent)
        Catch ex As Exception

        End Try

    End Sub

End Class
