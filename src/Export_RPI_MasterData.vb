' A form that collects a control number typed as single digits across nine text boxes, fetches the
' matching rows through global1.ExportRPIData and opens them as an Excel workbook. B_proceed_Click
' builds the number and fills the shared DataSet, then hands it to ExportDataToExcel, which writes
' a time-stamped file in the temp folder and launches it. The KeyPress handlers keep the boxes
' numeric and move focus forward on Enter.
Imports System.IO

Public Class Export_RPI_MasterData
    ''' <summary>
    ''' Holds the latest query result and is reassigned on each Proceed click.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' Reused across clicks and passed to ExportDataToExcel, so it must hold only the current
    ''' result table.
    ''' </summary>
    Dim ds As New DataSet

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a temp-folder path from FileName and the current time to the second, for example
    ''' RPI_Masterdata_ followed by ddMMyyyyHHmmss and .xlsx, exports the DataSet there, then opens
    ''' it with the program registered for that extension.
    ''' </summary>
    Private Sub ExportDataToExcel(ByVal dss As DataSet, ByVal FileName As String)

        'variables
        Dim st_Date As String = DateTime.Now.ToString("ddMMyyyyHHmmss")
        Dim st_FilePath As String
        Dim FilePath As String

        'Component class for Export to Excel
        Dim xls As New ExcelExportJ.ExcelExport
        Me.Cursor = Cursors.WaitCursor
        Try
            FilePath = System.IO.Path.GetTempPath()
            ' Strips any "file:\" prefix so the path can be used as a plain file system path.
            FilePath = Replace(FilePath, "file:\", "")
            st_FilePath = FilePath & FileName & "_" & st_Date & ".xlsx"

            'Delete excel file from temp folder, if it exists
            If File.Exists(st_FilePath) Then
                File.Delete(st_FilePath)
            End If

            'Export from dataset to temporary excel file
            xls.ExportToExcel(dss, st_FilePath)
            'Open excel from file path
            Process.Start(st_FilePath)

        Catch ex As Exception
            ' Any failure in export or launch is reported here, so the cursor reset below still
            ' runs.
            MsgBox("Exc:" & ex.Message.ToString)
        Finally
        End Try
        Me.Cursor = Cursors.Default

    End Sub

#Region "ControlNoBoxEntry"
    ''' <summary>
    ''' Character code 8 is Backspace and 48 to 57 are the digits 0 to 9; anything else is
    ''' swallowed. Enter (13) is swallowed too and then moves focus to the next box, so digits can
    ''' be typed box to box.
    ''' </summary>
    Private Sub txtR1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtR1.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If
        If e.KeyChar = Chr(13) Then txtR2.Focus()
    End Sub

    Private Sub txtR2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtR2.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If
        If e.KeyChar = Chr(13) Then txtR3.Focus()
    End Sub

    Private Sub txtR3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtR3.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If
        If e.KeyChar = Chr(13) Then txtR4.Focus()
    End Sub

    Private Sub txtR4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtR4.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If
        If e.KeyChar = Chr(13) Then txtR5.Focus()
    End Sub

    Private Sub txtR5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtR5.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If
        If e.KeyChar = Chr(13) Then txtR6.Focus()
    End Sub

    Private Sub txtR6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtR6.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If
        If e.KeyChar = Chr(13) Then txtR7.Focus()
    End Sub

    Private Sub txtR7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtR7.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If
        If e.KeyChar = Chr(13) Then txtR8.Focus()
    End Sub

    Private Sub txtR8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtR8.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If
        If e.KeyChar = Chr(13) Then txtR9.Focus()
    End Sub

    ''' <summary>
    ''' The last box has no Enter handling, so focus stays here.
    ''' </summary>
    Private Sub txtR9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtR9.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The first six boxes are required; boxes seven to nine are appended only when filled, in
    ''' order. For example 1,2,3,4,5,6 with only box eight holding 8 gives "1234568", as an empty
    ''' seventh box is skipped.
    ''' </summary>
    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Try
            If txtR1.Text <> "" And txtR2.Text <> "" And txtR3.Text <> "" And txtR4.Text <> "" And txtR5.Text <> "" And txtR6.Text <> "" Then
                Dim controlNumber As String = txtR1.Text.ToString & txtR2.Text.ToString & txtR3.Text.ToString & txtR4.Text.ToString & txtR5.Text.ToString & txtR6.Text.ToString
                If Not String.IsNullOrEmpty(txtR7.Text.ToString) Then controlNumber = controlNumber & txtR7.Text.ToString
                If Not String.IsNullOrEmpty(txtR8.Text.ToString) Then controlNumber = controlNumber & txtR8.Text.ToString
                If Not String.IsNullOrEmpty(txtR9.Text.ToString) Then controlNumber = controlNumber & txtR9.Text.ToString
                ' global1.RPIData is passed through unchanged and also decides the note shown on
                ' load.
                dt = global1.ExportRPIData(controlNumber, global1.DEFAULTUSER, "sp_ExportRPIDetails", global1.RPIData)
                If dt.Rows.Count > 0 Then
                    PlsWaitListBox.Visible = True
                    PlsWaitListBox.Items.Add("Please Wait .... ")

                    ' Clearing first leaves dt as the only table in the set handed to the export.
                    ds.Tables.Clear()
                    ds.Tables.Add(dt)
                    ExportDataToExcel(ds, "RPI_Masterdata")

                    PlsWaitListBox.Visible = False
                Else
                    MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                    ' Leaves without exporting when the query returns no rows.
                    Exit Sub
                End If
            Else
                MsgBox("First 6 digits of enrollment no is mandatory.")
            End If
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub

    ''' <summary>
    ''' The note label is shown only when global1.RPIData is exactly "Centre".
    ''' </summary>
    Private Sub Export_RPI_MasterData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If global1.RPIData = "Centre" Then
            lblNote.Visible = True
        Else
            lblNote.Visible = False
        End If

        ' The wait list stays hidden until a Proceed click finds rows.
        PlsWaitListBox.Visible = False
    End Sub

End Class
