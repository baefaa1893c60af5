''' <summary>
''' Lets the user choose one transfer option by radio button and stores it as a string in the shared
''' global1.transoption. It then calls global1.clearpanel22 and shows a new borderless transfer3
''' form docked inside Eform1's SplitContainer2 right panel, so the option is always set before
''' transfer3 is created. A link handler hands a fixed download address to the shell and reports any
''' failure in a message box.
''' </summary>
Public Class transfer2

    Private Sub transfer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim trans As transfer3

        ' An empty string means nothing was selected, so the hosting block below is skipped after
        ' the error message.
        global1.transoption = ""

        ' The first checked button wins; for example, rbfee maps to "Fee1" and rbfee1 maps to
        ' "Fee2".
        If (rbcentre.Checked = True) Then
            global1.transoption = "Centre"
        ElseIf (rbbatch.Checked = True) Then
            global1.transoption = "Batch"
        ElseIf (rbprogram.Checked = True) Then
            global1.transoption = "Program"
        ElseIf (rbfee.Checked = True) Then
            global1.transoption = "Fee1"
        ElseIf (rbfee1.Checked = True) Then
            global1.transoption = "Fee2"
        Else
            MsgBox("Invalid Option Selected.")
        End If

        If Not (global1.transoption = "") Then
            global1.clearpanel22()
            trans = New transfer3
            ' TopLevel must be False before the form is added as a child control, because WinForms
            ' rejects adding a top-level form to a Controls collection.
            trans.TopLevel = False
            My.Forms.Eform1.SplitContainer2.Panel2.Controls.Add(trans)
            trans.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            trans.Dock = DockStyle.Fill
            trans.Show()

        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim path As String
        path = ""

        Try
            path = "http://www.coaching-updates.example/updates/sovereign/FST_T.rar"
            ' Process.Start passes the address to the system's default handler, and any exception
            ' it raises is caught and shown to the user.
            System.Diagnostics.Process.Start(path)
        Catch ex As Exception
            path = "Error"
            MsgBox("Unable to open the download link." & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub rbprogram_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbprogram.CheckedChanged

    End Sub
End Class
