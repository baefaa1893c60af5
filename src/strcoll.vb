' Records a payment instrument for the entry number in current_eno. On load, stored procedures
' fill the company and bank lists. Choosing a radio button and then leaving the company box looks
' up an outstanding balance into tbal. The save button checks the form and the amount against that
' balance. savepaymentsn then checks the fields again and runs a delete procedure followed by an
' insert procedure. A database result counts as a failure whenever its first cell contains
' "Error".
Imports System.Data.SqlClient
Public Class strcoll

    Private Sub strcoll_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim CMD As SqlCommand
        Dim da As SqlDataAdapter
        Dim dt As DataTable
        Dim prm(0) As SqlParameter
        prm(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        prm(0).Direction = ParameterDirection.Input
        prm(0).Value = current_eno
        dt = New DataTable
        ' If the first cell contains "Error", the message is shown and the method exits, so the
        ' bank list is never loaded.
        dt = enrcheck("spn_strcomp", prm)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString())
                Exit Sub
            Else
                ccompany.Items.Clear()
                For i = 0 To dt.Rows.Count - 1
                    ccompany.Items.Add(dt.Rows(i)(0).ToString)
                Next
            End If
        End If
        CMD = New SqlCommand("sp_getbank")
        CMD.CommandType = CommandType.StoredProcedure
        da = New SqlDataAdapter(CMD)
        ' The connection is attached after the adapter is built, which works because Fill reads
        ' CMD.Connection at call time.
        CMD.Connection = OpenConnection()
        dt = New DataTable
        Try
            da.Fill(dt)
        Catch ex As Exception
            ' A failed Fill becomes a one-column table with an "Error ..." row, so the check below
            ' reports it. The catch does not rethrow, so the connection is still closed.
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " + ex.ToString())
        End Try
        CloseConnection(CMD.Connection)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString())
                Exit Sub
            Else
                cbank.Items.Clear()
                For i = 0 To dt.Rows.Count - 1
                    cbank.Items.Add(dt.Rows(i)(0).ToString)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the form on screen, then saves through savepaymentsn. A non-empty date that fails to
    ''' parse stops the click before any other check.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim msg As String
        Dim sdate As String = ""
        If tdate.Text <> "" Then
            Try
                ' The ddMMyyyy pattern needs exactly eight digits with the day first. Text in any
                ' other shape throws and lands in the catch.
                Dim tidate As DateTime = DateTime.ParseExact(Trim(tdate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim mydate As DateTime = Convert.ToDateTime(tidate)
                sdate = mydate.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("From Date Conversion Error.")
                Exit Sub
            End Try
        End If
        ' The checks run in order, and only the first missing field is reported.
        If cmode.Text = "" Then
            MsgBox("Please select the mode")
        ElseIf cbank.Text = "" Then
            MsgBox("Please select the Bank")
        ElseIf tinsno.Text = "" Then
            MsgBox("Please enter Instrument number")
        Else
            If tamt.Text <> "" Then
                ' An amount within 10 of the balance, inclusive, is accepted. For a balance of
                ' 1000, amounts from 990 to 1010 pass and 1011 fails. An empty balance reads as 0
                ' through Val. Any amount outside the band differs from the balance, so the ElseIf
                ' rejects it.
                If Val(Trim(tamt.Text)) <= Val(tbal.Text) + 10 And Val(Trim(tamt.Text)) >= Val(tbal.Text) - 10 Then

                ElseIf Val(Trim(tamt.Text)) > Val(tbal.Text) Or Val(Trim(tamt.Text)) < Val(tbal.Text) Then
                    MsgBox("Balance and Collection Mismatch")
                    Exit Sub
                End If
            Else
                MsgBox("Please enter the amount to collect")
                Exit Sub
            End If

            ' An empty string means the save succeeded. Button2 is then disabled so the same
            ' instrument cannot be submitted twice from this form.
            msg = savepaymentsn()
            If msg <> "" Then
                MsgBox(msg)
            Else
                Button2.Enabled = False
                MsgBox("Please go to view -> details of -> Tax collection Ack to view receipt.")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Returns "" on success or a message text. Each failing check overwrites msg, so the last
    ''' failing check wins. With both mode and amount empty, the result is "Please enter the
    ''' amount". The database writes run only while msg is empty.
    ''' </summary>
    Private Function savepaymentsn() As String
        Dim msg As String = ""
        Dim sdate As String = ""
        Dim ck As DataTable
        Dim pp(0) As SqlParameter
        Dim dt As DataTable
        Dim pr(10) As SqlParameter
        If tdate.Text <> "" Then
            Try
                Dim tidate As DateTime = DateTime.ParseExact(Trim(tdate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim mydate As DateTime = Convert.ToDateTime(tidate)
                sdate = mydate.ToString("yyyy-MM-dd")
                ' This 60-day message can still be overwritten by the lookup results below or by
                ' the field checks further on.
                If DateDiff(DateInterval.Day, tidate, Today) > 60 Then
                    msg = "Instrument can't be older than 60 days"
                End If

                pp(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                pp(0).Direction = ParameterDirection.Input
                pp(0).Value = current_eno
                ck = New DataTable
                ' The first cell of the result is parsed as a date. If it does not parse, the
                ' catch replaces msg with the conversion error.
                ck = enrcheck("spn_getlastdt", pp)
                If ck.Rows.Count > 0 Then
                    If InStr(ck.Rows(0)(0).ToString(), "Error") > 0 Then
                        msg = ck.Rows(0)(0).ToString()
                    Else
                        ' A negative difference means the instrument date falls after the returned
                        ' date. That date is rejected only when it is also after today.
                        If DateDiff(DateInterval.Day, tidate, Convert.ToDateTime(ck.Rows(0)(0).ToString())) < 0 Then
                            If DateDiff(DateInterval.Day, tidate, Today) < 0 Then
                                msg = "Instrument date can't beyond final duedate or today."
                            End If

                        End If
                    End If
                End If
            Catch ex As Exception
                ' Any exception in the block lands here, including one from the lookup or from
                ' converting its returned date.
                msg = "Start Date Conversion Error."
            End Try
        Else
            msg = "Please enter Instrument Date"
        End If

        ' These field checks run even after a date failure and replace its message.
        If Trim(cmode.Text) = "" Then
            msg = "Please enter Mode"
        End If

        If Trim(tinsno.Text) = "" Then
            msg = "Please enter instrument number"
        End If

        If cbank.Text = "" Then
            msg = "Please select bank"
        End If

        If Trim(tamt.Text) = "" Then
            msg = "Please enter the amount"
        End If

        If msg = "" Then
            Dim prd(0) As SqlParameter
            prd(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
            prd(0).Direction = ParameterDirection.Input
            prd(0).Value = current_eno
            dt = New DataTable
            ' This runs only after all checks pass, so the insert always follows it. If it returns
            ' a row containing "Error", nothing is saved.
            dt = enrcheck("sp_deletepaymentsn", prd)
            If dt.Rows.Count > 0 Then
                If InStr(dt.Rows(0)(0).ToString(), "Error") > 0 Then
                    msg = dt.Rows(0)(0).ToString()
                End If
            End If
        End If

        ' Both @insamount and @instax receive Val(tamt.Text), and @insdue is fixed at 0. @dated
        ' carries the yyyy-MM-dd text built above.
        If msg = "" Then
            pr(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
            pr(0).Direction = ParameterDirection.Input
            pr(0).Value = current_eno
            pr(1) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
            pr(1).Direction = ParameterDirection.Input
            pr(1).Value = cmode.Text
            pr(2) = New SqlParameter("@insno", SqlDbType.VarChar, 10)
            pr(2).Direction = ParameterDirection.Input
            pr(2).Value = Trim(tinsno.Text)
            pr(3) = New SqlParameter("@dated", SqlDbType.VarChar, 50)
            pr(3).Direction = ParameterDirection.Input
            pr(3).Value = sdate
            pr(4) = New SqlParameter("@drawnfrom", SqlDbType.VarChar, 200)
            pr(4).Direction = ParameterDirection.Input
            pr(4).Value = cbank.Text
            pr(5) = New SqlParameter("@insamount", SqlDbType.BigInt)
            pr(5).Direction = ParameterDirection.Input
            pr(5).Value = Val(tamt.Text)
            pr(6) = New SqlParameter("@insdue", SqlDbType.BigInt)
            pr(6).Direction = ParameterDirection.Input
            pr(6).Value = 0
            pr(7) = New SqlParameter("@instax", SqlDbType.Decimal, 10, 2)
            pr(7).Direction = ParameterDirection.Input
            pr(7).Value = Val(tamt.Text)
            pr(8) = New SqlParameter("@eby", SqlDbType.VarChar, 200)
            pr(8).Direction = ParameterDirection.Input
            pr(8).Value = DEFAULTUSER
            pr(9) = New SqlParameter("@ccode", SqlDbType.VarChar, 10)
            pr(9).Direction = ParameterDirection.Input
            pr(9).Value = current_centre
            pr(10) = New SqlParameter("@company", SqlDbType.VarChar, 50)
            pr(10).Direction = ParameterDirection.Input
            pr(10).Value = ccompany.Text
            dt = New DataTable
            ' An "Error" result from the insert becomes the returned message. Any other result
            ' counts as success.
            dt = enrcheck("sp_insertpaymentsnstr", pr)
            If dt.Rows.Count > 0 Then
                If InStr(dt.Rows(0)(0).ToString(), "Error") > 0 Then
                    msg = dt.Rows(0)(0).ToString()
                Else

                End If
            End If
        End If
        Return msg
    End Function

    Private Sub ccompany_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ccompany.LostFocus
        Dim msg As String
        Dim dt As DataTable
        Dim prm(1) As SqlParameter
        If rbref.Checked Or rbrefno.Checked Or rbrefig.Checked Then

            If ccompany.Text <> "" Then
                prm(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                prm(0).Value = current_eno
                prm(1) = New SqlParameter("@company", SqlDbType.NVarChar, 25)
                prm(1).Direction = ParameterDirection.Input
                msg = ""
                ' The substrings are tested in order and the first match wins. Text containing
                ' both "USA" and "ZALDEDOR" sends "USA", and text matching none sends an empty
                ' string.
                If InStr(ccompany.Text, "SOLRENOR") > 0 Then
                    msg = "SOLRENOR"
                ElseIf InStr(ccompany.Text, "USA") > 0 Then
                    msg = "USA"
                ElseIf InStr(ccompany.Text, "ZALDEDOR") > 0 Then
                    msg = "ZALDEDOR"
                End If
                prm(1).Value = msg
                dt = New DataTable
                If rbref.Checked = True Then
                    dt = enrcheck("spn_strdetail2nr", prm)
                ElseIf rbrefno.Checked = True Then
                    dt = enrcheck("spn_strdetail2nn", prm)
                ElseIf rbrefig.Checked = True Then
                    dt = enrcheck("spn_strdetail2n", prm)
                End If

                ' Cleared before the lookup so a balance from an earlier company or mode cannot
                ' remain.
                tbal.Text = ""
                If dt.Rows.Count > 0 Then
                    ' A zero, negative or non-numeric result leaves the balance empty.
                    If Val(dt.Rows(0)(0).ToString()) > 0 Then
                        tbal.Text = dt.Rows(0)(0).ToString()
                    End If
                End If
            End If
        Else
            MsgBox("Please select the appropriate radio button")
        End If
    End Sub

    Private Sub ccompany_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ccompany.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Switching modes clears the company and balance, so the balance must be fetched again for the
    ''' new procedure.
    ''' </summary>
    Private Sub rbref_CheckedChanged(sender As Object, e As EventArgs) Handles rbref.CheckedChanged
        ccompany.Text = ""
        tbal.Text = ""
    End Sub

    ''' <summary>
    ''' Same clearing as rbref, for the second lookup procedure.
    ''' </summary>
    Private Sub rbrefno_CheckedChanged(sender As Object, e As EventArgs) Handles rbrefno.CheckedChanged
        ccompany.Text = ""
        tbal.Text = ""
    End Sub

    ''' <summary>
    ''' Same clearing as rbref, for the third lookup procedure.
    ''' </summary>
    Private Sub rbrefig_CheckedChanged(sender As Object, e As EventArgs) Handles rbrefig.CheckedChanged
        ccompany.Text = ""
        tbal.Text = ""
    End Sub

    Private Sub tamt_LostFocus(sender As Object, e As EventArgs) Handles tamt.LostFocus
        If tamt.Text <> "" Then
            ' Amounts at or below 0, or at or above 20000, only get a warning. The text is kept,
            ' and the save path does not repeat this range check.
            If Val(Trim(tamt.Text)) <= 0 Or Val(Trim(tamt.Text)) >= 20000 Then
                MsgBox("Please check the amount")
            End If
        End If
    End Sub

    Private Sub tamt_TextChanged(sender As Object, e As EventArgs) Handles tamt.TextChanged

    End Sub
End Class
