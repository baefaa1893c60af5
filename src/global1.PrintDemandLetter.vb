' Builds a PDF in the temp folder for the given eno and then opens it. printstdenand creates the
' file and an A4 iTextSharp document, runs sp_getstudy to get a code, then uses that code with
' sp_getcompanyaddress1 to fetch a name. It passes the document, writer, name and code to
' printdemand to fill the pages. It then closes the document and starts the file.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Drawing.Printing.PrinterSettings
Imports System.Data.SqlClient
Imports System.Data
Imports System.Reflection
Imports System.IO
Imports System
Imports System.Convert
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports ExcelExportJ.DownLoadFile

Partial Module global1


#Region "Print demand Letter"

    Sub printstdenand(ByVal eno)

        Dim g As New DataTable
        Dim g1 As New DataTable
        Dim SD As String
        Dim sno As String
        Dim ccode As String

        Dim tempPath As String = System.IO.Path.GetTempPath()
        ' Strips any "file:\" prefix so the path works with FileStream.
        tempPath = Replace(tempPath, "file:\", "")
        Dim f As String = tempPath + "Strd2015.pdf"
        Dim e1 As String

        ' The margins are 5 points left, right and bottom, and 25 points at the top.
        Dim pdfdoc As New Document(PageSize.A4, 5.0F, 5.0F, 25.0F, 5.0F)
        Dim writer As Object
        Dim ap As FileStream = Nothing
        Try
            ' FileMode.Create overwrites the same fixed file on each run. If a viewer still holds
            ' it open, this throws and the handler exits.
            ap = New FileStream(f, FileMode.Create, FileAccess.Write)
            writer = PdfWriter.GetInstance(pdfdoc, ap)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Try
                pdfdoc.Close()
            Catch einner As Exception
                MsgBox(einner.ToString)
            End Try
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try


        '**************Get Session Year
        e1 = ""
        Dim slno As String
        Dim prm1(0) As SqlParameter
        prm1(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        prm1(0).Direction = ParameterDirection.Input
        prm1(0).Value = DEFAULTRCCODE

        g = New DataTable
        sno = ""

        ' A first cell containing "Error" counts as a failure message. Otherwise column 0 goes to
        ' e1 and column 1 to sno.
        g = enrcheck("sp_getstudy", prm1)
        If g.Rows.Count > 0 Then
            '*** Error Condition in Procedure
            If InStr(g.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(g.Rows(0).Item(0).ToString)
                ' Closes the document and the stream before exiting so the file handle is
                ' released.
                Try
                    pdfdoc.Close()
                Catch einner As Exception
                End Try
                ap.Close()
                Exit Sub
            Else
                e1 = g.Rows(0).Item(0).ToString
                sno = g.Rows(0).Item(1).ToString
            End If
        End If

        Dim prm3(0) As SqlParameter
        prm3(0) = New SqlParameter()
        prm3(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        prm3(0).Direction = ParameterDirection.Input
        prm3(0).Value = sno

        g1 = New DataTable
        g1 = enrcheck("sp_getcompanyaddress1", prm3)

        Dim pname As String = ""
        Dim comp As String = ""
        ' With no rows, comp and pname keep their initial values.
        If g1.Rows.Count > 0 Then
            comp = g1.Rows(0).Item(0).ToString
            pname = g1.Rows(0).Item(1).ToString
        End If
        ' Must run before pdfdoc.Close, which finishes the PDF.
        printdemand(eno, pdfdoc, pname, writer, sno)
        Try
            pdfdoc.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
            ap.Close()
            Exit Sub
        End Try

        ' Starting the PDF path itself relies on the system's file association to open a viewer.
        Dim prc As New Process()
        prc.StartInfo.FileName = f
        prc.StartInfo.CreateNoWindow = True
        prc.Start()

    End Sub
#End Region
End Module
