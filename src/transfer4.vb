' Shows a fee plan in the dgnewfp grid and saves it as the pending dues for current_eno, or hands
' the grid on to another screen. On load, a fee plan code goes through enrcheck to a stored
' procedure, and loaddgschol lays the result into eleven fixed text columns by position. Saving
' deletes the existing dues and then inserts one record per grid row, reading cells by column
' index, so the column order built in loaddgschol is the contract that both methods share. The
' navigation buttons empty Eform1's panel, point the shared dg at dgnewfp, and show the next form
' inside that panel.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class transfer4
    ''' <summary>
    ''' Rebuilds the grid's columns from scratch and then copies the result table into it cell by
    ''' cell as text.
    ''' </summary>
    Private Sub loaddgschol(ByRef dgschol, ByRef dtr)
        dgschol.Rows.Clear()
        dgschol.Columns.Clear()
        dgschol.DataSource = Nothing
        dgschol.Refresh()
        Dim dgscholtype As New DataGridViewTextBoxColumn
        Dim dgschol1 As New DataGridViewTextBoxColumn
        Dim dgschol2 As New DataGridViewTextBoxColumn
        Dim dgschol3 As New DataGridViewTextBoxColumn
        Dim dgschol4 As New DataGridViewTextBoxColumn
        Dim dgschol5 As New DataGridViewTextBoxColumn
        Dim dgschol6 As New DataGridViewTextBoxColumn
        Dim dgschol7 As New DataGridViewTextBoxColumn
        Dim dgschol8 As New DataGridViewTextBoxColumn
        Dim dgschol9 As New DataGridViewTextBoxColumn
        Dim dgschol10 As New DataGridViewTextBoxColumn
        dgscholtype.Name = "Favour"
        dgscholtype.HeaderText = "Favour"
        ' These indexes (Favour 0, Category 1, Insdate 2, Mode 3, Feehead 4, Fee 5, stax 6,
        ' Refundable 7, tobe 8, scholtype 9, scholper 10) are the ones Button1_Click reads back,
        ' so moving a column changes which value goes into which parameter.
        dgschol.Columns.Insert(0, dgscholtype)
        dgschol1.Name = "Category"
        dgschol1.HeaderText = "Category"
        dgschol.Columns.Insert(1, dgschol1)
        dgschol2.Name = "Insdate"
        dgschol2.HeaderText = "Insdate"
        dgschol.Columns.Insert(2, dgschol2)
        dgschol3.Name = "Mode"
        dgschol3.HeaderText = "Mode"
        dgschol.Columns.Insert(3, dgschol3)
        dgschol4.Name = "Feehead"
        dgschol4.HeaderText = "Feehead"
        dgschol.Columns.Insert(4, dgschol4)
        dgschol5.Name = "Fee"
        dgschol5.HeaderText = "Fee"
        dgschol.Columns.Insert(5, dgschol5)
        dgschol6.Name = "stax"
        dgschol6.HeaderText = "stax"
        dgschol.Columns.Insert(6, dgschol6)
        dgschol7.Name = "Refundable"
        dgschol7.HeaderText = "Refundable"
        dgschol.Columns.Insert(7, dgschol7)
        dgschol8.Name = "tobe"
        dgschol8.HeaderText = "tobe"
        dgschol.Columns.Insert(8, dgschol8)
        dgschol9.Name = "scholtype"
        dgschol9.HeaderText = "scholtype"
        dgschol.Columns.Insert(9, dgschol9)

        dgschol10.Name = "scholper"
        dgschol10.HeaderText = "scholper"
        dgschol.Columns.Insert(10, dgschol10)

        If dtr.Rows.Count > 0 Then
            ' enrcheck reports a failure as a result whose first cell contains the text Error. In
            ' that case the grid keeps its empty columns, and the read-only setup below is
            ' skipped.
            If InStr(dtr.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dtr.Rows(0)(0).ToString)
                Exit Sub
            End If
            Dim i, n As Integer
            i = 0
            n = 0
            Dim m As Integer = -1


            For i = 0 To dtr.Rows.Count - 1
                ' Rows.Add(1) appends a single row, and m rises in step with i, so grid row m
                ' holds result row i.
                dgschol.Rows.Add(1)
                m = m + 1
                For n = 0 To dtr.Columns.Count - 1
                    ' Cells are matched by position, so the procedure's column order must follow
                    ' the grid's, and it may return at most eleven columns. A database null
                    ' arrives here as an empty string.
                    dgschol.Item(n, m).Value = dtr.Rows(i)(n).ToString
                Next


            Next

        End If

        ' Locks columns 1 up to one less than the result's column count. For example, with eleven
        ' result columns, columns 1 to 10 become read-only and only Favour stays editable.
        For i = 1 To dtr.Columns.Count - 1
            dgschol.Columns(i).ReadOnly = True
        Next


        dgschol.Columns(0).ReadOnly = False


    End Sub

    Private Sub transfer4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgnewfp.DataSource = Nothing
        dgnewfp.Refresh()
        Dim dt As New DataTable
        Dim p(0) As SqlParameter
        p(0) = New SqlParameter("@feeplancode", SqlDbType.NVarChar, 250)
        p(0).Direction = ParameterDirection.Input
        ' A non-empty new_feeplan takes precedence; otherwise the current plan is shown.
        If new_feeplan <> "" Then
            p(0).Value = new_feeplan
        Else
            p(0).Value = current_feeplan
        End If

        dt = enrcheck("[sp_getfeeplant]", p)
        ' With an empty result the grid is left as it was, apart from the cleared DataSource.
        If dt.Rows.Count > 0 Then

            Call loaddgschol(dgnewfp, dt)
        End If

    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Controls are removed from the last index down, because removing one shifts every later
        ' control's index and a forward loop would skip some of them.
        For i As Integer = Eform1.SplitContainer2.Panel1.Controls.Count - 1 To 0 Step -1
            Eform1.SplitContainer2.Panel1.Controls.Remove(Eform1.SplitContainer2.Panel1.Controls(i))
        Next
        ' The shared dg and total labels are pointed at this screen's before the next screen is
        ' created.
        dg = dgnewfp
        lsc = lstat1 : lfp = lstat2 : ls1 = lstat1 : ls2 = lstat2
        Dim newForm As New feecalc2
        ' A Form must stop being top-level before it can be added to another control's Controls
        ' collection; otherwise Windows Forms raises an exception.
        newForm.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(newForm)
        newForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        newForm.Dock = DockStyle.Fill
        newForm.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim p(0) As SqlParameter
            p(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
            p(0).Direction = ParameterDirection.Input
            p(0).Value = current_eno
            Dim dtr As New DataTable
            ' Existing pending dues are deleted first so that saving replaces them rather than
            ' adding to them. A failure here is shown, and nothing is inserted.
            dtr = enrcheck("sp_deletepfdues", p)
            If dtr.Rows.Count > 0 Then
                If InStr(dtr.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dtr.Rows(0)(0).ToString)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' Any exception during the delete stops the save before any row is inserted.
            MsgBox(ex.ToString())
            Exit Sub
        End Try
        Dim cnt, sc As Integer
        cnt = 0
        sc = 0
        ' Each grid row becomes one call to sp_insertpfdues, built from the eleven parameters
        ' below.
        For j = 0 To dgnewfp.Rows.Count - 1
            Dim p(10) As SqlParameter
            p(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
            p(0).Direction = ParameterDirection.Input
            p(0).Value = current_eno
            p(1) = New SqlParameter("@scholtype", SqlDbType.VarChar, 500)
            p(1).Direction = ParameterDirection.Input
            ' An empty cell, which is how loaddgschol stores a database null, compares equal to
            ' Nothing in this late-bound comparison, so it is sent as DBNull.
            If dgnewfp.Item(9, j).Value = Nothing Then
                p(1).Value = DBNull.Value
            Else
                p(1).Value = dgnewfp.Item(9, j).Value
            End If

            p(2) = New SqlParameter("@feehead", SqlDbType.VarChar, 15)
            p(2).Direction = ParameterDirection.Input
            ' Feehead, Insdate, Mode, Category and Favour are read with ToString and have no null
            ' check, so these cells must hold a value.
            p(2).Value = dgnewfp.Item(4, j).Value.ToString

            p(3) = New SqlParameter("@amount", SqlDbType.BigInt)
            p(3).Direction = ParameterDirection.Input
            ' The cell's text is passed as is and converted to BigInt only when the command runs,
            ' so the Fee text must read as a whole number.
            p(3).Value = dgnewfp.Item(5, j).Value

            p(4) = New SqlParameter("@strate", SqlDbType.Decimal, 15, 2)
            p(4).Direction = ParameterDirection.Input
            p(4).Value = dgnewfp.Item(6, j).Value

            p(5) = New SqlParameter("@insdate", SqlDbType.VarChar, 50)
            p(5).Direction = ParameterDirection.Input
            p(5).Value = dgnewfp.Item(2, j).Value.ToString

            p(6) = New SqlParameter("@mode", SqlDbType.VarChar, 15)
            p(6).Direction = ParameterDirection.Input
            p(6).Value = dgnewfp.Item(3, j).Value.ToString

            p(7) = New SqlParameter("@feecategory", SqlDbType.VarChar, 500)
            p(7).Direction = ParameterDirection.Input
            p(7).Value = dgnewfp.Item(1, j).Value.ToString


            p(8) = New SqlParameter("@scholper", SqlDbType.Decimal)
            p(8).Direction = ParameterDirection.Input
            If dgnewfp.Item(10, j).Value = Nothing Then
                p(8).Value = DBNull.Value
            Else
                p(8).Value = dgnewfp.Item(10, j).Value
            End If

            p(9) = New SqlParameter("@favour", SqlDbType.VarChar, 1000)
            p(9).Direction = ParameterDirection.Input
            p(9).Value = dgnewfp.Item(0, j).Value.ToString
            p(10) = New SqlParameter("@refundable", SqlDbType.VarChar, 15)

            p(10).Direction = ParameterDirection.Input
            If dgnewfp.Item(7, j).Value = Nothing Then
                p(10).Value = DBNull.Value
            Else

                ' The Refundable cell is parsed as a date and re-sent as year-month-day text, so
                ' it must hold a string that DateTime can parse.
                p(10).Value = Convert.ToDateTime(dgnewfp.Item(7, j).Value.ToString).ToString("yyyy-MM-dd")

            End If
            Dim dtr As New DataTable
            dtr = enrcheck("sp_insertpfdues", p)
            ' A row is counted only when the procedure returns at least one row without Error. A
            ' row that returns an empty table is inserted but not counted.
            If dtr.Rows.Count > 0 Then
                If InStr(dtr.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dtr.Rows(0)(0).ToString)
                    ' The first row that fails stops the loop. Later rows are not inserted, and no
                    ' count is shown.
                    Exit Sub
                Else
                    cnt = cnt + 1
                End If
            End If
        Next

        ' For example, with five rows where two calls return empty tables, the message reads Saved
        ' 3 records.
        MsgBox("Saved " & cnt & " records")

    End Sub
    ''' <summary>
    ''' Builds a selection grid with a checkbox in column 0, fills it from sp_collection1 for
    ''' current_regno, and adds a computed fee-plus-tax column. sp_defaultclub is called first.
    ''' </summary>
    Private Sub showdefaultclub(ByRef dgschol)
        Call defaultclub()
        dgschol.DataSource = Nothing
        dgschol.Rows.Clear()
        dgschol.Refresh()
        Dim p(0) As SqlParameter
        p(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 1000)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = current_regno
        Dim dtr As New DataTable
        dgschol.Columns.Clear()
        Dim checksum As New DataGridViewCheckBoxColumn
        checksum.Name = "c1"
        checksum.HeaderText = "Select"
        dgschol.Columns.Insert(0, checksum)
        Dim dgschol0 As New DataGridViewTextBoxColumn
        Dim dgschol1 As New DataGridViewTextBoxColumn
        Dim dgschol2 As New DataGridViewTextBoxColumn
        Dim dgschol3 As New DataGridViewTextBoxColumn
        Dim dgschol4 As New DataGridViewTextBoxColumn
        Dim dgschol5 As New DataGridViewTextBoxColumn
        Dim dgschol6 As New DataGridViewTextBoxColumn
        Dim dgschol7 As New DataGridViewTextBoxColumn
        Dim dgschol8 As New DataGridViewTextBoxColumn
        Dim dgschol9 As New DataGridViewTextBoxColumn
        dgschol0.Name = "Category"
        dgschol0.HeaderText = "Category"
        dgschol.Columns.Insert(1, dgschol0)

        dgschol1.Name = "Favour"
        dgschol1.HeaderText = "Favour"
        dgschol.Columns.Insert(2, dgschol1)

        dgschol2.Name = "Insdate"
        dgschol2.HeaderText = "Insdate"
        dgschol.Columns.Insert(3, dgschol2)

        dgschol3.Name = "Mode"
        dgschol3.HeaderText = "Mode"
        dgschol.Columns.Insert(4, dgschol3)

        dgschol4.Name = "stax"
        dgschol4.HeaderText = "stax"
        dgschol.Columns.Insert(5, dgschol4)

        dgschol5.Name = "Fee"
        dgschol5.HeaderText = "Fee"
        dgschol.Columns.Insert(6, dgschol5)

        dgschol6.Name = "Refundable"
        dgschol6.HeaderText = "Refundable"
        dgschol.Columns.Insert(7, dgschol6)


        dgschol7.Name = "clubid"
        dgschol7.HeaderText = "clubid"
        dgschol.Columns.Insert(8, dgschol7)

        dgschol8.Name = "splitid"
        dgschol8.HeaderText = "splitid"
        dgschol.Columns.Insert(9, dgschol8)


        dgschol9.Name = "feetax"
        dgschol9.HeaderText = "Fee+Tax"
        dgschol.Columns.Insert(10, dgschol9)


        dtr = enrcheck("sp_collection1", p)
        If dtr.Rows.Count > 0 Then
            If InStr(dtr.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dtr.Rows(0)(0).ToString)
                Exit Sub
            End If
            Dim i, n As Integer
            i = 0
            n = 0
            Dim m As Integer = -1


            For i = 0 To dtr.Rows.Count - 1
                dgschol.Rows.Add(1)
                m = m + 1
                For n = 0 To dtr.Columns.Count - 1
                    ' Result columns are shifted one place right so that the checkbox column stays
                    ' empty; result column 0 lands in Category.
                    dgschol.Item(n + 1, m).Value = dtr.Rows(i)(n).ToString

                Next
                ' Fee+Tax is Fee plus Fee times stax over 100, rounded to a whole number with
                ' Math.Round's round-half-to-even rule. For example, Fee 1000 and stax 18 give
                ' 1000 + 180 = 1180, while Fee 250 and stax 5 give 12.5, which rounds to 12, for a
                ' total of 262.
                dgschol.Item(10, m).Value = (dgschol.Item(6, m).Value + Math.Round((dgschol.Item(6, m).Value * dgschol.Item(5, m).Value) / 100, 0))

            Next

        End If

    End Sub
    ''' <summary>
    ''' Runs sp_defaultclub for current_regno for its effect alone. Its result is only checked for
    ''' an Error message and is otherwise discarded.
    ''' </summary>
    Private Sub defaultclub()
        Dim p(0) As SqlParameter
        p(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = current_regno
        Dim dtr As New DataTable
        dtr = enrcheck("sp_defaultclub", p)
        If dtr.Rows.Count > 0 Then
            If InStr(dtr.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dtr.Rows(0)(0).ToString)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        For i As Integer = Eform1.SplitContainer2.Panel1.Controls.Count - 1 To 0 Step -1
            Eform1.SplitContainer2.Panel1.Controls.Remove(Eform1.SplitContainer2.Panel1.Controls(i))
        Next
        ' These four buttons are disabled before transfer7 replaces the panel. Unlike Button5,
        ' this path does not reassign the total labels.
        Button5.Enabled = False
        Button3.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        dg = dgnewfp
        Dim newForm As New transfer7
        newForm.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(newForm)
        newForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        newForm.Dock = DockStyle.Fill
        newForm.Show()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        For i As Integer = Eform1.SplitContainer2.Panel1.Controls.Count - 1 To 0 Step -1
            Eform1.SplitContainer2.Panel1.Controls.Remove(Eform1.SplitContainer2.Panel1.Controls(i))
        Next

        ' UpgADfee reads the same grid through dg, which is set before the form is created.
        dg = dgnewfp
        Dim newForm As New UpgADfee
        newForm.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(newForm)
        newForm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        newForm.Dock = DockStyle.Fill
        newForm.Show()
    End Sub
    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

    End Sub
End Class
