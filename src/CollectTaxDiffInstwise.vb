' Loads the instruments that still have a tax difference for the current enrolment number into a
' grid, lets the user enter amount, mode, date, number and bank for each one, and saves them. On
' load, loaddgschol1 builds sixteen columns at fixed indexes, fills the bank list and copies rows
' from sp_ToCollectTaxDiffInstrumentwise, storing the per-company balances from the first row in
' shared fields. Cell edits get immediate checks. Button2 then runs checkvalidity, which
' normalizes dates and instrument numbers in place, and then savepaymentsn, which compares
' per-company totals with the stored balances within a tolerance of 10 before replacing the saved
' payments. Every column is addressed by its index, so the column order and all the checks must
' change together.
Imports System.Data.SqlClient
Public Class CollectTaxDiffInstwise
    Public Shared neft_type As String
    ''' <summary>
    ''' rowval holds the row of the cell whose edit last ended; dgschol1_CellEndEdit sets it and
    ''' uses it to address the date and number cells.
    ''' </summary>
    Public Shared neft_amt, neft_slno, rowval As Integer
    Public Shared neft_date As Date
    Dim pagecnt = 0
    Dim fpath = ""

    Dim nb As String = ""
    Dim mins = 0
    ''' <summary>
    ''' These fields are Shared, so their values are common to every instance of the form.
    ''' loaddgschol1 zeroes them and refills them from the first result row, and
    ''' checkTotFITTJEEAmtAndZaldedorAmt compares the entered totals against the three balance
    ''' fields.
    ''' </summary>
    Public Shared tamt As Integer = 0
    Public Shared balance_FL As Integer = 0
    Public Shared balance_ED As Integer = 0
    Public Shared AlreadyPaid_FL As Integer = 0
    Public Shared AlreadyPaid_ED As Integer = 0
    Public Shared balance_USA As Integer = 0
    Public Shared AlreadyPaid_USA As Integer = 0

    Private Sub CollectTaxDiffInstwise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loaddgschol1()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid and loads it. Columns are inserted at explicit indexes 0 to 15, and every
    ''' other method reads cells by those numbers: 3 is the balance an amount is checked against, 4
    ''' is the company used to split totals, and 11 to 15 are the user entries. Result column j
    ''' lands in grid column j + 1, so the stored procedure's column order must match this layout.
    ''' </summary>
    Private Sub loaddgschol1()
        ' The data source, rows and columns are all cleared so that repeated calls start from an
        ' empty grid.
        dgschol1.DataSource = Nothing
        dgschol1.Rows.Clear()
        dgschol1.Refresh()
        dgschol1.Columns.Clear()
        Dim c0 As New DataGridViewCheckBoxColumn()
        c0.Name = "c1"
        c0.HeaderText = "Select"
        dgschol1.Columns.Insert(0, c0)
        ' Columns 0 and 5 to 10 are hidden. The balance and already-paid cells still receive
        ' result values, but the shared fields are filled from the result table, not from these
        ' cells.
        c0.Visible = False

        Dim c1 As New DataGridViewTextBoxColumn()
        c1.Name = "Instrumentid"
        c1.HeaderText = "Instrumentid"
        dgschol1.Columns.Insert(1, c1)

        Dim c8 As New DataGridViewTextBoxColumn()
        c8.Name = "insdate"
        c8.HeaderText = "insdate"
        dgschol1.Columns.Insert(2, c8)

        Dim c91 As New DataGridViewTextBoxColumn()
        c91.Name = "balance"
        c91.HeaderText = "balance"
        dgschol1.Columns.Insert(3, c91)

        Dim c90 As New DataGridViewTextBoxColumn()
        c90.Name = "company"
        c90.HeaderText = "company"
        dgschol1.Columns.Insert(4, c90)

        Dim c4 As New DataGridViewTextBoxColumn()
        c4.Name = "c4"
        c4.HeaderText = "Balance FL"
        dgschol1.Columns.Insert(5, c4)
        c4.Visible = False

        Dim c5 As New DataGridViewTextBoxColumn()
        c5.Name = "c5"
        c5.HeaderText = "Balance ED"
        dgschol1.Columns.Insert(6, c5)
        c5.Visible = False

        Dim c6 As New DataGridViewTextBoxColumn()
        c6.Name = "c6"
        c6.HeaderText = "Balance USA"
        dgschol1.Columns.Insert(7, c6)
        c6.Visible = False

        Dim c44 As New DataGridViewTextBoxColumn()
        c44.Name = "c7"
        c44.HeaderText = "Already Paid FL"
        dgschol1.Columns.Insert(8, c44)
        c44.Visible = False

        Dim c45 As New DataGridViewTextBoxColumn()
        c45.Name = "c8"
        c45.HeaderText = "Already Paid ED"
        dgschol1.Columns.Insert(9, c45)
        c45.Visible = False

        Dim c46 As New DataGridViewTextBoxColumn()
        c46.Name = "c9"
        c46.HeaderText = "Already Paid USA"
        dgschol1.Columns.Insert(10, c46)
        c46.Visible = False

        Dim c7 As New DataGridViewTextBoxColumn()
        c7.Name = "c10"
        c7.HeaderText = "Amt. on Ins."
        dgschol1.Columns.Insert(11, c7)

        Dim c2 As New DataGridViewComboBoxColumn()
        c2.Name = "c11"
        c2.HeaderText = "Mode of Inst."
        dgschol1.Columns.Insert(12, c2)
        c2.Items.Add("CDC")
        c2.Items.Add("DD")
        c2.Items.Add("PDC")

        Dim c3 As New DataGridViewTextBoxColumn()
        c3.Name = "c12"
        c3.HeaderText = "Dated(ddMMyyyy)"
        dgschol1.Columns.Insert(13, c3)

        Dim c81 As New DataGridViewTextBoxColumn()
        c81.Name = "c13"
        c81.HeaderText = "Ins. No."
        dgschol1.Columns.Insert(14, c81)

        Dim c82 As New DataGridViewComboBoxColumn()
        c82.Name = "c14"
        c82.HeaderText = "Drawn from"
        '----------------------getting banks
        Dim dt As New DataTable
        Dim cmd As New SqlCommand("sp_getbank")
        cmd.CommandType = CommandType.StoredProcedure
        Dim adap As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection()
        Try
            adap.Fill(dt)
        Catch ex As Exception
            ' On failure the table gets a single desc column holding "Error" plus the exception
            ' text, so the InStr check below reports it the same way as a procedure error.
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        Finally
            CloseConnection(cmd.Connection)
        End Try
        If dt.Rows.Count > 0 Then
            ' Any first bank name containing "Error" is treated as a failure: the message is shown
            ' and the method returns before column 15 is added and before any instruments are
            ' loaded.
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Exit Sub
            End If
            c82.Items.Clear()
            For i = 0 To dt.Rows.Count - 1
                ' Only the first column of each bank row is used as the combo item text.
                c82.Items.Add(dt.Rows(i).Item(0).ToString)
            Next
        End If
        dgschol1.Columns.Insert(15, c82)
        dgschol1.Columns(15).MinimumWidth = 200

        ' The totals are zeroed before the query, so a load that returns no rows or an error row
        ' keeps them at 0 instead of keeping a previous load's shared values.
        tamt = 0
        balance_FL = 0
        balance_ED = 0
        balance_USA = 0
        AlreadyPaid_FL = 0
        AlreadyPaid_ED = 0
        AlreadyPaid_USA = 0
        Dim prmb(0) As SqlParameter
        prmb(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 1000)
        prmb(0).Direction = ParameterDirection.Input
        prmb(0).Value = current_eno
        Dim dtb As New DataTable
        ' The result is checked with the same convention as the bank list: a first cell containing
        ' "Error" signals failure.
        dtb = enrcheck("sp_ToCollectTaxDiffInstrumentwise", prmb)

        If dtb.Rows.Count > 0 Then
            If InStr(dtb.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dtb.Rows(0).Item(0).ToString)
                Exit Sub
            End If
            Dim i = 0
            Dim j = 0
            Dim rowno = -1
            For i = 0 To dtb.Rows.Count - 1
                ' Rows.Add(1) appends one empty row. rowno tracks its index, which equals i
                ' because the grid was emptied above.
                dgschol1.Rows.Add(1)
                rowno += 1
                For j = 0 To dtb.Columns.Count - 1
                    ' Balances and already-paid amounts come from the first result row only, in
                    ' result columns 4 to 9. Later rows only fill the grid. Assigning the text to
                    ' an Integer relies on implicit conversion, so a blank or non-numeric value in
                    ' those columns throws.
                    If i = 0 Then
                        If j = 4 Then
                            balance_FL = dtb.Rows(i).Item(j).ToString

                        End If
                        If j = 5 Then
                            balance_ED = dtb.Rows(i).Item(j).ToString

                        End If
                        If j = 6 Then
                            balance_USA = dtb.Rows(i).Item(j).ToString

                        End If
                        If j = 7 Then
                            AlreadyPaid_FL = dtb.Rows(i).Item(j).ToString

                        End If
                        If j = 8 Then
                            AlreadyPaid_ED = dtb.Rows(i).Item(j).ToString

                        End If
                        If j = 9 Then
                            AlreadyPaid_USA = dtb.Rows(i).Item(j).ToString

                        End If

                    End If
                    If j = 1 Then
                        ' Result column 1 is the instrument date, stored as yyyy-MM-dd text
                        ' because the date checks parse grid column 2 with exactly that pattern.
                        dgschol1.Item(j + 1, rowno).Value = Convert.ToDateTime(dtb.Rows(i).Item(j).ToString).ToString("yyyy-MM-dd")
                    Else
                        dgschol1.Item(j + 1, rowno).Value = dtb.Rows(i).Item(j).ToString
                    End If

                Next
            Next
            lsc = lstat1
            lfp = lstat2
            ' There counts as something to collect when any single company balance is at least 10,
            ' the same size as the tolerance used for amounts. Example: balances of 5, 8 and 0
            ' fall to the Else branch even though they add up to 13.
            If balance_FL >= 10 Or balance_ED >= 10 Or balance_USA >= 10 Then

                ' tamt adds the three balances; the already-paid figures are only displayed.
                tamt = balance_FL + balance_ED + balance_USA
                lstat1.Text = "Total number of instruments " & dgschol1.RowCount
                lstat2.Text = "Total SOLRENOR amount to be collected " & balance_FL.ToString
                lstat3.Text = "Total Zaldedor amount to be collected " & balance_ED.ToString
                lstat7.Text = "Total USA amount to be collected " & balance_USA.ToString

                lstat4.Text = "Already Paid for SOLRENOR " & AlreadyPaid_FL.ToString
                lstat5.Text = "Already Paid for Zaldedor " & AlreadyPaid_ED.ToString

                lstat8.Text = "Already Paid for USA " & AlreadyPaid_USA.ToString

                lstat6.Text = "Net Amount to be collected " & tamt.ToString

            Else
                ' The grid rows loaded above are kept; clearpanel12 and clearpanel22 are called
                ' before the message.
                clearpanel12()
                clearpanel22()
                MsgBox("No tax balance to be paid")

            End If

        End If
    End Sub

    ''' <summary>
    ''' Checks a cell as soon as its edit ends, choosing the check by the current cell's column.
    ''' Apart from the date rewrite these checks only warn; checkvalidity and savepaymentsn apply
    ''' the binding checks at submit time.
    ''' </summary>
    Private Sub dgschol1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellEndEdit
        Dim c As Integer = dgschol1.CurrentCell.ColumnIndex
        rowval = dgschol1.CurrentCell.RowIndex
        Select Case c
            ' Every row's amount is checked, not just the edited one. Each amount must lie within
            ' 10 of that row's balance in column 3, because the two ranges together accept balance
            ' − 10 through balance + 10. Example: a balance of 1500 accepts 1490 to 1510, so 1511
            ' stops with Amount Mismatch. The first failing row exits the Select before the label
            ' is updated, so the old text stays on screen.
            Case 11
                Dim a As Integer = 0
                Dim i As Integer
                For i = 0 To dgschol1.RowCount - 1
                    If dgschol1.Item(11, i).Value <> Nothing Then
                        If dgschol1.Item(11, i).Value.ToString() <> "" And ((Val(dgschol1.Item(11, i).Value) >= Val(dgschol1.Item(3, i).Value) And Val(dgschol1.Item(11, i).Value) <= (Val(dgschol1.Item(3, i).Value) + 10)) Or (Val(dgschol1.Item(11, i).Value) <= Val(dgschol1.Item(3, i).Value) And Val(dgschol1.Item(11, i).Value) >= (Val(dgschol1.Item(3, i).Value) - 10))) Then
                            a += Val(dgschol1.Item(11, i).Value.ToString())
                        Else
                            MsgBox("Amount Mismatch")
                            Exit Select
                        End If
                    End If

                Next
                ' The running total replaces the text that loaddgschol1 put in lstat3.
                lstat3.Text = "Total amount collected " & a.ToString
            Case 13
                If dgschol1.Item(13, rowval).Value <> "" Then
                    Try
                        Dim d1 As DateTime
                        Dim dx As String
                        ' Today is formatted and parsed back, so d1 is midnight with no time part
                        ' and the day differences are whole days.
                        dx = Format(Date.Now, "ddMMyyyy")
                        d1 = DateTime.ParseExact(dx, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                        Dim d11 As DateTime = DateTime.ParseExact(dgschol1.Item(2, rowval).Value, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
                        Dim d12 As DateTime = DateTime.ParseExact(dgschol1.Item(13, rowval).Value, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                        ' d12 is the entered date, d11 the instrument date from column 2 and d1
                        ' today. The differences in days are: d122 = d11 − d12, d112 = d12 − d1,
                        ' d1122 = d11 − d1, d1112 = d1 − d12.
                        Dim d122 As Integer = DateDiff(DateInterval.Day, d12, d11)
                        Dim d112 As Integer = DateDiff(DateInterval.Day, d1, d12)
                        Dim d1122 As Integer = DateDiff(DateInterval.Day, d1, d11)
                        Dim d1112 As Integer = DateDiff(DateInterval.Day, d12, d1)
                        ' A date is accepted in four cases: it equals the instrument date; it is
                        ' up to 60 days earlier while neither date is after today; it is later
                        ' than the instrument date but not after today; or it is today. Example:
                        ' an instrument date 10 days ago with an entry 5 days ago gives d122 = −5
                        ' and d1112 = 5, so it is accepted. An entry 70 days before the instrument
                        ' date gives d122 = 70 and is rejected.
                        If (d122 > 0 And d122 <= 60 And d112 <= 0 And d1122 <= 0) Or d122 = 0 Or (d122 < 0 And d1112 >= 0) Or d112 = 0 Then
                            ' The accepted date is rewritten as yyyy-MM-dd, which is the text
                            ' later sent as @dated.
                            dgschol1.Item(13, rowval).Value = Convert.ToDateTime(d12).ToString("yyyy-MM-dd")

                        Else
                            MsgBox("Please check your instrument date")

                        End If

                    Catch ex As Exception
                        ' A parse failure of either date lands here, including an instrument date
                        ' in column 2 that is not in yyyy-MM-dd form.
                        MsgBox("Date format Error.")

                    End Try
                End If
            Case 14
                ' This check only warns and leaves the value as typed; padding or trimming to six
                ' characters happens in checkvalidity.
                If dgschol1.Item(14, rowval).Value IsNot Nothing AndAlso dgschol1.Item(14, rowval).Value.ToString.Length <> 6 Then
                    MsgBox("Please enter 6 digits Instrument No")
                Else
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Adds Val of each cell in column col of dg1. Val turns blank or non-numeric cells into 0, and
    ''' the Double sum is rounded when it is stored into the Integer.
    ''' </summary>
    Private Function findsum(ByVal dg As DataGridView, ByVal col As Integer) As Integer
        Dim i As Integer
        Dim a As Integer = 0
        For i = 0 To dg1.Rows.Count - 1
            a = a + Val(dg1.Item(col, i).Value)

        Next
        Return a
    End Function
    ''' <summary>
    ''' Gives the same sum for the grid passed in as dg1.
    ''' </summary>
    Private Function findsumJ(ByVal dg1 As DataGridView, ByVal col As Integer) As Integer
        Dim a As Integer = 0
        Dim i As Integer
        For i = 0 To dg1.Rows.Count - 1
            a = a + Val(dg1.Item(col, i).Value)

        Next
        Return a

    End Function
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Disabling the button first prevents a second click while validation and saving run. It
        ' is re-enabled on each failure path and stays disabled after a successful save.
        Button2.Enabled = False
        Dim a As String = ""
        ' checkvalidity returns "0" on success and otherwise a message naming the row and column.
        ' It must run before savepaymentsn because it rewrites dates and instrument numbers into
        ' the form that is saved.
        a = checkvalidity()
        If a <> "0" Then
            MsgBox(a)
            Button2.Enabled = True
        Else
            Try
                Dim b = savepaymentsn()
                ' savepaymentsn returns an empty string on success. A text beginning with "Invalid
                ' Amt" means the company totals missed the tolerance, and it gets an extra
                ' explanatory message before the returned text.
                If b <> "" Then
                    If b.StartsWith("Invalid Amt") Then
                        MsgBox("Please check amount entry. Tolerence is Rs.10.00 only")
                    End If
                    MsgBox(b)
                    Button2.Enabled = True
                    Exit Sub
                Else
                    MsgBox("Successfully Inserted! " & vbCrLf & "Thanks")
                    clearpanel12()
                    clearpanel22()
                End If

            Catch ex As Exception
                ' Any exception raised while saving ends here with a generic message.
                MsgBox("Error in submission")
                Button2.Enabled = True
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Walks every row through columns 11 to 15 and returns at the first problem. Column 12, the
    ''' mode, has no case and is not checked. blank and er are reset for each cell, and only er
    ''' decides the result.
    ''' </summary>
    Private Function checkvalidity()
        Dim j As Integer
        Dim i As Integer = 0
        Dim er As Integer = 0
        Dim blank As Integer = 0
        For j = 0 To dgschol1.RowCount - 1
            For i = 11 To 15

                Select Case i
                    Case 11
                        blank = 0
                        er = 0
                        If dgschol1.Item(11, j).Value Is Nothing Then
                            blank = blank + 1
                        Else

                        End If
                        If er <> 0 Then
                            Return "check Amount in Row = " & (j + 1) & ", col= " & i - 1
                        End If
                    Case 13
                        blank = 0
                        er = 0
                        If dgschol1.Item(13, j).Value Is Nothing Then
                            blank = blank + 1
                        Else
                            If dgschol1.Item(13, j).Value.ToString <> "" Then
                                ' A value that IsDate rejects colours the row header dark red and
                                ' counts as an error, even if the exact parse below would succeed.
                                If Not IsDate(dgschol1.Item(13, j).Value) Then
                                    dgschol1.Rows(j).HeaderCell.Style.BackColor = Color.DarkRed
                                    er = er + 1
                                End If
                                ' A value already rewritten to yyyy-MM-dd by the cell-edit handler
                                ' is parsed with that pattern as well. A value matching neither
                                ' pattern throws, and the Catch counts it as an error.
                                Try
                                    Dim d1 As DateTime
                                    Dim dx As String
                                    dx = Format(Date.Now, "ddMMyyyy")
                                    d1 = DateTime.ParseExact(dx, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                                    Dim d11 As DateTime = DateTime.ParseExact(dgschol1.Item(2, j).Value, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
                                    Dim d12 As DateTime = DateTime.ParseExact(dgschol1.Item(13, j).Value.ToString, New String() {"ddMMyyyy", "yyyy-MM-dd"}, System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None)
                                    Dim d122 As Integer = DateDiff(DateInterval.Day, d12, d11)
                                    Dim d112 As Integer = DateDiff(DateInterval.Day, d1, d12)
                                    Dim d1122 As Integer = DateDiff(DateInterval.Day, d1, d11)
                                    Dim d1112 As Integer = DateDiff(DateInterval.Day, d12, d1)
                                    ' This is the same acceptance rule as the cell-edit check,
                                    ' evaluated again against today's date at submit time.
                                    If (d122 > 0 And d122 <= 60 And d112 <= 0 And d1122 <= 0) Or d122 = 0 Or (d122 < 0 And d1112 >= 0) Or d112 = 0 Then
                                        dgschol1.Item(13, j).Value = Convert.ToDateTime(d12).ToString("yyyy-MM-dd")
                                    Else
                                        er = er + 1

                                    End If
                                Catch ex As Exception
                                    er = er + 1
                                End Try


                            End If

                        End If
                        If er <> 0 Then
                            ' The reported col is the grid index minus one. Example: a bad date in
                            ' the second row returns "Row = 2, col= 12".
                            Return "check Date/Date format in Row = " & (j + 1) & ", col= " & i - 1
                        End If
                    Case 14
                        blank = 0
                        er = 0
                        If dgschol1.Item(14, j).Value Is Nothing Then
                            blank = blank + 1
                        Else
                            If dgschol1.Item(14, j).Value.ToString <> "" Then
                                ' Longer than six characters keeps the last six: "1234567"
                                ' becomes "234567". Shorter is left-padded with zeros: "123"
                                ' becomes "000123".
                                If Not IsNumeric(dgschol1.Item(14, j).Value.ToString) Then
                                    er = er + 1
                                ElseIf Len(dgschol1.Item(14, j).Value.ToString) > 6 Then
                                    Dim pl As Integer = Len(dgschol1.Item(14, j).Value.ToString)
                                    dgschol1.Item(14, j).Value = dgschol1.Item(14, j).Value.ToString().Substring(pl - 6)
                                ElseIf Len(dgschol1.Item(14, j).Value.ToString) < 6 Then
                                    dgschol1.Item(14, j).Value = Microsoft.VisualBasic.Right("00000" & Trim(dgschol1.Item(14, j).Value.ToString), 6)
                                ElseIf Len(dgschol1.Item(14, j).Value.ToString) = 0 Then
                                    er = er + 1
                                ElseIf Not IsNumeric(dgschol1.Item(14, j).Value.ToString) Then
                                    er = er + 1
                                End If
                            End If
                        End If
                        If er <> 0 Then
                            Return "check Instrument No. in Row = " & (j + 1) & ", col= " & i - 1
                        End If
                    Case 15
                        blank = 0
                        er = 0
                        If dgschol1.Item(15, j).Value Is Nothing Then
                            blank = blank + 1
                        Else
                            ' This test runs only when the cell holds a value. An empty string in
                            ' Drawn from is an error when the instrument number cell is not
                            ' Nothing, while a cell that was never set (Nothing) only counts as
                            ' blank.
                            If (IsNothing(dgschol1.Item(15, j).Value) Or dgschol1.Item(15, j).Value = "") And Not IsNothing(dgschol1.Item(14, j).Value) Then
                                er = er + 1
                            End If
                        End If
                        If er <> 0 Then
                            Return "check Drawn from  in Row = " & (j + 1) & ", col= " & i - 1
                        End If

                End Select
            Next
        Next
        ' The string "0", not an empty string, signals that every row passed.
        Return "0"
    End Function
    ''' <summary>
    ''' Adds the column 11 amounts per company from the column 4 text. The text is matched
    ''' case-insensitively against three names in a fixed order, so a name containing two of them
    ''' counts once, under the earlier one, and rows matching none are left out. Each total must be
    ''' within 10 of its balance from loaddgschol1. Example: balance_FL 1000 with entries of 600 and
    ''' 395 gives 995, a difference of −5, which is accepted; a company with no rows totals 0 and
    ''' passes only if its balance is 0 to 10.
    ''' </summary>
    Private Function checkTotFITTJEEAmtAndZaldedorAmt() As Boolean
        Dim FTAmt As Integer = 0
        Dim EDAmt As Integer = 0
        Dim usaAmt = 0
        Dim i As Integer
        For i = 0 To dgschol1.RowCount - 1
            If Not IsNothing(dgschol1.Item(11, i).Value) Then
                If dgschol1.Item(11, i).Value.ToString <> "" Then

                    If dgschol1.Item(4, i).Value.ToString.ToUpper.Contains("SOLRENOR") Then
                        FTAmt = FTAmt + dgschol1.Item(11, i).Value
                    ElseIf dgschol1.Item(4, i).Value.ToString.ToUpper.Contains("ZALDEDOR") Then
                        EDAmt = EDAmt + dgschol1.Item(11, i).Value
                    ElseIf dgschol1.Item(4, i).Value.ToString.ToUpper.Contains("USA") Then
                        usaAmt = usaAmt + dgschol1.Item(11, i).Value
                    End If
                End If

            End If
        Next
        If ((FTAmt - balance_FL) <= 10 And (FTAmt - balance_FL) >= -10) And ((EDAmt - balance_ED) <= 10 And (EDAmt - balance_ED) >= -10) And ((usaAmt - balance_USA) <= 10 And (usaAmt - balance_USA) >= -10) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns an empty string on success, or the error text. Once the company totals pass, the
    ''' payments stored for current_eno are deleted through sp_deletepaymentsn, and then each grid
    ''' row with an amount is inserted through sp_insertpaymentsnstr.
    ''' </summary>
    Private Function savepaymentsn() As String
        Dim str As String = ""
        Dim tf As Boolean
        Dim obj2 As String = ""
        tf = checkTotFITTJEEAmtAndZaldedorAmt()

        If tf = True Then

            Dim dtn As New DataTable
            Dim prmn(0) As SqlParameter
            prmn(0) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
            prmn(0).Direction = ParameterDirection.Input
            prmn(0).Value = current_eno
            ' A delete reply containing "Error" returns at once, before any row is inserted.
            dtn = enrcheck("sp_deletepaymentsn", prmn)
            If dtn.Rows.Count > 0 Then
                If InStr(dtn.Rows(0).Item(0).ToString, "Error") > 0 Then
                    Return dtn.Rows(0).Item(0).ToString
                End If
            End If
            ' Rows with a blank amount are skipped. For the others, empty text in a column is sent
            ' as DBNull.
            For k = 0 To dgschol1.RowCount - 1
                If Not IsNothing(dgschol1.Item(11, k).Value) Then
                    If dgschol1.Item(11, k).Value.ToString <> "" Then

                        Dim prmb(10) As SqlParameter
                        prmb(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
                        prmb(0).Direction = ParameterDirection.Input
                        prmb(0).Value = current_eno
                        prmb(1) = New SqlClient.SqlParameter("@mode", SqlDbType.VarChar, 10)
                        prmb(1).Direction = ParameterDirection.Input
                        If dgschol1.Item(12, k).Value Is Nothing OrElse dgschol1.Item(12, k).Value.ToString = "" Then
                            prmb(1).Value = DBNull.Value
                        Else
                            prmb(1).Value = dgschol1.Item(12, k).Value
                        End If
                        prmb(2) = New SqlClient.SqlParameter("@insno", SqlDbType.VarChar, 10)
                        prmb(2).Direction = ParameterDirection.Input
                        ' By now checkvalidity has padded or trimmed the instrument number to six
                        ' characters and rewritten the date as yyyy-MM-dd, so those normalized
                        ' values are what is sent.
                        If dgschol1.Item(14, k).Value.ToString = "" Then
                            prmb(2).Value = DBNull.Value
                        Else
                            prmb(2).Value = dgschol1.Item(14, k).Value
                        End If
                        prmb(3) = New SqlClient.SqlParameter("@dated", SqlDbType.VarChar, 50)
                        prmb(3).Direction = ParameterDirection.Input
                        If dgschol1.Item(13, k).Value.ToString = "" Then
                            prmb(3).Value = DBNull.Value
                        Else
                            prmb(3).Value = dgschol1.Item(13, k).Value
                        End If
                        prmb(4) = New SqlClient.SqlParameter("@drawnfrom", SqlDbType.VarChar, 200)
                        prmb(4).Direction = ParameterDirection.Input
                        If dgschol1.Item(15, k).Value.ToString = "" Then
                            prmb(4).Value = DBNull.Value
                        Else
                            prmb(4).Value = dgschol1.Item(15, k).Value
                        End If
                        prmb(5) = New SqlClient.SqlParameter("@insamount", SqlDbType.BigInt)
                        prmb(5).Direction = ParameterDirection.Input
                        If dgschol1.Item(11, k).Value.ToString = "" Then
                            prmb(5).Value = DBNull.Value
                        Else
                            prmb(5).Value = dgschol1.Item(11, k).Value
                        End If
                        ' @insdue is always 0, and @instax receives the same amount as @insamount.
                        prmb(6) = New SqlClient.SqlParameter("@insdue", SqlDbType.BigInt)
                        prmb(6).Direction = ParameterDirection.Input
                        prmb(6).Value = 0
                        prmb(7) = New SqlClient.SqlParameter("@instax", SqlDbType.Decimal, 10, 2)
                        prmb(7).Direction = ParameterDirection.Input
                        If dgschol1.Item(11, k).Value.ToString = "" Then
                            prmb(7).Value = DBNull.Value
                        Else
                            prmb(7).Value = dgschol1.Item(11, k).Value
                        End If
                        prmb(8) = New SqlClient.SqlParameter("@eby", SqlDbType.VarChar, 200)
                        prmb(8).Direction = ParameterDirection.Input
                        prmb(8).Value = DEFAULTUSER

                        prmb(9) = New SqlClient.SqlParameter("@ccode", SqlDbType.VarChar, 10)
                        prmb(9).Direction = ParameterDirection.Input
                        prmb(9).Value = current_centre

                        prmb(10) = New SqlClient.SqlParameter("@company", SqlDbType.VarChar, 50)
                        prmb(10).Direction = ParameterDirection.Input
                        If dgschol1.Item(4, k).Value.ToString = "" Then
                            prmb(10).Value = DBNull.Value
                        Else
                            prmb(10).Value = dgschol1.Item(4, k).Value
                        End If

                        Dim dtf As New DataTable
                        dtf = enrcheck("sp_insertpaymentsnstr", prmb)
                        ' An insert error does not stop the loop: later rows are still inserted,
                        ' and str keeps only the last error text, which the caller shows.
                        If dtf.Rows.Count > 0 Then
                            If InStr(dtf.Rows(0).Item(0).ToString, "Error") > 0 Then
                                str = dtf.Rows(0).Item(0).ToString
                            Else

                            End If
                        End If

                    End If
                End If
            Next
        Else
            ' This text starts with "Invalid Amt", which Button2_Click looks for before adding the
            ' tolerance message.
            str = "Invalid Amt. Please check your amount entries"
        End If
        ' Assigning to the function name sets the return value; an empty str means that no insert
        ' reported an error.
        savepaymentsn = str
    End Function
 
End Class
