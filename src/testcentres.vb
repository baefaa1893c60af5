''' <summary>
''' Searches test centres through a stored procedure with an optional text filter and shows the
''' matches in a grid with a row count. Other handlers close the form or open a download link.
''' </summary>
Public Class testcentres


    Private Sub B_proceed_Click(sender As Object, e As EventArgs) Handles B_proceed.Click
        ' The grid and status are cleared first, so an empty or failed search leaves no results
        ' from the previous search on screen.
        dgtest.DataSource = Nothing
        dgtest.Refresh()
        lstat1.Text = ""
        Dim dt As New DataTable
        Dim param(0) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@filter", SqlDbType.NVarChar, 200)
        param(0).Direction = ParameterDirection.Input
        ' A blank or whitespace-only box sends DBNull instead of an empty string.
        If Trim(t_search.Text) = "" Then
            param(0).Value = DBNull.Value
        Else
            param(0).Value = Trim(t_search.Text)
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            dt = enrcheck("sp_gettestcentres", param)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
        If dt.Rows.Count > 0 Then
            dgtest.DataSource = dt
            lstat1.Text = "Displaying " & dt.Rows.Count.ToString & " rows."
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim error_info As String = ""
        Try
            Dim filen As String = "http://downloads.example/updates/sovereign/EIT-NewTestCentreCreation.rar"
            System.Diagnostics.Process.Start(filen)
        Catch ex As Exception
            error_info = "Error"
            MessageBox.Show(ex.Message, error_info, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
