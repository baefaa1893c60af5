''' <summary>
''' A form that splits the amount for current_regno across payment instruments. On load it builds a
''' three-column grid with columns in a fixed order: mode, date and amount. The mode and date
''' dropdowns are filled from stored procedures. On save it checks every row, deletes the earlier
''' splits through clearprev, inserts each row, then asks sp_checksplit for a verdict. Every
''' database call goes through enrcheck, and a first cell containing "Error" is shown to the user
''' and stops the step.
''' </summary>
Public Class feecalc4

    ''' <summary>
    ''' Set by clearprev and read by Button6_Click straight after it, so the inserts are skipped
    ''' when the delete reported an error.
    ''' </summary>
    Private clearprevfailed As Boolean

    ''' <summary>
    ''' Deletes the saved splits for current_regno and shows any error message the procedure
    ''' returns, recorded in clearprevfailed.
    ''' </summary>
    Private Sub clearprev()
        ' Reset on each call so an earlier failure does not block a later save.
        clearprevfailed = False
        Dim p(0) As SqlClient.SqlParameter
        p(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = current_regno
        Dim dt As New DataTable
        dt = enrcheck("sp_deletesplits1", p)
        ' An empty result table counts as success.
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                clearprevfailed = True
                Return
            End If
        End If
    End Sub

    Private Sub feecalc4_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The four border panels frame the host's Panel2. For example, with a 400-pixel-tall,
        ' 600-pixel-wide panel, the side strips become 5 by 400 and the top and bottom strips 600
        ' by 5.
        Dim toth = Eform1.SplitContainer1.Panel2.Height
        Dim totw = Eform1.SplitContainer1.Panel2.Width
        Dim bckc = Color.Gainsboro
        Dim bdrc = Color.FromArgb(206, 0, 0)
        Panel1.Size = New Size(5, toth)
        Panel1.BackColor = bckc
        Panel2.Size = New Size(totw, 5)
        Panel2.BackColor = bckc
        Panel3.Size = New Size(5, toth)
        Panel3.BackColor = bckc
        Panel4.Size = New Size(totw, 5)
        Panel4.BackColor = bckc
        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)
        ' Clearing first lets the Insert calls below place the columns at indices 0, 1 and 2,
        ' which Button6_Click reads by position.
        dgschol.Columns.Clear()
        dgschol.Rows.Clear()

        Dim combo0 As New DataGridViewComboBoxColumn
        combo0.Name = "c3"
        combo0.HeaderText = "Mode of Instrument."
        dgschol.Columns.Insert(0, combo0)
        Dim p(0) As SqlClient.SqlParameter
        p(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = current_regno
        Dim dt As New DataTable
        dt = enrcheck("sp_getsplitmode", p)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                ' This Return leaves Load before the date and amount columns are added.
                Return
            End If
            ' Each result row's first column becomes one dropdown choice, and an empty result
            ' leaves the list empty.
            For i As Object = 0 To dt.Rows.Count - 1
                combo0.Items.Add(dt.Rows.Item(i)(0).ToString)
            Next
        End If
        dgschol.Columns.Item(0).DefaultCellStyle.Font = New Font("Calibri", 9, FontStyle.Regular, GraphicsUnit.Point)

        Dim combo As New DataGridViewComboBoxColumn
        combo.Name = "c1"
        combo.HeaderText = "Instrument Date"
        dgschol.Columns.Insert(1, combo)
        p(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = current_regno
        dt = New DataTable
        dt = enrcheck("sp_getsplitdate", p)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Return
            End If

            For i As Object = 0 To dt.Rows.Count - 1
                combo.Items.Add(dt.Rows.Item(i)(0).ToString)

            Next
        End If

        Dim newcolumn3 As New DataGridViewTextBoxColumn
        newcolumn3.Name = "c2"
        newcolumn3.HeaderText = "Amount on Instr."
        dgschol.Columns.Insert(2, newcolumn3)
        dgschol.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol.Columns.Item(2).DefaultCellStyle.Font = New Font("Calibri", 9, FontStyle.Regular, GraphicsUnit.Point)
        dgschol.Columns.Item(2).DefaultCellStyle.ForeColor = Color.Red
        Return

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        For i As Object = 0 To dgschol.RowCount - 1
            ' A cell never edited holds Nothing, which VB compares as equal to "", so it is caught
            ' here too.
            If dgschol.Item(0, i).Value = "" Or dgschol.Item(1, i).Value = "" Or dgschol.Item(2, i).Value = "" Then
                MsgBox("Please provide all the information.")
                Return
            End If
            ' The amount must be a whole number that @amt (Int) takes, or its insert would fail
            ' after clearprev has removed the earlier splits.
            If Not Integer.TryParse(dgschol.Item(2, i).Value, Nothing) Then
                MsgBox("Amount on Instr. should be a whole number.")
                Return
            End If
        Next

        ' All rows are checked before this call, so a bad row is found before any saved split is
        ' deleted.
        clearprev()
        If clearprevfailed Then Return
        ' Rows are inserted one at a time. An error on one row returns with the rows before it
        ' already stored and the old splits gone.
        For i = 0 To dgschol.RowCount - 1

            Dim p(3) As SqlClient.SqlParameter
            p(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
            p(0).Direction = ParameterDirection.Input
            p(0).Value = current_regno
            p(1) = New SqlClient.SqlParameter("@dt", SqlDbType.VarChar, 25)
            p(1).Direction = ParameterDirection.Input
            p(1).Value = dgschol.Item(1, i).Value
            p(2) = New SqlClient.SqlParameter("@amt", SqlDbType.Int)
            p(2).Direction = ParameterDirection.Input
            ' The cell text goes straight to the Int parameter. The earlier TryParse lets "1500"
            ' through and rejects "1500.50".
            p(2).Value = dgschol.Item(2, i).Value
            p(3) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 10)
            p(3).Direction = ParameterDirection.Input
            p(3).Value = dgschol.Item(0, i).Value

            Dim dt As New DataTable
            dt = enrcheck("sp_insertsplit1", p)
            If dt.Rows.Count > 0 Then
                If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0)(0).ToString)
                    Return
                End If
            End If
        Next
        Dim p1(0) As SqlClient.SqlParameter
        p1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        p1(0).Direction = ParameterDirection.Input
        p1(0).Value = current_regno
        Dim dt1 As New DataTable
        ' Unlike the other calls, any non-empty first cell from sp_checksplit stops the save and
        ' is shown, leaving enr_STATUS and splitok unchanged.
        dt1 = enrcheck("sp_checksplit", p1)
        If dt1.Rows.Count > 0 Then
            If dt1.Rows(0)(0).ToString <> "" Then
                MsgBox(dt1.Rows(0)(0).ToString)
                Return
            End If
        End If
        ' Reached only when every insert succeeded and sp_checksplit returned nothing or a blank
        ' first cell.
        enr_STATUS = enr_STATUS + "P"
        splitok = True
        updatesplit(dg1)
        Me.Close()
    End Sub
End Class
