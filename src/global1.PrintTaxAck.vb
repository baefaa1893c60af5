' Builds a PDF acknowledgement named StrAck.pdf in the user's temp folder for the given eno and
' ins values, then opens it for viewing. Two stored-procedure lookups run through enrcheck:
' sp_getstudy returns the codes, and its company code feeds sp_getcompanyaddress1. The open
' document, its writer and the company details then go to printdemand1 to write the content.
Imports System.Configuration.ConfigurationSettings
Imports System.Reflection
Imports System.Net.Mail

Imports System.IO
Imports System.Xml.XPath
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Imports System.util

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Imaging
Imports System.Data.OleDb

Imports System.Data.SqlTypes
Imports System.Data.SqlClient.SqlException


Imports System.Security.Cryptography
Imports System.Web.Mail


Partial Module global1

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++   printstack   +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public Sub printstack(ByVal eno As Object, ByVal ins As Object)

        Dim logopath As String = System.IO.Path.GetTempPath
        ' Strips any "file:\" prefix so the temp path can be used as a plain file path.
        logopath = Replace(logopath, "file:\", "")

        Dim tit As String = logopath & "StrAck.pdf"
        Dim st As FileStream
        Dim writer As Object
        ' A4 page with margins of 5 left, 5 right, 25 top and 5 bottom points.
        Dim doc As New Document(PageSize.A4, 5.0F, 5.0F, 25.0F, 5.0F)

        Try
            ' FileMode.Create overwrites any earlier StrAck.pdf, but it fails if a viewer still
            ' holds that file open, which is the case the message below tells the user about.
            st = New FileStream(tit, FileMode.Create, FileAccess.Write)
            writer = PdfWriter.GetInstance(doc, st)
        Catch ex As Exception
            MsgBox(ex.ToString)

            Try
                doc.Close()
            Catch ex2 As Exception
                MsgBox(ex2.ToString)
            End Try
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try


        Dim prdt As DataTable
        Dim strycode As String = ""
        Dim pcp(0) As SqlParameter


        pcp(0) = New SqlParameter("@sc", SqlDbType.NVarChar, 20)
        pcp(0).Direction = ParameterDirection.Input
        pcp(0).Value = DEFAULTRCCODE

        prdt = New DataTable

        Dim compcode As String = ""
        prdt = enrcheck("sp_getstudy", pcp)

        If prdt.Rows.Count > 0 Then
            ' enrcheck reports a failure as a row whose first cell contains "Error". If no rows
            ' come back, strycode and compcode stay empty and the address lookup runs with an
            ' empty code.
            If InStr(prdt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(prdt.Rows(0).Item(0).ToString)
                Try
                    doc.Close()
                Catch ex As Exception
                End Try
                st.Close()
                Exit Sub
            Else
                strycode = prdt.Rows(0).Item(0).ToString
                compcode = prdt.Rows(0).Item(1).ToString
            End If

        End If


        Dim pmp(0) As SqlParameter


        pmp(0) = New SqlParameter
        pmp(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 20)
        pmp(0).Direction = ParameterDirection.Input
        pmp(0).Value = compcode


        Dim dt4 As New DataTable

        dt4 = enrcheck("sp_getcompanyaddress1", pmp)
        Dim compname As String = ""
        Dim compaddress As String = ""

        ' The address is in column 0 and the name in column 1; with no rows both stay empty and
        ' are passed on as is.
        If dt4.Rows.Count > 0 Then
            compaddress = dt4.Rows(0).Item(0).ToString
            compname = dt4.Rows(0).Item(1).ToString
        End If
        ' This must run before the Close below, since closing the document finishes the PDF file.
        printdemand1(CStr(eno), doc, compname, writer, compcode, CStr(ins))


        Try
            doc.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
        ' Starts the finished file by name, so it opens with whatever application the system
        ' associates with .pdf files.
        Dim p As Process = New Process()
        p.StartInfo.FileName = tit
        p.StartInfo.CreateNoWindow = True
        p.Start()

    End Sub


End Module
