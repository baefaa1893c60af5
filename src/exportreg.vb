' Exports registration records for a date range to an Excel workbook in the temp folder and opens
' it, and fills a grid from a single-date query that can then be saved to a file. B_proceed_Click
' checks the radio buttons and the two ddMMyyyy date boxes, converts the dates to yyyy-MM-dd, and
' picks a stored procedure name by whether SPLR contains "XAO". It fetches the rows through
' ExportToExcelRegData and hands them, wrapped in a DataSet, to ExportDataToExcel, which writes
' RegData.xlsx and launches it. Button4_Click_1 binds the result of nav_regcount_splitu to dgins,
' and Button2_Click passes that grid to ToCsV. The date boxes show "ddMMyyyy" as placeholder text
' through their GotFocus and LostFocus handlers.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Globalization
Public Class exportreg

    Private Sub exportreg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Runs the range export. Nothing happens, and no message appears, unless one of the two
    ''' date-kind radio buttons is checked.
    ''' </summary>
    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Dim dts As New System.Data.DataTable
        Dim dss As New DataSet

        Dim dated As String = ""
        Dim datef As String = ""
        If Rbtdate.Checked = True Or RbRegdate.Checked = True Then
            Try
                ' The checked radio button picks the mode text sent to the query, "Test" or "Reg".
                ' Rbtdate wins if both are checked.
                Dim pm As String = ""
                If Rbtdate.Checked = True Then
                    pm = "Test"
                ElseIf RbRegdate.Checked = True Then
                    pm = "Reg"
                End If
                ' Both boxes must hold text. A box left on its "ddMMyyyy" placeholder passes this
                ' check but then fails to parse below.
                If t_date1.Text <> "" And t_date2.Text <> "" Then
                    ' A box holding only spaces passes the outer check but skips parsing here, so
                    ' an empty date string is passed on.
                    If Trim(t_date1.Text) <> "" Then
                        Try
                            ' ParseExact with the invariant culture needs exactly two day digits,
                            ' two month digits and four year digits. "05032024" parses to 5 March
                            ' 2024, but "5032024" throws and the "Invalid From date." message is
                            ' shown.
                            Dim bfdate As DateTime = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                            Dim cff As DateTime = Convert.ToDateTime(bfdate)
                            ' Reformatted to ISO order, so "05032024" becomes "2024-03-05". This
                            ' ten-character form matches the VarChar(10) date parameters built
                            ' elsewhere in this form.
                            datef = cff.ToString("yyyy-MM-dd")
                        Catch ex As Exception
                            MsgBox("Invalid From date.")
                            Exit Sub
                        End Try

                    End If
                    If Trim(t_date2.Text) <> "" Then
                        Try
                            Dim bfdate As DateTime = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                            Dim cff As DateTime = Convert.ToDateTime(bfdate)
                            dated = cff.ToString("yyyy-MM-dd")
                        Catch ex As Exception
                            MsgBox("Invalid To date.")
                            Exit Sub
                        End Try
                    End If
                    ' InStr returns a 1-based position, or 0 when the text is absent, so "XAO"
                    ' anywhere in SPLR selects the NN procedure and anything else selects NC.
                    If InStr(SPLR, "XAO") > 0 Then
                        dts = ExportToExcelRegData(datef, dated, CENTRES, pm, "sp_exportregNN")
                    Else
                        dts = ExportToExcelRegData(datef, dated, CENTRES, pm, "sp_exportregNC")
                    End If

                    If dts.Rows.Count > 0 Then
                        ' A first cell containing "Error" is read as a failure reported by the
                        ' data call, not as data, so no workbook is produced.
                        If dts.Rows(0)(0).ToString.Contains("Error") Then
                            MsgBox("Error: unable to get data for your request parameters", MsgBoxStyle.Information)
                            Exit Sub
                        End If
                        ' The exporter takes a DataSet, so the single table is wrapped in the
                        ' fresh one created at the top of the method.
                        dss.Tables.Add(dts)
                        ExportDataToExcel(dss)
                    Else
                        MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                        Exit Sub
                    End If

                End If


            Catch ex As Exception
                ' Any other exception from the lookup or the export ends the click with its
                ' message.
                MsgBox("Exc:" + ex.Message.ToString())
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the DataSet to a fixed workbook name in the user's temp folder and opens it. Because
    ''' the name is fixed, each export replaces the previous one.
    ''' </summary>
    Private Sub ExportDataToExcel(ByVal dss As DataSet)

        Dim fname As String = DateTime.Now.ToString("ddMMyyyyHHmmss")
        Dim expo As New ExcelExportJ.ExcelExport
        ' Sets both the form-wide wait cursor and the form's own cursor. They are undone
        ' separately, after the Finally block and inside it.
        UseWaitCursor = True
        Cursor = Cursors.WaitCursor
        Try


            Dim tempDir, d As String
            tempDir = Path.GetTempPath
            ' Removes a "file:\" prefix from the temp path if one is present. Otherwise the path
            ' is unchanged.
            tempDir = Replace(tempDir, "file:\", "")
            d = tempDir + "RegData.xlsx"
            ' An older RegData.xlsx is deleted before writing. If that file is still open in
            ' another program, Delete throws and the message at the catch is shown.
            If File.Exists(d) = True Then
                File.Delete(d)
            End If
            expo.ExportToExcel(dss, d)
            ' Process.Start on a document path opens it with the application associated with .xlsx
            ' files.
            System.Diagnostics.Process.Start(d)
        Catch ex As Exception
            MsgBox("Exc:" + ex.Message.ToString())

        Finally
            UseWaitCursor = False
        End Try
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Saves whatever dgins currently shows, normally the grid filled by Button4_Click_1, to a path
    ''' the user picks.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cursor = Cursors.WaitCursor
        If dgins.RowCount > 0 Then
            Dim filee As String
            filee = Path.GetTempPath
            filee = Replace(filee, "file:\", "")
            filee = filee + "\RegExport.xls"
            Dim b As New SaveFileDialog
            b.Filter = "Excel Documents (*.xlsx)|*.xlsx"
            b.FileName = "RegExport.xlsx"
            ' Cancelling the dialog writes nothing. The cursor is still reset below.
            If b.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Cursor = Cursors.WaitCursor
                ToCsV(dgins, b.FileName)
                Cursor = Cursors.WaitCursor
            End If
            Cursor = Cursors.Default
        Else
            Cursor = Cursors.Default
            MsgBox("Nothing to Export")
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        ' Placeholder handling: on focus, the hint text is cleared so the user types into an empty
        ' box. Trim lets a padded hint match too.
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        ' On leaving an empty or all-space box, the hint is restored. That is why the export
        ' handlers can receive the literal "ddMMyyyy".
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.TextChanged

    End Sub

    Private Sub t_date2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub

    ''' <summary>
    ''' Does the same range export as B_proceed_Click, but builds the four SQL parameters itself and
    ''' calls enrexp or enrcheck directly. The workbook is named by branch through
    ''' ExportDataToExcel2.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim dated As String = ""
        Dim datef As String = ""
        Dim dtt As New DataSet
        If Rbtdate.Checked = True Or RbRegdate.Checked = True Then
            If t_date1.Text <> "" And t_date2.Text <> "" Then
                If Trim(t_date1.Text) <> "" Then
                    Try
                        Dim bfdate As DateTime = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                        Dim cff As DateTime = Convert.ToDateTime(bfdate)
                        datef = cff.ToString("yyyy-MM-dd")
                    Catch ex As Exception
                        MsgBox("From Date Conversion Error.")
                        Exit Sub
                    End Try

                End If
                If Trim(t_date2.Text) <> "" Then
                    Try
                        Dim bfdate As DateTime = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                        Dim cff As DateTime = Convert.ToDateTime(bfdate)
                        dated = cff.ToString("yyyy-MM-dd")
                    Catch ex As Exception
                        MsgBox("To Date Conversion Error.")
                        Exit Sub
                    End Try
                End If

                ' Clears the grid binding and Lstat1 before querying.
                dgins.DataSource = Nothing
                dgins.Refresh()
                Lstat1.Text = ""
                If InStr(SPLR, "XAO") > 0 Then
                    Try
                        Dim cparam As String = ""
                        If Rbtdate.Checked = True Then
                            cparam = "Test"
                        ElseIf RbRegdate.Checked = True Then
                            cparam = "Reg"
                        End If
                        Me.Cursor = Cursors.WaitCursor
                        ' In Visual Basic, New SqlParameter(3) {} allocates indexes 0 through 3,
                        ' so four parameters are filled in below.
                        Dim parameters As SqlParameter() = New SqlParameter(3) {}
                        parameters(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
                        parameters(0).Direction = ParameterDirection.Input
                        parameters(0).Value = datef

                        parameters(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
                        parameters(1).Direction = ParameterDirection.Input
                        parameters(1).Value = dated

                        parameters(2) = New SqlParameter("@centre", SqlDbType.VarChar, 200)
                        parameters(2).Direction = ParameterDirection.Input
                        ' A centre value of "*" is never sent as-is. DEFAULTRCCODE is substituted
                        ' for it, and any other CENTRES value goes through unchanged.
                        If CENTRES = "*" Then
                            parameters(2).Value = DEFAULTRCCODE
                        Else
                            parameters(2).Value = CENTRES
                        End If
                        parameters(3) = New SqlParameter("@param", SqlDbType.VarChar, 200)
                        parameters(3).Direction = ParameterDirection.Input
                        parameters(3).Value = cparam

                        Dim lDs As New DataTable
                        lDs = enrexp("sp_exportregNN", parameters)
                        ' For the NN procedure, a first cell containing "Error" stops the export
                        ' with a retry message.
                        If InStr(lDs.Rows(0)(0).ToString, "Error") > 0 Then
                            MsgBox("An Error has Ocurred, Please try again")
                            Exit Sub
                        End If

                        If lDs.Rows.Count > 0 Then
                            dtt.Tables.Add(lDs)
                            ' "ExportRegNoNN" becomes the workbook name, so this branch does not
                            ' overwrite the NC branch's file.
                            ExportDataToExcel2(dtt, "ExportRegNoNN")
                        Else
                            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                            Exit Sub
                        End If
                        Me.Cursor = Cursors.Default
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                Else
                    Try
                        Dim cparam As String = ""
                        If Rbtdate.Checked = True Then
                            cparam = "Test"
                        ElseIf RbRegdate.Checked = True Then
                            cparam = "Reg"
                        End If
                        Me.Cursor = Cursors.WaitCursor
                        Dim parameters As SqlParameter() = New SqlParameter(3) {}
                        parameters(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
                        parameters(0).Direction = ParameterDirection.Input
                        parameters(0).Value = datef

                        parameters(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
                        parameters(1).Direction = ParameterDirection.Input
                        parameters(1).Value = dated

                        parameters(2) = New SqlParameter("@centre", SqlDbType.VarChar, 200)
                        parameters(2).Direction = ParameterDirection.Input
                        If CENTRES = "*" Then
                            parameters(2).Value = DEFAULTRCCODE
                        Else
                            parameters(2).Value = CENTRES
                        End If
                        parameters(3) = New SqlParameter("@param", SqlDbType.VarChar, 200)
                        parameters(3).Direction = ParameterDirection.Input
                        parameters(3).Value = cparam
                        Dim lDs As New DataTable
                        lDs = enrcheck("sp_exportregNC", parameters)

                        If lDs.Rows.Count > 0 Then
                            dtt.Tables.Add(lDs)
                            ExportDataToExcel2(dtt, "ExportRegNC")
                        Else
                            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                            Exit Sub
                        End If
                        Me.Cursor = Cursors.Default
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    Try
                    Catch ex As Exception
                        MsgBox("File create Error")
                    End Try
                    Me.Cursor = Cursors.Default
                End If


            End If
        End If

    End Sub

    ''' <summary>
    ''' Same steps as ExportDataToExcel, with a caller-chosen name. FileName "ExportRegNC" gives
    ''' &lt;temp&gt;ExportRegNC.xlsx, and an existing copy is deleted first.
    ''' </summary>
    Private Sub ExportDataToExcel2(ByVal dss As DataSet, ByVal FileName As String)

        Dim expo As New ExcelExportJ.ExcelExport
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim tempDir As String
            tempDir = Path.GetTempPath
            tempDir = Replace(tempDir, "file:\", "")
            Dim d As String
            d = tempDir + FileName & ".xlsx"
            If File.Exists(d) = True Then
                File.Delete(d)
            End If
            expo.ExportToExcel(dss, d)
            System.Diagnostics.Process.Start(d)
        Catch ex As Exception
            MsgBox("Exc:" + ex.Message.ToString())

        Finally
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Queries for one date from t_td and binds the returned table to dgins for viewing or saving
    ''' with Button2.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim [cdate] As String = ""
        ' A blank or all-space box skips parsing, so @testdate is sent as an empty string. The
        ' placeholder text "ddMMyyyy" is not blank, so it fails to parse and stops the click.
        If Trim(t_td.Text) <> "" Then
            Try
                Dim ffdate As Date = DateTime.ParseExact(Trim(t_td.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                Dim ccfe As DateTime = Convert.ToDateTime(ffdate)
                [cdate] = ccfe.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("From Date Conversion Error.")
                Exit Sub
            End Try

        End If

        Me.Cursor = Cursors.WaitCursor
        ' New SqlParameter(1) {} gives two slots: the date and the user.
        Dim parameters As SqlParameter() = New SqlParameter(1) {}
        parameters(0) = New SqlParameter("@testdate", SqlDbType.VarChar, 10)
        parameters(0).Direction = ParameterDirection.Input
        parameters(0).Value = [cdate]

        parameters(1) = New SqlParameter("@user", SqlDbType.VarChar, 50)
        parameters(1).Direction = ParameterDirection.Input
        ' The user parameter always comes from DEFAULTUSER, not from anything on this form.
        parameters(1).Value = DEFAULTUSER
        Dim ds As New DataTable
        ds = enrcheck4("nav_regcount_splitu", parameters)
        ' The grid shows exactly the returned table, and its columns follow whatever the procedure
        ' returns.
        dgins.DataSource = ds
        dgins.Refresh()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub t_td_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_td.GotFocus
        ' Unlike the range boxes, this comparison does not trim, so only an exact "ddMMyyyy" is
        ' cleared on focus.
        If t_td.Text = "ddMMyyyy" Then
            t_td.Text = ""
        End If
    End Sub

    Private Sub t_td_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_td.LostFocus
        ' Only a truly empty box gets the hint back. Spaces are left as typed, and the query
        ' handler then treats them as a blank date.
        If t_td.Text = "" Then
            t_td.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_td_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_td.TextChanged

    End Sub
End Class
