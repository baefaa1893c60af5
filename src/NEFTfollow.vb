' Lists the records that the stored procedure sp_getneftfollow returns for CENTRES and a date
' range, and can export that list to a spreadsheet. Proceed reads the two dates, which are typed
' as ddMMyyyy, and sends them as yyyy-MM-dd. It shows the result table in the grid. Export reads
' the grid's DataSource, so it has something to write only after a successful Proceed. The date
' boxes show the text "ddMMyyyy" as a placeholder, which is cleared on focus and restored when the
' box is left empty.
Imports System.Globalization
Imports System.IO

''' <summary>
''' NEFT followups: the NEFT advices of CENTRES whose validity falls between the two dates and whose
''' amount has not come in, listed in the grid and exported on request.
''' </summary>
Public Class NEFTfollow

    Private Sub B_proceed_Click(sender As Object, e As EventArgs) Handles B_proceed.Click
        Dim dfrom As String = ""
        Dim dto As String = ""
        lstat.Text = "."
        ' The grid is cleared first, so a failed parse or an empty result leaves nothing for
        ' Export to write.
        dgresult.DataSource = Nothing
        Try
            ' For example, "05032024" becomes "2024-03-05". The placeholder "ddMMyyyy" fails to
            ' parse and lands in the Catch.
            dfrom = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd")
            dto = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd")
        Catch ex As Exception
            MsgBox("Date Conversion Error.")
            Exit Sub
        End Try
        Dim dt As DataTable = ExportToExcel3Param(dfrom, dto, CENTRES, "sp_getneftfollow")
        If dt.Rows.Count = 0 Then
            MsgBox("No Data Available.")
        ElseIf InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
            MsgBox(dt.Rows(0).Item(0).ToString)
        Else
            dgresult.DataSource = dt
            lstat.Text = "Displaying " & dt.Rows.Count & " records"
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' TryCast gives Nothing before the first Proceed, or after a Proceed that bound no table.
        Dim dt As DataTable = TryCast(dgresult.DataSource, DataTable)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            MsgBox("Nothing to Export")
            Exit Sub
        End If
        Dim dss As New DataSet()
        ' A DataTable can belong to only one DataSet, so a copy is added and the grid's own table
        ' is left alone.
        dss.Tables.Add(dt.Copy())
        Dim strExcelFile As String = Path.GetTempPath & "NEFTFollowup.xlsx"
        Try
            ' The file name is fixed, so each export replaces the last one. If the file is still
            ' open, Delete throws and the message shows the exception.
            If File.Exists(strExcelFile) Then
                File.Delete(strExcelFile)
            End If
            Dim dbl As New ExcelExportJ.ExcelExport()
            dbl.ExportToExcel(dss, strExcelFile)
            System.Diagnostics.Process.Start(strExcelFile)
        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        End Try
    End Sub

    Private Sub t_date1_GotFocus(sender As Object, e As EventArgs) Handles t_date1.GotFocus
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
