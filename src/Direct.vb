' Registers a student directly from a single data-entry form: it collects student, parent, contact
' and address details, checks them, and sends them through a fixed chain of stored procedures
' using the enrcheck and enrcheck1 helpers. Button5_Click does all of the work in order:
' state-code lookup, field checks, building 26 insert parameters, fetching a registration number
' and student id when blank, inserting the main record, adding a registration row whose kind
' depends on current_screen, creating an online account, and copying the record. Most steps treat
' a first result cell containing "Error" as failure and stop there. The date-of-birth box shares a
' placeholder and parse rules between its focus handlers and the save path. On success the results
' go into escreen1 and the shared current_regno and current_say values.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Public Class Direct
    ''' <summary>
    ''' Lays out four 5-pixel Gainsboro strips sized from Eform1's SplitContainer1.Panel2. Panel1
    ''' and Panel3 are vertical and take its full height, while Panel2 and Panel4 are horizontal and
    ''' take its full width. Eform1 must therefore already be laid out when this form loads. The
    ''' handler ends by resetting every input through clearme.
    ''' </summary>
    Private Sub Direct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim a, c As Integer
        Dim col1, col2 As Color
        a = Eform1.SplitContainer1.Panel2.Height
        c = Eform1.SplitContainer1.Panel2.Width
        col1 = Color.Gainsboro
        col2 = Color.FromArgb(206, 0, 0)


        Panel1.Size = New Size(5, a)
        Panel1.BackColor = col1
        Panel2.Size = New Size(c, 5)
        Panel2.BackColor = col1

        Panel3.Size = New Size(5, a)
        Panel3.BackColor = col1
        Panel4.Size = New Size(c, 5)
        Panel4.BackColor = col1

        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)

        clearme()
    End Sub
    ''' <summary>
    ''' Resets the entry controls to empty or unchecked and puts the "ddMMyyyy" placeholder into
    ''' tdob, which the focus handlers and the save check recognise. cmbstate and cmbCountry are not
    ''' touched here.
    ''' </summary>
    Private Sub clearme()

        sname1.Text = ""
        sname2.Text = ""
        sname3.Text = ""
        fname1.Text = ""
        fname2.Text = ""
        fname3.Text = ""

        rbfmale.Checked = False
        rbmale.Checked = False
        tdob.Text = "ddMMyyyy"
        ' The save handler later removes the exact prefix "Class in AY " from this label to build
        ' @ay, so the two strings must stay identical.
        Label9.Text = "Class in AY " + finday()
        tclass.Text = ""
        cmobile.Text = ""
        fmobile.Text = ""
        mmobile.Text = ""
        cmail.Text = ""
        fmail.Text = ""
        mmail.Text = ""
        ca1.Text = ""
        ca2.Text = ""
        city.Text = ""
        pin.Text = ""
        teno.Text = ""
        tsid.Text = ""
        tregno.Text = ""
        mb1.Checked = False
        mb2.Checked = False
        mb3.Checked = False
        m1.Checked = False
        m2.Checked = False
        m3.Checked = False
    End Sub
    ''' <summary>
    ''' Returns the academic year running from April to March as the start year, a dash, and the
    ''' last two digits of the next year. For the current year Y, any month from April to December
    ''' gives "Y-" plus the two final digits of Y+1. January to March gives "(Y-1)-" plus the two
    ''' final digits of Y.
    ''' </summary>
    Private Function finday() As String
        finday = ""
        If Month(Today) >= "04" And Month(Today) <= 12 Then
            finday = Year(Today) & "-" & Year(DateAdd(DateInterval.Year, 1, Today)).ToString().Substring(2, 2)
        Else
            finday = Year(DateAdd(DateInterval.Year, -1, Today)) & "-" & Year(Today).ToString().Substring(2, 2)
        End If
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim exists As DataTable

        ' State and country are required before any other field is checked, because the state code
        ' lookup comes first.
        If cmbstate.Text = "" Or cmbCountry.Text = "" Then
            MsgBox("Please select the state and country")
            Exit Sub

        End If
        Dim param31(0) As SqlParameter
        param31(0) = New SqlParameter("@state", SqlDbType.NVarChar, 100)
        param31(0).Direction = ParameterDirection.Input
        param31(0).Value = Trim(cmbstate.Text)
        exists = New DataTable
        ' gst_getstatecode is expected to return the state code in the first cell. A missing row
        ' or an empty cell both reject the state.
        exists = enrcheck("gst_getstatecode", param31)
        If exists.Rows.Count > 0 Then
            If Not exists.Rows(0)(0).ToString() = "" Then
                ' Overwrites whatever was typed in the city box with "state::code", and this text
                ' is what is later sent as @city.
                city.Text = cmbstate.Text.ToString() + "::" + exists.Rows(0)(0).ToString()
            Else
                MsgBox("Please enter  a valid statename")
                Exit Sub
            End If

        Else
            MsgBox("Please enter  a valid statename")
            Exit Sub
        End If

        Dim dr3 As String = ""
        If (Trim(sname1.Text) = "") Then
            MsgBox("Student First name can't be empty.")
            Exit Sub
        ElseIf (Trim(fname1.Text) = "") Then
            MsgBox("Father First name can't be empty.")
            Exit Sub
        ElseIf (rbfmale.Checked = False And rbmale.Checked = False) Then
            MsgBox("Please input student is male/female.")
            Exit Sub
        ElseIf (Not tdob.Text = "ddMMyyyy") Then
            If (Trim(tdob.Text) <> "") Then
                Try
                    Dim dateString As String
                    Dim format As String
                    Dim result As Date
                    dateString = Trim(tdob.Text)
                    format = "ddMMyyyy"
                    ' Both formats are accepted so that text already rewritten as yyyy-MM-dd by
                    ' tdob_LostFocus parses again without error.
                    result = DateTime.ParseExact(dateString, New String() {format, "yyyy-MM-dd"}, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None)
                    ' Compares the birth date with the date exactly nine years before today. A
                    ' negative day count means the student was born after that day, so anyone
                    ' younger than nine is rejected.
                    If DateDiff(DateInterval.Day, result, DateAdd(DateInterval.Year, -9, Today)) < 0 Then
                        MsgBox("Invalid date of birth")
                        Exit Sub
                    Else
                        ' After a successful parse the box holds yyyy-MM-dd, which fits the
                        ' 10-character @dob parameter and satisfies IsDate below.
                        dr3 = Convert.ToDateTime(result).ToString("yyyy-MM-dd")

                        tdob.Text = dr3
                    End If
                Catch ex As Exception
                    MsgBox("Invalid Date of birth")
                    Exit Sub

                End Try

            End If

        End If

        If (IsDate(tdob.Text) = False) Then
            MsgBox("Invalid date of birth.")
            Exit Sub

        ElseIf (Val(tclass.Text) <= 4 Or Val(tclass.Text) >= 14 Or tclass.Text = "") Then
            MsgBox("Invalid class")
            Exit Sub
        ElseIf (mb1.Checked = False And mb2.Checked = False And mb3.Checked = False) Then
            MsgBox("Please input preferred mobile")
            Exit Sub
        ElseIf (m1.Checked = False And m2.Checked = False And m3.Checked = False) Then
            MsgBox("Please input preferred email")
            Exit Sub
        End If
        ' Only the first checked option in the order mb1, mb2, mb3 decides which number is
        ' checked. Only its trimmed length is tested, and it must be exactly 10 characters.
        If mb1.Checked = True Then
            If Trim(cmobile.Text) = "" Or Len(Trim(cmobile.Text)) <> 10 Then
                MsgBox("Invalid mobile number.")
                Exit Sub
            End If
        ElseIf mb2.Checked = True Then
            If Trim(fmobile.Text) = "" Or Len(Trim(fmobile.Text)) <> 10 Then
                MsgBox("Invalid mobile number.")
                Exit Sub
            End If
        ElseIf mb3.Checked = True Then
            If Trim(mmobile.Text) = "" Or Len(Trim(mmobile.Text)) <> 10 Then
                MsgBox("Invalid mobile number.")
                Exit Sub
            End If
        End If
        ' Same precedence as the mobile check: m1, then m2, then m3. Only the preferred address
        ' goes through IsValidEmail1, and the other addresses are saved as typed.
        If m1.Checked = True Then
            If IsValidEmail1(cmail.Text) = False Then
                MsgBox("Invalid mailid")
                Exit Sub
            End If
        ElseIf m2.Checked = True Then
            If IsValidEmail1(fmail.Text) = False Then
                MsgBox("Invalid mailid")
                Exit Sub
            End If
        ElseIf m3.Checked = True Then
            If IsValidEmail1(mmail.Text) = False Then
                MsgBox("Invalid mailid")
                Exit Sub
            End If
        End If
        ' The pin code is optional, but when present it must pass IsNumeric.
        If pin.Text <> "" Then
            If Not IsNumeric(pin.Text) Then
                MsgBox("Please enter pin code, only as numbers.")
                Exit Sub
            End If
        End If
        ' Builds 26 parameters, indexes 0 to 25, whose names must match sp_insertedirect. Blank
        ' optional text fields are sent as DBNull so the database gets NULL instead of an empty
        ' string.
        Dim param(25) As System.Data.SqlClient.SqlParameter
        param(0) = New SqlParameter("@sname1", SqlDbType.NVarChar, 100)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = Trim(sname1.Text)
        param(1) = New SqlParameter("@sname2", SqlDbType.NVarChar, 100)
        param(1).Direction = ParameterDirection.Input
        If Trim(sname2.Text) = "" Then
            param(1).Value = DBNull.Value

        Else
            param(1).Value = Trim(sname2.Text)

        End If
        param(2) = New SqlParameter("@sname3", SqlDbType.NVarChar, 100)
        param(2).Direction = ParameterDirection.Input
        If Trim(sname3.Text) = "" Then
            param(2).Value = DBNull.Value

        Else
            param(2).Value = Trim(sname3.Text)

        End If
        param(3) = New SqlParameter("@fname1", SqlDbType.NVarChar, 100)
        param(3).Direction = ParameterDirection.Input
        param(3).Value = Trim(fname1.Text)
        param(4) = New SqlParameter("@fname2", SqlDbType.NVarChar, 100)
        param(4).Direction = ParameterDirection.Input
        If Trim(fname2.Text) = "" Then
            param(4).Value = DBNull.Value

        Else
            param(4).Value = Trim(fname2.Text)

        End If
        param(5) = New SqlParameter("@fname3", SqlDbType.NVarChar, 100)
        param(5).Direction = ParameterDirection.Input
        If Trim(fname3.Text) = "" Then
            param(5).Value = DBNull.Value

        Else
            param(5).Value = Trim(fname3.Text)

        End If
        ' Validation above guarantees that one option is selected, so 0 here means rbfmale.
        param(6) = New SqlParameter("@sex", SqlDbType.Bit)
        param(6).Direction = ParameterDirection.Input
        If rbmale.Checked = True Then
            param(6).Value = 1
        Else
            param(6).Value = 0
        End If

        param(7) = New SqlParameter("@dob", SqlDbType.VarChar, 10)
        param(7).Direction = ParameterDirection.Input
        param(7).Value = tdob.Text
        param(8) = New SqlParameter("@class", SqlDbType.VarChar, 10)
        param(8).Direction = ParameterDirection.Input
        param(8).Value = Trim(tclass.Text)
        param(9) = New SqlParameter("@ay", SqlDbType.VarChar, 20)
        param(9).Direction = ParameterDirection.Input
        ' Recovers the academic year shown by clearme by removing the label prefix.
        param(9).Value = Replace(Label9.Text, "Class in AY ", "")
        ' Stores the academic year in the shared current_say value for use outside this form.
        current_say = param(9).Value

        param(10) = New SqlParameter("@smob", SqlDbType.VarChar, 10)
        param(10).Direction = ParameterDirection.Input
        If Trim(cmobile.Text) = "" Then
            param(10).Value = DBNull.Value

        Else
            param(10).Value = Trim(cmobile.Text)

        End If
        param(11) = New SqlParameter("@fmob", SqlDbType.VarChar, 10)
        param(11).Direction = ParameterDirection.Input
        If Trim(fmobile.Text) = "" Then
            param(11).Value = DBNull.Value

        Else
            param(11).Value = Trim(fmobile.Text)

        End If
        param(12) = New SqlParameter("@mmob", SqlDbType.VarChar, 10)
        param(12).Direction = ParameterDirection.Input
        If Trim(mmobile.Text) = "" Then
            param(12).Value = DBNull.Value

        Else
            param(12).Value = Trim(mmobile.Text)

        End If
        ' Maps the preferred mobile to 1, 2 or 3. Because validation requires one option to be
        ' checked, 3 can only mean mb3.
        param(13) = New SqlParameter("@prefmob", SqlDbType.Int)
        param(13).Direction = ParameterDirection.Input
        If mb1.Checked = True Then
            param(13).Value = 1
        Else
            If mb2.Checked = True Then
                param(13).Value = 2
            Else
                param(13).Value = 3
            End If
        End If

        param(14) = New SqlParameter("@smail", SqlDbType.VarChar, 100)
        param(14).Direction = ParameterDirection.Input
        If Trim(cmail.Text) = "" Then
            param(14).Value = DBNull.Value

        Else
            param(14).Value = Trim(cmail.Text)

        End If
        param(15) = New SqlParameter("@fmail", SqlDbType.VarChar, 100)
        param(15).Direction = ParameterDirection.Input
        If Trim(fmail.Text) = "" Then
            param(15).Value = DBNull.Value

        Else
            param(15).Value = Trim(fmail.Text)

        End If
        param(16) = New SqlParameter("@mmail", SqlDbType.VarChar, 100)
        param(16).Direction = ParameterDirection.Input
        If Trim(mmail.Text) = "" Then
            param(16).Value = DBNull.Value

        Else
            param(16).Value = Trim(mmail.Text)

        End If
        ' Maps the preferred email to 1, 2 or 3 in the same way as @prefmob.
        param(17) = New SqlParameter("@prefmail", SqlDbType.Int)
        param(17).Direction = ParameterDirection.Input
        If m1.Checked = True Then
            param(17).Value = 1
        Else
            If m2.Checked = True Then
                param(17).Value = 2
            Else
                param(17).Value = 3
            End If
        End If

        param(18) = New SqlParameter("@ca1", SqlDbType.VarChar, 200)
        param(18).Direction = ParameterDirection.Input
        If Trim(ca1.Text) = "" Then
            param(18).Value = DBNull.Value

        Else
            param(18).Value = Trim(ca1.Text)

        End If
        param(19) = New SqlParameter("@ca2", SqlDbType.VarChar, 200)
        param(19).Direction = ParameterDirection.Input
        If Trim(ca2.Text) = "" Then
            param(19).Value = DBNull.Value

        Else
            param(19).Value = Trim(ca2.Text)

        End If
        param(20) = New SqlParameter("@city", SqlDbType.VarChar, 100)
        param(20).Direction = ParameterDirection.Input
        If Trim(city.Text) = "" Then
            param(20).Value = DBNull.Value

        Else
            param(20).Value = Trim(city.Text)

        End If
        param(21) = New SqlParameter("@pin", SqlDbType.VarChar, 10)
        param(21).Direction = ParameterDirection.Input
        If Trim(pin.Text) = "" Then
            param(21).Value = DBNull.Value

        Else
            param(21).Value = Trim(pin.Text)

        End If
        param(22) = New SqlParameter("@eno", SqlDbType.VarChar, 20)
        param(22).Direction = ParameterDirection.Input
        If Trim(teno.Text) = "" Then
            param(22).Value = DBNull.Value

        Else
            param(22).Value = Trim(teno.Text)

        End If
        param(23) = New SqlParameter("@regno", SqlDbType.VarChar, 20)
        param(23).Direction = ParameterDirection.Input
        ' wregnos holds the registration number that is shown at the end. The non-D1 path may
        ' later replace it with the value returned by sp_insertereg1.
        Dim wregnos As String = ""
        If Trim(tregno.Text) = "" Then
            Dim exists1 As DataTable
            exists1 = New DataTable
            ' When sp_getdirectregno returns no rows, tregno stays empty and @regno is sent as an
            ' empty string, not DBNull.
            exists1 = enrcheck1("sp_getdirectregno")

            If exists1.Rows.Count > 0 Then
                wregnos = exists1.Rows(0)(0).ToString()
                tregno.Text = exists1.Rows(0)(0).ToString()
            End If
        Else
            wregnos = tregno.Text
        End If

        param(23).Value = Trim(tregno.Text)

        ' Only the D1 screen generates a student id when tsid is blank. On other screens the id is
        ' sent exactly as entered.
        If current_screen = "D1" Then
            If Trim(tsid.Text) = "" Then

                Dim exists1 As DataTable
                exists1 = New DataTable
                exists1 = enrcheck1("sp_createsid")
                If exists1.Rows.Count > 0 Then
                    tsid.Text = exists1.Rows(0)(0).ToString()

                End If

            End If

        End If

        param(24) = New SqlParameter("@sid", SqlDbType.VarChar, 20)
        param(24).Direction = ParameterDirection.Input

        param(24).Value = Trim(tsid.Text)
        param(25) = New SqlParameter("@country", SqlDbType.VarChar, 100)
        param(25).Direction = ParameterDirection.Input
        If cmbCountry.Text = "" Then
            param(25).Value = DBNull.Value

        Else
            param(25).Value = Trim(cmbCountry.Text.ToString)
        End If

        Dim exists12 As DataTable
        exists12 = New DataTable

        ' The first cell returned by sp_insertedirect either contains "Error" or holds the new
        ' serial number used below. If no rows come back, the handler ends without any message.
        exists12 = enrcheck("sp_insertedirect", param)
        If exists12.Rows.Count > 0 Then
            If InStr(exists12.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox("Error in insert into table. " + exists12.Rows(0)(0).ToString())
                Exit Sub
            Else

                'Insert into ereg
                Dim exists1 As DataTable
                exists1 = New DataTable
                If current_screen = "D1" Then
                    Dim slnos As Double
                    ' Val turns the returned text into a number, and non-numeric text becomes 0.
                    slnos = Val(exists12.Rows(0)(0).ToString())

                    Dim param11(2) As SqlParameter
                    param11(0) = New SqlParameter("@slno", SqlDbType.BigInt)
                    param11(0).Direction = ParameterDirection.Input
                    param11(0).Value = slnos
                    param11(1) = New SqlParameter("@dc", SqlDbType.VarChar, 10)
                    param11(1).Direction = ParameterDirection.Input
                    ' DEFAULTRCCODE and DEFAULTUSER are shared values that stamp the registration
                    ' with the centre code and the user.
                    param11(1).Value = DEFAULTRCCODE
                    param11(2) = New SqlParameter("@regby", SqlDbType.VarChar, 50)
                    param11(2).Direction = ParameterDirection.Input
                    param11(2).Value = DEFAULTUSER
                    exists1 = enrcheck("sp_insertereg", param11)

                    If exists1.Rows.Count > 0 Then
                        If InStr(exists1.Rows(0)(0).ToString(), "Error") > 0 Then
                            MsgBox("Error in saving data.")
                            Exit Sub
                        End If

                    End If
                Else
                    ' Outside D1, sp_chkd2 is asked about the student id. sp_insertereg1 runs only
                    ' when its first cell is a number above 0. Otherwise no registration row is
                    ' added, and the flow goes straight on to the online account.
                    Dim param10(0) As SqlParameter
                    param10(0) = New SqlParameter("@sid", SqlDbType.VarChar, 50)
                    param10(0).Direction = ParameterDirection.Input
                    param10(0).Value = tsid.Text
                    exists1 = enrcheck("sp_chkd2", param10)

                    If exists1.Rows.Count > 0 Then
                        If Val(exists1.Rows(0)(0).ToString()) > 0 Then
                            Dim slnos As Double
                            slnos = Val(exists12.Rows(0)(0).ToString())

                            Dim param11(2) As SqlParameter
                            param11(0) = New SqlParameter("@slno", SqlDbType.BigInt)
                            param11(0).Direction = ParameterDirection.Input
                            param11(0).Value = slnos
                            param11(1) = New SqlParameter("@dc", SqlDbType.VarChar, 10)
                            param11(1).Direction = ParameterDirection.Input
                            param11(1).Value = DEFAULTRCCODE
                            param11(2) = New SqlParameter("@regby", SqlDbType.VarChar, 50)
                            param11(2).Direction = ParameterDirection.Input
                            param11(2).Value = DEFAULTUSER
                            exists1 = enrcheck("sp_insertereg1", param11)

                            If exists1.Rows.Count > 0 Then
                                If InStr(exists1.Rows(0)(0).ToString(), "Error") > 0 Then
                                    MsgBox("Error in saving data.")
                                    Exit Sub
                                Else
                                    ' The registration number returned here replaces wregnos for
                                    ' display, but the copy step below still sends tregno.Text.
                                    wregnos = exists1.Rows(0)(0).ToString()
                                End If

                            End If

                        End If

                    End If
                End If

                ' create loginid
                'online ac, sp_createonlineED
                Dim exists2 As New DataTable
                ' Calls the procedure directly instead of through enrcheck so that it can show the
                ' returned account details. Column 0 is shown as the user name, column 1 as the
                ' password, and column 2 as a third value.
                Dim command1 As SqlCommand = New SqlCommand("sp_createonlineED")
                command1.CommandType = CommandType.StoredProcedure
                command1.Parameters.Clear()
                Dim param20 As New SqlParameter("@sid", SqlDbType.NVarChar, 20)
                param20.Direction = ParameterDirection.Input
                param20.Value = Trim(tsid.Text)
                command1.Parameters.Add(param20)
                Dim da1 As New SqlDataAdapter(command1)
                command1.Connection = OpenConnection()

                ' Any exception here becomes an error row in exists2 and a message is shown; the
                ' copy step below still runs. Because every exception is caught, the
                ' connection is always closed after the Try.
                Try
                    da1.Fill(exists2)
                    If exists2.Rows.Count > 0 Then
                        MsgBox("Online A/c details : UserName " + exists2.Rows(0)(0).ToString() _
                               + " and Password " + exists2.Rows(0)(1).ToString() + " and " + _
                               exists2.Rows(0)(2).ToString())

                    End If

                Catch ex As Exception
                    exists2.Columns.Add("desc", System.Type.GetType("System.String"))
                    exists2.Rows.Add("Error " + ex.ToString())
                    MsgBox("Error in creating online account. " + ex.Message)
                End Try

                CloseConnection(command1.Connection)

                'Insert into studentdetails2

                Dim param2(1) As SqlParameter
                ' Sends tregno.Text without trimming, unlike @regno earlier, and it can differ
                ' from wregnos on the non-D1 path.
                param2(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
                param2(0).Direction = ParameterDirection.Input
                param2(0).Value = tregno.Text
                param2(1) = New SqlParameter("@stuid", SqlDbType.VarChar, 25)
                param2(1).Direction = ParameterDirection.Input
                param2(1).Value = Trim(tsid.Text)

                exists1 = New DataTable
                exists1 = enrcheck("copyedirect", param2)

                ' The hand-off to escreen1 happens only when copyedirect returns rows. With no
                ' rows, neither an error nor the hand-off occurs.
                If exists1.Rows.Count > 0 Then
                    If InStr(exists1.Rows(0)(0).ToString(), "Error") > 0 Then
                        MsgBox("Error in saving data to studentid.")
                        Exit Sub
                    End If

                    current_regno = wregnos

                    ' Passes the centre code and the final registration number to escreen1 and
                    ' enables its cmbprog selector so the next screen can continue the enrolment.
                    escreen1.tstudy.Text = DEFAULTRCCODE
                    tr.Text = wregnos
                    escreen1.cmbprog.Enabled = True
                    escreen1.tregno.Text = wregnos
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Matches either a quoted local part or a dotted local part that starts and ends with a letter
    ''' or digit and has no consecutive dots. The domain must be either a bracketed four-number
    ''' literal or labels ending in a 2 to 6 letter suffix. Chr(34) supplies the double quote used
    ''' in the quoted-local-part branch.
    ''' </summary>
    Private Function IsValidEmail1(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^(?(" & Chr(34) & ")("".+?""@)|(([0-9a-zA-Z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-zA-Z])@))(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,6}))$")
    End Function

    ''' <summary>
    ''' Clears the placeholder on focus so the user types into an empty box, while typed text is
    ''' left alone.
    ''' </summary>
    Private Sub tdob_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdob.GotFocus
        If tdob.Text = "ddMMyyyy" Then
            tdob.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Restores the placeholder when the box is left empty, which is how the save path knows that
    ''' no date was entered.
    ''' </summary>
    Private Sub tdob_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdob.LostFocus
        If tdob.Text = "" Then
            tdob.Text = "ddMMyyyy"

        End If

        ' Text already in yyyy-MM-dd is accepted by this parse as well and is rewritten in the
        ' same form.
        If Not tdob.Text = "ddMMyyyy" Then
            Try
                Dim dateString As String
                Dim format As String
                Dim result As Date
                dateString = Trim(tdob.Text)
                format = "ddMMyyyy"
                result = DateTime.ParseExact(dateString, New String() {format, "yyyy-MM-dd"}, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None)
                ' When the date is too recent or fails to parse, the text is left as typed. The
                ' save handler then parses it again and rejects it.
                If DateDiff(DateInterval.Day, result, DateAdd(DateInterval.Year, -9, Today)) < 0 Then
                    MsgBox("Invalid date of birth")
                    Exit Sub
                Else
                    Dim ds3 As String = Convert.ToDateTime(result).ToString("yyyy-MM-dd")

                    tdob.Text = ds3

                End If
            Catch ex As Exception
                MsgBox("Invalid Date of birth")
                Exit Sub

            End Try

        End If

    End Sub

    Private Sub tdob_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tdob.TextChanged

    End Sub
End Class
