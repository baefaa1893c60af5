' Runs the schedule-and-fee part of the registration form: focus handlers swap placeholder text in
' and out of the input boxes, and lost-focus handlers record the program, test centre and test
' date in form fields. When one of those values changes, a lost-focus handler sets v_changed. When
' the student status or the back-dated option changes, a handler sets v_fchanged. Either way the
' shown fee is cleared and both payment-mode buttons are unchecked. Checking cash or DD then calls
' checktest. That looks up the schedule through checkscheduleyn, then the fee through
' checktestfee, and writes the fee or returns a message that undoes the payment choice.
Imports System.Globalization

Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the autocomplete list only when the box still holds its placeholder and a city other
    ''' than the city placeholder has been entered; filled stays True while the list is rebuilt.
    ''' </summary>
    Private Sub spin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spin.GotFocus
        filled = True
        Dim i1 As Object

        If Trim(spin.Text) = "Pin to search" Then
            spin.Text = ""

            If FTSch.Text <> "" And FTSch.Text <> "City to search" Then
                pinlst.Clear()
                Dim p1 As New DataTable

                ' The school-name placeholder is sent as an empty string, so the lookup is
                ' filtered by city alone until a school name is typed.
                p1 = loadschoolname1(Trim(FTSch.Text), If(Trim(FTSchN.Text) = "School name to search", "", Trim(FTSchN.Text)))

                If p1.Rows.Count > 0 Then
                    ' Only column 0 of each row becomes a suggestion.
                    For i1 = 0 To p1.Rows.Count - 1
                        pinlst.Add(p1.Rows(i1)(0).ToString)
                    Next
                End If

                ' MySource2 is cleared before refilling, so suggestions from an earlier city do
                ' not remain.
                MySource2.Clear()
                MySource2.AddRange(pinlst.ToArray)
                spin.AutoCompleteCustomSource = MySource2
            End If

            filled = False

        End If
    End Sub


    ''' <summary>
    ''' Restores the placeholder on an empty box so the GotFocus test above matches it again next
    ''' time.
    ''' </summary>
    Private Sub spin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spin.LostFocus
        If Trim(spin.Text) = "" Then
            spin.Text = "Pin to search"
        End If
    End Sub

    ''' <summary>
    ''' The handler does nothing unless v_changed or v_fchanged is set, so re-checking cash with
    ''' unchanged inputs does not query the fee again.
    ''' </summary>
    Private Sub rbcash_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbcash.CheckedChanged
        Dim s1 As String

        ' Choosing cash disables the DD group and resets the instrument number, date placeholder
        ' and bank, so no DD details stay behind.
        If v_changed Or v_fchanged Then
            If rbcash.Checked Then
                gpdd.Enabled = False
                insno.Text = ""
                insdated.Text = "ddMMyyyy"
                cbank.Text = ""

                If Trim(testfee.Text) = "" Or v_fchanged Or v_changed Then
                    ' The checked status button must agree with v_rstatus. Fresh accepts "F" or
                    ' empty, registered needs "R" and enrolled needs "E". Any other pairing
                    ' rejects the payment choice.
                    If (rbfresh.Checked And (v_rstatus = "F" Or v_rstatus = "")) Then
                    ElseIf (rbregistered.Checked And v_rstatus = "R") Then
                    ElseIf (rbenroled.Checked And v_rstatus = "E") Then
                    Else
                        MsgBox("Incorrect student status.")
                        ' Unchecking inside the handler raises CheckedChanged again, but with
                        ' Checked False the inner branch is skipped, so there is no loop.
                        rbcash.Checked = False
                        Exit Sub
                    End If

                    ' An empty string from checktest means the fee was found and written to
                    ' testfee; any other text is shown and the cash choice is undone.
                    s1 = checktest()
                    If s1 = "" Then

                    Else
                        MsgBox(s1)
                        rbcash.Checked = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the cash handler but enables the DD group for instrument details.
    ''' </summary>
    Private Sub rbdd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbdd.CheckedChanged
        Dim s1 As String

        If v_changed Or v_fchanged Then
            If rbdd.Checked Then
                gpdd.Enabled = True
                insno.Text = ""
                insdated.Text = "ddMMyyyy"
                cbank.Text = ""

                ' For DD, fresh is accepted on its own. Registered or enrolled is accepted only
                ' when some status has been recorded in v_rstatus.
                If rbfresh.Checked Or ((rbregistered.Checked Or rbenroled.Checked) And v_rstatus <> "") Then

                Else
                    MsgBox("Please select the student status.")
                    rbdd.Checked = False
                    Exit Sub
                End If

                s1 = checktest()
                If s1 = "" Then

                Else
                    MsgBox(s1)
                    rbdd.Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "" on success, or a message. On success v_scheduleid, v_testtype, testfee and,
    ''' unless v_rtype is "S", v_testfee are set. Steps run in order: test date, schedule, then fee,
    ''' because the fee query needs the schedule id found in the middle step.
    ''' </summary>
    Private Function checktest() As String
        Dim dt2 As DateTime
        Dim ds1 As DataTable
        Dim s1 As String = ""
        Dim s2 As String

        ' Text must be a real ddMMyyyy date here. The placeholder or bad input is returned as a
        ' message.
        If Not DateTime.TryParseExact(Trim(stestdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, dt2) Then
            Return "Invalid Test Date"
        End If
        ' The procedures take the date as yyyy-MM-dd text; for example typed 07112025 becomes
        ' 2025-11-07.
        s2 = Convert.ToDateTime(dt2).ToString("yyyy-MM-dd")

        ' An empty table here means no schedule matches the program, centre and date, and the fee
        ' step is never reached.
        ds1 = checkscheduleyn(Trim(sprogram.Text), Trim(stestcentre.Text), s2)

        If ds1.Rows.Count = 0 Then
            s1 = "Sorry! no valid test schedule found."
            Return s1
        Else
            ' Column 2, read as a Boolean, closes the schedule unless ACTYPE is "L3". Column 3
            ' closes it whatever ACTYPE is.
            If ds1.Rows(0)(2).ToString And ACTYPE <> "L3" Then
                s1 = "Sorry! test schedule is closed."
                Return s1
            End If

            If ds1.Rows(0)(3).ToString = True Then
                s1 = "Sorry! test schedule is closed."
                Return s1
            End If

            ' Only the first matching row is used; columns 0 and 1 give the schedule id and test
            ' type that later steps read.
            v_scheduleid = ds1.Rows(0)(0)
            v_testtype = ds1.Rows(0)(1)
        End If

        Dim ds As New DataTable
        Dim s As String = ""

        ' The status flag sent to the fee query is "N", "R", or "E" followed by CRP. If no status
        ' button is checked, an empty flag is sent.
        If rbfresh.Checked Then
            s = "N"
        ElseIf rbregistered.Checked Then
            s = "R"
        ElseIf rbenroled.Checked Then
            s = "E" & CRP
        End If

        ds = checktestfee(v_scheduleid, s)

        If ds.Rows.Count > 0 Then
            ' When v_rtype is "S" the fee shows as 0 and v_testfee is left as it was.
            If v_rtype = "S" Then
                testfee.Text = "0"
            Else
                testfee.Text = ds.Rows(0)(0).ToString
                v_testfee = Val(ds.Rows(0)(0).ToString)
            End If
        Else
            ' No fee row still leaves v_scheduleid and v_testtype set from the schedule step.
            s1 = "Error in finding test fee."
        End If

        Return s1
    End Function

    ''' <summary>
    ''' Sends program code, centre code and the yyyy-MM-dd test date, which fits the 10-character
    ''' parameters exactly. Back-dated entries (v_rtype "B") use a separate schedule procedure.
    ''' </summary>
    Private Function checkscheduleyn(ByVal pc As String, ByVal tcc As String, ByVal td As String) As DataTable
        Dim com As New SqlClient.SqlCommand
        Dim ds As DataTable
        Dim param(2) As SqlClient.SqlParameter

        param(0) = New SqlClient.SqlParameter("@programcode", SqlDbType.NVarChar, 10)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = pc
        com.Parameters.Add(param(0))

        param(1) = New SqlClient.SqlParameter("@testcentrecode", SqlDbType.NVarChar, 10)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = tcc
        com.Parameters.Add(param(1))

        param(2) = New SqlClient.SqlParameter("@testdate", SqlDbType.NVarChar, 10)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = td
        com.Parameters.Add(param(2))

        ds = New DataTable

        If v_rtype = "B" Then
            ds = getsdatap("sp_getbdscheduleyn1", com)
        Else
            ds = getsdatap("sp_getscheduleyn1", com)
        End If

        Return ds
    End Function

    ''' <summary>
    ''' Back-dated entries send the schedule, status flag and an effective date. Other entries send
    ''' the schedule, flag and DEFAULTRCCODE as the centre.
    ''' </summary>
    Private Function checktestfee(ByVal schedule As Integer, ByVal sflag As String) As DataTable
        Dim com As New SqlClient.SqlCommand
        Dim ds As New DataTable
        Dim str1, str2, str3 As DateTime
        Dim date1 As Date

        ' A collection date that is missing or still the placeholder returns an empty table, which
        ' checktest reports as a fee error.
        If v_rtype = "B" Then
            Dim param(2) As SqlClient.SqlParameter

            param(0) = New SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = schedule
            com.Parameters.Add(param(0))

            param(1) = New SqlClient.SqlParameter("@sflag", SqlDbType.NVarChar, 10)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = sflag
            com.Parameters.Add(param(1))

            param(2) = New SqlClient.SqlParameter("@cdate", SqlDbType.NVarChar, 10)
            param(2).Direction = ParameterDirection.Input

            ' Both fields must hold valid ddMMyyyy dates; the test date is checked by the caller,
            ' and a placeholder or bad collection date returns no fee rows.
            If Not DateTime.TryParseExact(Trim(tcollected.Text), "ddMMyyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, str1) Then
                Return ds
            End If
            ' ParseExact can run here because checktest has already validated stestdate before
            ' calling.
            str2 = DateTime.ParseExact(Trim(stestdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            ' The earlier of the two dates is used. Collected three days before the test gives
            ' DateDiff 3, so the collected date is sent. Collected after the test gives a negative
            ' value, so the test date is sent.
            If DateDiff(DateInterval.Day, str1, str2) >= 0 Then
                str3 = Convert.ToDateTime(str1)
                date1 = str3.ToString("yyyy-MM-dd")
            Else
                str3 = Convert.ToDateTime(str2)
                date1 = str3.ToString("yyyy-MM-dd")
            End If

            ' The chosen date is converted back to a yyyy-MM-dd string before being sent.
            param(2).Value = Convert.ToDateTime(date1).ToString("yyyy-MM-dd")
            com.Parameters.Add(param(2))
            ds = getsdatap("sp_getbdtestfee", com)
        Else
            Dim param(2) As SqlClient.SqlParameter

            param(0) = New SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = schedule
            com.Parameters.Add(param(0))

            param(1) = New SqlClient.SqlParameter("@sflag", SqlDbType.NVarChar, 10)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = sflag
            com.Parameters.Add(param(1))

            param(2) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 10)
            param(2).Direction = ParameterDirection.Input
            ' Outside back-dated mode the centre sent is DEFAULTRCCODE, not the centre typed in
            ' stestcentre.
            param(2).Value = DEFAULTRCCODE
            com.Parameters.Add(param(2))

            ds = getsdatap("sp_gettestfee", com)
        End If

        Return ds
    End Function

    ''' <summary>
    ''' "999" serves as the test-centre placeholder and is cleared on entry.
    ''' </summary>
    Private Sub stestcentre_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles stestcentre.GotFocus
        If Trim(stestcentre.Text) = "999" Then
            stestcentre.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' An empty box returns to "999", and that placeholder is then compared and stored like any
    ''' other code.
    ''' </summary>
    Private Sub stestcentre_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles stestcentre.LostFocus
        If Trim(stestcentre.Text) = "" Then
            stestcentre.Text = "999"
        End If

        ' A changed centre invalidates the fee. Unchecking both payment modes makes the user pick
        ' again, and that re-runs checktest with the new centre.
        If v_tccode <> Trim(stestcentre.Text) Then
            v_changed = True
            v_tccode = Trim(stestcentre.Text)
            testfee.Text = ""
            rbcash.Checked = False
            rbdd.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' "9999" serves as the program placeholder and is cleared on entry.
    ''' </summary>
    Private Sub sprogram_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles sprogram.GotFocus
        If Trim(sprogram.Text) = "9999" Then
            sprogram.Text = ""
        End If
    End Sub
    Private Sub sprogram_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles sprogram.LostFocus
        If Trim(sprogram.Text) = "" Then
            sprogram.Text = "9999"
        End If

        ' Same invalidation as the centre box: record the new code, set v_changed, clear the fee
        ' and payment choice.
        If v_pcode <> Trim(sprogram.Text) Then
            v_changed = True
            v_pcode = Trim(sprogram.Text)
            testfee.Text = ""
            rbcash.Checked = False
            rbdd.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the button is checked and when it is unchecked. The student
    ''' details and search box are therefore cleared on either transition.
    ''' </summary>
    Private Sub rbfresh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbfresh.CheckedChanged
        sname1.Text = ""
        fname1.Text = ""
        cmobile.Text = ""
        cmail.Text = ""
        fmobile.Text = ""
        fmail.Text = ""
        mmobile.Text = ""
        mmail.Text = ""
        mname1.Text = ""
        mname2.Text = ""
        mname3.Text = ""
        cal1.Text = ""
        cal2.Text = ""
        cacity.Text = ""
        cmbstate.Text = ""
        capin.Text = ""
        testfee.Text = ""
        tsid.Text = ""
        v_rstatus = ""

        ssearch.Text = ""

        ' Fresh students are not looked up, so the search box is disabled. v_fchanged allows the
        ' payment handlers to validate again.
        If rbfresh.Checked Then
            If v_rstatus <> "F" Then
                v_fchanged = True
                v_rstatus = "F"
                testfee.Text = ""
                ssearch.Enabled = False
            Else
                v_rstatus = ""
            End If
            ssearch.Enabled = False
            testfee.Text = ""
            ' Clearing both payment modes forces a new choice, and that choice recalculates the
            ' fee with the new status flag.
            rbcash.Checked = False
            rbdd.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Clears all student details on either transition, like the fresh handler.
    ''' </summary>
    Private Sub rbregistered_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbregistered.CheckedChanged
        sname1.Text = ""
        fname1.Text = ""
        cmobile.Text = ""
        cmail.Text = ""
        fmobile.Text = ""
        fmail.Text = ""
        mmobile.Text = ""
        mmail.Text = ""
        mname1.Text = ""
        mname2.Text = ""
        mname3.Text = ""
        cal1.Text = ""
        cal2.Text = ""
        cacity.Text = ""
        cmbstate.Text = ""
        capin.Text = ""
        testfee.Text = ""
        tsid.Text = ""

        ' Registered students need a lookup, so the search box is enabled and emptied when the
        ' status changes to "R".
        If rbregistered.Checked Then
            If v_rstatus <> "R" Then
                v_fchanged = True
                v_rstatus = "R"
                testfee.Text = ""
                ssearch.Text = ""
                ssearch.Enabled = True
            Else
                v_rstatus = ""
            End If
            ssearch.Enabled = True
            rbcash.Checked = False
            rbdd.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Clears all student details on either transition, like the other status handlers.
    ''' </summary>
    Private Sub rbenroled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbenroled.CheckedChanged
        sname1.Text = ""
        fname1.Text = ""
        cmobile.Text = ""
        cmail.Text = ""
        fmobile.Text = ""
        fmail.Text = ""
        mmobile.Text = ""
        mmail.Text = ""
        mname1.Text = ""
        mname2.Text = ""
        mname3.Text = ""
        cal1.Text = ""
        cal2.Text = ""
        cacity.Text = ""
        cmbstate.Text = ""
        capin.Text = ""
        testfee.Text = ""
        tsid.Text = ""

        ' Enrolled status enables the search box. CRP is reset because it is appended to the "E"
        ' flag that checktest sends to the fee query.
        If rbenroled.Checked Then
            If v_rstatus <> "E" Then
                v_fchanged = True
                v_rstatus = "E"
                testfee.Text = ""
                ssearch.Text = ""
                ssearch.Enabled = True
            Else
                testfee.Text = ""
            End If
            ssearch.Enabled = True
            rbcash.Checked = False
            rbdd.Checked = False
            CRP = ""

        End If
    End Sub

    ''' <summary>
    ''' Passes the registration number as a 20-character parameter and returns what enrcheck4
    ''' returns for the procedure.
    ''' </summary>
    Private Function loadreg(ByVal stext As String) As DataTable
        Dim ds As DataTable
        Dim param(0) As SqlClient.SqlParameter

        param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = stext


        ds = New DataTable

        ds = enrcheck4("sp_getregdetails", param)

        Return ds
    End Function

    ''' <summary>
    ''' Same pattern for an enrollment number, using a 15-character parameter.
    ''' </summary>
    Private Function loadenr(ByVal stext As String) As DataTable
        Dim ds As DataTable
        Dim param(0) As SqlClient.SqlParameter

        param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 15)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = stext
        ds = New DataTable

        ds = enrcheck4("sp_getenodetails", param)

        Return ds
    End Function

    ''' <summary>
    ''' Accepts only 19 or 13 characters. Registered needs 19 and enrolled needs 13, so 13
    ''' characters with registered checked is rejected. Fresh passes with either length.
    ''' </summary>
    Private Sub ssearch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ssearch.LostFocus
        If Trim(ssearch.Text).ToString.Length = 19 Or Trim(ssearch.Text).ToString.Length = 13 Then
            ' Each rejection clears the student details, fee and v_rstatus. The payment handlers
            ' then refuse registered or enrolled until a status is set again.
            If rbregistered.Checked And Trim(ssearch.Text).ToString.Length <> 19 Then
                MsgBox("Invalid Registration Number")
                sname1.Text = ""
                fname1.Text = ""
                cmobile.Text = ""
                cmail.Text = ""
                fmobile.Text = ""
                fmail.Text = ""
                mmobile.Text = ""
                mmail.Text = ""
                mname1.Text = ""
                mname2.Text = ""
                mname3.Text = ""
                cal1.Text = ""
                cal2.Text = ""
                cacity.Text = ""
                cmbstate.Text = ""
                capin.Text = ""
                v_rstatus = ""
                testfee.Text = ""
                tsid.Text = ""
                Exit Sub
            End If


            If rbenroled.Checked And Trim(ssearch.Text).ToString.Length <> 13 Then
                MsgBox("Invalid Enrollment Number")
                sname1.Text = ""
                fname1.Text = ""
                cmobile.Text = ""
                cmail.Text = ""
                fmobile.Text = ""
                fmail.Text = ""
                mmobile.Text = ""
                mmail.Text = ""
                mname1.Text = ""
                mname2.Text = ""
                mname3.Text = ""
                cal1.Text = ""
                cal2.Text = ""
                cacity.Text = ""
                cmbstate.Text = ""
                capin.Text = ""
                v_rstatus = ""
                testfee.Text = ""
                tsid.Text = ""
                Exit Sub
            End If
        Else
            ' A length other than 13 or 19 gets the same clearing, whatever status is checked.
            MsgBox("Invalid length")
            sname1.Text = ""
            fname1.Text = ""
            cmobile.Text = ""
            cmail.Text = ""
            fmobile.Text = ""
            fmail.Text = ""
            mmobile.Text = ""
            mmail.Text = ""
            mname1.Text = ""
            mname2.Text = ""
            mname3.Text = ""
            cal1.Text = ""
            cal2.Text = ""
            cacity.Text = ""
            cmbstate.Text = ""
            capin.Text = ""
            v_rstatus = ""
            testfee.Text = ""
            tsid.Text = ""
            Exit Sub
        End If

    End Sub

    Private Sub ssearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ssearch.TextChanged

    End Sub

    ''' <summary>
    ''' Clears the date placeholder on entry so the user types into an empty box.
    ''' </summary>
    Private Sub stestdate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles stestdate.GotFocus
        If stestdate.Text = "ddMMyyyy" Then
            stestdate.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Records the test date as yyyy-MM-dd in v_tdate and invalidates the fee when the date
    ''' changes.
    ''' </summary>
    Private Sub stestdate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles stestdate.LostFocus
        Dim str, str1 As DateTime
        Dim date1 As String

        If stestdate.Text = "" Then
            stestdate.Text = "ddMMyyyy"
        End If

        If stestdate.Text <> "ddMMyyyy" Then
            Try
                str = DateTime.ParseExact(Trim(stestdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                str1 = Convert.ToDateTime(str)
                date1 = str1.ToString("yyyy-MM-dd")
                ' A past date is refused unless the entry is back-dated (v_rtype "B"); a refused
                ' date goes back to the placeholder.
                If str < Today And v_rtype <> "B" Then
                    MsgBox("Invalid test date.")
                    stestdate.Text = "ddMMyyyy"
                    Exit Sub
                End If

                ' The comparison is on the normalised date, so a date typed differently but
                ' meaning the same day does not reset the fee.
                If v_tdate <> date1 Then
                    v_changed = True
                    v_tdate = date1
                    testfee.Text = ""
                    rbcash.Checked = False
                    rbdd.Checked = False
                End If

            Catch ex As Exception
                ' Text that does not parse stays in the box, and checktest will reject it later.
                MsgBox("Invalid Test Date")
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reacts only when the back-dated state actually changes, so the remark marker is added once
    ''' and removed once.
    ''' </summary>
    Private Sub cbbd_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbbd.CheckedChanged
        If cbbd.Checked Then
            tcollected.Enabled = True
            If v_rtype <> "B" Then
                v_fchanged = True
                v_rtype = "B"
                testfee.Text = ""
                ' The marker appended to t_remark is removed again by exact text when the box is
                ' unchecked.
                t_remark = t_remark & ":Back Dated: "

                rbcash.Checked = False
                rbdd.Checked = False
                ' Back-dated mode also clears the school and zero-fee options and empties the
                ' zero-fee reason.
                cbschool.Checked = False
                cbzero.Checked = False
                Zreason.Enabled = False
                Zreason.Text = ""
            End If
        Else
            tcollected.Enabled = False
            ' Leaving back-dated mode clears v_rtype. Later fee lookups then use the normal
            ' schedule and fee procedures and send DEFAULTRCCODE.
            If v_rtype = "B" Then
                v_fchanged = True
                v_rtype = ""
                testfee.Text = ""
                t_remark = Replace(t_remark, ":Back Dated: ", "")

                rbcash.Checked = False
                rbdd.Checked = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears the collected-date placeholder on entry.
    ''' </summary>
    Private Sub tcollected_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcollected.GotFocus
        If tcollected.Text = "ddMMyyyy" Then
            tcollected.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' A collected date must be strictly before today. Today or later is refused and reset to the
    ''' placeholder before the fee is cleared.
    ''' </summary>
    Private Sub tcollected_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcollected.LostFocus
        Dim str, str1 As DateTime
        Dim date1 As String

        If tcollected.Text = "" Then
            tcollected.Text = "ddMMyyyy"
        End If

        If tcollected.Text <> "ddMMyyyy" Then
            Try
                str = DateTime.ParseExact(Trim(tcollected.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                str1 = Convert.ToDateTime(str)
                date1 = str1.ToString("yyyy-MM-dd")
                If str >= Today Then
                    MsgBox("Collected date is Invalid")
                    tcollected.Text = "ddMMyyyy"
                    Exit Sub
                End If

            Catch ex As Exception
                MsgBox("Error in collected date")
            End Try

            ' After a parse error the fee and payment choice are still reset, while the bad text
            ' stays in the box. checktestfee will then return no fee rows for it.
            testfee.Text = ""
            rbcash.Checked = False
            rbdd.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the instrument-date placeholder on entry.
    ''' </summary>
    Private Sub insdated_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles insdated.GotFocus
        If Trim(insdated.Text) = "ddMMyyyy" Then
            insdated.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Checks only that the instrument date parses as ddMMyyyy and shows a message if not; the
    ''' parsed value is not kept.
    ''' </summary>
    Private Sub insdated_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles insdated.LostFocus
        Dim str, str1 As DateTime
        Dim date1 As String

        If insdated.Text = "" Then
            insdated.Text = "ddMMyyyy"
        End If

        If insdated.Text <> "ddMMyyyy" Then
            Try
                str = DateTime.ParseExact(Trim(insdated.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                str1 = Convert.ToDateTime(str)
                date1 = str1.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Error in instrument date")
            End Try
        End If
    End Sub

End Class
