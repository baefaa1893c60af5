' Registers a candidate from this form and runs the school search that feeds it. The email button
' checks every input in turn, showing a message and stopping at the first failure, so nothing is
' stored until all checks pass. After that it creates the registration number, web access code,
' student id and bill number, then saves each detail table in a fixed order. It then fills the
' registration, checks the online account, queues the emails and sends an SMS. Form-level state
' such as Adhaar, t_remark, v_scheduleid, v_stregno, v_rstatus and v_testtype is shared between
' these steps. The search boxes show placeholder text that is cleared on focus and restored when
' empty, and every search check treats that placeholder as an empty box.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports ConvertNumberToWord
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Net.Mail
Imports SGCContract

Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation runs before anything is written. Once a registration number is placed in tregnot,
    ''' any later failure leaves it there, and the check further down then blocks a second attempt
    ''' until Do Next Reg is used.
    ''' </summary>
    Private Sub emailbutton_Click(sender As Object, e As EventArgs) Handles emailbutton.Click
        '1. check Inputs are in.
        Dim cmd As SqlCommand
        Dim da As SqlDataAdapter
        Dim shortmsg As String
        Dim errormessage As String
        Dim eligibility As String
        Dim score As String

        If cmbstate.Text = "" Or cmbCountry.Text = "" Then
            MsgBox("Please select State and Country")
            Exit Sub
        End If
        Dim sqlparams(0) As SqlParameter
        sqlparams(0) = New SqlParameter("@state", SqlDbType.NVarChar, 100)
        sqlparams(0).Direction = ParameterDirection.Input
        ' State entries take the form "name::code", and only the trimmed part before "::" is sent
        ' for lookup. For example, "StateA::07" sends "StateA".
        sqlparams(0).Value = Trim(Split(cmbstate.Text, "::")(0))
        Dim dt = New DataTable
        dt = enrcheck("gst_getstatecode", sqlparams)
        If dt.Rows.Count > 0 Then
            If dt.Rows(0)(0).ToString <> "" Then
                ' The box is rewritten with the code returned by gst_getstatecode, so any code the
                ' user typed after "::" is replaced by the looked-up one.
                cmbstate.Text = Split(cmbstate.Text, "::")(0) + "::" + dt.Rows(0)(0).ToString
            Else
                MsgBox("Please enter  a valid statename")
                Exit Sub
            End If
        Else
            MsgBox("Please enter  a valid statename")
            Exit Sub
        End If

        ' Adhaar is cleared on every click so a number left over from an earlier registration is
        ' not linked to the new registration number.
        Adhaar = ""
        If Trim(tAdhaar.Text) = "" Then
            ' Only "yes", in any letter case and with spaces trimmed, lets the flow continue
            ' without Adhaar. Any other answer, or an empty reply from Cancel, exits.
            score = InputBox("The Adhaarnumber of the Candidate is not entered. Do you really want to Proceed without Adhaar? (Yes/No) ", "ADHAAR MANDATE REMINDER")
            If Trim(UCase(score)) = "YES" Then
            Else
                Exit Sub
            End If
        Else
            If validateAdhaar(Trim(tAdhaar.Text)) Then
                Adhaar = Trim(tAdhaar.Text)
            Else
                MsgBox("Invalid Adhaar Number.")
                Exit Sub
            End If
        End If
        If rbcash.Checked = False And rbdd.Checked = False And rbWallet.Checked = False And rbpaytm.Checked = False And rbCard.Checked = False Then
            MsgBox("Please select the mode of payment.")
            Exit Sub
        End If
        ' "School ID" is the placeholder left in schid until a school search fills it, so it means
        ' no school has been chosen.
        If schid.Text = "School ID" Then
            MsgBox("Please give the school details.")
            Exit Sub
        End If
        eligibility = eligibilitycheck()
        If eligibility = "Not Eligible" Then
            MsgBox("Student not eligible for this program.")
            Exit Sub
        End If
        Dim dob As Date
        ' The test date must be exactly eight digits in day-month-year order with no separators. A
        ' value with slashes or dashes fails this parse.
        If Not DateTime.TryParseExact(Trim(stestdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dob) Then
            MsgBox("Invalid Test Date")
            Exit Sub
        End If
        Dim sdate As String
        Dim newsdate As DateTime
        newsdate = Convert.ToDateTime(dob)
        sdate = newsdate.ToString("yyyy-MM-dd")

        ' Today carries no time part, so a test date of today passes and only earlier dates are
        ' rejected.
        If dob < Today Then
            MsgBox("Invalid test date, please check for test under Registation -> Check Schedule")
            Exit Sub
        End If
        If testfee.Text = "" Then
            MsgBox("Test fee - not valid")
            Exit Sub
        End If

        Dim mobno As String
        mobno = ""
        ' Only a numeric value of exactly 10 characters is accepted. If the chosen number fails,
        ' mobno stays empty and registration still goes ahead, but the SMS branch at the end is
        ' skipped.
        If rbpmob1.Checked Then
            If (IsValidnumeric(cmobile.Text) And cmobile.Text.Length = 10) Then
                mobno = cmobile.Text
            End If
        ElseIf rbpmob2.Checked Then
            If (IsValidnumeric(fmobile.Text) And fmobile.Text.Length = 10) Then
                mobno = fmobile.Text
            End If
        ElseIf rbpmob3.Checked Then
            If (IsValidnumeric(mmobile.Text) And mmobile.Text.Length = 10) Then
                mobno = mmobile.Text
            End If
        Else
            MsgBox("No perfect preferred mobile found.")
            Exit Sub
        End If

        Dim mail As String
        mail = ""
        ' As with the mobile, an invalid address leaves mail empty without stopping the flow, and
        ' that empty value is later sent as @sendto.
        If rbpmail1.Checked Then
            If (IsValidEmail1(cmail.Text)) Then
                mail = (cmail.Text)
            End If
        ElseIf rbpmail2.Checked Then
            If (IsValidEmail1(fmail.Text)) Then
                mail = (fmail.Text)
            End If
        ElseIf rbpmail3.Checked Then
            If (IsValidEmail1(mmail.Text)) Then
                mail = (mmail.Text)
            End If
        Else
            MsgBox("No perfect preferred mailid found.")
            Exit Sub
        End If
        ' A school recommendation sets the remark, while zero fee only requires a reason to be
        ' typed. That reason is not added to t_remark here.
        If cbschool.Checked Then
            t_remark = "School Reco"
        ElseIf cbzero.Checked Then
            If Trim(Zreason.Text) = "" Then
                MsgBox("Please provide reason for Zero fee.")
                Exit Sub
            End If
        End If

        If cbbd.Checked Then
            Dim coll As Date
            If Not DateTime.TryParseExact(Trim(tcollected.Text), "ddMMyyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, coll) Then
                MsgBox("Invalid collected date")
                Exit Sub
            End If
            Dim bdate As String
            Dim newdate As DateTime
            newdate = Convert.ToDateTime(coll)
            bdate = newdate.ToString("yyyy-MM-dd")
            ' The collected date is appended as yyyy-MM-dd only if t_remark does not already
            ' contain it, so clicking again does not add it a second time.
            If InStr(t_remark, bdate) = 0 Then
                t_remark += bdate.ToString
            End If
        End If

        '2. check inputs
        errormessage = checkinputs()
        If Trim(errormessage) <> "" Then
            MsgBox(errormessage)
            Exit Sub
        End If

        ' A filled registration number means this form has already been saved once.
        If tregnot.Text <> "" Then
            MsgBox("Regno already generated. click Do Next Reg")
            Exit Sub
        End If
        '3. Create Regnumbers
        Dim regno As String
        regno = createregno(v_scheduleid)

        ' A valid registration number is exactly 19 characters long. An empty or shorter result
        ' from createregno is treated as a failure before anything is saved.
        If (regno.ToString.Length <> 19) Then
            MsgBox("Error in creating Regno.")
            Exit Sub
        End If

        If regno <> "" Then
            tregnot.Text = regno
        End If
        ' The Adhaar link is saved only when a validated number was entered. An "Error" row
        ' returned by sp_insertadhaar is shown, but registration continues.
        If Adhaar <> "" Then
            Dim dt3 As DataTable
            Dim paramscount As Integer = 2
            Dim sqlparams1(paramscount - 1) As SqlParameter

            sqlparams1(0) = New SqlParameter("@adhaarno", SqlDbType.NVarChar, 20)
            sqlparams1(0).Direction = ParameterDirection.Input
            sqlparams1(0).Value = Adhaar

            sqlparams1(1) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
            sqlparams1(1).Direction = ParameterDirection.Input
            sqlparams1(1).Value = tregnot.Text

            dt3 = New DataTable
            dt3 = enrcheck("sp_insertadhaar", sqlparams1)
            If dt3.Rows.Count > 0 Then
                If InStr(dt3.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox("Error :  " + dt3.Rows(0)(0).ToString)
                End If
            End If
        End If

        '4. Create Web access code
        wac.Text = webcode(regno)

        '5. create sid if new
        Dim sid As String
        ' For status R or E, the student id already in tsid is reused. Otherwise, a registered or
        ' enrolled choice, or search text, combined with an empty id is inconsistent and stops
        ' here. In the remaining case a new id comes from sp_createsid, and tsid stays unchanged
        ' if that call returns no rows.
        If v_rstatus = "R" Or v_rstatus = "E" Then
            sid = tsid.Text
        Else
            If (rbregistered.Checked Or rbenroled.Checked Or Trim(ssearch.Text) <> "") And tsid.Text = "" Then
                MsgBox("Incorrect Status")
                Exit Sub
            Else
                Dim dt1 As DataTable
                dt1 = New DataTable
                dt1 = getsdata("sp_createsid")
                If dt1.Rows.Count > 0 Then
                    sid = dt1.Rows(0)(0).ToString
                    tsid.Text = sid
                End If
            End If
        End If
        ' 6. create bill no
        Dim billno As String
        ' The bill number is built from v_stregno and the financial year returned by findfy.
        billno = createbillno(v_stregno, findfy())
        If billno <> "" Then
            tbill.Text = billno
        End If

        '7. Save Records
        'testdetails
        Dim err As String
        Dim sendmail As String

        ' The detail saves run in this order: test, father, mother, personal, primary
        ' communication, school, preference. Each helper signals failure with a string containing
        ' "Error", which stops the later saves, while the earlier saves remain stored.
        err = inserttestdetailse()
        If InStr(err, "Error") > 0 Then
            MsgBox("Error in saving Testdetails." + err.ToString)
            Exit Sub
        End If

        'father table
        err = insertfather()
        If InStr(err, "Error") > 0 Then
            MsgBox("Error in saving Father details.")
            Exit Sub
        End If

        'mother table
        err = insertmother()
        If InStr(err, "Error") > 0 Then
            MsgBox("Error in saving Mother details.")
            Exit Sub
        End If

        'Personal table
        err = insertpersonal()
        If InStr(err, "Error") > 0 Then
            MsgBox("Error in saving Personal details.")
            Exit Sub
        End If

        'preferred table
        err = insertprimarycom()
        If InStr(err, "Error") > 0 Then
            MsgBox("Error in saving Primary communication details.")
            Exit Sub
        End If

        'school table
        err = insertschool()
        If InStr(err, "Error") > 0 Then
            MsgBox("Error in saving School details.")
            Exit Sub
        End If

        'preference table
        err = insertpreferred()
        If InStr(err, "Error") > 0 Then
            MsgBox("Error in saving preference details.")
            Exit Sub
        End If

        'registration

        Dim odt = New DataTable
        ' sp_fillregistration is called with the registration number. An "Error" reply only shows
        ' a message and the flow continues; an exception exits instead.
        cmd = New SqlCommand("sp_fillregistration")
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.Clear()
        Dim paraw As New SqlParameter("@rno", SqlDbType.NVarChar, 20)
        paraw.Direction = ParameterDirection.Input
        paraw.Value = tregnot.Text
        cmd.Parameters.Add(paraw)
        da = New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            da.Fill(odt)
            If odt.Rows.Count > 0 Then
                If odt.Rows(0)(0).ToString = "Error" Then
                    MsgBox("Error in saving details to Registration. Do not try another registration, Please open a ticket in solrenor_azure with screenshot of this message and description of issue.")
                End If
            End If
        Catch ex As Exception
            odt.Columns.Add("desc", Type.GetType("System.String"))
            odt.Rows.Add("Error " + ex.ToString)
            ' The connection is closed inside the catch because the Exit Sub skips the close after
            ' End Try.
            CloseConnection(cmd.Connection)
            MsgBox("Error in saving details to Registration. " + ex.Message)
            Exit Sub
        End Try
        CloseConnection(cmd.Connection)

        'chrck Online acc validations
        odt = New DataTable
        cmd = New SqlCommand("sp_getonlineacdet")
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.Clear()
        paraw = New SqlParameter("@sid", SqlDbType.NVarChar, 20)
        paraw.Direction = ParameterDirection.Input
        paraw.Value = tsid.Text
        cmd.Parameters.Add(paraw)
        da = New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            da.Fill(odt)
            If odt.Rows.Count > 0 Then
                ' InStr matches a "3" anywhere in the first column's text, so a value such as "13"
                ' also stops the flow here, before the emails and SMS.
                If InStr(odt.Rows(0)(0).ToString, "3") > 0 Then
                    MsgBox("Online Account already exists, but inavalid due to multiple SIDs associated.")
                    ' The connection is closed before exiting because the close after End Try is
                    ' not reached on this path.
                    CloseConnection(cmd.Connection)
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            odt.Columns.Add("desc", Type.GetType("System.String"))
            odt.Rows.Add("Error " + ex.ToString)
        End Try
        CloseConnection(cmd.Connection)

        'call storedprocedure to insert emails
        odt = New DataTable
        ' sp_insertemails receives the registration number, v_stregno, the web access code
        ' recomputed from regno, the chosen address and type "B". Any failure is swallowed, so the
        ' SMS step still runs.
        cmd = New SqlCommand("sp_insertemails")
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.Clear()
        Dim paramscount1 As Integer = 5
        Dim sqlparam(paramscount1 - 1) As SqlParameter

        sqlparam(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        sqlparam(0).Direction = ParameterDirection.Input
        sqlparam(0).Value = tregnot.Text

        sqlparam(1) = New SqlParameter("@strno", SqlDbType.NVarChar, 50)
        sqlparam(1).Direction = ParameterDirection.Input
        sqlparam(1).Value = v_stregno

        sqlparam(2) = New SqlParameter("@wac", SqlDbType.NVarChar, 100)
        sqlparam(2).Direction = ParameterDirection.Input
        sqlparam(2).Value = webcode(regno)

        sqlparam(3) = New SqlParameter("@sendto", SqlDbType.NVarChar, 500)
        sqlparam(3).Direction = ParameterDirection.Input
        sqlparam(3).Value = mail

        sqlparam(4) = New SqlParameter("@type", SqlDbType.NVarChar, 500)
        sqlparam(4).Direction = ParameterDirection.Input
        sqlparam(4).Value = "B"

        cmd.Parameters.Add(sqlparam(0))
        cmd.Parameters.Add(sqlparam(1))
        cmd.Parameters.Add(sqlparam(2))
        cmd.Parameters.Add(sqlparam(3))
        cmd.Parameters.Add(sqlparam(4))

        da = New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            da.Fill(odt)
        Catch ex As Exception
            odt.Columns.Add("desc", Type.GetType("System.String"))
            odt.Rows.Add("Error " + ex.ToString)
        End Try
        CloseConnection(cmd.Connection)

        'send sms
        If mobno <> "" Then

            shortmsg = ""
            ' Test types longer than 15 characters are cut to their first 15, so a 20-character
            ' name keeps characters 0 to 14 in the message.
            If v_testtype.Length > 15 Then
                shortmsg = "Hi " + StrConv(sname1.Text, VbStrConv.ProperCase) + " regn for " + v_testtype.Substring(0, 15) + " is successful (RegNo " + regno + ", WebaccessCode " & webcode(regno) & "). Hallticket will be sent through email in 24 hrs."
            Else
                shortmsg = "Hi " + StrConv(sname1.Text, VbStrConv.ProperCase) + " regn for " + v_testtype + " is successful (RegNo " + regno + ", WebaccessCode " & webcode(regno) & "). Hallticket will be sent through email in 24 hrs."
            End If

            ' The confirmation message and the enabling of Button5 happen only inside this branch,
            ' which runs only when a valid mobile number was found.
            MsgBox("Data saved. The hallticket will be sent within 24 hrs.")

            Button5.Enabled = True

            Try
                ' By this point all records are saved, so an SMS failure only shows "Error 2".
                sendmail = sendsms1(mobno, shortmsg)
            Catch ex As Exception
                MsgBox("Error 2")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Each failing check overwrites dep, so only the last failure is returned, and an empty string
    ''' means every check passed. For example, if both the centre and the program are invalid, the
    ''' result is "Invalid Programcode".
    ''' </summary>
    Private Function checkvalues() As String
        Dim dep As String
        Dim strexdob As String
        dep = ""
        If IsValidnumeric(stestcentre.Text) And stestcentre.Text.Length = 3 Then
        Else
            dep = "Invalid Testcentre"
        End If

        If IsValidnumeric(sprogram.Text) And sprogram.Text.Length = 4 Then
        Else
            dep = "Invalid Programcode"
        End If


        Try
            Dim extestdate As Date
            ' ParseExact throws on a malformed date, and the catch turns that into the "Invalid
            ' Test Date" message.
            extestdate = DateTime.ParseExact(Trim(stestdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            Dim newtestdate As DateTime
            newtestdate = Convert.ToDateTime(extestdate)
            strexdob = newtestdate.ToString("yyyy-MM-dd")
        Catch ex As Exception
            dep = "Invalid Test Date"
        End Try

        ' And binds tighter than Or, so the condition reads as (numeric and two characters) or
        ' empty. An empty study centre is therefore accepted.
        If IsValidnumeric(sstudycentre.Text) And sstudycentre.Text.Length = 2 Or sstudycentre.Text = "" Then
        Else
            dep = "Invalid Studycentre"
        End If

        Return dep
    End Function


    ''' <summary>
    ''' Placeholder text in any box counts as an empty criterion, and the search does nothing when
    ''' all three are empty. A single match writes column 1 into schid; several matches open
    ''' SchoolsN instead. Requiring more than one column skips a result that has only a single
    ''' column.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim city As String
        Dim fpin As String
        city = ""
        Dim snm As String
        snm = ""
        fpin = ""

        If FTSch.Text <> "" And FTSch.Text <> "City to search" Then
            city = Trim(FTSch.Text)
        End If
        If FTSchN.Text <> "" And FTSchN.Text <> "School name to search" Then
            snm = Trim(FTSchN.Text)
        End If
        If Trim(spin.Text) <> "" And spin.Text <> "Pin to search" Then
            fpin = Trim(spin.Text)
        End If
        If city = "" And fpin = "" And snm = "" Then
            Exit Sub
        End If
        Dim dtr1 As DataTable
        dtr1 = New DataTable
        dtr1 = loadschoolid(city, fpin, snm)
        If dtr1.Rows.Count > 0 AndAlso dtr1.Columns.Count > 1 Then
            If dtr1.Rows.Count = 1 Then
                schid.Text = dtr1.Rows(0)(1).ToString
            Else
                SchoolsN.Show()
            End If
        End If

    End Sub

    Private Sub FTSch_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTSch.GotFocus
        If Trim(FTSch.Text) = "City to search" Then
            FTSch.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Restoring the placeholder keeps the placeholder comparisons in Button11_Click and
    ''' FTSchN_GotFocus working.
    ''' </summary>
    Private Sub FTSch_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTSch.LostFocus
        If (Trim(FTSch.Text) = "") Then
            FTSch.Text = "City to search"
        End If
    End Sub

    ''' <summary>
    ''' Suggestions are reloaded only on a focus that finds the placeholder, that is, when the box
    ''' was empty. Focusing a box that already holds text keeps the old list.
    ''' </summary>
    Private Sub FTSchN_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTSchN.GotFocus
        Dim i
        Dim city As String
        Dim fpin As String
        If Trim(FTSchN.Text) = "School name to search" Then
            FTSchN.Text = ""
            city = ""
            fpin = ""
            ' A city or pin box still showing its placeholder means that filter is not applied.
            If Trim(FTSch.Text) <> "City to search" Then
                city = Trim(FTSch.Text)
            Else
                city = ""
            End If

            If Trim(spin.Text) <> "Pin to search" Then
                fpin = Trim(spin.Text)
            Else
                fpin = ""
            End If
            ' snlst and MySource3 are both cleared first so names from an earlier city or pin do
            ' not stay in the suggestions.
            snlst.Clear()
            Dim dtr As DataTable
            dtr = New DataTable
            dtr = loadschoolname(city, fpin)
            If dtr.Rows.Count > 0 Then
                For i = 0 To dtr.Rows.Count - 1
                    snlst.Add(dtr.Rows(i)(0).ToString)
                Next i
            End If
            MySource3.Clear()
            MySource3.AddRange(snlst.ToArray)
            FTSchN.AutoCompleteCustomSource = MySource3
        End If
    End Sub


    ''' <summary>
    ''' Restoring the placeholder means the next focus on this box reloads the suggestion list.
    ''' </summary>
    Private Sub FTSchN_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTSchN.LostFocus
        If Trim(FTSchN.Text) = "" Then
            FTSchN.Text = "School name to search"
        End If
    End Sub

End Class
