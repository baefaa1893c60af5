' Exports rows for a chosen date range to an Excel workbook and opens it. Two text boxes take From
' and To dates as ddMMyyyy and show that pattern as placeholder text while empty and unfocused.
' The proceed handler checks both dates, rewrites them as yyyy-MM-dd and fetches a DataTable
' through global1.ExportSNJ. DisplayData then writes that table into a new workbook, saves it as
' ExportSNJ.xlsx in the temp folder and launches it. Option Strict Off lets DisplayData take
' untyped parameters and reach dt.Columns by late binding.
Option Strict Off
Imports CrystalDecisions.CrystalReports
Imports System.IO


Public Class expSNJ
    Private Sub expSNJ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        ' Only the exact placeholder, after trimming, is cleared, so real input is never wiped on
        ' focus.
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        ' A blank box gets the placeholder back. If it is left there, ParseExact rejects it in
        ' B_proceed and the conversion error message is shown.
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

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Button3.Enabled = False
        Dim Date1 As String = ""
        Dim Date2 As String = ""

        ' The placeholder counts as non-empty, so checks run whenever it is shown. If either box
        ' is truly empty, the checks are skipped and Date1 and Date2 stay "" for the fetch.
        If t_date1.Text <> "" And t_date2.Text <> "" Then

            If Trim(t_date1.Text) <> "" Then
                Try
                    ' The text must be exactly two day digits, two month digits and four year
                    ' digits with no separators. Anything else throws, and the Catch ends the
                    ' handler.
                    Dim tempDate As DateTime = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)

                    Dim oDate = Convert.ToDateTime(tempDate)
                    ' The yyyy-MM-dd string feeds both the DateDiff checks and the call to
                    ' ExportSNJ.
                    Date1 = oDate.ToString("yyyy-MM-dd")
                Catch ex As Exception

                    MsgBox("From Date Conversion Error.")
                    Exit Sub
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim tempDate As DateTime = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)

                    Dim oDate = Convert.ToDateTime(tempDate)
                    Date2 = oDate.ToString("yyyy-MM-dd")
                Catch ex As Exception

                    MsgBox("To Date Conversion Error.")
                    Exit Sub
                End Try
            End If


            ' Counts whole days from From to To. A 365-day span passes and 366 is rejected. A To
            ' date before From gives a negative count, which is rejected here.
            If DateDiff(DateInterval.Day, Convert.ToDateTime(Date1), Convert.ToDateTime(Date2)) < 0 Then
                MsgBox("To Date cannot be earlier than From Date.")
                Exit Sub
            End If
            If DateDiff(DateInterval.Day, Convert.ToDateTime(Date1), Convert.ToDateTime(Date2)) > 365 Then


                MsgBox("The max data allowed to export is 365 days.")

                Exit Sub
            End If
        End If

        Try

            Dim dt As New DataTable

            dt = global1.ExportSNJ(Date1, Date2, "sp_exportsnj")
            If dt.Rows.Count > 0 Then
                ' A first cell containing "Error" is read as a failure signal, not as data.
                If dt.Rows(0).Item(0).ToString.Contains("Error") Then
                    MsgBox("Server Error")
                Else
                    Dim m As String = DisplayData(dt, "ExportSNJ")
                    ' "Fail" means only that launching failed. The workbook has already been saved
                    ' by then.
                    If m = "Fail" Then
                        MsgBox("The exported file could not be opened.")
                    End If
                End If
            Else
                MsgBox("No data is available for the requested parameters")
            End If
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub
    Private Function DisplayData(ByVal dt, ByVal FileName) As String
        Dim appXL As Microsoft.Office.Interop.Excel.Application
        Dim wbXl As Microsoft.Office.Interop.Excel.Workbook
        Dim shXL As Microsoft.Office.Interop.Excel.Worksheet
        Dim m As String = ""
        ' Start Excel and get Application object.
        appXL = New Microsoft.Office.Interop.Excel.Application
        ' Get a new workbook.
        wbXl = appXL.Workbooks.Add
        shXL = wbXl.ActiveSheet

        ' Add table headers going cell by cell.
        Dim tmpCol As Integer = 0
        Dim tmpRow As Integer = 0
        ' Column names fill Excel row 1, from column 1 onward.
        For Each column As DataColumn In dt.Columns

            tmpCol = tmpCol + 1
            appXL.Cells(1, tmpCol) = column.ColumnName

        Next

        ' Add the data going cell by cell
        For Each row As DataRow In dt.Rows

            tmpRow = tmpRow + 1
            tmpCol = 0

            For Each column As DataColumn In dt.Columns
                tmpCol = tmpCol + 1

                ' Data rows are shifted down one, so table row 1 lands on Excel row 2 under its
                ' header. Values are looked up by column name, which keeps them aligned with the
                ' header order.
                appXL.Cells(tmpRow + 1, tmpCol) = row(column.ColumnName)
            Next
        Next

        'Autofit columns.
        shXL.Columns.AutoFit()

        Dim FilePath As String = System.IO.Path.GetTempPath
        ' GetTempPath ends with a separator, so the name and extension are added straight on,
        ' giving the temp folder followed by ExportSNJ.xlsx.
        FilePath = Replace(FilePath, "file:\", "")
        Dim path As String = FilePath + FileName + ".xlsx"
        ' An earlier export is deleted first, so SaveAs always writes to a path that does not
        ' exist yet.
        If File.Exists(path) Then
            File.Delete(path)
        End If
        wbXl.SaveAs(path)
        ' The workbook is closed and Excel quit after saving. The file is then opened afresh by
        ' the launch below.
        wbXl.Close()

        appXL.Quit()

        Try
            ' Starting a file path opens it with the application associated with .xlsx. Any
            ' exception is turned into "Fail".
            System.Diagnostics.Process.Start(path)
            m = "Success"
        Catch ex As Exception
            m = "Fail"
        Finally
            wbXl = Nothing
            wbXl = Nothing
            appXL = Nothing
        End Try
        Return m

    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

    End Sub

    Private Sub Panel5_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel5.Paint

    End Sub
End Class
