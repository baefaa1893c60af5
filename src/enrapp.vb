' Shows the current user's pending enrolment approvals in a grid, with a one-row filter grid for
' narrowing them. On load, the part of DEFAULTUSER before the first '-' and current_AA are passed
' to sp_getpendingenrs through enrcheck. The resulting DataTable is kept in dts and copied cell by
' cell into dgschol1, and its distinct values fill the filter's drop-down lists. Button2 turns the
' filter row into a BindingSource filter over dts and rebinds dgschol1, while Button1 blanks the
' filter row and rebinds the whole table. Each rebuild puts an Action button column at index 10,
' labelled from the Status text in column 9.
Imports System.Data.SqlClient

Partial Public Class enrapp
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lstat1 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents dgschol1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents dgfilter As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Procedure result. Only enrapp_Load fills it; the filter lists and both buttons reuse it
    ''' unchanged.
    ''' </summary>
    Dim dts As DataTable
    Dim r As Integer
    ''' <summary>
    ''' Sits between dts and dgschol1 once either button is used. Button2_Click sets its Filter and
    ''' Button1_Click removes it.
    ''' </summary>
    Dim source1 As New BindingSource
    Private Sub enrapp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)
        Panel6.BackColor = Color.FromArgb(255, 255, 255)
        Panel6.ForeColor = Color.FromArgb(0, 0, 0)
        Panel7.BackColor = Color.FromArgb(255, 255, 255)
        Panel7.ForeColor = Color.FromArgb(0, 0, 0)

        Dim c As Color = Color.Gainsboro
        Dim dy As Integer
        Dim dx As Integer
        ' The border strips take the size of the first screen, not of the form or the screen it is
        ' on. Panel1 and Panel3 become 5 pixels wide and Panel2 and Panel4 5 pixels high.
        Dim currentScreen As Screen = Screen.AllScreens(0)
        dy = currentScreen.Bounds.Height
        dx = currentScreen.Bounds.Width
        Panel1.Size = New Size(5, dy)
        Panel1.BackColor = c
        Panel2.Size = New Size(dx, 5)
        Panel2.BackColor = c
        Panel3.Size = New Size(5, dy)
        Panel3.BackColor = c
        Panel4.Size = New Size(dx, 5)
        Panel4.BackColor = c

        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)

        dts = New DataTable
        r = 0

        ' Split always returns at least one element, so getapprovals is always called. With no '-'
        ' in DEFAULTUSER, the whole name is passed.
        Dim det As String() = DEFAULTUSER.Split("-"c)
        If det.Length > 0 Then
            dts = getapprovals(det(0))
        End If
        If (dts.Rows.Count > 0) Then
            ' A result with rows but one column or fewer is treated as an error report, and
            ' loading stops before either grid is built.
            If (dts.Columns.Count <= 1) Then
                MsgBox("Error in getting data.")
                Exit Sub
            End If

            ' The columns are made by hand because this first fill is unbound. The copy below
            ' works by position, so dts column j lands in grid column j and Status must be the
            ' tenth column (index 9) of the result.
            dgschol1.Columns.Clear()
            dgschol1.Rows.Clear()
            Dim dc1 As New DataGridViewTextBoxColumn
            dc1.Name = "dc1"
            dc1.HeaderText = "Name_of_the_student"
            dgschol1.Columns.Insert(0, dc1)

            Dim dc2 As New DataGridViewTextBoxColumn

            dc2.Name = "dc2"
            dc2.HeaderText = "Registration_number"
            dgschol1.Columns.Insert(1, dc2)

            Dim dc3 As New DataGridViewTextBoxColumn

            dc3.Name = "dc3"
            dc3.HeaderText = "Study_centre"
            dgschol1.Columns.Insert(2, dc3)

            Dim dc4 As New DataGridViewTextBoxColumn

            dc4.Name = "dc4"
            dc4.HeaderText = "Program_code"
            dgschol1.Columns.Insert(3, dc4)

            Dim dc5 As New DataGridViewTextBoxColumn

            dc5.Name = "dc5"
            dc5.HeaderText = "Feeplan_code"
            dgschol1.Columns.Insert(4, dc5)

            Dim dc6 As New DataGridViewTextBoxColumn

            dc6.Name = "dc6"
            dc6.HeaderText = "Raised_by"
            dgschol1.Columns.Insert(5, dc6)

            Dim dc7 As New DataGridViewTextBoxColumn

            dc7.Name = "dc7"
            dc7.HeaderText = "Raised_on"
            dgschol1.Columns.Insert(6, dc7)

            Dim dc8 As New DataGridViewTextBoxColumn

            dc8.Name = "dc8"
            dc8.HeaderText = "Form_collected_on"
            dgschol1.Columns.Insert(7, dc8)

            Dim dc9 As New DataGridViewTextBoxColumn

            dc9.Name = "dc9"
            dc9.HeaderText = "Academic_year"
            dgschol1.Columns.Insert(8, dc9)

            Dim dc10 As New DataGridViewTextBoxColumn

            dc10.Name = "dc10"
            dc10.HeaderText = "Status"
            dgschol1.Columns.Insert(9, dc10)

            Dim dc11 As New DataGridViewButtonColumn

            dc11.HeaderText = "Action"
            dc11.Name = "Action"
            dc11.Text = "Correct Error"
            ' With this False, each button shows its own cell Value set in the loop below rather
            ' than Text.
            dc11.UseColumnTextForButtonValue = False

            dgschol1.Columns.Insert(10, dc11)

            dgschol1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            dgschol1.ReadOnly = True


            Dim i As Short
            Dim j As Short

            dgschol1.Rows.Clear()

            For i = 0 To dts.Rows.Count - 1
                ' Growing RowCount by one per source row keeps grid row i paired with dts row i,
                ' and every value is stored as a string.
                dgschol1.RowCount = dgschol1.RowCount + 1
                For j = 0 To dts.Columns.Count - 1
                    dgschol1(j, i).Value = dts.Rows(i)(j).ToString()
                Next
                ' Label rule shared with both buttons: Status containing Finalise gives Finalise,
                ' otherwise Waiting gives Approve, otherwise Correct Error. Finalise is tested
                ' first, so a Status holding both words gets Finalise.
                If InStr(dgschol1(9, i).Value, "Finalise") > 0 Then
                    Dim cell As DataGridViewButtonCell = dgschol1.Rows(i).Cells(10)
                    cell.Value = "Finalise"
                Else

                    If InStr(dgschol1(9, i).Value, "Waiting") > 0 Then

                        Dim cell As DataGridViewButtonCell = dgschol1.Rows(i).Cells(10)
                        cell.Value = "Approve"
                    Else
                        Dim cell As DataGridViewButtonCell = dgschol1.Rows(i).Cells(10)
                        cell.Value = "Correct Error"
                    End If
                End If
            Next

            ' The total is set only here, so it keeps the full count after a filter is applied.
            lstat1.Text = "Total number of pending approvals for " & DEFAULTUSER & " as " & current_AA & " = " & dts.Rows.Count

        Else
            ' With no rows the form closes right after loading.
            MsgBox("No pending cases as of now, Please try again.")
            Me.Close()
            Exit Sub
        End If

        ' The filter columns follow the order of dgschol1's first ten, and Button2_Click depends
        ' on that when it reads cells 0 to 9 of row 0. Columns 0 and 1 take free text; the rest
        ' are drop-downs.
        dgfilter.Columns.Clear()
        dgfilter.Rows.Clear()

        Dim c11 As New DataGridViewTextBoxColumn
        c11.Name = "c1"
        c11.HeaderText = "Name"
        dgfilter.Columns.Insert(0, c11)

        Dim c12 As New DataGridViewTextBoxColumn
        c12.Name = "c2"
        c12.HeaderText = "Regno"
        dgfilter.Columns.Insert(1, c12)

        Dim c13 As New DataGridViewComboBoxColumn
        c13.FlatStyle = FlatStyle.Flat
        c13.Name = "c3"
        c13.HeaderText = "Studycentre"
        ' Each drop-down lists the distinct string forms of one dts column, looked up by name, so
        ' only values present in the pending set can be picked.
        Dim query = (From row In dts Select s = row.Item("Study_centre").ToString()).Distinct()
        c13.Items.Clear()
        For Each row As String In query
            c13.Items.Add(row)
        Next
        dgfilter.Columns.Insert(2, c13)
        Dim c14 As New DataGridViewComboBoxColumn
        c14.FlatStyle = FlatStyle.Flat
        c14.Name = "c4"
        c14.HeaderText = "Programcode"
        Dim query4 = (From row In dts Select s = row.Item("Program_code").ToString()).Distinct()
        c14.Items.Clear()
        For Each row As String In query4
            c14.Items.Add(row)
        Next
        dgfilter.Columns.Insert(3, c14)
        Dim c15 As New DataGridViewComboBoxColumn
        c15.FlatStyle = FlatStyle.Flat
        c15.Name = "c5"
        c15.HeaderText = "Feeplan"

        query4 = (From row In dts Select s = row.Item("Feeplan_code").ToString()).Distinct()
        c15.Items.Clear()
        For Each row As String In query4
            c15.Items.Add(row)
        Next
        dgfilter.Columns.Insert(4, c15)
        Dim c16 As New DataGridViewComboBoxColumn
        c16.FlatStyle = FlatStyle.Flat
        c16.Name = "c6"
        c16.HeaderText = "Raisedby"
        Dim query1 = (From row In dts Select s = row.Item("Raised_by").ToString()).Distinct()
        c16.Items.Clear()
        For Each row As String In query1
            c16.Items.Add(row)
        Next
        dgfilter.Columns.Insert(5, c16)

        Dim c17 As New DataGridViewComboBoxColumn
        c17.FlatStyle = FlatStyle.Flat
        c17.Name = "c7"
        c17.HeaderText = "Raisedon"
        Dim query2 = (From row In dts Select s = row.Item("Raised_on").ToString()).Distinct()
        c17.Items.Clear()
        For Each row As String In query2
            c17.Items.Add(row)
        Next
        dgfilter.Columns.Insert(6, c17)

        Dim c18 As New DataGridViewComboBoxColumn
        c18.FlatStyle = FlatStyle.Flat
        c18.Name = "c8"
        c18.HeaderText = "Formcollectedon"
        Dim query3 = (From row In dts Select s = row.Item("Form_collected_on").ToString()).Distinct()
        c18.Items.Clear()
        For Each row As String In query3
            c18.Items.Add(row)
        Next
        dgfilter.Columns.Insert(7, c18)
        Dim c19 As New DataGridViewComboBoxColumn
        c19.FlatStyle = FlatStyle.Flat
        c19.Name = "c9"
        c19.HeaderText = "AY"
        Dim query4y = (From row In dts Select s = row.Item("Academic_year").ToString()).Distinct()
        c19.Items.Clear()
        For Each row As String In query4y
            c19.Items.Add(row)
        Next
        dgfilter.Columns.Insert(8, c19)
        Dim c110 As New DataGridViewComboBoxColumn
        c110.FlatStyle = FlatStyle.Flat
        c110.Name = "c10"
        c110.HeaderText = "status"
        Dim query5 = (From row In dts Select s = row.Item("Status").ToString()).Distinct()
        c110.Items.Clear()
        For Each row As String In query5
            c110.Items.Add(row)
        Next
        dgfilter.Columns.Insert(9, c110)

        ' One row holds all filter values; headers are hidden because dgfilter's columns mirror
        ' dgschol1's.
        dgfilter.RowCount = 1
        dgfilter.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgfilter.ColumnHeadersVisible = False

        dgfilter.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
        dgschol1.ReadOnly = True

    End Sub
    ''' <summary>
    ''' Sends the user id and current_AA, each as VarChar(25), to sp_getpendingenrs through enrcheck
    ''' and returns whatever table enrcheck yields. uname is untyped, so its value is passed through
    ''' as given.
    ''' </summary>
    Function getapprovals(ByVal uname) As DataTable
        Dim p(1) As SqlParameter

        p(0) = New SqlParameter("@userid", SqlDbType.VarChar, 25)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = uname

        p(1) = New SqlParameter("@right", SqlDbType.VarChar, 25)
        p(1).Direction = ParameterDirection.Input
        p(1).Value = current_AA
        Dim dtt As New DataTable
        ' The empty table created above is replaced by enrcheck's result.
        dtt = enrcheck("sp_getpendingenrs", p)

        Return dtt
    End Function
    ''' <summary>
    ''' Empties every filter cell and shows all of dts again, now bound through source1 instead of
    ''' the unbound copy made at load.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        Dim i As Short

        For i = 0 To dgfilter.Columns.Count - 1
            Me.dgfilter(i, 0).Value = ""
        Next

        dgschol1.Columns.Clear()
        dgschol1.DataSource = Nothing
        source1.RemoveFilter()

        source1.DataSource = dts
        dgschol1.DataSource = source1

        Dim dc11 As New DataGridViewButtonColumn

        dc11.HeaderText = "Action"
        dc11.Name = "Action"
        dc11.Text = "Correct Error"
        dc11.UseColumnTextForButtonValue = False

        ' Inserting at 10 needs at least ten generated columns; with exactly ten it becomes the
        ' last column.
        dgschol1.Columns.Insert(10, dc11)

        For i = 0 To dgschol1.Rows.Count - 1
            If InStr(dgschol1(9, i).Value, "Finalise") > 0 Then
                Dim cell As DataGridViewButtonCell = dgschol1.Rows(i).Cells(10)
                cell.Value = "Finalise"
            ElseIf InStr(dgschol1(9, i).Value, "Waiting") > 0 Then


                Dim cell As DataGridViewButtonCell = dgschol1.Rows(i).Cells(10)
                cell.Value = "Approve"
            Else

                Dim cell As DataGridViewButtonCell = dgschol1.Rows(i).Cells(10)
                cell.Value = "Correct Error"
            End If
        Next


    End Sub

    ''' <summary>
    ''' Opens the list on the first click in columns 2 to 9. Because sender is late-bound,
    ''' EditingControl is used as the combo box editor of those columns, while columns 0 and 1 edit
    ''' as plain text.
    ''' </summary>
    Private Sub dgfilter_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgfilter.CellClick

        With sender
            If e.ColumnIndex > 1 Then

                .BeginEdit(True)
                .EditingControl.DroppedDown = True
            End If
        End With


    End Sub


    ''' <summary>
    ''' Builds a DataView filter expression from the non-empty cells of filter row 0, joins the
    ''' clauses with and, applies it to source1 and rebinds dgschol1. For example, Name ram and
    ''' Status S give [Name_of_the_student] like '%ram%' and [Status] = 'S'.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim fstr1 As String = ""
        ' Text filters match anywhere in the field, since LIKE gets % on both sides of the trimmed
        ' value.
        If Me.dgfilter(0, 0).Value <> "" Then
            fstr1 = "[Name_of_the_student] like  '%" & Trim(Me.dgfilter(0, 0).Value) & "%' and "
        End If

        If Me.dgfilter(1, 0).Value <> "" Then
            fstr1 = fstr1 + "[Registration_number] like  '%" & Trim(Me.dgfilter(1, 0).Value) & "%' and "
        End If


        If Me.dgfilter(2, 0).Value <> "" Then
            fstr1 = fstr1 + "[Study_centre] like  '%" & Trim(Me.dgfilter(2, 0).Value) & "%' and "
        End If

        If Me.dgfilter(3, 0).Value <> "" Then
            fstr1 = fstr1 + "[Program_code] like  '%" & Trim(Me.dgfilter(3, 0).Value) & "%' and "
        End If

        If Me.dgfilter(4, 0).Value <> "" Then
            fstr1 = fstr1 + "[Feeplan_code] like  '%" & Trim(Me.dgfilter(4, 0).Value) & "%' and "
        End If

        If Me.dgfilter(5, 0).Value <> "" Then
            fstr1 = fstr1 + "[Raised_by] like  '%" & Trim(Me.dgfilter(5, 0).Value) & "%' and "
        End If

        If Me.dgfilter(6, 0).Value <> "" Then
            ' Both bounds are the same day, because DateAdd adds zero days, and they are formatted
            ' dd MMM yyyy with no time. Convert.ToDateTime throws if the chosen text does not
            ' parse as a date.
            fstr1 = fstr1 + "( [Raised_on] >=  '" & Convert.ToDateTime(Trim(Me.dgfilter(6, 0).Value)).ToString("dd MMM yyyy") & "' and [Raised_on] <='" & DateAdd(DateInterval.Day, 0, Convert.ToDateTime(Trim(Me.dgfilter(6, 0).Value))).ToString("dd MMM yyyy") & "') and "
        End If

        If Me.dgfilter(7, 0).Value <> "" Then
            fstr1 = fstr1 + "( [Form_collected_on]  >=  '" & Convert.ToDateTime(Trim(Me.dgfilter(7, 0).Value)).ToString("dd MMM yyyy") & "' and [Form_collected_on]  <='" & DateAdd(DateInterval.Day, 0, Convert.ToDateTime(Trim(Me.dgfilter(7, 0).Value))).ToString("dd MMM yyyy") & "') and "


        End If

        If Me.dgfilter(8, 0).Value <> "" Then
            ' Trim wraps the appended text too, so this clause ends in "and" with no trailing
            ' space.
            fstr1 = fstr1 + "[Academic_year] = '" & Trim(Me.dgfilter(8, 0).Value & "' and ")
        End If

        If Me.dgfilter(9, 0).Value <> "" Then
            ' Status is the last clause and the only one without a trailing and. Every clause ends
            ' in a quote or a parenthesis, which stops the trimming below.
            fstr1 = fstr1 + "[Status] = '" & Trim(Me.dgfilter(9, 0).Value & "'")

        End If
        ' Each one-character string trims every trailing copy of that character, in this order, to
        ' drop the final " and ". For example "[Academic_year] = 'X' and " ends as "[Academic_year] = 'X' ".
        Dim d As String() = {" ", "d", "n", "a"}
        Dim i As Short
        For i = 0 To 3
            fstr1 = fstr1.TrimEnd(d(i))
        Next

        ' When no filter cell is set, the expression is empty and every row is shown.
        source1.Filter = fstr1

        ' The grid is cleared and rebound so its columns are generated again from dts; the new
        ' filter is already on source1.
        dgschol1.DataSource = Nothing
        dgschol1.Columns.Clear()
        dgschol1.Rows.Clear()
        dgschol1.Refresh()
        source1.DataSource = dts
        dgschol1.DataSource = source1
        dgschol1.Refresh()


        ' This button column is rebuilt exactly as in Button1_Click, because clearing the columns
        ' removed it.
        Dim dc11 As New DataGridViewButtonColumn

        dc11.HeaderText = "Action"
        dc11.Name = "Action"
        dc11.Text = "Correct Error"
        dc11.UseColumnTextForButtonValue = False

        dgschol1.Columns.Insert(10, dc11)

        Dim j As Short
        ' Labels are recomputed only for the rows that passed the filter, using the load-time
        ' rule.
        For j = 0 To dgschol1.Rows.Count - 1
            If InStr(dgschol1(9, j).Value, "Finalise") > 0 Then
                Dim cell As DataGridViewButtonCell = dgschol1.Rows(j).Cells(10)
                cell.Value = "Finalise"
            ElseIf InStr(dgschol1(9, j).Value, "Waiting") > 0 Then


                Dim cell As DataGridViewButtonCell = dgschol1.Rows(j).Cells(10)
                cell.Value = "Approve"
            Else

                Dim cell As DataGridViewButtonCell = dgschol1.Rows(j).Cells(10)
                cell.Value = "Correct Error"
            End If
        Next

    End Sub

End Class
