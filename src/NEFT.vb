''' <summary>
''' Lets the user pick a bank NEFT transaction that matches the fee amount of the calling screen and
''' hands it back. There are three kinds of caller: Transfer, Additional, and any other screen,
''' which is handled through feecalc5. On load, loaddgschol fills the grid from stored procedures
''' run through enrcheck, keyed on the enrolment or registration number, and normally ends with a
''' row where a transaction reference can be typed. Button2 either reloads the grid with that typed
''' reference or checks the single ticked transaction against its usage, reservation and reversal
''' columns and the expected amount. An accepted row goes through usetxn into the caller's NEFT
''' fields before the caller's returnneft runs; Button1 clears the flag and returns instead.
''' </summary>
Public Class NEFT
    ''' <summary>
    ''' Holds the last enrcheck result; after loaddgschol it is the transaction list, whose row j
    ''' matches grid row j, and usetxn and Button2_Click index it by the ticked grid row.
    ''' </summary>
    Dim dtr As New DataTable
    Private Sub NEFT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The four 5-pixel panels frame the form: Panel1 and Panel3 take the host split panel's
        ' height, and Panel2 and Panel4 take its width.
        Dim p1 As Integer = Eform1.SplitContainer1.Panel2.Height
        Dim p2 As Integer = Eform1.SplitContainer1.Panel2.Width
        Dim c1 As Color = Color.Gainsboro
        Dim c2 As Color = Color.FromArgb(206, 0, 0)
        Panel1.Size = New Size(5, p1)
        Panel1.BackColor = c1
        Panel2.Size = New Size(p2, 5)
        Panel2.BackColor = c1
        Panel3.Size = New Size(5, p1)
        Panel3.BackColor = c1
        Panel4.Size = New Size(p2, 5)
        Panel4.BackColor = c1
        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)
        ' Transfer searches by current_eno; every other screen, Additional included, searches by
        ' current_regno.
        If current_screen = "Transfer" Then
            loaddgschol(current_eno)
        Else
            loaddgschol(current_regno)
        End If
    End Sub
    Private Sub loaddgschol(ByVal creg)
        dgschol.Rows.Clear()
        dgschol.Columns.Clear()
        dgschol.DataSource = Nothing
        dgschol.Refresh()
        Dim centre_id As Integer = 0
        Dim paramt(0 To 0) As SqlClient.SqlParameter
        paramt(0) = New SqlClient.SqlParameter("@centre", SqlDbType.VarChar, 10)
        paramt(0).Direction = ParameterDirection.Input
        paramt(0).Value = current_centre
        dtr = enrcheck("NEFT_findcentre", paramt)
        If dtr.Rows.Count > 0 Then
            ' centre_id becomes 1 only when the first cell of the centre lookup is greater than
            ' zero, which selects the USAUQ variant of the type search below.
            If dtr.Rows(0)(0).ToString > 0 Then
                centre_id = 1
            End If
        End If
        Dim param5(0 To 1) As SqlClient.SqlParameter
        param5(0) = New SqlClient.SqlParameter("@neftdetail", SqlDbType.NVarChar, 100)
        param5(0).Direction = ParameterDirection.Input
        param5(0).Value = creg
        param5(1) = New SqlClient.SqlParameter("@actype", SqlDbType.NVarChar, 50)
        param5(1).Direction = ParameterDirection.Input
        ' Only Transfer takes its account type from transfer9; Additional and every other screen
        ' use feecalc5.neft_type.
        If current_screen = "Transfer" Then
            param5(1).Value = transfer9.neft_type
        Else
            param5(1).Value = feecalc5.neft_type
        End If
        ' Columns sit at fixed positions because the rest of the form reads cells by index: 0 is
        ' the amount, 1 the number and 2 the checkbox.
        Dim dtcol4 As New DataGridViewTextBoxColumn()
        Dim dtcol0 As New DataGridViewTextBoxColumn()
        Dim dtcol3 As New DataGridViewCheckBoxColumn()
        dtcol4.Name = "txn_amnt"
        dtcol4.HeaderText = "Trans. Amount"
        dgschol.Columns.Insert(0, dtcol4)
        dgschol.Columns(0).ReadOnly = True
        dtcol0.Name = "txn_nmbr"
        dtcol0.HeaderText = "Trans. Number"
        dgschol.Columns.Insert(1, dtcol0)
        dgschol.Columns(1).ReadOnly = True
        dtcol3.Name = "Select"
        dtcol3.HeaderText = "Select"
        dgschol.Columns.Insert(2, dtcol3)
        If centre_id = 0 Then
            dtr = enrcheck("NEFT_find_type", param5)
        Else
            dtr = enrcheck("NEFT_find_typeUSAUQ", param5)
        End If
        If dtr.Rows.Count > 0 Then
            ' When a procedure reports a problem, its first cell contains "Error"; the grid then
            ' keeps its columns but gets no rows, not even the reference row.
            If InStr(dtr.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dtr.Rows(0)(0).ToString)
                Exit Sub
            End If
            Dim j As Integer = 0
            Dim k As Integer = 0
            For j = 0 To dtr.Rows.Count - 1
                dgschol.Rows.Add(1)
                dgschol.Item(0, j).Value = dtr.Rows(j)("txn_amnt").ToString
                dgschol.Item(1, j).Value = dtr.Rows(j)("txn_nmbr").ToString
            Next
        End If
        ' The reference row follows all transaction rows, so its index equals dtr.Rows.Count; for
        ' example, 3 transactions put it at row 3. Only its number cell is editable, for typing a
        ' reference.
        Dim New_Row As Integer = dgschol.RowCount
        dgschol.Rows.Add(1)
        dgschol.Item(0, New_Row).Value = "If unable to find, Please enter transaction reference"
        dgschol.Item(1, New_Row).Value = ""
        dgschol.Item(1, New_Row).ReadOnly = False

    End Sub
    ''' <summary>
    ''' Records the transaction of dtr row txnrow as the NEFT payment of the current screen.
    ''' </summary>
    Private Sub usetxn(ByVal txnrow As Integer)
        If current_screen = "Transfer" Then
            transfer9.neft_slno = dtr.Rows(txnrow)("slno")
            transfer9.neft_date = dtr.Rows(txnrow)("recorddt")
            ' neft_payment_found = 1 signals that a transaction was taken; Button1 resets it to 0.
            neft_payment_found = 1
        ElseIf current_screen = "Additional" Then
            Additional.Ainsno = dtr.Rows(txnrow)("slno")
            ' Additional stores the record date as an eight-digit day-month-year string rather
            ' than the raw value.
            Dim d As Date = Convert.ToDateTime(dtr.Rows(txnrow)("recorddt"))
            Additional.Ainsdate = d.ToString("ddMMyyyy")
            neft_payment_found = 1
        Else
            feecalc5.neft_slno = dtr.Rows(txnrow)("slno")
            feecalc5.neft_date = dtr.Rows(txnrow)("recorddt")
            neft_payment_found = 1
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i As Integer = 0
        Dim j As Integer
        Dim selectcnt As Integer = 0
        Dim refcnt As Integer = 0
        Dim txnrow As Integer = 0
        ' i advances in step with j, so both index the same grid row; checkbox cells never clicked
        ' do not compare as True and are skipped.
        For j = 0 To dgschol.RowCount - 1
            If Not IsDBNull(dgschol.Item(2, i).Value) And dgschol.Item(2, i).Value = True Then
                ' A ticked reference row is recognised by its fixed prompt text in column 0.
                If dgschol.Item(0, i).Value = "If unable to find, Please enter transaction reference" Then
                    refcnt = refcnt + 1
                End If
                txnrow = i
                selectcnt = selectcnt + 1
            End If
            i = i + 1
        Next j
        ' Zero or several ticks are rejected; exactly one tick leaves its row index in txnrow.
        If selectcnt <> 1 Then
            MsgBox("Please select a single record to proceed.")
        Else
            If refcnt > 0 Then
                ' Reloading with the typed number replaces both the grid and dtr, so the user must
                ' select again.
                loaddgschol(dgschol.Item(1, txnrow).Value)
                refcnt = 0
            Else
                Dim msg As String = ""
                Dim neftAmt As Double
                If current_screen = "Transfer" Then
                    neftAmt = transfer9.neft_amt
                ElseIf current_screen = "Additional" Then
                    neftAmt = Additional.neft_amt
                Else
                    neftAmt = feecalc5.neft_amt
                End If
                ' Checks run in order: already used (usedfor), reserved (usedforremark), reversed
                ' (revtremark), then the amount.
                If dtr.Rows(txnrow)("usedfor").ToString = "" Then
                    If dtr.Rows(txnrow)("usedforremark").ToString = "" Then
                        If dtr.Rows(txnrow)("revtremark").ToString = "" Then
                            ' Int drops the fraction before comparing, and a gap of up to 10
                            ' either way is accepted; for example, 1005.75 becomes 1005, which is
                            ' 5 from an expected 1000 and is used, while 1020 gives the
                            ' Merge/Split message.
                            If Int(dtr.Rows(txnrow)("txn_amnt").ToString) = neftAmt Then
                                msg = ""
                                usetxn(txnrow)

                            ElseIf Int(dtr.Rows(txnrow)("txn_amnt").ToString) > neftAmt And Int(dtr.Rows(txnrow)("txn_amnt").ToString) - neftAmt <= 10 Then
                                msg = ""
                                usetxn(txnrow)
                            ElseIf Int(dtr.Rows(txnrow)("txn_amnt").ToString) < neftAmt And neftAmt - Int(dtr.Rows(txnrow)("txn_amnt").ToString) <= 10 Then
                                msg = ""
                                usetxn(txnrow)
                            ElseIf Int(dtr.Rows(txnrow)("txn_amnt").ToString) > neftAmt Then
                                msg = "No matching Amount found! The amount available is " & Int(dtr.Rows(txnrow)("txn_amnt").ToString) & " Merge/Split the next due to match the exact amount transferred."
                            ElseIf Int(dtr.Rows(txnrow)("txn_amnt").ToString) < neftAmt Then
                                msg = "No matching Amount found! The amount available is " & Int(dtr.Rows(txnrow)("txn_amnt").ToString) & " Use Split/Merge to match the exact amount transferred."
                            Else
                                msg = "No matching Amount found! "

                            End If

                        ElseIf dtr.Rows(txnrow)("revtremark").ToString <> "" And (Int(dtr.Rows(txnrow)("txn_amnt").ToString) = 0 Or Int(dtr.Rows(txnrow)("usedforamount").ToString) = 0) Then
                            msg = "A reversal of " & (Int(dtr.Rows(txnrow)("txn_amnt").ToString) - Int(dtr.Rows(txnrow)("usedforamount").ToString)) & " is carried-out [" & dtr.Rows(txnrow)("revtremark").ToString & "]"
                        ElseIf Int(dtr.Rows(txnrow)("txn_amnt").ToString) > 0 Or Int(dtr.Rows(txnrow)("usedforamount").ToString) > 0 Then
                            msg = ""
                            usetxn(txnrow)

                        Else
                            msg = "Reversal stamp found! Unable to use this transaction"
                        End If
                    ElseIf dtr.Rows(txnrow)("usedforremark").ToString = current_regno And Int(dtr.Rows(txnrow)("txn_amnt").ToString) = neftAmt Then
                        msg = ""
                        usetxn(txnrow)
                    Else
                        msg = "The amount transferred is " & Int(dtr.Rows(txnrow)("txn_amnt").ToString).ToString & " already reserved for " & dtr.Rows(txnrow)("usedforremark").ToString & " for the amount " & dtr.Rows(txnrow)("txn_amnt").ToString

                    End If
                Else
                    msg = "Already used for " & (dtr.Rows(txnrow)("usedfor").ToString)
                End If
                ' Any message stops here and leaves the form open for another choice.
                If msg <> "" Then
                    MsgBox(msg)
                    Exit Sub
                End If
                ' By this point usetxn has filled the caller's fields, and control goes back
                ' through that caller's returnneft.
                If current_screen = "Transfer" Then
                    transfer9.returnneft()
                Else
                    If current_screen = "Additional" Then
                        Additional.returnneft()
                    Else
                        feecalc5.returnneft()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cancel clears neft_payment_found. Additional is returned through its own screen and its
    ''' amount is reset; any other screen except Transfer is returned through feecalc5. feecalc5's
    ''' NEFT fields are always reset.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clearing the flag marks that no transaction was taken, whatever usetxn set earlier.
        neft_payment_found = 0
        If current_screen = "Transfer" Then
            transfer9.returnneft()
        ElseIf current_screen = "Additional" Then
            Additional.returnneft()
            Additional.neft_amt = 0
        Else
            feecalc5.returnneft()
        End If
        feecalc5.neft_type = ""
        feecalc5.neft_amt = 0
        feecalc5.neft_slno = 0
        Me.Close()
    End Sub

End Class
