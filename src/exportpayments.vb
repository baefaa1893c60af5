' Exports payment data for a date range to an Excel workbook and opens it. The user types two
' dates as ddMMyyyy, and a radio button picks which stored procedure global1.ExportDuesdata runs.
' The table that comes back is checked for a server error, wrapped in a DataSet and written by
' ExcelExportJ to a fixed file in the temp folder. Focus handlers show "ddMMyyyy" as placeholder
' text while a date box is empty.
Imports ExcelExportJ

Public Class exportpayments

    Private Sub exportpayments_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        PlsWaitListBox.Visible = False
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub B_proceed_Click(sender As System.Object, e As System.EventArgs) Handles B_proceed.Click
        ' Removes the wait message left from the previous run before a new export starts.
        PlsWaitListBox.Items.Clear()

        Try
            getSqlData()
        Catch ex As Exception
            MsgBox("Fill Table Error")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Runs only when both boxes hold text, so an empty box does nothing. The placeholder counts as
    ''' text, but ParseExact then rejects it and the date error message is shown.
    ''' </summary>
    Private Function getSqlData()

        Dim ds As New DataSet
        Dim clts As DataTable
        Dim strFromDate As String
        Dim strToDate As String
        Dim lastdate As DateTime
        Dim FromDate As DateTime
        Dim ToDate As DateTime

        If (t_date1.Text <> "" And t_date2.Text <> "") Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    ' Parses in the invariant culture, so only an exact eight-digit day-month-year
                    ' string is accepted, and it is rewritten as yyyy-MM-dd for the procedure.
                    FromDate = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    lastdate = Convert.ToDateTime(FromDate)
                    strFromDate = lastdate.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Function
                End Try

            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    ToDate = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    lastdate = Convert.ToDateTime(ToDate)
                    strToDate = lastdate.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Function
                End Try

            End If

            Try
                ' If neither radio button is checked, this empty table is kept and the user gets
                ' the no-data message.
                clts = New DataTable

                If RadioButton1.Checked Then
                    clts = global1.ExportDuesdata(strFromDate, strToDate, "sp_exportpayments")
                ElseIf RadioButton2.Checked Then
                    clts = global1.ExportDuesdata(strFromDate, strToDate, "sp_exportpayments1")
                End If

                If clts.Rows.Count > 0 Then
                    ' The procedure reports failure as a row whose first cell contains "Error", so
                    ' that text is taken as a server error, not as data.
                    If clts.Rows(0).Item(0).ToString.Contains("Error") Then
                        MsgBox("Server Error")
                    Else
                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")
                        ds.Tables.Add(clts)
                        ExportDataToExcel(ds)
                    End If
                Else
                    MsgBox("No data is available for the requested parameters")
                End If
            Catch ex As Exception
                MsgBox("Fill Table Error")
                Exit Function
            End Try
        End If

        Me.Cursor = Cursors.Default
    End Function

    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim excp As ExcelExport = New ExcelExportJ.ExcelExport()
        Me.Cursor = Cursors.WaitCursor

        Dim Path As String
        Dim FileName As String

        Try
            ' Uses one fixed file name in the temp folder. Deleting it first makes each export
            ' replace the last one; if the old file is still open, the delete throws and the
            ' message below shows it.
            Path = System.IO.Path.GetTempPath()
            Path = Replace(Path, "file:\", "")
            FileName = Path & "CorFinExportPayments.xlsx"
            If System.IO.File.Exists(FileName) Then
                System.IO.File.Delete(FileName)
            End If

            excp.ExportToExcel(dss, FileName)
            ' Opens the workbook with whatever program Windows links to .xlsx files.
            System.Diagnostics.Process.Start(FileName)

        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)

        Finally
            ' Hides the wait message whether or not the export worked.
            PlsWaitListBox.Visible = False

        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub t_date1_GotFocus(sender As Object, e As System.EventArgs) Handles t_date1.GotFocus
        ' Clears the placeholder on focus so the user types into an empty box; LostFocus puts it
        ' back if the box is left blank.
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(sender As Object, e As System.EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date1_TextChanged(sender As Object, e As System.EventArgs) Handles t_date1.TextChanged

    End Sub

    Private Sub t_date2_GotFocus(sender As Object, e As System.EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(sender As Object, e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub
End Class
