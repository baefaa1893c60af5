' Exports NEFT modification records for a date range to an Excel workbook and opens it. Picking
' one of three option buttons enables the download button, whose handler calls getSqlData.
' getSqlData turns the two ddMMyyyy text boxes into yyyy-MM-dd strings, records the chosen option
' in the shared Options field and fetches a table through fnExportNEFTModifyDetails. It then hands
' that table, wrapped in a DataSet, to ExportDataToExcel. ExportDataToExcel reads Options again to
' build the file name, so Options must be set before the export runs.
Imports System.Data.SqlClient
Public Class ExportNEFTModifyDetails

    ''' <summary>
    ''' Holds the numeric option code as text, for example 2 becomes "2". It is the only state
    ''' shared between fetching the data and naming the file.
    ''' </summary>
    Dim Options As String ' =1 for NEFTModify, =2 for NEFTModifyDetails, =3 for neftconfirmaation_modification

    Private Sub ExportNEFTModifyDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The download button starts disabled, so no download can run until an option handler
        ' enables it.
        PlsWaitListBox.Visible = False
        btnDownload.Enabled = False
    End Sub

    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        ' The text box shows the format hint as placeholder text; focusing the box clears the hint
        ' so the user types into an empty box.
        If t_date1.Text = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        ' Leaving the box empty puts the hint back. getSqlData then sees non-empty text, and
        ' ParseExact rejects the hint with a conversion error.
        If t_date1.Text = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.TextChanged

    End Sub

    Private Sub t_date2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.GotFocus
        ' This is the same placeholder handling as the From box.
        If t_date2.Text = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.LostFocus
        ' This restores the hint for the To box, as in t_date1_LostFocus.
        If t_date2.Text = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.TextChanged

    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim date1 As String = ""
        Dim date2 As String = ""
        Dim d1 As Date
        Dim d2 As Date

        If t_date1.Text <> "" And t_date2.Text <> "" Then
            If Not Trim(t_date1.Text) = "" Then
                Try
                    d1 = Date.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    date1 = Convert.ToDateTime(d1).ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Sub
                End Try
            End If

            If Not Trim(t_date2.Text) = "" Then
                Try
                    d2 = Date.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    date2 = Convert.ToDateTime(d2).ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Sub
                End Try
            End If

            If (DateDiff(DateInterval.Day, Convert.ToDateTime(date1), Convert.ToDateTime(date2))) < 0 Then
                MsgBox("To Date cannot be earlier than From Date.")
                Exit Sub
            End If
            'Check for exceeding 30 days
            If (DateDiff(DateInterval.Day, Convert.ToDateTime(date1), Convert.ToDateTime(date2))) > 30 Then
                MsgBox("The max data allowed to export is 30 days.")
                Exit Sub
            End If

            Dim cmdSql(1) As SqlParameter
            Try
                cmdSql(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
                cmdSql(0).Direction = ParameterDirection.Input
                cmdSql(0).Value = date1

                cmdSql(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
                cmdSql(1).Direction = ParameterDirection.Input
                cmdSql(1).Value = date2

                Me.Cursor = Cursors.WaitCursor

                Dim dTable As New DataTable

                dTable = enrcheck("[sp_ExportNEFTModifyDetails]", cmdSql)

                If dTable.Rows.Count = 0 Then
                    MsgBox("No data found")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                Else

                    Me.Cursor = Cursors.Default
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closing the form discards any values the user entered.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every exit path ends at the do_nothing label, so the wait cursor set by btnDownload_Click is
    ''' reset even on invalid dates or failures.
    ''' </summary>
    Function getSqlData()
        Dim ds As New DataSet
        Dim date1, date2 As String


        Dim d1 As Date
        Dim d2 As Date

        ' If either box is empty, nothing is fetched and control falls straight to the cursor
        ' reset.
        If t_date1.Text <> "" And t_date2.Text <> "" Then

            If Not Trim(t_date1.Text) = "" Then
                Try
                    ' ParseExact with the invariant culture accepts exactly eight digits in day,
                    ' month, four-digit-year order. The next line rewrites them as year-month-day
                    ' joined by dashes.
                    d1 = Date.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    date1 = Convert.ToDateTime(d1).ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    GoTo do_nothing
                End Try
            End If

            If Not Trim(t_date2.Text) = "" Then
                Try
                    d2 = Date.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    date2 = Convert.ToDateTime(d2).ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    GoTo do_nothing
                End Try
            End If


            Try
                ' The options are checked in a fixed order and the first checked one wins. Options
                ' keeps its previous value if none is checked.
                If optNM.Checked Then
                    Options = 1
                ElseIf optNMD.Checked Then
                    Options = 2
                ElseIf optNCM.Checked Then
                    Options = 3
                End If

                Dim dTable As New DataTable
                ' Both the option code and the stored procedure name go to
                ' fnExportNEFTModifyDetails, which returns the rows.
                dTable = fnExportNEFTModifyDetails(date1, date2, Options, "sp_ExportNEFTModifyDetails")
                If dTable.Rows.Count > 0 Then

                    ' A failure is recognised when the first cell of the first row contains
                    ' "Error", rather than through an exception.
                    If dTable.Rows(0)(0).ToString.Contains("Error") Then
                        MsgBox("Server Error")
                    Else

                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")
                        ' The table is wrapped in a fresh DataSet on each call because the
                        ' exporter takes a DataSet.
                        ds.Tables.Add(dTable)
                        ExportDataToExcel(ds)
                    End If

                Else
                    MsgBox("No data is available for the requested parameters")
                End If


            Catch ex As Exception
                MsgBox("Fill Table Error")
                GoTo do_nothing
            End Try
        End If
do_nothing:
        Me.Cursor = Cursors.Default
    End Function

    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim ss As String
        ' The option code sets the file name. For example, Options "3" gives
        ' NEFTModifyDetails_3.xlsx, so each option has its own file.
        Dim reportName As String = "NEFTModifyDetails_" & Options & ".xlsx"
        Dim eee As New ExcelExportJ.ExcelExport
        Dim ff As String

        Me.Cursor = Cursors.WaitCursor
        Try

            ss = System.IO.Path.GetTempPath()
            ' This strips any "file:\" prefix so the string can be used as a plain file-system
            ' path.
            ss = Replace(ss, "file:\", "")

            ff = ss & reportName
            ' Any earlier export under the same name is deleted first. If that file is still open,
            ' Delete throws, and the handler below reports the message.
            If System.IO.File.Exists(ff) = True Then
                System.IO.File.Delete(ff)
            End If

            eee.ExportToExcel(dss, ff)

            ' Process.Start on an .xlsx path opens the file with whatever program the system
            ' associates with that extension.
            System.Diagnostics.Process.Start(ff)
            PlsWaitListBox.Visible = False

        Catch ex As Exception

            MsgBox("Exc:" & ex.Message.ToString)

        Finally
            ' The Finally block hides the wait list on both the success and the failure path.
            PlsWaitListBox.Visible = False

        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Me.Cursor = Cursors.WaitCursor

        ' Clearing the list first stops "Please Wait" entries from building up over repeated
        ' downloads.
        PlsWaitListBox.Items.Clear()
        Try
            getSqlData()

        Catch ex As Exception
            ' This catches anything that escapes getSqlData's own handlers.
            MsgBox("Fill Table Error")
        End Try
    End Sub

    Private Sub optNM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNM.CheckedChanged
        ' Each option handler enables the download button only while its own button is checked.
        If optNM.Checked Then
            btnDownload.Enabled = True
        Else
            btnDownload.Enabled = False
        End If
    End Sub

    Private Sub optNMD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNMD.CheckedChanged
        If optNMD.Checked Then
            btnDownload.Enabled = True
        Else
            btnDownload.Enabled = False
        End If
    End Sub

    Private Sub optNCM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNCM.CheckedChanged
        If optNCM.Checked Then
            btnDownload.Enabled = True
        Else
            btnDownload.Enabled = False
        End If
    End Sub
End Class
