' Runs one admin task on this form, chosen by the text of Label1, which Load reads once, so it
' must be set before the form is shown. The tasks are reviewing name-change requests, reviewing
' due cancellations, hosting the AddWallet form, and importing an Excel sheet of registration
' cancellations into SQL Server. Grid rows come from stored procedures as DataTables.
' dgadmin_CellContentClick then acts on a clicked button by fixed column positions, so it must
' match the column layout that loadnamechange and loadcanceldues build.
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ExcelExportClass
Imports System.ComponentModel
Public Class Admin

    ''' <summary>
    ''' Only closes the form; nothing pending in the grid is saved.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Text other than the four known modes leaves an empty, read-only grid.
    ''' </summary>
    Private Sub Admin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Label1.Text = "Name Change" Then
            loadnamechange()
        ElseIf Label1.Text = "Cancel Dues" Then
            loadcanceldues()
        ElseIf Label1.Text = "Create Wallet" Then
            ' TopLevel must be False before a Form can be added to another control's Controls
            ' collection, or Add throws.
            SplitContainer1.Panel1.Controls.Clear()
            AddWallet.TopLevel = False
            SplitContainer1.Panel1.Controls.Add(AddWallet)
            AddWallet.FormBorderStyle = FormBorderStyle.FixedSingle
            AddWallet.Dock = DockStyle.Fill
            AddWallet.Show()
        ElseIf Label1.Text = "Registration Cancel" Then
            Dim strfile As String = ""
            Dim fname As New OpenFileDialog
            With fname
                .InitialDirectory = "C:\"
                ' Cancelling the dialog leaves the grid empty and imports nothing.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    strfile = .FileName
                Else
                    Exit Sub
                End If
            End With
            loadexcel(strfile)
        Else
            dgadmin.Columns.Clear()
            dgadmin.Rows.Clear()
            dgadmin.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            dgadmin.ReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' Reads every row of the first sheet whose name contains "sheet1", with the first row as
    ''' headers, bulk-copies them into dbo.cancelreg and then shows what sp_cancelreg returns. No
    ''' ColumnMappings are set, so SqlBulkCopy maps columns by position and the sheet's column order
    ''' must match the table's.
    ''' </summary>
    Private Sub loadexcel(ByVal strfilename)
        Dim ds As New DataSet
        Dim conn As New OleDbConnection
        Dim da As New OleDbDataAdapter
        Dim cb As New OleDbCommandBuilder
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        ' This is a substring test on the upper-cased path, so "C:\data\list.xlsx" uses the ACE
        ' 12.0 provider while "C:\data\list.xls" falls through to Jet 4.0.
        If InStr(UCase(strfilename), UCase(".xlsx")) > 0 Then
            conn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                             "Data Source=" & strfilename & ";" & _
                             "Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
        Else
            conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strfilename & ";" & "Extended Properties=""Excel 8.0;HDR=Yes"";"
        End If
        Dim cmd As New OleDbCommand
        conn.Open()
        Dim sheetname As String = ""
        ' Schema table names of worksheets end in "$", and the match is a case-insensitive
        ' substring, so with sheets "Data$" and "Sheet1$" the loop stops at "Sheet1$", and
        ' "MySheet1$" would match as well.
        For table As Short = 0 To conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows.Count - 1
            sheetname = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows(table)("TABLE_NAME").ToString
            If InStr(UCase(sheetname), UCase("sheet1")) > 0 Then
                Exit For
            End If
        Next
        ' After the loop, sheetname holds the last name examined, so testing it again tells
        ' whether a match was found; with no tables it stays "" and fails.
        If InStr(UCase(sheetname), UCase("sheet1")) = 0 Then
            MsgBox("Incorrect Sheet name.")
            Exit Sub
        End If
        Dim objDataTable As New System.Data.DataTable
        ' The brackets are needed because sheet table names contain "$".
        Using objDataAdapter As New OleDbDataAdapter(Convert.ToString("SELECT * FROM [") + sheetname + "]", conn)
            objDataAdapter.Fill(objDataTable)
        End Using

        conn.Close()
        ' CN1 supplies the SQL Server connection string; the Excel connection is already closed by
        ' this point.
        Dim cnstring As String = CN1
        Using objDataConnection As New SqlClient.SqlConnection(cnstring)
            Using BulkCopy As New SqlBulkCopy(objDataConnection)
                BulkCopy.DestinationTableName = "dbo.cancelreg"
                objDataConnection.Open()
                Try
                    BulkCopy.WriteToServer(objDataTable)
                    objDataConnection.Close()
                    Dim DT1 As New System.Data.DataTable

                    ' sp_cancelreg runs only when the bulk copy succeeded; an empty result is
                    ' reported as no cancellation.
                    DT1 = enrcheck1("sp_cancelreg")
                    If DT1.Rows.Count > 0 Then
                        dgadmin.DataSource = DT1
                    Else
                        MsgBox("No Cancellation done")
                    End If
                Catch ex As Exception
                    objDataConnection.Close()
                    Dim strMessage As String = ex.ToString
                    ' A primary key violation means a copied row clashes with a key already in
                    ' dbo.cancelreg. Any other error text is cut to its first 500 characters so
                    ' the message box stays readable.
                    If InStr(strMessage, "PRIMARY KEY") > 0 Then
                        MsgBox("Duplicate Registration Number Found")
                    ElseIf strMessage.Length > 500 Then
                        MsgBox(strMessage.Substring(0, 500))
                    Else
                        MsgBox(strMessage)
                    End If
                    Exit Sub
                End Try
            End Using
        End Using

    End Sub
    ''' <summary>
    ''' Builds ten text columns and two button columns at fixed indexes. The click handler reads the
    ''' registration number from 2, the new first, middle and last names from 4, 6 and 8, and the
    ''' buttons at 10 and 11. The columns of sp_getnames are copied by position, so they must come
    ''' in header order and number no more than the grid's columns.
    ''' </summary>
    Private Sub loadnamechange()
        dgadmin.Columns.Clear()
        dgadmin.Rows.Clear()
        Dim dc1 As New DataGridViewTextBoxColumn
        dc1.Name = "dc1"
        dc1.HeaderText = "Centre"
        dgadmin.Columns.Insert(0, dc1)
        Dim dc2 As New DataGridViewTextBoxColumn
        dc2.Name = "dc2"
        dc2.HeaderText = "Request_by"
        dgadmin.Columns.Insert(1, dc2)
        Dim dc3 As New DataGridViewTextBoxColumn
        dc3.Name = "dc3"
        dc3.HeaderText = "Registration_number"
        dgadmin.Columns.Insert(2, dc3)
        Dim dc4 As New DataGridViewTextBoxColumn
        dc4.Name = "dc4"
        dc4.HeaderText = "First_Name"
        dgadmin.Columns.Insert(3, dc4)
        Dim dc5 As New DataGridViewTextBoxColumn
        dc5.Name = "dc5"
        dc5.HeaderText = "First_Name_new"
        dgadmin.Columns.Insert(4, dc5)
        Dim dc6 As New DataGridViewTextBoxColumn
        dc6.Name = "dc6"
        dc6.HeaderText = "Middle_Name"
        dgadmin.Columns.Insert(5, dc6)
        Dim dc7 As New DataGridViewTextBoxColumn
        dc7.Name = "dc7"
        dc7.HeaderText = "Middle_Name_new"
        dgadmin.Columns.Insert(6, dc7)

        Dim dc8 As New DataGridViewTextBoxColumn
        dc8.Name = "dc8"
        dc8.HeaderText = "Last_Name"
        dgadmin.Columns.Insert(7, dc8)
        Dim dc9 As New DataGridViewTextBoxColumn
        dc9.Name = "dc9"
        dc9.HeaderText = "Last_Name_new"
        dgadmin.Columns.Insert(8, dc9)
        Dim dc10 As New DataGridViewTextBoxColumn
        dc10.Name = "dc10"
        dc10.HeaderText = "Request_Date"
        dgadmin.Columns.Insert(9, dc10)

        Dim dc11 As New DataGridViewButtonColumn
        dc11.HeaderText = "Approve"
        dc11.Name = "Approve"  'Give name
        dc11.Text = "Approve" 'Button Text
        ' With this False, a button shows its cell's own Value, which is why each row's captions
        ' are set at 182 and 184.
        dc11.UseColumnTextForButtonValue = False
        dgadmin.Columns.Insert(10, dc11)

        Dim dc12 As New DataGridViewButtonColumn
        dc12.HeaderText = "Deny"
        dc12.Name = "Deny"  'Give name
        dc12.Text = "Deny" 'Button Text
        dc12.UseColumnTextForButtonValue = False
        dgadmin.Columns.Insert(11, dc12)
        dgadmin.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgadmin.Rows.Clear()
        ' Rows are grown one at a time from zero. The Short counters limit the copy to 32767 rows.
        dgadmin.RowCount = 0
        Dim dtload As New DataTable
        dtload = enrcheck1("sp_getnames")
        If dtload.Rows.Count > 0 Then
            Dim m, i As Short
            For m = 0 To dtload.Rows.Count - 1
                ' Raising RowCount by one appends an empty row at index m, which the inner loop
                ' then fills.
                dgadmin.RowCount = dgadmin.RowCount + 1
                For i = 0 To dtload.Columns.Count - 1
                    dgadmin.Item(i, m).Value = dtload.Rows(m)(i).ToString
                Next
                Dim cell1 As DataGridViewButtonCell = DirectCast(dgadmin.Rows(m).Cells(10), DataGridViewButtonCell)
                cell1.Value = "Approve"
                Dim cell2 As DataGridViewButtonCell = DirectCast(dgadmin.Rows(m).Cells(11), DataGridViewButtonCell)
                cell2.Value = "Deny"
            Next
        Else
            ' On an empty result the headers stay but there are no rows.
            MsgBox("No Pending Name Change cases.")
            Exit Sub
        End If
        dgadmin.Refresh()
    End Sub
    ''' <summary>
    ''' The bound columns are made when DataSource is set, so the button columns are inserted in
    ''' front of them at 0 to 2, where the click handler reads them; the bound columns follow from 3.
    ''' </summary>
    Private Sub loadcanceldues()
        dgadmin.Columns.Clear()
        dgadmin.Rows.Clear()

        Dim dB As New DataTable
        ' An empty result gives a generic error and leaves the grid with no columns at all.
        dB = enrcheck1("sp_canceldues10")
        If dB.Rows.Count > 0 Then
            dgadmin.DataSource = dB
            Dim dc1 As New DataGridViewButtonColumn
            dc1.Name = "AB"
            dc1.HeaderText = "Approve"
            dc1.Text = "Approve" 'Button Text
            ' True makes every row show the column's Text, so no per-row button values are needed.
            dc1.UseColumnTextForButtonValue = True
            dgadmin.Columns.Insert(0, dc1)
            Dim dc2 As New DataGridViewButtonColumn
            dc2.Name = "DB"
            dc2.HeaderText = "Deny"
            dc2.Text = "Deny" 'Button Text
            dc2.UseColumnTextForButtonValue = True
            dgadmin.Columns.Insert(1, dc2)
            Dim dc3 As New DataGridViewButtonColumn
            dc3.Name = "SB"
            dc3.HeaderText = "Show"
            dc3.Text = "Show" 'Button Text
            dc3.UseColumnTextForButtonValue = True
            dgadmin.Columns.Insert(2, dc3)
        Else
            MsgBox("Error! Please try again")
        End If
    End Sub

    ''' <summary>
    ''' Acts by mode and column index. Clicks on any other column do nothing.
    ''' </summary>
    Private Sub dgadmin_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgadmin.CellContentClick
        If Label1.Text = "Name Change" Then
            If e.ColumnIndex = 10 Then
                ' VB array bounds are upper limits, so param(3) holds the four parameters at
                ' indexes 0 to 3, and param(0) at 257 holds one.
                Dim param(3) As SqlParameter
                param(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = dgadmin.Item(2, e.RowIndex).Value.ToString
                param(1) = New SqlParameter("@newnamef", SqlDbType.VarChar, 50)
                param(1).Direction = ParameterDirection.Input
                param(1).Value = dgadmin.Item(4, e.RowIndex).Value.ToString
                param(2) = New SqlParameter("@newnamem", SqlDbType.VarChar, 50)
                param(2).Direction = ParameterDirection.Input
                param(2).Value = dgadmin.Item(6, e.RowIndex).Value.ToString
                param(3) = New SqlParameter("@newnamel", SqlDbType.VarChar, 50)
                param(3).Direction = ParameterDirection.Input
                param(3).Value = dgadmin.Item(8, e.RowIndex).Value.ToString
                Dim DT As New DataTable
                DT = enrcheck("sp_namechange", param)
                If DT.Rows.Count > 0 Then
                    ' A first cell containing "Error" counts as a failure. Otherwise the grid is
                    ' rebuilt from sp_getnames.
                    If InStr(DT.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox("Error! In updating... " + DT.Rows(0)(0).ToString)
                    Else
                        MsgBox("Approved")
                        loadnamechange()
                    End If

                Else
                    MsgBox("Error! Please try again")
                End If
            ElseIf e.ColumnIndex = 11 Then
                Dim param(0) As SqlParameter
                param(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = dgadmin.Item(2, e.RowIndex).Value.ToString
                Dim DT As New DataTable
                DT = enrcheck("sp_namechange1", param)
                If DT.Rows.Count > 0 Then
                    If InStr(DT.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox("Error! In updating... " + DT.Rows(0)(0).ToString)
                    Else
                        MsgBox("Denied")
                        loadnamechange()
                    End If

                Else
                    MsgBox("Error! Please try again")
                End If
            Else

            End If
        ElseIf Label1.Text = "Cancel Dues" Then
            Dim strAppdeny As String
            ' Indexes 0 to 2 are the button columns inserted by loadcanceldues. The bound columns
            ' start at 3, so index 4, read at 298 and 314, is the second column of the
            ' sp_canceldues10 result.
            If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then
                If e.ColumnIndex = 0 Then
                    ' InputBox returns "" when cancelled, so cancelling is handled like a blank
                    ' remark.
                    strAppdeny = InputBox("Enter Remark", "Approval Remark")
                    If Trim(strAppdeny) = "" Then
                        MsgBox("Please enter Approval remark.")
                        Exit Sub
                    End If
                    ' A remark "paid" becomes "APPROVED-paid", or "Denied-paid" on the deny path;
                    ' the prefix counts toward the 50-character size of @rem.
                    strAppdeny = "APPROVED-" & strAppdeny
                Else
                    strAppdeny = InputBox("Enter Remark", "Denial Remark")
                    If Trim(strAppdeny) = "" Then
                        MsgBox("Please enter Denial remark.")
                        Exit Sub
                    End If
                    strAppdeny = "Denied-" & strAppdeny
                End If
                Dim param(2) As SqlParameter
                param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = dgadmin.Item(4, e.RowIndex).Value.ToString
                param(1) = New SqlParameter("@user", SqlDbType.VarChar, 25)
                param(1).Direction = ParameterDirection.Input
                ' Only the part of DEFAULTUSER before its first hyphen is sent, so "ab12-Admin"
                ' gives "ab12"; a value with no hyphen is sent whole.
                Dim A() = DEFAULTUSER.Split("-")
                param(1).Value = A(0)
                param(2) = New SqlParameter("@rem", SqlDbType.VarChar, 50)
                param(2).Direction = ParameterDirection.Input
                param(2).Value = strAppdeny
                Dim DT2 As New DataTable
                DT2 = enrcheck("delduepay_t", param)
                If DT2.Rows.Count > 0 Then
                    ' The first cell of the result is shown as it is; the grid is not reloaded
                    ' after an approval or denial.
                    MsgBox(DT2.Rows(0)(0).ToString)
                End If
            ElseIf e.ColumnIndex = 2 Then
                ' Both panels are emptied, then current_eno and cancelD are set before the two
                ' forms are created, so the values are in place by the time those forms load.
                SplitContainer1.Panel2.Controls.Clear()
                SplitContainer1.Panel1.Controls.Clear()
                current_eno = dgadmin(4, e.RowIndex).Value.ToString
                cancelD = "S"
                Dim frm As New canceldues1
                frm.TopLevel = False
                SplitContainer1.Panel2.Controls.Add(frm)
                frm.FormBorderStyle = FormBorderStyle.None
                frm.Dock = DockStyle.Fill
                frm.Show()
                Dim frm1 As New canceldues
                frm1.TopLevel = False
                SplitContainer1.Panel1.Controls.Add(frm1)
                frm1.FormBorderStyle = FormBorderStyle.None
                frm1.Dock = DockStyle.Fill
                frm1.Show()
            End If


        Else


        End If


    End Sub

    Private Sub cmdFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilter.Click
        ' The placeholder text counts as no input, as does an empty box.
        If Label1.Text = "Cancel Dues" And txtEnoCentCode.Text <> "Enrolment No or CentreCode" And txtEnoCentCode.Text <> "" And Not String.IsNullOrEmpty(txtEnoCentCode.Text) Then


        End If
    End Sub

    ''' <summary>
    ''' Together with the LostFocus handler this gives the box a placeholder. The text is cleared on
    ''' entry only if it is exactly the placeholder and restored on leaving only if empty, so the
    ''' string must stay identical in these handlers and in cmdFilter_Click.
    ''' </summary>
    Private Sub txtEnoCentCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnoCentCode.GotFocus
        If txtEnoCentCode.Text = "Enrolment No or CentreCode" Then
            txtEnoCentCode.Text = ""

        End If
    End Sub

    Private Sub txtEnoCentCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnoCentCode.LostFocus
        If txtEnoCentCode.Text = "" Then
            txtEnoCentCode.Text = "Enrolment No or CentreCode"

        End If
    End Sub

    Private Sub txtEnoCentCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnoCentCode.TextChanged

    End Sub
End Class
