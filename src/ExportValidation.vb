' Exports rows for a user-chosen date range to a spreadsheet and opens it. The two date boxes show
' a "ddMMyyyy" placeholder while empty. Clicking Proceed runs getSqlData, which parses both dates,
' requires the To date to be no earlier than the From date and at most 30 days after it, and then
' fetches a table through global1.ExportDuesdata. If the table holds rows and no error marker, it
' is wrapped in a DataSet and passed to ExportDataToExcel, which writes a fixed file in the temp
' folder and opens it. The wait cursor and the "Please Wait" list box are reset in Finally blocks.
Imports System.IO
Imports Microsoft.VisualBasic.Strings
Imports System.Globalization

Public Class ExportValidation


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

    ''' <summary>
    ''' The wait list box stays hidden until an export actually starts.
    ''' </summary>
    Private Sub ExportValidation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlsWaitListBox.Visible = False
    End Sub

    ''' <summary>
    ''' The placeholder is cleared on focus so the user types into an empty box, and LostFocus puts
    ''' it back if the box is left blank.
    ''' </summary>
    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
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

    ''' <summary>
    ''' Any exception that escapes getSqlData produces the generic message, and the Finally block
    ''' restores the cursor either way.
    ''' </summary>
    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Cursor = Cursors.WaitCursor
        PlsWaitListBox.Items.Clear()
        Try
            getSqlData()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Function getSqlData()

        Dim starts_dat As Date
        Dim ends_dat As Date

        Dim end_date, start_date As String
        Dim conn_string As String
        Dim Sel_Query As String
        Dim sqlvar As String

        Dim setdss As New DataSet

        ' This check only rejects empty text, so an untouched placeholder gets through and then
        ' fails ParseExact, which shows the conversion message and exits.
        If t_date1.Text <> "" And t_date2.Text <> "" Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    ' For example, "05032024" becomes "2024-03-05", while "5032024" fails because
                    ' ParseExact needs exactly two day digits, two month digits and four year
                    ' digits.
                    starts_dat = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    starts_dat = Convert.ToDateTime(starts_dat)
                    start_date = starts_dat.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Function
                End Try

            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    ends_dat = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    ends_dat = Convert.ToDateTime(ends_dat)
                    end_date = ends_dat.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Function
                End Try

            End If

            ' DateDiff subtracts the start date from the end date in days, so a negative result
            ' means the To date comes first.
            If (DateDiff(DateInterval.Day, Convert.ToDateTime(start_date), Convert.ToDateTime(end_date)) < 0) Then
                MsgBox("To Date cannot be earlier than From Date.")
                Exit Function
            End If
            ' For example, 1 to 31 March gives 30 and is accepted, and 1 March to 1 April gives 31
            ' and is rejected.
            If (DateDiff(DateInterval.Day, Convert.ToDateTime(start_date), Convert.ToDateTime(end_date)) > 30) Then
                MsgBox("The max data allowed to export is 30 days.")
                Exit Function
            End If

            Try
                Dim setds As New DataTable
                setds = global1.ExportDuesdata(start_date, end_date, "sp_exportvalidation")
                If setds.Rows.Count > 0 Then
                    ' A first cell that contains "Error" is treated as a server failure, not as
                    ' data.
                    If setds.Rows(0).Item(0).ToString.Contains("Error") Then
                        MsgBox("Server Error")
                    Else
                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")
                        setdss.Tables.Add(setds)
                        ExportDataToExcel(setdss)
                    End If
                Else
                    MsgBox("No data is available for the requested parameters")
                End If

            Catch ex As Exception
                MsgBox("Fill Table Error")
                Exit Function
            End Try
        End If
        ' This line runs only when no early Exit Function was taken; the caller's Finally covers
        ' the other paths.
        Cursor = Cursors.Default
    End Function
    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim objExp As New ExcelExportJ.ExcelExport
        Cursor = Cursors.WaitCursor
        Try
            Dim path As String
            Dim filePath As String
            ' The file name is fixed, so any existing copy is deleted first and each export
            ' replaces the last one; a failed delete lands in the Catch.
            path = System.IO.Path.GetTempPath
            path = Replace(path, "file:\", "")
            filePath = path & "CorFinExportValidation.xlsx"
            If System.IO.File.Exists(filePath) Then
                System.IO.File.Delete(filePath)
            End If

            objExp.ExportToExcel(dss, filePath)
            ' Starting the file path opens the file in whatever application is associated with
            ' that file type.
            Process.Start(filePath)
        Catch ex As Exception
            MsgBox("Exc:" + ex.Message.ToString)
        Finally
            PlsWaitListBox.Visible = False
        End Try
        Cursor = Cursors.Default
    End Sub
End Class
