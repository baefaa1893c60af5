' Fills the board grid with the plan returned by sp_getseatingplan for the chosen test date,
' centre, test name and mode, and keeps per-row totals and the dgstatus summary grid in step with
' it. The click handler calls loadstatusdg, builds four parameters, passes them to enrcheck and
' copies each returned row into board, where source column k lands in board column k-1. As each
' cell lands, board columns 12 and 13 are recomputed for that row, and each of board columns 3 to
' 11 is summed and checked against dgstatus column c-2.
Imports System.Data.SqlClient
Partial Public Class testschedule
    Inherits System.Windows.Forms.Form

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If cmbtdate.Text <> "" And cmbtest.Text <> "" Then

            ' Runs before the copy loop, which reads dgstatus rows 0 and 1 and writes rows 2 and
            ' 3.
            loadstatusdg()

            Panel7.Visible = False
            Dim dt As New DataTable
            Dim cmd(3) As SqlParameter
            cmd(0) = New SqlParameter("@testdate", SqlDbType.NVarChar, 20)
            cmd(0).Direction = ParameterDirection.Input
            ' Convert.ToDateTime throws if the combo text is not a date; the parameter carries the
            ' date as yyyy-MM-dd text.
            cmd(0).Value = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")
            cmd(1) = New SqlParameter("@testcentre", SqlDbType.NVarChar, 20)
            cmd(1).Direction = ParameterDirection.Input
            ' Only the first three characters of the centre text are sent, and Substring throws if
            ' the text is shorter than three.
            cmd(1).Value = cmbtest.Text.ToString.Substring(0, 3)
            cmd(2) = New SqlParameter("@TestName", SqlDbType.NVarChar, 190)
            cmd(2).Direction = ParameterDirection.Input
            cmd(2).Value = cmbTestName.Text.ToString
            cmd(3) = New SqlParameter("@Mode", SqlDbType.NVarChar, 50)
            cmd(3).Direction = ParameterDirection.Input
            ' Both boxes ticked or both clear send "All", and exactly one ticked sends its own
            ' name, so all four combinations set a value.
            If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                cmd(3).Value = "All"
            ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
                cmd(3).Value = "Fresh"
            ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
                cmd(3).Value = "Enrolled"
            End If
            dt = enrcheck("sp_getseatingplan", cmd)
            If dt.Rows.Count > 0 Then
                board.Rows.Clear()
                board.Rows.Add(dt.Rows.Count)
                Dim totstrgth, enrstudk As Object
                For totstrgth = 0 To dt.Rows.Count - 1
                    ' Source column 0 and the last three columns are not copied.
                    For enrstudk = 1 To dt.Columns.Count - 4
                        ' For an empty source value, columns 15 and 16 get an empty string,
                        ' columns 2 and 4 to 12 get Nothing so Val later reads them as 0, and the
                        ' rest are copied as they are.
                        If dt.Rows(totstrgth).Item(enrstudk).ToString = "" Then
                            If enrstudk = 15 Or enrstudk = 16 Then
                                board.Item(enrstudk - 1, totstrgth).value = dt.Rows(totstrgth).Item(enrstudk).ToString
                            ElseIf (enrstudk >= 4 And enrstudk <= 12) Or enrstudk = 2 Then
                                board.Item(enrstudk - 1, totstrgth).value = Nothing
                            Else
                                board.Item(enrstudk - 1, totstrgth).value = dt.Rows(totstrgth).Item(enrstudk)
                            End If

                        Else
                            board.Item(enrstudk - 1, totstrgth).value = dt.Rows(totstrgth).Item(enrstudk)
                        End If
                        Select Case enrstudk - 1
                            Case 1, 3, 4, 5, 6, 7, 8, 9, 10, 11
                                ' Column 12 is the row total of board columns 3 to 11. Column 13
                                ' is column 1 minus that total: for example, 50 and 42 give 8,
                                ' shown green, while 0 is blue and a negative value is red.
                                board.Item(12, totstrgth).Value = Val(board.Item(3, totstrgth).Value) + Val(board.Item(4, totstrgth).Value) + Val(board.Item(5, totstrgth).Value) + Val(board.Item(6, totstrgth).Value) + Val(board.Item(7, totstrgth).Value) + Val(board.Item(8, totstrgth).Value) + Val(board.Item(9, totstrgth).Value) + Val(board.Item(10, totstrgth).Value) + Val(board.Item(11, totstrgth).Value)
                                board.Item(13, totstrgth).Value = Val(board.Item(1, totstrgth).Value) - Val(board.Item(12, totstrgth).Value)
                                If Val(board.Item(13, totstrgth).Value) > 0 Then
                                    board.Item(13, totstrgth).Style.ForeColor = Color.Green
                                ElseIf Val(board.Item(13, totstrgth).Value) = 0 Then
                                    board.Item(13, totstrgth).Style.ForeColor = Color.RoyalBlue
                                ElseIf Val(board.Item(13, totstrgth).Value) < 0 Then
                                    board.Item(13, totstrgth).Style.ForeColor = Color.Red
                                Else
                                    board.Item(13, totstrgth).Style.ForeColor = Color.Black
                                End If
                                If (enrstudk - 1 = 3 Or enrstudk - 1 = 4 Or enrstudk - 1 = 5 Or enrstudk - 1 = 6 Or enrstudk - 1 = 7 Or enrstudk - 1 = 8 Or enrstudk - 1 = 9 Or enrstudk - 1 = 10 Or enrstudk - 1 = 11) Then
                                    Dim x As Object, y As Integer
                                    y = 0
                                    ' Rows not yet copied are still empty and count as 0, so this
                                    ' is a running column total that grows as rows arrive.
                                    For x = 0 To board.Rows.Count - 1
                                        y = y + Val(board.Item((enrstudk - 1), x).Value)
                                    Next
                                    ' The limit is dgstatus row 0 minus row 1 in column c-2. For
                                    ' example, if the limit is 40 - 10 = 30 and column 3 holds 12,
                                    ' 15 and 8, the total is 27 after the second row and is
                                    ' stored. The third row makes 35, so that cell turns red and
                                    ' dgstatus row 2 keeps 27.
                                    If y <= Val(dgstatus.Item((enrstudk - 1) - 2, 0).value) - Val(dgstatus.Item((enrstudk - 1) - 2, 1).value) Then
                                        dgstatus.Item((enrstudk - 1) - 2, 2).Value = y
                                        For x = 0 To board.Rows.Count - 1
                                            board.Item((enrstudk - 1), x).Style.ForeColor = Color.Black
                                        Next
                                    Else
                                        board.Item((enrstudk - 1), totstrgth).Style.ForeColor = Color.Red
                                    End If
                                    ' Column 10 of dgstatus row 2 is the sum of its columns 1 to
                                    ' 9. Row 3 is then rebuilt for every column from 1 as row 0
                                    ' minus rows 1 and 2.
                                    dgstatus.Item(10, 2).Value = Val(dgstatus.Item(1, 2).Value) + Val(dgstatus.Item(2, 2).Value) + Val(dgstatus.Item(3, 2).Value) + Val(dgstatus.Item(4, 2).Value) + Val(dgstatus.Item(5, 2).Value) + Val(dgstatus.Item(6, 2).Value) + Val(dgstatus.Item(7, 2).Value) + Val(dgstatus.Item(8, 2).Value) + Val(dgstatus.Item(9, 2).Value)
                                    For x = 1 To dgstatus.Columns.Count - 1

                                        dgstatus.Item(x, 3).Value = Val(dgstatus.Item(x, 0).Value) - (Val(dgstatus.Item(x, 1).Value) + Val(dgstatus.Item(x, 2).Value))

                                    Next

                                End If
                        End Select
                    Next
                Next
                For totstrgth = 0 To board.Rows.Count - 1
                    For enrstudk = 0 To board.Columns.Count - 1
                        If IsDBNull(board.Item(enrstudk, totstrgth).value) Then
                        End If
                    Next
                Next
                ' Column 12 is computed above, and column 15 holds source column 16.
                board.Columns(12).ReadOnly = True
                board.Columns(15).ReadOnly = True
                MsgBox("Retrieved.")
            Else
                MsgBox("There is nothing to retrieve.")
            End If
        Else
            MsgBox("Please select testdate and testcentre to proceed.")
        End If
    End Sub
End Class
