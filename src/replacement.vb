''' <summary>
''' Shows the current enrollment's fee instruments in a grid and lets the operator either merge
''' checked instruments into new splits or record an extra or adjusting due against one instrument.
''' On load, loaddgschol builds an eleven-column grid (a Select checkbox plus ten text columns) and
''' fills it from sp_replaceins, then clearprevious runs sp_collection2 for the registration.
''' Button5 checks that the selected rows can form one merge group, sends them through
''' sp_deletesplits and sp_insertsplit, asks how many splits to make, and embeds a replacement1 form
''' in Eform1's right panel. Button1 adds a copied or built row for an excess, adjustment or
''' administrative amount and posts it through sp_insertduesRe. Each stored-procedure call goes
''' through global1.enrcheck, and a first result cell containing "Error" is shown in a message box.
''' </summary>
Public Class replacement
    Dim max_clubid = 0
    Dim max_splitid = 0
    Dim xitins = 0
    Dim trateg = 15.0
    ''' <summary>
    ''' Count of checked rows in Button5 whose tax rate differs from the first positive rate found.
    ''' It is reset at the start of each click, and any nonzero value blocks the merge.
    ''' </summary>
    Dim stc = 0
    ''' <summary>
    ''' Unchecks the Select column on every grid row, so a refused merge leaves nothing selected.
    ''' </summary>
    Private Sub cancelselected()
        Dim c = 0
        For c = 0 To Me.dgschol.RowCount - 1
            ' A checkbox cell that was never touched holds Nothing, which does not compare equal
            ' to True, so such rows count as unchecked here and in the handlers below.
            If Me.dgschol.Item(0, c).Value = True Then
                Me.dgschol.Item(0, c).Value = False
            End If
        Next
    End Sub

    Private Sub replacement_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        loaddgschol()
        clearprevious()

    End Sub
    ''' <summary>
    ''' Calls sp_collection2 with the registration number, not the enrollment number used for the
    ''' grid, and reports only an error result; any other result is ignored.
    ''' </summary>
    Private Sub clearprevious()
        Dim sqlpl(0) As SqlClient.SqlParameter
        sqlpl(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        sqlpl(0).Direction = ParameterDirection.Input
        sqlpl(0).Value = current_regno
        Dim dt As New DataTable
        dt = global1.enrcheck("sp_collection2", sqlpl)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
            Else
            End If
        Else
        End If
    End Sub
    Private Sub loaddgschol()
        ' Detaches any data source and removes all rows and columns, so the layout below is
        ' rebuilt from nothing on every load. The column indexes 0 to 10 set here are the ones
        ' every handler reads by number.
        Me.dgschol.DataSource = Nothing
        Me.dgschol.Rows.Clear()
        Me.dgschol.Refresh()
        Me.dgschol.Columns.Clear()
        ' Column 0 is the only checkbox column, and the handlers treat its value as the row's
        ' selection.
        Dim c1 As New DataGridViewCheckBoxColumn
        c1.Name = "c1"
        c1.HeaderText = "Select"
        Me.dgschol.Columns.Insert(0, c1)


        Dim cat As New DataGridViewTextBoxColumn
        cat.Name = "Category"
        cat.HeaderText = "Category"
        Me.dgschol.Columns.Insert(1, cat)

        Dim fav As New DataGridViewTextBoxColumn
        fav.Name = "Favour"
        fav.HeaderText = "Favour"
        Me.dgschol.Columns.Insert(2, fav)
        Dim insdate As New DataGridViewTextBoxColumn
        insdate.Name = "Insdate"
        insdate.HeaderText = "Insdate"
        Me.dgschol.Columns.Insert(3, insdate)
        Dim mod1 As New DataGridViewTextBoxColumn
        mod1.Name = "Mode"
        mod1.HeaderText = "Mode"
        Me.dgschol.Columns.Insert(4, mod1)
        ' Columns 5 (stax), 6 (Fee) and 10 (Fee+Tax) are the ones the handlers compute with by
        ' index.
        Dim stax As New DataGridViewTextBoxColumn
        stax.Name = "stax"
        stax.HeaderText = "stax"
        Me.dgschol.Columns.Insert(5, stax)
        Dim Fee As New DataGridViewTextBoxColumn
        Fee.Name = "Fee"
        Fee.HeaderText = "Fee"
        Me.dgschol.Columns.Insert(6, Fee)

        Dim refund As New DataGridViewTextBoxColumn
        refund.Name = "Refundable"
        refund.HeaderText = "Refundable"
        Me.dgschol.Columns.Insert(7, refund)

        ' Column 8 is sent as @insid when splits are stored, and it is appended to @scholtype in
        ' Button1. Column 9 is passed as @splitid.
        Dim clubid As New DataGridViewTextBoxColumn
        clubid.Name = "clubid"
        clubid.HeaderText = "clubid"
        Me.dgschol.Columns.Insert(8, clubid)

        Dim splitid As New DataGridViewTextBoxColumn
        splitid.Name = "splitid"
        splitid.HeaderText = "splitid"
        Me.dgschol.Columns.Insert(9, splitid)

        Dim feetax As New DataGridViewTextBoxColumn
        feetax.Name = "feetax"
        feetax.HeaderText = "Fee+Tax"
        Me.dgschol.Columns.Insert(10, feetax)
        Dim sqlpl(0) As SqlClient.SqlParameter
        sqlpl(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 1000)
        sqlpl(0).Direction = ParameterDirection.Input
        sqlpl(0).Value = current_eno
        Dim dt As New DataTable
        dt = global1.enrcheck("sp_replaceins", sqlpl)
        If dt.Rows.Count > 0 Then
            ' An error result is shown and leaves the grid with its columns but no loaded rows.
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            End If
            Dim r = 0
            Dim c = 0
            Dim cr = -1
            ' Each result row becomes one grid row. Because the grid was just cleared, cr always
            ' equals r.
            For r = 0 To dt.Rows.Count - 1
                Me.dgschol.Rows.Add(1)
                cr = cr + 1
                ' Result column c goes to grid column c+1, so the procedure's columns must come in
                ' the grid's order: Category, Favour, Insdate, Mode, stax, Fee, Refundable,
                ' clubid, splitid, Fee+Tax. The last three result columns are not copied. Example:
                ' with 13 result columns, c runs 0 to 9 and fills grid columns 1 to 10.
                For c = 0 To dt.Columns.Count - 4
                    Me.dgschol.Item(c + 1, cr).Value = dt.Rows(r).Item(c).ToString
                Next
            Next
            ' Assigns this form's two status labels to the shared lsc and lfp; Button5 assigns
            ' them again when it opens the split form.
            lsc = lstat1
            lfp = lstat2
            ' lstat1 shows how many instruments were loaded.
            lstat1.Text = dt.Rows.Count
            global1.findtotal1(Me.dgschol)
            ' Student details are read by column name from the first result row, which the
            ' row-count check above guarantees exists.
            leno.Text = "ENO :- " & dt.Rows(0).Item("enrollmentno").ToString
            lname.Text = "Stud Name :- " & dt.Rows(0).Item("candidatename").ToString
            lfname.Text = "Father Name :- " & dt.Rows(0).Item("fathername").ToString
        End If
    End Sub


    ''' <summary>
    ''' The checks run in this order: at least one row checked, no mix of Book with other
    ''' categories, a single favour group, a single tax rate, and a confirmation when DD is mixed
    ''' with PDC. Only after all of them pass is anything sent to the database.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim instype As String
        Dim c = 0
        Dim ucat = 0
        Dim ffp = 0
        Dim uqp = 0
        Dim oth = 0
        Dim fd = 0
        Dim b = 0
        Dim f = 0
        Dim dd = 0
        Dim pdc = 0
        Dim ffo = 0
        ' These shared values are reset on every click; amt_tobe1 then sums column 10 (Fee+Tax)
        ' over the checked rows.
        max_clubid = 0
        max_splitid = 0
        splitok = False
        Dim counxist = ""
        amt_tobe1 = 0
        Dim chkcat As Integer = 0
        stc = 0

        For c = 0 To Me.dgschol.RowCount - 1
            If Me.dgschol.Item(0, c).Value = True Then
                ' instype keeps the category of the last checked row, and it later decides whether
                ' the Book note appears in the split prompt.
                instype = Me.dgschol.Item(1, c).Value
                b = b + 1
                'amount eligible
                amt_tobe1 = amt_tobe1 + Me.dgschol.Item(10, c).Value
                ' stax is the tax amount, so the tax check below compares each row's rate, stax as a
                ' percent of Fee.
                Dim srate = Math.Round(Val(Me.dgschol.Item(5, c).Value) * 100 / Math.Max(Val(Me.dgschol.Item(6, c).Value), 1))

                ' The favour is tested without regard to case for FL, then DFORA, then UQ, then
                ' FOUND. The first match picks the group and skips the later tests, and a favour
                ' matching none joins no group and skips the rate check. For srate, stax 180 and
                ' Fee 1000 give 180*100/1000 = 18; a Fee of 0 or below is divided by 1 instead.
                If InStr(UCase(Me.dgschol.Item(2, c).Value), UCase("FL")) > 0 Then
                    ucat = ucat + 1
                    ' The first positive rate among the checked rows becomes the reference, and
                    ' each later checked row with a different rate adds one to stc. A row with
                    ' rate 0 that comes before any positive one neither sets the reference nor
                    ' counts.
                    If chkcat = 0 And srate > 0 Then
                        chkcat = srate
                    Else
                        ' Example: checked rows with rates 18, 18 and 5 set chkcat to 18 and leave
                        ' stc at 1.
                        If chkcat <> srate Then
                            stc = stc + 1
                        End If
                    End If
                Else
                    If InStr(UCase(Me.dgschol.Item(2, c).Value), UCase("dfora")) > 0 Then
                        ffo = ffo + 1
                        If chkcat = 0 And srate > 0 Then
                            chkcat = srate
                        Else
                            If chkcat <> srate Then
                                stc = stc + 1
                            End If
                        End If
                    Else
                        If InStr(UCase(Me.dgschol.Item(2, c).Value), UCase("UQ")) > 0 Then
                            uqp = uqp + 1
                            If chkcat = 0 And srate > 0 Then
                                chkcat = srate
                            Else
                                If chkcat <> srate Then
                                    stc = stc + 1
                                End If
                            End If
                        Else
                            If InStr(UCase(Me.dgschol.Item(2, c).Value), UCase("found")) > 0 Then
                                ffp = ffp + 1
                                If chkcat = 0 And srate > 0 Then
                                    chkcat = srate
                                Else
                                    If chkcat <> srate Then
                                        stc = stc + 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                'for checking no of cheque, pdc and dd
                If Me.dgschol.Item(4, c).Value = "DD" Then
                    ' Only the exact mode values DD and PDC are counted; any other mode counts in
                    ' neither.
                    dd = dd + 1
                ElseIf Me.dgschol.Item(4, c).Value = "PDC" Then
                    pdc = pdc + 1
                End If
                ' A category containing Book adds to fd and every other checked row adds to f, so
                ' a selection mixing the two is refused below.
                If InStr(UCase(Me.dgschol.Item(1, c).Value), UCase("Book")) > 0 Then
                    fd = fd + 1
                Else
                    f = f + 1
                End If
            End If
        Next
        'validation
        If b < 1 Then
            MsgBox("Select 1 or more instruments to replace.")
            Exit Sub
        End If
        If fd > 0 And f > 0 Then
            MsgBox("Book and Course fee can't be merged.")
            Exit Sub
        End If

        ' Checked rows from any two favour groups refuse the merge and clear every checkbox.
        ' Example: one FL row and one UQ row give ucat 1 and uqp 1, so this first branch refuses.
        If ucat > 0 Then
            If ffo > 0 Or uqp > 0 Or oth > 0 Or ffp > 0 Then
                MsgBox("Fee category and company favour should be same to merge instruments.")
                cancelselected()
                Exit Sub
            End If
        Else
            If ffo > 0 Then
                If ucat > 0 Or uqp > 0 Or oth > 0 Or ffp > 0 Then
                    MsgBox("Fee category and company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                End If
            ElseIf uqp > 0 Then
                If ffo > 0 Or ffo > 0 Or oth > 0 Or ffp > 0 Then
                    MsgBox("Fee category and company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub

                End If
            ElseIf oth > 0 Then
                If ffo > 0 Or uqp > 0 Or ucat > 0 Or ffp > 0 Then
                    MsgBox("Fee category and company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                End If
            ElseIf ffp > 0 Then
                If ffo > 0 Or uqp > 0 Or ucat > 0 Or oth > 0 Then
                    MsgBox("Fee category and company favour should be same to merge instruments.")
                    cancelselected()
                    Exit Sub
                End If
            End If
        End If
        '--------------------------------------------------------------------------------------------
        If stc > 0 Then
            ' This refusal leaves the checkboxes as they are, unlike the favour refusal above.
            MsgBox("Instruments with different tax rates can't be merged.")
            Exit Sub
        End If
        If dd > 0 And pdc > 0 Then
            ' Answering No clears the selection and stops. Yes continues, and each row still sends
            ' its own mode to sp_insertsplit.
            Dim ans As MsgBoxResult = MsgBox("You are opting to merge DD and PDC which can be collected as DD only. Are you ok?", vbYesNo, "Mixed mode confirmation")
            If ans = vbNo Then
                cancelselected()
                Exit Sub
            End If
        End If

        Dim sqlpl(0) As SqlClient.SqlParameter
        sqlpl(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        sqlpl(0).Direction = ParameterDirection.Input
        sqlpl(0).Value = current_eno

        Dim dt As New DataTable
        ' sp_deletesplits runs once before any sp_insertsplit call, and an error result stops
        ' before any row is sent.
        dt = global1.enrcheck("sp_deletesplits", sqlpl)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            End If
        End If
        ' Makes one sp_insertsplit call per checked row, in grid order. The first error result
        ' stops the loop; rows before it have already been sent, and no split prompt follows.
        For r = 0 To Me.dgschol.RowCount - 1
            If Me.dgschol.Item(0, r).Value = True Then
                Dim sqlpl1(4) As SqlClient.SqlParameter
                sqlpl1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
                sqlpl1(0).Direction = ParameterDirection.Input
                sqlpl1(0).Value = current_eno
                sqlpl1(1) = New SqlClient.SqlParameter("@dt", SqlDbType.VarChar, 25)
                sqlpl1(1).Direction = ParameterDirection.Input
                ' Convert.ToDateTime parses the grid's date text and throws if it is not a date;
                ' the value is then sent as yyyy-MM-dd text.
                sqlpl1(1).Value = Convert.ToDateTime(Me.dgschol.Item(3, r).Value).ToString("yyyy-MM-dd")
                sqlpl1(2) = New SqlClient.SqlParameter("@amt", SqlDbType.Int)
                sqlpl1(2).Direction = ParameterDirection.Input
                ' @amt is the row's Fee+Tax sent as an Int, and @insid below is the clubid column.
                sqlpl1(2).Value = Me.dgschol.Item(10, r).Value

                sqlpl1(3) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 10)
                sqlpl1(3).Direction = ParameterDirection.Input
                sqlpl1(3).Value = Me.dgschol.Item(4, r).Value
                sqlpl1(4) = New SqlClient.SqlParameter("@insid", SqlDbType.VarChar, 200)
                sqlpl1(4).Direction = ParameterDirection.Input
                sqlpl1(4).Value = Me.dgschol.Item(8, r).Value

                Dim dt1 As New DataTable
                dt1 = global1.enrcheck("sp_insertsplit", sqlpl1)
                If dt1.Rows.Count > 0 Then
                    If InStr(dt1.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dt1.Rows(0).Item(0).ToString)
                        Exit Sub
                    End If
                End If
            End If
        Next
        '---------------------------------------------------------------------------------------
        If InStr(UCase(instype), UCase("Book")) > 0 Then
            ' The Book note is carried only as this label's text into the InputBox prompt.
            Dim t1 As New Label()
            t1.Text = "NOTE: In case of instruments pertaining to Books & Study Materials, solrenor_azure will automatically consider that the new instrument will be in favour of Elnotor Cognitions Pvt. Ltd."
            t1.ForeColor = Color.Red
            Dim cnof0 As Object = InputBox(t1.Text.ToString & vbNewLine & vbNewLine & "How many splits? ", "Number of splits.", 0)
            ' Val turns a cancelled prompt, blank text or non-numeric text into 0, so nothing
            ' further happens unless a positive count is entered.
            If Val(cnof0) > 0 Then

                clearpanel12()
                Dim newreplaceform As New replacement1
                ' A Form must have TopLevel set to False before it can be added to another
                ' control's Controls collection. After clearpanel12 runs, the borderless, docked
                ' form fills Eform1's SplitContainer1.Panel2.
                newreplaceform.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(newreplaceform)
                newreplaceform.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                newreplaceform.Dock = DockStyle.Fill
                newreplaceform.Show()
                dg = newreplaceform.dgschol1
                ' The new form's grid gets one row per requested split. That grid, this form's
                ' grid and the status labels are assigned to shared variables.
                dg.RowCount = Val(cnof0)
                dg1 = Me.dgschol
                lsc = lstat1
                lfp = lstat2


            End If
        Else

            ' Uses the same hosting steps as the Book branch, without the note in the prompt.
            Dim cnof0 As Object = InputBox("How many splits?", "Number of splits.", 0)
            If Val(cnof0) > 0 Then

                clearpanel12()
                Dim newreplaceform As New replacement1
                newreplaceform.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(newreplaceform)
                newreplaceform.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                newreplaceform.Dock = DockStyle.Fill
                newreplaceform.Show()
                dg = newreplaceform.dgschol1
                dg.RowCount = Val(cnof0)
                dg1 = Me.dgschol
                lsc = lstat1
                lfp = lstat2


            End If


        End If

    End Sub

    ''' <summary>
    ''' Acts only when exactly one row is checked, or when the grid has no rows at all. With no row
    ''' checked in a non-empty grid, or with two or more checked, nothing happens.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim cntchkbox = 0
        Dim r As Integer = 0
        ' r ends as the last checked row and trateg as that row's rate; only the single-selection
        ' case uses them.
        For c = 0 To Me.dgschol.RowCount - 1
            If Me.dgschol.Item(0, c).Value = True Then
                cntchkbox = cntchkbox + 1
                r = c
                If InStr(UCase(Me.dgschol.Item(1, c).Value), UCase("Book")) > 0 Then
                    trateg = 0
                Else
                    trateg = STRATE
                End If
            End If
        Next

        If cntchkbox = 1 Then
            Dim amt As String = InputBox("Please enter the Excess amount to be collected on the selected instrument.", "Excess Payment", "")
            ' A cancelled or non-numeric entry fails IsNumeric and ends the handler with no
            ' change.
            If IsNumeric(amt) Then
                If Val(amt) = -1 Then
                    ' Entering -1 recomputes Fee plus the truncated stax percentage of Fee. If
                    ' Fee+Tax is exactly one more, it is lowered to that value and the handler
                    ' stops. Example: Fee 1000 and stax 18 give 1000 + Int(180) = 1180, so a
                    ' Fee+Tax of 1181 becomes 1180. If the check fails, -1 goes on like any other
                    ' amount.
                    If Me.dgschol.Item(6, r).Value + Int((Me.dgschol.Item(6, r).Value * Me.dgschol.Item(5, r).Value) / 100) = (Me.dgschol.Item(10, r).Value - 1) Then
                        Me.dgschol.Item(10, r).Value = Me.dgschol.Item(6, r).Value + Int((Me.dgschol.Item(6, r).Value * Me.dgschol.Item(5, r).Value) / 100)
                        Exit Sub
                    End If
                ElseIf Val(amt) < -1 Then
                    MsgBox("Value can not be less than a rupee.")
                    Exit Sub
                End If
                ' The new last row starts as a full copy of the selected row, including its
                ' checked Select cell and its clubid and splitid.
                Me.dgschol.Rows.Add(1)

                For cn = 0 To Me.dgschol.Columns.Count - 1
                    Me.dgschol.Item(cn, Me.dgschol.RowCount - 1).Value = Me.dgschol.Item(cn, r).Value
                Next
                ' With 0, the copy keeps the selected row's amounts. Any other amount replaces
                ' Fee+Tax and is split into Fee and stax.
                If Not Val(amt) = 0 Then

                    ' Book categories, and favours containing FF or Foundation (tested without the
                    ' UCase used in Button5), take the whole amount as Fee, so stax becomes 0.
                    If InStr(Me.dgschol(1, r).Value, "Book") > 0 Then
                        Me.dgschol.Item(10, Me.dgschol.RowCount - 1).Value = Val(amt)
                        Me.dgschol.Item(6, Me.dgschol.RowCount - 1).Value = Math.Round(Val(amt) / 1, 0)
                        Me.dgschol.Item(5, Me.dgschol.RowCount - 1).Value = Me.dgschol.Item(10, Me.dgschol.RowCount - 1).Value - Me.dgschol.Item(6, Me.dgschol.RowCount - 1).Value

                    Else
                        If InStr(Me.dgschol(2, r).Value, "FF") > 0 Or InStr(Me.dgschol(2, r).Value, "Foundation") > 0 Then

                            Me.dgschol.Item(10, Me.dgschol.RowCount - 1).Value = Val(amt)
                            Me.dgschol.Item(6, Me.dgschol.RowCount - 1).Value = Math.Round(Val(amt) / 1, 0)
                            Me.dgschol.Item(5, Me.dgschol.RowCount - 1).Value = Me.dgschol.Item(10, Me.dgschol.RowCount - 1).Value - Me.dgschol.Item(6, Me.dgschol.RowCount - 1).Value


                        Else
                            Me.dgschol.Item(10, Me.dgschol.RowCount - 1).Value = Val(amt)
                            ' Otherwise the amount includes tax at trateg: Fee = amount / (1 +
                            ' rate/100), passed through Math.Round, which sends halves to the even
                            ' number. Example: 1180 at rate 18 gives Fee 1000 and stax 180.
                            Me.dgschol.Item(6, Me.dgschol.RowCount - 1).Value = Math.Round(Val(amt) / (1 + (trateg / 100)), 0)
                            Me.dgschol.Item(5, Me.dgschol.RowCount - 1).Value = Me.dgschol.Item(10, Me.dgschol.RowCount - 1).Value - Me.dgschol.Item(6, Me.dgschol.RowCount - 1).Value
                        End If
                    End If
                End If


                ' adjacc is the index of the row just added, and every parameter below reads from
                ' it.
                Dim adjacc = Me.dgschol.RowCount - 1

                Dim sqlpl(12) As SqlClient.SqlParameter


                sqlpl(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                sqlpl(0).Direction = ParameterDirection.Input
                sqlpl(0).Value = current_regno

                sqlpl(1) = New SqlClient.SqlParameter("@scholtype", SqlDbType.VarChar, 500)
                sqlpl(1).Direction = ParameterDirection.Input
                ' A positive amount is labelled Excess. Anything else that reaches here (0, a -1
                ' that fell through, or a value between -1 and 0) is labelled Adjust, and either
                ' label is followed by the clubid text.
                If Val(amt) > 0 Then
                    sqlpl(1).Value = "Excess :" & Me.dgschol.Item(8, adjacc).Value
                Else
                    sqlpl(1).Value = "Adjust :" & Me.dgschol.Item(8, adjacc).Value
                End If

                sqlpl(2) = New SqlClient.SqlParameter("@feehead", SqlDbType.VarChar, 15)
                sqlpl(2).Direction = ParameterDirection.Input

                ' The fee head is BS for a Book category and TF for any other.
                If InStr(Me.dgschol.Item(1, adjacc).Value.ToString, "Book") > 0 Then
                    sqlpl(2).Value = "BS"
                Else
                    sqlpl(2).Value = "TF"
                End If

                sqlpl(3) = New SqlClient.SqlParameter("@amount", SqlDbType.BigInt)
                sqlpl(3).Direction = ParameterDirection.Input
                ' @amount is the Fee column alone; tax travels as the rate in @strate, not as an
                ' amount.
                sqlpl(3).Value = Me.dgschol.Item(6, adjacc).Value

                sqlpl(4) = New SqlClient.SqlParameter("@strate", SqlDbType.Decimal, 15, 2)
                sqlpl(4).Direction = ParameterDirection.Input
                sqlpl(4).Value = trateg

                sqlpl(5) = New SqlClient.SqlParameter("@insdate", SqlDbType.VarChar, 50)
                sqlpl(5).Direction = ParameterDirection.Input
                sqlpl(5).Value = Convert.ToDateTime(Me.dgschol.Item(3, adjacc).Value).ToString("yyyy-MM-dd")

                sqlpl(6) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 15)
                sqlpl(6).Direction = ParameterDirection.Input
                sqlpl(6).Value = Me.dgschol.Item(4, adjacc).Value.ToString

                sqlpl(7) = New SqlClient.SqlParameter("@feecategory", SqlDbType.VarChar, 500)
                sqlpl(7).Direction = ParameterDirection.Input
                sqlpl(7).Value = Me.dgschol.Item(1, adjacc).Value.ToString

                sqlpl(8) = New SqlClient.SqlParameter("@scholper", SqlDbType.Decimal)
                sqlpl(8).Direction = ParameterDirection.Input
                sqlpl(8).Value = System.DBNull.Value

                sqlpl(9) = New SqlClient.SqlParameter("@favour", SqlDbType.VarChar, 1000)
                sqlpl(9).Direction = ParameterDirection.Input
                sqlpl(9).Value = Me.dgschol.Item(2, adjacc).Value.ToString

                sqlpl(10) = New SqlClient.SqlParameter("@refundable", SqlDbType.VarChar, 15)
                sqlpl(10).Direction = ParameterDirection.Input
                ' Refundable becomes NULL when the cell is Nothing or empty text, and a yyyy-MM-dd
                ' string when it parses as a date; otherwise it is passed unchanged.
                If Me.dgschol.Item(7, adjacc).Value = Nothing Then
                    sqlpl(10).Value = System.DBNull.Value
                ElseIf IsDate(Me.dgschol.Item(7, adjacc).Value) Then
                    sqlpl(10).Value = Convert.ToDateTime(Me.dgschol.Item(7, adjacc).Value.ToString).ToString("yyyy-MM-dd")
                Else
                    sqlpl(10).Value = Me.dgschol.Item(7, adjacc).Value
                End If
                sqlpl(11) = New SqlClient.SqlParameter("@clubid", SqlDbType.VarChar, 50)
                sqlpl(11).Direction = ParameterDirection.Input
                ' clubid is always sent as NULL in this branch, and the column's value appears
                ' only inside @scholtype.
                sqlpl(11).Value = System.DBNull.Value
                sqlpl(12) = New SqlClient.SqlParameter("@splitid", SqlDbType.VarChar, 50)
                sqlpl(12).Direction = ParameterDirection.Input
                If Me.dgschol.Item(9, adjacc).Value = Nothing Then
                    sqlpl(12).Value = System.DBNull.Value
                Else
                    sqlpl(12).Value = Me.dgschol.Item(9, adjacc).Value
                End If


                Dim dtout As New DataTable
                ' Only an error result is reported, and the added row stays in the grid whether or
                ' not the call succeeds.
                dtout = global1.enrcheck("sp_insertduesRe", sqlpl)
                If dtout.Rows.Count > 0 Then
                    If InStr(dtout.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dtout.Rows(0).Item(0).ToString)
                    Else

                    End If
                Else

                End If
            Else

            End If
        ElseIf Me.dgschol.RowCount = 0 Then
            ' With an empty grid, the entered amount is taken as the fee before tax, and tax is
            ' added on top.
            Dim amt As String = InputBox("Please enter the Excess amount to be collected as Administrative Fee.", "Excess Payment", "")
            If IsNumeric(amt) Then
                ' Zero or negative entries end the handler silently; non-numeric ones have already
                ' failed the IsNumeric check.
                If Val(amt) <= 0 Then


                    Exit Sub
                End If

                Me.dgschol.Rows.Add(1)
                ' r is still 0 here, so the row just added is copied onto itself, and the fixed
                ' values below fill it.
                For cn = 0 To Me.dgschol.Columns.Count - 1
                    Me.dgschol.Item(cn, Me.dgschol.RowCount - 1).Value = Me.dgschol.Item(cn, r).Value

                Next
                Dim adjacc = Me.dgschol.RowCount - 1
                If Not Val(amt) = 0 Then
                    Me.dgschol.Item(1, adjacc).Value = "Course Fee"
                    Me.dgschol.Item(2, adjacc).Value = "SOLRENOR Limited - Admission & Infrastructure Fee A/c"
                    Me.dgschol.Item(3, adjacc).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
                    Me.dgschol.Item(4, adjacc).Value = "DD"
                    Me.dgschol.Item(5, adjacc).Value = STRATE
                    Me.dgschol.Item(6, adjacc).Value = Val(amt)
                    ' Fee+Tax = amount + amount*STRATE/100, rounded. Example: 500 at a rate of 18
                    ' gives 500 + 90 = 590.
                    Me.dgschol.Item(10, adjacc).Value = Val(amt) + Math.Round(Val(amt) * (CDbl(STRATE) / 100), 0)
                End If
                'calling proc to insert on db table 
                Dim sqlpl(12) As SqlClient.SqlParameter


                sqlpl(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                sqlpl(0).Direction = ParameterDirection.Input
                sqlpl(0).Value = current_regno

                sqlpl(1) = New SqlClient.SqlParameter("@scholtype", SqlDbType.VarChar, 500)
                sqlpl(1).Direction = ParameterDirection.Input
                sqlpl(1).Value = "Admin Charges"

                sqlpl(2) = New SqlClient.SqlParameter("@feehead", SqlDbType.VarChar, 15)
                sqlpl(2).Direction = ParameterDirection.Input
                sqlpl(2).Value = "AF"

                sqlpl(3) = New SqlClient.SqlParameter("@amount", SqlDbType.BigInt)
                sqlpl(3).Direction = ParameterDirection.Input
                sqlpl(3).Value = Me.dgschol.Item(6, adjacc).Value

                sqlpl(4) = New SqlClient.SqlParameter("@strate", SqlDbType.Decimal, 15, 2)
                sqlpl(4).Direction = ParameterDirection.Input
                ' Here @strate takes column 5, which was just set to STRATE, and @insdate is
                ' already in yyyy-MM-dd form.
                sqlpl(4).Value = Me.dgschol.Item(5, adjacc).Value

                sqlpl(5) = New SqlClient.SqlParameter("@insdate", SqlDbType.VarChar, 50)
                sqlpl(5).Direction = ParameterDirection.Input
                sqlpl(5).Value = Me.dgschol.Item(3, adjacc).Value.ToString

                sqlpl(6) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 15)
                sqlpl(6).Direction = ParameterDirection.Input
                sqlpl(6).Value = Me.dgschol.Item(4, adjacc).Value.ToString

                sqlpl(7) = New SqlClient.SqlParameter("@feecategory", SqlDbType.VarChar, 500)
                sqlpl(7).Direction = ParameterDirection.Input
                sqlpl(7).Value = Me.dgschol.Item(1, adjacc).Value.ToString

                sqlpl(8) = New SqlClient.SqlParameter("@scholper", SqlDbType.Decimal)
                sqlpl(8).Direction = ParameterDirection.Input
                sqlpl(8).Value = System.DBNull.Value

                sqlpl(9) = New SqlClient.SqlParameter("@favour", SqlDbType.VarChar, 1000)
                sqlpl(9).Direction = ParameterDirection.Input
                sqlpl(9).Value = Me.dgschol.Item(2, adjacc).Value.ToString

                sqlpl(10) = New SqlClient.SqlParameter("@refundable", SqlDbType.VarChar, 15)
                sqlpl(10).Direction = ParameterDirection.Input
                If Me.dgschol.Item(7, adjacc).Value = Nothing Then
                    sqlpl(10).Value = System.DBNull.Value
                Else
                    sqlpl(10).Value = Convert.ToDateTime(Me.dgschol.Item(7, adjacc).Value.ToString).ToString("yyyy-MM-dd")
                End If
                ' clubid and splitid are sent as Int in this branch, and as NULL when their cells
                ' are empty.
                sqlpl(11) = New SqlClient.SqlParameter("@clubid", SqlDbType.Int)
                sqlpl(11).Direction = ParameterDirection.Input
                If Me.dgschol.Item(8, adjacc).Value = Nothing Then
                    sqlpl(11).Value = System.DBNull.Value
                Else
                    sqlpl(11).Value = Me.dgschol.Item(8, adjacc).Value
                End If
                sqlpl(12) = New SqlClient.SqlParameter("@splitid", SqlDbType.Int)
                sqlpl(12).Direction = ParameterDirection.Input
                If Me.dgschol.Item(9, adjacc).Value = Nothing Then
                    sqlpl(12).Value = System.DBNull.Value
                Else
                    sqlpl(12).Value = Me.dgschol.Item(9, adjacc).Value
                End If


                Dim dtout As New DataTable
                ' As in the single-row case, only an error result is reported, and the added row
                ' is kept either way.
                dtout = global1.enrcheck("sp_insertduesRe", sqlpl)
                If dtout.Rows.Count > 0 Then
                    If InStr(dtout.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dtout.Rows(0).Item(0).ToString)
                    Else

                    End If
                Else

                End If
            End If


        Else
        End If
    End Sub


End Class
