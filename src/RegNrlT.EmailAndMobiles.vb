' Handles the email and mobile fields of the registration form. btnEMail_Click checks the
' preferred email box and four identifying boxes, then passes them with the findfy() year to
' procedure SR_P7 through enrcheckR and reports the result held in the first returned cell. The
' mobile boxes share a placeholder scheme: "Mobile" is cleared on focus and restored when a box is
' left blank, txtFMob filters key presses to digits, and txtSMN is checked for ten digits when it
' loses focus.
Imports System
Imports System.Data
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Partial Public Class RegNrlT
    Inherits System.Windows.Forms.Form

#Region "Email Preview Added"

    Private Sub btnEMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEMail.Click
        ' A box still showing the "Preferred eMailID" placeholder is rejected just like an empty
        ' one.
        If String.IsNullOrEmpty(txtPrefMail.Text.ToString) = True Or txtPrefMail.Text.ToString.Contains("Preferred eMailID") = True Then
            MsgBox("Invalid EMail ID. Unable to send EMail. ")
            Exit Sub
        End If

        ' If any of the four identifying boxes is empty, no database call is made and the final
        ' else branch reports invalid input.
        If String.IsNullOrEmpty(txtRegNo.Text.ToString) = False And String.IsNullOrEmpty(txtInvoiceNo.Text.ToString) = False And String.IsNullOrEmpty(txtCls.Text.ToString) = False And String.IsNullOrEmpty(txtRegID.Text.ToString) = False Then

            ' A bound of 4 gives five slots, one for each procedure parameter, each sent as
            ' NVarChar(20).
            Dim strPRMT(4) As SqlParameter
            strPRMT(0) = New SqlParameter("@rno", SqlDbType.NVarChar, 20)
            strPRMT(0).Direction = ParameterDirection.Input
            strPRMT(0).Value = txtRegNo.Text.ToString

            strPRMT(1) = New SqlParameter("@invoiceno", SqlDbType.NVarChar, 20)
            strPRMT(1).Direction = ParameterDirection.Input
            strPRMT(1).Value = txtInvoiceNo.Text.ToString

            strPRMT(2) = New SqlParameter("@CurrentClass", SqlDbType.NVarChar, 20)
            strPRMT(2).Direction = ParameterDirection.Input
            strPRMT(2).Value = txtCls.Text.ToString

            strPRMT(3) = New SqlParameter("@CYear", SqlDbType.NVarChar, 20)
            strPRMT(3).Direction = ParameterDirection.Input
            strPRMT(3).Value = findfy()

            strPRMT(4) = New SqlParameter("@RegID", SqlDbType.NVarChar, 20)
            strPRMT(4).Direction = ParameterDirection.Input
            strPRMT(4).Value = txtRegID.Text.ToString

            Dim DT As New DataTable

            DT = enrcheckR("SR_P7", strPRMT)

            ' The procedure answers through the first cell of the first row: empty or "NA" means
            ' the inputs were not accepted, text containing "error" in any letter case means the
            ' send failed, and anything else counts as sent.
            If String.IsNullOrEmpty(DT.Rows(0)(0).ToString) = False And DT.Rows(0)(0).ToString <> "NA" Then
                If DT.Rows(0)(0).ToString.ToUpper.Contains("ERROR") Then
                    MsgBox("Unable to send EMail.")
                Else
                    MsgBox("EMail has been sent.")
                End If
            Else
                MsgBox("Invalid input parameters, unable to send EMail.")
            End If
        Else
            MsgBox("Input parameters are not valid, unable to send EMail.")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Focus clears only the exact placeholder, so a number already typed is left as it is.
    ''' </summary>
    Private Sub txtSMN_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSMN.GotFocus
        If (Trim(txtSMN.Text) = "Mobile") Then
            txtSMN.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' MaxLength caps the box at ten characters. Top-row digit key codes map through Chr to
    ''' '0'-'9'; numpad digits need their own range because Chr of their codes is not a digit.
    ''' </summary>
    Private Sub txtFMob_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFMob.KeyDown
        txtFMob.MaxLength = 10
        If Not IsNumeric(Chr(e.KeyCode)) And e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete And (e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtFMob_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFMob.GotFocus
        If (Trim(txtFMob.Text) = "Mobile") Then
            txtFMob.Text = ""
        End If
    End Sub

    Private Sub txtMMob_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMMob.GotFocus
        If (Trim(txtMMob.Text) = "Mobile") Then
            txtMMob.Text = ""
        End If
    End Sub

    Private Sub txtMMob_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMMob.LostFocus
        If (Trim(txtMMob.Text) = "") Then
            txtMMob.Text = "Mobile"
        End If
    End Sub

    Private Sub txtSMN_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSMN.LostFocus
        If (Trim(txtSMN.Text) = "") Then
            txtSMN.Text = "Mobile"
        ElseIf (Trim(txtSMN.Text) <> "" And txtSMN.Text <> "Mobile") Then
            If IsNumeric(Trim(txtSMN.Text)) = False Or Trim(txtSMN.Text).Length <> 10 Then
                MsgBox("Invalid candidate mobile number")
                txtSMN.Focus()
            End If
        End If
    End Sub

    Private Sub txtFMob_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFMob.LostFocus
        If (Trim(txtFMob.Text) = "") Then
            txtFMob.Text = "Mobile"
        End If
    End Sub

    Private Sub txtFFN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFFN.TextChanged

    End Sub

End Class
