' Builds an enrolment contract PDF in the temp folder for one enrolment number and then opens it
' for the user. createEcontractPre fetches payment rows and dues rows through enrcheck with the
' same @eno value. It keeps only the dues whose cn is 'FL', and only when such rows exist does it
' open the iTextSharp document and let createECtop write the contract's top section. Every failure
' path shows a message, closes the file stream and exits before anything is shown.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Runtime.InteropServices
Imports System.Math

Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level fields: pagecnt is reset to zero on each call, and fpath holds the temp directory
    ''' that the PDF is written into.
    ''' </summary>
    Private pagecnt, fpath
    Private Sub createEcontractPre(ByVal enn)
        pagecnt = 0
        current_regno = enn
        fpath = Path.GetTempPath
        ' Strips any "file:\" prefix so the folder can be joined directly with the name, e.g. the
        ' temp folder plus "E123_Econtract.pdf" for enrolment E123.
        fpath = Replace(fpath, "file:\", "")
        Dim filename = fpath & enn & "_Econtract" & ".pdf"

        'Creating iTextSharp Table from the DataTable data
        Dim pdfTable As PdfPTable
        Dim k As Integer = 0

        Dim result
        Dim cellHeight
        Dim cellHeight1

        'Creating PDF document
        Dim Doc As New Document(PageSize.A4, 5.0F, 5.0F, 25.0F, 5.0F)


        'Adding PdfTable to the document
        Dim pdfWrt
        Dim fileStream As System.IO.FileStream = Nothing

        Try
            ' FileMode.Create overwrites a contract already written for the same number, and
            ' opening fails while another program holds that file, which is what the message tells
            ' the user.
            fileStream = New System.IO.FileStream(filename, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            pdfWrt = PdfWriter.GetInstance(Doc, fileStream)
        Catch ex As Exception
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try

        'table for header
        Dim ptable1 As PdfPTable
        ptable1 = New PdfPTable(1)

        Dim phrasek2 = New Phrase("ENROLMENT CONTRACT", FontFactory.GetFont("calibri", 11, iTextSharp.text.Font.BOLD, New iTextSharp.text.Color(196, 23, 27)))
        Dim pcell2x = New PdfPCell(phrasek2)
        'table header ends

        Dim colw As Single() = New Single(2) {85, 125, 240}

        Dim dtblpayrep = New DataTable
        Dim dtblduesrep = New DataTable
        Dim scmd92(0) As SqlParameter
        Dim prntdata = ""

        Dim dft = New DataTable
        Dim dfts = New DataTable
        Dim clarr() As String = {"Enrollment No.", "Registration No.", "Student ID", "Enrollment Date", "Name of the Student", "Enrolled by", "Date of Birth", "Sex", "Mobile Number", "Email ID", "Father Name", "Mother Name", "Program", "Studycentre", "Feeplan", "Admission Batch", "Induction Prog.", "Course Commen.", "Mailing Address"}
        Dim clarr1(clarr.Length - 1) As String


        'declare common datasets

        Dim row12
        Dim nod = 0
        Dim nop = 0
        Dim total

        'payment report 
        scmd92(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        scmd92(0).Direction = ParameterDirection.Input
        scmd92(0).Value = current_regno
        Dim dspayrep = New DataTable
        dspayrep = enrcheck("sp_getpayreport_pre", scmd92)
        Dim mmm As Boolean
        ' nop is the last row index, so 3 payment rows give nop = 2; with no rows the method stops
        ' before the document is ever opened.
        mmm = (dspayrep.Rows.Count > 0)
        If mmm = True Then
            nop = dspayrep.Rows.Count - 1
        Else
            MsgBox("Error in finding payment details.")
            fileStream.Close()
            Exit Sub
        End If
        'payment report ends

        'Dues report
        scmd92(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        scmd92(0).Direction = ParameterDirection.Input
        scmd92(0).Value = current_regno

        Dim dtblduerep As New DataTable
        dtblduerep = enrcheck("sp_getduesreport_pre", scmd92)
        Dim mmm1 As Boolean
        mmm1 = (dtblduerep.Rows.Count > 0)
        If mmm1 = True Then
            nod = dtblduerep.Rows.Count - 1
            Dim mydataset3 As New DataSet
            mydataset3.Tables.Add(New DataTable)
            Try

                ' CopyToDataTable throws when no row matches, so a plan with no FL dues ends up in
                ' the Catch below, not in the Count test.
                dfts = dtblduerep.Select("cn = 'FL'", "cn, feehead1").CopyToDataTable
                Dim queryform As Boolean
                queryform = dfts.Rows.Count > 0

                If queryform = True Then

                    ' nod is recounted over the FL rows only, so 5 FL rows out of 12 give nod = 4.
                    nod = dfts.Rows.Count - 1
                    ' The document is opened only once there is content for it, and it must be
                    ' open before createECtop adds anything.
                    If Doc.IsOpen = True Then
                        Doc.NewPage()
                    Else
                        Doc.Open()

                    End If

                    Dim prntdata1 As String = "FF"
                    createECtop(Doc, pdfWrt, "FL")

                    If nod > 40 And nop > 40 Then


                    ElseIf nod > 40 And nop <= 40 Then

                    ElseIf nod <= 40 And nop > 40 Then

                    ElseIf nod <= 40 And nop <= 40 Then

                    End If

                End If
            Catch exrec3 As Exception
                ' Errors raised after the document was opened abort here; errors raised before
                ' that fall through to the IsOpen check further down.
                If Doc.IsOpen = True Then
                    MsgBox("Error in creating fee plan page: " & exrec3.Message)
                    fileStream.Close()
                    Exit Sub
                End If
            End Try

        Else
            MsgBox("Error in finding dues record")
            fileStream.Close()
            Exit Sub
        End If

        ' With no FL dues no page was written: a document never opened cannot be closed.
        If Doc.IsOpen = False Then
            MsgBox("Error in finding dues record")
            fileStream.Close()
            Exit Sub
        End If
        ' Closing the document finishes writing the PDF to the stream, so the file is complete
        ' before it is launched.
        Doc.Close()

        Dim pobj = New Process
        pobj.StartInfo.FileName = filename
        pobj.StartInfo.CreateNoWindow = True

        ' Starting a process on the PDF path hands the file to the program the system has
        ' registered for PDFs.
        pobj.Start()

    End Sub

End Class
