' Handles the print button of the registration form. It checks the entered candidate data in a
' fixed order and stops with a message at the first failure. It then generates a registration
' number, a student ID and a bill number, and saves the candidate's details through a chain of
' insert helpers and stored procedures. Each save step signals failure by returning text that
' contains "Error", which the handler tests with InStr before going on. Printing the hall ticket
' and enabling Button5 come last, so they happen only after every save step has passed.
Imports System.Data.SqlClient
Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every validation runs before createregno, so a rejected form leaves nothing saved. Once the
    ''' number exists, a later failure tells the operator to cancel it or look it up.
    ''' </summary>
    Private Sub printbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printbutton.Click


        Dim rstr, sstr, nregno, Aid As String
        Dim nbillno As String
        Dim cmd As SqlCommand
        Dim sda As SqlDataAdapter
        Dim ena() As SqlParameter
        Dim resm1 As String

        ' Or evaluates both sides, and an empty text in either combo blocks the registration.
        If cmbstate.Text = "" Or cmbCountry.Text = "" Then
            MsgBox("Please select State and Country")
            Exit Sub
        End If

        '****************************************************************************************************************
        ' From Sep 2, 2017 no date of birth is mandated
        ena = New SqlParameter(0) {}
        ena(0) = New SqlParameter("@state", SqlDbType.NVarChar, 100)
        ena(0).Direction = ParameterDirection.Input
        ena(0).Value = Trim(Split(cmbstate.Text, "::")(0))
        Dim dtstate As New DataTable
        dtstate = enrcheck("gst_getstatecode", ena)

        ' An empty result and an empty first cell both reject the state.
        If dtstate.Rows.Count > 0 Then
            If dtstate.Rows(0)(0).ToString <> "" Then
                cmbstate.Text = Split(cmbstate.Text, "::")(0) + "::" + dtstate.Rows(0)(0).ToString
            Else
                MsgBox("Please enter  a valid statename")
                Exit Sub
            End If
        Else
            MsgBox("Please enter  a valid statename")
            Exit Sub
        End If

        ' "ddMMyyyy" is the untouched placeholder. Leaving it skips the birth-date check entirely,
        ' so a birth date is optional.
        If tdob.Text <> "ddMMyyyy" Then

            Try

                Dim dateval As Date = DateTime.ParseExact(Trim(tdob.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                ' datelim is today minus nine years. DateDiff(Day, dateval, datelim) is negative
                ' when the birth date falls after datelim, meaning the candidate is under nine. A
                ' birth date one day after datelim gives -1 and is rejected.
                Dim datelim As Date = DateAdd(DateInterval.Year, -9, Today)


                If DateDiff(DateInterval.Day, dateval, datelim) < 0 Then
                    MsgBox("Invalid date of birth")
                    Exit Sub
                End If


            Catch ex As Exception

                ' A parse failure lands here: wrong length, non-digits or an impossible day or
                ' month.
                MsgBox("Invalid Date of birth")
                Exit Sub
            End Try
        End If

        '*******************************Adhaar Card check ******************************************************
        Adhaar = ""
        ' Adhaar is cleared just above. It stays empty when the number is skipped, so
        ' sp_insertadhaar later runs only for a validated number.
        If Trim(tAdhaar.Text) = "" Then
            Dim adrr As String
            ' InputBox returns an empty string on Cancel. Anything other than a trimmed,
            ' case-insensitive "yes" aborts.
            adrr = InputBox("The Adhaarnumber of the Candidate is not entered. Do you really want to Proceed without Adhaar? (Yes/No) ", "ADHAAR MANDATE REMINDER", "")
            If Trim(UCase(adrr)) = "YES" Then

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
        '******************************************************************************************************
        If rbcash.Checked = False And rbdd.Checked = False _
            And rbWallet.Checked = False And rbCard.Checked = False _
                And rbpaytm.Checked = False And rbneft.Checked = False Then
            ' Reached only when none of the six payment-mode radio buttons is checked.
            MsgBox("Please select the mode of payment.")
            Exit Sub
        End If

        ' "School ID" is the placeholder text, so an unchanged box means no school was chosen.
        If schid.Text = "School ID" Then
            MsgBox("Please give the school details.")
            Exit Sub
        End If

        sstr = eligibilitycheck()

        ' Only the exact text "Not Eligible" blocks; any other return value lets the registration
        ' continue.
        If sstr = "Not Eligible" Then
            MsgBox("Student not eligible for this program.")
            Exit Sub
        End If


        Dim datex As Date = DateTime.ParseExact(Trim(stestdate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)

        Dim datex2 As DateTime = System.Convert.ToDateTime(datex)
        Dim datex3 As String = datex2.ToString("yyyy-MM-dd")
        ' A past test date is rejected unless v_rtype is "B". Today's date passes because datex
        ' has no time part and Today is at midnight.
        If datex < Today() And v_rtype <> "B" Then
            MsgBox("Invalid test date.")
            Exit Sub
        End If

        If testfee.Text = "" Then
            MsgBox("Test fee - not valid")
            Exit Sub
        End If

        resm1 = ""
        ' The checked radio button picks which mobile becomes preferred. A number that is not
        ' exactly 10 numeric characters leaves resm1 empty without stopping. Only when no radio
        ' button is checked does the handler exit.
        If rbpmob1.Checked = True Then
            If IsValidnumeric(cmobile.Text) And cmobile.Text.Length = 10 Then
                resm1 = cmobile.Text
            End If
        Else
            If rbpmob2.Checked = True Then
                If IsValidnumeric(fmobile.Text) And fmobile.Text.Length = 10 Then
                    resm1 = fmobile.Text
                End If
            Else
                If rbpmob3.Checked = True Then
                    If IsValidnumeric(mmobile.Text) And mmobile.Text.Length = 10 Then
                        resm1 = mmobile.Text
                    End If
                Else
                    MsgBox("No perfect preferred mobile found.")
                    Exit Sub
                End If
            End If
        End If

        ' School recommendation takes priority over zero fee. When neither is checked, t_remark
        ' keeps only the back-dated marker that cbbd_CheckedChanged adds.
        t_remark = ""
        If cbbd.Checked = True Then t_remark = ":Back Dated: "
        If cbschool.Checked = True Then
            t_remark = "School Reco"
        Else
            If cbzero.Checked = True Then
                If Trim(Zreason.Text) = "" Then
                    MsgBox("Please enter reason for Zero Fee.")
                    Exit Sub
                Else
                    t_remark = Zreason.Text
                End If
            End If
        End If

        If cbbd.Checked = True Then
            Try
                ' The collected date is typed as ddMMyyyy and reformatted to yyyy-MM-dd before it
                ' is appended to the remark.
                Dim datez As Date = DateTime.ParseExact(Trim(tcollected.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)

                Dim datez2 As DateTime = System.Convert.ToDateTime(datez)
                Dim datez3 As String = datez2.ToString("yyyy-MM-dd")
                t_remark = t_remark + datez3.ToString()
            Catch ex As Exception
                MsgBox("Invalid collected date")
                Exit Sub
            End Try
        End If


        ' checkinputs returns blank text when everything is valid. Any other text is shown as is
        ' and stops the registration.
        rstr = checkinputs()

        If Trim(rstr) <> "" Then
            MsgBox(rstr)
            Exit Sub
        End If


        '************* SID Processing ***********************************************************************
        If (rbregistered.Checked = True Or rbenroled.Checked = True Or Trim(ssearch.Text) <> "") And tsid.Text = "" Then
            MsgBox("Invalid SID found for Registered/Enrolled")
            Exit Sub
        End If

        ' A filled registration-number box means this entry was already registered, so a second
        ' click cannot create a second number.
        If tregnot.Text <> "" Then
            MsgBox("Regno already generated. Please press Do Next Reg")
            Exit Sub
        End If


        '********************* Create registration number ********************************************************
        nregno = createregno(v_scheduleid)
        ' Any result that is not exactly 19 characters, including an empty one, stops the handler
        ' before tregnot is set.
        If nregno.ToString.Length <> 19 Then

            MsgBox("Error in creating regno.")
            Exit Sub

        End If


        If nregno <> "" Then
            tregnot.Text = nregno
        End If


        ' A failed Adhaar insert only shows a message, and the registration goes on.
        If Adhaar <> "" Then
            Dim rdable As DataTable

            Dim dea(1) As SqlParameter
            dea(0) = New SqlParameter("@adhaarno", SqlDbType.NVarChar, 20)
            dea(0).Direction = ParameterDirection.Input
            dea(0).Value = Adhaar


            dea(1) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
            dea(1).Direction = ParameterDirection.Input
            dea(1).Value = tregnot.Text

            rdable = New DataTable
            rdable = enrcheck("sp_insertadhaar", dea)

            If rdable.Rows.Count > 0 Then
                If InStr(rdable.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox("Error :  " & rdable.Rows(0)(0).ToString)
                End If
            End If

        End If


        wac.Text = webcode(nregno)


        '********************* Generate SID for REGULAR students only *****************************************
        If v_rstatus = "R" Or v_rstatus = "E" Then
            ' Registered or enrolled students keep their existing SID. v_rstatus is cleared so
            ' that the next registration on this form gets a new SID unless the status is set
            ' again.
            sstr = tsid.Text
            v_rstatus = ""
        Else
            Dim dt1 As New DataTable
            dt1 = getsdata("sp_createsid")
            ' If sp_createsid returns no rows, tsid and sstr keep their earlier values.
            If dt1.Rows.Count > 0 Then
                sstr = dt1.Rows(0)(0).ToString
                tsid.Text = sstr
            End If
        End If

        '******************** Generate bill number for all students ***************************************************
        nbillno = createbillno(v_stregno, findfy())
        ' An empty bill number leaves tbill unchanged.
        If nbillno <> "" Then
            tbill.Text = nbillno
        End If

        ' The detail inserts run in a fixed order and stop at the first "Error". The first three
        ' failures ask for the number to be cancelled. The later ones point to the search screen,
        ' since part of the record is already stored.
        Aid = inserttestdetails()
        If InStr(Aid, "Error") > 0 Then
            MsgBox("Error in saving Testdetails. Please cancel Registration Number " & nregno)
            Exit Sub
        End If

        Aid = insertprimarycom()
        If InStr(Aid, "Error") > 0 Then
            MsgBox("Error in saving Primary communication details. Please cancel Registration Number " & nregno)
            Exit Sub
        End If

        Aid = insertpreferred()
        If InStr(Aid, "Error") > 0 Then
            MsgBox("Error in saving preference details.  Please cancel Registration Number " & nregno)
            Exit Sub
        End If

        Aid = insertfather()
        If InStr(Aid, "Error") > 0 Then
            MsgBox("Error in saving Father details. Please use Registration -> Print Hallticket/Search to check the details ")
            Exit Sub
        End If

        Aid = insertmother()
        If InStr(Aid, "Error") > 0 Then
            MsgBox("Error in saving Mother details.  Please use Registration -> Print Hallticket/Search to check the details ")
            Exit Sub
        End If


        Aid = insertpersonal()
        If InStr(Aid, "Error") > 0 Then
            MsgBox("Error in saving Personal details.  Please use Registration -> Print Hallticket/Search to check the details ")
            Exit Sub
        End If

        Aid = insertschool()
        If InStr(Aid, "Error") > 0 Then
            MsgBox("Error in saving School details.   Please use Registration -> Print Hallticket/Search to check the details ")
            Exit Sub
        End If

        '********** Save Registration table ********************************************************************

        Dim dstq As New DataTable
        ' The registration row is filled only after all detail inserts succeed, keyed by the new
        ' registration number. An "Error" in the first cell or an exception stops before printing,
        ' and every exit path closes the connection.
        cmd = New SqlCommand("sp_fillregistration")
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.Clear()

        Dim prm As New SqlParameter("@rno", SqlDbType.NVarChar, 20)
        prm.Direction = ParameterDirection.Input
        prm.Value = tregnot.Text
        cmd.Parameters.Add(prm)

        sda = New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            sda.Fill(dstq)
            If dstq.Rows.Count > 0 Then

                If InStr(dstq.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox("Registration number generated, but Error in Saving. Unable to Print Hall ticket. " _
                           & "Please open a ticket in solrenor_azure with the Registration number or please cancel this registration (procedure provided at the bottom of this screen)" _
                            & dstq.Rows(0)(0).ToString)
                    CloseConnection(cmd.Connection)
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            dstq.Columns.Add("desc", Type.GetType("System.String"))
            dstq.Rows.Add("Error " & ex.ToString)
            MsgBox("Registration number generated, but Error in Saving. Unable to Print Hall ticket. " & ex.Message)
            CloseConnection(cmd.Connection)
            Exit Sub
        End Try

        CloseConnection(cmd.Connection)

        '*************** Check online account**********************************************************************

        Dim dstp As New DataTable

        ' The online-account lookup is keyed by the SID set above. A first cell containing "3"
        ' stops before printing. An exception here is swallowed, and printing goes ahead.
        cmd = New SqlCommand("sp_getonlineacdet")
        cmd.CommandType = CommandType.StoredProcedure

        cmd.Parameters.Clear()

        Dim prm2 As New SqlParameter("@sid", SqlDbType.NVarChar, 20)
        prm2.Direction = ParameterDirection.Input
        prm2.Value = tsid.Text
        cmd.Parameters.Add(prm2)

        sda = New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            sda.Fill(dstp)
            If dstp.Rows.Count > 0 Then

                If InStr(dstp.Rows(0)(0).ToString, "3") > 0 Then
                    MsgBox("Online Account already exists, but inavalid due to multiple SIDs associated.")
                    CloseConnection(cmd.Connection)
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            dstp.Columns.Add("desc", Type.GetType("System.String"))
            dstp.Rows.Add("Error " & ex.ToString)
        End Try

        CloseConnection(cmd.Connection)

        Try
            ' Button5 is enabled only when printhall returns without throwing. A print failure
            ' leaves the saved registration as it is.
            Dim hclass As New hallticket.hallclass()
            hclass.printhall(nregno)
            Button5.Enabled = True
        Catch ex As Exception
            MsgBox("Support file error open a ticket in solrenor_azure with code HT-1, screenshot and description of issue  " & ex.ToString)
        End Try

    End Sub


End Class
