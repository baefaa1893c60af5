' When the form loads, it asks for an Excel workbook and reads the first worksheet whose name
' contains "sheet1" through OLE DB. It then bulk-copies those rows into dbo.tmpCoupon on SQL
' Server. After a successful copy it calls enrcheckCNR with "sp_Move_To_RCoupon" and binds any
' returned rows to dgresult. A failed copy ends the load before the procedure runs.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO

Public Class ImportCoupon
    Dim strfilename = ""
    Dim dsClientt As DataSet = New DataSet
    Dim conClientt As OleDb.OleDbConnection = New OleDb.OleDbConnection
    Private daClientt As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
    Private cmdBuilderClientt As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder
    Private sqlClientt As OleDb.OleDbCommand = New OleDb.OleDbCommand

    Dim conString As String = CNR
    Private Sub ImportCoupon_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim dtresult As DataTable = New DataTable
        Dim ofdFile As New OpenFileDialog()
        With ofdFile
            .InitialDirectory = "C:\"
            .DefaultExt = "*.xls"
            If ofdFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                strfilename = .FileName
            Else
                ' If the dialog is cancelled, the form opens with an empty grid.
                Exit Sub
            End If
        End With
        ' OLE DB does not allow the connection string to be replaced while the connection is open.
        If conClientt.State = ConnectionState.Open Then conClientt.Close()
        'chek for xlsx file then make required changes to connection
        If InStr(UCase(strfilename), UCase(".xlsx")) > 0 Then
            ' HDR=YES treats the first sheet row as column names. Only .xlsx uses the ACE
            ' provider, and every other file goes to Jet.
            conClientt.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strfilename & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
        Else
            conClientt.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strfilename & ";Extended Properties=""Excel 8.0;HDR=Yes"""
        End If

        conClientt.Open()
        Dim strSheetName As String = ""
        'here taking reference of first sheetName 
        For i As Short = 0 To conClientt.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing).Rows.Count - 1
            ' Matching is a case-insensitive substring test, so "Sheet10$" would also match. If
            ' nothing matches, the last table name is left behind, or an empty string if there are
            ' none.
            strSheetName = conClientt.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing).Rows(i)("TABLE_NAME").ToString()
            ' check the sheet1 is present in excel
            If InStr(UCase(strSheetName), UCase("sheet1")) > 0 Then
                Exit For
            End If
        Next
        ' The loop leaves a non-matching name in place, so the name is checked again here.
        If InStr(UCase(strSheetName), UCase("sheet1")) = 0 Then
            conClientt.Close()
            MsgBox("Incorrect Sheet name.")
        Else
            Dim dttable As DataTable = New DataTable
            Try
                Using da As New OleDb.OleDbDataAdapter(Convert.ToString("SELECT * FROM [") & strSheetName & "]", conClientt)
                    da.Fill(dttable)
                End Using
            Finally
                ' Because the connection is closed in Finally, the workbook is released even when
                ' Fill throws.
                conClientt.Close()
            End Try
            ' SqlBulkCopy Inserting datas from excel into Data Base
            Using con As SqlClient.SqlConnection = New SqlClient.SqlConnection(conString)
                Using bulkCopy As SqlClient.SqlBulkCopy = New SqlClient.SqlBulkCopy(con)
                    ' With no ColumnMappings set, SqlBulkCopy maps columns by position, so the
                    ' sheet's column order must follow the table's.
                    bulkCopy.DestinationTableName = "dbo.tmpCoupon"
                    'BulkCopyTimeout = Optional property, sets the timeout limit for bulk Load
                    bulkCopy.BulkCopyTimeout = 6000
                    con.Open()
                    Try
                        bulkCopy.WriteToServer(dttable)
                        con.Close()
                    Catch ex As Exception
                        con.Close()
                        Dim strError = ex.ToString()
                        If strError.Length > 500 Then
                            MsgBox(strError.Substring(0, 500))
                        Else
                            MsgBox(strError)
                        End If

                        ' Exiting here skips the stored procedure and leaves the grid untouched.
                        Exit Sub
                    End Try
                End Using
            End Using

            ' The grid is cleared first, so it stays empty when the procedure returns no rows.
            dgresult.DataSource = Nothing
            dgresult.Refresh()
            dtresult = New DataTable
            dtresult = enrcheckCNR("sp_Move_To_RCoupon")
            If dtresult.Rows.Count > 0 Then
                dgresult.DataSource = dtresult
                dgresult.Refresh()
            End If
        End If 
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
