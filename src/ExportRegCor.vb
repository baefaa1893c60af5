' A Windows form that runs SQL Server stored procedures for a date range and writes the rows into
' Excel workbooks in the user's temp folder, then opens them. Each handler reads the date boxes as
' ddMMyyyy text, parses them with ParseExact and reformats them as yyyy-MM-dd strings. It passes
' those strings as VarChar parameters to enrcheckcor and works with the DataTable that comes back.
' The proceed button runs getSqlData, which checks the range and sends the table through
' ExportDataToExcel into ExportToExcel. Button2 only writes a count into Label2, and Button4
' exports one date's rows cell by cell. A nested class keeps FTP connection values in shared
' fields.
Imports System.Globalization
Imports System.Data.SqlClient
Public Class ExportRegCor
    ''' <summary>
    ''' Kept for the life of the form so each proceed click can reset and restart it around
    ''' getSqlData; the second list line then shows how long that call took.
    ''' </summary>
    Private stopwatch As New Stopwatch()
    ''' <summary>
    ''' The progress list stays hidden and empty until the first export starts.
    ''' </summary>
    Private Sub ExportRegCor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PlsWaitListBox.Visible = False
        PlsWaitListBox.Items.Clear()
    End Sub
    ''' <summary>
    ''' Despite its name this is the live B_proceed handler. getSqlData shows its own message boxes
    ''' for bad dates, ranges and query errors, so this Catch only sees exceptions that escape those
    ''' handlers.
    ''' </summary>
    Private Sub B_proceed_Click_old(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        PlsWaitListBox.Items.Clear()
        Try
            PlsWaitListBox.Visible = True
            PlsWaitListBox.Items.Add("Please Wait .... " & stopwatch.Elapsed.ToString())
            stopwatch.Reset()
            stopwatch.Start()
            getSqlData()
            PlsWaitListBox.Items.Add("Export is Over " & stopwatch.Elapsed.ToString())
            stopwatch.Reset()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try

    End Sub
    ''' <summary>
    ''' Does nothing unless one of the two radio buttons is checked and both date boxes hold text.
    ''' The function's return value is never set. Callers get their feedback only through message
    ''' boxes and the opened workbook.
    ''' </summary>
    Private Function getSqlData()
        Dim t_ds As New DataSet
        Dim s_date1, s_date2 As String
        Dim dte1, dte2 As Date
        If (Rbtdate.Checked = True Or RbRegdate.Checked = True) Then
            If (t_date1.Text <> "" And t_date2.Text <> "") Then
                If Trim(t_date1.Text) <> "" Then
                    Try
                        ' ParseExact with the invariant culture needs exactly two day digits, two
                        ' month digits and four year digits, so "05032024" becomes 5 March 2024
                        ' and then "2024-03-05". The "ddMMyyyy" placeholder text fails here and
                        ' shows the conversion message.
                        dte1 = DateTime.ParseExact(Microsoft.VisualBasic.Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                        Dim d1 As DateTime = Convert.ToDateTime(dte1)
                        s_date1 = d1.ToString("yyyy-MM-dd")
                    Catch ex As Exception
                        MsgBox("From Date Conversion Error.")
                        Exit Function
                    End Try
                End If
                If Trim(t_date2.Text) <> "" Then
                    Try
                        dte2 = DateTime.ParseExact(Microsoft.VisualBasic.Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                        Dim d2 As DateTime = Convert.ToDateTime(dte2)
                        s_date2 = d2.ToString("yyyy-MM-dd")
                    Catch ex As Exception
                        MsgBox("To Date Conversion Error.")
                        Exit Function
                    End Try
                End If
                ' DateDiff counts whole days from the From date to the To date, so a range from
                ' the 1st to the 31st of a month is a difference of 30 and is allowed. A To date
                ' earlier than the From date gives a negative count and is rejected.
                If (DateDiff(DateInterval.Day, Convert.ToDateTime(s_date1), Convert.ToDateTime(s_date2))) < 0 Then
                    MsgBox("To Date cannot be earlier than From Date.")
                ElseIf (DateDiff(DateInterval.Day, Convert.ToDateTime(s_date1), Convert.ToDateTime(s_date2))) > 30 Then
                    MsgBox("The max data allowed to export is 30 days.")
                Else
                    Try
                        'to call stored procedure
                        Dim params(2) As SqlParameter
                        ' Three slots, indices 0 to 2; each yyyy-MM-dd date is exactly 10
                        ' characters, filling the VarChar(10) size.
                        params(0) = New SqlParameter("@tdate1", SqlDbType.VarChar, 10) 'mention Column
                        params(0).Direction = ParameterDirection.Input
                        params(0).Value = s_date1
                        params(1) = New SqlParameter("@tdate2", SqlDbType.VarChar, 10) 'mention Column
                        params(1).Direction = ParameterDirection.Input
                        params(1).Value = s_date2
                        params(2) = New SqlParameter("@param", SqlDbType.VarChar, 10) 'mention Column
                        params(2).Direction = ParameterDirection.Input
                        ' The outer check guarantees one radio button is checked, so @param always
                        ' gets a value: Test or Reg, with an X suffix when current_screen equals
                        ' "A".
                        If Rbtdate.Checked = True Then
                            If current_screen = "A" Then
                                params(2).Value = "TestX"
                            Else
                                params(2).Value = "Test"
                            End If
                        ElseIf RbRegdate.Checked = True Then
                            If current_screen = "A" Then
                                params(2).Value = "RegX"
                            Else
                                params(2).Value = "Reg"
                            End If
                        End If
                        ' The Finally below restores the cursor on every path out of this Try,
                        ' including the Exit Function after an error row.
                        Me.Cursor = Cursors.WaitCursor
                        Dim dttable As New DataTable
                        dttable = enrcheckcor("[sp_exportregcor1T]", params)

                        If dttable.Rows.Count > 0 Then
                            ' A result whose first cell contains "Error" anywhere is taken as a
                            ' failure report. InStr returns 0 only when the text is absent.
                            If InStr(dttable.Rows(0)(0).ToString, "Error") > 0 Then
                                PlsWaitListBox.Visible = False
                                PlsWaitListBox.Text = ""
                                MsgBox("Error in creating Report, Please try again.")
                                Exit Function
                            End If
                            If dttable.Rows.Count > 0 Then
                                ' ExportToExcel turns each table of the DataSet into one
                                ' worksheet, so this produces a single sheet named after the
                                ' table's TableName.
                                t_ds.Tables.Add(dttable)
                                ExportDataToExcel(t_ds)
                            End If
                        Else
                            MsgBox("No data is found for the requested parameters")
                        End If
                    Catch ex As Exception
                        ' Shows the full exception text, including the stack, rather than a short
                        ' message.
                        MsgBox(ex.ToString)
                    Finally
                        Me.Cursor = Cursors.Default
                    End Try
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Always writes to the same file, CorRegData.xlsx in the temp folder, so each export replaces
    ''' the last one. If that file is still open, the Delete throws and the Catch below reports it.
    ''' </summary>
    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim filTimestamp1 As String = DateTime.Now.ToString("ddMMyyyyHHmmss")
        Dim exporter As New ExcelExportJ.ExcelExport()
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim filepath As String
            Dim path As String
            ' GetTempPath ends with a separator, so the file name can be appended directly. The
            ' Replace leaves a path without a file:\ prefix unchanged.
            path = System.IO.Path.GetTempPath
            path = Replace(path, "file:\", "")
            filepath = path & "CorRegData.xlsx"
            If System.IO.File.Exists(filepath) Then
                System.IO.File.Delete(filepath)
            End If

            ' ExportToExcel passes its own errors on, so a failed save surfaces in the Catch below
            ' with its own message.
            ExportToExcel(dss, filepath)
            ' Opens the workbook just saved; any failure here also lands in the Catch below.
            System.Diagnostics.Process.Start(filepath)
        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally
        End Try
        ' Runs on both success and failure because the Catch does not rethrow.
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Builds one two-dimensional object array per table, with the header in row 0 and the data
    ''' from row 1, and writes it with a single Value2 assignment. For example, 3 rows by 4 columns
    ''' gives an array with bounds (3, 3) written to A1:D4. Errors are rethrown to the caller after
    ''' Excel is shut down.
    ''' </summary>
    Public Sub ExportToExcel(ByVal dataSet As DataSet, ByVal outputPath As String)
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            xlApp = New Microsoft.Office.Interop.Excel.Application 'create excel application object 
            Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = xlApp.Workbooks.Add(Type.Missing) 'create workbook object and add workbook 
            Dim objData2(,) As Object
            Dim j As Integer = 0 ' 
            For Each dt As DataTable In dataSet.Tables 'convert each datatable in data set one by one 
                Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet 'create  new excel worksheet object 
                j = j + 1 'increment by 1 as one datatable will become worksheet 
                Dim rows As Integer = dt.Rows.Count 'store count of rows of datatable to rows 
                Dim cols As Integer = dt.Columns.Count 'store count of columns of datatable to colums 
                ' Upper bounds, not sizes: rows + 1 array rows leave room for the header, and cols
                ' - 1 gives exactly cols columns.
                ReDim objData2(rows, cols - 1) ' initialize the array with row and column parameters 
                For r As Integer = 0 To dt.Columns.Count - 1
                    objData2(0, r) = dt.Columns(r).ColumnName  'take column name as datatable column name 
                Next r 'increment to next column 
                ' Each value goes to array row c + 1, one below its DataTable index, because array
                ' row 0 holds the column names.
                For r As Integer = 0 To dt.Columns.Count - 1
                    For c As Integer = 0 To dt.Rows.Count - 1
                        objData2(c + 1, r) = dt.Rows(c).ItemArray(r) 'take Item Array value each record 
                    Next c 'increment row 
                Next r 'increment Column 
                Dim ColumnAlpha As String = String.Empty 'define as String value 
                Dim AlphabetList As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ" 'load all alphabets 
                Dim count As Integer = AlphabetList.Length 'set count as length of alphabet list 
                ' Turns the last column number into an Excel letter name. For 5 columns, 4 Mod 26
                ' = 4 gives "E". For 26 columns no prefix is added and 25 gives "Z". For 28
                ' columns, 27 \ 26 - 1 = 0 gives "A" and 27 Mod 26 = 1 gives "B", so the name is
                ' "AB". The prefix index reaches 25 at 702 columns ("ZZ"); past that Substring
                ' throws.
                If dt.Columns.Count > count Then 'if the data table column counts is greater than count the alphabet 
                    'add second alphabet letter 
                    ColumnAlpha = AlphabetList.Substring(((dt.Columns.Count - 1) \ count - 1), 1) 'to store relation of alphabet value to column number 
                End If
                ColumnAlpha += AlphabetList.Substring(((dt.Columns.Count - 1) Mod count), 1) 'add last alphabet letter 
                ' Inserts each new sheet before sheet number j. Table 1 goes before the first
                ' starting sheet and table 2 before the sheet now in position 2, so the exported
                ' sheets stay in table order ahead of the workbook's starting sheets.
                xlWorkSheet = DirectCast(xlWorkBook.Sheets.Add(xlWorkBook.Sheets(j), Type.Missing, 1, Microsoft.Office.Interop.Excel.XlSheetType.xlWorksheet), Microsoft.Office.Interop.Excel.Worksheet) 'create new worksheet 
                ' Excel rejects sheet names longer than 31 characters. That failure ends up in the
                ' Catch below.
                xlWorkSheet.Name = dt.TableName 'add table name to worksheet 
                ' Rows.Count + 1 covers the header row, so the range matches the array's size
                ' exactly.
                Dim fm As String = [String].Format("A1:{0}{1}", ColumnAlpha, dt.Rows.Count + 1) 'take range 
                xlWorkSheet.Range(fm, Type.Missing).Value2 = objData2 'write array to range 
                ' Row 1 holds the column names written from array row 0.
                xlWorkSheet.Rows(1).Font.Bold = True 'make the row in bold 
                xlWorkSheet = Nothing 'clear object 
            Next dt 'increment to next table 
            ' xlOpenXMLWorkbook is the .xlsx format, matching the extension ExportDataToExcel
            ' uses.
            xlWorkBook.SaveAs(outputPath, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, Type.Missing _
            , Type.Missing, Type.Missing, Type.Missing, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlExclusive, Type.Missing, Type.Missing _
            , Type.Missing, Type.Missing, Type.Missing) 'save workbook 
            xlWorkBook.Close(True, Type.Missing, Type.Missing) 'close workbook 
            xlWorkBook = Nothing 'clear object 
            ' After Quit, the references are dropped and a collection is forced so that the COM
            ' wrappers are finalized and the Excel process can end.
            xlApp.Quit() 'quit excel application 
            xlApp = Nothing 'set object to nothing 
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch ex As Exception
            ' Turning off DisplayAlerts stops Quit from asking to save the unsaved workbook. Throw
            ' then passes the original exception, with its stack, to ExportDataToExcel's Catch.
            If xlApp IsNot Nothing Then
                xlApp.DisplayAlerts = False
                xlApp.Quit()
            End If
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Kills the first running process named EXCEL. It returns False when that works and True when
    ''' anything fails, including when no such process exists and chkpro(0) is out of range.
    ''' </summary>
    Private Function CloseAllResidentExcels() As Boolean
        Dim fls As Boolean = False
        Try
            Dim chkpro() As Process = Process.GetProcessesByName("EXCEL") 'get running Excel processes by name 
            Dim pro As Process = Process.GetProcessById(chkpro(0).Id) 'get the process ID 
            pro.Kill() 'kill process 
        Catch ex As Exception
            fls = True
        End Try
        Return fls
    End Function
    Private Sub Newb()
        Me.Cursor = Cursors.WaitCursor
    End Sub
    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' These focus handlers make "ddMMyyyy" act as placeholder text. Focus clears it, and leaving
    ''' an empty box puts it back. A box left on the placeholder is not empty, so it passes the
    ''' emptiness checks and reaches ParseExact.
    ''' </summary>
    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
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
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim t_ds As New DataSet
        Dim s_date1, s_date2 As String
        Dim dte1, dte2 As Date
        s_date1 = ""
        s_date2 = ""
        ' Resets the label first so that a failed or empty query does not leave the previous count
        ' showing.
        Label2.Text = "."
        If (Rbtdate.Checked = True Or RbRegdate.Checked = True) Then
            If (t_date1.Text <> "" And t_date2.Text <> "") Then
                If Trim(t_date1.Text) <> "" Then
                    Try
                        dte1 = DateTime.ParseExact(Microsoft.VisualBasic.Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                        Dim d1 As DateTime = Convert.ToDateTime(dte1)
                        s_date1 = d1.ToString("yyyy-MM-dd")
                    Catch ex As Exception
                        MsgBox("From Date Conversion Error.")
                        Exit Sub
                    End Try
                End If
                If Trim(t_date2.Text) <> "" Then
                    Try
                        dte2 = DateTime.ParseExact(Microsoft.VisualBasic.Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                        Dim d2 As DateTime = Convert.ToDateTime(dte2)
                        s_date2 = d2.ToString("yyyy-MM-dd")
                    Catch ex As Exception
                        MsgBox("To Date Conversion Error.")
                        Exit Sub
                    End Try
                End If
                If (DateDiff(DateInterval.Day, Convert.ToDateTime(s_date1), Convert.ToDateTime(s_date2))) < 0 Then
                    MsgBox("To Date cannot be earlier than From Date.")
                    Exit Sub
                End If
                If (DateDiff(DateInterval.Day, Convert.ToDateTime(s_date1), Convert.ToDateTime(s_date2))) > 30 Then
                    MsgBox("The max data allowed to export is 30 days.")
                    Exit Sub
                End If
                Try
                    'to call stored procedure
                    Dim params(2) As SqlParameter
                    params(0) = New SqlParameter("@tdate1", SqlDbType.VarChar, 10) 'mention Column
                    params(0).Direction = ParameterDirection.Input
                    params(0).Value = s_date1
                    params(1) = New SqlParameter("@tdate2", SqlDbType.VarChar, 10) 'mention Column
                    params(1).Direction = ParameterDirection.Input
                    params(1).Value = s_date2
                    params(2) = New SqlParameter("@param", SqlDbType.VarChar, 10) 'mention Column
                    params(2).Direction = ParameterDirection.Input
                    If Rbtdate.Checked = True Then
                        params(2).Value = "Test"
                    ElseIf RbRegdate.Checked = True Then
                        params(2).Value = "Reg"
                    End If

                    ' Every Exit Sub comes before this line, and the Catch swallows errors, so the
                    ' reset at the end always undoes this wait cursor.
                    Me.Cursor = Cursors.WaitCursor
                    Dim dttable As New DataTable
                    dttable = enrcheckcor("[sp_exportregcorcount]", params)
                    If dttable.Rows.Count > 0 Then
                        ' Only the first cell of the first row is shown.
                        Label2.Text = dttable.Rows(0)(0).ToString
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                Finally

                End Try
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The same placeholder handling as the range boxes, for the single-date box used by Button4.
    ''' </summary>
    Private Sub td_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles td.GotFocus
        If Trim(td.Text) = "ddMMyyyy" Then
            td.Text = ""
        End If
    End Sub

    Private Sub td_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles td.LostFocus
        If Trim(td.Text) = "" Then
            td.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub td_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles td.TextChanged

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Button5.Enabled = False
        Dim dte1 As Date
        Dim t_date1 As String = ""
        If Trim(td.Text) <> "" Then
            Try
                dte1 = DateTime.ParseExact(Microsoft.VisualBasic.Trim(td.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                Dim d1 As DateTime = Convert.ToDateTime(dte1)
                t_date1 = d1.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("To Date Conversion Error.")
                Exit Sub
            End Try
        End If

        Dim excel As Microsoft.Office.Interop.Excel.Application = Nothing
        Try
            'to call stored procedure
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@testdate", SqlDbType.VarChar, 10) 'mention Column
            params(0).Direction = ParameterDirection.Input
            params(0).Value = t_date1
            Me.Cursor = Cursors.WaitCursor
            Dim dttable As New DataTable
            dttable = enrcheckcor("sp_expcor", params)
            ' An empty result has no Rows(0), so the indexer throws and the outer Catch shows the
            ' exception text. Exit Sub inside this Try still runs the Finally.
            If InStr(dttable.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox("Error in creating Report, Please try again.")
                Exit Sub
            End If
            ' Excel starts only after the error check, so the early exit above has no instance to
            ' shut down.
            excel = New Microsoft.Office.Interop.Excel.Application
            Dim wBook As Microsoft.Office.Interop.Excel.Workbook
            Dim wSheet As Microsoft.Office.Interop.Excel.Worksheet

            wBook = excel.Workbooks.Add()
            wSheet = wBook.ActiveSheet()
            Dim dt As System.Data.DataTable = dttable
            Dim dc As System.Data.DataColumn
            Dim dr As System.Data.DataRow
            Dim colIndex As Integer = 0
            Dim rowIndex As Integer = 0

            ' excel.Cells addresses the active sheet, which is wSheet of the new workbook. Headers
            ' go in row 1 and data rows from row 2, with one COM write per cell.
            For Each dc In dt.Columns
                colIndex = colIndex + 1
                excel.Cells(1, colIndex) = dc.ColumnName
            Next

            For Each dr In dt.Rows
                rowIndex = rowIndex + 1
                colIndex = 0
                For Each dc In dt.Columns
                    colIndex = colIndex + 1
                    excel.Cells(rowIndex + 1, colIndex) = dr(dc.ColumnName)
                Next
            Next

            wSheet.Columns.AutoFit()
            Dim filepath As String
            Dim path As String
            path = System.IO.Path.GetTempPath
            path = Replace(path, "file:\", "")
            ' A fixed file name in the temp folder, deleted first so that SaveAs writes a fresh
            ' file.
            filepath = path & "CorRegTestDatData.xlsx"
            If System.IO.File.Exists(filepath) Then
                System.IO.File.Delete(filepath)
            End If

            wBook.SaveAs(filepath)
            wBook.Close()
            ' On success the Finally just below sets excel to Nothing, so the outer Finally does
            ' not quit it a second time. On an earlier failure excel is still set, and the outer
            ' Finally quits it without prompts.
            excel.Quit()
            Try
                System.Diagnostics.Process.Start(filepath)
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                wBook = Nothing
                wBook = Nothing
                excel = Nothing
            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If excel IsNot Nothing Then
                excel.DisplayAlerts = False
                excel.Quit()
            End If
            Me.Cursor = Cursors.Default
        End Try
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Opens RegDataC.xls from the JaldeTor folder under the temp path. Any failure from
    ''' Process.Start, such as a missing file, is shown as exception text.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim path As String
        path = System.IO.Path.GetTempPath

        path = Replace(path, "file:\", "")
        Dim filepath As String = ""


        filepath = path & "JaldeTor\RegDataC.xls"
        Try
            System.Diagnostics.Process.Start(filepath)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A holder for FTP connection values that cannot be instantiated or inherited. All three
    ''' values live in shared fields, so every part of the process sees the same values. Each is
    ''' Nothing until it is assigned and is stored without checks.
    ''' </summary>
    Public NotInheritable Class FTPSettings
        Private Shared m_IP As String
        Private Shared m_UserID As String
        Private Shared m_Password As String

        Private Sub New()
        End Sub

        Public Shared Property IP() As String
            Get
                Return m_IP
            End Get
            Set(ByVal value As String)
                m_IP = value
            End Set
        End Property

        Public Shared Property UserID() As String
            Get
                Return m_UserID
            End Get
            Set(ByVal value As String)
                m_UserID = value
            End Set
        End Property

        Public Shared Property Password() As String
            Get
                Return m_Password
            End Get
            Set(ByVal value As String)
                m_Password = value
            End Set
        End Property
    End Class
End Class
