' Exports a date-ranged transaction set to an Excel workbook and opens it. The button handler sets
' a wait cursor and calls getSqlData. getSqlData parses the two ddMMyyyy text boxes into
' yyyy-MM-dd strings, fetches a DataTable through ExportDuesdata, and passes it, wrapped in a
' DataSet, to ExportDataToExcel. That method writes a fixed-name file in the temp folder and
' launches it. The date boxes show "ddMMyyyy" as a placeholder that is cleared on focus and
' restored when left empty.
Imports System.Globalization
Public Class exportaxisb


    ''' <summary>
    ''' The wait list stays hidden until an export actually starts.
    ''' </summary>
    Private Sub exportaxisb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlsWaitListBox.Visible = False
    End Sub
    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        ' Clears only the exact placeholder, so a date the user has typed is kept.
        If t_date1.Text = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub
    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        If t_date1.Text = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub
    Private Sub t_date2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.GotFocus
        If t_date2.Text = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub
    Private Sub t_date2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.LostFocus
        If t_date2.Text = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub
    Private Function getSqlData()
        Dim ds As New DataSet
        Dim strFromDate As String
        Dim strToDate As String
        ' The placeholder is non-empty, so an untouched box passes this check and then fails
        ' ParseExact, which shows the conversion error message.
        If (t_date1.Text <> "") And (t_date2.Text <> "") Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    ' Requires a two-digit day and month and a four-digit year; for example
                    ' "05032024" becomes "2024-03-05".
                    Dim dateValue As Date = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim TrDate As Date = Convert.ToDateTime(dateValue)
                    strFromDate = TrDate.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Function
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim dateValue As Date = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim TrDate As Date = Convert.ToDateTime(dateValue)
                    strToDate = TrDate.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Function
                End Try
            End If
            Try
                Dim SqlDt As New DataTable

                SqlDt = ExportDuesdata(strFromDate, strToDate, "sp_exportaxisbtxn")
                If SqlDt.Rows.Count > 0 Then
                    ' A first cell containing "Error" is taken as a server-side failure marker
                    ' rather than data.
                    If SqlDt.Rows(0)(0).ToString.Contains("Error") = True Then
                        MsgBox("Server Error")
                    Else
                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")

                        ds.Tables.Add(SqlDt)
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
        Dim obj As New ExcelExportJ.ExcelExport
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim strFileName As String
            Dim CurDir As String
            CurDir = System.IO.Path.GetTempPath

            ' Removes a "file:\" prefix if the temp path carries one.
            CurDir = Replace(CurDir, "file:\", "")
            strFileName = CurDir & "CorFinExportAxisBtxn.xlsx"
            ' The file name is fixed, so each export replaces the previous one; the workbook left
            ' by an earlier run is removed before writing.
            If System.IO.File.Exists(strFileName) = True Then
                System.IO.File.Delete(strFileName)
            End If
            obj.ExportToExcel(dss, strFileName)
            ' Opens the workbook with whatever application the shell associates with .xlsx.
            Process.Start(strFileName)
            PlsWaitListBox.Visible = False
        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally

        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Cursor = Cursors.WaitCursor
        PlsWaitListBox.Items.Clear()
        Try
            getSqlData()
        Catch ex As Exception
            MsgBox("Fill Table Error")
            Exit Sub
        Finally
            ' Restores the cursor even when getSqlData exits early through one of its error paths.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
