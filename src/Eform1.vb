''' <summary>
''' Shell that hosts the enrolment, approval, transfer, MIS and other screens: a title bar (ltitle),
''' SplitContainer1 in the upper Panel7 and SplitContainer2 in the lower Panel8. Callers place their
''' child forms in the split panels; the screens that Home opens with no child (current_screen set
''' before Show) are placed here, and the request is then spent, so that a later shell placed by
''' another item does not place them again.
''' </summary>
Public Class Eform1

    Private Sub Eform1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case current_screen
            Case "Enrollment"
                ' Enrollment > New. Direct fills escreen1's default instance, so that instance is
                ' the one hosted.
                ltitle.Text = "Enrollment - New"
                escreen1.TopLevel = False
                SplitContainer1.Panel1.Controls.Add(escreen1)
                escreen1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                escreen1.Dock = DockStyle.Fill
                escreen1.Show()
            Case "Paytm"
                Panel3.Height = 1
                SplitContainer1.SplitterDistance = SplitContainer1.Width - SplitContainer1.Panel2MinSize - SplitContainer1.SplitterWidth
                Paytm.TopLevel = False
                SplitContainer1.Panel1.Controls.Add(Paytm)
                Paytm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                Paytm.Dock = DockStyle.Fill
                Paytm.Show()
        End Select
        If current_screen = "Enrollment" Or current_screen = "Paytm" Then current_screen = ""
    End Sub

End Class
