''' <summary>
''' Exports the rows for a date range to an Excel workbook and opens it. The shared EnrollmentExport
''' flag sets the title at load. In the proceed handler, the same flag chooses which of two export
''' calls fills the DataTable. Focus handlers keep a "ddMMyyyy" placeholder in each empty date box.
''' Proceed parses both dates to yyyy-MM-dd, writes the table to a new sheet through Excel interop,
''' saves it in the temp folder and opens it.
''' </summary>
Public Class ExpInstAck

    Private Sub ExpInstAck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If EnrollmentExport = True Then
            Label1.Text = "Enrollment Export (Online)"
        Else
            Label1.Text = "Export Instrument Acknowledgement"
        End If
    End Sub


    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Dim mDTMaster As New DataTable
        Dim date1mod As String = ""
        Dim date2mod As String = ""
        ' A box emptied by the user gets the placeholder back on LostFocus, so it passes this
        ' check but then fails ParseExact and shows the invalid-date message.
        If t_date1.Text <> "" And t_date2.Text <> "" Then

            If Trim(t_date1.Text) <> "" Then
                Try

                    Dim dateString As DateTime
                    Dim format As System.String = "ddMMyyyy"
                    ' The parse is exact under the invariant culture, so input needs two-digit day
                    ' and month and a four-digit year. For example, "05032024" becomes
                    ' "2024-03-05", while "5/3/2024" throws and the handler exits.
                    dateString = Date.ParseExact(Trim(t_date1.Text), format, System.Globalization.CultureInfo.InvariantCulture)
                    Dim newDateString As DateTime = Convert.ToDateTime(dateString)
                    date1mod = newDateString.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("Invalid From date.")
                    Exit Sub
                End Try

            End If
            If Trim(t_date2.Text) <> "" Then
                Try

                    Dim dateString As DateTime
                    Dim format As System.String = "ddMMyyyy"
                    dateString = Date.ParseExact(Trim(t_date2.Text), format, System.Globalization.CultureInfo.InvariantCulture)
                    Dim newDateString As DateTime = Convert.ToDateTime(dateString)
                    date2mod = newDateString.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("Invalid To date.")
                    Exit Sub
                End Try
            End If

            ' Both calls receive the same yyyy-MM-dd strings and differ only in the function used
            ' and the name passed.
            If EnrollmentExport = True Then
                mDTMaster = ExportToExcel_Online(date1mod, date2mod, "EX_FullStudentData")
            Else
                mDTMaster = ExportToExcel(date1mod, date2mod, "sp_InstrumentAcknoledgementReport")
            End If

            Dim ObjExcel As New Microsoft.Office.Interop.Excel.Application
            Dim oexcelbook As Microsoft.Office.Interop.Excel.Workbook
            Dim oexcelsheet As Microsoft.Office.Interop.Excel.Worksheet
            oexcelbook = ObjExcel.Workbooks.Add
            oexcelsheet = oexcelbook.ActiveSheet
            Dim i As Integer = 0
            Dim j As Integer = 0
            ' Row 1 holds the column names as headers, and Excel cells are 1-based, so j starts
            ' from 0 and is incremented before each write.
            For Each col As DataColumn In mDTMaster.Columns
                j += 1
                ObjExcel.Cells(1, j) = col.ColumnName
            Next
            For Each row As DataRow In mDTMaster.Rows
                i += 1
                j = 0
                For Each col As DataColumn In mDTMaster.Columns
                    j += 1
                    ' Data row i goes to sheet row i + 1, below the header. The first DataRow
                    ' lands in row 2, and a table with no rows leaves only the header.
                    ObjExcel.Cells(i + 1, j) = row(col.ColumnName)
                Next
            Next
            oexcelsheet.Columns.AutoFit()
            Dim tempFolder As String = System.IO.Path.GetTempPath
            Dim tempFile As String

            ' Removes a "file:\" prefix if one is present, so the path can be used directly by the
            ' file calls below.
            tempFolder = Replace(tempFolder, "file:\", "")
            tempFile = tempFolder & "InstrumentAcknowledgement.xlsx"
            ' The file name is fixed for both export types, so each export replaces the last one.
            ' If that file is still open from an earlier run, Delete fails and the export is
            ' abandoned with a message.
            If IO.File.Exists(tempFile) Then
                Try
                    IO.File.Delete(tempFile)
                Catch ex As Exception
                    oexcelbook.Close(False)
                    ObjExcel.Quit()
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
            End If
            ' The workbook is saved and Excel is quit before the file is launched, so the interop
            ' instance does not keep the file open.
            oexcelbook.SaveAs(tempFile)
            oexcelbook.Close()
            ObjExcel.Quit()

            Try

                ' Opens the saved file with whatever application the system associates with .xlsx.
                System.Diagnostics.Process.Start(tempFile)
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                oexcelbook = Nothing
                oexcelbook = Nothing
                ObjExcel = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears the placeholder on entry so the user types into an empty box.
    ''' </summary>
    Private Sub t_date1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without exporting.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
