Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The E Contract of enrolment enn, built by the approval screen's own createEcontract.
    ''' </summary>
    Private Sub createEcontract(ByVal enn)
        Using f As New enrapp
            f.createEcontract(enn)
        End Using
    End Sub

End Class
