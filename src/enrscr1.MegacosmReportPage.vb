' Builds the student subscription page of a PDF report with iTextSharp. It reads the current
' student's enrollment record and study-centre name through stored procedures, lays them out as a
' label/value grid beside the student's photo, and adds that block and a fee-section heading to
' the document flow. The later bands are drawn at fixed coordinates near the page bottom through
' the writer's direct content: the payment note, the Important banner, three bullet notes, the
' print stamp and the company address. The single-column table pt21 is reused for each band, so
' FlushContent must run before each new cell is added. The method relies on the form's
' current_regno, DEFAULTRCCODE, enrcheck and OpenConnection, and expects doc1 to be open on
' writer.
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

#Region "MEGACOSM-2015"

    ''' <summary>
    ''' doc1 and writer are late-bound Objects, so calls such as Add and DirectContent are resolved
    ''' at run time. ccode chooses the fee heading text and selects the company address row.
    ''' </summary>
    Private Sub printenrollmentdetails_Megacosm(ByRef doc1 As Object, ByRef writer As Object, ByVal ccode As Object)
        Dim i As Integer
        Dim cell As PdfPCell
        Dim wid() As Single
        Dim widf2() As Single
        Dim dt As DataTable
        Dim cscdt As DataTable
        Dim hd() As String
        Dim bullets() As String
        Dim pt As PdfPTable
        Dim pc1 As PdfPCell
        Dim photopath As String
        Dim img As Object
        Dim pt2 As PdfPTable
        Dim pt1 As PdfPTable
        Dim params() As SqlParameter
        Dim ph As Phrase
        Dim sc As String
        Dim pt21 As PdfPTable

        ' pt21 is a one-column, 540-point table that holds one band at a time. Its locked total
        ' width is what lets WriteSelectedRows lay out rows further down without going through the
        ' document.
        pt21 = New PdfPTable(1)
        With pt21
            .SetTotalWidth(New Single() {540})
        End With

        pt21.LockedWidth = True

        pt21.DefaultCell.Border = Rectangle.NO_BORDER
        pt21.DefaultCell.BorderWidth = 0

        ph = New Phrase("SUBSCRIPTION  REPORT", FontFactory.GetFont("calibri", 14, iTextSharp.text.Font.BOLD, New Color(196, 23, 27)))
        cell = New PdfPCell(ph)
        cell.PaddingTop = 0
        cell.BorderWidth = 0
        cell.BorderWidthLeft = 0
        cell.BorderWidthRight = 0
        cell.BorderWidthTop = 0
        cell.BorderWidthBottom = 0
        ' pc1 is a copy of the title cell. Its Colspan of 4 matches the four columns of pt, where
        ' the same cell is added again below.
        pc1 = New PdfPCell(cell)
        cell.Border = Rectangle.NO_BORDER
        pc1.Colspan = 4
        pc1.HorizontalAlignment = Element.ALIGN_CENTER
        pt21.SpacingAfter = 5

        pt21.AddCell(pc1)
        Dim ccodestr As String = ""

        ' hd holds 14 labels, at indexes 0 to 13. d is sized from hd and holds the matching
        ' values, and the layout loops below depend on this index pairing.
        ReDim hd(13)
        ReDim widf2(1)
        widf2(0) = 450
        widf2(1) = 80
        ' pt1 is the outer two-column table. The 450-point column takes the details grid pt and
        ' the 80-point column takes the photo table pt2, which is 76 points wide.
        pt1 = New PdfPTable(widf2)
        pt1.TotalWidth = 530
        pt1.LockedWidth = True

        ReDim wid(3)

        wid(0) = 85
        wid(1) = 120
        wid(2) = 85
        wid(3) = 160
        ' The detail grid has four columns (label, value, label, value) whose widths add up to
        ' 450, the total width it is locked to.
        pt = New PdfPTable(wid)
        pt.TotalWidth = 450
        pt.LockedWidth = True

        pt.DefaultCell.Border = Rectangle.TOP_BORDER
        pt.DefaultCell.BorderWidth = 1
        pt.SpacingAfter = 5

        ph = New Phrase(" ", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = Rectangle.NO_BORDER
        cell.PaddingBottom = 5
        cell.VerticalAlignment = Element.ALIGN_CENTER

        pt.AddCell(cell)

        doc1.Add(pt)

        ' The title cell follows in pt, ahead of the label/value rows.
        pt.AddCell(pc1)


        hd(0) = "Enrollment No."
        hd(1) = "Registration No."
        hd(2) = "Student ID"
        hd(3) = "Subscription Date"
        hd(4) = "Name of the Student"
        hd(5) = "Entered by"
        hd(6) = "Date of Birth"
        hd(7) = "Sex"
        hd(8) = "Mobile Number"
        hd(9) = "Email ID"
        hd(10) = "Father Name"
        hd(11) = "Mother Name"
        hd(12) = "Studycentre"
        hd(13) = "Mailing Address"



        Dim d(hd.Length - 1) As String

        ' params is a one-element array reused for every stored-procedure call in this method.
        ' Each call replaces element 0 with a new parameter.
        ReDim params(0)
        params(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = current_regno

        dt = New DataTable
        ' enrcheck runs the named procedure with params and returns its rows as a DataTable. The
        ' student is keyed by current_regno.
        dt = enrcheck("sp_getenoreport", params)

        If dt.Rows.Count > 0 Then
            ' A procedure failure comes back as a row whose first column contains the word Error.
            ' That text is shown and nothing is added to the document. If there are no rows at
            ' all, the method carries on and prints empty values.
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Exit Sub
            Else

                ' Column 22 carries the effective-from text that is placed in front of the print
                ' stamp further down.
                If dt.Rows(0)(22).ToString <> "" Then
                    ccodestr = dt.Rows(0)(22).ToString
                End If

                d(0) = dt.Rows(0)(0).ToString
                d(1) = dt.Rows(0)(1).ToString

                d(2) = dt.Rows(0)(2).ToString

                Try
                    ' When column 23 equals the text 100, the subscription date comes from column
                    ' 4; otherwise it comes from column 12. dd-MMM-yyyy gives the day, the
                    ' abbreviated month name and a four-digit year. An empty or unparsable value
                    ' throws inside the Try and yields an empty string.
                    If dt.Rows(0)(23).ToString() = "100" Then
                        d(3) = Convert.ToDateTime(dt.Rows(0)(4).ToString).ToString("dd-MMM-yyyy")
                    Else
                        d(3) = Convert.ToDateTime(dt.Rows(0)(12).ToString).ToString("dd-MMM-yyyy")
                    End If
                Catch ex As Exception
                    d(3) = ""
                End Try

                d(4) = dt.Rows(0)(13).ToString


                d(5) = dt.Rows(0)(5).ToString

                Try
                    ' Date of birth follows the same parse-or-empty rule, reading column 17.
                    d(6) = Convert.ToDateTime(dt.Rows(0)(17).ToString).ToString("dd-MMM-yyyy")
                Catch ex As Exception
                    d(6) = ""
                End Try

                d(7) = dt.Rows(0)(18).ToString

                d(8) = dt.Rows(0)(19).ToString

                d(9) = dt.Rows(0)(20).ToString
                d(10) = dt.Rows(0)(14).ToString
                d(11) = dt.Rows(0)(15).ToString


                ' Every occurrence of this exact run of spaced slashes is removed. Slashes with
                ' any other spacing are left as they are.
                d(13) = Replace(dt.Rows(0)(16).ToString, " /  /  /  / ", "")

            End If
        End If

        params(0) = New SqlParameter
        params(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        params(0).Direction = ParameterDirection.Input
        ' With no enrollment row, the parameter stays unset and the study-centre lookup is
        ' skipped, which leaves cscdt empty.
        If dt.Rows.Count > 0 Then params(0).Value = dt.Rows(0)(6).ToString

        cscdt = New DataTable
        If dt.Rows.Count > 0 Then cscdt = enrcheck("sp_getscnamef", params)

        Dim scc As String = ""

        If cscdt.Rows.Count > 0 Then
            ' cscdt can only have rows when dt had a row, so dt.Rows(0) exists here. d(12) reads
            ' as code-name, and it stays unset if the lookup returns nothing.
            d(12) = dt.Rows(0)(6).ToString + "-" + cscdt.Rows(0)(0).ToString


        End If


        ' i takes the values 0, 2, 4, 6, 8 and 10. Each pass fills one full four-cell row with two
        ' label/value pairs, covering hd(0) to hd(11). Labels are dark grey and values are blue.
        For i = 0 To 11 Step 2
            ph = New Phrase(hd(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            cell = New PdfPCell(ph)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            pt.AddCell(cell)

            ph = New Phrase(d(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            cell = New PdfPCell(ph)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            pt.AddCell(cell)

            ph = New Phrase(hd(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            cell = New PdfPCell(ph)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            pt.AddCell(cell)

            ph = New Phrase(d(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            cell = New PdfPCell(ph)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            pt.AddCell(cell)
        Next
        ' Study centre and mailing address get one row each. The label is followed by a value cell
        ' spanning the other three columns, so the longer text gets 365 points of width.
        For i = 12 To 13
            ph = New Phrase(hd(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            cell = New PdfPCell(ph)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            pt.AddCell(cell)

            ph = New Phrase(d(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            cell = New PdfPCell(ph)
            cell.Colspan = 3
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            pt.AddCell(cell)

        Next



        ' pt2 is the one-column photo box, 76 points wide and right-aligned.
        pt2 = New PdfPTable(1)

        pt2.TotalWidth = 76
        pt2.LockedWidth = True

        pt2.HorizontalAlignment = Element.ALIGN_RIGHT


        photopath = System.IO.Path.GetTempPath
        ' Any file:\ prefix is removed from the temp path before it is used to build file names.
        photopath = Replace(photopath, "file:\", "")

        img = photopath & current_regno & ".jpg"

        ' A cached <regno>.jpg in the temp folder is used as it is, without a database lookup. The
        ' stored-photo branch below writes that file, so every later report for this student on
        ' this machine reuses it.
        If System.IO.File.Exists(img) = False Then
            Dim con As New SqlConnection("Server=sqlserver.example;Database=StudentDb;User ID=<db-user>;Password=<db-password>;Trusted_connection=false;")
            ' The nested selects go from the registration number to sid, then to username, then to
            ' the stored photo column.
            Dim cmd As SqlCommand = New SqlCommand("select photo from  userpersonaldetails where  username in (select username from  usermaster where  sid in (select sid from  registration where regno=@regno))", con)
            cmd.Parameters.AddWithValue("@regno", Convert.ToString(current_regno))
            ' The command runs on the connection returned by OpenConnection.
            cmd.Connection = OpenConnection()
            Dim image As Byte() = Nothing
            Try
                ' Any query or cast failure is swallowed. image is then left as Nothing, which
                ' sends control to the placeholder branch.
                image = DirectCast(cmd.ExecuteScalar(), Byte()) '// Execute Sql select statement 
            Catch ex As Exception

            End Try
            If Not image Is Nothing Then
                Using mstream As New System.IO.MemoryStream(image, 0, image.Length)
                    mstream.Write(image, 0, image.Length)
                    Dim savepath As Object
                    ' The bytes are decoded with System.Drawing and saved to the temp folder as
                    ' the regno .jpg file, because iTextSharp loads the image from that path just
                    ' below.
                    Using image1 As System.Drawing.Image = System.Drawing.Image.FromStream(mstream, True)


                    Dim photopath1 As String

                    photopath1 = System.IO.Path.GetTempPath
                    photopath1 = Replace(photopath1, "file:\", "")


                    savepath = photopath1 & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                    image1.Save(savepath)
                    End Using

                    Dim ImgX = iTextSharp.text.Image.GetInstance(savepath)


                    ' The True argument makes iTextSharp scale the image to the cell width, so a
                    ' photo of any size fits the 76-point box.
                    Dim pdfCellX As New PdfPCell(ImgX, True)
                    pdfCellX.Padding = 2
                    pdfCellX.PaddingTop = 20


                    pdfCellX.Colspan = 8

                    pdfCellX.Border = Rectangle.NO_BORDER
                    pdfCellX.BorderWidth = 0
                    pdfCellX.BorderWidthLeft = 0
                    pdfCellX.BorderWidthRight = 0
                    pdfCellX.BorderWidthTop = 0
                    pdfCellX.BorderWidthBottom = 0

                    pdfCellX.HorizontalAlignment = Element.ALIGN_RIGHT
                    pdfCellX.VerticalAlignment = Element.ALIGN_TOP
                    pt2.AddCell(pdfCellX)

                    pt1.DefaultCell.Border = Rectangle.NO_BORDER
                    pt1.DefaultCell.BorderWidth = 0

                    ' pt1 receives the details grid first and the photo second, matching its
                    ' 450-point and 80-point columns.
                    pt1.AddCell(pt)
                    pt1.AddCell(pt2)

                End Using
            Else
                ' With no stored photo, the photo of the user named dummy is used instead and
                ' saved as dummy.jpg. Unlike the student's file, this file is rewritten every time
                ' this branch runs.
                cmd = New SqlCommand("select photo from  userpersonaldetails where  username='dummy'", con)
                cmd.Connection = OpenConnection()
                image = Nothing
                Try
                    ' If this query returns nothing, image.Length throws. The catch below then
                    ' places the grid with an empty photo cell.
                    image = DirectCast(cmd.ExecuteScalar(), Byte())
                    Using mstream1 As New System.IO.MemoryStream(image, 0, image.Length)
                        mstream1.Write(image, 0, image.Length)
                        Dim image11 As System.Drawing.Image = System.Drawing.Image.FromStream(mstream1, True)


                        Dim photopath11 As String

                        photopath11 = System.IO.Path.GetTempPath
                        photopath11 = Replace(photopath11, "file:\", "")

                        Dim savepath1 As Object
                        savepath1 = photopath11 & IO.Path.DirectorySeparatorChar & "dummy.jpg"
                        image11.Save(savepath1)
                        Dim ImgX1 = iTextSharp.text.Image.GetInstance(savepath1)


                        Dim pdfCellX1 As New PdfPCell(ImgX1, True)
                        pdfCellX1.Padding = 2


                        pdfCellX1.Colspan = 10

                        pdfCellX1.Border = Rectangle.NO_BORDER
                        pdfCellX1.BorderWidth = 0
                        pdfCellX1.BorderWidthLeft = 0
                        pdfCellX1.BorderWidthRight = 0
                        pdfCellX1.BorderWidthTop = 0
                        pdfCellX1.BorderWidthBottom = 0

                        pdfCellX1.HorizontalAlignment = Element.ALIGN_RIGHT
                        pdfCellX1.VerticalAlignment = Element.ALIGN_TOP
                        pt2.AddCell(pdfCellX1)

                        pt1.DefaultCell.Border = Rectangle.NO_BORDER
                        pt1.DefaultCell.BorderWidth = 0

                        pt1.AddCell(pt)
                        pt1.AddCell(pt2)

                    End Using
                Catch ex As Exception
                    ' Adding an empty second cell keeps pt1's two-column row complete, so the
                    ' details grid still fills the first column when there is no photo.
                    pt1.DefaultCell.Border = Rectangle.NO_BORDER
                    pt1.DefaultCell.BorderWidth = 0
                    pt1.AddCell(pt)
                    pt1.AddCell("")

                End Try


            End If

        Else
            ' A cached photo file was found, so it is loaded directly from img.
            Dim ImgX = iTextSharp.text.Image.GetInstance(img)

            Dim pdfCellX As New PdfPCell(ImgX, True)
            pdfCellX.Padding = 2
            pdfCellX.Colspan = 8

            pdfCellX.Border = Rectangle.NO_BORDER
            pdfCellX.BorderWidth = 0
            pdfCellX.BorderWidthLeft = 0
            pdfCellX.BorderWidthRight = 0
            pdfCellX.BorderWidthTop = 0
            pdfCellX.BorderWidthBottom = 0
            pdfCellX.HorizontalAlignment = Element.ALIGN_RIGHT
            pdfCellX.VerticalAlignment = Element.ALIGN_TOP
            pt2.AddCell(pdfCellX)

            pt1.DefaultCell.Border = Rectangle.NO_BORDER
            pt1.DefaultCell.BorderWidth = 0

            pt1.AddCell(pt)
            pt1.AddCell(pt2)

        End If
        ' pt1 goes into the normal document flow, after anything already added to doc1.
        doc1.Add(pt1)

        ' This clears every row of pt21, including the title cell added at the start, so that pt21
        ' holds only the fee heading next.
        pt21.FlushContent()

        ' ccode BS gets the books fee heading and any other code gets the course fee heading. The
        ' run of spaces pushes the Part 3 title to the right within the single cell.
        If ccode = "BS" Then
            ph = New Phrase("Details of Books Fee (Part 2)                                        Payment Schedule (Part 3)", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))
        Else
            ph = New Phrase("Details of Course Fee, Waivers etc., (Part 2)                        Payment Schedule (Part 3)", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))
        End If

        cell = New PdfPCell(ph)
        cell.HorizontalAlignment = Element.ALIGN_LEFT
        cell.Border = Rectangle.NO_BORDER
        cell.PaddingBottom = 5
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        pt21.AddCell(cell)
        ' This heading is added to the document flow, as pt1 was. Everything from here on is drawn
        ' at fixed page positions instead.
        doc1.Add(pt21)

        pt21.FlushContent()

        ph = New Phrase("Note: This dues are to be cleared on or before duedate subject to scholarship awarded if any. ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
        cell = New PdfPCell(ph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = Rectangle.NO_BORDER
        cell.PaddingTop = 2
        cell.PaddingBottom = 4
        cell.VerticalAlignment = Element.ALIGN_CENTER

        pt21.AddCell(cell)

        pt21.SpacingAfter = 5
        pt21.SpacingBefore = 5
        Try
            ' Rows 0 to the end (-1) are drawn with the table's top-left corner at x 30 and y 155
            ' points from the page bottom, regardless of where the flow stopped. A drawing failure
            ' drops only this band.
            pt21.WriteSelectedRows(0, -1, 30, 155, writer.DirectContent)
        Catch ex As Exception
        End Try

        ' pt21 is flushed again so that the Important banner is the only row drawn at y 140, 15
        ' points below the note.
        pt21.FlushContent()

        ph = New Phrase("Important ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))

        cell = New PdfPCell(ph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = Rectangle.NO_BORDER
        cell.PaddingTop = 2
        cell.PaddingBottom = 4
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)
        pt21.AddCell(cell)

        pt21.SpacingAfter = 5
        pt21.SpacingBefore = 5
        Try
            pt21.WriteSelectedRows(0, -1, 30, 140, writer.DirectContent)
        Catch ex As Exception
        End Try

        ' pt is rebuilt as a two-column bullet list: 10 points for the mark and 520 for the text,
        ' 530 in all.
        ReDim wid(1)
        wid(0) = 10
        wid(1) = 520
        pt = New PdfPTable(wid)
        pt.TotalWidth = 530
        pt.LockedWidth = True
        pt.DefaultCell.Border = Rectangle.NO_BORDER
        pt.DefaultCell.BorderWidth = 0
        pt.WidthPercentage = 100
        bullets = New String() {"*", "*", "*"}

        ' str is sized like hd, but only its first three entries are filled. The loop count comes
        ' from bullets, so only those three entries are printed.
        Dim str(hd.Length - 1) As String

        str(0) = "Your invoice / payment receipt will be issued online within 14 days of payment realisation. You can download the same from our website."
        str(1) = "All communications, Performance report etc., will be sent to the email address / mobile / mailing address updated by you online."
        str(2) = "Cheques / DDs subject to realisation."

        For i = 0 To bullets.Length - 1
            pt2 = New PdfPTable(1)
            pt2.TotalWidth = 8
            pt2.LockedWidth = True
            pt2.DefaultCell.Border = Rectangle.TOP_BORDER
            pt2.DefaultCell.BorderWidth = 0.25
            ph = New Phrase(bullets(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, Color.BLACK))
            cell = New PdfPCell(ph)
            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            pt.AddCell(cell)
            ph = New Phrase(str(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLACK))
            cell = New PdfPCell(ph)


            cell.Border = Rectangle.NO_BORDER
            cell.BorderWidth = 0
            cell.BorderWidthLeft = 0
            cell.BorderWidthRight = 0
            cell.BorderWidthTop = 0
            cell.BorderWidthBottom = 0
            pt.AddCell(cell)

        Next

        ' The bullet rows start at y 125, below the Important banner. This call is not wrapped in
        ' Try, so a failure here propagates to the caller.
        pt.WriteSelectedRows(0, -1, 30, 125, writer.DirectContent)


        ' When DEFAULTRCCODE is set, the stamp names that centre through sp_getscname; if that
        ' lookup returns no row, the stamp stays empty. When DEFAULTRCCODE is not set, the stamp
        ' says the page was generated at the server. Both forms use the current time formatted as
        ' dd-MMM-yyyy HH:mm.
        If DEFAULTRCCODE <> "" Then
            params(0) = New SqlParameter
            params(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = DEFAULTRCCODE

            cscdt = New DataTable
            cscdt = enrcheck("sp_getscname", params)

            scc = ""

            If cscdt.Rows.Count > 0 Then
                scc = "Printed at " & DEFAULTRCCODE & " - " & cscdt.Rows(0)(0).ToString & " on " & Convert.ToDateTime(Now).ToString("dd-MMM-yyyy HH:mm")
            End If
        Else
            scc = "Generated at server on " & Convert.ToDateTime(Now).ToString("dd-MMM-yyyy HH:mm")
        End If

        ' A non-empty effective-from value other than the sentinel compared here is put in front
        ' of the stamp. For example, ccodestr X gives "[Effective from X]" followed by four spaces
        ' and then "Printed at ...".
        If ccodestr <> "" And ccodestr <> "01/01/1900" Then
            scc = "[Effective from " & ccodestr & "]" & "    " & scc
        End If
        pt21.FlushContent()

        ph = New Phrase(scc, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
        cell = New PdfPCell(ph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = Rectangle.NO_BORDER
        cell.PaddingTop = 2
        cell.PaddingBottom = 4
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.HorizontalAlignment = Element.ALIGN_RIGHT
        cell.BackgroundColor = New Color(System.Drawing.Color.PapayaWhip)

        pt21.AddCell(cell)

        pt21.SpacingAfter = 1
        pt21.SpacingBefore = 5
        Try
            ' The stamp is drawn right-aligned in red at y 50.
            pt21.WriteSelectedRows(0, -1, 30, 50, writer.DirectContent)
        Catch ex As Exception

        End Try


        params(0) = New SqlParameter
        params(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = ccode

        cscdt = New DataTable
        ' The company address is the first column of the first row returned for ccode. If no row
        ' comes back, an empty cell is still drawn.
        cscdt = enrcheck("sp_getcompanyaddress", params)

        sc = ""

        If cscdt.Rows.Count > 0 Then
            sc = cscdt.Rows(0)(0).ToString

        End If

        pt21.FlushContent()

        ph = New Phrase(sc, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New Color(165, 42, 42)))
        cell = New PdfPCell(ph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = Rectangle.NO_BORDER
        cell.PaddingTop = 0
        cell.PaddingBottom = 0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.HorizontalAlignment = Element.ALIGN_CENTER
        pt21.AddCell(cell)

        pt21.SpacingAfter = 0
        pt21.SpacingBefore = 0
        Try
            ' This last band is drawn centred at y 35, the lowest position used on the page.
            pt21.WriteSelectedRows(0, -1, 30, 35, writer.DirectContent)

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
