' Validates the registration form's student, parent and payment details, then sends them to stored
' procedures that create the registration number and invoice and that save and print the hall
' ticket. It also keeps the payment option buttons and the instrument fields (number, date, bank)
' in step with the chosen payment mode. Database work is handed to helper calls that take a stored
' procedure name and a parameter array. A first result cell containing "Error" marks a failure,
' and that text is shown to the user. The payment handlers write shared form fields such as
' wallmode, walid, balamt, PayTMWalid and MobNos, and fill txtInsNo, which is later sent as
' @InsNo.
Imports System.Data.SqlClient
Imports hallticket
Partial Public Class RegNrlT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the eight input parameters for SR_P5 and returns the table that enrcheckRA produces
    ''' from them. Blank optional fields are sent as DBNull rather than empty strings. If no payment
    ''' option is selected, Exit Function returns Nothing, so a caller must test for Nothing before
    ''' reading rows.
    ''' </summary>
    Private Function GenerateRegNoAndInvoice() As DataTable
        Dim GetParamTable As DataTable
        Dim parm = New SqlParameter(7) {}
        parm(0) = New SqlParameter("@Regid", SqlDbType.NVarChar, 20)
        parm(0).Direction = ParameterDirection.Input
        ' An empty RegID is sent as NULL.
        If txtRegID.Text <> "" Then
            parm(0).Value = txtRegID.Text
        Else
            parm(0).Value = DBNull.Value
        End If

        parm(1) = New SqlParameter("@regcentre", SqlDbType.NVarChar, 20)
        parm(1).Direction = ParameterDirection.Input
        parm(1).Value = DEFAULTRCCODE


        parm(2) = New SqlParameter("@paymentmethod", SqlDbType.NVarChar, 20)
        parm(2).Direction = ParameterDirection.Input
        ' The radio buttons are tested in a fixed order and the first checked one decides the code
        ' string sent as @paymentmethod. These codes are opaque values expected by SR_P5.
        If optCash.Checked Then
            parm(2).Value = "8"
        ElseIf optPayTM.Checked Then
            parm(2).Value = "9"
        ElseIf optNeft.Checked Then
            parm(2).Value = "7"
        ElseIf optWallet.Checked Then
            parm(2).Value = "10"
        ElseIf optDD.Checked Then
            parm(2).Value = "11"
        ElseIf optCC.Checked Then
            parm(2).Value = "12"
        Else
            MsgBox("Please select any one Payment option")
            Exit Function
        End If

        parm(3) = New SqlParameter("@TestFee", SqlDbType.NVarChar, 20)
        parm(3).Direction = ParameterDirection.Input
        ' The test fee goes through as text, unchanged from the box.
        parm(3).Value = txtTF.Text

        parm(4) = New SqlParameter("@Insdated", SqlDbType.NVarChar, 20)
        parm(4).Direction = ParameterDirection.Input
        Dim v_insdate As String
        ' The "ddMMyyyy" placeholder counts as empty. Real input is parsed in exact day-month-year
        ' digit order and resent as yyyy-MM-dd, so the eight digits are regrouped into year, month
        ' and day joined by dashes.
        If txtInsDate.Text <> "" And txtInsDate.Text <> "ddMMyyyy" Then
            Dim date1 As DateTime = DateTime.ParseExact(Trim(txtInsDate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
            Dim Fdate As DateTime = Convert.ToDateTime(date1)
            v_insdate = Fdate.ToString("yyyy-MM-dd")
            parm(4).Value = v_insdate
        Else
            parm(4).Value = DBNull.Value
        End If

        parm(5) = New SqlParameter("@Bank", SqlDbType.NVarChar, 20)
        ' Bank, instrument number and registering user all follow the same pattern: the text is
        ' sent if present, otherwise NULL.
        If cmbBank.Text <> "" Then
            parm(5).Direction = ParameterDirection.Input
            parm(5).Value = cmbBank.Text
        Else
            parm(5).Value = DBNull.Value
        End If

        parm(6) = New SqlParameter("@InsNo", SqlDbType.NVarChar, 20)
        If txtInsNo.Text <> "" Then
            parm(6).Direction = ParameterDirection.Input
            parm(6).Value = txtInsNo.Text
        Else
            parm(6).Value = DBNull.Value
        End If

        parm(7) = New SqlParameter("@Regby", SqlDbType.NVarChar, 20)
        If txtRegby.Text <> "" Then
            parm(7).Direction = ParameterDirection.Input
            parm(7).Value = txtRegby.Text
        Else
            parm(7).Value = DBNull.Value
        End If

        GetParamTable = New DataTable

        GetParamTable = enrcheckRA("SR_P5", parm)
        Return GetParamTable
    End Function
    ''' <summary>
    ''' Runs sp_checkeligibilityN for the current schedule, class and year and returns the first
    ''' cell of the result as text. The caller reads the meaning of that value.
    ''' </summary>
    Private Function eligibilitycheck() As String
        Dim strScheduleSearch As SqlCommand
        Dim daSearch As SqlDataAdapter
        Dim dtSearch As New DataTable
        strScheduleSearch = New SqlCommand("sp_checkeligibilityN")
        strScheduleSearch.CommandType = CommandType.StoredProcedure
        strScheduleSearch.Parameters.Clear()
        Dim sParam1 As SqlParameter = New SqlParameter("@schid", SqlDbType.BigInt)
        sParam1.Direction = ParameterDirection.Input
        sParam1.Value = v_scheduleid
        strScheduleSearch.Parameters.Add(sParam1)

        Dim sParam2 As SqlParameter = New SqlParameter("@class", SqlDbType.Int)
        sParam2.Direction = ParameterDirection.Input
        ' Val turns non-numeric class text into 0 instead of throwing.
        sParam2.Value = Val(txtCls.Text)
        strScheduleSearch.Parameters.Add(sParam2)

        Dim sParam3 As SqlParameter = New SqlParameter("@ay", SqlDbType.Int)
        sParam3.Direction = ParameterDirection.Input
        ' The first four characters of finday's string form are used as the @ay value.
        sParam3.Value = finday.ToString.Substring(0, 4)
        strScheduleSearch.Parameters.Add(sParam3)

        daSearch = New SqlDataAdapter(strScheduleSearch)
        strScheduleSearch.Connection = OpenConnection4()
        Try
            ' A failed fill is replaced by a one-column table holding "Error" and the exception
            ' text. The method then still returns a readable first cell, and callers can spot the
            ' failure with the same "Error" text check used elsewhere.
            daSearch.Fill(dtSearch)
        Catch ex As Exception
            dtSearch.Columns.Add("desc", Type.GetType("System.String"))
            dtSearch.Rows.Add("Error " + ex.ToString())
        End Try
        ' The connection is closed whether or not the fill succeeded, because the Catch swallows
        ' the exception.
        CloseConnection(strScheduleSearch.Connection)
        Return dtSearch.Rows(0)(0).ToString
    End Function
    ''' <summary>
    ''' Sends the registration number, invoice number, class, the year from findfy() and RegID to
    ''' SR_P6 through enrcheck4A. The values are taken as shown on the form, so the registration and
    ''' invoice boxes must already hold SR_P5's results.
    ''' </summary>
    Private Function SaveAndPrintHallticket() As DataTable
        Dim GetParamTable As DataTable
        Dim parm = New SqlParameter(4) {}

        parm(0) = New SqlParameter("@rno", SqlDbType.NVarChar, 20)
        parm(0).Direction = ParameterDirection.Input
        parm(0).Value = txtRegNo.Text.ToString

        parm(1) = New SqlParameter("@invoiceno", SqlDbType.NVarChar, 20)
        parm(1).Direction = ParameterDirection.Input
        parm(1).Value = txtInvoiceNo.Text.ToString

        parm(2) = New SqlParameter("@CurrentClass", SqlDbType.NVarChar, 20)
        parm(2).Direction = ParameterDirection.Input
        parm(2).Value = txtCls.Text.ToString

        parm(3) = New SqlParameter("@CYear", SqlDbType.NVarChar, 20)
        parm(3).Direction = ParameterDirection.Input
        parm(3).Value = findfy()

        parm(4) = New SqlParameter("@RegID", SqlDbType.NVarChar, 20)
        parm(4).Direction = ParameterDirection.Input
        parm(4).Value = txtRegID.Text.ToString

        GetParamTable = New DataTable

        GetParamTable = enrcheck4A("SR_P6", parm)
        Return GetParamTable
    End Function
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim GetRollNo As DataTable
        Dim v_rollno As String
        ' A non-empty registration number must be exactly 19 characters long before anything is
        ' saved.
        If txtRegNo.Text <> "" And txtRegNo.Text.ToString.Length <> 19 Then
            MsgBox("Error in creating regno.")
            v_rollno = ""
            Exit Sub
        Else
            v_rollno = txtRegNo.Text.ToString
            GetRollNo = SaveAndPrintHallticket()
            ' Printing starts only if SR_P6 returned at least one row and its first cell does not
            ' contain "Error". An empty result is treated as a failed save.
            If GetRollNo.Rows.Count > 0 Then
                If InStr(GetRollNo.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(GetRollNo.Rows(0)(0).ToString)
                    Exit Sub
                End If
            Else
                MsgBox("Error in generation Hallticket")
                Exit Sub
            End If
            ' The hall ticket printer receives only the registration number. Any exception it
            ' throws is reported with its full text and is not re-raised.
            Try
                Dim classobj As New hallclass
                classobj.printhallN(v_rollno)
            Catch ex As Exception
                MsgBox("Support file error open a ticket in solrenor_azure with code HT-1, screenshot and description of issue  " + ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when every check passes. Otherwise it returns the message of the
    ''' first failing check, because each failure jumps straight to line_Exit. Reordering the checks
    ''' changes which message the user sees. As a side effect it writes the converted birth date to
    ''' v_dob, which is reset first so that a failed check leaves it empty.
    ''' </summary>
    Private Function checkinputs() As String
        Dim errmessage As String = ""
        v_dob = ""
        ' The placeholder text "ddMMyyyy" means no birth date was entered. Any other text must
        ' parse exactly as day-month-year digits.
        If txtDOB.Text <> "ddMMyyyy" Then
            Try
                Dim date1 As DateTime = DateTime.ParseExact(Trim(txtDOB.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim Fdate As DateTime = Convert.ToDateTime(date1)
                Dim db_dob As String = Fdate.ToString("yyyy-MM-dd")
                v_dob = db_dob
            Catch ex As Exception
                errmessage = "Invalid Date of birth"
                GoTo line_Exit
            End Try
        Else
            errmessage = "Please enter date of birth."
            GoTo line_Exit
        End If

        If cmbGender.Text = "" Then
            errmessage = "Error Gender not selected."
            cmbGender.Focus()
            GoTo line_Exit
        End If
        ' The "School ID" placeholder counts as missing.
        If txtSchID.Text = "School ID" Or txtSchID.Text = "" Then
            errmessage = "Error School details not entered."
            GoTo line_Exit
        End If
        If txtTF.Text = "" Then
            errmessage = "Error in finding txtTF."
            GoTo line_Exit
        End If
        If Trim(txtFN.Text) = "" Or Not IsValidalphabet(Trim(txtFN.Text)) Then
            errmessage = "Error invalid Student First name"
            GoTo line_Exit
        End If
        If Trim(txtFFN.Text) = "" Or Not IsValidalphabet(Trim(txtFFN.Text)) Then
            errmessage = "Error invalid Father First name"
            GoTo line_Exit
        End If
        If Trim(txtMFN.Text) = "" Or Not IsValidalphabet(Trim(txtMFN.Text)) Then
            errmessage = "Error invalid Mother First name"
            GoTo line_Exit
        End If

        ' For DD payments the instrument number, a parseable instrument date and a bank are
        ' mandatory. The parsed date is only used as a check and is not kept.
        If optDD.Checked = True Then
            If Trim(txtInsNo.Text) = "" Then
                errmessage = "Error instrument number can not be empty."
                GoTo line_Exit
            End If
            Try
                Dim date1 As DateTime = DateTime.ParseExact(Trim(txtInsDate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim Fdate As DateTime = Convert.ToDateTime(date1)
                Dim db_dob As String = Fdate.ToString("yyyy-MM-dd")
            Catch ex As Exception
                errmessage = "Error in instrument date"
                GoTo line_Exit
            End Try

            If cmbBank.Text = "" Then
                errmessage = "Error select the name of bank"
                GoTo line_Exit
            End If
        End If

        ' Email fields are optional: empty text or the "eMailID" placeholder skips validation.
        If txtSEM.Text <> "" And txtSEM.Text <> "eMailID" Then
            If Not IsValidEmail1(txtSEM.Text) Then
                errmessage = "Error invalid Student mailid"
                GoTo line_Exit
            End If
        End If
        If txtFEM.Text <> "" And txtFEM.Text <> "eMailID" Then

            If Not IsValidEmail1(txtFEM.Text) Then
                errmessage = "Error invalid Father Mailid"
                GoTo line_Exit
            End If
        End If
        If txtMEM.Text <> "" And txtMEM.Text <> "eMailID" Then
            If Not IsValidEmail1(txtMEM.Text) Then
                errmessage = "Error invalid Mother Mailid"
                GoTo line_Exit
            End If
        End If
        ' The preferred mobile is the only mandatory phone number. Every number that is given must
        ' be numeric and exactly 10 characters once trimmed. For example, an 11-digit entry fails
        ' the length test even though IsNumeric accepts it.
        If txtPrefMob.Text <> "" And txtPrefMob.Text <> "Preferred Mobile" Then
            If Not IsNumeric(Trim(txtPrefMob.Text)) Or Not Trim(txtPrefMob.Text).Length = 10 Then
                errmessage = "Error invalid Preferred Mobile"
                GoTo line_Exit
            End If
        Else
            errmessage = "Error preferred mobile number for communication not entered."
            GoTo line_Exit
        End If
        If txtSMN.Text <> "" And txtSMN.Text <> "Mobile" Then
            If Not IsNumeric(Trim(txtSMN.Text)) Or Not Trim(txtSMN.Text).Length = 10 Then
                errmessage = "Error invalid Student Mobile"
                GoTo line_Exit
            End If
        End If
        If txtFMN.Text <> "" And txtFMN.Text <> "Mobile" Then
            If Not IsNumeric(Trim(txtFMN.Text)) Or Not Trim(txtFMN.Text).Length = 10 Then
                errmessage = "Error invalid Father Mobile"
                GoTo line_Exit
            End If
        End If
        If txtMMN.Text <> "" And txtMMN.Text <> "Mobile" Then
            If Not IsNumeric(Trim(txtMMN.Text)) Or Not Trim(txtMMN.Text).Length = 10 Then
                errmessage = "Error invalid Mother Mobile"
                GoTo line_Exit
            Else

            End If
        Else

        End If

line_Exit:
101:
        Return errmessage
    End Function
    ''' <summary>
    ''' In reprint mode the Go button is relabelled, and the print and email buttons are disabled.
    ''' </summary>
    Private Sub optReprint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optReprint.CheckedChanged
        If optReprint.Checked = True Then
            btnGo.Text = "Reprint"
            btnPrint.Enabled = False
            btnEMail.Enabled = False
        Else
            btnGo.Text = "Go"
        End If
    End Sub
    Private Sub txtBD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBD.GotFocus
        If txtBD.Text = "ddMMyyyy" Then
            txtBD.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' A blank box gets its placeholder back. A real date must be earlier than today. With chkBD
    ''' checked, it must also be no more than 7 days back: if today is day D, D-7 passes and D-8 is
    ''' rejected. Failures only show a message and leave the text in place.
    ''' </summary>
    Private Sub txtBD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBD.LostFocus
        If txtBD.Text = "" Then
            txtBD.Text = "ddMMyyyy"
        End If
        If (txtBD.Text <> "ddMMyyyy") Then
            Try
                Dim date1 As DateTime = DateTime.ParseExact(Trim(txtBD.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim Fdate As DateTime = Convert.ToDateTime(date1)
                Dim db_dob As String = Fdate.ToString("yyyy-MM-dd")
                If chkBD.Checked Then
                    If date1 >= Today.AddDays(-7) Then
                    Else
                        MsgBox("Backdated allowed only for last 7 days")
                        Exit Sub
                    End If
                End If
                If date1 >= Today Then
                    MsgBox("Collected date is Invalid")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Error in collected date")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Choosing wallet payment locks the other options and the instrument fields, clears them, and
    ''' asks for a wallet id. The wallet is checked against the current test fee and today's date,
    ''' formatted yyyy-MM-dd.
    ''' </summary>
    Private Sub optWallet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWallet.Click
        If optWallet.Checked = True Then
            optCash.Enabled = False
            optPayTM.Enabled = False
            optNeft.Enabled = False
            optDD.Enabled = False
            optCredit.Enabled = False
            txtInsNo.Enabled = False
            txtInsDate.Enabled = False
            cmbBank.Enabled = False
            wallmode = ""
            txtInsNo.Text = ""
            txtInsDate.Text = "ddMMyyyy"
            cmbBank.Text = ""
            ' Without a test fee no wallet lookup is made, and the option is unchecked.
            If Trim(txtTF.Text.ToString) <> "" Then
                Dim strwalletid As String = InputBox("Please enter the wallet id", "Wallet code", "")
                If Trim(strwalletid) <> "" Then
                    walid = Trim(strwalletid)
                    Dim dtwallet As DataTable = getwallet(strwalletid, txtTF.Text, Convert.ToDateTime(Today).ToString("yyyy-MM-dd"))
                    ' Columns of the getwallet row as read here: 0 is the balance or the error
                    ' text, 1 the name, 2 a fee that overrides txtTF when positive, and 3 the
                    ' wallet mode.
                    If dtwallet.Rows.Count > 0 Then
                        If InStr(dtwallet.Rows(0)(0).ToString, "Error") = 0 Then
                            txtInsNo.Text = walid
                            wallmode = dtwallet.Rows(0)(3).ToString
                            balamt = Val(dtwallet.Rows(0)(0).ToString)
                            Dim walname As String = dtwallet.Rows(0)(1).ToString
                            If Val(dtwallet.Rows(0)(2).ToString) > 0 Then
                                txtTF.Text = dtwallet.Rows(0)(2)
                            End If
                            ' balamt keeps the balance left after paying the fee. For example, a
                            ' balance of 500 and a fee of 300 leave 200, while a fee of 600 sets
                            ' wallmode to "E" and unchecks the option.
                            If balamt - Val(txtTF.Text) >= 0 Then
                                balamt = balamt - Val(txtTF.Text)
                            Else
                                wallmode = "E"
                                MsgBox("Wallet is has no enough funds")
                                optWallet.Checked = False
                            End If
                        Else
                            ' wallmode "E" marks a failed wallet attempt, and "" means no wallet
                            ' is in use.
                            wallmode = "E"
                            MsgBox(dtwallet.Rows(0)(0).ToString)
                            optWallet.Checked = False
                        End If
                    Else
                        wallmode = "E"
                        MsgBox("Error in finding Wallet.")
                        optWallet.Checked = False
                    End If
                Else
                    wallmode = "E"
                    optWallet.Checked = False
                End If
            Else
                wallmode = ""
                optWallet.Checked = False
            End If
            ' Whenever the wallet attempt ends unchecked, the other payment options are enabled
            ' again.
            If optWallet.Checked = False Then
                optCash.Enabled = True
                optPayTM.Enabled = True
                optNeft.Enabled = True
                optDD.Enabled = True
                optCredit.Enabled = True
            End If
        Else
            optCash.Enabled = True
            optDD.Enabled = True
            wallmode = ""
            optWallet.Checked = True
            txtInsNo.Enabled = True
            txtInsDate.Enabled = True
            cmbBank.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Selecting PayTM needs a test fee. Valid 10-character numbers from the preferred, student,
    ''' father and mother mobile boxes are joined with commas into MobNos, and that list is used to
    ''' look up a matching transaction.
    ''' </summary>
    Private Sub optPayTM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPayTM.CheckedChanged
        If optPayTM.Checked = True Then
            If Not String.IsNullOrEmpty(txtTF.Text.ToString) Then
                Dim dtCheckPayTMTransactionID As DataTable
                MobNos = ""
                If Len(txtPrefMob.Text.ToString()) = 10 And Not String.IsNullOrEmpty(txtPrefMob.Text.ToString()) Then
                    MobNos = txtPrefMob.Text.ToString()
                End If
                If Len(txtSMN.Text.ToString()) = 10 And Not String.IsNullOrEmpty(txtSMN.Text.ToString()) Then
                    MobNos = MobNos & "," & txtSMN.Text.ToString()
                End If
                If Len(txtFMob.Text.ToString()) = 10 And Not String.IsNullOrEmpty(txtFMob.Text.ToString()) Then
                    MobNos = MobNos & "," & txtFMob.Text.ToString()
                End If
                If Len(txtMMob.Text.ToString()) = 10 And Not String.IsNullOrEmpty(txtMMob.Text.ToString()) Then
                    MobNos = MobNos & "," & txtMMob.Text.ToString()
                End If
                If MobNos = "" Then
                    MsgBox("You cannot use paytm as your mobile number is invalid")
                    Exit Sub
                End If

                dtCheckPayTMTransactionID = getPaytmTransactionID(MobNos, txtTF.Text.ToString())
                If dtCheckPayTMTransactionID.Rows.Count > 0 Then
                    ' A value other than "NA" is taken as the transaction id. It is copied into
                    ' the instrument number, and the instrument fields are locked.
                    If dtCheckPayTMTransactionID.Rows(0)(0).ToString() <> "NA" Then
                        PayTMWalid = dtCheckPayTMTransactionID.Rows(0)(0).ToString()
                        txtInsNo.Text = PayTMWalid
                        txtInsNo.Enabled = False
                        txtInsDate.Enabled = False
                        cmbBank.Enabled = False
                    Else
                        ' When no transaction is found, a manual transaction or order id is
                        ' accepted only if both the preferred mobile and RegID are filled. A blank
                        ' entry clears the id and unlocks the instrument fields.
                        If (Not String.IsNullOrEmpty(txtPrefMob.Text.ToString()) And Not String.IsNullOrEmpty(txtRegID.Text.ToString())) Then
                            Dim strwalletid As String = InputBox("Please enter Wallet Txn ID / Order#", "Wallet ID", "")
                            If Trim(strwalletid) <> "" Then
                                PayTMWalid = Trim(strwalletid)
                                txtInsNo.Text = PayTMWalid
                                txtInsNo.Enabled = False
                                txtInsDate.Enabled = False
                                cmbBank.Enabled = False
                            Else
                                PayTMWalid = ""
                                txtInsNo.Text = ""
                                txtInsNo.Enabled = True
                                txtInsDate.Enabled = True
                                cmbBank.Enabled = True
                            End If
                        Else
                            MsgBox("Please check Preferred Mobile No / RegID")
                            txtInsNo.Text = ""
                            txtInsNo.Enabled = True
                            txtInsDate.Enabled = True
                            cmbBank.Enabled = True
                        End If
                    End If
                Else
                    MsgBox("Unable to trace your Transaction ID")
                    txtInsNo.Text = ""
                End If
            Else
                MsgBox("Invalid Test Fee")
                txtInsNo.Text = ""
            End If
        Else

        End If
    End Sub


    Private Sub optDD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDD.CheckedChanged
        If optDD.Checked = True Then
            txtInsNo.Enabled = True
            txtInsDate.Enabled = True
            cmbBank.Enabled = True
        Else
            txtInsNo.Enabled = False
            txtInsDate.Enabled = False
            cmbBank.Enabled = False
        End If
    End Sub

End Class
