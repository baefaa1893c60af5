' Builds a form for entering a manual deposit slip of fee instruments in a grid, saves the slip
' and its rows through stored procedures, and then shows the printed slip in a report viewer. The
' load handler fills a ten-column grid whose column positions every other handler reads by number.
' The add-row button carries company, category and bank from the first row into new rows. The save
' button validates all rows, stores the slip header to get a slip number into the sno field, then
' stores each row with an instrument id built from that number.
Imports System.Data.SqlClient
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine

Public Class ManualDeposit
    ''' <summary>
    ''' Holds the slip number returned when the slip header is saved; it is reset to 0 before each
    ''' save and then sent with every row and built into each instrument id.
    ''' </summary>
    Dim sno = 0
    ''' <summary>
    ''' Builds the grid from scratch on each load; the later handlers address cells by these insert
    ''' positions (1 id, 2 name, 3 company, 4 category, 5 bank, 6 mode, 7 date, 8 amount, 9 number),
    ''' so reordering columns here breaks the lookups, the checks and the save.
    ''' </summary>
    Private Sub ManualDeposit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgschol1.Columns.Clear()
        dgschol1.Rows.Clear()
        dgschol1.DefaultCellStyle.Font = New Font("Calibri", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Dim c1 As New DataGridViewTextBoxColumn
        c1.Name = "c1" : c1.HeaderText = "S.No"
        dgschol1.Columns.Insert(0, c1)
        ' Column 0 is hidden and never filled; the save checks skip it by starting at column 1.
        dgschol1.Columns.Item(0).Visible = False
        Dim c2 As New DataGridViewTextBoxColumn
        c2.Name = "c2" : c2.HeaderText = "Technical_Value"
        dgschol1.Columns.Insert(1, c2)
        dgschol1.Columns.Item(1).MinimumWidth = 50
        dgschol1.Columns.Item(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns.Item(1).DefaultCellStyle.ForeColor = System.Drawing.Color.Red
        Dim c3 As New DataGridViewTextBoxColumn
        c3.Name = "c3" : c3.HeaderText = "Name_of_the_Student"
        dgschol1.Columns.Insert(2, c3)
        dgschol1.Columns.Item(2).MinimumWidth = 200
        dgschol1.Columns.Item(2).DefaultCellStyle.ForeColor = System.Drawing.Color.Red
        dgschol1.Columns.Item(2).ReadOnly = True
        Dim c4 As New DataGridViewComboBoxColumn
        c4.Name = "c4" : c4.HeaderText = "Company"
        c4.Items.Clear()
        c4.Items.Add("") : c4.Items.Add("Zaldedor") : c4.Items.Add("SOLRENOR") : c4.Items.Add("USA UQ")
        dgschol1.Columns.Insert(3, c4)
        dgschol1.Columns.Item(3).MinimumWidth = 80
        Dim c5 As New DataGridViewComboBoxColumn
        c5.Name = "c5" : c5.HeaderText = "Account_Category"
        c5.Items.Clear()
        c5.Items.Add("") : c5.Items.Add("Course Fee") : c5.Items.Add("Books and Study Materials") : c5.Items.Add("Consultancy Fee")
        dgschol1.Columns.Insert(4, c5)
        dgschol1.Columns.Item(4).MinimumWidth = 180
        Dim c6 As New DataGridViewComboBoxColumn
        c6.Name = "c6" : c6.HeaderText = "Drawn_from"
        c6.Items.Clear()
        Dim dtb As New DataTable
        ' Bank names come from the database at load time, so the bank list reflects the rows
        ' present when the form opens.
        Dim cmm As New SqlCommand("sp_getbank")
        cmm.CommandType = CommandType.StoredProcedure
        Dim damm As New SqlDataAdapter(cmm)
        cmm.Connection = OpenConnection()
        Try
            damm.Fill(dtb)
        Catch ex As Exception
            ' A failed fill is turned into a one-row table whose only cell starts with "Error",
            ' the same signal that the enrcheck results are tested for below and in the save.
            dtb.Columns.Add("desc", Type.GetType("System.String"))
            dtb.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmm.Connection)
        If dtb.Rows.Count > 0 Then
            ' A first cell containing "Error" is treated as the failure row rather than as a bank
            ' name.
            If InStr(dtb.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dtb.Rows(0).Item(0).ToString)
                ' The bank column is still added, with no items, so the grid keeps all ten
                ' columns.
            Else
                c6.Items.Clear()
                Dim i
                For i = 0 To dtb.Rows.Count - 1
                    ' Only the first column of each returned row is used as the bank text.
                    c6.Items.Add(dtb.Rows(i).Item(0).ToString)
                Next
            End If
        End If
        dgschol1.Columns.Insert(5, c6)
        dgschol1.Columns.Item(5).DefaultCellStyle.Font = New Font("Calibri", 7, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns.Item(5).MinimumWidth = 180
        Dim c7 As New DataGridViewComboBoxColumn
        c7.Name = "c7" : c7.HeaderText = "Mode"
        c7.Items.Clear()
        c7.Items.Add("") : c7.Items.Add("CDC") : c7.Items.Add("DD") : c7.Items.Add("PDC")
        dgschol1.Columns.Insert(6, c7)
        dgschol1.Columns.Item(6).MinimumWidth = 50
        Dim c8 As New DataGridViewTextBoxColumn
        c8.Name = "c8" : c8.HeaderText = "Ins_Dated"
        dgschol1.Columns.Insert(7, c8)
        Dim c9 As New DataGridViewTextBoxColumn
        c9.Name = "c9" : c9.HeaderText = "Ins_Amount"
        dgschol1.Columns.Insert(8, c9)
        Dim c10 As New DataGridViewTextBoxColumn
        c10.Name = "c10" : c10.HeaderText = "Ins_Number"
        dgschol1.Columns.Insert(9, c10)
    End Sub
    ''' <summary>
    ''' Left empty, so clicking cell content does nothing beyond normal editing.
    ''' </summary>
    Private Sub dgschol1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellContentClick
    End Sub
    ''' <summary>
    ''' Runs when a cell edit ends and acts only on the id column and the date column, chosen by the
    ''' current cell's column index.
    ''' </summary>
    Private Sub dgschol1_CellEndEdit(ByVal sender As System.Object, ByVal e As DataGridViewCellEventArgs) Handles dgschol1.CellEndEdit
        Dim cid As Integer = dgschol1.CurrentCell.ColumnIndex
        Dim rid As Integer = dgschol1.CurrentCell.RowIndex
        Select Case cid
            Case 1
                Dim sh(0) As SqlParameter
                sh(0) = New SqlParameter("@searchtext", SqlDbType.VarChar, 250)
                sh(0).Direction = ParameterDirection.Input
                ' The typed id is sent as the search text; the first cell of the first result row,
                ' when not blank, becomes the student name, which the read-only name column cannot
                ' get any other way.
                sh(0).Value = dgschol1(1, e.RowIndex).Value.ToString
                Dim dtb As New DataTable
                dtb = enrcheck("sp_findsource", sh)
                If dtb.Rows(0).Item(0).ToString <> "" Then
                    dgschol1(2, e.RowIndex).Value = dtb.Rows(0).Item(0).ToString
                End If
            Case 7
                ' An untouched cell holds Nothing, which VB compares equal to an empty string, so
                ' empty date cells are left alone.
                If dgschol1(7, rid).Value <> "" Then
                    If IsDate(dgschol1(7, rid).Value) Then
                        ' Any text VB recognizes as a date is rewritten as yyyy-MM-dd, the form
                        ' the save later strips of dashes for the instrument id.
                        dgschol1(7, rid).Value = Convert.ToDateTime(dgschol1(7, rid).Value).ToString("yyyy-MM-dd")
                    Else
                        Try
                            ' Eight digits in ddMMyyyy form are also accepted. If parsing fails,
                            ' the cell is cleared and a message is shown.
                            Dim date1 As Date = Date.ParseExact(dgschol1(7, rid).Value, "ddMMyyyy", CultureInfo.InvariantCulture)
                            dgschol1(7, rid).Value = Convert.ToDateTime(date1).ToString("yyyy-MM-dd")
                        Catch ex As Exception
                            dgschol1(7, rid).Value = ""
                            MsgBox("Date format Error.")
                        End Try
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Raising RowCount by one appends a blank row and updates the count label.
    ''' </summary>
    Private Sub bend_Click(sender As Object, e As EventArgs) Handles bend.Click
        dgschol1.RowCount = dgschol1.RowCount + 1
        Lrows.Text = dgschol1.RowCount & " Instrument(s)"
        ' On the first click the new row is also the first row, so nothing is copied or locked.
        If dgschol1.RowCount > 1 Then
            ' A new row copies company, category and bank from the first row. Company and category
            ' are then each locked for every row once the first row has it, so all instruments on one
            ' slip share them. The bank column stays editable.
            dgschol1.Item(3, dgschol1.RowCount - 1).Value = dgschol1.Item(3, 0).Value
            dgschol1.Item(4, dgschol1.RowCount - 1).Value = dgschol1.Item(4, 0).Value
            dgschol1.Item(5, dgschol1.RowCount - 1).Value = dgschol1.Item(5, 0).Value
            ' Appending an empty string turns a Nothing cell value into text, so Trim does not
            ' fail on a blank first row.
            If Trim(dgschol1.Item(3, 0).Value & "") <> "" Then dgschol1.Columns(3).ReadOnly = True
            If Trim(dgschol1.Item(4, 0).Value & "") <> "" Then dgschol1.Columns(4).ReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' Removes the selected row, if any, and refreshes the count label; once a column has been
    ''' locked by the add-row button, removing rows does not unlock it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If dgschol1.CurrentRow IsNot Nothing Then
            dgschol1.Rows.Remove(dgschol1.CurrentRow)
        End If
        Lrows.Text = dgschol1.RowCount & " Instrument(s)"
    End Sub
    ''' <summary>
    ''' Validates the deposit date, the slip number and every grid cell, then saves the header and
    ''' each row, and finally shows the report for the slip.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ddate As String = ""
        ' Once the box has lost focus while empty it holds the ddMMyyyy placeholder, which is not
        ' eight digits, so parsing fails and the save stops here; a box left truly empty sends an
        ' empty @date.
        If t_depodate.Text <> "" Then
            Try
                Dim date1 As Date = Date.ParseExact(Trim(t_depodate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                ddate = Convert.ToDateTime(date1).ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Deposit Date Conversion Error.")
                Exit Sub
            End Try
        End If
        If Trim(tslip.Text) = "" Then
            MsgBox("Please enter the Slip number") : Exit Sub
        End If
        'check for errors
        If dgschol1.RowCount = 0 Then
            MsgBox("Nothing to deposit")
            Exit Sub
        End If
        Dim i, j As Integer
        For i = 0 To dgschol1.RowCount - 1
            ' Checks columns 1 to 9 of every row, so any blank cell, including the name filled
            ' from the id lookup, stops the save and reports a 1-based row number and the column
            ' index.
            For j = 1 To dgschol1.Columns.Count - 1
                If IsNothing(dgschol1.Item(j, i)) Then
                    ' With Option Strict off, i plus the string "1" is numeric addition, so row 0
                    ' is reported as row 1.
                    MsgBox("Please check row " & (i + 1.ToString) & " Column " & j.ToString)
                    Exit Sub
                End If
                If Trim(dgschol1.Item(j, i).Value) = "" Then
                    MsgBox("Please check row " & (i + 1.ToString) & " Column " & j.ToString)
                    Exit Sub
                End If
            Next
        Next
        For i = 0 To dgschol1.RowCount - 1
            ' Rejects two company and category pairs before anything is written: the first company
            ' with any category but course fee, and the second company with consultancy fee.
            If (dgschol1.Item(3, i).Value = "Zaldedor" And dgschol1.Item(4, i).Value <> "Course Fee") Or (dgschol1.Item(3, i).Value = "SOLRENOR" And dgschol1.Item(4, i).Value = "Consultancy Fee") Then
                MsgBox("Error in Company Account")
                Exit Sub
            End If
        Next
        Dim rr As MsgBoxResult
        ' Nothing is written to the database unless the user answers Yes.
        rr = MsgBox("Deposit slip once generated can not be changed. Only selected instruments will be deposited. Do you want to continue? (Yes/No)", MsgBoxStyle.YesNo, "Warning")
        If rr = MsgBoxResult.Yes Then

            Dim shh(3) As SqlParameter
            shh(0) = New SqlParameter("@slipno", SqlDbType.VarChar, 20)
            shh(0).Direction = ParameterDirection.Input
            shh(0).Value = Trim(tslip.Text)
            shh(1) = New SqlParameter("@centre", SqlDbType.VarChar, 10)
            shh(1).Direction = ParameterDirection.Input
            shh(1).Value = DEFAULTRCCODE
            shh(2) = New SqlParameter("@date", SqlDbType.VarChar, 10)
            shh(2).Direction = ParameterDirection.Input
            shh(2).Value = ddate
            shh(3) = New SqlParameter("@user", SqlDbType.VarChar, 100)
            shh(3).Direction = ParameterDirection.Input
            shh(3).Value = DEFAULTUSER
            sno = 0
            Dim dtb As New DataTable
            ' The first cell of the first result row is either text containing "Error" or the new
            ' slip number, which is stored in sno for all rows; an empty result also stops the
            ' save.
            dtb = enrcheck("sp_savefdepositslipM", shh)
            If dtb.Rows.Count > 0 Then
                If InStr(dtb.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dtb.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    sno = dtb.Rows(0).Item(0).ToString
                End If
            Else
                MsgBox("Error in Saving the Slip details")
                Exit Sub
            End If
            Dim k As Short
            ' Each row is saved by a separate procedure call in grid order, and the loop leaves
            ' the handler on the first rejected row, so later rows are not sent and the report is
            ' not shown.
            For k = 0 To dgschol1.RowCount - 1
                Dim sh(10) As SqlParameter
                sh(0) = New SqlParameter("@eno", SqlDbType.VarChar, 250)
                sh(0).Direction = ParameterDirection.Input
                sh(0).Value = dgschol1.Item(1, k).Value
                sh(1) = New SqlParameter("@name", SqlDbType.VarChar, 250)
                sh(1).Direction = ParameterDirection.Input
                sh(1).Value = dgschol1.Item(2, k).Value
                sh(2) = New SqlParameter("@insid", SqlDbType.VarChar, 250)
                sh(2).Direction = ParameterDirection.Input

                sh(9) = New SqlParameter("@accname", SqlDbType.VarChar, 50)
                sh(9).Direction = ParameterDirection.Input
                ' Company and category choose the account name and the id prefix: MCF for course
                ' fee, MBS for books, MCT for consultancy. Zaldedor accepts only course fee, and
                ' SOLRENOR accepts no consultancy fee.
                If dgschol1.Item(3, k).Value = "Zaldedor" Then
                    If dgschol1.Item(4, k).Value = "Course Fee" Then
                        sh(9).Value = "Fee Zaldedor"
                        sh(2).Value = (DEFAULTRCCODE & "/" & "MCF" & "/" & Replace(dgschol1.Item(7, k).Value.ToString, "-", "") & "/" & sno.ToString & "/" & Strings.Right("000000" & Trim(k + 1.ToString), 6))
                    ElseIf dgschol1.Item(4, k).Value = "Books and Study Materials" Then
                        MsgBox("Error in Company Account")
                        Exit Sub
                    ElseIf dgschol1.Item(4, k).Value = "Consultancy Fee" Then
                        MsgBox("Error in Company Account")
                        Exit Sub
                    End If
                ElseIf dgschol1.Item(3, k).Value = "SOLRENOR" Then
                    If dgschol1.Item(4, k).Value = "Course Fee" Then
                        sh(9).Value = "FEE FL DBS"
                        sh(2).Value = (DEFAULTRCCODE & "/" & "MCF" & "/" & Replace(dgschol1.Item(7, k).Value.ToString, "-", "") & "/" & sno.ToString & "/" & Strings.Right("000000" & Trim(k + 1.ToString), 6))
                    ElseIf dgschol1.Item(4, k).Value = "Books and Study Materials" Then
                        sh(9).Value = "Books FL DBS"
                        sh(2).Value = (DEFAULTRCCODE & "/" & "MBS" & "/" & Replace(dgschol1.Item(7, k).Value.ToString, "-", "") & "/" & sno.ToString & "/" & Strings.Right("000000" & Trim(k + 1.ToString), 6))
                    ElseIf dgschol1.Item(4, k).Value = "Consultancy Fee" Then
                        MsgBox("Error in Company Account")
                        Exit Sub
                    End If
                ElseIf dgschol1.Item(3, k).Value = "USA UQ" Then
                    If dgschol1.Item(4, k).Value = "Course Fee" Then
                        sh(9).Value = "FEE UQ"
                        sh(2).Value = (DEFAULTRCCODE & "/" & "MCF" & "/" & Replace(dgschol1.Item(7, k).Value.ToString, "-", "") & "/" & sno.ToString & "/" & Strings.Right("000000" & Trim(k + 1.ToString), 6))
                    ElseIf dgschol1.Item(4, k).Value = "Books and Study Materials" Then
                        sh(9).Value = "Books UQ"
                        sh(2).Value = (DEFAULTRCCODE & "/" & "MBS" & "/" & Replace(dgschol1.Item(7, k).Value.ToString, "-", "") & "/" & sno.ToString & "/" & Strings.Right("000000" & Trim(k + 1.ToString), 6))
                    ElseIf dgschol1.Item(4, k).Value = "Consultancy Fee" Then
                        sh(9).Value = "CT UQ"
                        sh(2).Value = (DEFAULTRCCODE & "/" & "MCT" & "/" & Replace(dgschol1.Item(7, k).Value.ToString, "-", "") & "/" & sno.ToString & "/" & Strings.Right("000000" & Trim(k + 1.ToString), 6))
                    End If
                End If
                ' Mode, date, amount, instrument number, bank and category are copied from the row
                ' as they are, after the id and account name chosen above.
                sh(3) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
                sh(3).Direction = ParameterDirection.Input
                sh(3).Value = dgschol1.Item(6, k).Value
                sh(4) = New SqlParameter("@date", SqlDbType.VarChar, 10)
                sh(4).Direction = ParameterDirection.Input
                sh(4).Value = dgschol1.Item(7, k).Value
                sh(5) = New SqlParameter("@amount", SqlDbType.BigInt)
                sh(5).Direction = ParameterDirection.Input
                sh(5).Value = dgschol1.Item(8, k).Value
                sh(6) = New SqlParameter("@insno", SqlDbType.VarChar, 10)
                sh(6).Direction = ParameterDirection.Input
                ' The instrument number is left-padded with zeros and cut to its last six
                ' characters, so "1234" becomes "001234" and "12345678" becomes "345678".
                sh(6).Value = Strings.Right("000000" & Trim(dgschol1.Item(9, k).Value), 6)
                sh(7) = New SqlParameter("@bank", SqlDbType.VarChar, 250)
                sh(7).Direction = ParameterDirection.Input
                sh(7).Value = dgschol1.Item(5, k).Value
                sh(8) = New SqlParameter("@cat", SqlDbType.VarChar, 50)
                sh(8).Direction = ParameterDirection.Input
                sh(8).Value = dgschol1.Item(4, k).Value
                sh(10) = New SqlParameter("@sno", SqlDbType.BigInt)
                sh(10).Direction = ParameterDirection.Input
                ' The slip number from the header save links every row to the slip.
                sh(10).Value = sno
                Dim dtb1 As New DataTable
                dtb1 = enrcheck("sp_savefdepositslipN", sh)
                ' Only a first cell containing "Error" counts as a failed row; an empty result
                ' table lets the loop go on to the next row.
                If dtb1.Rows.Count > 0 Then
                    If InStr(dtb1.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox("Error in inserting row " & (k + 1).ToString & " Please contact Ixretor with Manual Slipno")
                        Exit Sub
                    End If
                End If

            Next
        End If
        ' Reached after a successful save, and also when the user answered No, in which case the
        ' handler ends without printing.
        If rr <> MsgBoxResult.Yes Then Exit Sub
        'Next print the Depositslip
        Dim ff As Eform1 = My.Forms.Eform1
        ' The viewer goes into a panel on the Eform1 default form instance, widened to the first
        ' screen's width, and replaces any controls the panel held before.
        ff.Panel8.Width = Screen.AllScreens(0).Bounds.Width
        ff.SplitContainer2.SplitterDistance = Screen.AllScreens(0).Bounds.Width
        Dim rpt As New CrystalDecisions.Windows.Forms.CrystalReportViewer
        ff.Panel8.Controls.Clear()
        ff.Panel8.Dock = DockStyle.Fill
        ff.Panel8.Controls.Add(rpt)

        rpt.Dock = DockStyle.Fill
        Dim rs As New DepositslipMRpt
        rs.Refresh()
        ' The report's connection is set from the IP, DB1, USER1 and PASS1 values before its
        ' parameters are filled.
        rs.DataSourceConnections(0).SetConnection(IP, DB1, USER1, PASS1)

        rs.ParameterFields("@slno").AllowCustomValues = True
        rs.ParameterFields("@slno").CurrentValues.Clear()
        ' The report is selected by the slip number as typed and the same centre code used for the
        ' save, not by the sno returned from the database.
        rs.ParameterFields("@slno").CurrentValues.AddValue(Trim(tslip.Text))
        rs.ParameterFields("@centre").AllowCustomValues = True
        rs.ParameterFields("@centre").CurrentValues.Clear()
        rs.ParameterFields("@centre").CurrentValues.AddValue(DEFAULTRCCODE)
        rpt.ReportSource = rs
        rpt.Refresh()
        rpt.Show()
        ' Clearing ff only drops the local reference; the form and its panel keep the viewer.
        ff = Nothing
    End Sub
    ''' <summary>
    ''' Clears the ddMMyyyy placeholder when the box gets focus, so the user types into an empty
    ''' box.
    ''' </summary>
    Private Sub t_depodate_GotFocus(sender As Object, e As EventArgs) Handles t_depodate.GotFocus
        If t_depodate.Text = "ddMMyyyy" Then
            t_depodate.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Puts the ddMMyyyy placeholder back whenever the box loses focus with only spaces or nothing
    ''' in it.
    ''' </summary>
    Private Sub t_depodate_LostFocus(sender As Object, e As EventArgs) Handles t_depodate.LostFocus
        If Trim(t_depodate.Text) = "" Then
            t_depodate.Text = "ddMMyyyy"
        End If
    End Sub

    ''' <summary>
    ''' Left empty, so text changes in the deposit date box are not checked as they are typed.
    ''' </summary>
    Private Sub t_depodate_TextChanged(sender As Object, e As EventArgs) Handles t_depodate.TextChanged

    End Sub
End Class
