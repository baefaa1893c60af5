' Exports enrollment records for a chosen date range to an Excel workbook and opens it. The user
' types two dates as ddMMyyyy, and an E or B mode is picked with radio buttons. Proceed checks the
' range, sends both dates and the mode letter to the stored procedure through enrcheckcor, and
' passes any returned rows to ExportDataToExcel. That method writes a fixed-name file in the temp
' folder. Failures are shown in message boxes and never passed to callers.
Imports System.Data.SqlClient
Imports ExcelExportJ

Public Class ExportEnrCor

    Private Sub ExportEnrCor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Starting in B mode means a fresh form always has a value for the third procedure
        ' parameter.
        rbbdate.Checked = True
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub t_date1_GotFocus(sender As System.Object, e As System.EventArgs) Handles t_date1.GotFocus
        ' The "ddMMyyyy" placeholder is cleared on focus and put back on blur when the box is
        ' empty. An untouched box still holds the placeholder, so it passes the non-empty check in
        ' getSqlData and then fails parsing with a date conversion message.
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(sender As System.Object, e As System.EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date1_TextChanged(sender As System.Object, e As System.EventArgs) Handles t_date1.TextChanged

    End Sub

    Private Sub t_date2_GotFocus(sender As System.Object, e As System.EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(sender As System.Object, e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub


    Private Sub B_proceed_Click(sender As System.Object, e As System.EventArgs) Handles B_proceed.Click
        ' The Finally block hides the wait list whichever way getSqlData returns, including its
        ' early Exit Function paths.
        PlsWaitListBox.Items.Clear()
        Try
            PlsWaitListBox.Visible = True
            PlsWaitListBox.Items.Add("Please Wait .... ")
            Call getSqlData()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        Finally
            PlsWaitListBox.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Every path returns Nothing, so the function only matters for its side effects. If neither
    ''' radio button is checked, or either box is empty, it does nothing and shows no message.
    ''' </summary>
    Private Function getSqlData()

        Dim ds As New DataSet
        Dim tdate1 As String
        Dim tdate2 As String

        Dim dt As New DateTime
        If rbedate.Checked = True Or rbbdate.Checked = True Then
            If t_date1.Text <> "" And t_date2.Text <> "" Then
                If Trim(t_date1.Text) <> "" Then
                    Try
                        ' ParseExact needs exactly two day, two month and four year digits, so
                        ' "05032024" becomes 5 March 2024 and is sent as "2024-03-05", which fits
                        ' the 10-character VarChar parameter.
                        Dim newDtaa As DateTime = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                        dt = Convert.ToDateTime(newDtaa)
                        tdate1 = dt.ToString("yyyy-MM-dd")
                    Catch ex As Exception

                        MsgBox("From Date Conversion Error.")
                        Exit Function
                    End Try
                End If

                If Trim(t_date2.Text) <> "" Then
                    Try
                        Dim newDtaa As DateTime = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                        dt = Convert.ToDateTime(newDtaa)
                        tdate2 = dt.ToString("yyyy-MM-dd")
                    Catch ex As Exception

                        MsgBox("To Date Conversion Error.")
                        Exit Function
                    End Try
                End If

                ' The check counts whole days. For example, 01032024 to 31032024 gives 30 and is
                ' allowed, while 01032024 to 01042024 gives 31 and is rejected at the next check.
                ' Equal dates give 0 and pass.
                If DateDiff(DateInterval.Day, Convert.ToDateTime(tdate1), Convert.ToDateTime(tdate2)) < 0 Then
                    MsgBox("To Date cannot be earlier than From Date.")
                    Exit Function
                End If
                If DateDiff(DateInterval.Day, Convert.ToDateTime(tdate1), Convert.ToDateTime(tdate2)) > 30 Then
                    MsgBox("The max data allowed to export is 30 days.")
                    Exit Function
                End If
                Try
                    ' A bound of 2 gives three slots, indexes 0 to 2, one for each procedure
                    ' parameter.
                    Dim tparam(2) As SqlParameter
                    tparam(0) = New SqlParameter("@tdate1", SqlDbType.VarChar, 10)
                    tparam(0).Direction = Data.ParameterDirection.Input
                    tparam(0).Value = tdate1

                    tparam(1) = New SqlParameter("@tdate2", SqlDbType.VarChar, 10)
                    tparam(1).Direction = Data.ParameterDirection.Input
                    tparam(1).Value = tdate2

                    tparam(2) = New SqlParameter("@param", SqlDbType.VarChar, 10)
                    tparam(2).Direction = Data.ParameterDirection.Input
                    If rbedate.Checked = True Then
                        tparam(2).Value = "E"
                    ElseIf rbbdate.Checked = True Then
                        tparam(2).Value = "B"
                    End If


                    Me.Cursor = Cursors.WaitCursor
                    Try
                        Dim dtData As New DataTable
                        dtData = enrcheckcor("[sp_exportenrcor1]", tparam)
                        If dtData.Rows.Count > 0 Then
                            ' A first cell containing "Error" is taken as a failure signal from
                            ' the server rather than as data.
                            If dtData.Rows(0)(0).ToString.Contains("Error") Then
                                MsgBox("Server Error")
                            Else
                                ' A new DataSet is made on each call, so the table joins a set
                                ' that holds nothing else.
                                ds.Tables.Add(dtData)
                                ExportDataToExcel(ds)
                            End If
                        Else
                            MsgBox("No data is available for the requested parameters")
                        End If

                    Catch ex As Exception
                        MsgBox("Fill Table Error")
                        ' The cursor is reset here because Exit Function skips the reset at the
                        ' end of the function.
                        Me.Cursor = Cursors.Default
                        Exit Function
                    End Try

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

            End If
        End If
        Me.Cursor = Cursors.Default
        Return Nothing

    End Function

    Private Sub ExportDataToExcel(ByVal dss As DataSet)

        Dim er As New ExcelExportJ.ExcelExport
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim filename As String, filename1 As String
            Dim path As String = System.IO.Path.GetTempPath

            ' GetTempPath ends with a directory separator, so appending the file name gives a full
            ' path. Any "file:\" prefix is stripped first.
            filename = Replace(path, "file:\", "")
            filename1 = filename & "CorFinEnrollmentDat.xlsx"

            ' The same file name is used on every export, so the old file is deleted first. If the
            ' file is still open, Delete throws and the catch below reports it.
            If IO.File.Exists(filename1) Then
                IO.File.Delete(filename1)
            End If

            er.ExportToExcel(dss, filename1)
            ' Process.Start on a file path opens the workbook in the program associated with .xlsx
            ' files.
            System.Diagnostics.Process.Start(filename1)
            PlsWaitListBox.Visible = False

        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally

        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The private constructor stops instances, so these shared properties hold one set of FTP
    ''' values for the whole process.
    ''' </summary>
    Public NotInheritable Class FTPSettings

        Private Sub New()
        End Sub

        Public Shared Property IP As String
        Public Shared Property UserID As String
        Public Shared Property Password As String

    End Class

End Class
