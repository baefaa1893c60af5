' Enables, disables and resets the form's sections (profile, communication, test details, test fee
' and fee details), checks typed dates, and fills the form from SQL Server stored-procedure
' results. The Enable/Disable pairs write the same placeholder strings that the focus handlers and
' the school search compare against, so those strings must stay identical everywhere. Data helpers
' (loadschoolid, CheckEligibility and the helpers they call) return a DataTable whose first cell
' holds the text "Error" on failure, and every caller checks that cell before reading real
' columns. getValuesForRNo_ENo_SID resets the test and fee sections, looks up an existing record,
' and then copies its columns into the form by position.
Imports System.Data.SqlClient

Partial Public Class RegNrlT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only checks the instrument date; the parsed date and its yyyy-MM-dd string stay in locals
    ''' and are not written back to the form.
    ''' </summary>
    Private Sub txtInsDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInsDate.LostFocus
        Dim dtPD As Date
        Dim dtStrPD As String
        ' An empty box is given the "ddMMyyyy" placeholder again, and the placeholder itself is
        ' treated as "no date entered", so the parse below is skipped.
        If txtInsDate.Text = "" Then
            txtInsDate.Text = "ddMMyyyy"
        End If

        If txtInsDate.Text <> "ddMMyyyy" Then
            Try
                ' ParseExact with the invariant culture needs exactly two day digits, two month
                ' digits and four year digits. For example, "3112" or a day of 32 throws, and the
                ' catch shows the message.
                dtPD = DateTime.ParseExact(Trim(txtInsDate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim AsOnDate As Date
                AsOnDate = Convert.ToDateTime(dtPD)
                dtStrPD = AsOnDate.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Error in instrument date")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Links the txtBD box to the checkbox, so the box can be edited only while chkBD is ticked.
    ''' EnableTestFee enables txtBD directly, so the two can differ until the checkbox is next
    ''' changed.
    ''' </summary>
    Private Sub chkBD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBD.CheckedChanged
        If chkBD.Checked = True Then
            txtBD.Enabled = True
        Else
            txtBD.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Runs sp_getschoolid with a city, PIN and school-name filter and returns the rows. On any
    ''' failure it returns a one-column table instead, whose single row starts with "Error". This
    ''' lets callers tell the two cases apart by looking only at cell (0,0).
    ''' </summary>
    Private Function loadschoolid(ByVal scity As Object, ByVal sp As Object, ByVal school As Object) As DataTable
        Dim dt As New DataTable
        Dim cmdLS As New SqlCommand("sp_getschoolid")
        cmdLS.CommandType = CommandType.StoredProcedure
        Dim prmcity As New SqlParameter("@scity", SqlDbType.NVarChar, 200)
        prmcity.Direction = ParameterDirection.Input
        prmcity.Value = scity
        ' The PIN parameter is limited to 10 characters; city and school name allow 200.
        Dim prmsp As New SqlParameter("@spin", SqlDbType.NVarChar, 10)
        prmsp.Direction = ParameterDirection.Input
        prmsp.Value = sp
        Dim prmSchool As New SqlParameter("@school", SqlDbType.NVarChar, 200)
        prmSchool.Direction = ParameterDirection.Input
        prmSchool.Value = school
        cmdLS.Parameters.Clear()
        cmdLS.Parameters.Add(prmcity)
        cmdLS.Parameters.Add(prmsp)
        cmdLS.Parameters.Add(prmSchool)
        ' The adapter is built before the connection is set. Only the command's Connection
        ' property matters when Fill runs, so this order works.
        Dim da As New SqlDataAdapter(cmdLS)
        ' The connection is opened here and not by Fill. Fill leaves an already-open connection
        ' open, so the Finally block must close it on both success and failure.
        cmdLS.Connection = OpenConnection4A()
        ' CommandTimeout is in seconds, so the search may run for 1000 seconds before it fails
        ' into the catch.
        cmdLS.CommandTimeout = 1000
        Try
            da.Fill(dt)
        Catch ex As Exception
            ' Because this column is named "desc" and has the exception text in column 0, callers
            ' that read column 1 of a normal result must first rule out this error shape.
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        Finally
            CloseConnection(cmdLS.Connection)
        End Try

        Return dt

    End Function


    ''' <summary>
    ''' Searches schools by whichever of city, name and PIN the user actually typed. Fields that
    ''' still show their placeholder text count as empty.
    ''' </summary>
    Private Sub btnFetchSchool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetchSchool.Click
        Dim cityLoad As String = ""
        Dim nmLoad As String = ""
        Dim PIN As String = ""
        ' These placeholder strings must match the ones written by EnableCommunicationDetails and
        ' DisableCommunicationDetails. Otherwise the placeholder would be sent as a real search
        ' value.
        If txtSchCity.Text <> "" And txtSchCity.Text <> "City to search" Then
            cityLoad = Trim(txtSchCity.Text)
        End If
        If txtSchName.Text <> "" And txtSchName.Text <> "School name to search" Then
            nmLoad = Trim(txtSchName.Text)
        End If
        If Trim(txtSchPIN.Text) <> "" And txtSchPIN.Text <> "Pin to search" Then
            PIN = Trim(txtSchPIN.Text)
        End If
        ' With all three criteria empty, no query is run at all.
        If cityLoad = "" And PIN = "" And nmLoad = "" Then
            Exit Sub
        End If
        Dim dtr As DataTable = New DataTable
        dtr = loadschoolid(cityLoad, PIN, nmLoad)
        If dtr.Rows.Count > 0 Then
            ' A leading "Error" in the first cell marks loadschoolid's failure table. Any real row
            ' whose first column contains "Error" would also be shown as a message.
            If InStr(dtr.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dtr.Rows(0).Item(0).ToString)
            ElseIf dtr.Rows.Count = 1 Then
                ' If exactly one school matches, its ID (the second result column) goes straight
                ' into the read-only txtSchID box. Several matches open the SchoolsN form so the
                ' user can choose. Zero rows do nothing.
                txtSchID.Text = dtr.Rows(0).Item(1).ToString
            Else
                SchoolsN.Show()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Locks every profile field, clears both pre-OTP option buttons, and puts back the placeholder
    ''' text that other code uses to mean "not filled".
    ''' </summary>
    Private Sub DisableProfileDetails()
        optPreOTP.Enabled = False
        optNoPreOTP.Enabled = False
        optPreOTP.Checked = False
        optNoPreOTP.Checked = False
        txtDOB.Enabled = False
        cmbGender.Enabled = False
        cmbPrefMob.Enabled = False
        txtPrefMob.Enabled = False
        cmbPrefMail.Enabled = False
        txtPrefMail.Enabled = False
        txtFN.Enabled = False
        txtMN.Enabled = False
        txtLN.Enabled = False
        txtSMN.Enabled = False
        txtSEM.Enabled = False
        txtFFN.Enabled = False
        txtFMN.Enabled = False
        txtFLN.Enabled = False
        txtFMob.Enabled = False
        txtMFN.Enabled = False
        txtMMN.Enabled = False
        txtMMob.Enabled = False
        txtMEM.Enabled = False
        txtFEM.Enabled = False
        txtMLN.Enabled = False
        txtPreOTP.Enabled = False
        txtPreOTP.Text = ""
        txtDOB.Text = "ddMMyyyy"
        txtPrefMob.Text = "Preferred Mobile"
        txtPrefMail.Text = "Preferred eMailID"
        txtFN.Text = "First Name"
        txtMN.Text = "Middle Name"
        txtLN.Text = "Last Name"
        txtSMN.Text = "Mobile"
        txtSEM.Text = "eMailID"
        txtFFN.Text = "First Name"
        txtFMN.Text = "Middle Name"
        txtFLN.Text = "Last Name"
        txtFMob.Text = "Mobile"
        txtFEM.Text = "eMailID"
        txtMFN.Text = "First Name"
        txtMMN.Text = "Middle Name"
        txtMLN.Text = "Last Name"
        txtMMob.Text = "Mobile"
        txtMEM.Text = "eMailID"
    End Sub
    ''' <summary>
    ''' Unlocks the profile fields and resets them to placeholders, the same as
    ''' DisableProfileDetails does. Callers that fill the fields afterwards, such as the lookup in
    ''' getValuesForRNo_ENo_SID, must call this first, or their values would be overwritten.
    ''' </summary>
    Private Sub EnableProfileDetails()
        optPreOTP.Enabled = True
        optNoPreOTP.Enabled = True
        optPreOTP.Checked = False
        optNoPreOTP.Checked = False
        txtDOB.Enabled = True
        cmbGender.Enabled = True
        cmbPrefMob.Enabled = True
        cmbPrefMail.Enabled = True
        txtPrefMob.Enabled = True
        txtPrefMail.Enabled = True
        ' When the record is looked up by registration number, enrolment number, SID, e-mail,
        ' mobile or registration ID, the first name comes from the lookup. So txtFN stays locked,
        ' and only the other name fields can be edited.
        If optRNo.Checked = True Or optENo.Checked = True Or optSID.Checked = True Or optEMail.Checked = True Or optMobile.Checked = True Or optRID.Checked = True Then
            txtFN.Enabled = False
        Else
            txtFN.Enabled = True
        End If

        txtMN.Enabled = True
        txtLN.Enabled = True
        txtSMN.Enabled = True
        txtSEM.Enabled = True
        txtFFN.Enabled = True
        txtFMN.Enabled = True
        txtFLN.Enabled = True
        txtFEM.Enabled = True
        txtMLN.Enabled = True
        txtPreOTP.Enabled = True

        txtFMob.Enabled = True
        txtMFN.Enabled = True
        txtMMN.Enabled = True
        txtMMob.Enabled = True
        txtMEM.Enabled = True


        txtPreOTP.Text = ""
        txtDOB.Text = "ddMMyyyy"
        txtPrefMob.Text = "Preferred Mobile"
        txtPrefMail.Text = "Preferred eMailID"
        txtFN.Text = "First Name"
        txtMN.Text = "Middle Name"
        txtLN.Text = "Last Name"
        txtSMN.Text = "Mobile"
        txtSEM.Text = "eMailID"
        txtFFN.Text = "First Name"
        txtFMN.Text = "Middle Name"
        txtFLN.Text = "Last Name"
        txtFMob.Text = "Mobile"
        txtFEM.Text = "eMailID"
        txtMFN.Text = "First Name"
        txtMMN.Text = "Middle Name"
        txtMLN.Text = "Last Name"
        txtMMob.Text = "Mobile"
        txtMEM.Text = "eMailID"
    End Sub
    ''' <summary>
    ''' Unlocks the address and school-search controls and resets their placeholders. The search
    ''' placeholders set here are the exact strings btnFetchSchool ignores.
    ''' </summary>
    Private Sub EnableCommunicationDetails()
        txtAddL1.Enabled = True
        txtAddL2.Enabled = True
        txtCity.Enabled = True
        cmbCountry.Enabled = True
        cmbstate.Enabled = True
        txtPIN.Enabled = True
        txtAadhaar.Enabled = True

        txtSchPIN.Enabled = True
        txtSchCity.Enabled = True
        txtSchName.Enabled = True
        btnFetchSchool.Enabled = True
        btnAddSchool.Enabled = True
        btnSID.Enabled = True
        ' txtSchID stays locked even when the section is enabled. Its value is set in code, by the
        ' school search or by the record lookup, and not by typing.
        txtSchID.Enabled = False
        txtAddL1.Text = "Address Line1"
        txtAddL2.Text = "Address Line2"
        txtCity.Text = "City"
        txtPIN.Text = "PIN Code"
        txtAadhaar.Text = "Aadhaar Number"

        txtSchPIN.Text = "Pin to search"
        txtSchCity.Text = "City to search"
        txtSchName.Text = "School name to search"
        txtSchID.Text = "School ID"

    End Sub
    ''' <summary>
    ''' Mirror of EnableCommunicationDetails, with every control locked; it writes the same
    ''' placeholder texts, so the two states look the same apart from being enabled.
    ''' </summary>
    Private Sub DisableCommunicationDetails()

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
        txtAddL1.Text = "Address Line1"
        txtAddL2.Text = "Address Line2"
        txtCity.Text = "City"
        txtPIN.Text = "PIN Code"
        txtAadhaar.Text = "Aadhaar Number"

        txtSchPIN.Text = "Pin to search"
        txtSchCity.Text = "City to search"
        txtSchName.Text = "School name to search"
        txtSchID.Text = "School ID"

    End Sub


    ''' <summary>
    ''' Unlocks the test-detail fields and blanks them. txtTD's text is not touched, so a test date
    ''' typed earlier stays, and its LostFocus handler restores the placeholder if the box is empty.
    ''' </summary>
    Private Sub EnableTestDetails()
        txtSC.Enabled = True
        txtCls.Enabled = True

        txtFNo.Enabled = True
        txtPrg.Enabled = True
        txtTC.Enabled = True
        txtTD.Enabled = True
        txtSC.Text = ""
        txtCls.Text = ""
        txtFNo.Text = ""
        txtPrg.Text = ""
        txtTC.Text = ""
    End Sub

    ''' <summary>
    ''' Locks and blanks the test-detail fields. This turns off the chance to edit test data that
    ''' getValuesForRNo_ENo_SID may fill in afterwards.
    ''' </summary>
    Private Sub DisableTestDetails()
        txtSC.Enabled = False
        txtCls.Enabled = False
        txtFNo.Enabled = False
        txtPrg.Enabled = False
        txtTC.Enabled = False
        txtTD.Enabled = False

        txtSC.Text = ""
        txtCls.Text = ""
        txtFNo.Text = ""
        txtPrg.Text = ""
        txtTC.Text = ""
    End Sub

    ''' <summary>
    ''' Opens the fee section, but txtTF stays locked, so the test fee is set only in code (the
    ''' registration-ID lookup fills it). btnRID is enabled here, and the test-date check can
    ''' disable it again.
    ''' </summary>
    Private Sub EnableTestFee()
        optCC.Enabled = True
        txtCC.Enabled = True
        txtTF.Enabled = False
        chkBD.Enabled = True
        txtBD.Enabled = True
        btnRID.Enabled = True
        optCC.Checked = False
        txtCC.Text = ""
        txtTF.Text = ""
        ' txtBD gets the same "ddMMyyyy" placeholder used by the date boxes' LostFocus handlers.
        txtBD.Text = "ddMMyyyy"
    End Sub
    Private Sub DisableTestFee()
        optCC.Enabled = False
        txtCC.Enabled = False
        txtTF.Enabled = False
        chkBD.Enabled = False
        txtBD.Enabled = False
        btnRID.Enabled = False
        optCC.Checked = False
        txtCC.Text = ""
        txtTF.Text = ""
        txtBD.Text = "ddMMyyyy"
    End Sub

    ''' <summary>
    ''' Enables only the cash, PayTM, wallet and DD options, instrument fields, bank list and
    ''' btnRNo. optNeft and optCredit keep their current Enabled state, but all six options are
    ''' unchecked, so no payment mode stays selected from before.
    ''' </summary>
    Private Sub EnableFeeDetails()
        optCash.Enabled = True
        optPayTM.Enabled = True
        optWallet.Enabled = True
        optDD.Enabled = True
        txtInsNo.Enabled = True
        txtInsDate.Enabled = True
        cmbBank.Enabled = True
        btnRNo.Enabled = True
        txtInsNo.Text = ""
        txtInsDate.Text = "ddMMyyyy"
        optCash.Checked = False
        optPayTM.Checked = False
        optNeft.Checked = False
        optWallet.Checked = False
        optDD.Checked = False
        optCredit.Checked = False
    End Sub
    ''' <summary>
    ''' Locks all six payment options and the instrument fields, and resets the instrument date to
    ''' its placeholder.
    ''' </summary>
    Private Sub DisableFeeDetails()
        optCash.Enabled = False
        optPayTM.Enabled = False
        optNeft.Enabled = False
        optWallet.Enabled = False
        optDD.Enabled = False
        optCredit.Enabled = False
        txtInsNo.Enabled = False
        txtInsDate.Enabled = False
        cmbBank.Enabled = False
        btnRNo.Enabled = False
        txtInsNo.Text = ""
        txtInsDate.Text = "ddMMyyyy"
        optCash.Checked = False
        optPayTM.Checked = False
        optNeft.Checked = False
        optWallet.Checked = False
        optDD.Checked = False
        optCredit.Checked = False

    End Sub


    ''' <summary>
    ''' Lets only digits, Backspace and Delete into txtTD, and limits it to eight characters, the
    ''' length of a ddMMyyyy date.
    ''' </summary>
    Private Sub txtTD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTD.KeyDown
        txtTD.MaxLength = 8
        ' Top-row digit keys have key codes equal to the character codes of "0" to "9", so Chr of
        ' the key code is numeric for them.
        If (Not IsNumeric(Chr(e.KeyCode)) And e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete) Then
            ' Numeric-keypad digits use key codes 96 to 105, which Chr does not map to digits, so
            ' they are allowed in a separate test. Any other key is swallowed.
            If (e.KeyCode < 96 Or e.KeyCode > 105) Then
                e.SuppressKeyPress = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the test date when txtTD loses focus, and turns btnRID on or off to match. Every
    ''' rejection path disables btnRID and exits, so registration can go ahead only after a date
    ''' passes both the age check and the eligibility check.
    ''' </summary>
    Private Sub txtTD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTD.LostFocus
        Dim dtTD As Date
        Dim dtStrTD As String
        If txtTD.Text = "" Then
            txtTD.Text = "ddMMyyyy"
        End If

        If txtTD.Text <> "ddMMyyyy" Then
            Try
                dtTD = DateTime.ParseExact(Trim(txtTD.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)

                Dim AsOnDate As Date

                AsOnDate = Convert.ToDateTime(dtTD)
                dtStrTD = AsOnDate.ToString("yyyy-MM-dd")

                ' The date must be strictly later than today minus 30 days. A test date 29 days in
                ' the past goes on to the eligibility check; one exactly 30 or 31 days in the past
                ' gets EC-3.
                If dtTD > Today.AddDays(-30) Then
                    Dim dtEC As DataTable
                    ' CheckEligibility parses txtTD again itself, which works because the parse
                    ' above has already succeeded.
                    dtEC = CheckEligibility()
                    ' If the procedure returns no rows, btnRID keeps whatever state it had before.
                    If dtEC.Rows.Count > 0 Then
                        If InStr(dtEC.Rows(0).Item(0).ToString, "Error") > 0 Then
                            MsgBox(dtEC.Rows(0).Item(0).ToString)
                        Else
                            ' The trimmed result code is compared with a number through Visual
                            ' Basic's implicit string-to-number conversion. A code of "1" gives
                            ' EC-1, "3" gives EC-2, and any other number enables btnRID. A text
                            ' that is not a number would throw, and the catch below treats that as
                            ' an invalid date.
                            If dtEC.Rows(0).Item(0).ToString.Trim = 1 Then
                                MsgBox("EC-1: Invalid Test date. Please check under Registration -> Check Schedule. Contact Corporate Admissions if test is closed are not available")
                                btnRID.Enabled = False
                                Exit Sub
                            ElseIf dtEC.Rows(0).Item(0).ToString.Trim = 3 Then
                                MsgBox("EC-2: Student is not   Eligible")
                                btnRID.Enabled = False
                                Exit Sub

                            Else
                                btnRID.Enabled = True
                            End If

                        End If
                    End If
                Else
                    MsgBox("EC-3: Invalid Test date. Please check under Registration -> Check Schedule. Contact Corporate Admissions if test is closed are not available")
                    btnRID.Enabled = False
                    Exit Sub
                End If
            Catch ex As Exception
                ' Reached when the date text does not fit ddMMyyyy, or when the eligibility check
                ' throws.
                MsgBox("Invalid Test Date")
                btnRID.Enabled = False
                Exit Sub
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Builds the five inputs for SR_checkeligibility (class, program code, test centre, test date
    ''' and the value from findfy) and returns the table that enrcheckRA gives back. The caller
    ''' reads only cell (0,0) as a status code.
    ''' </summary>
    Private Function CheckEligibility() As DataTable
        ' Visual Basic array bounds are inclusive, so sqlParam(4) holds five parameters, indexes 0
        ' to 4.
        Dim sqlParam(4) As SqlParameter
        sqlParam(0) = New SqlParameter("@class", SqlDbType.NVarChar, 20)
        sqlParam(0).Direction = ParameterDirection.Input
        sqlParam(0).Value = txtCls.Text.ToString()

        sqlParam(1) = New SqlParameter("@PgmCode", SqlDbType.NVarChar, 20)
        sqlParam(1).Direction = ParameterDirection.Input
        sqlParam(1).Value = txtPrg.Text.ToString()

        sqlParam(2) = New SqlParameter("@TestCentre", SqlDbType.NVarChar, 20)
        sqlParam(2).Direction = ParameterDirection.Input
        sqlParam(2).Value = txtTC.Text.ToString()
        Dim dtTD As Date
        ' Throws if txtTD does not hold a valid ddMMyyyy date. txtTD_LostFocus calls this only
        ' after its own parse has succeeded, inside its Try.
        dtTD = DateTime.ParseExact(Trim(txtTD.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
        Dim AsOnDate As Date
        Dim dtStrTD As String
        AsOnDate = Convert.ToDateTime(dtTD)
        dtStrTD = AsOnDate.ToString("yyyy-MM-dd")
        sqlParam(3) = New SqlParameter("@TestDate", SqlDbType.NVarChar, 20)
        sqlParam(3).Direction = ParameterDirection.Input
        ' The test date is sent as text in yyyy-MM-dd form. For example, the box text
        ' "ddMMyyyy"-shaped digits 0,1,0,2,… become year-month-day order with dashes.
        sqlParam(3).Value = dtStrTD

        sqlParam(4) = New SqlParameter("@ay", SqlDbType.NVarChar, 20)
        sqlParam(4).Direction = ParameterDirection.Input
        sqlParam(4).Value = findfy()

        Dim dt As New DataTable
        dt = enrcheckRA("SR_checkeligibility", sqlParam)
        Return dt
    End Function

    ''' <summary>
    ''' Looks up an existing record by registration number, enrolment number, SID, a temporary SID
    ''' found by mobile or e-mail, or registration ID, and copies it into the form. Before the
    ''' lookup it locks and clears the test, test-fee and fee sections. Only the registration-ID
    ''' path turns fees back on, after it has loaded the test data.
    ''' </summary>
    Public Function getValuesForRNo_ENo_SID() ' For 19 digit Registration No/ 13 digit Enrolment No and Old Student SID
        If optRNo.Checked Or optENo.Checked Or optSID.Checked Or txtTempSID.Text <> "" Or optRID.Checked Or optEMail.Checked Or optMobile.Checked Then
            ' Length rules: a registration number must be exactly 19 characters and an enrolment
            ' number exactly 13. SID and temporary-SID lookups need only a non-empty status box,
            ' and the registration-ID option passes with no check at all.
            If (txtStatus.Text.ToString.Length = 19 And optRNo.Checked) Or (txtStatus.Text.ToString.Length = 13 And optENo.Checked) Or ((Not String.IsNullOrEmpty(txtStatus.Text.ToString) And (optSID.Checked = True Or txtTempSID.Text <> "")) Or optRID.Checked = True) Then
                DisableTestDetails()
                DisableTestFee()
                DisableFeeDetails()
                txtRegID.Text = ""
                Dim dtONo As DataTable
                ' The first argument to getOldValues selects the key type: 2 is registration
                ' number, 3 enrolment number, 4 SID, and 5 registration ID.
                If optRNo.Checked = True Then
                    dtONo = getOldValues(2, txtStatus.Text)
                ElseIf optENo.Checked = True Then
                    dtONo = getOldValues(3, txtStatus.Text)
                ElseIf optSID.Checked = True Or ((optMobile.Checked Or optEMail.Checked) And (txtTempSID.Text <> "")) Then
                    ' For a mobile or e-mail search that has produced a temporary SID, the profile
                    ' and communication sections are unlocked and reset first, so the values
                    ' loaded below are not wiped by those resets.
                    If (optMobile.Checked Or optEMail.Checked) And (txtTempSID.Text <> "") Then
                        EnableProfileDetails()
                        EnableCommunicationDetails()
                        dtONo = getOldValues(4, txtTempSID.Text)
                    Else
                        dtONo = getOldValues(4, txtStatus.Text)
                    End If

                ElseIf optRID.Checked Then
                    dtONo = getOldValues(5, txtStatus.Text)
                End If

                If dtONo.Rows.Count > 0 Then
                    ' The first cell either marks a failure ("Error") or a rejected key
                    ' ("INVALID"). In both cases nothing is copied into the form.
                    If InStr(dtONo.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox("Error:" & dtONo.Rows(0).Item(0).ToString)
                    ElseIf InStr(dtONo.Rows(0).Item(0).ToString, "INVALID") > 0 Then
                        MsgBox(dtONo.Rows(0).Item(0).ToString)
                    Else
                        If optRID.Checked = True Then
                            txtRegID.Text = txtStatus.Text
                        End If
                        ' From here the result columns are read by position: 0 to 2 are the
                        ' student's name, mobile and e-mail; 3 to 5 the father's; 6 to 8 the
                        ' mother's; 9 and 10 date of birth and gender; 11 to 16 the address; 17
                        ' the school ID; 18 the SID; 19 to 21 Aadhaar and the preferred contacts.
                        txtFN.Text = dtONo.Rows(0).Item(0).ToString
                        txtSMN.Text = dtONo.Rows(0).Item(1).ToString
                        txtSEM.Text = dtONo.Rows(0).Item(2).ToString
                        ' A father's name containing "Father" is treated as no real name, and the
                        ' box gets its placeholder back. The mother's name at column 6 is handled
                        ' the same way with "Mother".
                        If dtONo.Rows(0).Item(3).ToString.Contains("Father") Then
                            txtFFN.Text = "First Name"
                        Else
                            txtFFN.Text = dtONo.Rows(0).Item(3).ToString
                        End If
                        txtFMob.Text = dtONo.Rows(0).Item(4).ToString
                        txtFEM.Text = dtONo.Rows(0).Item(5).ToString

                        If dtONo.Rows(0).Item(6).ToString.Contains("Mother") Then
                            txtMFN.Text = "First Name"
                        Else
                            txtMFN.Text = dtONo.Rows(0).Item(6).ToString
                        End If
                        txtMMob.Text = dtONo.Rows(0).Item(7).ToString
                        txtMEM.Text = dtONo.Rows(0).Item(8).ToString
                        txtDOB.Text = dtONo.Rows(0).Item(9).ToString
                        cmbGender.Text = dtONo.Rows(0).Item(10).ToString
                        txtAddL1.Text = dtONo.Rows(0).Item(11).ToString
                        ' "NA" or an empty value puts back the placeholder text, so the field
                        ' reads as unfilled, the same as after the Enable and Disable helpers run.
                        If dtONo.Rows(0).Item(11).ToString = "NA" Or String.IsNullOrEmpty(dtONo.Rows(0).Item(11).ToString) Then
                            txtAddL1.Text = "Address Line1"
                        Else
                            txtAddL1.Text = dtONo.Rows(0).Item(11).ToString
                        End If

                        If dtONo.Rows(0).Item(12).ToString = "NA" Or String.IsNullOrEmpty(dtONo.Rows(0).Item(12).ToString) Then
                            txtAddL2.Text = "Address Line2"
                        Else
                            txtAddL2.Text = dtONo.Rows(0).Item(12).ToString
                        End If

                        If dtONo.Rows(0).Item(13).ToString = "NA" Or String.IsNullOrEmpty(dtONo.Rows(0).Item(13).ToString) Then
                            txtCity.Text = "City"
                        Else
                            txtCity.Text = dtONo.Rows(0).Item(13).ToString
                        End If

                        cmbstate.Text = dtONo.Rows(0).Item(14).ToString
                        cmbCountry.Text = dtONo.Rows(0).Item(15).ToString
                        If dtONo.Rows(0).Item(16).ToString = "NA" Or String.IsNullOrEmpty(dtONo.Rows(0).Item(16).ToString) Then
                            txtPIN.Text = "PIN Code"
                        Else
                            txtPIN.Text = dtONo.Rows(0).Item(16).ToString
                        End If

                        ' A school ID of "0" or empty means no school, so the box is left blank
                        ' instead of showing 0.
                        If String.IsNullOrEmpty(dtONo.Rows(0).Item(17).ToString) Or dtONo.Rows(0).Item(17).ToString = "0" Then
                            txtSchID.Text = ""
                        Else
                            txtSchID.Text = dtONo.Rows(0).Item(17).ToString
                        End If

                        txtSID.Text = dtONo.Rows(0).Item(18).ToString

                        If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(19).ToString) Then
                            txtAadhaar.Text = dtONo.Rows(0).Item(19).ToString
                        Else
                            txtAadhaar.Text = "Aadhaar Number"
                        End If

                        If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(20).ToString) Then
                            txtPrefMail.Text = dtONo.Rows(0).Item(20).ToString
                        Else
                            txtPrefMail.Text = "Preferred eMailID"
                        End If

                        If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(21).ToString) Then
                            txtPrefMob.Text = dtONo.Rows(0).Item(21).ToString
                        Else
                            txtPrefMob.Text = "Preferred Mobile"
                        End If
                        ' Only the registration-ID lookup reads columns 22 to 28 as test data:
                        ' registration ID, test date, test centre, program, the txtSC value, test
                        ' fee and class. Every other mode reads column 22 as an enrolment or
                        ' registration number.
                        If optRID.Checked Then
                            If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(22).ToString) Then
                                txtRegID.Text = dtONo.Rows(0).Item(22).ToString
                            Else
                                txtRegID.Text = ""
                            End If

                            If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(23).ToString) Then
                                txtTD.Text = dtONo.Rows(0).Item(23).ToString
                            Else
                                txtTD.Text = ""
                            End If

                            If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(24).ToString) Then
                                txtTC.Text = dtONo.Rows(0).Item(24).ToString
                            Else
                                txtTC.Text = ""
                            End If

                            If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(25).ToString) Then
                                txtPrg.Text = dtONo.Rows(0).Item(25).ToString
                            Else
                                txtPrg.Text = ""
                            End If

                            If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(26).ToString) Then
                                txtSC.Text = dtONo.Rows(0).Item(26).ToString
                            Else
                                txtSC.Text = ""
                            End If

                            If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(27).ToString) Then
                                txtTF.Text = dtONo.Rows(0).Item(27).ToString
                            Else
                                txtTF.Text = ""
                            End If

                            If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(28).ToString) Then
                                txtCls.Text = dtONo.Rows(0).Item(28).ToString
                            Else
                                txtCls.Text = ""
                            End If
                            ' The loaded test data is locked and btnRID is turned off, so an
                            ' existing registration is not registered again. Only the fee section
                            ' is opened, for taking payment.
                            txtSC.Enabled = False
                            txtCls.Enabled = False
                            txtTC.Enabled = False
                            txtTD.Enabled = False
                            txtPrg.Enabled = False
                            txtTF.Enabled = False
                            btnRID.Enabled = False
                            EnableFeeDetails()
                        Else
                            If Not String.IsNullOrEmpty(dtONo.Rows(0).Item(22).ToString) Then
                                txtEnrOrRegNo.Text = dtONo.Rows(0).Item(22).ToString
                            Else
                                txtEnrOrRegNo.Text = ""
                            End If
                        End If


                        ' The school ID loaded above is locked after every successful lookup, so
                        ' it can be changed only through the school search.
                        txtSchID.Enabled = False
                    End If
                Else
                    ' An empty result writes "NA" into the instrument-number box. The other fields
                    ' keep the cleared or placeholder values set before the lookup.
                    txtInsNo.Text = "NA"
                End If
            Else
                ' Reached when the key fails its length or empty check. The message names the
                ' expected length for registration (19) and enrolment (13) numbers. A
                ' registration-ID lookup never reaches this point, because it always passes the
                ' check above.
                If optRNo.Checked = True Then
                    MsgBox("Invalid Registration number. Please check your 19 Registration Number")
                ElseIf optENo.Checked = True Then
                    MsgBox("Invalid Enrollment number. Please check your 13 Enrollment Number")
                ElseIf optSID.Checked = True Or ((optMobile.Checked Or optEMail.Checked) And txtTempSID.Text <> "") Then
                    If optSID.Checked Then
                        MsgBox("Invalid SID. Please check your SID")
                    Else
                        MsgBox("Invalid SID. Please check your MobileNo / EMailID")
                    End If

                End If
            End If
        Else

        End If

    End Function

End Class
