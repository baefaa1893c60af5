''' <summary>
''' Runs enrollment entry: the operator picks a year and centre and types a registration number, and
''' stored procedures queried through enrcheck, enrcheck1 and enrcheck2 decide the next step.
''' tregno_TextChanged reads the pending status and either routes to an existing fee sheet or calls
''' filldetails, which gathers student, selection, online account, TAB and program data. Choosing a
''' program runs the schedule, fee plan and admin batch checks in cmbprog_TextChanged. Findings
''' travel as tags in the shared e_error and e_exception strings, which the buttons test before
''' opening the next form, with the current_* values carrying the chosen student.
''' </summary>
Public Class escreen1
    ''' <summary>
    ''' Looks up the student ID shown in lsid through sp_checkenr12 and maps the first cell to a
    ''' status: 0 when no row comes back, 3 when the text contains "Error", 1 when it is non-empty
    ''' and 2 when it is empty. filldetails reads 0 and 3 as OAE, 2 as OANF and, on 1, goes on to
    ''' checkonline1.
    ''' </summary>
    Private Function checkonline() As Integer
        Dim ErrorStatus As Integer = 0
        Dim param(0) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@sid", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        ' lsid holds "0000" from tregno_TextChanged or startredo until filldetails copies the SID
        ' from sp_checkenr9, so this call only carries a real SID after that copy.
        param(0).Value = Trim(lsid.Text).ToString
        Dim result As DataTable
        result = New DataTable
        result = enrcheck("sp_checkenr12", param)
        If result.Rows.Count > 0 Then
            ' InStr is 1-based and returns 0 when the word is absent, so any position above 0
            ' means it appears anywhere in the cell, e.g. "Error: timeout" gives 1 and status 3.
            If InStr(result.Rows(0).Item(0).ToString, "Error") > 0 Then 'encountered error
                ErrorStatus = 3
            Else
                If result.Rows(0).Item(0).ToString <> "" Then
                    ErrorStatus = 1
                Else
                    ErrorStatus = 2
                End If
            End If
        Else
        End If
        Return ErrorStatus
    End Function
    ''' <summary>
    ''' Same mapping as checkonline, but against sp_checkenr13; filldetails calls it only after
    ''' checkonline returned 1, turning 1 into "Profile completed.", 2 into the OPNC tag and 0 or 3
    ''' into OAPE.
    ''' </summary>
    Private Function checkonline1() As Integer
        Dim ErrorStatus As Integer = 0
        Dim param(0) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@sid", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = Trim(lsid.Text).ToString
        Dim result As DataTable
        result = New DataTable
        result = enrcheck("sp_checkenr13", param)
        If result.Rows.Count > 0 Then
            If InStr(result.Rows(0).Item(0).ToString, "Error") > 0 Then 'encountered error
                ErrorStatus = 3
            Else
                If result.Rows(0).Item(0).ToString <> "" Then
                    ErrorStatus = 1
                Else
                    ErrorStatus = 2
                End If
            End If
        Else
        End If
        Return ErrorStatus
    End Function
    ''' <summary>
    ''' Prepares the form: resets the shared tag strings, draws the frame panels, offers three
    ''' academic years, and fills cmbstudy with the centres the logged-in user may enroll for,
    ''' closing the form when DEFAULTRCCODE is not among them.
    ''' </summary>
    Private Sub escreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim st As Integer
        Dim result As DataTable
        Dim param(0) As SqlClient.SqlParameter
        Dim user As String()
        Dim J As Integer
        ' Both tag strings are shared beyond this form, so they start empty here; leftover tags
        ' would otherwise be read by the Button1 test in cmbprog_TextChanged and by Button1_Click.
        e_error = ""
        e_exception = ""
        ' Panels 1 to 4 make a five-pixel frame: 1 and 3 are vertical strips as tall as Eform1's
        ' first split pane, 2 and 4 horizontal strips as wide as it.
        Dim h As Integer = Eform1.SplitContainer1.Panel1.Height
        Dim w As Integer = Eform1.SplitContainer1.Panel1.Width
        Dim bcol As Color, fgcol As Color
        bcol = Color.Gainsboro
        fgcol = Color.FromArgb(206, 0, 0)
        Panel1.Size = New Size(5, h)
        Panel1.BackColor = bcol
        Panel2.Size = New Size(w, 5)
        Panel2.BackColor = bcol
        Panel3.Size = New Size(5, h)
        Panel3.BackColor = bcol
        Panel4.Size = New Size(w, 5)
        Panel4.BackColor = bcol
        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)

        cmbay.Items.Clear()
        ' The list holds last year, this year and next year, each taken from Year() as an integer.
        cmbay.Items.Add(Year(DateAdd(DateInterval.Year, -1, Today)))
        cmbay.Items.Add(Year(Today))
        cmbay.Items.Add(Year(DateAdd(DateInterval.Year, 1, Today)))
        ' Months 9 to 12 default to the following academic year: in month 9 of year Y the box
        ' shows Y+1, in month 8 it shows Y.
        If Month(Today) > 8 Then
            cmbay.Text = Year(Today) + 1
        Else
            cmbay.Text = Year(Today)
        End If
        tstudy.Text = DEFAULTRCCODE
        cmbstudy.Items.Clear()
        Dim user_Addr_fetch As DataTable
        Dim param1(0) As SqlClient.SqlParameter
        param1(0) = New SqlClient.SqlParameter("@userid", SqlDbType.NVarChar, 20)
        param1(0).Direction = ParameterDirection.Input
        ' The user id sent to sp_Egetcentres is the part of DEFAULTUSER before the first "-", e.g.
        ' "u7-Clerk" sends "u7"; a value without "-" is sent whole.
        user = DEFAULTUSER.Split("-")
        If user.Length > 0 Then
            param1(0).Value = user(0)
        End If
        user_Addr_fetch = New DataTable
        user_Addr_fetch = enrcheck("sp_Egetcentres", param1)
        If user_Addr_fetch.Rows.Count > 0 Then
            ' An empty first cell is taken to mean no enrollment rights, and the handler returns
            ' at once after the message.
            If user_Addr_fetch.Rows(0)(0).ToString = "" Then
                MsgBox("Sorry! You do not have sufficient rights to enroll a student")
                Exit Sub
            Else
                For J = 0 To user_Addr_fetch.Rows.Count - 1

                    cmbstudy.Items.Add(user_Addr_fetch.Rows(J)(0).ToString)

                Next J
                ' FindString returns the index of the first item that begins with DEFAULTRCCODE,
                ' ignoring case, or -1 when none does; -1 clears current_screen and closes the
                ' form.
                st = cmbstudy.FindString(DEFAULTRCCODE)
                If st = -1 Then
                    MsgBox("Sorry you are not having Enrollment right for this centre.")
                    current_screen = ""
                    Me.Close()
                Else
                    cmbstudy.Text = cmbstudy.Items(st)
                End If
            End If
        End If
        ' Covers a reply with no rows at all, which leaves cmbstudy empty and so closes the form.
        If cmbstudy.Items.Count = 0 Then
            MsgBox("Sorry you are not having Enrollment right.")
            current_screen = ""
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns the four action buttons to disabled while keeping Button5 and CheckBox2 usable; most
    ''' input handlers call it so that an action can only start after the checks for the new input
    ''' have run again. Button7 is left as it is.
    ''' </summary>
    Private Sub disablebuttons()
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = True
        CheckBox2.Enabled = True
    End Sub
    ''' <summary>
    ''' Returns the first cell of sp_geteno for the given registration number, or an empty string
    ''' when no row comes back or the cell is empty; a database null also gives "" through ToString.
    ''' </summary>
    Private Function checkeno(ByVal reg) As String
        Dim Eno As String = ""
        Dim result As DataTable
        Dim param(0) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = reg
        result = New DataTable
        result = enrcheck("sp_geteno", param)
        If result.Rows.Count > 0 Then
            If result.Rows(0).Item(0).ToString = "" Then
                Eno = ""
            Else
                Eno = result.Rows(0).Item(0).ToString
            End If
        Else
            Eno = ""

        End If
        Return Eno
    End Function
    ''' <summary>
    ''' Sends the registration number to sp_updatependingauto and shows a message only when the
    ''' first returned cell contains "Error"; no rows or any other text passes silently.
    ''' </summary>
    Private Sub autoupdatepending(ByVal regno)
        Dim paramx = New SqlClient.SqlParameter() {
                                      New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
                                    }
        paramx(0).Direction = ParameterDirection.Input
        paramx(0).Value = regno

        Dim result As New DataTable
        result = enrcheck("sp_updatependingauto", paramx)
        If result.Rows.Count > 0 Then
            If InStr(result.Rows(0).Item(0).ToString, "Error") > 0 Then 'encountered error
                MsgBox("Error in Autoupdate. Inform Ixretor.")
            Else
            End If
        Else
        End If
    End Sub
    ''' <summary>
    ''' Runs on every edit of tregno: each keystroke clears the panels, buttons and shared
    ''' variables, and only a value of 19 characters after trimming starts the lookup, unless a redo
    ''' is in progress. Emptying tregno from other handlers also lands here and does just the reset.
    ''' </summary>
    Private Sub tregno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tregno.TextChanged
        Dim result As DataTable
        Dim param(0) As SqlClient.SqlParameter
        disablebuttons()
        clearpanel12()
        clearpanel21()
        clearpanel22()
        CheckBox1.Enabled = False
        clearvarirables()
        current_say = cmbay.Text
        ' current_screen is "Redo" only after Button6_Click, so during a redo typing a number
        ' resets the screen without querying the pending status; a 13-character value does nothing
        ' beyond the reset.
        If Trim(tregno.Text).Length = 19 And current_screen <> "Redo" Then
            ' A failure of the bulk status refresh is swallowed so that the lookup for this number
            ' still goes ahead.
            Try
                result = enrcheck1("sp_updatependingstatusauto")
            Catch ex As Exception

            End Try
            ' Marks this registration's pending row active; exceptions are swallowed and an
            ' "Error" reply only produces a message, so the lookup continues either way.
            Try
                Dim param1(0) As SqlClient.SqlParameter
                param1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                param1(0).Direction = ParameterDirection.Input
                param1(0).Value = Trim(tregno.Text)
                Dim result2 As New DataTable
                result2 = enrcheck("sp_Update_pending_status_Active", param1)
                If result2.Rows.Count > 0 Then
                    If InStr(result2.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox("Unable to active in pending_status")
                    End If
                End If
            Catch ex As Exception

            End Try
            CheckBox2.Enabled = False
            cmbprog.Enabled = True
            cmbprog.Items.Clear()
            cmbprog.Text = ""
            current_regno = Trim(tregno.Text)
            lsid.Text = "0000"
            result = New DataTable
            param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(tregno.Text)
            ' The first cell of NE_findpendingstatus is a text message, and the ElseIf chain below
            ' picks the next step from the phrases it contains; branches are tried in order, so a
            ' message that matches an earlier branch never reaches a later one, and a message
            ' matching none leaves the screen just reset.
            result = enrcheck("NE_findpendingstatus", param)
            If result.Rows.Count > 0 Then
                ' Enrolled but no receipt yet: feecalc3 opens for payment editing. The shared dg,
                ' lsc and lfp are repointed at feecalc3's controls, so later writes through them
                ' land on that screen.
                If InStr(result.Rows(0).Item(0).ToString, "Already enrolled with enrollment number") > 0 And InStr(result.Rows(0).Item(0).ToString, "and receipt not generated") > 0 Then
                    ' The fee plan is cleared and current_screen set to EditPay before feecalc3 is
                    ' created and shown.
                    current_feeplan = ""
                    current_screen = "EditPay"


                    Dim f2 As New feecalc3
                    f2.TopLevel = False
                    Eform1.SplitContainer2.Panel1.Controls.Add(f2)
                    f2.FormBorderStyle = FormBorderStyle.None
                    f2.Dock = DockStyle.Fill
                    f2.Show()
                    dg = f2.dgschol
                    lsc = f2.lstat1
                    lfp = f2.lstat2

                ElseIf InStr(result.Rows(0).Item(0).ToString, "Already enrolled with enrollment number") > 0 And InStr(result.Rows(0).Item(0).ToString, "and receipt not generated") = 0 Then
                    ' Enrolled with the receipt already generated: the message is shown, and
                    ' emptying tregno re-enters this handler with an empty value, which only
                    ' resets the screen.
                    MsgBox(result.Rows(0).Item(0).ToString)
                    tregno.Text = ""
                    Exit Sub
                ElseIf InStr(result.Rows(0).Item(0).ToString, "Fee calc sheet prepared on") > 0 _
                And InStr(result.Rows(0).Item(0).ToString, "Waiting") > 0 _
                And InStr(result.Rows(0).Item(0).ToString, " Redo ") > 0 Then 'full EDIT allowed!!!
                    ' Sheet prepared, waiting and marked " Redo ": the stored centre, program, fee
                    ' plan, form date and academic year are loaded so Button7 can reopen escreen4
                    ' with them.
                    cmbprog.Enabled = False
                    current_regno = Trim(tregno.Text)
                    current_centre = ""
                    current_program = ""
                    current_feeplan = ""
                    current_formdate = ""
                    Dim result2 As New DataTable
                    Dim param1(0) As SqlClient.SqlParameter
                    param1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
                    param1(0).Direction = ParameterDirection.Input
                    param1(0).Value = Trim(tregno.Text)
                    result2 = enrcheck("NE_getpendingdetails1", param1)
                    If result2.Rows.Count > 0 Then
                        current_centre = result2.Rows(0)(1).ToString
                        current_program = result2.Rows(0)(2).ToString
                        current_feeplan = result2.Rows(0)(3).ToString
                        ' Column 4 has to convert to a date for Convert.ToDateTime; the stored
                        ' form date becomes a two-digit day, a three-letter month and a four-digit
                        ' year joined by hyphens.
                        Dim myDate As Date = Convert.ToDateTime(result2.Rows(0)(4).ToString)
                        current_formdate = myDate.ToString("dd-MMM-yyyy")
                        cmbay.Text = result2.Rows(0)(5).ToString

                    End If
                    Panel7.Visible = False
                    Panel8.Visible = False
                    Panel9.Visible = True
                    ' Button4 shows the status message with " Redo " removed, e.g. "A Redo B"
                    ' becomes "AB", since the replacement also takes both surrounding spaces.
                    Button4.Text = Replace(result.Rows(0).Item(0).ToString, " Redo ", "")
                    Button4.Enabled = False
                    Button7.Enabled = True
                    cmbprog.Enabled = False
                    ' way "Fee" selects the Button7_Click branch that leaves the fee plan box in
                    ' escreen4 editable.
                    way = "Fee"
                    Exit Sub
                ElseIf InStr(result.Rows(0).Item(0).ToString, "Fee calc sheet prepared on") > 0 _
             And InStr(result.Rows(0).Item(0).ToString, "Waiting") > 0 _
             And InStr(result.Rows(0).Item(0).ToString, " Redo ") = 0 Then 'no edit...
                    ' Sheet prepared and waiting with no redo: the status only appears on a
                    ' disabled Button4 and Button7 stays off, so no edit path is offered and the
                    ' current_* values remain empty.
                    cmbprog.Enabled = False
                    current_regno = Trim(tregno.Text)
                    current_centre = ""
                    current_program = ""
                    current_feeplan = ""
                    current_formdate = ""
                    Panel7.Visible = False
                    Panel8.Visible = False
                    Panel9.Visible = True
                    Button4.Text = result.Rows(0).Item(0).ToString
                    Button4.Enabled = False
                    Button7.Enabled = False
                    cmbprog.Enabled = False
                    way = "Fee"
                    Exit Sub

                ElseIf InStr(result.Rows(0).Item(0).ToString, "Fee calc sheet prepared on") > 0 _
                    And InStr(result.Rows(0).Item(0).ToString, "Denied") > 0 Then
                    ' Previous request denied: the stored details are reloaded, Button1 is made
                    ' visible and enabled, and filldetails runs again so the operator can choose a
                    ' program and start a new sheet.
                    cmbprog.Enabled = False
                    current_regno = Trim(tregno.Text)
                    current_centre = ""
                    current_program = ""
                    current_feeplan = ""
                    current_formdate = ""
                    Dim result2 As New DataTable
                    Dim param1(0) As SqlClient.SqlParameter
                    param1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
                    param1(0).Direction = ParameterDirection.Input
                    param1(0).Value = Trim(tregno.Text)
                    result2 = enrcheck("NE_getpendingdetails1", param1)
                    If result2.Rows.Count > 0 Then
                        current_centre = result2.Rows(0)(1).ToString
                        current_program = result2.Rows(0)(2).ToString
                        current_feeplan = result2.Rows(0)(3).ToString
                        Dim myDate As Date = Convert.ToDateTime(result2.Rows(0)(4).ToString)
                        current_formdate = myDate.ToString("dd-MMM-yyyy")
                    End If
                    Panel7.Visible = True
                    Panel8.Visible = False
                    Panel9.Visible = False
                    Button2.Text = "Previous Request Denied"
                    Button2.Enabled = False
                    Button1.Visible = True
                    Button1.Enabled = True
                    cmbprog.Enabled = True
                    way = "Fee"
                    filldetails()
                    Exit Sub
                ElseIf InStr(result.Rows(0).Item(0).ToString, "NOFC") > 0 _
            And InStr(result.Rows(0).Item(0).ToString, "Form acknowledgement issued on") > 0 _
            And InStr(result.Rows(0).Item(0).ToString, "Waiting") > 0 _
                And InStr(result.Rows(0).Item(0).ToString, " Redo ") = 0 Then
                    ' Acknowledgement issued, no fee sheet yet and still waiting: Panel8 shows the
                    ' message on a disabled Button3, so no next step is offered.
                    cmbprog.Enabled = False
                    Panel7.Visible = False
                    Panel8.Visible = True
                    Panel9.Visible = False
                    Button3.Text = result.Rows(0).Item(0).ToString
                    Button3.Enabled = False
                    Exit Sub

                ElseIf InStr(result.Rows(0).Item(0).ToString, "NOFC") > 0 _
                 And InStr(result.Rows(0).Item(0).ToString, "Form acknowledgement issued on") > 0 _
                 And InStr(result.Rows(0).Item(0).ToString, "Waiting") = 0 Then

                    ' Acknowledgement issued with no fee sheet and no longer waiting: details come
                    ' from NE_getpendingdetails rather than the "1" variant, fields fall back to
                    ' empty when no row returns, and Button3 is enabled to start the fee sheet
                    ' through Button3_Click.
                    cmbprog.Enabled = False
                    current_regno = Trim(tregno.Text)
                    Dim result2 As New DataTable
                    Dim param1(0) As SqlClient.SqlParameter
                    param1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
                    param1(0).Direction = ParameterDirection.Input
                    param1(0).Value = Trim(tregno.Text)
                    result2 = enrcheck("NE_getpendingdetails", param1)
                    If result2.Rows.Count > 0 Then
                        current_centre = result2.Rows(0)(1).ToString
                        current_program = result2.Rows(0)(2).ToString
                        current_feeplan = result2.Rows(0)(3).ToString
                        Dim myDate As Date = Convert.ToDateTime(result2.Rows(0)(4).ToString)
                        current_formdate = myDate.ToString("dd-MMM-yyyy")
                        cmbay.Text = result2.Rows(0)(5).ToString
                    Else
                        current_centre = ""
                        current_program = ""
                        current_feeplan = ""
                        current_formdate = ""
                    End If
                    Panel7.Visible = False
                    Panel8.Visible = True
                    Panel9.Visible = False
                    ' "-NOFC-" is cut out of the message before the prompt is appended, e.g.
                    ' "X-NOFC-Y" becomes "XY Prepare feecalculation sheet."
                    Button3.Text = Replace(result.Rows(0).Item(0).ToString, "-NOFC-", "") + " Prepare feecalculation sheet."
                    cmbprog.Enabled = False
                    Button3.Enabled = True
                    cmbprog.Enabled = False
                    ' Button3_Click tests way only for "Pending" and "Pending1", so with
                    ' "Pendingt" it leaves cmbfp as escreen4 created it and then sets way to
                    ' "Fee".
                    way = "Pendingt"
                    Exit Sub
                ElseIf InStr(result.Rows(0).Item(0).ToString, "NOFC") > 0 _
                 And InStr(result.Rows(0).Item(0).ToString, "NOPE") > 0 Then
                    ' Neither a fee sheet nor a pending entry: the full student check runs through
                    ' filldetails, which also fills cmbprog.
                    filldetails()
                    Exit Sub
                End If
            Else
            End If
        ElseIf Trim(tregno.Text).Length = 13 Then
        End If
    End Sub
    ''' <summary>
    ''' A new centre resets everything tied to the previous one and takes the first two characters
    ''' of the entry as the centre code in tstudy, e.g. "AB-North" gives "AB"; each entry needs at
    ''' least two characters for Substring.
    ''' </summary>
    Private Sub cmbstudy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbstudy.SelectedIndexChanged
        disablebuttons()
        clearvarirables()
        If cmbstudy.Text <> "" Then
            clearpanel12()
            clearpanel21()
            clearpanel22()
            CheckBox1.Enabled = True
            ' Emptying tregno fires tregno_TextChanged, which repeats the reset with an empty
            ' number.
            tregno.Text = ""
            cmbprog.Items.Clear()
            cmbprog.Text = ""

            tstudy.Text = cmbstudy.Text.ToString.Substring(0, 2)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Only the lower results panel is cleared here; the checks themselves run in
    ''' cmbprog_TextChanged, which also fires when a list item is picked because the text changes.
    ''' </summary>
    Private Sub cmbprog_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbprog.SelectedIndexChanged
        clearpanel22()
    End Sub

    ''' <summary>
    ''' Asks sp_getadminbatch about the program and centre: 0 when no row comes back, 2 when the
    ''' first cell equals 0 and 1 for any other value.
    ''' </summary>
    Private Function checkabatch(ByVal prog, ByVal centre) As Integer
        Dim abatch As DataTable
        Dim param(1) As SqlClient.SqlParameter
        Dim ErrorStatus As Integer = 0
        param(0) = New SqlClient.SqlParameter("@programcode", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = prog
        param(1) = New SqlClient.SqlParameter("@centrecode", SqlDbType.NVarChar, 20)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = centre
        abatch = New DataTable
        abatch = enrcheck("sp_getadminbatch", param)
        If abatch.Rows.Count > 0 Then
            If abatch.Rows(0).Item(0) = 0 Then
                ErrorStatus = 2
            Else
                ErrorStatus = 1
            End If
        End If
        Return ErrorStatus
    End Function

    ''' <summary>
    ''' Reads the e-schedule date for program, centre and the selected academic year from
    ''' sp_checkenr6 and returns 0 with no row, 3 on an "Error" reply, 2 with ESNF added to e_error
    ''' for an empty date, and otherwise 4 or 1 depending on whether that date has passed.
    ''' </summary>
    Private Function checkschedule(ByVal prog, ByVal centre) As Integer
        Dim schedule As DataTable
        Dim param(2) As SqlClient.SqlParameter
        Dim ErrorStatus As Integer = 0
        Dim lastdaysreg As Long
        param(0) = New SqlClient.SqlParameter("@programcode", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = prog
        param(1) = New SqlClient.SqlParameter("@centrecode", SqlDbType.NVarChar, 20)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = centre
        param(2) = New SqlClient.SqlParameter("@say", SqlDbType.VarChar, 10)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = cmbay.Text
        schedule = New DataTable
        schedule = enrcheck("sp_checkenr6", param)
        If schedule.Rows.Count > 0 Then
            If InStr(schedule.Rows(0).Item(0).ToString, "Error") > 0 Then 'encountered error
                ErrorStatus = 3
            Else
                If schedule.Rows(0).Item(0).ToString = "" Then
                    e_error = e_error + "ESNF,"
                    ErrorStatus = 2
                Else
                    ' lastdaysreg is today minus the schedule date in days: a date three days back
                    ' gives 3, tagging "ESX3, " with status 4; a date two days ahead gives -2,
                    ' tagging "ESW-2, " with status 1; today itself gives 0 and counts as open.
                    lastdaysreg = DateDiff(DateInterval.Day, Convert.ToDateTime(schedule.Rows(0).Item(0).ToString), Convert.ToDateTime(Today))
                    If lastdaysreg > 0 Then
                        e_exception = e_exception + "ESX" + CStr(lastdaysreg) + ", "
                        ErrorStatus = 4
                    Else
                        e_exception = e_exception + "ESW" + CStr(lastdaysreg) + ", "
                        ErrorStatus = 1
                    End If
                End If
            End If
        End If
        Return ErrorStatus
    End Function
    ''' <summary>
    ''' Looks up the fee plan valid on c_date through sp_checkenr8n; any row means a plan exists and
    ''' column 3 of the first row is its end date, compared with today as in checkschedule, while no
    ''' row tags FPNF in e_error and returns 2. Every path sets 1, 2 or 4, so 0 and 3 are never
    ''' returned.
    ''' </summary>
    Private Function feeplancheck(ByVal prog, ByVal centre, ByVal c_date) As Integer
        Dim feeplan As DataTable
        Dim param(2) As SqlClient.SqlParameter
        Dim ErrorStatus As Integer = 0
        Dim lastdaysreg As Long
        param(0) = New SqlClient.SqlParameter("@programcode", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = prog
        param(1) = New SqlClient.SqlParameter("@centrecode", SqlDbType.NVarChar, 20)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = centre
        param(2) = New SqlClient.SqlParameter("@validon", SqlDbType.VarChar, 10)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = c_date
        feeplan = New DataTable
        feeplan = enrcheck("sp_checkenr8n", param)
        If feeplan.Rows.Count > 0 Then
            ErrorStatus = 1
            ' An end date five days past gives 5, "FPX5," and status 4; a date still ahead gives a
            ' negative count, "FPW" followed by that number, and status 1.
            lastdaysreg = DateDiff(DateInterval.Day, Convert.ToDateTime(feeplan.Rows(0).Item(3).ToString), Convert.ToDateTime(Today))
            If lastdaysreg > 0 Then

                e_exception = e_exception + "FPX" + CStr(lastdaysreg) + ","
                ErrorStatus = 4
            Else
                e_exception = e_exception + "FPW" + CStr(lastdaysreg) + ","
                ErrorStatus = 1
            End If
        Else

            e_error = e_error + "FPNF,"
            ErrorStatus = 2
        End If
        Return ErrorStatus
    End Function

    ''' <summary>
    ''' Starts a pending form collection in escrren3 after the academic year is confirmed and, when
    ''' a direct enrollment box is ticked, after the user's centre and program rights are checked.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim myform3 As escrren3
        AYStart = cmbay.Text
        ' Only "YES" in any letter case and with any surrounding spaces passes, e.g. " yes ";
        ' anything else, including Cancel, which returns an empty string, clears the number and
        ' program and stops.
        Dim ayr As String = InputBox("Please confirm the enrollment is for the Academic Year " + cmbay.Text, "Confirm Academic Year")
        If UCase(Trim(ayr)) = "YES" Then
        Else
            tregno.Text = ""
            cmbprog.Items.Clear()
            cmbprog.Text = ""
            Exit Sub

        End If
        Button1.Enabled = False
        way = "Pending"
        clearpanel22()
        clearpanel21()
        CheckBox1.Enabled = False
        CheckBox2.Enabled = False
        ' The check boxes were disabled just above but keep their checked state, so the rights
        ' check still applies to a direct enrollment.
        If CheckBox1.Checked = True Or CheckBox2.Checked = True Then

            Dim t1 As DataTable
            t1 = New DataTable
            t1 = checkedr(DEFAULTUSER)
            If t1.Rows.Count = 0 Then
                MsgBox("Sorry! You dont have enough rights.")
                Exit Sub
            Else
                Dim user() As String
                user = cmbstudy.SelectedText.ToString.Split("-")
                If user.Length > 0 Then
                    If user(0).ToString <> "" Then
                        ' Row 0 column 0 lists the centres the user may enroll at directly and
                        ' column 1 the programs, with "*" meaning any; the match is a substring
                        ' search, so centre "AB" passes against a list "AB,CD".
                        If InStr(t1.Rows(0)(0).ToString, user(0)) > 0 Or t1.Rows(0)(0).ToString = "*" Then
                            If t1.Rows(0)(1).ToString = "*" Then
                                'ok
                            Else
                                Dim user1() As String
                                user1 = cmbprog.SelectedText.ToString.Split("-")
                                If user1.Length > 0 Then
                                    If InStr(t1.Rows(0)(1).ToString, user1(0)) > 0 Or t1.Rows(0)(1).ToString = "*" Then
                                    Else
                                        MsgBox("you are not authorised to direct enrollment for this program")
                                        Exit Sub
                                    End If
                                Else
                                    MsgBox("No valid program found for Direct Enrollment.")
                                    Exit Sub
                                End If
                            End If

                        Else
                            MsgBox("You are not authorised for Direct Enrollment, at this centre.")
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
        myform3 = New escrren3
        p7 = Panel7 : p8 = Panel8 : p9 = Panel9 : b3 = Button3
        myform3.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(myform3)
        myform3.FormBorderStyle = FormBorderStyle.None
        myform3.Dock = DockStyle.Fill
        myform3.Show()

        ' escrren3's Load event runs during Show, before these values are copied in.
        With myform3
            .tregno.Text = tregno.Text
            .tstudy.Text = tstudy.Text
            .tprogram.Text = cmbprog.Text
            .tuser.Text = DEFAULTUSER
            .cmbay.Text = cmbay.Text
        End With
    End Sub

    ''' <summary>
    ''' Runs the program checks once cmbprog holds a four-character code: membership in the offered
    ''' list, schedule, fee plan and admin batch, writing each result into the lsc, lfp and lab
    ''' labels and adding tags that decide whether Button1 stays enabled.
    ''' </summary>
    Private Sub cmbprog_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbprog.TextChanged
        Dim result As DataTable
        Dim param(1) As SqlClient.SqlParameter
        Dim abatch As DataTable
        Dim feeplan, schedule As DataTable
        Dim adminbatch_result1, schedular_result1, fp_result1 As Integer
        Dim ErrorStatus As Integer = 0
        Dim process As Boolean = True
        Dim abatch_result, schedule_result, fp_result, validstudy As Integer
        Dim eno As String
        Dim abatch_status, schedule_status, fp_status As String
        Dim displaymessage As String = ""
        disablebuttons()
        clearpanel22()

        If cmbprog.Text <> "" And cmbprog.Text.Length = 4 Then
            ' Tags from a previous program choice are removed first so another pick is judged
            ' afresh: "ESNF," and "FPNF," from e_error and "ABNA," from e_exception.
            e_error = Replace(Replace(e_error, "ESNF,", ""), "FPNF,", "")
            e_exception = Replace(e_exception, "ABNA,", "")
            validstudy = 0
            abatch_result = 0
            ' A typed code that is not among the offered items gets the NOP tag but is still
            ' checked.
            For i = 0 To cmbprog.Items.Count - 1
                If cmbprog.Items(i).ToString = cmbprog.Text Then
                    validstudy = 1
                End If
            Next
            If validstudy = 0 Then
                e_exception = e_exception + "NOP,"
            End If

            ' Registration numbers containing "300000" or "300090" get the ED tag in e_exception,
            ' which the Button1 test below uses to excuse a TRNF error.
            If InStr(current_regno, "300000") > 0 Or InStr(current_regno, "300090") > 0 Then
                e_exception = e_exception + "ED,"

            End If


            ' tstudy holds the two-character centre code set from cmbstudy, DEFAULTRCCODE or
            ' filldetails.
            schedule_result = checkschedule(cmbprog.Text, tstudy.Text)
            If schedule_result = 0 Then
                lsc.Text = "Unable to process eschedule"
            ElseIf schedule_result = 1 Then
                lsc.Text = "Open"
            ElseIf schedule_result = 2 Then
                lsc.Text = "eSchedule NA"
                displaymessage = displaymessage + " Eschedule Not Available "

            ElseIf schedule_result = 3 Then
                lsc.Text = "Error finding eschedule status."
            ElseIf schedule_result = 4 Then
                ' Status 4 adds ESNF to e_error, which disables Button1 below, and also asks for
                ' the academic year confirmation; declining clears the number and program and
                ' stops before the fee plan and batch checks.
                e_error = e_error + "ESNF,"
                displaymessage = displaymessage + " Eschedule Closed "
                lsc.Text = "eSchedule closed"
                Dim ayr As String = InputBox("Please confirm the enrollment is for the Academic Year " + cmbay.Text, "Confirm Academic Year")
                If UCase(Trim(ayr)) = "YES" Then
                Else
                    tregno.Text = ""
                    cmbprog.Items.Clear()
                    cmbprog.Text = ""
                    Exit Sub

                End If

            End If

            ' Today's date goes to the procedure as yyyy-MM-dd text, ten characters, matching the
            ' VarChar(10) @validon parameter.
            fp_result = feeplancheck(cmbprog.Text, tstudy.Text, Convert.ToDateTime(Today).ToString("yyyy-MM-dd"))
            If fp_result = 0 Then
                lfp.Text = "Unable to process Feeplan"
            ElseIf fp_result = 1 Then
                lfp.Text = "Available"
            ElseIf fp_result = 2 Then
                lfp.Text = "Fee plan NA"
                displaymessage = displaymessage + " Fee Plan Not Available "
            ElseIf fp_result = 4 Then
                ' An expired plan is shown like a missing one but carries only the FPX tag from
                ' feeplancheck, not FPNF, so it does not by itself disable Button1.
                lfp.Text = "Fee plan NA"
                displaymessage = displaymessage + " Fee Plan Not Available "


            End If
            abatch_result = checkabatch(cmbprog.Text, tstudy.Text)
            If abatch_result = 0 Then
                lab.Text = "Unable to process adminbatch"
                e_exception = e_exception + "ABE,"
            ElseIf abatch_result = 1 Then
                lab.Text = "Available"
                e_exception = e_exception + "ABA,"
            ElseIf abatch_result = 2 Then
                lab.Text = "Batch Commencement NA"
                displaymessage = displaymessage + "  Batches commencement not available for your centre. "
                e_exception = e_exception + "ABNA,"

            End If
            ' Both buttons are enabled first, and Button1 is taken back when any blocking tag is
            ' present: RDNF, SIDE, OAE, ESNF, FPNF, ABNA, or TRNF without ED.
            Button2.Enabled = True
            Button1.Enabled = True
            If InStr(e_error, "RDNF") > 0 Or (InStr(e_error, "TRNF") > 0 And InStr(e_exception, "ED") = 0) Or InStr(e_error, "SIDE") > 0 Or InStr(e_error, "OAE") > 0 Or InStr(e_error, "ESNF") > 0 Or InStr(e_error, "FPNF") > 0 Or InStr(e_exception, "ABNA") > 0 Then
                Button1.Enabled = False
                MsgBox(displaymessage)
            ElseIf InStr(e_error, "ED") > 0 Or InStr(e_exception, "ED") > 0 Then
                ' Without blocking tags, ED is removed from e_error so that Button1_Click, which
                ' needs e_error empty, can proceed.
                e_error = Replace(e_error, "ED,", "")
            ElseIf InStr(e_error, "OANF") > 0 Then
                ' With no blocking tag and no ED, OANF moves from e_error to e_exception, so a
                ' missing online account no longer stops Button1_Click.
                e_exception = e_exception + "OANF,"
                e_error = Replace(e_error, "OANF,", "")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Prepares a fee calculation sheet for a pending registration: rejects a pending name change,
    ''' applies the TAB rules unless sp_tabexception exempts the centre, year and program, then
    ''' opens escreen4 filled from the current_* values.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim M As String = cmbay.Text.ToString
        If String.IsNullOrEmpty(cmbay.Text.ToString) Then
            MsgBox("Select your academic year")
            cmbay.Focus()
        Else
            Dim result As New DataTable
            Dim param(0) As SqlClient.SqlParameter
            M = cmbay.Text.ToString
            param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(tregno.Text).ToString
            result = New DataTable
            ' Any non-empty text from sp_checknamechange is shown and stops the step, so a name
            ' change has to be settled before a sheet is prepared.
            result = enrcheck("sp_checknamechange", param)
            If result.Rows.Count > 0 Then
                If result.Rows(0)(0).ToString <> "" Then
                    MsgBox(result.Rows(0)(0).ToString)
                    Exit Sub
                End If
            End If
            Dim result1 As DataTable
            Dim param2(2) As SqlClient.SqlParameter
            Dim tab_check As String
            Dim tab_status As String
            tab_check = ""
            param2(0) = New SqlClient.SqlParameter("@centre", SqlDbType.VarChar, 10)
            param2(0).Direction = ParameterDirection.Input
            param2(0).Value = current_centre
            param2(1) = New SqlClient.SqlParameter("@say", SqlDbType.VarChar, 10)
            param2(1).Direction = ParameterDirection.Input
            param2(1).Value = current_say
            param2(2) = New SqlClient.SqlParameter("@program", SqlDbType.VarChar, 10)
            param2(2).Direction = ParameterDirection.Input
            param2(2).Value = current_program

            result1 = New DataTable
            result1 = enrcheck2("sp_tabexception", param2)
            ' Only the exact text "Yes" exempts; any other value runs the TAB checks below.
            If result1.Rows(0)(0).ToString = "Yes" Then
                tab_check = "Yes"
            End If
            If tab_check <> "Yes" Then
                Dim result2 As New DataTable
                Dim param3(0) As SqlClient.SqlParameter

                param3(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
                param3(0).Direction = ParameterDirection.Input
                param3(0).Value = Trim(tregno.Text).ToString

                result2 = enrcheck2("sp_gettabstudname", param3)
                If result2.Rows.Count > 0 Then
                    ' TAB_Name is set only when a row returns; otherwise it keeps its previous
                    ' value.
                    TAB_Name = result2.Rows(0)(0).ToString
                End If

                Dim result3 As New DataTable
                Dim param4(2) As SqlClient.SqlParameter
                param4(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
                param4(0).Direction = ParameterDirection.Input
                param4(0).Value = Trim(tregno.Text).ToString
                param4(1) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 20)
                param4(1).Direction = ParameterDirection.Input
                param4(1).Value = tstudy.Text
                param4(2) = New SqlClient.SqlParameter("@say", SqlDbType.Int)
                param4(2).Direction = ParameterDirection.Input
                ' @say is an Int parameter fed the combo text, so the year text has to be numeric.
                param4(2).Value = cmbay.Text
                result3 = New DataTable
                result3 = enrcheck2("sp_checktabN2", param4)
                If result3.Rows.Count > 0 Then
                    tab_status = result3.Rows(0)(0).ToString
                    ' "TAB Payment not found" stops the sheet, "No TAB" continues silently, and
                    ' any other reply is shown to the operator before continuing.
                    If tab_status = "TAB Payment not found" Then
                        MsgBox("TAB payment not received, Can't prepare Feecalc sheet")
                        Exit Sub
                    ElseIf tab_status = "No TAB" Then

                    Else
                        ' Substring keeps the text from the "@" onward, so "abc@xyz" gives
                        ' "@xyz". Without an "@", TAB_option keeps its previous value.
                        If InStr(result3.Rows(0)(0).ToString, "@") > 0 Then
                            TAB_option = result3.Rows(0)(0).ToString.Substring(InStr(result3.Rows(0)(0).ToString, "@") - 1)
                        End If
                        MsgBox(result3.Rows(0)(0).ToString)
                    End If
                Else
                    MsgBox("Unable to decide TAB Status")
                    Exit Sub
                End If
                ' TAB_exception takes the current tags only on the non-exempt path; on the exempt
                ' path it keeps whatever filldetails stored.
                TAB_exception = e_exception
            End If

            clearpanel22()
            clearpanel12()
            clearpanel21()
            CheckBox1.Enabled = False
            ' M was read from cmbay before the checks, so AYStart and escreen4's year box get the
            ' same value.
            AYStart = M
            Dim myform3 As New escreen4
            myform3.TopLevel = False
            Eform1.SplitContainer2.Panel2.Controls.Add(myform3)
            myform3.FormBorderStyle = FormBorderStyle.None
            myform3.Dock = DockStyle.Fill
            myform3.Show()
            With myform3
                .cmbay.Text = M
                .cmbay.Enabled = False
                .tregno.Text = current_regno
                .tstudy.Text = current_centre
                .tprogram.Text = current_program
                .tuser.Text = DEFAULTUSER
                .cmbfp.Items.Clear()
                .cmbfp.Items.Add(current_feeplan)
                .cmbfp.Text = current_feeplan
                ' way is "Pending" after Button2_Click, which fixes the fee plan; "Pending1"
                ' allows changing it; other values leave cmbfp as escreen4 created it, and way
                ' becomes "Fee" afterwards.
                If way = "Pending" Then
                    .cmbfp.Enabled = False
                ElseIf way = "Pending1" Then
                    .cmbfp.Enabled = True
                End If
                way = "Fee"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Starts a direct fee sheet for the chosen program: rejects a pending name change, confirms
    ''' the academic year, requires a program, checks direct enrollment rights when a direct box is
    ''' ticked, and opens escreen4 only when e_error is empty.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim myform3 As escreen4
        Dim t1 As DataTable
        Dim user As String()
        Dim param0(0) As SqlClient.SqlParameter
        param0(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
        param0(0).Direction = ParameterDirection.Input
        param0(0).Value = Trim(tregno.Text).ToString
        t1 = New DataTable
        t1 = enrcheck("sp_checknamechange", param0)
        If t1.Rows.Count > 0 Then
            If t1.Rows(0)(0).ToString <> "" Then
                MsgBox(t1.Rows(0)(0).ToString)
                Exit Sub
            End If
        End If
        AYStart = cmbay.Text
        Dim ayr As String = InputBox("Please confirm the enrollment is for the Academic Year " + cmbay.Text, "Confirm Academic Year")
        If UCase(Trim(ayr)) = "YES" Then
        Else
            tregno.Text = ""
            cmbprog.Items.Clear()
            cmbprog.Text = ""
            Exit Sub

        End If

        If cmbprog.Text = "" Then
            MsgBox("Please select Program to enroll")
            Exit Sub
        Else

            ' current_screen is set before the rights checks, so it stays "Createfeecalc5" even
            ' when a check below stops the step.
            current_screen = "Createfeecalc5"
            Button2.Enabled = False
            way = "Fee"
            clearpanel22()
            clearpanel12()
            clearpanel21()
            CheckBox1.Enabled = False
            CheckBox2.Enabled = False
            If CheckBox1.Checked = True Or CheckBox2.Checked = True Then
                user = DEFAULTUSER.Split("-")
                If user.Length = 0 Then
                    Exit Sub
                End If
                ' checkedr gets the user id before the first "-"; row 0 column 0 holds allowed
                ' centres and column 1 allowed programs, "*" meaning all, matched by substring.
                t1 = checkedr(user(0))
                If t1.Rows.Count = 0 Then
                    MsgBox("Sorry! You dont have enough rights.")
                    Exit Sub
                Else
                    Dim user1() As String
                    ' The centre code tested is the part of cmbstudy's text before "-", e.g.
                    ' "AB-North" tests "AB"; the program code is taken from cmbprog's text the
                    ' same way.
                    user1 = cmbstudy.Text.ToString.Split("-")
                    If user1.Length > 0 Then
                        If user1(0).ToString <> "" Then
                            If InStr(t1.Rows(0)(0).ToString, user1(0)) > 0 Or t1.Rows(0)(0).ToString = "*" Then
                                If t1.Rows(0)(1).ToString = "*" Then
                                    'ok
                                Else
                                    Dim user2() As String
                                    user2 = cmbprog.Text.ToString.Split("-")
                                    If user2.Length > 0 Then
                                        If InStr(t1.Rows(0)(1).ToString, user2(0)) > 0 Or t1.Rows(0)(1).ToString = "*" Then
                                        Else
                                            MsgBox("you are not authorised to direct enrollment for this program")
                                            Exit Sub
                                        End If
                                    Else
                                        MsgBox("No valid program found for Direct Enrollment.")
                                        Exit Sub
                                    End If
                                End If

                            Else
                                MsgBox("You are not authorised for Direct Enrollment, at this centre.")
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            ' e_error is built by filldetails and cmbprog_TextChanged; spaces alone count as
            ' empty, and any remaining tag such as RDNF sends the operator to pending collection
            ' instead.
            If Trim(e_error) = "" Then
                myform3 = New escreen4
                myform3.TopLevel = False
                Eform1.SplitContainer2.Panel2.Controls.Add(myform3)
                myform3.FormBorderStyle = FormBorderStyle.None
                myform3.Dock = DockStyle.Fill
                ' The values are copied before Show, so they are already in place when escreen4's
                ' Load event runs.
                With myform3
                    .cmbay.Text = cmbay.Text.ToString
                    AYStart = cmbay.Text.ToString
                    .tregno.Text = tregno.Text
                    .tstudy.Text = tstudy.Text
                    .tprogram.Text = cmbprog.Text
                    .tuser.Text = DEFAULTUSER
                End With
                myform3.Show()
            Else
                MsgBox("There are some errors! Please try pending form collection.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens feecalc5 in Eform1.SplitContainer1.Panel2 for editing a sheet after a redo was shown
    ''' on Button4; dg is pointed at its dgschol1 grid and current_screen becomes Editfeecalc5
    ''' before Show, and only feecalc5's Button2 starts disabled.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Button7.Enabled = False
        AYStart = cmbay.Text
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim myform3 As New feecalc5
        myform3.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(myform3)
        myform3.FormBorderStyle = FormBorderStyle.None
        myform3.Dock = DockStyle.Fill
        dg = myform3.dgschol1
        current_screen = "Editfeecalc5"
        myform3.Show()
        With myform3
            .Button2.Enabled = False
            .Button1.Enabled = True
            .Button3.Enabled = True
            .Button4.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Opens the NameChange form for the current registration with the number locked and Proceed
    ''' disabled, and pre-fills first, middle and last name from columns 0 to 2 of sp_getregname.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button7.Enabled = False
        clearpanel21()


        AYStart = cmbay.Text
        Dim namecorrection As New NameChange
        NameChange.ncway = "1"
        namecorrection.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(namecorrection)
        namecorrection.FormBorderStyle = FormBorderStyle.None
        namecorrection.Dock = DockStyle.Fill
        namecorrection.Show()
        With namecorrection
            b1 = Button5
            b2 = Button2
            .t_regno.Enabled = False
            .B_proceed.Enabled = False
            .t_regno.Text = tregno.Text
            Dim result As DataTable
            Dim param(0) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(.t_regno.Text)
            result = New DataTable
            result = enrcheck("sp_getregname", param)
            If result.Rows.Count > 0 Then
                .Lfirstname.Text = result.Rows(0)(0).ToString
                .Lmidname.Text = result.Rows(0)(1).ToString
                .Llastname.Text = result.Rows(0)(2).ToString
            Else
                MsgBox("Details not found")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reopens escreen4 from the stored current_* values; way "Pending" locks the fee plan, "Fee"
    ''' leaves it editable, and any other value opens nothing.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Button4.Enabled = False
        AYStart = cmbay.Text
        If way = "Pending" Then
            clearpanel22()
            clearpanel12()
            clearpanel21()
            CheckBox1.Enabled = False
            Dim myform3 As New escreen4
            myform3.TopLevel = False
            Eform1.SplitContainer2.Panel2.Controls.Add(myform3)
            myform3.FormBorderStyle = FormBorderStyle.None
            myform3.Dock = DockStyle.Fill
            myform3.Show()
            With myform3
                .tregno.Text = current_regno
                .tstudy.Text = current_centre
                .tprogram.Text = current_program
                .tuser.Text = DEFAULTUSER
                .cmbfp.Items.Clear()
                .cmbfp.Items.Add(current_feeplan)
                .cmbfp.Text = current_feeplan
                .cmbfp.Enabled = False
            End With
        ElseIf way = "Fee" Then
            clearpanel22()
            clearpanel12()
            clearpanel21()
            CheckBox1.Enabled = False
            Dim myform3 As New escreen4
            myform3.TopLevel = False
            Eform1.SplitContainer2.Panel2.Controls.Add(myform3)
            myform3.FormBorderStyle = FormBorderStyle.None
            myform3.Dock = DockStyle.Fill
            myform3.Show()
            With myform3
                .tregno.Text = current_regno
                .tstudy.Text = current_centre
                .tprogram.Text = current_program
                .tuser.Text = DEFAULTUSER
                .cmbfp.Items.Clear()
                .cmbfp.Items.Add(current_feeplan)
                .cmbfp.Text = current_feeplan
            End With
        End If

    End Sub
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Marks a redo so that tregno_TextChanged skips its lookup, then rebuilds the screen
        ' through startredo.
        current_screen = "Redo"


        startredo()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Clears every current_* value and way, then takes the registration number from tregno again
    ''' and reruns filldetails; lsid returns to "0000" until sp_checkenr9 supplies the SID.
    ''' </summary>
    Private Sub startredo()
        disablebuttons()
        clearpanel12()
        clearpanel21()
        clearpanel22()
        CheckBox1.Enabled = False
        current_regno = ""
        current_centre = ""
        current_program = ""
        current_feeplan = ""
        current_formdate = ""
        current_batch = ""
        way = ""
        cmbprog.Items.Clear()
        cmbprog.Text = ""
        current_regno = Trim(tregno.Text)
        lsid.Text = "0000"
        filldetails()

    End Sub


    ''' <summary>
    ''' Gathers what the enrollment checks need for the number in tregno and shows it on a new
    ''' escreen2: registration details, selection status, online account and profile, TAB status and
    ''' the offered programs, which also become cmbprog's items. Each finding adds a tag to e_error
    ''' or e_exception for cmbprog_TextChanged and the buttons to test.
    ''' </summary>
    Private Sub filldetails()
        Dim myform3 As escreen2
        Dim result As DataTable
        Dim param(0) As SqlClient.SqlParameter
        Dim studentlist As DataTable
        Dim paramx(0) As SqlClient.SqlParameter
        Dim tableN2 As DataTable
        Dim il, det As Integer
        Panel7.Visible = True
        Panel8.Visible = False
        Panel9.Visible = False
        cmbprog.Enabled = True

        myform3 = New escreen2
        myform3.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(myform3)
        myform3.FormBorderStyle = FormBorderStyle.None
        myform3.Dock = DockStyle.Fill
        myform3.Show()

        ' From here lsc, lfp and lab are assigned escreen2's labels, so the program checks in
        ' cmbprog_TextChanged write their results onto this screen.
        lsc = myform3.lschedule
        lfp = myform3.lfeeplan
        lab = myform3.ladmin

        param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = Trim(tregno.Text)
        result = New DataTable

        result = enrcheck("sp_checkenr9", param)
        If result.Rows.Count > 0 Then
            cmbprog.Enabled = True
            With myform3
                .lsname.Text = result.Rows(0).Item(0).ToString
                .lfname.Text = result.Rows(0).Item(1).ToString

                ' Empty columns 2 and 3 add the MOBNA and EMNA tags, which end with a space rather
                ' than a comma.
                If result.Rows(0)(2).ToString = "" Then
                    e_exception = e_exception + "MOBNA "
                End If
                If result.Rows(0)(3).ToString = "" Then
                    e_exception = e_exception + "EMNA "
                End If
                .lcontact.Text = result.Rows(0).Item(2).ToString + "/" + result.Rows(0).Item(3).ToString
                ' lsid takes column 4, which checkonline and checkonline1 then send as @sid.
                lsid.Text = result.Rows(0).Item(4).ToString
                .lblMS.Text = result.Rows(0)(5).ToString
                ' "NA" in column 5 opens escreen1A2 modally with the number and SID; ShowDialog
                ' blocks until it closes, after which MailingSt is shown in lblMS.
                If result.Rows(0)(5).ToString = "NA" Then
                    escreen1A2.txtRegNo.Text = tregno.Text
                    escreen1A2.txtSID.Text = result.Rows(0).Item(4).ToString
                    escreen1A2.ShowDialog()
                    .lblMS.Text = MailingSt

                End If

            End With
        Else
            ' No registration row adds RDNF, which blocks Button1, and locks cmbprog.
            e_error = e_error + "RDNF,"
            cmbprog.Enabled = False

        End If
        ' get selected student list
        paramx(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
        paramx(0).Direction = ParameterDirection.Input
        paramx(0).Value = Trim(tregno.Text).ToString

        studentlist = New DataTable
        studentlist = enrcheck("sp_checkenr10", paramx)
        If studentlist.Rows.Count > 0 Then
            If InStr(studentlist.Rows(0).Item(0).ToString, "Error") > 0 Then 'encountered error
                MsgBox(studentlist.Rows(0).Item(0).ToString)
                ' An "Error" reply is shown and ends filldetails here, so the online, TAB and
                ' program sections stay unfilled and cmbprog gets no items.
                Exit Sub
            ElseIf InStr(studentlist.Rows(0).Item(0).ToString, "SEL") > 0 Or InStr(studentlist.Rows(0).Item(0).ToString, "CS") > 0 Then
                With myform3
                    e_exception = e_exception + "SEL,"

                    .lselection.Text = "Selected"
                End With
            Else
                With myform3
                    e_exception = e_exception + "NS,"
                    .lselection.Text = "Not selected"
                End With
            End If
        Else
            ' With no selection row every path adds ED to e_error; the label reads "Direct" only
            ' when the number contains "300000" but not "300090", otherwise "Not Found".
            If InStr(current_regno, "300000") = 0 Then
                With myform3
                    .lselection.Text = "Not Found"
                    e_error = e_error + "ED,"
                End With
            ElseIf InStr(current_regno, "300090") > 0 Then
                With myform3
                    .lselection.Text = "Not Found"
                    e_error = e_error + "ED,"
                End With
            Else
                With myform3
                    .lselection.Text = "Direct"
                    e_error = e_error + "ED,"
                End With
            End If


        End If
        ' ED skips the online account checks entirely, so OAE, OANF and SIDNF can only arise for
        ' numbers found in the selection list.
        If InStr(e_error, "ED") > 0 Then
            'do not check for online. i.e.pay through form 

        Else
            ' A SID of "." adds SIDNF; any other value, including the "0000" placeholder left when
            ' sp_checkenr9 returned nothing, goes to checkonline.
            If lsid.Text <> "." Then
                Dim online As Object = checkonline()
                If online = 0 Then
                    With myform3
                        e_error = e_error + "OAE,"
                        .lonline.Text = "Unable to determine."

                    End With
                ElseIf online = 1 Then
                    det = checkonline1()
                    If det = 0 Then
                        With myform3
                            ' Both 0 and 3 from checkonline1 add OAPE; only their label text
                            ' differs.
                            e_exception = e_exception + "OAPE,"
                            .lonline.Text = "Unknown Profile status."
                        End With
                    ElseIf det = 1 Then
                        With myform3
                            .lonline.Text = "Profile completed."

                        End With
                    ElseIf det = 2 Then
                        With myform3
                            e_exception = e_exception + "OPNC,"
                            .lonline.Text = "Profile not completed."

                        End With
                    ElseIf det = 3 Then
                        With myform3
                            e_exception = e_exception + "OAPE,"
                            .lonline.Text = "Unable to process profile."

                        End With
                    End If
                ElseIf online = 2 Then
                    With myform3
                        e_error = e_error + "OANF,"
                        .lonline.Text = "Account not available."
                    End With

                ElseIf online = 3 Then
                    With myform3
                        e_error = e_error + "OAE,"
                        .lonline.Text = "Unable to process account."
                    End With
                End If

            Else
                With myform3
                    e_error = e_error + "SIDNF,"
                    .lonline.Text = "SID problem"
                End With
            End If

        End If
        Dim param1(2) As SqlClient.SqlParameter
        Dim tab_check As String
        Dim tab_status As String
        param1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
        param1(0).Direction = ParameterDirection.Input
        param1(0).Value = Trim(tregno.Text).ToString
        param1(1) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 20)
        param1(1).Direction = ParameterDirection.Input
        param1(1).Value = tstudy.Text
        param1(2) = New SqlClient.SqlParameter("@say", SqlDbType.Int)
        param1(2).Direction = ParameterDirection.Input
        ' An empty year box falls back to the current calendar year as text; the value is kept in
        ' current_say, which Button3_Click sends to sp_tabexception.
        If cmbay.Text = "" Then
            Dim M As Integer = Year(Today)
            current_say = M.ToString
        Else
            current_say = cmbay.Text
        End If
        param1(2).Value = current_say

        tableN2 = New DataTable
        tableN2 = enrcheck2("sp_checktabN2", param1)
        If tableN2.Rows.Count > 0 Then
            tab_status = tableN2.Rows(0)(0).ToString
            ' A missing TAB payment and "No TAB" pass silently here; only a reply with no rows
            ' returns early, leaving the program list unfilled.
            If tab_status = "TAB Payment not found" Then
            ElseIf tab_status = "No TAB" Then
            Else
                Try
                    ' Without "@" InStr returns 0, Substring(-1) throws, and the catch leaves
                    ' TAB_option unchanged; with "@" the text from it onward is kept.
                    TAB_option = tableN2.Rows(0)(0).ToString.Substring(InStr(tableN2.Rows(0)(0).ToString, "@") - 1)
                Catch ex As Exception

                End Try
                MsgBox(tableN2.Rows(0)(0).ToString)
            End If
        Else
            MsgBox("Unable to decide TAB Status")
            Exit Sub
        End If
        TAB_exception = e_exception
        Dim result1 As DataTable
        Dim param2(1) As SqlClient.SqlParameter

        param2(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
        param2(0).Direction = ParameterDirection.Input
        param2(0).Value = Trim(tregno.Text).ToString
        param2(1) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 20)
        param2(1).Direction = ParameterDirection.Input
        ' An empty centre code falls back to DEFAULTRCCODE; only its first two characters are
        ' sent, so the code needs at least two characters.
        If tstudy.Text = "" Then
            tstudy.Text = DEFAULTRCCODE
        End If
        param2(1).Value = Trim(tstudy.Text.ToString.Substring(0, 2))
        result1 = New DataTable
        result1 = enrcheck("sp_getprograms3", param2)
        If result1.Rows.Count > 0 Then
            With myform3
                Dim s As New BindingSource
                Dim str1 As String = ""
                Dim d, d7, d3 As Integer
                ' Each distinct "Valid upto" date adds V1X when it lies before today and V1A
                ' otherwise; DateDiff with DayOfYear counts days, so a date four days back gives 4
                ' and V1X, while today gives 0 and V1A. The column must hold text that converts to
                ' a date.
                For Each dr As String In (From row As DataRow In result1 Select row.Field(Of String)("Valid upto")).Distinct
                    str1 = str1 + Convert.ToDateTime(dr) + ","
                    d = DateDiff(DateInterval.DayOfYear, Convert.ToDateTime(dr), Convert.ToDateTime(Today))
                    If d > 0 Then e_exception = e_exception + "V1X," Else e_exception = e_exception + "V1A,"
                Next

                ' The same test over the distinct "Next valid upto" dates adds V2X or V2A.
                For Each dr As String In (From row As DataRow In result1 Select row.Field(Of String)("Next valid upto")).Distinct
                    str1 = str1 + Convert.ToDateTime(dr) + ","
                    d3 = DateDiff(DateInterval.DayOfYear, Convert.ToDateTime(dr), Convert.ToDateTime(Today))
                    If d3 > 0 Then e_exception = e_exception + "V2X," Else e_exception = e_exception + "V2A,"
                Next
                ' SCA marks that an offer list exists; NOSC below marks its absence and is added
                ' with a leading space.
                e_exception = e_exception + "SCA,"
                .loffer.Text = "Available"
                .dgschol.DataSource = result1
                .dgschol.Refresh()
                cmbprog.Items.Clear()
                ' Each program item is the first four characters of column 0, e.g. "ABCD-Science"
                ' gives "ABCD", which fits the four-character test in cmbprog_TextChanged; column
                ' 0 needs at least four characters.
                For i = 0 To result1.Rows.Count - 1
                    cmbprog.Items.Add(result1.Rows(i).Item(0).ToString.Substring(0, 4))
                Next i
            End With
        Else
            With myform3
                e_exception = e_exception + " NOSC,"
                .loffer.Text = "Not Available"

            End With

        End If
    End Sub


    ''' <summary>
    ''' Returns the sp_checkedr reply for the user as it comes; callers read row 0 column 0 as
    ''' allowed centres and column 1 as allowed programs, "*" meaning all, and treat no rows as no
    ''' direct enrollment rights.
    ''' </summary>
    Private Function checkedr(ByVal user) As DataTable
        Dim result As DataTable
        Dim param(0) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@userid", SqlDbType.VarChar, 50)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = user
        result = New DataTable
        result = enrcheck("sp_checkedr", param)
        Return result
    End Function


    ''' <summary>
    ''' Ticking starts direct enrollment in the Direct form after the rights check; unticking hands
    ''' control back to tregno. Every change first resets the panels, buttons and shared variables.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        disablebuttons()
        clearpanel12()
        clearpanel21()
        clearpanel22()
        clearvarirables()
        current_say = cmbay.Text
        If CheckBox1.Checked = True Then
            current_screen = "D1"
            Dim t1 As DataTable
            Dim user As String()
            user = DEFAULTUSER.Split("-")
            If user.Length = 0 Then
                Exit Sub
            End If
            t1 = checkedr(user(0))

            If t1.Rows.Count = 0 Then
                MsgBox("Sorry! You dont have enough rights.")
                Exit Sub
            Else
                Dim user1() As String
                ' The centre code is the part of cmbstudy's SelectedText before "-"; when that
                ' part is empty the centre and program tests are skipped and the Direct form
                ' opens.
                user1 = cmbstudy.SelectedText.ToString.Split("-")
                If user1.Length > 0 Then
                    If user1(0).ToString <> "" Then
                        If InStr(t1.Rows(0)(0).ToString, user1(0)) > 0 Or t1.Rows(0)(0).ToString = "*" Then
                            If t1.Rows(0)(1).ToString = "*" Then
                                'ok
                            Else
                                Dim user2() As String
                                ' Only the program list is split here; a specific program is
                                ' tested against this same column by Button1_Click and
                                ' Button2_Click.
                                user2 = t1.Rows(0)(1).ToString.Split(",")
                                If user2.Length > 0 Then
                                Else
                                    MsgBox("No valid program found for Direct Enrollment.")
                                    Exit Sub
                                End If
                            End If

                        Else
                            MsgBox("You are not authorised for Direct Enrollment, at this centre.")
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Unticking CheckBox2, when it was ticked, fires its handler, whose unticked branch
            ' re-enables tregno; that is why tregno is disabled only after this line.
            CheckBox2.Checked = False
            CheckBox2.Enabled = True
            clearpanel12()
            tr = tregno
            tregno.Enabled = False
            Dim myform4 As New Direct
            myform4.TopLevel = False
            Eform1.SplitContainer1.Panel2.Controls.Add(myform4)
            myform4.FormBorderStyle = FormBorderStyle.None
            myform4.Dock = DockStyle.Fill
            myform4.Show()

        Else
            tregno.Enabled = True
            cmbprog.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Like CheckBox1, but first asks for a previous registration number of 19 characters or an
    ''' enrollment number of 13, and opens the Direct form pre-filled from sp_getregdetails or
    ''' sp_getenodetails; other lengths only show a message.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        disablebuttons()
        clearpanel12()
        clearpanel21()
        clearpanel22()
        clearvarirables()
        If CheckBox2.Checked = True Then
            current_screen = "D2"
            Dim t1 As DataTable
            Dim user As String()
            user = DEFAULTUSER.Split("-")
            If user.Length = 0 Then
                Exit Sub
            End If
            t1 = checkedr(user(0))
            If t1.Rows.Count = 0 Then
                current_screen = ""
                MsgBox("Sorry! You dont have enough rights.")
                Exit Sub
            Else
                Dim user1() As String
                user1 = cmbstudy.SelectedText.ToString.Split("-")
                If user1.Length > 0 Then
                    If user1(0).ToString <> "" Then
                        If InStr(t1.Rows(0)(0).ToString, user1(0)) > 0 Or t1.Rows(0)(0).ToString = "*" Then
                            If t1.Rows(0)(1).ToString = "*" Then
                                'ok
                            Else
                                Dim user2() As String
                                user2 = t1.Rows(0)(1).ToString.Split(",")
                                If user2.Length > 0 Then
                                Else
                                    MsgBox("No valid program found for Direct Enrollment.")
                                    Exit Sub
                                End If
                            End If

                        Else
                            MsgBox("You are not authorised for Direct Enrollment, at this centre.")
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' Same order as in CheckBox1: unticking CheckBox1 runs its handler, which re-enables
            ' tregno, before tregno is disabled below.
            CheckBox1.Checked = False
            CheckBox1.Enabled = True
            Dim msg As String
            clearpanel12()
            msg = InputBox("Please enter the Regn. No / Enrollment No.", "Previous Details")

            If Trim(msg).Length = 19 Then
                Dim table As DataTable
                Dim param(0) As SqlClient.SqlParameter
                param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = Trim(msg)
                table = New DataTable
                table = enrcheck("sp_getregdetails", param)
                If table.Rows.Count > 0 Then
                    tr = tregno
                    tregno.Enabled = False
                    Dim myform4 As New Direct
                    myform4.TopLevel = False
                    Eform1.SplitContainer1.Panel2.Controls.Add(myform4)
                    myform4.FormBorderStyle = FormBorderStyle.None
                    myform4.Dock = DockStyle.Fill
                    myform4.Show()

                    myform4.tregno.Text = msg

                    ' Names are split on single spaces, and Split yields at least one element, so
                    ' sname1 always gets the first word, even an empty one; sname2 takes the
                    ' second word, replaced by the third when there is one.
                    Dim cand As String = table.Rows(0).Item("candidatename").ToString
                    Dim candarray As String() = cand.Split(" ")
                    myform4.tsid.Text = table.Rows(0).Item("studid").ToString

                    If candarray.Length > 0 Then
                        myform4.sname1.Text = candarray(0).ToString
                        If candarray.Length > 1 Then
                            myform4.sname2.Text = candarray(1).ToString
                        End If
                        If candarray.Length > 2 Then
                            myform4.sname2.Text = candarray(2).ToString
                        End If
                    Else
                    End If
                    Dim fname As String = table.Rows(0).Item("fathername").ToString
                    Dim fnamearray As String() = fname.Split(" ")

                    If fnamearray.Length > 0 Then
                        myform4.fname1.Text = fnamearray(0).ToString
                        If fnamearray.Length > 1 Then
                            myform4.fname2.Text = fnamearray(1).ToString
                        End If
                        If fnamearray.Length > 2 Then
                            myform4.fname2.Text = fnamearray(2).ToString
                        End If
                    Else
                    End If
                    ' Compared after UCase, so "male" in any letter case checks rbmale; any other
                    ' value, including empty, checks rbfmale.
                    If UCase(table.Rows(0).Item("sex").ToString) = "MALE" Then
                        myform4.rbmale.Checked = True
                    Else
                        myform4.rbfmale.Checked = True
                    End If
                    If table.Rows(0).Item("dateofbirth").ToString <> "" Then
                        ' The date of birth is written as eight digits, two-digit day, two-digit
                        ' month and four-digit year, with no separators.
                        myform4.tdob.Text = Convert.ToDateTime(table.Rows(0).Item("dateofbirth")).ToString("ddMMyyyy")
                    End If
                    If table.Rows(0).Item("class").ToString <> "" Then
                        myform4.tclass.Text = table.Rows(0).Item("class").ToString
                    End If
                    myform4.cmobile.Text = table.Rows(0).Item("candidatemobile").ToString
                    myform4.fmobile.Text = table.Rows(0).Item("fathermobile").ToString
                    myform4.mmobile.Text = table.Rows(0).Item("mothermobile").ToString
                    myform4.cmail.Text = table.Rows(0).Item("candidatemailid").ToString
                    myform4.fmail.Text = table.Rows(0).Item("fathermail").ToString
                    myform4.mmail.Text = table.Rows(0).Item("mothermail").ToString
                    myform4.ca1.Text = table.Rows(0).Item("mailingaddress1").ToString
                    myform4.ca2.Text = table.Rows(0).Item("mailingaddress2").ToString
                    myform4.city.Text = table.Rows(0).Item("mailingcity").ToString
                    myform4.pin.Text = table.Rows(0).Item("mailingpin").ToString
                    Exit Sub
                Else
                    MsgBox("Registration details not found")
                    Exit Sub
                End If
            ElseIf Trim(msg).Length = 13 Then
                Dim table As DataTable
                Dim param3(0) As SqlClient.SqlParameter

                param3(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 15)
                param3(0).Direction = ParameterDirection.Input
                param3(0).Value = Trim(msg)
                table = New DataTable
                table = enrcheck("sp_getenodetails", param3)
                If table.Rows.Count > 0 Then
                    tr = tregno
                    tregno.Enabled = False
                    Dim myform4 As New Direct
                    myform4.TopLevel = False
                    Eform1.SplitContainer1.Panel2.Controls.Add(myform4)
                    myform4.FormBorderStyle = FormBorderStyle.None
                    myform4.Dock = DockStyle.Fill
                    myform4.Show()

                    myform4.teno.Text = msg
                    myform4.tregno.Text = table.Rows(0).Item("regno").ToString

                    Dim cand As String = table.Rows(0).Item("candidatename").ToString
                    Dim candarray As String() = cand.Split(" ")
                    myform4.tsid.Text = table.Rows(0).Item("studid").ToString

                    If candarray.Length > 0 Then
                        myform4.sname1.Text = candarray(0).ToString
                        If candarray.Length > 1 Then
                            myform4.sname2.Text = candarray(1).ToString
                        End If
                        If candarray.Length > 2 Then
                            myform4.sname2.Text = candarray(2).ToString
                        End If
                    Else
                    End If
                    Dim fname As String = table.Rows(0).Item("fathername").ToString
                    Dim fnamearray As String() = fname.Split(" ")

                    If fnamearray.Length > 0 Then
                        myform4.fname1.Text = fnamearray(0).ToString
                        If fnamearray.Length > 1 Then
                            myform4.fname2.Text = fnamearray(1).ToString
                        End If
                        If fnamearray.Length > 2 Then
                            myform4.fname2.Text = fnamearray(2).ToString
                        End If
                    Else
                    End If
                    ' This comparison is exact: only "Male" checks rbmale; any other value checks
                    ' rbfmale.
                    If table.Rows(0).Item("sex").ToString = "Male" Then
                        myform4.rbmale.Checked = True
                    Else
                        myform4.rbfmale.Checked = True
                    End If
                    If table.Rows(0).Item("dateofbirth").ToString <> "" Then
                        myform4.tdob.Text = Convert.ToDateTime(table.Rows(0).Item("dateofbirth")).ToString("ddMMyyyy")
                    End If
                    If table.Rows(0).Item("class").ToString <> "" Then
                        myform4.tclass.Text = table.Rows(0).Item("class").ToString
                    End If
                    myform4.cmobile.Text = table.Rows(0).Item("candidatemobile").ToString
                    myform4.fmobile.Text = table.Rows(0).Item("fathermobile").ToString
                    myform4.mmobile.Text = table.Rows(0).Item("mothermobile").ToString
                    myform4.cmail.Text = table.Rows(0).Item("candidatemailid").ToString
                    myform4.fmail.Text = table.Rows(0).Item("fathermail").ToString
                    myform4.mmail.Text = table.Rows(0).Item("mothermail").ToString
                    myform4.ca1.Text = table.Rows(0).Item("mailingaddress1").ToString
                    myform4.ca2.Text = table.Rows(0).Item("mailingaddress2").ToString
                    myform4.city.Text = table.Rows(0).Item("mailingcity").ToString
                    myform4.pin.Text = table.Rows(0).Item("mailingpin").ToString
                Else
                    MsgBox("Enrollment details not found")
                    Exit Sub
                End If
            Else
                MsgBox("Please enter valid Regno / Eno")
            End If
        Else
            tregno.Enabled = True
            cmbprog.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Shows the NEFT status for a 19-character registration number in a neftstatus grid, after
    ''' resetting the current_* values, way and both tag strings; other lengths only reset.
    ''' </summary>
    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        clearpanel12()
        current_eno = ""
        current_regno = ""
        current_program = ""
        current_feeplan = ""
        current_formdate = ""
        current_batch = ""
        way = ""
        e_exception = ""
        e_error = ""
        current_regno = Trim(tregno.Text)
        If Trim(tregno.Text) <> "" And Len(Trim(tregno.Text)) = 19 Then
            Dim result As New DataTable
            ' The command is built and run here with OpenConnection and CloseConnection rather
            ' than through enrcheck.
            Dim cmd As New SqlClient.SqlCommand("sp_checkNEFTstatus1")
            cmd.CommandType = CommandType.StoredProcedure
            Dim param As SqlClient.SqlParameter
            cmd.Parameters.Clear()

            param = New SqlClient.SqlParameter("@accinfo", SqlDbType.VarChar, 50)
            param.Direction = ParameterDirection.Input
            param.Value = Trim(tregno.Text)
            cmd.Parameters.Add(param)
            Dim nefttab As SqlClient.SqlDataAdapter
            nefttab = New SqlClient.SqlDataAdapter(cmd)
            cmd.Connection = OpenConnection()
            ' A failed fill shows one message and is swallowed, so the code still reaches
            ' CloseConnection; the neftstatus form is created only after a successful fill.
            Try
                nefttab.Fill(result)
                Dim ef As New neftstatus
                ef.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(ef)
                ef.FormBorderStyle = FormBorderStyle.None
                ef.Dock = DockStyle.Fill
                ef.dgschol.DataSource = result
                ef.Show()
            Catch ex As Exception
                MsgBox("Error in finding status")
            End Try

            CloseConnection(cmd.Connection)

        End If


        Exit Sub
    End Sub

    ''' <summary>
    ''' A new academic year empties tregno and cmbprog, whose change handlers then run their own
    ''' reset, so the student has to be entered again for the new year.
    ''' </summary>
    Private Sub cmbay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbay.SelectedIndexChanged
        tregno.Text = ""
        cmbprog.Text = ""
        disablebuttons()
        clearvarirables()

    End Sub
End Class
