' Handles the home form's registration menu clicks. Most handlers swap the work area the same way:
' dispose the first control in Panel7, clear the panel, then embed a shared form instance there as
' a docked, fixed-border child and show it. The hall-ticket reprint handler asks for a
' registration number and checks it with CheckHallTicket and a stored procedure. It then hands
' printing to hallclass, but only when hallclass.reldate equals htreldate. The approval handler
' builds two panes inside Eform1's split container, and GetCentre fills CENTRES from a login
' stored procedure.
Imports System.Data.SqlClient
Imports System.IO
Imports hallticket
Partial Public Class Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Printing goes ahead only when CheckHallTicket returns "Exists" or "Available", or a text
    ''' containing "SUCCESS". Any other result is shown to the user at the bottom of this handler.
    ''' </summary>
    Private Sub PrintHallticketToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintHallticketToolStripMenuItem.Click
        ' REPRINT HALL TICKET NO

        Dim x As String
        Dim result As String = "NA"
        ' InputBox returns an empty string when the user cancels. CheckHallTicket still runs on
        ' that value, but the blank check below keeps it from reaching the database.
        x = InputBox("Please Enter the Registration Number", "REPRINT HALL TICKET NO")
        Dim sesid As String = ""
        result = CheckHallTicket(x)

        If result = "Exists" Or result = "Available" Or result.ToString().Contains("SUCCESS") Then

            If Not Trim(x) = "" Then
                Dim param(0) As SqlParameter
                param(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = Trim(x)
                Dim dt As New DataTable
                ' enrcheck runs sp_getemailstat for the trimmed number, and only the first cell of
                ' the first row is read. An empty table ends the handler with no message.
                dt = enrcheck("sp_getemailstat", param)
                If dt.Rows.Count > 0 Then
                    ' The comparison is exact and case-sensitive. Any other value, including a
                    ' null cell whose ToString is empty, counts as "No".
                    If dt.Rows(0)(0).ToString() = "Yes" Then
                        sesid = "Yes"
                    Else
                        sesid = "No"
                    End If
                    ' The two characters at zero-based positions 4 and 5 of the trimmed number
                    ' pick the branch. For example, "ABCD02XY" yields "02".
                    If Trim(x).Substring(4, 2) = "02" Then
                        ' Both email statuses lead to the same printhallN call, so sesid only
                        ' decides which block runs.
                        If sesid = "Yes" Then
                            Try
                                ' reldate is compared as a Shared member before any instance
                                ' exists. A mismatch with htreldate stops with a message, so
                                ' printhallN is never called in that case.
                                If hallclass.reldate = htreldate Then
                                    Dim cp As New hallclass()
                                    ' All printing is done by hallclass from the trimmed
                                    ' registration number. This handler only decides whether to
                                    ' call it.
                                    cp.printhallN(Trim(x))
                                Else
                                    MsgBox("Invalid Hallticket DLL")
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                ' The full exception text, including its stack trace, is appended
                                ' to the message, and the handler exits without printing.
                                MsgBox("Support file error open a ticket with code HT-1 in Sovereign with screenshot and description of issue" + ex.ToString())
                                Exit Sub
                            End Try
                        Else
                            Try
                                If hallclass.reldate = htreldate Then
                                    Dim cp As New hallclass()
                                    cp.printhallN(Trim(x))
                                Else
                                    MsgBox("Invalid Hallticket DLL")
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                MsgBox("Support file error open a ticket with code HT-1 in Sovereign with screenshot and description of issue" + ex.ToString())
                                Exit Sub
                            End Try
                        End If
                    Else
                        ' Numbers with a code other than "02" print only when the user id in DEFAULTUSER
                        ' (before the "-") is one of these. Any other user gets no ticket and
                        ' no message.
                        If DEFAULTUSER.Split("-")(0) = "14044" Or DEFAULTUSER.Split("-")(0) = "13983" Then
                            ' For the listed users, code "04" is split by email status and every
                            ' other code falls to the Else block. All three paths make the same
                            ' guarded printhallN call.
                            If sesid = "Yes" And Trim(x).Substring(4, 2) = "04" Then
                                Try
                                    If hallclass.reldate = htreldate Then
                                        Dim cp As New hallclass()
                                        cp.printhallN(Trim(x))
                                    Else
                                        MsgBox("Invalid Hallticket DLL")
                                        Exit Sub
                                    End If
                                Catch ex As Exception
                                    MsgBox("Support file error open a ticket with code HT-1 in Sovereign with screenshot and description of issue" + ex.ToString())
                                    Exit Sub
                                End Try
                            ElseIf sesid = "No" And Trim(x).Substring(4, 2) = "04" Then
                                Try
                                    If hallclass.reldate = htreldate Then
                                        Dim cp As New hallclass()
                                        cp.printhallN(Trim(x))
                                    Else
                                        MsgBox("Invalid Hallticket DLL")
                                        Exit Sub
                                    End If
                                Catch ex As Exception
                                    MsgBox("Support file error open a ticket with code HT-1 in Sovereign with screenshot and description of issue" + ex.ToString())
                                    Exit Sub
                                End Try
                            Else
                                Try
                                    If hallclass.reldate = htreldate Then
                                        Dim cp As New hallclass()
                                        cp.printhallN(Trim(x))
                                    Else
                                        MsgBox("Invalid Hallticket DLL")
                                        Exit Sub
                                    End If
                                Catch ex As Exception
                                    MsgBox("Support file error open a ticket with code HT-1 in Sovereign with screenshot and description of issue" + ex.ToString())
                                    Exit Sub
                                End Try
                            End If

                        End If
                    End If
                End If
            End If
        Else
            ' The raw CheckHallTicket result is shown here, including values other than the three
            ' accepted above.
            MsgBox("Unable to print hallticket - " & result)

        End If
    End Sub

    ''' <summary>
    ''' Sets current_screen to "Enrollment" before embedding the shared Eform1. The approval handler
    ''' sets the same variable to "Approval" for the same form.
    ''' </summary>
    Private Sub NewToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem1.Click
        Try
            ' If the panel is empty, Controls(0) throws and the empty Catch swallows it, so the
            ' first screen opened still works. Every screen handler below repeats this pattern.
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        current_screen = "Enrollment"
        ' A Form must have TopLevel set to False before it can be added to another control's
        ' Controls; otherwise Add throws.
        Eform1.TopLevel = False
        ' Clear only detaches the remaining controls and does not dispose them. Only the control
        ' at index 0 was disposed above.
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Eform1)
        Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Eform1.Dock = DockStyle.Fill
        Eform1.Show()
    End Sub

    ''' <summary>
    ''' Embeds Eform1 as the enrollment handler does, then runs the clearpanel calls. After that it
    ''' sizes Eform1 and fills both halves of its split container with new approval panes.
    ''' </summary>
    Private Sub ManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManagerToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        Eform1.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Eform1)
        Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Eform1.Dock = DockStyle.Fill
        Eform1.Show()
        ' These calls run after Eform1 is shown and before the new enrapp and enrapp1 panes are
        ' added.
        clearpanel11()
        clearpanel12()

        clearpanel21()
        clearpanel22()
        current_screen = "Approval"


        Dim narray() As Screen
        narray = Screen.AllScreens
        Dim intWidth As Integer
        ' The width is taken from the first entry in Screen.AllScreens, not from the screen
        ' showing this form.
        intWidth = narray(0).Bounds.Width
        Dim intHeight As Integer
        intHeight = narray(0).Bounds.Height
        With Eform1
            .Panel7.Width = intWidth
            ' The "/" operator gives a Double that is implicitly rounded to Integer. A width of
            ' 1920 gives 1536, and 1366 gives 1092.8, which rounds to 1093.
            .SplitContainer1.SplitterDistance = intWidth * 4 / 5
        End With
        ' A new enrapp is created on every click, unlike the shared default instances the other
        ' handlers reuse.
        Dim enr As New enrapp
        enr.TopLevel = False
        Eform1.SplitContainer1.Panel1.Controls.Add(enr)
        enr.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        enr.Dock = DockStyle.Fill
        Eform1.ltitle.Text = "Enrollment Approval Screen"

        Dim enr1 As New enrapp1
        enr1.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(enr1)
        enr1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        enr1.Dock = DockStyle.Fill
        ' If either pane fails to show, the exception is swallowed and the screen stays as it was
        ' built.
        Try
            enr.Show()
            enr1.Show()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        RegCount.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(RegCount)
        RegCount.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        RegCount.Dock = DockStyle.Fill
        RegCount.Show()
    End Sub
    ''' <summary>
    ''' Calls the nav_login stored procedure with the text in the login form's username and password
    ''' boxes. The first cell of the first row is either the centre list, stored in CENTRES, or a
    ''' message starting with "Error:".
    ''' </summary>
    Private Sub GetCentre()
        Dim dt As New DataTable
        Dim sqlcmd As New SqlCommand
        Dim con As New SqlConnection

        Dim dataadapt As New SqlDataAdapter
        con = New SqlConnection(CN2)

        sqlcmd = New SqlCommand("nav_login", con)
        sqlcmd.CommandType = CommandType.StoredProcedure
        ' Values are read from the login form's default instance, so its text boxes must still
        ' hold what the user typed when this runs.
        sqlcmd.Parameters.AddWithValue("@user", login.t_username.Text)


        sqlcmd.Parameters.AddWithValue("@pass", login.t_password.Text)
        Try

            con.Open()
            dataadapt = New SqlDataAdapter(sqlcmd)
            dataadapt.Fill(dt)

            ' If no row comes back, the user sees a generic message and CENTRES keeps its previous
            ' value.
            If dt.Rows.Count() = 0 Then

                MsgBox("Error in retrieving Data.")
                Exit Sub
            End If
            ' InStr finds the marker anywhere in the text, and Replace removes every occurrence.
            ' For example, "Error:Invalid user" is shown as "Invalid user".
            If InStr(dt.Rows(0).Item(0).ToString(), "Error:") > 0 Then
                MsgBox(Replace(dt.Rows(0).Item(0).ToString(), "Error:", ""))
                Exit Sub
            End If
            CENTRES = dt.Rows(0).Item(0).ToString()
            ' Exit Sub inside the Try still runs the Finally block, so the connection is closed
            ' and disposed on every path, including exceptions.
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString())

        Finally
            con.Close()
            con.Dispose()
            sqlcmd.Dispose()
        End Try
        Exit Sub

    End Sub
    ''' <summary>
    ''' The outer Try catches any failure while embedding or showing RegCollection, not only report
    ''' errors, and shows the same installation message.
    ''' </summary>
    Private Sub CollectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollectionToolStripMenuItem.Click
        Try
            Try
                Panel7.Controls(0).Dispose()
            Catch ex As Exception

            End Try

            RegCollection.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(RegCollection)
            RegCollection.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            RegCollection.Dock = DockStyle.Fill
            RegCollection.Show()

        Catch ex As Exception
            MsgBox("Report Error / Not Installed. Please Install correct verion of Crystral Report from http://downloads.example/CRpt/Creport_32.rar")
        End Try
    End Sub

    Private Sub StatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        ' The status menu opens the NEFTModification screen.
        NEFTModification.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(NEFTModification)
        NEFTModification.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        NEFTModification.Dock = DockStyle.Fill
        NEFTModification.Show()
    End Sub

    Private Sub NameChangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameChangeToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        Admin.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Admin)
        Admin.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Admin.Dock = DockStyle.Fill
        ' The shared Admin form is reused for this menu, and its heading is set to "Name Change"
        ' after it is added to the panel but before it is shown.
        Admin.Label1.Text = "Name Change"
        Admin.Show()
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if other code attaches it to an event.
    ''' </summary>
    Private Sub NameChangeToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        NameChange.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(NameChange)
        NameChange.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        NameChange.Dock = DockStyle.Fill
        NameChange.Show()
    End Sub

    Private Sub DepositSlipToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepositSlipToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        DepositSlip.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(DepositSlip)
        DepositSlip.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        DepositSlip.Dock = DockStyle.Fill
        DepositSlip.Show()
    End Sub
    ''' <summary>
    ''' This Followups item opens regfollow, while the second Followups item below opens NEFTfollow.
    ''' </summary>
    Private Sub FollowupsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FollowupsToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        regfollow.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(regfollow)
        regfollow.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        regfollow.Dock = DockStyle.Fill
        regfollow.Show()
    End Sub

    ''' <summary>
    ''' This handler follows the same embed pattern with the NEFTfollow form.
    ''' </summary>
    Private Sub FollowupsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FollowupsToolStripMenuItem1.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        NEFTfollow.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(NEFTfollow)
        NEFTfollow.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        NEFTfollow.Dock = DockStyle.Fill
        NEFTfollow.Show()

    End Sub

    ''' <summary>
    ''' This handler embeds the ChkRegSchedule form in the same way.
    ''' </summary>
    Private Sub CheckScheduleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckScheduleToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        ChkRegSchedule.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ChkRegSchedule)
        ChkRegSchedule.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ChkRegSchedule.Dock = DockStyle.Fill
        ChkRegSchedule.Show()
    End Sub

    ''' <summary>
    ''' This handler embeds the feecalc form in the same way.
    ''' </summary>
    Private Sub FeecalculatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeecalculatorToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        feecalc.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(feecalc)
        feecalc.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        feecalc.Dock = DockStyle.Fill
        feecalc.Show()

    End Sub

    Private Sub RegistrationDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrationDataToolStripMenuItem.Click
        ' Access is granted when SPLR contains "XED" or "XAO" anywhere, compared case-sensitively.
        ' For example, "ABXED" passes. The check runs before the current screen is disposed, so a
        ' refused user keeps the screen they had.
        If InStr(SPLR, "XED") > 0 Or InStr(SPLR, "XAO") > 0 Then
            Try
                Panel7.Controls(0).Dispose()
            Catch ex As Exception

            End Try
            exportreg.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(exportreg)
            exportreg.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            exportreg.Dock = DockStyle.Fill
            exportreg.Show()
        Else
            MsgBox("Sorry! You are no authorised to access this option, please request your centre head for rights.")
            Exit Sub
        End If


    End Sub

    Private Sub EApplicationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EApplicationToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        ' Any failure in embedding eApplication is swallowed silently. Because the panel was
        ' already cleared, it may be left empty.
        Try
            eApplication.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(eApplication)
            eApplication.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            eApplication.Dock = DockStyle.Fill
            eApplication.Show()
        Catch ex As Exception

        End Try

    End Sub

End Class
