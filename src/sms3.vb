''' <summary>
''' Swaps four caption labels to match whichever of rbreg or rbenr is checked, and on load fills tay
''' with a year that starts in April.
''' </summary>
Public Class SMS3

    Private Sub rbreg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbreg.CheckedChanged

        If rbreg.Checked = True Then
            Me.Label3.Text = "Registered AY"
            Me.Label4.Text = "Programcode Regd"
            Me.Label5.Text = "Studycentre Opted"
            Me.Label1.Text = "Result Category"
        Else
            ' Unchecking blanks all four captions.
            Me.Label3.Text = ""
            Me.Label4.Text = ""
            Me.Label5.Text = ""
            Me.Label1.Text = ""
        End If

    End Sub

    Private Sub rbenr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbenr.CheckedChanged

        If rbenr.Checked = True Then
            Me.Label3.Text = "Enrolled AY"
            Me.Label4.Text = "Programcode Enr."
            Me.Label5.Text = "Studycentre Enr."
            ' Label1 stays blank because only the registered choice has a result category caption.
            Me.Label1.Text = ""
        Else
            Me.Label3.Text = ""
            Me.Label4.Text = ""
            Me.Label5.Text = ""
            Me.Label1.Text = ""
        End If

    End Sub

    Private Sub SMS3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' VB converts "04" to the number 4, so months 4 to 12 keep the current year, while month 3
        ' gives the year before.
        If Month(Today) >= "04" And Month(Today) <= 12 Then
            Me.tay.Text = Year(Today)
        Else
            Me.tay.Text = Year(DateAdd(DateInterval.Year, -1, Today))
        End If
    End Sub
End Class
