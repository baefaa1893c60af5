' Imports admin batch rows from an Excel workbook into SQL Server. On load, the form reads the
' user's eligible-centre value through sp_CheckRights, and Browse uses that value to refuse, warn
' or continue before a file is picked. Import reads the first sheet whose name contains "sheet1",
' stamps every row with DEFAULTUSER and bulk-copies it into dbo.AdminBatchesTmp. It then calls
' sp_checkAdminBatch with "Check". Only a first cell of "Success" leads to re-reading the sheet,
' bulk-copying it into dbo.AdminBatches and calling the procedure again with "Delete".
Imports System.Data.SqlClient

Public Class ImportAdminBatch
    Dim strfilename = ""
    Dim dsClientt As New DataSet
    Dim conClientt As New OleDb.OleDbConnection
    Dim daClientt As New OleDb.OleDbDataAdapter
    Dim cmdBuilderClientt As New OleDb.OleDbCommandBuilder
    Dim sqlClientt As New OleDb.OleDbCommand
    Dim conString As String = CN1
    Dim cmd As New SqlCommand
    Dim sqlCon As New SqlConnection
    Dim ds As DataSet
    Dim dr As SqlDataReader
    Private Sub ImportAdminBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getEligibleCentre()

    End Sub
    ''' <summary>
    ''' cmdBrowse_Click reads this as follows: "NA" means no rights, "*" means every centre, and any
    ''' other value is shown to the user as the allowed centres.
    ''' </summary>
    Dim EligibleCenters As String
    ''' <summary>
    ''' Only the first column of the last row returned survives the loop. Any exception is
    ''' swallowed, so a failed lookup leaves EligibleCenters unchanged.
    ''' </summary>
    Private Sub getEligibleCentre()
        sqlCon = New SqlConnection(CN1)
        cmd = New SqlCommand("sp_CheckRights", sqlCon)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@UserID", DEFAULTUSER)
        Try
            sqlCon.Open()
            dr = cmd.ExecuteReader
            While dr.Read
                EligibleCenters = dr(0)
            End While


        Catch ex As Exception
        Finally
            sqlCon.Close()
            sqlCon.Dispose()
            cmd.Dispose()
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        If Not txtFileName.Text = "" Then
            Dim adoTableName As String
            Dim dtbExcelData As New DataTable

            Dim strOS As String
            If Environment.Is64BitOperatingSystem = True Then
                strOS = "64"
            Else
                strOS = "32"
            End If
            ' conClientt is a field reused on every click, so an open connection from an earlier
            ' attempt is closed before its ConnectionString is replaced.
            If conClientt.State = ConnectionState.Open Then conClientt.Close()
            ' ACE is used for any name containing ".xlsx" or on any 64-bit OS, and Jet 4.0 only
            ' for other files on a 32-bit OS. For example, "C:\b.xls" on a 64-bit machine still
            ' gets ACE.
            If InStr(UCase(txtFileName.Text), UCase(".xlsx")) > 0 Or strOS = "64" Then
                conClientt.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & txtFileName.Text & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
            Else
                conClientt.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtFileName.Text & ";Extended Properties=""Excel 8.0;HDR=Yes"";"
            End If
            conClientt.Open()

            adoTableName = ""
            Dim i As Int16
            ' The schema table is fetched again on each pass. The loop stops at the first table
            ' name containing "SHEET1" in any case, so "Sheet10$" would also match.
            For i = 0 To conClientt.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing).Rows.Count - 1
                adoTableName = conClientt.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, Nothing).Rows(i).Item("TABLE_NAME").ToString()
                If InStr(UCase(adoTableName), UCase("sheet1")) > 0 Then Exit For
            Next i

            ' This recheck is needed because, without a match, adoTableName holds the last table's
            ' name, or stays empty if the workbook has no tables.
            If InStr(UCase(adoTableName), UCase("sheet1")) = 0 Then
                MsgBox("Incorrect Sheet name.")
                Exit Sub
            End If

            Dim dtbData As New DataTable

            Using cmdAddToExcel As New OleDb.OleDbDataAdapter(Convert.ToString("SELECT *  FROM [") & adoTableName & "]", conClientt)
                cmdAddToExcel.Fill(dtbData)

                ' With no ColumnMappings set, SqlBulkCopy maps by ordinal, so the appended Userid
                ' column goes to the temp table's column after the sheet's columns.
                Dim column As DataColumn = New DataColumn("Userid", GetType(String))
                dtbData.Columns.Add(column)
                For Each row As DataRow In dtbData.Rows
                    row.SetField("Userid", DEFAULTUSER)
                Next
            End Using
            conClientt.Close()

            Using bulkcopy As SqlClient.SqlConnection = New SqlClient.SqlConnection(conString)
                Using s As SqlClient.SqlBulkCopy = New SqlClient.SqlBulkCopy(bulkcopy)
                    s.DestinationTableName = "dbo.AdminBatchesTmp"
                    ' The timeout is in seconds, so 6000 allows 100 minutes.
                    s.BulkCopyTimeout = 6000
                    bulkcopy.Open()
                    Try
                        s.WriteToServer(dtbData)

                    Catch ex As Exception
                        ' A failed temp load stops here, before any check runs.
                        MsgBox(ex.Message)
                        Exit Sub
                    Finally
                        bulkcopy.Close()

                    End Try
                End Using
            End Using

            ' A bound of 1 gives two slots, indices 0 and 1.
            Dim param1(1) As SqlClient.SqlParameter
            param1(0) = New SqlClient.SqlParameter("@Userid", SqlDbType.NVarChar, 200)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = Trim(DEFAULTUSER)

            param1(1) = New SqlClient.SqlParameter("@Option", SqlDbType.NVarChar, 100)
            param1(1).Direction = ParameterDirection.Input
            param1(1).Value = "Check"

            Dim ds1 As New DataTable
            ds1 = enrcheckp("sp_checkAdminBatch", param1)
            ' If enrcheckp returns no rows, nothing is shown and nothing further is imported.
            If ds1.Rows.Count > 0 Then
                If ds1.Rows(0).Item(0).ToString = "Success" Then


                    Dim dttable As New DataTable
                    ' conClientt was closed above. Fill opens a closed connection itself and
                    ' closes it again afterwards.
                    Using cmdAddToExcel As New OleDb.OleDbDataAdapter(Convert.ToString("SELECT *  FROM [") & adoTableName & "]", conClientt)
                        ' This copy lacks the Userid column, so dbo.AdminBatches receives only the
                        ' sheet's columns, by ordinal.
                        cmdAddToExcel.Fill(dttable)
                    End Using
                    Using bulkcopy As SqlClient.SqlConnection = New SqlClient.SqlConnection(conString)
                        Using s As SqlClient.SqlBulkCopy = New SqlClient.SqlBulkCopy(bulkcopy)
                            s.DestinationTableName = "dbo.AdminBatches"
                            s.BulkCopyTimeout = 6000
                            bulkcopy.Open()
                            Try
                                s.WriteToServer(dttable)

                                ' The "Delete" call sits inside the Try after WriteToServer, so it
                                ' is skipped whenever the final bulk copy throws.
                                Dim param(1) As SqlClient.SqlParameter
                                param(0) = New SqlClient.SqlParameter("@Userid", SqlDbType.NVarChar, 200)
                                param(0).Direction = ParameterDirection.Input
                                param(0).Value = Trim(DEFAULTUSER)

                                param(1) = New SqlClient.SqlParameter("@Option", SqlDbType.NVarChar, 100)
                                param(1).Direction = ParameterDirection.Input
                                param(1).Value = "Delete"

                                Dim ds As New DataTable
                                ds = enrcheckp("sp_checkAdminBatch", param)
                                MsgBox("Successfully Imported")
                            Catch ex As Exception
                                ' Duplicates are spotted only by SQL Server's words in the exception.
                                If ex.ToString.Contains("PRIMARY KEY") Or ex.ToString.Contains("UNIQUE KEY") Then
                                    MsgBox("CentreCode, ProgramCode, Years, BatchName can not be duplicated.", MsgBoxStyle.OkOnly)
                                Else
                                    Dim errormsg As String = ex.ToString
                                    ' Long exception texts are cut to their first 500 characters
                                    ' before display.
                                    If errormsg.Length > 500 Then
                                        MsgBox(errormsg.Substring(0, 500))

                                    Else
                                        MsgBox(errormsg)

                                    End If
                                End If

                            Finally
                                bulkcopy.Close()

                            End Try
                        End Using
                    End Using
                Else
                    MsgBox("The centre code in the Excel does not match with your applicable centres")
                End If

            End If
        Else
            MsgBox("Please select your excel file")
        End If
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim dlgFile As New OpenFileDialog
        ' Only "*" skips the confirmation. A value of Nothing from a failed lookup falls through
        ' to the OK/Cancel prompt.
        If EligibleCenters = "NA" Then
            MsgBox("Sorry, you don't have ENM rights to import admin batches", MsgBoxStyle.Information)
            Exit Sub
        ElseIf EligibleCenters = "*" Then
            Dim msg As Integer
            msg = 1
        Else
            Dim msg As Integer
            msg = MsgBox("Please make sure that your Excel Sheet contains only " & EligibleCenters & " centres.", MsgBoxStyle.OkCancel)
            ' MsgBox returns 1 for OK, so Cancel or closing the prompt ends the browse.
            If msg <> 1 Then
                Exit Sub
            End If
        End If


        With dlgFile
            .Title = "Browsing for an Excel File"
            .Filter = "All Excel Files|*.xls;*.xlsx"
            .FilterIndex = 1
            .InitialDirectory = "c:\"
            ' The dialog's result is ignored, so txtFileName receives FileName whether or not the
            ' user confirmed a file.
            .ShowDialog()
        End With
        txtFileName.Text = dlgFile.FileName

    End Sub

End Class
