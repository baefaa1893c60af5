' On load, the form runs a stored procedure, asks for an Excel workbook and reads the first sheet
' whose name contains "Schedules". It bulk copies that sheet into dbo.schedules_temp, then runs
' sp_insertschedule and shows its result in the grid. If the first cell of that result contains
' ":9", the test-plan panel is shown, and its button saves a test plan through sp_inserttestplan.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class Uploadtestschedule
    Dim strfilename = ""
    Dim dsClientt As New DataSet
    Dim conClientt As New OleDbConnection
    Dim daClientt As New OleDbDataAdapter
    Dim cmdBuilderClientt As New OleDbCommandBuilder
    Dim sqlClientt As New OleDbCommand
    Dim conString As String = CN1

    Private Sub Uploadtestschedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel8.Visible = False
        Dim dt As DataTable
        Dim dat As New DataTable
        dat = enrcheck1("sp_cleanschedulestemp")

        Dim dlg As New OpenFileDialog
        With dlg
            .InitialDirectory = "C:\"
            .DefaultExt = "*.xls"
            If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                strfilename = .FileName
            Else
                ' If the dialog is cancelled, the form stays open with the panel hidden and the
                ' grid untouched, but sp_cleanschedulestemp has already run.
                Exit Sub
            End If
        End With

        Dim sheetname As String
        If conClientt.State = ConnectionState.Open Then conClientt.Close()
        ' The check is case-insensitive and matches ".xlsx" anywhere in the path. So "Data.XLSX"
        ' uses the ACE provider, while "Data.xls" falls to the Jet provider.
        If InStr(UCase(strfilename), UCase(".xlsx")) > 0 Then
            conClientt.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & strfilename & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
        Else
            conClientt.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strfilename & ";Extended Properties=""Excel 8.0;HDR=Yes"""
        End If

        conClientt.Open()

        Dim i As Int16
        sheetname = ""
        ' The loop stops at the first table whose name contains "Schedules". The schema table is
        ' fetched again on each pass and for each row read.
        For i = 0 To conClientt.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows.Count - 1
            sheetname = conClientt.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows(i)("TABLE_NAME").ToString
            If InStr(UCase(sheetname), UCase("Schedules")) > 0 Then

                Exit For
            End If
        Next
        ' The test is repeated because, after a loop with no match, sheetname holds the last
        ' table's name. With no tables at all it stays "", and InStr returns 0.
        If InStr(UCase(sheetname), UCase("Schedules")) = 0 Then
            MsgBox("Incorrect Sheet name.")
            conClientt.Close()
            Exit Sub
        End If


        dt = New DataTable
        Try
            ' The table name comes straight from the schema, so the square brackets let names with
            ' spaces or symbols work in the query.
            Using bc = New OleDbDataAdapter(Convert.ToString("SELECT * FROM [") & sheetname & "]", conClientt)

                bc.Fill(dt)
            End Using
        Finally
            conClientt.Close()
        End Try
        Using sqlCon = New SqlConnection(conString)
            ' No column mappings are set, so sheet columns go to the destination table by
            ' position. The sheet's column order must therefore match dbo.schedules_temp.
            Using sqlBC = New SqlBulkCopy(sqlCon)
                sqlBC.DestinationTableName = "dbo.schedules_temp"
                ' The timeout is in seconds, so 6000 allows 100 minutes.
                sqlBC.BulkCopyTimeout = 6000

                sqlCon.Open()
                Try
                    sqlBC.WriteToServer(dt)
                    sqlCon.Close()

                Catch ex As Exception
                    sqlCon.Close()
                    Dim err = ex.ToString
                    ' A long exception text is cut to its first 500 characters for the message
                    ' box.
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
        dat = New DataTable
        dat = enrcheck1("sp_insertschedule")
        If dat.Rows.Count > 0 Then
            dgresult.DataSource = dat
            dgresult.Refresh()
            ' Only the first cell of the first row is checked. Any value containing ":9" shows the
            ' panel.
            If InStr(dat.Rows(0).Item(0).ToString, ":9") > 0 Then
                MsgBox("Please insert Test Plan details")
                Panel8.Visible = True
            Else
                Panel8.Visible = False
            End If

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        ' All three boxes must be non-empty. Using And rather than AndAlso evaluates every
        ' comparison, which is harmless here.
        If tpcode.Text <> "" And tpname.Text <> "" And tdetails.Text <> "" Then

            Dim tdr As New DataTable
            ' The upper bound is 2, so the array holds the three parameters.
            Dim params(2) As SqlParameter

            params(0) = New SqlParameter("@tpcode", SqlDbType.NVarChar, 100)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = tpcode.Text

            params(1) = New SqlParameter("@tpname", SqlDbType.NVarChar, 100)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = tpname.Text

            params(2) = New SqlParameter("@details", SqlDbType.VarChar, 400)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = tdetails.Text

            tdr = enrcheck("sp_inserttestplan", params)

            If tdr.Rows.Count > 0 Then
                ' Any first cell containing "Error" is shown as-is and counts as a failure. An
                ' empty result shows no message at all.
                If InStr(tdr.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(tdr.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    MsgBox("Test Plan Saved")
                End If
            End If
        Else
            MsgBox("Please fill all the details")
        End If
    End Sub
End Class
