' Validates candidate entry fields on the registration form as focus leaves them, and keeps the
' form-level status fields v_rstatus, CRP, v_dob, wallmode and balamt up to date. The name handler
' is the hub. With the registered or enrolled mode chosen, it checks the search number's length
' and looks the record up through loadreg or loadenr. It copies contact and address columns into
' the text boxes only when exactly one row matches the typed name; otherwise it clears them and
' resets v_rstatus and CRP. The other LostFocus handlers only warn through message boxes and leave
' the typed values in place, except tdob, which also fills v_dob in yyyy-MM-dd form. The school
' and zero-fee checkboxes set v_rtype, the fee and t_remark, and the wallet button then charges
' the fee against a wallet looked up through the sp_getwalletN stored procedure.
Imports System.Data.SqlClient
Imports System.Globalization
Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decides v_rstatus when the name box loses focus: F for fresh, R or E for registered or
    ''' enrolled, and empty after any failure. Only R and E go on to the database lookup below. A
    ''' fresh candidate just gets F and keeps whatever is already typed in the other fields.
    ''' </summary>
    Private Sub sname1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles sname1.LostFocus
        ' Both tests must hold, so an empty or whitespace-only name also falls to the Invalid
        ' Character branch at the end. VB's And evaluates both sides, so IsValidalphabet is called
        ' even for an empty name.
        If Trim(sname1.Text) <> "" And sovereign.IsValidalphabet(Trim(sname1.Text)) Then

            If rbfresh.Checked = True Then
                v_rstatus = "F"
            ElseIf rbregistered.Checked = True Then
                ' A registration number must be exactly 19 characters after trimming. A wrong
                ' length clears the name itself along with every looked-up field, the id and the
                ' fee, so nothing from an earlier lookup survives.
                If Trim(ssearch.Text).Length <> 19 Then
                    MsgBox("Invalid Registration number")
                    sname1.Text = ""
                    cmobile.Text = ""
                    cmail.Text = ""
                    fmobile.Text = ""
                    fmail.Text = ""
                    mmobile.Text = ""
                    mmail.Text = ""
                    fname1.Text = ""
                    mname1.Text = ""
                    cal1.Text = ""
                    cal2.Text = ""
                    cacity.Text = ""
                    cmbstate.Text = ""
                    capin.Text = ""
                    tsid.Text = ""
                    testfee.Text = ""
                    v_rstatus = ""

                Else
                    v_rstatus = "R"
                End If

            ElseIf rbenroled.Checked = True Then
                ' Enrollment numbers follow the same pattern with a required length of 13; this
                ' branch also resets CRP.
                If Trim(ssearch.Text).Length <> 13 Then
                    MsgBox("Invalid Enrollment number")
                    CRP = ""
                    sname1.Text = ""
                    cmobile.Text = ""
                    cmail.Text = ""
                    fmobile.Text = ""
                    fmail.Text = ""
                    mmobile.Text = ""
                    mmail.Text = ""
                    fname1.Text = ""
                    mname1.Text = ""
                    cal1.Text = ""
                    cal2.Text = ""
                    cacity.Text = ""
                    cmbstate.Text = ""
                    capin.Text = ""
                    tsid.Text = ""
                    testfee.Text = ""
                    v_rstatus = ""
                Else
                    v_rstatus = "E"
                End If
            End If
            ' If none of the three status buttons is checked, v_rstatus is not touched above and
            ' keeps its earlier value, which then decides this test.
            If v_rstatus = "R" Or v_rstatus = "E" Then

                If Trim(sname1.Text) <> "" Then
                    If Trim(ssearch.Text) <> "" Then
                        ' tsid is cleared before the lookup so that it only ever holds an id taken
                        ' from the row accepted below.
                        tsid.Text = ""
                        Dim dtt As New DataTable
                        ' The radio button, not v_rstatus, picks the loader, and the columns below
                        ' are read by position from whichever loader ran.
                        If rbregistered.Checked = True Then
                            dtt = loadreg(ssearch.Text)
                        ElseIf rbenroled.Checked = True Then
                            dtt = loadenr(ssearch.Text)
                        End If
                        ' Exactly one row is required. Zero rows and several rows are rejected
                        ' separately, and each rejection clears the looked-up fields, tsid and CRP
                        ' while leaving the typed name in place.
                        If dtt.Rows.Count > 0 Then
                            If dtt.Rows.Count = 1 Then
                                ' The match is case-insensitive containment: the typed name only
                                ' has to appear somewhere inside column 0. A stored ABC DEF is
                                ' accepted with a typed def, since InStr finds DEF at position 5,
                                ' while a typed XYZ returns 0 and counts as a mismatch.
                                If InStr(UCase(Trim(dtt.Rows(0)(0).ToString())), UCase(Trim(sname1.Text))) > 0 Then
                                    ' Columns by position: 0 is the compared name, 1 goes to
                                    ' fname1, 3 to tsid, 4 to 9 are the candidate, father and
                                    ' mother mobile and mail pairs, 10 goes to mname1, and 11 to
                                    ' 15 fill the two address lines, city, state and pin.
                                    cmobile.Text = dtt.Rows(0)(4).ToString()
                                    cmail.Text = dtt.Rows(0)(5).ToString()
                                    fmobile.Text = dtt.Rows(0)(6).ToString()
                                    fmail.Text = dtt.Rows(0)(7).ToString()
                                    mmobile.Text = dtt.Rows(0)(8).ToString()
                                    mmail.Text = dtt.Rows(0)(9).ToString()
                                    fname1.Text = dtt.Rows(0)(1).ToString()
                                    mname1.Text = dtt.Rows(0)(10).ToString()
                                    cal1.Text = dtt.Rows(0)(11).ToString()
                                    cal2.Text = dtt.Rows(0)(12).ToString()
                                    cacity.Text = dtt.Rows(0)(13).ToString()
                                    cmbstate.Text = dtt.Rows(0)(14).ToString()
                                    capin.Text = dtt.Rows(0)(15).ToString()
                                    tsid.Text = dtt.Rows(0)(3).ToString()
                                    ' Column 18 is mapped to CRP by exact text: CRP gives 1 and
                                    ' NCRP gives 2. Anything else, including a different case or
                                    ' padding, leaves CRP empty.
                                    If dtt.Rows(0)(18).ToString() = "CRP" Then
                                        CRP = "1"
                                    ElseIf dtt.Rows(0)(18).ToString() = "NCRP" Then
                                        CRP = "2"
                                    Else
                                        CRP = ""
                                    End If

                                Else
                                    v_rstatus = ""
                                    MsgBox("Candidatename mismatch")
                                    cmobile.Text = ""
                                    cmail.Text = ""
                                    fmobile.Text = ""
                                    fmail.Text = ""
                                    mmobile.Text = ""
                                    mmail.Text = ""
                                    fname1.Text = ""
                                    mname1.Text = ""
                                    cal1.Text = ""
                                    cal2.Text = ""
                                    cacity.Text = ""
                                    cmbstate.Text = ""
                                    capin.Text = ""
                                    tsid.Text = ""
                                    CRP = ""
                                End If
                            Else
                                v_rstatus = ""
                                MsgBox("Multiple Records found.")
                                cmobile.Text = ""
                                cmail.Text = ""
                                fmobile.Text = ""
                                fmail.Text = ""
                                mmobile.Text = ""
                                mmail.Text = ""
                                fname1.Text = ""
                                mname1.Text = ""
                                cal1.Text = ""
                                cal2.Text = ""
                                cacity.Text = ""
                                cmbstate.Text = ""
                                capin.Text = ""
                                tsid.Text = ""
                                CRP = ""
                            End If

                        Else
                            v_rstatus = ""
                            MsgBox("No Valid record found")
                            cmobile.Text = ""
                            cmail.Text = ""
                            fmobile.Text = ""
                            fmail.Text = ""
                            mmobile.Text = ""
                            mmail.Text = ""
                            fname1.Text = ""
                            mname1.Text = ""
                            cal1.Text = ""
                            cal2.Text = ""
                            cacity.Text = ""
                            cmbstate.Text = ""
                            capin.Text = ""
                            tsid.Text = ""
                            CRP = ""
                        End If

                    Else
                        v_rstatus = ""
                        MsgBox("Invalid Record")
                        cmobile.Text = ""
                        cmail.Text = ""
                        fmobile.Text = ""
                        fmail.Text = ""
                        mmobile.Text = ""
                        mmail.Text = ""
                        fname1.Text = ""
                        mname1.Text = ""
                        cal1.Text = ""
                        cal2.Text = ""
                        cacity.Text = ""
                        cmbstate.Text = ""
                        capin.Text = ""
                        tsid.Text = ""
                        CRP = ""
                    End If

                Else
                    v_rstatus = ""
                    MsgBox("Name can't be empty.")
                End If
            Else
            End If
        Else
            ' An empty name also lands here, because the outer test needs a non-blank name. The
            ' looked-up fields and CRP are cleared, but the name box itself is left as typed.
            v_rstatus = ""
            MsgBox("Invalid Character in Name")
            cmobile.Text = ""
            cmail.Text = ""
            fmobile.Text = ""
            fmail.Text = ""
            mmobile.Text = ""
            mmail.Text = ""
            fname1.Text = ""
            mname1.Text = ""
            cal1.Text = ""
            cal2.Text = ""
            cacity.Text = ""
            cmbstate.Text = ""
            capin.Text = ""
            tsid.Text = ""
            CRP = ""
        End If

    End Sub
    ''' <summary>
    ''' The mobile checks are warnings only. A value that is not numeric, or is not exactly 10
    ''' characters after trimming, shows a message, but the text is kept and focus moves on. A blank
    ''' box is accepted, and a five-digit entry such as 98765 fails the length test.
    ''' </summary>
    Private Sub cmobile_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmobile.LostFocus
        If Trim(cmobile.Text) <> "" Then
            If Not IsNumeric(Trim(cmobile.Text)) Or Trim(cmobile.Text).Length <> 10 Then
                MsgBox("Invalid candidate mobile number")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same rule as the candidate mobile: optional, numeric, exactly 10 characters, and a warning
    ''' only.
    ''' </summary>
    Private Sub fmobile_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fmobile.LostFocus
        If Trim(fmobile.Text) <> "" Then
            If Not IsNumeric(Trim(fmobile.Text)) Or Trim(fmobile.Text).Length <> 10 Then
                MsgBox("Invalid father mobile number")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same optional, warning-only 10-character check for the mother mobile.
    ''' </summary>
    Private Sub mmobile_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmobile.LostFocus
        If Trim(mmobile.Text) <> "" Then
            If Not IsNumeric(Trim(mmobile.Text)) Or Trim(mmobile.Text).Length <> 10 Then
                MsgBox("Invalid Mother mobile number")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mail fields are passed to IsValidEmail1 only when non-empty. The text is not trimmed first,
    ''' so a box holding only spaces is still validated, and a failure only shows a message.
    ''' </summary>
    Private Sub cmail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmail.LostFocus

        If cmail.Text <> "" Then
            If sovereign.IsValidEmail1(cmail.Text) = False Then
                MsgBox("Invalid student mailid")
            Else
            End If
        Else

        End If

    End Sub

    Private Sub fmail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fmail.LostFocus
        If fmail.Text <> "" Then
            If sovereign.IsValidEmail1(fmail.Text) = False Then
                MsgBox("Invalid father mailid")
            Else
            End If
        Else

        End If
    End Sub

    Private Sub mmail_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmail.LostFocus
        If mmail.Text <> "" Then
            If sovereign.IsValidEmail1(mmail.Text) = False Then
                MsgBox("Invalid mother mailid")
            Else
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Left-pads the class to two characters by prefixing 00 and keeping the last two. For example,
    ''' 7 becomes 007 and then 07, and 12 stays 12. Longer input is cut from the left, so 123
    ''' becomes 00123 and then 23.
    ''' </summary>
    Private Sub tclass_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tclass.LostFocus
        If tclass.Text <> "" Then
            tclass.Text = ("00" & tclass.Text).ToString.Substring(("00" & tclass.Text).ToString.Length - 2)
        End If
    End Sub

    ''' <summary>
    ''' Resets the entry through clearvalues, then also clears the class, the study centre, tsid,
    ''' tregnot, tbill and wac.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        clearvalues()
        tclass.Text = ""
        sstudycentre.Text = ""
        tsid.Text = ""
        tregnot.Text = ""
        tbill.Text = ""
        wac.Text = ""
    End Sub

    ''' <summary>
    ''' Works like Button3 but keeps the class and study centre. It also restores the search and
    ''' schedule boxes to their placeholder texts, including the ddMMyyyy hint for the test date.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        clearvalues()
        tsid.Text = ""
        tregnot.Text = ""
        tbill.Text = ""
        wac.Text = ""

        FTSch.Text = "City to search"
        FTSchN.Text = "School name to search"
        spin.Text = "Pin to search"
        schid.Text = "School ID"
        sprogram.Text = "9999"
        stestcentre.Text = "999"
        stestdate.Text = "ddMMyyyy"

    End Sub

    ''' <summary>
    ''' Warning-only alphabet check: a blank box is accepted and the text is never changed.
    ''' </summary>
    Private Sub sname3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles sname3.LostFocus
        If Trim(sname3.Text) <> "" And Not sovereign.IsValidalphabet(Trim(sname3.Text)) Then
            MsgBox("Enter only Alphabets")
        Else
        End If
    End Sub

    Private Sub fname3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fname3.LostFocus
        If Trim(fname3.Text) <> "" And Not sovereign.IsValidalphabet(Trim(fname3.Text)) Then
            MsgBox("Enter only Alphabets")
        Else
        End If
    End Sub

    ''' <summary>
    ''' Only the characters are checked, through IsValidnumeric; no length is enforced on the pin
    ''' here.
    ''' </summary>
    Private Sub capin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles capin.LostFocus
        If capin.Text <> "" And Not sovereign.IsValidnumeric(capin.Text) Then
            MsgBox("Please enter pin code, only as numbers.")
        End If
    End Sub

    ''' <summary>
    ''' tdob uses ddMMyyyy as a placeholder. Gaining focus clears it so the user types into an empty
    ''' box, and LostFocus puts it back when the box is left empty.
    ''' </summary>
    Private Sub tdob_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdob.GotFocus
        If tdob.Text = "ddMMyyyy" Then
            tdob.Text = ""
        End If
    End Sub

    Private Sub tdob_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdob.LostFocus
        Dim DT As Date
        ' v_dob is cleared first, so it holds a value only after a date parses and passes the age
        ' check; any other outcome leaves it empty.
        v_dob = ""
        If tdob.Text = "" Then
            tdob.Text = "ddMMyyyy"
        End If
        If tdob.Text <> "ddMMyyyy" Then
            Try
                ' ParseExact with the invariant culture demands exactly eight digits in day,
                ' month, year order. Entries with separators or without leading zeros throw and
                ' land in the Catch.
                DT = Date.ParseExact(Trim(tdob.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                ' The birth date must be at least seven years before today. The cutoff is today
                ' minus seven years, and a negative day difference means the date falls after it.
                ' A child born six years ago is therefore rejected with a message, and v_dob stays
                ' empty.
                If DateDiff(DateInterval.Day, DT, DateAdd(DateInterval.Year, -7, Today())) < 0 Then
                    MsgBox("Invalid date of birth")

                Else

                    Dim theDate As Date
                    Dim formatted As String
                    theDate = Convert.ToDateTime(DT)
                    ' Stored as yyyy-MM-dd, the same form used for today's date when it is passed
                    ' to getwallet.
                    formatted = theDate.ToString("yyyy-MM-dd")
                    v_dob = formatted

                End If
            Catch ex As Exception
                MsgBox("Invalid Date of birth")
                Exit Sub
            End Try
        End If
    End Sub

    Private Function getwallet(ByVal wcode As String, ByVal amt As String, ByVal tdate As String) As DataTable
        Dim dt As New DataTable

        Dim cmd As New SqlCommand("sp_getwalletN")
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.Clear()
        Dim prmcode As New SqlParameter("@wcode", SqlDbType.BigInt)
        prmcode.Direction = ParameterDirection.Input
        ' wcode and amt arrive as strings but are bound to BigInt parameters. Conversion happens
        ' when the command runs inside Fill, so a non-numeric value ends up in the Error row.
        prmcode.Value = wcode
        cmd.Parameters.Add(prmcode)

        Dim prmamt As New SqlParameter("@amt", SqlDbType.BigInt)
        prmamt.Direction = ParameterDirection.Input
        prmamt.Value = amt
        cmd.Parameters.Add(prmamt)


        Dim prmtrantytpe As New SqlParameter("@trantype", SqlDbType.NVarChar, 50)
        prmtrantytpe.Direction = ParameterDirection.Input
        prmtrantytpe.Value = "Registration"
        cmd.Parameters.Add(prmtrantytpe)


        Dim prmuser As New SqlParameter("@user", SqlDbType.NVarChar, 50)
        prmuser.Direction = ParameterDirection.Input

        ' @user is the part of tregby's text before the first hyphen, or the whole text when it
        ' has no hyphen.
        Dim vals() As String = (tregby.Text).Split("-")
        If vals.Length > 0 Then
            prmuser.Value = vals(0)
        End If
        cmd.Parameters.Add(prmuser)

        Dim prmrno As New SqlParameter("@rno", SqlDbType.NVarChar, 50)
        prmrno.Direction = ParameterDirection.Input
        prmrno.Value = ""
        cmd.Parameters.Add(prmrno)

        Dim prmtdate As New SqlParameter("@tdate", SqlDbType.NVarChar, 10)
        prmtdate.Direction = ParameterDirection.Input
        prmtdate.Value = tdate
        cmd.Parameters.Add(prmtdate)

        Dim sdar As New SqlDataAdapter(cmd)
        ' The connection comes from OpenConnection4 and is released by CloseConnection after Fill.
        ' Because the Catch swallows exceptions, the close runs on success and on failure alike.
        cmd.Connection = OpenConnection4()
        Try
            sdar.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString())
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function
    ''' <summary>
    ''' Charges the registration fee to a wallet when the wallet option is chosen. Every path that
    ''' does not end in a successful charge unchecks the button, so a wallet option that stays
    ''' checked means the balance covered the fee. The failure paths also set wallmode to E before
    ''' unchecking.
    ''' </summary>
    Private Sub rbWallet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWallet.CheckedChanged
        Dim v_a As String
        Dim d As DataTable
        Dim wamt As String
        ' Nothing is charged unless v_changed or v_fchanged is set; otherwise the option is simply
        ' unchecked.
        If v_changed = True Or v_fchanged = True Then
            If rbWallet.Checked = True Then
                wallmode = ""
                gpdd.Enabled = False
                insno.Text = ""
                ' Choosing the wallet disables the draft group and resets the instrument number,
                ' the date placeholder and the bank.
                insdated.Text = "ddMMyyyy"
                cbank.Text = ""
                If Trim(testfee.Text) = "" Or v_fchanged = True Or v_changed = True Then
                    ' And binds tighter than Or, so this reads: fresh, or registered or enrolled
                    ' with a non-empty v_rstatus. A registered or enrolled candidate whose name
                    ' lookup failed therefore cannot pay by wallet.
                    If rbfresh.Checked = True Or (rbregistered.Checked = True Or rbenroled.Checked = True) And Not v_rstatus = "" Then

                    Else
                        MsgBox("Please select the student status.")
                        rbWallet.Checked = False
                        Exit Sub
                    End If
                    ' checktest returns an empty string when the entry may proceed. Any other text
                    ' is shown as the reason, and the wallet option is unchecked.
                    v_a = checktest()
                    If v_a = "" Then
                        ' Cancelling the prompt or leaving it blank returns an empty string, which
                        ' takes the silent unchecking branch below.
                        wamt = InputBox("Please enter the wallet id", "Wallet code", "")
                        If Trim(wamt) <> "" Then
                            walid = Trim(wamt)
                            ' The current fee text is sent as the amount, and today's date is sent
                            ' as yyyy-MM-dd.
                            d = getwallet(wamt, testfee.Text, Convert.ToDateTime(Today).ToString("yyyy-MM-dd"))
                            If d.Rows.Count > 0 Then
                                ' Result columns are read by position: 0 is the balance, 1 is a
                                ' text kept in v_a, 2 is a fee that replaces testfee when
                                ' positive, and 3 is the mode stored in wallmode.
                                If InStr(d.Rows(0)(0).ToString(), "Error") = 0 Then
                                    wallmode = d.Rows(0)(3).ToString()
                                    balamt = Val(d.Rows(0)(0).ToString())
                                    v_a = d.Rows(0)(1).ToString()
                                    If Val(d.Rows(0)(2).ToString()) > 0 Then
                                        testfee.Text = d.Rows(0)(2)
                                    End If
                                    ' The fee, possibly just replaced from column 2, must not
                                    ' exceed the balance. With a balance of 1500 and a fee of
                                    ' 1000, balamt becomes 500 and the wallet stays selected. With
                                    ' a fee of 2000 the difference is -500, so the charge is
                                    ' refused.
                                    If balamt - Val(testfee.Text) >= 0 Then
                                        balamt = balamt - Val(testfee.Text)

                                    Else
                                        wallmode = "E"
                                        MsgBox("Wallet is not enough.")
                                        rbWallet.Checked = False
                                    End If
                                Else
                                    wallmode = "E"
                                    MsgBox(d.Rows(0)(0).ToString())

                                    rbWallet.Checked = False
                                End If
                            Else
                                wallmode = "E"
                                MsgBox("Error in finding Wallet.")
                                rbWallet.Checked = False
                            End If
                        Else
                            wallmode = "E"
                            rbWallet.Checked = False
                        End If
                    Else
                        wallmode = "E"
                        MsgBox(v_a)
                        rbWallet.Checked = False
                    End If
                Else
                    wallmode = ""
                    rbWallet.Checked = False
                End If
            Else
                wallmode = ""
                rbWallet.Checked = False
            End If
        Else
            wallmode = ""
            rbWallet.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Both checkbox handlers run the same logic, so the outcome depends on the two boxes' current
    ''' states, not on which one fired. Entering v_rtype S zeroes testfee and v_testfee and clears
    ''' cash and draft. Leaving it empties the fee and resets v_rtype.
    ''' </summary>
    Private Sub cbschool_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbschool.CheckedChanged

        ' t_remark is cleared on every event, even when v_rtype is already S and nothing else
        ' changes.
        t_remark = ""
        If cbschool.Checked = True Then
            ' The v_rtype guard makes each transition apply once. Unchecking cbzero here raises
            ' its handler, which then finds cbschool checked and v_rtype already S, and so does
            ' nothing.
            If v_rtype <> "S" Then
                v_fchanged = True
                v_rtype = "S"
                testfee.Text = "0"
                v_testfee = 0
                t_remark = "School Reco"
                cbzero.Checked = False
                rbcash.Checked = False
                rbdd.Checked = False
                Zreason.Enabled = False
                Zreason.Text = ""
            End If
        Else
            ' Zero fee without school: Zreason is enabled so a reason can be typed, and the school
            ' box is unchecked.
            If cbzero.Checked = True Then
                If v_rtype <> "S" Then
                    v_fchanged = True
                    v_rtype = "S"
                    testfee.Text = "0"
                    v_testfee = 0
                    Zreason.Text = ""
                    cbschool.Checked = False
                    rbcash.Checked = False
                    rbdd.Checked = False
                    Zreason.Enabled = True
                    t_remark = Zreason.Text
                End If
            Else
                ' Reached only when both boxes are off. If the type was S, the fee is emptied and
                ' the cash and draft choices are reset.
                If v_rtype = "S" Then
                    v_fchanged = True
                    testfee.Text = ""
                    v_testfee = 0
                    t_remark = ""
                    v_rtype = ""
                    rbcash.Checked = False
                    rbdd.Checked = False
                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Mirrors cbschool_CheckedChanged step for step, so the same transitions and guards apply
    ''' whichever box the user clicks.
    ''' </summary>
    Private Sub cbzero_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbzero.CheckedChanged
        t_remark = ""
        If cbschool.Checked = True Then
            If v_rtype <> "S" Then
                v_fchanged = True
                v_rtype = "S"
                testfee.Text = "0"
                v_testfee = 0
                t_remark = "School Reco"
                cbzero.Checked = False
                rbcash.Checked = False
                rbdd.Checked = False

                Zreason.Enabled = False

            End If
        Else
            If cbzero.Checked = True Then
                If v_rtype <> "S" Then
                    v_fchanged = True
                    v_rtype = "S"
                    testfee.Text = "0"
                    v_testfee = 0
                    Zreason.Text = ""
                    cbschool.Checked = False
                    rbcash.Checked = False
                    rbdd.Checked = False
                    Zreason.Enabled = True
                    t_remark = Zreason.Text
                End If
            Else
                If v_rtype = "S" Then
                    v_fchanged = True
                    testfee.Text = ""
                    v_testfee = 0
                    t_remark = ""
                    v_rtype = ""
                    rbcash.Checked = False
                    rbdd.Checked = False
                End If
            End If
        End If
    End Sub

    Private Sub stestdate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stestdate.TextChanged

    End Sub

    Private Sub tdob_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tdob.TextChanged

    End Sub

    Private Sub sprogram_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sprogram.TextChanged

    End Sub

    Private Sub stestcentre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stestcentre.TextChanged

    End Sub

    Private Sub insdated_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insdated.TextChanged

    End Sub

    Private Sub tcollected_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcollected.TextChanged

    End Sub

    Private Sub sname1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sname1.TextChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Show opens AddSch without blocking, so this form stays usable while it is open.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        AddSch.Show()
    End Sub
End Class
