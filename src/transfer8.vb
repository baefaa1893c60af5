' Loads the fee instalments for current_eno into the dgschol grid and lets the user merge checked
' rows or start a split, then saves the grid as the new dues. Loading first clears the stored dues
' (sp_finalisetransfer1), then runs sp_defaultclub and fills the grid from sp_collection1. Button6
' merges checked rows into one row under a new clubid, and Button5 writes checked rows as splits
' before opening feecalc4. Button2 clears and rewrites the dues from every grid row before opening
' transfer9. Every step reads fixed grid column indexes 0 to 10, which showdefaultclub creates,
' and the steps share max_clubid, max_splitid and duesfailed.
Imports System.Data.SqlClient
Public Class transfer8
    ''' <summary>
    ''' Highest clubid found in column 8 during a merge scan. The merged row takes this value plus
    ''' one, and deleteselected then sends the incremented value as the new club id.
    ''' </summary>
    Dim max_clubid = 0
    ''' <summary>
    ''' Highest splitid found in column 9 during a split scan. It is reset to 0 at the start of
    ''' every split.
    ''' </summary>
    Dim max_splitid = 0
    Dim xitins = 0
    ''' <summary>
    ''' Set by deleteduesm and saveduesm when a stored procedure returns an error. Button2 checks it
    ''' after each call so that it stops before going on.
    ''' </summary>
    Dim duesfailed As Boolean = False
    ''' <summary>
    ''' Runs sp_finalisetransfer1 for current_eno. It is called on load and again before every save,
    ''' so saveduesm always inserts into an empty set of dues.
    ''' </summary>
    Private Sub deleteduesm()
        Dim prm(0) As SqlParameter

        prm(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        prm(0).Direction = ParameterDirection.Input
        prm(0).Value = current_eno

        Dim dt As New DataTable
        dt = enrcheck("sp_finalisetransfer1", prm)

        If dt.Rows.Count > 0 Then
            ' The stored procedures here report failure as text containing "Error" in the first
            ' cell of the first row. An empty result counts as success.
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                duesfailed = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends each grid row to sp_insertduesm, one call per row, mapping grid columns to parameters.
    ''' Blank cells are sent as DBNull.
    ''' </summary>
    Private Sub saveduesm()


        Dim i As Integer
        For i = 0 To Me.dgschol.RowCount - 1


            'save all the dues to dues-FMS
            Dim prm(9) As SqlParameter

            prm(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 1000)
            prm(0).Direction = ParameterDirection.Input
            prm(0).Value = current_eno

            ' The amount comes from column 10 (Fee+Tax), not from the bare Fee in column 6.
            prm(1) = New SqlParameter("@amt", SqlDbType.BigInt)
            prm(1).Direction = ParameterDirection.Input


            ' Columns 1 to 6 and 10 are tested through ToString, so an empty string becomes
            ' DBNull.
            If dgschol.Item(10, i).Value.ToString = "" Then
                prm(1).Value = DBNull.Value
            Else
                prm(1).Value = dgschol.Item(10, i).Value
            End If

            prm(2) = New SqlParameter("@st", SqlDbType.Decimal, 10, 6)
            prm(2).Direction = ParameterDirection.Input


            If dgschol.Item(5, i).Value.ToString = "" Then
                prm(2).Value = DBNull.Value
            Else
                prm(2).Value = dgschol.Item(5, i).Value
            End If


            prm(3) = New SqlParameter("@dt", SqlDbType.VarChar, 50)
            prm(3).Direction = ParameterDirection.Input

            If dgschol.Item(3, i).Value.ToString = "" Then
                prm(3).Value = DBNull.Value
            Else
                prm(3).Value = dgschol.Item(3, i).Value
            End If

            prm(4) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
            prm(4).Direction = ParameterDirection.Input
            If dgschol.Item(4, i).Value.ToString = "" Then
                prm(4).Value = DBNull.Value
            Else
                prm(4).Value = dgschol.Item(4, i).Value
            End If
            prm(5) = New SqlParameter("@feecat", SqlDbType.VarChar, 200)
            prm(5).Direction = ParameterDirection.Input
            If dgschol.Item(1, i).Value.ToString = "" Then
                prm(5).Value = DBNull.Value
            Else
                prm(5).Value = dgschol.Item(1, i).Value
            End If

            prm(6) = New SqlParameter("@fav", SqlDbType.VarChar, 300)
            prm(6).Direction = ParameterDirection.Input
            If dgschol.Item(2, i).Value.ToString = "" Then
                prm(6).Value = DBNull.Value
            Else
                prm(6).Value = dgschol.Item(2, i).Value
            End If
            prm(7) = New SqlParameter("@ref", SqlDbType.VarChar, 20)
            prm(7).Direction = ParameterDirection.Input
            ' In VB an empty String compares equal to Nothing, so both blank and unset refundable,
            ' clubid and splitid cells are sent as DBNull.
            If dgschol.Item(7, i).Value = Nothing Then
                prm(7).Value = DBNull.Value
            Else
                prm(7).Value = dgschol.Item(7, i).Value
            End If
            prm(8) = New SqlParameter("@clubid", SqlDbType.Int)
            prm(8).Direction = ParameterDirection.Input
            If dgschol.Item(8, i).Value = Nothing Then
                prm(8).Value = DBNull.Value
            Else
                prm(8).Value = dgschol.Item(8, i).Value
            End If
            prm(9) = New SqlParameter("@splitid", SqlDbType.Int)
            prm(9).Direction = ParameterDirection.Input
            If dgschol.Item(9, i).Value = Nothing Then
                prm(9).Value = DBNull.Value
            Else
                prm(9).Value = dgschol.Item(9, i).Value
            End If

            Dim dt As New DataTable
            dt = enrcheck("sp_insertduesm", prm)

            ' The first failing row ends the whole loop. Rows already inserted stay stored, and
            ' the later rows are not sent.
            If dt.Rows.Count > 0 Then
                If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0)(0).ToString)
                    duesfailed = True
                    Exit Sub
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Runs sp_defaultclub for current_eno. An error is only shown, and showdefaultclub goes on to
    ''' reload the grid whatever this reports.
    ''' </summary>
    Private Sub defaultclub()
        Dim prm(0) As SqlParameter

        prm(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        prm(0).Direction = ParameterDirection.Input
        prm(0).Value = current_eno

        Dim dt As New DataTable
        dt = enrcheck("sp_defaultclub", prm)

        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Exit Sub
            End If
        End If
    End Sub

    Private Sub showdefaultclub()
        defaultclub()

        ' The old binding, rows and columns are dropped so that the columns can be rebuilt in the
        ' fixed order that every other method indexes by number.
        dgschol.DataSource = Nothing
        dgschol.Rows.Clear()
        dgschol.Refresh()

        Dim prm(0) As SqlParameter

        prm(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 1000)
        prm(0).Direction = ParameterDirection.Input
        prm(0).Value = current_eno

        Dim dt As New DataTable
        dgschol.Columns.Clear()

        'adding checkbox column
        Dim chk3 As New DataGridViewCheckBoxColumn
        ' Column 0 is the selection checkbox. The merge, split and delete loops treat a row as
        ' chosen only when this cell equals True.
        chk3.Name = "c1"
        chk3.HeaderText = "Select"
        dgschol.Columns.Insert(0, chk3)

        Dim st_feecategory As New DataGridViewTextBoxColumn
        st_feecategory.Name = "Category"
        st_feecategory.HeaderText = "Category"
        dgschol.Columns.Insert(1, st_feecategory)
        Dim st_Favour As New DataGridViewTextBoxColumn
        st_Favour.Name = "Favour"
        st_Favour.HeaderText = "Favour"
        dgschol.Columns.Insert(2, st_Favour)
        Dim st_insdate As New DataGridViewTextBoxColumn
        st_insdate.Name = "Insdate"
        st_insdate.HeaderText = "Insdate"
        dgschol.Columns.Insert(3, st_insdate)
        Dim st_mode As New DataGridViewTextBoxColumn
        st_mode.Name = "Mode"
        st_mode.HeaderText = "Mode"
        dgschol.Columns.Insert(4, st_mode)
        Dim st_stax As New DataGridViewTextBoxColumn
        st_stax.Name = "stax"
        st_stax.HeaderText = "stax"
        dgschol.Columns.Insert(5, st_stax)
        Dim st_fee As New DataGridViewTextBoxColumn
        st_fee.Name = "Fee"
        st_fee.HeaderText = "Fee"
        dgschol.Columns.Insert(6, st_fee)
        Dim st_refundable As New DataGridViewTextBoxColumn
        st_refundable.Name = "Refundable"
        st_refundable.HeaderText = "Refundable"
        dgschol.Columns.Insert(7, st_refundable)
        'clubid
        Dim st_clubid As New DataGridViewTextBoxColumn
        st_clubid.Name = "clubid"
        st_clubid.HeaderText = "clubid"
        dgschol.Columns.Insert(8, st_clubid)

        Dim st_splitid As New DataGridViewTextBoxColumn
        st_splitid.Name = "splitid"
        st_splitid.HeaderText = "splitid"
        dgschol.Columns.Insert(9, st_splitid)

        Dim st_feetax As New DataGridViewTextBoxColumn
        st_feetax.Name = "feetax"
        st_feetax.HeaderText = "Fee+Tax"
        dgschol.Columns.Insert(10, st_feetax)

        ' The result columns are copied by position. Result column j lands in grid column j+1,
        ' leaving column 0 for the checkbox.
        dt = enrcheck("sp_collection1", prm)

        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Exit Sub
            End If
            Dim i As Integer = 0
            Dim j As Integer = 0
            ' rh tracks the index of the row just added. It stays equal to i because the grid was
            ' emptied above.
            Dim rh As Integer = -1
            For i = 0 To dt.Rows.Count - 1
                dgschol.Rows.Add(1)
                rh += 1

                For j = 0 To dt.Columns.Count - 1
                    dgschol.Item(j + 1, rh).Value = dt.Rows(i)(j).ToString
                Next
                ' Fee+Tax is the fee plus the tax percentage of it, rounded to a whole number. For
                ' example, Fee 1005 with stax 12.5 gives 1005*12.5/100 = 125.625, which rounds to
                ' 126, so the cell holds 1131. The string cells are converted to numbers here by
                ' late binding.
                dgschol.Item(10, rh).Value = dgschol.Item(6, rh).Value + Math.Round((dgschol.Item(6, rh).Value * dgschol.Item(5, rh).Value) / 100, 0)
            Next

            ' The same three statements follow every rebuild of the grid and every merge.
            lsc = lstat1
            lfp = lstat2
            findtotal1(dgschol)
        End If

    End Sub
    ''' <summary>
    ''' Sizes the four border panels to the host panel, clears the stored dues for current_eno and
    ''' then rebuilds the grid from the database.
    ''' </summary>
    Private Sub transfer8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        Dim fh As Integer
        Dim fw As Integer
        fh = Eform1.SplitContainer1.Panel2.Height
        fw = Eform1.SplitContainer1.Panel2.Width


        Dim BorderColor As Color
        Dim BackColor As Color
        BorderColor = Color.Gainsboro
        BackColor = Color.FromArgb(206, 0, 0)
        ' Panels 1 and 3 become 5-pixel-wide strips of the host height, and Panels 2 and 4 become
        ' 5-pixel-high strips of the host width, all in Gainsboro.
        Panel1.Size = New Size(5, fh)
        Panel1.BackColor = BorderColor
        Panel2.Size = New Size(fw, 5)
        Panel2.BackColor = BorderColor
        Panel3.Size = New Size(5, fh)
        Panel3.BackColor = BorderColor
        Panel4.Size = New Size(fw, 5)
        Panel4.BackColor = BorderColor


        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)


        xitins = 0
        ' The stored dues are cleared before the grid is shown, so the database holds no dues
        ' until Button2 saves them again.
        deleteduesm()


        showdefaultclub()
        Dim b_color As Color
    End Sub


    ''' <summary>
    ''' Saves the grid as the dues and moves on to transfer9.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The flag is reset first so that a failure from an earlier click does not block this one.
        duesfailed = False
        deleteduesm()
        If duesfailed Then Exit Sub
        saveduesm()
        If duesfailed Then Exit Sub

        dg = dgschol
        clearpanel12()
        ' transfer9 is hosted as a borderless child form that fills the same host panel after
        ' clearpanel12 runs.
        Dim user_re As New transfer9
        user_re.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(user_re)
        user_re.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        user_re.Dock = DockStyle.Fill
        user_re.Show()
        With user_re
            .Button2.Enabled = True
        End With
    End Sub


    ''' <summary>
    ''' Merges two or more checked rows into one new row, whose fee is their total. The checked rows
    ''' are then removed and their clubids remapped.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        current_regno = current_eno
        Dim rowcount1 As Integer = 0
        Dim cnt3 As Integer = 0
        Dim cnt4 As Integer = 0
        Dim cnt5 As Integer = 0
        Dim cnt6 As Integer = 0
        Dim cnt7 As Integer = 0
        Dim cnt8 As Integer = 0

        max_clubid = 0
        max_splitid = 0
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                rowcount1 += 1

                ' Course is tested first, so a category containing both words counts only as
                ' Course.
                If InStr(UCase(dgschol.Item(1, i).Value), UCase("Course")) > 0 Then
                    cnt4 += 1
                ElseIf InStr(UCase(dgschol.Item(1, i).Value), UCase("Books")) > 0 Then
                    cnt3 += 1
                End If

                If dgschol.Item(4, i).Value = "DD" Then
                    cnt5 += 1
                ElseIf dgschol.Item(4, i).Value = "PDC" Then
                    cnt7 += 1
                End If
                ' Any checked row that already has a splitid stops the merge and clears every
                ' checkbox.
                If dgschol.Item(9, i).Value.ToString <> "" Then
                    MsgBox("Already splitted record can't be merged.")
                    cancelselected()
                    Exit Sub
                End If
            End If

            'get max clubid,splitid
            If dgschol.Item(8, i).Value.ToString <> "" Then
                If max_clubid < Val(dgschol.Item(8, i).Value) Then
                    max_clubid = Val(dgschol.Item(8, i).Value)
                End If
            End If

        Next

        ' A merge needs at least two checked rows. For example, one checked row clears the
        ' selection and exits.
        If rowcount1 <= 1 Then
            MsgBox("Select 2 or more instruments to merge.")
            cancelselected()
            Exit Sub
        End If

        If cnt4 > 0 And cnt3 > 0 Then
            MsgBox("Course fee can't be merged with Books fee")
            cancelselected()
            Exit Sub
        End If

        ' A mix of DD and PDC rows is allowed only after the user confirms with Yes.
        If cnt5 > 0 And cnt7 > 0 Then
            Dim res As MsgBoxResult = MsgBox("You are opting to merge DD and PDC which can be collected as DD only. Are you ok?", MsgBoxStyle.YesNo, "Mixed mode confirmation")
            If res = MsgBoxResult.No Then
                cancelselected()
                Exit Sub
            End If
        End If

        Dim scheme_value As String = ""
        Dim mode_value As String = ""
        Dim d_date As String = ""
        Dim enr_scholid As String = ""
        Dim enr_amount As Integer = 0
        Dim rowno As Integer = -1
        Dim refund As String = ""
        Dim sch_code As DBNull = DBNull.Value
        Dim chequeno As DBNull = DBNull.Value
        Dim chk_value As Integer = 0
        ' The loop picks the template row, whose category, favour, date, mode, tax and refundable
        ' values the merged row copies. It keeps the earliest date, and "On Admission" ranks
        ' before any date. Every checked fee is added to enr_amount.
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then

                If rowno = -1 Then
                    rowno = i
                    d_date = dgschol.Item(3, i).Value
                    enr_amount += dgschol.Item(6, i).Value
                Else

                    ' For example, checked rows dated 01/05, "On Admission" and 01/03 with fees
                    ' 100, 200 and 300 choose the second row as template. The later date is never
                    ' compared, and the total is 600.
                    If d_date = "On Admission" Then
                        enr_amount += dgschol.Item(6, i).Value
                    ElseIf dgschol.Item(3, i).Value = "On Admission" Then
                        rowno = i
                        d_date = dgschol.Item(3, i).Value
                        enr_amount += dgschol.Item(6, i).Value
                    ElseIf Convert.ToDateTime(dgschol.Item(3, i).Value) < Convert.ToDateTime(d_date) Then
                        rowno = i
                        d_date = dgschol.Item(3, i).Value
                        enr_amount += dgschol.Item(6, i).Value
                    Else
                        enr_amount += dgschol.Item(6, i).Value
                    End If

                End If

            End If
        Next

        If rowno >= 0 Then
            enr_STATUS &= "M"
            ' The merged row is added at the end. Its checkbox cell starts empty, so
            ' deleteselected does not remove it.
            dgschol.RowCount += 1
            Dim x As Integer = dgschol.RowCount - 1
            dgschol.Item(1, x).Value = dgschol.Item(1, rowno).Value
            dgschol.Item(2, x).Value = dgschol.Item(2, rowno).Value
            dgschol.Item(3, x).Value = dgschol.Item(3, rowno).Value
            dgschol.Item(4, x).Value = dgschol.Item(4, rowno).Value
            dgschol.Item(5, x).Value = dgschol.Item(5, rowno).Value
            dgschol.Item(6, x).Value = enr_amount
            dgschol.Item(7, x).Value = dgschol.Item(7, rowno).Value
            ' The new row takes a clubid one above the highest in the grid. For example, clubids 3
            ' and 7 give the merged row 8, and max_clubid becomes 8 for the remapping calls.
            dgschol.Item(8, x).Value = max_clubid + 1
            max_clubid += 1
            dgschol.Item(9, x).Value = dgschol.Item(9, rowno).Value
            ' Fee+Tax is recomputed from the total with the template row's tax rate, rounded the
            ' same way as when the grid was loaded.
            dgschol.Item(10, x).Value = enr_amount + Math.Round((enr_amount * dgschol.Item(5, rowno).Value) / 100, 0)
            deleteselected()
        End If

        lsc = lstat1
        lfp = lstat2
        findtotal1(dgschol)
    End Sub

    ''' <summary>
    ''' Walks the grid from the bottom up. Removing a row then shifts only rows already visited, so
    ''' no checked row is skipped.
    ''' </summary>
    Private Sub deleteselected()

        For i = dgschol.RowCount - 1 To 0 Step -1
            If dgschol.Item(0, i).Value = True Then

                Dim prm(2) As SqlParameter
                prm(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                ' @eno comes from current_regno, which Button6_Click sets from current_eno. If
                ' sp_updateclubid reports an error, rows already handled are gone from the grid
                ' and the rest stay checked.
                prm(0).Value = current_regno

                prm(1) = New SqlParameter("@oldclubid", SqlDbType.Int)
                prm(1).Direction = ParameterDirection.Input
                ' Each removed row's clubid is remapped in the database to the merged row's clubid
                ' held in max_clubid.
                prm(1).Value = dgschol.Item(8, i).Value

                prm(2) = New SqlParameter("@newclubid", SqlDbType.Int)
                prm(2).Direction = ParameterDirection.Input
                prm(2).Value = max_clubid

                Dim dt As New DataTable
                dt = enrcheck("sp_updateclubid", prm)

                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(dt.Rows(0)(0).ToString)
                        Exit Sub
                    End If
                End If
                dgschol.Rows.RemoveAt(i)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Unticks every row. It is used whenever a merge or split is refused or cancelled.
    ''' </summary>
    Private Sub cancelselected()
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                dgschol.Item(0, i).Value = False
            End If
        Next


    End Sub

    ''' <summary>
    ''' Starts a split. It stores every checked row as a split through sp_insertsplit, then asks for
    ''' a split count and opens feecalc4 with that many rows.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        current_regno = current_eno
        Dim rowcount1 As Integer = 0
        Dim cnt3 As Integer = 0
        Dim cnt4 As Integer = 0
        Dim cnt5 As Integer = 0
        Dim cnt6 As Integer = 0
        Dim cnt7 As Integer = 0
        Dim cnt8 As Integer = 0

        max_clubid = 0
        max_splitid = 0
        splitok = False
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                rowcount1 += 1

                If InStr(UCase(dgschol.Item(1, i).Value), UCase("Course")) > 0 Then
                    cnt4 += 1
                ElseIf InStr(UCase(dgschol.Item(1, i).Value), UCase("Books")) > 0 Then
                    cnt3 += 1
                End If


                ' Rows that already carry a splitid cannot be split again. Finding one clears the
                ' selection and exits.
                If dgschol.Item(9, i).Value.ToString <> "" Then
                    MsgBox("Already splitted record can't be merged/splitted.")
                    cancelselected()
                    Exit Sub
                End If
            End If

            'get max clubid,splitid

            If dgschol.Item(9, i).Value.ToString <> "" Then
                If max_splitid < Val(dgschol.Item(9, i).Value) Then
                    max_splitid = Val(dgschol.Item(9, i).Value)
                End If
            End If

        Next

        ' Unlike a merge, a split can start from a single checked row. With none checked it exits
        ' and leaves the checkboxes as they are.
        If rowcount1 < 1 Then
            MsgBox("Select 1 or more instruments to split.")
            Exit Sub
        End If

        If cnt4 > 0 And cnt3 > 0 Then
            MsgBox("Course fee can't be splitted with Books fee")
            cancelselected()
            Exit Sub
        End If

        If cnt5 > 0 And cnt7 > 0 Then
            Dim res As MsgBoxResult = MsgBox("You are opting to split DD and PDC together. In this case the new DD amount should be greater or equal to original amount, is it ok?", MsgBoxStyle.YesNo, "Mixed mode confirmation")
            If res = MsgBoxResult.No Then
                cancelselected()
                Exit Sub
            End If
        End If

        'delete all child from dues child table.
        Dim prm2(0) As SqlParameter
        prm2(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        prm2(0).Direction = ParameterDirection.Input
        prm2(0).Value = current_regno

        Dim dt2 As New DataTable
        ' Every stored split for current_regno is removed before the checked rows are inserted, so
        ' only this selection remains as splits.
        dt2 = enrcheck("sp_deletesplits", prm2)

        If dt2.Rows.Count > 0 Then
            If InStr(dt2.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt2.Rows(0)(0).ToString)
                Exit Sub
            End If
        End If
        'every checked row insert into parent and child table.
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then

                Dim prm1(4) As SqlParameter
                prm1(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                prm1(0).Direction = ParameterDirection.Input
                prm1(0).Value = current_regno

                prm1(1) = New SqlParameter("@dt", SqlDbType.VarChar, 25)
                prm1(1).Direction = ParameterDirection.Input
                prm1(1).Value = dgschol.Item(3, i).Value
                prm1(2) = New SqlParameter("@amt", SqlDbType.Int)
                prm1(2).Direction = ParameterDirection.Input
                ' The split amount is the Fee+Tax value from column 10. The instrument id is
                ' always sent as DBNull.
                prm1(2).Value = dgschol.Item(10, i).Value
                prm1(3) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
                prm1(3).Direction = ParameterDirection.Input
                prm1(3).Value = dgschol.Item(4, i).Value
                prm1(4) = New SqlParameter("@insid", SqlDbType.VarChar, 10)
                prm1(4).Direction = ParameterDirection.Input
                prm1(4).Value = DBNull.Value

                Dim dt1 As New DataTable
                dt1 = enrcheck("sp_insertsplit", prm1)

                ' An error from sp_insertsplit ends the loop. Rows already inserted stay stored,
                ' and the split count is never asked.
                If dt1.Rows.Count > 0 Then
                    If InStr(dt1.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(dt1.Rows(0)(0).ToString)
                        Exit Sub
                    End If
                End If
            End If
        Next
        'read desired count
        Dim snos As String
        ' Val of the reply decides what follows. A blank, non-numeric or zero answer gives 0, so
        ' nothing more happens and the inserted splits stay stored.
        snos = InputBox("How many splits?", "Number of splits.", 0)
        If Val(snos) > 0 Then
            clearpanel12()
            Dim feecal As New feecalc4
            feecal.TopLevel = False
            Eform1.SplitContainer1.Panel2.Controls.Add(feecal)
            feecal.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            feecal.Dock = DockStyle.Fill
            feecal.Show()
            dg = feecal.dgschol
            ' The new feecalc4 grid gets exactly the requested number of rows, truncated by Val.
            ' For example, an answer of "3" gives three empty rows.
            dg.RowCount = Val(snos)

            dg1 = dgschol
            lsc = lstat1
            lfp = lstat2
        End If
    End Sub
End Class
