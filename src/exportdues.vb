' Exports dues records for a date range to an Excel workbook in the temp folder and opens it. On
' load, the date boxes and the proceed button are disabled until one of the two options is
' checked. Proceed runs getSqlData, which checks the two ddMMyyyy boxes and turns them into
' yyyy-MM-dd strings. It then asks global1.ExportDuesdata for rows from a stored procedure picked
' by the option, and passes any rows to ExportDataToExcel. Empty date boxes show a ddMMyyyy hint
' that clears on focus, and failures are reported in message boxes.
Imports System.IO
Imports System.Globalization
Public Class exportdues

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        ' Removes the "Please Wait" line left by an earlier export so that it does not pile up.
        PlsWaitListBox.Items.Clear()
        Try
            getSqlData()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try


    End Sub

    Private Function getSqlData()
        Dim strStartDate As String
        Dim strEndDate As String
        Dim dss As New DataSet
        Dim comingDate As DateTime

        ' The hint text counts as empty, so both boxes must hold something other than blank or the
        ' hint before any parsing or query happens.
        If (t_date1.Text <> "" And t_date2.Text <> "") _
        And (t_date1.Text <> "ddMMyyyy" And t_date2.Text <> "ddMMyyyy") Then

            If (Trim(t_date1.Text) <> "") Then
                Dim myDate As DateTime
                Try
                    ' The invariant culture with an exact format needs two-digit day, month and
                    ' four-digit year, so "05032024" becomes 5 March 2024 and then "2024-03-05".
                    ' Input such as "32012024" throws, and the function stops before querying.
                    myDate = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    comingDate = Convert.ToDateTime(myDate)
                    strStartDate = comingDate.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Function
                End Try
            End If

            If (Trim(t_date2.Text) <> "") Then
                Dim myDate As DateTime
                Try
                    myDate = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    comingDate = Convert.ToDateTime(myDate)
                    strEndDate = comingDate.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Function
                End Try
            End If

            Try
                Dim dt As New DataTable
                ' The option decides the procedure: bill date uses sp_exportdues, and otherwise
                ' sp_exportdues_Admin is called with the same two date strings.
                If optBillDate.Checked Then
                    dt = global1.ExportDuesdata(strStartDate, strEndDate, "[sp_exportdues]")
                Else
                    dt = global1.ExportDuesdata(strStartDate, strEndDate, "[sp_exportdues_Admin]")
                End If

                If (dt.Rows.Count > 0) Then
                    ' A first cell that contains "Error" is treated as a failure report from the
                    ' server, not as data, so no workbook is written.
                    If dt.Rows(0)(0).ToString.Contains("Error") Then
                        MsgBox("Server Error")
                    Else
                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")
                        ' The table is placed in a new DataSet because that is the type the
                        ' exporter accepts.
                        dss.Tables.Add(dt)
                        ExportDataToExcel(dss)
                    End If
                Else
                    MsgBox("No data is available for the requested parameters")
                End If
            Catch ex As Exception
                MsgBox("Fill Table Error")
                Exit Function
            End Try
        Else
            MsgBox("Enter a valid Start date and End date in ddMMyyyy format")
            Exit Function
        End If

        Me.Cursor = Cursors.Default
    End Function

    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim exportObj As New ExcelExportJ.ExcelExport
        Dim FilePath As String
        Dim strFilePath As String
        Dim strCurrentdateTime As String
        ' Hour on the 24-hour clock, minutes then seconds: 5 March 2024 at 14:07:09 gives
        ' "050324140709".
        strCurrentdateTime = Now.ToString("ddMMyyHHmmss")

        Me.Cursor = Cursors.WaitCursor
        Try
            strFilePath = System.IO.Path.GetTempPath
            ' Strips a "file:\" prefix, if there is one, so that the temp folder can be joined as
            ' a plain path.
            strFilePath = Replace(strFilePath, "file:\", "")
            If optBillDate.Checked Then
                ' The name depends on the option, and the to-the-second timestamp keeps successive
                ' exports apart. A name that already exists is deleted first, so a repeat within
                ' the same second overwrites it.
                FilePath = strFilePath & "ExportDuesData_Bill" & strCurrentdateTime & ".xlsx"
            Else
                FilePath = strFilePath & "ExportDuesData" & strCurrentdateTime & ".xlsx"
            End If

            'Check whether the currently requested file name is already existing in the location
            If System.IO.File.Exists(FilePath) Then
                'If the file name is existing, then Delete that file
                System.IO.File.Delete(FilePath)
            End If
            exportObj.ExportToExcel(dss, FilePath)

            ' Opens the finished workbook through Process.Start right after it is written.
            System.Diagnostics.Process.Start(FilePath)
            ' The wait list is hidden only after the file has been written and opened. On an
            ' exception it stays visible and the error text is shown instead.
            PlsWaitListBox.Visible = False

        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally

        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        ' Together with the LostFocus handler, this puts back the ddMMyyyy hint when the box is
        ' left blank and clears it when the user enters the box.
        If (Trim(t_date1.Text) = "ddMMyyyy") Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        If (Trim(t_date1.Text) = "") Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date1_TextChanged(sender As Object, e As EventArgs) Handles t_date1.TextChanged

    End Sub

    Private Sub t_date2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.GotFocus
        If (Trim(t_date2.Text) = "ddMMyyyy") Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.LostFocus
        If (Trim(t_date2.Text) = "") Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub exportdues_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlsWaitListBox.Visible = False
        ' Date entry and proceed stay disabled until an option's CheckedChanged handler enables
        ' them.
        t_date1.Enabled = False
        t_date2.Enabled = False
        B_proceed.Enabled = False
    End Sub

    Private Sub optBillDate_CheckedChanged(sender As Object, e As EventArgs) Handles optBillDate.CheckedChanged
        ' While this option is checked, date entry and proceed are available. When it is unchecked
        ' they are disabled again, and optDueDate follows the same pattern.
        If optBillDate.Checked Then
            t_date1.Enabled = True
            t_date2.Enabled = True
            B_proceed.Enabled = True
        Else
            t_date1.Enabled = False
            t_date2.Enabled = False
            B_proceed.Enabled = False
        End If
    End Sub

    Private Sub optDueDate_CheckedChanged(sender As Object, e As EventArgs) Handles optDueDate.CheckedChanged
        If optDueDate.Checked Then
            t_date1.Enabled = True
            t_date2.Enabled = True
            B_proceed.Enabled = True
        Else
            t_date1.Enabled = False
            t_date2.Enabled = False
            B_proceed.Enabled = False
        End If
    End Sub
End Class
