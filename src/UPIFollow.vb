' A form that sizes four edge panels from the first screen's resolution on load, and on Proceed
' sends three text box values as parameters of sp_UPIMapping through enrcheck, then shows the
' first cell of the first returned row or a fixed message.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.Data
Public Class UPIFollow
    Private Sub adjustscreen()
        Dim arrScreens() As Screen
        arrScreens = Screen.AllScreens
        Dim iheight, iwidth As Integer
        ' Only the first entry of AllScreens is read, so a 1920x1080 screen gives top and bottom
        ' panels 32 pixels high and side panels 38 pixels wide.
        iheight = arrScreens(0).Bounds.Height '@ check resolution here
        iwidth = arrScreens(0).Bounds.Width
        Panel1.Height = iheight * 0.03
        Panel2.Height = iheight * 0.03
        Panel3.Width = iwidth * 0.02
        Panel4.Width = iwidth * 0.02
    End Sub

    Private Sub UPIFollow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustscreen()
    End Sub

    Private Sub cmdProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProceed.Click
        Dim msg As String = "Error"
        Dim dt As New DataTable
        ' And evaluates all three checks, and text made only of spaces still counts as filled in.
        If Not String.IsNullOrEmpty(txtSenderUPI.Text.ToString()) And Not String.IsNullOrEmpty(txtTxnRefNo.Text.ToString()) And Not String.IsNullOrEmpty(txtNeftAcNo.Text.ToString()) Then
            ' The upper bound is 2, so this array holds three parameters.
            Dim param(2) As SqlParameter
            param(0) = New SqlParameter("@SenderUPI", SqlDbType.VarChar, 50)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = txtSenderUPI.Text.ToString()
            param(1) = New SqlParameter("@TxnRefNo", SqlDbType.VarChar, 50)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = txtTxnRefNo.Text.ToString()
            param(2) = New SqlParameter("@NeftAcNo", SqlDbType.VarChar, 50)
            param(2).Direction = ParameterDirection.Input
            param(2).Value = txtNeftAcNo.Text.ToString()
            dt = enrcheck("sp_UPIMapping", param)
            If dt.Rows.Count > 0 Then
                msg = dt.Rows(0)(0).ToString
            Else
                msg = "Not able to process your request"
            End If
        Else
            msg = "All parameters are mandatory"
        End If
        ' The message box is modal, so the fields are cleared only after it closes, and they are
        ' cleared on every outcome, including a failed check.
        MsgBox(msg)
        txtSenderUPI.Text = ""
        txtTxnRefNo.Text = ""
        txtNeftAcNo.Text = ""
        txtSenderUPI.Focus()
    End Sub
End Class
