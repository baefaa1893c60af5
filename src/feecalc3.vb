''' <summary>
''' Lets an operator review a registration's fee instruments in the dgschol grid, merge or split
''' them, add excess or admin-fee rows, save them as dues, and print a fee advice or an NEFT advice
''' PDF. The grid is rebuilt from sp_collection1 when the form loads, and later actions read and
''' write it by fixed column index: 0 select, 1 category, 2 favour, 3 instrument date, 4 mode, 5 tax
''' rate, 6 fee, 7 refundable, 8 clubid, 9 splitid, 10 fee plus tax. Database calls go through
''' enrcheck, and its returned table counts as failed when its first cell contains "Error". Merges,
''' splits and dues saving update stored records before the grid changes or control passes to
''' feecalc4 or feecalc5, and the merge handler leaves its rate-mismatch count in ltax.Text for the
''' split handler. The PDFs are built from iTextSharp tables and opened in a new process once the
''' document is closed.
''' </summary>
Public Class feecalc3
    Dim max_clubid = 0
    ''' <summary>
    ''' Highest splitid (grid column 9) found by the split handler over all rows, selected or not.
    ''' It is reset to 0 at the start of each merge and each split.
    ''' </summary>
    Dim max_splitid = 0
    Dim xitins = 0
    ''' <summary>
    ''' Set by deleteduesm or saveduesm when their procedure reports an error. Button2_Click clears
    ''' it before the two calls and checks it after each, so it only describes the latest save
    ''' attempt.
    ''' </summary>
    Dim duesfailed As Boolean = False
    ''' <summary>
    ''' Errors come back as a result row whose first column contains "Error". They are shown to the
    ''' user and recorded in duesfailed, not thrown.
    ''' </summary>
    Private Sub deleteduesm()
        Dim cmd As SqlClient.SqlCommand

        ' The only input is current_regno, so which stored dues are removed depends on it alone
        ' and not on the grid; Button2_Click calls saveduesm right after this to write the grid
        ' back.
        Dim param(0) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno


        Dim dt3 As New DataTable
        dt3 = enrcheck("sp_deleteduesm", param)
        ' An empty result and a result without "Error" in its first cell are both treated as
        ' success and leave duesfailed unchanged.
        If dt3.Rows.Count > 0 Then
            If InStr(dt3.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt3.Rows(0).Item(0).ToString)
                duesfailed = True
            Else

            End If
        Else

        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes every grid row, checked or not, to sp_insertduesm, one call per row in grid order.
    ''' Empty text cells become DBNull so the procedure receives SQL NULL rather than an empty
    ''' string. The first reported error sets duesfailed and stops the loop, so rows before it stay
    ''' written and later rows are not sent; because deleteduesm runs first, a partial failure
    ''' leaves only the leading rows stored.
    ''' </summary>
    Private Sub saveduesm()

        For i = 0 To dgschol.RowCount - 1
            ' A new parameter array is built for each row, because a SqlParameter that already
            ' belongs to one command's parameter collection cannot be added to another command's
            ' collection.
            Dim param(9) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 1000)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = current_regno

            ' @amt takes column 10, the fee including tax, not the base fee in column 6; a fee of
            ' 10000 at a rate of 18 is sent as 11800.
            param(1) = New SqlClient.SqlParameter("@amt", SqlDbType.BigInt)
            param(1).Direction = ParameterDirection.Input
            ' Empty text becomes DBNull; the same test is repeated below for columns 5, 3, 4, 1
            ' and 2.
            If dgschol.Item(10, i).Value.ToString = "" Then
                param(1).Value = DBNull.Value
            Else
                param(1).Value = dgschol.Item(10, i).Value
            End If

            ' @st carries the tax rate from column 5 as a decimal with precision 10 and scale 6,
            ' so a rate such as 12.36 passes without rounding.
            param(2) = New SqlClient.SqlParameter("@st", SqlDbType.Decimal, 10, 6)
            param(2).Direction = ParameterDirection.Input
            If dgschol.Item(5, i).Value.ToString = "" Then
                param(2).Value = DBNull.Value
            Else
                param(2).Value = dgschol.Item(5, i).Value
            End If

            param(3) = New SqlClient.SqlParameter("@dt", SqlDbType.VarChar, 50)
            param(3).Direction = ParameterDirection.Input
            If dgschol.Item(3, i).Value.ToString = "" Then
                param(3).Value = DBNull.Value
            Else
                param(3).Value = dgschol.Item(3, i).Value
            End If

            param(4) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 10)
            param(4).Direction = ParameterDirection.Input
            If dgschol.Item(4, i).Value.ToString = "" Then
                param(4).Value = DBNull.Value
            Else
                param(4).Value = dgschol.Item(4, i).Value
            End If
            ' @feecat and @fav take the category and favour texts, the same two columns the merge
            ' and split handlers group and compare on.
            param(5) = New SqlClient.SqlParameter("@feecat", SqlDbType.VarChar, 200)
            param(5).Direction = ParameterDirection.Input
            If dgschol.Item(1, i).Value.ToString = "" Then
                param(5).Value = DBNull.Value
            Else
                param(5).Value = dgschol.Item(1, i).Value
            End If
            param(6) = New SqlClient.SqlParameter("@fav", SqlDbType.VarChar, 300)
            param(6).Direction = ParameterDirection.Input
            If dgschol.Item(2, i).Value.ToString = "" Then
                param(6).Value = DBNull.Value
            Else
                param(6).Value = dgschol.Item(2, i).Value
            End If

            param(7) = New SqlClient.SqlParameter("@ref", SqlDbType.VarChar, 20)
            param(7).Direction = ParameterDirection.Input
            ' Columns 7 to 9 are tested with = Nothing instead of against an empty string, so a
            ' cell never assigned is sent as DBNull; merged rows carry the clubid assigned in
            ' Button6_Click.
            If dgschol.Item(7, i).Value = Nothing Then
                param(7).Value = DBNull.Value
            Else
                param(7).Value = dgschol.Item(7, i).Value
            End If

            ' @clubid and @splitid are Int parameters, so cells that are not empty must hold whole
            ' numbers.
            param(8) = New SqlClient.SqlParameter("@clubid", SqlDbType.Int)
            param(8).Direction = ParameterDirection.Input
            If dgschol.Item(8, i).Value = Nothing Then
                param(8).Value = DBNull.Value
            Else
                param(8).Value = dgschol.Item(8, i).Value
            End If

            param(9) = New SqlClient.SqlParameter("@splitid", SqlDbType.Int)
            param(9).Direction = ParameterDirection.Input
            If dgschol.Item(9, i).Value = Nothing Then
                param(9).Value = DBNull.Value
            Else
                param(9).Value = dgschol.Item(9, i).Value
            End If

            Dim dt3 As New DataTable
            dt3 = enrcheck("sp_insertduesm", param)
            ' Only the first cell of the first returned row is inspected; anything else in the
            ' result is ignored.
            If dt3.Rows.Count > 0 Then
                If InStr(dt3.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt3.Rows(0).Item(0).ToString)
                    duesfailed = True
                    Exit Sub
                Else

                End If
            Else

            End If

        Next


    End Sub

    ''' <summary>
    ''' Runs sp_defaultclub for current_regno and shows any error text, but unlike deleteduesm it
    ''' does not set duesfailed, so a failure here does not stop showdefaultclub from loading the
    ''' grid.
    ''' </summary>
    Private Sub defaultclub()
        Dim cmd As SqlClient.SqlCommand

        Dim param(0) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno


        Dim dt3 As New DataTable
        dt3 = enrcheck("sp_defaultclub", param)
        If dt3.Rows.Count > 0 Then
            If InStr(dt3.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt3.Rows(0).Item(0).ToString)
            Else

            End If
        Else

        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Reloads dgschol from scratch. It calls defaultclub, unbinds and empties the grid, recreates
    ''' the eleven columns, fills them from sp_collection1 and refreshes the totals through
    ''' findtotal1. The column positions set up here are the indexes the other methods of the class
    ''' rely on.
    ''' </summary>
    Private Sub showdefaultclub()
        ' sp_defaultclub runs to completion before sp_collection1 is queried, so the rows loaded
        ' below are read after it.
        defaultclub()

        ' DataSource is cleared first because Rows.Clear throws on a data-bound DataGridView; rows
        ' are then added by hand, so the grid stays unbound.
        dgschol.DataSource = Nothing
        dgschol.Rows.Clear()
        dgschol.Refresh()
        Dim cmd As SqlClient.SqlCommand

        Dim param(0) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 1000)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno

        Dim dt2 As New DataTable
        ' Columns are removed and inserted at fixed positions 0 to 10. The checkbox at 0 is the
        ' selection flag tested with = True throughout, and column 10 holds fee plus tax computed
        ' below rather than a value from the database.
        dgschol.Columns.Clear()
        Dim check As New DataGridViewCheckBoxColumn
        check.Name = "c1"
        check.HeaderText = "Select"


        dgschol.Columns.Insert(0, check)
        Dim dgscatcolu1 As New DataGridViewTextBoxColumn
        dgscatcolu1.Name = "Category"
        dgscatcolu1.HeaderText = "Category"
        dgschol.Columns.Insert(1, dgscatcolu1)
        Dim dgscatcolu2 As New DataGridViewTextBoxColumn
        dgscatcolu2.Name = "Favour"
        dgscatcolu2.HeaderText = "Favour"
        dgschol.Columns.Insert(2, dgscatcolu2)
        Dim dgscatcolu3 As New DataGridViewTextBoxColumn
        dgscatcolu3.Name = "Insdate"
        dgscatcolu3.HeaderText = "Insdate"
        dgschol.Columns.Insert(3, dgscatcolu3)
        Dim dgscatcolu4 As New DataGridViewTextBoxColumn
        dgscatcolu4.Name = "Mode"
        dgscatcolu4.HeaderText = "Mode"
        dgschol.Columns.Insert(4, dgscatcolu4)
        Dim dgscatcolu5 As New DataGridViewTextBoxColumn
        dgscatcolu5.Name = "stax"
        dgscatcolu5.HeaderText = "stax"
        dgschol.Columns.Insert(5, dgscatcolu5)
        Dim dgscatcolu6 As New DataGridViewTextBoxColumn
        dgscatcolu6.Name = "Fee"
        dgscatcolu6.HeaderText = "Fee"
        dgschol.Columns.Insert(6, dgscatcolu6)
        Dim dgscatcolu7 As New DataGridViewTextBoxColumn
        dgscatcolu7.Name = "Refundable"
        dgscatcolu7.HeaderText = "Refundable"
        dgschol.Columns.Insert(7, dgscatcolu7)
        Dim dgscatcolu8 As New DataGridViewTextBoxColumn
        dgscatcolu8.Name = "clubid"
        dgscatcolu8.HeaderText = "clubid"
        dgschol.Columns.Insert(8, dgscatcolu8)

        Dim dgscatcolu9 As New DataGridViewTextBoxColumn
        dgscatcolu9.Name = "splitid"
        dgscatcolu9.HeaderText = "splitid"
        dgschol.Columns.Insert(9, dgscatcolu9)

        Dim dgscatcolu10 As New DataGridViewTextBoxColumn
        dgscatcolu10.Name = "feetax"
        dgscatcolu10.HeaderText = "Fee+Tax"
        dgschol.Columns.Insert(10, dgscatcolu10)

        ' sp_collection1 is queried only after the columns exist, because the copy loop below
        ' writes into them by index.
        dt2 = enrcheck("sp_collection1", param)
        If dt2.Rows.Count > 0 Then
            ' On an error row the method leaves with an empty grid that has its columns, and
            ' findtotal1 is not called, so the totals are not refreshed.
            If InStr(dt2.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt2.Rows(0).Item(0).ToString)
                Exit Sub
            End If

            Dim ij As Integer = 0 'column counter
            Dim rs As Integer = 0 'row counter
            ' rd tracks the grid row index and stays equal to rs, because exactly one grid row is
            ' added per result row.
            Dim rd As Integer = -1 'row in dgsplist
            For rs = 0 To dt2.Rows.Count - 1
                dgschol.Rows.Add(1)
                rd += 1
                For ij = 0 To dt2.Columns.Count - 1
                    ' Result column ij is written to grid column ij + 1, leaving column 0 for the
                    ' checkbox, so the procedure's column order must match Category, Favour,
                    ' Insdate, Mode, stax, Fee, Refundable, clubid, splitid.
                    dgschol.Item(ij + 1, rd).Value = dt2.Rows(rs)(ij).ToString
                Next
                ' Fee plus tax is the fee plus the tax rounded to whole units. Fee 500 at 9 gives
                ' 500 + Round(45) = 545; fee 250 at 5 gives 12.5, which Math.Round's default
                ' round-half-to-even takes to 12, so 262.
                dgschol.Item(10, rd).Value = dgschol.Item(6, rd).Value + Math.Round(((dgschol.Item(6, rd).Value * dgschol.Item(5, rd).Value) / 100), 0)
            Next
            ' lsc and lfp are assigned this form's lstat1 and lstat2 before findtotal1 runs; the
            ' same pair of assignments precedes findtotal1 after a merge.
            lsc = lstat1
            lfp = lstat2
            findtotal1(dgschol)
        Else

        End If

        Exit Sub
    End Sub
   

    ''' <summary>
    ''' Sizes the four border strips from the host panel, colours Panel5, and then loads the grid.
    ''' </summary>
    Private Sub feecalc3_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' origParentX holds the host panel's height and origParentY its width: Panel1 and Panel3
        ' become 5-pixel-wide strips as tall as the panel, and Panel2 and Panel4 become
        ' 5-pixel-high strips as wide as it.
        Dim origParentX As Integer = Eform1.SplitContainer1.Panel2.Height
        Dim origParentY As Integer = Eform1.SplitContainer1.Panel2.Width
        Dim parentbackColor As Color = Color.Gainsboro
        Dim origColor As Color = Color.FromArgb(&HCE, &H0, &H0)
        Me.Panel1.Size = New System.Drawing.Size(5, origParentX)
        Me.Panel1.BackColor = parentbackColor
        Me.Panel2.Size = New System.Drawing.Size(origParentY, 5)
        Me.Panel2.BackColor = parentbackColor
        Me.Panel3.Size = New System.Drawing.Size(5, origParentX)
        Me.Panel3.BackColor = parentbackColor
        Me.Panel4.Size = New System.Drawing.Size(origParentY, 5)
        Me.Panel4.BackColor = parentbackColor
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(&HFF, &HFF, &HFF)
        Me.Panel5.ForeColor = System.Drawing.Color.FromArgb(&H0, &H0, &H0)
        xitins = 0
        ' showdefaultclub runs last, after the panels are styled; it is the only place in this
        ' class that creates the grid columns, and the other handlers index into those columns.
        showdefaultclub()

    End Sub


    ''' <summary>
    ''' Saves the grid as dues and moves on to feecalc5. Buttons 1, 5 and 6 are disabled and Button3
    ''' enabled before anything else, so they stay that way even when the save fails and the handler
    ''' leaves early.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Button1.Enabled = False
        Button5.Enabled = False
        Button6.Enabled = False
        Button3.Enabled = True
        ' The stored dues are deleted before the grid rows are inserted again. If the order were
        ' reversed, sp_deleteduesm would run after the rows were saved. An error from either is
        ' shown and stops before the hand-off.
        duesfailed = False
        deleteduesm()
        If duesfailed Then Exit Sub
        saveduesm()
        If duesfailed Then Exit Sub
        dg = dgschol
        clearpanel12()
        Dim createfeecalc5 As New feecalc5()
        ' TopLevel must be False before the form is added to Panel2.Controls, because WinForms
        ' refuses to add a top-level form as a child control.
        createfeecalc5.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(createfeecalc5)
        createfeecalc5.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        createfeecalc5.Dock = Windows.Forms.DockStyle.Fill
        current_screen = "Createfeecalc5"
        createfeecalc5.Show()
        ' On the new screen only Button2 is left enabled; Buttons 1, 3 and 4 start disabled.
        With createfeecalc5
            .Button2.Enabled = True
            .Button1.Enabled = False
            .Button3.Enabled = False
            .Button4.Enabled = False
        End With
        Exit Sub

    End Sub

    ''' <summary>
    ''' Merges two or more checked instruments into one grid row. A first pass validates the
    ''' selection (same favour, one fee-category group, no splitid, DD/PDC confirmation) and records
    ''' the highest clubid over all rows. A second pass picks the template row and totals the fees.
    ''' Finally a new row is appended, the selected rows are folded into it through deleteselected,
    ''' and the totals are recomputed. Each rejection unticks every row through cancelselected.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Dim mf As Integer = 0
        Dim mt As Integer = 0
        Dim sn As Integer = 0
        Dim bk As Integer = 0
        Dim pc As Integer = 0
        Dim ft As Integer = 0
        Dim nd As Decimal = 0
        Dim cbs As Integer = 0
        Dim dd As Integer = 0
        Dim pdc As Integer = 0
        Dim mt1 As Integer = 0
        Dim copy_rows As Integer = 0
        Dim subcheck As Integer = 0
        ' Both maxima are recomputed from the grid on every click rather than carried over from an
        ' earlier merge.
        max_clubid = 0
        max_splitid = 0
        ' "NA" marks that no selected row has been seen yet. The first selected row's upper-cased
        ' favour replaces it, and any later selected row with a different favour aborts the merge,
        ' so the comparison ignores letter case.
        Dim nowfav As String = "NA"
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                copy_rows = copy_rows + 1
                If nowfav <> UCase(dgschol.Item(2, i).Value.ToString) And nowfav <> "NA" Then
                    MsgBox("Company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                Else
                    nowfav = UCase(dgschol.Item(2, i).Value.ToString)
                End If

                ' Categories are grouped by substring without regard to case, and the ElseIf chain
                ' stops at the first match, so a category containing both "Course" and "Books"
                ' counts only as Course. A category matching none of the five groups is counted in
                ' no group and takes no part in the rate check.
                If InStr(UCase(dgschol.Item(1, i).Value), UCase("Course")) > 0 Then
                    mf = mf + 1
                    ' nd takes the first positive tax rate among grouped rows, and cbs counts
                    ' later grouped rows whose rate differs from it. Rates 18, 18, 12 give nd = 18
                    ' and cbs = 1; a leading rate of 0 neither sets nd nor counts, because 0
                    ' equals the still-zero nd.
                    If nd = 0 And dgschol.Item(5, i).Value > 0 Then
                        nd = dgschol.Item(5, i).Value
                    Else
                        If nd <> dgschol.Item(5, i).Value Then
                            cbs = cbs + 1
                        End If
                    End If
                ElseIf InStr(UCase(dgschol.Item(1, i).Value), UCase("dfora")) > 0 Then
                    mt = mt + 1
                    If nd = 0 And dgschol.Item(5, i).Value > 0 Then
                        nd = dgschol.Item(5, i).Value
                    Else
                        If nd <> dgschol.Item(5, i).Value Then
                            cbs = cbs + 1
                        End If
                    End If
                ElseIf InStr(UCase(dgschol.Item(1, i).Value), UCase("Books")) > 0 Then
                    sn = sn + 1
                    If nd = 0 And dgschol.Item(5, i).Value > 0 Then
                        nd = dgschol.Item(5, i).Value
                    Else
                        If nd <> dgschol.Item(5, i).Value Then
                            cbs = cbs + 1
                        End If
                    End If
                ElseIf InStr(UCase(dgschol.Item(1, i).Value), UCase("Pat")) > 0 Then
                    pc = pc + 1
                    If nd = 0 And dgschol.Item(5, i).Value > 0 Then
                        nd = dgschol.Item(5, i).Value
                    Else
                        If nd <> dgschol.Item(5, i).Value Then
                            cbs = cbs + 1
                        End If
                    End If
                ElseIf InStr(UCase(dgschol.Item(1, i).Value), UCase("Found")) > 0 Then
                    ft = ft + 1
                    If nd = 0 And dgschol.Item(5, i).Value > 0 Then
                        nd = dgschol.Item(5, i).Value
                    Else
                        If nd <> dgschol.Item(5, i).Value Then
                            cbs = cbs + 1
                        End If
                    End If
                End If

                ' Mode is compared with exact case against "DD" and "PDC"; any other mode is
                ' counted in neither.
                If dgschol.Item(4, i).Value = "DD" Then
                    dd = dd + 1
                ElseIf dgschol.Item(4, i).Value = "PDC" Then
                    pdc = pdc + 1
                End If

                ' A selected row that already has a splitid (column 9 not empty) blocks the merge.
                If dgschol.Item(9, i).Value.ToString <> "" Then
                    MsgBox("Already splitted record can't be merged.")
                    cancelselected()
                    Exit Sub
                End If
            End If

            ' This check sits outside the selection test, so max_clubid is the highest clubid over
            ' every grid row; Val reads leading digits and gives 0 for text that does not start
            ' with a number.
            If dgschol.Item(8, i).Value.ToString <> "" Then
                If max_clubid < Val(dgschol.Item(8, i).Value) Then
                    max_clubid = Val(dgschol.Item(8, i).Value)
                End If

            End If
        Next

        ' A merge needs at least two checked rows. With one or none the selection is cleared and
        ' nothing else happens, and the totals are not refreshed.
        If (copy_rows <= 1) Then
            MsgBox("Select 2 or more instruments to merge.")
            cancelselected()
        Else

            ' Whichever group is counted first in this chain must be the only nonzero group; one
            ' Course row and one Books row give mf = 1 and sn = 1 and are rejected.
            If mf > 0 Then
                If mt > 0 Or sn > 0 Or pc > 0 Or ft > 0 Then
                    MsgBox("Fee category and company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                End If
            ElseIf mt > 0 Then
                If mf > 0 Or sn > 0 Or pc > 0 Or ft > 0 Then
                    MsgBox("Fee category and company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                End If
            ElseIf sn > 0 Then
                If mt > 0 Or mt > 0 Or pc > 0 Or ft > 0 Then
                    MsgBox("Fee category and company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                End If
            ElseIf pc > 0 Then
                If mt > 0 Or sn > 0 Or mf > 0 Or ft > 0 Then
                    MsgBox("Fee category and company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                End If
            ElseIf ft > 0 Then
                If mt > 0 Or sn > 0 Or mf > 0 Or pc > 0 Then
                    MsgBox("Fee category and company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                End If
            End If

            ' Mixing DD and PDC rows needs confirmation; answering No clears the selection and
            ' leaves the grid unchanged.
            If dd > 0 And pdc > 0 Then
                Dim ans As MsgBoxResult = MsgBox("You are opting to merge DD and PDC which can be collected as DD only. Are you ok?", MsgBoxStyle.YesNo, "Mixed mode confirmation")
                If ans = MsgBoxResult.No Then
                    cancelselected()
                    Exit Sub
                End If
            End If

            Dim ht As String = ""
            Dim il As String = ""
            Dim lt As String = ""
            Dim kt As String = ""
            Dim pt As Integer = 0
            Dim mtd As Integer = 0
            Dim mt6 As String = ""
            Dim mt7 As DBNull = DBNull.Value
            Dim mt8 As DBNull = DBNull.Value
            Dim flag As Integer = 0
            ' copy_index selects the template row whose category, favour, date, mode, rate,
            ' refundable and splitid the merged row inherits; -1 means that no selected row has
            ' been seen yet.
            Dim copy_index As Integer = -1
            For i = 0 To dgschol.RowCount - 1
                If dgschol.Item(0, i).Value = True Then
                    ' The template is the first selected row unless a later one is "On Admission"
                    ' or has an earlier parsed date, and once an "On Admission" row is the
                    ' template it is kept. Every branch adds the row's fee to mtd, so mtd is the
                    ' sum of all selected fees. With a later-dated row followed by an
                    ' earlier-dated one, the second becomes the template.
                    If copy_index = -1 Then
                        copy_index = i
                        lt = dgschol.Item(3, i).Value
                        mtd = mtd + dgschol.Item(6, i).Value
                    Else
                        If lt = "On Admission" Then
                            mtd = mtd + dgschol.Item(6, i).Value
                        Else
                            If dgschol.Item(3, i).Value = "On Admission" Then
                                copy_index = i
                                lt = dgschol.Item(3, i).Value
                                mtd = mtd + dgschol.Item(6, i).Value
                            Else
                                ' Dates other than "On Admission" are parsed with
                                ' Convert.ToDateTime under the current culture; text that does not
                                ' parse throws here.
                                If Convert.ToDateTime(dgschol.Item(3, i).Value) < Convert.ToDateTime(lt) Then
                                    copy_index = i
                                    lt = dgschol.Item(3, i).Value
                                    mtd = mtd + dgschol.Item(6, i).Value
                                Else
                                    mtd = mtd + dgschol.Item(6, i).Value
                                End If
                            End If
                        End If

                    End If
                End If
            Next
            ' copy_index is at least 0 here, because the count check above guarantees at least two
            ' selected rows.
            If copy_index >= 0 Then
                ' A nonzero count of differing rates is written to ltax.Text once the merge is
                ' made, and Button5_Click refuses to split while ltax.Text is not empty.
                If cbs > 0 Then
                    ltax.Text = cbs
                End If
                ' One "M" is appended to enr_STATUS for each completed merge.
                enr_STATUS = enr_STATUS + "M"
                ' The merged row is appended by growing RowCount. Its checkbox is never set, so
                ' deleteselected below removes only the original selected rows.
                dgschol.RowCount = dgschol.RowCount + 1
                Dim k As Integer = dgschol.RowCount - 1
                dgschol.Item(1, k).Value = dgschol.Item(1, copy_index).Value
                dgschol.Item(2, k).Value = dgschol.Item(2, copy_index).Value
                dgschol.Item(3, k).Value = dgschol.Item(3, copy_index).Value
                dgschol.Item(4, k).Value = dgschol.Item(4, copy_index).Value
                dgschol.Item(5, k).Value = dgschol.Item(5, copy_index).Value
                dgschol.Item(6, k).Value = mtd
                dgschol.Item(7, k).Value = dgschol.Item(7, copy_index).Value
                ' The new clubid is one above the highest in the grid, and max_clubid is raised to
                ' match because deleteselected reads it as @newclubid.
                dgschol.Item(8, k).Value = max_clubid + 1
                max_clubid = max_clubid + 1
                dgschol.Item(9, k).Value = dgschol.Item(9, copy_index).Value
                ' Fee plus tax is recomputed from the summed fee with the template row's rate:
                ' fees 5000 and 3000 at 18 give mtd = 8000 and 8000 + Round(1440) = 9440.
                dgschol.Item(10, k).Value = mtd + Math.Round(((mtd * dgschol.Item(5, copy_index).Value) / 100), 0)
                ' deleteselected runs only after the new row is fully filled; each old row leaves
                ' the grid only once its clubid update has returned without an error.
                deleteselected()
            End If
            lsc = lstat1
            lfp = lstat2
            findtotal1(dgschol)
        End If


        Exit Sub
    End Sub
    ''' <summary>
    ''' Walks the grid from the bottom up, passing each checked row's clubid and max_clubid to
    ''' sp_updateclubid and then removing the row. Going backwards keeps RemoveAt from shifting rows
    ''' not yet visited. On the first error it stops, leaving that row and any checked rows above it
    ''' in the grid.
    ''' </summary>
    Private Sub deleteselected()
        For i = dgschol.RowCount - 1 To 0 Step -1

            ' Only rows whose checkbox cell holds True are processed; the freshly merged row is
            ' never checked, so it survives.
            If dgschol.Item(0, i).Value = True Then
                Dim cmd As SqlClient.SqlCommand
                Dim param(2) As SqlClient.SqlParameter
                param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = current_regno

                param(1) = New SqlClient.SqlParameter("@oldclubid", SqlDbType.Int)
                param(1).Direction = ParameterDirection.Input
                param(1).Value = dgschol.Item(8, i).Value

                param(2) = New SqlClient.SqlParameter("@newclubid", SqlDbType.Int)
                param(2).Direction = ParameterDirection.Input
                param(2).Value = max_clubid

                Dim dt3 As New DataTable
                dt3 = enrcheck("sp_updateclubid", param)
                If dt3.Rows.Count > 0 Then
                    If InStr(dt3.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dt3.Rows(0).Item(0).ToString)
                        Exit Sub
                    End If
                End If

                ' The grid row is removed only after its clubid update came back without an error
                ' row.
                dgschol.Rows.RemoveAt(i)
            End If


        Next
    End Sub

    ''' <summary>
    ''' Unticks every checked row; the merge and split handlers call it to discard a rejected
    ''' selection.
    ''' </summary>
    Private Sub cancelselected()
        For i = 0 To dgschol.RowCount - 1

            If dgschol.Item(0, i).Value = True Then
                dgschol.Item(0, i).Value = False

            End If

        Next
    End Sub

    ''' <summary>
    ''' Runs sp_deletepaymentsn for current_regno and shows any error row; like defaultclub, it sets
    ''' no failure flag.
    ''' </summary>
    Private Sub deletepaymentsn()
        Dim cmd As SqlClient.SqlCommand

        Dim param(0) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno

        Dim dt3 As New DataTable
        dt3 = enrcheck("sp_deletepaymentsn", param)
        If dt3.Rows.Count > 0 Then
            If InStr(dt3.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt3.Rows(0).Item(0).ToString)
            Else

            End If
        Else

        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Prepares a split of the checked instruments. It refuses while ltax.Text is not empty, then
    ''' checks favour, the Course/Books mix and existing splitids, clears the stored splits, writes
    ''' each checked row through sp_insertsplit, and finally asks for the number of splits and opens
    ''' feecalc4 with that many grid rows.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        ' Operator precedence makes this (ltax.Text = "") = False, which is true whenever
        ' ltax.Text holds anything; the merge handler writes its count of differing tax rates
        ' there.
        If ltax.Text.ToString = "" = False Then
            MsgBox("You can't split merged instruments of different Servicetax rates")
            Exit Sub
        End If

        Dim mf As Integer = 0
        Dim mt As Integer = 0
        Dim sn As Integer = 0
        Dim bk As Integer = 0
        Dim pc As Integer = 0
        Dim ft As Integer = 0
        Dim cbs As Integer = 0
        Dim dd As Integer = 0
        Dim pdc As Integer = 0
        Dim copy_rows As Integer = 0
        Dim subcheck As Integer = 0
        max_clubid = 0
        max_splitid = 0
        ' splitok is reset to False at the start of each split attempt.
        splitok = False

        Dim nowfav As String = "NA"

        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                copy_rows = copy_rows + 1
                ' The favour check mirrors the merge handler, including its message about merging.
                If nowfav <> UCase(dgschol.Item(2, i).Value.ToString) And nowfav <> "NA" Then
                    MsgBox("Company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                Else
                    nowfav = UCase(dgschol.Item(2, i).Value.ToString)
                End If

                ' Only Course and Books are grouped here, counted in ft and sn; other categories
                ' may be split together with either.
                If InStr(UCase(dgschol.Item(1, i).Value), UCase("Course")) > 0 Then
                    ft = ft + 1
                ElseIf InStr(UCase(dgschol.Item(1, i).Value), UCase("Books")) > 0 Then
                    sn = sn + 1
                End If

                
                ' A row that already carries a splitid can be neither merged nor split again.
                If dgschol.Item(9, i).Value.ToString <> "" Then
                    MsgBox("Already splitted record can't be merged/splitted.")
                    cancelselected()
                    Exit Sub
                End If
                
            End If

            ' As in the merge pass, max_splitid covers all rows, not only the selected ones.
            If dgschol.Item(9, i).Value.ToString <> "" Then
                If max_splitid < Val(dgschol.Item(9, i).Value) Then
                    max_splitid = Val(dgschol.Item(9, i).Value)
                End If
             
            End If
        Next


        ' A split needs at least one checked row, unlike a merge's two; an empty selection only
        ' shows a message and clears nothing.
        If copy_rows < 1 Then
            MsgBox("Select 1 or more instruments to split.")
        Else
            If ft > 0 And sn > 0 Then
                MsgBox("Course fee can't be splitted with Books fee")
                cancelselected()
            Else
                If (dd > 0 And pdc > 0) Then
                    Dim ans As MsgBoxResult = MsgBox("You are opting to split DD and PDC together. In this case the new DD amount should be greater or equal to original amount, is it ok?", MsgBoxStyle.YesNo, "Mixed mode confirmation")
                    If ans = MsgBoxResult.No Then
                        cancelselected()
                        Exit Sub
                    End If
                End If

                '----------Delete all the splits---------
                Dim param(0) As SqlClient.SqlParameter
                param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = current_regno

                Dim dt3 As New DataTable
                ' Stored splits are cleared and the selected rows inserted before the split count
                ' is asked for, so cancelling that prompt later leaves the new split copies
                ' stored.
                dt3 = enrcheck("sp_deletesplits", param)
                If dt3.Rows.Count > 0 Then
                    If InStr(dt3.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dt3.Rows(0).Item(0).ToString)
                        Exit Sub
                    End If
                End If

                '----------store the copy in splits----------

                For i = 0 To dgschol.RowCount - 1
                    ' param9 is declared for every grid row but filled and sent only for checked
                    ' rows.
                    Dim param9(4) As SqlClient.SqlParameter
                    If dgschol.Item(0, i).Value = True Then
                        param9(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
                        param9(0).Direction = ParameterDirection.Input
                        param9(0).Value = current_regno

                        param9(1) = New SqlClient.SqlParameter("@dt", SqlDbType.VarChar, 25)
                        param9(1).Direction = ParameterDirection.Input
                        param9(1).Value = dgschol.Item(3, i).Value
                        param9(2) = New SqlClient.SqlParameter("@amt", SqlDbType.Int)
                        param9(2).Direction = ParameterDirection.Input
                        ' @amt receives column 10, the fee including tax, as an Int.
                        param9(2).Value = dgschol.Item(10, i).Value
                        param9(3) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 10)
                        param9(3).Direction = ParameterDirection.Input
                        param9(3).Value = dgschol.Item(4, i).Value
                        param9(4) = New SqlClient.SqlParameter("@insid", SqlDbType.VarChar, 10)
                        param9(4).Direction = ParameterDirection.Input
                        ' @insid is sent as NULL on every call from here.
                        param9(4).Value = DBNull.Value

                        Dim dt9 As New DataTable
                        dt9 = enrcheck("sp_insertsplit", param9)
                        If dt9.Rows.Count > 0 Then
                            If InStr(dt9.Rows(0).Item(0).ToString, "Error") > 0 Then
                                MsgBox(dt9.Rows(0).Item(0).ToString)
                                Exit Sub
                            End If
                        End If
                    End If
                Next

                Dim acnt As String

                ' Val turns the answer into a number; 0, a cancelled box (empty text) or
                ' non-numeric text all give 0 and skip opening the split screen. An answer of 3
                ' opens feecalc4 with three grid rows.
                acnt = InputBox("How many splits?", "Number of splits.", 0)
                If Val(acnt) > 0 Then
                    clearpanel12()
                    Dim createfeecalc4 As New feecalc4()
                    ' As in Button2_Click, TopLevel is cleared before the form is embedded in
                    ' Panel2.
                    createfeecalc4.TopLevel = False
                    Eform1.SplitContainer1.Panel2.Controls.Add(createfeecalc4)
                    createfeecalc4.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    createfeecalc4.Dock = Windows.Forms.DockStyle.Fill
                    createfeecalc4.Show()
                    ' After Show, the new form's grid row count is set to the requested number of
                    ' splits.
                    dg = createfeecalc4.dgschol
                    dg.RowCount = Val(acnt)
                    dg1 = dgschol
                    lsc = lstat1
                    lfp = lstat2
                End If
            End If
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Prints an advice for current_regno after asking for a validity period in days. When
    ''' sp_getinsts returns rows without an error, the PDF is built through feecalc5.createPdf; when
    ''' it returns no rows, sp_getinsts1 is tried and, if that has rows, createfcalcNEFTPdf builds
    ''' the fee advice. If both are empty, nothing is printed.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Dim cno As Object = Nothing
        Dim polidate As Date
        Dim mr As Integer = 0
        Dim checkCheck As Integer = 0
        For i = dgschol.RowCount - 1 To 0 Step -1
            If dgschol.Item(0, i).Value = True Then
                checkCheck = checkCheck + 1
            End If
        Next
        cno = current_centre

        cno = "All"
        Dim acnt As String = Nothing
        ' Cancelling the box or entering a number that is not positive ends the handler before any
        ' query runs.
        acnt = InputBox("How many days?", "Valid till - from today", 0)
        If Val(acnt) <= 0 Then
            Exit Sub
        End If
        Dim param1(0) As SqlClient.SqlParameter
        param1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        param1(0).Direction = ParameterDirection.Input
        param1(0).Value = current_regno
        Dim dt91 As New DataTable
        ' sp_getinsts decides which advice is produced: any rows lead to the createPdf path, and
        ' an error row stops with a message.
        dt91 = enrcheck("sp_getinsts", param1)
        If dt91.Rows.Count <> 0 Then
            If InStr(dt91.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt91.Rows(0).Item(0).ToString)
                Exit Sub
            Else
                ' The PDF goes to the user's temp folder, named by the registration number plus
                ' ".pdf"; GetTempPath ends with a separator, so the name is appended directly.
                Dim mypath As String = IO.Path.GetTempPath()
                mypath = Replace(mypath, "file:\", "")
                Dim filename As Object = mypath & current_regno & ".pdf"
                feecalc5.createPdf(filename)
            End If
        Else
  
            Dim param11(0) As SqlClient.SqlParameter
            param11(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
            param11(0).Direction = ParameterDirection.Input
            param11(0).Value = current_regno
            Dim dt911 As New DataTable
            dt911 = enrcheck("sp_getinsts1", param11)
            If dt911.Rows.Count > 0 Then
                Dim mypath As String = IO.Path.GetTempPath()
                mypath = Replace(mypath, "file:\", "")
                Dim filename As Object = mypath & current_regno & ".pdf"
                createfcalcNEFTPdf(filename)
            Else
              
            End If
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Builds the fee advice PDF at dest and opens it. The page is A4 with margins of 5, 5, 25 and
    ''' 5 points. It stacks a title table, a student-details table beside a photo, the instrument
    ''' table from sp_getinsts1, a balance table when item 9 of the fee details is 3, and a fixed
    ''' NEFT details block. When sp_getfeecalcdet returns an error or no row, the file stream is
    ''' closed and nothing is opened.
    ''' </summary>
    Private Sub createfcalcNEFTPdf(ByVal dest As Object)

        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.A4, 5F, 5F, 25F, 5F)
        Dim rst, rst2, rst1, rst3 As DataTable
        Dim pk As Integer = 0
        Dim xitfav As Integer
        Dim s1 As New IO.FileStream(dest, IO.FileMode.Create, IO.FileAccess.Write)
        Dim writer As iTextSharp.text.pdf.PdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, s1)
        doc.Open()
        ' stable2 is a single-column table locked to 495 points and reused for each grey section
        ' heading; FlushContent clears its rows before each reuse so earlier headings are not
        ' printed again.
        Dim stable2 As New iTextSharp.text.pdf.PdfPTable(1)
        With stable2
            .SetTotalWidth(New Single() {495})
        End With
        stable2.LockedWidth = True
        stable2.DefaultCell.Border = iTextSharp.text.Rectangle.NO_BORDER
        stable2.DefaultCell.BorderWidth = 0
        Dim phrase As New iTextSharp.text.Phrase("FEE ADVICE", iTextSharp.text.FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        Dim Cell As New iTextSharp.text.pdf.PdfPCell(phrase)
        Cell.BorderWidth = 0
        Cell.BorderWidthLeft = 0
        Cell.BorderWidthRight = 0
        Cell.BorderWidthTop = 0
        Cell.BorderWidthBottom = 0
        Dim Cell1 As New iTextSharp.text.pdf.PdfPCell(Cell)
        Cell.Border = iTextSharp.text.Rectangle.NO_BORDER
        Cell1.Colspan = 4
        Cell1.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
        stable2.AddCell(Cell1)
        ' The print timestamp is Now in the current culture's default format; ITALIC + BOLD works
        ' because iTextSharp style flags are separate bits that add together.
        phrase = New iTextSharp.text.Phrase("[Printed on " & System.Convert.ToDateTime(Now).ToString & "]", iTextSharp.text.FontFactory.GetFont("calibri", 7, iTextSharp.text.Font.ITALIC + iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
        Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
        Cell.BorderWidth = 0
        Cell.BorderWidthLeft = 0
        Cell.BorderWidthRight = 0
        Cell.BorderWidthTop = 0
        Cell.BorderWidthBottom = 0
        Cell1 = New iTextSharp.text.pdf.PdfPCell(Cell)
        Cell.Border = iTextSharp.text.Rectangle.NO_BORDER
        Cell1.Colspan = 4
        Cell1.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
        stable2.AddCell(Cell1)
        phrase = New iTextSharp.text.Phrase("Student & Program Details", iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
        Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell.Border = iTextSharp.text.Rectangle.NO_BORDER
        Cell.PaddingBottom = 5
        Cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
        Cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
        stable2.AddCell(Cell)
        doc.Add(stable2)

        ' stable1 places the details table (385) beside the photo table (100), and stable's three
        ' columns hold an icon, a label and a value for each of the eight entries in slistele.
        Dim stable1 As New iTextSharp.text.pdf.PdfPTable(New Single() {385, 100})
        Dim stable As New iTextSharp.text.pdf.PdfPTable(New Single() {10, 95, 280})
        With stable
            .TotalWidth = 385
        End With
        stable.LockedWidth = True
        stable.DefaultCell.Border = iTextSharp.text.Rectangle.NO_BORDER
        stable.DefaultCell.BorderWidth = 0
        Dim itut As Integer = 0
        Dim paramXYZ(0) As SqlClient.SqlParameter
        Dim cname As String
        Dim slistele() As String = {"Name of the student", "Registration number", "Studycentre details", "Program details", "Feeplan details", "Scholarship details", "Prepared by", "Prepared on"}
        ' slistt is sized to match slistele so each label has a value slot: entries 0 to 4 come
        ' straight from the fee details row, 2 and 3 are then extended with names, 5 takes the
        ' scholarship line, and 6 and 7 the preparer and date.
        Dim slistt(slistele.Length - 1) As String
        paramXYZ(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        paramXYZ(0).Direction = ParameterDirection.Input
        paramXYZ(0).Value = current_regno

        rst = New DataTable
        rst = enrcheck("sp_getfeecalcdet", paramXYZ)
        If rst.Rows.Count > 0 Then
            If InStr(rst.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(rst.Rows(0).Item(0).ToString)
                s1.Close()
                Exit Sub
            Else
                ' Item 9 of the fee details row is kept in itut and later decides whether the
                ' balance table is printed.
                itut = rst.Rows(0).Item(9)
                slistt(0) = rst.Rows(0).Item(0).ToString
                slistt(1) = rst.Rows(0).Item(1).ToString
                slistt(2) = rst.Rows(0).Item(2).ToString
                slistt(3) = rst.Rows(0).Item(3).ToString
                slistt(4) = rst.Rows(0).Item(4).ToString
            End If
        Else
            MsgBox("No fee details found for " & current_regno)
            s1.Close()
            Exit Sub
        End If
        paramXYZ(0) = New SqlClient.SqlParameter()

        ' rst.Rows(0) is read here and further down, which the check above guarantees exists.
        paramXYZ(0) = New SqlClient.SqlParameter("@sc", SqlDbType.NVarChar, 20)
        paramXYZ(0).Direction = ParameterDirection.Input
        ' The centre code from item 2 is looked up, and when a name comes back the entry reads
        ' code-name, so code C1 with name North prints "C1-North".
        paramXYZ(0).Value = rst.Rows(0).Item(2).ToString
        rst2 = New DataTable
        rst2 = enrcheck("sp_getscname", paramXYZ)
        cname = ""
        If rst2.Rows.Count > 0 Then
            slistt(2) = rst.Rows(0).Item(2).ToString & "-" & rst2.Rows(0).Item(0).ToString
        End If

        paramXYZ(0) = New SqlClient.SqlParameter("@pc", SqlDbType.NVarChar, 20)
        paramXYZ(0).Direction = ParameterDirection.Input
        paramXYZ(0).Value = rst.Rows(0).Item(3).ToString
        rst2 = New DataTable
        rst2 = enrcheck("sp_getpcname", paramXYZ)
        If rst2.Rows.Count > 0 Then

            slistt(3) = rst.Rows(0).Item(3).ToString & "-" & rst2.Rows(0).Item(0)

        End If

        ' The scholarship line defaults to "NIL" and stays so when sp_getscholline returns no row
        ' or only blanks after LTrim.
        slistt(5) = "NIL"
        paramXYZ(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 20)
        paramXYZ(0).Direction = ParameterDirection.Input
        paramXYZ(0).Value = current_regno
        rst2 = New DataTable
        rst2 = enrcheck("sp_getscholline", paramXYZ)
        If rst2.Rows.Count > 0 Then
            If LTrim(rst2.Rows(0).Item(0).ToString) = "" Then
                slistt(5) = "NIL"
            Else
                slistt(5) = LTrim(rst2.Rows(0).Item(0).ToString)
            End If
            

        End If

        slistt(6) = rst.Rows(0).Item(5).ToString
        ' Item 6 is parsed as a date and printed as day, short month name and four-digit year; a
        ' value that does not parse throws here.
        slistt(7) = System.Convert.ToDateTime(rst.Rows(0).Item(6).ToString).ToString("dd MMM yyyy")
        For i As Short = 0 To slistele.Length - 1
            Dim stable9 As New iTextSharp.text.pdf.PdfPTable(1)
            With stable9
                .TotalWidth = 10
            End With
            stable9.LockedWidth = True
            stable9.DefaultCell.Border = iTextSharp.text.Rectangle.TOP_BORDER
            stable9.DefaultCell.BorderWidth = 0.25


            ' The icon path is the assembly's CodeBase folder with the "file:\" and "file:" URI
            ' prefixes removed, plus includes\sqre.png; the image is loaded again for each of the
            ' eight rows.
            Dim pathCheck As String = Replace(Replace(IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase), "file:\", ""), "file:", "") & "\includes\" & "sqre.png"
            Dim htmlaks As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(pathCheck)
            Dim cll As New iTextSharp.text.pdf.PdfPCell(htmlaks, True)
            cll.Border = iTextSharp.text.Rectangle.NO_BORDER
            cll.BorderWidth = 0
            cll.BorderWidthLeft = 0
            cll.BorderWidthRight = 0
            cll.BorderWidthTop = 0
            cll.BorderWidthBottom = 0
            cll.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            stable9.AddCell(cll)
            stable.AddCell(stable9)
            phrase = New iTextSharp.text.Phrase(slistele(i), iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
            Cell.Border = iTextSharp.text.Rectangle.NO_BORDER
            Cell.BorderWidth = 0
            Cell.BorderWidthLeft = 0
            Cell.BorderWidthRight = 0
            Cell.BorderWidthTop = 0
            Cell.BorderWidthBottom = 0
            stable.AddCell(Cell)
            phrase = New iTextSharp.text.Phrase(slistt(i), iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLUE))
            Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
            Cell.Border = iTextSharp.text.Rectangle.NO_BORDER
            Cell.BorderWidth = 0
            Cell.BorderWidthLeft = 0
            Cell.BorderWidthRight = 0
            Cell.BorderWidthTop = 0
            Cell.BorderWidthBottom = 0
            stable.AddCell(Cell)
           
        Next
        ' stable3 is a two-column table locked to 78 points and right-aligned, holding the photo.
        Dim stable3 As New iTextSharp.text.pdf.PdfPTable(2)
        With stable3
            .TotalWidth = 78
        End With
        stable3.LockedWidth = True
        stable3.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
        Dim ivf As Integer = 0
        Dim connection As New SqlClient.SqlConnection("Server=sqlserver.example;Database=Solrenor_azure;User ID=<user>;Password=<password>;Trusted_connection=false;")
        ' The photo query is parameterised on @regno, with Nothing replaced by an empty string,
        ' and runs on the connection returned by OpenConnection().
        Dim command As New SqlClient.SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username in (select username from [solrenor_azure].[dbo].usermaster where  sid in (select sid from sovereign.dbo.registration where regno=@regno))", connection)
        command.Parameters.AddWithValue("@regno", If(current_regno, ""))
        command.Connection = OpenConnection()

        Dim image As Byte() = Nothing
        ' Any exception from ExecuteScalar is swallowed and leaves image as Nothing, which sends
        ' the method to the fallback photo below.
        Try
            image = command.ExecuteScalar()
        Catch ex As Exception
        End Try
        Dim img As System.Drawing.Image
        If (Not image Is Nothing) Then
            ' The bytes are decoded to an image, saved as regno.jpg in the temp folder and read
            ' back by iTextSharp from that file, so the temp folder must be writable.
            Dim ms As New System.IO.MemoryStream(image, 0, image.Length)

            Try
                ms.Write(image, 0, image.Length)
                img = System.Drawing.Image.FromStream(ms, True)
                Dim mypath As String = IO.Path.GetTempPath()
                mypath = Replace(mypath, "file:\", "")
                Dim pm As Object = mypath & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                img.Save(pm)
                Dim DIlandDIFJon = iTextSharp.text.Image.GetInstance(pm)
                Dim cell0 As New iTextSharp.text.pdf.PdfPCell(DIlandDIFJon, True)
                cell0.Padding = 5
                cell0.Colspan = 8
                cell0.Border = iTextSharp.text.Rectangle.NO_BORDER
                cell0.BorderWidth = 0
                cell0.BorderWidthLeft = 0
                cell0.BorderWidthRight = 0
                cell0.BorderWidthTop = 0
                cell0.BorderWidthBottom = 0
                cell0.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                stable3.AddCell(cell0)
                stable1.DefaultCell.Border = iTextSharp.text.Rectangle.NO_BORDER
                stable1.DefaultCell.BorderWidth = 0
                ' The details table and the photo go into stable1 here and in the fallback
                ' branch; when the fallback photo fails, the details go in without a photo.
                stable1.AddCell(stable)
                stable1.AddCell(stable3)
            Finally
                If (Not ms Is Nothing) Then
                    ms.Dispose()
                End If
            End Try

        Else
            ' The fallback reads the stored photo of one fixed user name and writes it to the same
            ' regno.jpg temp file.
            Dim command8 As New SqlClient.SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username='dummy'", connection)

            command8.Connection = OpenConnection()
            Dim image8 As Byte() = Nothing
            Try
                ' A missing fallback photo leaves image8 as Nothing, and the exception raised on
                ' reading its Length goes to the Catch below.
                image8 = command8.ExecuteScalar()
                Dim ms8 As New System.IO.MemoryStream(image8, 0, image8.Length)
                Try
                    ms8.Write(image8, 0, image8.Length)
                    Dim img8 As System.Drawing.Image = System.Drawing.Image.FromStream(ms8, True)
                    Dim mypath8 As String = IO.Path.GetTempPath()
                    mypath8 = Replace(mypath8, "file:\", "")
                    Dim pm8 As Object = mypath8 & IO.Path.DirectorySeparatorChar & current_regno & ".jpg"
                    img8.Save(pm8)
                    Dim DIlandDIFJon = iTextSharp.text.Image.GetInstance(pm8)

                    Dim cell0 As New iTextSharp.text.pdf.PdfPCell(DIlandDIFJon, True)
                    cell0.Padding = 5
                    cell0.Colspan = 8
                    cell0.Border = iTextSharp.text.Rectangle.NO_BORDER
                    cell0.BorderWidth = 0
                    cell0.BorderWidthLeft = 0
                    cell0.BorderWidthRight = 0
                    cell0.BorderWidthTop = 0
                    cell0.BorderWidthBottom = 0
                    cell0.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                    stable3.AddCell(cell0)
                    stable1.DefaultCell.Border = iTextSharp.text.Rectangle.NO_BORDER
                    stable1.DefaultCell.BorderWidth = 0
                    stable1.AddCell(stable)
                    stable1.AddCell(stable3)
                Finally
                    If (Not ms8 Is Nothing) Then
                        ms8.Dispose()
                    End If
                End Try

            Catch ex As Exception
                stable1.DefaultCell.Border = iTextSharp.text.Rectangle.NO_BORDER
                stable1.DefaultCell.BorderWidth = 0
                stable1.AddCell(stable)
                stable1.AddCell(stable3)
            End Try
        End If

        doc.Add(stable1)
        ' stable2 is emptied and refilled with the next heading before being added to the document
        ' again.
        stable2.FlushContent()
        phrase = New iTextSharp.text.Phrase("Details of DD,Cheque collected/to be collected", iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
        Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell.Border = iTextSharp.text.Rectangle.NO_BORDER
        Cell.PaddingBottom = 5
        Cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
        Cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
        stable2.AddCell(Cell)
        doc.Add(stable2)
        ' ptable has seven columns whose relative widths 5:9:12:30:9:6:29 are spread over 83
        ' percent of the page width.
        Dim ptable As New iTextSharp.text.pdf.PdfPTable(7)
        With ptable
            .SetTotalWidth(New Single() {5, 9, 12, 30, 9, 6, 29})
        End With

        ptable.WidthPercentage = 83
        ptable.SpacingBefore = 5
        ptable.SpacingAfter = 5
        Dim Tat As String() = {"SNo", "Amount", "Ins. Dt.", "In favour of", "Inst. No.", "Mode", "Drawn from/NEFT A/c No."}
        For i = 0 To Tat.Length - 1 Step 1
            phrase = New iTextSharp.text.Phrase(Tat(i), iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
            Cell.Border = iTextSharp.text.Rectangle.TOP_BORDER
            Cell.BorderWidth = 0.25
            Cell.BorderWidthBottom = 0.25
            Cell.BorderWidthRight = 0.25
            Cell.BorderWidthLeft = 0.25
            Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            ptable.AddCell(Cell)
        Next

        Dim paramXYZ1(0) As SqlClient.SqlParameter

        paramXYZ1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        paramXYZ1(0).Direction = ParameterDirection.Input
        paramXYZ1(0).Value = current_regno
        rst3 = New DataTable
        ' sp_getinsts1 is queried again here; Button3_Click calls this method only after that same
        ' query returned rows.
        rst3 = enrcheck("sp_getinsts1", paramXYZ1)
        If rst3.Rows.Count > 0 Then
            ' Each row's first seven columns fill the seven cells in order.
            For j As Short = 0 To rst3.Rows.Count - 1 Step 1
                Dim slist1(Tat.Length - 1) As String
                slist1(0) = rst3.Rows(j).Item(0).ToString
                slist1(1) = rst3.Rows(j).Item(1).ToString
                slist1(2) = rst3.Rows(j).Item(2).ToString
                slist1(3) = rst3.Rows(j).Item(3).ToString
                slist1(4) = rst3.Rows(j).Item(4).ToString
                slist1(5) = rst3.Rows(j).Item(5).ToString
                ' Slashes are trimmed from both ends of the last column, so "/AB/" prints as "AB".
                slist1(6) = rst3.Rows(j).Item(6).ToString.TrimEnd("/"c).TrimStart("/"c)
               
                For i = 0 To Tat.Length - 1 Step 1
                    phrase = New iTextSharp.text.Phrase(slist1(i), iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                    Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
                    ' The serial number is centred, the amount right-aligned, and every other
                    ' column left-aligned.
                    If i = 0 Then
                        Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                    ElseIf i = 1 Then
                        Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
                    Else
                        Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                    End If
                    Cell.Border = iTextSharp.text.Rectangle.TOP_BORDER
                    Cell.BorderWidth = 0.25

                    ' Only the last row gets a bottom border to close the table; the other rows
                    ' rely on the top border of the row below.
                    If j = rst3.Rows.Count - 1 Then
                        Cell.BorderWidthBottom = 0.25
                    End If
                    Cell.BorderWidthRight = 0.25
                    Cell.BorderWidthLeft = 0.25
                    ptable.AddCell(Cell)
                Next

            Next
            
        End If
        doc.Add(ptable)

        ' The balance table appears only when item 9 of the fee details row is 3 and sp_getbalance
        ' returns rows.
        If itut = 3 Then
            Dim paramx(0) As SqlClient.SqlParameter
            paramx(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
            paramx(0).Direction = ParameterDirection.Input
            paramx(0).Value = current_regno
            Dim dtx As New DataTable
            dtx = enrcheck("sp_getbalance", paramx)
            If dtx.Rows.Count > 0 Then
                ' ptable11 uses relative widths 10:15:55:10:10 over 83 percent of the page.
                Dim ptable11 As New iTextSharp.text.pdf.PdfPTable(5)
                With ptable11
                    .SetTotalWidth(New Single() {10, 15, 55, 10, 10})
                End With

                ptable11.WidthPercentage = 83
                ptable11.SpacingBefore = 5
                ptable11.SpacingAfter = 5
                ptable11.HorizontalAlignment = iTextSharp.text.Element.ALIGN_MIDDLE
                Dim Tat11 As String() = {"SNo", "Ins. Dt.", "In favour of", "Mode", "Amount"}

                ptable11.FlushContent()
                ' The last result row is not listed as data: its column 2 becomes the red title
                ' spanning all five columns, and the row loop below stops at Count - 2. With four
                ' rows, rows 0 to 2 are listed and row 3 supplies the title.
                phrase = New iTextSharp.text.Phrase(dtx.Rows(dtx.Rows.Count - 1)(2).ToString, iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
                Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
                Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
                Cell.Border = iTextSharp.text.Rectangle.TOP_BORDER
                Cell.BorderWidth = 0.25
                Cell.BorderWidthBottom = 0.25
                Cell.BorderWidthRight = 0.25
                Cell.BorderWidthLeft = 0.25
                Cell.PaddingBottom = 5
                Cell.Colspan = 5
                Cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                Cell.MinimumHeight = 15
                ptable11.AddCell(Cell)
                ' One header cell is added per result column, taken from Tat11 by position, so the
                ' procedure must return at most five columns.
                For i As Short = 0 To dtx.Columns.Count - 1
                    phrase = New iTextSharp.text.Phrase(Tat11(i).ToString, iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
                    Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
                    Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
                    Cell.Border = iTextSharp.text.Rectangle.TOP_BORDER
                    Cell.BorderWidth = 0.25
                    Cell.BorderWidthBottom = 0.25
                    Cell.BorderWidthRight = 0.25
                    Cell.BorderWidthLeft = 0.25
                    Cell.PaddingBottom = 5
                    Cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                    Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                    Cell.MinimumHeight = 15
                    ptable11.AddCell(Cell)
                Next

                For j As Short = 0 To dtx.Rows.Count - 2
                    For i As Short = 0 To dtx.Columns.Count - 1
                        phrase = New iTextSharp.text.Phrase(dtx.Rows(j)(i).ToString, iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
                        Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
                        Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
                        Cell.Border = iTextSharp.text.Rectangle.TOP_BORDER
                        Cell.BorderWidth = 0.25
                        Cell.BorderWidthBottom = 0.25
                        Cell.BorderWidthRight = 0.25
                        Cell.BorderWidthLeft = 0.25
                        Cell.PaddingBottom = 5
                        Cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                        ' Column 2 is left-aligned and column 4 right-aligned; the others are
                        ' centred.
                        If i = 2 Then
                            Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                        ElseIf i = 4 Then
                            Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
                        Else
                            Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
                        End If
                        Cell.MinimumHeight = 15
                        ptable11.AddCell(Cell)
                    Next
                Next
                doc.Add(ptable11)
            End If

        End If

        stable2.FlushContent()
        phrase = New iTextSharp.text.Phrase("Details for NEFT Transfer", iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
        Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell.Border = iTextSharp.text.Rectangle.NO_BORDER
        Cell.PaddingBottom = 5
        Cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_CENTER
        Cell.PaddingTop = 5
        Cell.BackgroundColor = New iTextSharp.text.Color(System.Drawing.Color.LightGray)
        stable2.AddCell(Cell)
        doc.Add(stable2)
        Dim ptable1 As New iTextSharp.text.pdf.PdfPTable(1)

        With ptable1
            .SetTotalWidth(New Single() {100})
        End With

        ' The four fixed NEFT lines alternate colour by index: even lines blue, odd lines red.
        Dim Tat1 As String() = {"A/C number - As mentioned above", "IFSC code - UTIB0CCH274", "Bank name - Axis Bank ", "Beneficiary name - As mentioned above in Favour of"}
        For i = 0 To Tat1.Length - 1 Step 1
            If i Mod 2 = 0 Then
                phrase = New iTextSharp.text.Phrase(Tat1(i), iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
            Else
                phrase = New iTextSharp.text.Phrase(Tat1(i), iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
            End If
            Cell = New iTextSharp.text.pdf.PdfPCell(phrase)
            Cell.Border = iTextSharp.text.Rectangle.NO_BORDER
            Cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            ptable1.AddCell(Cell)
        Next

        doc.Add(ptable1)

        ' The document is closed, which finishes the file, before the viewer is started; starting
        ' a Process with the file name opens it in the program associated with .pdf.
        doc.Close()
        Dim p As New Process()
        p.StartInfo.FileName = dest
        p.StartInfo.CreateNoWindow = True
        p.Start()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Sends one NEFT detail record to sp_insertneftdetails on the connection from OpenConnection4
    ''' and closes that connection afterwards. The returned text stays the initial empty string
    ''' unless Fill throws, in which case it is "Error in insert".
    ''' </summary>
    Private Function getaccountno(ByVal category As String, ByVal cc As String, ByVal amount As Integer, ByVal progcode As String, ByVal validtill As String, ByVal regno As String, ByVal emailid As String, ByVal mobile As String, ByVal sheetno As Integer, ByVal sname As String, ByVal feeplan As String) As String
        Dim scno As String = ""
        Dim cmd2 As New SqlClient.SqlCommand("sp_insertneftdetails")
        cmd2.CommandType = CommandType.StoredProcedure
        cmd2.Parameters.Clear()
        Dim param(8) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@category", SqlDbType.NVarChar, 50)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = category
        param(1) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 50)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = cc
        param(2) = New SqlClient.SqlParameter("@amount", SqlDbType.BigInt)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = amount
        param(3) = New SqlClient.SqlParameter("@programcode", SqlDbType.NVarChar, 50)
        param(3).Direction = ParameterDirection.Input
        param(3).Value = progcode
        param(4) = New SqlClient.SqlParameter("@validtill", SqlDbType.VarChar, 10)
        param(4).Direction = ParameterDirection.Input
        param(4).Value = validtill
        param(5) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 50)
        param(5).Direction = ParameterDirection.Input
        param(5).Value = regno
        param(6) = New SqlClient.SqlParameter("@prefmailid", SqlDbType.NVarChar, 250)
        param(6).Direction = ParameterDirection.Input
        param(6).Value = emailid
        param(7) = New SqlClient.SqlParameter("@prefmobile", SqlDbType.NVarChar, 250)
        param(7).Direction = ParameterDirection.Input
        param(7).Value = mobile
        param(8) = New SqlClient.SqlParameter("@sheetno", SqlDbType.Int)
        param(8).Direction = ParameterDirection.Input
        param(8).Value = sheetno

        cmd2.Parameters.Clear()
        ' The collection is cleared and refilled from the array, so the command carries exactly
        ' these nine parameters.
        For Each p As SqlClient.SqlParameter In param
            cmd2.Parameters.Add(p)
        Next
        ' The adapter is bound to cmd2 before the connection is attached; Fill uses whatever
        ' connection the command holds when it is called.
        Dim da2 As New SqlClient.SqlDataAdapter(cmd2)
        cmd2.Connection = OpenConnection4()
        Dim dt2 As New DataTable
        Try
            da2.Fill(dt2)
        Catch ex As Exception
            scno = "Error in insert"
        End Try
        ' CloseConnection runs after the Try, so the connection is closed whether or not the
        ' insert succeeded.
        CloseConnection(cmd2.Connection)

        Return scno
    End Function

    ''' <summary>
    ''' Builds the NEFT payment advice for one registration and sheet, writes it to fpath1 &amp;
    ''' regno &amp; ".pdf" and opens it. Data comes from the first two rows of f_neftadvice and from
    ''' sp_checkenr9. The page holds a title, student details, a three-column transfer table, notes,
    ''' the terms from printfooter, signature blocks and a seal box drawn at the bottom right.
    ''' </summary>
    Sub generateNEFTadvice(ByVal fpath1 As String, ByVal cc As String, ByVal regno As String, ByVal sheetno As Integer, ByVal sname As String)
        Dim filename As String = fpath1
        Dim myConnection12 As New System.Data.SqlClient.SqlConnection(CN4)
        ' A failed Open is ignored; the adapter's Fill below opens a closed connection itself and
        ' raises the error at that point.
        Try
            myConnection12.Open()
        Catch
        End Try
        Dim tumtumtum As String = ""
        Dim adapter12 As SqlClient.SqlDataAdapter
        Dim table12 As New DataTable
        Dim dset12 As New DataSet
        Dim DBfields(1, 6 - 1) As String 'equal to no of fields
        Dim y As Integer
        Dim x As Integer
        Dim ln As Integer
        Dim k As Integer
        Dim slist As String 'is variable
        Dim i_count As Integer
        Dim adv_cat As String
        Dim adv_ft As String
        Dim photopath As String
        Dim cmd As SqlClient.SqlCommand
        Dim param(0) As SqlClient.SqlParameter
        Dim fav_item As String
        Dim strcmdtext As String
        strcmdtext = "select * from f_neftadvice (@regno,@sheetno)"
        adapter12 = New SqlClient.SqlDataAdapter(strcmdtext, myConnection12)
        adapter12.SelectCommand.Parameters.AddWithValue("@regno", If(regno, ""))
        ' The sheet number is sent as a string parameter built with CStr.
        adapter12.SelectCommand.Parameters.AddWithValue("@sheetno", CStr(sheetno))
        adapter12.SelectCommand.CommandType = CommandType.Text
        ' CommandTimeout is 500 seconds, well above the 30-second default.
        adapter12.SelectCommand.CommandTimeout = 500
        adapter12.Fill(table12)
        ' With no advice rows the method ends before any PDF is created.
        If table12.Rows.Count = 0 Then
            Exit Sub
        End If

        fav_item = ""
        param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno

        Dim dt3f As New DataTable
        dt3f = enrcheck("sp_checkenr9", param)
        If dt3f.Rows.Count > 0 Then
            If InStr(dt3f.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt3f.Rows(0).Item(0).ToString)
                Exit Sub
            Else
                ' Column 2 of sp_checkenr9's first row fills the "Father name" entry; an empty
                ' result leaves it blank.
                fav_item = dt3f.Rows(0).Item(2).ToString
            End If
        End If


        Dim doc As New iTextSharp.text.Document

        '1st part

        Dim pTable As New iTextSharp.text.pdf.PdfPTable(1)
        ' pTable is the single-column outer table; each section below is a nested table added as
        ' one of its cells, so the whole advice goes into a document with one Add call.
        pTable.WidthPercentage = 100
        pTable.DefaultCell.BorderWidth = 0
        pTable.DefaultCell.Border = iTextSharp.text.Rectangle.NO_BORDER
        Dim phrase As New iTextSharp.text.Phrase
        Dim phrase1 As New iTextSharp.text.Phrase
        Dim Cell7 As New iTextSharp.text.pdf.PdfPCell(phrase1)
        Dim Cell1f As New iTextSharp.text.pdf.PdfPCell(phrase)

        Dim ptable23 As New iTextSharp.text.pdf.PdfPTable(1)
        With ptable23
            .SetTotalWidth(New Single() {100})
        End With
        Dim Tatxxx As String() = {"Fee payment by NEFT advice"}
        ' Tatxxx1 pairs a blank cell with the title, so the title row in ptable23 is followed by
        ' an empty line.
        Dim Tatxxx1 As String() = {""}
        For i = 0 To Tatxxx.Length - 1 Step 1
            phrase1 = New iTextSharp.text.Phrase(Tatxxx(i), iTextSharp.text.FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
            Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
            Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
            ptable23.AddCell(Cell7)


            phrase = New iTextSharp.text.Phrase(Tatxxx1(i), iTextSharp.text.FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            Cell1f = New iTextSharp.text.pdf.PdfPCell(phrase)
            Cell1f.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            Cell1f.Border = iTextSharp.text.Rectangle.NO_BORDER
            ptable23.AddCell(Cell1f)

        Next
        pTable.AddCell(ptable23)

        ' itablem pairs each of the eleven labels in Tatx with its value from slistm in 40:60
        ' columns.
        Dim itablem As New iTextSharp.text.pdf.PdfPTable(2)
        With itablem
            .SetTotalWidth(New Single() {40, 60})
        End With
        Dim Tatx As String() = {"Name of the student", "Registration number", "Father name", "Advice Date", "Program to be enrolled", "Preferred mail id", "Preferred mobile number", "Sheet number", "Studycentre", "Feeplancode", "Target date to submit duly filled enrollment form with other instruments"}
        Dim slistm(Tatx.Length - 1) As String

        slistm(0) = sname
        slistm(1) = table12.Rows(0).Item("regno").ToString
        slistm(2) = fav_item
        ' The advice date uses the pattern dd-MMM-yyy HH:mm; three y's give at least three year
        ' digits, so a four-digit year still prints in full.
        slistm(3) = System.Convert.ToDateTime(Now).ToString("dd-MMM-yyy HH:mm")

        slistm(4) = table12.Rows(0).Item("programname").ToString
        slistm(5) = table12.Rows(0).Item("prefmailid").ToString
        slistm(6) = table12.Rows(0).Item("prefmobile").ToString
        slistm(7) = table12.Rows(0).Item("sheetno").ToString
        ' The study centre and feeplan entries come from current_centre and current_feeplan, not
        ' from the advice rows.
        slistm(8) = current_centre
        slistm(9) = current_feeplan
        ' The target-date entry is printed blank.
        slistm(10) = ""
        For i = 0 To Tatx.Length - 1 Step 1
            phrase = New iTextSharp.text.Phrase(Tatx(i), iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            Cell1f = New iTextSharp.text.pdf.PdfPCell(phrase)
            Cell1f.Border = iTextSharp.text.Rectangle.NO_BORDER
            Cell1f.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            itablem.AddCell(Cell1f)
            ' The program name, at index 4, is printed one point smaller than the other values, at
            ' size 8.
            If i = 4 Then
                phrase1 = New iTextSharp.text.Phrase(slistm(i), iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            Else
                phrase1 = New iTextSharp.text.Phrase(slistm(i), iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            End If
            Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
            Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER

            itablem.AddCell(Cell7)
        Next
        pTable.AddCell(itablem)
        ' itable has one label column and two value columns (40:30:30), one value column per
        ' advice row.
        Dim itable As New iTextSharp.text.pdf.PdfPTable(3)
        With itable
            .SetTotalWidth(New Single() {40, 30, 30})
        End With

        Dim Tat7 As String() = {"To be transferred in the Name of ", "Account number", "IFSC code", "Bank Name", "Branch name", "City", "Amout to be transferred", "To be transferred on or before"}
        ' slist7 holds two values per label: index 2x from advice row 0 and 2x + 1 from row 1, or
        ' an empty string when there is only one row, since DBNull.Value.ToString returns
        ' String.Empty. For x = 3, "Bank Name", the cells are slist7(6) and slist7(7).
        Dim slist7(2 * Tat7.Length - 1) As String
        slist7(0) = table12.Rows(0).Item("favour").ToString
        If table12.Rows.Count > 1 Then
            slist7(1) = table12.Rows(1).Item("favour").ToString
        Else
            slist7(1) = DBNull.Value.ToString
        End If

        slist7(2) = table12.Rows(0).Item("accountno").ToString
        If table12.Rows.Count > 1 Then
            slist7(3) = table12.Rows(1).Item("accountno").ToString
        Else
            slist7(3) = DBNull.Value.ToString
        End If
        slist7(4) = table12.Rows(0).Item("ifsccode").ToString

        If table12.Rows.Count > 1 Then
            slist7(5) = table12.Rows(1).Item("ifsccode").ToString
        Else
            slist7(5) = DBNull.Value.ToString
        End If

        slist7(6) = table12.Rows(0).Item("bankname").ToString
        If table12.Rows.Count > 1 Then
            slist7(7) = table12.Rows(1).Item("bankname").ToString
        Else
            slist7(7) = DBNull.Value.ToString
        End If

        slist7(8) = "Centralised collection Hub"
        If table12.Rows.Count > 1 Then
            slist7(9) = "Centralised collection Hub"
        Else
            slist7(9) = DBNull.Value.ToString
        End If

        slist7(10) = "Mumbai"
        If table12.Rows.Count > 1 Then
            slist7(11) = "Mumbai"
        Else
            slist7(11) = DBNull.Value.ToString
        End If

        slist7(12) = table12.Rows(0).Item("amount").ToString
        If table12.Rows.Count > 1 Then
            slist7(13) = table12.Rows(1).Item("amount").ToString
        Else
            slist7(13) = DBNull.Value.ToString
        End If

        ' validtill must convert to a date; it prints as day, short month name and four-digit
        ' year.
        slist7(14) = System.Convert.ToDateTime(table12.Rows(0).Item("validtill")).ToString("dd MMM yyyy")
        If table12.Rows.Count > 1 Then
            slist7(15) = System.Convert.ToDateTime(table12.Rows(1).Item("validtill")).ToString("dd MMM yyyy")
        Else
            slist7(15) = DBNull.Value.ToString
        End If

       
        ' ln is the label font size; the values print one point larger.
        ln = 8
        y = 11
        For x = 0 To Tat7.Length - 1 Step 1
            phrase = New iTextSharp.text.Phrase(Tat7(x), iTextSharp.text.FontFactory.GetFont("calibri", ln, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            Cell1f = New iTextSharp.text.pdf.PdfPCell(phrase)
            Cell1f.Border = iTextSharp.text.Rectangle.TOP_BORDER
            Cell1f.BorderWidthLeft = 0.5
            Cell1f.BorderWidthRight = 0.5
            Cell1f.BorderWidthTop = 0.5
            Cell1f.BorderWidthBottom = 0.5
            Cell1f.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            itable.AddCell(Cell1f)

            ' Each label is followed by its two account values, filling the three columns of
            ' itable in one row.
            For k = 2 * x To (2 * x) + 1
                phrase1 = New iTextSharp.text.Phrase(slist7(k), iTextSharp.text.FontFactory.GetFont("calibri", ln + 1, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
                Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
                Cell7.Border = iTextSharp.text.Rectangle.TOP_BORDER
                Cell7.BorderWidthLeft = 0.5
                Cell7.BorderWidthRight = 0.5
                Cell7.BorderWidthTop = 0.5
                Cell7.BorderWidthBottom = 0.5
                itable.AddCell(Cell7)
            Next
        Next
        pTable.AddCell(itable)

        Dim itable9 As New iTextSharp.text.pdf.PdfPTable(1)
        With itable9
            .SetTotalWidth(New Single() {100})
        End With
        phrase1 = New iTextSharp.text.Phrase("* Please transfer the amount exactly as printed here, only in the account number provided. Never split or merge the amount.", iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        itable9.AddCell(Cell7)
        phrase1 = New iTextSharp.text.Phrase("The alphabet in the IFSC code after UTIB is number zero and not the English alphabet - O.", iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        itable9.AddCell(Cell7)


        phrase1 = New iTextSharp.text.Phrase("Please transfer / deposit the fee only if you agree to the following terms and conditions.", iTextSharp.text.FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        itable9.AddCell(Cell7)
        pTable.AddCell(itable9)

        ' The terms and conditions are appended by printfooter after the notes and before the
        ' signature rows.
        printfooter(pTable)

        Dim itable10 As New iTextSharp.text.pdf.PdfPTable(3)
        With itable10
            .SetTotalWidth(New Single() {20, 30, 50})
        End With
        Dim k2 As Short = 0
        ' Do…Loop Until tests after the body, so k2 runs from 1 to 9 and adds nine empty cells,
        ' three blank rows of the three-column table, above the Date, Place and Signature row.
        Do
            phrase1 = New iTextSharp.text.Phrase("", iTextSharp.text.FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
            Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
            Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            itable10.AddCell(Cell7)
            k2 = k2 + 1
        Loop Until k2 > 8

        phrase1 = New iTextSharp.text.Phrase("Date", iTextSharp.text.FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
        itable10.AddCell(Cell7)

        phrase1 = New iTextSharp.text.Phrase("Place", iTextSharp.text.FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
        itable10.AddCell(Cell7)

        phrase1 = New iTextSharp.text.Phrase("Signature of the Applicant", iTextSharp.text.FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
        itable10.AddCell(Cell7)

        pTable.AddCell(itable10)

        Dim itable11 As New iTextSharp.text.pdf.PdfPTable(1)
        With itable11
            .SetTotalWidth(New Single() {100})
        End With
        phrase1 = New iTextSharp.text.Phrase("* You can either transfer this amount from your own internet banking or you can request the bank where you have an A/c to execute this NEFT.", iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        itable11.AddCell(Cell7)
        pTable.AddCell(itable11)

        ' itable15 stacks the acceptance notice, blank spacing rows and the preparer's lines in
        ' one column.
        Dim itable15 As New iTextSharp.text.pdf.PdfPTable(1)
        With itable15
            .SetTotalWidth(New Single() {60})
        End With
        phrase1 = New iTextSharp.text.Phrase("Please do not accept this sheet if it is not signed  and sealed by the SOLRENOR office.", iTextSharp.text.FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        itable15.AddCell(Cell7)

        Dim k1 As Integer = 0
        ' Likewise k1 runs from 1 to 7, giving seven empty rows between the notice and the "Sheet
        ' prepared by" lines.
        Do
            phrase1 = New iTextSharp.text.Phrase("", iTextSharp.text.FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
            Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
            Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
            itable15.AddCell(Cell7)
            k1 = k1 + 1
        Loop Until k1 > 6


        phrase1 = New iTextSharp.text.Phrase("Sheet prepared by", iTextSharp.text.FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        itable15.AddCell(Cell7)

        phrase1 = New iTextSharp.text.Phrase("         Name of the Officer", iTextSharp.text.FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        itable15.AddCell(Cell7)

        phrase1 = New iTextSharp.text.Phrase("         Designation", iTextSharp.text.FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
        Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
        Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
        itable15.AddCell(Cell7)
        pTable.AddCell(itable15)

        ' fpath1 is joined directly to regno, so it must end with a directory separator.
        Dim filename1 As String = fpath1 & regno & ".pdf"

        ' The Using block writes pTable to filename1 with the default page settings and closes the
        ' stream.
        Using s12 As IO.FileStream = IO.File.Create(filename1)
            Dim doc3 As New iTextSharp.text.Document()
            ' create a writer that listens to the document
            ' And directs a PDF-stream to a file
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc3, s12)

            ' step 3: we open the document
            doc3.Open()

            doc3.Add(pTable)


            ' step 5: we close the document
            doc3.Close()
        End Using

        Dim doc36 As New iTextSharp.text.Document
        ' The same path is opened again with FileMode.Create, which truncates it, so the file ends
        ' up holding only doc36's output: the seal box plus pTable.
        Dim s123 As New IO.FileStream(filename1, IO.FileMode.Create, IO.FileAccess.Write)
        Dim mContent12 As iTextSharp.text.pdf.PdfContentByte
        Dim mWriter11 As iTextSharp.text.pdf.PdfWriter = iTextSharp.text.pdf.PdfWriter.GetInstance(doc36, s123)
        doc36.Open()
        mContent12 = mWriter11.DirectContent
        ' Coordinates are points from the page's bottom-left corner: the box spans x 450 to 550
        ' and y 20 to 120, and the two text lines start at x 460, y 100 and then 90.
        mContent12.MoveTo(450, 20)
        mContent12.LineTo(550, 20)
        mContent12.LineTo(550, 120)
        mContent12.LineTo(450, 120)
        mContent12.ClosePath()
        Dim X12 As Integer = 460
        Dim Y12 As Integer = 100
        Dim mToWrite22() As String = {"Seal of issuing ", "SOLRENOR Office"}
        Dim ftuf As iTextSharp.text.pdf.BaseFont
        ' BaseFont.CreateFont() with no arguments returns iTextSharp's standard built-in font, so
        ' no font file is needed.
        ftuf = iTextSharp.text.pdf.BaseFont.CreateFont()
        mContent12.BeginText()
        mContent12.SetFontAndSize(ftuf, 9)
        mContent12.SetTextMatrix(X12, Y12)
        mContent12.ShowText(mToWrite22(0))
        Y12 = Y12 - 10
        mContent12.SetTextMatrix(X12, Y12)
        mContent12.ShowText(mToWrite22(1))
        mContent12.EndText()
        ' Stroke paints the rectangle path that was built before the text block.
        mContent12.Stroke()
        doc36.Add(pTable)
        doc36.Close()

        ' The finished file is opened the same way as in createfcalcNEFTPdf.
        Dim p1 As New Process()
        p1.StartInfo.FileName = filename1
        p1.StartInfo.CreateNoWindow = True
        p1.Start()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Adds one cell to the given table holding a "Terms and conditions" heading and the lettered
    ''' list of terms. The heading goes through AddNestedTableu with a blank field beside it, and
    ''' the list goes through Addlist with labels a) to l) plus one blank label.
    ''' </summary>
    Private Sub printfooter(ByRef stable1 As iTextSharp.text.pdf.PdfPTable)
        Dim ptablex As New iTextSharp.text.pdf.PdfPTable(1)
        Dim slist16(0) As String
        slist16(0) = "Terms and conditions"
        ' The heading array has one entry, so AddNestedTableu adds one row: the heading and an
        ' empty field.
        AddNestedTableu(ptablex, 2, slist16, {""}, 9, 0, 0)
        Dim count1 As String() = {"a)", "b)", "c)", "d)", "e)", "f)", "g)", "h)", "i)", "j)", "k)", "l)", ""}
        Dim slist27() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", ""}
        slist27(0) = "The credit of NEFT / RTGS will be given only to the Registration number against which the NEFT has been transferred. Under no circumstances, the NEFT will be adjusted to any alternative reference / registration Number. Amount once received will not be refunded under any circumstances. "
        slist27(1) = "Once the amount is credited to the SOLRENOR’s account, you’ll receive an sms confirmation. If a transfer is made on a working weekday (Monday to Friday) before 4:00 PM or on a working Saturday before 10:00 AM, you will receive this intimation before the end of the same day. In any other case this intimation will come to you by the end of the next working day."
        slist27(2) = "In case you do not receive the transfer intimation from SOLRENOR by sms / email by the end of the next working day, first check your bank A/c, if your NEFT transfer is rejected for any reason. If not please contact the SOLRENOR centre with a scanned copy of the transfer advice received from the bank from where the funds have been transferred."
        slist27(3) = "In case the seats are full in the study center by the time your funds are received in the bank A/c, You'll be accommodated in an alternative center / program in the same city."
        slist27(4) = "Account No mentioned here can be used only for one transaction. Never reuse / share these A/C Nos."
        slist27(5) = "Bank Charges (If any) have to be borne by you only."
        slist27(6) = "This is only a partial payment of the fee payable at the time of Admission. You agree to pay all remaining fee instruments by DD/PDC as per the feeplan of the program you are going to enroll."
        slist27(7) = " The funds transfer is not the completion of Enrollment process. You need to submit the duly completed enrollment form with fee by DD/PDC for the enrollment to be completed."
        slist27(8) = "You authorise SOLRENOR to send you Program and other info by SMS / Email."
        slist27(9) = "Any dispute can be vested in the courts of Delhi / New Delhi only."
        slist27(10) = "Your enrollment date will be considered as the date when duly filled enrollment form is submitted with all fee instruments."
        slist27(11) = "Date of NEFT transfer under no circumstances will be considered as the enrollment date. Actual fee will be charged as per the fee applicable on the day of submission of duly filled enrollment form along with fee instruments to SOLRENOR."
     
        ' Addlist loops over count1, so 13 label and text pairs are added; the thirteenth has a
        ' blank label and blank text, and slist27's fourteenth entry is never reached.
        Addlist(ptablex, 2, count1, slist27, 9, 0, 0)
        stable1.AddCell(ptablex)
    End Sub
    ''' <summary>
    ''' Wraps pairs of headings and field texts in a nested table and adds it to table as one cell
    ''' with zero padding and the given border. Each heading is bold, italic and underlined at
    ''' fontsize, and each field is fixed at size 9. fields needs at least as many entries as
    ''' Headings, and with numberOfColumns = 2 each pair forms one row.
    ''' </summary>
    Private Sub AddNestedTableu(ByVal table As iTextSharp.text.pdf.PdfPTable, ByVal numberOfColumns As Integer, ByVal Headings() As String, ByVal fields() As String, ByVal fontsize As Single, ByVal style As Integer, ByVal cellboder As Integer)
        'Now we build a new inner table
        Dim phrase As iTextSharp.text.Phrase
        Dim phrase1 As iTextSharp.text.Phrase
        Dim nestedTable As New iTextSharp.text.pdf.PdfPTable(numberOfColumns)
        Dim Cell7 As iTextSharp.text.pdf.PdfPCell

        Dim cell As iTextSharp.text.pdf.PdfPCell
        Dim i As Integer
        For i = 0 To Headings.Length - 1 Step 1
            ' The three iTextSharp style flags are separate bits, so adding them combines the
            ' styles.
            phrase1 = New iTextSharp.text.Phrase(Headings(i), iTextSharp.text.FontFactory.GetFont("calibri", fontsize, iTextSharp.text.Font.BOLD + iTextSharp.text.Font.ITALIC + iTextSharp.text.Font.UNDERLINE, iTextSharp.text.Color.BLACK))
            Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
            Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
            Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            nestedTable.AddCell(Cell7)
            phrase = New iTextSharp.text.Phrase(fields(i), iTextSharp.text.FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell = New iTextSharp.text.pdf.PdfPCell(phrase)
            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            cell.Border = iTextSharp.text.Rectangle.NO_BORDER
            nestedTable.AddCell(cell)
        Next

        ' We're actually putting a table inside a cell inside a table here. Yes, it's possible.
        Dim theCell As New iTextSharp.text.pdf.PdfPCell(nestedTable)

        theCell.Padding = 0
        theCell.Border = cellboder
        table.AddCell(theCell)
    End Sub


   
    ''' <summary>
    ''' Builds a two-column list of labels and texts and adds it to table as one zero-padded cell
    ''' with the given border. Column widths are fixed at 5:95, so numberOfColumns must be 2 to
    ''' match SetTotalWidth. Labels are italic, right-aligned and one point smaller than fontsize;
    ''' texts are justified at fontsize, the second alignment assignment replacing the left
    ''' alignment.
    ''' </summary>
    Private Sub Addlist(ByVal table As iTextSharp.text.pdf.PdfPTable, ByVal numberOfColumns As Integer, ByVal Headings() As String, ByVal fields() As String, ByVal fontsize As Single, ByVal style As Integer, ByVal cellboder As Integer)
        'Now we build a new inner table
        Dim phrase As iTextSharp.text.Phrase
        Dim phrase1 As iTextSharp.text.Phrase
        Dim nestedTable As New iTextSharp.text.pdf.PdfPTable(numberOfColumns)
        With nestedTable
            .SetTotalWidth(New Single() {5, 95})
        End With
        Dim Cell7 As iTextSharp.text.pdf.PdfPCell

        Dim cell As iTextSharp.text.pdf.PdfPCell
        Dim i As Integer
        For i = 0 To Headings.Length - 1 Step 1
            phrase1 = New iTextSharp.text.Phrase(Headings(i), iTextSharp.text.FontFactory.GetFont("calibri", fontsize - 1, iTextSharp.text.Font.ITALIC, iTextSharp.text.Color.BLACK))
            Cell7 = New iTextSharp.text.pdf.PdfPCell(phrase1)
            Cell7.Border = iTextSharp.text.Rectangle.NO_BORDER
            Cell7.HorizontalAlignment = iTextSharp.text.Element.ALIGN_RIGHT
            nestedTable.AddCell(Cell7)
            phrase = New iTextSharp.text.Phrase(fields(i), iTextSharp.text.FontFactory.GetFont("calibri", fontsize, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            cell = New iTextSharp.text.pdf.PdfPCell(phrase)
            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_LEFT
            cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_JUSTIFIED
            cell.Border = iTextSharp.text.Rectangle.NO_BORDER
            nestedTable.AddCell(cell)
        Next

        ' We're actually putting a table inside a cell inside a table here. Yes, it's possible.
        Dim theCell As New iTextSharp.text.pdf.PdfPCell(nestedTable)

        theCell.Padding = 0
        theCell.Border = cellboder
        table.AddCell(theCell)
    End Sub

    ''' <summary>
    ''' Adds a copy of the one checked instrument with an excess, adjustment or exact amount and
    ''' stores it through sp_insertduesRe; with an empty grid it adds an administrative fee row
    ''' instead. Any other selection count only shows a message.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim cnt As Integer = 0
        Dim rx As Integer = 0
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                cnt = cnt + 1
                ' rx ends as the last checked row; with cnt = 1 it is the only one.
                rx = i
            End If
        Next
        If cnt = 1 Then
            Dim xp As String = InputBox("Please enter the Excess amount to be collected on the selected instrument.", "Excess Payment", "")
            ' Text that is not numeric, including a cancelled box, does nothing.
            If IsNumeric(xp) Then
                ' -1 undoes a one-unit rounding: when the fee plus truncated tax equals the stored
                ' fee plus tax minus 1, column 10 is set to the truncated total and nothing is
                ' added. Fee 1000 at 12.37 gives tax 123.7, stored as 1124 by Math.Round and
                ' truncated to 1123, so column 10 becomes 1123. Otherwise execution continues with
                ' -1 as the amount.
                If Val(xp) = -1 Then
                    If dgschol.Item(6, rx).Value + Int((dgschol.Item(6, rx).Value * dgschol.Item(5, rx).Value) / 100) = dgschol.Item(10, rx).Value - 1 Then
                        dgschol.Item(10, rx).Value = dgschol.Item(6, rx).Value + Int((dgschol.Item(6, rx).Value * dgschol.Item(5, rx).Value) / 100)
                        Exit Sub
                    End If

                ElseIf Val(xp) < -1 Then
                    MsgBox("Value can not be less than a rupee.")
                    Exit Sub
                End If

                ' The new row copies every column of the selected row, including its checkbox, so
                ' it starts checked as well.
                dgschol.Rows.Add(1)
                For i = 0 To dgschol.Columns.Count - 1
                    dgschol.Item(i, dgschol.RowCount - 1).Value = dgschol.Item(i, rx).Value
                Next
                ' A nonzero amount is taken as fee plus tax and the fee is derived back from it:
                ' 1180 at 18 gives Round(1180 / 1.18) = 1000. An amount of 0 keeps an exact copy.
                If Val(xp) <> 0 Then
                    dgschol.Item(10, dgschol.RowCount - 1).Value = Val(xp)
                    dgschol.Item(6, dgschol.RowCount - 1).Value = Math.Round(Val(xp) / (1 + (dgschol.Item(5, dgschol.RowCount - 1).Value / 100)), 0)
                End If
                Dim k As Integer = dgschol.RowCount - 1
                Dim param(12) As SqlClient.SqlParameter
                param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = current_regno

                param(1) = New SqlClient.SqlParameter("@scholtype", SqlDbType.VarChar, 500)
                param(1).Direction = ParameterDirection.Input
                ' Positive amounts are recorded as "Excess"; 0 and -1 are recorded as "Adjust".
                If Val(xp) > 0 Then
                    param(1).Value = "Excess"
                Else
                    param(1).Value = "Adjust"
                End If

                param(2) = New SqlClient.SqlParameter("@feehead", SqlDbType.VarChar, 15)
                param(2).Direction = ParameterDirection.Input
                ' The fee head is "BS" when the category contains "Book" with that exact case,
                ' otherwise "TF".
                If InStr(dgschol.Item(1, k).Value.ToString, "Book") > 0 Then
                    param(2).Value = "BS"
                Else
                    param(2).Value = "TF"
                End If


                param(3) = New SqlClient.SqlParameter("@amount", SqlDbType.BigInt)
                param(3).Direction = ParameterDirection.Input
                param(3).Value = dgschol.Item(6, k).Value
                param(4) = New SqlClient.SqlParameter("@strate", SqlDbType.Decimal, 15, 2)
                param(4).Direction = ParameterDirection.Input
                param(4).Value = dgschol.Item(5, k).Value
                param(5) = New SqlClient.SqlParameter("@insdate", SqlDbType.VarChar, 50)
                param(5).Direction = ParameterDirection.Input
                param(5).Value = dgschol.Item(3, k).Value.ToString
                param(6) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 15)
                param(6).Direction = ParameterDirection.Input
                param(6).Value = dgschol.Item(4, k).Value.ToString
                param(7) = New SqlClient.SqlParameter("@feecategory", SqlDbType.VarChar, 500)
                param(7).Direction = ParameterDirection.Input
                param(7).Value = dgschol.Item(1, k).Value.ToString
                param(8) = New SqlClient.SqlParameter("@scholper", SqlDbType.Decimal)
                param(8).Direction = ParameterDirection.Input
                param(8).Value = DBNull.Value
                param(9) = New SqlClient.SqlParameter("@favour", SqlDbType.VarChar, 1000)
                param(9).Direction = ParameterDirection.Input
                param(9).Value = dgschol.Item(2, k).Value.ToString
                param(10) = New SqlClient.SqlParameter("@refundable", SqlDbType.VarChar, 15)
                param(10).Direction = ParameterDirection.Input
                If dgschol.Item(7, k).Value = Nothing Then
                    param(10).Value = DBNull.Value
                Else
                    ' A refundable value is parsed as a date and sent as yyyy-MM-dd; empty cells
                    ' go as NULL.
                    param(10).Value = Convert.ToDateTime(dgschol.Item(7, k).Value.ToString).ToString("yyyy-MM-dd")
                End If
                param(11) = New SqlClient.SqlParameter("@clubid", SqlDbType.Int)
                param(11).Direction = ParameterDirection.Input
                If dgschol.Item(8, k).Value = Nothing Then
                    param(11).Value = DBNull.Value
                Else
                    param(11).Value = dgschol.Item(8, k).Value
                End If


                param(12) = New SqlClient.SqlParameter("@splitid", SqlDbType.Int)
                param(12).Direction = ParameterDirection.Input
                If dgschol.Item(9, k).Value = Nothing Then
                    param(12).Value = DBNull.Value
                Else
                    param(12).Value = dgschol.Item(9, k).Value
                End If

                Dim dtc As New DataTable
                dtc = enrcheck("sp_insertduesRe", param)
                ' Errors are shown, but the new grid row stays in place even when the insert
                ' fails.
                If dtc.Rows.Count > 0 Then
                    If InStr(dtc.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dtc.Rows(0).Item(0).ToString)
                    Else

                    End If
                Else

                End If
            Else

            End If

        ElseIf dgschol.RowCount = 0 Then
            Dim xp As String = InputBox("Please enter the Excess amount to be collected as Administrative Fee.", "Excess Payment", "")
            If IsNumeric(xp) Then
                ' An administrative fee needs a positive amount.
                If Val(xp) <= 0 Then
                    Exit Sub
                Else
                    dgschol.Rows.Add(1)
                    For i = 0 To dgschol.Columns.Count - 1
                        dgschol.Item(i, dgschol.RowCount - 1).Value = dgschol.Item(i, rx).Value
                    Next
                    Dim k As Integer = dgschol.RowCount - 1
                    If Val(xp) <> 0 Then
                        dgschol.Item(1, k).Value = "Course Fee"
                        dgschol.Item(2, k).Value = "SOLRENOR Limited - Admission & Infrastructure Fee A/c"
                        ' The row is dated today as yyyy-MM-dd, uses mode DD and the STRATE rate,
                        ' and its fee plus tax follows the usual rounding: 500 at 18 gives 590.
                        dgschol.Item(3, k).Value = Convert.ToDateTime(DateAndTime.Today).ToString("yyyy-MM-dd")
                        dgschol.Item(4, k).Value = "DD"
                        dgschol.Item(5, k).Value = STRATE
                        dgschol.Item(6, k).Value = Val(xp)
                        dgschol.Item(10, k).Value = Val(xp) + Math.Round(Val(xp) * (STRATE / 100), 0)
                    End If


                    Dim param(12) As SqlClient.SqlParameter
                    param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = current_regno

                    param(1) = New SqlClient.SqlParameter("@scholtype", SqlDbType.VarChar, 500)
                    param(1).Direction = ParameterDirection.Input
                    ' Admin rows are stored with scholtype "Admin Charges" and fee head "AF",
                    ' whatever the category text says.
                    param(1).Value = "Admin Charges"

                    param(2) = New SqlClient.SqlParameter("@feehead", SqlDbType.VarChar, 15)
                    param(2).Direction = ParameterDirection.Input
                    param(2).Value = "AF"


                    param(3) = New SqlClient.SqlParameter("@amount", SqlDbType.BigInt)
                    param(3).Direction = ParameterDirection.Input
                    param(3).Value = dgschol.Item(6, k).Value
                    param(4) = New SqlClient.SqlParameter("@strate", SqlDbType.Decimal, 15, 2)
                    param(4).Direction = ParameterDirection.Input
                    param(4).Value = dgschol.Item(5, k).Value
                    param(5) = New SqlClient.SqlParameter("@insdate", SqlDbType.VarChar, 50)
                    param(5).Direction = ParameterDirection.Input
                    param(5).Value = dgschol.Item(3, k).Value.ToString
                    param(6) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 15)
                    param(6).Direction = ParameterDirection.Input
                    param(6).Value = dgschol.Item(4, k).Value.ToString
                    param(7) = New SqlClient.SqlParameter("@feecategory", SqlDbType.VarChar, 500)
                    param(7).Direction = ParameterDirection.Input
                    param(7).Value = dgschol.Item(1, k).Value.ToString
                    param(8) = New SqlClient.SqlParameter("@scholper", SqlDbType.Decimal)
                    param(8).Direction = ParameterDirection.Input
                    param(8).Value = DBNull.Value
                    param(9) = New SqlClient.SqlParameter("@favour", SqlDbType.VarChar, 1000)
                    param(9).Direction = ParameterDirection.Input
                    param(9).Value = dgschol.Item(2, k).Value.ToString
                    param(10) = New SqlClient.SqlParameter("@refundable", SqlDbType.VarChar, 15)
                    param(10).Direction = ParameterDirection.Input
                    If dgschol.Item(7, k).Value = Nothing Then
                        param(10).Value = DBNull.Value
                    Else
                        param(10).Value = Convert.ToDateTime(dgschol.Item(7, k).Value.ToString).ToString("yyyy-MM-dd")
                    End If
                    param(11) = New SqlClient.SqlParameter("@clubid", SqlDbType.Int)
                    param(11).Direction = ParameterDirection.Input
                    If dgschol.Item(8, k).Value = Nothing Then
                        param(11).Value = DBNull.Value
                    Else
                        param(11).Value = dgschol.Item(8, k).Value
                    End If


                    param(12) = New SqlClient.SqlParameter("@splitid", SqlDbType.Int)
                    param(12).Direction = ParameterDirection.Input
                    If dgschol.Item(9, k).Value = Nothing Then
                        param(12).Value = DBNull.Value
                    Else
                        param(12).Value = dgschol.Item(9, k).Value
                    End If

                    Dim dt As New DataTable
                    dt = enrcheck("sp_insertduesRe", param)
                    If dt.Rows.Count > 0 Then
                        If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                            MsgBox(dt.Rows(0).Item(0).ToString)
                        Else

                        End If
                    Else

                    End If
                End If
            Else

            End If
        Else
            ' Reached when the grid has rows but none or more than one of them is checked.
            MsgBox("Please select single instrument in which excess payment is made.")
        End If

    End Sub
End Class
