' Exports enrollment data for a date range to an Excel workbook and opens it. The proceed handler
' turns the two ddMMyyyy text boxes into yyyy-MM-dd strings, picks a date basis from the radio
' buttons, and passes both to ExportToExcelEnrolData along with a procedure name. A non-empty
' result table goes to ExportDataToExcel, which writes a temp .xlsx and launches it. The focus
' handlers keep the literal text ddMMyyyy as a placeholder in empty date boxes.
Imports System.Globalization
Imports System.IO

Public Class expenr

    Private Sub B_proceed_Click(sender As Object, e As EventArgs) Handles B_proceed.Click
        Dim dss As New DataSet()
        Dim dt As DataTable
        Dim dto As String = ""
        Dim dfrom As String = ""
        dt = New DataTable()
        ' Dates are converted only when both boxes have text; otherwise dfrom and dto stay empty
        ' strings and the query still runs. The placeholder ddMMyyyy counts as text, so it reaches
        ' ParseExact and fails there.
        If t_date1.Text <> "" And t_date2.Text <> "" Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    ' The format allows exactly eight digits in day, month, year order. For
                    ' example, 05032024 becomes 2024-03-05 on the next lines.
                    Dim dte As Date = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim dad As DateTime = Convert.ToDateTime(dte)
                    dfrom = dad.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Sub
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim dte As Date = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim dad As DateTime = Convert.ToDateTime(dte)
                    dto = dad.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Sub
                End Try

            End If
        End If
        Try
            If rbenr.Checked Then
                ' The procedure name is chosen by whether SPLR contains the substring XAO. The
                ' date basis passed is Enrollment Date here and Bill Date in the other branch.
                If InStr(SPLR, "XAO") > 0 Then
                    dt = ExportToExcelEnrolData(dfrom, dto, CENTRES, "Enrollment Date", "sp_Nexportenoc")
                Else
                    dt = ExportToExcelEnrolData(dfrom, dto, CENTRES, "Enrollment Date", "sp_Nexportenocc")
                End If
                If dt.Rows.Count > 0 Then
                    ' A first cell whose text contains Error is treated as a failure result rather
                    ' than as data.
                    If dt.Rows(0).Item(0).ToString.Contains("Error") Then
                        MsgBox("Error: unable to get data for your request parameters", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    ' The table is wrapped in a DataSet because ExportDataToExcel takes a DataSet.
                    dss.Tables.Add(dt)
                    Call ExportDataToExcel(dss)
                Else
                    MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                    Exit Sub
                End If
            ElseIf rbbill.Checked Then
                If InStr(SPLR, "XAO") > 0 Then
                    dt = ExportToExcelEnrolData(dfrom, dto, CENTRES, "Bill Date", "sp_Nexportenoc")
                Else
                    dt = ExportToExcelEnrolData(dfrom, dto, CENTRES, "Bill Date", "sp_Nexportenocc")
                End If
                If dt.Rows.Count > 0 Then
                    If dt.Rows(0).Item(0).ToString.Contains("Error") Then
                        MsgBox("Error: unable to get data for your request parameters", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    dss.Tables.Add(dt)
                    Call ExportDataToExcel(dss)
                Else
                    MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Else
                MsgBox("Please select enrollment date or bill date")
                Exit Sub
            End If
        Catch ex As Exception
            ' Any exception thrown while fetching or exporting ends up at this generic message.
            MsgBox("Fill Table Error")
        End Try
    End Sub
    Private Sub ExportDataToExcel(dss As DataSet)
        Dim sysdte As String = DateTime.Now.ToString("ddMMyyyyHHmmss")
        Dim dbl As New ExcelExportJ.ExcelExport()
        Dim strExcelFile As String
        Dim tempPath As String
        UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor
        Try
            tempPath = Path.GetTempPath
            ' Removes a file:\ prefix, if present, so the path can be used with the file calls
            ' below.
            tempPath = Replace(tempPath, "file:\", "")
            ' The file name is fixed, so each export replaces the previous one. The delete fails
            ' if that file is still open elsewhere, and the error is reported by the handler
            ' below.
            strExcelFile = tempPath & "EnrollmentData" & ".xlsx"
            If File.Exists(strExcelFile) Then
                File.Delete(strExcelFile)
            End If
            dbl.ExportToExcel(dss, strExcelFile)
            ' The workbook opens with whatever application the system associates with .xlsx.
            System.Diagnostics.Process.Start(strExcelFile)
        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally
            ' Clearing UseWaitCursor in Finally restores the cursor even after a failed export.
            UseWaitCursor = False
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub t_date1_GotFocus(sender As Object, e As EventArgs) Handles t_date1.GotFocus
        ' This clears the placeholder on entry so the user types into an empty box.
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(sender As Object, e As EventArgs) Handles t_date1.LostFocus
        ' This puts the placeholder back when the box is left blank.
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
        ' Closing the form discards any dates entered.
        Me.Close()
    End Sub
End Class
