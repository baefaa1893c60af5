' Builds an enrolment contract PDF for one enrolment number with iTextSharp and opens it in the
' default viewer, and separately stores a logo image in the database. createEcontract drives the
' run: it sets current_regno, fetches payment and dues rows through enrcheck, and opens the
' document only when dues rows with cn = 'FL' exist. It then hands the document and writer to
' createECtop. The addphrase helpers append styled cells to iTextSharp tables. buildNestedTables
' reuses current_regno to fetch fee details.
#Region "Imports"

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Math
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared

#End Region
Partial Public Class enrapp
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reset to 0 by createEcontract at the start of every contract.
    ''' </summary>
    Dim pagecnt As Int16
    ''' <summary>
    ''' Temp folder that createEcontract uses as the directory of the output PDF.
    ''' </summary>
    Dim fpath As String

#Region "Econtract"
    ''' <summary>
    ''' Appends one Calibri 9 black cell, bold or normal as boldt says, with 0.25pt border widths;
    ''' bold cells get zero top and bottom padding, normal cells 2 on every side. table is
    ''' late-bound, so AddCell resolves at run time.
    ''' </summary>
    Private Sub addphrase1(ByRef table, phr, boldt)
        Dim p As iTextSharp.text.Phrase

        If boldt = True Then
            p = New iTextSharp.text.Phrase(phr, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            Dim c1 As PdfPCell = New PdfPCell(p)
            c1.Border = PdfPCell.TOP_BORDER
            c1.BorderWidth = 0.25
            c1.BorderWidthLeft = 0.25
            c1.BorderWidthRight = 0.25
            c1.BorderWidthTop = 0.25
            c1.BorderWidthBottom = 0.25
            c1.PaddingTop = 0
            c1.PaddingBottom = 0
            table.AddCell(c1)
        Else
            Dim p1 As iTextSharp.text.Phrase = New iTextSharp.text.Phrase(phr, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            Dim c1 As PdfPCell = New PdfPCell(p1)
            c1.Border = PdfPCell.TOP_BORDER
            c1.BorderWidth = 0.25
            c1.BorderWidthLeft = 0.25
            c1.BorderWidthRight = 0.25
            c1.BorderWidthTop = 0.25
            c1.BorderWidthBottom = 0.25
            c1.PaddingTop = 2
            ' Padding sets all four sides, so this also covers the PaddingTop set just before.
            c1.Padding = 2
            table.AddCell(c1)
        End If
    End Sub

    ''' <summary>
    ''' Same as addphrase1 except that both bold and normal cells get 2pt top and bottom padding.
    ''' </summary>
    Private Sub addphrase(ByRef table, phr, boldt)
        Dim p As iTextSharp.text.Phrase

        If boldt = True Then
            p = New iTextSharp.text.Phrase(phr, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            Dim c1 As PdfPCell = New PdfPCell(p)
            c1.Border = PdfPCell.TOP_BORDER
            c1.BorderWidth = 0.25
            c1.BorderWidthLeft = 0.25
            c1.BorderWidthRight = 0.25
            c1.BorderWidthTop = 0.25
            c1.BorderWidthBottom = 0.25
            c1.PaddingTop = 2
            c1.PaddingBottom = 2
            table.AddCell(c1)
        Else
            Dim p1 As iTextSharp.text.Phrase = New iTextSharp.text.Phrase(phr, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            Dim c1 As PdfPCell = New PdfPCell(p1)
            c1.Border = PdfPCell.TOP_BORDER
            c1.BorderWidth = 0.25
            c1.BorderWidthLeft = 0.25
            c1.BorderWidthRight = 0.25
            c1.BorderWidthTop = 0.25
            c1.BorderWidthBottom = 0.25
            c1.PaddingTop = 2
            c1.PaddingBottom = 2
            table.AddCell(c1)
        End If
    End Sub

    ''' <summary>
    ''' Adds one nested 3-column table as a single cell of outerTable, with a blank spacer, the
    ''' label and the student name from sp_getfeecalcdet. If the first cell of the result contains
    ''' "Error", it shows that text and adds nothing.
    ''' </summary>
    Private Sub buildNestedTables(ByVal outerTable As Object)

        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno
        Dim tmptable = New DataTable

        tmptable = enrcheck("sp_getfeecalcdet", param)
        If tmptable.Rows.Count > 0 Then
            If InStr(tmptable.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(tmptable.Rows(0)(0).ToString)
                Exit Sub
            End If
        End If
        Dim feeplan = New PdfPTable(3)
        ' Locked total width is 10 + 95 + 280 = 385pt, so the table ignores the outer cell width.
        feeplan.SetTotalWidth(New Single() {10, 95, 280})
        feeplan.LockedWidth = True
        feeplan.HorizontalAlignment = Element.ALIGN_LEFT
        feeplan.DefaultCell.Border = PdfPCell.NO_BORDER
        addphrase1(feeplan, "  ", True)
        addphrase(feeplan, "Name of the student", True)
        ' An empty result gives an empty value cell instead of a row-index exception.
        addphrase(feeplan, If(tmptable.Rows.Count > 0, tmptable.Rows(0)(0).ToString, ""), False)
        outerTable.addCell(feeplan)
    End Sub

    ''' <summary>
    ''' Reads includes\SU.png next to the build folder and passes its bytes with company code "SU"
    ''' to the updatelogo stored procedure.
    ''' </summary>
    Private Sub updatelogo()
        Dim fi As FileInfo
        Dim numBytes As Long
        Dim conn As New SqlConnection(CN1)
        Dim image_file As String

        Dim cmd As New SqlCommand
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandText = "updatelogo"

        ' Add parameters
        Dim imgNameParam As New System.Data.SqlClient.SqlParameter( _
              "@image_data", SqlDbType.Image)
        cmd.Connection = conn
        cmd.Parameters.Clear()
        cmd.Parameters.Add(imgNameParam)

        image_file = ""
        image_file = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase)
        ' For example, a CodeBase directory of file:\C:\app\bin\Debug becomes C:\app\ and then
        ' C:\app\includes\SU.png.
        image_file = Replace(Replace(image_file, "file:\", ""), "bin\Debug", "") & "includes\SU.png"
        fi = New FileInfo(image_file)
        numBytes = fi.Length

        Using fs As FileStream = New FileStream(image_file.Trim, FileMode.Open)
            ' A VB array bound is the last index, so numBytes - 1 gives exactly numBytes bytes; a
            ' file longer than Int32 range fails in Convert.ToInt32.
            Dim imgData(Convert.ToInt32(numBytes - 1)) As Byte
            fs.Read(imgData, 0, CInt(numBytes))
            imgNameParam.Value = imgData
            Dim comp As New SqlParameter("@companycode", SqlDbType.VarChar, 10)
            cmd.Parameters.Add(comp)
            comp.Value = "SU"

        End Using

        ' Open connection.
        conn.Open()
        ' Finally closes the connection even when the procedure call throws.
        Try
            ' Execute query.
            cmd.ExecuteNonQuery()
        Finally
            ' Close connection.
            conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes &lt;temp&gt;\&lt;enn&gt;_Econtract.pdf. If the file can't be opened, or no FL dues
    ''' rows are found, it stops with a message and no PDF is shown.
    ''' </summary>
    Friend Sub createEcontract(ByVal enn)
        Dim c1 As PdfPCell
        Dim col As Single()
        Dim document As iTextSharp.text.Document
        Dim tmptable, fltable, tbytabl, Dutytable, Adtable As DataTable
        Dim tblen, fltbllen As Int32
        tblen = 0
        fltbllen = 0
        pagecnt = 0
        current_regno = enn
        fpath = System.IO.Path.GetTempPath
        fpath = Replace(fpath, "file:\", "")
        ' With enn = "E100" this gives the temp path followed by E100_Econtract.pdf.
        Dim filenamepath As String = fpath & enn & "_Econtract.pdf"
        ' A4 page with margins of 5pt left, 5 right, 25 top and 5 bottom.
        document = New iTextSharp.text.Document(iTextSharp.text.PageSize.A4, 5, 5, 25, 5)
        Dim fs As FileStream
        Dim saveit As PdfWriter
        Try
            ' FileMode.Create overwrites an existing file, but fails while another program holds
            ' it open, which the catch reports.
            fs = New FileStream(filenamepath, FileMode.Create, FileAccess.Write)
            saveit = PdfWriter.GetInstance(document, fs)
        Catch ex As Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try
        Dim pdftabl = New PdfPTable(1)
        Dim p = New iTextSharp.text.Phrase("ENROLMENT CONTRACT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        c1 = New PdfPCell(p)
        Dim tmptab As DataTable
        Dim tbl As PdfPTable
        col = {85, 125, 240}
        tmptab = New DataTable
        fltable = New DataTable
        Dim paramvalues(0) As SqlParameter
        Dim econt As String = ""
        Dim enrolTable As New DataTable
        Dim apptable As DataTable
        apptable = New DataTable
        Dim i As Int16
        Dim colspost() As String = New String(18) {"Enrollment No.", "Registration No.", "Student ID", "Enrollment Date", "Name of the Student", _
                                                  "Enrolled by", "Date of Birth", "Sex", "Mobile Number", "Email ID", "Father Name", "Mother Name", "Program", "Studycentre", "Feeplan", _
                                                  "Admission Batch", "Induction Prog.", "Course Commen.", "Mailing Address"}
        ' One heading slot for each of the 19 captions above.
        Dim headp(colspost.Length - 1) As String
        paramvalues(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        paramvalues(0).Direction = ParameterDirection.Input
        paramvalues(0).Value = current_regno
        Dim paytable = New DataTable
        paytable = enrcheck("sp_getpayreport", paramvalues)
        ' tblen holds the last row index, so 45 payment rows give 44; it stays 0 when there are no
        ' rows.
        If paytable.Rows.Count > 0 Then tblen = paytable.Rows.Count - 1
        paramvalues(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        paramvalues(0).Direction = ParameterDirection.Input
        paramvalues(0).Value = current_regno
        Dim duestable = New DataTable
        duestable = enrcheck("sp_getduesreport", paramvalues)
        If duestable.Rows.Count > 0 Then
            fltbllen = duestable.Rows.Count - 1
            Dim fldset = New DataSet
            fldset.Tables.Add(New DataTable())
            Try
                ' Keeps only rows with cn = 'FL', sorted by cn then feehead1. CopyToDataTable
                ' throws when nothing matches, which lands in the catch below.
                fltable = duestable.Select("cn = 'FL'", "cn, feehead1").CopyToDataTable()
                If fltable.Rows.Count > 0 Then
                    fltbllen = fltable.Rows.Count - 1
                    ' Opens the document on first use, or starts a new page if it is already open.
                    If document.IsOpen() Then
                        document.NewPage()
                    Else
                        document.Open()
                    End If
                    Dim cou As String = "FF"
                    createECtop(document, saveit, "FL")
                    If fltbllen > 40 And tblen > 40 Then
                    ElseIf fltbllen > 40 And tblen <= 40 Then
                    ElseIf fltbllen <= 40 And tblen > 40 Then
                    ElseIf fltbllen <= 40 And tblen <= 40 Then
                    End If

                End If
            Catch ex As Exception
                ' The message is shown only once the document is open; otherwise control falls
                ' through to the check below, which deletes the empty file.
                If document.IsOpen() Then
                    MsgBox(ex.Message)
                    fs.Close()
                    Exit Sub
                End If
            End Try
        End If


        ' The document is opened only on the FL path, so a closed document here means no contract
        ' content was written.
        If Not document.IsOpen() Then
            fs.Close()
            File.Delete(filenamepath)
            MsgBox("Error in finding dues records.")
            Exit Sub
        End If
        ' Closing the document finishes the PDF before it is handed to the viewer.
        document.Close()
        ' Starting a process with the file path as its FileName opens the PDF in the shell's
        ' default handler.
        Dim P_PDF_Downloader As New Process
        P_PDF_Downloader.StartInfo.FileName = filenamepath
        P_PDF_Downloader.StartInfo.CreateNoWindow = True
        P_PDF_Downloader.Start()
    End Sub
#End Region

End Class
