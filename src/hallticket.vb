' Builds an A4 hall ticket PDF for one registration and hands its path to Process.Start. The data
' comes from the first row that sp_hallticket returns. MakeHallTicket does all the work: it
' queries with the trimmed registration number and throws if no row comes back or the first column
' contains "Error". It then writes the file to the temp folder and returns the path. Because
' FileMode.Create is used, building the same registration again overwrites the earlier file.
Namespace Global.hallticket

    ''' <summary>
    ''' The hall ticket (admit card) of a registration: a PDF in the temp folder named by the
    ''' registration number, from sp_hallticket's row, opened like the program's other PDFs.
    ''' Errors are thrown to the caller.
    ''' </summary>
    Public Class hallclass

        ''' <summary>This library's release; callers print only when it equals htreldate.</summary>
        Public Shared reldate As String = "15122026"

        ''' <summary>
        ''' Any exception from MakeHallTicket propagates before Process.Start runs, so a failed
        ''' build opens nothing.
        ''' </summary>
        Public Sub printhall(ByVal regno As String)
            Process.Start(MakeHallTicket(regno))
        End Sub

        Public Sub printhallN(ByVal regno As String)
            Process.Start(MakeHallTicket(regno))
        End Sub

        ''' <summary>Writes %TEMP%\regno.pdf and returns its path.</summary>
        Friend Shared Function MakeHallTicket(ByVal regno As String) As String
            Dim param(0) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
            param(0).Direction = ParameterDirection.Input
            ' The same trimmed value names the file, so padded and unpadded numbers query and
            ' write the same ticket.
            param(0).Value = Trim(regno)
            Dim dt As DataTable = MiveZa.global1.enrcheck("sp_hallticket", param)
            If dt.Rows.Count = 0 Then Throw New Exception("No hall ticket details for registration " & regno)
            ' Only the first column is checked for an error text; the other columns are read by
            ' name below.
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then Throw New Exception(dt.Rows(0)(0).ToString)
            Dim r As DataRow = dt.Rows(0)

            ' GetTempPath ends with a separator, so regno "A123" gives a path ending in
            ' "\A123.pdf".
            Dim path As String = Replace(IO.Path.GetTempPath, "file:\", "") & Trim(regno) & ".pdf"
            Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4, 36, 36, 36, 36)
            ' doc.Close runs before the stream is disposed, so the returned path names a finished
            ' file.
            Using fs As New IO.FileStream(path, IO.FileMode.Create, IO.FileAccess.Write)
                ' The writer must be bound before doc.Open, or nothing reaches fs.
                iTextSharp.text.pdf.PdfWriter.GetInstance(doc, fs)
                doc.Open()
                Dim head As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("calibri", 16, iTextSharp.text.Font.BOLD, iTextSharp.text.BaseColor.Black)
                Dim lab As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.NORMAL, iTextSharp.text.BaseColor.DarkGray)
                Dim val As iTextSharp.text.Font = iTextSharp.text.FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, iTextSharp.text.BaseColor.Black)
                Dim title As New iTextSharp.text.Paragraph("HALL TICKET", head)
                title.Alignment = iTextSharp.text.Element.ALIGN_CENTER
                doc.Add(title)
                doc.Add(New iTextSharp.text.Paragraph(" "))
                Dim tbl As New iTextSharp.text.pdf.PdfPTable(2)
                ' Widths are relative: with WidthPercentage 100, labels get 35% and values 65% of
                ' the usable page width.
                tbl.SetWidths(New Single() {35, 65})
                tbl.WidthPercentage = 100
                ' Each pair is a label and a result column name. A missing column makes r(...)
                ' throw, and a DBNull value prints as empty.
                Dim rows(,) As String = {{"Registration No.", "regno"}, {"Name of the Candidate", "candidate"}, {"Father's Name", "fathername"},
                    {"Date of Birth", "dob"}, {"Class", "class"}, {"Test", "testname"}, {"Test Date", "testdate"},
                    {"Test Centre", "testcentre"}, {"Centre Address", "centreaddress"}, {"Room / Seat", "seat"}, {"Registration Centre", "regcentre"}}
                ' Label then value per pair fills the two-column table one row at a time, so 11
                ' pairs give 11 rows.
                For i As Integer = 0 To rows.GetLength(0) - 1
                    Dim c1 As New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(rows(i, 0), lab))
                    Dim c2 As New iTextSharp.text.pdf.PdfPCell(New iTextSharp.text.Phrase(r(rows(i, 1)).ToString, val))
                    c1.Padding = 5 : c2.Padding = 5
                    tbl.AddCell(c1)
                    tbl.AddCell(c2)
                Next
                doc.Add(tbl)
                doc.Add(New iTextSharp.text.Paragraph(" "))
                doc.Add(New iTextSharp.text.Paragraph("Bring this hall ticket to the test centre. Candidates without it will not be admitted.", lab))
                doc.Add(New iTextSharp.text.Paragraph(" "))
                doc.Add(New iTextSharp.text.Paragraph("Signature of the Candidate                                                            Authorised Signatory", lab))
                doc.Close()
            End Using
            Return path
        End Function

    End Class

End Namespace
