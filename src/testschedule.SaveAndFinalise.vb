' Builds a room grid for a test session, saves it as a numbered set, and finalises the plan
' through stored procedures, with every database call going through enrcheck and an array of
' SqlParameter. Button2 creates one empty grid row per room. btnsave first checks that no
' class-count cell is marked red. It then asks sp_getsetno for the latest set number for the date,
' centre, test name and mode, and inserts every grid row under the next number with
' sp_insertseatingplan. Button4 normalises numeric room names and calls savenow, and only if that
' succeeds runs sp_plan2 with the same four keys. All three handlers read the shared board grid,
' date and centre combos, test name and the Fresh/Enrolled checkboxes.
Imports System.Data.SqlClient
Partial Public Class testschedule
    Inherits System.Windows.Forms.Form

    Private Sub btnsave_Click(sender As System.Object, e As System.EventArgs) Handles btnsave.Click


        ' Saving needs at least one grid row, a date and a centre; if any is missing the click
        ' does nothing and shows no message.
        If board.Rows.Count >= 1 And cmbtdate.Text <> "" And cmbtest.Text <> "" Then

            ' checkvalues returns an empty string when all counts are fine, or a message such as
            ' "Error in count of class 7", so searching for "Error" decides whether to stop.
            Dim checker = checkvalues()
            If InStr(checker, "Error") > 0 Then
                MsgBox(checker.ToString)
                Exit Sub
            End If
            Dim dt As New DataTable

            Dim cmd(3) As SqlParameter
            cmd(0) = New SqlParameter("@testdate", SqlDbType.NVarChar, 20)
            cmd(0).Direction = ParameterDirection.Input
            ' The date text is parsed and reformatted as a yyyy-MM-dd string. Text that cannot be
            ' parsed as a date throws here, before any database call.
            cmd(0).Value = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")

            cmd(1) = New SqlParameter("@testcentre", SqlDbType.NVarChar, 20)
            cmd(1).Direction = ParameterDirection.Input
            ' Only the first three characters of the centre text are sent as the centre key. Text
            ' shorter than three characters throws here.
            cmd(1).Value = cmbtest.Text.ToString.Substring(0, 3)

            cmd(2) = New SqlParameter("@TestName", SqlDbType.NVarChar, 190)
            cmd(2).Direction = ParameterDirection.Input
            cmd(2).Value = cmbTestName.Text.ToString

            cmd(3) = New SqlParameter("@Mode", SqlDbType.NVarChar, 50)
            cmd(3).Direction = ParameterDirection.Input
            ' Mode comes from the two checkboxes: both ticked or both clear gives "All", only
            ' Fresh gives "Fresh", and only Enrolled gives "Enrolled". These branches cover all
            ' four combinations.
            If (chkFresh.Checked And chkEnrolled.Checked) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                cmd(3).Value = "All"
            ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
                cmd(3).Value = "Fresh"
            ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
                cmd(3).Value = "Enrolled"
            End If

            ' The first cell of the first returned row is taken as the latest set number for these
            ' four keys.
            dt = enrcheck("sp_getsetno", cmd)

            Dim setno As Integer = 0

            ' The new set number is one more than the stored one, so a returned 4 gives set 5. No
            ' rows means this is the first set, so setno becomes 1.
            If dt.Rows.Count > 0 Then
                setno = CInt(dt.Rows(0).Item(0) + 1)
            Else
                setno += 1
            End If


            Dim ctr = 0
            Dim k = 0
            ' Each grid row is inserted separately but with the same setno, so together the rows
            ' form one saved set.
            For ctr = 0 To board.Rows.Count - 1

                Dim cmd1(22) As SqlParameter
                cmd1(0) = New SqlParameter("@slno", SqlDbType.Int)
                cmd1(0).Direction = ParameterDirection.Input
                ' Grid columns map by position: 0 serial, 1 capacity, 2 room name, 3 to 11 classes
                ' 5 to 13, 12 allocated, 13 remaining, 14 pref, 15 pattern, and 16 and 17 the two
                ' omr values. Reordering grid columns would send values to the wrong parameters.
                cmd1(0).Value = Trim(board.Item(0, ctr).Value)

                cmd1(1) = New SqlParameter("@capacity", SqlDbType.Int)
                cmd1(1).Direction = ParameterDirection.Input
                ' An empty cell holds Nothing and is sent as a database NULL; any other value is
                ' trimmed to text first.
                If IsNothing(board.Item(1, ctr).Value) Then
                    cmd1(1).Value = DBNull.Value
                Else
                    cmd1(1).Value = Trim(board.Item(1, ctr).Value)
                End If

                cmd1(2) = New SqlParameter("@roomname", SqlDbType.NVarChar, 250)
                cmd1(2).Direction = ParameterDirection.Input
                If IsNothing(board.Item(2, ctr).Value) Then
                    cmd1(2).Value = DBNull.Value
                Else
                    cmd1(2).Value = Trim(board.Item(2, ctr).Value.ToString)
                End If

                ' The class parameters follow one rule: grid column j carries class j+2, so column
                ' 3 is class5 and column 11 is class13.
                cmd1(3) = New SqlParameter("@class5", SqlDbType.Int)
                cmd1(3).Direction = ParameterDirection.Input
                If IsNothing(board.Item(3, ctr).Value) Then
                    cmd1(3).Value = DBNull.Value
                Else
                    cmd1(3).Value = Trim(board.Item(3, ctr).Value)
                End If

                cmd1(4) = New SqlParameter("@class6", SqlDbType.Int)
                cmd1(4).Direction = ParameterDirection.Input
                If IsNothing(board.Item(4, ctr).Value) Then
                    cmd1(4).Value = DBNull.Value
                Else
                    cmd1(4).Value = Trim(board.Item(4, ctr).Value)
                End If

                cmd1(5) = New SqlParameter("@class7", SqlDbType.Int)
                cmd1(5).Direction = ParameterDirection.Input
                If IsNothing(board.Item(5, ctr).Value) Then
                    cmd1(5).Value = DBNull.Value
                Else
                    cmd1(5).Value = Trim(board.Item(5, ctr).Value)
                End If

                cmd1(6) = New SqlParameter("@class8", SqlDbType.Int)
                cmd1(6).Direction = ParameterDirection.Input
                If IsNothing(board.Item(6, ctr).Value) Then
                    cmd1(6).Value = DBNull.Value
                Else
                    cmd1(6).Value = Trim(board.Item(6, ctr).Value)
                End If

                cmd1(7) = New SqlParameter("@class9", SqlDbType.Int)
                cmd1(7).Direction = ParameterDirection.Input
                If IsNothing(board.Item(7, ctr).Value) Then
                    cmd1(7).Value = DBNull.Value
                Else
                    cmd1(7).Value = Trim(board.Item(7, ctr).Value)
                End If

                cmd1(8) = New SqlParameter("@class10", SqlDbType.Int)
                cmd1(8).Direction = ParameterDirection.Input
                If IsNothing(board.Item(8, ctr).Value) Then
                    cmd1(8).Value = DBNull.Value
                Else
                    cmd1(8).Value = Trim(board.Item(8, ctr).Value)
                End If

                cmd1(9) = New SqlParameter("@class11", SqlDbType.Int)
                cmd1(9).Direction = ParameterDirection.Input
                If IsNothing(board.Item(9, ctr).Value) Then
                    cmd1(9).Value = DBNull.Value
                Else
                    cmd1(9).Value = Trim(board.Item(9, ctr).Value)
                End If

                cmd1(10) = New SqlParameter("@class12", SqlDbType.Int)
                cmd1(10).Direction = ParameterDirection.Input
                If IsNothing(board.Item(10, ctr).Value) Then
                    cmd1(10).Value = DBNull.Value
                Else
                    cmd1(10).Value = Trim(board.Item(10, ctr).Value)
                End If

                cmd1(11) = New SqlParameter("@class13", SqlDbType.Int)
                cmd1(11).Direction = ParameterDirection.Input
                If IsNothing(board.Item(11, ctr).Value) Then
                    cmd1(11).Value = DBNull.Value
                Else
                    cmd1(11).Value = Trim(board.Item(11, ctr).Value)
                End If

                cmd1(12) = New SqlParameter("@allocated", SqlDbType.Int)
                cmd1(12).Direction = ParameterDirection.Input
                ' Allocated and remaining also treat a DBNull cell value as NULL, not only
                ' Nothing.
                If IsNothing(board.Item(12, ctr).Value) Or IsDBNull(board.Item(12, ctr).Value) Then
                    cmd1(12).Value = DBNull.Value
                Else
                    cmd1(12).Value = Trim(board.Item(12, ctr).Value)
                End If


                cmd1(13) = New SqlParameter("@remaining", SqlDbType.Int)
                cmd1(13).Direction = ParameterDirection.Input
                If IsNothing(board.Item(13, ctr).Value) Or IsDBNull(board.Item(13, ctr).Value) Then
                    cmd1(13).Value = DBNull.Value
                Else
                    cmd1(13).Value = Trim(board.Item(13, ctr).Value)
                End If

                cmd1(14) = New SqlParameter("@pref", SqlDbType.NVarChar, 100)
                cmd1(14).Direction = ParameterDirection.Input
                If IsNothing(board.Item(14, ctr).Value) Then
                    cmd1(14).Value = DBNull.Value
                Else
                    cmd1(14).Value = Trim(board.Item(14, ctr).Value.ToString)
                End If

                cmd1(15) = New SqlParameter("@pattern", SqlDbType.NVarChar, 100)
                cmd1(15).Direction = ParameterDirection.Input
                If IsNothing(board.Item(15, ctr).Value) Then
                    cmd1(15).Value = DBNull.Value
                Else
                    cmd1(15).Value = Trim(board.Item(15, ctr).Value.ToString)
                End If


                ' Date and centre are rebuilt for every row with the same rules as the set-number
                ' lookup. These parameters are declared with size 10.
                cmd1(16) = New SqlParameter("@testdate", SqlDbType.NVarChar, 10)
                cmd1(16).Direction = ParameterDirection.Input
                cmd1(16).Value = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")

                cmd1(17) = New SqlParameter("@testcentre", SqlDbType.NVarChar, 10)
                cmd1(17).Direction = ParameterDirection.Input
                cmd1(17).Value = Trim(cmbtest.Text).ToString.Substring(0, 3)


                ' Every row of this save carries the set number worked out before the loop.
                cmd1(18) = New SqlParameter("@setno", SqlDbType.Int)
                cmd1(18).Direction = ParameterDirection.Input
                cmd1(18).Value = setno

                cmd1(19) = New SqlParameter("@omr1", SqlDbType.NVarChar, 15)
                cmd1(19).Direction = ParameterDirection.Input
                If IsNothing(board.Item(16, ctr).Value) Then
                    cmd1(19).Value = DBNull.Value
                Else
                    cmd1(19).Value = Trim(board.Item(16, ctr).Value.ToString)
                End If


                cmd1(20) = New SqlParameter("@omr2", SqlDbType.NVarChar, 15)
                cmd1(20).Direction = ParameterDirection.Input
                If IsNothing(board.Item(17, ctr).Value) Then
                    cmd1(20).Value = DBNull.Value
                Else
                    cmd1(20).Value = Trim(board.Item(17, ctr).Value.ToString)
                End If

                cmd1(21) = New SqlParameter("@TestName", SqlDbType.NVarChar, 190)
                cmd1(21).Direction = ParameterDirection.Input
                cmd1(21).Value = cmbTestName.Text.ToString

                cmd1(22) = New SqlParameter("@Mode", SqlDbType.NVarChar, 50)
                cmd1(22).Direction = ParameterDirection.Input
                If (chkFresh.Checked And chkEnrolled.Checked) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                    cmd1(22).Value = "All"
                ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
                    cmd1(22).Value = "Fresh"
                ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
                    cmd1(22).Value = "Enrolled"
                End If

                ' If any row's insert throws, the loop stops with a message. Rows inserted before
                ' it are not removed by this method, so a partial set can remain under setno.
                Try

                    Dim dt1 As New DataTable
                    dt1 = enrcheck("sp_insertseatingplan", cmd1)
                Catch ex As Exception
                    MsgBox("Error in saving")
                    Exit Sub
                End Try

            Next
            ' "Saved." appears only after every row has been inserted without an exception.
            MsgBox("Saved.")
        End If



    End Sub
    ''' <summary>
    ''' Scans class columns 3 to 11 of every row for a red foreground and returns on the first one
    ''' found. The class number in the message is the column plus two, so a red cell in column 5
    ''' reports class 7. Returns an empty string when no cell is red.
    ''' </summary>
    Private Function checkvalues()
        Dim c = ""
        For i As Integer = 0 To board.RowCount - 1
            For j As Integer = 3 To 11
                If board.Item(j, i).Style.ForeColor = Color.Red Then
                    c = "Error in count of class " + (j + 2).ToString
                    Return c
                End If
            Next
        Next
        Return c
    End Function

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Val gives 0 for non-numeric text, so blank or non-numeric sessions are rejected along
        ' with zero or negative values. The sessions value is only checked here.
        If Val(Trim(sessions.Text)) <= 0 Then
            MsgBox("Invalid sessions")
            Exit Sub
        End If

        ' The room count must be above 0 and at most 100.
        If Val(Trim(availroom.Text)) <= 0 Or Val(Trim(availroom.Text)) > 100 Then
            MsgBox("Invalid number of rooms")
            Exit Sub
        End If

        ' Existing rows and their contents are discarded before the grid is rebuilt.
        board.Rows.Clear()
        For i As Integer = 0 To Val(Trim(availroom.Text)) - 1
            board.Rows.Add(1)
            ' Column 0 gets a 1-based serial number, which btnsave later sends as @slno.
            board.Item(0, i).Value = i + 1
        Next
        ' Rows cannot be added, deleted or reordered by the user, so the row count stays equal to
        ' the room count entered.
        board.AllowUserToAddRows = False
        board.AllowUserToDeleteRows = False
        board.AllowUserToOrderColumns = False

        board.RowHeadersVisible = False

        ' Serial, allocated, remaining and pattern columns are made read-only so the user cannot
        ' edit them.
        board.Columns(0).ReadOnly = True
        board.Columns(12).ReadOnly = True
        board.Columns(13).ReadOnly = True
        board.Columns(15).ReadOnly = True


    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

        ' Finalising needs a date and a centre; otherwise nothing happens.
        If cmbtdate.Text <> "" And cmbtest.Text <> "" Then
            For i = 0 To board.RowCount - 1
                If Not IsNothing(board.Item(2, i).Value) Then
                    ' A purely numeric room name such as 3 is rewritten as "Room 3" in the grid
                    ' before saving.
                    If IsNumeric(board.Item(2, i).Value) Then
                        board.Item(2, i).Value = "Room " + board.Item(2, i).Value.ToString
                    End If
                End If
            Next

            ' savenow's result is checked the same way as checkvalues, and any text containing
            ' "Error" stops finalising before sp_plan2 runs.
            Dim newplan = savenow()
            If InStr(newplan, "Error") > 0 Then
                MsgBox("Error  in saving.")
                Exit Sub
            End If

            ' The form is disabled while the stored procedure runs so no other button can be
            ' clicked, and it is re-enabled on both the success and the error path.
            Me.Enabled = False

            Dim dt As New DataTable

            ' The same four key parameters as in btnsave are built, so sp_plan2 works on the same
            ' date, centre, test name and mode.
            Dim cmd(3) As SqlParameter
            cmd(0) = New SqlParameter("@testdate", SqlDbType.NVarChar, 20)
            cmd(0).Direction = ParameterDirection.Input
            cmd(0).Value = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")

            cmd(1) = New SqlParameter("@testcentre", SqlDbType.NVarChar, 20)
            cmd(1).Direction = ParameterDirection.Input
            cmd(1).Value = cmbtest.Text.ToString.Substring(0, 3)

            cmd(2) = New SqlParameter("@TestName", SqlDbType.NVarChar, 190)
            cmd(2).Direction = ParameterDirection.Input
            cmd(2).Value = cmbTestName.Text.ToString

            cmd(3) = New SqlParameter("@Mode", SqlDbType.NVarChar, 50)
            cmd(3).Direction = ParameterDirection.Input
            If (chkFresh.Checked And chkEnrolled.Checked) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                cmd(3).Value = "All"
            ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
                cmd(3).Value = "Fresh"
            ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
                cmd(3).Value = "Enrolled"
            End If

            Try

                ' Any exception from sp_plan2 is reported only as "Error in saving", and the
                ' exception details are not shown.
                dt = enrcheck("sp_plan2", cmd)

                MsgBox("Finalised.")
                Me.Enabled = True
            Catch ex As Exception

                MsgBox("Error in saving")
                Me.Enabled = True
                Exit Sub
            End Try

        End If
    End Sub

End Class
