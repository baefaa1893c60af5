' Builds the transfer report for the current student into an iTextSharp PDF. A red title and
' caption band flow into doc1 first. Next comes a two-column block that sets a four-column
' caption/value grid of enrollment details beside the student photo. The details come from one
' stored-procedure row fetched through enrcheck with current_regno, with study-centre and program
' names looked up afterwards. The photo comes from a temp-folder cache or from the database. The
' reused WT1 and a notes table are then drawn at fixed coordinates on writer.DirectContent near
' the page bottom, ending with a print stamp and the company address for ccode.
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' doc1 and writer are typed Object, so Add, DirectContent and the other calls on them bind
    ''' late at run time. doc1 must already be open and writer must be its writer. The procedure
    ''' leaves the document open for the caller. When the details lookup fails, it returns after
    ''' only the title band has been added.
    ''' </summary>
    Private Sub printenrollmentdetailst(ByRef doc1 As Object, ByRef writer As Object, ccode As Object)
        ' Holds the effective date text from column 22 of the details row. It stays empty when
        ' that column is blank, and then the footer gets no effective-date prefix.
        Dim effdt As String = ""
        ' Single-column band table, 540 points wide, reused for each caption strip below. The
        ' locked width is what lets WriteSelectedRows place it at absolute coordinates later.
        Dim WT1 As New PdfPTable(1)
        With WT1
            .SetTotalWidth(New Single() {540})
            .LockedWidth = True
            .DefaultCell.Border = PdfPCell.NO_BORDER
            .DefaultCell.BorderWidth = 0
        End With
        Dim rp As String
        Dim DTP As DataTable
        Dim strarr() As String
        ' Title in bold red. The caption cell built from it is copied into MCellC, and MCellC is
        ' the cell actually added to the band.
        Dim MphraseC As New Phrase("TRANSFER  REPORT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New Color(196, 23, 27)))
        Dim MCellCaption As New PdfPCell(MphraseC)
        With MCellCaption
            .BorderWidth = 0
            .BorderWidthLeft = 0
            .BorderWidthRight = 0
            .BorderWidthTop = 0
            .BorderWidthBottom = 0
        End With
        Dim MCellC As New PdfPCell(MCellCaption)
        With MCellCaption
            .Border = PdfPCell.NO_BORDER
        End With
        MCellC.Colspan = 4
        MCellC.HorizontalAlignment = PdfCell.ALIGN_CENTER
        WT1.AddCell(MCellC)

        ' rp first carries the web access code for the caption line. Later it is reused for the
        ' footer stamp text.
        rp = Enowac(current_regno)
        MphraseC = New Phrase("Student, Program and Study Centre Details (Part 1) [Web Access Code-" + rp + "]", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))
        MCellCaption = New PdfPCell(MphraseC)
        MCellCaption.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        MCellCaption.Border = PdfPCell.NO_BORDER
        MCellCaption.PaddingBottom = 5
        MCellCaption.VerticalAlignment = PdfCell.ALIGN_CENTER
        MCellCaption.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        WT1.AddCell(MCellCaption)

        ' Adding through the document flows the band at the current position, above the details
        ' block.
        doc1.Add(WT1)

        ' Outer two-column layout: 450 points for the details grid and 80 for the photo, 530 in
        ' all, matching TotalWidth.
        Dim mT3 As New PdfPTable(New Single() {450, 80})
        mT3.TotalWidth = 530.0F
        mT3.LockedWidth = True

        ' Details grid with four columns read as caption, value, caption, value. The widths
        ' 85+120+85+160 = 450 equal the outer table's left column.
        Dim mT1 As New PdfPTable(New Single() {85, 120, 85, 160})

        mT1.TotalWidth = 450.0F
        mT1.LockedWidth = True
        mT1.DefaultCell.Border = PdfPCell.TOP_BORDER
        mT1.DefaultCell.BorderWidth = 1
        Dim mCellCaptionP As PdfPCell
        Dim mphraseCP As Phrase
        ' Captions pair with strValue by index. Indexes 0 to 11 print two pairs per row, and 12 to
        ' 18 print one pair per row with a wide value.
        Dim strCaption() As String = {"Enrollment No.", "Registration No.", "Student ID",
                "Enrollment Date", "Name of the Student", "Enrolled by", "Date of Birth",
                 "Sex", "Mobile Number",
                "Email ID", "Father Name", "Mother Name",
                "Program", "Studycentre",
                "Feeplan",
                 "Admission Batch", "Induction Prog.",
                "Course Commen.", "Mailing Address"}

        ' Same length as strCaption (19), so every caption index has a value slot.
        Dim strValue(strCaption.Length - 1) As String
        Dim SQLParamP(0) As SqlParameter
        Dim DTTP As DataTable
        SQLParamP(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        SQLParamP(0).Direction = ParameterDirection.Input
        SQLParamP(0).Value = current_regno
        DTTP = New DataTable
        ' enrcheck runs the named procedure with the parameter array and returns its rows. An
        ' error comes back as a row whose first cell contains Error, which is why that text is
        ' checked before any column is read.
        DTTP = enrcheck("sp_getenoreport3", SQLParamP)

        If DTTP.Rows.Count > 0 Then
            If InStr(DTTP.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(DTTP.Rows(0)(0).ToString)
                ' Leaving here keeps the title band already added to doc1 but adds nothing else.
                Exit Sub
            End If
            ' Reading column 22 means the details row must carry at least 23 columns, or this line
            ' throws.
            If DTTP.Rows(0)(22).ToString <> "" Then
                effdt = DTTP.Rows(0)(22).ToString
            End If
            ' The row's column order does not follow caption order. Each assignment below maps one
            ' result column to one caption slot; for example, column 13 fills the student name and
            ' column 6 the study centre code.
            strValue(0) = DTTP.Rows(0)(0).ToString
            strValue(1) = DTTP.Rows(0)(1).ToString
            strValue(2) = DTTP.Rows(0)(2).ToString

            ' A value Convert.ToDateTime cannot parse, including an empty cell, leaves the slot
            ' blank instead of stopping the report. A parsed date prints as day, abbreviated month
            ' and four-digit year joined by hyphens.
            Try
                strValue(3) = Convert.ToDateTime(DTTP.Rows(0)(12).ToString).ToString("dd-MMM-yyyy")
            Catch ex As Exception
                strValue(3) = ""
            End Try

            strValue(4) = DTTP.Rows(0)(13).ToString
            strValue(5) = DTTP.Rows(0)(5).ToString

            Try
                strValue(6) = Convert.ToDateTime(DTTP.Rows(0)(17).ToString).ToString("dd-MMM-yyyy")
            Catch ex As Exception
                strValue(6) = ""
            End Try
            strValue(7) = DTTP.Rows(0)(18).ToString
            strValue(8) = DTTP.Rows(0)(19).ToString
            strValue(9) = DTTP.Rows(0)(20).ToString
            strValue(10) = DTTP.Rows(0)(14).ToString
            strValue(11) = DTTP.Rows(0)(15).ToString
            strValue(12) = DTTP.Rows(0)(7).ToString
            strValue(13) = DTTP.Rows(0)(6).ToString
            strValue(14) = DTTP.Rows(0)(3).ToString
            strValue(15) = DTTP.Rows(0)(8).ToString
            strValue(16) = DTTP.Rows(0)(9).ToString
            strValue(17) = DTTP.Rows(0)(10).ToString
            ' Removes every occurrence of that exact separator run from the mailing address. A run
            ' with different spacing or fewer slashes is left as it is.
            strValue(18) = Replace(DTTP.Rows(0)(16).ToString, " /  /  /  / ", "")
        Else
            ' When no row exists for the registration number, the report ends the same way as for
            ' an error row.
            Exit Sub
        End If
        SQLParamP(0) = New SqlParameter
        ' The study centre code from column 6 is looked up for its name. When found, slot 13
        ' becomes code, hyphen, name; code A1 with name East prints A1-East. With no row, the bare
        ' code stays.
        SQLParamP(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        SQLParamP(0).Direction = ParameterDirection.Input
        SQLParamP(0).Value = DTTP.Rows(0)(6).ToString
        DTP = New DataTable
        DTP = enrcheck("sp_getscnamef", SQLParamP)
        Dim mrpt As String = ""
        If DTP.Rows.Count > 0 Then
            strValue(13) = DTTP.Rows(0)(6).ToString + "-" + DTP.Rows(0)(0).ToString
        End If
        ' The program name lookup works the same way, on column 7 into slot 12. The & operator
        ' turns the name cell into text.
        SQLParamP(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
        SQLParamP(0).Direction = ParameterDirection.Input
        SQLParamP(0).Value = DTTP.Rows(0)(7).ToString
        Dim DTPc As New DataTable
        DTPc = enrcheck("sp_getpcnamef", SQLParamP)
        If DTPc.Rows.Count > 0 Then
            strValue(12) = DTTP.Rows(0)(7).ToString + "-" & DTPc.Rows(0)(0)
        End If
        ' Builds six rows of four cells. i takes 0, 2 and so on up to 10, adding captions i and
        ' i+1 with their values, so the last row holds Father Name and Mother Name. Captions are
        ' dark gray and values blue, both 7 point.
        For i As Integer = 0 To 11 Step 2
            MphraseC = New Phrase(strCaption(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            mCellCaptionP = New PdfPCell(MphraseC)
            With mCellCaptionP
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
                .BorderWidthLeft = 0
                .BorderWidthRight = 0
                .BorderWidthTop = 0
                .BorderWidthBottom = 0
            End With

            mT1.AddCell(mCellCaptionP)
            mphraseCP = New Phrase(strValue(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))

            mCellCaptionP = New PdfPCell(mphraseCP)

            With mCellCaptionP
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
                .BorderWidthLeft = 0
                .BorderWidthRight = 0
                .BorderWidthTop = 0
                .BorderWidthBottom = 0
            End With


            mT1.AddCell(mCellCaptionP)

            MphraseC = New Phrase(strCaption(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            mCellCaptionP = New PdfPCell(MphraseC)
            With mCellCaptionP
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
                .BorderWidthLeft = 0
                .BorderWidthRight = 0
                .BorderWidthTop = 0
                .BorderWidthBottom = 0
            End With

            mT1.AddCell(mCellCaptionP)
            mphraseCP = New Phrase(strValue(i + 1), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLUE))
            mCellCaptionP = New PdfPCell(mphraseCP)
            With mCellCaptionP
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
                .BorderWidthLeft = 0
                .BorderWidthRight = 0
                .BorderWidthTop = 0
                .BorderWidthBottom = 0
            End With


            mT1.AddCell(mCellCaptionP)
        Next
        ' Builds seven rows for captions 12 to 18. Each value spans the remaining three columns,
        ' so long texts such as the mailing address get 120+85+160 = 365 points, in a 6-point
        ' font.
        For i As Integer = 12 To 18
            MphraseC = New Phrase(strCaption(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.DARK_GRAY))
            mCellCaptionP = New PdfPCell(MphraseC)
            With mCellCaptionP
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
                .BorderWidthLeft = 0
                .BorderWidthRight = 0
                .BorderWidthTop = 0
                .BorderWidthBottom = 0
            End With

            mT1.AddCell(mCellCaptionP)
            mphraseCP = New Phrase(strValue(i), FontFactory.GetFont("calibri", 6, iTextSharp.text.Font.NORMAL, Color.BLUE))
            mCellCaptionP = New PdfPCell(mphraseCP)
            mCellCaptionP.Colspan = 3
            With mCellCaptionP
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
                .BorderWidthLeft = 0
                .BorderWidthRight = 0
                .BorderWidthTop = 0
                .BorderWidthBottom = 0
            End With


            mT1.AddCell(mCellCaptionP)
        Next
        'CREATE A TABLE FOR PHOTO
        Dim mT2 As New PdfPTable(1)
        ' Photo column table, 76 points wide inside the 80-point outer column, aligned right.
        mT2.TotalWidth = 76.0F
        mT2.LockedWidth = True
        mT2.HorizontalAlignment = Element.ALIGN_RIGHT
        ' The photo is cached in the temp folder as regno.jpg. A file already there is used
        ' without touching the database. Any file: prefix is stripped from the temp path first.
        Dim fname0 As String = System.IO.Path.GetTempPath()
        fname0 = Replace(fname0, "file:\", "")
        Dim tx3 = fname0 & current_regno & ".jpg"
        If File.Exists(tx3) = False Then
            Dim conn As New SqlConnection(
                           "Server=sqlhost.example;Database=Solrenor_azure;User ID=sqladmin;Password=<password>;Trusted_connection=false;")

            ' Walks from the registration number to sid, then to username, then to the photo
            ' column, and returns the first photo value found.
            Dim cmd As New SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username in (select username from [solrenor_azure].[dbo].usermaster where  sid in (select sid from sovereign.dbo.registration where regno=@regno))", conn)
            cmd.Parameters.AddWithValue("@regno", "" & current_regno)
            ' The command runs on the connection OpenConnection returns, replacing the one given
            ' to its constructor.
            cmd.Connection = OpenConnection()

            Dim imagebytes As Byte() = Nothing
            Dim photoQueryFailed As Boolean = False

            ' A NULL photo comes back as DBNull, which DirectCast to Byte() rejects, so it sets
            ' photoQueryFailed. No row at all yields Nothing and leaves the flag False. Both cases
            ' fall through to the placeholder branch.
            Try
                imagebytes = DirectCast(cmd.ExecuteScalar, Byte())
            Catch ex As Exception
                photoQueryFailed = True
            End Try
            If Not imagebytes Is Nothing Then
                ' The stream wraps the photo bytes so GDI+ can decode them into an image. The
                ' image is then saved to the cache path, so iTextSharp can load it from a file.
                Using stream As New MemoryStream(imagebytes, 0, imagebytes.Length)
                    stream.Write(imagebytes, 0, imagebytes.Length)
                    Dim image As Drawing.Image = Drawing.Image.FromStream(stream, True)

                    Dim fname1 As String = Path.GetTempPath()
                    fname1 = Replace(fname1, "file:\", "")
                    ' tx1 is Object, so image.Save binds late to the file-name overload. The saved
                    ' file is what the next run finds as tx3.
                    Dim tx1 As Object = fname1 & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                    image.Save(tx1)

                    ' Passing True fits the image into the cell, so the picture is scaled to the
                    ' 76-point photo column.
                    Dim mCP2 As New PdfPCell(iTextSharp.text.Image.GetInstance(tx1), True)
                    mCP2.Padding = 2
                    mCP2.Colspan = 8
                    With mCP2
                        .Border = PdfPCell.NO_BORDER
                        .BorderWidth = 0
                        .BorderWidthLeft = 0
                        .BorderWidthRight = 0
                        .BorderWidthTop = 0
                        .BorderWidthBottom = 0
                    End With


                    mCP2.HorizontalAlignment = PdfCell.ALIGN_RIGHT
                    mCP2.VerticalAlignment = PdfCell.ALIGN_TOP
                    mT2.AddCell(mCP2)
                    ' The outer table's default cell borders are cleared so the nested tables
                    ' print without a frame.
                    With mT3.DefaultCell
                        .Border = PdfPCell.NO_BORDER
                        .BorderWidth = 0
                    End With

                    ' mT1 and mT2 reach mT3 inside the photo branches; if neither the student
                    ' photo nor the placeholder loads, mT3 gets mT1 alone.
                    mT3.AddCell(mT1)
                    mT3.AddCell(mT2)
                End Using
            Else

                ' The placeholder photo is saved under this student's regno, so later runs read it
                ' from the cache as if it were the student's own, unless the student's query failed.
                cmd = New SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username='dummy'", conn)
                cmd.Connection = OpenConnection()
                imagebytes = Nothing

                ' Any failure here, including no placeholder row, where imagebytes is Nothing and
                ' reading its Length throws, leaves the details grid without a photo.
                Try
                    imagebytes = DirectCast(cmd.ExecuteScalar, Byte())

                    Using stream As New MemoryStream(imagebytes, 0, imagebytes.Length)
                        stream.Write(imagebytes, 0, imagebytes.Length)
                        Dim image As Drawing.Image = Drawing.Image.FromStream(stream, True)
                        Dim fname1 As String = Path.GetTempPath()
                        fname1 = Replace(fname1, "file:\", "")
                        Dim tx1 As Object = fname1 & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                        If photoQueryFailed Then tx1 = fname1 & IO.Path.DirectorySeparatorChar & "dummy.jpg"
                        image.Save(tx1)

                        Dim mCP2 As New PdfPCell(iTextSharp.text.Image.GetInstance(tx1), True)
                        mCP2.Padding = 2
                        mCP2.Colspan = 10
                        With mCP2
                            .Border = PdfPCell.NO_BORDER
                            .BorderWidth = 0
                            .BorderWidthLeft = 0
                            .BorderWidthRight = 0
                            .BorderWidthTop = 0
                            .BorderWidthBottom = 0
                        End With


                        mCP2.HorizontalAlignment = PdfCell.ALIGN_RIGHT
                        mCP2.VerticalAlignment = PdfCell.ALIGN_TOP
                        mT2.AddCell(mCP2)
                        With mT3.DefaultCell
                            .Border = PdfPCell.NO_BORDER
                            .BorderWidth = 0
                        End With
                        mT3.AddCell(mT1)
                        mT3.AddCell(mT2)
                    End Using
                Catch ex As Exception
                    ' The empty second cell completes the two-column row, so the details grid
                    ' still prints, with a blank photo column.
                    With mT3.DefaultCell
                        .Border = PdfPCell.NO_BORDER
                        .BorderWidth = 0
                    End With
                    mT3.AddCell(mT1)
                    mT3.AddCell("")
                End Try
            End If

        Else


            ' Cache hit: the file saved by an earlier run is loaded into the photo cell with the
            ' same fit and layout as a freshly fetched photo.
            Dim mCP2 As New PdfPCell(iTextSharp.text.Image.GetInstance(tx3), True)


            mCP2.Padding = 2
            mCP2.Colspan = 8
            With mCP2
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
                .BorderWidthLeft = 0
                .BorderWidthRight = 0
                .BorderWidthTop = 0
                .BorderWidthBottom = 0
            End With


            mCP2.HorizontalAlignment = PdfCell.ALIGN_RIGHT
            mCP2.VerticalAlignment = PdfCell.ALIGN_TOP
            mT2.AddCell(mCP2)
            With mT3.DefaultCell
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
            End With

            mT3.AddCell(mT1)
            mT3.AddCell(mT2)
        End If


        ' The combined details and photo block flows into the document below the title band.
        doc1.Add(mT3)


        ' FlushContent empties WT1's rows so the same 540-point table can carry the next strip.
        ' Without it, the earlier rows would be added again.
        WT1.FlushContent()
        ' The Part 2 and Part 3 captions share one strip, kept apart by the run of spaces.
        MphraseC = New Phrase("Details of Course Fee, Waivers etc., (Part 2)                        Payment Schedule (Part 3)", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, Color.BLACK))
        MCellCaption = New PdfPCell(MphraseC)
        MCellCaption.HorizontalAlignment = Element.ALIGN_LEFT
        MCellCaption.Border = PdfPCell.NO_BORDER
        MCellCaption.PaddingBottom = 5
        MCellCaption.VerticalAlignment = PdfCell.ALIGN_CENTER
        MCellCaption.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        WT1.AddCell(MCellCaption)

        ' This strip still flows through doc1; the strips after it are drawn at fixed positions
        ' instead.
        doc1.Add(WT1)

        WT1.FlushContent()
        MphraseC = New Phrase("Note: This dues are to be cleared on or before duedate subject to scholarship awarded if any. ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))
        MCellCaption = New PdfPCell(MphraseC)
        MCellCaption.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        MCellCaption.Border = PdfPCell.NO_BORDER
        MCellCaption.PaddingTop = 2
        MCellCaption.PaddingBottom = 4
        MCellCaption.VerticalAlignment = PdfCell.ALIGN_CENTER


        WT1.AddCell(MCellCaption)
        WT1.SpacingAfter = 5
        WT1.SpacingBefore = 5
        ' WriteSelectedRows draws rows 0 to the last (-1) with the top-left corner at x 30, y 155.
        ' These are points measured from the page's lower-left corner, so the strip sits at a
        ' fixed place near the bottom whatever flowed above it. The spacing properties only matter
        ' for tables added through the document. A failure here is swallowed and the note is
        ' simply missing.
        Try

            WT1.WriteSelectedRows(0, -1, 30, 155, writer.DirectContent)
        Catch ex As Exception

        End Try

        ' WT1 now carries only the Important strip, drawn 15 points lower at y 140.
        WT1.FlushContent()

        MphraseC = New Phrase("Important ", FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, Color.BLACK))

        MCellCaption = New PdfPCell(MphraseC)
        MCellCaption.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        MCellCaption.Border = PdfPCell.NO_BORDER
        MCellCaption.PaddingTop = 2
        MCellCaption.PaddingBottom = 4
        MCellCaption.VerticalAlignment = PdfCell.ALIGN_CENTER
        MCellCaption.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        WT1.AddCell(MCellCaption)

        WT1.SpacingAfter = 5
        WT1.SpacingBefore = 5

        Try


            WT1.WriteSelectedRows(0, -1, 30, 140, writer.DirectContent)

        Catch ex As Exception

        End Try
        ' Notes table: a 10-point bullet column and a 520-point text column, 530 in all.
        Dim WTN As New PdfPTable(New Single() {10, 520})

        WTN.TotalWidth = 530.0F
        WTN.LockedWidth = True

        WTN.DefaultCell.Border = PdfPCell.NO_BORDER
        WTN.DefaultCell.BorderWidth = 0
        WTN.WidthPercentage = 100.0F
        ' The loop runs over arrsec1, so its four entries decide how many notes print. arrsec2
        ' slots past index 3 stay empty and are not read.
        Dim arrsec1() As String = {"*", "*", "*", "*"}
        Dim arrsec2(strCaption.Length - 1) As String
        arrsec2(0) = "Your invoice / payment receipt will be issued online within 14 days of payment realisation. You can download the same from www.studentportal.example."
        arrsec2(1) = "All communications, Performance report etc., will be sent to the email address / mobile / mailing address updated by you online."
        arrsec2(2) = "Cheques / DDs subject to realisation."
        arrsec2(3) = "The Service tax has been calculated @ 15.0%  as per the current prevailing tax rates/laws and is subject to revision with change in governing service tax laws/rules."

        For i As Integer = 0 To arrsec1.Length - 1
            Dim mT6 As New PdfPTable(1)
            mT6.TotalWidth = 8.0F
            mT6.LockedWidth = True
            mT6.DefaultCell.Border = PdfPCell.TOP_BORDER
            mT6.DefaultCell.BorderWidth = 0.25
            MphraseC = New Phrase(arrsec1(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, Color.BLACK))
            MCellCaption = New PdfPCell(MphraseC)

            With MCellCaption
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
                .BorderWidthLeft = 0
                .BorderWidthRight = 0
                .BorderWidthTop = 0
                .BorderWidthBottom = 0
            End With

            WTN.AddCell(MCellCaption)

            MphraseC = New Phrase(arrsec2(i), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, Color.BLACK))
            MCellCaption = New PdfPCell(MphraseC)

            With MCellCaption
                .Border = PdfPCell.NO_BORDER
                .BorderWidth = 0
                .BorderWidthLeft = 0
                .BorderWidthRight = 0
                .BorderWidthTop = 0
                .BorderWidthBottom = 0
            End With

            WTN.AddCell(MCellCaption)

        Next

        ' Drawn at y 125, below the Important strip. Unlike the strips around it, this call is not
        ' wrapped in Try, so a failure here ends the procedure with the exception.
        WTN.WriteSelectedRows(0, -1, 30, 125, writer.DirectContent)
        ' Print stamp: with a default centre code, the centre name is looked up, giving text like
        ' Printed at A1 - East on dd-MMM-yyyy HH:mm. If that lookup finds no row, rp stays empty.
        ' Without a code, a server-generated stamp is used instead.
        If DEFAULTRCCODE <> "" Then
            SQLParamP(0) = New SqlParameter
            SQLParamP(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
            SQLParamP(0).Direction = ParameterDirection.Input
            SQLParamP(0).Value = DEFAULTRCCODE
            DTP = New DataTable
            DTP = enrcheck("sp_getscname", SQLParamP)
            rp = ""
            If DTP.Rows.Count > 0 Then
                strarr = {"Printed at ", DEFAULTRCCODE, " - ", DTP.Rows(0)(0).ToString, " on ", Convert.ToDateTime(Now).ToString("dd-MMM-yyyy HH:mm")}
                rp = String.Concat(strarr)
            End If
        Else
            rp = "Generated at server on " + Convert.ToDateTime(Now).ToString("dd-MMM-yyyy HH:mm")
        End If

        ' The effective date from column 22 goes in front: [Effective Date X], then six spaces,
        ' then the stamp.
        If effdt <> "" Then
            rp = "[Effective Date " + effdt.ToString + "]      " + rp
        End If
        WT1.FlushContent()
        MphraseC = New Phrase(rp, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New Color(196, 23, 27)))
        MCellCaption = New PdfPCell(MphraseC)
        MCellCaption.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        MCellCaption.Border = PdfPCell.NO_BORDER
        MCellCaption.PaddingTop = 2
        MCellCaption.PaddingBottom = 4
        MCellCaption.VerticalAlignment = PdfCell.ALIGN_CENTER
        ' This later alignment overrides the justified one set above, so the stamp sits at the
        ' right edge.
        MCellCaption.HorizontalAlignment = Element.ALIGN_RIGHT
        MCellCaption.BackgroundColor = New Color(Drawing.Color.PapayaWhip)
        WT1.AddCell(MCellCaption)
        WT1.SpacingAfter = 1
        WT1.SpacingBefore = 5
        ' The stamp at y 50 and the company address at y 35 form the page foot. A drawing failure
        ' is swallowed like the strips above.
        Try
            WT1.WriteSelectedRows(0, -1, 30, 50, writer.DirectContent)
        Catch ex As Exception

        End Try
        ' Looks up the company address for ccode. An empty result leaves a blank line at the foot.
        SQLParamP(0) = New SqlParameter
        SQLParamP(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        SQLParamP(0).Direction = ParameterDirection.Input
        SQLParamP(0).Value = ccode
        DTP = New DataTable
        DTP = enrcheck("sp_getcompanyaddress", SQLParamP)
        Dim caddr As String = ""
        If DTP.Rows.Count > 0 Then
            caddr = DTP.Rows(0)(0).ToString
        End If

        WT1.FlushContent()
        MphraseC = New Phrase(caddr, FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, New Color(165, 42, 42)))
        MCellCaption = New PdfPCell(MphraseC)
        MCellCaption.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        MCellCaption.Border = PdfPCell.NO_BORDER
        MCellCaption.PaddingTop = 0
        MCellCaption.PaddingBottom = 0
        MCellCaption.VerticalAlignment = PdfCell.ALIGN_CENTER
        ' Centred alignment replaces the justified setting above.
        MCellCaption.HorizontalAlignment = Element.ALIGN_CENTER
        WT1.AddCell(MCellCaption)
        WT1.SpacingAfter = 0
        WT1.SpacingBefore = 0
        Try
            WT1.WriteSelectedRows(0, -1, 30, 35, writer.DirectContent)
        Catch ex As Exception

        End Try
    End Sub


End Class
