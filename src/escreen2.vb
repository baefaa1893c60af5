Imports System.Windows.Forms
Public Class escreen2

    ''' <summary>
    ''' Sizes four gray 5-pixel strips from Eform1's SplitContainer1.Panel2 and colors Panel5 black
    ''' on white.
    ''' </summary>
    Private Sub escreen2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim panelheight As Integer
        Dim panelwidth As Integer
        ' Read once here, so later resizing of that panel leaves the strips unchanged.
        panelheight = Eform1.SplitContainer1.Panel2.Height
        panelwidth = Eform1.SplitContainer1.Panel2.Width
        Dim gray As Color = System.Drawing.Color.Gainsboro
        Dim Thickred As Color = System.Drawing.Color.FromArgb(206, 0, 0)
        ' Panel1 and Panel3 are vertical strips of full panel height.
        Panel1.Size = New Size(5, panelheight)
        Panel1.BackColor = gray

        ' Panel2 and Panel4 are horizontal strips of full panel width.
        Panel2.Size = New Size(panelwidth, 5)
        Panel2.BackColor = gray

        Panel3.Size = New Size(5, panelheight)
        Panel3.BackColor = gray

        Panel4.Size = New Size(panelwidth, 5)
        Panel4.BackColor = gray

        Panel5.BackColor = Color.FromArgb(255, 255, 255)

        Panel5.ForeColor = Color.FromArgb(0, 0, 0)


    End Sub


End Class
