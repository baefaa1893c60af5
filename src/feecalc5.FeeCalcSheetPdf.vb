' Builds an A4 fee calculation sheet as a PDF for the student in current_regno, writes it to the
' given path and then opens it. Most data comes from stored procedures called through enrcheck.
' The fee row fills the details block, further lookups turn the study centre and program codes
' into code-name pairs and add scholarship text, instrument rows and, for one fee-row value, a
' balance table. The one-column studtab is reused as a heading strip: a heading is added, the
' table goes into the document, and FlushContent clears it before the next heading. A photo read
' by direct SQL sits beside the details, and a fixed transfer block, checklist and signature lines
' end the sheet.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO

Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' dest is the output path. It is passed both to the FileStream and to the process that opens
    ''' the finished file, so it must name a location the user can write to and a file type the
    ''' shell can open.
    ''' </summary>
    Public Sub createPdf(ByVal dest)
        ' A4 page with margins of 5 points left, right and bottom and 25 points at the top.
        Dim doc As New iTextSharp.text.Document(PageSize.A4, 5, 5, 25, 5)
        Dim ph As iTextSharp.text.Phrase
        Dim pCell As PdfPCell
        Dim i, j As Integer
        Dim k, s, x As Short
        Dim dscheck, scname, y, data As DataTable
        Dim ys As Integer
        ' FileMode.Create overwrites any existing file at dest. The writer binds the document to
        ' this stream, so everything added after Open is written to it.
        Dim fs As New System.IO.FileStream(dest, FileMode.Create, FileAccess.Write)
        Dim wri_handle As PdfWriter = PdfWriter.GetInstance(doc, fs)
        doc.Open()
        Dim studtab As New PdfPTable(1)
        Dim insts() As String
        Dim studdet() As String
        Dim pTitle() As String
        Dim headtab_array() As String
        Dim itab As PdfPTable
        Dim rtab As PdfPTable
        Dim cell As PdfPCell
        Dim rdr As System.Drawing.Image
        Dim Filepath As String
        Dim bytBLOBData() As Byte
        Dim oClass As Object
        Dim photoPath As Object
        Dim tit As PdfPTable
        Dim gff As PdfPTable
        Dim aas As String
        Dim titletab As PdfPTable
        Dim cka As PdfPTable
        Dim cell78 As PdfPCell
        Dim ckp As iTextSharp.text.Image
        Dim imgFilePathCheck As String

        ' The width is locked at 495 points, which is narrower than the 585 points left between
        ' the side margins.
        studtab.SetTotalWidth(New Single() {495.0!})
        studtab.LockedWidth = True
        studtab.DefaultCell.Border = PdfPCell.NO_BORDER
        studtab.DefaultCell.BorderWidth = 0.0F
        ph = New Phrase("FEE CALCULATION SHEET", FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0.0F
        cell.BorderWidthLeft = 0.0F
        cell.BorderWidthRight = 0.0F
        cell.BorderWidthTop = 0.0F
        cell.BorderWidthBottom = 0.0F
        pCell = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        pCell.Colspan = 4
        pCell.HorizontalAlignment = Element.ALIGN_CENTER
        studtab.AddCell(pCell)
        ' The print timestamp uses Now in the current culture's default date and time format.
        ph = New Phrase("Please check the details carefully and put tick mark in the first column provided.  [Printed on " & Convert.ToDateTime(Now).ToString() & "]", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.BOLDITALIC, iTextSharp.text.Color.RED))
        cell = New PdfPCell(ph)
        cell.BorderWidth = 0.0F
        cell.BorderWidthLeft = 0.0F
        cell.BorderWidthRight = 0.0F
        cell.BorderWidthTop = 0.0F
        cell.BorderWidthBottom = 0.0F
        pCell = New PdfPCell(cell)
        cell.Border = PdfPCell.NO_BORDER
        pCell.Colspan = 4
        pCell.HorizontalAlignment = Element.ALIGN_LEFT
        studtab.AddCell(pCell)
        ' Grey heading strip. The later sections repeat this pattern with their own heading text.
        ph = New Phrase("Student & Program Details", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(ph)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingBottom = 5.0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
        studtab.AddCell(cell)
        ' Adding the table writes its current rows. Later sections clear studtab with FlushContent
        ' and reuse it, so every heading must be added before the next flush.
        doc.Add(studtab)

        ' gff places the details block in the 385-point column and the photo block in the
        ' 100-point column. The three tit columns (10 + 95 + 280) add up to the same 385 points:
        ' check box, title and value.
        gff = New PdfPTable(New Single() {385.0!, 100.0!})
        tit = New PdfPTable(New Single() {10.0!, 95.0!, 280.0!})
        tit.TotalWidth = 385.0!
        tit.LockedWidth = True
        tit.DefaultCell.Border = PdfPCell.NO_BORDER
        tit.DefaultCell.BorderWidth = 0.0F
        ys = 0
        ' pTitle and studdet are parallel arrays. Entry x of studdet is printed next to title x,
        ' so both must keep the same length and order.
        pTitle = {"Name of the student", "Registration number", "Studycentre details", "Program details", "Feeplan details", "Scholarship details", "Prepared by", "Prepared on"}
        studdet = New String(pTitle.Length - 1) {}
        ' One parameter array is reused for every enrcheck call below. Element 0 is replaced with
        ' a new named parameter before each call.
        Dim prms As SqlParameter() = New SqlParameter(0) {}
        prms(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        prms(0).Direction = ParameterDirection.Input
        prms(0).Value = current_regno
        dscheck = New DataTable()
        dscheck = enrcheck("sp_getfeecalcdet", prms)
        If dscheck.Rows.Count > 0 Then
            ' InStr is 1-based, so any position above 0 means "Error" appears somewhere in the
            ' first column of the first row. That text is shown to the user, the stream is closed,
            ' and nothing more is added.
            If InStr(dscheck.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(dscheck.Rows(0)(0).ToString())
                fs.Close()
                Exit Sub
            End If
            ' Column 9 is read as an integer and checked again before the balance section, which
            ' is built only when it equals 3.
            ys = CInt(dscheck.Rows(0)(9))
            ' Columns 0 to 4 give name, registration number, study centre code, program code and
            ' fee plan. Entries 2 and 3 may be replaced by the lookups below.
            studdet(0) = dscheck.Rows(0)(0).ToString()
            studdet(1) = dscheck.Rows(0)(1).ToString()
            studdet(2) = dscheck.Rows(0)(2).ToString()
            studdet(3) = dscheck.Rows(0)(3).ToString()
            studdet(4) = dscheck.Rows(0)(4).ToString()
        Else
            MsgBox("No fee details found for " & current_regno)
            fs.Close()
            Exit Sub
        End If
        prms(0) = New SqlParameter()
        prms(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        prms(0).Direction = ParameterDirection.Input
        ' The lookup uses the raw study centre code from column 2, not the studdet entry.
        prms(0).Value = dscheck.Rows(0)(2).ToString()
        scname = New DataTable()
        scname = enrcheck("sp_getscname", prms)
        aas = ""
        If scname.Rows.Count > 0 Then
            ' The code stays as the prefix. For example, code "SC01" with lookup name "Main"
            ' becomes "SC01-Main". If the lookup returns no rows, only the code is shown.
            studdet(2) = dscheck.Rows(0)(2).ToString() & "-" & scname.Rows(0)(0).ToString()
        End If
        prms(0) = New SqlParameter("@pc", SqlDbType.NVarChar, 20)
        prms(0).Direction = ParameterDirection.Input
        prms(0).Value = dscheck.Rows(0)(3).ToString()
        y = New DataTable()
        y = enrcheck("sp_getpcname", prms)
        If y.Rows.Count > 0 Then
            ' The same code-name joining applies to the program code when sp_getpcname returns a
            ' row.
            studdet(3) = dscheck.Rows(0)(3).ToString() & "-" & y.Rows(0)(0)
        End If
        ' "NIL" is the default. It is replaced only when the scholarship lookup returns a row
        ' whose first column is not blank after LTrim removes its leading spaces.
        studdet(5) = "NIL"
        prms(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
        prms(0).Direction = ParameterDirection.Input
        prms(0).Value = current_regno
        y = New DataTable()
        y = enrcheck("sp_getscholline", prms)
        If y.Rows.Count > 0 Then
            If LTrim(y.Rows(0)(0).ToString()) = "" Then
                studdet(5) = "NIL"
            Else
                studdet(5) = LTrim(y.Rows(0)(0).ToString())
            End If
        End If
        ' Columns 5 and 6 give who prepared the record and when. The date is parsed from its
        ' string form and printed as a two-digit day, an abbreviated month and a four-digit year.
        studdet(6) = dscheck.Rows(0)(5).ToString()
        studdet(7) = Convert.ToDateTime(dscheck.Rows(0)(6).ToString()).ToString("dd MMM yyyy")

        ' Each pass adds one row of three cells to tit: a nested one-cell table holding the
        ' check-box image, the bold title, and the blue value from studdet.
        For x = 0 To pTitle.Length - 1
            cka = New PdfPTable(1)
            cka.TotalWidth = 10.0!
            cka.LockedWidth = True
            cka.DefaultCell.Border = PdfPCell.TOP_BORDER
            cka.DefaultCell.BorderWidth = 0.25F
            ' The folder of the running assembly is taken from its CodeBase URI, then the "file:\"
            ' and "file:" prefixes are stripped. For example, "file:\C:\app" becomes "C:\app", and
            ' the image is read from "C:\app\includes\sqre.png".
            imgFilePathCheck = Replace(Replace(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase), "file:\", ""), "file:", "") & "\includes\sqre.png"
            ckp = iTextSharp.text.Image.GetInstance(imgFilePathCheck)
            ' With the fit flag set to True, the image is scaled to the 10-point width of the
            ' nested table.
            cell78 = New PdfPCell(ckp, True)
            cell78.Border = PdfPCell.NO_BORDER
            cell78.BorderWidth = 0.0
            cell78.BorderWidthLeft = 0.0
            cell78.BorderWidthRight = 0.0
            cell78.BorderWidthTop = 0.0
            cell78.BorderWidthBottom = 0.0
            cell78.HorizontalAlignment = Element.ALIGN_CENTER
            cka.AddCell(cell78)
            tit.AddCell(cka)
            ph = New Phrase(pTitle(x), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            cell = New PdfPCell(ph)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0.0F
            cell.BorderWidthLeft = 0.0F
            cell.BorderWidthRight = 0.0F
            cell.BorderWidthTop = 0.0F
            cell.BorderWidthBottom = 0.0F
            tit.AddCell(cell)
            ph = New Phrase(studdet(x), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
            cell = New PdfPCell(ph)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0.0F
            cell.BorderWidthLeft = 0.0F
            cell.BorderWidthRight = 0.0F
            cell.BorderWidthTop = 0.0F
            cell.BorderWidthBottom = 0.0F
            tit.AddCell(cell)
        Next

        ' titletab is a narrow table aligned to the right that holds the photo cell in the second
        ' column of gff.
        titletab = New PdfPTable(2)
        titletab.TotalWidth = 78.0!
        titletab.LockedWidth = True
        titletab.HorizontalAlignment = Element.ALIGN_RIGHT
        ' The command's Connection is replaced below by the one from OpenConnection, so the query
        ' runs there.
        Dim SqlConnection1 As New SqlConnection("Server=dbserver.example;Database=Solrenor_azure;User ID=<db-user>;Password=<db-password>;Trusted_connection=false;")
        ' The nested query goes from registration number to sid in registration, then to username
        ' in usermaster, then to photo in userpersonaldetails. ExecuteScalar returns the first
        ' column of the first row.
        Dim cmd As New SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username in (select username from [solrenor_azure].[dbo].usermaster where  sid in (select sid from sovereign.dbo.registration where regno=@regno))", SqlConnection1)
        cmd.Parameters.AddWithValue("@regno", Convert.ToString(current_regno))
        cmd.Connection = OpenConnection()
        bytBLOBData = Nothing
        ' If no row matches, the result is Nothing. A failed query or a value that cannot be cast
        ' to a byte array is caught here and also leaves Nothing, which sends control to the
        ' fallback branch.
        Try
            bytBLOBData = cmd.ExecuteScalar
        Catch ex As Exception
        End Try
        If Not bytBLOBData Is Nothing Then
            If bytBLOBData.Length > 0 Then
                ' The bytes are decoded into a drawing image and saved under the temp folder as
                ' the registration number plus ".jpg", because iTextSharp loads the photo here
                ' from a file path.
                Using ms As New MemoryStream(bytBLOBData, 0, bytBLOBData.Length)
                    ms.Write(bytBLOBData, 0, bytBLOBData.Length)
                    rdr = System.Drawing.Image.FromStream(ms, True)
                    Filepath = System.IO.Path.GetTempPath
                    Filepath = Replace(Filepath, "file:\", "")
                    photoPath = Filepath & current_regno & ".jpg"
                    rdr.Save(photoPath)
                    Try
                        oClass = iTextSharp.text.Image.GetInstance(photoPath)
                    Catch ex As Exception
                    End Try
                    ' The photo cell is added only when iTextSharp managed to load the saved file.
                    ' Either way, tit and titletab become the two cells of the gff row.
                    If Not oClass Is Nothing Then
                        Dim Phr_photo As New PdfPCell(oClass, True)
                        Phr_photo.Padding = 5.0
                        Phr_photo.Colspan = 8
                        Phr_photo.Border = PdfPCell.NO_BORDER
                        Phr_photo.BorderWidth = 0.0F
                        Phr_photo.BorderWidthLeft = 0.0F
                        Phr_photo.BorderWidthRight = 0.0F
                        Phr_photo.BorderWidthTop = 0.0F
                        Phr_photo.BorderWidthBottom = 0.0F
                        Phr_photo.HorizontalAlignment = Element.ALIGN_CENTER
                        titletab.AddCell(Phr_photo)
                    End If
                    ' gff's default cell has no border, so the nested tables are added without a
                    ' frame.
                    gff.DefaultCell.Border = PdfPCell.NO_BORDER
                    gff.DefaultCell.BorderWidth = 0.0F
                    gff.AddCell(tit)
                    gff.AddCell(titletab)
                End Using
            End If
        Else
            ' With no stored photo, the photo of the user named 'dummy' is used instead. Any
            ' failure in this branch is swallowed, and the details are then added to gff without
            ' a photo.
            cmd = New SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username='dummy'", SqlConnection1)
            cmd.Connection = OpenConnection()
            bytBLOBData = Nothing
            Try
                bytBLOBData = cmd.ExecuteScalar
                Using ms As New MemoryStream(bytBLOBData, 0, bytBLOBData.Length)
                    ms.Write(bytBLOBData, 0, bytBLOBData.Length)
                    Dim jpgFilePath As Object
                    rdr = System.Drawing.Image.FromStream(ms, True)
                    Filepath = System.IO.Path.GetTempPath
                    Filepath = Replace(Filepath, "file:\", "")
                    ' The fallback photo is written to the same regno-named file in the temp
                    ' folder, so it is loaded in the same way.
                    jpgFilePath = Filepath & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                    rdr.Save(jpgFilePath)
                    Dim oClass1 As Object
                    oClass1 = iTextSharp.text.Image.GetInstance(jpgFilePath)
                    Dim Phr_photo As New PdfPCell(oClass1, True)
                    Phr_photo.Padding = 5.0!
                    Phr_photo.Colspan = 8
                    Phr_photo.Border = PdfPCell.NO_BORDER
                    Phr_photo.BorderWidth = 0.0F
                    Phr_photo.BorderWidthLeft = 0.0F
                    Phr_photo.BorderWidthRight = 0.0F
                    Phr_photo.BorderWidthTop = 0.0F
                    Phr_photo.BorderWidthBottom = 0.0F
                    Phr_photo.HorizontalAlignment = Element.ALIGN_CENTER
                    titletab.AddCell(Phr_photo)
                    gff.DefaultCell.Border = PdfPCell.NO_BORDER
                    gff.DefaultCell.BorderWidth = 0.0F
                    gff.AddCell(tit)
                    gff.AddCell(titletab)
                End Using
            Catch ex As Exception
                gff.DefaultCell.Border = PdfPCell.NO_BORDER
                gff.DefaultCell.BorderWidth = 0.0F
                gff.AddCell(tit)
                gff.AddCell(titletab)
            End Try
        End If

71:     doc.Add(gff)
        ' This clears the rows already written with studtab so that only the next heading is
        ' printed.
        studtab.FlushContent()

        Dim list_instrn_tit As New Phrase("Details of instruments collected/to be collected", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(list_instrn_tit)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingBottom = 5.0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
        studtab.AddCell(cell)
        doc.Add(studtab)
        ' The seven header texts match the seven columns of itab. Their relative widths 5, 9, 12,
        ' 30, 9, 6 and 29 add up to 100, and because the width is not locked the table spans 83
        ' percent of the usable width.
        headtab_array = {"SNo", "Amount", "Ins. Dt.", "In favour of", "Inst. No.", "Mode", "Drawn from/NEFT A/c No."}
        itab = New PdfPTable(7)
        itab.SetTotalWidth(New Single() {5.0!, 9.0!, 12.0!, 30.0!, 9.0!, 6.0!, 29.0!})
        itab.WidthPercentage = 83
        itab.SpacingBefore = 5
        itab.SpacingAfter = 5

        For j = 0 To headtab_array.Length - 1
            ph = New Phrase(headtab_array(j), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            cell = New PdfPCell(ph)
            ' Header cells set a width on all four sides, so each one is fully boxed.
            cell.Border = PdfPCell.TOP_BORDER
            cell.BorderWidth = 0.25F
            cell.BorderWidthBottom = 0.25F
            cell.BorderWidthRight = 0.25F
            cell.BorderWidthLeft = 0.25F
            cell.HorizontalAlignment = Element.ALIGN_CENTER
            itab.AddCell(cell)
        Next

        prms(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        prms(0).Direction = ParameterDirection.Input
        prms(0).Value = current_regno
        data = New DataTable()
        data = enrcheck("sp_getinsts", prms)
        ' Each procedure row becomes one table row, with columns 0 to 6 in header order. When
        ' there are no rows, only the header row is printed.
        If data.Rows.Count > 0 Then
            For k = 0 To data.Rows.Count - 1
                insts = New String(headtab_array.Length - 1) {}
                insts(0) = data.Rows(k)(0).ToString()
                insts(1) = data.Rows(k)(1).ToString()
                insts(2) = data.Rows(k)(2).ToString()
                insts(3) = data.Rows(k)(3).ToString()
                insts(4) = data.Rows(k)(4).ToString()
                insts(5) = data.Rows(k)(5).ToString()
                ' Leading and trailing slashes are removed from the account text. For example,
                ' "/123456/" becomes "123456".
                insts(6) = data.Rows(k)(6).ToString().TrimEnd("/"c).TrimStart("/"c)
                For i = 0 To headtab_array.Length - 1
                    ph = New Phrase(insts(i), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    cell = New PdfPCell(ph)
                    ' Serial number is centred, amount is right-aligned and the other columns are
                    ' left-aligned.
                    If i = 0 Then
                        cell.HorizontalAlignment = Element.ALIGN_CENTER
                    ElseIf i = 1 Then
                        cell.HorizontalAlignment = Element.ALIGN_RIGHT
                    Else
                        cell.HorizontalAlignment = Element.ALIGN_LEFT
                    End If
                    cell.Border = PdfPCell.TOP_BORDER
                    cell.BorderWidth = 0.25F
                    ' Only the last instrument row sets a bottom width, which closes the grid
                    ' under it. Earlier rows are separated by the top border of the row below.
                    If k = data.Rows.Count - 1 Then
                        cell.BorderWidthBottom = 0.25F
                    End If
                    cell.BorderWidthRight = 0.25F
                    cell.BorderWidthLeft = 0.25F
                    itab.AddCell(cell)
                Next
            Next
        End If
        doc.Add(itab)
        If ys = 3 Then
            Dim partbal As SqlParameter() = New SqlParameter(0) {}
            ' This parameter is declared with length 25, while the earlier calls use 20.
            partbal(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
            partbal(0).Direction = ParameterDirection.Input
            partbal(0).Value = current_regno
            Dim partins As DataTable
            partins = New DataTable()
            partins = enrcheck("sp_getbalance", partbal)
            If partins.Rows.Count > 0 Then
                Dim partialtab_array() As String
                Dim partialtab As PdfPTable
                partialtab = New PdfPTable(5)
                partialtab.SetTotalWidth(New Single() {10.0!, 15.0!, 55.0!, 10.0!, 10.0!})
                partialtab.WidthPercentage = 83
                partialtab.SpacingBefore = 5
                partialtab.SpacingAfter = 5
                partialtab.HorizontalAlignment = Element.ALIGN_MIDDLE
                partialtab_array = {"SNo", "Ins. Dt.", "In favour of", "Mode", "Amount"}
                partialtab.FlushContent()
                ' The last balance row is not printed as data. Its third column appears as a red
                ' banner across all five columns above the headers. The data loop below stops at
                ' Count - 2 to leave that row out. For example, with four rows, rows 0 to 2 become
                ' data and row 3 supplies only the banner.
                ph = New Phrase(partins.Rows(partins.Rows.Count - 1).Item(2).ToString(), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
                cell = New PdfPCell(ph)
                cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                cell.Border = PdfPCell.TOP_BORDER
                cell.BorderWidth = 0.25F
                cell.BorderWidthBottom = 0.25F
                cell.BorderWidthRight = 0.25F
                cell.BorderWidthLeft = 0.25F
                cell.PaddingBottom = 5.0
                cell.Colspan = 5
                cell.VerticalAlignment = Element.ALIGN_CENTER
                cell.HorizontalAlignment = Element.ALIGN_CENTER
                cell.MinimumHeight = 15.0
                partialtab.AddCell(cell)

                ' The header loop runs over the procedure's column count but takes its labels from
                ' the five-entry array, so the result must have at most five columns, in the order
                ' SNo, date, favour, mode, amount.
                For s = 0 To partins.Columns.Count - 1
                    ph = New Phrase(partialtab_array(s).ToString(), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
                    cell = New PdfPCell(ph)
                    cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                    cell.Border = PdfPCell.TOP_BORDER
                    cell.BorderWidth = 0.25F
                    cell.BorderWidthBottom = 0.25F
                    cell.BorderWidthRight = 0.25F
                    cell.BorderWidthLeft = 0.25F
                    cell.PaddingBottom = 5.0
                    cell.VerticalAlignment = Element.ALIGN_CENTER
                    cell.HorizontalAlignment = Element.ALIGN_CENTER
                    cell.MinimumHeight = 15.0
                    partialtab.AddCell(cell)
                Next
                For k = 0 To partins.Rows.Count - 2
                    For s = 0 To partins.Columns.Count - 1
                        ph = New Phrase(partins.Rows(k).Item(s).ToString(), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
                        cell = New PdfPCell(ph)
                        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                        cell.Border = PdfPCell.TOP_BORDER
                        cell.BorderWidth = 0.25F
                        cell.BorderWidthBottom = 0.25F
                        cell.BorderWidthRight = 0.25F
                        cell.BorderWidthLeft = 0.25F
                        cell.PaddingBottom = 5.0
                        cell.VerticalAlignment = Element.ALIGN_CENTER
                        ' Column 2 ("In favour of") is left-aligned, column 4 (amount) is
                        ' right-aligned, and the rest are centred.
                        If s = 2 Then
                            cell.HorizontalAlignment = Element.ALIGN_LEFT
                        ElseIf s = 4 Then
                            cell.HorizontalAlignment = Element.ALIGN_RIGHT
                        Else
                            cell.HorizontalAlignment = Element.ALIGN_CENTER
                        End If
                        cell.MinimumHeight = 15.0
                        partialtab.AddCell(cell)
                    Next
                Next
                doc.Add(partialtab)

            End If
        End If
        ' Clears the previous heading before the transfer details heading is added.
        studtab.FlushContent()
        Dim nef_tit2 As New Phrase("Details for NEFT Transfer", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(nef_tit2)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingBottom = 5.0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.PaddingTop = 5.0
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
        studtab.AddCell(cell)
        doc.Add(studtab)
        rtab = New PdfPTable(1)
        rtab.SetTotalWidth(New Single() {100.0!})
        Dim nefts() As String

        ' Four fixed text lines are printed in alternating colours: even indexes in blue and odd
        ' indexes in red.
        nefts = New String() {"A/C number - As mentioned above", "IFSC code - UTIB0CCH274", "Bank name - Axis Bank ", "Beneficiary name - As mentioned above in Favour of"}
        For j = 0 To nefts.Length - 1
            If j Mod 2 = 0 Then
                ph = New Phrase(nefts(j), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
            Else
                ph = New Phrase(nefts(j), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
            End If
            cell = New PdfPCell(ph)
            cell.Border = PdfPCell.NO_BORDER
            cell.HorizontalAlignment = Element.ALIGN_LEFT
            rtab.AddCell(cell)
        Next
        doc.Add(rtab)
        ' Clears the transfer heading before the office-use heading. That heading also gets 5
        ' points of spacing before and after.
        studtab.FlushContent()

        Dim office_use As New Phrase("For Office use only", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(office_use)
        cell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 2.0
        cell.PaddingBottom = 4.0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
        studtab.AddCell(cell)
        studtab.SpacingAfter = 5.0
        studtab.SpacingBefore = 5.0

        doc.Add(studtab)
        ' rtab is rebuilt with three columns (check box, item number, statement) locked at 485
        ' points, which is 10 + 15 + 460.
        rtab = New PdfPTable(New Single() {10.0!, 15.0!, 460.0!})
        rtab.TotalWidth = 485.0!
        rtab.LockedWidth = True
        rtab.DefaultCell.Border = PdfPCell.NO_BORDER
        rtab.DefaultCell.BorderWidth = 0
        rtab.WidthPercentage = 100
        ' The loop runs as many times as ck has entries, pairing number x with statement x, so ck1
        ' must have at least as many filled entries as ck.
        Dim ck() As String = New String() {"1", "2", "3", "4"}
        Dim ck1() As String
        ck1 = New String(pTitle.Length - 1) {}
        ck1(0) = "I have carefully verified the name of the student, Registration number, Program enrolling for, Study centre, Feeplan code, Scholarship(s) awarded from the enrollment form."
        ck1(1) = "All the instrument details like  instrument number, mode, amount and drawn from are entered correctly."
        ck1(2) = "I here by certify that no minor or major change in the information printed on this sheet and I'll be liable for action of negligence if any discripency is found."
        ck1(3) = "I have verified that the long instrument IDs are written with pencil behind each payment instrument."
        ck1(4) = "I have been authorised by SOLRENOR as an Enrollment Manager"
        For x = 0 To ck.Length - 1
            cka = New PdfPTable(1)
            cka.TotalWidth = 10.0!
            cka.LockedWidth = True
            cka.DefaultCell.Border = PdfPCell.TOP_BORDER
            cka.DefaultCell.BorderWidth = 0.25F
            ' The check-box image path is built the same way as in the details block and is
            ' reloaded on every pass.
            imgFilePathCheck = Replace(Replace(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetName.CodeBase), "file:\", ""), "file:", "") & "\includes\sqre.png"
            ckp = iTextSharp.text.Image.GetInstance(imgFilePathCheck)
            cell78 = New PdfPCell(ckp, True)
            cell78.Border = PdfPCell.NO_BORDER
            cell78.BorderWidth = 0.0
            cell78.BorderWidthLeft = 0.0
            cell78.BorderWidthRight = 0.0
            cell78.BorderWidthTop = 0.0
            cell78.BorderWidthBottom = 0.0
            cell78.HorizontalAlignment = Element.ALIGN_CENTER
            cka.AddCell(cell78)
            rtab.AddCell(cka)
            ph = New Phrase(ck(x), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            cell = New PdfPCell(ph)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0.0F
            cell.BorderWidthLeft = 0.0F
            cell.BorderWidthRight = 0.0F
            cell.BorderWidthTop = 0.0F
            cell.BorderWidthBottom = 0.0F
            rtab.AddCell(cell)
            ph = New Phrase(ck1(x), FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell = New PdfPCell(ph)
            cell.Border = PdfPCell.NO_BORDER
            cell.BorderWidth = 0.0F
            cell.BorderWidthLeft = 0.0F
            cell.BorderWidthRight = 0.0F
            cell.BorderWidthTop = 0.0F
            cell.BorderWidthBottom = 0.0F
            rtab.AddCell(cell)
        Next
        doc.Add(rtab)
        ' Each signature caption is added on its own after a flush. A spacing of 25 points leaves
        ' room to write by hand.
        studtab.FlushContent()
        Dim sign_eno_tit As New Phrase("Name of the Enrollment Manager", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(sign_eno_tit)
        cell.HorizontalAlignment = Element.ALIGN_RIGHT
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 2.0
        cell.PaddingBottom = 2.0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        studtab.AddCell(cell)
        studtab.SpacingAfter = 25.0
        studtab.SpacingBefore = 25.0
        doc.Add(studtab)
        studtab.FlushContent()
        Dim sign_tit As New Phrase("Signature", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(sign_tit)
        cell.HorizontalAlignment = Element.ALIGN_RIGHT
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 2.0
        cell.PaddingBottom = 2.0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        studtab.AddCell(cell)
        ' Only SpacingBefore is set again here. SpacingAfter is still 25 from the caption above,
        ' and both values also carry over to the final note.
        studtab.SpacingBefore = 25.0
        doc.Add(studtab)
        studtab.FlushContent()
        Dim final_tit As New Phrase("Please attach this Signed sheet with the enrollment form.", FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        cell = New PdfPCell(final_tit)
        cell.HorizontalAlignment = Element.ALIGN_LEFT
        cell.Border = PdfPCell.NO_BORDER
        cell.PaddingTop = 2.0
        cell.PaddingBottom = 2.0
        cell.VerticalAlignment = Element.ALIGN_CENTER
        studtab.AddCell(cell)
        doc.Add(studtab)
        ' Closing the document finishes the PDF, so the file is complete before it is opened.
        doc.Close()
        ' Starting a process with the PDF path as its file name relies on shell execution to open
        ' the file in its associated viewer.
        Dim myProcess As New Process()
        myProcess.StartInfo.FileName = dest
        myProcess.StartInfo.CreateNoWindow = True
        myProcess.Start()
    End Sub
End Class
