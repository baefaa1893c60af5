' Windows Forms handlers for a registration screen, driving a two-step flow through database
' stored procedures. First the user fills course fields, and btnRID_Click calls GenerateRID to get
' a registration ID and test fee. Then btnRNo_Click optionally checks a PayTM payment against
' those values and asks for a registration number and invoice. All shared state lives in the
' form's controls, plus the form-level PayTMWalid and MobNos. Each procedure result is a
' DataTable. Text containing "Error" in the first cell of the first row is treated as a failure
' message rather than data.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Globalization
Partial Public Class RegNrlT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps the pre-OTP in a single NVarChar(20) input parameter and returns whatever enrcheckR
    ''' gives back for procedure SR_P2. The caller reads column 0 for an error message, column 1 for
    ''' the mobile and column 2 for the e-mail.
    ''' </summary>
    Private Function GetPrefrredDetails(ByVal preOTP As String) As DataTable
        Dim Params(0) As SqlParameter
        Params(0) = New SqlParameter("@PreOTP", SqlDbType.NVarChar, 20)
        Params(0).Direction = ParameterDirection.Input
        Params(0).Value = preOTP


        Dim dt As New DataTable
        dt = enrcheckR("SR_P2", Params)
        Return dt
    End Function

    Private Sub txtPreOTP_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtPreOTP.LostFocus

        ' The lookup runs only when the pre-OTP option is selected and the box is non-empty.
        ' Leaving an empty box does nothing.
        If txtPreOTP.Text <> "" And optPreOTP.Checked = True Then
            Dim DtDetails As New DataTable
            DtDetails = GetPrefrredDetails(txtPreOTP.Text)

            If DtDetails.Rows.Count > 0 Then
                ' InStr returns a 1-based position, so any value above 0 means "Error" appears
                ' anywhere in the first cell. The placeholder text is restored, but the combo
                ' boxes keep whatever enabled state they had.
                If InStr(DtDetails.Rows(0).Item(0).ToString(), "Error") > 0 Then
                    MsgBox("Error :  " & DtDetails.Rows(0).Item(0).ToString())
                    txtPrefMob.Text = "Preferred Mobile"
                    txtPrefMail.Text = "Preferred eMailID"
                    Exit Sub
                Else
                    txtPrefMob.Text = DtDetails.Rows(0).Item(1).ToString()
                    txtPrefMail.Text = DtDetails.Rows(0).Item(2).ToString()
                    cmbPrefMob.Enabled = True
                    cmbPrefMail.Enabled = True
                End If
            Else
                ' No matching row means no stored preference. The placeholders are shown and both
                ' combos are disabled, so nothing can be picked from them.
                txtPrefMob.Text = "Preferred Mobile"
                txtPrefMail.Text = "Preferred eMailID"
                cmbPrefMob.Enabled = False
                cmbPrefMail.Enabled = False
            End If

        End If


    End Sub

    Private Sub optNoPreOTP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optNoPreOTP.CheckedChanged
        ' Switches to manual entry. Clearing and disabling txtPreOTP also keeps its LostFocus
        ' lookup from running, because that handler requires non-empty text.
        If optNoPreOTP.Checked = True Then
            txtPrefMob.Enabled = True
            txtPrefMail.Enabled = True
            txtPrefMob.Enabled = True
            txtPrefMail.Enabled = True
            cmbPrefMob.Enabled = True
            cmbPrefMail.Enabled = True
            txtPrefMob.Text = "Preferred Mobile"
            txtPrefMail.Text = "Preferred eMailID"
            txtPreOTP.Clear()
            txtPreOTP.Enabled = False
        End If
    End Sub

    Private Sub optFresh_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optFresh.CheckedChanged
        ' CheckedChanged fires both when the option is selected and when it is cleared, so DoNext
        ' runs in both directions.
        DoNext()
    End Sub

    Private Sub txtCls_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCls.KeyDown
        ' MaxLength is reapplied on every key press, which caps the class at 2 characters. The
        ' filter allows top-row digits (Chr of key codes 48–57 gives "0"–"9"), keypad digits
        ' (codes 96–105), Backspace and Delete. Every other key is suppressed. For example, "A"
        ' (code 65) gives Chr "A", which is not numeric and lies outside 96–105, so it is blocked.
        txtCls.MaxLength = 2
        If Not (IsNumeric(Chr(e.KeyCode))) And Not (e.KeyCode = Keys.Back) And Not (e.KeyCode = Keys.Delete) And (e.KeyCode < 96 Or e.KeyCode > 105) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtSC_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSC.KeyDown
        ' Same digit-only filter as txtCls, with the study centre limited to 2 characters.
        txtSC.MaxLength = 2
        If Not (IsNumeric(Chr(e.KeyCode))) And Not (e.KeyCode = Keys.Back) And Not (e.KeyCode = Keys.Delete) And (e.KeyCode < 96 Or e.KeyCode > 105) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtPrg_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPrg.KeyDown
        ' Same digit-only filter, with the program code limited to 4 characters.
        txtPrg.MaxLength = 4
        If Not (IsNumeric(Chr(e.KeyCode))) And Not (e.KeyCode = Keys.Back) And Not (e.KeyCode = Keys.Delete) And (e.KeyCode < 96 Or e.KeyCode > 105) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtTC_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtTC.KeyDown
        ' Same digit-only filter, with the test centre limited to 3 characters.
        txtTC.MaxLength = 3
        If Not (IsNumeric(Chr(e.KeyCode))) And Not (e.KeyCode = Keys.Back) And Not (e.KeyCode = Keys.Delete) And (e.KeyCode < 96 Or e.KeyCode > 105) Then
            e.SuppressKeyPress = True
        End If
    End Sub


    ''' <summary>
    ''' Builds the 13 parameters for procedure SR_P4 from the form and returns enrcheckRA's table.
    ''' It returns Nothing after showing a message when the SID, username or back-date rules fail.
    ''' DateTime.ParseExact throws FormatException on malformed date text, and btnRID_Click catches
    ''' that exception.
    ''' </summary>
    Private Function GenerateRID() As DataTable

        Dim dt As New DataTable

        Dim Params(12) As SqlParameter
        Params(0) = New SqlParameter("@sflag", SqlDbType.NVarChar, 20)
        Params(0).Direction = ParameterDirection.Input

        ' Flag choice: fresh gives "N", registration number gives "R", enrolment number gives "E".
        ' For the SID option, the SID text itself is sent. Because And binds tighter than Or, "R"
        ' is chosen when optRNo is checked, or when mobile/e-mail is checked together with a
        ' non-empty txtTempSID.
        If optFresh.Checked = True Then
            Params(0).Value = "N"
        ElseIf optRNo.Checked = True Or (optMobile.Checked = True Or optEMail.Checked = True) And Not String.IsNullOrEmpty(txtTempSID.Text.ToString()) Then
            Params(0).Value = "R"
        ElseIf optENo.Checked = True Then
            Params(0).Value = "E"
        ElseIf optSID.Checked = True Then
            If String.IsNullOrEmpty(txtEnrOrRegNo.Text) Or txtEnrOrRegNo.Text = "" Then
                MsgBox("Unable to track your details. Please check your SID")
                Return Nothing
            Else
                Params(0).Value = txtEnrOrRegNo.Text
            End If
        End If

        Params(1) = New SqlParameter("@cDate", SqlDbType.NVarChar, 20)
        ' The back date is used only when the checkbox is ticked and the box no longer holds its
        ' "ddMMyyyy" placeholder. Otherwise DBNull is sent.
        If Not (txtBD.Text = "ddMMyyyy") And chkBD.Checked = True Then
            Dim EDt1 As Date = DateTime.ParseExact(Trim(txtBD.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            Dim EDt2 As New DateTime
            EDt2 = Convert.ToDateTime(EDt1)
            ' The day, month and year entered as ddMMyyyy are reordered into yyyy-MM-dd text
            ' before being sent.
            Dim EDtdd_mm_yyyy As String = EDt2.ToString("yyyy-MM-dd")

            ' The back date must fall within the last 7 days. If today is day 10 of a month, day 3
            ' passes (it equals Today minus 7) and day 2 is rejected.
            If EDt1 >= Today.AddDays(-7) Then

                'Do nothing

            Else
                MsgBox("Backdated allowed only for last 7 days")
                Return Nothing
            End If
            Params(1).Direction = ParameterDirection.Input
            Params(1).Value = EDtdd_mm_yyyy
        Else
            Params(1).Value = DBNull.Value
        End If

        Params(2) = New SqlParameter("@Username", SqlDbType.NVarChar, 20)
        Params(2).Direction = ParameterDirection.Input
        ' A fresh registration requires a username taken from txtSID. For the registration-number
        ' and enrolment-number options, DBNull is sent instead.
        If optFresh.Checked = True Then
            If txtSID.Text <> "" Then
                Params(2).Value = txtSID.Text.ToString()
            Else
                MsgBox("UserName not found")
                Return Nothing
            End If
        ElseIf optRNo.Checked = True Or optENo.Checked = True Then

            Params(2).Value = DBNull.Value

        End If

        Params(3) = New SqlParameter("@SID", SqlDbType.NVarChar, 20)
        Params(3).Direction = ParameterDirection.Input
        ' With And binding tighter than Or, the SID is required for the fresh, RNo, ENo and SID
        ' options. It is also required for mobile/e-mail when txtTempSID is filled. Every path
        ' that reaches this check stops here if txtSID is empty.
        If optFresh.Checked = True Or optRNo.Checked = True Or optENo.Checked = True Or optSID.Checked = True Or (optMobile.Checked = True Or optEMail.Checked = True) And txtTempSID.Text <> "" And Not String.IsNullOrEmpty(txtTempSID.Text.ToString()) Then
            If txtSID.Text <> "" Then
                Params(3).Value = txtSID.Text.ToString()
            Else
                MsgBox("ERROR:SID not found Open a ticket with screenshot mentioning regno/eno in description of ticket")
                Return Nothing
            End If
        End If

        Params(4) = New SqlParameter("@Testdate", SqlDbType.NVarChar, 20)
        ' Any text other than the placeholder is parsed. A date that does not match ddMMyyyy
        ' raises FormatException, and that exception aborts the whole call.
        If Not (txtTD.Text = "ddMMyyyy") Then
            Dim tDt1 As Date = DateTime.ParseExact(Trim(txtTD.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            Dim tDt2 As New DateTime
            tDt2 = Convert.ToDateTime(tDt1)
            Dim tDtMM_dd_yyyy As String = tDt2.ToString("yyyy-MM-dd")
            Params(4).Direction = ParameterDirection.Input
            Params(4).Value = tDtMM_dd_yyyy
        Else
            Params(4).Value = DBNull.Value
        End If

        Params(5) = New SqlParameter("@programcode", SqlDbType.NVarChar, 20)
        ' SqlParameter's Direction defaults to Input, so the branches that send DBNull without
        ' setting it still pass an input parameter.
        If Not (txtPrg.Text = "") Then
            Params(5).Direction = ParameterDirection.Input
            Params(5).Value = txtPrg.Text
        Else
            Params(5).Value = DBNull.Value
        End If

        Params(6) = New SqlParameter("@studycentre", SqlDbType.NVarChar, 20)
        If Not (txtSC.Text = "") Then
            Params(6).Direction = ParameterDirection.Input
            Params(6).Value = txtSC.Text
        Else
            Params(6).Value = DBNull.Value
        End If

        Params(7) = New SqlParameter("@regcentre", SqlDbType.NVarChar, 20)
        Params(7).Direction = ParameterDirection.Input
        ' The registration centre is not editable and always comes from DEFAULTRCCODE.
        Params(7).Value = DEFAULTRCCODE

        Params(8) = New SqlParameter("@Coupon", SqlDbType.NVarChar, 20)
        If Not (txtCC.Text = "") Then
            Params(8).Direction = ParameterDirection.Input
            Params(8).Value = txtCC.Text
        Else
            Params(8).Value = DBNull.Value
        End If

        Params(9) = New SqlParameter("@testcentre", SqlDbType.NVarChar, 20)
        If Not (txtTC.Text = "") Then
            Params(9).Direction = ParameterDirection.Input
            Params(9).Value = txtTC.Text
        Else
            Params(9).Value = DBNull.Value
        End If

        Params(10) = New SqlParameter("@Class", SqlDbType.NVarChar, 20)
        If Not (txtCls.Text = "") Then
            Params(10).Direction = ParameterDirection.Input
            Params(10).Value = txtCls.Text
        Else
            Params(10).Value = DBNull.Value
        End If

        Params(11) = New SqlParameter("@RegNoOrEno", SqlDbType.NVarChar, 30)
        ' txtStatus carries the registration or enrolment number. It is sent for the RNo option,
        ' and for ENo only when txtStatus is non-empty.
        If optRNo.Checked = True Or (optENo.Checked = True And Not String.IsNullOrEmpty(txtStatus.Text.ToString())) Then
            Params(11).Direction = ParameterDirection.Input
            Params(11).Value = txtStatus.Text.ToString()
        Else
            Params(11).Value = DBNull.Value
        End If

        Params(12) = New SqlParameter("@Remarks", SqlDbType.NVarChar, 150)
        ' This test reads optENo.Enabled, not Checked. The remarks come from txtFNo whenever RNo
        ' is checked, or whenever ENo is enabled and txtFNo has text.
        If optRNo.Checked = True Or (optENo.Enabled = True And Not String.IsNullOrEmpty(txtFNo.Text.ToString())) Then
            Params(12).Direction = ParameterDirection.Input
            Params(12).Value = txtFNo.Text.ToString()
        Else
            Params(12).Value = DBNull.Value
        End If

        dt = New DataTable
        dt = enrcheckRA("SR_P4", Params)
        Return dt

    End Function


    ''' <summary>
    ''' Runs only for the same option combinations that GenerateRID accepts. Otherwise the click
    ''' does nothing.
    ''' </summary>
    Private Sub btnRID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRID.Click
        If optFresh.Checked = True Or optRNo.Checked = True Or optENo.Checked = True Or optSID.Checked = True Or (optMobile.Checked = True Or optEMail.Checked = True) And txtTempSID.Text <> "" And Not String.IsNullOrEmpty(txtTempSID.Text.ToString()) Then
            ' Required fields are checked in on-screen order. The first empty one gets a message
            ' and the focus, and the click stops there.
            If txtSC.Text = "" Then MsgBox("Check your Study centre", MsgBoxStyle.Information) : txtSC.Focus() : Exit Sub
            If txtCls.Text = "" Then MsgBox("Check your Class", MsgBoxStyle.Information) : txtCls.Focus() : Exit Sub
            If txtPrg.Text = "" Then MsgBox("Check your Program", MsgBoxStyle.Information) : txtPrg.Focus() : Exit Sub
            If txtTC.Text = "" Then MsgBox("Check your Test centre", MsgBoxStyle.Information) : txtTC.Focus() : Exit Sub
            If txtTD.Text = "" Or txtTD.Text = "ddMMyyyy" Then MsgBox("Check your Test Date", MsgBoxStyle.Information) : txtTD.Focus() : Exit Sub
            If chkBD.Checked = True And (txtBD.Text = "" Or txtBD.Text = "ddMMyyyy") Then MsgBox("Check your Back Date", MsgBoxStyle.Information) : txtBD.Focus() : Exit Sub

            Dim dtbl As New DataTable
            ' A FormatException from either date parse ends the click with a hint about the two
            ' date fields.
            Try
                dtbl = GenerateRID()
            Catch ex As FormatException
                MsgBox("Check your Test Date / Back Date", MsgBoxStyle.Information)
                Exit Sub
            End Try
            ' Nothing (a validation failure) and an empty table both leave the form untouched. A
            ' returned row locks all entry fields, the coupon controls and this button, so the ID
            ' cannot be requested twice.
            If dtbl IsNot Nothing AndAlso dtbl.Rows.Count > 0 Then
                txtSC.Enabled = False
                txtCls.Enabled = False
                txtFNo.Enabled = False
                txtPrg.Enabled = False
                txtTC.Enabled = False
                txtTD.Enabled = False
                optCC.Enabled = False
                txtCC.Enabled = False
                txtTF.Enabled = False
                chkBD.Enabled = False
                txtBD.Enabled = False
                btnRID.Enabled = False
                optCC.Checked = False

                ' The old ID is cleared before the result is inspected, so a failed attempt never
                ' leaves a stale registration ID on screen.
                txtRegID.Text = ""

                ' On an error message, the course fields are unlocked again so the user can
                ' correct them and retry. Note that btnRID itself stays disabled.
                If InStr(dtbl.Rows(0).Item(0).ToString(), "Error") > 0 Then
                    MsgBox(dtbl.Rows(0).Item(0).ToString())
                    EnableTestFee()
                    txtSC.Enabled = True
                    txtCls.Enabled = True
                    txtFNo.Enabled = True
                    txtPrg.Enabled = True
                    txtTC.Enabled = True
                    txtTD.Enabled = True
                    Exit Sub
                Else
                    ' Column 0 holds the registration ID and column 1 holds the test fee.
                    ' btnRNo_Click later reads both of these through txtRegID and txtTF.
                    txtRegID.Text = dtbl.Rows(0).Item(0).ToString().Trim()
                    txtTF.Text = dtbl.Rows(0).Item(1).ToString().Trim() 'TEST FEE
                End If

                ' An "NA" anywhere in the returned ID marks an existing registration for this
                ' test. Fee entry, e-mail and print are then all shut off.
                If InStr(dtbl.Rows(0).Item(0).ToString(), "NA") > 0 Then
                    MsgBox("This candidate has already registered for this test.")
                    DisableFeeDetails()
                    btnEMail.Enabled = False
                    btnPrint.Enabled = False

                Else
                    EnableFeeDetails()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends up to four candidate mobile numbers, the wallet transaction or order ID, the
    ''' registration ID and the fee to procedure sp_SR_CheckPayTM through enrcheckRSA. All values
    ''' are NVarChar(120).
    ''' </summary>
    Private Function CheckPayTMPayment(ByVal Mob1 As String, ByVal Mob2 As String, ByVal Mob3 As String, ByVal Mob4 As String, ByVal walletTxnId_Or_OrderID As String, ByVal RegID As String, ByVal TestFee As String) As DataTable
        Dim dt As New DataTable
        Dim Params(6) As SqlParameter
        Params(0) = New SqlParameter("@Mob1", SqlDbType.NVarChar, 120)
        Params(0).Direction = ParameterDirection.Input
        Params(0).Value = Mob1
        Params(1) = New SqlParameter("@Mob2", SqlDbType.NVarChar, 120)
        Params(1).Direction = ParameterDirection.Input
        Params(1).Value = Mob2
        Params(2) = New SqlParameter("@Mob3", SqlDbType.NVarChar, 120)
        Params(2).Direction = ParameterDirection.Input
        Params(2).Value = Mob3
        Params(3) = New SqlParameter("@Mob4", SqlDbType.NVarChar, 120)
        Params(3).Direction = ParameterDirection.Input
        Params(3).Value = Mob4
        Params(4) = New SqlParameter("@walletTxnId_Or_OrderID", SqlDbType.NVarChar, 120)
        Params(4).Direction = ParameterDirection.Input
        Params(4).Value = walletTxnId_Or_OrderID
        Params(5) = New SqlParameter("@RegID", SqlDbType.NVarChar, 120)
        Params(5).Direction = ParameterDirection.Input
        Params(5).Value = RegID
        Params(6) = New SqlParameter("@TestFee", SqlDbType.NVarChar, 120)
        Params(6).Direction = ParameterDirection.Input
        ' The fee gets a ".00" suffix, so a test fee of "500" is sent as "500.00".
        Params(6).Value = TestFee & ".00"
        dt = New DataTable
        dt = enrcheckRSA("sp_SR_CheckPayTM", Params)
        Return dt
    End Function


    Private Sub btnRNo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRNo.Click

        ' A DD payment needs an instrument number, a real date (not the placeholder) and a bank
        ' before anything else runs.
        If optDD.Checked = True And (txtInsNo.Text = "" Or txtInsDate.Text = "ddMMyyyy" Or cmbBank.Text = "") Then
            MsgBox("Check Instrument number / Date / Bank")
            Exit Sub

        ElseIf optPayTM.Checked = True Then
            ' A PayTM check needs both the ID and the fee that btnRID_Click filled in. Without
            ' them, the click stops with a support message.
            If Not (String.IsNullOrEmpty(txtRegID.Text.ToString())) And Not (String.IsNullOrEmpty(txtTF.Text.ToString())) Then

                MobNos = ""
                Dim Mob1 As String
                Dim Mob2 As String
                Dim Mob3 As String
                Dim Mob4 As String
                Dim WalletTxnId_Or_OrderId As String = ""
                Dim RegID As String
                Dim TestFee As String
                Dim DtPayTM As DataTable
                Dim status As String
                ' Each mobile field counts only if its text is exactly 10 characters. Any other
                ' length becomes "NA", so a 9-digit entry is sent as "NA".
                If Len(txtPrefMob.Text.ToString()) = 10 Then
                    Mob1 = txtPrefMob.Text.ToString()
                Else
                    Mob1 = "NA"
                End If

                If Len(txtSMN.Text.ToString()) = 10 Then
                    Mob2 = txtSMN.Text.ToString()
                Else
                    Mob2 = "NA"
                End If

                If Len(txtFMob.Text.ToString()) = 10 Then
                    Mob3 = txtFMob.Text.ToString()
                Else
                    Mob3 = "NA"
                End If
                If Len(txtMMob.Text.ToString()) = 10 Then
                    Mob4 = txtMMob.Text.ToString()
                Else
                    Mob4 = "NA"
                End If

                ' At least one 10-character number must be present, otherwise PayTM cannot be
                ' matched.
                If Mob1 = "NA" And Mob2 = "NA" And Mob3 = "NA" And Mob4 = "NA" Then
                    MsgBox("You cannot use paytm as your mobile number is invalid")
                    Exit Sub
                End If

                ' The wallet transaction or order ID comes from the form-level PayTMWalid. The
                ' call below passes that same field directly.
                WalletTxnId_Or_OrderId = PayTMWalid
                RegID = txtRegID.Text.ToString()
                TestFee = txtTF.Text.ToString()
                'Check PayTM Payment
                DtPayTM = CheckPayTMPayment(Mob1, Mob2, Mob3, Mob4, PayTMWalid, RegID, TestFee)
                ' An empty result is treated as status "NA", which fails the check below.
                If DtPayTM.Rows.Count > 0 Then
                    status = DtPayTM.Rows(0).Item(0).ToString()
                Else
                    status = "NA"
                End If


                ' Only the exact text "Success" in the first cell lets the payment through. Any
                ' other value stops registration-number generation.
                If status <> "Success" Then
                    MsgBox("Invalid Mobile Number / Wallet Transaction ID / Order ID.")
                    Exit Sub
                End If
            Else
                MsgBox("Invalid RegID / Test Fee. Please contact Support Team.")
                Exit Sub
            End If

        End If

        ' Same option gate as btnRID_Click, plus optRID. The mobile/e-mail branch again requires
        ' txtTempSID to be filled.
        If optFresh.Checked = True Or optRNo.Checked = True Or optENo.Checked = True Or optSID.Checked = True Or (optMobile.Checked = True Or optEMail.Checked = True) And txtTempSID.Text <> "" And Not String.IsNullOrEmpty(txtTempSID.Text.ToString()) Or optRID.Checked = True Then
            Dim dtbl As New DataTable
            dtbl = GenerateRegNoAndInvoice()
            ' Once the procedure returns a row, every payment option is locked before the result
            ' is read, so the payment mode cannot change afterwards.
            If dtbl.Rows.Count > 0 Then
                txtRegNo.Text = ""
                txtInsNo.Enabled = False
                txtInsDate.Enabled = False
                cmbBank.Enabled = False
                optCash.Enabled = False
                optPayTM.Enabled = False
                optNeft.Enabled = False
                optWallet.Enabled = False
                optDD.Enabled = False
                optCredit.Enabled = False
                optPayTM.Checked = False

                ' On an error message, print and e-mail stay off and the method exits before
                ' btnRNo is disabled, so the request can be retried.
                If InStr(dtbl.Rows(0).Item(0).ToString(), "Error") > 0 Then
                    MsgBox(dtbl.Rows(0).Item(0).ToString())
                    btnPrint.Enabled = False
                    btnEMail.Enabled = False
                    Exit Sub
                Else
                    ' Column 1 is the registration number and column 2 is the invoice (voucher)
                    ' number. Column 0 is used only for the error check.
                    txtRegNo.Text = dtbl.Rows(0).Item(1).ToString().Trim() 'REGNO
                    txtInvoiceNo.Text = dtbl.Rows(0).Item(2).ToString().Trim() 'VOUCHER NO
                    btnPrint.Enabled = True
                    btnEMail.Enabled = True
                End If
            End If
            ' Disabled after a non-error result, and also after an empty table, so a second
            ' registration number cannot be requested from this screen.
            btnRNo.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Looks up PayTM transactions for the given mobile numbers and amount through procedure
    ''' SR_P4_Paytm. Both parameters are untyped Objects, so their use depends on what the caller
    ''' passes.
    ''' </summary>
    Private Function getPaytmTransactionID(ByVal MobNos, ByVal TF) As DataTable
        Dim dt As New DataTable
        Dim Params(1) As SqlParameter
        Params(0) = New SqlParameter("@MobileNo", SqlDbType.NVarChar, 120)
        Params(0).Direction = ParameterDirection.Input
        Params(0).Value = MobNos
        Params(1) = New SqlParameter("@TxnAmount", SqlDbType.NVarChar, 50)
        Params(1).Direction = ParameterDirection.Input
        ' When TF holds a string, + concatenates, so "500" is sent as "500.00", matching the
        ' format used by CheckPayTMPayment.
        Params(1).Value = TF + ".00"
        dt = New DataTable
        dt = enrcheckRA("SR_P4_Paytm", Params)
        Return dt
    End Function

End Class
