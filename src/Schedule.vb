''' <summary>
''' Modify Test Schedule: hosts ShowSched (the search) in SplitContainer1.Panel1. ShowSched and
''' showsched2 place the schedule list (Showsched1) in SplitContainer2.Panel1 and the open/stop
''' choices (showsched2) in SplitContainer1.Panel2.
''' </summary>
Public Class Schedule

    Private Sub Schedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' showsched2 reads the search values from ShowSched's default instance, so that instance
        ' is the one hosted.
        ShowSched.TopLevel = False
        SplitContainer1.Panel1.Controls.Add(ShowSched)
        ShowSched.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ShowSched.Dock = DockStyle.Fill
        ShowSched.Show()
    End Sub

End Class
