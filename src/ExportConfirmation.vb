' Lets the user pick a date range in two ddMMyyyy text boxes and export matching stored-procedure
' rows to an Excel file that opens automatically. Button4 starts the export and Button1 closes the
' form. getSqlData parses and reformats the dates, fetches a table through ExportDuesdata, then
' hands it to ExportDataToExcel. ExportDataToExcel writes the file to the temp folder and opens
' it. PlsWaitListBox is the shared progress display: getSqlData shows it, and Button4_Click and
' ExportDataToExcel hide it.
Imports System.IO
Imports ExcelExportJ

Public Class ExportConfirmation

    ''' <summary>
    ''' The wait list starts hidden so that it appears only while an export is running.
    ''' </summary>
    Private Sub ExportConfirmation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlsWaitListBox.Visible = False

    End Sub

    ''' <summary>
    ''' "ddMMyyyy" is placeholder text: focus clears it and LostFocus puts it back if the box is
    ''' left blank. Because the placeholder is real text, an untouched box still passes the
    ''' non-empty checks, fails ParseExact and shows the conversion error.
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

    Private Sub t_date1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date1.TextChanged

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

    Private Sub t_date2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date2.TextChanged

    End Sub

    ''' <summary>
    ''' Parses both dates and enforces the 30-day limit before querying through enrcheck; the
    ''' returned rows are used only to report an empty result.
    ''' </summary>
    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dat1 As String = ""
        Dim dat2 As String = ""

        Dim p_from As String = ""
        Dim p_to As String = ""
        Dim _choice As String
        Dim d1 As Date
        Dim d2 As Date


        If t_date1.Text <> "" And t_date2.Text <> "" Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    ' ParseExact with InvariantCulture needs exactly two day digits, two month
                    ' digits and four year digits. A seven-digit entry such as "1032024" fails, so
                    ' the method shows a message and stops. Rewriting the date as yyyy-MM-dd gives
                    ' a string of exactly 10 characters.
                    d1 = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim ss As DateTime = Convert.ToDateTime(d1)
                    dat1 = ss.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Return
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    d2 = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim ss As DateTime = Convert.ToDateTime(d2)
                    dat2 = ss.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Return
                End Try
            End If
            ' Counts the days between the two dates: a span of 31 is refused and a span of 30
            ' passes.
            If DateDiff(Microsoft.VisualBasic.DateInterval.Day, Convert.ToDateTime(dat1), Convert.ToDateTime(dat2)) > 30 Then
                MsgBox("The max data allowed to export is 30 days.")
                Return
            End If


            Try
                Dim Params(1) As SqlClient.SqlParameter

                ' Both dates are sent as 10-character VarChar values, which is the length of the
                ' yyyy-MM-dd text.
                Params(0) = New SqlClient.SqlParameter("@date1", Data.SqlDbType.VarChar, 10)
                Params(0).Direction = ParameterDirection.Input
                Params(0).Value = dat1

                Params(1) = New SqlClient.SqlParameter("@date2", Data.SqlDbType.VarChar, 10)
                Params(1).Direction = ParameterDirection.Input
                Params(1).Value = dat2

                Me.Cursor = Cursors.WaitCursor
                Dim db As New DataTable
                db = enrcheck("[sp_exportconfirmation]", Params)

                ' The wait cursor set before the query is reset on both the empty and non-empty
                ' branches.
                If db.Rows.Count = 0 Then
                    MsgBox("No data found")
                    Cursor = Cursors.Default
                    Exit Sub
                Else

                    Cursor = Cursors.Default
                End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears any leftover wait message before running the export. The Finally block restores the
    ''' cursor and hides the list whether or not getSqlData threw.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Cursor = Cursors.WaitCursor
        PlsWaitListBox.Items.Clear()
        Try
            getSqlData()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        Finally
            Me.Cursor = Cursors.Default
            PlsWaitListBox.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same date parsing as B_proceed_Click, then passes the formatted strings and the
    ''' procedure name to ExportDuesdata.
    ''' </summary>
    Private Function getSqlData()
        Dim dsEXCL As New DataSet
        Dim dat1 As String
        Dim dat2 As String
        Dim d1 As Date
        Dim d2 As Date

        If (t_date1.Text <> "" And t_date2.Text <> "") Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    d1 = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim ss As DateTime = Convert.ToDateTime(d1)
                    dat1 = ss.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Function
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    d2 = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim ss As DateTime = Convert.ToDateTime(d2)
                    dat2 = ss.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Function
                End Try
            End If

            Try
                Dim dsnew As New DataTable

                dsnew = ExportDuesdata(dat1, dat2, "sp_exportconfirmation")
                If dsnew.Rows.Count > 0 Then
                    ' A first cell whose text contains "Error" is treated as a failure reported by
                    ' the server rather than as data, so nothing is exported.
                    If dsnew.Rows(0)(0).ToString.Contains("Error") Then
                        MsgBox("Server Error")
                    Else
                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")
                        ' The table is put in a new DataSet because ExportDataToExcel takes a
                        ' DataSet.
                        dsEXCL.Tables.Add(dsnew)
                        ExportDataToExcel(dsEXCL)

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

    ''' <summary>
    ''' Each export writes to the same file name in the user's temp folder, replacing the previous
    ''' one.
    ''' </summary>
    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim ExcelEx As New ExcelExport
        Dim appVerRepl As String
        Dim filepath As String
        Dim tempPath As String
        Me.Cursor = Cursors.WaitCursor
        Try
            'Setting the excel file filepath and name.
            tempPath = Path.GetTempPath 'getting the path of the temp folder to save the excell file
            ' Removes a "file:\" prefix from the temp path if one is present, so the result can be
            ' joined directly with the file name.
            tempPath = Replace(tempPath, "file:\", "")
            filepath = tempPath & "CorFinExportConfirmation.xlsx"   'setting the exell name and the excel path.

            'deleting the excel file if same file already exist.
            If System.IO.File.Exists(filepath) = True Then
                ' Deleting the old copy first means the file is written fresh. If the file is
                ' still open elsewhere, the delete throws and the Catch shows the message.
                System.IO.File.Delete(filepath)
            End If

            'Saving the content as a excel file.
            ExcelEx.ExportToExcel(dss, filepath)
            ' Starting a process on a file path opens it with whatever application is associated
            ' with .xlsx.
            System.Diagnostics.Process.Start(filepath)
            PlsWaitListBox.Visible = False

        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally

        End Try
        ' Placed after the Try block so the cursor is restored after both success and a caught
        ' failure.
        Me.Cursor = Cursors.Default

    End Sub
End Class
