' Lets the user enter instrument rows of mode, date and amount for current_regno in a grid, then
' saves them as splits through stored procedures called via enrcheck. On load, the form builds
' three grid columns: two dropdowns filled from sp_getsplitmode and sp_getsplitdate, and a
' free-text amount column. Saving checks that every cell is filled, deletes earlier splits with
' clearprev, inserts each row, validates the total with sp_checksplit, then calls updatesplit and
' closes only if that returns an empty message. Each call treats the first cell of the first
' returned row as the status.
Imports System.Data.SqlClient

Public Class collectdues1

    ''' <summary>
    ''' Set by clearprev and read by Button6_Click right after it, so that no rows are inserted when
    ''' the delete reported a problem.
    ''' </summary>
    Private clearprevfailed As Boolean

    ''' <summary>
    ''' Removes any split already saved for current_regno. An error row is shown to the user and
    ''' recorded in clearprevfailed.
    ''' </summary>
    Private Sub clearprev()
        ' Reset on every call so that a failure from an earlier save does not block this one.
        clearprevfailed = False
        Dim sqlparams(0) As System.Data.SqlClient.SqlParameter
        sqlparams(0) = New System.Data.SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        sqlparams(0).Direction = ParameterDirection.Input
        sqlparams(0).Value = current_regno
        Dim dt As New DataTable
        dt = enrcheck("sp_deletesplits1", sqlparams)
        If dt.Rows.Count > 0 Then
            ' An empty result, or a first cell without "Error", counts as success.
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                clearprevfailed = True
                Exit Sub
            Else
            End If
        Else
        End If
    End Sub

    Private Sub collectdues1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Clearing first rebuilds the grid from nothing, so a repeated load does not stack
        ' duplicate columns.
        dgschol.Columns.Clear()
        dgschol.Rows.Clear()
        Dim dcol1c3 As New DataGridViewComboBoxColumn
        dcol1c3.Name = "c3"
        dcol1c3.HeaderText = "Mode of Instrument."
        ' Column order matters: Button6_Click reads mode from index 0, date from 1 and amount from
        ' 2.
        dgschol.Columns.Insert(0, dcol1c3)
        Dim sqlparams(0) As SqlParameter
        sqlparams(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        sqlparams(0).Direction = ParameterDirection.Input
        sqlparams(0).Value = current_regno
        Dim dt As New DataTable
        dt = enrcheck("sp_getsplitmode", sqlparams)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            End If

            For a = 0 To dt.Rows.Count - 1
                ' Each returned row becomes one dropdown choice, so a cell can only hold a mode
                ' the procedure offered.
                dcol1c3.Items.Add(dt.Rows(a).Item(0).ToString)
            Next
        End If
        dgschol.Columns(0).DefaultCellStyle.Font = New Font("Calibri", 9, FontStyle.Regular, GraphicsUnit.Point)

        Dim dcol1c1 As New DataGridViewComboBoxColumn
        dcol1c1.Name = "c1"
        dcol1c1.HeaderText = "Instrument Date"
        dgschol.Columns.Insert(1, dcol1c1)
        ' A fresh parameter carries the same regno for the date lookup.
        sqlparams(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        sqlparams(0).Direction = ParameterDirection.Input
        sqlparams(0).Value = current_regno
        dt = New DataTable
        dt = enrcheck("sp_getsplitdate", sqlparams)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            End If

            For c = 0 To dt.Rows.Count - 1
                ' Dates are offered as text and are later sent back as VarChar rather than as a
                ' date type.
                dcol1c1.Items.Add(dt.Rows(c).Item(0).ToString)
            Next
        End If

        Dim dcol1c2 As New DataGridViewTextBoxColumn
        dcol1c2.Name = "c2"
        dcol1c2.HeaderText = "Amount on Instr."
        dgschol.Columns.Insert(2, dcol1c2)
        dgschol.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol.Columns(2).DefaultCellStyle.Font = New Font("Calibri", 9, FontStyle.Regular, GraphicsUnit.Point)
        dgschol.Columns(2).DefaultCellStyle.ForeColor = Color.Red
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        For s = 0 To dgschol.RowCount - 1
            ' The whole grid is checked before anything is deleted, so an incomplete row leaves
            ' the saved splits untouched; an empty cell compares equal to "".
            If dgschol.Item(0, s).Value = "" Or dgschol.Item(1, s).Value = "" Or dgschol.Item(2, s).Value = "" Then
                MsgBox("Please provide all the information.")
                Exit Sub
            End If
        Next
        ' Old splits are removed first, so saving twice replaces the rows rather than adding them
        ' again.
        clearprev()
        If clearprevfailed Then Exit Sub
        ' Rows are inserted one at a time; an error stops the loop, so earlier rows stay saved and
        ' later ones are not written.
        For a = 0 To dgschol.RowCount - 1
            Dim sqlparams(3) As System.Data.SqlClient.SqlParameter
            sqlparams(0) = New System.Data.SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
            sqlparams(0).Direction = ParameterDirection.Input
            sqlparams(0).Value = current_regno
            sqlparams(1) = New System.Data.SqlClient.SqlParameter("@dt", SqlDbType.VarChar, 25)
            sqlparams(1).Direction = ParameterDirection.Input
            sqlparams(1).Value = dgschol.Item(1, a).Value
            sqlparams(2) = New System.Data.SqlClient.SqlParameter("@amt", SqlDbType.Int)
            sqlparams(2).Direction = ParameterDirection.Input
            ' The amount cell's text goes into an Int parameter, so "5000" is sent as 5000.
            sqlparams(2).Value = dgschol.Item(2, a).Value
            sqlparams(3) = New System.Data.SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 10)
            sqlparams(3).Direction = ParameterDirection.Input
            sqlparams(3).Value = dgschol.Item(0, a).Value
            Dim dt As New DataTable
            dt = enrcheck("sp_insertsplit1", sqlparams)
            If dt.Rows.Count > 0 Then
                If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                End If
            End If
        Next
        Dim sqlparams1(0) As SqlParameter
        sqlparams1(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        sqlparams1(0).Direction = ParameterDirection.Input
        sqlparams1(0).Value = current_regno
        Dim dt1 As New DataTable
        dt1 = enrcheck("sp_checksplit", sqlparams1)
        If dt1.Rows.Count > 0 Then
            ' Unlike the other calls, any non-empty first cell here is a message that stops the
            ' save, not only text containing "Error".
            If dt1.Rows(0).Item(0).ToString <> "" Then
                MsgBox(dt1.Rows(0).Item(0).ToString)
                Exit Sub
            End If
        End If
        ' splitok becomes True once sp_checksplit returns no message, before updatesplit runs.
        splitok = True
        Dim splitmsg As String = updatesplit(dg1)
        If splitmsg <> "" Then
            MsgBox(splitmsg)
            Exit Sub
        End If
        ' The form closes only after every step has passed; any message keeps it open for
        ' correction.
        Me.Close()
    End Sub
End Class
