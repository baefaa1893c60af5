''' <summary>
''' Warns the user about sending seating SMS messages and offers actions tied to the test date and
''' test centre currently held on the viewrepl form. btnp runs the "sp_seatsms1" procedure and
''' Button3 runs "sp_fillseatingsms", each through enrcheck3 with the same three parameters. Both do
''' nothing unless the date and centre are non-empty. Button1 replaces the contents of Home.Panel7
''' with the testschedule form, and Button2 closes this form.
''' </summary>
Public Class scheduleSMS

    ''' <summary>
    ''' Sizes cp to half the width and height of the first screen in Screen.AllScreens. CInt rounds
    ''' halves to even, so a width of 1365 gives 682 and 1366 gives 683.
    ''' </summary>
    Private Sub adjustscreen()
        Dim screens() As Screen = Screen.AllScreens
        Dim h As Integer
        Dim w As Integer
        h = screens(0).Bounds.Height
        w = screens(0).Bounds.Width
        cp.Height = CInt(h / 2)
        cp.Width = CInt(w / 2)
        Label2.Height = 300
    End Sub

    Private Sub scheduleSMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustscreen()
        ' Builds six paragraphs separated by blank lines, ending with the three send slots
        ' mentioned to the user.
        Label2.Text = "   You are trying to send the SMS to the student/Parent." & vbCrLf + vbCrLf & "   Please note that any wrong message will create problems at test conductance / will create a damage to the goodwill of SOLRENOR." & vbCrLf + vbCrLf & "    Try this option only when you are 100% sure about the seating plan made." & vbCrLf + vbCrLf & "     Once you sent SMS then further changes will not be possible." & vbCrLf + vbCrLf + "      If you agree this and want to send SMS now press Schedule SMS." & vbCrLf + vbCrLf + "      Seating SMS will be sent in any one of available 3 schedules, previous day (of test date) 3PM, 9 PM and on tesdate 6 AM"
        Label2.TextAlign = ContentAlignment.MiddleLeft
    End Sub

    Private Sub btnp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnp.Click
        ' If either value is empty, the click does nothing and shows no message.
        If My.Forms.viewrepl.current_testdate <> "" And My.Forms.viewrepl.current_testcentre <> "" Then
            Dim dtfill As New DataTable
            ' A bound of 2 gives three slots, for date, centre and user.
            Dim param(2) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@testdate", SqlDbType.NVarChar, 20)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = My.Forms.viewrepl.current_testdate
            param(1) = New SqlClient.SqlParameter("@testcentre", SqlDbType.NVarChar, 20)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = My.Forms.viewrepl.current_testcentre
            param(2) = New SqlClient.SqlParameter("@user", SqlDbType.NVarChar, 50)
            param(2).Direction = ParameterDirection.Input
            param(2).Value = DEFAULTUSER
            Try
                ' The returned table is not read, so "SMS sent." appears whenever the call raises
                ' no exception.
                dtfill = enrcheck3("sp_seatsms1", param)
                MsgBox("SMS sent.")
            Catch ex As Exception
                MsgBox("Error in Sending SMS. " & ex.ToString)
            End Try
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Disposes the panel's current child; when the panel is empty, Controls(0) throws and
            ' the empty Catch ignores it.
            Home.Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        ' A Form must have TopLevel set to False before it can be added to another control's
        ' Controls collection.
        testschedule.TopLevel = False
        Home.Panel7.Controls.Clear()
        Home.Panel7.Controls.Add(testschedule)

        testschedule.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        testschedule.Dock = DockStyle.Fill
        testschedule.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If My.Forms.viewrepl.current_testdate <> "" And My.Forms.viewrepl.current_testcentre <> "" Then
            Dim dtfill As New DataTable
            Dim param(2) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@testdate", SqlDbType.NVarChar, 20)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = My.Forms.viewrepl.current_testdate
            param(1) = New SqlClient.SqlParameter("@testcentre", SqlDbType.NVarChar, 20)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = My.Forms.viewrepl.current_testcentre
            param(2) = New SqlClient.SqlParameter("@user", SqlDbType.NVarChar, 50)
            param(2).Direction = ParameterDirection.Input
            param(2).Value = DEFAULTUSER
            Try
                dtfill = enrcheck3("sp_fillseatingsms", param)
                ' The first cell of the first row is shown in Label5, and an empty result is
                ' reported as a scheduling failure.
                If dtfill.Rows.Count > 0 Then
                    Label5.Text = dtfill.Rows(0).Item(0).ToString
                Else
                    MsgBox("Error in Scheduling. Please try again.")
                End If

            Catch ex As Exception
                MsgBox("Error in Sending SMS. " & ex.ToString)
            End Try
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
