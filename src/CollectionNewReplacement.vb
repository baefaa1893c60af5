' Builds a grid of payment instruments from the rows of dg1, checks each instrument as it is typed
' and again on submit, then saves each filled row through stored procedures. The Load handler lays
' out twelve columns, fills the Drawn from list from sp_getbank and copies fee, scholarship and
' due date values from dg1. CellEndEdit gives early feedback on amount, date and number cells, and
' rewrites an accepted date to yyyy-MM-dd, the form that checkvalidity and savepaymentsn work
' with. Button2_Click runs the steps in order (total, validate, save) and stops at the first
' message returned.
Imports MiveZa.global1
Imports System.Data.SqlClient
Public Class CollectionNewReplacement
    Dim nb As String = ""
    Public Shared neft_type As String
    Public Shared neft_amt As Integer
    Public Shared neft_slno As Integer
    ''' <summary>
    ''' Shared by every instance of the form. CellEndEdit sets it to the row of the cell just edited
    ''' and uses it to read that row's cells.
    ''' </summary>
    Public Shared rowval As Integer
    Public Shared neft_date As Date
    Dim pagecnt = 0, fpath = "", mins = 0
    ''' <summary>
    ''' The column positions set here are fixed indexes that every other method uses: 1 fee, 3 due
    ''' date, 4 favour, 5 amount, 6 mode, 7 instrument date, 8 instrument number, 9 drawn from, 10
    ''' scholarship amount and 11 scholarship percent. Changing the insert order shifts all of them.
    ''' </summary>
    Private Sub CollectionNewReplacement_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i
        ' Clearing first means a repeated load rebuilds the layout instead of adding a second set
        ' of columns.
        dgschol1.Columns.Clear()
        dgschol1.Rows.Clear()
        Dim idColumn0 As New DataGridViewTextBoxColumn()
        Dim idinsno As New DataGridViewTextBoxColumn()
        Dim idinsdate As New DataGridViewTextBoxColumn()
        Dim fees As New DataGridViewTextBoxColumn()
        Dim modeColumn As New DataGridViewTextBoxColumn()
        Dim duedate As New DataGridViewTextBoxColumn()
        Dim favour As New DataGridViewTextBoxColumn()
        Dim scholperc As New DataGridViewTextBoxColumn()
        Dim drawn As New DataGridViewComboBoxColumn()
        Dim schol As New DataGridViewTextBoxColumn()
        Dim amtoninst As New DataGridViewTextBoxColumn()
        Dim modeofinst As New DataGridViewComboBoxColumn()
        Dim totf As Integer = -9
        With idColumn0
            .Name = "c1"
            .HeaderText = "S.No"
        End With
        Me.dgschol1.Columns.Insert(0, idColumn0)
        ' Column 0 is hidden, and the copy loop below never fills it.
        Me.dgschol1.Columns(0).Visible = False
        With fees
            .Name = "c2"
            .HeaderText = "Fee + Tax"
        End With
        Me.dgschol1.Columns.Insert(1, fees)
        Me.dgschol1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.dgschol1.Columns(1).DefaultCellStyle.Font = New Font("Arial", 8)
        Me.dgschol1.Columns(1).DefaultCellStyle.ForeColor = Color.Red
        With modeColumn
            .Name = "c3"
            .HeaderText = "Mode"
        End With
        Me.dgschol1.Columns.Insert(2, modeColumn)
        Me.dgschol1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.dgschol1.Columns(2).DefaultCellStyle.Font = New Font("Arial", 8)
        Me.dgschol1.Columns(2).DefaultCellStyle.ForeColor = Color.Red
        ' The Mode column is hidden and never filled. The payment mode comes from the editable
        ' combo in column 6.
        Me.dgschol1.Columns(2).Visible = False


        With duedate
            .Name = "c4"
            .HeaderText = "Due Date"
        End With
        Me.dgschol1.Columns.Insert(3, duedate)
        Me.dgschol1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.dgschol1.Columns(3).DefaultCellStyle.Font = New Font("Arial", 8)
        Me.dgschol1.Columns(3).DefaultCellStyle.ForeColor = Color.Red
        With favour
            .Name = "c5"
            .HeaderText = "Favour"
        End With
        Me.dgschol1.Columns.Insert(4, favour)
        Me.dgschol1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.dgschol1.Columns(4).DefaultCellStyle.Font = New Font("Arial", 8)
        Me.dgschol1.Columns(4).DefaultCellStyle.ForeColor = Color.Red

        With amtoninst
            .Name = "c6"
            .HeaderText = "Amt. on Ins."
        End With
        Me.dgschol1.Columns.Insert(5, amtoninst)
        Me.dgschol1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.dgschol1.Columns(5).DefaultCellStyle.Font = New Font("Arial", 8)

        With modeofinst
            .Name = "c7"
            .HeaderText = "Mode of Inst."
        End With
        Me.dgschol1.Columns.Insert(6, modeofinst)
        ' Cells in this combo can hold only one of these three codes. savepaymentsn sends the
        ' choice as @mode, or null when it is left blank.
        modeofinst.Items.Add("CDC")
        modeofinst.Items.Add("DD")
        modeofinst.Items.Add("PDC")
        Me.dgschol1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.dgschol1.Columns(6).DefaultCellStyle.Font = New Font("Arial", 8)
        ' The instrument date is typed as ddMMyyyy. Once CellEndEdit accepts a value, it rewrites
        ' it as yyyy-MM-dd, so the header's format holds only until then.
        With idinsdate
            .Name = "c8"
            .HeaderText = "Dated(ddMMyyyy)"
        End With
        Me.dgschol1.Columns.Insert(7, idinsdate)
        Me.dgschol1.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.dgschol1.Columns(7).DefaultCellStyle.Font = New Font("Arial", 8)
        With idinsno
            .Name = "c9"
            .HeaderText = "Ins. No."
        End With
        Me.dgschol1.Columns.Insert(8, idinsno)
        Me.dgschol1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.dgschol1.Columns(8).DefaultCellStyle.Font = New Font("Arial", 8)

        With drawn
            .Name = "c10"
            .HeaderText = "Drawn from"
        End With
        Dim drawnfrom As New DataTable
        Dim cmd1 As New SqlCommand("sp_getbank")
        cmd1.CommandType = CommandType.StoredProcedure
        Dim sda1 As New SqlDataAdapter(cmd1)
        cmd1.Connection = OpenConnection()
        Try
            sda1.Fill(drawnfrom)
        Catch ex As Exception
            ' On failure, the table gets one text column holding the exception text, so the check
            ' below catches it the same way as an error row from the procedure.
            drawnfrom.Columns.Add("desc", Type.GetType("System.String"))
            drawnfrom.Rows.Add(New Object() {"Error " & ex.ToString})
        Finally
            ' The connection is closed whether or not the fill succeeded.
            CloseConnection(cmd1.Connection)
        End Try
        If drawnfrom.Rows.Count > 0 Then
            ' Any first bank name that contains "Error" is treated as a failure. The message is
            ' shown and the form is still built, with an empty Drawn from list.
            If InStr(drawnfrom.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(drawnfrom.Rows(0)(0).ToString)
            Else
                drawn.Items.Clear()
                ' Each bank name is taken from the first column of each returned row.
                For i = 0 To drawnfrom.Rows.Count - 1
                    drawn.Items.Add(drawnfrom.Rows(i)(0).ToString)
                Next
            End If

        End If
        Me.dgschol1.Columns.Insert(9, drawn)
        Me.dgschol1.Columns(9).MinimumWidth = 200
        Me.dgschol1.Columns(9).DefaultCellStyle.Font = New Font("Arial", 8)

        With schol
            .Name = "c11"
            .HeaderText = "Schol Amt"
        End With
        Me.dgschol1.Columns.Insert(10, schol)

        Me.dgschol1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader

        Me.dgschol1.Columns(10).DefaultCellStyle.Font = New Font("Arial", 8)

        With scholperc
            .Name = "c12"
            .HeaderText = "Schol (%)"
        End With
        Me.dgschol1.Columns.Insert(11, scholperc)
        Me.dgschol1.Columns(11).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.dgschol1.Columns(11).DefaultCellStyle.Font = New Font("Arial", 8)

        Dim i1 = 0, tot = 0, totcoll = 0, j = 0
        ' Each dg1 row becomes one grid row. dg1 column 6 gives the fee, column 5 the scholarship
        ' amount and column 4 the percentage. Each value goes through Val, so text that does not
        ' start with a number becomes 0, and then Math.Round, which rounds halves to even: 12.5
        ' becomes 12 and 13.5 becomes 14.
        For i = 0 To dg1.RowCount - 1
            dgschol1.RowCount = dgschol1.RowCount + 1
            dgschol1.Item(1, j).Value = Math.Round(Val(dg1.Item(6, i).Value))
            dgschol1.Item(10, j).Value = Math.Round(Val(dg1.Item(5, i).Value))
            dgschol1.Item(11, j).Value = Math.Round(Val(dg1.Item(4, i).Value))
            ' Only the fee column feeds the total to be collected. totcoll stays 0 here; the
            ' collected total is later worked out from column 5.
            tot += dgschol1.Item(1, j).Value
            ' j rises in step with i, so both point at the same row. When dg1 has no valid date in
            ' column 3, the due date falls back to the enrolment date that sp_GetEnrolledDate
            ' returns for current_eno, stored as yyyy-MM-dd. If that call returns no rows, the
            ' cell stays empty.
            If Not IsDate(dg1.Item(3, j).Value) Then
                Dim sqlParam(0) As SqlParameter
                sqlParam(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 50)
                sqlParam(0).Direction = Data.ParameterDirection.Input
                sqlParam(0).Value = current_eno
                Dim dtenr = New DataTable
                dtenr = enrcheck("sp_GetEnrolledDate", sqlParam)
                If dtenr.Rows.Count > 0 Then
                    dgschol1.Item(3, j).Value = Convert.ToDateTime(dtenr.Rows(0)(0).ToString()).ToString("yyyy-MM-dd")
                End If
            Else
                ' A valid date is copied as it stands. The later date checks parse column 3
                ' strictly as yyyy-MM-dd.
                dgschol1.Item(3, j).Value = dg1.Item(3, i).Value
            End If
            ' Every row gets the same fixed Favour text, which savepaymentsn sends as @fav.
            dgschol1.Item(4, j).Value = "Sample Publishers"
            j = j + 1
        Next

        lstat1.Text = "Total number of instruments " & dgschol1.RowCount
        lstat2.Text = "Total amount to be collected " & tot.ToString
        lstat3.Text = "Total amount collected " & totcoll.ToString
        ' Rows can't be added by hand, so the row count stays equal to the number of rows copied
        ' from dg1. Only columns 5 to 9, the instrument details, stay editable.
        dgschol1.AllowUserToAddRows = False
        dgschol1.Columns(0).ReadOnly = True
        dgschol1.Columns(1).ReadOnly = True
        dgschol1.Columns(2).ReadOnly = True
        dgschol1.Columns(3).ReadOnly = True
        dgschol1.Columns(4).ReadOnly = True
        dgschol1.Columns(10).ReadOnly = True
        dgschol1.Columns(11).ReadOnly = True
        dgschol1.Columns(5).ReadOnly = False
        dgschol1.Columns(6).ReadOnly = False
        dgschol1.Columns(7).ReadOnly = False
        dgschol1.Columns(8).ReadOnly = False
        dgschol1.Columns(9).ReadOnly = False
    End Sub

    ''' <summary>
    ''' Runs when a cell edit finishes. The column is read from the current cell, and each case
    ''' checks only the data in that column. A failed check shows a message and leaves the value as
    ''' typed.
    ''' </summary>
    Private Sub dgschol1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellEndEdit
        Dim cur = dgschol1.CurrentCell.ColumnIndex
        Dim i As Integer
        rowval = dgschol1.CurrentCell.RowIndex
        Select Case cur
            ' Re-adds every non-empty amount in column 5, not just the edited one, and stops at
            ' the first amount more than 10 away from its row's fee in column 1. With a fee of
            ' 1000, amounts from 990 to 1010 pass. 1011 shows Amount Mismatch, and the collected
            ' total label is not updated.
            Case 5
                Dim tot As Integer = 0
                For i = 0 To dgschol1.RowCount - 1
                    If dgschol1.Item(5, i).Value <> Nothing Then
                        If (dgschol1.Item(5, i).Value.ToString <> "" And ((dgschol1.Item(5, i).Value >= dgschol1.Item(1, i).Value And dgschol1.Item(5, i).Value <= dgschol1.Item(1, i).Value + 10) Or (dgschol1.Item(5, i).Value <= dgschol1.Item(1, i).Value And dgschol1.Item(5, i).Value >= dgschol1.Item(1, i).Value - 10))) Then
                            tot = tot + Val(dgschol1.Item(5, i).Value.ToString())
                        Else
                            MsgBox("Amount Mismatch")
                            Exit Sub
                        End If
                    End If
                Next
                lstat3.Text = "Total amount collected " & tot.ToString
            ' The typed ddMMyyyy date is compared, in whole days, with today and with the row's
            ' due date. cal is due minus instrument, cal3 is instrument minus today, cal1 is due
            ' minus today and cal4 is today minus instrument.
            Case 7
                If dgschol1.Item(7, rowval).Value <> "" Then
                    Dim datenow As DateTime
                    Dim sdate As String
                    Try
                        sdate = Format(Date.Now, "ddMMyyyy")
                        datenow = DateTime.ParseExact(sdate, "ddMMyyyy",
                                   System.Globalization.CultureInfo.InvariantCulture)
                        Dim daten As DateTime = DateTime.ParseExact(dgschol1.Item(7, rowval).Value, "ddMMyyyy",
                                   System.Globalization.CultureInfo.InvariantCulture)
                        Dim dated11 As DateTime = DateTime.ParseExact(dgschol1.Item(3, rowval).Value, "yyyy-MM-dd",
                                  System.Globalization.CultureInfo.InvariantCulture)
                        Dim cal As Integer = DateDiff(DateInterval.Day, daten, dated11)
                        Dim cal3 As Integer = DateDiff(DateInterval.Day, datenow, daten)
                        Dim cal1 As Integer = DateDiff(DateInterval.Day, datenow, dated11)
                        Dim cal4 As Integer = DateDiff(DateInterval.Day, daten, datenow)
                        ' And binds tighter than Or, so three cases pass: the instrument is 1 to
                        ' 60 days before the due date and neither date is after today; the
                        ' instrument is on the due date; or the instrument is after the due date
                        ' but not after today. Example: a due date 10 days ago and an instrument
                        ' 30 days ago give cal 20, cal3 -30 and cal1 -10, so the date passes.
                        If ((cal > 0) And cal <= 60) And cal3 <= 0 And cal1 <= 0 Or (cal = 0) Or (cal < 0 And cal4 >= 0) Then
                            dgschol1.Item(7, rowval).Value = Convert.ToDateTime(daten).ToString("yyyy-MM-dd")
                        Else
                            MsgBox("Please check your instrument date")
                            Exit Sub
                        End If
                    Catch ex As Exception
                        ' A parse failure of either the typed value or the row's due date ends up
                        ' here.
                        MsgBox("Date format Error.")
                        Exit Sub
                    End Try
                End If
            Case 8
                ' Only the length is checked here. The number is not padded or tested for digits
                ' until checkvalidity runs.
                If dgschol1.Item(8, rowval).Value.ToString.Length <> 6 Then
                    MsgBox("Please enter 6 digits Instrument No")
                Else

                End If
        End Select
    End Sub

    Private Function findsum(ByVal dg As DataGridView, ByVal col As Integer) As Integer
        Dim i As Object, ans As Integer
        ans = 0
        For i = 0 To dg1.Rows.Count - 1
            ans = ans + Val(dg1.Item(col, i).Value)
        Next
        Return ans
    End Function
    ''' <summary>
    ''' Adds Val of the given column over every row of the grid passed in; the parameter shadows the
    ''' form's dg1. Empty or non-numeric cells count as 0, and each partial sum is rounded to
    ''' Integer when it is assigned.
    ''' </summary>
    Private Function findsumJ(ByVal dg1 As DataGridView, ByVal col As Integer) As Integer
        Dim i As Object, ans As Integer
        ans = 0
        For i = 0 To dg1.Rows.Count - 1
            ans = ans + Val(dg1.Item(col, i).Value)
        Next
        Return ans
    End Function
    ''' <summary>
    ''' Disabling the button first stops a second click from submitting the same rows while this
    ''' runs. Every failure path turns it back on. A successful save clears the panels and leaves it
    ''' off.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim msg As String = ""
        Dim nf As String
        Button2.Enabled = False
        ' The collected total is recomputed from column 5 before validation, so the label shows
        ' the current amounts even when CellEndEdit left before updating it.
        lstat3.Text = "Total amount collected " & findsumJ(dgschol1, 5)
        msg = checkvalidity()
        ' checkvalidity returns the text "0" on success; otherwise it returns a message naming the
        ' first bad row and column.
        If msg <> "0" Then
            MsgBox(msg)
            Button2.Enabled = True
        Else
            Try
                nf = savepaymentsn()
                ' An empty result clears the panels. Any other text is shown, and the rows are
                ' kept as they are.
                If nf <> "" Then
                    MsgBox(nf)
                    Button2.Enabled = True
                    Return
                Else
                    clearpanel12()
                    clearpanel22()
                End If
            Catch ex As Exception
                MsgBox("Error in submission")
                Button2.Enabled = True
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Walks the rows in order and, within each row, columns 5 to 10, returning at the first
    ''' failure; only columns 5, 7, 8 and 9 have checks. tot11 is reset for each column and counts
    ''' failed conditions, and any non-zero count fails the cell. The reported col is k - 1, so a
    ''' bad amount in column 5 reads col= 4. Along the way it rewrites dates and instrument numbers
    ''' into the forms that savepaymentsn sends.
    ''' </summary>
    Private Function checkvalidity()
        Dim k, tot11 As Integer
        tot11 = 0
        For l = 0 To dgschol1.RowCount - 1
            For k = 5 To 10
                Select Case k
                    Case 5
                        ' An empty amount fails, and so does any amount more than 10 away from the
                        ' fee in either direction. With a fee of 1000, 990 passes and 989 fails,
                        ' the same band CellEndEdit uses.
                        tot11 = 0
                        If IsNothing(dgschol1.Item(5, l).Value) OrElse IsDBNull(dgschol1.Item(5, l).Value) OrElse dgschol1.Item(5, l).Value.ToString = "" Then
                            tot11 = tot11 + 1
                        End If
                        If Val(dgschol1.Item(5, l).Value) > Val(dgschol1.Item(1, l).Value) Then
                            If Val(dgschol1.Item(5, l).Value) - Val(dgschol1.Item(1, l).Value) > 10 Then
                                tot11 = tot11 + 1
                            End If
                        Else
                            If Val(dgschol1.Item(1, l).Value) - Val(dgschol1.Item(5, l).Value) > 10 Then
                                tot11 = tot11 + 1
                            End If
                        End If
                        If tot11 <> 0 Then
                            Return "check Amount in Row = " & (l + 1) & ", col= " & (k - 1)
                        End If
                    Case 7
                        tot11 = 0
                        ' In Visual Basic, Nothing = "" is True, so a date cell that was never
                        ' edited also fails here.
                        If IsDBNull(dgschol1.Item(7, l).Value) OrElse dgschol1.Item(7, l).Value = "" Then
                            tot11 = tot11 + 1
                        End If
                        ' A value already rewritten to yyyy-MM-dd passes IsDate and is parsed in
                        ' that format. A value that cannot be parsed fails the row.
                        If Not IsNothing(dgschol1.Item(7, l).Value) AndAlso dgschol1.Item(7, l).Value.ToString <> "" Then
                            If Not IsDate(dgschol1.Item(7, l).Value) Then
                                ' The dark red row header marks the row. This method never resets
                                ' the colour.
                                dgschol1.Rows(l).HeaderCell.Style.BackColor = Color.DarkRed
                                tot11 = tot11 + 1
                            End If
                            ' Unlike CellEndEdit, this parse accepts both ddMMyyyy and yyyy-MM-dd.
                            ' It then applies the same four day differences and the same three
                            ' passing cases, and stores an accepted date back as yyyy-MM-dd.
                            Try
                                Dim datenow As DateTime
                                Dim sdate As String
                                sdate = Format(Date.Now, "ddMMyyyy")
                                datenow = DateTime.ParseExact(sdate, "ddMMyyyy",
                                           System.Globalization.CultureInfo.InvariantCulture)
                                Dim daten As DateTime = DateTime.ParseExact(dgschol1.Item(7, l).Value.ToString, New String() {"ddMMyyyy", "yyyy-MM-dd"},
                                           System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None)
                                Dim dated11 As DateTime = DateTime.ParseExact(dgschol1.Item(3, l).Value, "yyyy-MM-dd",
                                          System.Globalization.CultureInfo.InvariantCulture)
                                Dim cal As Integer = DateDiff(DateInterval.Day, daten, dated11)
                                Dim cal3 As Integer = DateDiff(DateInterval.Day, datenow, daten)
                                Dim cal1 As Integer = DateDiff(DateInterval.Day, datenow, dated11)
                                Dim cal4 As Integer = DateDiff(DateInterval.Day, daten, datenow)
                                If ((cal > 0) And cal <= 60) And cal3 <= 0 And cal1 <= 0 Or (cal = 0) Or (cal < 0 And cal4 >= 0) Then
                                    dgschol1.Item(7, l).Value = Convert.ToDateTime(daten).ToString("yyyy-MM-dd")
                                Else
                                    tot11 = tot11 + 1
                                End If
                            Catch
                                tot11 = tot11 + 1
                            End Try
                        End If
                        If tot11 <> 0 Then
                            Return "check Date/Date format in Row = " & (l + 1) & ", col= " & (k - 1)
                        End If
                    Case 8
                        tot11 = 0
                        ' An empty instrument number fails.
                        If IsDBNull(dgschol1.Item(8, l).Value) Or dgschol1.Item(8, l).Value.ToString = "" Then
                            tot11 = tot11 + 1
                        End If
                        ' A number longer than six characters keeps its last six, so 12345678
                        ' becomes 345678. A shorter one is left-padded with zeros: 123 becomes
                        ' 00000123, and its last six characters give 000123.
                        If dgschol1.Item(8, l).Value.ToString <> "" Then
                            If Len(dgschol1.Item(8, l).Value.ToString) > 6 Then
                                Dim lenc As Integer = Len(dgschol1.Item(8, l).Value.ToString)
                                dgschol1.Item(8, l).Value = dgschol1.Item(8, l).Value.ToString.Substring(lenc - 6)
                            ElseIf Len(dgschol1.Item(8, l).Value.ToString) < 6 Then
                                dgschol1.Item(8, l).Value = Microsoft.VisualBasic.Right("00000" & Trim(dgschol1.Item(8, l).Value.ToString), 6)
                            Else
                                ' Entries that were already exactly six characters long are checked
                                ' for digits here. Values that were cut or padded are checked for
                                ' digits after this block.
                                If Len(dgschol1.Item(8, l).Value.ToString) = 0 Then
                                    tot11 = tot11 + 1
                                Else
                                    If IsNumeric(dgschol1.Item(8, l).Value.ToString) = False Then
                                        tot11 = tot11 + 1
                                    End If
                                End If
                            End If
                            If IsNumeric(dgschol1.Item(8, l).Value.ToString) = False Then
                                tot11 = tot11 + 1
                            End If
                        End If
                        If tot11 <> 0 Then
                            Return "check Instrument No. in Row = " & (l + 1) & ", col= " & (k - 1)
                        End If
                    Case 9
                        tot11 = 0
                        ' Drawn from is required only when the instrument number cell holds a
                        ' value. Nothing = "" is also True here, so an untouched combo fails.
                        If (IsNothing(dgschol1.Item(9, l).Value) Or dgschol1.Item(9, l).Value = "") And Not IsNothing(dgschol1.Item(8, l).Value) Then
                            tot11 = tot11 + 1
                        End If
                        If tot11 <> 0 Then
                            Return "check Drawn from  in Row = " & (l + 1) & ", col= " & (k - 1)
                        End If
                End Select
            Next
        Next
        Return "0"
    End Function
    ''' <summary>
    ''' Saves the rows in grid order and skips rows with no amount in column 5. For each saved row,
    ''' it gets an instrument id and a receipt id for the centre, then calls sp_insertpayments_Mega.
    ''' Returns the first cell of the last insert reply that had no Error text, or an empty string
    ''' if there was none.
    ''' </summary>
    Private Function savepaymentsn() As String
        Dim msg As String = ""
        For i = 0 To dgschol1.RowCount - 1
            If Not IsNothing(dgschol1.Item(5, i).Value) Then
                If Not (dgschol1.Item(5, i).Value.ToString = "") Then
                    ' An array bound of 21 gives 22 slots, 0 through 21, and each one is filled
                    ' below before the insert call.
                    Dim sqlParama(21) As SqlParameter
                    sqlParama(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    sqlParama(0).Direction = Data.ParameterDirection.Input
                    sqlParama(0).Value = current_eno

                    sqlParama(1) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
                    sqlParama(1).Direction = Data.ParameterDirection.Input
                    ' checkvalidity does not check the mode, so a blank combo is sent as null.
                    If IsNothing(dgschol1.Item(6, i).Value) OrElse dgschol1.Item(6, i).Value.ToString = "" Then
                        sqlParama(1).Value = DBNull.Value
                    Else
                        sqlParama(1).Value = dgschol1.Item(6, i).Value
                    End If


                    sqlParama(2) = New SqlParameter("@insno", SqlDbType.VarChar, 10)
                    sqlParama(2).Direction = Data.ParameterDirection.Input
                    If dgschol1.Item(8, i).Value.ToString = "" Then
                        sqlParama(2).Value = DBNull.Value
                    Else
                        sqlParama(2).Value = dgschol1.Item(8, i).Value
                    End If

                    sqlParama(3) = New SqlParameter("@dated", SqlDbType.VarChar, 50)
                    sqlParama(3).Direction = Data.ParameterDirection.Input
                    ' The date sent is the yyyy-MM-dd text that checkvalidity wrote back.
                    If dgschol1.Item(7, i).Value.ToString = "" Then
                        sqlParama(3).Value = DBNull.Value
                    Else
                        sqlParama(3).Value = dgschol1.Item(7, i).Value
                    End If


                    sqlParama(4) = New SqlParameter("@drawnfrom", SqlDbType.VarChar, 200)
                    sqlParama(4).Direction = Data.ParameterDirection.Input
                    If dgschol1.Item(9, i).Value.ToString = "" Then
                        sqlParama(4).Value = DBNull.Value
                    Else
                        sqlParama(4).Value = dgschol1.Item(9, i).Value
                    End If


                    ' @insamount and @insdue both take the column 5 amount.
                    sqlParama(5) = New SqlParameter("@insamount", SqlDbType.BigInt)
                    sqlParama(5).Direction = Data.ParameterDirection.Input
                    If dgschol1.Item(5, i).Value.ToString = "" Then
                        sqlParama(5).Value = DBNull.Value
                    Else
                        sqlParama(5).Value = dgschol1.Item(5, i).Value
                    End If

                    sqlParama(6) = New SqlParameter("@insdue", SqlDbType.BigInt)
                    sqlParama(6).Direction = Data.ParameterDirection.Input
                    If dgschol1.Item(5, i).Value.ToString = "" Then
                        sqlParama(6).Value = DBNull.Value
                    Else
                        sqlParama(6).Value = dgschol1.Item(5, i).Value
                    End If

                    sqlParama(7) = New SqlParameter("@instax", SqlDbType.Int)
                    sqlParama(7).Direction = Data.ParameterDirection.Input
                    ' @instax is their difference. Both hold the same cell value, so it comes to
                    ' 0.
                    sqlParama(7).Value = sqlParama(5).Value - sqlParama(6).Value

                    sqlParama(8) = New SqlParameter("@cat", SqlDbType.VarChar, 200)
                    sqlParama(8).Direction = Data.ParameterDirection.Input
                    sqlParama(8).Value = "Books and Study Materials"


                    sqlParama(9) = New SqlParameter("@grem", SqlDbType.VarChar, 200)
                    sqlParama(9).Direction = Data.ParameterDirection.Input
                    sqlParama(9).Value = DBNull.Value
                    sqlParama(10) = New SqlParameter("@eby", SqlDbType.VarChar, 100)
                    sqlParama(10).Direction = Data.ParameterDirection.Input
                    sqlParama(10).Value = DEFAULTUSER
                    sqlParama(11) = New SqlParameter("@ccode", SqlDbType.VarChar, 10)
                    sqlParama(11).Direction = Data.ParameterDirection.Input
                    sqlParama(11).Value = current_centre

                    ' The entry date is today's date, sent as yyyy-MM-dd text.
                    sqlParama(12) = New SqlParameter("@enteron", SqlDbType.VarChar, 10)
                    sqlParama(12).Direction = Data.ParameterDirection.Input
                    sqlParama(12).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
                    sqlParama(13) = New SqlParameter("@payid", SqlDbType.VarChar, 50)
                    sqlParama(13).Direction = Data.ParameterDirection.Input
                    sqlParama(13).Value = DBNull.Value
                    sqlParama(14) = New SqlParameter("@splitid", SqlDbType.VarChar, 50)
                    sqlParama(14).Direction = Data.ParameterDirection.Input
                    sqlParama(14).Value = DBNull.Value


                    sqlParama(15) = New SqlParameter("@fav", SqlDbType.VarChar, 200)
                    sqlParama(15).Direction = Data.ParameterDirection.Input
                    ' Favour holds the fixed text set in Load.
                    If dgschol1.Item(4, i).Value = Nothing Then
                        sqlParama(15).Value = DBNull.Value
                    Else
                        sqlParama(15).Value = dgschol1.Item(4, i).Value
                    End If

                    Dim sqlParame(1) As SqlParameter
                    Dim strInsID As String = ""
                    sqlParame(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 25)
                    sqlParame(0).Direction = Data.ParameterDirection.Input
                    sqlParame(0).Value = current_centre

                    sqlParame(1) = New SqlParameter("@Insdated", SqlDbType.NVarChar, 25)
                    sqlParame(1).Direction = Data.ParameterDirection.Input
                    sqlParame(1).Value = dgschol1.Item(7, i).Value

                    ' The instrument id comes from sp_GenerateInsID_Mega for this centre and
                    ' instrument date. An Error reply is shown, but the row is still saved with a
                    ' null @insid. An empty reply also leaves @insid null.
                    Dim dtins = New DataTable
                    dtins = enrcheck("sp_GenerateInsID_Mega", sqlParame)
                    If dtins.Rows.Count > 0 Then
                        If InStr(dtins.Rows(0)(0).ToString, "Error") > 0 Then
                            strInsID = ""
                            MsgBox("Exc:" & dtins.Rows(0)(0).ToString)
                        Else
                            strInsID = dtins.Rows(0)(0).ToString
                        End If
                    End If
                    sqlParama(16) = New SqlParameter("@insid", SqlDbType.NVarChar, 200)
                    sqlParama(16).Direction = Data.ParameterDirection.Input
                    If strInsID = "" Then
                        sqlParama(16).Value = DBNull.Value
                    Else
                        sqlParama(16).Value = strInsID
                    End If
                    Dim sqlParam(0) As SqlParameter
                    Dim strReceiptID As String = ""
                    sqlParam(0) = New SqlParameter("@ccode", SqlDbType.NVarChar, 25)
                    sqlParam(0).Direction = Data.ParameterDirection.Input
                    sqlParam(0).Value = current_centre

                    Dim dtenr As New DataTable
                    ' A receipt id is generated for each row. Unlike the instrument id, an Error
                    ' reply here stops the loop, so this row and all later rows are not inserted.
                    dtenr = enrcheck("sp_generatereceiptid_Mega", sqlParam)
                    If dtenr.Rows.Count > 0 Then
                        If InStr(dtenr.Rows(0)(0).ToString, "Error") > 0 Then
                            strReceiptID = ""
                            MsgBox("Exc:" & dtenr.Rows(0)(0).ToString)
                            Exit For
                        Else
                            strReceiptID = dtenr.Rows(0)(0).ToString
                        End If
                    End If

                    sqlParama(17) = New SqlParameter("@ReceiptID", SqlDbType.NVarChar, 200)
                    sqlParama(17).Direction = Data.ParameterDirection.Input
                    If strReceiptID = "" Then
                        sqlParama(17).Value = DBNull.Value
                    Else
                        sqlParama(17).Value = strReceiptID
                    End If

                    sqlParama(18) = New SqlParameter("@DueAmt", SqlDbType.NVarChar, 200)
                    sqlParama(18).Direction = Data.ParameterDirection.Input
                    If dgschol1.Item(1, i).Value.ToString = "" Then
                        sqlParama(18).Value = DBNull.Value
                    Else
                        sqlParama(18).Value = dgschol1.Item(1, i).Value
                    End If

                    sqlParama(19) = New SqlParameter("@DueDate", SqlDbType.NVarChar, 200)
                    sqlParama(19).Direction = Data.ParameterDirection.Input
                    If dgschol1.Item(3, i).Value.ToString = "" Then
                        sqlParama(19).Value = DBNull.Value
                    Else
                        sqlParama(19).Value = dgschol1.Item(3, i).Value
                    End If

                    ' The scholarship amount and percentage are the rounded values copied from dg1
                    ' in Load.
                    sqlParama(20) = New SqlParameter("@ScholAmt", SqlDbType.Int)
                    sqlParama(20).Direction = Data.ParameterDirection.Input
                    If dgschol1.Item(10, i).Value.ToString = "" Then
                        sqlParama(20).Value = DBNull.Value
                    Else
                        sqlParama(20).Value = dgschol1.Item(10, i).Value
                    End If

                    sqlParama(21) = New SqlParameter("@ScholPer", SqlDbType.NVarChar, 50)
                    sqlParama(21).Direction = Data.ParameterDirection.Input
                    If dgschol1.Item(11, i).Value.ToString = "" Then
                        sqlParama(21).Value = DBNull.Value
                    Else
                        sqlParama(21).Value = dgschol1.Item(11, i).Value
                    End If

                    Dim dtp = New DataTable
                    ' An Error reply stops the loop at this row. Otherwise the reply's first cell
                    ' becomes the return value, and each later row overwrites it.
                    dtp = enrcheck("sp_insertpayments_Mega", sqlParama)
                    If dtp.Rows.Count > 0 Then
                        If InStr(dtp.Rows(0)(0).ToString, "Error") > 0 Then
                            MsgBox("Exc:" & dtp.Rows(0)(0).ToString)
                            Exit For
                        Else
                            msg = dtp.Rows(0)(0).ToString
                        End If
                    End If
                End If
            End If
        Next
        Return msg
    End Function

End Class
