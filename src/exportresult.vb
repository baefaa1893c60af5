' Exports the results of a stored procedure for a date range to an Excel workbook and opens it.
' The proceed click times the run with the form's stopwatch and shows progress in a list box.
' getSqlData checks and reformats the two ddMMyyyy dates, calls ExportDuesdata, and hands the
' table to ExportDataToExcel, which writes a fixed-named file in the temp folder and launches it.
' The date boxes swap a ddMMyyyy placeholder in and out as they gain and lose focus.
Imports ExcelExportJ
Imports System.Globalization

Public Class exportresult
    Dim stopwatch As New Stopwatch()
    Private Sub exportresult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PlsWaitListBox.Visible = False
        PlsWaitListBox.Items.Clear()

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub


    Private Sub B_proceed_Click(sender As Object, e As EventArgs) Handles B_proceed.Click
        PlsWaitListBox.Items.Clear()
        Try
            PlsWaitListBox.Visible = True
            PlsWaitListBox.Items.Add("Please Wait .... ")
            stopwatch.Reset()
            stopwatch.Start()
            ' getSqlData returns True only after a successful export; on every other path it
            ' returns Nothing, which CBool turns into False, so the elapsed time is shown only on
            ' success.
            If CBool(getSqlData()) Then
                PlsWaitListBox.Items.Add("Export is Over " & stopwatch.Elapsed.ToString())
            End If
            stopwatch.Reset()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub
    Private Function getSqlData()

        Dim ds As New DataSet
        Dim St_Date1 As String
        Dim St_Date2 As String
        ' Dates are converted only when both boxes hold text; otherwise both strings stay Nothing
        ' and are still passed to the query.
        If (t_date1.Text <> "" And t_date2.Text <> "") Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    ' ParseExact with the invariant culture accepts exactly two-digit day,
                    ' two-digit month and four-digit year, so the leftover placeholder text fails
                    ' here and ends the function.
                    Dim d1 As DateTime = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim clrDate As Date
                    Dim dte As New System.DateTime

                    clrDate = Convert.ToDateTime(d1)
                    dte = clrDate
                    ' The date is re-emitted as yyyy-MM-dd for the stored procedure.
                    St_Date1 = dte.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Function
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim d2 As DateTime = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim clrDate As Date
                    Dim dte As New System.DateTime

                    clrDate = Convert.ToDateTime(d2)
                    dte = clrDate
                    St_Date2 = dte.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Function
                End Try
            End If


        End If

        Try
            Dim dt As New DataTable
            dt = ExportDuesdata(St_Date1, St_Date2, "sp_exportresults")
            If dt.Rows.Count > 0 Then
                ' A first cell containing "Error" is treated as a server-side failure row rather
                ' than data, so nothing is exported.
                If dt.Rows(0)(0).ToString.Contains("Error") Then
                    MsgBox("Server Error")
                    Exit Try
                End If
                ds.Tables.Add(dt)
                ExportDataToExcel(ds)
                getSqlData = True
            Else
                MsgBox("No data is available for the requested parameters")
                Exit Try
            End If
        Catch ex As Exception
            MsgBox("Fill Table Error")
            Exit Try
        End Try


    End Function
    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim ex As New ExcelExportJ.ExcelExport()
        Dim FileName As String
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim path = System.IO.Path.GetTempPath()
            ' Strips a "file:\" prefix if the temp path carries one, so the result is a plain file
            ' system path.
            path = Replace(path, "file:\", "")
            FileName = path & "ExportResult.xlsx"
            ' The workbook name is fixed, so the previous export is deleted and replaced each run.
            If System.IO.File.Exists(FileName) Then
                System.IO.File.Delete(FileName)
            End If
            ex.ExportToExcel(dss, FileName)
            ' Opens the workbook with whatever application the shell associates with .xlsx.
            System.Diagnostics.Process.Start(FileName)
            PlsWaitListBox.Visible = False
        Catch exc As Exception
            MsgBox("Exc:" + exc.Message.ToString)
        Finally
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the placeholder so the user can type; LostFocus restores it when left blank.
    ''' </summary>
    Private Sub t_date1_GotFocus(sender As Object, e As EventArgs) Handles t_date1.GotFocus
        If Trim(t_date1.Text) = "ddMMyyyy" Then t_date1.Text = ""
    End Sub

    Private Sub t_date1_LostFocus(sender As Object, e As EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then t_date1.Text = "ddMMyyyy"
    End Sub

    Private Sub t_date2_GotFocus(sender As Object, e As EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then t_date2.Text = ""
    End Sub

    Private Sub t_date2_LostFocus(sender As Object, e As EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then t_date2.Text = "ddMMyyyy"
    End Sub

End Class
