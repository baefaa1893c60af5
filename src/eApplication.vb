' A form that turns an eRegistration ID, typed in when it loads, into a saved registration. Load
' looks up the application, its test fee and the applicant through stored procedures, fills the
' screen, and keeps key values in the shared parameters array. Button3 and Button2 then run the
' same save path: build a registration number and bill number, insert the payment details and then
' the main record, and run two follow-up procedures, one keyed on the ID and one on the
' registration number. Button3 ends by printing the hall ticket through hallticket.hallclass,
' while Button2 instead queues an email through sp_insertemails. Both buttons stay disabled unless
' Load finishes all of its lookups, and each button disables the other as soon as a payment mode
' is chosen and it starts saving.
Imports System.Globalization
Public Class eApplication
    'declaration
    Dim parameters(6) As SqlClient.SqlParameter
    ''' <summary>
    ''' fy is filled by findfy() in Load and later passed to createbillno, so Load must run before
    ''' either save button.
    ''' </summary>
    Dim td1, stregno, fy, fname As String

    ''' <summary>
    ''' Sizes the four border panels as fractions of the first screen's bounds. For a 1920 x 1080
    ''' screen, Panel1 becomes 32 (1080 * 0.03 = 32.4, rounded when assigned to the Integer Height),
    ''' Panel2 becomes 11 (10.8), and Panel3 and Panel4 become 38 wide (38.4).
    ''' </summary>
    Private Sub adjustscreen()
        Dim height As Integer
        Dim width As Integer

        ' Index 0 is the first entry in AllScreens, which need not be the screen the form is shown
        ' on.
        Dim screens() As Screen = Screen.AllScreens

        height = screens(0).Bounds.Height  'taskbar ignoring desktop
        width = screens(0).Bounds.Width

        Panel1.Height = height * 0.03
        Panel2.Height = height * 0.01

        Panel3.Width = width * 0.02
        Panel4.Width = width * 0.02

    End Sub
    ''' <summary>
    ''' Prompts for the ID, then chains three lookups (application, test fee, user details). Any
    ''' failed lookup shows a message and leaves Load early, so Button2 and Button3 stay disabled.
    ''' </summary>
    Private Sub eApplication_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        adjustscreen()


        tregby.Text = DEFAULTUSER
        ' fy must be set here because both save paths pass it to createbillno for the bill number.
        fy = findfy()
        sregcentre.Text = DEFAULTRCCODE

        Dim eappno As String
        ' InputBox returns an empty string when cancelled, so Cancel and blank input both end at
        ' Me.Close below.
        eappno = InputBox("Enter the eRegistration ID.", "e Registration ID")
        ' The buttons stay disabled until the lookup below has filled parameters(0) and
        ' parameters(6).
        Button2.Enabled = False
        Button3.Enabled = False
        parameters(6) = New System.Data.SqlClient.SqlParameter

        Dim tempstring As String
        Dim td1 As String
        ' Trim makes an ID made only of spaces count as empty.
        If Trim(eappno) <> "" Then
            tempstring = ""
            '''''''''''''''''''''''''''''''''''''''''' check in eApps
            Dim cmd As New SqlClient.SqlCommand
            Dim dt As New DataTable
            Dim da As SqlClient.SqlDataAdapter
            Dim prm As SqlClient.SqlParameter
            cmd = New SqlClient.SqlCommand("sp_geteapps")
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.Clear()
            prm = New SqlClient.SqlParameter("@eappsno", SqlDbType.NVarChar, 20)
            prm.Direction = ParameterDirection.Input
            prm.Value = Trim(eappno)
            cmd.Parameters.Add(prm)
            da = New SqlClient.SqlDataAdapter(cmd)
            ' The connection is closed in the Finally block, which also runs when one of the Exit
            ' Sub statements inside the Try leaves the handler.
            cmd.Connection = OpenConnection4()

            Try
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    ' Column 5 of the sp_geteapps row serves twice: the value "RR" stops the load
                    ' here, and any other value is passed as the flag to checktestfee. Columns 0
                    ' to 4 give the user name, program, test centre, test date and schedule ID.
                    If dt.Rows(0).Item(5).ToString = "RR" Then
                        MsgBox("Incomplete previous attempt found.")
                        Exit Sub
                    End If
                    tempstring = dt.Rows(0).Item(0).ToString
                    sprogram.Text = dt.Rows(0).Item(1).ToString
                    stestcentre.Text = dt.Rows(0).Item(2).ToString
                    ' The stored date is shown as ddMMyyyy. A value that does not convert throws,
                    ' and the Catch below reports it.
                    stestdate.Text = Convert.ToDateTime(dt.Rows(0).Item(3).ToString).ToString("ddMMyyyy")
                    ' This local td1 hides the class field of the same name. It takes characters 0
                    ' to 3 (day and month) and 6 to 7 (the last two year digits), so the result
                    ' has the form ddMMyy.
                    td1 = stestdate.Text.ToString.Substring(0, 4) + stestdate.Text.ToString.Substring(6, 2)
                    ' The schedule ID is kept as text in parameters(6). createregno later receives
                    ' it converted to Integer, and params(1) in the saves sends it as BigInt.
                    parameters(6) = New System.Data.SqlClient.SqlParameter("@schid", SqlDbType.NVarChar, 20)
                    parameters(6).Direction = ParameterDirection.Input
                    parameters(6).Value = dt.Rows(0).Item(4).ToString
                    Dim dttestfee As New DataTable
                    ' CInt throws if column 4 is not numeric. Because this happens inside the Try,
                    ' the error surfaces as the "Error in finding eApplication details" message.
                    dttestfee = checktestfee(CInt(dt.Rows(0).Item(4)), CStr(dt.Rows(0).Item(5)))
                    If dttestfee.Rows.Count > 0 Then
                        ' The first cell of the fee lookup is kept as text. The saves send it raw
                        ' as @testfee and through Val as @amount.
                        testfee.Text = dttestfee.Rows(0).Item(0).ToString
                    Else
                        MsgBox("Error in finding test fee.")
                        Exit Sub
                    End If
                Else
                    MsgBox("eApplication Not found.")
                    GroupBox1.Enabled = False
                    GroupBox2.Enabled = False
                    Exit Sub
                End If

            Catch ex As Exception
                ' The error row only goes into the local table, which nothing reads afterwards.
                ' What the user actually sees is the message box.
                dt.Columns.Add("desc", System.Type.GetType("System.String"))
                dt.Rows.Add("Error " + ex.ToString)
                MsgBox("Error in finding eApplication details. " + ex.Message)
                Exit Sub
            Finally
                CloseConnection(cmd.Connection)
            End Try
            '''''''''''''''''''''''''''''''''''''''''''' end check in eApps

            '''''''''''''''''''''''''''''

            dt = New DataTable
            ' Column 0 of the application row (tempstring) is the key for the user lookup. If the
            ' application lookup left early, this line is never reached.
            dt = checkuserdetails(tempstring)
            If dt.Rows.Count > 0 Then
                sname1.Text = dt.Rows(0).Item(0).ToString
                sname3.Text = dt.Rows(0).Item(1).ToString
                ' An empty birth date stays blank. Any other value must convert with
                ' Convert.ToDateTime, and this conversion sits outside the Try above.
                If dt.Rows(0).Item(2).ToString <> "" Then
                    tdob.Text = Convert.ToDateTime(dt.Rows(0).Item(2).ToString).ToString("ddMMyyyy")
                Else
                    tdob.Text = ""
                End If

                ' The comparison ignores case. Any value other than "MALE", including an empty
                ' one, selects rbfemale.
                If UCase(dt.Rows(0).Item(3).ToString) = "MALE" Then
                    rbmale.Checked = True
                Else
                    rbfemale.Checked = True
                End If
                TextBox1.Text = dt.Rows(0).Item(4).ToString
                ' Column 5 of the user details lands in TextBox2, which Button2 later sends as
                ' @sendto when queueing the email.
                TextBox2.Text = dt.Rows(0).Item(5).ToString
            Else
                MsgBox("User details not found.")
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                Exit Sub
            End If

            ' The trimmed ID becomes @formno for part1, @appno for part8 and @eapps for
            ' sp_efillregistration2, all read back from this slot by the save handlers.
            parameters(0) = New System.Data.SqlClient.SqlParameter("@eapps", SqlDbType.NVarChar, 20)
            parameters(0).Direction = ParameterDirection.Input
            parameters(0).Value = Trim(eappno)

            parameters(1) = New System.Data.SqlClient.SqlParameter("@pcode", SqlDbType.NVarChar, 10)
            parameters(1).Direction = ParameterDirection.Input
            parameters(1).Value = sprogram.Text

            parameters(2) = New System.Data.SqlClient.SqlParameter("@server", SqlDbType.NVarChar, 10)
            parameters(2).Direction = ParameterDirection.Input
            ' The same fixed code "04" is passed by createregno as @servercode and replaces "#" in
            ' the first part of the registration number.
            parameters(2).Value = "04"

            parameters(3) = New System.Data.SqlClient.SqlParameter("@tcentre", SqlDbType.NVarChar, 10)
            parameters(3).Direction = ParameterDirection.Input
            parameters(3).Value = stestcentre.Text

            parameters(4) = New System.Data.SqlClient.SqlParameter("@tdate", SqlDbType.NVarChar, 10)
            parameters(4).Direction = ParameterDirection.Input
            Dim date1 As Date
            Dim tempdate As String
            ' This round trip turns the ddMMyyyy text from the application row into yyyy-MM-dd for
            ' @tdate. InvariantCulture keeps the parse independent of the machine's regional
            ' settings.
            date1 = DateTime.ParseExact(Trim(stestdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            tempdate = Convert.ToDateTime(date1).ToString("yyyy-MM-dd")
            parameters(4).Value = tempdate
            ' The buttons are enabled only here, after all three lookups have succeeded and
            ' parameters(0) and parameters(6) hold values.
            Button2.Enabled = True
            Button3.Enabled = True

        Else
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Fetches the test fee for a schedule and flag through sp_Egettestfee. The caller uses the
    ''' first cell of the first row and treats an empty table as a failure.
    ''' </summary>
    Private Function checktestfee(ByVal schedule As Integer, ByVal sflag As String) As DataTable
        Dim params(1) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = schedule
        params(1) = New SqlClient.SqlParameter("@sflag", SqlDbType.NVarChar, 10)
        params(1).Direction = ParameterDirection.Input
        params(1).Value = sflag
        Dim dt As New DataTable
        dt = enrcheck4("sp_Egettestfee", params)
        Return dt
    End Function
    ''' <summary>
    ''' Fetches the applicant's name parts, birth date, gender and two further fields through
    ''' sp_Egetuserdetails. Load reads columns 0 to 5 of the first row.
    ''' </summary>
    Private Function checkuserdetails(ByVal uname As String) As DataTable
        Dim params(0) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@username", SqlDbType.NVarChar, 100)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = uname
        Dim dt As New DataTable
        dt = enrcheck4("sp_Egetuserdetails", params)
        Return dt
    End Function
    Private Function savereg2() As String
        Dim status As String
        status = ""
        Return status
    End Function
    ''' <summary>
    ''' Choosing cash disables the demand draft group. Because only a newly checked button acts,
    ''' toggling between the two radio buttons always leaves gpdd matching the current choice.
    ''' </summary>
    Private Sub rbcash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcash.CheckedChanged
        If rbcash.Checked = True Then
            gpdd.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Choosing the demand draft mode enables gpdd so the bank, instrument number and date can be
    ''' entered.
    ''' </summary>
    Private Sub rbdd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbdd.CheckedChanged
        If rbdd.Checked = True Then
            gpdd.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Saves the registration and prints the hall ticket locally. The order is: registration
    ''' number, bill number, payment row (part8), main row (part1), sp_efillregistration2,
    ''' sp_fillregistration, then the hall ticket. Each step's failure shows a message and stops the
    ''' remaining steps.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' If neither payment mode is chosen, the click does nothing and shows no message.
        If rbcash.Checked = True Or rbdd.Checked = True Then


            ' Disabling Button2 here means the email path cannot also run for the same loaded
            ' application once this path starts.
            Button2.Enabled = False

            Dim regno, billno As String
            regno = ""
            billno = ""
            ' The registration number is computed once and reused as @regno in part8 and part1 and
            ' as @rno in sp_fillregistration. If the lookups find no row, it is an empty string.
            regno = createregno(parameters(6).Value)
            ' This handler passes STRNO, but createbillno sends STRNO to sp_createbno whatever
            ' argument it gets. fy comes from Load.
            billno = createbillno(STRNO, fy)
            ' Twelve slots (0 to 11). Slot 10 is filled inside the payment branch and slot 11
            ' after it, before part1 is inserted.
            Dim params(11) As SqlClient.SqlParameter
            params(0) = New System.Data.SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = regno

            params(1) = New System.Data.SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = parameters(6).Value  'SCHEDULEID

            params(2) = New System.Data.SqlClient.SqlParameter("@studycentre", SqlDbType.NVarChar, 10)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = ""

            params(3) = New System.Data.SqlClient.SqlParameter("@class", SqlDbType.NVarChar, 2)
            params(3).Direction = ParameterDirection.Input
            params(3).Value = ""

            params(4) = New System.Data.SqlClient.SqlParameter("@ay", SqlDbType.NVarChar, 4)
            params(4).Direction = ParameterDirection.Input
            params(4).Value = ""


            params(5) = New System.Data.SqlClient.SqlParameter("@regcentre", SqlDbType.NVarChar, 2)
            params(5).Direction = ParameterDirection.Input
            params(5).Value = sregcentre.Text

            params(6) = New System.Data.SqlClient.SqlParameter("@regby", SqlDbType.NVarChar, 20)
            params(6).Direction = ParameterDirection.Input
            params(6).Value = tregby.Text

            params(7) = New System.Data.SqlClient.SqlParameter("@formno", SqlDbType.NVarChar, 20)
            params(7).Direction = ParameterDirection.Input
            params(7).Value = parameters(0).Value

            params(8) = New System.Data.SqlClient.SqlParameter("@testfee", SqlDbType.Int)
            params(8).Direction = ParameterDirection.Input
            ' @testfee receives the fee text unchanged, while @amount is converted with Val: "500"
            ' gives 500, "12abc" gives 12 and an empty box gives 0.
            params(8).Value = testfee.Text

            params(9) = New System.Data.SqlClient.SqlParameter("@amount", SqlDbType.Int)
            params(9).Direction = ParameterDirection.Input
            params(9).Value = Val(testfee.Text)

            params(10) = New System.Data.SqlClient.SqlParameter("@mode", SqlDbType.NVarChar, 10)
            params(10).Direction = ParameterDirection.Input
            ' In cash mode the drawee bank, instrument number and instrument date are sent as
            ' DBNull, and the fixed @tregno code is "5". The other paths use "15" here for a
            ' demand draft and "25" and "35" in Button2.
            If rbcash.Checked = True Then
                params(10).Value = "Cash"
                '''''''''''''''''''' part8 insert cash
                Dim params8(8) As SqlClient.SqlParameter
                params8(0) = New System.Data.SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
                params8(0).Direction = ParameterDirection.Input
                params8(0).Value = regno
                params8(1) = New System.Data.SqlClient.SqlParameter("@rc", SqlDbType.NVarChar, 10)
                params8(1).Direction = ParameterDirection.Input
                params8(1).Value = sregcentre.Text
                params8(2) = New System.Data.SqlClient.SqlParameter("@drawn", SqlDbType.NVarChar, 100)
                params8(2).Direction = ParameterDirection.Input
                params8(3) = New System.Data.SqlClient.SqlParameter("@insno", SqlDbType.NVarChar, 10)
                params8(3).Direction = ParameterDirection.Input
                params8(4) = New System.Data.SqlClient.SqlParameter("@insdate", SqlDbType.NVarChar, 10)
                params8(4).Direction = ParameterDirection.Input

                params8(2).Value = DBNull.Value
                params8(3).Value = DBNull.Value
                params8(4).Value = DBNull.Value

                params8(5) = New System.Data.SqlClient.SqlParameter("@appno", SqlDbType.NVarChar, 10)
                params8(5).Direction = ParameterDirection.Input
                params8(5).Value = parameters(0).Value
                params8(6) = New System.Data.SqlClient.SqlParameter("@remark", SqlDbType.NVarChar, 150)
                params8(6).Direction = ParameterDirection.Input
                params8(6).Value = ""
                params8(7) = New System.Data.SqlClient.SqlParameter("@field5", SqlDbType.NVarChar, 50)
                params8(7).Direction = ParameterDirection.Input
                params8(7).Value = billno

                params8(8) = New System.Data.SqlClient.SqlParameter("@tregno", SqlDbType.NVarChar, 10)
                params8(8).Direction = ParameterDirection.Input
                params8(8).Value = "5"

                Dim insp8 As String
                ' The payment row is inserted before part1. A failure here therefore stops the
                ' save before the main record is written.
                insp8 = insertpart8(params8)
                ' A failure is detected by the text "Error" in the first cell returned. Anything
                ' from " at " onward is cut off the message. Example: for "Error: x at y", InStr
                ' finds " at " at position 9 (1-based), and Substring(0, 8) keeps "Error: x".
                If InStr(insp8.ToString, "Error") > 0 Then
                    If InStr(insp8, " at ") > 0 Then
                        insp8 = insp8.ToString.Substring(0, InStr(insp8, " at ") - 1)
                    End If
                    MsgBox("Error in saving technical details. You can go to edit registration and fill the data. " + insp8.ToString)
                    Exit Sub
                End If

            ElseIf rbdd.Checked = True Then

                Dim dateins As String = ""
                Try
                    Dim date1 As Date
                    ' The instrument date must be exactly ddMMyyyy. The "ddmmyyyy" placeholder or
                    ' any other text fails here and stops the save before any database write.
                    date1 = DateTime.ParseExact(Trim(insdated.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    dateins = Convert.ToDateTime(date1).ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("Error in instrumentdate.")
                    Exit Sub
                End Try
                params(10).Value = "D.D"

                '''''''''''''''''''' part8 insert DD
                Dim params8(8) As SqlClient.SqlParameter
                params8(0) = New System.Data.SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
                params8(0).Direction = ParameterDirection.Input
                params8(0).Value = regno
                params8(1) = New System.Data.SqlClient.SqlParameter("@rc", SqlDbType.NVarChar, 10)
                params8(1).Direction = ParameterDirection.Input
                params8(1).Value = sregcentre.Text
                params8(2) = New System.Data.SqlClient.SqlParameter("@drawn", SqlDbType.NVarChar, 100)
                params8(2).Direction = ParameterDirection.Input
                params8(3) = New System.Data.SqlClient.SqlParameter("@insno", SqlDbType.NVarChar, 10)
                params8(3).Direction = ParameterDirection.Input
                params8(4) = New System.Data.SqlClient.SqlParameter("@insdate", SqlDbType.NVarChar, 10)
                params8(4).Direction = ParameterDirection.Input

                ' cbank.Text and insno.Text are sent as they stand. If insno was never edited, its
                ' "Inst. No" placeholder is what gets sent.
                params8(2).Value = cbank.Text
                params8(3).Value = insno.Text
                params8(4).Value = dateins

                params8(5) = New System.Data.SqlClient.SqlParameter("@appno", SqlDbType.NVarChar, 10)
                params8(5).Direction = ParameterDirection.Input
                params8(5).Value = parameters(0).Value
                params8(6) = New System.Data.SqlClient.SqlParameter("@remark", SqlDbType.NVarChar, 150)
                params8(6).Direction = ParameterDirection.Input
                params8(6).Value = ""
                params8(7) = New System.Data.SqlClient.SqlParameter("@field5", SqlDbType.NVarChar, 50)
                params8(7).Direction = ParameterDirection.Input
                params8(7).Value = billno

                params8(8) = New System.Data.SqlClient.SqlParameter("@tregno", SqlDbType.NVarChar, 10)
                params8(8).Direction = ParameterDirection.Input
                params8(8).Value = "15"

                Dim insp8 As String
                insp8 = insertpart8(params8)
                If InStr(insp8.ToString, "Error") > 0 Then

                    If InStr(insp8, " at ") > 0 Then
                        insp8 = insp8.ToString.Substring(0, InStr(insp8, " at ") - 1)
                    End If
                    MsgBox("Error in saving technical details. You can go to edit registration and fill the data. " + insp8.ToString)
                    Exit Sub
                End If

            End If

            ' The bill number fills the last slot, so all twelve parameters are set before
            ' insertpart1 receives the array.
            params(11) = New System.Data.SqlClient.SqlParameter("@billno", SqlDbType.NVarChar, 20)
            params(11).Direction = ParameterDirection.Input
            params(11).Value = billno

            Dim ins1 As String
            ' insertpart1 returns the first cell of the procedure's result. The same "Error" and "
            ' at " trimming applies as for part8.
            ins1 = insertpart1(params)
            If InStr(ins1.ToString, "Error") > 0 Then
                If InStr(ins1, " at ") > 0 Then
                    ins1 = ins1.ToString.Substring(0, InStr(ins1, " at ") - 1)
                End If
                MsgBox("Error in saving Data." + ins1.ToString)
                Exit Sub
            End If

            Dim params2(0) As SqlClient.SqlParameter
            params2(0) = New SqlClient.SqlParameter("@eapps", SqlDbType.NVarChar, 20)
            params2(0).Direction = ParameterDirection.Input
            params2(0).Value = parameters(0).Value

            Dim dt2 As New DataTable
            ' Runs keyed on the eRegistration ID. An empty result counts as success, and only a
            ' first cell containing "Error" stops the save.
            dt2 = enrcheck4("sp_efillregistration2", params2)
            If dt2.Rows.Count > 0 Then
                If InStr(dt2.Rows(0).Item(0).ToString, "Error") > 0 Then

                    MsgBox("Error in moving data - unable to proceed.")
                    Exit Sub
                End If
            End If

            Dim dt As New DataTable

            Dim cmd As New SqlClient.SqlCommand
            Dim da As SqlClient.SqlDataAdapter
            Dim prm As SqlClient.SqlParameter
            dt = New DataTable
            ' Keyed on the new registration number. Both a returned "Error" cell and an exception
            ' stop the save before the hall ticket step, after the part8 and part1 rows were
            ' already written.
            cmd = New SqlClient.SqlCommand("sp_fillregistration")
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.Clear()
            prm = New SqlClient.SqlParameter("@rno", SqlDbType.NVarChar, 20)
            prm.Direction = ParameterDirection.Input
            prm.Value = regno
            cmd.Parameters.Add(prm)
            da = New SqlClient.SqlDataAdapter(cmd)
            cmd.Connection = OpenConnection4()
            Try
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then  '' error condition
                        MsgBox("Registration number generated, but Error in Saving. Unable to Print Hall ticket. Please open a ticket in solrenor_azure with the Registration number or please cancel this registration (procedure provided at the bottom of this screen)" + dt.Rows(0).Item(0).ToString)
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                dt.Columns.Add("desc", System.Type.GetType("System.String"))
                dt.Rows.Add("Error " + ex.ToString)
                MsgBox("Registration number generated, but Error in Saving. Unable to Print Hall ticket. " + ex.Message)
                Exit Sub
            Finally
                CloseConnection(cmd.Connection)
            End Try
            ' The number is shown before the hall ticket is created, so it stays visible even if
            ' printing fails below.
            TextBox3.Text = "Please make a note of the Registration Number" + "   " + regno.ToString
            Button3.Enabled = False
            Dim tmppath As String
            tmppath = System.IO.Path.GetTempPath
            Dim tmpath As String
            tmpath = tmppath + regno + ".pdf"
            ' Removes any existing file at <temp folder><regno>.pdf before printhall runs for the
            ' same registration number.
            If My.Computer.FileSystem.FileExists(tmpath) Then
                My.Computer.FileSystem.DeleteFile(tmpath)
            End If
            tmppath = Replace(tmppath, "file:\", "")
            '''''''''create hall ticket

            Try
                Dim objhall As New hallticket.hallclass
                ' printhall receives only the registration number. The catch below reports any
                ' exception, after the registration has already been saved.
                objhall.printhall(regno)
            Catch ex As Exception
                MsgBox("Support file errors open a ticket in solrenor_azure with code OTS-1, screenshot and description of issue")
                Exit Sub
            End Try

        End If


    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If rbcash.Checked = True Or rbdd.Checked = True Then

            ' Disabling Button3 keeps the local print path from running for the same loaded
            ' application once this path starts.
            Button3.Enabled = False


            ' Mode codes in this slot: "3" for cash and "4" for a demand draft.
            parameters(5) = New System.Data.SqlClient.SqlParameter("@mode", SqlDbType.NVarChar, 2)
            parameters(5).Direction = ParameterDirection.Input
            If rbcash.Checked = True Then
                parameters(5).Value = "3"
            ElseIf rbdd.Checked = True Then
                parameters(5).Value = "4"
            End If
            Dim regno As String
            regno = ""
            Dim dtregno1 As New DataTable
            Dim billno As String

            regno = createregno(parameters(6).Value)
            billno = ""
            ' stregno is passed here, but the value sent to sp_createbno comes from STRNO inside
            ' createbillno.
            billno = createbillno(stregno, fy)
            Dim params(11) As SqlClient.SqlParameter
            params(0) = New System.Data.SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = regno
            params(1) = New System.Data.SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = parameters(6).Value
            params(2) = New System.Data.SqlClient.SqlParameter("@studycentre", SqlDbType.NVarChar, 10)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = ""
            params(3) = New System.Data.SqlClient.SqlParameter("@class", SqlDbType.NVarChar, 2)
            params(3).Direction = ParameterDirection.Input
            params(3).Value = ""
            params(4) = New System.Data.SqlClient.SqlParameter("@ay", SqlDbType.NVarChar, 4)
            params(4).Direction = ParameterDirection.Input
            params(4).Value = ""
            params(5) = New System.Data.SqlClient.SqlParameter("@regcentre", SqlDbType.NVarChar, 2)
            params(5).Direction = ParameterDirection.Input
            params(5).Value = sregcentre.Text
            params(6) = New System.Data.SqlClient.SqlParameter("@regby", SqlDbType.NVarChar, 20)
            params(6).Direction = ParameterDirection.Input
            params(6).Value = tregby.Text
            params(7) = New System.Data.SqlClient.SqlParameter("@formno", SqlDbType.NVarChar, 20)
            params(7).Direction = ParameterDirection.Input
            params(7).Value = parameters(0).Value
            params(8) = New System.Data.SqlClient.SqlParameter("@testfee", SqlDbType.Int)
            params(8).Direction = ParameterDirection.Input
            params(8).Value = testfee.Text

            params(9) = New System.Data.SqlClient.SqlParameter("@amount", SqlDbType.Int)
            params(9).Direction = ParameterDirection.Input
            params(9).Value = Val(testfee.Text)


            params(10) = New System.Data.SqlClient.SqlParameter("@mode", SqlDbType.NVarChar, 10)
            params(10).Direction = ParameterDirection.Input
            If rbcash.Checked = True Then
                params(10).Value = "Cash"

                '''''''''''''''''''' part8 insert cash
                Dim params8(8) As SqlClient.SqlParameter
                params8(0) = New System.Data.SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
                params8(0).Direction = ParameterDirection.Input
                params8(0).Value = regno
                params8(1) = New System.Data.SqlClient.SqlParameter("@rc", SqlDbType.NVarChar, 10)
                params8(1).Direction = ParameterDirection.Input
                params8(1).Value = sregcentre.Text
                params8(2) = New System.Data.SqlClient.SqlParameter("@drawn", SqlDbType.NVarChar, 100)
                params8(2).Direction = ParameterDirection.Input
                params8(3) = New System.Data.SqlClient.SqlParameter("@insno", SqlDbType.NVarChar, 10)
                params8(3).Direction = ParameterDirection.Input
                params8(4) = New System.Data.SqlClient.SqlParameter("@insdate", SqlDbType.NVarChar, 10)
                params8(4).Direction = ParameterDirection.Input

                params8(2).Value = DBNull.Value
                params8(3).Value = DBNull.Value
                params8(4).Value = DBNull.Value

                params8(5) = New System.Data.SqlClient.SqlParameter("@appno", SqlDbType.NVarChar, 10)
                params8(5).Direction = ParameterDirection.Input
                params8(5).Value = parameters(0).Value
                params8(6) = New System.Data.SqlClient.SqlParameter("@remark", SqlDbType.NVarChar, 150)
                params8(6).Direction = ParameterDirection.Input
                params8(6).Value = ""
                params8(7) = New System.Data.SqlClient.SqlParameter("@field5", SqlDbType.NVarChar, 50)
                params8(7).Direction = ParameterDirection.Input
                params8(7).Value = billno
                params8(8) = New System.Data.SqlClient.SqlParameter("@tregno", SqlDbType.NVarChar, 10)
                params8(8).Direction = ParameterDirection.Input
                ' The cash code for this path is "25", and the demand draft branch below uses
                ' "35".
                params8(8).Value = "25"

                Dim insp8 As String
                insp8 = insertpart8(params8)
                If InStr(insp8.ToString, "Error") > 0 Then
                    If InStr(insp8, " at ") > 0 Then
                        insp8 = insp8.ToString.Substring(0, InStr(insp8, " at ") - 1)
                    End If
                    MsgBox("Error in saving technical details. You can go to edit registration and fill the data. " + insp8.ToString)
                    Exit Sub
                End If
            ElseIf rbdd.Checked = True Then

                Dim dateins As String = ""
                Try
                    Dim date1 As Date
                    ' As in Button3, an instrument date that does not parse stops the save before
                    ' any database write.
                    date1 = DateTime.ParseExact(Trim(insdated.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    dateins = Convert.ToDateTime(date1).ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("Error in instrumentdate.")
                    Exit Sub
                End Try

                params(10).Value = "D.D"
                '''''''''''''''''''' part8 insert DD
                Dim params8(8) As SqlClient.SqlParameter
                params8(0) = New System.Data.SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
                params8(0).Direction = ParameterDirection.Input
                params8(0).Value = regno
                params8(1) = New System.Data.SqlClient.SqlParameter("@rc", SqlDbType.NVarChar, 10)
                params8(1).Direction = ParameterDirection.Input
                params8(1).Value = sregcentre.Text
                params8(2) = New System.Data.SqlClient.SqlParameter("@drawn", SqlDbType.NVarChar, 100)
                params8(2).Direction = ParameterDirection.Input
                params8(3) = New System.Data.SqlClient.SqlParameter("@insno", SqlDbType.NVarChar, 10)
                params8(3).Direction = ParameterDirection.Input
                params8(4) = New System.Data.SqlClient.SqlParameter("@insdate", SqlDbType.NVarChar, 10)
                params8(4).Direction = ParameterDirection.Input

                params8(2).Value = cbank.Text
                params8(3).Value = insno.Text
                params8(4).Value = dateins

                params8(5) = New System.Data.SqlClient.SqlParameter("@appno", SqlDbType.NVarChar, 10)
                params8(5).Direction = ParameterDirection.Input
                params8(5).Value = parameters(0).Value
                params8(6) = New System.Data.SqlClient.SqlParameter("@remark", SqlDbType.NVarChar, 150)
                params8(6).Direction = ParameterDirection.Input
                params8(6).Value = ""
                params8(7) = New System.Data.SqlClient.SqlParameter("@field5", SqlDbType.NVarChar, 50)
                params8(7).Direction = ParameterDirection.Input
                params8(7).Value = billno
                params8(8) = New System.Data.SqlClient.SqlParameter("@tregno", SqlDbType.NVarChar, 10)
                params8(8).Direction = ParameterDirection.Input
                params8(8).Value = "35"

                Dim insp8 As String
                insp8 = insertpart8(params8)
                If InStr(insp8.ToString, "Error") > 0 Then
                    If InStr(insp8, " at ") > 0 Then
                        insp8 = insp8.ToString.Substring(0, InStr(insp8, " at ") - 1)
                    End If
                    MsgBox("Error in saving technical details. You can go to edit registration and fill the data. " + insp8.ToString)
                    Exit Sub
                End If


            End If

            params(11) = New System.Data.SqlClient.SqlParameter("@billno", SqlDbType.NVarChar, 20)
            params(11).Direction = ParameterDirection.Input
            params(11).Value = billno
            Dim ins1 As String
            ' Part1 is inserted only after part8 has succeeded, with the same "Error" check and "
            ' at " trimming.
            ins1 = insertpart1(params)
            If InStr(ins1.ToString, "Error") > 0 Then
                If InStr(ins1, " at ") > 0 Then
                    ins1 = ins1.ToString.Substring(0, InStr(ins1, " at ") - 1)
                End If
                MsgBox("Error in saving Data." + ins1.ToString)
                Exit Sub
            End If


            Dim params2(0) As SqlClient.SqlParameter
            params2(0) = New SqlClient.SqlParameter("@eapps", SqlDbType.NVarChar, 20)
            params2(0).Direction = ParameterDirection.Input
            params2(0).Value = parameters(0).Value

            Dim dt2 As New DataTable
            ' An empty result counts as success. A first cell containing "Error" stops the save
            ' before the email is queued.
            dt2 = enrcheck4("sp_efillregistration2", params2)
            If dt2.Rows.Count > 0 Then
                If InStr(dt2.Rows(0).Item(0).ToString, "Error") > 0 Then

                    MsgBox("Error in moving data - unable to send mail.")
                    Exit Sub
                End If
            End If

            ''''''''''''''''''''''''''''''''''''' sending the email
            Dim dt As New DataTable

            Dim cmd As New SqlClient.SqlCommand
            Dim da As SqlClient.SqlDataAdapter
            Dim prm As SqlClient.SqlParameter
            dt = New DataTable
            cmd = New SqlClient.SqlCommand("sp_fillregistration")
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.Clear()
            prm = New SqlClient.SqlParameter("@rno", SqlDbType.NVarChar, 20)
            prm.Direction = ParameterDirection.Input
            prm.Value = regno
            cmd.Parameters.Add(prm)
            da = New SqlClient.SqlDataAdapter(cmd)
            cmd.Connection = OpenConnection4()
            Try
                ' An "Error" cell or an exception from sp_fillregistration stops the handler
                ' before the email is queued.
                da.Fill(dt)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then  '' error condition
                        MsgBox("Registration number generated, but Error in Saving. Unable to Print Hall ticket. Please open a ticket in solrenor_azure with the Registration number or please cancel this registration (procedure provided at the bottom of this screen)" + dt.Rows(0).Item(0).ToString)
                        Exit Sub
                    End If
                End If
            Catch ex As Exception
                dt.Columns.Add("desc", System.Type.GetType("System.String"))
                dt.Rows.Add("Error " + ex.ToString)
                MsgBox("Registration number generated, but Error in Saving. Unable to send mail. " + ex.Message)
                Exit Sub
            Finally
                CloseConnection(cmd.Connection)
            End Try

            dt = New DataTable
            Dim params4(4) As SqlClient.SqlParameter
            Dim da1 As SqlClient.SqlDataAdapter
            ' The same cmd variable is reused for a new command. The previous command's connection
            ' was already closed in the Finally above.
            cmd = New SqlClient.SqlCommand("sp_insertemails")
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.Clear()

            params4(0) = New System.Data.SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
            params4(0).Direction = ParameterDirection.Input
            params4(0).Value = regno.ToString

            params4(1) = New System.Data.SqlClient.SqlParameter("@strno", SqlDbType.NVarChar, 50)
            params4(1).Direction = ParameterDirection.Input
            params4(1).Value = STRNO


            params4(2) = New System.Data.SqlClient.SqlParameter("@wac", SqlDbType.NVarChar, 100)
            params4(2).Direction = ParameterDirection.Input
            ' @wac is whatever Regnowac returns for the registration number.
            params4(2).Value = Regnowac(regno)

            params4(3) = New System.Data.SqlClient.SqlParameter("@sendto", SqlDbType.NVarChar, 500)
            params4(3).Direction = ParameterDirection.Input
            ' The recipient comes from TextBox2, which Load filled from column 5 of the user
            ' details.
            params4(3).Value = TextBox2.Text

            params4(4) = New System.Data.SqlClient.SqlParameter("@type", SqlDbType.NVarChar, 500)
            params4(4).Direction = ParameterDirection.Input
            ' The @type value is fixed at "D" for this path.
            params4(4).Value = "D"

            cmd.Parameters.Add(params4(0))
            cmd.Parameters.Add(params4(1))
            cmd.Parameters.Add(params4(2))
            cmd.Parameters.Add(params4(3))
            cmd.Parameters.Add(params4(4))

            da1 = New SqlClient.SqlDataAdapter(cmd)
            cmd.Connection = OpenConnection4()

            ' An exception from the queue insert is recorded in dt and stops before the success
            ' message below.
            Try
                da1.Fill(dt)

            Catch ex As Exception
                dt.Columns.Add("desc", System.Type.GetType("System.String"))
                dt.Rows.Add("Error " + ex.ToString)
                MsgBox("Registration number " + regno.ToString + " saved, but error in queueing the Hall ticket email. " + ex.Message)
                Exit Sub
            Finally
                CloseConnection(cmd.Connection)
            End Try
            ' Reached only when every earlier step succeeded. The number is shown and Button2 is
            ' disabled so the same click cannot queue a second registration.
            TextBox3.Text = "Please make a note of the Registration Number" + "   " + regno.ToString
            Button2.Enabled = False
            MsgBox("Hallticket will be emailed within 24 hrs.")

        End If

    End Sub
    ''' <summary>
    ''' Builds the bill number from a counter returned by sp_createbno. The result is DEFAULTCOMPANY
    ''' trimmed, then the last two digits of fy plus one (no zero padding), then the first two
    ''' characters of STRNO, then "05", then the counter left-padded to eight digits. If no row
    ''' comes back, it returns an empty string.
    ''' </summary>
    Private Function createbillno(ByVal stregno As String, ByVal fy As String) As String
        Dim billno As String = ""
        Dim params(1) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@stregno", SqlDbType.NVarChar, 50)
        params(0).Direction = ParameterDirection.Input
        ' @stregno always takes STRNO, not the stregno argument, so both save buttons send the
        ' same value.
        params(0).Value = STRNO
        params(1) = New SqlClient.SqlParameter("@fy", SqlDbType.NVarChar, 10)
        params(1).Direction = ParameterDirection.Input
        params(1).Value = fy
        Dim dt As New DataTable
        dt = enrcheck4("sp_createbno", params)
        If dt.Rows.Count > 0 Then
            ' Worked example: fy ending "07" gives Val 7 + 1 = "8", and a counter of 123 becomes
            ' "00000123". Right keeps only the last eight digits, so a counter longer than eight
            ' digits loses its leading digits. STRNO needs at least two characters or Substring
            ' throws.
            billno = DEFAULTCOMPANY.ToString.Trim + (Val(Microsoft.VisualBasic.Right(fy.Trim, 2)) + 1).ToString + STRNO.ToString.Substring(0, 2) + "05" + Microsoft.VisualBasic.Right("00000000" + dt.Rows(0).Item(0).ToString, 8)
        End If
        Return billno
    End Function
    ''' <summary>
    ''' Runs sp_Einsertpart1 with the twelve-slot array and returns its first cell, or an empty
    ''' string if no row is returned. Callers search the result for "Error".
    ''' </summary>
    Private Function insertpart1(ByVal params() As SqlClient.SqlParameter) As String
        Dim insp1 As String = ""
        Dim dt As New DataTable
        dt = enrcheck4("sp_Einsertpart1", params)
        If dt.Rows.Count > 0 Then
            insp1 = dt.Rows(0).Item(0).ToString
        End If
        Return insp1
    End Function

    ''' <summary>
    ''' Builds the registration number in two parts. The first is a prefix from sp_getregnopart1
    ''' with every "#" replaced by "04". The second is a counter from sp_createregno, padded to at
    ''' least four digits. With no prefix row it returns an empty string, and with no counter row it
    ''' returns only the prefix.
    ''' </summary>
    Private Function createregno(ByVal scheduleid As Integer) As String
        Dim regno As String = ""
        '''''''''''''''''''''''''''''''''''' get registration number part 1 and part3 temp
        Dim params(0) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = scheduleid
        Dim dtregno1 As New DataTable
        dtregno1 = enrcheck4("sp_getregnopart1", params)
        If dtregno1.Rows.Count > 0 Then
            regno = Replace(dtregno1.Rows(0).Item(0).ToString, "#", "04") '' get the part1

            '' code to get part 3 begin 
            Dim params2(1) As SqlClient.SqlParameter
            params2(0) = New SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
            params2(0).Direction = ParameterDirection.Input
            params2(0).Value = scheduleid
            params2(1) = New SqlClient.SqlParameter("@servercode", SqlDbType.NVarChar, 10)
            params2(1).Direction = ParameterDirection.Input
            params2(1).Value = "04"

            Dim dtregno2 As New DataTable
            dtregno2 = enrcheck4("sp_createregno", params2)
            If dtregno2.Rows.Count > 0 Then
                Dim temp1 As Integer
                temp1 = Val(dtregno2.Rows(0).Item(0).ToString) '' granulraty number plus 1
                ' D4 sets a minimum width: a counter of 7 becomes "0007", and 12345 stays "12345".
                ' A non-numeric cell gives Val 0 and so "0000".
                regno = regno + temp1.ToString("D4")
            End If
        End If
        '''''''''''''''''''''''''''''''''''' end get registration number part 1 and part3 temp
        Return regno
    End Function
    ''' <summary>
    ''' Runs sp_insertpart8 with the nine payment parameters and returns the first cell, or an empty
    ''' string when no row comes back.
    ''' </summary>
    Private Function insertpart8(ByVal params() As SqlClient.SqlParameter) As String
        Dim insp8 As String = ""
        Dim dt As New DataTable
        dt = enrcheck4("sp_insertpart8", params)
        If dt.Rows.Count > 0 Then
            insp8 = dt.Rows(0).Item(0).ToString
        End If
        Return insp8
    End Function

    ''' <summary>
    ''' Together with LostFocus, this keeps "Inst. No" in the box as a placeholder: focusing clears
    ''' it, and leaving the box empty puts it back.
    ''' </summary>
    Private Sub insno_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles insno.GotFocus
        If insno.Text = "Inst. No" Then
            insno.Text = ""
        End If
    End Sub

    Private Sub insno_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles insno.LostFocus
        If insno.Text = "" Then
            insno.Text = "Inst. No"
        End If
    End Sub

    Private Sub insno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insno.TextChanged

    End Sub

    ''' <summary>
    ''' Same placeholder pair for the instrument date. The "ddmmyyyy" text does not match the
    ''' ParseExact format used by the save handlers.
    ''' </summary>
    Private Sub insdated_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles insdated.GotFocus
        If insdated.Text = "ddmmyyyy" Then
            insdated.Text = ""
        End If
    End Sub

    Private Sub insdated_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles insdated.LostFocus
        If insdated.Text = "" Then
            insdated.Text = "ddmmyyyy"
        End If
    End Sub

    Private Sub insdated_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insdated.TextChanged

    End Sub

    ''' <summary>
    ''' Reloads the bank list from sp_getbanks each time focus enters the combo box, clearing the
    ''' old items first so entries are not duplicated. Column 0 of each row becomes one item.
    ''' </summary>
    Private Sub cbank_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbank.Enter
        '''''''''''''' getbanks
        Dim dtx As New DataTable
        dtx = enrcheck14("sp_getbanks")
        cbank.Items.Clear()
        Dim q As Object
        If dtx.Rows.Count > 0 Then
            For q = 0 To dtx.Rows.Count - 1
                cbank.Items.Add(dtx.Rows(q).Item(0).ToString)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Closes the form without saving. Nothing has been written to the database unless a save
    ''' button ran.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
