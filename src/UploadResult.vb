' Imports one worksheet of a user-chosen Excel file into a SQL Server staging table and shows what
' a follow-up procedure returns. Load empties the staging table, asks for the file, and opens it
' through the ACE or Jet provider. It then finds the sheet whose name contains SheetWanted, reads
' it whole and bulk-copies it. Finally it runs InsertProcedure and binds its rows to dgresult. The
' four overridable properties name the sheet, table and procedures, so a derived form can change
' them.
Imports System.Data.OleDb
Imports System.Data.SqlClient

''' <summary>
''' Upload Test Result: on open, reads the sheet named Result of the chosen workbook into dbo.result_temp, and sp_insertresult moves the rows into the test results and shows the result.
''' </summary>
Public Class UploadResult
    Dim strfilename = ""
    Dim conClientt As New OleDbConnection
    Dim conString As String = CN1

    Private Sub UploadResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As DataTable
        ' The staging table is emptied before the dialog, so it is emptied even when the user
        ' cancels.
        Dim dat As DataTable = enrcheck1(CleanProcedure)

        Dim dlg As New OpenFileDialog
        With dlg
            .InitialDirectory = "C:\"
            .DefaultExt = "*.xls"
            If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                strfilename = .FileName
            Else
                Exit Sub
            End If
        End With

        Dim sheetname As String
        If conClientt.State = ConnectionState.Open Then conClientt.Close()
        ' The extension test ignores case, so .XLSX also selects the ACE provider. Any other file
        ' goes to Jet 4.0. HDR=YES takes the sheet's first row as column names.
        If InStr(UCase(strfilename), UCase(".xlsx")) > 0 Then
            conClientt.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strfilename & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
        Else
            conClientt.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strfilename & ";Extended Properties=""Excel 8.0;HDR=Yes"""
        End If

        conClientt.Open()

        Dim i As Int16
        sheetname = ""
        ' The loop stops at the first table name containing SheetWanted, case-insensitively. Both
        ' "Result$" and "Results$" match, and the schema table's order decides which one is
        ' chosen.
        For i = 0 To conClientt.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows.Count - 1
            sheetname = conClientt.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows(i)("TABLE_NAME").ToString
            If InStr(UCase(sheetname), UCase(SheetWanted)) > 0 Then
                Exit For
            End If
        Next
        ' After the loop, sheetname holds the last name inspected, or "" when the workbook lists
        ' none, so it is tested again to tell a match from a run to the end.
        If InStr(UCase(sheetname), UCase(SheetWanted)) = 0 Then
            conClientt.Close()
            MsgBox("Incorrect Sheet name.")
            Exit Sub
        End If

        dt = New DataTable
        ' Brackets allow the $ suffix and any spaces in the sheet name.
        Using bc = New OleDbDataAdapter("SELECT * FROM [" & sheetname & "]", conClientt)
            bc.Fill(dt)
        End Using
        conClientt.Close()
        Using sqlCon = New SqlConnection(conString)
            Using sqlBC = New SqlBulkCopy(sqlCon)
                ' Columns are matched by position, so the sheet follows the column order of
                ' the staging table.
                sqlBC.DestinationTableName = StagingTable
                ' The timeout is in seconds: 6000 gives 100 minutes.
                sqlBC.BulkCopyTimeout = 6000
                sqlCon.Open()
                Try
                    sqlBC.WriteToServer(dt)
                    sqlCon.Close()
                Catch ex As Exception
                    sqlCon.Close()
                    Dim err = ex.ToString
                    ' Long messages are cut to their first 500 characters. InsertProcedure is then
                    ' skipped.
                    If err.Length > 500 Then
                        MsgBox(err.Substring(0, 500))
                    Else
                        MsgBox(err)
                    End If
                    Exit Sub
                End Try
            End Using
        End Using
        dgresult.DataSource = Nothing
        dgresult.Refresh()
        dat = enrcheck1(InsertProcedure)
        ' When InsertProcedure returns no rows, the grid stays empty.
        If dat.Rows.Count > 0 Then
            dgresult.DataSource = dat
            dgresult.Refresh()
        End If
    End Sub

    ' The sheet, its staging table and the procedures that empty it and move its rows on.
    Protected Overridable ReadOnly Property SheetWanted As String = "Result"
    Protected Overridable ReadOnly Property StagingTable As String = "dbo.result_temp"
    Protected Overridable ReadOnly Property CleanProcedure As String = "sp_cleanresulttemp"
    Protected Overridable ReadOnly Property InsertProcedure As String = "sp_insertresult"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
