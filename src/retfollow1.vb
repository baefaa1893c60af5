' Provides a form for browsing, one record at a time, the rows of the shared table interdt, and
' for acting on the shown record through stored procedures run by enrcheck. The load handler
' points dtx at interdt and shows row 0. The four navigation handlers move currentcount within
' 0..totcount and redraw through loaddetails. The action buttons take their keys from the controls
' that loaddetails filled: lstat as the instrument id for follow-ups, and teno for the blacklist
' status.
Imports System.Data.SqlClient
Public Class retfollow1
    Dim dtx As DataTable
    ''' <summary>
    ''' Both counters are Integer, so they can hold the last row index of any table loaded
    ''' here.
    ''' </summary>
    Dim totcount, currentcount As Integer
    Private Sub retfollow1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If interdt.Rows.Count > 0 Then
            ' dtx refers to interdt rather than a copy made here, so every later read sees that
            ' table. If interdt is empty, nothing is loaded and the buttons are not enabled by
            ' this handler.
            dtx = interdt
            ' totcount is the last row index, not the row count. For example, 5 rows gives
            ' totcount 4, and the labels show totcount + 1.
            totcount = dtx.Rows.Count - 1
            currentcount = 0
            Lcurrent.Text = "Records 1 / " & dtx.Rows.Count.ToString
            loaddetails(0)
            B_first.Enabled = True
            B_previous.Enabled = True
            B_next.Enabled = True
            B_last.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' cr is used directly as a row index. Each text box is cleared first, then filled by column
    ''' position, so the table must have at least 15 columns in this fixed order. Column 5 goes to
    ''' lstat, which later identifies the instrument for follow-ups.
    ''' </summary>
    Private Sub loaddetails(ByVal cr As Object)
        teno.Text = "" : tname.Text = "" : tfather.Text = "" : tmobile.Text = "" : tmail.Text = "" : tcategory.Text = ""
        tinsno.Text = "" : tdated.Text = "" : tbank.Text = "" : tamt.Text = "" : tdepdate.Text = "" : treason.Text = "" : tfollow.Text = "" : lstat.Text = ""
        teno.Text = dtx.Rows(cr).Item(0).ToString
        tname.Text = dtx.Rows(cr).Item(1).ToString
        tfather.Text = dtx.Rows(cr).Item(2).ToString
        tmobile.Text = dtx.Rows(cr).Item(3).ToString
        tmail.Text = dtx.Rows(cr).Item(4).ToString
        tcategory.Text = dtx.Rows(cr).Item(11).ToString
        tinsno.Text = dtx.Rows(cr).Item(7).ToString
        tdated.Text = dtx.Rows(cr).Item(8).ToString
        tbank.Text = dtx.Rows(cr).Item(9).ToString
        tamt.Text = dtx.Rows(cr).Item(10).ToString
        tdepdate.Text = dtx.Rows(cr).Item(12).ToString
        treason.Text = dtx.Rows(cr).Item(13).ToString
        tfollow.Text = dtx.Rows(cr).Item(14).ToString
        lstat.Text = dtx.Rows(cr).Item(5).ToString
    End Sub
    Private Sub B_first_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_first.Click
        ' With a single row, totcount is 0, so this does nothing and gives no message, unlike the
        ' other buttons.
        If totcount > 0 Then
            currentcount = 0
            loaddetails(currentcount)
            Lcurrent.Text = "Records " & currentcount + 1 & " / " & totcount + 1
        End If
    End Sub
    Private Sub B_previous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_previous.Click
        ' At the first row (currentcount 0), the index is left alone and the user is told the move
        ' is not possible.
        If currentcount > 0 Then
            currentcount -= 1
            loaddetails(currentcount)
            Lcurrent.Text = "Records " & currentcount + 1 & " / " & totcount + 1
        Else
            MsgBox("Not possible")
        End If
    End Sub
    Private Sub B_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_next.Click
        ' The index stops at totcount. With 3 rows (totcount 2), moving from index 2 is refused,
        ' and the label last read "Records 3 / 3".
        If currentcount >= 0 And currentcount < totcount Then
            currentcount += 1
            loaddetails(currentcount)
            Lcurrent.Text = "Records " & currentcount + 1 & " / " & totcount + 1
        Else
            MsgBox("Not possible")
        End If
    End Sub
    Private Sub B_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_last.Click
        ' A single-row table (totcount 0) shows "Not possible" here, even though index 0 is
        ' already the last row.
        If totcount > 0 Then
            currentcount = totcount
            loaddetails(currentcount)
            Lcurrent.Text = "Records " & currentcount + 1 & " / " & totcount + 1
        Else
            MsgBox("Not possible")
        End If
    End Sub
    ''' <summary>
    ''' Records a manual follow-up for the instrument in lstat. It asks for a remark, then a mode. A
    ''' blank answer to either, or Cancel (which InputBox returns as an empty string), ends the
    ''' handler without calling the database.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strr, strmode As String
        strr = InputBox("Please enter the remark", "Followup Reamrk")
        If Trim(strr) <> "" Then
            strmode = InputBox("Please enter the mode of communication", "Followup Mode")
            If Trim(strmode) <> "" Then
                Dim param(3) As SqlParameter
                param(0) = New SqlParameter
                param(0) = New SqlParameter("@instrumentid", SqlDbType.NVarChar, 200)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = lstat.Text
                param(1) = New SqlParameter
                param(1) = New SqlParameter("@fmode", SqlDbType.NVarChar, 100)
                param(1).Direction = ParameterDirection.Input
                param(1).Value = strmode
                param(2) = New SqlParameter
                param(2) = New SqlParameter("@fremark", SqlDbType.NVarChar, 500)
                param(2).Direction = ParameterDirection.Input
                param(2).Value = strr
                param(3) = New SqlParameter
                param(3) = New SqlParameter("@fby", SqlDbType.NVarChar, 50)
                param(3).Direction = ParameterDirection.Input
                param(3).Value = DEFAULTUSER

                Dim dt As New DataTable
                ' enrcheck returns a table. Only a first cell that contains "Error" is shown to
                ' the user, so success and an empty result both pass silently.
                dt = enrcheck("sp_inserfollowup", param)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dt.Rows(0).Item(0).ToString)
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub lstat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstat.Click

    End Sub

    ''' <summary>
    ''' Toggles blacklist status for the enrolment number in teno. It first calls sp_blacklist with
    ''' stat "Q" to read the current state. Depending on the text returned, it then calls
    ''' sp_blacklist again with "B" to blacklist or "R" to revert.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim paramx(2) As SqlParameter
        paramx(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        paramx(0).Direction = ParameterDirection.Input
        paramx(0).Value = teno.Text
        paramx(1) = New SqlParameter("@stat", SqlDbType.NVarChar, 25)
        paramx(1).Direction = ParameterDirection.Input
        paramx(1).Value = "Q"
        paramx(2) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
        paramx(2).Direction = ParameterDirection.Input
        paramx(2).Value = DEFAULTUSER
        Dim dtn As DataTable
        dtn = enrcheck("sp_blacklist", paramx)
        ' An empty result from the status query ends the handler with no message.
        If dtn.Rows.Count > 0 Then
            If dtn.Rows(0).Item(0).ToString = "Not Blacklisted" Then
                Dim strans As String
                strans = InputBox("The student is not blacklisted, Do you want to Blacklist?", "Black list Status")
                ' Only an answer of "yes", in any case and with surrounding spaces, goes ahead.
                ' Any other answer, including Cancel, leaves the status unchanged.
                If UCase(Trim(strans)) = "YES" Then
                    Dim param(2) As SqlParameter
                    param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = teno.Text
                    param(1) = New SqlParameter("@stat", SqlDbType.NVarChar, 25)
                    param(1).Direction = ParameterDirection.Input
                    param(1).Value = "B"
                    param(2) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
                    param(2).Direction = ParameterDirection.Input
                    param(2).Value = DEFAULTUSER
                    Dim dt As DataTable
                    ' Only this change call is inside Try. Any exception becomes a generic retry
                    ' message, and success is reported as soon as enrcheck returns.
                    Try
                        dt = enrcheck("sp_blacklist", param)
                        MsgBox("Successfully Blacklisted")
                    Catch ex As Exception
                        MsgBox("Error! Please try again")
                        Exit Sub
                    End Try
                Else
                    Exit Sub
                End If
            ElseIf dtn.Rows(0).Item(0).ToString = "Already Blacklisted" Then
                Dim strans As String
                strans = InputBox("The student had ALREADY been blacklisted, would you like to whitelist (now)?", "Black list Status")
                If UCase(Trim(strans)) = "YES" Then
                    Dim param(2) As SqlParameter
                    param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = teno.Text
                    param(1) = New SqlParameter("@stat", SqlDbType.NVarChar, 25)
                    param(1).Direction = ParameterDirection.Input
                    param(1).Value = "R"
                    param(2) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
                    param(2).Direction = ParameterDirection.Input
                    param(2).Value = DEFAULTUSER
                    Dim dt As DataTable
                    Try
                        dt = enrcheck("sp_blacklist", param)
                        MsgBox("Successfully Reverted from Blacklist")
                    Catch ex As Exception
                        MsgBox("Error! Please try again")
                        Exit Sub
                    End Try
                Else
                    Exit Sub
                End If
            Else
                MsgBox("Unknown Status")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Marks the instrument in lstat as needing no more follow-up, with no prompts. It sends the
    ''' fixed mode "D" and a remark built from DEFAULTUSER, for example "NF by " followed by the
    ''' user name.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim param(3) As SqlParameter
        param(0) = New SqlParameter
        param(0) = New SqlParameter("@instrumentid", SqlDbType.NVarChar, 200)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = lstat.Text
        param(1) = New SqlParameter
        param(1) = New SqlParameter("@fmode", SqlDbType.NVarChar, 100)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = "D"
        param(2) = New SqlParameter
        param(2) = New SqlParameter("@fremark", SqlDbType.NVarChar, 500)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = "NF by " & DEFAULTUSER
        param(3) = New SqlParameter
        param(3) = New SqlParameter("@fby", SqlDbType.NVarChar, 50)
        param(3).Direction = ParameterDirection.Input
        param(3).Value = DEFAULTUSER

        Dim dt As New DataTable
        ' The same "Error" substring check as the manual follow-up decides whether the user sees
        ' the returned message.
        dt = enrcheck("[sp_insernomorefollowup]", param)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
            End If
        End If
    End Sub
End Class
