' Loads a student's outstanding fee instruments into a checkbox grid and lets the user merge,
' split or add excess or admin-fee rows before passing the grid on to the next fee screen. Every
' handler uses fixed grid column indices: 0 select, 1 category, 2 favour, 3 instalment date, 4
' mode, 5 tax rate, 6 fee, 7 refundable, 8 clubid, 9 splitid, 10 fee plus tax. All database work
' goes through enrcheck with a stored procedure name and an SqlParameter array, and a first result
' cell containing "Error" counts as failure. The merge and split handlers rebuild the class fields
' from the grid on each click, and duesfailed carries save failures back to Button2_Click.
Imports System.Data.SqlClient


Public Class Collectdues
    Dim max_clubid = 0
    ''' <summary>
    ''' Highest splitid found in column 9 by the split handler's scan. It is reset to 0 at the start
    ''' of each merge or split click.
    ''' </summary>
    Dim max_splitid = 0
    ''' <summary>
    ''' Set by deleteduesm or saveduesm when a procedure reports an error. Button2_Click clears it
    ''' before the two calls and checks it after each one.
    ''' </summary>
    Dim duesfailed As Boolean = False
    ''' <summary>
    ''' Rebuilds the grid from scratch. It defines the eleven columns, fetches the dues for
    ''' current_eno and fills one grid row per result row. Load calls it, and so does deleteselected
    ''' when a clubid update fails.
    ''' </summary>
    Private Sub showdefaultclub()
        ' Binding and rows are cleared before the columns are redefined, so no old rows remain
        ' under the new column layout.
        dgschol.DataSource = Nothing
        dgschol.Rows.Clear()
        dgschol.Refresh()


        Dim ch1 As New DataGridViewTextBoxColumn
        Dim ch2 As New DataGridViewTextBoxColumn
        Dim ch3 As New DataGridViewTextBoxColumn
        Dim ch4 As New DataGridViewTextBoxColumn
        Dim ch5 As New DataGridViewTextBoxColumn
        Dim ch6 As New DataGridViewTextBoxColumn
        Dim ch7 As New DataGridViewTextBoxColumn
        Dim ch8 As New DataGridViewTextBoxColumn
        Dim ch9 As New DataGridViewTextBoxColumn
        Dim ch10 As New DataGridViewTextBoxColumn
        Dim ch11 As New DataGridViewCheckBoxColumn
        Dim md As DataTable
        Dim sparam(0) As SqlParameter
        sparam(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 50)

        sparam(0).Direction = ParameterDirection.Input

        sparam(0).Value = current_eno

        md = New DataTable()

        ' Columns are inserted at fixed positions. The rest of the form addresses cells by these
        ' indices, not by name, so changing the order breaks every handler.
        dgschol.Columns.Clear()
        ch11.Name = "c1"
        ch11.HeaderText = "Select"
        dgschol.Columns.Insert(0, ch11)
        ch1.Name = "Category"
        ch1.HeaderText = "Category"
        dgschol.Columns.Insert(1, ch1)
        ch2.Name = "Favour"
        ch2.HeaderText = "Favour"
        dgschol.Columns.Insert(2, ch2)
        ch3.Name = "Insdate"
        ch3.HeaderText = "Insdate"
        dgschol.Columns.Insert(3, ch3)
        ch4.Name = "Mode"
        ch4.HeaderText = "Mode"
        dgschol.Columns.Insert(4, ch4)
        ch5.Name = "stax"
        ch5.HeaderText = "stax"
        dgschol.Columns.Insert(5, ch5)
        ch6.Name = "Fee"
        ch6.HeaderText = "Fee"
        dgschol.Columns.Insert(6, ch6)
        ch7.Name = "Refundable"
        ch7.HeaderText = "Refundable"
        dgschol.Columns.Insert(7, ch7)
        ch8.Name = "clubid"
        ch8.HeaderText = "clubid"
        dgschol.Columns.Insert(8, ch8)
        ch9.Name = "splitid"
        ch9.HeaderText = "splitid"
        dgschol.Columns.Insert(9, ch9)
        ch10.Name = "feetax"
        ch10.HeaderText = "Fee+Tax"
        dgschol.Columns.Insert(10, ch10)

        ' sp_collectdues1 is tried first. sp_collectdues is queried only when the first procedure
        ' returns no rows at all.
        md = enrcheck("[sp_collectdues1]", sparam)
        If md.Rows.Count = 0 Then
            sparam(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 50)

            sparam(0).Direction = ParameterDirection.Input

            sparam(0).Value = current_eno
            md = enrcheck("[sp_collectdues]", sparam)
        End If


        If md.Rows.Count > 0 Then
            ' A procedure error comes back as text in the first cell of the first row. It is
            ' shown, and the grid is left with columns but no rows.
            If InStr(md.Rows(0).Item(0).ToString(), "Error") > 0 Then
                MsgBox(md.Rows(0).Item(0).ToString())
                Exit Sub

            End If
            Dim iRow As Integer = 0
            Dim iCol As Integer = 0
            Dim ic = -1

            ' ic tracks the grid row just added and stays equal to iRow. Result column n goes to
            ' grid column n+1 because column 0 holds the checkbox, so the procedure's column order
            ' must match Category through splitid.
            For iRow = 0 To md.Rows.Count - 1
                dgschol.Rows.Add(1)
                ic = ic + 1
                For iCol = 0 To md.Columns.Count - 1
                    dgschol.Item(iCol + 1, ic).Value = md.Rows(iRow).Item(iCol).ToString()
                Next
                ' The fee-plus-tax column is fee + Round(fee × rate / 100). Example: fee 10050 at
                ' rate 12.36 gives 1242.18, which rounds to 1242, so the cell shows 11292. The
                ' string cells are converted to numbers by late binding.
                dgschol.Item(10, ic).Value = dgschol.Item(6, ic).Value + Math.Round(dgschol.Item(6, ic).Value * dgschol.Item(5, ic).Value / 100, 0)
            Next
            ' The merge handler repeats these three steps after changing the grid.
            lsc = lstat1
            lfp = lstat2
            findtotal1(dgschol)
        End If
    End Sub
    ''' <summary>
    ''' Closes the form with no save. Button2_Click disables this button once the dues have been
    ''' submitted.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub Collectdues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        showdefaultclub()
    End Sub
    ''' <summary>
    ''' Merges two or more selected instruments into one new row. The new row takes its details from
    ''' the earliest-dated selected row, the summed fee and a new clubid. The originals are then
    ''' removed through deleteselected.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim selrow As Integer = 0
        Dim B_row As Integer = 0
        Dim C_row As Integer = 0
        Dim T_BC As Integer = 0
        Dim S_BC As Integer = 0
        Dim T_PC As Integer = 0
        Dim S_PC As Integer = 0
        ' Reset so that the scan below yields the maximum over the grid as it is now, not from an
        ' earlier click.
        max_clubid = 0
        max_splitid = 0
        'findmax
        For i = 0 To dgschol.RowCount - 1
            ' An unchecked checkbox cell that was never touched holds Nothing, which compares as
            ' False here.
            If dgschol.Item(0, i).Value = True Then
                selrow = selrow + 1
                ' Categories are matched by case-insensitive substring. A category containing both
                ' words counts only as Course.
                If InStr(UCase(dgschol.Item(1, i).Value), UCase("Course")) > 0 Then
                    C_row = C_row + 1
                ElseIf InStr(UCase(dgschol.Item(1, i).Value), UCase("Books")) > 0 Then
                    B_row = B_row + 1
                End If

                ' Only the exact modes "DD" and "PDC" are counted. Any other mode takes part in
                ' the merge without affecting the mixed-mode check.
                If dgschol.Item(4, i).Value = "DD" Then
                    T_PC = T_PC + 1
                ElseIf dgschol.Item(4, i).Value = "PDC" Then
                    S_PC = S_PC + 1
                End If

                ' A selected row with a non-empty splitid aborts the whole merge, and every
                ' checkbox is cleared.
                If Not IsNothing(dgschol.Item(9, i).Value) Then
                    If Not dgschol.Item(9, i).Value.ToString() = "" Then
                        MsgBox("Already splitted record can't be merged.")
                        cancelselected()
                        Exit Sub
                    End If
                End If

            End If
            ' The clubid maximum covers all rows, selected or not, so the new id cannot match an
            ' existing club. Val reads the leading number from the cell text.
            If Not IsNothing(dgschol.Item(8, i).Value) Then
                If Not dgschol.Item(8, i).Value.ToString() = "" Then
                    If max_clubid < Val(dgschol.Item(8, i).Value) Then
                        max_clubid = Val(dgschol.Item(8, i).Value)
                    End If
                End If

            End If

        Next
        ' Fewer than two selections or a Course/Books mix rejects the merge. In both cases the
        ' selection is cleared so the user starts over.
        If selrow <= 1 Then
            MsgBox("Select 2 or more instruments to merge.")
            cancelselected()
            Exit Sub
        ElseIf C_row > 0 And B_row > 0 Then
            MsgBox("Course fee can't be merged with Books fee")
            cancelselected()
            Exit Sub
        End If

        ' A mix of DD and PDC needs a Yes to go on. The merged row still takes its mode from the
        ' earliest-dated row.
        If T_PC > 0 And S_PC > 0 Then
            Dim ans As MsgBoxResult
            ans = MsgBox("You are opting to merge DD and PDC which can be collected as DD only. Are you ok?", MsgBoxStyle.YesNo, "Mixed mode confirmation")
            If ans = MsgBoxResult.No Then
                cancelselected()
                Exit Sub
            End If
        End If
        ''Merge code
        Dim remarks As String = ""
        Dim chktf As String = ""
        Dim chkbs As String = ""
        Dim fedate As String = ""
        Dim s As Integer = 0
        Dim t As Integer = 0
        Dim chkfee As String = ""
        Dim initobj As DBNull = DBNull.Value
        Dim agvalue As DBNull = DBNull.Value
        Dim chksp As Integer = 0
        Dim prow As Integer = -1

        ' This loop picks the primary row prow and sums the fee of every selected row into s. "On
        ' Admission" outranks any date, and among dates the strictly earliest wins, so ties keep
        ' the first one met. Example: fees 5000, 3000 and 2000, with the second row "On
        ' Admission". Then prow is the second row and s is 10000.
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                If prow = -1 Then
                    prow = i
                    chkbs = CStr(dgschol.Item(3, i).Value)
                    s = s + dgschol.Item(6, i).Value
                ElseIf chkbs = "On Admission" Then
                    s = s + dgschol.Item(6, i).Value
                ElseIf dgschol.Item(3, i).Value = "On Admission" Then
                    prow = i
                    chkbs = CStr(dgschol.Item(3, i).Value)
                    s = s + dgschol.Item(6, i).Value
                ElseIf Convert.ToDateTime(dgschol.Item(3, i).Value) < Convert.ToDateTime(chkbs) Then
                    prow = i
                    chkbs = CStr(dgschol.Item(3, i).Value)
                    s = s + dgschol.Item(6, i).Value
                Else
                    s = s + dgschol.Item(6, i).Value
                End If
            End If
        Next
        ' The new row is appended at the bottom, unchecked. deleteselected therefore removes only
        ' the originals and keeps it.
        If prow >= 0 Then
            dgschol.RowCount = dgschol.RowCount + 1
            Dim m As Integer = dgschol.RowCount - 1
            dgschol.Item(1, m).Value = dgschol.Item(1, prow).Value
            dgschol.Item(2, m).Value = dgschol.Item(2, prow).Value
            dgschol.Item(3, m).Value = dgschol.Item(3, prow).Value
            dgschol.Item(4, m).Value = dgschol.Item(4, prow).Value
            dgschol.Item(5, m).Value = dgschol.Item(5, prow).Value
            ' Category, favour, date, mode, rate and refundable come from prow, but the fee is the
            ' sum of all selected fees.
            dgschol.Item(6, m).Value = s
            dgschol.Item(7, m).Value = dgschol.Item(7, prow).Value
            ' The merged row shows the clubid that deleteselected then sends as @newclubid.
            dgschol.Item(8, m).Value = max_clubid + 1
            max_clubid = max_clubid + 1
            ' prow is a selected row and selected rows with a splitid were rejected above, so this
            ' copies an empty splitid.
            dgschol.Item(9, m).Value = dgschol.Item(9, prow).Value
            ' Tax is recomputed on the summed fee, so the result can differ from the sum of the
            ' original fee-plus-tax cells. Example: two fees of 103 at 18% show 122 each (244 in
            ' all), but 206 + Round(37.08) = 243.
            dgschol.Item(10, m).Value = s + Math.Round((s * dgschol.Item(5, prow).Value / 100), 0)
            deleteselected()
        End If
        lsc = lstat1
        lfp = lstat2
        findtotal1(dgschol)
    End Sub
    ''' <summary>
    ''' For each checked row, tells the database to move it from its old clubid to max_clubid, then
    ''' removes the row from the grid. The loop runs bottom-up so that RemoveAt does not shift the
    ''' rows still to be visited.
    ''' </summary>
    Private Sub deleteselected()
        Dim selrow As Integer = 0
        For i = dgschol.RowCount - 1 To 0 Step -1
            If dgschol.Item(0, i).Value = True Then
                Dim dt As DataTable
                Dim sparam(2) As SqlParameter


                sparam(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                sparam(0).Direction = ParameterDirection.Input
                sparam(0).Value = current_regno
                sparam(1) = New SqlParameter("@oldclubid", SqlDbType.Int)
                sparam(1).Direction = ParameterDirection.Input
                ' A cell that was never set goes as DBNull for @oldclubid.
                If Not IsNothing(dgschol.Item(8, i).Value) Then
                    sparam(1).Value = dgschol.Item(8, i).Value
                Else
                    sparam(1).Value = DBNull.Value
                End If
                sparam(2) = New SqlParameter("@newclubid", SqlDbType.Int)
                sparam(2).Direction = ParameterDirection.Input
                sparam(2).Value = max_clubid


                dt = New DataTable()
                dt = enrcheck("sp_updateclubid", sparam)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0).Item(0).ToString(), "Error") > 0 Then
                        MsgBox(dt.Rows(0).Item(0).ToString())
                        ' If this fails, the grid is reloaded from the stored dues, so the merged
                        ' row is not shown beside originals that remain.
                        showdefaultclub()
                        Exit Sub
                    End If
                End If
                ' A row leaves the grid only after its update has returned without an error.
                dgschol.Rows.RemoveAt(i)

            End If
        Next

    End Sub
    ''' <summary>
    ''' Unchecks every row. Validation failures in the merge and split handlers call it so that a
    ''' rejected action leaves no selection behind.
    ''' </summary>
    Private Sub cancelselected()
        Dim selrow As Integer = 0
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                dgschol.Item(0, i).Value = False

            End If

        Next

    End Sub
    ''' <summary>
    ''' Splits the selected instruments. After checks like the merge handler's, it clears the
    ''' student's stored splits, stores each selected row as a split via sp_insertsplit, asks how
    ''' many splits to make and opens collectdues1 in the main panel with that many rows.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim selrow As Integer = 0
        Dim B_row As Integer = 0
        Dim C_row As Integer = 0
        Dim T_BC As Integer = 0
        Dim S_BC As Integer = 0
        Dim T_PC As Integer = 0
        Dim S_PC As Integer = 0

        max_clubid = 0
        max_splitid = 0
        ' Reset to False before any split work.
        splitok = False

        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                selrow = selrow + 1
                If InStr(UCase(dgschol.Item(1, i).Value), UCase("Course")) > 0 Then
                    C_row = C_row + 1
                ElseIf InStr(UCase(dgschol.Item(1, i).Value), UCase("Books")) > 0 Then
                    B_row = B_row + 1
                End If

                If dgschol.Item(4, i).Value = "DD" Then
                    T_PC = T_PC + 1
                ElseIf dgschol.Item(4, i).Value = "PDC" Then
                    S_PC = S_PC + 1
                End If

                ' With late binding, both Nothing and an empty string compare equal to Nothing
                ' here, so only rows with a real splitid are rejected.
                If dgschol.Item(9, i).Value <> Nothing Then
                    If Not dgschol.Item(9, i).Value.ToString() = "" Then
                        MsgBox("Already splitted record can't be merged/splitted.")
                        cancelselected()
                        Exit Sub
                    End If
                End If
            End If
            ' max_splitid covers every row, selected or not.
            If dgschol.Item(9, i).Value <> Nothing Then
                If Not dgschol.Item(9, i).Value.ToString() = "" Then
                    If max_splitid < Val(dgschol.Item(9, i).Value) Then
                        max_splitid = Val(dgschol.Item(9, i).Value)
                    End If
                End If
            End If

        Next
        ' Unlike merge, a single selection is enough. When nothing is checked there is no
        ' selection to clear.
        If selrow < 1 Then
            MsgBox("Select 1 or more instruments to split.")
            Exit Sub
        ElseIf C_row > 0 And B_row > 0 Then
            MsgBox("Course fee can't be splitted with Books fee")
            cancelselected()
            Exit Sub
        End If
        If T_PC > 0 And S_PC > 0 Then
            Dim ans As MsgBoxResult
            ans = MsgBox("You are opting to split DD and PDC together. In this case the new DD amount should be greater or equal to original amount, is it ok?", MsgBoxStyle.YesNo, "Mixed mode confirmation")
            If ans = MsgBoxResult.No Then
                cancelselected()
                Exit Sub
            End If
        End If


        Dim dts As DataTable
        Dim sparam(0) As SqlParameter


        sparam(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        sparam(0).Direction = ParameterDirection.Input
        sparam(0).Value = current_regno
        dts = New DataTable()
        ' Stored splits for current_regno are deleted before the inserts, so only this click's
        ' selection is stored. An error here stops before any insert.
        dts = enrcheck("sp_deletesplits", sparam)
        If dts.Rows.Count > 0 Then
            If InStr(dts.Rows(0).Item(0).ToString(), "Error") > 0 Then
                MsgBox(dts.Rows(0).Item(0).ToString())
                Exit Sub
            End If
        End If
        ' One sp_insertsplit call per checked row, in grid order from the top.
        For j = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, j).Value = True Then
                Dim dt As DataTable
                Dim sparam1(4) As SqlParameter


                sparam1(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                sparam1(1) = New SqlParameter("@dt", SqlDbType.VarChar, 25)
                sparam1(2) = New SqlParameter("@amt", SqlDbType.Int)
                sparam1(3) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
                sparam1(4) = New SqlParameter("@insid", SqlDbType.VarChar, 10)
                sparam1(0).Direction = ParameterDirection.Input
                sparam1(1).Direction = ParameterDirection.Input
                sparam1(2).Direction = ParameterDirection.Input
                sparam1(3).Direction = ParameterDirection.Input
                sparam1(4).Direction = ParameterDirection.Input
                sparam1(0).Value = current_regno
                sparam1(1).Value = dgschol.Item(3, j).Value
                ' The stored amount is the fee-plus-tax column, not the bare fee. @insid is always
                ' sent as DBNull.
                sparam1(2).Value = dgschol.Item(10, j).Value
                sparam1(3).Value = dgschol.Item(4, j).Value
                sparam1(4).Value = DBNull.Value
                dt = New DataTable()
                dt = enrcheck("sp_insertsplit", sparam1)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0).Item(0).ToString(), "Error") > 0 Then
                        MsgBox(dt.Rows(0).Item(0).ToString())
                        ' An error stops the loop. Splits inserted before it are not undone here.
                        Exit Sub
                    End If
                End If
            End If
        Next
        ' The prompt defaults to 0. A cancelled, empty or non-numeric answer gives Val 0, so the
        ' split screen does not open even though the splits above were already stored.
        Dim msg As String = InputBox("How many splits?", "Number of splits.", 0)
        If Val(msg) > 0 Then
            clearpanel12()
            Dim eform As New collectdues1()
            ' TopLevel must be False before a form can be added to another control's Controls
            ' collection. The form then fills Panel2 with no border.
            eform.TopLevel = False
            Eform1.SplitContainer1.Panel2.Controls.Add(eform)
            eform.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            eform.Dock = DockStyle.Fill
            eform.Show()
            dg = eform.dgschol
            ' The split form's grid gets as many empty rows as requested, for example "3" gives
            ' three rows.
            dg.RowCount = Val(msg)
            dg1 = dgschol
            lsc = lstat1
            lfp = lstat2
        End If

    End Sub
    ''' <summary>
    ''' Adds an extra payment row and stores it with sp_insertduesco. With exactly one checked row,
    ''' that row is copied with an entered amount. With an empty grid, an admin-fee row is built
    ''' from STRATE. Any other case only shows a message.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ''Add Excess Payment
        Dim i As Integer = 0
        Dim si As Integer = 0
        Dim selrow = 0
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                selrow = selrow + 1
                ' si ends on the last checked row. It is used only when exactly one row is
                ' checked.
                si = i
            End If
        Next
        Dim msg As String = ""
        If selrow = 1 Then
            msg = InputBox("Please enter the Excess amount to be collected on the selected instrument.", "Excess Payment", "")
            If IsNumeric(msg) Then
                ' An entry of -1 is a one-rupee correction. If Fee + Int(Fee × rate / 100) is one
                ' less than the shown fee-plus-tax, the cell is set to that truncated value and
                ' nothing is stored. Example: fee 103 at 18% shows 122 after rounding, and
                ' truncation gives 121, so the cell becomes 121. If they do not match, the code
                ' goes on below with -1 as the amount.
                If Val(msg) = -1 Then
                    If (dgschol.Item(6, si).Value + Int(dgschol.Item(6, si).Value * dgschol.Item(5, si).Value / 100)) = (dgschol.Item(10, si).Value - 1) Then
                        dgschol.Item(10, si).Value = dgschol.Item(6, si).Value + Int(dgschol.Item(6, si).Value * dgschol.Item(5, si).Value / 100)
                        Exit Sub
                    End If
                ElseIf Val(msg) < -1 Then
                    ' Any number below -1 is refused before a row is added.
                    MsgBox("Value can not be less than a rupee.")
                    Exit Sub
                End If
                ' Every column, including the checkbox, is copied from the selected row, so the
                ' new row also starts out checked.
                dgschol.Rows.Add(1)
                For j = 0 To dgschol.Columns.Count - 1
                    dgschol.Item(j, dgschol.RowCount - 1).Value = dgschol.Item(j, si).Value
                Next
                ' For a non-zero entry, the entry becomes the fee-plus-tax cell and the fee is
                ' taken back out: Round(amount / (1 + rate / 100)). Example: 1180 at 18% gives
                ' 1000, and 1000 at 18% gives 847. A zero entry leaves an exact copy of the
                ' selected row.
                If Not Val(msg) = 0 Then
                    dgschol.Item(10, dgschol.RowCount - 1).Value = Val(msg)
                    dgschol.Item(6, dgschol.RowCount - 1).Value = Math.Round(Val(msg) / (1 + (dgschol.Item(5, dgschol.RowCount - 1).Value / 100)), 0)
                End If
                Dim m As Integer = dgschol.RowCount - 1
                Dim sparam(12) As SqlParameter
                sparam(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)

                sparam(1) = New SqlParameter("@scholtype", SqlDbType.VarChar, 500)
                sparam(2) = New SqlParameter("@feehead", SqlDbType.VarChar, 15)
                sparam(3) = New SqlParameter("@amount", SqlDbType.BigInt)
                sparam(4) = New SqlParameter("@strate", SqlDbType.Decimal, 15, 2)
                sparam(5) = New SqlParameter("@insdate", SqlDbType.VarChar, 50)
                sparam(6) = New SqlParameter("@mode", SqlDbType.VarChar, 15)
                sparam(7) = New SqlParameter("@feecategory", SqlDbType.VarChar, 500)
                sparam(8) = New SqlParameter("@scholper", SqlDbType.Decimal)
                sparam(9) = New SqlParameter("@favour", SqlDbType.VarChar, 1000)
                sparam(10) = New SqlParameter("@refundable", SqlDbType.VarChar, 15)
                sparam(11) = New SqlParameter("@clubid", SqlDbType.Int)
                sparam(12) = New SqlParameter("@splitid", SqlDbType.Int)

                sparam(0).Direction = ParameterDirection.Input
                sparam(1).Direction = ParameterDirection.Input
                sparam(2).Direction = ParameterDirection.Input
                sparam(3).Direction = ParameterDirection.Input
                sparam(4).Direction = ParameterDirection.Input
                sparam(5).Direction = ParameterDirection.Input
                sparam(6).Direction = ParameterDirection.Input
                sparam(7).Direction = ParameterDirection.Input
                sparam(8).Direction = ParameterDirection.Input
                sparam(9).Direction = ParameterDirection.Input
                sparam(10).Direction = ParameterDirection.Input
                sparam(11).Direction = ParameterDirection.Input
                sparam(12).Direction = ParameterDirection.Input

                sparam(0).Value = current_regno
                ' Positive entries are stored as "Excess". Zero and the unmatched -1 case are
                ' stored as "Adjust".
                If Val(msg) > 0 Then
                    sparam(1).Value = "Excess"
                Else
                    sparam(1).Value = "Adjust"
                End If

                ' The substring match is case-sensitive: a category containing "Book" gets fee
                ' head BS, and anything else gets TF.
                If InStr(dgschol.Item(1, m).Value.ToString(), "Book") > 0 Then
                    sparam(2).Value = "BS"
                Else
                    sparam(2).Value = "TF"
                End If
                ' The stored amount is the fee without tax (column 6), while the split and proceed
                ' paths send column 10.
                sparam(3).Value = dgschol.Item(6, m).Value
                sparam(4).Value = dgschol.Item(5, m).Value
                sparam(5).Value = dgschol.Item(3, m).Value.ToString()
                sparam(6).Value = dgschol.Item(4, m).Value.ToString()

                sparam(7).Value = dgschol.Item(1, m).Value.ToString()
                sparam(8).Value = DBNull.Value
                sparam(9).Value = dgschol.Item(2, m).Value.ToString()
                ' An empty cell counts as Nothing here and is sent as DBNull. Any other refundable
                ' text must parse as a date, and it is sent as yyyy-MM-dd.
                If dgschol.Item(7, m).Value = Nothing Then
                    sparam(10).Value = DBNull.Value
                Else
                    sparam(10).Value = Convert.ToDateTime(dgschol.Item(7, m).Value.ToString()).ToString("yyyy-MM-dd")
                End If

                If dgschol.Item(8, m).Value = Nothing Then
                    sparam(11).Value = DBNull.Value
                Else
                    sparam(11).Value = dgschol.Item(8, m).Value
                End If

                If dgschol.Item(9, m).Value = Nothing Then
                    sparam(12).Value = DBNull.Value
                Else
                    sparam(12).Value = dgschol.Item(9, m).Value
                End If
                Dim dt As DataTable
                dt = New DataTable()
                ' On a reported error the message is shown, but the row added above stays in the
                ' grid.
                dt = enrcheck("sp_insertduesco", sparam)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0).Item(0).ToString(), "Error") > 0 Then

                        MsgBox(dt.Rows(0).Item(0).ToString())
                    Else

                    End If
                Else

                End If
            Else

            End If
        ElseIf dgschol.RowCount = 0 Then

            ' Reached only when the grid has no rows at all. The entered amount is the fee before
            ' tax.
            Dim msgg As String = InputBox("Please enter the Excess amount to be collected as Administrative Fee.", "Excess Payment", "")
            If IsNumeric(msgg) Then
                ' Zero or negative amounts leave silently.
                If Val(msgg) <= 0 Then


                    Exit Sub
                End If
                ' si is still 0 here, so this copy reads the row just added. Its values come from
                ' the assignments below.
                dgschol.Rows.Add(1)
                For j = 0 To dgschol.Columns.Count - 1
                    dgschol.Item(j, dgschol.RowCount - 1).Value = dgschol.Item(j, si).Value
                Next

                Dim m As Integer = dgschol.RowCount - 1
                If Not Val(msgg) = 0 Then
                    dgschol.Item(1, m).Value = "Course Fee"
                    dgschol.Item(2, m).Value = "Example Academy Pvt - Admission & Infrastructure Fee A/c"
                    dgschol.Item(3, m).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
                    dgschol.Item(4, m).Value = "DD"
                    dgschol.Item(5, m).Value = STRATE
                    dgschol.Item(6, m).Value = Val(msgg)
                    ' Fee plus tax uses the STRATE rate with rounding. Example: 1000 at 18 gives
                    ' 1180.
                    dgschol.Item(10, m).Value = Val(msgg) + Math.Round(Val(msgg) * (Convert.ToDouble(STRATE) / 100), 0)
                End If

                Dim sparam(12) As SqlParameter
                sparam(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)

                sparam(1) = New SqlParameter("@scholtype", SqlDbType.VarChar, 500)
                sparam(2) = New SqlParameter("@feehead", SqlDbType.VarChar, 15)
                sparam(3) = New SqlParameter("@amount", SqlDbType.BigInt)
                sparam(4) = New SqlParameter("@strate", SqlDbType.Decimal, 15, 2)
                sparam(5) = New SqlParameter("@insdate", SqlDbType.VarChar, 50)
                sparam(6) = New SqlParameter("@mode", SqlDbType.VarChar, 15)
                sparam(7) = New SqlParameter("@feecategory", SqlDbType.VarChar, 500)
                sparam(8) = New SqlParameter("@scholper", SqlDbType.Decimal)
                sparam(9) = New SqlParameter("@favour", SqlDbType.VarChar, 1000)
                sparam(10) = New SqlParameter("@refundable", SqlDbType.VarChar, 15)
                sparam(11) = New SqlParameter("@clubid", SqlDbType.Int)
                sparam(12) = New SqlParameter("@splitid", SqlDbType.Int)

                sparam(0).Direction = ParameterDirection.Input
                sparam(1).Direction = ParameterDirection.Input
                sparam(2).Direction = ParameterDirection.Input
                sparam(3).Direction = ParameterDirection.Input
                sparam(4).Direction = ParameterDirection.Input
                sparam(5).Direction = ParameterDirection.Input
                sparam(6).Direction = ParameterDirection.Input
                sparam(7).Direction = ParameterDirection.Input
                sparam(8).Direction = ParameterDirection.Input
                sparam(9).Direction = ParameterDirection.Input
                sparam(10).Direction = ParameterDirection.Input
                sparam(11).Direction = ParameterDirection.Input
                sparam(12).Direction = ParameterDirection.Input

                sparam(0).Value = current_regno
                ' Stored as "Admin Charges" with fee head AF. Refundable, clubid and splitid are
                ' still empty in this row, so they go as DBNull.
                sparam(1).Value = "Admin Charges"
                sparam(2).Value = "AF"

                sparam(3).Value = dgschol.Item(6, m).Value
                sparam(4).Value = dgschol.Item(5, m).Value
                sparam(5).Value = dgschol.Item(3, m).Value.ToString()
                sparam(6).Value = dgschol.Item(4, m).Value.ToString()

                sparam(7).Value = dgschol.Item(1, m).Value.ToString()
                sparam(8).Value = DBNull.Value
                sparam(9).Value = dgschol.Item(2, m).Value.ToString()
                If dgschol.Item(7, m).Value = Nothing Then
                    sparam(10).Value = DBNull.Value
                Else
                    sparam(10).Value = Convert.ToDateTime(dgschol.Item(7, m).Value.ToString()).ToString("yyyy-MM-dd")
                End If

                If dgschol.Item(8, m).Value = Nothing Then
                    sparam(11).Value = DBNull.Value
                Else
                    sparam(11).Value = dgschol.Item(8, m).Value
                End If

                If dgschol.Item(9, m).Value = Nothing Then
                    sparam(12).Value = DBNull.Value
                Else
                    sparam(12).Value = dgschol.Item(9, m).Value
                End If
                Dim dt1 As DataTable
                dt1 = New DataTable()
                dt1 = enrcheck("sp_insertduesco", sparam)
                If dt1.Rows.Count > 0 Then
                    If InStr(dt1.Rows(0).Item(0).ToString(), "Error") > 0 Then

                        MsgBox(dt1.Rows(0).Item(0).ToString())
                    Else

                    End If
                Else

                End If
            Else

            End If
        Else
            ' Shown when the grid has rows but the number of checked rows is not exactly one.
            MsgBox("Please select single instrument in which excess payment is made.")
        End If


    End Sub

    ''' <summary>
    ''' Submits the grid. It locks the edit buttons, optionally keeps only checked rows, replaces
    ''' the stored dues with the grid's rows, looks up the exit plan code, then opens feecalc5 in
    ''' the main panel with only its Button2 enabled.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Button1.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button3.Enabled = True
        ' When DEFAULTRCCODE is "50", unchecked rows are dropped before saving. After each removal
        ' the scan restarts from row 0, and it ends once every remaining row is checked.
        If DEFAULTRCCODE = "50" Then
            Dim i As Integer = 0
            While i <= dgschol.RowCount - 1
                If dgschol.Item(0, i).Value = True Then
                    i = i + 1
                Else
                    dgschol.Rows.RemoveAt(i)
                    i = 0
                End If


            End While
        End If
        ' Stored dues are deleted first and then every grid row is reinserted. An error from either
        ' is shown and stops before the hand-off.
        duesfailed = False
        deleteduesm()
        If duesfailed Then Exit Sub
        saveduesm()
        If duesfailed Then Exit Sub
        ' Runs only after both the delete and the reinsert succeed.
        setexitplancode()
        dg = dgschol

        clearpanel12()
        Dim eform As New feecalc5()
        eform.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(eform)

        eform.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        eform.Dock = DockStyle.Fill
        ' current_screen is set before the next form is shown.
        current_screen = "CollectDues"
        eform.Show()
        With eform
            .Button2.Enabled = True
            .Button1.Enabled = False
            .Button3.Enabled = False
            .Button4.Enabled = False
        End With
    End Sub
    ''' <summary>
    ''' Looks up the exit plan for current_feeplan and stores the first cell, trimmed and
    ''' upper-cased. When no row comes back, current_exitplancode stays empty.
    ''' </summary>
    Private Sub setexitplancode()
        current_exitplancode = ""
        Dim sparam(0) As SqlParameter
        sparam(0) = New SqlParameter("@fpcode", SqlDbType.VarChar, 500)
        sparam(0).Direction = ParameterDirection.Input
        sparam(0).Value = current_feeplan
        Dim dt As New DataTable()
        dt = enrcheck("sp_checkexitplan", sparam)
        If dt.Rows.Count > 0 Then
            current_exitplancode = UCase(LTrim(RTrim(dt.Rows(0).Item(0).ToString)))
        End If
    End Sub
    ''' <summary>
    ''' Deletes the student's stored dues. duesfailed is set only when the procedure returns an
    ''' error, so an empty result counts as success.
    ''' </summary>
    Private Sub deleteduesm()
        Dim sparam(0) As SqlParameter
        sparam(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        sparam(0).Direction = ParameterDirection.Input
        sparam(0).Value = current_regno
        Dim dt As New DataTable()
        dt = enrcheck("sp_deleteduesm", sparam)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString(), "Error") > 0 Then

                MsgBox(dt.Rows(0).Item(0).ToString())
                duesfailed = True
            Else

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Inserts one sp_insertduesm row per grid row, selected or not. The amount sent is the
    ''' fee-plus-tax column.
    ''' </summary>
    Private Sub saveduesm()
        For i = 0 To dgschol.RowCount - 1
            Dim sparam(9) As SqlParameter
            sparam(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 1000)
            sparam(1) = New SqlParameter("@amt", SqlDbType.BigInt)
            sparam(2) = New SqlParameter("@st", SqlDbType.Decimal, 10, 6)
            sparam(3) = New SqlParameter("@dt", SqlDbType.VarChar, 50)
            sparam(4) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
            sparam(5) = New SqlParameter("@feecat", SqlDbType.VarChar, 200)
            sparam(6) = New SqlParameter("@fav", SqlDbType.VarChar, 300)
            sparam(7) = New SqlParameter("@ref", SqlDbType.VarChar, 20)
            sparam(8) = New SqlParameter("@clubid", SqlDbType.Int)
            sparam(9) = New SqlParameter("@splitid", SqlDbType.Int)
            sparam(0).Direction = ParameterDirection.Input
            sparam(1).Direction = ParameterDirection.Input
            sparam(2).Direction = ParameterDirection.Input
            sparam(3).Direction = ParameterDirection.Input
            sparam(4).Direction = ParameterDirection.Input
            sparam(5).Direction = ParameterDirection.Input
            sparam(6).Direction = ParameterDirection.Input
            sparam(7).Direction = ParameterDirection.Input
            sparam(8).Direction = ParameterDirection.Input
            sparam(9).Direction = ParameterDirection.Input
            sparam(0).Value = current_regno
            ' Columns 10, 5, 3, 4, 1 and 2 test ToString() = "", so an empty string goes as DBNull
            ' but a Nothing cell raises NullReferenceException. Columns 7 to 9 use the "= Nothing"
            ' test, which treats both as empty.
            If dgschol.Item(10, i).Value.ToString() = "" Then
                sparam(1).Value = DBNull.Value
            Else
                sparam(1).Value = dgschol.Item(10, i).Value
            End If

            If dgschol.Item(5, i).Value.ToString() = "" Then
                sparam(2).Value = DBNull.Value
            Else
                sparam(2).Value = dgschol.Item(5, i).Value
            End If


            If dgschol.Item(3, i).Value.ToString() = "" Then
                sparam(3).Value = DBNull.Value
            Else

                sparam(3).Value = dgschol.Item(3, i).Value
            End If

            If dgschol.Item(4, i).Value.ToString() = "" Then
                sparam(4).Value = DBNull.Value
            Else
                sparam(4).Value = dgschol.Item(4, i).Value
            End If

            If dgschol.Item(1, i).Value.ToString() = "" Then
                sparam(5).Value = DBNull.Value
            Else
                sparam(5).Value = dgschol.Item(1, i).Value
            End If


            If dgschol.Item(2, i).Value.ToString() = "" Then
                sparam(6).Value = DBNull.Value
            Else
                sparam(6).Value = dgschol.Item(2, i).Value
            End If
            If dgschol.Item(7, i).Value = Nothing Then
                sparam(7).Value = DBNull.Value
            Else
                sparam(7).Value = dgschol.Item(7, i).Value
            End If
            If dgschol.Item(8, i).Value = Nothing Then
                sparam(8).Value = DBNull.Value
            Else
                sparam(8).Value = dgschol.Item(8, i).Value
            End If
            If dgschol.Item(9, i).Value = Nothing Then
                sparam(9).Value = DBNull.Value
            Else
                sparam(9).Value = dgschol.Item(9, i).Value
            End If
            Dim dt As DataTable
            dt = New DataTable()
            dt = enrcheck("sp_insertduesm", sparam)
            If dt.Rows.Count > 0 Then
                If InStr(dt.Rows(0).Item(0).ToString(), "Error") > 0 Then

                    MsgBox(dt.Rows(0).Item(0).ToString())
                    duesfailed = True
                    ' The first error stops the loop. The old dues were already deleted, and rows
                    ' inserted before the error are not removed here.
                    Exit Sub
                End If
            End If

        Next
    End Sub

End Class
