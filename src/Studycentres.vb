' Loads study centres into the grid when Proceed is clicked, sending the trimmed search box text
' as the stored procedure's filter. A blank box sends a database null instead, and load errors
' appear in a message box.
Imports System.Data.SqlClient
Imports System.Math

Public Class Studycentres

    Private Sub Studycentres_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub B_proceed_Click(sender As Object, e As EventArgs) Handles B_proceed.Click
        ' Results are cleared first, so an empty or failed query leaves a blank grid rather than
        ' the previous rows.
        dgtest.DataSource = Nothing
        dgtest.Refresh()
        lstat1.Text = ""
        Dim dt As New DataTable
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@filter", SqlDbType.NVarChar, 200)
        params(0).Direction = ParameterDirection.Input
        If Trim(t_search.Text) = "" Then
            params(0).Value = DBNull.Value
        Else
            params(0).Value = Trim(t_search.Text)
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            dt = enrcheck("sp_getstudycentres", params)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("Study centres could not be loaded: " & ex.Message, "Study centres", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' dt starts as a new empty table, so after a caught error the count is zero and nothing is
        ' bound.
        If dt.Rows.Count > 0 Then
            dgtest.DataSource = dt
            lstat1.Text = "Displaying " & dt.Rows.Count.ToString & " rows."
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
