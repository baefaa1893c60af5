' Builds an editable grid of replacement instruments from the rows of dg1 whose column 0 is True,
' lets the user set an amount, mode, date, number and bank for each, and on Button2 replaces the
' payments stored for current_eno with those rows. Load creates the 16 columns in a fixed order;
' their positions are the indices every other method uses, and seven of them are hidden.
' CellEndEdit keeps the collected total current, fills and locks Prepaid rows from a
' stored-procedure lookup, sets the shared neft_ values and embeds NEFTr for NEFT rows, and
' rewrites typed dates. Submission runs in a fixed order: exact total match, checkvalidity,
' checkvalidity2, deletepaymentsn, then savepaymentsn. The validators also rewrite dates and
' instrument numbers in the cells, so the values saved are the rewritten ones.
Imports System.Data.SqlClient
Imports namvar
Imports hallticket
Public Class replacement2
    Inherits System.Windows.Forms.Form
    Dim nb As String = ""
    ''' <summary>
    ''' Shared values taken from the row being switched to NEFT. They are reset and filled in
    ''' CellEndEdit before the NEFTr form is created; neft_slno is only ever reset to 0 here.
    ''' </summary>
    Public Shared neft_type As String
    Public Shared neft_amt As Integer
    Public Shared neft_slno As Integer
    ''' <summary>
    ''' Row of the current cell at the last CellEndEdit, kept Shared so it can be read outside this
    ''' instance.
    ''' </summary>
    Public Shared rowval As Integer
    Public Shared neft_date As Date
    Dim pagecnt = 0
    Dim fpath As Object = ""
    ''' <summary>
    ''' Reset to False by Button2_Click right before deletepaymentsn, and set to True by it when the
    ''' delete reports an error, so the save is not attempted.
    ''' </summary>
    Dim delfail As Boolean = False

    ''' <summary>
    ''' Clears and rebuilds all columns on each load, so the column indices 0–15 used throughout
    ''' this form are fixed by the insert order below.
    ''' </summary>
    Private Sub replacement2_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        dgschol1.Columns.Clear()
        dgschol1.Rows.Clear()

        'creating columns

        '0
        Dim c1 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c1.Name = "c1"
        c1.HeaderText = "S.No"
        dgschol1.Columns.Insert(0, c1)
        ' S.No is hidden; it receives dg1 column 8, the same value later copied into the Clubid
        ' column 14.
        dgschol1.Columns(0).Visible = False

        '1
        Dim c2 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c2.Name = "c2"
        ' Columns 1 to 4 show the due being replaced and are made read-only at the end of Load;
        ' columns 5 to 10 take the user's instrument details.
        c2.HeaderText = "Fee + Tax"
        dgschol1.Columns.Insert(1, c2)

        dgschol1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(1).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(1).DefaultCellStyle.ForeColor = Color.Red

        '2
        Dim c3 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c3.Name = "c3"
        c3.HeaderText = "Mode"
        dgschol1.Columns.Insert(2, c3)

        dgschol1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(2).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(2).DefaultCellStyle.ForeColor = Color.Red

        '3
        Dim c4 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c4.Name = "c4"
        c4.HeaderText = "Due Date"
        dgschol1.Columns.Insert(3, c4)
        dgschol1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(3).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(3).DefaultCellStyle.ForeColor = Color.Red

        '4
        Dim c5 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c5.Name = "c5"
        c5.HeaderText = "Favour"
        dgschol1.Columns.Insert(4, c5)
        dgschol1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(4).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(4).DefaultCellStyle.ForeColor = Color.Red


        '5
        Dim c6 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c6.Name = "c6"
        c6.HeaderText = "Amt. on Ins."
        dgschol1.Columns.Insert(5, c6)

        ' Amount written on the instrument; the collected total in lstat3, the ±5 check in
        ' checkvalidity and the choice of rows in savepaymentsn all read this column.
        dgschol1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(5).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)


        '6
        Dim c7 As New System.Windows.Forms.DataGridViewComboBoxColumn()
        c7.Name = "c7"
        c7.HeaderText = "Mode of Inst."
        dgschol1.Columns.Insert(6, c7)
        ' Choices offered for the instrument's mode. Load pre-fills each cell with the due's mode
        ' from column 2.
        c7.Items.Add("CDC")
        c7.Items.Add("DD")
        c7.Items.Add("PDC")
        c7.Items.Add("Prepaid")
        dgschol1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(6).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        '7
        Dim c8 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c8.Name = "c8"
        c8.HeaderText = "Dated(ddMMyyyy)"
        dgschol1.Columns.Insert(7, c8)
        dgschol1.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(7).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        '8
        Dim c9 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c9.Name = "c9"
        c9.HeaderText = "Ins. No."
        dgschol1.Columns.Insert(8, c9)
        dgschol1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(8).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        '9

        Dim c10 As New System.Windows.Forms.DataGridViewComboBoxColumn()
        c10.Name = "c10"
        c10.HeaderText = "Drawn from"
        Dim dtt As New DataTable
        ' Loads the bank list for the Drawn from column. An exception is turned into a one-row
        ' table whose text starts with "Error", so a failed fill and an error row returned by the
        ' procedure both go through the same check below.
        Dim cmdp2 As New SqlCommand("sp_getbank")
        cmdp2.CommandType = CommandType.StoredProcedure
        Dim da2 As New SqlDataAdapter(cmdp2)

        cmdp2.Connection = OpenConnection()
        Try
            da2.Fill(dtt)
        Catch ex As Exception
            dtt.Columns.Add("desc", System.Type.GetType("System.String"))
            dtt.Rows.Add("Error " + ex.ToString)
        End Try
        CloseConnection(cmdp2.Connection)
        ' With zero rows the combo column is still added, just with no items.
        If dtt.Rows.Count > 0 Then
            ' On an error the message is shown and Load returns here, so columns 9 to 15 are never
            ' added and no rows are copied.
            If InStr(dtt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dtt.Rows(0).Item(0).ToString)
                Exit Sub
            Else
                c10.Items.Clear()
                For ik = 0 To dtt.Rows.Count - 1
                    ' Column 0 of each result row becomes one selectable bank name.
                    c10.Items.Add(dtt.Rows(ik).Item(0).ToString)
                Next ik
            End If
        End If
        dgschol1.Columns.Insert(9, c10)
        dgschol1.Columns(9).MinimumWidth = 200
        dgschol1.Columns(9).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

        '10
        Dim c11 As New System.Windows.Forms.DataGridViewComboBoxColumn()
        c11.Name = "c11"
        c11.HeaderText = "Clearing Type"
        dgschol1.Columns.Insert(10, c11)
        c11.Items.Add("Local")
        c11.Items.Add("Outstation")
        dgschol1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(10).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        ' Clearing type stays hidden; Load sets every row to "Local", which satisfies the
        ' non-empty check in checkvalidity.
        dgschol1.Columns(10).Visible = False

        '11
        Dim c12 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c12.Name = "c12"
        c12.HeaderText = "Category"
        dgschol1.Columns.Insert(11, c12)
        ' Category, taken from dg1 column 1 trimmed, is sent as @cat when saving.
        dgschol1.Columns(11).ReadOnly = True
        dgschol1.Columns(11).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(11).Visible = False



        '12
        Dim c13 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c13.Name = "c13"
        c13.HeaderText = "STax"
        dgschol1.Columns.Insert(12, c13)
        ' Tax part of Fee + Tax (from dg1 column 5); savepaymentsn subtracts it from the entered
        ' amount to get @insdue.
        dgschol1.Columns(12).Visible = False

        '13
        Dim c14 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c14.Name = "c14"
        c14.HeaderText = "Refundable"
        dgschol1.Columns.Insert(13, c14)
        ' Refundable text from dg1 column 7, sent as @grem.
        dgschol1.Columns(13).Visible = False

        '14
        Dim c15 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c15.Name = "c15"
        c15.HeaderText = "Clubid"
        dgschol1.Columns.Insert(14, c15)
        ' Clubid from dg1 column 8, sent as @payid.
        dgschol1.Columns(14).Visible = False

        '15
        Dim c16 As New System.Windows.Forms.DataGridViewTextBoxColumn()
        c16.Name = "c16"
        c16.HeaderText = "Splitid"
        dgschol1.Columns.Insert(15, c16)
        ' Split id, filled by the Prepaid lookup and sent as @insid for Prepaid rows.
        dgschol1.Columns(15).Visible = False


        ' tdc sums the rounded Fee + Tax of the copied rows and becomes the target total in
        ' lstat2; ttd feeds the collected total in lstat3.
        Dim td As Integer = 0
        Dim tdc As Integer = 0
        Dim ttd As Integer = 0
        ' Next free row of dgschol1. It moves on its own because unmarked dg1 rows are skipped: if
        ' only dg1 rows 0 and 2 are marked, they become dgschol1 rows 0 and 1.
        Dim dgrow As Integer = 0

        For ic = 0 To dg1.RowCount - 1
            If dg1(0, ic).Value = True Then    'Only schol
                dgschol1.RowCount += 1

                dgschol1(0, dgrow).Value = dg1(8, ic).Value  ''sno
                ' Val reads the leading number and Math.Round uses banker's rounding, so "1234.6"
                ' gives 1235 and "1234.5" gives 1234; text with no leading number gives 0.
                dgschol1(1, dgrow).Value = Math.Round(Val(dg1(10, ic).Value))

                tdc = tdc + dgschol1(1, dgrow).Value
                dgschol1(2, dgrow).Value = dg1(4, ic).Value  ''mode
                ' A due without a valid date gets today in yyyy-MM-dd. checkvalidity2 compares PDC
                ' dates against this column.
                If Not IsDate(dg1(3, ic).Value) Then ''due date
                    dgschol1(3, dgrow).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
                Else
                    dgschol1(3, dgrow).Value = dg1(3, ic).Value
                End If

                ' Any favour containing "book", in any case, is shown as "Books Elnotor". The
                ' NEFT branch relies on this to set neft_type to "Book".
                If InStr(UCase(dg1(2, ic).Value.ToString), UCase("Book")) > 0 Then ''favour
                    dgschol1(4, dgrow).Value = "Books Elnotor"
                Else
                    dgschol1(4, dgrow).Value = dg1(2, ic).Value
                End If

                If dg1(7, dgrow).Value <> Nothing Then ''received from schol
                    td = td + Math.Round(Val(dg1(10, ic).Value))
                End If
                If dgschol1(5, dgrow).Value <> Nothing Then ''entered onschol
                    ttd = ttd + Val(dgschol1(5, dgrow).Value)
                End If


                ' The instrument mode starts as the due's mode, so a row left unchanged passes the
                ' mode check in checkvalidity.
                dgschol1(6, dgrow).Value = Trim(dgschol1(2, dgrow).Value)   ''mode

                dgschol1(10, dgrow).Value = "Local"

                dgschol1(11, dgrow).Value = Trim(dg1(1, ic).Value)
                dgschol1(12, dgrow).Value = dg1(5, ic).Value
                dgschol1(13, dgrow).Value = dg1(7, ic).Value
                dgschol1(14, dgrow).Value = dg1(8, ic).Value
                dgschol1(15, dgrow).Value = dg1(9, ic).Value
                dgrow = dgrow + 1 ' number of rows created.
            End If
        Next
        lstat1.Text = "Total number of instruments " & dgschol1.RowCount
        ' Button2_Click strips exactly these two label prefixes with Replace before calling Val,
        ' so the label text must stay identical in both places.
        lstat2.Text = "Total amount to be collected " + tdc.ToString
        lstat3.Text = "Total amount collected " + ttd.ToString

        ' With no blank new row, RowCount equals the number of copied rows, and every loop up to
        ' RowCount - 1 sees only real rows.
        dgschol1.AllowUserToAddRows = False

        ' Due details are locked; the entry columns 5 to 10 stay editable unless a Prepaid lookup
        ' locks them for one row.
        dgschol1.Columns(0).ReadOnly = True
        dgschol1.Columns(1).ReadOnly = True
        dgschol1.Columns(2).ReadOnly = True
        dgschol1.Columns(3).ReadOnly = True
        dgschol1.Columns(4).ReadOnly = True

        dgschol1.Columns(5).ReadOnly = False
        dgschol1.Columns(6).ReadOnly = False
        dgschol1.Columns(7).ReadOnly = False
        dgschol1.Columns(8).ReadOnly = False
        dgschol1.Columns(9).ReadOnly = False
        dgschol1.Columns(10).ReadOnly = False
        dgschol1.Columns(11).ReadOnly = True
        dgschol1.Columns(12).ReadOnly = True


    End Sub

    Private Sub dgschol1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellContentClick


    End Sub

    ''' <summary>
    ''' Column and row come from CurrentCell rather than e, and the row index is also stored in the
    ''' shared rowval.
    ''' </summary>
    Private Sub dgschol1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellEndEdit
        Dim col = dgschol1.CurrentCell.ColumnIndex
        rowval = dgschol1.CurrentCell.RowIndex
        Dim x As Integer
        Select Case col
            ' Recomputes the collected total over all rows, skipping empty cells. Val stops at a
            ' comma, so "1,000" counts as 1.
            Case 5
                x = 0
                For i = 0 To dgschol1.RowCount - 1
                    If dgschol1(5, i).Value <> Nothing Then
                        If dgschol1(5, i).Value.ToString <> "" Then
                            x = x + Val(dgschol1(5, i).Value.ToString)
                        End If
                    End If
                Next
                lstat3.Text = "Total amount collected " + x.ToString
            Case 6   ''mode
                ' Prepaid rows are filled from sp_getminstruments using the enrolment and the
                ' row's Fee + Tax. From the first result row, item 0 goes to the amount, item 2 to
                ' the date, item 3 to the number, item 4 to the bank and item 5 to the split id.
                If dgschol1(6, rowval).Value = "Prepaid" Then
                    Dim parampp(1) As SqlParameter
                    parampp(0) = New SqlParameter("@eno", SqlDbType.VarChar, 20)
                    parampp(0).Direction = ParameterDirection.Input
                    parampp(0).Value = current_eno
                    parampp(1) = New SqlParameter("@amt", SqlDbType.Int)
                    parampp(1).Direction = ParameterDirection.Input
                    If dgschol1(1, rowval).Value.ToString <> "" Then parampp(1).Value = dgschol1(1, rowval).Value
                    Dim dt33 As New DataTable
                    dt33 = enrcheck("sp_getminstruments", parampp)
                    If dt33.Rows.Count > 0 Then
                        dgschol1(5, rowval).Value = dt33.Rows(0).Item(0).ToString
                        dgschol1(7, rowval).Value = Convert.ToDateTime(dt33.Rows(0).Item(2).ToString).ToString("yyyy-MM-dd")
                        dgschol1(8, rowval).Value = dt33.Rows(0).Item(3).ToString
                        dgschol1(9, rowval).Value = dt33.Rows(0).Item(4).ToString
                        dgschol1(15, rowval).Value = dt33.Rows(0).Item(5).ToString
                        ' Locking these four cells keeps the looked-up instrument unchanged. The
                        ' Else branch below also uses this ReadOnly flag to tell that a row was
                        ' filled by a lookup.
                        dgschol1(5, rowval).ReadOnly = True
                        dgschol1(7, rowval).ReadOnly = True
                        dgschol1(8, rowval).ReadOnly = True
                        dgschol1(9, rowval).ReadOnly = True
                    Else
                        ' Nothing is filled or locked, so the row stays as it was.
                        MsgBox("Not Found")
                    End If

                ElseIf dgschol1(6, rowval).Value = "NEFT" Then

                    ' The four entry cells are set to empty strings, so the row needs its amount
                    ' entered again before checkvalidity accepts it or savepaymentsn includes it.
                    dgschol1(5, rowval).Value = "" ''amt entered on inst
                    dgschol1(7, rowval).Value = "" ''date 
                    dgschol1(8, rowval).Value = "" ''ins _no
                    dgschol1(9, rowval).Value = ""

                    dg = dgschol1

                    neft_type = ""
                    neft_amt = 0
                    neft_slno = 0
                    neft_date = Convert.ToDateTime(Today)
                    ' neft_amt is the row's Fee + Tax: text "1500" gives 1500.
                    neft_amt = Val(UCase(Trim((dgschol1(1, rowval).Value.ToString))))


                    ' At load, Favour was set to "Books Elnotor" for any due containing "book",
                    ' so this check picks those rows up.
                    If InStr(UCase(Trim(dgschol1(4, rowval).Value.ToString)), "BOOKS") > 0 Then
                        neft_type = "Book"
                    Else
                        neft_type = "fee"
                    End If
                    clearpanel21()

                    ' The shared neft_ values are already set when this form is created and shown
                    ' inside Eform1's SplitContainer2.Panel1.
                    Dim nt As New NEFTr
                    ' A Form must have TopLevel set to False before it can be added to another
                    ' control's Controls collection; WinForms throws otherwise.
                    nt.TopLevel = False
                    Eform1.SplitContainer2.Panel1.Controls.Add(nt)
                    nt.FormBorderStyle = FormBorderStyle.None
                    nt.Dock = DockStyle.Fill
                    nt.Show()
                Else
                    ' A row whose cells were locked by a Prepaid lookup has its amount, date,
                    ' number, bank and split id cleared when it changes to another mode.
                    If dgschol1(5, rowval).ReadOnly Then
                        dgschol1(5, rowval).Value = Nothing ''amt entered on inst
                        dgschol1(7, rowval).Value = Nothing ''date 
                        dgschol1(8, rowval).Value = Nothing ''ins _no
                        dgschol1(9, rowval).Value = Nothing ''drawn_from
                        dgschol1(15, rowval).Value = Nothing ''splitid
                    End If
                    ' Every other mode leaves the four entry cells editable, whatever their
                    ' previous state.
                    dgschol1(5, rowval).ReadOnly = False ''amt entered on inst
                    dgschol1(7, rowval).ReadOnly = False ''date 
                    dgschol1(8, rowval).ReadOnly = False ''ins _no
                    dgschol1(9, rowval).ReadOnly = False ''drawn_from
                End If
            ' Any text IsDate accepts is rewritten as yyyy-MM-dd. Text it rejects is tried as
            ' exactly eight ddMMyyyy digits with the invariant culture.
            Case 7 ''insdate

                ' An empty or cleared cell compares equal to "" here and is left alone.
                If dgschol1(7, rowval).Value <> "" Then
                    If IsDate(dgschol1(7, rowval).Value) Then
                        dgschol1(7, rowval).Value = Convert.ToDateTime(dgschol1(7, rowval).Value).ToString("yyyy-MM-dd")
                    Else
                        Try
                            Dim ss As DateTime = DateTime.ParseExact(dgschol1(7, rowval).Value, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                            dgschol1(7, rowval).Value = Convert.ToDateTime(ss).ToString("yyyy-MM-dd")
                        Catch ex As Exception
                            ' The typed text stays in the cell; checkvalidity then rejects it
                            ' because IsDate fails.
                            MsgBox("Date format Error.")
                        End Try
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Adds the Val of one column over all rows; a cell without a leading number adds 0. The result
    ''' is an Integer.
    ''' </summary>
    Private Function findsum(ByVal dg As DataGridView, ByVal col As Integer) As Integer
        Dim sum As Integer = 0
        For it = 0 To dg.Rows.Count - 1

            sum = sum + Val(dg.Item(col, it).Value)
        Next
        Return sum
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Disabled while submitting and re-enabled at each early exit below; after a successful
        ' save it stays disabled.
        Button2.Enabled = False
        ' Both totals are re-read from the label texts. For example, "Total amount to be collected
        ' 3000" gives 3000. They must match exactly, even though checkvalidity lets each row
        ' differ by up to 5.
        lstat3.Text = "Total amount collected " + findsum(dgschol1, 5).ToString   ''5 amount on inst.
        Dim ts As Double = Val(Replace(lstat2.Text, "Total amount to be collected ", ""))
        Dim ti As Double = Val(Replace(lstat3.Text, "Total amount collected ", ""))
        If ts <> ti Then
            MsgBox("Amount mismatch, Can't Proceed.")
            Button2.Enabled = True
            Exit Sub

        End If
        Dim arr As String = ""
        ' Returns "0" when all rows pass, or the message for the first failing cell.
        arr = checkvalidity()
        If arr <> "0" Then
            MsgBox(arr)
            Button2.Enabled = True
            Exit Sub
        End If
        ' Returns a numeric code; 0 passes, and each other listed code stops the submission with
        ' its message.
        arr = checkvalidity2()
        Select Case arr
            Case 0
            Case 1
                MsgBox("DD/CDC can't be for future date.") : Button2.Enabled = True : Exit Sub
            Case 2
                MsgBox("DD/CDC can't be older than 60 days.") : Button2.Enabled = True : Exit Sub
            Case 3
                MsgBox("PDC can't be for older date.") : Button2.Enabled = True : Exit Sub
            Case 4
                MsgBox("PDC can't be prior than 4 years.") : Button2.Enabled = True : Exit Sub
            Case 5
                MsgBox("Mode is not recognisable.") : Button2.Enabled = True : Exit Sub
        End Select

        Try
            ' Stored payments for current_eno are removed before the rows are inserted again.
            ' If the delete reports an error, deletepaymentsn sets delfail and the save below is
            ' not run.
            delfail = False
            deletepaymentsn()
            If delfail Then Button2.Enabled = True : Exit Sub
            ' Returns "" when every insert succeeded, otherwise the last error text reported.
            Dim ps As String = savepaymentsn()
            If ps <> "" Then
                MsgBox(ps)
                Button2.Enabled = True
                Exit Sub
            End If
            MsgBox("Successfully Replaced! " + vbCrLf + "Check VIEW - REPLACEMENTS for acknowledgements" + vbCrLf + "For Elnotor replacements, acknowledgements will be available under ELNOTOR – REPLACEMENT ACK")
            ' The panels are cleared only after a successful save.
            clearpanel12()
            clearpanel22()

        Catch ex As Exception
            ' Any exception raised in the delete or save steps ends up here with this general
            ' message.
            MsgBox("Error in submission")
        End Try


    End Sub

    ''' <summary>
    ''' Any first result cell containing "Error" is shown to the user and sets delfail for the
    ''' caller.
    ''' </summary>
    Private Sub deletepaymentsn()

        Dim paramdpkn(0) As SqlParameter
        paramdpkn(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        paramdpkn(0).Direction = ParameterDirection.Input
        paramdpkn(0).Value = current_eno

        Dim dtdpkn As New DataTable
        dtdpkn = enrcheck("sp_deletepaymentsn", paramdpkn)
        ' An empty result, or a first cell without "Error", counts as a successful delete.
        If dtdpkn.Rows.Count > 0 Then
            If InStr(dtdpkn.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dtdpkn.Rows(0).Item(0).ToString)
                delfail = True
                Exit Sub
            Else

            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Sends one sp_insertpaymentsnr1 call per row with a non-empty amount, then one
    ''' sp_insertpaymentsnr2 call for current_eno. An error does not stop the loop; savepaym keeps
    ''' the latest error text, so later rows are still sent.
    ''' </summary>
    Private Function savepaymentsn() As String

        Dim savepaym As String = ""
        For i = 0 To dgschol1.RowCount - 1

            ' Rows with an empty amount are skipped entirely.
            If Not IsNothing(dgschol1(5, i).Value) Then
                If dgschol1(5, i).Value.ToString <> "" Then

                    Dim paramspkn(16) As SqlParameter
                    paramspkn(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    paramspkn(0).Direction = ParameterDirection.Input
                    paramspkn(0).Value = current_eno

                    paramspkn(1) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
                    paramspkn(1).Direction = ParameterDirection.Input
                    ' An empty mode is sent as DBNull.
                    If dgschol1(6, i).Value.ToString = "" Then
                        paramspkn(1).Value = DBNull.Value
                    ElseIf dgschol1(6, i).Value = "NEFT" Then

                    Else
                        paramspkn(1).Value = dgschol1(6, i).Value  'mode
                    End If
                    ' After checkvalidity, the instrument number in column 8 is six characters
                    ' long.
                    paramspkn(2) = New SqlParameter("@insno", SqlDbType.VarChar, 10)
                    paramspkn(2).Direction = ParameterDirection.Input
                    If dgschol1(8, i).Value.ToString = "" Then
                        paramspkn(2).Value = DBNull.Value
                    Else
                        paramspkn(2).Value = dgschol1(8, i).Value  'ins_no
                    End If
                    ' The date goes as text, in the yyyy-MM-dd form written by CellEndEdit or
                    ' checkvalidity.
                    paramspkn(3) = New SqlParameter("@dated", SqlDbType.VarChar, 50)
                    paramspkn(3).Direction = ParameterDirection.Input
                    If dgschol1(7, i).Value.ToString = "" Then
                        paramspkn(3).Value = DBNull.Value
                    Else
                        paramspkn(3).Value = dgschol1(7, i).Value 'date_of_ins
                    End If
                    paramspkn(4) = New SqlParameter("@drawnfrom", SqlDbType.VarChar, 200)
                    paramspkn(4).Direction = ParameterDirection.Input
                    If dgschol1(9, i).Value.ToString = "" Then
                        paramspkn(4).Value = DBNull.Value
                    Else
                        paramspkn(4).Value = dgschol1(9, i).Value 'drawn_from
                    End If
                    paramspkn(5) = New SqlParameter("@insamount", SqlDbType.BigInt)
                    paramspkn(5).Direction = ParameterDirection.Input
                    If dgschol1(5, i).Value.ToString = "" Then
                        paramspkn(5).Value = DBNull.Value
                    Else
                        paramspkn(5).Value = dgschol1(5, i).Value  ''amount on inst
                    End If
                    ' @insdue is the amount minus the row's tax, rounded: amount 1180 with tax 180
                    ' gives 1000. With no tax it equals the amount.
                    paramspkn(6) = New SqlParameter("@insdue", SqlDbType.BigInt)
                    paramspkn(6).Direction = ParameterDirection.Input
                    If dgschol1(5, i).Value.ToString = "" Then
                        paramspkn(6).Value = DBNull.Value
                    Else
                        If dgschol1(12, i).Value.ToString = "" Then
                            paramspkn(6).Value = dgschol1(5, i).Value 'amount on inst
                        Else
                            paramspkn(6).Value = Math.Round(dgschol1(5, i).Value - dgschol1(12, i).Value, 0)   ''12 tax
                        End If
                    End If
                    paramspkn(7) = New SqlParameter("@instax", SqlDbType.Int)
                    paramspkn(7).Direction = ParameterDirection.Input
                    If dgschol1(12, i).Value.ToString = "" Then
                        paramspkn(7).Value = DBNull.Value
                    Else
                        ' Tax is taken back out of the two values already set: 1180 - 1000 = 180.
                        ' When column 12 is empty, @instax is DBNull.
                        paramspkn(7).Value = paramspkn(5).Value - paramspkn(6).Value ''12 tax

                    End If

                    paramspkn(8) = New SqlParameter("@cat", SqlDbType.VarChar, 200)
                    paramspkn(8).Direction = ParameterDirection.Input
                    If dgschol1(11, i).Value.ToString = "" Then
                        paramspkn(8).Value = DBNull.Value
                    Else
                        paramspkn(8).Value = dgschol1(11, i).Value 'category
                    End If
                    paramspkn(9) = New SqlParameter("@grem", SqlDbType.VarChar, 200)
                    paramspkn(9).Direction = ParameterDirection.Input
                    If dgschol1(13, i).Value = Nothing Then
                        paramspkn(9).Value = DBNull.Value
                    Else
                        paramspkn(9).Value = dgschol1(13, i).Value 'refundable clause
                    End If
                    paramspkn(10) = New SqlParameter("@eby", SqlDbType.VarChar, 100)
                    paramspkn(10).Direction = ParameterDirection.Input
                    ' Entered-by comes from DEFAULTUSER and the centre code from current_centre.
                    paramspkn(10).Value = DEFAULTUSER
                    paramspkn(11) = New SqlParameter("@ccode", SqlDbType.VarChar, 10)
                    paramspkn(11).Direction = ParameterDirection.Input
                    paramspkn(11).Value = current_centre

                    paramspkn(12) = New SqlParameter("@enteron", SqlDbType.VarChar, 10)
                    paramspkn(12).Direction = ParameterDirection.Input
                    ' Entered-on is today's date as yyyy-MM-dd text.
                    paramspkn(12).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")

                    paramspkn(13) = New SqlParameter("@payid", SqlDbType.VarChar, 50)
                    paramspkn(13).Direction = ParameterDirection.Input
                    If dgschol1(14, i).Value = Nothing Then
                        paramspkn(13).Value = DBNull.Value
                    Else
                        paramspkn(13).Value = dgschol1(14, i).Value 'payid
                    End If
                    paramspkn(14) = New SqlParameter("@splitid", SqlDbType.VarChar, 50)
                    paramspkn(14).Direction = ParameterDirection.Input
                    ' @splitid is DBNull when column 15 is empty and "0" otherwise; the split id
                    ' value itself is passed as @insid below for Prepaid rows.
                    If dgschol1(15, i).Value = Nothing Then
                        paramspkn(14).Value = DBNull.Value
                    Else
                        paramspkn(14).Value = "0"
                    End If

                    paramspkn(15) = New SqlParameter("@fav", SqlDbType.VarChar, 200)
                    paramspkn(15).Direction = ParameterDirection.Input
                    If dgschol1(4, i).Value = Nothing Then
                        paramspkn(15).Value = DBNull.Value
                    Else
                        paramspkn(15).Value = dgschol1(4, i).Value 'favour
                    End If
                    paramspkn(16) = New SqlParameter("@insid", SqlDbType.NVarChar, 200)
                    paramspkn(16).Direction = ParameterDirection.Input
                    ' Only Prepaid rows carry an instrument id; other modes send DBNull.
                    If dgschol1(6, i).Value = "Prepaid" Then
                        paramspkn(16).Value = dgschol1(15, i).Value 'insid
                    Else
                        paramspkn(16).Value = DBNull.Value
                    End If

                    Dim dtdpks As New DataTable
                    dtdpks = enrcheck("sp_insertpaymentsnr1", paramspkn)
                    If dtdpks.Rows.Count > 0 Then
                        If InStr(dtdpks.Rows(0).Item(0).ToString, "Error") > 0 Then
                            savepaym = dtdpks.Rows(0).Item(0).ToString
                        Else
                        End If
                    Else
                    End If
                End If
            End If
        Next

        ' Runs once after the row loop, even when some rows reported errors; an error here
        ' replaces any earlier one.
        Dim paramp(0) As SqlParameter
        paramp(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        paramp(0).Direction = ParameterDirection.Input
        paramp(0).Value = current_eno

        Dim dtp4 As New DataTable
        dtp4 = enrcheck("sp_insertpaymentsnr2", paramp)
        If dtp4.Rows.Count > 0 Then
            If InStr(dtp4.Rows(0).Item(0).ToString, "Error") > 0 Then
                savepaym = dtp4.Rows(0).Item(0).ToString
            Else
            End If
        Else
        End If
        Return savepaym
    End Function
    ''' <summary>
    ''' Walks rows in order and, inside each row, columns 5 to 10, returning at the first failure
    ''' with a 1-based row and the column index, such as "check Amount in Row = 2, col= 5". As it
    ''' goes, it rewrites dates and instrument numbers in the cells.
    ''' </summary>
    Private Function checkvalidity()
        Dim c As Integer
        Dim trow As Integer = 0
        For i As Integer = 0 To dgschol1.RowCount - 1

            For c = 5 To 10
                Select Case c
                    Case 5 'Amt entered on Inst
                        trow = 0
                        If IsDBNull(dgschol1.Item(5, i).Value) OrElse Convert.ToString(dgschol1.Item(5, i).Value) = "" Then
                            trow = trow + 1
                        End If
                        ' The amount must be a whole number that @insamount (BigInt) takes, or its
                        ' insert would fail after deletepaymentsn has run.
                        If Not Long.TryParse(Convert.ToString(dgschol1.Item(5, i).Value), Nothing) Then
                            trow = trow + 1
                        End If
                        ' The amount may differ from Fee + Tax by at most 5 either way: for Fee +
                        ' Tax 1000, 995 to 1005 pass, while 994 and 1006 fail.
                        If Val(dgschol1.Item(5, i).Value) > Val(dgschol1.Item(1, i).Value) Then
                            If Val(dgschol1.Item(5, i).Value) - Val(dgschol1.Item(1, i).Value) > 5 Then
                                trow = trow + 1
                            End If
                        Else
                            If Val(dgschol1.Item(1, i).Value) - Val(dgschol1.Item(5, i).Value) > 5 Then
                                trow = trow + 1
                            End If
                        End If

                        If trow <> 0 Then
                            Return "check Amount in Row = " & i + 1 & ", col= " & c
                        End If
                    ' Mode rules: the due's own mode always passes. DD changed to CDC passes only
                    ' if some row in the grid has DD or NEFT as its instrument mode. DD otherwise
                    ' passes only as NEFT or Prepaid. CDC passes only as DD, and a PDC due accepts
                    ' any mode.
                    Case 6
                        trow = 0
                        If IsDBNull(dgschol1.Item(6, i).Value) Or dgschol1.Item(6, i).Value = "" Then
                            trow = trow + 1

                        End If
                        If dgschol1.Item(6, i).Value.ToString <> "" Then
                            If dgschol1.Item(6, i).Value.ToString = dgschol1.Item(2, i).Value.ToString Then
                            Else
                                If (dgschol1.Item(2, i).Value.ToString = "DD" And dgschol1.Item(6, i).Value.ToString = "CDC") Then
                                    Dim atld As Integer = 0
                                    Dim catro As Integer = 0
                                    For ic As Integer = 0 To dgschol1.RowCount - 1
                                        If dgschol1.Item(6, ic).Value.ToString = "DD" Or dgschol1.Item(6, ic).Value.ToString = "NEFT" Then
                                            catro = catro + 1
                                        End If
                                    Next
                                    If catro = 0 Then
                                        Return "Atleast one DD should be collected."
                                    End If
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "DD" And dgschol1.Item(6, i).Value.ToString <> "NEFT" And dgschol1.Item(6, i).Value.ToString <> "Prepaid") Then
                                    trow = trow + 1
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "CDC" And dgschol1.Item(6, i).Value.ToString <> dgschol1.Item(2, i).Value.ToString And dgschol1.Item(6, i).Value.ToString <> "DD") Then
                                    trow = trow + 1
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "PDC" And dgschol1.Item(6, i).Value.ToString <> dgschol1.Item(2, i).Value.ToString) Then
                                Else
                                    If (dgschol1.Item(6, i).Value.ToString = "Prepaid" And dgschol1.Item(5, i).Value.ToString <> "") Then
                                    End If
                                End If
                            End If
                        End If
                        If trow <> 0 Then
                            Return "check Mode in Row = " & i + 1 & ", col= " & c
                        End If
                    ' The date must be present and accepted by IsDate. Valid dates are rewritten
                    ' as yyyy-MM-dd; invalid ones turn the row header dark red before returning.
                    Case 7
                        trow = 0
                        If IsDBNull(dgschol1.Item(7, i).Value) OrElse dgschol1.Item(7, i).Value = "" Then
                            trow = trow + 1
                        End If
                        If Convert.ToString(dgschol1.Item(7, i).Value) <> "" Then

                            If Not IsDate(dgschol1.Item(7, i).Value) Then

                                dgschol1.Rows(i).HeaderCell.Style.BackColor = Color.DarkRed
                                trow = trow + 1
                            Else
                                dgschol1.Item(7, i).Value = Convert.ToDateTime(dgschol1.Item(7, i).Value).ToString("yyyy-MM-dd")
                            End If
                        End If

                        If trow <> 0 Then
                            Return "check Date/Date format in Row = " & i + 1 & ", col= " & c
                        End If
                    Case 8
                        trow = 0
                        If IsDBNull(dgschol1.Item(8, i).Value) Or Convert.ToString(dgschol1.Item(8, i).Value) = "" Then
                            trow = trow + 1

                        End If
                        If Convert.ToString(dgschol1.Item(8, i).Value) <> "" Then
                            ' The instrument number is made exactly six characters: "12345678"
                            ' keeps "345678", and "123" becomes "000123". A value that is not
                            ' numeric fails, whatever its length.
                            If Not IsNumeric(dgschol1.Item(8, i).Value.ToString) Then trow = trow + 1
                            If Len(dgschol1.Item(8, i).Value.ToString) > 6 Then
                                Dim len1 = Len(dgschol1.Item(8, i).Value.ToString)
                                dgschol1.Item(8, i).Value = dgschol1.Item(8, i).Value.ToString.Substring(len1 - 6)

                            ElseIf Len(dgschol1.Item(8, i).Value.ToString) < 6 Then
                                dgschol1.Item(8, i).Value = Microsoft.VisualBasic.Right("00000" & Trim(dgschol1.Item(8, i).Value.ToString), 6)
                            ElseIf Len(dgschol1.Item(8, i).Value.ToString) = 0 Then
                                trow = trow + 1
                            Else
                                If Not IsNumeric(dgschol1.Item(8, i).Value.ToString) Then
                                    trow = trow + 1
                                End If
                            End If
                        End If

                        If trow <> 0 Then
                            Return "check Instrument No. in Row = " & i + 1 & ", col= " & c
                        End If

                    Case 9
                        trow = 0
                        ' The bank is required whenever the instrument number cell holds any
                        ' value, including an empty string.
                        If (IsNothing(dgschol1.Item(9, i).Value) Or dgschol1.Item(9, i).Value = "") And Not (IsNothing(dgschol1.Item(8, i).Value)) Then
                            trow = trow + 1
                        End If

                        If trow <> 0 Then
                            Return "check Drawn from  in Row = " & i + 1 & ", col= " & c
                        End If

                    Case 10
                        trow = 0
                        ' Load sets "Local" on every row, so this fails only if the value is
                        ' changed to an empty one.
                        If IsDBNull(dgschol1.Item(10, i).Value) Or dgschol1.Item(10, i).Value = "" Then
                            trow = trow + 1
                        End If
                        If trow <> 0 Then
                            Return "check clearing type in Row = " & i + 1 & ", col= " & c
                        End If
                End Select
            Next c

        Next
        Return "0"
    End Function
    ''' <summary>
    ''' Both branches apply the same rules and return the code of the first failing row, or 0. When
    ''' current_exitplancode is APPROVAL or OPTIONAL, rows with an empty instrument date are
    ''' skipped; otherwise every row is checked. Modes are compared trimmed and upper-cased.
    ''' </summary>
    Private Function checkvalidity2() As String
        Dim tyear As Integer, amode As String, dsub As Integer
        Dim retvalue As Integer = 0
        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then
            For ic As Integer = 0 To dgschol1.RowCount - 1

                amode = UCase(Trim(dgschol1(6, ic).Value))

                ''------pdc after checkdate & diff ! todaysdate-----
                ''-------pdc--year diff <5

                If amode = "DD" Or amode = "CDC" Or amode = "NEFT" Or amode = "PREPAID" Then
                    ' Today has no time part and yyyy-MM-dd converts to midnight, so an instrument
                    ' dated today passes and only later dates give code 1.
                    If DateTime.Compare(Convert.ToDateTime(dgschol1(7, ic).Value), Today) > 0 Then

                        retvalue = 1
                        Exit For
                    End If
                ElseIf amode = "PDC" Then

                    ' A PDC dated today or earlier fails with code 3, unless its date equals the
                    ' due date in column 3 exactly.
                    If DateTime.Compare(Convert.ToDateTime(dgschol1(7, ic).Value), Today) <= 0 _
                    And DateTime.Compare(Convert.ToDateTime(dgschol1(7, ic).Value), Convert.ToDateTime(dgschol1(3, ic).Value)) <> 0 Then  ''lessthan or equal to todaysdate

                        retvalue = 3
                        Exit For

                    End If
                    ' Only calendar years are compared: a PDC dated in the fifth year after the
                    ' current one fails with 4, while any date in the fourth year passes, whatever
                    ' the month.
                    Dim year1 As Integer = Year(Today)
                    Dim year2 As Integer = Year(Convert.ToDateTime(dgschol1(7, ic).Value))

                    Dim datediff2 = year2 - year1
                    If datediff2 > 4 Then

                        retvalue = 4
                        Exit For

                    End If


                Else
                    ''Mode is not matching
                    retvalue = 5
                    Exit For
                End If


            Next
        Else
            For ic As Integer = 0 To dgschol1.RowCount - 1

                If Not IsDBNull(dgschol1(7, ic).Value) And dgschol1(7, ic).Value <> "" Then
                    amode = UCase(Trim(dgschol1(6, ic).Value))

                    ''------pdc after checkdate & diff ! todaysdate-----
                    ''-------pdc--year diff <5

                    If amode = "DD" Or amode = "CDC" Or amode = "NEFT" Or amode = "PREPAID" Then
                        ' Same rule as the first branch: only a date later than today gives code
                        ' 1.
                        If DateTime.Compare(Convert.ToDateTime(dgschol1(7, ic).Value), Today) > 0 Then

                            retvalue = 1
                            Exit For
                        End If
                    ElseIf amode = "PDC" Then

                        ' As in the first branch, a PDC on or before today passes only when it
                        ' equals the due date.
                        If DateTime.Compare(Convert.ToDateTime(dgschol1(7, ic).Value), Today) <= 0 _
                        And DateTime.Compare(Convert.ToDateTime(dgschol1(7, ic).Value), Convert.ToDateTime(dgschol1(3, ic).Value)) <> 0 Then  ''lessthan or equal to todaysdate

                            retvalue = 3
                            Exit For

                        End If
                        Dim year1 As Integer = Year(Today)
                        Dim year2 As Integer = Year(Convert.ToDateTime(dgschol1(7, ic).Value))

                        Dim datediff2 = year2 - year1
                        If datediff2 > 4 Then

                            retvalue = 4
                            Exit For

                        End If


                    Else
                        ''Mode is not matching
                        retvalue = 5
                        Exit For
                    End If
                End If

            Next

        End If
        Return retvalue
    End Function

End Class
