''' <summary>
''' Card payment of a registration fee: shows the payment ID (CardID) the registration screen
''' created, and takes the approval reference printed on the card terminal's slip. O.K hands it
''' back as CardResp, which the registration stores as the instrument number of the CARD payment.
''' </summary>
Public Class CardPayment

    Private Sub CardPayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lcardid.Text = CardID
        tresp.Text = ""
        CardResp = ""
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Trim(tresp.Text) = "" Then
            MsgBox("Please enter the approval reference of the card payment.")
            Exit Sub
        End If
        CardResp = Trim(tresp.Text)
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CardResp = ""
        Me.Close()
    End Sub

End Class
