''' <summary>
''' Applies scholarship, waiver or concession deductions to the fee grid dg by adding a negative
''' copy of each matching fee row. It then totals column 5 into labels and appends a marker to the
''' shared enr_STATUS. Button1 uses a name, heads and values typed by hand. The lookup path runs in
''' order: choosing a type in ComboBox2 fills ComboBox1 from e_getschol, choosing a group there
''' loads heads, values, kind and eligibility from e_getschol1 (with a sibling check for groups
''' containing SIBLNG), and Button4 applies them. Button4 reads those loaded values back from
''' TextBox2, TextBox1 and RadioButton1/2, so the combo selections must come first.
''' </summary>
Public Class feecalc2

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub
    Private Sub feecalc2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The four border strips take their sizes from Eform1's right split panel: Panel1 and
        ' Panel3 become 5-pixel vertical strips of its height, and Panel2 and Panel4 become
        ' 5-pixel horizontal strips of its width.
        Dim hp As Integer = Eform1.SplitContainer1.Panel2.Height
        Dim hw As Integer = Eform1.SplitContainer1.Panel2.Width

        Dim color1 As Color = Color.Gainsboro
        Dim color2 As Color = Color.FromArgb(&HCE, &H0, &H0)

        Me.Panel1.Size = New Size(5, hp)
        Me.Panel1.BackColor = color1

        Me.Panel2.Size = New Size(hw, 5)
        Me.Panel2.BackColor = color1
        Me.Panel3.Size = New Size(5, hp)
        Me.Panel3.BackColor = color1
        Me.Panel4.Size = New Size(hw, 5)
        Me.Panel4.BackColor = color1

        Me.Panel5.BackColor = Color.FromArgb(&HFF, &HFF, &HFF)
        Me.Panel5.ForeColor = Color.FromArgb(&H0, &H0, &H0)

        ' Clears the shared concession values so a previous opening of the form cannot carry
        ' heads, values, type or a sibling number into this one.
        schol_head = "" : schol_per = "" : schol_type = "" : SiblingENo = ""
        rb_applyA.Checked = True

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Each required field is checked in turn, and a blank name, heads or values box makes the
        ' click return with no message.
        If Trim(tscholname.Text) <> "" Then

            If Trim(theads.Text) <> "" Then
                If Trim(tvalues.Text) <> "" Then


                    If rbamount.Checked = False And rbpercent.Checked = False Then
                        MsgBox("Please check whether the values are in percentage or amount.")
                        Exit Sub
                    End If

                    Dim counter As Integer = 0
                    ' Pieces are split on commas without trimming each one, so "A, B" yields " B",
                    ' which will not equal a column 4 value of "B".
                    Dim myheads As String() = Trim(theads.Text).Split(",")
                    Dim myvalues As String() = Trim(tvalues.Text).Split(",")

                    ' Values pair with heads by position, so the counts must match.
                    If myheads.Length <> myvalues.Length Then
                        MsgBox("Number of feeheads not matching with number of values")
                        Exit Sub
                    End If

                    For Each v As String In myvalues
                        ' An empty piece, such as one left by a trailing comma, fails IsNumeric
                        ' and stops the whole click before any row is added.
                        If Not IsNumeric(v) Then
                            MsgBox("Values must be numbers separated by commas.")
                            Exit Sub
                        End If
                    Next
                    Dim i, j, lastrow, k As Integer
                    lastrow = 0

                    ' Concession rows are appended after the existing rows, and lastrow advances
                    ' after each insert so they stay in the order they were made.
                    lastrow = dg.RowCount

                    For j = 0 To myheads.Length - 1
                        ' The bound is read again for each head, so rows added for earlier heads
                        ' are scanned too.
                        For i = 0 To dg.RowCount - 1

                            ' A row matches only on exact equality of column 4 with the head and a
                            ' positive amount in column 5. Inserted concession rows carry a
                            ' negative column 5, so they are never matched again when later heads
                            ' are scanned.
                            If dg.Item(4, i).Value.ToString = myheads(j) And Val(dg.Item(5, i).Value.ToString) > 0 Then
                                dg.Rows.Insert(lastrow, 1)
                                'do , copy old value and mail code
                                For k = 0 To dg.ColumnCount - 1
                                    If k = 5 Then 'apply schol
                                        If rbpercent.Checked = True Then
                                            ' The percentage is taken from the source row's column
                                            ' 5, so 2000 at 15 gives -(2000 * 0.15) = -300.
                                            ' Columns 9 and 10 are filled here, and the k = 9 or
                                            ' 10 branch below skips them so the copy loop does not
                                            ' overwrite them.
                                            dg.Item(k, lastrow).Value = -1 * (dg.Item(k, i).Value * (myvalues(j) / 100))
                                            dg.Item(9, lastrow).Value = " - " + Trim(tscholname.Text)
                                            dg.Item(10, lastrow).Value = myvalues(j)
                                            counter = counter + 1
                                        ElseIf rbamount.Checked = True Then

                                            ' A fixed amount may not exceed the source row's
                                            ' amount, so 500 against a row of 400 is rejected.
                                            If Val(dg.Item(5, i).Value.ToString) >= Val(myvalues(j)) Then
                                                dg.Item(k, lastrow).Value = -1 * myvalues(j)
                                                dg.Item(9, lastrow).Value = " - " + Trim(tscholname.Text)
                                                dg.Item(10, lastrow).Value = myvalues(j)
                                                counter = counter + 1
                                            Else
                                                MsgBox("Invalid amount ...")
                                                ' Only the half-built row is removed, and rows
                                                ' already added for earlier heads stay. That is why
                                                ' the OSA marker is still recorded when some were
                                                ' applied.
                                                dg.Rows.RemoveAt(lastrow)
                                                If counter > 0 Then
                                                    enr_STATUS = enr_STATUS + "OSA"
                                                End If
                                                Exit Sub
                                            End If
                                        End If
                                    ElseIf k = 9 Or k = 10 Then
                                        'no need to copy 9,10 column

                                    Else
                                        dg.Item(k, lastrow).Value = dg.Item(k, i).Value
                                    End If
                                Next k
                                lastrow = lastrow + 1
                            End If
                        Next i
                    Next j

                    ' The marker is appended once per click, however many rows were added.
                    If counter > 0 Then
                        enr_STATUS = enr_STATUS + "OSA"
                    End If

                    MsgBox("Schol applied for " & counter & " records.")
                    'added on april 23 2008 to send feebreakups to eform1 for update
                    Dim ptot As Integer = 0
                    ' The sum includes the negative concession rows, so it is the net amount. Each
                    ' addition is stored back into an Integer, so fractional amounts are rounded.
                    For i = 0 To dg.Rows.Count - 1
                        ptot = ptot + dg.Item(5, i).Value 'tot_woschol
                    Next
                    lsc.Text = "Total rows " & dg.Rows.Count
                    lfp.Text = "Total amount (WO tax) " + ptot.ToString
                    'added on april 23 2008 to send feebreakups to eform1 for update
                    Me.Close()

                End If
            End If

        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Picking a concession type reloads the list of groups for that type.
        If ComboBox2.SelectedItem.ToString <> "" Then
            Dim myPara(0) As SqlClient.SqlParameter
            myPara(0) = New SqlClient.SqlParameter("@scholtype", SqlDbType.VarChar, 50)
            myPara(0).Direction = ParameterDirection.Input
            myPara(0).Value = ComboBox2.SelectedItem.ToString

            Dim dt1 As New DataTable
            ' enrcheck returns the result as a DataTable, and a failure arrives as a row whose
            ' first cell contains the word "Error".
            dt1 = enrcheck("e_getschol", myPara)
            If dt1.Rows.Count > 0 Then
                If InStr(dt1.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt1.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    ' The group list is cleared only when rows come back without an error, so an
                    ' empty result leaves the previous items in place.
                    Me.ComboBox1.Items.Clear()
                    For k As Int16 = 0 To dt1.Rows.Count - 1
                        Me.ComboBox1.Items.Add(dt1.Rows(k).Item(0).ToString)
                    Next
                End If
            End If
        End If
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.SelectedItem.ToString <> "" Then

            ' The group name is upper-cased first, so the SIBLNG test ignores case.
            If ComboBox1.SelectedItem.ToString.ToUpper.Contains("SIBLNG") Then
                SiblingENo = InputBox("Enter your Sibling Enrollment No", "Sibling Verification")
                ' The number must be exactly 13 characters. Trim is used only in the blank test,
                ' so surrounding spaces still count toward the length.
                If Trim(SiblingENo) <> "" And Len(SiblingENo) = 13 Then

                    Dim dtsib As New DataTable
                    Dim cmd As New SqlClient.SqlCommand("sp_SiblingVerification")
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.Parameters.Clear()
                    Dim p_prm11 As SqlClient.SqlParameter = New SqlClient.SqlParameter("@ENo", SqlDbType.BigInt)
                    p_prm11.Direction = ParameterDirection.Input
                    ' The text goes into a BigInt parameter and is converted when the command
                    ' runs, so non-digit input throws and lands in the Catch block.
                    p_prm11.Value = Trim(SiblingENo)
                    cmd.Parameters.Add(p_prm11)
                    Dim da7 As New SqlClient.SqlDataAdapter(cmd)
                    cmd.Connection = OpenConnection4()
                    Try
                        da7.Fill(dtsib)
                        ' If the procedure returns no rows, Rows(0) throws, and the Catch block
                        ' treats that as a failed verification.
                        If InStr(dtsib.Rows(0)(0).ToString, "Error") > 0 Then
                            MsgBox(dtsib.Rows(0)(0).ToString)

                            Button4.Enabled = False
                            SiblingENo = ""
                            Exit Sub
                        Else
                            Button4.Enabled = True
                        End If

                    Catch ex As Exception
                        SiblingENo = ""
                        Button4.Enabled = False
                        MsgBox("Error " & ex.Message)
                        dtsib.Columns.Add("desc", Type.GetType("System.String"))
                        dtsib.Rows.Add(New Object() {"Error " & ex.ToString})
                        Exit Sub
                    Finally
                        ' The Finally block closes the connection on every path, including the
                        ' Exit Sub exits inside Try and Catch.
                        CloseConnection(cmd.Connection)
                    End Try
                Else
                    Button4.Enabled = False
                    SiblingENo = ""
                    MsgBox("Enter a valid Sibling Enrollment No")
                    Exit Sub
                End If
            Else
                ' Groups without SIBLNG need no verification, so Button4 is enabled with no
                ' sibling number kept.
                Button4.Enabled = True
                SiblingENo = ""
            End If

            ' The detail lookup needs both the type from ComboBox2 and the group from ComboBox1.
            Dim myPara(1) As SqlClient.SqlParameter
            myPara(0) = New SqlClient.SqlParameter("@scholtype", SqlDbType.VarChar, 50)
            myPara(0).Direction = ParameterDirection.Input
            myPara(0).Value = ComboBox2.SelectedItem.ToString

            myPara(1) = New SqlClient.SqlParameter("@scholgroup", SqlDbType.VarChar, 250)
            myPara(1).Direction = ParameterDirection.Input
            myPara(1).Value = ComboBox1.SelectedItem.ToString

            Dim dt As New DataTable
            dt = enrcheck("e_getschol1", myPara)
            If dt.Rows.Count > 0 Then
                If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    Dim tName, tvalues As String
                    tName = "" : tvalues = ""
                    ' Each row gives a fee head (column 0), its kind (column 1), its value (column
                    ' 2), eligible programs (column 3) and eligible centres (column 4).
                    For i As Int16 = 0 To dt.Rows.Count - 1
                        tName = tName & dt.Rows(i).Item(0).ToString + ","

                        tvalues = tvalues & dt.Rows(i).Item(2).ToString + ","

                        ' The radio button is set once per row, so when kinds are mixed the last
                        ' row's kind decides how Button4 applies every value.
                        If UCase(Trim(dt.Rows(i).Item(1).ToString)) = "PER" Then
                            RadioButton1.Checked = True
                        Else
                            RadioButton2.Checked = True
                        End If


                        ' "*" allows every program; otherwise current_program must occur inside
                        ' the listed text. Failing any row exits before the text boxes are filled,
                        ' so they keep their earlier contents.
                        If dt.Rows(i).Item(3).ToString = "*" Or InStr(dt.Rows(i).Item(3).ToString, current_program) > 0 Then
                        Else
                            MsgBox("Selected Schol/Waiver/Concession not eligible for current program.")
                            Exit Sub
                        End If


                        If dt.Rows(i).Item(4).ToString = "*" Or InStr(dt.Rows(i).Item(4).ToString, current_centre) > 0 Then
                        Else
                            MsgBox("Selected Schol/Waiver/Concession not eligible for current study centre.")
                            Exit Sub
                        End If

                    Next i
                    ' The loop appends a comma after every entry, and the trailing one is removed
                    ' here.
                    TextBox2.Text = tName.TrimEnd(",")
                    TextBox1.Text = tvalues.TrimEnd(",")

                End If
            End If
        Else
            MsgBox("Please select a Name")
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' A comma is appended again so that both strings end in one, which makes the counts below
        ' and the split pieces line up.
        schol_head = TextBox2.Text + ","
        schol_per = TextBox1.Text + ","
        If RadioButton1.Checked = True Then
            schol_type = "P"
        ElseIf RadioButton2.Checked = True Then
            schol_type = "N"
        End If

        ' Compares the number of commas on each side, so "A,B," against "10," gives 2 against 1
        ' and is rejected.
        If Len(schol_head) - Len(Replace(schol_head, ",", "")) <> Len(schol_per) - Len(Replace(schol_per, ",", "")) Then
            MsgBox("Fee heads and values not matching.")
        Else
            'checked and validated
            Dim myheads As String() = schol_head.Split(",")
            Dim myvalues As String() = schol_per.Split(",")

            If myheads.Length <> myvalues.Length Then
                MsgBox("Fee head and schol per mismatch")
                Exit Sub
            End If
            If rb_apply1.Checked = True Then
                ' Sorting by Insdate puts the earliest row first, which is the row that single-row
                ' mode concedes on.
                dg.Sort(dg.Columns("Insdate"), System.ComponentModel.ListSortDirection.Ascending)

            End If
            With dg
                Dim ntot, i, j, k, m, lastrow, schol_val As Integer

                ntot = 0
                i = 0 : j = 0 : k = 0 : m = 0 : lastrow = 0 : schol_val = 0

                lastrow = dg.RowCount

                ' The trailing comma leaves an empty last piece, so the loop stops at Length - 2
                ' to skip it.
                For j = 0 To myheads.Length - 2
                    For i = 0 To dg.RowCount - 1

                        ' A row matches when its column 4 text occurs anywhere inside the head
                        ' name. This is looser than the exact match Button1 uses, and the amount
                        ' must still be positive.
                        If InStr(myheads(j).ToString, dg.Item(4, i).Value.ToString) > 0 And Val(dg.Item(5, i).Value) > 0 Then
                            dg.Rows.Insert(lastrow, 1)

                            'copy old value and mail code
                            For k = 0 To dg.ColumnCount - 4
                                ' The copy loop stops at ColumnCount - 4, so the last three
                                ' columns of the new row are not copied from the source.
                                If k = 5 Then 'apply schol
                                    schol_val = 0
                                    If schol_type = "P" Then
                                        ' The source row's Tag holds its net after earlier
                                        ' percentage concessions, so a second percentage
                                        ' compounds. For example, 1000 at 10% leaves 900, then 5%
                                        ' takes 45 and leaves 855.
                                        If dg.Rows(i).Tag <> Nothing Then
                                            If dg.Rows(i).Tag > 0 Then 'since value set to neg sign
                                                schol_val = -1 * (dg.Rows(i).Tag * (myvalues(j) / 100))

                                                dg.Rows(i).Tag = dg.Rows(i).Tag + schol_val
                                            End If
                                        Else

                                            ' The first percentage on a row works from column 5
                                            ' and stores the remaining net in the row's Tag for
                                            ' later percentages.
                                            If dg.Item(k, i).Value > 0 Then
                                                schol_val = -1 * (dg.Item(k, i).Value * (myvalues(j) / 100))
                                                dg.Rows(i).Tag = dg.Item(k, i).Value + schol_val
                                            End If
                                        End If

                                    ElseIf schol_type = "N" Then

                                        ' A fixed amount is deducted as given, and the Tag is not
                                        ' updated.
                                        schol_val = -1 * myvalues(j)
                                    End If

                                    ' schol_val stays zero when the Tag or the amount is not
                                    ' positive, so no concession values are written for that
                                    ' match.
                                    If schol_val < 0 Then

                                        dg.Item(k, lastrow).Value = schol_val


                                        ' Column 9 (scholtype) carries type and name, plus the
                                        ' sibling number when one was verified. Column 10
                                        ' (scholper) gets the raw configured value.
                                        If Not String.IsNullOrEmpty(SiblingENo) And SiblingENo <> "" Then
                                            dg.Item(9, lastrow).Value = " - " + ComboBox2.Text + " : " + ComboBox1.Text + " (" + SiblingENo + ")"
                                        Else
                                            dg.Item(9, lastrow).Value = " - " + ComboBox2.Text + " : " + ComboBox1.Text
                                        End If
                                        dg.Item(10, lastrow).Value = myvalues(j)
                                        ntot = ntot + 1
                                    ElseIf schol_val = 0 Then
                                        'don' t copy if already zero
                                    End If
                                Else
                                    dg.Item(k, lastrow).Value = dg.Item(k, i).Value
                                End If
                            Next k
                            ' In single-row mode the first concession actually written ends both
                            ' loops. A match that produced zero leaves ntot at 0, so scanning
                            ' continues.
                            If rb_apply1.Checked = True And ntot = 1 Then
                                GoTo done
                            End If
                            lastrow = lastrow + 1

                        End If
                    Next i
                Next j
done:
                If ntot > 0 Then
                    ' TSA marks a concession applied from the lookup path, just as OSA marks one
                    ' from the manual path.
                    enr_STATUS = enr_STATUS + "TSA"
                End If
                MsgBox("Schol applied for " & ntot & " records.")
                'added on march 31 2008 to send feebreakups to eform1 for update
                Dim ptot As Integer = 0
                ' Same net total as the manual path, but this path keeps the form open afterwards.
                For i = 0 To dg.Rows.Count - 1
                    ptot = ptot + dg.Item(5, i).Value 'tot_woschol
                Next
                ls1.Text = "Total rows " & dg.Rows.Count
                ls2.Text = "Total amount (WO tax) " + ptot.ToString
                'added on mar 31 2008 to send feebreakups to eform1 for update
            End With
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub


    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' A percentage kind forces apply-to-all and locks the apply-mode group, so the user cannot
        ' pick single-row mode.
        If RadioButton1.Checked = True Then
            rb_applyA.Checked = True
            GroupBox3.Enabled = False

        Else
            rb_applyA.Checked = False
            GroupBox3.Enabled = True
        End If
    End Sub


    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' A fixed amount defaults to single-row mode with the group unlocked. When this button is
        ' cleared, rb_apply1 is still set and the group is locked.
        If RadioButton2.Checked = True Then
            rb_apply1.Checked = True
            GroupBox3.Enabled = True

        Else
            rb_apply1.Checked = True

            GroupBox3.Enabled = False
        End If
    End Sub
End Class
