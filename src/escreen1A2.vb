''' <summary>
''' Saves the state chosen in cmbstate as the mailing state for the registration number and sid
''' typed on the form, by running the stored procedure through enrcheck. On success the state is
''' copied into MailingSt.
''' </summary>
Public Class escreen1A2
    Private Sub cmdProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProceed.Click
        Dim dt As DataTable
        ' Only a non-empty state reaches the database. Otherwise the user is prompted and the form
        ' stays open.
        If Not String.IsNullOrEmpty(cmbstate.Text.ToString) And cmbstate.Text.ToString <> "" Then
            ' Bounds of 2 give three slots, indexes 0 to 2, one for each procedure parameter.
            Dim param(2) As SqlClient.SqlParameter

            param(0) = New SqlClient.SqlParameter("@RegNo", SqlDbType.VarChar, 25)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(txtRegNo.Text).ToString

            param(1) = New SqlClient.SqlParameter("@sid", SqlDbType.VarChar, 25)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = Trim(txtSID.Text).ToString

            param(2) = New SqlClient.SqlParameter("@MailingState", SqlDbType.VarChar, 25)
            param(2).Direction = ParameterDirection.Input
            param(2).Value = Trim(cmbstate.Text.ToString).ToString

            dt = New DataTable
            dt = enrcheck("sp_UpdateMailingState", param)
            If dt.Rows.Count > 0 Then
                ' "Fail" anywhere in the first column of the first row counts as failure, and
                ' MailingSt keeps its old value.
                If (InStr(dt.Rows(0).Item(0).ToString, "Fail")) > 0 Then
                    MsgBox("Unable to update your state")
                Else
                    MailingSt = cmbstate.Text.ToString
                End If
            Else
                MsgBox("Unable to update your state. Contact sample_cloud Administrator")
            End If
            ' The form closes after every database attempt, whether it succeeded or failed.
            Me.Close()
        Else
            MsgBox("Select your state")
        End If
    End Sub

    Private Sub escreen1A2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
