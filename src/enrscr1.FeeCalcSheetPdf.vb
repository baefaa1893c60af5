' Builds an A4 fee calculation sheet as a PDF for the registration number held in current_regno,
' then opens the finished file. createPdf reads a header row through enrcheck, which it calls with
' a stored procedure name and a one-element parameter array. It then expands the study-centre and
' program codes with their names and adds a scholarship line. It places a photo looked up by SQL,
' falling back to a placeholder photo, and lists the payment instruments. A balance table follows
' only when item 9 of the header row is 3, and then come fixed transfer details, a numbered
' checklist and signature lines. The single-column table p2 is reused for every grey section
' heading: it is filled, added to the document, then flushed before the next heading is written
' into it.
Imports System.IO
Imports System.Drawing.Printing
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' dest is used both as the output file path and as the file the shell opens at the end;
    ''' FileMode.Create replaces any existing file of that name. Every early exit closes the
    ''' document, and only the full path launches the file.
    ''' </summary>
    Private Sub createPdf(ByVal dest)
        ' Margins are left 5, right 5, top 25 and bottom 5 points, so the usable width is about
        ' 595 - 10 = 585 points. That leaves room for the 495-point heading table and the
        ' 485-point checklist table, which are locked to those widths.
        Dim doc As New Document(PageSize.A4, 5, 5, 25, 5)
        ' The writer is never referenced again, but creating it is what ties doc to the file
        ' stream; anything added before doc.Close ends up in the file.
        Dim writer As PdfWriter = PdfWriter.GetInstance(doc, New FileStream(dest, FileMode.Create, FileAccess.Write))
        doc.Open()
        ' p2 is the shared heading table: one column locked to 495 points with borderless default
        ' cells. Later sections refill it after FlushContent.
        Dim p2 As New PdfPTable(1)
        p2.SetTotalWidth(New Single() {495})
        p2.LockedWidth = True
        p2.DefaultCell.Border = PdfPCell.NO_BORDER
        p2.DefaultCell.BorderWidth = 0

        ' Title row. The bordered widths are zeroed on pdfCell, and c is built from it, so the row
        ' added to p2 shows no frame.
        Dim phr As New Phrase("FEE CALCULATION SHEET", FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        Dim pdfCell As New PdfPCell(phr)
        pdfCell.BorderWidth = 0
        pdfCell.BorderWidthLeft = 0
        pdfCell.BorderWidthRight = 0
        pdfCell.BorderWidthTop = 0
        pdfCell.BorderWidthBottom = 0
        Dim c As New PdfPCell(pdfCell)
        pdfCell.Border = PdfPCell.NO_BORDER
        c.Colspan = 4
        c.HorizontalAlignment = Element.ALIGN_CENTER
        p2.AddCell(c)
        ' The print stamp is taken from Now when the sheet is generated and formatted with the
        ' current culture's default date-time pattern.
        phr = New Phrase("Please check the details carefully and put tick mark in the first column provided. [Printed on " + Convert.ToDateTime(Now).ToString + "]", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.BOLD Or iTextSharp.text.Font.ITALIC, iTextSharp.text.Color.RED))
        pdfCell = New PdfPCell(phr)
        pdfCell.BorderWidth = 0
        pdfCell.BorderWidthLeft = 0
        pdfCell.BorderWidthRight = 0
        pdfCell.BorderWidthTop = 0
        pdfCell.BorderWidthBottom = 0
        c = New PdfPCell(pdfCell)
        pdfCell.Border = PdfPCell.NO_BORDER
        c.Colspan = 4
        c.HorizontalAlignment = Element.ALIGN_LEFT
        p2.AddCell(c)

        ' First grey heading. It is added directly rather than copied, so its light-gray
        ' background and bottom padding apply as set here.
        phr = New Phrase("Student & Program Details", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        pdfCell = New PdfPCell(phr)

        pdfCell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        pdfCell.Border = PdfPCell.NO_BORDER
        pdfCell.PaddingBottom = 5
        pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
        pdfCell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
        p2.AddCell(pdfCell)

        ' This Add places the title, the print stamp and the first heading. p2 is cleared later
        ' with FlushContent, so these rows are not repeated with the next heading.
        doc.Add(p2)
        ' tbl is the outer two-column layout: 385 points for the details grid tbb and 100 for the
        ' photo table tt. tbb's columns are 10 for the tick box, 95 for the label and 280 for the
        ' value; their sum of 385 matches its locked width.
        Dim widths() As Single = {385, 100}
        Dim wid() As Single = {10, 95, 280}
        Dim tbl As New PdfPTable(widths)
        Dim tbb As New PdfPTable(wid)

        tbb.TotalWidth = 385
        tbb.LockedWidth = True
        tbb.DefaultCell.Border = PdfPCell.NO_BORDER
        tbb.DefaultCell.BorderWidth = 0

        ' mthcnt is set from item 9 of the header row and decides later whether the balance table
        ' is drawn; only the value 3 draws it.
        Dim mthcnt As Integer = 0
        Dim sgc As String
        ' field2 and val are parallel arrays: val(j) is printed beside label field2(j). All eight
        ' values must be set, in this order, before the row loop runs.
        Dim field2() As String = {"Name of the student", "Registration number", "Studycentre details", "Program details", "Feeplan details", "Scholarship details", "Prepared by", "Prepared on"}
        Dim val(field2.Length - 1) As String
        Dim Parameters(0) As SqlParameter
        Parameters(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        Parameters(0).Direction = ParameterDirection.Input
        Parameters(0).Value = current_regno
        Dim dt As New DataTable
        ' Items 0 to 4 of the first row fill the first five values in order. Item 2 and item 3 are
        ' also the codes passed to the name lookups, item 5 feeds val(6), item 6 feeds val(7), and
        ' item 9 feeds mthcnt.
        dt = enrcheck("sp_getfeecalcdet", Parameters)
        ' With no header row, the document is closed holding only the title block already added,
        ' and the file is not opened.
        If dt.Rows.Count = 0 Then
            doc.Close()
            MsgBox("No details found")
        Else
            If dt.Rows.Count > 0 Then
                ' A failure can come back as a row whose first cell contains "Error". InStr is
                ' 1-based, so any position above 0 means the word occurs, for example 1 for text
                ' that starts with it. The text is shown, the document is closed, and the method
                ' returns without opening the file.
                If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0).Item(0).ToString)
                    doc.Close()
                    Exit Sub
                End If
                ' Item 9 is converted implicitly to Integer, so it must hold a numeric value for
                ' this assignment to succeed.
                mthcnt = dt.Rows(0).Item(9)
                val(0) = dt.Rows(0).Item(0).ToString
                val(1) = dt.Rows(0).Item(1).ToString
                val(2) = dt.Rows(0).Item(2).ToString
                val(3) = dt.Rows(0).Item(3).ToString
                val(4) = dt.Rows(0).Item(4).ToString
            End If

            ' The same one-element Parameters array serves every later call; element 0 is replaced
            ' with a new parameter for each lookup rather than edited.
            Parameters(0) = New SqlParameter
            Parameters(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
            Parameters(0).Direction = ParameterDirection.Input
            Parameters(0).Value = dt.Rows(0).Item(2).ToString
            Dim x As New DataTable
            ' When a name row is found, val(2) becomes "code-name"; for example, code "0123" and
            ' name "North" give "0123-North". With no row, the bare code from the header stays.
            x = enrcheck("sp_getscname", Parameters)
            sgc = ""
            If x.Rows.Count > 0 Then
                val(2) = dt.Rows(0).Item(2).ToString + "-" + x.Rows(0).Item(0).ToString
            End If

            Parameters(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
            Parameters(0).Direction = ParameterDirection.Input
            Parameters(0).Value = dt.Rows(0).Item(3).ToString
            Dim y As New DataTable
            ' The program code is expanded the same way, as "code-name". The lookup result goes
            ' into y, which is reused below for the scholarship query.
            y = enrcheck("sp_getpcname", Parameters)
            If y.Rows.Count > 0 Then
                val(3) = dt.Rows(0).Item(3).ToString + "-" & y.Rows(0).Item(0)
            End If

            ' The scholarship value defaults to "NIL" and stays "NIL" when no row comes back or
            ' the first cell is blank after LTrim. Otherwise the left-trimmed text is used, so "
            ' Merit" becomes "Merit". This call passes the registration number under the name
            ' @eno.
            val(5) = "NIL"
            Parameters(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
            Parameters(0).Direction = ParameterDirection.Input
            Parameters(0).Value = current_regno
            y = New DataTable
            y = enrcheck("sp_getscholline", Parameters)
            If y.Rows.Count > 0 Then
                If LTrim(y.Rows(0).Item(0).ToString) = "" Then
                    val(5) = "NIL"
                Else
                    val(5) = LTrim(y.Rows(0).Item(0).ToString)
                End If
            End If

            val(6) = dt.Rows(0).Item(5).ToString
            ' The stored value is parsed as text by Convert.ToDateTime, which follows the current
            ' culture, and is reprinted as two-digit day, abbreviated month and four-digit year.
            ' Text that cannot be parsed raises an exception here.
            val(7) = Convert.ToDateTime(dt.Rows(0).Item(6).ToString).ToString("dd MMM yyyy")

            ' Each pass adds exactly three cells to the three-column tbb: a 12-point nested table
            ' holding the tick-box image, the bold label, and the blue value. Each label therefore
            ' becomes one complete row.
            For j As Short = 0 To field2.Length - 1
                Dim t As New PdfPTable(1)
                t.TotalWidth = 12
                t.LockedWidth = True
                t.DefaultCell.Border = PdfPCell.TOP_BORDER
                t.DefaultCell.BorderWidth = 0.25
                Dim ChkBoxImage As iTextSharp.text.Image
                ' The folder is taken from the assembly's CodeBase URI. Both the "file:\" and
                ' "file:" prefixes are stripped to leave a local path, and the image file must
                ' exist under includes in that folder or GetInstance throws.
                Dim sPath As String = Replace(Replace(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase), "file:\", ""), "file:", "") & "\includes\sqre.png"
                ChkBoxImage = iTextSharp.text.Image.GetInstance(sPath)
                ' Passing True makes the image scale to fit the cell, so the box is drawn at the
                ' 12-point width of its nested table.
                Dim P As New PdfPCell(ChkBoxImage, True)
                P.Border = PdfPCell.NO_BORDER
                P.BorderWidth = 0
                P.BorderWidthLeft = 0
                P.BorderWidthRight = 0
                P.BorderWidthTop = 0
                P.BorderWidthBottom = 0
                P.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                t.AddCell(P)

                tbb.AddCell(t)
                phr = New Phrase(field2(j), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                pdfCell = New PdfPCell(phr)
                pdfCell.Border = PdfPCell.NO_BORDER
                pdfCell.BorderWidth = 0
                pdfCell.BorderWidthLeft = 0
                pdfCell.BorderWidthRight = 0
                pdfCell.BorderWidthTop = 0
                pdfCell.BorderWidthBottom = 0
                tbb.AddCell(pdfCell)
                phr = New Phrase(val(j), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
                pdfCell = New PdfPCell(phr)
                pdfCell.Border = PdfPCell.NO_BORDER
                pdfCell.BorderWidth = 0
                pdfCell.BorderWidthLeft = 0
                pdfCell.BorderWidthRight = 0
                pdfCell.BorderWidthTop = 0
                pdfCell.BorderWidthBottom = 0
                tbb.AddCell(pdfCell)
            Next

            ' tt holds only the photo: 78 points wide, locked, and right-aligned inside the
            ' 100-point right column of tbl.
            Dim tt As New PdfPTable(2)
            tt.TotalWidth = 78
            tt.LockedWidth = True
            tt.HorizontalAlignment = Element.ALIGN_RIGHT

            Dim conn2 As New SqlConnection("Server=sqlhost.example;Database=Solrenor_azure;User ID=sqladmin;Password=<password>;Trusted_connection=false;")

            ' The nested subqueries go from the registration number to an sid, then to usernames,
            ' then to their photo column. ExecuteScalar returns only the first column of the first
            ' row, so when several users match, only one photo is used.
            Dim cmd2 As New SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username in (select username from [solrenor_azure].[dbo].usermaster where  sid in (select sid from sovereign.dbo.registration where regno=@regno))", conn2)
            cmd2.Parameters.AddWithValue("@regno", current_regno)

            cmd2.Connection = OpenConnection()
            Dim imageData As Byte() = Nothing
            Try
                ' A missing row gives Nothing. A query error, or a DBNull that cannot be converted
                ' to Byte(), is swallowed here, which leaves imageData as Nothing and sends
                ' control to the placeholder branch.
                imageData = cmd2.ExecuteScalar()
            Catch ex As Exception

            End Try
            If Not imageData Is Nothing Then

                Dim photoImage As System.Drawing.Image
                ' The bytes are decoded with System.Drawing and saved to the temp folder as the
                ' registration number plus ".jpg", so iTextSharp can load the image from a path. A
                ' later run for the same number overwrites that file. This branch has no Try, so
                ' bytes that cannot be decoded raise an exception out of createPdf.
                Using ms As MemoryStream = New MemoryStream(imageData, 0, imageData.Length)

                    ms.Write(imageData, 0, imageData.Length)
                    photoImage = System.Drawing.Image.FromStream(ms, True)
                    Dim imgPath As String = System.IO.Path.GetTempPath()
                    imgPath = Replace(imgPath, "file:\", "")

                    Dim img = imgPath & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                    photoImage.Save(img)
                    photoImage.Dispose()
                    Dim photo = iTextSharp.text.Image.GetInstance(img)
                    Dim photoCell = New PdfPCell(photo, True)
                    photoCell.Padding = 5
                    photoCell.Colspan = 8
                    photoCell.Border = PdfPCell.NO_BORDER
                    photoCell.BorderWidth = 0
                    photoCell.BorderWidthLeft = 0
                    photoCell.BorderWidthRight = 0
                    photoCell.BorderWidthTop = 0
                    photoCell.BorderWidthBottom = 0
                    photoCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                    ' The photo goes into tt, then tbb and tt become the two cells of tbl's only
                    ' row, placing the details on the left and the photo on the right.
                    tt.AddCell(photoCell)
                    tbl.DefaultCell.Border = PdfPCell.NO_BORDER
                    tbl.DefaultCell.BorderWidth = 0
                    ' tbb reaches the page here or in the placeholder branch below. If
                    ' neither photo loads, that branch adds the details grid without a photo.
                    tbl.AddCell(tbb)
                    tbl.AddCell(tt)
                End Using
            Else
                ' The fallback reads the photo of the row whose username is 'dummy'. Everything
                ' after the query runs inside the Try below, so any failure there goes to the
                ' Catch.
                cmd2 = New SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username='dummy'", conn2)
                cmd2.Connection = OpenConnection()
                imageData = Nothing
                Try
                    imageData = cmd2.ExecuteScalar()
                    Dim photoImage As System.Drawing.Image
                    ' If the placeholder query returned Nothing, the MemoryStream constructor
                    ' throws on the null array, which moves control straight to the Catch.
                    Using ms As MemoryStream = New MemoryStream(imageData, 0, imageData.Length)

                        ms.Write(imageData, 0, imageData.Length)
                        photoImage = System.Drawing.Image.FromStream(ms, True)
                        Dim imgPath As String = System.IO.Path.GetTempPath()
                        imgPath = Replace(imgPath, "file:\", "")

                        Dim img = imgPath & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                        photoImage.Save(img)
                        photoImage.Dispose()

                        Dim photo = iTextSharp.text.Image.GetInstance(img)
                        Dim photoCell = New PdfPCell(photo, True)
                        photoCell.Padding = 5
                        photoCell.Colspan = 8
                        photoCell.Border = PdfPCell.NO_BORDER
                        photoCell.BorderWidth = 0
                        photoCell.BorderWidthLeft = 0
                        photoCell.BorderWidthRight = 0
                        photoCell.BorderWidthTop = 0
                        photoCell.BorderWidthBottom = 0
                        photoCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                        tt.AddCell(photoCell)
                        tbl.DefaultCell.Border = PdfPCell.NO_BORDER
                        tbl.DefaultCell.BorderWidth = 0
                        tbl.AddCell(tbb)
                        tbl.AddCell(tt)

                    End Using
                Catch ex As Exception
                    tbl.DefaultCell.Border = PdfPCell.NO_BORDER
                    tbl.DefaultCell.BorderWidth = 0
                    tbl.AddCell(tbb)
                    ' The empty cell fills the second column. Without it, tbl's only row would be
                    ' incomplete, and iTextSharp does not draw an incomplete final row, so the
                    ' details grid would disappear.
                    tbl.AddCell("")
                End Try
            End If

            doc.Add(tbl)
            ' Clearing p2 removes the title rows already placed, so the next heading is the only
            ' row when p2 is added again.
            p2.FlushContent()

            phr = New Phrase("Details of instruments collected/to be collected", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            pdfCell = New PdfPCell(phr)

            pdfCell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            pdfCell.Border = PdfPCell.NO_BORDER
            pdfCell.PaddingBottom = 5
            pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
            pdfCell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
            p2.AddCell(pdfCell)
            doc.Add(p2)
            ' tbl1 has seven columns in relative widths 5, 9, 12, 30, 9, 6 and 29, which sum to
            ' 100. The table is not locked and is sized at 83 percent of the usable width, about
            ' 485.6 points, so the beneficiary column gets about 145.7 points.
            Dim tbl1 As New PdfPTable(7)
            tbl1.SetTotalWidth(New Single() {5, 9, 12, 30, 9, 6, 29})
            tbl1.WidthPercentage = 83
            tbl1.SpacingBefore = 5
            tbl1.SpacingAfter = 5
            Dim field3() As String = {"SNo", "Amount", "Ins. Dt.", "Name of the Beneficiary", "Inst. No.", "Mode", "Drawn from/NEFT A/c No."}
            ' The header row is written once, before the data, in the same column order as field3.
            For i As Integer = 0 To field3.Length - 1
                phr = New Phrase(field3(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                pdfCell = New PdfPCell(phr)
                pdfCell.Border = PdfPCell.TOP_BORDER
                pdfCell.BorderWidth = 0.25
                pdfCell.BorderWidthBottom = 0.25
                pdfCell.BorderWidthRight = 0.25
                pdfCell.BorderWidthLeft = 0.25
                pdfCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                tbl1.AddCell(pdfCell)
            Next
            Dim inst As New DataTable
            Dim comp() As String
            Parameters(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
            Parameters(0).Direction = ParameterDirection.Input
            Parameters(0).Value = current_regno
            ' With no instrument rows, the table keeps only its header row.
            inst = enrcheck("sp_getinsts", Parameters)
            If inst.Rows.Count > 0 Then
                For k As Short = 0 To inst.Rows.Count - 1
                    ' comp is redimensioned for every instrument row, so each row starts from an
                    ' empty seven-slot array and no value can carry over from the previous row.
                    ReDim comp(field3.Length - 1)
                    comp(0) = inst.Rows(k).Item(0).ToString
                    comp(1) = inst.Rows(k).Item(1).ToString
                    comp(2) = inst.Rows(k).Item(2).ToString
                    comp(3) = inst.Rows(k).Item(3).ToString
                    comp(4) = inst.Rows(k).Item(4).ToString
                    comp(5) = inst.Rows(k).Item(5).ToString
                    ' Slashes are trimmed from both ends of the account text, so "/123/" becomes
                    ' "123". Slashes in the middle are kept.
                    comp(6) = inst.Rows(k).Item(6).ToString.TrimEnd("/"c).TrimStart("/"c)
                    For i As Integer = 0 To field3.Length - 1
                        phr = New Phrase(comp(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                        pdfCell = New PdfPCell(phr)
                        ' The serial number is centred, the amount in column 1 is right-aligned
                        ' for easy comparison, and all other columns are left-aligned.
                        If i = 0 Then
                            pdfCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                        ElseIf i = 1 Then
                            pdfCell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
                        Else
                            pdfCell.HorizontalAlignment = PdfPCell.ALIGN_LEFT
                        End If
                        pdfCell.Border = PdfPCell.TOP_BORDER
                        pdfCell.BorderWidth = 0.25
                        ' Only cells in the last instrument row get a bottom border width, so the
                        ' grid is closed once at the bottom.
                        If k = inst.Rows.Count - 1 Then
                            pdfCell.BorderWidthBottom = 0.25
                        End If

                        pdfCell.BorderWidthRight = 0.25
                        pdfCell.BorderWidthLeft = 0.25
                        tbl1.AddCell(pdfCell)
                    Next
                Next
            End If

            doc.Add(tbl1)
            If mthcnt = 3 Then
                ' This balance lookup uses a 25-character @eno parameter, unlike the 20-character
                ' ones above.
                Parameters(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                Parameters(0).Direction = ParameterDirection.Input
                Parameters(0).Value = current_regno
                Dim bal As New DataTable
                bal = enrcheck("sp_getbalance", Parameters)
                If bal.Rows.Count > 0 Then
                    Dim tbl2 As New PdfPTable(5)
                    tbl2.SetTotalWidth(New Single() {10, 15, 55, 10, 10})
                    tbl2.WidthPercentage = 83
                    tbl2.SpacingBefore = 5
                    tbl2.SpacingAfter = 5
                    tbl2.HorizontalAlignment = Element.ALIGN_MIDDLE
                    Dim field4() As String = {"SNo", "Ins. Dt.", "In favour of", "Mode", "Amount"}

                    tbl2.FlushContent()
                    ' The last row of the balance result is not printed as data. Its item 2
                    ' becomes a red caption spanning all five columns.
                    phr = New Phrase(bal.Rows(bal.Rows.Count - 1).Item(2).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
                    pdfCell = New PdfPCell(phr)

                    pdfCell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                    pdfCell.Border = PdfPCell.TOP_BORDER
                    pdfCell.BorderWidth = 0.25
                    pdfCell.BorderWidthBottom = 0.25
                    pdfCell.BorderWidthRight = 0.25
                    pdfCell.BorderWidthLeft = 0.25
                    pdfCell.PaddingBottom = 5
                    pdfCell.Colspan = 5
                    pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
                    pdfCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                    pdfCell.MinimumHeight = 15
                    tbl2.AddCell(pdfCell)
                    ' One header cell is written per column of the result, and each is indexed
                    ' into field4, so the result may have at most five columns.
                    For k As Short = 0 To bal.Columns.Count - 1
                        phr = New Phrase(field4(k).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
                        pdfCell = New PdfPCell(phr)

                        pdfCell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                        pdfCell.Border = PdfPCell.TOP_BORDER
                        pdfCell.BorderWidth = 0.25
                        pdfCell.BorderWidthBottom = 0.25
                        pdfCell.BorderWidthRight = 0.25
                        pdfCell.BorderWidthLeft = 0.25
                        pdfCell.PaddingBottom = 5
                        pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
                        pdfCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                        pdfCell.MinimumHeight = 15
                        tbl2.AddCell(pdfCell)
                    Next
                    ' Data rows run from 0 to Count-2 because the last row was used as the
                    ' caption. For example, four rows give a caption from row 3 and data rows 0 to
                    ' 2; a single row gives a caption and headers only.
                    For s1 As Short = 0 To bal.Rows.Count - 2
                        For col As Short = 0 To bal.Columns.Count - 1
                            phr = New Phrase(bal.Rows(s1).Item(col).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
                            pdfCell = New PdfPCell(phr)

                            pdfCell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                            pdfCell.Border = PdfPCell.TOP_BORDER
                            pdfCell.BorderWidth = 0.25
                            pdfCell.BorderWidthBottom = 0.25
                            pdfCell.BorderWidthRight = 0.25
                            pdfCell.BorderWidthLeft = 0.25
                            pdfCell.PaddingBottom = 5
                            pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
                            ' Column 2 (payee) is left-aligned, column 4 (amount) is
                            ' right-aligned, and all other columns are centred.
                            If col = 2 Then
                                pdfCell.HorizontalAlignment = PdfPCell.ALIGN_LEFT
                            ElseIf col = 4 Then
                                pdfCell.HorizontalAlignment = PdfPCell.ALIGN_RIGHT
                            Else
                                pdfCell.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                            End If

                            pdfCell.MinimumHeight = 15
                            tbl2.AddCell(pdfCell)
                        Next
                    Next
                    doc.Add(tbl2)
                End If
            End If


            ' p2 is cleared again so the transfer heading is the only row when it is added.
            p2.FlushContent()
            phr = New Phrase("Details for NEFT Transfer", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            pdfCell = New PdfPCell(phr)

            pdfCell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            pdfCell.Border = PdfPCell.NO_BORDER
            pdfCell.PaddingBottom = 5
            pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
            pdfCell.PaddingTop = 5
            pdfCell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
            p2.AddCell(pdfCell)
            doc.Add(p2)

            ' A one-column table of four fixed lines follows. The colour alternates by index: even
            ' lines are blue and odd lines are red.
            tbl1 = New PdfPTable(1)
            tbl1.SetTotalWidth(New Single() {100})
            field3 = New String() {"A/C number - As mentioned above", "IFSC code - UTIB0CCH274", "Bank name - Axis Bank ", "Name of the Beneficiary - As mentioned above"}
            For i As Integer = 0 To field3.Length - 1
                If i Mod 2 = 0 Then
                    phr = New Phrase(field3(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
                Else
                    phr = New Phrase(field3(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
                End If

                pdfCell = New PdfPCell(phr)
                pdfCell.Border = PdfPCell.NO_BORDER
                pdfCell.HorizontalAlignment = Element.ALIGN_LEFT
                tbl1.AddCell(pdfCell)
            Next

            doc.Add(tbl1)
            p2.FlushContent()

            phr = New Phrase("For Office use only", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            pdfCell = New PdfPCell(phr)

            pdfCell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
            pdfCell.Border = PdfPCell.NO_BORDER
            pdfCell.PaddingTop = 2
            pdfCell.PaddingBottom = 4
            pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
            pdfCell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
            p2.AddCell(pdfCell)
            ' The spacing set here stays on p2 for every later Add, because the same table object
            ' is reused.
            p2.SpacingAfter = 5
            p2.SpacingBefore = 5
            doc.Add(p2)
            ' The checklist columns are 10 for the tick box, 15 for the number and 460 for the
            ' statement, which sum to the locked width of 485.
            wid = New Single() {10, 15, 460}
            Dim ta As PdfPTable
            ta = New PdfPTable(wid)
            ta.TotalWidth = 485
            ta.LockedWidth = True
            ta.DefaultCell.Border = PdfPCell.NO_BORDER
            ta.DefaultCell.BorderWidth = 0
            ta.WidthPercentage = 100
            Dim field6() As String = {"1", "2", "3", "4", "5"}
            ' lbltext is sized from field2 and has eight slots, but the loop below runs over
            ' field6's five entries, so only slots 0 to 4 are read. Number field6(j) is paired
            ' with statement lbltext(j).
            Dim lbltext(field2.Length - 1) As String
            lbltext(0) = "I have carefully verified the name of the student, Registration number, Program enrolling for, Study centre, Feeplan code, Scholarship(s) awarded from the enrollment form."
            lbltext(1) = "All the instrument details like  instrument number, mode, amount and drawn from are entered correctly with zero tolerance."
            lbltext(2) = "I here by certify that there is no minor or major change in the information printed on this sheet and  the solrenor_azure data. I'll be liable for action of negligence if any discripency is found."
            lbltext(3) = "I take the responsibility of writing the long instrument ID with pencil behind each instrument once the IDs are generated."
            lbltext(4) = "I have been authorised by SOLRENOR as an Enrollment Manager"

            ' As in the details grid, each pass fills one three-column row: the tick-box table,
            ' the number, and the statement in 7-point text.
            For j As Short = 0 To field6.Length - 1
                Dim t As New PdfPTable(1)
                t.TotalWidth = 12
                t.LockedWidth = True
                t.DefaultCell.Border = PdfPCell.TOP_BORDER
                t.DefaultCell.BorderWidth = 0.25
                Dim ChkBoxImage As iTextSharp.text.Image
                Dim sPath As String = Replace(Replace(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase), "file:\", ""), "file:", "") & "\includes\sqre.png"
                ChkBoxImage = iTextSharp.text.Image.GetInstance(sPath)
                Dim P As New PdfPCell(ChkBoxImage, True)
                P.Border = PdfPCell.NO_BORDER
                P.BorderWidth = 0
                P.BorderWidthLeft = 0
                P.BorderWidthRight = 0
                P.BorderWidthTop = 0
                P.BorderWidthBottom = 0
                P.HorizontalAlignment = PdfPCell.ALIGN_CENTER
                t.AddCell(P)

                ta.AddCell(t)
                phr = New Phrase(field6(j), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                pdfCell = New PdfPCell(phr)
                pdfCell.Border = PdfPCell.NO_BORDER
                pdfCell.BorderWidth = 0
                pdfCell.BorderWidthLeft = 0
                pdfCell.BorderWidthRight = 0
                pdfCell.BorderWidthTop = 0
                pdfCell.BorderWidthBottom = 0
                ta.AddCell(pdfCell)
                phr = New Phrase(lbltext(j), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                pdfCell = New PdfPCell(phr)
                pdfCell.Border = PdfPCell.NO_BORDER
                pdfCell.BorderWidth = 0
                pdfCell.BorderWidthLeft = 0
                pdfCell.BorderWidthRight = 0
                pdfCell.BorderWidthTop = 0
                pdfCell.BorderWidthBottom = 0
                ta.AddCell(pdfCell)
            Next
            doc.Add(ta)
            p2.FlushContent()

            phr = New Phrase("Name of the Enrollment Manager", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            pdfCell = New PdfPCell(phr)
            pdfCell.HorizontalAlignment = Element.ALIGN_RIGHT
            pdfCell.Border = PdfPCell.NO_BORDER
            pdfCell.PaddingTop = 2
            pdfCell.PaddingBottom = 2
            pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
            p2.AddCell(pdfCell)
            ' 25 points of space before and after leave room to write the manager's name.
            p2.SpacingAfter = 25
            p2.SpacingBefore = 25
            doc.Add(p2)
            p2.FlushContent()

            phr = New Phrase("Signature", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            pdfCell = New PdfPCell(phr)
            pdfCell.HorizontalAlignment = Element.ALIGN_RIGHT
            pdfCell.Border = PdfPCell.NO_BORDER
            pdfCell.PaddingTop = 2
            pdfCell.PaddingBottom = 2
            pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
            p2.AddCell(pdfCell)
            ' SpacingAfter is still 25 from the name block; only SpacingBefore is set again here.
            p2.SpacingBefore = 25
            doc.Add(p2)
            p2.FlushContent()

            phr = New Phrase("Please attach this Signed sheet with the enrollment form.", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            pdfCell = New PdfPCell(phr)
            pdfCell.HorizontalAlignment = Element.ALIGN_LEFT
            pdfCell.Border = PdfPCell.NO_BORDER
            pdfCell.PaddingTop = 2
            pdfCell.PaddingBottom = 2
            pdfCell.VerticalAlignment = PdfPCell.ALIGN_CENTER
            p2.AddCell(pdfCell)
            ' The footer line is added with the same 25-point spacing still set on p2.
            doc.Add(p2)

            ' Closing the document finishes writing the file. This must happen before the file is
            ' opened below.
            doc.Close()

            ' With the PDF path as FileName, Start opens the file through the shell with whatever
            ' viewer is associated with PDF files.
            Dim proc = New System.Diagnostics.Process()
            ' assign the target file name and the 'CreateNoWindow' option to the process
            proc.StartInfo.FileName = dest
            proc.StartInfo.CreateNoWindow = True
            ' start the process
            proc.Start()
        End If
    End Sub
End Class
