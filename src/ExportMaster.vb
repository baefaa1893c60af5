Imports System.Data
Imports System.Data.SqlClient
Imports ExcelExportJ
Imports System.IO
Public Class ExportMaster
    ''' <summary>
    ''' Holds the option value chosen in getSqlData, which ExportDataToExcel then uses in the output
    ''' file name, so getSqlData must set it before any export runs.
    ''' </summary>
    Dim Title As String
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        PlsWaitListBox.Items.Clear()

        Try

            PlsWaitListBox.Visible = True

            PlsWaitListBox.Items.Add("Please Wait .... ")

            getSqlData()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        Finally
            ' The list is hidden here whether getSqlData returns normally or throws, so the wait
            ' message never stays on screen after a failure.
            PlsWaitListBox.Visible = False
        End Try
    End Sub
    Private Function getSqlData()
        Dim ds As New DataSet
        ' When none of the three options is checked, the query is skipped and no message is shown;
        ' only the cursor reset below runs.
        If optStudyCentre.Checked = True Or optProgram.Checked = True Or optTestCentre.Checked = True Then
            Try


                Dim sqlParameters(0) As SqlParameter
                sqlParameters(0) = New SqlParameter("@Option", SqlDbType.VarChar, 10)
                sqlParameters(0).Direction = ParameterDirection.Input
                ' If more than one option is checked, PROGRAM is chosen first, then TESTCENTRE,
                ' then STUDYCENTRES.
                If optProgram.Checked = True Then
                    sqlParameters(0).Value = "PROGRAM"
                ElseIf optTestCentre.Checked = True Then
                    sqlParameters(0).Value = "TESTCENTRE"
                ElseIf optStudyCentre.Checked = True Then
                    sqlParameters(0).Value = "STUDYCENTRES"
                End If
                ' For example, choosing the test centre option gives a Title of "TESTCENTRE" and
                ' an output file named MasterData_TESTCENTRE.xlsx.
                Title = CStr(sqlParameters(0).Value)

                Me.Cursor = Cursors.WaitCursor

                Try
                    Dim _Dt As New DataTable
                    _Dt = global1.enrcheckcor("sp_Masters_Export", sqlParameters)
                    If _Dt.Rows.Count > 0 Then
                        ' A server-side failure is recognised by the text "Error" in the first
                        ' cell of the first row, not by an exception, and nothing is exported in
                        ' that case.
                        If _Dt.Rows(0)(0).ToString().Contains("Error") Then
                            MsgBox("Server Error")
                        Else
                            ds.Tables.Add(_Dt)
                            ExportDataToExcel(ds)
                        End If

                    Else
                        MsgBox("No data is available for the requested parameters")
                    End If


                Catch ex As Exception
                    MsgBox("Fill Table Error")

                End Try
            Catch ex As Exception
                MsgBox(ex.ToString())
            End Try
        End If
        Me.Cursor = Cursors.Default
    End Function

    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim ex As New ExcelExport
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim strTmr As String = System.IO.Path.GetTempPath()
            ' Removes a "file:\" prefix, if present, so the path can be used as a plain file
            ' system path.
            strTmr = Replace(strTmr, "file:\", "")
            Dim path = strTmr & "MasterData_" + Title + ".xlsx"

            ' The old export is deleted first; if it is open in another program, Delete throws and
            ' the message below reports it.
            If (System.IO.File.Exists(path)) Then
                System.IO.File.Delete(path)
            End If

            ex.ExportToExcel(dss, path)
            ' Opens the new workbook in whichever application is registered for .xlsx files.
            System.Diagnostics.Process.Start(path)
            PlsWaitListBox.Visible = False

        Catch ez As Exception
            MsgBox("Exc:" & ez.Message.ToString())
        Finally

        End Try

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ExportMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlsWaitListBox.Visible = False
    End Sub

    ''' <summary>
    ''' The private constructor stops instances from being created, so these settings exist only as
    ''' shared values for the whole application.
    ''' </summary>
    Public NotInheritable Class FTPSettings
        Private Sub New()
        End Sub
        Public Shared Property IP() As String
        Public Shared Property UserID() As String
        Public Shared Property Password() As String
    End Class
End Class
