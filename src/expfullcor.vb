' Exports student rows for a date range to a spreadsheet and opens it. Proceed turns the two
' ddMMyyyy boxes into yyyy-MM-dd strings and passes them to ReadRows. The returned table is
' written to FileName in the temp folder, and the file is then opened. Derived forms override
' ReadRows and FileName to reuse this flow with another procedure and another file. The focus
' handlers swap the "ddMMyyyy" placeholder in and out of the date boxes.
Imports System.Globalization
Imports System.IO

''' <summary>
''' Corporate export of the full details (registration, enrollment and fees) of students registered between the two dates, opened as a spreadsheet.
''' </summary>
Public Class expfullcor

    Private Sub B_proceed_Click(sender As Object, e As EventArgs) Handles B_proceed.Click
        Dim dss As New DataSet()
        Dim dt As DataTable
        Dim dfrom As String = ""
        Dim dto As String = ""
        Try
            ' Exactly eight digits, day first, are required; for example "05032021" becomes
            ' "2021-03-05". The placeholder text itself fails here and ends the click.
            dfrom = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd")
        Catch ex As Exception
            MsgBox("From Date Conversion Error.")
            Exit Sub
        End Try
        Try
            dto = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd")
        Catch ex As Exception
            MsgBox("To Date Conversion Error.")
            Exit Sub
        End Try
        dt = ReadRows(dfrom, dto)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' A failure from the procedure arrives as a row whose first cell contains "Error". This
        ' test comes after the empty check because Rows(0) needs a row.
        If dt.Rows(0).Item(0).ToString.Contains("Error") Then
            MsgBox("Error: unable to get data for your request parameters", MsgBoxStyle.Information)
            Exit Sub
        End If
        dss.Tables.Add(dt)
        Dim dbl As New ExcelExportJ.ExcelExport()
        Dim strExcelFile As String = Path.GetTempPath & FileName
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The earlier export is replaced. If it is still open elsewhere, Delete throws and the
            ' message below shows why.
            If File.Exists(strExcelFile) Then
                File.Delete(strExcelFile)
            End If
            dbl.ExportToExcel(dss, strExcelFile)
            System.Diagnostics.Process.Start(strExcelFile)
        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Protected Overridable Function ReadRows(dfrom As String, dto As String) As DataTable
        Return ExportDuesdata(dfrom, dto, "sp_exportfullcor")
    End Function

    Protected Overridable ReadOnly Property FileName As String = "CorAdmFullDetails.xlsx"

    Private Sub t_date1_GotFocus(sender As Object, e As EventArgs) Handles t_date1.GotFocus
        ' Clears the placeholder on entry; the LostFocus handler puts it back when the box is left
        ' blank.
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(sender As Object, e As EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date2_GotFocus(sender As Object, e As EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(sender As Object, e As EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
