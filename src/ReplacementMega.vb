''' <summary>
''' Lists a student's payment instruments in a grid so the operator can either merge ticked rows
''' into a split request or record an extra due against them. On load, loaddgschol builds the grid
''' and fills it from sp_replaceins_elnotor via enrcheck, then clearprevious runs sp_collection2.
''' Button5_Click checks the ticked rows, clears earlier splits, writes one sp_insertsplit row per
''' tick, and opens a replacement1 form in Eform1's right panel with as many rows as the operator
''' asks for. Button1_Click adds a copied row carrying an excess or adjusted amount, or an admin fee
''' row on an empty grid, and saves it through sp_insertduesRe. Each procedure call treats a first
''' cell containing "Error" as a failure, shows it and stops, and both handlers read grid columns by
''' the fixed positions set in loaddgschol.
''' </summary>
Public Class ReplacementMega
    Dim max_clubid = 0
    Dim max_splitid = 0
    Dim xitins = 0
    Dim trateg = 15.0
    ''' <summary>
    ''' Count of ticked rows whose tax rate differs from the first nonzero rate. Button5_Click
    ''' rebuilds it on each click, and any value above 0 blocks the merge.
    ''' </summary>
    Dim stc = 0
    ''' <summary>
    ''' Unticks the Select box on every row. Only the favour-mismatch refusal and a "No" to the
    ''' DD/PDC question call it; the other refusals keep the operator's ticks.
    ''' </summary>
    Private Sub cancelselected()
        Dim i1 = 0
        For i1 = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i1).Value = True Then
                dgschol.Item(0, i1).Value = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The grid is rebuilt and filled before sp_collection2 runs, so an error message from the
    ''' second call appears over an already loaded list.
    ''' </summary>
    Private Sub ReplacementMega_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loaddgschol()
        clearprevious()
    End Sub
    Private Sub clearprevious()
        Dim param2(0) As SqlClient.SqlParameter
        param2(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        param2(0).Direction = ParameterDirection.Input
        param2(0).Value = current_regno
        Dim dt2 As New DataTable
        dt2 = enrcheck("sp_collection2", param2)
        If dt2.Rows.Count > 0 Then
            If InStr(dt2.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt2.Rows(0)(0).ToString)
                Exit Sub
            Else
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from nothing on every call. Columns are inserted at fixed positions: 0
    ''' Select, 1 Category, 2 Favour, 3 Insdate, 4 Mode, 5 stax, 6 Fee, 7 Refundable, 8 clubid, 9
    ''' splitid, 10 Fee+Tax. Both button handlers index cells by these numbers, so inserting or
    ''' reordering a column breaks them.
    ''' </summary>
    Private Sub loaddgschol()
        ' The data source is removed first because a DataGridView raises an error on Rows.Clear
        ' while it is bound.
        dgschol.DataSource = Nothing
        dgschol.Rows.Clear()
        dgschol.Refresh()
        dgschol.Columns.Clear()

        Dim column0 As New DataGridViewCheckBoxColumn()
        column0.Name = "c1"
        column0.HeaderText = "Select"
        dgschol.Columns.Insert(0, column0)

        Dim column1 As New DataGridViewTextBoxColumn()
        column1.Name = "Category"
        column1.HeaderText = "Category"
        dgschol.Columns.Insert(1, column1)

        Dim column2 As New DataGridViewTextBoxColumn()
        column2.Name = "Favour"
        column2.HeaderText = "Favour"
        dgschol.Columns.Insert(2, column2)

        Dim column3 As New DataGridViewTextBoxColumn()
        column3.Name = "Insdate"
        column3.HeaderText = "Insdate"
        dgschol.Columns.Insert(3, column3)

        Dim column4 As New DataGridViewTextBoxColumn()
        column4.Name = "Mode"
        column4.HeaderText = "Mode"
        dgschol.Columns.Insert(4, column4)

        Dim column5 As New DataGridViewTextBoxColumn()
        column5.Name = "stax"
        column5.HeaderText = "stax"
        dgschol.Columns.Insert(5, column5)

        Dim column6 As New DataGridViewTextBoxColumn()
        column6.Name = "Fee"
        column6.HeaderText = "Fee"
        dgschol.Columns.Insert(6, column6)

        Dim column7 As New DataGridViewTextBoxColumn()
        column7.Name = "Refundable"
        column7.HeaderText = "Refundable"
        dgschol.Columns.Insert(7, column7)

        Dim column8 As New DataGridViewTextBoxColumn()
        column8.Name = "clubid"
        column8.HeaderText = "clubid"
        dgschol.Columns.Insert(8, column8)

        Dim column9 As New DataGridViewTextBoxColumn()
        column9.Name = "splitid"
        column9.HeaderText = "splitid"
        dgschol.Columns.Insert(9, column9)

        Dim column10 As New DataGridViewTextBoxColumn()
        column10.Name = "feetax"
        column10.HeaderText = "Fee+Tax"
        dgschol.Columns.Insert(10, column10)

        Dim param2(0) As SqlClient.SqlParameter
        Dim dt2 As New DataTable
        param2(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 1000)
        param2(0).Direction = ParameterDirection.Input
        param2(0).Value = current_eno
        dt2 = enrcheck("sp_replaceins_elnotor", param2)
        If dt2.Rows.Count > 0 Then
            If InStr(dt2.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt2.Rows(0)(0).ToString)
                Exit Sub
            Else
                Dim i1 = 0
                Dim j = 0
                Dim currow = -1

                ' Each result row becomes one grid row. The first Columns.Count-3 result columns
                ' fill grid columns 1 onward, so a 13-column result fills grid columns 1 to 10 and
                ' its last three columns stay out of the grid.
                For i1 = 0 To dt2.Rows.Count - 1
                    dgschol.Rows.Add(1)
                    ' currow equals i1 here because the grid was emptied before this loop.
                    currow = currow + 1
                    For j = 0 To dt2.Columns.Count - 4

                        dgschol.Item(j + 1, currow).Value = dt2.Rows(i1)(j).ToString
                    Next
                Next
                ' The labels are assigned to lsc and lfp before findtotal1 receives the grid.
                ' lstat1 then shows how many instruments were loaded.
                lsc = lstat1
                lfp = lstat2
                lstat1.Text = dt2.Rows.Count
                findtotal1(dgschol)
                ' Reads the student fields by name from row 0 only. This line is reached only when
                ' at least one row came back.
                leno.Text = "ENO :- " + dt2.Rows(0).Item("enrollmentno").ToString
                lname.Text = "Stud Name :- " + dt2.Rows(0).Item("candidatename").ToString
                lfname.Text = "Father Name :- " + dt2.Rows(0).Item("fathername").ToString
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Validates the ticked rows, replaces the stored splits with them, then opens the split form.
    ''' One pass tallies each ticked row by favour, mode and category and sums Fee+Tax. The checks
    ''' then run in this order: nothing ticked, book mixed with course, favour mismatch, tax
    ''' mismatch, DD/PDC confirmation. Only after every check passes are the database writes made.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i = 0
        Dim selcount = 0
        Dim selsc = 0
        Dim selsk = 0
        Dim selsb = 0

        Dim selcio = 0
        Dim selcafo = 0
        Dim selbk = 0
        Dim selfee = 0

        Dim selpdc = 0
        Dim selddpdc = 0
        ' These values are reset before the tally pass so that repeated clicks do not accumulate
        ' totals from earlier attempts.
        max_clubid = 0
        max_splitid = 0
        splitok = False
        Dim selins As String = ""
        amt_tobe1 = 0
        Dim s_tax1 = 0
        stc = 0
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                ' Keeps the category of the last ticked row. Which prompt is shown when asking for
                ' the split count depends on this value alone.
                selins = dgschol.Item(1, i).Value
                selcount = selcount + 1
                ' Sums the Fee+Tax column over ticked rows into the shared amt_tobe1; for example,
                ' 1150 and 575 give 1725.
                amt_tobe1 = amt_tobe1 + dgschol.Item(10, i).Value
                ' stax is the tax amount, so the tax check below compares each row's rate, stax as a
                ' percent of Fee.
                Dim srate = Math.Round(Val(dgschol.Item(5, i).Value) * 100 / Math.Max(Val(dgschol.Item(6, i).Value), 1))
                ' Favour is matched as a case-insensitive substring, and the first branch that
                ' matches wins, so a favour containing both "FL" and "UQ" counts only as FL. A
                ' ticked row matching none of the four is left out of every favour tally and skips
                ' the tax comparison.
                If InStr(UCase(dgschol.Item(2, i).Value), UCase("FL")) > 0 Then
                    selfee = selfee + 1
                    ' The tax check keeps the first nonzero rate among ticked rows and counts
                    ' later rows whose rate differs. Zero-rate rows seen before any taxed row are
                    ' not counted, but one seen after is. For rates 0, 15, 15 the count stays 0;
                    ' for 15, 0 it becomes 1.
                    If s_tax1 = 0 And srate > 0 Then
                        s_tax1 = srate
                    ElseIf s_tax1 <> srate Then
                        stc = stc + 1
                    End If
                ElseIf InStr(UCase(dgschol.Item(2, i).Value), UCase("dfora")) > 0 Then
                    selcio = selcio + 1
                    If s_tax1 = 0 And srate > 0 Then
                        s_tax1 = srate
                    ElseIf s_tax1 <> srate Then
                        stc = stc + 1
                    End If
                ElseIf InStr(UCase(dgschol.Item(2, i).Value), UCase("UQ")) > 0 Then
                    selsk = selsk + 1
                    If s_tax1 = 0 And srate > 0 Then
                        s_tax1 = srate
                    ElseIf s_tax1 <> srate Then
                        stc = stc + 1
                    End If
                ElseIf InStr(UCase(dgschol.Item(2, i).Value), UCase("found")) > 0 Then
                    selsb = selsb + 1
                    If s_tax1 = 0 And srate > 0 Then
                        s_tax1 = srate
                    ElseIf s_tax1 <> srate Then
                        stc = stc + 1
                    End If
                End If
                ' Mode is compared exactly and is case-sensitive, so a mode other than "DD" or
                ' "PDC" counts in neither tally.
                If dgschol.Item(4, i).Value = "DD" Then
                    selddpdc = selddpdc + 1
                ElseIf dgschol.Item(4, i).Value = "PDC" Then
                    selpdc = selpdc + 1
                End If
                ' Any ticked row whose category lacks "Book" (in any case) counts as course fee.
                ' Even one book row alongside one other row is therefore refused below.
                If InStr(UCase(dgschol.Item(1, i).Value), UCase("Book")) > 0 Then
                    selbk = selbk + 1
                Else
                    selcafo = selcafo + 1
                End If
            End If
        Next
        ' Nothing is written to the database before these checks; every refusal below exits before
        ' sp_deletesplits runs.
        If selcount < 1 Then
            MsgBox("Select 1 or more instruments to replace.")
            Exit Sub
        End If
        If selbk > 0 And selcafo > 0 Then
            MsgBox("Book and Course fee can't be merged.")
            Exit Sub
        End If


        ' The chain picks the first favour group that has ticks and refuses if any other group
        ' also has ticks. For example, one FL row plus one "found" row gives selfee=1 and selsb=1,
        ' which is refused and unticks everything.
        If selfee > 0 Then
            If selcio > 0 Or selsk > 0 Or selsc > 0 Or selsb > 0 Then
                MsgBox("Fee category and company favour should be same to merge instruments.")
                cancelselected()
                Exit Sub
            End If
        ElseIf selcio > 0 Then

            If selfee > 0 Or selsk > 0 Or selsc > 0 Or selsb > 0 Then
                MsgBox("Fee category and company favour should be same to merge instruments.")
                cancelselected()
                Exit Sub
            End If

        ElseIf selsk > 0 Then

            If selcio > 0 Or selcio > 0 Or selsc > 0 Or selsb > 0 Then
                MsgBox("Fee category and company favour should be same to merge instruments.")
                cancelselected()
                Exit Sub
            End If

        ElseIf selsc > 0 Then

            If selcio > 0 Or selsk > 0 Or selfee > 0 Or selsb > 0 Then
                MsgBox("Fee category and company favour should be same to merge instruments.")
                cancelselected()
                Exit Sub
            End If
        ElseIf selsb > 0 Then

            If selcio > 0 Or selsk > 0 Or selfee > 0 Or selsc > 0 Then
                MsgBox("Fee category and company favour should be same to merge instruments.")
                cancelselected()
                Exit Sub
            End If

        End If

        If stc > 0 Then
            MsgBox("Instruments with different tax rates can't be merged.")
            Exit Sub
        End If

        ' Mixing DD with PDC is allowed only after a Yes; a No clears all ticks and stops.
        If selddpdc > 0 And selpdc > 0 Then
            Dim msgans As MsgBoxResult
            msgans = MsgBox("You are opting to merge DD and PDC which can be collected as DD only. Are you ok?", MsgBoxStyle.YesNo, "Mixed mode confirmation")
            If msgans = MsgBoxResult.No Then
                cancelselected()
                Exit Sub
            End If
        End If
        ' Earlier splits for current_eno are deleted first, so the inserts below store only this
        ' selection. If an insert fails partway, the rows already inserted stay stored.
        Dim param2(0) As SqlClient.SqlParameter
        Dim dt2 As New DataTable
        param2(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        param2(0).Direction = ParameterDirection.Input
        param2(0).Value = current_eno
        dt2 = enrcheck("sp_deletesplits", param2)
        If dt2.Rows.Count > 0 Then
            If InStr(dt2.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt2.Rows(0)(0).ToString)
                Exit Sub
            End If
        End If
        ' Second pass over the same ticks; each one is written to sp_insertsplit as a separate
        ' row.
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then

                Dim param(4) As SqlClient.SqlParameter

                param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = current_eno

                param(1) = New SqlClient.SqlParameter("@dt", SqlDbType.VarChar, 25)
                param(1).Direction = ParameterDirection.Input
                param(1).Value = dgschol.Item(3, i).Value

                param(2) = New SqlClient.SqlParameter("@amt", SqlDbType.Int)
                param(2).Direction = ParameterDirection.Input
                ' @amt takes the Fee+Tax column, not the net Fee. It is an Int parameter, so the
                ' value must convert to a whole number.
                param(2).Value = dgschol.Item(10, i).Value

                param(3) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 10)
                param(3).Direction = ParameterDirection.Input
                param(3).Value = dgschol.Item(4, i).Value


                param(4) = New SqlClient.SqlParameter("@insid", SqlDbType.VarChar, 200)
                param(4).Direction = ParameterDirection.Input
                ' @insid is filled from column 8, the clubid column.
                param(4).Value = dgschol.Item(8, i).Value

                Dim dt As New DataTable
                dt = enrcheck("sp_insertsplit", param)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(dt.Rows(0)(0).ToString)
                        Exit Sub
                    Else
                    End If
                Else

                End If

            End If
        Next
        ' Both branches do the same work; only the prompt differs, and the Book branch adds a
        ' fixed note. Cancelling the prompt or typing text gives Val 0, so no form opens, but the
        ' splits above are already saved.
        If InStr(UCase(selins), UCase("Book")) > 0 Then
            Dim libmsg As New Label()
            libmsg.Text = "NOTE: In case of instruments pertaining to Books & Study Materials, solrenor_azure will automatically consider that the new instrument will be in favour of Elnotor Cognitions Pvt. Ltd."
            libmsg.ForeColor = Color.Red
            ' Val reads leading digits only, and RowCount takes the value rounded half to even, so
            ' "2.5" gives 2 rows and "3.7" gives 4.
            Dim replans As Object = InputBox(libmsg.Text.ToString + vbCrLf + vbCrLf + "How many splits? ", "Number of splits.", 0)
            If Val(replans) > 0 Then
                clearpanel12()
                ' TopLevel must be False before a Form can be added to another control's Controls.
                ' The form then fills Panel2 without a border.
                Dim replacement1 As New replacement1

                replacement1.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(replacement1)
                replacement1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                replacement1.Dock = DockStyle.Fill
                replacement1.Show()

                ' Hands the new form's grid, this grid and both labels to the shared dg, dg1, lsc
                ' and lfp.
                dg = replacement1.dgschol1
                dg.RowCount = Val(replans)
                dg1 = dgschol
                lsc = lstat1
                lfp = lstat2
            End If
        Else
            Dim replans As Object = InputBox("How many splits?", "Number of splits.", 0)
            If Val(replans) > 0 Then
                clearpanel12()
                Dim replacement1 As New replacement1

                replacement1.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(replacement1)
                replacement1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                replacement1.Dock = DockStyle.Fill
                replacement1.Show()

                dg = replacement1.dgschol1
                dg.RowCount = Val(replans)
                dg1 = dgschol
                lsc = lstat1
                lfp = lstat2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one due for an instrument. With exactly one tick, the ticked row is copied with an
    ''' excess or adjusted amount and saved through sp_insertduesRe. With no ticks or several ticks,
    ''' it acts only when the grid is empty, creating an admin fee row instead.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i = 0
        Dim selrowi = 0
        Dim selrow = 0
        ' Counts the ticks and remembers the last ticked index. trateg follows the last ticked
        ' row, so with several ticks it reflects whichever row came last.
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                selrowi = selrowi + 1
                selrow = i
                If InStr(UCase(dgschol.Item(1, i).Value), UCase("Book")) > 0 Then
                    trateg = 0
                Else
                    trateg = STRATE
                End If
            End If
        Next
        If selrowi = 1 Then
            Dim addfee As String = InputBox("Please enter the Excess amount to be collected on the selected instrument.", "Excess Payment", "")
            If IsNumeric(addfee) Then
                ' An entry of -1 undoes a one-rupee excess. With Fee 1000 and stax 15, Fee +
                ' Int(1000*15/100) = 1150; a Fee+Tax of 1151 is reset to 1150 and nothing is
                ' saved. If the totals do not match, the -1 falls through and is recorded as a new
                ' adjusting row.
                If Val(addfee) = -1 Then
                    If dgschol.Item(6, selrow).Value + Int(dgschol.Item(6, selrow).Value * dgschol.Item(5, selrow).Value / 100) = dgschol.Item(10, selrow).Value - 1 Then
                        dgschol.Item(10, selrow).Value = dgschol.Item(6, selrow).Value + Int(dgschol.Item(6, selrow).Value * dgschol.Item(5, selrow).Value / 100)
                        Exit Sub
                    End If
                ElseIf Val(addfee) < -1 Then
                    MsgBox("Value can not be less than a rupee.")
                    Exit Sub
                End If

                ' The new last row copies every column of the selected row, including its tick. If
                ' the entry is 0, the copy keeps the original amounts.
                dgschol.Rows.Add(1)
                Dim j = 0
                For j = 0 To dgschol.Columns.Count - 1
                    dgschol.Item(j, dgschol.RowCount - 1).Value = dgschol.Item(j, selrow).Value
                Next
                ' The entered amount is taken as gross. For Book rows, or favours containing "FF"
                ' or "Foundation" (case-sensitive here), the Fee becomes the rounded amount and
                ' stax becomes 0. Otherwise, Fee = round(amount/(1+trateg/100)) and stax is the
                ' remainder; for example, 1150 at 15 gives 1000 and 150, and 100 gives 87 and 13.
                If Val(addfee) <> 0 Then
                    If InStr(dgschol.Item(1, selrow).Value, "Book") > 0 Then
                        dgschol.Item(10, dgschol.RowCount - 1).Value = Val(addfee)
                        dgschol.Item(6, dgschol.RowCount - 1).Value = Math.Round(Val(addfee) / (1), 0)
                        dgschol.Item(5, dgschol.RowCount - 1).Value = dgschol.Item(10, dgschol.RowCount - 1).Value - dgschol.Item(6, dgschol.RowCount - 1).Value
                    ElseIf InStr(dgschol.Item(2, selrow).Value, "FF") > 0 Or InStr(dgschol.Item(2, selrow).Value, "Foundation") > 0 Then
                        dgschol.Item(10, dgschol.RowCount - 1).Value = Val(addfee)
                        dgschol.Item(6, dgschol.RowCount - 1).Value = Math.Round(Val(addfee) / (1), 0)
                        dgschol.Item(5, dgschol.RowCount - 1).Value = dgschol.Item(10, dgschol.RowCount - 1).Value - dgschol.Item(6, dgschol.RowCount - 1).Value
                    Else
                        dgschol.Item(10, dgschol.RowCount - 1).Value = Val(addfee)
                        dgschol.Item(6, dgschol.RowCount - 1).Value = Math.Round(Val(addfee) / (1 + trateg / 100), 0)
                        dgschol.Item(5, dgschol.RowCount - 1).Value = dgschol.Item(10, dgschol.RowCount - 1).Value - dgschol.Item(6, dgschol.RowCount - 1).Value
                    End If

                End If
                ' selces is the index of the row just appended; every parameter below reads from
                ' it.
                Dim selces = dgschol.RowCount - 1
                Dim param1(12) As SqlClient.SqlParameter
                param1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                param1(0).Direction = ParameterDirection.Input
                param1(0).Value = current_regno

                param1(1) = New SqlClient.SqlParameter("@scholtype", SqlDbType.VarChar, 500)
                param1(1).Direction = ParameterDirection.Input
                ' A positive entry is labelled "Excess :" and zero or negative is labelled "Adjust
                ' :", each followed by the row's clubid.
                If Val(addfee) > 0 Then
                    param1(1).Value = "Excess :" & dgschol.Item(8, selces).Value
                Else
                    param1(1).Value = "Adjust :" & dgschol.Item(8, selces).Value
                End If

                param1(2) = New SqlClient.SqlParameter("@feehead", SqlDbType.VarChar, 15)
                param1(2).Direction = ParameterDirection.Input
                ' Fee head is BS when the category contains "Book" in any case, and TF otherwise.
                If InStr(UCase(dgschol.Item(1, selces).Value.ToString), UCase("Book")) > 0 Then
                    param1(2).Value = "BS"
                Else
                    param1(2).Value = "TF"
                End If

                param1(3) = New SqlClient.SqlParameter("@amount", SqlDbType.BigInt)
                param1(3).Direction = ParameterDirection.Input
                ' @amount takes the net Fee, not Fee+Tax.
                param1(3).Value = dgschol.Item(6, selces).Value

                param1(4) = New SqlClient.SqlParameter("@strate", SqlDbType.Decimal, 15, 2)
                param1(4).Direction = ParameterDirection.Input
                ' @strate is the rate from trateg, not the row's stax amount.
                param1(4).Value = trateg

                param1(5) = New SqlClient.SqlParameter("@insdate", SqlDbType.VarChar, 50)
                param1(5).Direction = ParameterDirection.Input
                ' Convert.ToDateTime raises an error if the Insdate text is not a date, so nothing
                ' is saved for that row.
                param1(5).Value = Convert.ToDateTime(dgschol.Item(3, selces).Value).ToString("yyyy-MM-dd")

                param1(6) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 15)
                param1(6).Direction = ParameterDirection.Input
                param1(6).Value = dgschol.Item(4, selces).Value.ToString

                param1(7) = New SqlClient.SqlParameter("@feecategory", SqlDbType.VarChar, 500)
                param1(7).Direction = ParameterDirection.Input
                param1(7).Value = dgschol.Item(1, selces).Value.ToString

                param1(8) = New SqlClient.SqlParameter("@scholper", SqlDbType.Decimal)
                param1(8).Direction = ParameterDirection.Input
                param1(8).Value = DBNull.Value


                param1(9) = New SqlClient.SqlParameter("@favour", SqlDbType.VarChar, 1000)
                param1(9).Direction = ParameterDirection.Input
                param1(9).Value = dgschol.Item(2, selces).Value.ToString

                param1(10) = New SqlClient.SqlParameter("@refundable", SqlDbType.VarChar, 15)
                param1(10).Direction = ParameterDirection.Input
                ' A blank Refundable cell, including an empty string, compares equal to Nothing
                ' and is sent as null.
                If dgschol.Item(7, selces).Value = Nothing Then
                    param1(10).Value = DBNull.Value
                Else
                    param1(10).Value = Convert.ToDateTime(dgschol.Item(7, selces).Value.ToString).ToString("yyyy-MM-dd")
                End If


                param1(11) = New SqlClient.SqlParameter("@clubid", SqlDbType.VarChar, 50)
                param1(11).Direction = ParameterDirection.Input
                ' In the single-instrument path, clubid is always sent as null; the admin-fee path
                ' below sends it when present.
                param1(11).Value = DBNull.Value

                param1(12) = New SqlClient.SqlParameter("@splitid", SqlDbType.VarChar, 50)
                param1(12).Direction = ParameterDirection.Input
                If dgschol.Item(9, selces).Value = Nothing Then
                    param1(12).Value = DBNull.Value
                Else
                    param1(12).Value = dgschol.Item(9, selces).Value
                End If
                Dim dt1 As New DataTable
                dt1 = enrcheck("sp_insertduesRe", param1)
                If dt1.Rows.Count > 0 Then
                    If InStr(dt1.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(dt1.Rows(0)(0).ToString)
                        Exit Sub
                    Else
                    End If
                Else

                End If
            End If
        Else
            ' Only an empty grid reaches the admin fee path. Non-numeric input, zero and negative
            ' entries all exit without adding a row.
            If dgschol.RowCount = 0 Then
                Dim addfee As String = InputBox("Please enter the Excess amount to be collected as Administrative Fee.", "Excess Payment", "")
                If IsNumeric(addfee) Then
                    If Val(addfee) <= 0 Then
                        Exit Sub
                    End If
                    dgschol.Rows.Add(1)

                    Dim j = 0
                    For j = 0 To dgschol.Columns.Count - 1
                        dgschol.Item(j, dgschol.RowCount - 1).Value = dgschol.Item(j, selrow).Value
                    Next

                    Dim selces = dgschol.RowCount - 1

                    ' Overwrites the new row with fixed admin-fee values. Here the stax column
                    ' holds the rate STRATE rather than a tax amount. Fee+Tax = amount +
                    ' round(amount*STRATE/100); for example, 1000 at a rate of 18 gives 1180.
                    If Val(addfee) <> 0 Then
                        dgschol.Item(1, selces).Value = "Course Fee"
                        dgschol.Item(2, selces).Value = "SOLRENOR Limited - Admission & Infrastructure Fee A/c"
                        dgschol.Item(3, selces).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
                        dgschol.Item(4, selces).Value = "DD"
                        dgschol.Item(5, selces).Value = STRATE
                        dgschol.Item(6, selces).Value = Val(addfee)
                        dgschol.Item(10, selces).Value = Val(addfee) + Math.Round(Val(addfee) * (STRATE / 100), 0)
                    End If

                    Dim param1(12) As SqlClient.SqlParameter
                    param1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                    param1(0).Direction = ParameterDirection.Input
                    param1(0).Value = current_regno

                    param1(1) = New SqlClient.SqlParameter("@scholtype", SqlDbType.VarChar, 500)
                    param1(1).Direction = ParameterDirection.Input
                    ' The description and fee head are fixed for admin charges, unlike the excess
                    ' path, which derives them from the row.
                    param1(1).Value = "Admin Charges"

                    param1(2) = New SqlClient.SqlParameter("@feehead", SqlDbType.VarChar, 15)
                    param1(2).Direction = ParameterDirection.Input
                    param1(2).Value = "AF"

                    param1(3) = New SqlClient.SqlParameter("@amount", SqlDbType.BigInt)
                    param1(3).Direction = ParameterDirection.Input
                    param1(3).Value = dgschol.Item(6, selces).Value

                    param1(4) = New SqlClient.SqlParameter("@strate", SqlDbType.Decimal, 15, 2)
                    param1(4).Direction = ParameterDirection.Input
                    ' @strate is read from column 5, which was just set to STRATE.
                    param1(4).Value = dgschol.Item(5, selces).Value

                    param1(5) = New SqlClient.SqlParameter("@insdate", SqlDbType.VarChar, 50)
                    param1(5).Direction = ParameterDirection.Input
                    ' The date is sent as the text already written in yyyy-MM-dd form.
                    param1(5).Value = dgschol.Item(3, selces).Value.ToString

                    param1(6) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 15)
                    param1(6).Direction = ParameterDirection.Input
                    param1(6).Value = dgschol.Item(4, selces).Value.ToString

                    param1(7) = New SqlClient.SqlParameter("@feecategory", SqlDbType.VarChar, 500)
                    param1(7).Direction = ParameterDirection.Input
                    param1(7).Value = dgschol.Item(1, selces).Value.ToString

                    param1(8) = New SqlClient.SqlParameter("@scholper", SqlDbType.Decimal)
                    param1(8).Direction = ParameterDirection.Input
                    param1(8).Value = DBNull.Value


                    param1(9) = New SqlClient.SqlParameter("@favour", SqlDbType.VarChar, 1000)
                    param1(9).Direction = ParameterDirection.Input
                    param1(9).Value = dgschol.Item(2, selces).Value.ToString

                    param1(10) = New SqlClient.SqlParameter("@refundable", SqlDbType.VarChar, 15)
                    param1(10).Direction = ParameterDirection.Input
                    If dgschol.Item(7, selces).Value = Nothing Then
                        param1(10).Value = DBNull.Value
                    Else
                        param1(10).Value = Convert.ToDateTime(dgschol.Item(7, selces).Value.ToString).ToString("yyyy-MM-dd")
                    End If


                    ' Here clubid and splitid are typed Int, unlike the VarChar types in the
                    ' single-instrument path, and each is sent as null when blank.
                    param1(11) = New SqlClient.SqlParameter("@clubid", SqlDbType.Int)
                    param1(11).Direction = ParameterDirection.Input
                    If dgschol.Item(8, selces).Value = Nothing Then
                        param1(11).Value = DBNull.Value
                    Else
                        param1(11).Value = dgschol.Item(8, selces).Value
                    End If

                    param1(12) = New SqlClient.SqlParameter("@splitid", SqlDbType.Int)
                    param1(12).Direction = ParameterDirection.Input
                    If dgschol.Item(9, selces).Value = Nothing Then
                        param1(12).Value = DBNull.Value
                    Else
                        param1(12).Value = dgschol.Item(9, selces).Value
                    End If
                    Dim dt1 As New DataTable
                    ' The same procedure as the excess path stores the admin fee due.
                    dt1 = enrcheck("sp_insertduesRe", param1)
                    If dt1.Rows.Count > 0 Then
                        If InStr(dt1.Rows(0)(0).ToString, "Error") > 0 Then
                            MsgBox(dt1.Rows(0)(0).ToString)
                            Exit Sub
                        Else
                        End If
                    Else

                    End If
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub
End Class
