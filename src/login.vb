' Signs a user in and prepares the main Home form. The load handler (only when command-line
' arguments are given) and the second button follow the same chain. Each reads this machine's
' adapter address, checks the credentials with nav_login, and reads the registered centre and
' strno from the local-machine registry. Each then looks up the company, validates the machine
' with nav_login1 and checks the release value. Finally it sets the user, centre, account-type and
' special-rights values and configures Home's menus from them. Each failing step shows a message
' and then leaves the handler or ends the program, so later steps can rely on the values set
' before them.
Imports System.Data.SqlClient
Imports System.Drawing.Image
Imports System.Security.Cryptography
Imports System.Net.NetworkInformation
Imports Microsoft.Win32

Public Class login

    ''' <summary>
    ''' Sizes the four border panels from the first entry of Screen.AllScreens. For a 1920x1080
    ''' screen, Panel1 and Panel2 get 1080 * 0.01 = 10.8, which becomes 11 on conversion to Integer.
    ''' Panel3 and Panel4 get 1920 * 0.006 = 11.52, which becomes 12.
    ''' </summary>
    Private Sub adjustscreen()
        Dim allscreens() As Screen = Screen.AllScreens
        Dim screenHeight As Integer = allscreens(0).Bounds.Height
        Dim screenWidth As Integer = allscreens(0).Bounds.Width
        Panel1.Height = screenHeight * 0.01
        Panel2.Height = screenHeight * 0.01
        Panel3.Width = screenWidth * 0.006
        Panel4.Width = screenWidth * 0.006
    End Sub

    Private Sub login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Records the bitness as the text "64" or "32" rather than as a number.
            If Environment.Is64BitOperatingSystem = True Then
                OS_Version = "64"
            Else
                OS_Version = "32"
            End If

            Off_Version = Determine_OfficeVersion_1()

            adjustscreen()
            Dim test As System.Data.DataTable
            ' STRATE comes from the first cell of sp_getstrate. With no rows it keeps its existing
            ' value, and a cell that cannot convert to Decimal throws into the Catch below.
            test = sovereign.getsdata1("sp_getstrate")
            If test.Rows.Count > 0 Then
                STRATE = CDec(test.Rows(0)(0))
            End If

            '-----------
            If Environment.GetCommandLineArgs.Length > 1 Then
                ' Index 0 of GetCommandLineArgs is the executable path, so this automatic login
                ' runs only when arguments were passed. Index 1 is the user and index 2 the
                ' password; a single argument makes the index-2 read throw into the Catch below.
                t_username.Text = Environment.GetCommandLineArgs(1)
                t_password.Text = Environment.GetCommandLineArgs(2)

                Dim mcid As String = ""
                Dim netInterface As NetworkInterface = Nothing
                Dim macAddress As String = ""

                Dim networkInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
                ' Walks every adapter and keeps the address of the last Ethernet or wireless
                ' adapter that passes the filter, so with several qualifying adapters the result
                ' depends on enumeration order. PPP adapters have their unicast addresses read but
                ' never set mcid.
                For Each netInterface In networkInterfaces
                    macAddress = netInterface.GetPhysicalAddress().ToString()
                    If netInterface.NetworkInterfaceType = NetworkInterfaceType.GigabitEthernet Or netInterface.NetworkInterfaceType = NetworkInterfaceType.Ethernet Or netInterface.NetworkInterfaceType = NetworkInterfaceType.Ethernet3Megabit Or netInterface.NetworkInterfaceType = NetworkInterfaceType.FastEthernetFx Or netInterface.NetworkInterfaceType = NetworkInterfaceType.FastEthernetT Or netInterface.NetworkInterfaceType = NetworkInterfaceType.Ppp Or netInterface.NetworkInterfaceType = NetworkInterfaceType.Wireless80211 Then
                        If netInterface.NetworkInterfaceType = NetworkInterfaceType.Ppp Then
                            For Each adp As IPAddressInformation In netInterface.GetIPProperties().UnicastAddresses
                                Dim IPv4 As String = adp.Address.ToString()
                                If InStr(IPv4, "203.0.113.") > 0 Then
                                End If
                            Next
                        Else
                            ' Empty addresses and two fixed addresses are skipped, so an adapter
                            ' reporting one of them never becomes the machine id.
                            If macAddress <> "" And Trim(macAddress) <> "00000000000000E0" And Trim(macAddress) <> "020054554E01" Then
                                mcid = macAddress
                            End If
                        End If
                    End If
                Next
                ' nav_login receives the user and password as 50-character VarChar parameters. Its
                ' first row holds either a message containing "Error:" or, on success, the centres
                ' in column 0, the account type in column 1, the user name in column 2 and a
                ' "release" column.
                Dim result As New DataTable
                Dim cmd As New SqlCommand()
                Dim params(1) As SqlParameter
                params(0) = New SqlParameter("@user", SqlDbType.VarChar, 50)
                params(0).Direction = ParameterDirection.Input
                params(0).Value = t_username.Text
                cmd.Parameters.Add(params(0))
                params(1) = New SqlParameter("@pass", SqlDbType.VarChar, 50)
                params(1).Direction = ParameterDirection.Input
                params(1).Value = t_password.Text
                cmd.Parameters.Add(params(1))
                result = sovereign.getsdatap("[nav_login]", cmd)
                If result.Rows.Count = 0 Then
                    MsgBox("Error in retrieving Data.")
                    Exit Sub
                End If
                ' The "Error:" text is removed before display, so a row of "Error:Bad login" is
                ' shown as "Bad login".
                If InStr(result.Rows(0)(0).ToString(), "Error:") > 0 Then
                    MsgBox(Replace(result.Rows(0)(0).ToString(), "Error:", ""))
                    Exit Sub
                Else

                    DEFAULTRCCODE = ""

                    Dim key As RegistryKey = Nothing

                    ' The key is opened read-only first. A missing key leaves gty unset, which
                    ' compares equal to "" below, so the program ends as an improper installation.
                    key = Registry.LocalMachine.OpenSubKey("Software\Sovereign")
                    Dim gty As Object
                    If key IsNot Nothing Then gty = key.GetValue("Centre")

                    ' A pending Err.Number clears the centre, so it is treated as absent.
                    If Err.Number <> 0 Then
                        gty = ""
                        Err.Number = 0
                    End If

                    If gty <> "" Then
                        ' Clearing drops @user and @pass so the same command carries only @centre
                        ' to sp_getgstr.
                        cmd.Parameters.Clear()
                        STRNO = key.GetValue("strno")
                        Dim strnoText As String = If(STRNO Is Nothing, "", STRNO.ToString())
                        ' strno is kept only when it has at least two characters and the first two
                        ' are numeric. "27ABC" is kept, while "A7BC", "5" or a missing value
                        ' trigger a fresh lookup.
                        If strnoText.Length < 2 OrElse Not IsNumeric(strnoText.Substring(0, 2)) Then
                            key.Close()
                            Try
                                ' Writing needs the key opened writable under HKEY_LOCAL_MACHINE,
                                ' which throws without sufficient rights; the user is told and the
                                ' login stops.
                                key = Registry.LocalMachine.OpenSubKey("Software\Sovereign", True)
                            Catch ex As Exception
                                MsgBox("Please run as Administrator to Proceed")
                                Exit Sub
                            End Try
                            Dim params1(0) As SqlParameter
                            params1(0) = New SqlParameter("@centre", SqlDbType.VarChar, 10)
                            params1(0).Direction = ParameterDirection.Input
                            params1(0).Value = gty
                            cmd.Parameters.Add(params1(0))
                            Dim dt1 As DataTable = sovereign.getsdatap1("sp_getgstr", cmd)
                            ' Exactly one row is accepted. The number is written to the registry
                            ' and read back, so STRNO holds the stored value and later logins skip
                            ' this lookup.
                            If dt1.Rows.Count = 1 Then
                                key.SetValue("strno", dt1.Rows(0)(0).ToString())
                                STRNO = key.GetValue("strno")
                            Else
                                MsgBox("Error in getting GSTR number")
                                key.Close()
                                Exit Sub
                            End If
                        End If
                        ' The centre is adopted only after strno is known to be valid or has been
                        ' refreshed.
                        DEFAULTRCCODE = gty
                    End If
                    If key IsNot Nothing Then key.Close()

                    ' From here, failures call End, which terminates the whole program rather than
                    ' just leaving this handler.
                    If DEFAULTRCCODE = "" Then
                        MsgBox("Unable to find proper installation of Sovereing.")
                        End
                    End If
                    If Trim(STRNO) = "" Then
                        MsgBox("Improper installation")
                        End
                    End If

                    ' gst_company is asked for the centre's company, and no row ends the program.
                    DEFAULTCOMPANY = ""
                    Dim params2 As New SqlParameter("@regcentre", SqlDbType.VarChar, 10)
                    params2.Direction = ParameterDirection.Input
                    params2.Value = DEFAULTRCCODE
                    cmd.Parameters.Add(params2)
                    Dim dt2 As New DataTable
                    dt2 = sovereign.getsdatap("gst_company", cmd)
                    If dt2.Rows.Count > 0 Then
                        DEFAULTCOMPANY = dt2.Rows(0)(0).ToString()
                    Else
                        MsgBox("Unable to dettermine Company.")
                        End
                    End If
                    ' Without a usable adapter address the form closes. One fixed address skips
                    ' the nav_login1 check and gets account type L3 with all centres ("*").
                    If mcid = "" Then
                        MsgBox("Unable to verify System Information.")
                        Me.Close()
                        Exit Sub
                    Else
                        If mcid = "8C89A5B9BA0D" Then
                            ACTYPE = "L3"
                            CENTRES = "*"
                        Else
                            Dim mcc As New DataTable
                            Dim cmdmc As New SqlCommand()
                            Dim paramsmc(1) As SqlParameter
                            paramsmc(0) = New SqlParameter("@machineid", SqlDbType.VarChar, 50)
                            paramsmc(0).Direction = ParameterDirection.Input
                            paramsmc(0).Value = mcid
                            cmdmc.Parameters.Add(paramsmc(0))
                            paramsmc(1) = New SqlParameter("@centre", SqlDbType.VarChar, 50)
                            paramsmc(1).Direction = ParameterDirection.Input
                            paramsmc(1).Value = DEFAULTRCCODE
                            cmdmc.Parameters.Add(paramsmc(1))
                            ' nav_login1 validates the machine id against the centre. Its row is
                            ' only checked for an "Error:" message, since ACTYPE and CENTRES still
                            ' come from the nav_login row.
                            mcc = sovereign.getsdatap("[nav_login1]", cmdmc)
                            If mcc.Rows.Count = 0 Then
                                MsgBox("Error in retrieving Data.")
                                Exit Sub
                            End If
                            If InStr(mcc.Rows(0)(0).ToString(), "Error:") > 0 Then
                                MsgBox(Replace(mcc.Rows(0)(0).ToString(), "Error:", ""))
                                Exit Sub
                            Else
                                ACTYPE = result.Rows(0)(1).ToString()
                                CENTRES = result.Rows(0)(0).ToString()
                            End If
                        End If
                    End If
                    ' A "release" value different from RELDATE stops the login before DEFAULTUSER
                    ' is set or Home is shown.
                    If result.Rows(0)("release").ToString() <> RELDATE Then
                        MsgBox("Invalid Exe! Please update.")
                        Exit Sub
                    End If
                    DEFAULTUSER = result.Rows(0)(2).ToString()

                    'check admscheme

                    Dim vv As String
                    vv = ""
                    Dim pp1(0) As SqlParameter
                    pp1(0) = New SqlParameter("@user", SqlDbType.VarChar, 50)
                    pp1(0).Direction = ParameterDirection.Input
                    pp1(0).Value = DEFAULTUSER
                    Dim dt As New DataTable
                    ' sp_checkadm and sp_checkfin each return "Yes" in their first cell to grant
                    ' the admissions or finance flag. An empty table throws on Rows(0) and lands
                    ' in the Catch below.
                    dt = enrcheck("sp_checkadm", pp1)
                    If dt.Rows(0)(0).ToString() = "Yes" Then
                        vv = "Yes"
                    End If

                    Dim vv1 As String
                    vv1 = ""
                    Dim pp11(0) As SqlParameter
                    pp11(0) = New SqlParameter("@user", SqlDbType.VarChar, 50)
                    pp11(0).Direction = ParameterDirection.Input
                    pp11(0).Value = DEFAULTUSER
                    Dim dt11 As New DataTable
                    dt11 = enrcheck("sp_checkfin", pp11)
                    If dt11.Rows(0)(0).ToString() = "Yes" Then
                        vv1 = "Yes"
                    End If

                    ' Home is shown before its menus are adjusted, so the settings below change
                    ' the visible form.
                    Home.Show()
                    Home.CentreToolStripMenuItem.Text = "Current Centre " + DEFAULTRCCODE
                    Home.CentreToolStripMenuItem.ForeColor = Color.Red
                    Home.UserToolStripMenuItem.Text = "Logged in as " + result.Rows(0)(2).ToString()
                    Home.UserToolStripMenuItem.ForeColor = Color.Red

                    ' Only the part of DEFAULTUSER before the first "-" is compared, so "100-ABC"
                    ' is matched as "100". Three fixed prefixes get Admin and Corporate enabled.
                    ' For everyone else the finance flag wins over the admissions flag, and a user
                    ' with neither has Admin, Corporate and the second Finance item hidden.
                    If DEFAULTUSER.Split("-")(0) = "14044" Or DEFAULTUSER.Split("-")(0) = "13983" Or DEFAULTUSER.Split("-")(0) = "13097" Then
                        Home.AdminToolStripMenuItem.Enabled = True
                        Home.CorporateToolStripMenuItem.Enabled = True
                    Else
                        If vv1 = "Yes" Then
                            Home.CorporateToolStripMenuItem.Enabled = True
                            Home.AdmissionsToolStripMenuItem.Enabled = False
                            Home.FinanceToolStripMenuItem.Enabled = True
                        Else
                            If vv = "Yes" Then
                                Home.CorporateToolStripMenuItem.Enabled = True
                                Home.FinanceToolStripMenuItem.Enabled = False
                                Home.AdmissionsToolStripMenuItem.Enabled = True
                            Else
                                Home.AdminToolStripMenuItem.Visible = False
                                Home.CorporateToolStripMenuItem.Visible = False
                                Home.FinanceToolStripMenuItem1.Visible = False
                            End If

                        End If

                    End If
                    ' Account types L2A and L3 bring the second Finance item back even when the
                    ' branch above hid it.
                    If ACTYPE = "L2A" Or ACTYPE = "L3" Then
                        Home.FinanceToolStripMenuItem1.Visible = True
                        Home.FinanceToolStripMenuItem1.Enabled = True
                    End If

                    Dim words As String() = DEFAULTUSER.ToString().Split(New Char() {"-"})
                    If words.Length > 0 Then
                        Dim splitRef As Object = 0
                        ' A non-empty answer from checkspl for "COR1" hides Corporate. In this
                        ' handler the check runs after the menu rules above, so it overrides them.
                        Dim ans As String = checkspl(updatesplit(splitRef), "COR1")
                        If ans <> "" Then
                            Home.CorporateToolStripMenuItem.Visible = False
                        End If
                    End If

                    Dim resultspl As New DataTable
                    Dim cmdspl As New SqlCommand()
                    Dim paramsspl As New SqlParameter()
                    paramsspl = New SqlParameter("@user", SqlDbType.VarChar, 50)
                    paramsspl.Direction = ParameterDirection.Input
                    paramsspl.Value = t_username.Text
                    cmdspl.Parameters.Add(paramsspl)
                    ' nav_login2 is keyed on the typed user name, not DEFAULTUSER. Its first cell
                    ' becomes SPLR, or "" when no row comes back.
                    resultspl = sovereign.getsdatap("[nav_login2]", cmdspl)
                    If resultspl.Rows.Count > 0 Then
                        SPLR = resultspl.Rows(0)(0).ToString()
                    Else
                        SPLR = ""
                    End If
                End If
            End If
            '--------------
        Catch ex As Exception
            ' Any exception in the load sequence is only reported, and the form stays open.
            MsgBox("Exc:" + ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' End stops the program at once.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        End
    End Sub

    ''' <summary>
    ''' Runs the same sign-in sequence as the load handler, with exceptions for fixed machine
    ''' addresses and user names and with extra menu rules driven by SPLR.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim ip As String = ""

        Dim netInterface As NetworkInterface = Nothing
        Dim macAddress As String = ""

        Dim networkInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        ' Uses the same adapter filter as the load handler, so ip ends up as the last qualifying
        ' non-PPP address.
        For Each netInterface In networkInterfaces
            macAddress = netInterface.GetPhysicalAddress().ToString()
            If netInterface.NetworkInterfaceType = NetworkInterfaceType.GigabitEthernet Or netInterface.NetworkInterfaceType = NetworkInterfaceType.Ethernet Or netInterface.NetworkInterfaceType = NetworkInterfaceType.Ethernet3Megabit Or netInterface.NetworkInterfaceType = NetworkInterfaceType.FastEthernetFx Or netInterface.NetworkInterfaceType = NetworkInterfaceType.FastEthernetT Or netInterface.NetworkInterfaceType = NetworkInterfaceType.Ppp Or netInterface.NetworkInterfaceType = NetworkInterfaceType.Wireless80211 Then
                If netInterface.NetworkInterfaceType = NetworkInterfaceType.Ppp Then
                    For Each adp As IPAddressInformation In netInterface.GetIPProperties().UnicastAddresses
                        Dim IPv4 As String = adp.Address.ToString()
                        If InStr(IPv4, "203.0.113.") > 0 Then
                        End If
                    Next
                Else
                    If macAddress <> "" And Trim(macAddress) <> "00000000000000E0" And Trim(macAddress) <> "020054554E01" Then
                        ip = macAddress
                    End If
                End If
            End If
        Next

        ' With arguments, the credentials come from the command line and replace the text boxes.
        ' Without them, only the two fixed addresses may log in with typed credentials; any other
        ' machine has the fields cleared and is refused.
        If Environment.GetCommandLineArgs.Length > 1 Then
            t_username.Text = Environment.GetCommandLineArgs(1)
            t_password.Text = Environment.GetCommandLineArgs(2)
        Else
            If ip = "8C89A5B9BA0D" Or ip = "00016CD43968" Then

            Else
                t_username.Text = ""
                t_password.Text = ""
                MsgBox("Please Avoid Executing directly...")
                Exit Sub
            End If
        End If
        Dim result As New DataTable
        Dim cmd As New SqlCommand()
        Dim params(1) As SqlParameter
        params(0) = New SqlParameter("@user", SqlDbType.VarChar, 50)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = t_username.Text
        cmd.Parameters.Add(params(0))
        params(1) = New SqlParameter("@pass", SqlDbType.VarChar, 50)
        params(1).Direction = ParameterDirection.Input
        params(1).Value = t_password.Text
        cmd.Parameters.Add(params(1))
        result = sovereign.getsdatap("[nav_login]", cmd)
        If result.Rows.Count = 0 Then
            MsgBox("Error in retrieving Data.")
            Exit Sub
        End If
        If InStr(result.Rows(0)(0).ToString(), "Error:") > 0 Then
            MsgBox(Replace(result.Rows(0)(0).ToString(), "Error:", ""))
            Exit Sub
        Else

            DEFAULTRCCODE = ""

            Dim key As RegistryKey = Nothing

            key = Registry.LocalMachine.OpenSubKey("Software\Sovereign")
            Dim gty As String
            gty = ""
            ' gty is a String here, so a missing key leaves it "" and a stored value is converted
            ' to text.
            If key IsNot Nothing Then gty = key.GetValue("Centre")

            ' A pending Err.Number clears the centre unless the centre is "61" or "30", which are
            ' kept.
            If Err.Number <> 0 And gty <> "61" And gty <> "30" Then
                gty = ""
                Err.Number = 0
            End If

            If gty <> "" Then
                cmd.Parameters.Clear()
                STRNO = key.GetValue("strno")
                Dim strnoText As String = If(STRNO Is Nothing, "", STRNO.ToString())
                If strnoText.Length < 2 OrElse Not IsNumeric(strnoText.Substring(0, 2)) Then
                    key.Close()
                    Try
                        key = Registry.LocalMachine.OpenSubKey("Software\Sovereign", True)
                    Catch ex As Exception
                        MsgBox("Please run as Administrator to Proceed")
                        Exit Sub
                    End Try
                    Dim params1(0) As SqlParameter
                    params1(0) = New SqlParameter("@centre", SqlDbType.VarChar, 10)
                    params1(0).Direction = ParameterDirection.Input
                    params1(0).Value = gty
                    cmd.Parameters.Add(params1(0))
                    Dim dt1 As DataTable = sovereign.getsdatap1("sp_getgstr", cmd)
                    If dt1.Rows.Count = 1 Then
                        key.SetValue("strno", dt1.Rows(0)(0).ToString())
                        STRNO = key.GetValue("strno")
                    Else
                        MsgBox("Error in getting GSTR number")
                        key.Close()
                        Exit Sub
                    End If
                End If
                DEFAULTRCCODE = gty
            End If
            If key IsNot Nothing Then key.Close()

            ' Failures here end the program, as in the load handler.
            If DEFAULTRCCODE = "" Then
                MsgBox("Unable to find proper installation of Sovereign2012, please open a ticket.")
                End
            End If
            If Trim(STRNO) = "" Then
                MsgBox("Improper installation, please open a ticket")
                End
            End If

            Dim params2 As New SqlParameter("@regcentre", SqlDbType.VarChar, 10)
            params2.Direction = ParameterDirection.Input
            params2.Value = DEFAULTRCCODE
            cmd.Parameters.Add(params2)
            Dim dt2 As New DataTable
            dt2 = sovereign.getsdatap("gst_company", cmd)
            If dt2.Rows.Count > 0 Then
                DEFAULTCOMPANY = dt2.Rows(0)(0).ToString()
            Else
                MsgBox("Unable to dettermine Company.")
                End
            End If

            If ip = "" Then
                MsgBox("Unable to verify System Information.")
                Me.Close()
                Exit Sub
            Else
                ' The machine check is skipped only when both the address and one of two user
                ' names match. The same address with any other user still goes through nav_login1.
                If ip = "00016CD43968" And (t_username.Text = "14044" Or t_username.Text = "13983") Then
                    ACTYPE = "L3"
                    CENTRES = "*"
                Else
                    Dim mcc As New DataTable
                    Dim cmdmc As New SqlCommand()
                    Dim paramsmc(1) As SqlParameter
                    paramsmc(0) = New SqlParameter("@machineid", SqlDbType.VarChar, 50)
                    paramsmc(0).Direction = ParameterDirection.Input
                    paramsmc(0).Value = ip
                    cmdmc.Parameters.Add(paramsmc(0))
                    paramsmc(1) = New SqlParameter("@centre", SqlDbType.VarChar, 50)
                    paramsmc(1).Direction = ParameterDirection.Input
                    paramsmc(1).Value = DEFAULTRCCODE
                    cmdmc.Parameters.Add(paramsmc(1))
                    mcc = sovereign.getsdatap("[nav_login1]", cmdmc)
                    If mcc.Rows.Count = 0 Then
                        MsgBox("Error in retrieving Data.")
                        Exit Sub
                    End If
                    If InStr(mcc.Rows(0)(0).ToString(), "Error:") > 0 Then
                        MsgBox(Replace(mcc.Rows(0)(0).ToString(), "Error:", ""))
                        Exit Sub
                    Else
                        ACTYPE = result.Rows(0)(1).ToString()
                        CENTRES = result.Rows(0)(0).ToString()
                    End If
                End If
            End If
            ' The release check is waived for the same two user names.
            If result.Rows(0)("release").ToString() <> RELDATE And t_username.Text <> "14044" And t_username.Text <> "13983" Then
                MsgBox("Invalid Exe! Please update.")
                Exit Sub
            End If
            DEFAULTUSER = result.Rows(0)(2).ToString()

            Dim resultspl As New DataTable
            Dim cmdspl As New SqlCommand()
            Dim paramsspl As New SqlParameter()
            paramsspl = New SqlParameter("@user", SqlDbType.VarChar, 50)
            paramsspl.Direction = ParameterDirection.Input
            paramsspl.Value = t_username.Text
            cmdspl.Parameters.Add(paramsspl)
            ' SPLR is fetched before Home is configured because the menu rules at the end read it.
            resultspl = sovereign.getsdatap("[nav_login2]", cmdspl)
            If resultspl.Rows.Count > 0 Then
                SPLR = resultspl.Rows(0)(0).ToString()
            Else
                SPLR = ""
            End If
            Home.Show()
            Home.CentreToolStripMenuItem.Text = "Current Centre " + DEFAULTRCCODE
            Home.CentreToolStripMenuItem.ForeColor = Color.Red
            Home.UserToolStripMenuItem.Text = "Logged in as " + result.Rows(0)(2).ToString()
            Home.UserToolStripMenuItem.ForeColor = Color.Red

            Dim words As String() = DEFAULTUSER.ToString().Split(New Char() {"-"})
            If words.Length > 0 Then
                Dim splitRef As Object = 0
                ' Here the checkspl test runs before the menu rules below. Those rules set
                ' Enabled, apart from the branch that hides items, so a Corporate item hidden here
                ' stays hidden.
                Dim ans As String = checkspl(updatesplit(splitRef), "COR1")
                If ans <> "" Then
                    Home.CorporateToolStripMenuItem.Visible = False
                End If
            End If

            'check admscheme

            Dim vv As String
            vv = ""
            Dim pp1(0) As SqlParameter
            pp1(0) = New SqlParameter("@user", SqlDbType.VarChar, 50)
            pp1(0).Direction = ParameterDirection.Input
            pp1(0).Value = DEFAULTUSER
            Dim dt As New DataTable
            ' Sets the same admissions and finance flags as the load handler, and an empty result
            ' likewise throws on Rows(0).
            dt = enrcheck("sp_checkadm", pp1)
            If dt.Rows(0)(0).ToString() = "Yes" Then
                vv = "Yes"
            End If

            Dim vv1 As String
            vv1 = ""
            Dim pp11(0) As SqlParameter
            pp11(0) = New SqlParameter("@user", SqlDbType.VarChar, 50)
            pp11(0).Direction = ParameterDirection.Input
            pp11(0).Value = DEFAULTUSER
            Dim dt11 As New DataTable
            dt11 = enrcheck("sp_checkfin", pp11)
            If dt11.Rows(0)(0).ToString() = "Yes" Then
                vv1 = "Yes"
            End If

            ' Compares only the user prefix before the first "-", with the same precedence as the
            ' load handler: finance over admissions, and neither hides the items.
            If DEFAULTUSER.Split("-")(0) = "14044" Or DEFAULTUSER.Split("-")(0) = "13983" Or DEFAULTUSER.Split("-")(0) = "13097" Then
                Home.AdminToolStripMenuItem.Enabled = True
                Home.CorporateToolStripMenuItem.Enabled = True
            Else
                If vv1 = "Yes" Then
                    Home.CorporateToolStripMenuItem.Enabled = True
                    Home.AdmissionsToolStripMenuItem.Enabled = False
                    Home.FinanceToolStripMenuItem.Enabled = True
                Else
                    If vv = "Yes" Then
                        Home.CorporateToolStripMenuItem.Enabled = True
                        Home.FinanceToolStripMenuItem.Enabled = False
                        Home.AdmissionsToolStripMenuItem.Enabled = True
                    Else
                        Home.AdminToolStripMenuItem.Visible = False
                        Home.CorporateToolStripMenuItem.Visible = False
                        Home.FinanceToolStripMenuItem1.Visible = False
                    End If

                End If

            End If
            If ACTYPE = "L2A" Or ACTYPE = "L3" Then
                Home.FinanceToolStripMenuItem1.Visible = True
                Home.FinanceToolStripMenuItem1.Enabled = True
            End If
            ' InStr matches codes as substrings of SPLR. An SPLR of "UPI,SMSD" shows the UPI entry
            ' and enables SMS delivery status, while Commencements and Merge SID stay hidden. The
            ' "14044" prefix always gets UPI, the ENM items and MIS.
            If InStr(SPLR, "UPI") > 0 Or DEFAULTUSER.Split("-")(0) = "14044" Then
                Home.UPIConfirmationEntryToolStripMenuItem.Visible = True
            Else
                Home.UPIConfirmationEntryToolStripMenuItem.Visible = False
            End If
            If InStr(SPLR, "ENM") > 0 Or DEFAULTUSER.Split("-")(0) = "14044" Then
                Home.CommencementsToolStripMenuItem.Visible = True
                Home.MergeSIDToolStripMenuItem.Visible = True
            Else
                Home.CommencementsToolStripMenuItem.Visible = False
                Home.MergeSIDToolStripMenuItem.Visible = False
            End If

            If InStr(SPLR, "SMSD") > 0 Then
                Home.SMSDeliveryStatusToolStripMenuItem.Enabled = True
            Else
                Home.SMSDeliveryStatusToolStripMenuItem.Enabled = False
            End If

            ' MIS is shown for that single prefix and hidden for every other user.
            If DEFAULTUSER.Split("-")(0) = "14044" Then
                Home.MISToolStripMenuItem.Visible = True
            Else
                Home.MISToolStripMenuItem.Visible = False
            End If

        End If
    End Sub
End Class
