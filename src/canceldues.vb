Imports System.Data.SqlClient
Public Class canceldues

    Private Sub canceldues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgschol1.Columns.Clear()
        dgschol1.Rows.Clear()
        lstat1.Text = ""
        Dim dt As New DataTable
        ' The single @eno parameter passes current_eno to whichever stored procedure the mode
        ' selects below.
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = current_eno


        ' cancelD picks the procedure: M and R add a checkbox column at index 0, which shifts
        ' every bound column one place right, while S totals every row and disables the grid. Any
        ' other value leaves dt empty, so the label reads Total rows 0.
        If (cancelD = "M") Then

            dt = enrcheck("sp_canceldues", params)
            dgschol1.DataSource = dt
            Dim chkbx As New DataGridViewCheckBoxColumn()
            chkbx.Name = "c11"
            chkbx.HeaderText = "Check"
            chkbx.Width = 25
            dgschol1.Columns.Insert(0, chkbx)

        ElseIf (cancelD = "R") Then
            dt = enrcheck("sp_canceldues7", params)
            dgschol1.DataSource = dt
            Dim chkbx As New DataGridViewCheckBoxColumn()
            chkbx.Name = "c11"
            chkbx.HeaderText = "Check"
            chkbx.Width = 25
            dgschol1.Columns.Insert(0, chkbx)
        ElseIf (cancelD = "S") Then
            dt = enrcheck("sp_canceldues11", params)
            dgschol1.DataSource = dt
            findsumall()
            dgschol1.Enabled = False
        End If
        lstat1.Text = "Total rows " & dt.Rows.Count.ToString
    End Sub
    Private Sub findsum()
        Dim x As Integer
        Dim y As Double
        y = 0
        lstat2.Text = ""
        For x = 0 To dgschol1.RowCount - 1

            ' Only ticked rows count, and index 4 is the data column that findsumall reads at
            ' index 3. Val parses leading digits, so "150" adds 150 and "abc" adds 0.
            If (dgschol1.Item(0, x).Value = True) Then
                If (dgschol1.Item(4, x).Value <> Nothing) Then
                    If (dgschol1.Item(4, x).Value.ToString() <> "") Then

                        y = y + Val(dgschol1.Item(4, x).Value.ToString)
                    End If
                End If
            End If

        Next
        lstat2.Text = "Total Amount " & y.ToString
    End Sub
    ''' <summary>
    ''' This runs in mode S, where there is no checkbox column, so the amount sits at index 3.
    ''' </summary>
    Private Sub findsumall()
        Dim x As Integer
        Dim y As Double
        y = 0
        lstat2.Text = ""
        For x = 0 To dgschol1.RowCount - 1
            If (dgschol1.Item(3, x).Value <> Nothing) Then
                If (dgschol1.Item(3, x).Value.ToString() <> "") Then

                    y = y + Val(dgschol1.Item(3, x).Value.ToString)
                End If
            End If
        Next
        lstat2.Text = "Total Amount " & y.ToString
    End Sub
    Private Sub dgschol1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellContentClick
        ' Committing first lets findsum see the checkbox's new state; otherwise the total would
        ' trail one click behind.
        dgschol1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        findsum()
    End Sub

    Private Sub dgschol1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellEndEdit
        ' The total is recomputed after any cell edit ends.
        findsum()
    End Sub
End Class
