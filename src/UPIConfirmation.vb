''' <summary>
''' Records a UPI payment confirmation. On load, the account list is filled from a stored procedure.
''' On Proceed, the account, amount, date, sender UPI and reference number are sent to a second
''' procedure, and the first cell it returns is shown. The date box uses "ddMMyyyy" as placeholder
''' text. Leaving that box parses the entry into the shared field td, which is what Proceed sends,
''' so the box must be left after typing a date.
''' </summary>
Public Class UPIConfirmation
    ''' <summary>
    ''' Holds the Date default until a date parses, and ClearAll does not reset it, so it keeps the
    ''' last parsed date.
    ''' </summary>
    Dim td As Date
    Private Sub adjustscreen()
        Dim Screens() As Screen = Screen.AllScreens
        Dim height As Integer = Screens(0).Bounds.Height
        Dim width As Integer = Screens(0).Bounds.Width
        ' Sizes are fractions of the first screen's bounds; for example, a height of 1080 gives
        ' 32.4, stored as 32.
        Panel1.Height = height * 0.03
        Panel2.Height = height * 0.03
        Panel3.Width = width * 0.02
        Panel4.Width = width * 0.02

    End Sub

    Private Sub UPIConfirmation_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        adjustscreen()
        LoadAccounts()
    End Sub
    Private Sub LoadAccounts()
        txtNeftAcNo.Items.Clear()
        Dim dt1 As New DataTable
        dt1 = enrcheckT("sp_UPI_Get_Accountdetails")
        If dt1.Rows.Count > 0 Then
            For i As Integer = 0 To dt1.Rows.Count - 1
                txtNeftAcNo.Items.Add(dt1.Rows(i).Item(0).ToString)
            Next
        End If
    End Sub
    Private Sub cmdProceed_Click(sender As System.Object, e As System.EventArgs) Handles cmdProceed.Click

        Dim dt As DataTable
        Dim str As String = "Error"
        dt = New DataTable
        Dim pm As SqlClient.SqlParameter()
        ' The date check only rejects the placeholder text, and it uses And, so every condition is
        ' evaluated even after one fails.
        If Not String.IsNullOrEmpty(txtNeftAcNo.Text.ToString) And Not String.IsNullOrEmpty(txtAmt.Text.ToString) And Not txtDate.Text = "ddMMyyyy" And Not String.IsNullOrEmpty(txtSenderUPI.Text.ToString) And Not String.IsNullOrEmpty(txtTxnRefNo.Text.ToString) Then
            ReDim pm(4)
            pm(0) = New SqlClient.SqlParameter("@AccountNo", SqlDbType.VarChar, 50)
            pm(0).Direction = ParameterDirection.Input
            pm(0).Value = txtNeftAcNo.Text.ToString
            pm(1) = New SqlClient.SqlParameter("@Amount", SqlDbType.VarChar, 50)
            pm(1).Direction = ParameterDirection.Input
            pm(1).Value = txtAmt.Text.ToString
            pm(2) = New SqlClient.SqlParameter("@Dates", SqlDbType.VarChar, 50)
            pm(2).Direction = ParameterDirection.Input
            ' Sends td, not the box text; only txtDate_LostFocus sets td.
            pm(2).Value = td
            pm(3) = New SqlClient.SqlParameter("@SenderUPI", SqlDbType.VarChar, 50)
            pm(3).Direction = ParameterDirection.Input
            pm(3).Value = txtSenderUPI.Text.ToString
            pm(4) = New SqlClient.SqlParameter("@RefNo", SqlDbType.VarChar, 50)
            pm(4).Direction = ParameterDirection.Input
            pm(4).Value = txtTxnRefNo.Text.ToString
            dt = enrcheck("sp_InsertUPIConfirmation", pm)
            If dt.Rows.Count > 0 Then
                ' The first column of the first row is the message shown to the user.
                str = dt.Rows(0).Item(0).ToString
            Else
                str = "Not able to process your request"
            End If
        Else
            str = "All parameters are mandatory"
        End If
        MsgBox(str)
        ' The form is cleared after every attempt, including a failed mandatory-field check.
        ClearAll()
        txtNeftAcNo.Focus()
    End Sub

    Private Sub cmdClear_Click(sender As System.Object, e As System.EventArgs) Handles cmdClear.Click
        ClearAll()
    End Sub
    Private Sub ClearAll()
        txtNeftAcNo.Text = ""

        txtAmt.Text = ""

        ' This must match the placeholder compared in cmdProceed_Click and in both focus handlers.
        txtDate.Text = "ddMMyyyy"
        txtSenderUPI.Text = ""
        txtTxnRefNo.Text = ""

    End Sub

    Private Sub txtDate_GotFocus(sender As Object, e As System.EventArgs) Handles txtDate.GotFocus

        If txtDate.Text = "ddMMyyyy" Then
            txtDate.Text = ""
        End If
    End Sub

    Private Sub txtDate_LostFocus(sender As Object, e As System.EventArgs) Handles txtDate.LostFocus
        If txtDate.Text = "" Then
            txtDate.Text = "ddMMyyyy"
        End If
        ' Text already reformatted below carries hyphens and is read back against dd-MM-yyyy;
        ' text that is not a valid date returns the box to the placeholder.
        If txtDate.Text <> "ddMMyyyy" Then

            Dim myDate As Date
            ' Both the compact and hyphenated forms are accepted; for example, "05032024" parses
            ' to 5 March 2024.
            If Not Date.TryParseExact(Trim(txtDate.Text), New String() {"ddMMyyyy", "dd-MM-yyyy"}, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, myDate) Then
                txtDate.Text = "ddMMyyyy"
                Exit Sub
            End If

            ' The formatted text is converted back to a Date on assignment, so td holds the date
            ' itself.
            td = Convert.ToDateTime(myDate).ToString("yyyy-MM-dd")

            Dim s As String = Convert.ToDateTime(myDate).ToString("dd-MM-yyyy")
            ' The box now shows "05-03-2024", which the second format reads back on the next focus
            ' loss.
            txtDate.Text = s
        End If
    End Sub
End Class
