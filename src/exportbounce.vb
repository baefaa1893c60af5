Imports System.Globalization
Public Class exportbounce
    ''' <summary>
    ''' Replaced on every export by the table the query returns.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' Reused across exports; its tables are cleared before each run so only the latest result is
    ''' written.
    ''' </summary>
    Dim ds As New DataSet
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Dim fromdate As String = ""
        Dim todate As String = ""
        ' Dates are converted only when both boxes hold text; the unfocused placeholder "ddMMyyyy"
        ' counts as text, fails ParseExact and stops the export with the conversion message.
        If t_date1.Text <> "" And t_date2.Text <> "" Then
            If Trim(t_date1.Text) <> "" Then
                Dim dtd As Date
                Try
                    ' Input must be exactly two-digit day, two-digit month and four-digit year,
                    ' with no separators; it is re-emitted as yyyy-MM-dd for the query.
                    dtd = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim ConvDate As Date
                    ConvDate = Convert.ToDateTime(dtd)
                    fromdate = ConvDate.ToString("yyyy-MM-dd")
                Catch exp As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Sub
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Dim dtd As Date
                Try
                    dtd = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim ConvDate As Date
                    ConvDate = Convert.ToDateTime(dtd)
                    todate = ConvDate.ToString("yyyy-MM-dd")
                Catch exp As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Sub
                End Try
            End If
        End If
        Try
            ' The two yyyy-MM-dd strings and the procedure name are passed on, and the returned
            ' table replaces dt.
            dt = global1.ExportToExcel2Param(fromdate, todate, "sp_fillbounce")
            If dt.Rows.Count > 0 Then
                PlsWaitListBox.Visible = True
                PlsWaitListBox.Items.Add("Please Wait .... ")
                ' Clearing first keeps the DataSet to one table, so the workbook holds only this
                ' request's rows.
                ds.Tables.Clear()
                ds.Tables.Add(dt)
                ' Failures inside the export are reported there, not by the Fill Table Error
                ' message below.
                ExportDataToExcel(ds, "ExpBouncedData")
                PlsWaitListBox.Visible = False
            Else
                MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                Exit Sub
            End If
        Catch exp As Exception
            MsgBox("Fill Table Error")

        End Try

    End Sub
    Private Sub ExportDataToExcel(ByVal dss As DataSet, ByVal FileName As String)
        Dim timestamp As String = DateTime.Now.ToString("ddMMyyyyHHmmss")
        Dim obj As New ExcelExportJ.ExcelExport
        Me.Cursor = Cursors.WaitCursor
        Dim TemplatePath As String
        Try
            TemplatePath = System.IO.Path.GetTempPath
            ' Strips a leading file:\ prefix if the temp path carries one.
            TemplatePath = Replace(TemplatePath, "file:\", "")
            Dim target As String = (TemplatePath & FileName & ".xlsx")

            ' The file name is fixed, so each export overwrites the last; if the old file is still
            ' open, Delete throws and the catch below reports it.
            If System.IO.File.Exists(target) Then
                System.IO.File.Delete(target)
            End If
            obj.ExportToExcel(dss, target)
            ' Opens the workbook with whatever program the system associates with .xlsx.
            System.Diagnostics.Process.Start(target)
        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally
        End Try
        ' Sits after the Try block, so the wait cursor is reset on success and on a caught error.
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        ' Clears the placeholder on entry so the user types into an empty box.
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub
    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        ' Restores the placeholder when the box is left blank.
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub
    Private Sub t_date1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date1.TextChanged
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
End Class
