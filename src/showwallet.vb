''' <summary>
''' Dialog whose OK handler copies text from its boxes, plus the fixed labels "Wallet" and "Local",
''' into columns 5 to 10 of row global1.REPORTNUMBER of the grid global1.dg and then closes. Cancel
''' closes without writing.
''' </summary>
Public Class showwallet
    Private Sub showwallet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If feecalc5.wcode <> "" Then

        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click


        Try
            With global1.dg
                ' Parsed with the current culture before any column is written; if parsing fails,
                ' the Catch reports it and leaves the dialog open.
                Dim insdate As String = Convert.ToDateTime(tinsdate.Text).ToString("yyyy-MM-dd")
                ' The row index comes from global1.REPORTNUMBER, so it must name an existing grid
                ' row before OK is pressed.
                .Item(5, global1.REPORTNUMBER).Value = treq.Text
                .Item(6, global1.REPORTNUMBER).Value = "Wallet"
                .Item(7, global1.REPORTNUMBER).Value = insdate
                .Item(8, global1.REPORTNUMBER).Value = twc.Text
                .Item(10, global1.REPORTNUMBER).Value = "Local"

                ' Only the exact uppercase text "CASH" clears column 9. Any other mode, including
                ' "cash" or blank, writes the bank text.
                If tmode.Text = "CASH" Then
                    .Item(9, global1.REPORTNUMBER).Value = ""
                Else
                    .Item(9, global1.REPORTNUMBER).Value = tbank.Text.ToString
                End If
                ' An exception from an earlier write skips this Close, leaving the dialog open
                ' with some columns possibly already changed.
                Me.Close()
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
