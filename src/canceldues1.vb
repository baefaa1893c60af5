''' <summary>
''' Loads rows for the current enrolment number (current_eno) into dgschol1 from one of three stored
''' procedures, chosen by cancelD, and shows the row count and an amount total. In modes "M" and "R"
''' a checkbox column is put in front of the grid, and findsum re-totals the ticked rows whenever a
''' cell is clicked or edited; mode "S" is read-only, totals every row and hides Button2. Button2
''' needs a reason in cmbreason. It sums the ticked amounts in dg1 and dg, then makes a fixed
''' sequence of stored-procedure calls through enrcheck: sp_canceldues2, one sp_canceldues3 per
''' ticked dg1 row, sp_canceldues5, then one sp_canceldues6 per ticked dg row. The remark prefix and
''' flag value depend on whether the two sums agree to within a band of ten.
''' </summary>
Public Class canceldues1

    ''' <summary>
    ''' Rebuilds the grid each time the form loads, so the checkbox column and totals always match
    ''' the procedure chosen for the current cancelD value.
    ''' </summary>
    Private Sub canceldues1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Drops columns and rows left from any earlier binding, so the checkbox column added below
        ' is the only unbound column and sits at index 0.
        dgschol1.Columns.Clear()
        dgschol1.Rows.Clear()
        lstat1.Text = ""


        Dim dt As New DataTable
        ' One input parameter, @eno, carries current_eno and is shared by whichever procedure the
        ' mode selects.
        Dim param(0 To 0) As SqlClient.SqlParameter

        param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_eno


        ' "M" and "R" differ only in the procedure called; both make the grid selectable. "S"
        ' shows a total of every row instead. Any other value leaves dt as the empty table created
        ' above.
        If cancelD = "M" Then
            dt = enrcheck("sp_canceldues1", param)
            dgschol1.DataSource = dt
            Dim chk As New DataGridViewCheckBoxColumn
            chk.Name = "c11"
            chk.HeaderText = "Check"
            chk.Width = 25
            ' Inserting at index 0 moves every bound column one place right. This is why findsum
            ' reads the check at column 0 and the amount at column 9, which was bound column 8
            ' before the insert.
            dgschol1.Columns.Insert(0, chk)
        ElseIf cancelD = "R" Then
            dt = enrcheck("sp_canceldues8", param)
            dgschol1.DataSource = dt
            Dim chk As New DataGridViewCheckBoxColumn
            chk.Name = "c11"
            chk.HeaderText = "Check"
            chk.Width = 25
            dgschol1.Columns.Insert(0, chk)
        ElseIf cancelD = "S" Then
            ' No checkbox column is added here, so findsumall reads the amount straight from
            ' column 8. The grid is disabled and Button2 is hidden, which leaves this mode with no
            ' way to submit anything.
            dt = enrcheck("sp_canceldues12", param)
            dgschol1.DataSource = dt
            findsumall()
            dgschol1.Enabled = False
            Button2.Visible = False
        End If


        ' With no matching mode, dt has no rows and the label reads "Total rows 0".
        lstat1.Text = "Total rows " & dt.Rows().Count().ToString()
    End Sub


    ''' <summary>
    ''' Clicking a cell's content, such as the checkbox, recomputes the selected total at once.
    ''' </summary>
    Private Sub dgschol1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellContentClick
        findsum()
    End Sub

    ''' <summary>
    ''' Totals column 9 over the rows whose column-0 checkbox equals True and writes the result to
    ''' lstat2. Only the "M" and "R" layouts have that checkbox column.
    ''' </summary>
    Private Sub findsum()
        Dim sum As Integer = 0
        Dim i As Integer

        lstat2.Text = ""

        ' Visits every grid row, so a row with an empty or Nothing amount is skipped rather than
        ' raising an error.
        For i = 0 To dgschol1.RowCount - 1
            If dgschol1.Item(0, i).Value = True Then
                If dgschol1.Item(9, i).Value <> Nothing Then
                    If dgschol1.Item(9, i).Value.ToString() <> "" Then
                        ' Val reads the leading numeric part of the text, so "250" adds 250,
                        ' "250abc" also adds 250 and "abc" adds 0. Because sum is an Integer, a
                        ' fractional result is rounded when it is stored back.
                        sum = sum + Val(dgschol1.Item(9, i).Value.ToString())
                    End If
                End If
            End If
        Next

        lstat2.Text = "Total Amount " & sum.ToString()

    End Sub


    ''' <summary>
    ''' Totals column 8 over every row, with no checkbox test, for the read-only "S" layout, and
    ''' writes the result to lstat2.
    ''' </summary>
    Private Sub findsumall()
        Dim sum As Integer = 0
        Dim i As Integer

        lstat2.Text = ""

        For i = 0 To dgschol1.RowCount - 1
            If dgschol1.Item(8, i).Value <> Nothing Then
                If dgschol1.Item(8, i).Value.ToString() <> "" Then
                    sum = sum + Val(dgschol1.Item(8, i).Value.ToString())
                End If
            End If
        Next

        lstat2.Text = "Total Amount " & sum.ToString()

    End Sub

    ''' <summary>
    ''' After an edit is committed, the selected total is recomputed so lstat2 follows the final
    ''' cell value.
    ''' </summary>
    Private Sub dgschol1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellEndEdit
        findsum()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' A reason is required because its text becomes part of the @reqremark sent with every
        ' row.
        If cmbreason.Text = "" Then
            MsgBox("Please select the reason for cancellation")
            Exit Sub
        End If

        ' Refreshes the lstat2 total for dgschol1; the sums that decide the branch below come from
        ' dg1 and dg instead.
        findsum()
        Dim chk11sum As Integer = 0
        Dim chk9sum As Integer = 0
        Dim i As Integer


        ' A dg1 row counts as ticked when its column-0 value equals either 1 or True. Its column-4
        ' value is the same amount later sent as @amt.
        For i = 0 To dg1.RowCount - 1
            If dg1.Item(0, i).Value = 1 Or dg1.Item(0, i).Value = True Then
                chk11sum = chk11sum + dg1.Item(4, i).Value
            End If
        Next

        ' Same tick test on dg, adding up its column 9.
        For i = 0 To dg.RowCount - 1
            If dg.Item(0, i).Value = 1 Or dg.Item(0, i).Value = True Then
                chk9sum = chk9sum + dg.Item(9, i).Value
            End If
        Next


        ' When nothing ticked in either set has an amount, no procedure is called.
        If chk11sum = 0 And chk9sum = 0 Then
            MsgBox("Nothing to save.")
            Exit Sub
        End If

        ' The sums are compared after dividing by ten and taking the floor. For example, 1234 and
        ' 1239 give 123 and 123, which counts as matching and takes the Auto branch; 1239 and 1240
        ' give 123 and 124, which takes this confirmation branch.
        If Int(chk9sum / 10) <> Int(chk11sum / 10) Then
            Dim a As String
            a = ""
            ' 6 is the value of MsgBoxResult.Yes, so only a Yes answer continues; any other answer
            ' leaves without calling any procedure.
            a = MsgBox("Selected amounts not matching, did you selected the corresponding scholarship too and sure to continue?", MsgBoxStyle.YesNo)
            If a = 6 Then
            Else
                Exit Sub
            End If

            Dim param1(0 To 0) As SqlClient.SqlParameter
            param1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = current_eno

            Dim dt1 As New DataTable
            ' Every call here uses the same result rule: if the first cell of the first row
            ' contains "Error", that text is shown and the method stops; an empty table is
            ' reported as a network error. Calls that already succeeded are not reverted by this
            ' code.
            dt1 = enrcheck("sp_canceldues2", param1)
            If dt1.Rows().Count() > 0 Then
                If InStr(dt1.Rows(0)(0).ToString(), "Error") > 0 Then
                    MsgBox(dt1.Rows(0)(0).ToString())
                    Exit Sub
                End If
            Else
                MsgBox("Network error , Please try again")
                Exit Sub
            End If


            ' Sends one sp_canceldues3 call per ticked dg1 row. Dg1 columns 1 to 12 map in order
            ' onto the parameters @eno through @duestatus, so the column order of dg1 must stay
            ' fixed.
            For i = 0 To dg1.Rows.Count - 1
                If (dg1.Item(0, i).Value = 1 Or dg1.Item(0, i).Value = True) Then


                    Dim param(0 To 15) As SqlClient.SqlParameter
                    param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = dg1.Item(1, i).Value
                    param(1) = New SqlClient.SqlParameter("@scholtype", SqlDbType.NVarChar, 250)
                    param(1).Direction = ParameterDirection.Input
                    param(1).Value = dg1.Item(2, i).Value
                    param(2) = New SqlClient.SqlParameter("@feehead", SqlDbType.NVarChar, 25)
                    param(2).Direction = ParameterDirection.Input
                    param(2).Value = dg1.Item(3, i).Value
                    param(3) = New SqlClient.SqlParameter("@amt", SqlDbType.Int)
                    param(3).Direction = ParameterDirection.Input
                    param(3).Value = dg1.Item(4, i).Value
                    param(4) = New SqlClient.SqlParameter("@st", SqlDbType.Decimal, 17, CStr(2))
                    param(4).Direction = ParameterDirection.Input
                    param(4).Value = dg1.Item(5, i).Value
                    param(5) = New SqlClient.SqlParameter("@duedate", SqlDbType.NVarChar, 25)
                    param(5).Direction = ParameterDirection.Input
                    param(5).Value = dg1.Item(6, i).Value
                    param(6) = New SqlClient.SqlParameter("@mode", SqlDbType.NVarChar, 25)
                    param(6).Direction = ParameterDirection.Input
                    param(6).Value = dg1.Item(7, i).Value
                    param(7) = New SqlClient.SqlParameter("@feecategory", SqlDbType.NVarChar, 25)
                    param(7).Direction = ParameterDirection.Input
                    param(7).Value = dg1.Item(8, i).Value
                    param(8) = New SqlClient.SqlParameter("@scholper", SqlDbType.VarChar, 20)
                    param(8).Direction = ParameterDirection.Input
                    param(8).Value = dg1.Item(9, i).Value
                    param(9) = New SqlClient.SqlParameter("@favour", SqlDbType.NVarChar, 150)
                    param(9).Direction = ParameterDirection.Input
                    param(9).Value = dg1.Item(10, i).Value
                    param(10) = New SqlClient.SqlParameter("@refundable", SqlDbType.NVarChar, 25)
                    param(10).Direction = ParameterDirection.Input
                    param(10).Value = dg1.Item(11, i).Value
                    param(11) = New SqlClient.SqlParameter("@duestatus", SqlDbType.NVarChar, 25)
                    param(11).Direction = ParameterDirection.Input
                    param(11).Value = dg1.Item(12, i).Value
                    param(12) = New SqlClient.SqlParameter("@requser", SqlDbType.NVarChar, 25)
                    param(12).Direction = ParameterDirection.Input
                    ' Keeps only the part of DEFAULTUSER before the first "-". For example,
                    ' "abc-xyz" sends "abc", and a value with no dash is sent whole.
                    param(12).Value = DEFAULTUSER.Split("-")(0)
                    param(13) = New SqlClient.SqlParameter("@reqremark", SqlDbType.NVarChar, 250)
                    param(13).Direction = ParameterDirection.Input
                    ' The "Manual-" prefix records that the amounts were confirmed despite not
                    ' matching; the matching branch uses "Auto-".
                    param(13).Value = "Manual-" & cmbreason.Text
                    param(14) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 25)
                    param(14).Direction = ParameterDirection.Input
                    param(14).Value = DEFAULTRCCODE
                    param(15) = New SqlClient.SqlParameter("@flag", SqlDbType.Int)
                    param(15).Direction = ParameterDirection.Input
                    ' Flag 8 marks this unmatched path; the matching branch sends 9 to the same
                    ' procedure.
                    param(15).Value = 8

                    dt1 = enrcheck("sp_canceldues3", param)
                    If dt1.Rows().Count() > 0 Then
                        If InStr(dt1.Rows(0)(0).ToString(), "Error") > 0 Then
                            MsgBox(dt1.Rows(0)(0).ToString())
                            Exit Sub
                        End If
                    Else
                        MsgBox("Network error , while saving data please try again")
                        Exit Sub
                    End If
                End If
            Next

            ' A new @eno parameter object is built for sp_canceldues5 instead of passing the one
            ' already sent to sp_canceldues2.
            param1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = current_eno

            ' Runs once, after every dg1 row has been sent and before any dg row is sent, so a
            ' failure here stops the dg rows from being sent.
            dt1 = enrcheck("sp_canceldues5", param1)
            If dt1.Rows().Count() > 0 Then
                If InStr(dt1.Rows(0)(0).ToString(), "Error") > 0 Then
                    MsgBox(dt1.Rows(0)(0).ToString())
                    Exit Sub
                End If
            Else
                MsgBox("Network error , Please try again")
                Exit Sub
            End If

            ' Sends one sp_canceldues6 call per ticked dg row. Here the enrolment number comes
            ' from column 2 and @insid from column 1, which is the reverse of their column order.
            For i = 0 To dg.Rows.Count - 1
                If (dg.Item(0, i).Value = 1 Or dg.Item(0, i).Value = True) Then


                    Dim param(0 To 5) As SqlClient.SqlParameter
                    param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = dg.Item(2, i).Value
                    param(1) = New SqlClient.SqlParameter("@insid", SqlDbType.NVarChar, 150)
                    param(1).Direction = ParameterDirection.Input
                    param(1).Value = dg.Item(1, i).Value
                    param(2) = New SqlClient.SqlParameter("@flag", SqlDbType.Int)
                    param(2).Direction = ParameterDirection.Input
                    param(2).Value = 8
                    param(3) = New SqlClient.SqlParameter("@requser", SqlDbType.NVarChar, 25)
                    param(3).Direction = ParameterDirection.Input
                    param(3).Value = DEFAULTUSER.Split("-")(0)
                    param(4) = New SqlClient.SqlParameter("@reqremark", SqlDbType.NVarChar, 250)
                    param(4).Direction = ParameterDirection.Input
                    param(4).Value = "Manual-" & cmbreason.Text
                    param(5) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 25)
                    param(5).Direction = ParameterDirection.Input
                    param(5).Value = DEFAULTRCCODE

                    dt1 = enrcheck("sp_canceldues6", param)
                    If dt1.Rows().Count() > 0 Then
                        If InStr(dt1.Rows(0)(0).ToString(), "Error") > 0 Then
                            MsgBox(dt1.Rows(0)(0).ToString())
                            Exit Sub
                        End If
                    Else
                        MsgBox("Network error , while saving data please try again")
                        Exit Sub
                    End If
                End If
            Next

            ' Shown only when every call in this branch returned a row without "Error".
            MsgBox("Request Saved")


        ElseIf Int(chk9sum / 10) = Int(chk11sum / 10) Then

            ' The amounts match within the band of ten, so the same four-stage sequence runs with
            ' no prompt.
            Dim param1(0 To 0) As SqlClient.SqlParameter
            param1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = current_eno

            Dim dt1 As New DataTable
            dt1 = enrcheck("sp_canceldues2", param1)
            If dt1.Rows().Count() > 0 Then
                If InStr(dt1.Rows(0)(0).ToString(), "Error") > 0 Then
                    MsgBox(dt1.Rows(0)(0).ToString())
                    Exit Sub
                End If
            Else
                MsgBox("Network error , Please try again")
                Exit Sub
            End If


            For i = 0 To dg1.Rows.Count - 1
                If (dg1.Item(0, i).Value = 1 Or dg1.Item(0, i).Value = True) Then


                    Dim param(0 To 15) As SqlClient.SqlParameter
                    param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = dg1.Item(1, i).Value
                    param(1) = New SqlClient.SqlParameter("@scholtype", SqlDbType.NVarChar, 250)
                    param(1).Direction = ParameterDirection.Input
                    param(1).Value = dg1.Item(2, i).Value
                    param(2) = New SqlClient.SqlParameter("@feehead", SqlDbType.NVarChar, 25)
                    param(2).Direction = ParameterDirection.Input
                    param(2).Value = dg1.Item(3, i).Value
                    param(3) = New SqlClient.SqlParameter("@amt", SqlDbType.Int)
                    param(3).Direction = ParameterDirection.Input
                    param(3).Value = dg1.Item(4, i).Value
                    param(4) = New SqlClient.SqlParameter("@st", SqlDbType.Decimal, 17, CStr(2))
                    param(4).Direction = ParameterDirection.Input
                    param(4).Value = dg1.Item(5, i).Value
                    param(5) = New SqlClient.SqlParameter("@duedate", SqlDbType.NVarChar, 25)
                    param(5).Direction = ParameterDirection.Input
                    param(5).Value = dg1.Item(6, i).Value
                    param(6) = New SqlClient.SqlParameter("@mode", SqlDbType.NVarChar, 25)
                    param(6).Direction = ParameterDirection.Input
                    param(6).Value = dg1.Item(7, i).Value
                    param(7) = New SqlClient.SqlParameter("@feecategory", SqlDbType.NVarChar, 25)
                    param(7).Direction = ParameterDirection.Input
                    param(7).Value = dg1.Item(8, i).Value
                    param(8) = New SqlClient.SqlParameter("@scholper", SqlDbType.VarChar, 20)
                    param(8).Direction = ParameterDirection.Input
                    param(8).Value = dg1.Item(9, i).Value
                    param(9) = New SqlClient.SqlParameter("@favour", SqlDbType.NVarChar, 150)
                    param(9).Direction = ParameterDirection.Input
                    param(9).Value = dg1.Item(10, i).Value
                    param(10) = New SqlClient.SqlParameter("@refundable", SqlDbType.NVarChar, 25)
                    param(10).Direction = ParameterDirection.Input
                    param(10).Value = dg1.Item(11, i).Value
                    param(11) = New SqlClient.SqlParameter("@duestatus", SqlDbType.NVarChar, 25)
                    param(11).Direction = ParameterDirection.Input
                    param(11).Value = dg1.Item(12, i).Value
                    param(12) = New SqlClient.SqlParameter("@requser", SqlDbType.NVarChar, 25)
                    param(12).Direction = ParameterDirection.Input
                    param(12).Value = DEFAULTUSER.Split("-")(0)
                    param(13) = New SqlClient.SqlParameter("@reqremark", SqlDbType.NVarChar, 250)
                    param(13).Direction = ParameterDirection.Input
                    ' "Auto-" marks requests made when the two totals matched.
                    param(13).Value = "Auto-" & cmbreason.Text
                    param(14) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 25)
                    param(14).Direction = ParameterDirection.Input
                    param(14).Value = DEFAULTRCCODE
                    param(15) = New SqlClient.SqlParameter("@flag", SqlDbType.Int)
                    param(15).Direction = ParameterDirection.Input
                    ' Flag 9 distinguishes this matched path from the value 8 sent in the
                    ' unmatched branch.
                    param(15).Value = 9

                    dt1 = enrcheck("sp_canceldues3", param)
                    If dt1.Rows().Count() > 0 Then
                        If InStr(dt1.Rows(0)(0).ToString(), "Error") > 0 Then
                            MsgBox(dt1.Rows(0)(0).ToString())
                            Exit Sub
                        End If
                    Else
                        MsgBox("Network error , while saving data please try again")
                        Exit Sub
                    End If
                End If
            Next

            param1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = current_eno

            dt1 = enrcheck("sp_canceldues5", param1)
            If dt1.Rows().Count() > 0 Then
                If InStr(dt1.Rows(0)(0).ToString(), "Error") > 0 Then
                    MsgBox(dt1.Rows(0)(0).ToString())
                    Exit Sub
                End If
            Else
                MsgBox("Network error , Please try again")
                Exit Sub
            End If

            For i = 0 To dg.Rows.Count - 1
                If (dg.Item(0, i).Value = 1 Or dg.Item(0, i).Value = True) Then


                    Dim param(0 To 5) As SqlClient.SqlParameter
                    param(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = dg.Item(2, i).Value
                    param(1) = New SqlClient.SqlParameter("@insid", SqlDbType.NVarChar, 150)
                    param(1).Direction = ParameterDirection.Input
                    param(1).Value = dg.Item(1, i).Value
                    param(2) = New SqlClient.SqlParameter("@flag", SqlDbType.Int)
                    param(2).Direction = ParameterDirection.Input
                    ' This call carries flag 9 as well, so sp_canceldues6 gets the same value as
                    ' sp_canceldues3 for this request.
                    param(2).Value = 9
                    param(3) = New SqlClient.SqlParameter("@requser", SqlDbType.NVarChar, 25)
                    param(3).Direction = ParameterDirection.Input
                    param(3).Value = DEFAULTUSER.Split("-")(0)
                    param(4) = New SqlClient.SqlParameter("@reqremark", SqlDbType.NVarChar, 250)
                    param(4).Direction = ParameterDirection.Input
                    param(4).Value = "Auto-" & cmbreason.Text
                    param(5) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 25)
                    param(5).Direction = ParameterDirection.Input
                    param(5).Value = DEFAULTRCCODE

                    dt1 = enrcheck("sp_canceldues6", param)
                    If dt1.Rows().Count() > 0 Then
                        If InStr(dt1.Rows(0)(0).ToString(), "Error") > 0 Then
                            MsgBox(dt1.Rows(0)(0).ToString())
                            Exit Sub
                        End If
                    Else
                        MsgBox("Network error , while saving data please try again")
                        Exit Sub
                    End If
                End If
            Next
            ' Reached only after sp_canceldues2, every dg1 row, sp_canceldues5 and every dg row
            ' have all succeeded.
            MsgBox("Request Saved")

        Else

            Exit Sub
        End If

    End Sub
End Class
