' Builds a date-range report screen that validates two ddMMyyyy dates in Button1_Click, converts
' them to yyyy-MM-dd and dispatches on the shared MISF.MISFOption string. Some options load a
' stored procedure's rows into a new read-only grid docked in Panel7 and put a total and row count
' in Label1. The PDC, OTATo, OTATc, EnrData, transCC, transPP and View Reconc options instead hand
' their rows to ExportDataToExcel, which writes and opens a temp .xlsx. Clicking the first column
' of a grid for a non-Tab option embeds an MISFr form in Eform1, and Button3_Click opens an
' existing file matched to the same option.
Imports System.IO
Imports System.Globalization

Public Class MISF1
    ''' <summary>
    ''' Shared across instances and starts as an empty string. The cell-click handler overwrites it
    ''' with the last two characters of the clicked REG_CENTRE value, but only when the option is
    ''' OTAT-Cash, so other options leave the previous value in place.
    ''' </summary>
    Public Shared rc As Object = ""
    ''' <summary>
    ''' Declared WithEvents so the Handles dg.CellClick binding follows each reassignment. Every
    ''' grid-building method replaces this field with a fresh grid, and clicks then come from
    ''' whichever grid was assigned last.
    ''' </summary>
    Private WithEvents dg As New DataGridView
    ''' <summary>
    ''' Options whose branch does not return continue into the two-column grid built below. These
    ''' are the four OTAT collection options, any branch left empty and any value that matches no
    ''' branch.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim fdate As String = ""
        Dim tdate As String = ""

        ' Both boxes must be non-empty or the click does nothing. The focus handlers put the hint
        ' text ddMMyyyy back into a blank box, so that text counts as filled and reaches
        ' ParseExact, which rejects it and shows the conversion error.
        If t_date1.Text <> "" And t_date2.Text <> "" Then
            ' A box holding only spaces passes the check above but skips this block, leaving fdate
            ' as an empty string.
            If Trim(t_date1.Text) <> "" Then
                Try
                    ' With this pattern and the invariant culture, ParseExact accepts exactly two
                    ' day digits, two month digits and four year digits. Anything else throws and
                    ' ends the click with a message, including day 31 in a 30-day month.
                    Dim orgDate As Date = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim newDate As Date = Convert.ToDateTime(orgDate)
                    ' Re-formatting as zero-padded yyyy-MM-dd makes string order match calendar
                    ' order, which the comparison below relies on. This string is also the value
                    ' passed to every stored procedure.
                    fdate = newDate.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Sub
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim orgDate1 As Date = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim newDate1 As Date = Convert.ToDateTime(orgDate1)
                    tdate = newDate1.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Sub
                End Try
            End If
            ' This compares the two yyyy-MM-dd strings character by character, so the year decides
            ' first, then the month, then the day. Equal dates pass, so a single-day range is
            ' allowed.
            If fdate > tdate Then
                MsgBox("Start date can't be higher than End date")
                Exit Sub
            End If

            ' Removes any grid from an earlier run before the new report is produced, even for
            ' options that only export to Excel.
            Panel7.Controls.Clear()
            ' The validated range is stored on global1 before dispatch, so it is set even when the
            ' report itself fails later.
            global1.date1 = fdate
            global1.date2 = tdate
            Try
                Dim dtExcelData As New DataTable()
                If MISF.MISFOption = "OTAT-Cash" Then
                    dtExcelData = ExportToExcel2Param(fdate, tdate, "spf_regCashcollection")
                    ' Errors come back as data. If the first cell contains Error, the message is
                    ' cut just before the first " at ". For "Error X at Y", InStr gives 8 and Left
                    ' keeps "Error X " with its trailing space. With no " at ", InStr returns 0
                    ' and the box is empty. An empty result table makes Rows(0) throw into the
                    ' Catch below.
                    If InStr(dtExcelData.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(Microsoft.VisualBasic.Left(dtExcelData.Rows(0)(0).ToString, InStr(dtExcelData.Rows(0)(0).ToString, " at ")))
                        Exit Sub
                    End If
                ElseIf MISF.MISFOption = "OTAT-Wallet" Then
                    dtExcelData = ExportToExcel2Param(fdate, tdate, "spf_regInscollection")
                    If InStr(dtExcelData.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(Microsoft.VisualBasic.Left(dtExcelData.Rows(0)(0).ToString, InStr(dtExcelData.Rows(0)(0).ToString, " at ")))
                        Exit Sub
                    End If
                ElseIf MISF.MISFOption = "OTAT-Card" Then
                    dtExcelData = ExportToExcel2Param(fdate, tdate, "spf_regCardcollection")
                    If InStr(dtExcelData.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(Microsoft.VisualBasic.Left(dtExcelData.Rows(0)(0).ToString, InStr(dtExcelData.Rows(0)(0).ToString, " at ")))
                        Exit Sub
                    End If
                ElseIf MISF.MISFOption = "OTAT-NEFT" Then
                    dtExcelData = ExportToExcel2Param(fdate, tdate, "spf_regNEFTcollection")
                    If InStr(dtExcelData.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(Microsoft.VisualBasic.Left(dtExcelData.Rows(0)(0).ToString, InStr(dtExcelData.Rows(0)(0).ToString, " at ")))
                        Exit Sub
                    End If
                ElseIf MISF.MISFOption = "Tab-Sales" Then
                    ' The Tab and NEFT-Modify options build their own bound grid and return, so
                    ' they skip the hand-built grid below.
                    TabSales(fdate, tdate)
                    Exit Sub

                ElseIf MISF.MISFOption = "Tab-Purchase" Then
                ElseIf MISF.MISFOption = "Tab-Collection" Then
                    TabCollection(fdate, tdate)
                    Exit Sub
                ElseIf MISF.MISFOption = "PDCStatus-I" Then
                    ' The wait cursor is set before the export and reset after it returns. If the
                    ' call throws, the Catch below resets it instead.
                    Me.Cursor = Cursors.WaitCursor
                    PDCStatus(fdate, tdate, "Ins")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf MISF.MISFOption = "PDCStatusRet-I" Then
                    Me.Cursor = Cursors.WaitCursor
                    PDCStatusRet(fdate, tdate, "Ins")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf MISF.MISFOption = "PDCStatusRR-I" Then
                    Me.Cursor = Cursors.WaitCursor
                    PDCStatusRR(fdate, tdate, "Ins")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf MISF.MISFOption = "OTATo" Then
                    Me.Cursor = Cursors.WaitCursor
                    offlinecol(fdate, tdate, "")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf MISF.MISFOption = "OTATc" Then
                    Me.Cursor = Cursors.WaitCursor
                    cardcol(fdate, tdate, "")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf MISF.MISFOption = "EnrData" Then
                    Me.Cursor = Cursors.WaitCursor
                    EnrReport(fdate, tdate, "")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf MISF.MISFOption = "transCC" Then
                    Me.Cursor = Cursors.WaitCursor
                    TransCC(fdate, tdate, "")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf MISF.MISFOption = "transPP" Then
                    Me.Cursor = Cursors.WaitCursor
                    TransPP(fdate, tdate, "")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                ElseIf MISF.MISFOption = "NEFT-Modify" Then
                    NEFTModify(fdate, tdate)
                    Exit Sub
                ElseIf MISF.MISFOption = "View Reconc" Then
                    ViewReconc(fdate, tdate)
                    Exit Sub
                End If

                ' The columns are added by hand rather than bound, so only the first two result
                ' columns are shown. Column 0 is a link column, which gives REG_CENTRE values a
                ' clickable look for the drill-down in dataGridView1_CellClick.
                dg = New DataGridView
                Dim CurrencyColumn As New DataGridViewLinkColumn
                With CurrencyColumn
                    .Name = "REG_CENTRE"
                    .HeaderText = "REG_CENTRE"
                End With
                dg.Columns.Insert(0, CurrencyColumn)

                Dim CurrencyColumn1 As New DataGridViewTextBoxColumn
                With CurrencyColumn1
                    .Name = "BAMOUNT"
                    .HeaderText = "Bank_Collection"
                End With
                dg.Columns.Insert(1, CurrencyColumn1)
                dg.ScrollBars = ScrollBars.Vertical
                dg.RowHeadersVisible = False
                dg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                dg.AllowUserToAddRows = False
                dg.AllowUserToDeleteRows = False
                dg.ReadOnly = True
                dg.RowsDefaultCellStyle.BackColor = Color.FromArgb(240, 236, 247)
                dg.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 247, 209)
                Dim sum As Decimal = 0
                For i As Integer = 0 To dtExcelData.Rows.Count - 1
                    ' Raising RowCount one step at a time creates row i before its two cells are
                    ' written. The grid ends with exactly as many rows as the table.
                    dg.RowCount = i + 1
                    dg.Item(0, i).Value = dtExcelData.Rows(i)(0)
                    dg.Item(1, i).Value = dtExcelData.Rows(i)(1)
                    ' The sum is a Decimal, so fractional amounts are kept in the total. A DBNull
                    ' amount cannot be added and throws to the Catch below.
                    sum = sum + dtExcelData.Rows(i)(1)
                Next
                Panel7.Controls.Add(dg)
                dg.Dock = DockStyle.Bottom

                ' The culture is used only for its currency symbol. Digit grouping comes from the
                ' custom format on the next line, not from the culture.
                Dim culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("hi-IN")
                Dim curSymbol As String = culture.NumberFormat.CurrencySymbol
                ' Escaped commas are literal text, so grouping is fixed by position. From the
                ' right there is a group of three, two groups of two and another three, and the
                ' leftmost group takes the rest. A total of 1234567 gives ",,12,34,567" because
                ' the unfilled leading groups still emit their commas. The format has no decimal
                ' point, so any fraction is rounded to a whole number.
                Dim G As String = sum.ToString("##\,###\,##\,##\,##0")
                ' Placeholders that receive no digits still leave their literal commas in front,
                ' so leading commas are stripped. With the example above, ",,12,34,567" becomes
                ' "12,34,567". A total of 0 fills only the final "0" placeholder and shows "0".
                Dim curr As String = G.TrimStart(New Char() {","c})

                ' The label combines the option, the converted range, the symbol-prefixed total
                ' and the grid's row count.
                Label1.Text = MISF.MISFOption & " [" & fdate & " to " & tdate & "] is " + curSymbol + curr + " __ " & dg.RowCount & " row(s)"

            Catch ex As Exception
                ' Some branches set the wait cursor before a call that can throw, so the Catch
                ' restores it before showing the full exception text.
                Me.Cursor = Cursors.Default
                MsgBox(ex.ToString)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reacts only to clicks in column 0 of a data row. A header click arrives with RowIndex -1 and
    ''' is ignored.
    ''' </summary>
    Private Sub dataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellClick
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            If MISF.MISFOption = "OTAT-Cash" Then
                ' Right returns the last two characters of the displayed value, or the whole value
                ' if it is shorter.
                rc = Microsoft.VisualBasic.Right(dg(e.ColumnIndex, e.RowIndex).Value.ToString, 2)
            End If
            ' InStr returns 0 when "Tab" is absent. Tab-Sales and Tab-Collection grids therefore
            ' never open the detail form, while the OTAT and NEFT-Modify grids do.
            If InStr(MISF.MISFOption, "Tab") = 0 Then
                clearpanel22()
                Dim F As New MISFr
                ' TopLevel must be False before a Form can be added to another control's Controls
                ' collection. After clearpanel22 runs, the borderless, fill-docked form takes the
                ' whole right panel of Eform1's SplitContainer2.
                F.TopLevel = False
                Eform1.SplitContainer2.Panel2.Controls.Add(F)
                F.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                F.Dock = DockStyle.Fill
                F.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the whole sales result to a new grid and totals column index 12 by position. It runs
    ''' inside Button1_Click's Try, so an empty result at Rows(0) or a DBNull amount throws into
    ''' that Catch.
    ''' </summary>
    Private Sub TabSales(td1, td2)
        Dim dtExcelData As New DataTable()

        dtExcelData = ExportToExcel2Param(td1, td2, "spf_EdforaSales")
        If InStr(dtExcelData.Rows(0)(0).ToString, "Error") > 0 Then
            MsgBox(Microsoft.VisualBasic.Left(dtExcelData.Rows(0)(0).ToString, InStr(dtExcelData.Rows(0)(0).ToString, " at ")))
            Exit Sub
        End If

        dg = New DataGridView
        dg.ScrollBars = ScrollBars.Vertical
        dg.RowHeadersVisible = False
        dg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dg.AllowUserToAddRows = False
        dg.AllowUserToDeleteRows = False
        dg.ReadOnly = True
        dg.RowsDefaultCellStyle.BackColor = Color.FromArgb(240, 236, 247)
        dg.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 247, 209)
        dg.DataSource = dtExcelData
        Dim sum As Decimal = 0
        For i As Integer = 0 To dtExcelData.Rows.Count - 1
            ' The column is chosen by position, so reordering the procedure's columns changes
            ' which value is summed. A value that cannot convert to Decimal throws.
            sum = sum + dtExcelData.Rows(i)(12)
        Next

        ' The label reads dg.RowCount only after the grid has joined Panel7. A bound grid creates
        ' its rows once it gets a binding context from its parent form.
        Panel7.Controls.Add(dg)
        dg.Dock = DockStyle.Bottom

        Dim culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("hi-IN")
        Dim curSymbol As String = culture.NumberFormat.CurrencySymbol
        Dim G As String = sum.ToString("##\,###\,##\,##\,##0")
        Dim curr As String = G.TrimStart(New Char() {","c})

        Label1.Text = MISF.MISFOption & " [" & td1 & " to " & td2 & "] is " + curSymbol + curr + " __ " & dg.RowCount & " row(s)"
    End Sub
    ''' <summary>
    ''' Follows the same flow as TabSales, but sends the range to enrcheckF as two VarChar(10)
    ''' parameters and totals column index 13. Each yyyy-MM-dd string is exactly ten characters,
    ''' which fits the parameter size.
    ''' </summary>
    Private Sub TabCollection(td1, td2)

        Dim dtParams(1) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2
        Dim dtExcelData As New DataTable

        dtExcelData = enrcheckF("spf_tabCollection", dtParams)
        If InStr(dtExcelData.Rows(0)(0).ToString, "Error") > 0 Then
            MsgBox(Microsoft.VisualBasic.Left(dtExcelData.Rows(0)(0).ToString, InStr(dtExcelData.Rows(0)(0).ToString, " at ")))
            Exit Sub
        End If

        dg = New DataGridView
        dg.ScrollBars = ScrollBars.Vertical
        dg.RowHeadersVisible = False
        dg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dg.AllowUserToAddRows = False
        dg.AllowUserToDeleteRows = False
        dg.ReadOnly = True
        dg.RowsDefaultCellStyle.BackColor = Color.FromArgb(240, 236, 247)
        dg.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 247, 209)
        dg.DataSource = dtExcelData
        Dim sum As Decimal = 0
        For i As Integer = 0 To dtExcelData.Rows.Count - 1
            sum = sum + dtExcelData.Rows(i)(13)

        Next

        Panel7.Controls.Add(dg)
        dg.Dock = DockStyle.Bottom

        Dim culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("hi-IN")
        Dim curSymbol As String = culture.NumberFormat.CurrencySymbol
        Dim G As String = sum.ToString("##\,###\,##\,##\,##0")
        Dim curr As String = G.TrimStart(New Char() {","c})

        Label1.Text = MISF.MISFOption & " [" & td1 & " to " & td2 & "] is " + curSymbol + curr + " __ " & dg.RowCount & " row(s)"
    End Sub
    ''' <summary>
    ''' Fetches PDC status rows with the caller's flag and exports them. Unlike the other export
    ''' methods, it catches fetch failures itself and reports them with a fixed message, so
    ''' Button1_Click's Catch does not see them.
    ''' </summary>
    Private Sub PDCStatus(td1, td2, flag)
        Me.Cursor = Cursors.WaitCursor

        Dim dtParams(2) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2

        dtParams(2) = New SqlClient.SqlParameter("@flag", SqlDbType.VarChar, 10)
        dtParams(2).Direction = ParameterDirection.Input
        dtParams(2).Value = flag
        Dim dt As New DataTable
        Dim ds As New DataSet

        Try
            dt = enrcheckcor("spf_PDCStatus", dtParams)
            ' An empty result shows a message instead of writing a file. The early exit leaves the
            ' wait cursor on, and Button1_Click resets it after this returns.
            If dt.Rows.Count > 0 Then
                ds.Tables.Add(dt)
                ExportDataToExcel(ds, "ExpPDCStatus")
            Else
                MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                Exit Sub
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox("Server is not responding. Contact Contoso Support Team.")
        End Try
    End Sub

    ''' <summary>
    ''' Writes a table to a new Excel workbook through COM automation, one cell at a time. Column
    ''' names go in row 1 and each data row from row 2 on, because Excel cells are 1-based. The
    ''' workbook is saved as FileName.xlsx in the temp folder, replacing any file of that name, then
    ''' opened. The return value reflects only that last step: Fail if Process.Start throws,
    ''' otherwise Success.
    ''' </summary>
    Private Function DisplayData(ByVal dt As Object, ByVal FileName As Object) As String
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWB As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWS As Microsoft.Office.Interop.Excel.Worksheet
        Dim aName As String
        xlApp = New Microsoft.Office.Interop.Excel.Application
        xlWB = xlApp.Workbooks.Add
        xlWS = xlWB.ActiveSheet
        Dim TempCount As Integer = 0

        ' dt is typed Object, so Columns and Rows are resolved late, at run time.
        For Each col As DataColumn In dt.Columns
            TempCount = TempCount + 1

            xlApp.Cells(1, TempCount) = col.ColumnName
        Next
        Dim NewRowCount As Integer = 0
        For Each row1 As DataRow In dt.Rows
            NewRowCount = NewRowCount + 1
            TempCount = 0
            For Each col1 As DataColumn In dt.Columns
                TempCount = TempCount + 1
                xlApp.Cells(NewRowCount + 1, TempCount) = row1(col1.ColumnName)
            Next
        Next


        xlWS.Columns.AutoFit()

        Dim excelPath As String
        excelPath = System.IO.Path.GetTempPath()
        ' GetTempPath ends in a directory separator, so the file name can be appended directly.
        ' The Replace drops a file:\ prefix if one is present.
        excelPath = Replace(excelPath, "file:\", "")

        aName = excelPath + FileName + ".xlsx"
        ' Deleting first means each run replaces the previous file of the same name instead of
        ' colliding with it.
        If File.Exists(aName) Then
            File.Delete(aName)
        End If
        xlWB.SaveAs(aName)
        ' The workbook is closed and the automation instance quit before the saved file is opened
        ' by its path.
        xlWB.Close()
        xlApp.Quit()
        Try
            System.Diagnostics.Process.Start(aName)
            Return "Success"
        Catch ex As Exception


            Return "Fail"

        Finally
            xlWB = Nothing
            xlWB = Nothing
            xlApp = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Uses the same export pattern as PDCStatus with the returns procedure, but has no local Try,
    ''' so a fetch failure goes to Button1_Click's Catch. It disables Button3 and leaves it
    ''' disabled.
    ''' </summary>
    Private Sub PDCStatusRet(td1, td2, flag)

        Button3.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim dtParams(2) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2

        dtParams(2) = New SqlClient.SqlParameter("@flag", SqlDbType.VarChar, 10)
        dtParams(2).Direction = ParameterDirection.Input
        dtParams(2).Value = flag
        Dim dt As New DataTable
        Dim ds As New DataSet
        dt = enrcheckcor("spf_PDCStatusRet", dtParams)
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
            ExportDataToExcel(ds, "PDCStatusRet")
        Else
            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Same pattern for the RR procedure. Button3 stays disabled afterwards, and errors go to the
    ''' caller's Catch.
    ''' </summary>
    Private Sub PDCStatusRR(td1, td2, flag)
        Button3.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim dtParams(2) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2

        dtParams(2) = New SqlClient.SqlParameter("@flag", SqlDbType.VarChar, 10)
        dtParams(2).Direction = ParameterDirection.Input
        dtParams(2).Value = flag
        Dim ds As New DataSet
        Dim dt As New DataTable

        dt = enrcheckcor("spf_PDCStatusRR", dtParams)
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
            ExportDataToExcel(ds, "PDCStatusRR")
        Else
            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Exports the offline collection rows under the fixed name OTATo. The flag is passed through
    ''' as given, and Button1_Click supplies an empty string.
    ''' </summary>
    Private Sub offlinecol(td1, td2, flag)
        Button3.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim dtParams(2) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2

        dtParams(2) = New SqlClient.SqlParameter("@flag", SqlDbType.VarChar, 10)
        dtParams(2).Direction = ParameterDirection.Input
        dtParams(2).Value = flag
        Dim ds As New DataSet
        Dim dt As New DataTable

        dt = enrcheckcor("spf_offlineRcol", dtParams)
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
            ExportDataToExcel(ds, "OTATo")
        Else
            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same flow as offlinecol, but calls the online collection procedure and writes OTATc.
    ''' </summary>
    Private Sub cardcol(td1, td2, flag)
        Button3.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim dtParams(2) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2

        dtParams(2) = New SqlClient.SqlParameter("@flag", SqlDbType.VarChar, 10)
        dtParams(2).Direction = ParameterDirection.Input
        dtParams(2).Value = flag
        Dim ds As New DataSet
        Dim dt As New DataTable

        dt = enrcheckcor("spf_onlineRcol", dtParams)
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
            ExportDataToExcel(ds, "OTATc")
        Else
            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Exports enrollment rows as EnrData, with the same three parameters and no-data handling as
    ''' the other export methods.
    ''' </summary>
    Private Sub EnrReport(td1, td2, flag)

        Button3.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim dtParams(2) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2

        dtParams(2) = New SqlClient.SqlParameter("@flag", SqlDbType.VarChar, 10)
        dtParams(2).Direction = ParameterDirection.Input
        dtParams(2).Value = flag
        Dim ds As New DataSet
        Dim dt As New DataTable

        dt = enrcheckcor("spf_enrreport", dtParams)
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
            ExportDataToExcel(ds, "EnrData")
        Else
            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Exports the transcc procedure's rows as TransCC. Button3 remains disabled on return.
    ''' </summary>
    Private Sub TransCC(td1, td2, flag)

        Button3.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim dtParams(2) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2

        dtParams(2) = New SqlClient.SqlParameter("@flag", SqlDbType.VarChar, 10)
        dtParams(2).Direction = ParameterDirection.Input
        dtParams(2).Value = flag
        Dim ds As New DataSet
        Dim dt As New DataTable

        dt = enrcheckcor("spf_transcc", dtParams)
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
            ExportDataToExcel(ds, "TransCC")
        Else
            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ViewReconc(td1, td2)

        Button3.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim dtParams(1) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2
        Dim ds As New DataSet
        Dim dt As New DataTable

        dt = enrcheckcor("spf_BankRC", dtParams)
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
            ExportDataToExcel(ds, "BankRC")
        Else
            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The only export method that re-enables Button3, and it does so only when rows were found.
    ''' The no-data exit leaves Button3 disabled.
    ''' </summary>
    Private Sub TransPP(td1, td2, flag)
        Dim dtnew As New DataTable

        Button3.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Dim dtParams(2) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2

        dtParams(2) = New SqlClient.SqlParameter("@flag", SqlDbType.VarChar, 10)
        dtParams(2).Direction = ParameterDirection.Input
        dtParams(2).Value = flag
        Dim ds As New DataSet
        Dim dt As New DataTable

        dt = enrcheckcor("spf_transpp", dtParams)
        If dt.Rows.Count > 0 Then
            ds.Tables.Add(dt)
            ExportDataToExcel(ds, "ExpTranspp")
        Else
            MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.Default

        Button3.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Shows the NEFT modification rows in a bound grid, the same way TabCollection does. The label
    ''' carries the range and row count but no amount.
    ''' </summary>
    Private Sub NEFTModify(td1, td2)
        Dim dtParams(1) As SqlClient.SqlParameter
        dtParams(0) = New SqlClient.SqlParameter("@startdate", SqlDbType.VarChar, 10)
        dtParams(0).Direction = ParameterDirection.Input
        dtParams(0).Value = td1
        dtParams(1) = New SqlClient.SqlParameter("@enddate", SqlDbType.VarChar, 10)
        dtParams(1).Direction = ParameterDirection.Input
        dtParams(1).Value = td2
        Dim dtExcelData As New DataTable

        dtExcelData = enrcheckF("spf_neftmodifydetails", dtParams)
        If InStr(dtExcelData.Rows(0)(0).ToString, "Error") > 0 Then
            MsgBox(Microsoft.VisualBasic.Left(dtExcelData.Rows(0)(0).ToString, InStr(dtExcelData.Rows(0)(0).ToString, " at ")))
            Exit Sub
        End If

        dg = New DataGridView
        dg.ScrollBars = ScrollBars.Vertical
        dg.RowHeadersVisible = False
        dg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dg.AllowUserToAddRows = False
        dg.AllowUserToDeleteRows = False
        dg.ReadOnly = True
        dg.RowsDefaultCellStyle.BackColor = Color.FromArgb(240, 236, 247)
        dg.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 247, 209)
        dg.DataSource = dtExcelData
        Dim sum As Integer = 0
        For i As Integer = 0 To dtExcelData.Rows.Count - 1

        Next

        Panel7.Controls.Add(dg)
        dg.Dock = DockStyle.Bottom

        Dim culture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("hi-IN")
        Dim curSymbol As String = culture.NumberFormat.CurrencySymbol
        Dim G As String = sum.ToString("##\,###\,##\,##\,###")
        Dim curr As String = G.TrimStart(New Char() {","c})

        Label1.Text = MISF.MISFOption & " [" & td1 & " to " & td2 & "] is " + " __ " & dg.RowCount & " row(s)"
    End Sub
    ''' <summary>
    ''' Writes the DataSet through ExcelExportJ.ExcelExport to FileName.xlsx in the temp folder and
    ''' opens it with its associated program. The name is fixed per report, so each run replaces the
    ''' last. Any failure, such as a delete blocked because the file is still open, is shown with an
    ''' Exc: prefix and not rethrown.
    ''' </summary>
    Private Sub ExportDataToExcel(ByVal dss As DataSet, ByVal FileName As String)
        Dim timeStamp As String = DateTime.Now.ToString("ddMMyyyyHHmmss")
        Dim objExcelExport As New ExcelExportJ.ExcelExport()
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim excelPath, excelFile As String
            excelPath = System.IO.Path.GetTempPath()
            excelPath = Replace(excelPath, "file:\", "")
            excelFile = excelPath & FileName & ".xlsx"
            If File.Exists(excelFile) Then
                File.Delete(excelFile)
            End If
            objExcelExport.ExportToExcel(dss, excelFile)
            System.Diagnostics.Process.Start(excelFile)
        Catch exp As Exception
            MsgBox("Exc:" & exp.Message.ToString())
        Finally
        End Try
        ' Reached on every path because the Catch does not return, so the cursor is always
        ' restored here.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MISF1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Shows the chosen option before any report has run. Button1_Click later replaces it with
        ' the range, total and row count.
        Label1.Text = MISF.MISFOption
    End Sub


    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        ' ddMMyyyy doubles as a placeholder hint. It is cleared on entry and put back on leave
        ' whenever the box is blank, so an idle box is never empty.
        If t_date1.Text = "ddMMyyyy" Then t_date1.Text = ""
    End Sub
    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then t_date1.Text = "ddMMyyyy"
    End Sub
    Private Sub t_date2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.GotFocus
        If t_date2.Text = "ddMMyyyy" Then t_date2.Text = ""
    End Sub
    Private Sub t_date2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then t_date2.Text = "ddMMyyyy"
    End Sub
    ''' <summary>
    ''' Opens an existing .xls for the current option from a fixed subfolder of the temp directory.
    ''' Nothing is generated here.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim file = System.IO.Path.GetTempPath()
        Dim excelFile As String = ""

        If MISF.MISFOption = "PDCStatus-I" Then
            Try

                file = Replace(file, "file:\", "")
                excelFile = file & "ContosoFTP\Pdcstatusc.xls"

            Catch ex As Exception
                MsgBox("File create Error")
            End Try
            Me.Cursor = Cursors.Default
        ElseIf MISF.MISFOption = "PDCStatusRet-I" Then
            Try

                file = Replace(file, "file:\", "")
                excelFile = file & "ContosoFTP\Pdcstatusr.xls"

            Catch ex As Exception
                MsgBox("File create Error")
            End Try
            Me.Cursor = Cursors.Default

        ElseIf MISF.MISFOption = "PDCStatusRR-I" Then
            Try

                file = Replace(file, "file:\", "")
                excelFile = file & "ContosoFTP\Pdcstatusrr.xls"

            Catch ex As Exception
                MsgBox("File create Error")
            End Try
            Me.Cursor = Cursors.Default
        ElseIf MISF.MISFOption = "OTATo" Then
            Try

                file = Replace(file, "file:\", "")
                excelFile = file & "ContosoFTP\offlinercol.xls"

            Catch ex As Exception
                MsgBox("File create Error")
            End Try
            Me.Cursor = Cursors.Default
        ElseIf MISF.MISFOption = "OTATc" Then
            Try

                file = Replace(file, "file:\", "")
                excelFile = file & "ContosoFTP\onlinercol.xls"

            Catch ex As Exception
                MsgBox("File create Error")
            End Try
            Me.Cursor = Cursors.Default
        ElseIf MISF.MISFOption = "EnrData" Then
            Try

                file = Replace(file, "file:\", "")
                excelFile = file & "ContosoFTP\enrollmentr.xls"

            Catch ex As Exception
                MsgBox("File create Error")
            End Try
            Me.Cursor = Cursors.Default
        ElseIf MISF.MISFOption = "transCC" Then
            Try

                file = Replace(file, "file:\", "")
                excelFile = file & "ContosoFTP\transcc.xls"

            Catch ex As Exception
                MsgBox("File create Error")
            End Try
            Me.Cursor = Cursors.Default
        ElseIf MISF.MISFOption = "transPP" Then
            Try

                file = Replace(file, "file:\", "")
                excelFile = file & "ContosoFTP\transpp.xls"

            Catch ex As Exception
                MsgBox("File create Error")
            End Try
            Me.Cursor = Cursors.Default
        ElseIf MISF.MISFOption = "View Reconc" Then
            Try

                file = Replace(file, "file:\", "")
                excelFile = file & "ContosoFTP\bankRC.xls"

            Catch ex As Exception
                MsgBox("File create Error")
            End Try
            Me.Cursor = Cursors.Default
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            ' An option with no branch above leaves excelFile empty. FileExists returns False for
            ' that, so the user gets File not ready instead of a Process.Start call.
            If My.Computer.FileSystem.FileExists(excelFile) Then
                System.Diagnostics.Process.Start(excelFile)
            Else
                MsgBox("File not ready")
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

End Class
