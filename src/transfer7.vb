' Loads the dues for current_eno into dgcons, adds the rows of dg beneath them, and saves the
' combined list one row at a time. On load, sp_getfeedues is called through enrcheck. movedues
' then rebuilds dgcons with eleven fixed text columns and fills it from the result, and moveup
' appends dg's rows. Button5_Click reads each dgcons cell by column position and passes it to
' sp_insertpfd1, so the column order set in movedues is what ties the grid to the procedure's
' parameters. savedrows is the only state kept between clicks.
Imports System.Data.SqlClient

Public Class transfer7
    ''' <summary>
    ''' Rows of dgcons that Button5_Click has saved; a save after a failed one starts after them.
    ''' </summary>
    Dim savedrows As Short = 0

    Private Sub transfer7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim parameters(0) As SqlClient.SqlParameter
        parameters(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
        parameters(0).Direction = ParameterDirection.Input
        parameters(0).Value = current_eno
        Dim dt1 As New DataTable
        dt1 = enrcheck("sp_getfeedues", parameters)
        If dt1.Rows.Count > 0 Then
            ' InStr returns 0 when "Error" is absent, so any first cell containing that word
            ' counts as a failure. On that path neither movedues nor moveup runs, and dgcons is
            ' left as it was.
            If InStr(dt1.Rows(0).Item(0).ToString(), "Error") > 0 Then
                MsgBox(dt1.Rows(0).Item(0).ToString())
                Exit Sub
            Else
                movedues(dgcons, dt1)
            End If
        Else
            ' No dues came back; movedues still gives the grid its columns for the upgrade rows.
            movedues(dgcons, dt1)
        End If
        moveup(dgcons, dg)
    End Sub
    ''' <summary>
    ''' Appends every row of dg below the rows already in dgupfp. dg is the new fee plan's grid
    ''' (transfer4), in the same eleven columns, so source column j-1 goes to target column j-1.
    ''' </summary>
    Private Sub moveup(ByRef dgupfp, ByRef dg)
        Dim i As Integer
        Dim j As Integer
        Dim k As Short
        ' g is the index of the last row already present. With three due rows, g starts at 2, so
        ' the first dg row is written to index 3.
        Dim g As Object = dgupfp.Rowcount - 1
        If dg.Rows.Count > 0 Then 'A
            For i = 0 To dg.Rows.Count - 1 'B
                dgupfp.Rows.Add(1)
                g = g + 1
                ' j runs from 1 to the column count, and both grids are indexed with j-1. dgupfp
                ' must therefore have at least as many columns as dg, or the target index is out
                ' of range.
                For j = 1 To dg.Columns.Count
                    ' Target column 8 is "tobe". That column is always set to "Upgrade", whatever
                    ' the source holds.
                    If j = 9 Then
                        dgupfp.Item(j - 1, g).value = "Upgrade"
                    Else
                        ' A Nothing source cell is skipped, which leaves the target cell Nothing.
                        ' Button5_Click later sends such a cell as DBNull.
                        If IsNothing(dg.Item(j - 1, i).Value) Then

                        Else
                            dgupfp.Item(j - 1, g).Value = dg.Item(j - 1, i).Value.ToString()
                        End If
                    End If
                Next
            Next 'B
        End If 'A
        ' This marks every column read-only, including the ones movedues created, so the rows
        ' cannot be edited before they are saved.
        For k = 0 To dgupfp.ColumnCount - 1
            dgupfp.Columns(k).ReadOnly = True
        Next
    End Sub
    Private Sub movedues(ByRef dgupfp, ByRef dtr)
        ' DataSource is cleared so that rows can be added directly. Rows.Add throws on a
        ' data-bound DataGridView.
        dgupfp.Rows.Clear()
        dgupfp.Columns.Clear()
        dgupfp.DataSource = Nothing
        dgupfp.Refresh()
        Dim favour As New DataGridViewTextBoxColumn
        favour.Name = "Favour"
        favour.HeaderText = "Favour"
        dgupfp.Columns.Insert(0, favour)
        Dim cate As New DataGridViewTextBoxColumn
        cate.Name = "Category"
        cate.HeaderText = "Category"
        dgupfp.Columns.Insert(1, cate)
        Dim insdate As New DataGridViewTextBoxColumn
        insdate.Name = "Insdate"
        insdate.HeaderText = "Insdate"
        dgupfp.Columns.Insert(2, insdate)
        Dim mode As New DataGridViewTextBoxColumn
        mode.Name = "Mode"
        mode.HeaderText = "Mode"
        dgupfp.Columns.Insert(3, mode)
        Dim feeh As New DataGridViewTextBoxColumn
        feeh.Name = "Feehead"
        feeh.HeaderText = "Feehead"
        dgupfp.Columns.Insert(4, feeh)
        Dim fee As New DataGridViewTextBoxColumn
        fee.Name = "Fee"
        fee.HeaderText = "Fee"
        dgupfp.Columns.Insert(5, fee)
        Dim fbalance As New DataGridViewTextBoxColumn
        fbalance.Name = "stax"
        fbalance.HeaderText = "stax"
        dgupfp.Columns.Insert(6, fbalance)
        Dim paymode As New DataGridViewTextBoxColumn
        paymode.Name = "Refundable"
        paymode.HeaderText = "Refundable"
        dgupfp.Columns.Insert(7, paymode)
        Dim tobe As New DataGridViewTextBoxColumn
        tobe.Name = "tobe"
        tobe.HeaderText = "tobe"
        dgupfp.Columns.Insert(8, tobe)
        Dim schtype As New DataGridViewTextBoxColumn
        schtype.Name = "scholtype"
        schtype.HeaderText = "scholtype"
        dgupfp.Columns.Insert(9, schtype)
        Dim scholper As New DataGridViewTextBoxColumn
        scholper.Name = "scholper"
        scholper.HeaderText = "scholper"
        dgupfp.Columns.Insert(10, scholper)
        ' With an empty result, the grid keeps its eleven columns and no rows, so moveup starts
        ' writing at row 0.
        If dtr.Rows.Count > 0 Then
            Dim i As Integer
            Dim j As Integer
            Dim g As Integer = -1
            For i = 0 To dtr.Rows.Count - 1
                dgupfp.Rows.Add(1)
                g = g + 1
                ' The last result column is never copied. A twelve-column result fills grid
                ' columns 0 to 10. DBNull fields become empty strings through ToString, not
                ' Nothing.
                For j = 0 To dtr.Columns.Count - 2
                    dgupfp.Item(j, i).Value = dtr.Rows(i)(j).ToString()
                Next
            Next
        End If

        Dim k As Short
        ' The same read-only pass is repeated here, so the dues grid is locked even if moveup does
        ' not run afterwards.
        For k = 0 To dgupfp.ColumnCount - 1
            dgupfp.Columns(k).ReadOnly = True
        Next
    End Sub

  Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Try
            ' The button is re-enabled only on the two error paths. After a full save it stays
            ' disabled, which prevents the same rows from being sent again.
            Button5.Enabled = False
            Dim i As Short
            ' Calls sp_insertpfd1 once per row. The loop stops at the first failure, which is shown,
            ' and a save after it starts at the row that failed, so saved rows are not inserted
            ' twice. The Short counter limits this to 32,767 rows.
            For i = savedrows To dgcons.RowCount - 1
                Dim dt As New DataTable
                Dim parameters(11) As SqlClient.SqlParameter
                parameters(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
                parameters(0).Direction = ParameterDirection.Input
                parameters(0).Value = current_eno
                parameters(1) = New SqlClient.SqlParameter("@scholtype", SqlDbType.NVarChar, 200)
                parameters(1).Direction = ParameterDirection.Input
                ' In each parameter below, a Nothing cell is sent as DBNull. An empty string left
                ' by movedues is not Nothing, so it is sent as an empty string.
                If IsNothing(dgcons.Item(9, i).Value) = True Then
                    parameters(1).Value = DBNull.Value
                Else
                    parameters(1).Value = dgcons.Item(9, i).Value
                End If
                parameters(2) = New SqlClient.SqlParameter("@feehead", SqlDbType.VarChar, 10)
                parameters(2).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(4, i).Value) = True Then
                    parameters(2).Value = DBNull.Value
                Else
                    parameters(2).Value = dgcons.Item(4, i).Value
                End If
                ' Cells hold strings from ToString. Fee is rounded to a whole number, as transfer4
                ' saves it (a percentage concession such as 10 % of 33333 is -3333.3); stax is
                ' converted to Decimal only when the command runs, so a non-numeric value fails there.
                parameters(3) = New SqlClient.SqlParameter("@amt", SqlDbType.Int)
                parameters(3).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(5, i).Value) = True Then
                    parameters(3).Value = DBNull.Value
                Else
                    ' Math.Round uses round-half-to-even by default. So 2.5 becomes 2, 3.5 becomes
                    ' 4, and -3333.3 becomes -3333.
                    parameters(3).Value = Math.Round(CDbl(dgcons.Item(5, i).Value))
                End If
                parameters(4) = New SqlClient.SqlParameter("@st", SqlDbType.Decimal, 19, 2)
                parameters(4).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(6, i).Value) = True Then
                    parameters(4).Value = DBNull.Value
                Else
                    parameters(4).Value = dgcons.Item(6, i).Value
                End If
                parameters(5) = New SqlClient.SqlParameter("@duedate", SqlDbType.NVarChar, 50)
                parameters(5).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(2, i).Value) = True Then
                    parameters(5).Value = DBNull.Value
                Else
                    parameters(5).Value = dgcons.Item(2, i).Value
                End If
                parameters(6) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 10)
                parameters(6).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(3, i).Value) = True Then
                    parameters(6).Value = DBNull.Value
                Else
                    parameters(6).Value = dgcons.Item(3, i).Value
                End If

                parameters(7) = New SqlClient.SqlParameter("@feecategory", SqlDbType.NVarChar, 200)
                parameters(7).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(1, i).Value) = True Then
                    parameters(7).Value = DBNull.Value
                Else
                    parameters(7).Value = dgcons.Item(1, i).Value
                End If
                parameters(8) = New SqlClient.SqlParameter("@scholper", SqlDbType.VarChar, 20)
                parameters(8).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(10, i).Value) = True Then
                    parameters(8).Value = DBNull.Value
                Else
                    parameters(8).Value = dgcons.Item(10, i).Value
                End If
                parameters(9) = New SqlClient.SqlParameter("@favour", SqlDbType.NVarChar, 200)
                parameters(9).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(0, i).Value) = True Then
                    parameters(9).Value = DBNull.Value
                Else
                    parameters(9).Value = dgcons.Item(0, i).Value
                End If
                parameters(10) = New SqlClient.SqlParameter("@refundable", SqlDbType.VarChar, 50)
                parameters(10).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(7, i).Value) = True Then
                    parameters(10).Value = DBNull.Value
                Else
                    parameters(10).Value = dgcons.Item(7, i).Value
                End If
                parameters(11) = New SqlClient.SqlParameter("@trem", SqlDbType.NVarChar, 50)
                parameters(11).Direction = ParameterDirection.Input
                If IsNothing(dgcons.Item(8, i).Value) = True Then
                    parameters(11).Value = DBNull.Value
                Else
                    parameters(11).Value = dgcons.Item(8, i).Value
                End If
                ' The procedure reports trouble through a first cell containing "Error". An empty
                ' result table is treated as success.
                dt = enrcheck("sp_insertpfd1", parameters)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(dt.Rows(0)(0).ToString)
                        Button5.Enabled = True
                        Exit Sub
                    End If
                End If
                ' savedrows advances only after a row succeeds. If rows 0 to 2 are saved and row 3
                ' fails, savedrows stays at 3.
                savedrows = i + 1
            Next
            ' At this point savedrows equals RowCount, so a further call would loop over no rows.
            MsgBox("Request Saved")
        Catch ex As Exception
            MsgBox(ex.ToString())
            Button5.Enabled = True
        End Try
    End Sub
End Class
