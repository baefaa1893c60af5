' Collects a candidate's registration details from the form, checks them, and asks the stored
' procedure "SR_P3" (through enrcheckRF) for a student ID. btnSID_Click validates the inputs and
' then calls GenerateSID, which turns the form fields into 33 SQL parameters; the first cell of
' the returned table is either an error text or the ID. A successful ID locks the personal inputs
' through DisableAllBeforeSID and opens the test sections, depending on which mode option is
' checked. The remaining handlers manage the placeholder text and input limits of the preferred
' mobile and mail boxes, and the pre-OTP option.
Imports itextsharp.text.pdf
Imports itextsharp.text
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class RegNrlT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' And binds tighter than Or, so the Mobile and EMail modes go ahead only when txtTempSID holds
    ''' text, while every other mode option goes ahead on its own. When no mode qualifies, the click
    ''' does nothing at all.
    ''' </summary>
    Private Sub btnSID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSID.Click

        '        [Mode:: 0-Fresh, 1-Renewal With NOC, 2-Renewal With EData, 3-SID, 4-Mobile/Email]
        If optFresh.Checked = True Or optRNo.Checked = True Or optENo.Checked = True Or optSID.Checked = True Or ((optMobile.Checked = True) Or (optEMail.Checked = True)) And Not (txtTempSID.Text = "") Or optRID.Checked = True Then
            'Validations

            If txtPrefMob.Text = "" Or txtPrefMob.Text.ToString.Contains("Mobile") Or String.IsNullOrEmpty(txtPrefMob.Text) Or String.IsNullOrEmpty(cmbPrefMob.Text) Then
                ' The check fails when the box is empty, still shows its placeholder (anything
                ' containing "Mobile"), or the relationship combo is empty. Focus moves to the
                ' combo only when the combo is the empty part.
                MsgBox("Check your Preferred Mobile number / Preferred For", MsgBoxStyle.Information, Nothing)
                If String.IsNullOrEmpty(cmbPrefMob.Text) Then
                    cmbPrefMob.Focus()
                End If
                Exit Sub
            End If

            ' Besides being empty, the date box fails on its "ddMMyyyy" placeholder; whether the
            ' text is a real date is checked later by ParseExact.
            If txtDOB.Text = "" Or String.IsNullOrEmpty(txtDOB.Text) Or txtDOB.Text.ToString.Trim = "ddMMyyyy" Or cmbGender.Text = "" Or String.IsNullOrEmpty(cmbGender.Text) Then
                MsgBox("Check your Date of birth / Gender", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            ' Spaces are removed before testing, so a first name made only of blanks is rejected.
            ' Any text containing "Name", "Father" or "Mother" counts as the placeholder. Middle
            ' and last names are optional here.
            If String.IsNullOrEmpty(txtFN.Text.Replace(" ", "")) Or txtFN.Text.ToString.Contains("Name") _
                  Or txtFFN.Text = "" Or String.IsNullOrEmpty(txtFFN.Text.Replace(" ", "")) Or txtFFN.Text.ToString.Contains("Name") Or txtFFN.Text.ToString.Contains("Father") _
                  Or String.IsNullOrEmpty(txtMFN.Text.Replace(" ", "")) Or txtMFN.Text.ToString.Contains("Name") Or txtMFN.Text.ToString.Contains("Mother") Then
                MsgBox("Check your Candidate / Father / Mother first name(s) ", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            ' Country and state are required because GenerateSID passes the combo text as given,
            ' with no placeholder filtering.
            If cmbCountry.Text = "" Or cmbstate.Text = "" Or String.IsNullOrEmpty(cmbCountry.Text) Or String.IsNullOrEmpty(cmbstate.Text) Then
                MsgBox("Check your Country / State", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            ' A school ID is accepted only once the box no longer shows text containing "School";
            ' the message points the user to the fetch button that fills it.
            If txtSchID.Text = "" Or String.IsNullOrEmpty(txtSchID.Text) Or txtSchID.Text.ToString.Contains("School") Then
                MsgBox("Fetch your school for School ID", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If
            ' The relationship combo is required only when the mail box no longer holds its
            ' "Preferred" placeholder. An empty mail box also triggers this, because an empty
            ' string does not contain "Preferred".
            If txtPrefMail.Text.ToString.Contains("Preferred") = False And cmbPrefMail.Text = "" Then
                MsgBox("Check your preferred MailID  belongs to whom", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If
            ' Adhaar is cleared on every click and set again only after validateAdhaar accepts the
            ' number. GenerateSID reads txtAadhaar.Text directly, not this field.
            Adhaar = ""
            If Trim(txtAadhaar.Text) = "" Or txtAadhaar.Text.Contains("Aadhaar") Then
                ' Only an answer of "yes", in any letter case and with surrounding spaces trimmed,
                ' continues without the number. Cancel or any other answer returns an empty or
                ' different string and stops the click.
                Dim res As String = InputBox("The Adhaarnumber of the Candidate is not entered. Do you really want to Proceed without Adhaar? (Yes/No) ", "ADHAAR MANDATE REMINDER")
                If Trim(UCase(res)) = "YES" Then

                Else
                    Exit Sub
                End If

            Else
                Dim adhaarnum As String = Trim(txtAadhaar.Text)
                If validateAdhaar(adhaarnum) = True Then
                    Adhaar = Trim(txtAadhaar.Text)
                Else
                    MsgBox("Invalid Adhaar Number.")
                    Exit Sub
                End If
            End If
            Dim dttt As Date
            Try
                ' The invariant culture and the exact "ddMMyyyy" pattern mean only eight digits
                ' (day, month, four-digit year) parse; slashes or a two-digit year throw and reach
                ' the Catch.
                dttt = DateTime.ParseExact(Trim(txtDOB.Text), "ddMMyyyy", Globalization.CultureInfo.InvariantCulture)
                Dim dt As Date
                dt = dttt
                ' DateDiff counts days from the birth date to the date nine years before today. A
                ' birth date later than that cutoff gives a negative count, so any candidate under
                ' nine years old is rejected.
                If DateDiff(DateInterval.Day, dt, DateAdd(DateInterval.Year, -9, Today)) < 0 Then
                    MsgBox("Invalid date of birth")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Exc : Invalid Date of birth")
                Exit Sub
            End Try
            ' GenerateSID runs the same date check again and sends the date to the database.
            Dim dt1 As New DataTable
            dt1 = GenerateSID()
            If dt1.Rows.Count > 0 Then
                txtSID.Text = ""
                ' The first column of the first row carries the whole answer. InStr returns a
                ' 1-based position, so a value above zero means the word was found. Text
                ' containing "Error" is shown as it is.
                If InStr(dt1.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt1.Rows(0).Item(0).ToString)
                    Exit Sub
                ElseIf InStr(dt1.Rows(0).Item(0).ToString, "Aadhar") > 0 Then
                    ' A result mentioning "Aadhar" is reported as a mismatch and stops the click
                    ' before any field is locked.
                    MsgBox("Aadhaar Mismatch :  " & dt1.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    ' Any other text is taken as the new ID. The personal inputs are then locked
                    ' and the test detail and fee sections opened.
                    txtSID.Text = dt1.Rows(0).Item(0).ToString.Trim
                    DisableAllBeforeSID()
                    EnableTestDetails()
                    EnableTestFee()
                End If
            End If
            ' This mode branch runs even when the returned table had no rows. For the RID mode it
            ' overrides the enabling just done, leaving test details and fees disabled. For the
            ' RNo, ENo and EMail modes it locks and enables the same way regardless of the result.
            If optRID.Checked = True Then
                DisableAllBeforeSID()
                DisableTestDetails()
                DisableTestFee()

            ElseIf optRNo.Checked = True Or optENo.Checked = True Or optEMail.Checked = True Then
                DisableAllBeforeSID()
                EnableTestDetails()

                EnableTestFee()

            End If
            ' The message appears whenever no earlier Exit Sub was taken, including when the
            ' procedure returned no rows.
            MsgBox("Successfully Updated")

        End If
    End Sub
    ''' <summary>
    ''' Locks every candidate, parent, address, Aadhaar and school input, plus btnSID itself, so the
    ''' data sent for the ID cannot be edited and a second ID cannot be requested until other code
    ''' enables them again.
    ''' </summary>
    Private Sub DisableAllBeforeSID()
        txtPrefMob.Enabled = False
        txtPrefMail.Enabled = False
        cmbPrefMob.Enabled = False
        cmbPrefMail.Enabled = False
        txtDOB.Enabled = False
        cmbGender.Enabled = False
        txtFN.Enabled = False
        txtMN.Enabled = False
        txtLN.Enabled = False
        txtSMN.Enabled = False
        txtSEM.Enabled = False
        txtFFN.Enabled = False
        txtFMN.Enabled = False
        txtFLN.Enabled = False
        txtFMob.Enabled = False
        txtFEM.Enabled = False
        txtMFN.Enabled = False
        txtMMN.Enabled = False
        txtMLN.Enabled = False
        txtMMob.Enabled = False
        txtMEM.Enabled = False
        txtAddL1.Enabled = False
        txtAddL2.Enabled = False
        txtCity.Enabled = False
        cmbCountry.Enabled = False
        cmbstate.Enabled = False
        txtPIN.Enabled = False
        txtAadhaar.Enabled = False
        txtSchPIN.Enabled = False
        txtSchCity.Enabled = False
        txtSchName.Enabled = False
        btnFetchSchool.Enabled = False
        btnAddSchool.Enabled = False
        btnSID.Enabled = False
        txtSchID.Enabled = False
    End Sub
    ''' <summary>
    ''' Maps the form into parameters for "SR_P3" and returns whatever table enrcheckRF produces.
    ''' Slots 3 and 4 are created only when a date or gender is present; otherwise those array
    ''' entries stay unset. The order matters here: the mode block copies an existing ID into txtSID
    ''' before slot 32 reads txtSID.
    ''' </summary>
    Private Function GenerateSID() As DataTable
        Dim dtAll As New DataTable
        ' VB array bounds are inclusive, so Dim (32) gives 33 slots, indexed 0 to 32, one per
        ' procedure parameter.
        Dim SqlParamList(32) As SqlParameter
        SqlParamList(0) = New SqlParameter("@Mode", SqlDbType.NVarChar, 20)
        SqlParamList(0).Direction = ParameterDirection.Input
        ' The mode codes follow the comment in btnSID_Click, with 5 added for the RID option. If
        ' none of these options is checked, the parameter is created but its Value is never set.
        If optFresh.Checked = True Then
            SqlParamList(0).Value = "0"
        ElseIf optRNo.Checked = True Then
            SqlParamList(0).Value = "1"
        ElseIf optENo.Checked = True Then
            SqlParamList(0).Value = "2"
        ElseIf optSID.Checked = True Then
            SqlParamList(0).Value = "3"
            ' In SID mode the existing ID is taken from txtStatus. Slot 32 later sends it as @SID.
            txtSID.Text = txtStatus.Text

        ElseIf optMobile.Checked = True Or optEMail.Checked = True Then
            SqlParamList(0).Value = "4"
            ' In Mobile or EMail mode the ID comes from txtTempSID, which btnSID_Click required to
            ' be non-empty.
            txtSID.Text = txtTempSID.Text.ToString
        ElseIf optRID.Checked = True Then
            SqlParamList(0).Value = "5"
        End If

        SqlParamList(1) = New SqlParameter("@PreferredMobileNo", SqlDbType.NVarChar, 20)
        SqlParamList(1).Direction = ParameterDirection.Input
        SqlParamList(1).Value = txtPrefMob.Text
        SqlParamList(2) = New SqlParameter("@PreferredEMailID", SqlDbType.NVarChar, 150)
        SqlParamList(2).Direction = ParameterDirection.Input
        ' Only the exact placeholder "Preferred eMailID" or an empty box becomes DBNull; any other
        ' text is sent as it is.
        If txtPrefMail.Text <> "Preferred eMailID" And txtPrefMail.Text <> "" Then
            SqlParamList(2).Value = txtPrefMail.Text
        Else
            SqlParamList(2).Value = DBNull.Value
        End If
        Dim dttt1 As Date
        If txtDOB.Text <> "ddMMyyyy" Then
            Try
                dttt1 = DateTime.ParseExact(Trim(txtDOB.Text), "ddMMyyyy", Globalization.CultureInfo.InvariantCulture)

                Dim dt1 As Date
                dt1 = dttt1
                ' This repeats the age check from btnSID_Click. Exit Function here returns
                ' Nothing, not an empty table.
                If DateDiff(DateInterval.Day, dt1, DateAdd(DateInterval.Year, -9, Today)) < 0 Then
                    MsgBox("Invalid date of birth")
                    Exit Function
                End If
            Catch ex As Exception
                MsgBox("Exc : Invalid Date of birth")
                Exit Function
            End Try
            Dim dttt As Date
            ' Parsing succeeded inside the Try, so this second parse of the same text cannot fail.
            dttt = DateTime.ParseExact(Trim(txtDOB.Text), "ddMMyyyy", Globalization.CultureInfo.InvariantCulture)

            Dim DOB As Date
            DOB = Convert.ToDateTime(dttt)
            ' The date is sent as text, reordered from day-month-year to year-month-day with
            ' dashes, for example ddMMyyyy digits become yyyy-MM-dd.
            Dim DOBB As String = DOB.ToString("yyyy-MM-dd")

            SqlParamList(3) = New SqlParameter("@DateOfBirth", SqlDbType.NVarChar, 20)
            SqlParamList(3).Direction = ParameterDirection.Input
            SqlParamList(3).Value = DOBB
        End If

        If cmbGender.Text <> "" Then
            SqlParamList(4) = New SqlParameter("@Sex", SqlDbType.NVarChar, 20)
            SqlParamList(4).Direction = ParameterDirection.Input
            SqlParamList(4).Value = cmbGender.Text
        End If

        SqlParamList(5) = New SqlParameter("@FirstName", SqlDbType.NVarChar, 150)
        SqlParamList(5).Direction = ParameterDirection.Input
        ' From here on, each optional text box follows the same rule: empty text, or text
        ' containing the box's placeholder word, is sent as DBNull. The word is "Name" for names,
        ' "Mobile" or "eMail" for contacts, and "Address", "City", "PIN", "Aadhaar" or "School"
        ' for the rest.
        If txtFN.Text <> "" And Not txtFN.Text.Contains("Name") Then
            SqlParamList(5).Value = txtFN.Text
        Else
            SqlParamList(5).Value = DBNull.Value
        End If
        SqlParamList(6) = New SqlParameter("@MiddleName", SqlDbType.NVarChar, 150)
        SqlParamList(6).Direction = ParameterDirection.Input
        If txtMN.Text <> "" And Not txtMN.Text.Contains("Name") Then
            SqlParamList(6).Value = txtMN.Text
        Else
            SqlParamList(6).Value = DBNull.Value
        End If

        SqlParamList(7) = New SqlParameter("@LastName", SqlDbType.NVarChar, 150)
        SqlParamList(7).Direction = ParameterDirection.Input
        If txtLN.Text <> "" And Not txtLN.Text.Contains("Name") Then
            SqlParamList(7).Value = txtLN.Text
        Else
            SqlParamList(7).Value = DBNull.Value
        End If

        SqlParamList(8) = New SqlParameter("@FatherFirstName", SqlDbType.NVarChar, 150)
        SqlParamList(8).Direction = ParameterDirection.Input
        If txtFFN.Text <> "" And Not txtFFN.Text.Contains("Name") Then
            SqlParamList(8).Value = txtFFN.Text
        Else
            SqlParamList(8).Value = DBNull.Value
        End If

        SqlParamList(9) = New SqlParameter("@FatherMiddleName", SqlDbType.NVarChar, 150)
        SqlParamList(9).Direction = ParameterDirection.Input
        If txtFMN.Text <> "" And Not txtFMN.Text.Contains("Name") Then
            SqlParamList(9).Value = txtFMN.Text
        Else
            SqlParamList(9).Value = DBNull.Value
        End If

        SqlParamList(10) = New SqlParameter("@FatherLastName", SqlDbType.NVarChar, 150)
        SqlParamList(10).Direction = ParameterDirection.Input
        If txtFLN.Text <> "" And Not txtFLN.Text.Contains("Name") Then
            SqlParamList(10).Value = txtFLN.Text
        Else
            SqlParamList(10).Value = DBNull.Value
        End If

        SqlParamList(11) = New SqlParameter("@MotherFirstName", SqlDbType.NVarChar, 150)
        SqlParamList(11).Direction = ParameterDirection.Input
        If txtMFN.Text <> "" And Not txtMFN.Text.Contains("Name") Then
            SqlParamList(11).Value = txtMFN.Text
        Else
            SqlParamList(11).Value = DBNull.Value
        End If

        SqlParamList(12) = New SqlParameter("@MotherMiddleName", SqlDbType.NVarChar, 150)
        SqlParamList(12).Direction = ParameterDirection.Input
        If txtMMN.Text <> "" And Not txtMMN.Text.Contains("Name") Then
            SqlParamList(12).Value = txtMMN.Text
        Else
            SqlParamList(12).Value = DBNull.Value
        End If

        SqlParamList(13) = New SqlParameter("@MotherLastName", SqlDbType.NVarChar, 150)
        SqlParamList(13).Direction = ParameterDirection.Input
        If txtMLN.Text <> "" And Not txtMLN.Text.Contains("Name") Then
            SqlParamList(13).Value = txtMLN.Text
        Else
            SqlParamList(13).Value = DBNull.Value
        End If

        SqlParamList(14) = New SqlParameter("@CandidateMobileNo1", SqlDbType.NVarChar, 150)
        SqlParamList(14).Direction = ParameterDirection.Input
        If txtSMN.Text <> "" And Not txtSMN.Text.Contains("Mobile") Then
            SqlParamList(14).Value = txtSMN.Text
        Else
            SqlParamList(14).Value = DBNull.Value
        End If

        SqlParamList(15) = New SqlParameter("@CandidateEmailID1", SqlDbType.NVarChar, 150)
        SqlParamList(15).Direction = ParameterDirection.Input
        If txtSEM.Text <> "" And Not txtSEM.Text.Contains("eMail") Then
            SqlParamList(15).Value = txtSEM.Text
        Else
            SqlParamList(15).Value = DBNull.Value
        End If

        SqlParamList(16) = New SqlParameter("@FatherMobileNo1", SqlDbType.NVarChar, 150)
        SqlParamList(16).Direction = ParameterDirection.Input
        If txtFMob.Text <> "" And Not txtFMob.Text.Contains("Mobile") Then
            SqlParamList(16).Value = txtFMob.Text
        Else
            SqlParamList(16).Value = DBNull.Value
        End If

        SqlParamList(17) = New SqlParameter("@FatherEmailID1", SqlDbType.NVarChar, 150)
        SqlParamList(17).Direction = ParameterDirection.Input
        If txtFEM.Text <> "" And Not txtFEM.Text.Contains("eMail") Then
            SqlParamList(17).Value = txtFEM.Text
        Else
            SqlParamList(17).Value = DBNull.Value
        End If

        SqlParamList(18) = New SqlParameter("@MotherMobileNo1", SqlDbType.NVarChar, 150)
        SqlParamList(18).Direction = ParameterDirection.Input
        If txtMMob.Text <> "" And Not txtMMob.Text.Contains("Mobile") Then
            SqlParamList(18).Value = txtMMob.Text
        Else
            SqlParamList(18).Value = DBNull.Value
        End If

        SqlParamList(19) = New SqlParameter("@MotherEmailID1", SqlDbType.NVarChar, 150)
        SqlParamList(19).Direction = ParameterDirection.Input
        If txtMEM.Text <> "" And Not txtMEM.Text.Contains("eMail") Then
            SqlParamList(19).Value = txtMEM.Text
        Else
            SqlParamList(19).Value = DBNull.Value
        End If

        SqlParamList(20) = New SqlParameter("@CRaddress1", SqlDbType.NVarChar, 150)
        SqlParamList(20).Direction = ParameterDirection.Input
        If txtAddL1.Text <> "" And Not txtAddL1.Text.Contains("Address") Then
            SqlParamList(20).Value = txtAddL1.Text
        Else
            SqlParamList(20).Value = DBNull.Value
        End If

        SqlParamList(21) = New SqlParameter("@CRaddress2", SqlDbType.NVarChar, 150)
        SqlParamList(21).Direction = ParameterDirection.Input
        If txtAddL2.Text <> "" And Not txtAddL2.Text.Contains("Address") Then
            SqlParamList(21).Value = txtAddL2.Text
        Else
            SqlParamList(21).Value = DBNull.Value
        End If

        SqlParamList(22) = New SqlParameter("@CRcity", SqlDbType.NVarChar, 150)
        SqlParamList(22).Direction = ParameterDirection.Input
        If txtCity.Text <> "" And Not txtCity.Text.Contains("City") Then
            SqlParamList(22).Value = txtCity.Text
        Else
            SqlParamList(22).Value = DBNull.Value
        End If

        SqlParamList(23) = New SqlParameter("@CRcountry", SqlDbType.NVarChar, 150)
        SqlParamList(23).Direction = ParameterDirection.Input
        ' The combos have no placeholder, so only empty text becomes DBNull.
        If cmbCountry.Text <> "" Then
            SqlParamList(23).Value = cmbCountry.Text
        Else
            SqlParamList(23).Value = DBNull.Value
        End If

        SqlParamList(24) = New SqlParameter("@CRstate", SqlDbType.NVarChar, 150)
        SqlParamList(24).Direction = ParameterDirection.Input
        If cmbstate.Text <> "" Then
            SqlParamList(24).Value = cmbstate.Text
        Else
            SqlParamList(24).Value = DBNull.Value
        End If

        SqlParamList(25) = New SqlParameter("@CRpin", SqlDbType.NVarChar, 150)
        SqlParamList(25).Direction = ParameterDirection.Input
        If txtPIN.Text <> "" And Not txtPIN.Text.Contains("PIN") Then
            SqlParamList(25).Value = txtPIN.Text
        Else
            SqlParamList(25).Value = DBNull.Value
        End If

        SqlParamList(26) = New SqlParameter("@Aadhar", SqlDbType.NVarChar, 150)
        SqlParamList(26).Direction = ParameterDirection.Input
        ' The raw box text is sent here, without the trimming btnSID_Click applied before
        ' validating it.
        If txtAadhaar.Text <> "" And Not txtAadhaar.Text.Contains("Aadhaar") Then
            SqlParamList(26).Value = txtAadhaar.Text
        Else
            SqlParamList(26).Value = DBNull.Value
        End If

        SqlParamList(27) = New SqlParameter("@SchoolId", SqlDbType.NVarChar, 150)
        SqlParamList(27).Direction = ParameterDirection.Input
        If txtSchID.Text <> "" And Not txtSchID.Text.Contains("School") Then
            SqlParamList(27).Value = txtSchID.Text
        Else
            SqlParamList(27).Value = DBNull.Value
        End If

        SqlParamList(28) = New SqlParameter("@AYStartedin", SqlDbType.NVarChar, 150)
        SqlParamList(28).Direction = ParameterDirection.Input
        ' AY is a member of the class that is not assigned in this method. An empty or Nothing
        ' value sends DBNull.
        If String.IsNullOrEmpty(AY) = False Then
            SqlParamList(28).Value = AY
        Else
            SqlParamList(28).Value = DBNull.Value
        End If
        ' The flag is assigned as the integer 1 or 0 to an NVarChar parameter, so it reaches the
        ' procedure as text.
        If optPreOTP.Checked = True Then
            SqlParamList(29) = New SqlParameter("@PreOTP", SqlDbType.NVarChar, 150)
            SqlParamList(29).Direction = ParameterDirection.Input
            SqlParamList(29).Value = 1
        Else
            SqlParamList(29) = New SqlParameter("@PreOTP", SqlDbType.NVarChar, 150)
            SqlParamList(29).Direction = ParameterDirection.Input
            SqlParamList(29).Value = 0
        End If
        SqlParamList(30) = New SqlParameter("@MobileNoPreferedFor", SqlDbType.NVarChar, 150)
        SqlParamList(30).Direction = ParameterDirection.Input
        If String.IsNullOrEmpty(cmbPrefMob.Text) = False Then
            SqlParamList(30).Value = cmbPrefMob.Text
        Else
            SqlParamList(30).Value = DBNull.Value
        End If
        SqlParamList(31) = New SqlParameter("@EMailIDPreferedFor", SqlDbType.NVarChar, 150)
        SqlParamList(31).Direction = ParameterDirection.Input
        If String.IsNullOrEmpty(cmbPrefMail.Text) = False Then
            SqlParamList(31).Value = cmbPrefMail.Text
        Else
            SqlParamList(31).Value = DBNull.Value
        End If
        SqlParamList(32) = New SqlParameter("@SID", SqlDbType.NVarChar, 20)
        SqlParamList(32).Direction = ParameterDirection.Input
        ' A fresh registration has no ID yet, so @SID is DBNull. Every other mode sends
        ' txtSID.Text, which for SID and Mobile/EMail modes was just overwritten above. For RNo,
        ' ENo and RID it holds whatever the box contained before.
        If optFresh.Checked = True Then
            SqlParamList(32).Value = DBNull.Value
        ElseIf optRNo.Checked = True Or optENo.Checked = True Or optSID.Checked = True Or optRID.Checked = True Or optMobile.Checked = True Or optEMail.Checked = True Then
            SqlParamList(32).Value = txtSID.Text

        End If


        dtAll = enrcheckRF("SR_P3", SqlParamList)

        Return dtAll
    End Function
    ''' <summary>
    ''' Closes the form with no check for unsaved input.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub txtPrefMob_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrefMob.GotFocus
        ' Clears the placeholder when the box gets focus so the user types into an empty box.
        ' LostFocus puts it back when the box is left empty.
        If Trim(txtPrefMob.Text) = "Preferred Mobile" Then
            txtPrefMob.Text = ""
        End If
    End Sub

    Private Sub txtPrefMob_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPrefMob.KeyDown
        ' MaxLength is set again on every key press; it caps typed input at 10 characters.
        txtPrefMob.MaxLength = 10
        ' A key is blocked unless it is a top-row digit (Chr of its code is numeric), Backspace,
        ' Delete, or a numeric-keypad digit (key codes 96 to 105).
        If IsNumeric(Chr(e.KeyCode)) = False And e.KeyCode <> Keys.Back _
            And e.KeyCode <> Keys.Delete And (e.KeyCode < 96 Or e.KeyCode > 105) Then e.SuppressKeyPress = True
        ' Ctrl, and C or V while Ctrl is held, are let through again so Ctrl+C and Ctrl+V reach the box.
        If (e.Control AndAlso (e.KeyCode = Keys.C Or e.KeyCode = Keys.V)) Or e.KeyCode = Keys.ControlKey Then e.SuppressKeyPress = False
    End Sub

    Private Sub txtPrefMob_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPrefMob.LostFocus
        ' An empty box gets the placeholder back, so the check below then always warns. For
        ' example, leaving the box with 9 digits, or with nothing typed, shows the message. Focus
        ' is not forced back here, unlike the mail box.
        If Trim(txtPrefMob.Text) = "" Then
            txtPrefMob.Text = "Preferred Mobile"
        End If
        If Len(txtPrefMob.Text) <> 10 Or Trim(txtPrefMob.Text) = "Preferred Mobile" Then
            MsgBox("Enter a valid 10 digits mobile number", MsgBoxStyle.Information, Nothing)
        End If
    End Sub

    Private Sub txtPrefMail_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrefMail.GotFocus
        ' Same placeholder swap as the mobile box, using "Preferred eMailID".
        If Trim(txtPrefMail.Text) = "Preferred eMailID" Then
            txtPrefMail.Text = ""
        End If
    End Sub

    Private Sub txtPrefMail_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPrefMail.LostFocus
        ' Empty text restores the placeholder without any warning, so the mail stays optional. Any
        ' other text must pass IsValidEmail1, or focus is sent back to the box.
        If Trim(txtPrefMail.Text) = "" Then
            txtPrefMail.Text = "Preferred eMailID"
        ElseIf txtPrefMail.Text <> "" And txtPrefMail.Text <> "Preferred eMailID" Then
            If Not IsValidEmail1(txtPrefMail.Text) Then
                MsgBox("Invalid Preferred eMailID")
                txtPrefMail.Focus()
            Else

            End If
        End If

    End Sub

    Private Sub optPreOTP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreOTP.CheckedChanged
        ' Choosing pre-OTP empties and enables the OTP box, and disables the preferred mobile and
        ' mail boxes after resetting them to their placeholders and clearing both relationship
        ' combos. While the mobile placeholder remains, btnSID_Click stops at its first check.
        If optPreOTP.Checked = True Then
            txtPreOTP.Clear()
            txtPreOTP.Enabled = True
            txtPrefMob.Enabled = False
            txtPrefMail.Enabled = False
            txtPrefMob.Text = "Preferred Mobile"
            txtPrefMail.Text = "Preferred eMailID"
            cmbPrefMob.Text = ""
            cmbPrefMail.Text = ""

        Else
        End If
    End Sub
End Class
