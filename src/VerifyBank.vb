' Loads bank transaction rows for a chosen set of pickup codes, a creation-date range, data flags
' and an optional filter value into a grid, lets the user re-key or approve single rows, and
' exports the same query to an Excel workbook. On load, the study list is filled according to the
' user's rights. Changing the study checks or either date rebuilds the comma-separated pickup list
' and reloads the data-flag choices from sp_readdataflag. Leaving the data-flag list builds the
' flag string. The four form-level strings carry these selections from the handlers that set them
' to Button10 and the export link, which both query through fillins.
Imports System.Data.SqlClient
Imports System.IO
Public Class VerifyBank
    ''' <summary>
    ''' Comma-separated text taken after the "$" of each study item; set only when clstudy loses
    ''' focus or a date picker changes, and empty until then.
    ''' </summary>
    Dim pickups = ""
    ''' <summary>
    ''' Checked data-flag texts run together, cleared whenever the data-flag list is reloaded.
    ''' </summary>
    Dim dataflags = ""
    ''' <summary>
    ''' Name of the chosen filter column; only tested for being non-empty, since fillins receives
    ''' the value but not the column name.
    ''' </summary>
    Dim filters = ""
    Dim fvalue = ""

    ''' <summary>
    ''' Rebuilds the study list so it always starts with "00$DIRECT"; further items come from the
    ''' first column of a stored-procedure result, and only when ACTYPE contains "L2A" or "L3".
    ''' </summary>
    Private Sub ereportrightscheck()
        clstudy.Items.Clear()
        clstudy.Items.Add("00$DIRECT")
        If InStr(ACTYPE, "L2A") > 0 Or InStr(ACTYPE, "L3") > 0 Then
            ' User codes 10001 and 10002, or a CENTRES value of "*", take sp_verify1 with no
            ' parameters; every other user gets sp_verify2 restricted to CENTRES.
            If DEFAULTUSER.Split("-")(0) = "10001" Or CENTRES = "*" Or DEFAULTUSER.Split("-")(0) = "10002" Then

                Dim ds3 = enrcheck1("sp_verify1")
                If ds3.Rows.Count > 0 Then
                    For i As Int16 = 0 To ds3.Rows.Count - 1
                        clstudy.Items.Add(ds3.Rows(i).Item(0).ToString)
                    Next
                End If
            Else

                Dim studyp(0) As SqlParameter
                studyp(0) = New SqlParameter("@study", SqlDbType.VarChar, 20)
                studyp(0).Direction = ParameterDirection.Input
                studyp(0).Value = CENTRES
                Dim dt1 As DataTable
                dt1 = enrcheck("sp_verify2", studyp)
                If dt1.Rows.Count > 0 Then
                    For i As Int16 = 0 To dt1.Rows.Count - 1
                        clstudy.Items.Add(dt1.Rows(i).Item(0).ToString)
                    Next
                End If
            End If
        End If

    End Sub

    Private Sub VerifyBank_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The filter choices are fixed names, and the study list is built afterwards so that it
        ' exists before any focus or date event reads it.
        clfilter.Items.Clear()
        clfilter.Items.Add("Enrollmentno")
        clfilter.Items.Add("Instrument ID")
        clfilter.Items.Add("Slipno")
        clfilter.Items.Add("CRDATE")
        clfilter.Items.Add("INSADDITIONALINFORMATION1")
        ereportrightscheck()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds pickups from the studies, for example checked items "00$DIRECT" and "05$XYZ" give
    ''' "DIRECT,XYZ"; an item with no "$" makes the index 1 lookup throw.
    ''' </summary>
    Private Sub clstudy_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles clstudy.LostFocus
        pickups = ""
        ' Nothing checked means every listed study is used, not none.
        If clstudy.CheckedItems.Count = 0 Then
            For i = 0 To clstudy.Items.Count - 1
                Dim s = clstudy.Items(i).ToString().Split("$")
                pickups = pickups & s(1) & ","
            Next
        Else
            For i = 0 To clstudy.CheckedItems.Count - 1
                Dim s = clstudy.CheckedItems(i).ToString().Split("$")
                pickups = pickups & s(1) & ","
            Next
        End If
        ' Removes the trailing comma added after the last code.
        pickups = pickups.ToString().TrimEnd(",")
        ' With an empty list the data-flag choices are left as they were.
        If pickups <> "" Then
            Dim dt1, dt2 As String
            dt1 = Convert.ToDateTime(crdate1.Value).ToString("yyyy-MM-dd")
            dt2 = Convert.ToDateTime(crdate2.Value).ToString("yyyy-MM-dd")
            ' Dates go to the procedure as year-month-day text, and the first column of each
            ' returned row becomes a data-flag choice.
            Dim dt3 = fread(dt1, dt2, pickups)
            cltype.Items.Clear()
            For i = 0 To dt3.Rows.Count - 1
                cltype.Items.Add(dt3.Rows(i).Item(0))
            Next
            ' Any earlier flag selection is dropped because the list it referred to was just
            ' rebuilt.
            dataflags = ""
        End If
    End Sub
    ''' <summary>
    ''' Wraps sp_readdataflag; parameter types are inferred by SqlParameter from the string values
    ''' passed in.
    ''' </summary>
    Private Function fread(ByVal dt1, ByVal dt2, ByVal p) As DataTable
        Dim dt As New DataTable
        Dim osp(2) As SqlParameter

        osp(0) = New SqlParameter("@date1", dt1)
        osp(1) = New SqlParameter("@date2", dt2)
        osp(2) = New SqlParameter("@pic", p)
        dt = enrcheck("sp_readdataflag", osp)
        fread = dt
    End Function

    ''' <summary>
    ''' Same pickup and data-flag rebuild as clstudy_LostFocus, run when the start date changes so
    ''' the flag list matches the new range.
    ''' </summary>
    Private Sub crdate1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crdate1.ValueChanged
        pickups = ""
        If clstudy.CheckedItems.Count = 0 Then
            For i = 0 To clstudy.Items.Count - 1
                Dim s = clstudy.Items(i).ToString().Split("$")
                pickups = pickups & s(1) & ","
            Next
        Else
            For i = 0 To clstudy.CheckedItems.Count - 1
                Dim s = clstudy.CheckedItems(i).ToString().Split("$")
                pickups = pickups & s(1) & ","
            Next
        End If
        pickups = pickups.ToString().TrimEnd(",")
        If pickups <> "" Then
            Dim dt1, dt2 As String
            dt1 = Convert.ToDateTime(crdate1.Value).ToString("yyyy-MM-dd")
            dt2 = Convert.ToDateTime(crdate2.Value).ToString("yyyy-MM-dd")
            Dim dt3 = fread(dt1, dt2, pickups)
            cltype.Items.Clear()
            For i = 0 To dt3.Rows.Count - 1
                cltype.Items.Add(dt3.Rows(i).Item(0))
            Next
            dataflags = ""
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild again for a change to the end date.
    ''' </summary>
    Private Sub crdate2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crdate2.ValueChanged
        pickups = ""
        If clstudy.CheckedItems.Count = 0 Then
            For i = 0 To clstudy.Items.Count - 1
                Dim s = clstudy.Items(i).ToString().Split("$")
                pickups = pickups & s(1) & ","
            Next
        Else
            For i = 0 To clstudy.CheckedItems.Count - 1
                Dim s = clstudy.CheckedItems(i).ToString().Split("$")
                pickups = pickups & s(1) & ","
            Next
        End If
        pickups = pickups.ToString().TrimEnd(",")
        If pickups <> "" Then
            Dim dt1, dt2 As String
            dt1 = Convert.ToDateTime(crdate1.Value).ToString("yyyy-MM-dd")
            dt2 = Convert.ToDateTime(crdate2.Value).ToString("yyyy-MM-dd")
            Dim dt3 = fread(dt1, dt2, pickups)
            cltype.Items.Clear()
            For i = 0 To dt3.Rows.Count - 1
                cltype.Items.Add(dt3.Rows(i).Item(0))
            Next
            dataflags = ""
        End If
    End Sub


    ''' <summary>
    ''' Concatenates the checked flag texts with no separator between them; with none checked
    ''' dataflags stays empty.
    ''' </summary>
    Private Sub cltype_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cltype.LostFocus
        dataflags = ""
        If cltype.CheckedItems.Count = 0 Then
        Else
            For i = 0 To cltype.CheckedItems.Count - 1
                dataflags = dataflags & cltype.CheckedItems(i).ToString
            Next
        End If
        ' Removes commas only at the end of the joined text.
        dataflags = dataflags.ToString.TrimEnd(",")
    End Sub

    ''' <summary>
    ''' Picking a filter column enables the value box and switches it to black text.
    ''' </summary>
    Private Sub clfilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clfilter.SelectedIndexChanged
        filters = clfilter.SelectedItem
        teno.Enabled = True
        teno.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Clears the grid, resolves the filter value and flags, queries through fillins, then adds a
    ''' link column that labels each row by its approval code.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Label6.Text = ""
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        DataGridView1.Refresh()
        Dim dthint As DataTable

        ' When a filter column is chosen and real text is typed, fvalue takes it; with no filter
        ' chosen fvalue keeps whatever it held before.
        If Trim(teno.Text) <> "Enter Filter Value" Then
            If filters <> "" Then
                fvalue = Trim(teno.Text)
            End If
        Else
            fvalue = ""
        End If
        If pickups = "" Then
            pickups = ""
        End If

        ' A flag text of "NULL" padded with six spaces is sent as plain "NULL"; any other value is
        ' sent unchanged.
        If dataflags = "" Then
            dataflags = ""
        ElseIf dataflags = "NULL      " Then
            dataflags = "NULL"

        End If
        Me.Cursor = Cursors.WaitCursor
        dthint = fillins(dataflags, fvalue, pickups)
        Me.Cursor = Cursors.Default
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.DataSource = CType(dthint, DataTable)
        ' Inserting the link at index 0 moves every bound column one place right, so grid column
        ' 72 holds table column 71.
        Dim dc As New DataGridViewLinkColumn()
        Me.DataGridView1.Columns.Insert(0, dc)

        ' Rows whose column 72 equals "Manual" in any case get "Click to Edit"; text containing
        ' "Approval" gets an approve or edit label; other rows keep an empty link cell.
        For i = 0 To DataGridView1.RowCount - 1
            If UCase(Trim(DataGridView1.Item(72, i).Value.ToString())) = UCase("Manual") Then
                DataGridView1.Item(0, i).Value = "Click to Edit"
            ElseIf InStr(UCase(Trim(DataGridView1.Item(72, i).Value.ToString())), UCase("Approval")) > 0 Then
                ' "Click to Approve" needs more than nine study entries, for example "00$DIRECT"
                ' plus nine returned studies gives ten and qualifies, while eight returned gives
                ' nine and falls back to edit.
                If clstudy.Items.Count > 9 Then
                    DataGridView1.Item(0, i).Value = "Click to Approve"
                Else
                    DataGridView1.Item(0, i).Value = "Click to Edit"
                End If

            End If
        Next

        Label6.Text = "Total number of records found is " & dthint.Rows.Count

    End Sub
    ''' <summary>
    ''' Runs readaxisbtxn with both dates read from the pickers as year-month-day text, plus the
    ''' flag, filter value and pickup strings, all as varchar.
    ''' </summary>
    Private Function fillins(ByVal df, ByVal f, ByVal p) As DataTable
        Dim osp(4) As SqlParameter
        osp(0) = New SqlParameter("@crdate1", SqlDbType.VarChar)
        osp(0).Value = Convert.ToDateTime(crdate1.Value).ToString("yyyy-MM-dd")
        osp(1) = New SqlParameter("@crdate2", SqlDbType.VarChar)
        osp(1).Value = Convert.ToDateTime(crdate2.Value).ToString("yyyy-MM-dd")
        osp(2) = New SqlParameter("@dataflag", SqlDbType.VarChar)
        osp(2).Value = df
        osp(3) = New SqlParameter("@filter", SqlDbType.VarChar)
        osp(3).Value = f
        osp(4) = New SqlParameter("@pickups", SqlDbType.VarChar)
        osp(4).Value = p
        Dim dt4 As New DataTable
        Me.Cursor = Cursors.WaitCursor
        dt4 = enrcheck2("readaxisbtxn", osp)
        Me.Cursor = Cursors.Default
        fillins = dt4
    End Function

    ''' <summary>
    ''' Reapplies the row labels before acting, so the label read from column 0 of the clicked row
    ''' reflects its current approval code.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        For i = 0 To DataGridView1.RowCount - 1
            If UCase(Trim(DataGridView1.Item(72, i).Value.ToString())) = UCase("Manual") Then
                DataGridView1.Item(0, i).Value = "Click to Edit"
            ElseIf InStr(UCase(Trim(DataGridView1.Item(72, i).Value.ToString())), UCase("Approval")) > 0 Then
                If clstudy.Items.Count > 9 Then
                    DataGridView1.Item(0, i).Value = "Click to Approve"
                Else
                    DataGridView1.Item(0, i).Value = "Click to Edit"
                End If
            End If
        Next

        ' Only clicks in the link column do anything.
        If e.ColumnIndex = 0 Then
            If DataGridView1.Item(0, e.RowIndex).Value = "Click to Edit" Then
                ' A cancelled InputBox returns empty text, which the next check turns into no
                ' action.
                Dim result As String = InputBox("Instrument ID to update ", "Instrument ID in MIS & Sovereign Different")
                If Trim(result) <> "" Then

                    Dim sp(4) As SqlParameter
                    Dim dt As New DataTable

                    sp(0) = New SqlParameter("@Approvalcode", SqlDbType.VarChar, 50)
                    sp(0).Value = "Manual"
                    sp(1) = New SqlParameter("@AxisbTxnId", SqlDbType.VarChar, 100)
                    ' Grid column 73 supplies the transaction id that identifies the row to
                    ' AxisBMatch_Approvals.
                    sp(1).Value = DataGridView1.Item(73, e.RowIndex).Value.ToString()

                    sp(2) = New SqlParameter("@ManualRemarks", SqlDbType.VarChar, 100)
                    sp(2).Value = DBNull.Value
                    sp(3) = New SqlParameter("@login", SqlDbType.VarChar, 100)
                    sp(3).Value = DEFAULTUSER
                    sp(4) = New SqlParameter("@RevisedInstrumentid", SqlDbType.VarChar, 100)
                    sp(4).Value = Trim(result)

                    ' A failed update shows a message and leaves the grid as it is; a success is
                    ' not reloaded into the grid.
                    Try
                        dt = enrcheck2("AxisBMatch_Approvals", sp)
                        MsgBox("Updated")
                    Catch ex As Exception
                        MsgBox("Error in updating new Instrument ID")
                        Exit Sub
                    End Try

                End If

            ElseIf DataGridView1.Item(0, e.RowIndex).Value = "Click to Approve" Then
                ' Approval is limited to these logins: the user id before the "-" in DEFAULTUSER
                ' must be one of these codes.
                If DEFAULTUSER.Split("-")(0) = "10001" Or DEFAULTUSER.Split("-")(0) = "10002" Or DEFAULTUSER.Split("-")(0) = "10003" Or DEFAULTUSER.Split("-")(0) = "10004" Then
                    ' Approval remarks are mandatory; blank or cancelled input stops here.
                    Dim result As String = InputBox("Please enter the Approval remarks", "Approval Remark")
                    If Trim(result) <> "" Then

                        Dim sp(4) As SqlParameter

                        sp(0) = New SqlParameter("@Approvalcode", SqlDbType.VarChar, 50)
                        ' The approval code passed on is the row's own column 72 text, not the
                        ' fixed "Manual" used by the edit path.
                        sp(0).Value = DataGridView1.Item(72, e.RowIndex).Value.ToString()
                        sp(1) = New SqlParameter("@AxisbTxnId", SqlDbType.VarChar, 100)
                        sp(1).Value = DataGridView1.Item(73, e.RowIndex).Value.ToString()
                        sp(2) = New SqlParameter("@ManualRemarks", SqlDbType.VarChar, 100)
                        sp(2).Value = Trim(result)
                        sp(3) = New SqlParameter("@login", SqlDbType.VarChar, 100)
                        sp(3).Value = DEFAULTUSER

                        Dim sp1(0) As SqlParameter

                        sp1(0) = New SqlParameter("@ains1", SqlDbType.VarChar, 20)
                        ' Grid column 55 is the key sent to sp_getdbsseq to look up the revised
                        ' instrument id.
                        sp1(0).Value = DataGridView1.Item(55, e.RowIndex).Value.ToString()
                        Dim dt1 As New DataTable
                        Try
                            dt1 = enrcheck2("sp_getdbsseq", sp1)
                        Catch ex As Exception
                            MsgBox("Error, In gettting instrumentid, Please try again")
                            Exit Sub
                        End Try


                        sp(4) = New SqlParameter("@RevisedInstrumentid", SqlDbType.VarChar, 100)
                        ' Only the first cell of the first returned row is used; no row or an
                        ' empty value ends the approval before any update is attempted.
                        If dt1.Rows.Count > 0 AndAlso dt1.Rows(0).Item(0).ToString <> "" Then
                            sp(4).Value = Trim(dt1.Rows(0).Item(0).ToString)
                        Else
                            MsgBox("Unable to match dbs sequence")
                            Exit Sub
                        End If


                        Dim dt As New DataTable
                        Try
                            ' Same procedure as the edit path, here with the looked-up id and the
                            ' typed remarks.
                            dt = enrcheck2("[AxisBMatch_Approvals]", sp)
                            MsgBox("Updated")
                        Catch ex As Exception
                            MsgBox("Error, Please try again")
                        End Try


                    End If
                Else
                    MsgBox("Please contact Sovereign Team")
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Exports by rerunning fillins with the current selections rather than reading the grid, so
    ''' the file matches the query, not any edits made on screen.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If DataGridView1.RowCount > 0 Then

            Dim FileName As String = My.Settings.DDrive & "\AxisTransaction.xls"
            'create an instance of the excel app.
            Dim myapp As Microsoft.Office.Interop.Excel.Application
            Dim myWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
            Dim myWorkBook As Microsoft.Office.Interop.Excel.Workbook
            Dim columnHeader As DataColumn
            Dim row As DataRow
            Dim ctrlrow, ctrlcol As Integer
            Dim COrow As Integer = 0
            If filters <> "" AndAlso Trim(teno.Text) <> "Enter Filter Value" Then
                fvalue = Trim(teno.Text)
            Else
                fvalue = ""
            End If
            If pickups = "" Then
                pickups = ""
            End If

            ' Unlike Button10, the padded "NULL" flag is passed through without conversion.
            If dataflags = "" Then
                dataflags = ""
            End If
            Dim dt4 As DataTable
            dt4 = fillins(dataflags, fvalue, pickups)
            DataGridView1.AllowUserToAddRows = False

            Dim ExcelGuid As New Guid("00024500-0000-0000-C000-000000000046")
            'Create the instance
            myapp = New Microsoft.Office.Interop.Excel.Application()
            Try
            myWorkBook = myapp.Workbooks.Add()

            myWorkSheet = myWorkBook.ActiveSheet()

            myWorkSheet.Activate()
            ctrlcol = 0
            ctrlrow = 0

            ' Headers go to row 1 of the active sheet, one column per DataTable column in table
            ' order.
            For Each columnHeader In dt4.Columns
                'puts the table column names out as the column header for each col.
                'increment the ctrlcol var each time you add a col
                ctrlcol += 1
                myapp.Cells(1, ctrlcol) = columnHeader.ColumnName
                'will make the headerrow of the sheet bold
                myapp.Rows(1, Type.Missing).Font.Bold = True
            Next 'done with headers
            ' now fill in the rows of sheet.


            Dim cnt As Integer = 0
            Dim Tcount As Integer = 0
            ' At most 50000 data rows fit on the first sheet; for example 70000 rows put 50000
            ' there and set COrow so the remaining 20000 go to a second sheet.
            If dt4.Rows.Count > 50000 Then
                Tcount = 50000
                COrow = 1
            Else
                Tcount = dt4.Rows.Count
            End If
            For i As Integer = 0 To Tcount - 1
                cnt = cnt + 1
                ctrlcol = 0
                For Each column As DataColumn In dt4.Columns
                    ctrlcol += 1

                    ' The leading apostrophe makes Excel store each value as text; cnt + 1 leaves
                    ' row 1 for the headers.
                    myapp.Cells(cnt + 1, ctrlcol) = "'" & dt4.Rows(i).Item(column.ColumnName)
                Next
            Next

            myWorkSheet.Columns.AutoFit()
            ' The second sheet restarts cnt at 0, so its data also begins on row 2 under its own
            ' header row, and it takes every row from index 50000 onward however many there are.
            If COrow = 1 Then
                cnt = 0
                ctrlcol = 0
                ' A new sheet is added after the existing ones. Activating it matters because
                ' myapp.Cells writes to whichever sheet is active.
                myWorkSheet = myWorkBook.Sheets.Add(After:=myWorkBook.Sheets(myWorkBook.Sheets.Count))
                myWorkSheet.Activate()

                For Each columnHeader In dt4.Columns
                    'puts the table column names out as the column header for each col.
                    'increment the ctrlcol var each time you add a col
                    ctrlcol += 1
                    myapp.Cells(1, ctrlcol) = columnHeader.ColumnName
                    'will make the headerrow of the sheet bold
                    myapp.Rows(1, Type.Missing).Font.Bold = True
                Next 'done with headers
                ' now fill in the rows of sheet.

                For i As Integer = Tcount To dt4.Rows.Count - 1
                    cnt = cnt + 1
                    ctrlcol = 0
                    For Each column As DataColumn In dt4.Columns
                        ctrlcol += 1
                        myapp.Cells(cnt + 1, ctrlcol) = "'" & dt4.Rows(i).Item(column.ColumnName)
                    Next
                Next

                myWorkSheet.Columns.AutoFit()
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim Blank As Boolean
            Blank = False
            ' Opens and closes the default path under My.Settings.DDrive for writing, which
            ' creates the file if absent; any error here is ignored.
            Try
                'from System.IO
                Dim oFileStream As System.IO.FileStream
                oFileStream = System.IO.File.OpenWrite(FileName)
                oFileStream.Close()
            Catch ex As Exception
                Blank = False
            End Try
            Me.Cursor = Cursors.Default

            With SaveFileDialog1

                ' On OK an existing file at the chosen path is deleted first, the workbook is
                ' saved there, reopened, and Excel is shown to the user.
                If .ShowDialog = DialogResult.OK Then

                    FileName = .FileName
                    If System.IO.File.Exists(FileName) = True Then System.IO.File.Delete(FileName)

                    myWorkBook.SaveAs(FileName)
                    myapp.Workbooks.Open(FileName)
                    myapp.Visible = True

                Else
                    ' On cancel Excel is closed without prompting to save and its COM object is
                    ' released.
                    myapp.DisplayAlerts = False
                    myapp.Quit()
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(myapp)
                End If
            End With
            Catch ex As Exception
                ' Any failure while building or saving closes Excel silently and releases it
                ' before the exception is rethrown to the caller.
                myapp.DisplayAlerts = False
                myapp.Quit()
                System.Runtime.InteropServices.Marshal.ReleaseComObject(myapp)
                Throw
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Clears the placeholder text so the user types into an empty box.
    ''' </summary>
    Private Sub teno_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles teno.GotFocus
        If Trim(teno.Text) = "" Or Trim(teno.Text) = "Enter Filter Value" Then
            teno.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Restores the placeholder when the box is left empty, which Button10 and the export treat as
    ''' no filter value.
    ''' </summary>
    Private Sub teno_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles teno.LostFocus
        If Trim(teno.Text) = "" Or Trim(teno.Text) = "Enter Filter Value" Then
            teno.Text = "Enter Filter Value"
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the link labels on every paint, using the same rules as Button10, so each row's
    ''' label follows its current column 72 text.
    ''' </summary>
    Private Sub DataGridView1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DataGridView1.Paint
        For i = 0 To DataGridView1.RowCount - 1
            If UCase(Trim(DataGridView1.Item(72, i).Value.ToString())) = UCase("Manual") Then
                DataGridView1.Item(0, i).Value = "Click to Edit"
            ElseIf InStr(UCase(Trim(DataGridView1.Item(72, i).Value.ToString())), UCase("Approval")) > 0 Then
                If clstudy.Items.Count > 9 Then
                    DataGridView1.Item(0, i).Value = "Click to Approve"
                Else
                    DataGridView1.Item(0, i).Value = "Click to Edit"
                End If
            End If
        Next

    End Sub
End Class
