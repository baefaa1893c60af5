' Adds deduction rows to dg by inserting rows with negative values in column 5. Button1 builds
' them from the typed fee heads and values. The lookup path runs in order: a type chosen in
' ComboBox2 fills ComboBox1 through enrcheck, and a group chosen there fills TextBox2, TextBox1
' and the percent or amount radio. Button4 then applies those lists. Each apply path adds a marker
' to the shared enr_STATUS only when at least one row was added. It then writes the row count and
' the column-5 total to its own labels.
Imports System.Data
Imports System.Data.SqlClient
Public Class feecalc2Mega


    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub feecalc2Mega_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The four 5-pixel panels below take their length from Eform1's SplitContainer1.Panel2, so
        ' they span that panel and not this form.
        Dim ParentHeight As Integer = Eform1.SplitContainer1.Panel2.Height
        Dim ParentWidth As Integer = Eform1.SplitContainer1.Panel2.Width

        Dim MainColor As Color = Color.Gainsboro
        Dim MainColor2 As Color = Color.FromArgb(206, 0, 0)
        Panel1.Size = New Size(5, ParentHeight)
        Panel1.BackColor = MainColor

        Panel2.Size = New Size(ParentWidth, 5)
        Panel2.BackColor = MainColor

        Panel3.Size = New Size(5, ParentHeight)
        Panel3.BackColor = MainColor

        Panel4.Size = New Size(ParentWidth, 5)
        Panel4.BackColor = MainColor


        Panel5.BackColor = Color.FromArgb(255, 255, 255)

        Panel5.ForeColor = Color.FromArgb(0, 0, 0)
        ' Clears the shared values that Button4 fills, so values from an earlier use of the form
        ' do not carry over.
        schol_head = ""
        schol_per = ""
        schol_type = ""
        rb_applyA.Checked = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sfeehead() As String
        Dim sval() As String
        Dim insRow As Integer ' inserting new row
        Dim irow As Integer
        Dim jcol As Integer
        Dim isum As Integer
        ' Each field must be non-blank; if one is blank, the click does nothing and shows no
        ' message.
        If Trim(tscholname.Text) <> "" Then
            If Trim(theads.Text) <> "" Then
                If Trim(tvalues.Text) <> "" Then
                    If rbamount.Checked = False And rbpercent.Checked = False Then
                        MsgBox("Please check whether the values are in percentage or amount.")
                        Exit Sub
                    End If
                    Dim iScholapplied As Integer = 0
                    ' Heads and values pair by position, so "Tuition,Lab" with "10,5" gives
                    ' Tuition 10 and Lab 5; the length check below rejects lists of unequal
                    ' length.
                    sfeehead = Trim(theads.Text).Split(",")
                    sval = Trim(tvalues.Text).Split(",")
                    If sfeehead.Length <> sval.Length Then
                        MsgBox("Number of feeheads not matching with number of values")
                        Exit Sub
                    End If
                    irow = 0
                    jcol = 0
                    insRow = 0
                    insRow = dg.RowCount
                    ' Remembers where new rows start, so a failed amount check can remove every
                    ' row this click added.
                    Dim iFirstIns As Integer = insRow
                    For jcol = 0 To sfeehead.Length - 1
                        For irow = 0 To dg.RowCount - 3
                            ' Only rows whose column 4 equals the head exactly and whose column 5
                            ' is non-zero get a deduction row.
                            If dg(4, irow).Value.ToString = sfeehead(jcol) And Val(dg(5, irow).Value.ToString) <> 0 Then
                                dg.Rows.Insert(insRow, 1)
                                Dim icol As Integer = 0
                                For icol = 0 To dg.ColumnCount - 1
                                    If icol = 5 Then
                                        If rbpercent.Checked = True Then
                                            ' Percent case: a column-5 value of 2000 with "10"
                                            ' gives -(2000 * 10 / 100) = -200.
                                            dg(icol, insRow).Value = (-1 * (dg(icol, irow).Value * (CDbl(sval(jcol)) / 100)))
                                            dg(9, insRow).Value = " - " & Trim(tscholname.Text)
                                            dg(10, insRow).Value = sval(jcol)
                                            iScholapplied = iScholapplied + 1
                                        ElseIf rbamount.Checked = True Then
                                            ' A fixed amount may not exceed the row's column-5
                                            ' value; if it does, the whole click is rolled back.
                                            If Val(dg(5, irow).Value.ToString) >= Val(sval(jcol)) Then
                                                dg(icol, insRow).Value = (-1 * CDbl(sval(jcol)))
                                                dg(9, insRow).Value = " - " & Trim(tscholname.Text)
                                                dg(10, insRow).Value = sval(jcol)
                                                iScholapplied = iScholapplied + 1
                                            Else
                                                MsgBox("Invalid amount ...")
                                                Dim iDel As Integer
                                                ' Walks back from the row just inserted to the first
                                                ' one added, so the indices of the rows still to be
                                                ' removed stay valid.
                                                For iDel = insRow To iFirstIns Step -1
                                                    dg.Rows.RemoveAt(iDel)
                                                Next
                                                Exit Sub
                                            End If
                                        End If
                                    ElseIf icol = 9 Or icol = 10 Then
                                        ' Columns 9 and 10 are already set in the column-5 branch;
                                        ' skipping them here keeps the copy from the source row
                                        ' from overwriting the label and value.
                                        Continue For
                                    Else
                                        dg(icol, insRow).Value = dg(icol, irow).Value
                                    End If

                                Next
                                insRow = insRow + 1

                            End If
                        Next
                    Next
                    If iScholapplied > 0 Then
                        enr_STATUS = enr_STATUS & "OSA"
                    End If
                    MsgBox("Schol applied for " & iScholapplied & " records.")
                    isum = 0
                    ' The total includes the new negative rows, so it is the amount after
                    ' deductions.
                    For irow = 0 To dg.Rows.Count - 1
                        isum = isum + dg(5, irow).Value 'fee amt col
                    Next
                    lsc.Text = "Total rows " & dg.Rows.Count
                    lfp.Text = "Total amount (WO tax) " & isum
                    Me.Close()
                End If
            End If
        End If
    End Sub


    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Items come from query results, so SelectedItem is assumed to be set here; ComboBox1's
        ' handler checks it for Nothing.
        If ComboBox2.SelectedItem.ToString <> "" Then
            Dim param(1) As SqlParameter
            param(0) = New SqlParameter("@scholtype", SqlDbType.VarChar, 50)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = ComboBox2.SelectedItem.ToString

            param(1) = New SqlParameter("@CurrentProg", SqlDbType.VarChar, 50)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = current_program

            Dim dt As DataTable = New DataTable
            ' A first cell containing "Error" is treated as a message to show, not as data.
            dt = enrcheck("e_getschol_Mega", param)
            If (dt.Rows.Count > 0) Then
                If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0).Item(0).ToString)
                    Exit Sub
                End If
                ' ComboBox1 is cleared only when rows came back, so an empty result leaves the
                ' earlier groups in the list.
                ComboBox1.Items.Clear()
                Dim irow As Int16
                For irow = 0 To dt.Rows.Count - 1
                    ComboBox1.Items.Add(dt.Rows(irow).Item(0).ToString)
                Next
            End If
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedItem IsNot Nothing AndAlso ComboBox1.SelectedItem.ToString <> "" Then
            Dim param(1) As SqlParameter
            param(0) = New SqlParameter("@scholtype", SqlDbType.VarChar, 50)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = ComboBox2.SelectedItem.ToString

            param(1) = New SqlParameter("@scholgroup", SqlDbType.VarChar, 250)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = ComboBox1.SelectedItem.ToString

            Dim dt As DataTable = New DataTable
            dt = enrcheck("e_getschol1_Mega", param)
            If (dt.Rows.Count > 0) Then
                If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0).Item(0).ToString)
                    Exit Sub
                End If
                Dim tschol As String = ""
                Dim tvalue As String = ""
                Dim irow As Int16
                For irow = 0 To dt.Rows.Count - 1
                    ' Column 0 holds the head and column 2 the value; each is followed by a comma,
                    ' which is trimmed after the loop.
                    tschol = tschol & dt.Rows(irow).Item(0).ToString + ","
                    tvalue = tvalue & dt.Rows(irow).Item(2).ToString + ","
                    ' Every row sets the radio, so the last row decides between percent
                    ' (RadioButton1) and amount (RadioButton2). Setting it fires the
                    ' CheckedChanged handlers below, which also set the apply mode.
                    If UCase(Trim(dt.Rows(irow).Item(1).ToString)) = "PER" Then
                        RadioButton1.Checked = True
                    Else
                        RadioButton2.Checked = True
                    End If

                    ' "*" in column 3 allows any program; otherwise current_program must appear
                    ' somewhere inside the text.
                    If (dt.Rows(irow).Item(3).ToString = "*" Or InStr(dt.Rows(irow).Item(3).ToString, current_program) > 0) Then
                    Else
                        ' Leaving on the first ineligible row keeps TextBox2 and TextBox1
                        ' unchanged.
                        MsgBox("Selected Schol/Waiver/Concession not eligible for current program.")
                        Exit Sub
                    End If

                    If (dt.Rows(irow).Item(4).ToString = "*" Or InStr(dt.Rows(irow).Item(4).ToString, current_centre) > 0) Then
                    Else
                        MsgBox("Selected Schol/Waiver/Concession not eligible for current study centre.")
                        Exit Sub
                    End If

                Next
                TextBox2.Text = tschol.TrimEnd(",")
                TextBox1.Text = tvalue.TrimEnd(",")
            End If
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The trailing comma makes Split yield an extra empty last element; the head loop stops at
        ' Length - 2 to skip it. For example, "Tuition,Lab," gives three parts, and heads 0 and 1
        ' are used.
        schol_head = TextBox2.Text & ","

        schol_per = TextBox1.Text & ","
        If RadioButton1.Checked = True Then
            schol_type = "P"
        ElseIf RadioButton2.Checked = True Then
            schol_type = "N"
        End If

        ' Compares the comma counts of the two strings, which equals comparing their element
        ' counts.
        If Len(schol_head) - Len(Replace(schol_head, ",", "")) <> Len(schol_per) - Len(Replace(schol_per, ",", "")) Then
            MsgBox("Fee heads and values not matching.")
            Exit Sub
        End If

        Dim lsfeehead() As String
        Dim lsfeeval() As String
        lsfeehead = schol_head.Split(",")
        lsfeeval = schol_per.Split(",")
        If lsfeehead.Length <> lsfeeval.Length Then
            MsgBox("Fee head and schol per mismatch")
            Exit Sub
        End If

        If rb_apply1.Checked = True Then
            ' In single-row mode, sorting by Insdate puts the earliest row first, so that row is
            ' the one discounted.
            dg.Sort(dg.Columns("Insdate"), System.ComponentModel.ListSortDirection.Ascending)
        End If

        Dim dataV As DataGridView = dg
        Dim iScholhead, irow, icol As Integer
        Dim iScholapplied As Integer = 0
        irow = 0
        iScholhead = 0
        Dim dgrows As Integer = 0
        dgrows = dg.RowCount
        ' Stores the row count before any inserts; it is the bound for the source rows.
        Dim iOrigRows As Integer = dgrows

        For iScholhead = 0 To lsfeehead.Length - 2

            ' The bound is the row count before any rows were added, so rows added for earlier
            ' heads are not discounted again.
            For irow = 0 To iOrigRows - 1
                dg.Rows.Insert(dgrows, 1)
                For icol = 0 To dg.ColumnCount - 1
                    If icol = 1 Or icol = 2 Or icol = 4 Or icol = 5 Or icol = 6 Then
                        If icol = 1 Then
                            ' Column 1 of each new row is built from row 1 of dg, not from the
                            ' source row.
                            dg(icol, dgrows).Value = "Others-" & dg(icol, 1).Value
                        End If
                        If icol = 2 Then
                            ' Column 2 of the new row takes the source row's column 6, which is
                            ' also the base for the percent.
                            dg(icol, dgrows).Value = dg(icol + 4, irow).Value
                        End If

                        If icol = 4 Then
                            dg(icol, dgrows).Value = lsfeeval(iScholhead)
                        End If


                        If icol = 5 Then
                            Dim ischolvalue As Integer = 0
                            If schol_type = "P" Then
                                ' ischolvalue is an Integer, so the result is rounded. A base of
                                ' 1250 at "15" gives -187.5, which rounds to even as -188.
                                ischolvalue = (-1 * (dg(icol + 1, irow).Value * (CDbl(lsfeeval(iScholhead)) / 100)))
                            ElseIf schol_type = "N" Then
                                ischolvalue = -1 * lsfeeval(iScholhead)
                            End If

                            dg(icol, dgrows).Value = ischolvalue
                            ' Counts once per inserted row, because only the column-5 branch
                            ' increments it.
                            iScholapplied = iScholapplied + 1 ' increment schol count on applying

                        End If

                        If icol = 6 Then
                            ' Runs after columns 2 and 5 have been set, because columns are filled
                            ' in ascending order.
                            dg(icol, dgrows).Value = dg(icol - 4, dgrows).Value + dg(icol - 1, dgrows).Value  'amt + schol val = netvalue
                        End If
                    Else
                        dg(icol, dgrows).Value = dg(icol, irow).Value
                    End If
                Next

                ' In single-row mode, the jump after the first inserted row means exactly one
                ' deduction row is added.
                If rb_apply1.Checked = True And iScholapplied = 1 Then
                    GoTo 1987

                End If

                dgrows = dgrows + 1
            Next
        Next
1987:
        ' Unlike Button1, this path leaves the form open after applying.
        If iScholapplied > 0 Then
            enr_STATUS = enr_STATUS & "TSA"
        End If
        MsgBox("Schol applied for " & iScholapplied & " records.")
        Dim isum As Integer = 0
        For irow = 0 To dg.Rows.Count - 1
            isum = isum + dg(5, irow).Value 'calc amount only
        Next

        ls1.Text = "Total rows " & dg.Rows.Count
        ls2.Text = "Total amount (WO tax) " & isum
        dataV = Nothing
    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' Percent mode forces rb_applyA and locks GroupBox3, so a percentage is always applied to
        ' every row.
        If RadioButton1.Checked = True Then
            rb_applyA.Checked = True
            GroupBox3.Enabled = False
        Else
            rb_applyA.Checked = False
            GroupBox3.Enabled = True
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' Amount mode selects rb_apply1 (one earliest row) and unlocks GroupBox3, so the user can
        ' change the mode.
        If RadioButton2.Checked = True Then
            rb_apply1.Checked = True
            GroupBox3.Enabled = True
        Else
            rb_apply1.Checked = True
            GroupBox3.Enabled = False
        End If
    End Sub
End Class
