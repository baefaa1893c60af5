' Collects and validates the fields of a new wallet entry, then passes them to the stored
' procedure sp_insertwallet through enrcheck4 and reports the first cell of the returned table
' back to the user. On load, the bank combo box is filled from sp_getbank, with a blank first
' entry. The two date boxes show "ddMMyyyy" as placeholder text: the focus handlers clear it on
' entry and put it back when the box is left empty.
Imports System.Globalization
Imports System.Data.SqlClient

Public Class AddWallet

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Each check below shows one message and stops at the first failure, so nothing is sent
        ' until every rule passes.
        If Trim(trefno.Text) = "" Then
            MsgBox("Please enter the UNIQUE ref no")
            Exit Sub
        End If
        'validations
        If cmbmode.Text = "" Then
            MsgBox("Please select Mode")
            Exit Sub
        End If

        Dim u_insdate As String = ""

        ' Instrument number, instrument date and bank are only checked for non-CASH modes. For
        ' CASH they are passed through as typed, which may be empty.
        If cmbmode.Text <> "CASH" Then
            If tinsno.Text = "" Then
                MsgBox("Please enter instrument number")
                Exit Sub
            End If
            If tinsdate.Text <> "" Then
                Try
                    ' The date must be exactly eight digits, day then month then year. It is
                    ' rewritten as yyyy-MM-dd text for the VarChar(10) parameter. A blank box
                    ' leaves u_insdate as an empty string.
                    Dim x1 As DateTime = DateTime.ParseExact(Trim(tinsdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim dte As Date = Convert.ToDateTime(x1)
                    u_insdate = dte.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("Instrument Date Conversion Error.")
                    Exit Sub
                End Try
            End If

            If cmbbank.Text = "" Then
                MsgBox("Please select the Bank")
                Exit Sub
            End If
        End If
        ' The valid-till date is optional in every mode and is converted the same way as the
        ' instrument date.
        Dim u_vtill As String = ""
        If tvalid.Text <> "" Then
            Try
                Dim x1 As DateTime = DateTime.ParseExact(Trim(tvalid.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                Dim dte As Date = Convert.ToDateTime(x1)
                u_vtill = dte.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Validtill Date Conversion Error.")
                Exit Sub
            End Try

        End If
        ' IsNumeric alone accepts values such as "-5" or "0", so the second test rejects anything
        ' not above zero.
        If Not IsNumeric(tamount.Text) Then
            MsgBox("Invalid Amount")
            Exit Sub
        End If
        If Val(tamount.Text.ToString) <= 0 Then
            MsgBox("Invalid Amount")
            Exit Sub
        End If
        If cmbusedfor.Text = "" Then
            MsgBox("Please select usedfor")
            Exit Sub
        End If
        If cmbcat.Text = "" Then
            MsgBox("Please select the category")
            Exit Sub
        End If
        Dim ssql As String
        ssql = "sp_insertwallet"

        ' Declaring the array with 12 gives 13 slots, indexes 0 to 12. The parameters are matched
        ' to the procedure by name.
        Dim param(12) As SqlParameter
        param(0) = New SqlParameter("@user", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = DEFAULTUSER

        param(1) = New SqlParameter("@who", SqlDbType.VarChar, 500)
        param(1).Direction = ParameterDirection.Input
        ' An empty "who" field is sent as "*" rather than an empty string.
        If twho.Text = "" Then
            param(1).Value = "*"
        Else
            param(1).Value = twho.Text
        End If
        param(2) = New SqlParameter("@mode", SqlDbType.VarChar, 15)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = cmbmode.Text

        param(3) = New SqlParameter("@insno", SqlDbType.VarChar, 20)
        param(3).Direction = ParameterDirection.Input
        param(3).Value = tinsno.Text

        param(4) = New SqlParameter("@insdate", SqlDbType.VarChar, 10)
        param(4).Direction = ParameterDirection.Input
        param(4).Value = u_insdate

        param(5) = New SqlParameter("@drawn", SqlDbType.VarChar, 100)
        param(5).Direction = ParameterDirection.Input
        param(5).Value = cmbbank.Text

        param(6) = New SqlParameter("@amt", SqlDbType.Int)
        param(6).Direction = ParameterDirection.Input
        param(6).Value = Val(tamount.Text)

        param(7) = New SqlParameter("@vtill", SqlDbType.VarChar, 10)
        param(7).Direction = ParameterDirection.Input
        param(7).Value = u_vtill

        param(8) = New SqlParameter("@usedfor", SqlDbType.VarChar, 100)
        param(8).Direction = ParameterDirection.Input
        param(8).Value = cmbusedfor.Text

        param(9) = New SqlParameter("@centre", SqlDbType.VarChar, 10)
        param(9).Direction = ParameterDirection.Input
        param(9).Value = tcentre.Text


        param(10) = New SqlParameter("@acc", SqlDbType.VarChar, 50)
        param(10).Direction = ParameterDirection.Input
        param(10).Value = cmbcat.Text

        param(11) = New SqlParameter("@splfee", SqlDbType.Int)
        param(11).Direction = ParameterDirection.Input
        ' A blank special fee is sent as DBNull so the procedure receives NULL instead of zero.
        If Trim(tsplfee.Text) = "" Then
            param(11).Value = DBNull.Value
        Else
            param(11).Value = Val(tsplfee.Text)
        End If

        param(12) = New SqlParameter("@refno", SqlDbType.VarChar, 50)
        param(12).Direction = ParameterDirection.Input
        param(12).Value = Trim(trefno.Text)

        Dim ds As New DataSet
        Dim dt As New DataTable
        dt = enrcheck4(ssql, param)
        ' The first cell of the first row carries the outcome. Text containing "Error" anywhere is
        ' shown as is, and "Wallet Not Created" is reported as a duplicate reference number. Any
        ' other text is taken as the new wallet ID. If no rows come back, the form closes with no
        ' message.
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Exit Sub
            End If
            If dt.Rows(0)(0).ToString = "Wallet Not Created" Then
                MsgBox("The reference id " & Trim(trefno.Text.ToString) & " is already exist. Please check your ref.id")
                Exit Sub
            End If
            MsgBox("The wallet is created! Please note down the ID " & dt.Rows(0)(0).ToString)
        End If
        ' The form closes here without setting DialogResult, unlike the Cancel path.
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult to Cancel lets a caller that opened the form with ShowDialog tell a
        ' cancel from a completed save.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub tinsdate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tinsdate.GotFocus
        ' The text is cleared only while it still holds the placeholder, so a date the user
        ' already typed is kept.
        If tinsdate.Text.ToString = "ddMMyyyy" Then
            tinsdate.Text = ""
        End If

    End Sub

    Private Sub tinsdate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tinsdate.LostFocus
        ' Restoring the placeholder on an empty box keeps the expected format visible to the user.
        If tinsdate.Text.ToString = "" Then
            tinsdate.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub tinsdate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tinsdate.TextChanged

    End Sub

    Private Sub AddWallet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cmbbank.Items.Clear()

        Dim dt As New DataTable
        ' sp_getbank is expected to return bank names in its first column, one per row.
        Dim com As New SqlCommand("sp_getbank")
        com.CommandType = CommandType.StoredProcedure
        Dim da As New SqlDataAdapter(com)

        com.Connection = OpenConnection()
        Try
            da.Fill(dt)
            Dim i As Int16
            For i = 0 To dt.Rows.Count - 1
                cmbbank.Items.Add(dt.Rows(i)(0).ToString)
            Next
            ' The blank entry is inserted at index 0 after filling, so it appears above all the
            ' bank names.
            cmbbank.Items.Insert(0, "")
        Catch ex As Exception
            MsgBox("Error loading Bank")
        End Try
        ' The connection is closed after the Try block, so it is closed whether or not the fill
        ' failed and was caught.
        CloseConnection(com.Connection)
    End Sub

    Private Sub tvalid_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvalid.GotFocus
        ' This uses the same placeholder handling as tinsdate, applied to the valid-till box.
        If tvalid.Text.ToString = "ddMMyyyy" Then
            tvalid.Text = ""
        End If
    End Sub

    Private Sub tvalid_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvalid.LostFocus
        If tvalid.Text.ToString = "" Then
            tvalid.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub tvalid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvalid.TextChanged

    End Sub
End Class
