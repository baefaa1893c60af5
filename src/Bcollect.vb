' Shows one of two database reports for a date range typed as ddMMyyyy, and can export the loaded
' report to a file and open it. Button2 and Button4 turn the dates into yyyy-MM-dd strings and
' pass them as @startdate/@enddate to a stored procedure through global1.enrcheck2. Each also sets
' the shared field butt, which tells B_proceed and Button3 which report is current. B_proceed runs
' that procedure again and writes the result as tab-separated text to a file in the temp folder.
' Only then does it enable Button3, which opens that file. For the missingneft report, a button
' column lets the user import one row by its Req_id.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class Bcollect
    ''' <summary>
    ''' Holds 0 until Button2 or Button4 is clicked. After that it is 1 for sp_BankReconcilation_J
    ''' and Bconcile.xls, or 2 for missingneft and MisgNEFT.xls. At 0, B_proceed returns without
    ''' exporting, and Button3 has no file path to open.
    ''' </summary>
    Dim butt = 0
    ''' <summary>
    ''' The box holds the placeholder text "ddMMyyyy" when empty. Focus clears it so the user types
    ''' into a blank box, and LostFocus puts it back if the box is left blank.
    ''' </summary>
    Private Sub t_date1_GotFocus(sender As Object, e As System.EventArgs) Handles t_date1.GotFocus
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub
    Private Sub t_date1_LostFocus(sender As Object, e As System.EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date1_TextChanged(sender As System.Object, e As System.EventArgs) Handles t_date1.TextChanged

    End Sub
    Private Sub t_date2_GotFocus(sender As Object, e As System.EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub
    Private Sub t_date2_LostFocus(sender As Object, e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Button3 is disabled first and re-enabled only after the export file is fully written. Every
    ''' early Return leaves it disabled, so the user cannot open a stale or half-written file.
    ''' </summary>
    Private Sub B_proceed_Click(sender As System.Object, e As System.EventArgs) Handles B_proceed.Click
        Button3.Enabled = False
        Dim en0 = ""
        Dim en1 = ""
        Dim dtt As New DataTable
        Dim sw As System.IO.StreamWriter = Nothing
        ' The test uses the untrimmed text, and the placeholder counts as non-empty. So a box
        ' still showing "ddMMyyyy" reaches ParseExact, fails, and shows the conversion message. If
        ' either box is truly empty, both en0 and en1 stay "" and are sent as empty strings.
        If (t_date1.Text <> "" And t_date2.Text <> "") Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    Dim date1 As Date = Date.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    ' The Date is only reformatted. For example, "05032024" parses as 5 March 2024
                    ' and becomes "2024-03-05", which is ten characters and fits the VarChar(10)
                    ' parameters.
                    Dim date2 As Date = Convert.ToDateTime(date1)
                    en0 = date2.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Return
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim date1 As Date = Date.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim date2 As Date = Convert.ToDateTime(date1)
                    en1 = date2.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Return
                End Try
            End If
        End If
        ' The upper bound is 1, so the array holds two parameters: start date at 0 and end date at
        ' 1.
        Dim sqlParameter0(1) As SqlParameter
        sqlParameter0(0) = New SqlParameter("@startdate", SqlDbType.VarChar, 10)
        sqlParameter0(0).Direction = ParameterDirection.Input
        sqlParameter0(0).Value = en0
        sqlParameter0(1) = New SqlParameter("@enddate", SqlDbType.VarChar, 10)
        sqlParameter0(1).Direction = ParameterDirection.Input
        sqlParameter0(1).Value = en1

        Try
            ' The export re-queries rather than reading the grid. The file therefore reflects the
            ' current date boxes, even if they changed after the grid was loaded.
            If butt = 1 Then
                dtt = global1.enrcheck2("sp_BankReconcilation_J", sqlParameter0)
            ElseIf butt = 2 Then
                dtt = global1.enrcheck2("missingneft", sqlParameter0)
            Else
                Return
            End If
            DataGridView1.DataSource = dtt
        Catch vdfvd As Exception
            MsgBox("Fill Table Error")
            Return
        End Try
        ' Any "file:\" prefix is stripped so the result can be used as a plain folder path for the
        ' file name.
        Dim mypath = System.IO.Path.GetTempPath
        mypath = Replace(mypath, "file:\", "")
        Try
        If butt = 1 Then
            sw = New System.IO.StreamWriter(mypath & "Bconcile.xls")
        ElseIf butt = 2 Then
            sw = New System.IO.StreamWriter(mypath & "MisgNEFT.xls")
        End If
        Dim intArrRowIndex As Integer
        Dim intArrColitem As Integer
        '*************To print Column Header**************
        For intArrRowIndex = 0 To dtt.Columns.Count - 1
            sw.Write(dtt.Columns(intArrRowIndex).ToString.ToUpper + vbTab)
        Next
        sw.WriteLine()
        '*************To print Column Header over *******
        '*************Now to print DataGridView1 row one by one********
        For intArrRowIndex = 0 To dtt.Rows.Count - 1
            For intArrColitem = 0 To dtt.Columns.Count - 1
                ' Database nulls arrive as DBNull, not Nothing, so they take the first branch.
                ' Convert.ToString turns DBNull into an empty string, so either way the cell is
                ' left blank between tabs.
                If dtt.Rows(intArrRowIndex)(intArrColitem) Is Nothing = False Then
                    sw.Write(Convert.ToString(dtt.Rows(intArrRowIndex)(intArrColitem)) + vbTab)
                Else
                    sw.Write(vbTab)
                End If
            Next
            sw.WriteLine()
        Next
        Catch ioe As Exception
            MsgBox(ioe.Message)
            Return
        Finally
            ' The writer is closed on both success and failure, which flushes what was written and
            ' releases the file for Button3 to open.
            If sw IsNot Nothing Then sw.Close()
        End Try
        Button3.Enabled = True
    End Sub

    ''' <summary>
    ''' butt is set before the dates are checked, so a later B_proceed uses this report even if
    ''' parsing fails here. This handler only fills the grid and writes no file.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        butt = 1
        Dim en0 = ""
        Dim en1 = ""

        If (t_date1.Text <> "" And t_date2.Text <> "") Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    Dim date1 As Date = Date.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim date2 As Date = Convert.ToDateTime(date1)
                    en0 = date2.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Return
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim date1 As Date = Date.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim date2 As Date = Convert.ToDateTime(date1)
                    en1 = date2.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Return
                End Try
            End If
        End If
        Dim sqlParameter0(1) As SqlParameter
        sqlParameter0(0) = New SqlParameter("@startdate", SqlDbType.VarChar, 10)
        sqlParameter0(0).Direction = ParameterDirection.Input
        sqlParameter0(0).Value = en0
        sqlParameter0(1) = New SqlParameter("@enddate", SqlDbType.VarChar, 10)
        sqlParameter0(1).Direction = ParameterDirection.Input
        sqlParameter0(1).Value = en1
        Try
            ' The wait cursor is reset on both the success path and the catch path.
            Me.Cursor = Cursors.WaitCursor
            Dim dtt As New DataTable
            dtt = global1.enrcheck2("sp_BankReconcilation_J", sqlParameter0)
            DataGridView1.DataSource = dtt
            Me.Cursor = Cursors.Default
        Catch ert As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Fill Table Error")
        End Try
    End Sub
    ''' <summary>
    ''' The file is opened with its shell file association. If butt is still 0, lcStr is empty,
    ''' Process.Start throws, and the exception text is shown.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim mypath = System.IO.Path.GetTempPath
        mypath = Replace(mypath, "file:\", "")
        Dim lcStr = ""
        If butt = 1 Then
            lcStr = mypath & "Bconcile.xls"
        ElseIf butt = 2 Then
            lcStr = mypath & "MisgNEFT.xls"
        End If

        Try
            System.Diagnostics.Process.Start(lcStr)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' butt is set to 2 before parsing. Unlike Button2, this handler does not bind the grid to the
    ''' table but copies the values into columns it builds itself.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        butt = 2
        Dim en0 = ""
        Dim en1 = ""

        If (t_date1.Text <> "" And t_date2.Text <> "") Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    Dim date1 As Date = Date.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim date2 As Date = Convert.ToDateTime(date1)
                    en0 = date2.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Return
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim date1 As Date = Date.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim date2 As Date = Convert.ToDateTime(date1)
                    en1 = date2.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Return
                End Try
            End If
        End If
        Dim sqlParameter0(1) As SqlParameter
        sqlParameter0(0) = New SqlParameter("@startdate", SqlDbType.VarChar, 10)
        sqlParameter0(0).Direction = ParameterDirection.Input
        sqlParameter0(0).Value = en0
        sqlParameter0(1) = New SqlParameter("@enddate", SqlDbType.VarChar, 10)
        sqlParameter0(1).Direction = ParameterDirection.Input
        sqlParameter0(1).Value = en1
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim dtt As New DataTable
            dtt = global1.enrcheck2("missingneft", sqlParameter0)
            ' The grid is unbound first because Rows.Clear is only allowed on an unbound grid.
            ' Clearing the columns also removes any button column left from an earlier load.
            DataGridView1.DataSource = Nothing
            DataGridView1.Columns.Clear()
            DataGridView1.Rows.Clear()

            ' Eleven text columns are inserted at positions 0 to 10. Cells are later filled by
            ' position, so the procedure's result columns must come in this order. A result with
            ' more than eleven columns has no grid column for the extras, and the error falls into
            ' the Fill Table Error catch.
            Dim dc1 As New DataGridViewTextBoxColumn
            dc1.Name = "dc1"
            dc1.HeaderText = "Appl_user_id"
            DataGridView1.Columns.Insert(0, dc1)

            Dim dc2 As New DataGridViewTextBoxColumn
            dc2.Name = "dc2"
            dc2.HeaderText = "Req_id"
            DataGridView1.Columns.Insert(1, dc2)

            Dim dc3 As New DataGridViewTextBoxColumn
            dc3.Name = "dc3"
            dc3.HeaderText = "Req_dtls"
            DataGridView1.Columns.Insert(2, dc3)

            Dim dc4 As New DataGridViewTextBoxColumn
            dc4.Name = "dc4"
            dc4.HeaderText = "Stts_flg"
            DataGridView1.Columns.Insert(3, dc4)

            Dim dc5 As New DataGridViewTextBoxColumn
            dc5.Name = "dc5"
            dc5.HeaderText = "Corp_code"
            DataGridView1.Columns.Insert(4, dc5)

            Dim dc6 As New DataGridViewTextBoxColumn
            dc6.Name = "dc6"
            dc6.HeaderText = "Err_cd"
            DataGridView1.Columns.Insert(5, dc6)

            Dim dc7 As New DataGridViewTextBoxColumn
            dc7.Name = "dc7"
            dc7.HeaderText = "Err_desc"
            DataGridView1.Columns.Insert(6, dc7)


            Dim dc8 As New DataGridViewTextBoxColumn
            dc8.Name = "dc8"
            dc8.HeaderText = "Req_dt_time"
            DataGridView1.Columns.Insert(7, dc8)

            Dim dc9 As New DataGridViewTextBoxColumn
            dc9.Name = "dc9"
            dc9.HeaderText = "Amount"
            DataGridView1.Columns.Insert(8, dc9)

            Dim dc10 As New DataGridViewTextBoxColumn
            dc10.Name = "dc10"
            dc10.HeaderText = "Infosenton"
            DataGridView1.Columns.Insert(9, dc10)

            Dim dc11 As New DataGridViewTextBoxColumn
            dc11.Name = "dc11"
            dc11.HeaderText = "Recorddt"
            DataGridView1.Columns.Insert(10, dc11)

            DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            DataGridView1.Rows.Clear()
            DataGridView1.RowCount = 0
            If (dtt.Rows.Count > 0) Then
                Dim r1, c1 As Int16
                For r1 = 0 To dtt.Rows.Count - 1
                    ' Raising RowCount by one creates row r1 just before its cells are filled. The
                    ' values are stored as strings, so nulls become empty text.
                    DataGridView1.RowCount += 1
                    For c1 = 0 To dtt.Columns.Count - 1
                        DataGridView1.Item(c1, r1).Value = dtt.Rows(r1).Item(c1).ToString
                    Next
                Next
                ' The button column is added only when rows exist. Added after the eleven text
                ' columns, it sits at index 11, which CellContentClick checks for.
                Dim col1 = New DataGridViewButtonColumn()
                With col1
                    .HeaderText = "Import Data"
                    .Text = "Import"
                    .UseColumnTextForButtonValue = True
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                    .FlatStyle = FlatStyle.Standard
                    .CellTemplate.Style.BackColor = System.Drawing.Color.Honeydew
                    .DisplayIndex = 11
                End With
                DataGridView1.Columns.Add(col1)

            Else
                ' With no rows, the grid keeps its eleven empty headers and gets no button column,
                ' so no import can be started.
                MsgBox("No Data found.")
            End If
            DataGridView1.Refresh()
            Me.Cursor = Cursors.Default
        Catch ert As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Fill Table Error")
        End Try
    End Sub


    ''' <summary>
    ''' The column count check protects the Columns(11) lookup. A RowIndex of -1 means the header
    ''' row, which is ignored.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        If DataGridView1.Columns.Count > 11 AndAlso (e.ColumnIndex = DataGridView1.Columns(11).Index) And (e.RowIndex >= 0) Then
            Dim ch = MsgBox("Do you really want to import the data?", MsgBoxStyle.YesNo)
            If (ch = MsgBoxResult.Yes) Then
                Dim sqlParameter1(0) As SqlParameter
                sqlParameter1(0) = New SqlParameter("@Req_id", SqlDbType.VarChar, 100)
                sqlParameter1(0).Direction = ParameterDirection.Input
                ' Req_id is read from grid column 1, which matches the Req_id header set up by
                ' Button4.
                sqlParameter1(0).Value = Trim(DataGridView1(1, e.RowIndex).Value.ToString)
                Dim dtt As New DataTable
                dtt = global1.enrcheck2("import_missingneft", sqlParameter1)
                ' Success is judged only by import_missingneft returning at least one row. An
                ' empty table shows the generic error, and the grid is not reloaded afterward.
                If dtt.Rows.Count > 0 Then
                    MsgBox("Successfully Imported.")
                Else
                    MsgBox("Unknown Error!")
                End If
            End If
        End If
    End Sub


  End Class
