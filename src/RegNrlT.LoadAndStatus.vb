' Sets up a registration form when it loads and handles the search box used to look up an existing
' record, along with placeholder text and digit-only date fields. On load, the detail sections are
' disabled, the bank list is filled from a stored procedure, and defaults are filled in. The
' search-mode radio buttons (optRNo, optENo, optSID, optMobile, optEMail) call DoNext when their
' state changes, while optRID calls EnableStatus. The chosen search mode sets which keys txtStatus
' accepts and how long its input can be, both at each keystroke and again when focus leaves. The
' many GotFocus handlers clear a field's placeholder text, so the user starts typing into an empty
' box.
#Region "IMPORTS"
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports iTextSharp.text.html
Imports iTextSharp.text.pdf
Imports System.Web
Imports ConvertNumberToWord
Imports hallticket.convertnumbertowords
Imports System.Globalization
#End Region
Partial Public Class RegNrlT
    Inherits System.Windows.Forms.Form

#Region "STATUS"
    ''' <summary>
    ''' Clears every search option first, then checks optFresh. optFresh is the default mode, and
    ''' its Enabled state is never changed here. Any option that was checked raises CheckedChanged
    ''' when it is cleared, so its handler (DoNext or EnableStatus) runs during this reset.
    ''' </summary>
    Private Sub EnableAllStudentStatus()
        optFresh.Checked = False
        optRNo.Checked = False
        optENo.Checked = False
        optSID.Checked = False
        optRID.Checked = False
        optMobile.Checked = False
        optEMail.Checked = False
        optFresh.Checked = True
        optRNo.Enabled = True
        optENo.Enabled = True
        optSID.Enabled = True
        optRID.Enabled = True
        optMobile.Enabled = True
        optEMail.Enabled = True
        txtStatus.Text = "" : txtStatus.Enabled = True
    End Sub
    ''' <summary>
    ''' Only clears the checks. Enabled states and the contents of txtStatus are left as they are,
    ''' unlike the Enable/Disable variants.
    ''' </summary>
    Private Sub DisableAllStudentStatusOptions()
        optFresh.Checked = False
        optRNo.Checked = False
        optENo.Checked = False
        optSID.Checked = False
        optRID.Checked = False
        optMobile.Checked = False
        optEMail.Checked = False
    End Sub
    ''' <summary>
    ''' optFresh is cleared but stays enabled, so it remains the only search option the user can
    ''' still pick.
    ''' </summary>
    Private Sub DisableAllStudentStatus()
        optFresh.Checked = False
        optRNo.Checked = False
        optENo.Checked = False
        optSID.Checked = False
        optRID.Checked = False
        optMobile.Checked = False
        optEMail.Checked = False
        optRNo.Enabled = False
        optENo.Enabled = False
        optSID.Enabled = False
        optRID.Enabled = False
        optMobile.Enabled = False
        optEMail.Enabled = False
        txtStatus.Text = "" : txtStatus.Enabled = False
    End Sub
    ''' <summary>
    ''' DisableStatus and EnableStatus always clear txtStatus, so switching the status box on or off
    ''' never keeps a stale search value.
    ''' </summary>
    Private Sub DisableStatus()
        txtStatus.Text = "" : txtStatus.Enabled = False : btnGo.Enabled = False
    End Sub
    Private Sub EnableStatus()
        txtStatus.Text = "" : txtStatus.Enabled = True : btnGo.Enabled = True
    End Sub
#End Region

    Private Sub RegNrlT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtSchID.Enabled = False
        DisableProfileDetails()
        DisableCommunicationDetails()
        DisableTestDetails()
        DisableTestFee()
        DisableFeeDetails()
        lblFeedetailsNote.Text = "No other options can be selected if you select Wallet"
        ' The label text and AY come from finday and findfy, and those results are used exactly as
        ' returned.
        lblClass.Text = "Class in AY " + finday()
        AY = findfy()
        txtRegCentre.Text = DEFAULTRCCODE
        ' Takes the user name by removing the "Logged in as " prefix from Home's menu caption. If
        ' that caption is worded differently, the whole caption ends up in txtRegby.
        txtRegby.Text = Replace(Home.UserToolStripMenuItem.Text, "Logged in as ", "")
        dt = New DataTable
        ' The DataTable created on the line above is replaced at once by the stored procedure's
        ' result. Only the first column of each row is added to cmbBank.
        dt = getsdata("sp_getbanks")
        cmbBank.Items.Clear()
        If dt.Rows.Count > 0 Then
            For i = 0 To dt.Rows.Count - 1
                cmbBank.Items.Add(dt.Rows.Item(i).Item(0).ToString())
            Next
        End If
        btnPrint.Enabled = False
        btnEMail.Enabled = False
        ' Unchecking options that are already clear raises no CheckedChanged, so DoNext does not
        ' run during load.
        optRNo.Checked = False : optENo.Checked = False : optSID.Checked = False : optRID.Checked = False
        optMobile.Checked = False : optEMail.Checked = False
    End Sub

    ''' <summary>
    ''' MaxLength is set again on every keystroke from the current option: 19 for optRNo or
    ''' optReprint, 13 for optENo, 10 for optMobile. For any other option no key is filtered, and
    ''' MaxLength keeps whatever value was set last.
    ''' </summary>
    Private Sub txtStatus_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStatus.KeyDown
        If optRNo.Checked = True Or optReprint.Checked = True Then
            txtStatus.MaxLength = 19
            ' A key is allowed if Chr(KeyCode) is a digit (top-row keys 48–57), if it is Backspace
            ' (8) or Delete, if it is a numeric-keypad digit (96–105), or if it is the Apps key.
            ' For example, "A" (65) fails every test and is suppressed, while NumPad7 (103)
            ' passes.
            If Not IsNumeric(Chr(e.KeyCode)) And Not e.KeyCode = 8 And Not e.KeyCode = Keys.Delete And (e.KeyCode < 96 Or e.KeyCode > 105) And e.KeyCode <> Keys.Apps Then
                e.SuppressKeyPress = True
            End If

            ' Ctrl, and C or V while Ctrl is held, are let through, so Ctrl+C and Ctrl+V still
            ' work with the digit filter.
            If (e.Control AndAlso (e.KeyCode = Keys.C Or e.KeyCode = Keys.V)) Or e.KeyCode = Keys.ControlKey Then
                e.SuppressKeyPress = False
            End If
        ElseIf optENo.Checked = True Then
            ' Uses the same key filter as the optRNo branch, with a 13-character cap.
            txtStatus.MaxLength = 13
            If Not IsNumeric(Chr(e.KeyCode)) And Not e.KeyCode = 8 And Not e.KeyCode = Keys.Delete And (e.KeyCode < 96 Or e.KeyCode > 105) And e.KeyCode <> Keys.Apps Then
                e.SuppressKeyPress = True
            End If

            If (e.Control AndAlso (e.KeyCode = Keys.C Or e.KeyCode = Keys.V)) Or e.KeyCode = Keys.ControlKey Then
                e.SuppressKeyPress = False
            End If
        ElseIf optMobile.Checked = True Then
            ' Uses the same key filter again, with a 10-character cap for a mobile number.
            txtStatus.MaxLength = 10
            If Not IsNumeric(Chr(e.KeyCode)) And Not e.KeyCode = 8 And Not e.KeyCode = Keys.Delete And (e.KeyCode < 96 Or e.KeyCode > 105) And e.KeyCode <> Keys.Apps Then
                e.SuppressKeyPress = True
            End If

            If (e.Control AndAlso (e.KeyCode = Keys.C Or e.KeyCode = Keys.V)) Or e.KeyCode = Keys.ControlKey Then
                e.SuppressKeyPress = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empty or blank input is ignored. optRNo and optENo compare the untrimmed length, so a
    ''' trailing space counts toward the 19 or 13 characters.
    ''' </summary>
    Private Sub txtStatus_LostFocus(sender As Object, e As EventArgs) Handles txtStatus.LostFocus
        If Trim(txtStatus.Text) <> "" Then
            If optRNo.Checked = True Then
                ' A wrong length for optRNo returns silently, with no message, unlike the optENo
                ' and optMobile branches.
                If txtStatus.Text.ToString.Length <> 19 Then
                    Exit Sub
                End If
            ElseIf optENo.Checked = True Then
                If txtStatus.Text.ToString.Length <> 13 Then
                    MsgBox("Invalid Enrollment number")
                    Exit Sub
                Else

                End If
            ElseIf optMobile.Checked = True Then
                ' Trims the text first, then requires it to be numeric and exactly 10 characters.
                ' For example, "98765 4321" fails the numeric test even though it has 10 digits.
                If IsNumeric(Trim(txtStatus.Text)) = False Or Trim(txtStatus.Text).Length <> 10 Then
                    MsgBox("Invalid Mobile number")
                    Exit Sub
                End If
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, so moving the selection from one of
    ''' these options to another runs DoNext twice.
    ''' </summary>
    Private Sub optRNo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optRNo.CheckedChanged
        DoNext()
    End Sub

    Private Sub optENo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optENo.CheckedChanged
        DoNext()
    End Sub

    Private Sub optSID_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optSID.CheckedChanged
        DoNext()
    End Sub

    ''' <summary>
    ''' optRID is the only search option that goes to EnableStatus rather than DoNext, which clears
    ''' the status box and turns on btnGo.
    ''' </summary>
    Private Sub optRID_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optRID.CheckedChanged
        EnableStatus()
    End Sub

    Private Sub optMobile_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optMobile.CheckedChanged
        DoNext()
    End Sub

    Private Sub optEMail_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optEMail.CheckedChanged
        DoNext()
    End Sub

    ''' <summary>
    ''' Clears the placeholder only while the field still holds it exactly (after trimming), so text
    ''' the user has typed is never wiped on refocus.
    ''' </summary>
    Private Sub txtFN_GotFocus(sender As Object, e As EventArgs) Handles txtFN.GotFocus
        If Trim(txtFN.Text) = "First Name" Then
            txtFN.Text = ""
        End If
    End Sub

    Private Sub txtMN_GotFocus(sender As Object, e As EventArgs) Handles txtMN.GotFocus
        If Trim(txtMN.Text) = "Middle Name" Then
            txtMN.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is bound to txtLN.GotFocus, so it clears the "Last Name"
    ''' placeholder on entry, like the other name fields.
    ''' </summary>
    Private Sub txtLN_LostFocus(sender As Object, e As EventArgs) Handles txtLN.GotFocus
        If Trim(txtLN.Text) = "Last Name" Then
            txtLN.Text = ""
        End If
    End Sub

    Private Sub txtSEM_GotFocus(sender As Object, e As EventArgs) Handles txtSEM.GotFocus
        If Trim(txtSEM.Text) = "eMailID" Then
            txtSEM.Text = ""
        End If
    End Sub

    Private Sub btnAddSchool_Click(sender As Object, e As EventArgs) Handles btnAddSchool.Click
        AddSch.Show()
    End Sub

    Private Sub txtFFN_GotFocus(sender As Object, e As EventArgs) Handles txtFFN.GotFocus
        If Trim(txtFFN.Text) = "First Name" Then
            txtFFN.Text = ""
        End If
    End Sub

    Private Sub txtFMN_GotFocus(sender As Object, e As EventArgs) Handles txtFMN.GotFocus
        If Trim(txtFMN.Text) = "Middle Name" Then
            txtFMN.Text = ""
        End If
    End Sub

    Private Sub txtFLN_GotFocus(sender As Object, e As EventArgs) Handles txtFLN.GotFocus
        If Trim(txtFLN.Text) = "Last Name" Then
            txtFLN.Text = ""
        End If
    End Sub

    Private Sub txtFEM_GotFocus(sender As Object, e As EventArgs) Handles txtFEM.GotFocus
        If Trim(txtFEM.Text) = "eMailID" Then
            txtFEM.Text = ""
        End If
    End Sub

    Private Sub txtMFN_GotFocus(sender As Object, e As EventArgs) Handles txtMFN.GotFocus
        If Trim(txtMFN.Text) = "First Name" Then
            txtMFN.Text = ""
        End If
    End Sub

    Private Sub txtMMN_GotFocus(sender As Object, e As EventArgs) Handles txtMMN.GotFocus
        If Trim(txtMMN.Text) = "Middle Name" Then
            txtMMN.Text = ""
        End If
    End Sub

    Private Sub txtMLN_GotFocus(sender As Object, e As EventArgs) Handles txtMLN.GotFocus
        If Trim(txtMLN.Text) = "Last Name" Then
            txtMLN.Text = ""
        End If
    End Sub

    Private Sub txtMEM_GotFocus(sender As Object, e As EventArgs) Handles txtMEM.GotFocus
        If Trim(txtMEM.Text) = "eMailID" Then
            txtMEM.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Unlike the name fields, this comparison is not trimmed, so the text must equal "ddMMyyyy"
    ''' exactly to be cleared.
    ''' </summary>
    Private Sub txtDOB_GotFocus(sender As Object, e As EventArgs) Handles txtDOB.GotFocus
        If txtDOB.Text = "ddMMyyyy" Then
            txtDOB.Text = ""
        End If
    End Sub

    Private Sub txtAddL1_GotFocus(sender As Object, e As EventArgs) Handles txtAddL1.GotFocus
        If Trim(txtAddL1.Text) = "Address Line1" Then
            txtAddL1.Text = ""
        End If
    End Sub

    Private Sub txtAddL2_GotFocus(sender As Object, e As EventArgs) Handles txtAddL2.GotFocus
        If Trim(txtAddL2.Text) = "Address Line2" Then
            txtAddL2.Text = ""
        End If
    End Sub

    Private Sub txtCity_GotFocus(sender As Object, e As EventArgs) Handles txtCity.GotFocus
        If Trim(txtCity.Text) = "City" Then
            txtCity.Text = ""
        End If
    End Sub

    Private Sub txtPIN_GotFocus(sender As Object, e As EventArgs) Handles txtPIN.GotFocus
        If Trim(txtPIN.Text) = "PIN Code" Then
            txtPIN.Text = ""
        End If
    End Sub

    Private Sub txtAadhaar_GotFocus(sender As Object, e As EventArgs) Handles txtAadhaar.GotFocus
        If Trim(txtAadhaar.Text) = "Aadhaar Number" Then
            txtAadhaar.Text = ""
        End If
    End Sub

    Private Sub txtSchPIN_GotFocus(sender As Object, e As EventArgs) Handles txtSchPIN.GotFocus
        If Trim(txtSchPIN.Text) = "Pin to search" Then
            txtSchPIN.Text = ""
        End If
    End Sub

    Private Sub txtSchCity_GotFocus(sender As Object, e As EventArgs) Handles txtSchCity.GotFocus
        If Trim(txtSchCity.Text) = "City to search" Then
            txtSchCity.Text = ""
        End If
    End Sub

    Private Sub txtSchName_GotFocus(sender As Object, e As EventArgs) Handles txtSchName.GotFocus
        If Trim(txtSchName.Text) = "School name to search" Then
            txtSchName.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The handler's name mentions txtSchTD, but it is wired to txtTD.GotFocus.
    ''' </summary>
    Private Sub txtSchTD_GotFocus(sender As Object, e As EventArgs) Handles txtTD.GotFocus
        If txtTD.Text = "ddMMyyyy" Then
            txtTD.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' This is the digit-only filter from txtStatus, capped at 8 characters for ddMMyyyy. It has no
    ''' Apps-key or Ctrl+C/Ctrl+V exception.
    ''' </summary>
    Private Sub txtDOB_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDOB.KeyDown
        txtDOB.MaxLength = 8
        If Not IsNumeric(Chr(e.KeyCode)) And Not e.KeyCode = 8 And Not e.KeyCode = Keys.Delete And (e.KeyCode < 96 Or e.KeyCode > 105) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub txtDOB_LostFocus(sender As Object, e As EventArgs) Handles txtDOB.LostFocus
        Dim txtD1 As Date
        Dim txtFD As String
        ' An empty field gets its placeholder back, and that placeholder then skips validation
        ' below.
        If txtDOB.Text = "" Then
            txtDOB.Text = "ddMMyyyy"
        End If
        If txtDOB.Text <> "ddMMyyyy" Then
            Try
                ' ParseExact with the invariant culture requires exactly eight digits that form a
                ' real date. Input such as "31022020" or "0101202" throws, and the Catch shows
                ' "Invalid Date of birth".
                txtD1 = Date.ParseExact(Trim(txtDOB.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                ' The cutoff is today moved back 8 years. A birth date later than the cutoff gives
                ' a negative day count and is rejected. For example, one day after the cutoff
                ' gives -1, while the cutoff day itself gives 0 and is accepted.
                If DateDiff(DateInterval.Day, txtD1, DateAdd(DateInterval.Year, -8, Today)) < 0 Then
                    MsgBox("Invalid date of birth")
                    Exit Sub
                Else
                    Dim newdate As Date
                    newdate = Convert.ToDateTime(txtD1)
                    txtFD = newdate.ToString("yyyy-MM-dd")
                End If
            Catch ex As Exception
                MsgBox("Invalid Date of birth")
                Exit Sub
            End Try
        End If
    End Sub

    Private Sub txtInsDate_GotFocus(sender As Object, e As EventArgs) Handles txtInsDate.GotFocus
        If txtInsDate.Text = "ddMMyyyy" Then
            txtInsDate.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Uses the same 8-digit keystroke filter as txtDOB, for the ddMMyyyy format shown by this
    ''' field's placeholder.
    ''' </summary>
    Private Sub txtInsDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInsDate.KeyDown
        txtInsDate.MaxLength = 8
        If Not IsNumeric(Chr(e.KeyCode)) And Not e.KeyCode = 8 And Not e.KeyCode = Keys.Delete And (e.KeyCode < 96 Or e.KeyCode > 105) Then
            e.SuppressKeyPress = True
        End If
    End Sub

End Class
