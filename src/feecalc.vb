''' <summary>
''' Enrollment > Fee calculator: asks for the registration number, then hosts the shell (Eform1)
''' with the fee calculator of that registration's instruments (feecalc3) in its lower left panel,
''' as the enrolment screens host it, so that what feecalc3 opens ("I have Instr." feecalc5, a
''' split feecalc4) shows in the shell's upper right panel.
''' </summary>
Public Class feecalc
    Inherits System.Windows.Forms.Form

    Private Sub feecalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim regno As String = Trim(InputBox("Please enter the Registration Number"))
        If Len(regno) <> 19 Then Exit Sub
        current_regno = regno
        Eform1.TopLevel = False
        Controls.Add(Eform1)
        Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Eform1.Dock = DockStyle.Fill
        Eform1.Show()
        clearpanel11() : clearpanel12() : clearpanel21() : clearpanel22()
        Eform1.ltitle.Text = "Fee calculator"
        Dim f As New feecalc3
        f.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
        dg = f.dgschol
        lsc = f.lstat1
        lfp = f.lstat2
    End Sub

End Class
