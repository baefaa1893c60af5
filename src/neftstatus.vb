''' <summary>
''' Lists what sp_checkNEFTstatus1 found for the account typed on the enrolment screen. The caller
''' binds the rows to dgschol; this form only shows them.
''' </summary>
Public Class neftstatus

    Private Sub neftstatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim h As Integer = Eform1.SplitContainer1.Panel2.Height
        Dim w As Integer = Eform1.SplitContainer1.Panel2.Width
        Panel1.Size = New Size(5, h)
        Panel1.BackColor = Color.Gainsboro
        Panel2.Size = New Size(w, 5)
        Panel2.BackColor = Color.Gainsboro
        Panel3.Size = New Size(5, h)
        Panel3.BackColor = Color.Gainsboro
        Panel4.Size = New Size(w, 5)
        Panel4.BackColor = Color.Gainsboro
        dgschol.ReadOnly = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
