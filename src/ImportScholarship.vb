' Reads a user-picked Excel workbook through OLE DB, bulk-copies its rows into a SQL Server
' staging table tagged with the current user, then runs a check procedure for that user and shows
' its result. cmdBrowse only fills txtFileName, and cmdImport reads that box, so a typed path
' works too. The OleDb connection is one form field whose connection string is rewritten on each
' import, while a SQL connection is opened per import from CN1.
Imports System.Data.OleDb
Imports System.Data.SqlClient

''' <summary>
''' Import New scholarships: the first sheet named sheet1 of the chosen workbook is loaded with the
''' importing user into dbo.ScholarshipTmp, and sp_checkScholarship moves the checked rows into the
''' scholarships that "View Existing" lists.
''' </summary>
Public Class ImportScholarship
    Dim conClientt As New OleDbConnection
    Dim conString As String = CN1

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        Dim ofdFile As New OpenFileDialog()
        ofdFile.Filter = "Excel Files|*.xls;*.xlsx"
        If ofdFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFileName.Text = ofdFile.FileName
        End If
    End Sub

    Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click
        Dim strfilename As String = Trim(txtFileName.Text)
        If strfilename = "" Then
            MsgBox("Please select your excel file")
            Exit Sub
        End If
        ' Any name containing ".xlsx" in any case uses the ACE provider, and every other name,
        ' such as ".xls", uses Jet. HDR=YES makes the first sheet row the column names.
        If InStr(UCase(strfilename), UCase(".xlsx")) > 0 Then
            conClientt.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strfilename & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
        Else
            conClientt.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strfilename & ";Extended Properties=""Excel 8.0;HDR=Yes"""
        End If
        conClientt.Open()
        Dim sheetname As String = ""
        ' Takes the first table whose name contains "sheet1" in any case, such as "Sheet1$". With
        ' no match, sheetname keeps the last name seen, or "" if the workbook has no tables, so
        ' the test below checks again.
        For i As Int16 = 0 To conClientt.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows.Count - 1
            sheetname = conClientt.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows(i)("TABLE_NAME").ToString
            If InStr(UCase(sheetname), UCase("sheet1")) > 0 Then
                Exit For
            End If
        Next
        If InStr(UCase(sheetname), UCase("sheet1")) = 0 Then
            conClientt.Close()
            MsgBox("Incorrect Sheet name.")
            Exit Sub
        End If
        Dim dt As New DataTable
        Using da As New OleDbDataAdapter("SELECT * FROM [" & sheetname & "]", conClientt)
            da.Fill(dt)
        End Using
        conClientt.Close()
        ' The expression column gives every row the same constant. Doubling quotes keeps it a
        ' valid literal, so ab'c becomes 'ab''c'.
        dt.Columns.Add("Userid", GetType(String), "'" & Replace(DEFAULTUSER, "'", "''") & "'")
        Using sqlCon = New SqlConnection(conString)
            Using sqlBC = New SqlBulkCopy(sqlCon)
                ' Columns are matched by position: the sheet's columns, then Userid.
                sqlBC.DestinationTableName = "dbo.ScholarshipTmp"
                sqlBC.BulkCopyTimeout = 6000
                sqlCon.Open()
                ' A failed write shows at most 500 characters of the error and returns before the
                ' check procedure runs.
                Try
                    sqlBC.WriteToServer(dt)
                    sqlCon.Close()
                Catch ex As Exception
                    sqlCon.Close()
                    Dim err = ex.ToString
                    If err.Length > 500 Then
                        MsgBox(err.Substring(0, 500))
                    Else
                        MsgBox(err)
                    End If
                    Exit Sub
                End Try
            End Using
        End Using
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@Userid", SqlDbType.NVarChar, 200)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = DEFAULTUSER
        Dim dat As DataTable = enrcheck("sp_checkScholarship", param)
        ' Clearing first leaves the grid blank on an empty result, rather than showing an earlier
        ' import. Otherwise the first cell of the result is also shown as a message.
        dgresult.DataSource = Nothing
        If dat.Rows.Count > 0 Then
            dgresult.DataSource = dat
            MsgBox(dat.Rows(0).Item(0).ToString)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
