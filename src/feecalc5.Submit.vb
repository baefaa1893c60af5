' Submits the fee-collection grid dgschol1 for the current registration. The Button2 handler first
' reconciles the amount due with the amount collected and records the result through
' updatefeecalct4. It then checks the grid rows and instrument numbers, and saves according to
' current_screen. On the create and dues screens, stored payments are deleted and saved again,
' with wallet rows charged afterwards through updatewallet. On the edit screen, payments are
' updated row by row with updatepaymentsn and the grid is reloaded with refreshdgschol1.
' Button2_Click and updatewallet read column 5 as amount, 6 as mode and 8 as instrument number or
' wallet code.
Imports System.Data.SqlClient
Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        lstat3.Text = "Total amount collected " & findsum(dgschol1, 5)
        Dim a, b As Double
        ' Val reads the number left after the prefix is removed, and gives 0 if no number follows,
        ' so a blank label counts as zero due.
        a = Val(Replace(lstat2.Text, "Total amount to be collected ", ""))
        b = Val(Replace(lstat3.Text, "Total amount collected ", ""))
        Dim msgstr As String
        Dim textbox As String
        msgstr = ""
        textbox = ""
        ' An exact match on a plan that needs no approval or confirmation is recorded with mode 1.
        ' This status update happens before any of the row checks below, and a later failed check
        ' does not undo it.
        If (a = b And current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL") Then
            textbox = updatefeecalct4("", 1)
        Else
            ' A difference of up to 10 either way is accepted as a match. For example, a=5000 and
            ' b=4992 takes this branch, while b=4989 does not.
            If (a > b And a <= b + 10) Then
                textbox = updatefeecalct4("", 1)
            ElseIf (a < b And a >= b - 10) Then
                textbox = updatefeecalct4("", 1)
            ElseIf (a = b And (current_exitplancode = "APPROVAL" Or current_exitplancode = "OPTIONAL")) Then
                textbox = updatefeecalct4("", 2)
            Else
                ' Every earlier branch catches equal totals and differences of 10 or less, so this
                ' point is reached only when the totals differ by more than 10.
                If (a <> b) Then
                    Dim dueamt As Integer
                    dueamt = 0
                    ' dueamt adds the column 1 amounts of rows whose column 13 is filled. These
                    ' are the dues that may be left uncollected under an exit option.
                    For i As Short = 0 To dgschol1.RowCount - 1
                        If (dgschol1.Item(13, i).Value.ToString() <> "") Then
                            dueamt += dgschol1.Item(1, i).Value
                        End If

                    Next
                    ' The shortfall must equal exactly those dues. For example, a=12000 with
                    ' dueamt=4000 requires b=8000; any other b ends with "Dues and Payments
                    ' mismatch".
                    If ((a - dueamt) = b) Then
                        If (current_exitplancode = "YES") Then
                            MsgBox("The selected feeplan does not have exit option. Please collecte all the instruments.")
                            Exit Sub
                        ElseIf (current_exitplancode = "APPROVAL") Then
                            Dim msg, msgstr2 As String
                            msg = InputBox("To avail exit option, approval is required. Do you want to request for exit option?(YES/NO)", "APPROVAL")
                            If UCase(Trim(msg)) = "YES" Then
                                ' "XIT," is appended only once, so repeated submits do not add it
                                ' to e_exception again.
                                If InStr(e_exception, "XIT") = 0 Then
                                    e_exception = e_exception & "XIT,"
                                End If
                                ' Mode 3 records the exit request. A return of "E" stops the
                                ' submit before any validation or save.
                                msgstr2 = updatefeecalct4("XIT", 3)
                                If msgstr2 = "E" Then
                                    MsgBox("Error in updating Exit option status. Please do not proceed further.")
                                    Exit Sub
                                End If
                            Else
                                MsgBox("Without approval can not proceed further.")
                                Exit Sub
                            End If
                        ElseIf (current_exitplancode = "OPTIONAL") Then
                            Dim msg, msgstr2 As String
                            msg = InputBox("It seems you are going to collect partial fee. Please confirm.(YES/NO)", "PARTIAL")
                            If UCase(Trim(msg)) = "YES" Then
                                msgstr2 = updatefeecalct4("", 3)
                                If msgstr2 = "E" Then
                                    MsgBox("Error in updating Exit option status. Please do not proceed further.")
                                    Exit Sub
                                End If
                            Else
                                MsgBox("Now modify your collection details and submit it again.")
                                Exit Sub
                            End If
                        Else
                            MsgBox("Dues and Payments mismatch")
                            Exit Sub
                        End If
                    Else
                        MsgBox("Dues and Payments mismatch")
                        Exit Sub
                    End If
                End If

            End If
        End If
        ' The completeness check runs only for plans other than APPROVAL and OPTIONAL. Wallet rows
        ' are excused because their instrument fields stay empty.
        If (current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL") Then
            For i As Integer = 0 To dgschol1.RowCount - 1
                For j As Integer = 5 To 10
                    If (dgschol1.Item(j, i).Value = Nothing And dgschol1.Item(6, i).Value <> "Wallet") Then
                        ' The grid indices are zero-based, so the message adds 1 to show row and
                        ' column numbers as the user sees them.
                        MsgBox("Please fill row " & i + 1 & " and column " & j + 1)
                        Exit Sub
                    End If
                Next
            Next
        End If
        msgstr = ""
        ' checkvalidity signals success by returning "0"; any other text is shown as the error.
        msgstr = checkvalidity()
        If msgstr <> "0" Then
            MsgBox(msgstr)
            Exit Sub
        End If
        msgstr = checkvalidity2()
        ' The string result is compared with whole-number cases. Codes 1 to 5 each stop with their
        ' message, while 0 or any unlisted value lets the submit continue.
        Select Case msgstr
            Case 0
            Case 1
                MsgBox("DD/CDC can't be for future date.")
                Exit Sub
            Case 2
                MsgBox("DD/CDC can't be older than 60 days.")
                Exit Sub
            Case 3
                MsgBox("PDC can't be for older date.")
                Exit Sub
            Case 4
                MsgBox("PDC can't be prior than 4 years.")
                Exit Sub
            Case 5
                MsgBox("Mode is not recognisable.")
                Exit Sub
        End Select
        If (current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL") Then
            ' Every pair of rows (i, j) with j after i is compared on instrument number. Answering
            ' YES moves on to the next j only, so each duplicate pair asks again. Any other answer
            ' cancels the whole submit.
            For i As Integer = 0 To dgschol1.Rows.Count - 2
                For j As Integer = i + 1 To dgschol1.Rows.Count - 1
                    If (dgschol1.Item(8, i).Value = dgschol1.Item(8, j).Value And dgschol1.Item(6, i).Value <> "Wallet") Then
                        Dim ans As String
                        ans = InputBox("The Instrument Number is already found. Do you want to Continue", "Suspected Duplicate")
                        If UCase(Trim(ans)) = "YES" Then
                            Continue For
                        Else
                            Exit Sub
                        End If
                    End If
                Next
            Next
        Else
            ' For APPROVAL and OPTIONAL plans, wallet rows are not excluded. Instead, rows with an
            ' empty or DBNull instrument number are skipped, so blank numbers are never reported
            ' as duplicates.
            For i As Integer = 0 To dgschol1.Rows.Count - 2
                For j As Integer = i + 1 To dgschol1.Rows.Count - 1
                    If Not IsDBNull(dgschol1.Item(8, i).Value) AndAlso Not String.IsNullOrEmpty(dgschol1.Item(8, i).Value) Then
                        If Not IsDBNull(dgschol1.Item(8, j).Value) AndAlso (dgschol1.Item(8, i).Value = dgschol1.Item(8, j).Value) Then
                            Dim ans As String
                            ans = InputBox("The Instrument Number is already found. Do you want to Continue", "Suspected Duplicate")
                            If UCase(Trim(ans)) = "YES" Then
                                Continue For
                            Else
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            Next
        End If
        If current_screen = "Createfeecalc5" Or current_screen = "CollectDues" Then
            Try
                ' Stored payments for this key are deleted before the save. Its error is shown and
                ' stops the save.
                deletepaymentsn()
                Dim temp1 As String
                temp1 = savepaymentsn()
                If (temp1 <> "") Then
                    MsgBox(temp1)
                    Exit Sub
                Else
                    If current_screen = "CollectDues" Then
                        ' After a successful dues collection, every button including Button2 is
                        ' disabled, so the same dues cannot be submitted twice from this form.
                        Button2.Enabled = False
                        Button1.Enabled = False
                        Button3.Enabled = False
                        Button4.Enabled = False
                        Button5.Enabled = False
                        ' The three procedures below all take @regno as current_eno and run in
                        ' this order: instrument ids, receipt ids, then copying the payments.
                        ' Their returned tables are not read.
                        Dim parameters As SqlParameter() = {New SqlParameter("@regno", SqlDbType.VarChar, 50)}
                        parameters(0).Direction = ParameterDirection.Input
                        parameters(0).Value = current_eno
                        Dim objds1 As New DataTable
                        objds1 = enrcheck("[sp_generateinsid]", parameters)
                        If (objds1.Rows.Count > 0) Then
                        End If
                        Dim parameters1 As SqlParameter() = {New SqlParameter("@regno", SqlDbType.VarChar, 50)}
                        parameters1(0).Direction = ParameterDirection.Input
                        parameters1(0).Value = current_eno
                        Dim objds2 As New DataTable
                        objds2 = enrcheck("[sp_generatereceiptid]", parameters1)
                        If (objds2.Rows.Count > 0) Then
                        End If
                        Dim parameters2 As SqlParameter() = {New SqlParameter("@regno", SqlDbType.VarChar, 50)}
                        parameters2(0).Direction = ParameterDirection.Input
                        parameters2(0).Value = current_eno
                        Dim objds6 As New DataTable
                        objds6 = enrcheck("[sp_copypaymentsCD]", parameters2)
                        If (objds6.Rows.Count > 0) Then
                        End If
                    Else
                        ' On the create screen the other buttons are re-enabled, while Button2
                        ' keeps whatever state it had.
                        Button1.Enabled = True
                        Button3.Enabled = True
                        Button4.Enabled = True
                        Button5.Enabled = True
                    End If
                End If
                ' Wallet balances are charged only after the payments are saved. A wallet failure
                ' stops before the success message, but the saved payments remain.
                If (wcode <> "") Then
                    Dim xx As String
                    xx = updatewallet()
                    If (xx = "Error") Then
                        MsgBox("Error in Updating Wallet details. Raise a ticket with Walletcode and Regno")
                        Exit Sub
                    End If
                End If
                MsgBox("Successfully submitted.")
            Catch ex As Exception
                ' Exceptions from any step end up here, including the ones raised by
                ' deletepaymentsn. In that case the user sees the procedure's error first and then
                ' this message.
                MsgBox("Error in submission")
                Exit Sub
            End Try
        ElseIf current_screen = "Editfeecalc5" Then
            Try
                ' updatepaymentsn throws at the first row whose procedure reports an error. Rows
                ' already updated stay changed, and the grid reload and button re-enabling are
                ' skipped.
                updatepaymentsn()
                refreshdgschol1()
                Button1.Enabled = True
                Button3.Enabled = True
                Button4.Enabled = True
                Button5.Enabled = True
                MsgBox("Successfully re-submitted.")
            Catch ex As Exception
                MsgBox("Error in submission")
                Exit Sub
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Each grid row with mode "Wallet" runs sp_updatewalletusedE on its own connection. Any failed
    ''' row makes the result "Error", and later rows are still processed. "" means every call
    ''' succeeded or there were no wallet rows.
    ''' </summary>
    Private Function updatewallet() As String
        updatewallet = ""
        For i As Integer = 0 To dgschol1.RowCount - 1
            If (dgschol1.Item(6, i).Value = "Wallet") Then
                Dim dstat2 As New DataTable
                Dim parameters As SqlParameter
                Dim parameters1 As SqlParameter
                Dim parameters2 As SqlParameter
                Dim parameters3 As SqlParameter
                Dim sqlcmd As New SqlCommand("sp_updatewalletusedE")
                Dim sqladp As SqlDataAdapter
                sqlcmd.CommandType = CommandType.StoredProcedure
                sqlcmd.Parameters.Clear()
                parameters3 = New SqlParameter("@wcode", SqlDbType.NVarChar, 50)
                parameters3.Direction = ParameterDirection.Input
                ' For wallet rows, column 8 holds the wallet code instead of an instrument number.
                parameters3.Value = dgschol1.Item(8, i).Value
                sqlcmd.Parameters.Add(parameters3)
                parameters2 = New SqlParameter("@amt", SqlDbType.BigInt)
                parameters2.Direction = ParameterDirection.Input
                ' Int rounds toward negative infinity, so an amount of 1500.75 is sent as 1500.
                parameters2.Value = Int(dgschol1.Item(5, i).Value)
                sqlcmd.Parameters.Add(parameters2)
                parameters = New SqlParameter("@code", SqlDbType.VarChar, 30)
                parameters.Direction = ParameterDirection.Input
                parameters.Value = current_regno
                sqlcmd.Parameters.Add(parameters)
                parameters1 = New SqlParameter("@user", SqlDbType.VarChar, 30)
                parameters1.Direction = ParameterDirection.Input
                parameters1.Value = DEFAULTUSER
                sqlcmd.Parameters.Add(parameters1)
                sqladp = New SqlDataAdapter(sqlcmd)
                sqlcmd.Connection = OpenConnection4()
                ' A failed Fill is caught here, so the connection is closed below whether or not
                ' the call worked.
                Try
                    sqladp.Fill(dstat2)
                Catch ex As Exception
                    updatewallet = "Error"
                End Try
                CloseConnection(sqlcmd.Connection)
            End If
        Next
    End Function
    ''' <summary>
    ''' Each row of the edit grid is sent to sp_Eupdatepaymentsn. This grid uses the column layout
    ''' returned by sp_Egetpaymentsn: 0 insid, 1 eno, 2 mode, 3 insno and 5 drawn. Column 4 is not
    ''' sent.
    ''' </summary>
    Private Sub updatepaymentsn()
        For i As Integer = 0 To dgschol1.RowCount - 1
            Dim parameter(4) As SqlParameter
            parameter(0) = New SqlParameter("@insid", SqlDbType.NVarChar, 100)
            parameter(0).Direction = ParameterDirection.Input
            parameter(0).Value = dgschol1.Item(0, i).Value
            parameter(1) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
            parameter(1).Direction = ParameterDirection.Input
            parameter(1).Value = dgschol1.Item(1, i).Value
            parameter(2) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
            parameter(2).Direction = ParameterDirection.Input
            ' Empty cells are sent as DBNull so that the procedure receives SQL NULL rather than
            ' an empty string.
            If dgschol1.Item(2, i).Value.ToString() = "" Then
                parameter(2).Value = DBNull.Value
            Else
                parameter(2).Value = dgschol1.Item(2, i).Value
            End If
            parameter(3) = New SqlParameter("@insno", SqlDbType.VarChar, 10)
            parameter(3).Direction = ParameterDirection.Input
            If dgschol1.Item(3, i).Value.ToString() = "" Then
                parameter(3).Value = DBNull.Value
            Else
                parameter(3).Value = dgschol1.Item(3, i).Value
            End If
            parameter(4) = New SqlParameter("@drawn", SqlDbType.VarChar, 200)
            parameter(4).Direction = ParameterDirection.Input
            If dgschol1.Item(5, i).Value.ToString() = "" Then
                parameter(4).Value = DBNull.Value
            Else
                parameter(4).Value = dgschol1.Item(5, i).Value
            End If
            Dim obds As New DataTable
            obds = enrcheck("sp_Eupdatepaymentsn", parameter)
            If (obds.Rows.Count > 0) Then
                ' The procedures report failure by returning a first cell that contains "Error".
                ' That text is shown here and then thrown, so the caller's handler also runs.
                If InStr(obds.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(obds.Rows(0).Item(0).ToString)
                    Throw New Exception(obds.Rows(0).Item(0).ToString)
                End If
            End If
        Next
    End Sub
    Private Sub refreshdgschol1()
        Dim parameter(0) As SqlParameter
        parameter(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        parameter(0).Direction = ParameterDirection.Input
        parameter(0).Value = current_regno
        ' Clearing the source first means that if the procedure returns no rows, the grid is left
        ' empty.
        dgschol1.DataSource = Nothing
        dgschol1.Refresh()
        Dim objds As New DataTable
        objds = enrcheck("sp_Egetpaymentsn", parameter)
        If (objds.Rows.Count > 0) Then
            dgschol1.DataSource = objds
            dgschol1.Refresh()
            ' Insno and the sixth column are made editable only after binding, because these
            ' columns belong to the newly bound table.
            dgschol1.Columns(3).ReadOnly = False
            dgschol1.Columns(6).ReadOnly = False
        End If
    End Sub
    Private Sub deletepaymentsn()
        Dim parameter(0) As SqlParameter
        parameter(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        parameter(0).Direction = ParameterDirection.Input
        ' Stored payments are keyed by current_eno on the dues screen and by current_regno
        ' otherwise. This matches the key used by the procedures that run after the save.
        If current_screen = "CollectDues" Then
            parameter(0).Value = current_eno
        Else
            parameter(0).Value = current_regno
        End If
        Dim objds As New DataTable
        objds = enrcheck("sp_deletepaymentsn", parameter)
        If (objds.Rows.Count > 0) Then
            If InStr(objds.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(objds.Rows(0).Item(0).ToString)
                Throw New Exception(objds.Rows(0).Item(0).ToString)
            End If
        End If
    End Sub
End Class
