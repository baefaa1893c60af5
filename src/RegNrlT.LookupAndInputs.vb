' Drives the lookup and data-entry side of the RegNrlT registration form. btnGo reads which search
' option is checked and the value typed into txtStatus, then does one of four things: it enables
' or disables form sections, reprints a hall ticket, loads an existing record, or hands the value
' to a separate mobile or email form. Small private functions wrap stored-procedure calls by
' building SqlParameter arrays and passing them to enrcheckR or enrcheckRA, while getwallet builds
' and runs its own command. Key and focus handlers limit what can be typed into name, phone, PIN
' and ID boxes and put prompt text back into any box left blank. DoNext resets the form for the
' next entry, and txtStatus_Validating checks the lookup value as an email address when the email
' option is selected.
Imports System.Media
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.EventArgs
Partial Public Class RegNrlT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs sp_getwalletN as a "Registration" transaction and returns whatever table it yields.
    ''' wcode and amt arrive as strings but are bound to BigInt parameters, so conversion happens
    ''' when Fill executes the command. A value that cannot convert fails there and comes back
    ''' through the Catch below, not as an exception.
    ''' </summary>
    Private Function getwallet(ByVal wcode As String, ByVal amt As String, ByVal tdate As String) As DataTable
        Dim dt As New DataTable

        Dim cmdwallet As New SqlCommand("sp_getwalletN")
        cmdwallet.CommandType = CommandType.StoredProcedure
        cmdwallet.Parameters.Clear()

        Dim prmwcode As New SqlParameter("@wcode", SqlDbType.BigInt)
        prmwcode.Direction = ParameterDirection.Input
        prmwcode.Value = wcode
        cmdwallet.Parameters.Add(prmwcode)

        Dim prmamt As New SqlParameter("@amt", SqlDbType.BigInt)
        prmamt.Direction = ParameterDirection.Input
        prmamt.Value = amt
        cmdwallet.Parameters.Add(prmamt)

        Dim prmtrantype As New SqlParameter("@trantype", SqlDbType.NVarChar, 50)
        prmtrantype.Direction = ParameterDirection.Input
        prmtrantype.Value = "Registration"
        cmdwallet.Parameters.Add(prmtrantype)

        Dim prmuser As New SqlParameter("@user", SqlDbType.NVarChar, 50)
        prmuser.Direction = ParameterDirection.Input
        Dim sval As String()
        ' The user sent is the text of txtRegby before the first hyphen, e.g. "OP12-Front Desk"
        ' gives "OP12". String.Split always returns at least one element, so the Length check
        ' always passes and a value with no hyphen is sent whole.
        Dim tempuser As String = txtRegby.Text
        sval = tempuser.Split(New Char() {"-"c})
        If sval.Length > 0 Then
            prmuser.Value = sval(0)
        End If
        cmdwallet.Parameters.Add(prmuser)

        Dim prmrno As New SqlParameter("@rno", SqlDbType.NVarChar, 50)
        prmrno.Direction = ParameterDirection.Input
        ' @rno is always an empty string in this call.
        prmrno.Value = ""
        cmdwallet.Parameters.Add(prmrno)

        Dim prmtdate As New SqlParameter("@tdate", SqlDbType.NVarChar, 10)
        prmtdate.Direction = ParameterDirection.Input
        prmtdate.Value = tdate
        cmdwallet.Parameters.Add(prmtdate)

        Dim daOldreg As New SqlDataAdapter(cmdwallet)
        ' The adapter holds a reference to this same command, so the connection set here after the
        ' adapter was created is the one Fill uses.
        cmdwallet.Connection = OpenConnection4()

        Try
            daOldreg.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try

        ' Every exception is caught above, so this close runs on both the success and the failure
        ' path.
        CloseConnection(cmdwallet.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Clears the identifier boxes and resets txtRegCentre to DEFAULTRCCODE before any branch runs,
    ''' so each lookup starts from empty IDs whichever option is chosen.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        txtSID.Text = ""
        txtRegID.Text = ""
        txtRegNo.Text = ""
        txtInvoiceNo.Text = ""
        txtTempSID.Text = ""
        txtRegCentre.Text = DEFAULTRCCODE

        ' VB's And does not short-circuit, so all eight Checked values are read; the prompt
        ' appears only when none is checked.
        If optFresh.Checked = False And optRNo.Checked = False And optENo.Checked = False And optSID.Checked = False And optRID.Checked = False And optMobile.Checked = False And optEMail.Checked = False And optReprint.Checked = False Then
            MsgBox("Please select any one option to proceed", MsgBoxStyle.Information)
        Else
            ' Reprint is tested first, so it wins over Fresh, Mobile and Email in this If/ElseIf
            ' chain. The final Else serves the RNo, ENo, SID and RID options.
            If optReprint.Checked Then
                Try
                    ' Only a non-blank value of exactly 19 characters reaches the reprint. Len
                    ' counts characters, so any 19 characters pass, not only digits; an
                    ' 18-character entry gets the message and the handler exits.
                    If txtStatus.Text <> "" And Len(txtStatus.Text.ToString) = 19 Then
                        DisableCommunicationDetails()
                        DisableFeeDetails()
                        DisableAllBeforeSID()
                        DisableProfileDetails()
                        DisableTestDetails()
                        DisableTestFee()
                        btnPrint.Enabled = True

                        Dim dtReprint As New DataTable
                        Dim reprintReg As String = txtStatus.Text
                        dtReprint = ReprintHallticket(reprintReg)
                        ' A first cell of "2" from SR_P6_Reprint is treated as a refusal; any
                        ' other value goes on to printhallN. If the procedure returns no rows,
                        ' Rows(0) throws and control goes to the Catch below.
                        If dtReprint.Rows(0).Item(0).ToString() <> "2" Then
                            Dim ht As New hallticket.hallclass
                            ht.printhallN(reprintReg)
                        Else
                            MsgBox("Unable to Reprint for Registration No: " & reprintReg, MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If
                    Else
                        MsgBox("Enter a valid 19 digit registration number.", MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If


                Catch ex As Exception
                    ' Errors from ReprintHallticket or printhallN end here; the full exception
                    ' text is shown and the handler exits.
                    MsgBox("Support file error open a ticket in solrenor_azure with code HT-2 Reprint, screenshot and description of issue  " & ex.ToString, MsgBoxStyle.OkOnly)
                    Exit Sub
                End Try

            ElseIf optFresh.Checked Then
                ' A fresh entry needs no search value, so txtStatus is cleared and locked. Profile
                ' and communication sections open, while test, fee and preference inputs stay
                ' closed, and btnSID is relabelled "Generate SID".
                txtStatus.Enabled = False
                txtStatus.Clear()
                btnSID.Text = "Generate SID"
                EnableProfileDetails()
                EnableCommunicationDetails()
                DisableTestDetails()
                DisableTestFee()
                DisableFeeDetails()
                txtPreOTP.Clear()
                txtPreOTP.Enabled = False
                txtPrefMob.Enabled = False
                txtPrefMail.Enabled = False
                cmbPrefMob.Enabled = False
                cmbPrefMail.Enabled = False

            ElseIf optMobile.Checked Then
                ' Mobile lookup locks every section. The search itself happens in RegNrlT_Mobile,
                ' which is opened further down.
                DisableProfileDetails()
                DisableCommunicationDetails()
                DisableTestDetails()
                DisableTestFee()
                DisableFeeDetails()
                txtPreOTP.Clear()
                txtPreOTP.Enabled = False
                txtPrefMob.Enabled = False
                txtPrefMail.Enabled = False
                cmbPrefMob.Enabled = False
                cmbPrefMail.Enabled = False
                btnSID.Text = "Update Profile"

            ElseIf optEMail.Checked Then
                ' Email lookup locks the same sections as the mobile branch; the search happens in
                ' RegNrlT_EMail.
                DisableProfileDetails()
                DisableCommunicationDetails()
                DisableTestDetails()
                DisableTestFee()
                DisableFeeDetails()
                txtPreOTP.Clear()
                txtPreOTP.Enabled = False
                txtPrefMob.Enabled = False
                txtPrefMail.Enabled = False
                cmbPrefMob.Enabled = False
                cmbPrefMail.Enabled = False
                btnSID.Text = "Update Profile"
            Else
                ' Reached for the remaining options (RNo, ENo, SID, RID). All five sections open
                ' for editing an existing record, and btnSID is relabelled "Update Profile".
                btnSID.Text = "Update Profile"
                EnableProfileDetails()
                EnableTestDetails()
                EnableTestFee()
                EnableFeeDetails()
                EnableCommunicationDetails()
            End If
            ' These three options call the loader without checking txtStatus, whereas RID below
            ' first refuses an empty value; both paths use the same loader.
            If optRNo.Checked Or optENo.Checked Or optSID.Checked Then
                getValuesForRNo_ENo_SID()
            End If

            If optRID.Checked Then
                ' IsNullOrEmpty does not trim, so a value of only spaces passes this check.
                If Not String.IsNullOrEmpty(txtStatus.Text) Then
                    getValuesForRNo_ENo_SID()
                Else
                    MsgBox("Please enter a valid RegID")
                    Exit Sub
                End If
            End If
            If optMobile.Checked Then
                clearpanel12()
                clearpanel21()
                clearpanel22()
                ' The lookup value is assigned before Show, so it is already set when
                ' RegNrlT_Mobile opens.
                MobileNo = txtStatus.Text
                RegNrlT_Mobile.Show()
            End If
            If optEMail.Checked Then
                clearpanel12()
                clearpanel21()
                clearpanel22()
                ' As with mobile, the address is stored before RegNrlT_EMail is shown. If
                ' txtStatus_Validating cleared the box, the empty string is what gets stored.
                EMailJ = txtStatus.Text
                RegNrlT_EMail.Show()
            End If
        End If
    End Sub

    Private Function UpdateOldRegisterationValues(ByVal RegNo) As DataTable
        Dim dt As New DataTable
        ' In VB, Dim cmdPara(1) gives two slots (indices 0 and 1), because the number is the upper
        ' bound, not the length.
        Dim cmdPara(1) As SqlParameter
        ' The size argument has no effect on a fixed-size SmallInt parameter; only the value
        ' matters.
        cmdPara(0) = New SqlParameter("@Option", SqlDbType.SmallInt, 10)
        cmdPara(0).Direction = ParameterDirection.Input
        cmdPara(0).Value = 2
        cmdPara(1) = New SqlParameter("@Input", SqlDbType.NVarChar, 120)
        cmdPara(1).Direction = ParameterDirection.Input
        cmdPara(1).Value = RegNo
        dt = enrcheckR("SR_P1", cmdPara)
        Return dt
    End Function
    Private Function getOldValues(ByVal Options, ByVal Input) As DataTable
        Dim dt As New DataTable
        Dim cmdPara(1) As SqlParameter
        cmdPara(0) = New SqlParameter("@Option", SqlDbType.SmallInt, 10)
        cmdPara(0).Direction = ParameterDirection.Input
        cmdPara(0).Value = Options
        cmdPara(1) = New SqlParameter("@Input", SqlDbType.NVarChar, 120)
        cmdPara(1).Direction = ParameterDirection.Input
        cmdPara(1).Value = Input
        dt = enrcheckRA("SR_P1", cmdPara)
        Return dt
    End Function
    Private Function ReprintHallticket(ByVal RegNo) As DataTable
        Dim dt As New DataTable
        Dim cmdPara(0) As SqlParameter
        cmdPara(0) = New SqlParameter("@RNo", SqlDbType.NVarChar, 120)
        cmdPara(0).Direction = ParameterDirection.Input
        cmdPara(0).Value = RegNo
        dt = enrcheckRA("SR_P6_Reprint", cmdPara)
        Return dt
    End Function
    Private Function getOldEnrolledValues(ByVal ENo) As DataTable
        Dim dt As New DataTable
        Dim cmdPara(1) As SqlParameter
        cmdPara(0) = New SqlParameter("@Option", SqlDbType.SmallInt, 10)
        cmdPara(0).Direction = ParameterDirection.Input
        cmdPara(0).Value = 3
        cmdPara(1) = New SqlParameter("@Input", SqlDbType.NVarChar, 120)
        cmdPara(1).Direction = ParameterDirection.Input
        cmdPara(1).Value = ENo
        dt = enrcheckR("SR_P1", cmdPara)
        Return dt
    End Function
    Private Function UpdateOldEnrolledValues(ByVal ENo) As DataTable
        Dim dt As New DataTable
        Dim cmdPara(1) As SqlParameter
        cmdPara(0) = New SqlParameter("@Option", SqlDbType.SmallInt, 10)
        cmdPara(0).Direction = ParameterDirection.Input
        cmdPara(0).Value = 3
        cmdPara(1) = New SqlParameter("@Input", SqlDbType.NVarChar, 120)
        cmdPara(1).Direction = ParameterDirection.Input
        cmdPara(1).Value = ENo
        dt = enrcheckR("SR_P1", cmdPara)
        Return dt
    End Function
    Private Function getOldRegisterationValues(ByVal RegNo) As DataTable
        Dim dt As New DataTable
        Dim cmdPara(1) As SqlParameter
        cmdPara(0) = New SqlParameter("@Option", SqlDbType.SmallInt, 10)
        cmdPara(0).Direction = ParameterDirection.Input
        cmdPara(0).Value = 2
        cmdPara(1) = New SqlParameter("@Input", SqlDbType.NVarChar, 120)
        cmdPara(1).Direction = ParameterDirection.Input
        cmdPara(1).Value = RegNo
        dt = enrcheckR("SR_P1", cmdPara)
        Return dt
    End Function
    ''' <summary>
    ''' Name filter: only letters, period and space are in the list. Backspace, Chr(8), is let
    ''' through separately. Any other character, such as a digit, hyphen or apostrophe, is swallowed
    ''' with a beep by setting Handled, so "O'Neil" can be typed only as "ONeil". The other name and
    ''' city boxes repeat this same list.
    ''' </summary>
    Private Sub txtFN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFN.KeyPress
        Dim strValidChars As String
        strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    ''' <summary>
    ''' A blank or whitespace-only box gets the prompt "First Name" back. A field the user skips
    ''' therefore holds prompt text rather than an empty string, and any check on it has to compare
    ''' against the prompt.
    ''' </summary>
    Private Sub txtFN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFN.LostFocus
        If Trim(txtFN.Text) = "" Then
            txtFN.Text = "First Name"
        End If
    End Sub
    Private Sub txtFFN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFFN.KeyPress
        Dim strValidChars As String
        strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same blank-to-prompt rule, again restoring "First Name".
    ''' </summary>
    Private Sub txtFFN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFFN.LostFocus
        If Trim(txtFFN.Text) = "" Then
            txtFFN.Text = "First Name"
        End If
    End Sub
    Private Sub txtMFN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMFN.KeyPress
        Dim strValidChars As String
        strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    Private Sub txtMFN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMFN.LostFocus
        If Trim(txtMFN.Text) = "" Then
            txtMFN.Text = "First Name"
        End If
    End Sub
    Private Sub txtMN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMN.KeyPress
        Dim strValidChars As String
        strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Middle-name boxes restore "Middle Name" when left blank.
    ''' </summary>
    Private Sub txtMN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMN.LostFocus
        If Trim(txtMN.Text) = "" Then
            txtMN.Text = "Middle Name"
        End If
    End Sub
    Private Sub txtFMN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFMN.KeyPress
        Dim strValidChars As String
        strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    Private Sub txtFMN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFMN.LostFocus
        If Trim(txtFMN.Text) = "" Then
            txtFMN.Text = "Middle Name"
        End If
    End Sub
    Private Sub txtFLN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFLN.KeyPress
        Dim strValidChars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    Private Sub txtFLN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFLN.LostFocus
        ' Last-name boxes restore "Last Name" when left blank.
        If Trim(txtFLN.Text) = "" Then
            txtFLN.Text = "Last Name"
        End If
    End Sub
    Private Sub txtMLN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMLN.KeyPress
        Dim strValidChars As String
        strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    Private Sub txtMLN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMLN.LostFocus
        If Trim(txtMLN.Text) = "" Then
            txtMLN.Text = "Last Name"

        End If
    End Sub
    ''' <summary>
    ''' The mobile number is capped at 10 digits.
    ''' </summary>
    Private Sub txtSMN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSMN.KeyDown
        ' MaxLength is reassigned on every key press; it caps typed input at 10 characters.
        txtSMN.MaxLength = 10
        ' Chr(e.KeyCode) turns top-row digit keys (codes 48 to 57) into "0" to "9", which
        ' IsNumeric accepts. Letter keys map to "A" to "Z" and are suppressed. Keypad digits get
        ' through via the NumPad0 to NumPad9 range test, and Back and Delete are allowed. Because
        ' And does not short-circuit, suppression happens only when every test fails.
        If IsNumeric(Chr(e.KeyCode)) = False And e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete And (e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtSEM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSEM.LostFocus
        ' Whitespace-only input is reset to the "eMailID" prompt. The prompt itself is skipped,
        ' and any other text goes to IsValidEmail1; on failure the message is shown and focus
        ' returns to the box, but the text is left as typed. The empty Else branches do nothing.
        If Trim(txtSEM.Text) = "" Then
            txtSEM.Text = "eMailID"
        ElseIf txtSEM.Text <> "" And txtSEM.Text <> "eMailID" Then
            If IsValidEmail1(txtSEM.Text) = False Then
                MsgBox("Invalid Student eMailID")
                txtSEM.Focus()
            Else

            End If
        Else

        End If
    End Sub
    Private Sub txtFEM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFEM.LostFocus
        ' Same rule for the father's address: blank gives the prompt, and a failed IsValidEmail1
        ' check refocuses the box.
        If Trim(txtFEM.Text) = "" Then
            txtFEM.Text = "eMailID"

        ElseIf txtFEM.Text <> "" And txtFEM.Text <> "eMailID" Then
            If IsValidEmail1(txtFEM.Text) = False Then
                MsgBox("Invalid Father eMailID")
                txtFEM.Focus()
            Else

            End If
        Else

        End If
    End Sub
    Private Sub txtMEM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMEM.LostFocus
        ' Same rule for the mother's address.
        If Trim(txtMEM.Text) = "" Then
            txtMEM.Text = "eMailID"
        ElseIf txtMEM.Text <> "" And txtMEM.Text <> "eMailID" Then
            If IsValidEmail1(txtMEM.Text) = False Then
                MsgBox("Invalid Mother eMailID")
                txtMEM.Focus()
            Else

            End If
        Else

        End If
    End Sub
    Private Sub txtLN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLN.KeyPress
        Dim strValidChars As String
        strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    Private Sub txtLN_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLN.LostFocus
        If Trim(txtLN.Text) = "" Then
            txtLN.Text = "Last Name"
        End If
    End Sub
    Private Sub txtMMN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMMN.KeyPress
        Dim strValidChars As String
        strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    Private Sub txtMMN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMMN.LostFocus
        If Trim(txtMMN.Text) = "" Then
            txtMMN.Text = "Middle Name"
        End If
    End Sub
    ''' <summary>
    ''' The mobile number is capped at 10 digits.
    ''' </summary>
    Private Sub txtMMob_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMMob.KeyDown
        txtMMob.MaxLength = 10
        ' Same digit-only key filter as txtSMN, capped at 10 characters.
        If IsNumeric(Chr(e.KeyCode)) = False And e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete And (e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9) Then
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Sub txtAddL1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddL1.LostFocus
        If Trim(txtAddL1.Text) = "" Then
            txtAddL1.Text = "Address Line1"
        End If
    End Sub
    Private Sub txtAddL2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddL2.LostFocus
        If Trim(txtAddL2.Text) = "" Then
            txtAddL2.Text = "Address Line2"
        End If
    End Sub
    Private Sub txtCity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCity.KeyPress
        Dim strValidChars As String
        strValidChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz. "
        If strValidChars.IndexOf(e.KeyChar) = -1 Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
                Beep()
            End If
        End If
    End Sub
    Private Sub txtCity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCity.LostFocus
        If Trim(txtCity.Text) = "" Then
            txtCity.Text = "City"
        End If
    End Sub
    Private Sub txtPIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPIN.KeyDown
        ' PIN boxes are capped at 6 characters and use the same digit-only filter.
        txtPIN.MaxLength = 6
        If IsNumeric(Chr(e.KeyCode)) = False And e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete And (e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtPIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPIN.LostFocus
        If Trim(txtPIN.Text) = "" Then
            txtPIN.Text = "PIN Code"
        End If
    End Sub
    Private Sub txtAadhaar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAadhaar.KeyDown
        ' txtAadhaar is capped at 12 characters with the same digit-only filter.
        txtAadhaar.MaxLength = 12
        If IsNumeric(Chr(e.KeyCode)) = False And e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete And (e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtAadhaar_LostFocus(sender As Object, e As EventArgs) Handles txtAadhaar.LostFocus
        If Trim(txtAadhaar.Text) = "" Then
            txtAadhaar.Text = "Aadhaar Number"
        End If
    End Sub
    Private Sub txtSchPIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSchPIN.KeyDown
        ' The search PIN box uses the same 6-character, digit-only rule as txtPIN.
        txtSchPIN.MaxLength = 6
        If IsNumeric(Chr(e.KeyCode)) = False And e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete And (e.KeyCode < Keys.NumPad0 Or e.KeyCode > Keys.NumPad9) Then
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Sub txtSchPIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSchPIN.LostFocus
        ' The three search boxes restore their "...to search" prompts when left blank.
        If Trim(txtSchPIN.Text) = "" Then
            txtSchPIN.Text = "Pin to search"
        End If
    End Sub
    Private Sub txtSchCity_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSchCity.LostFocus
        If Trim(txtSchCity.Text) = "" Then
            txtSchCity.Text = "City to search"
        End If
    End Sub
    Private Sub txtSchName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSchName.LostFocus
        If Trim(txtSchName.Text) = "" Then
            txtSchName.Text = "School name to search"
        End If
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        DoNext()
    End Sub

    ''' <summary>
    ''' Resets the form for the next entry. It clears identifiers, selections and payment fields and
    ''' puts the "ddMMyyyy" format hint back into both date boxes.
    ''' </summary>
    Private Function DoNext()
        txtStatus.Text = ""
        txtSID.Text = ""
        txtRegID.Text = ""
        txtRegNo.Text = ""
        txtInvoiceNo.Text = ""
        cmbPrefMob.Text = ""
        cmbPrefMail.Text = ""
        cmbCountry.Text = ""
        cmbstate.Text = ""
        txtTD.Text = "ddMMyyyy"
        txtInsDate.Text = "ddMMyyyy"
        txtInsNo.Text = ""
        cmbBank.Text = ""
        cmbGender.Text = ""
        txtStatus.Enabled = True
        ' Each Enable call is followed by the matching Disable call below, so every section ends
        ' up disabled when this finishes.
        EnableProfileDetails()
        EnableCommunicationDetails()
        EnableTestDetails()
        EnableTestFee()
        EnableFeeDetails()
        DisableProfileDetails()
        DisableTestDetails()
        DisableTestFee()
        DisableFeeDetails()
        DisableCommunicationDetails()

        ' Fresh entry needs no lookup value, so txtStatus stays locked for that option and open
        ' for all others.
        If optFresh.Checked = True Then
            txtStatus.Enabled = False
        Else
            txtStatus.Enabled = True

        End If
    End Function
    Private Sub txtStatus_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtStatus.Validating

        If optEMail.Checked Then
            Dim strRegex As String = "^[a-z][a-z0-9+-]*([_.][a-z0-9+-]+)*@[a-z][a-z0-9-]*(\.[a-z][a-z0-9-]*)+$"
            Dim re As Regex = New Regex(strRegex, RegexOptions.IgnoreCase)
            Dim m As Match = re.Match(txtStatus.Text.Trim)
            If m.Success Then

            Else
                MessageBox.Show("Please enter a valid EMail Address.", "Validation")
                ' The box is cleared, but e.Cancel is not set, so focus is still allowed to leave
                ' with an empty value.
                txtStatus.Clear()
            End If

        End If

    End Sub

End Class
