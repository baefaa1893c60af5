' Handles one menu click on the enrscr1 form by passing global1.current_eno to
' createACK_Solrenor_Lockdown.
Imports System.Data.SqlClient
Imports ConvertNumberToWord
Partial Public Class enrscr1
    Inherits Form

    Private Sub SOLRENORToolStripMenuItem1_Click(sender As Object, e As EventArgs) _
            Handles SOLRENORToolStripMenuItem1.Click

        ' The value is read at click time, so whatever global1.current_eno holds then is used.
        createACK_Solrenor_Lockdown(global1.current_eno)
    End Sub

End Class
