' Looks up a candidate by enrollment number and shows their details in read-only labels. The
' proceed button sends the typed number as the one input parameter to the stored procedure
' sp_gettransdetails through global1.enrcheckcor, then fills the labels from the returned table.
' The other button closes the form.
Imports System.Data.SqlClient
Public Class Transfers

    ''' <summary>
    ''' Closes the form without doing any lookup.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Try
            ' Dim sarr(0) makes an array of length one, which holds the single input parameter.
            Dim sarr(0) As SqlParameter
            ' Size 10 caps the value, so longer entries are cut to ten characters before the
            ' procedure sees them.
            sarr(0) = New SqlParameter("@eno", SqlDbType.VarChar, 10)
            sarr(0).Direction = ParameterDirection.Input
            sarr(0).Value = t_eno.Text

            Dim dt As New DataTable
            dt = global1.enrcheckcor("[sp_gettransdetails]", sarr)
            ' With no matching row, the labels are cleared and a message is shown.
            If dt.Rows.Count > 0 Then
                ' Only the first row is shown if the procedure returns several.
                Lname.Text = dt.Rows(0)("candidatename").ToString()
                ' ToString on a DBNull column value gives an empty string, so null fields appear
                ' as blank labels instead of raising an error.
                Lfname.Text = dt.Rows(0)("fathername").ToString()
                Lsid.Text = dt.Rows(0)("sid").ToString()
                Ldob.Text = dt.Rows(0)("dob").ToString()
                Lprogram.Text = dt.Rows(0)("cprogram").ToString()
                Lbatch.Text = dt.Rows(0)("batchcode").ToString()
                Lmobile.Text = dt.Rows(0)("candidatemobile").ToString()
                Lmail.Text = dt.Rows(0)("candidatemailid").ToString()
                Laddress.Text = dt.Rows(0)("address").ToString()
                Lsex.Text = dt.Rows(0)("sex").ToString()
            Else
                ' Clearing stops a failed lookup from leaving the previous candidate's details on
                ' screen.
                Lname.Text = String.Empty
                Lfname.Text = String.Empty
                Lsid.Text = String.Empty
                Ldob.Text = String.Empty
                Lprogram.Text = String.Empty
                Lbatch.Text = String.Empty
                Lmobile.Text = String.Empty
                Lmail.Text = String.Empty
                Laddress.Text = String.Empty
                Lsex.Text = String.Empty
                MsgBox("No record found for this enrollment number.")
            End If

        Catch ex As Exception
            ' Any failure, including a column name missing from the result, shows the full
            ' exception text.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub Label30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label30.Click

    End Sub
End Class
