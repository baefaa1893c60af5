' Handles cell edits on the board grid and five report buttons of the test schedule form.
' board_CellEndEdit keeps each row's total and balance current, checks column totals against
' capacity figures in dgstatus and refreshes its summary rows, carries roll-number sequences down
' the grid from an edited row, and fills a row's count columns from sp_matric when MATRIC is
' typed. Board count columns 3 to 11 map to dgstatus columns 1 to 9. The button handlers share one
' pattern: validate the test date and centre selection, copy date, centre, test name and mode into
' viewrepl, set REPORTNUMBER and a title, then host viewrepl inside Home.Panel7 in place of
' whatever it held.
Imports System.Data.SqlClient
Partial Public Class testschedule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the position of the cell that just left edit mode and reacts by column. Writing values
    ''' from code does not end an edit, so the assignments below do not re-enter this handler.
    ''' </summary>
    Private Sub board_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles board.CellEndEdit
        Dim col As Integer = board.CurrentCell.ColumnIndex
        ' roll1/roll2 hold the numeric part of the row's roll numbers in columns 16 and 17,
        ' strrno1/strrno2 their non-digit characters, and len1/len2 their digit counts. Both are
        ' parsed on every edit but used only when column 16 or 17 was edited.
        Dim roll1, roll2, len1, len2 As Integer
        Dim strrno1, strrno2 As String
        Dim d As Integer = board.CurrentCell.RowIndex
        strrno1 = ""
        strrno2 = ""
        roll1 = 0
        roll2 = 0
        If IsNothing(Me.board(16, d).Value) = False Then
            If Me.board(16, d).Value <> "" Then
                len1 = Me.board(16, d).Value.ToString.Length
                ' Example: "AB00100" gives roll1 = 100, strrno1 = "AB" and len1 = 7 - 2 = 5. All
                ' non-digits are joined together wherever they appear, so the rebuilt value puts
                ' them in front of the digits.
                Int32.TryParse(System.Text.RegularExpressions.Regex.Replace(Me.board(16, d).Value.ToString, "[^\d]", ""), roll1)
                strrno1 = System.Text.RegularExpressions.Regex.Replace(Me.board(16, d).Value.ToString, "[\d]", "")
                len1 = len1 - strrno1.ToString.Length
            End If
        End If
        If IsNothing(Me.board(17, d).Value) = False Then
            If Me.board(17, d).Value <> "" Then
                len2 = Me.board(17, d).Value.ToString.Length
                Int32.TryParse(System.Text.RegularExpressions.Regex.Replace(Me.board(17, d).Value.ToString, "[^\d]", ""), roll2)
                strrno2 = System.Text.RegularExpressions.Regex.Replace(Me.board(17, d).Value.ToString, "[\d]", "")
                len2 = len2 - strrno2.ToString.Length
            End If
        End If

        ' Matching on col - 1 means the first case covers columns 1 and 3 to 11 and the second
        ' covers columns 16 and 17.
        Select Case col - 1
            Case 0, 2, 3, 4, 5, 6, 7, 8, 9, 10
                ' Column 12 is the row total of count columns 3 to 11. Val turns an empty cell
                ' into 0.
                Me.board(12, d).Value = Val(Me.board(3, d).Value) + Val(Me.board(4, d).Value) + Val(Me.board(5, d).Value) + Val(Me.board(6, d).Value) + Val(Me.board(7, d).Value) + Val(Me.board(8, d).Value) + Val(Me.board(9, d).Value) + Val(Me.board(10, d).Value) + Val(Me.board(11, d).Value)
                ' Column 13 is the balance: column 1 minus the row total. It is green while
                ' positive, blue at zero and red when negative.
                Me.board(13, d).Value = Val(Me.board(1, d).Value) - Val(Me.board(12, d).Value)
                If Val(Me.board(13, d).Value) > 0 Then
                    Me.board(13, d).Style.ForeColor = Color.Green
                ElseIf Val(Me.board(13, d).Value) = 0 Then
                    Me.board(13, d).Style.ForeColor = Color.RoyalBlue
                ElseIf Val(Me.board(13, d).Value) < 0 Then
                    Me.board(13, d).Style.ForeColor = Color.Red
                Else
                    Me.board(13, d).Style.ForeColor = Color.Black
                End If
                ' Column 1 also refreshes the row totals, but only count columns 3 to 11 have a
                ' matching dgstatus column to check.
                If col = 3 Or col = 4 Or col = 5 Or col = 6 Or col = 7 Or col = 8 Or col = 9 Or col = 10 Or col = 11 Then
                    Dim cmp As Integer = 0
                    ' Sums the edited column over every grid row, not only the current one.
                    For i = 0 To board.Rows.Count - 1
                        cmp = cmp + Val(board.Item(col, i).Value)
                    Next
                    ' The limit is dgstatus row 0 minus row 1 in column col - 2. Example: limit 50
                    ' - 10 = 40. A column sum of 38 is stored in row 2 and the column's red marks
                    ' are cleared. A sum of 45 turns only the edited cell red and leaves row 2 at
                    ' its old value.
                    If cmp <= Val(Me.dgstatus.Item(col - 2, 0).Value) - Val(Me.dgstatus.Item(col - 2, 1).Value) Then
                        Me.dgstatus.Item(col - 2, 2).Value = cmp
                        For i = 0 To board.Rows.Count - 1
                            Me.board(col, i).Style.ForeColor = Color.Black
                        Next
                    Else
                        Me.board(col, d).Style.ForeColor = Color.Red
                    End If
                    ' dgstatus column 10 in row 2 holds the sum of columns 1 to 9, so it is
                    ' refreshed after any column changes.
                    Me.dgstatus.Item(10, 2).Value = Val(Me.dgstatus.Item(1, 2).Value) + Val(Me.dgstatus.Item(2, 2).Value) + Val(Me.dgstatus.Item(3, 2).Value) + Val(Me.dgstatus.Item(4, 2).Value) + Val(Me.dgstatus.Item(5, 2).Value) + Val(Me.dgstatus.Item(6, 2).Value) + Val(Me.dgstatus.Item(7, 2).Value) + Val(Me.dgstatus.Item(8, 2).Value) + Val(Me.dgstatus.Item(9, 2).Value)
                    For i = 1 To dgstatus.Columns.Count - 1
                        ' Row 3 is recomputed for every column from 1 on as row 0 minus (row 1 +
                        ' row 2). This includes column 10, whose row 2 was set just above.
                        Me.dgstatus.Item(i, 3).Value = Val(Me.dgstatus.Item(i, 0).Value) - (Val(Me.dgstatus.Item(i, 1).Value) + Val(Me.dgstatus.Item(i, 2).Value))
                    Next
                End If
            Case 15, 16
                ' Each later row's column 16 number is the previous row's number plus the previous
                ' row's total in column 12. Example: "AB00100" with a total of 30 gives "AB00130"
                ' on the next row. Padding takes at most five zeros, and only the last len1 digits
                ' are kept.
                If roll1 > 0 Then
                    Dim iii As Integer = 0
                    ' Both sequences are rebuilt whenever either column 16 or 17 is edited, as
                    ' long as that row's value holds a positive number. Rows above d are not
                    ' touched.
                    For iii = d + 1 To board.RowCount - 1
                        roll1 = roll1 + board.Item(12, iii - 1).Value
                        board.Item(16, iii).Value = strrno1 & ("00000" & roll1.ToString).ToString.Substring(("00000" & roll1.ToString).ToString.Length - len1)
                    Next
                End If
                If roll2 > 0 Then
                    Dim iii As Integer = 0
                    For iii = d + 1 To board.RowCount - 1
                        ' The column 17 sequence advances by the previous row's total minus its
                        ' counts in columns 3 and 4. Those two categories take no number from this
                        ' series.
                        roll2 = roll2 + (board.Item(12, iii - 1).Value - (Val(board.Item(3, iii - 1).Value) + Val(board.Item(4, iii - 1).Value)))
                        board.Item(17, iii).Value = strrno2 & ("00000" & roll2.ToString).ToString.Substring(("00000" & roll2.ToString).ToString.Length - len2)
                    Next
                End If

        End Select

        ' Column 14 holds a label. Only the text MATRIC, ignoring case and outer spaces, triggers
        ' a lookup. Other text leaves the row unchanged.
        If col = 14 Then
            If (Trim(Me.board(14, d).Value) = "") Then
                Exit Sub
            End If
            Dim Namet As String = UCase(Trim(Me.board(14, d).Value))
            If Namet = "MATRIC" Then
                Dim dt As DataTable = New DataTable
                Dim prms As SqlParameter() = New SqlParameter(1) {}
                prms(0) = New SqlParameter("@testdate", SqlDbType.NVarChar, 20)
                prms(0).Direction = ParameterDirection.Input
                ' The procedure gets the test date as yyyy-MM-dd text and the first three
                ' characters of the test centre selection, the same key the report buttons pass to
                ' viewrepl.
                prms(0).Value = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")
                prms(1) = New SqlParameter("@testcentre", SqlDbType.NVarChar, 20)
                prms(1).Direction = ParameterDirection.Input
                prms(1).Value = cmbtest.Text.ToString.Substring(0, 3)
                dt = enrcheck("sp_matric", prms)
                If (dt.Rows.Count > 0) Then
                    ' An error is recognised only when the first returned row's first column
                    ' contains "Error". That text is shown and the row is left unchanged.
                    If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dt.Rows(0).Item(0).ToString)
                        Return

                    Else
                        ' Each result row pairs a code with a count. Codes 05 to 13 go to board
                        ' columns 3 to 11 of the edited row, and any other code is ignored. A
                        ' repeated code overwrites the earlier value, so the last one wins.
                        For i As Integer = 0 To dt.Rows.Count - 1
                            If dt.Rows(i).Item(0).ToString = "05" Then
                                board.Item(3, d).Value = dt.Rows(i).Item(1)
                            End If
                            If dt.Rows(i).Item(0).ToString = "06" Then
                                board.Item(4, d).Value = dt.Rows(i).Item(1)
                            End If
                            If dt.Rows(i).Item(0).ToString = "07" Then
                                board.Item(5, d).Value = dt.Rows(i).Item(1)
                            End If
                            If dt.Rows(i).Item(0).ToString = "08" Then
                                board.Item(6, d).Value = dt.Rows(i).Item(1)
                            End If
                            If dt.Rows(i).Item(0).ToString = "09" Then
                                board.Item(7, d).Value = dt.Rows(i).Item(1)
                            End If
                            If dt.Rows(i).Item(0).ToString = "10" Then
                                board.Item(8, d).Value = dt.Rows(i).Item(1)
                            End If
                            If dt.Rows(i).Item(0).ToString = "11" Then
                                board.Item(9, d).Value = dt.Rows(i).Item(1)
                            End If
                            If dt.Rows(i).Item(0).ToString = "12" Then
                                board.Item(10, d).Value = dt.Rows(i).Item(1)
                            End If
                            If dt.Rows(i).Item(0).ToString = "13" Then
                                board.Item(11, d).Value = dt.Rows(i).Item(1)
                            End If

                        Next
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens the consolidated main door sheet in viewrepl (REPORTNUMBER 2) for the chosen date,
    ''' centre, test name and mode.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim dt As Date
        ' The date must parse and the centre text needs at least three characters for Substring(0,
        ' 3). If either fails, the click does nothing and shows no message.
        If (Date.TryParse(Me.cmbtdate.Text, dt) And cmbtest.Text.ToString.Length >= 3) Then
            viewrepl.current_testdate = Convert.ToDateTime(Me.cmbtdate.Text).ToString("yyyy-MM-dd")
            viewrepl.current_testcentre = cmbtest.Text.ToString.Substring(0, 3)
            viewrepl.TestName = cmbTestName.Text.ToString
            ' Checking both boxes or neither gives the same mode, "All". A single checked box
            ' picks "Fresh" or "Enrolled".
            If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                viewrepl.Mode = "All"
            ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
                viewrepl.Mode = "Fresh"
            ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
                viewrepl.Mode = "Enrolled"
            End If

            ' REPORTNUMBER is a shared value set here rather than passed to viewrepl. It must be
            ' set before Show, together with the title label.
            REPORTNUMBER = 2
            viewrepl.Label1.Text = "View - Consolidated Main Door Sheet"
            ' A Form can only be added to another control's Controls collection once TopLevel is
            ' False, so this must come before the Add.
            viewrepl.TopLevel = False
            ' Clearing the panel removes whatever view was embedded before, so only one view is
            ' hosted at a time.
            Home.Panel7.Controls.Clear()
            Home.Panel7.Controls.Add(viewrepl)
            viewrepl.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            viewrepl.Dock = DockStyle.Fill
            viewrepl.Show()

        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button6, but for the individual main door sheets, REPORTNUMBER 3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim dt As Date
        If (Date.TryParse(Me.cmbtdate.Text, dt) And cmbtest.Text.ToString.Length >= 3) Then
            viewrepl.current_testdate = Convert.ToDateTime(Me.cmbtdate.Text).ToString("yyyy-MM-dd")
            viewrepl.current_testcentre = cmbtest.Text.ToString.Substring(0, 3)
            viewrepl.TestName = cmbTestName.Text.ToString
            If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                viewrepl.Mode = "All"
            ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
                viewrepl.Mode = "Fresh"
            ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
                viewrepl.Mode = "Enrolled"
            End If

            REPORTNUMBER = 3
            viewrepl.Label1.Text = "View - Main Door Sheets"
            viewrepl.TopLevel = False
            Home.Panel7.Controls.Clear()
            Home.Panel7.Controls.Add(viewrepl)
            viewrepl.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            viewrepl.Dock = DockStyle.Fill
            viewrepl.Show()

        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button6, but for the room door sheets, REPORTNUMBER 4.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim dt As Date
        If (Date.TryParse(Me.cmbtdate.Text, dt) And cmbtest.Text.ToString.Length >= 3) Then
            viewrepl.current_testdate = Convert.ToDateTime(Me.cmbtdate.Text).ToString("yyyy-MM-dd")
            viewrepl.current_testcentre = cmbtest.Text.ToString.Substring(0, 3)
            viewrepl.TestName = cmbTestName.Text.ToString
            If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                viewrepl.Mode = "All"
            ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
                viewrepl.Mode = "Fresh"
            ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
                viewrepl.Mode = "Enrolled"
            End If


            REPORTNUMBER = 4
            viewrepl.Label1.Text = "View - Room Door Sheets"
            viewrepl.TopLevel = False
            Home.Panel7.Controls.Clear()
            Home.Panel7.Controls.Add(viewrepl)
            viewrepl.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            viewrepl.Dock = DockStyle.Fill
            viewrepl.Show()

        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button6, but for the seat labels, REPORTNUMBER 5.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim dt As Date
        If (Date.TryParse(Me.cmbtdate.Text, dt) And cmbtest.Text.ToString.Length >= 3) Then
            viewrepl.current_testdate = Convert.ToDateTime(Me.cmbtdate.Text).ToString("yyyy-MM-dd")
            viewrepl.current_testcentre = cmbtest.Text.ToString.Substring(0, 3)
            viewrepl.TestName = cmbTestName.Text.ToString
            If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                viewrepl.Mode = "All"
            ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
                viewrepl.Mode = "Fresh"
            ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
                viewrepl.Mode = "Enrolled"
            End If


            REPORTNUMBER = 5
            viewrepl.Label1.Text = "View - Seat Labels"
            viewrepl.TopLevel = False
            Home.Panel7.Controls.Clear()
            Home.Panel7.Controls.Add(viewrepl)
            viewrepl.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            viewrepl.Dock = DockStyle.Fill
            viewrepl.Show()

        End If
    End Sub

    ''' <summary>
    ''' Same flow as Button6, but for the control sheet, REPORTNUMBER 6.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim dt As Date
        If (Date.TryParse(Me.cmbtdate.Text, dt) And cmbtest.Text.ToString.Length >= 3) Then
            viewrepl.current_testdate = Convert.ToDateTime(Me.cmbtdate.Text).ToString("yyyy-MM-dd")
            viewrepl.current_testcentre = cmbtest.Text.ToString.Substring(0, 3)
            viewrepl.TestName = cmbTestName.Text.ToString
            If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                viewrepl.Mode = "All"
            ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
                viewrepl.Mode = "Fresh"
            ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
                viewrepl.Mode = "Enrolled"
            End If


            REPORTNUMBER = 6
            viewrepl.Label1.Text = "View - Control Sheet"
            viewrepl.TopLevel = False
            Home.Panel7.Controls.Clear()
            Home.Panel7.Controls.Add(viewrepl)
            viewrepl.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            viewrepl.Dock = DockStyle.Fill
            viewrepl.Show()

        End If
    End Sub


End Class
