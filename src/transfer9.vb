' Collects payment instruments against due rows: the Load handler copies the rows of dg into
' dgschol1, and the user enters the amount, mode, date, instrument number and bank for each row.
' Choosing NEFT or Wallet in the mode column hands the row to a panel hosted in Eform1. The NEFT
' result comes back through the shared neft_* fields, rowval and returnneft. Button2_Click checks
' the totals, the per-cell rules in checkvalidity and checkvalidity2, and repeated instrument
' numbers. It then replaces the stored payments for current_eno and runs the instrument-id,
' receipt-id and copy procedures in that order. Every method addresses grid columns by fixed
' index, so all of them depend on the layout built in Load.
Imports System.Data.SqlClient
Imports System.Globalization
''' <summary>
''' Columns of dgschol1 by index: 0 S.No (hidden), 1 fee plus tax due, 2 due mode, 3 due date, 4
''' favour, 5 amount on instrument, 6 chosen mode, 7 instrument date, 8 instrument number, 9
''' drawn-from bank, 10 clearing type, 11 category, 12 tax percent, 13 refundable marker, 14 club
''' id, 15 split id. Columns 10 to 15 are hidden.
''' </summary>
Public Class transfer9
    Private nb As String = ""
    ''' <summary>
    ''' CellEndEdit sets neft_type, neft_amt, neft_slno, neft_date and rowval before showing the
    ''' NEFT panel. returnneft later reads neft_amt, neft_slno, neft_date and rowval to fill that
    ''' same row, so rowval must still point at the row that chose NEFT. savepaymentsn also
    ''' overwrites neft_amt before each call to updateusedforremark.
    ''' </summary>
    Public Shared neft_type As String
    Public Shared neft_amt As Integer
    Public Shared neft_slno As Integer
    Public Shared rowval As Integer
    Public Shared neft_date As Date
    ''' <summary>
    ''' Holds the wallet id typed at the last wallet prompt; CellEndEdit clears it on every edit
    ''' before any branch runs.
    ''' </summary>
    Public Shared wcode As String
    Dim walletmode = ""
    Dim pagecnt = 0
    Dim fpath = ""
    Private Sub transfer9_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns and rows are cleared first so that loading the form again rebuilds the layout
        ' from scratch instead of appending a second set of columns.
        dgschol1.Columns.Clear()
        dgschol1.Rows.Clear()
        Dim c1, c2, c3, c4, c5, c6, c7, c8, c9, c13, c14, c10, c11 As DataGridViewTextBoxColumn
        Dim col As DataGridViewComboBoxColumn
        Dim col1 As DataGridViewComboBoxColumn
        Dim getname As Integer = -9
        c1 = New DataGridViewTextBoxColumn()
        c1.Name = "c1"
        c1.HeaderText = "S.No"
        dgschol1.Columns.Insert(0, c1)
        ' The hidden first column keeps the source row's value from dg column 8, the same value
        ' that is later copied into column 14.
        dgschol1.Columns(0).Visible = False
        c2 = New DataGridViewTextBoxColumn()
        c2.Name = "c2"
        c2.HeaderText = "Fee + Tax"

        dgschol1.Columns.Insert(1, c2)
        dgschol1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(1).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(1).DefaultCellStyle.ForeColor = Color.Red
        c3 = New DataGridViewTextBoxColumn()
        c3.Name = "c3"
        c3.HeaderText = "Mode"
        dgschol1.Columns.Insert(2, c3)
        dgschol1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(2).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(2).DefaultCellStyle.ForeColor = Color.Red
        c4 = New DataGridViewTextBoxColumn()
        c4.Name = "c4"
        c4.HeaderText = "Due Date"
        dgschol1.Columns.Insert(3, c4)
        dgschol1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(3).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(3).DefaultCellStyle.ForeColor = Color.Red
        c5 = New DataGridViewTextBoxColumn()
        c5.Name = "c5"
        c5.HeaderText = "Favour"
        dgschol1.Columns.Insert(4, c5)
        dgschol1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(4).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(4).DefaultCellStyle.ForeColor = Color.Red
        c6 = New DataGridViewTextBoxColumn()
        c6.Name = "c6"
        c6.HeaderText = "Amt. on Ins."
        dgschol1.Columns.Insert(5, c6)
        dgschol1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(5).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        ' These five items are the modes that checkvalidity2 recognises once upper-cased; Wallet
        ' is matched there as WALLET.
        col = New DataGridViewComboBoxColumn()
        col.Name = "c7"
        col.HeaderText = "Mode of Inst."
        dgschol1.Columns.Insert(6, col)
        col.Items.Add("CDC")
        col.Items.Add("DD")
        col.Items.Add("NEFT")
        col.Items.Add("PDC")
        col.Items.Add("Wallet")
        dgschol1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(6).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        ' From here on the Name strings no longer match the variable names (variable c7 becomes
        ' column "c8"). The other methods address columns only by index, so only the insertion
        ' index matters.
        c7 = New DataGridViewTextBoxColumn()
        c7.Name = "c8"
        ' The header asks for ddMMyyyy, but CellEndEdit rewrites each accepted entry as
        ' yyyy-MM-dd, and the later checks parse that stored form.
        c7.HeaderText = "Dated(ddMMyyyy)"
        dgschol1.Columns.Insert(7, c7)
        dgschol1.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(7).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        c8 = New DataGridViewTextBoxColumn()
        c8.Name = "c9"
        c8.HeaderText = "Ins. No."
        dgschol1.Columns.Insert(8, c8)
        dgschol1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(8).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

        col1 = New DataGridViewComboBoxColumn()
        col1.Name = "c10"
        col1.HeaderText = "Drawn from"
        Dim pnames As New DataTable
        ' The drawn-from choices come from sp_getbank; the first column of each returned row
        ' becomes one combo item.
        Dim cmd As New SqlCommand("sp_getbank")
        Dim sda As New System.Data.SqlClient.SqlDataAdapter(cmd)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = OpenConnection()

        Try
            sda.Fill(pnames)
        Catch ex As Exception
            ' A failed Fill is turned into a one-row table whose first cell starts with "Error".
            ' This is the same convention that every result check in this form tests with InStr.
            pnames.Columns.Add("desc", Type.GetType("System.String"))
            pnames.Rows.Add("Error " + ex.ToString)
        End Try

        ' The connection is closed before the result is examined, so the early exit below happens
        ' after it is closed.
        CloseConnection(cmd.Connection)

        If pnames.Rows.Count > 0 Then
            ' On error the handler stops here. The grid keeps only columns 0 to 8 and gets no
            ' rows, and none of the read-only or label settings below are applied.
            If InStr(pnames.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(pnames.Rows(0).Item(0).ToString)
                Exit Sub

            End If
            ' If sp_getbank returns no rows, the column is still inserted, with an empty item
            ' list.
            col1.Items.Clear()
            For i = 0 To pnames.Rows.Count - 1
                col1.Items.Add(pnames.Rows(i).Item(0).ToString)
            Next
        End If

        dgschol1.Columns.Insert(9, col1)
        dgschol1.Columns(9).MinimumWidth = 200
        dgschol1.Columns(9).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        col = New DataGridViewComboBoxColumn()
        col.Name = "c11"
        col.HeaderText = "Clearing Type"

        dgschol1.Columns.Insert(10, col)
        col.Items.Add("Local")
        col.Items.Add("Outstation")
        dgschol1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(10).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        ' Clearing type is hidden, but the copy loop fills it with Local for every row. This keeps
        ' the mandatory column-10 checks in Button2_Click and checkvalidity satisfied.
        dgschol1.Columns(10).Visible = False
        c9 = New DataGridViewTextBoxColumn()
        c9.Name = "c12"
        c9.HeaderText = "Category"
        dgschol1.Columns.Insert(11, c9)
        dgschol1.Columns(11).ReadOnly = True
        dgschol1.Columns(11).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(11).Visible = False

        c13 = New DataGridViewTextBoxColumn()
        c13.Name = "c13"
        c13.HeaderText = "STax"
        dgschol1.Columns.Insert(12, c13)
        dgschol1.Columns(12).Visible = False
        c14 = New DataGridViewTextBoxColumn()
        c14.Name = "c14"
        c14.HeaderText = "Refundable"
        dgschol1.Columns.Insert(13, c14)
        dgschol1.Columns(13).Visible = False
        c10 = New DataGridViewTextBoxColumn()
        c10.Name = "c15"
        c10.HeaderText = "Clubid"
        dgschol1.Columns.Insert(14, c10)
        dgschol1.Columns(14).Visible = False
        c11 = New DataGridViewTextBoxColumn()
        c11.Name = "c16"
        c11.HeaderText = "Splitid"
        dgschol1.Columns.Insert(15, c11)
        dgschol1.Columns(15).Visible = False
        ' total sums the rounded dues and becomes the target that Button2_Click compares the
        ' collected amount against.
        Dim total As Integer = 0
        Dim total1 As Integer = 0
        Dim total2 As Integer = 0
        ' Copies each dg row into the same row index of dgschol1, growing the grid by one row per
        ' pass so that row i exists before its cells are written. Source columns map as follows: 8
        ' to 0 and 14, 10 to 1, 4 to 2, 3 to 3, 2 to 4, 1 to 11, 5 to 12, 7 to 13 and 9 to 15.
        For i = 0 To dg.RowCount - 1 Step 1
            dgschol1.RowCount = dgschol1.RowCount + 1

            dgschol1.Item(0, i).Value = dg.Item(8, i).Value
            ' Val reads the leading number, and Math.Round rounds halves to the even integer. So
            ' "1180.5" becomes 1180, "1181.5" becomes 1182, and text with no leading number gives
            ' 0.
            dgschol1.Item(1, i).Value = Math.Round(Val(dg.Item(10, i).Value))
            total = total + dgschol1.Item(1, i).Value


            dgschol1.Item(2, i).Value = dg.Item(4, i).Value
            ' A due date that is not a date is replaced with today in yyyy-MM-dd, the format
            ' checkvalidity uses to parse column 3. A valid date is copied unchanged and keeps
            ' whatever format dg held.
            If Not (IsDate(dg.Item(3, i).Value)) Then
                dgschol1.Item(3, i).Value = Convert.ToDateTime((Today())).ToString("yyyy-MM-dd")
            Else
                dgschol1.Item(3, i).Value = dg.Item(3, i).Value
            End If
            dgschol1.Item(4, i).Value = dg.Item(2, i).Value
            If (dg.Item(7, i).Value <> Nothing) Then total1 = total1 + Math.Round(Val(dg.Item(10, i).Value))
            If (dgschol1.Item(5, i).Value <> Nothing) Then total2 = total2 + Val(dgschol1.Item(5, i).Value)

            ' The chosen mode starts equal to the due mode, which checkvalidity always accepts as
            ' a match, so rows the user leaves alone pass the mode check.
            dgschol1.Item(6, i).Value = Trim(dgschol1.Item(2, i).Value)
            dgschol1.Item(10, i).Value = "Local"
            dgschol1.Item(11, i).Value = Trim(dg.Item(1, i).Value)
            dgschol1.Item(12, i).Value = dg.Item(5, i).Value
            dgschol1.Item(13, i).Value = dg.Item(7, i).Value
            dgschol1.Item(14, i).Value = dg.Item(8, i).Value
            dgschol1.Item(15, i).Value = dg.Item(9, i).Value

        Next
        ' Button2_Click recovers these numbers by stripping the exact label prefixes from lstat2
        ' and lstat3 and passing the rest to Val, so the label wording must stay in step with that
        ' code.
        lstat1.Text = "Total number of instruments " & dgschol1.RowCount
        lstat2.Text = "Total amount to be collected " + total.ToString
        lstat3.Text = "Total amount collected " + total2.ToString
        ' User-added rows are turned off only after filling, which keeps the grid at exactly the
        ' copied rows; every later loop walks RowCount and treats each row as a due.
        dgschol1.AllowUserToAddRows = False
        ' Due details (columns 0 to 4) are locked and instrument details (5 to 10) are editable.
        ' returnneft and the mode branch of CellEndEdit later change cells 5, 7, 8 and 9 row by
        ' row.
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
    ''' Runs after any cell edit, but reads the column and row from CurrentCell. It stores the row
    ''' in the shared rowval, which the NEFT and wallet paths and returnneft then treat as the row
    ''' being worked on.
    ''' </summary>
    Private Sub dgschol1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellEndEdit
        wcode = ""
        Dim col As Integer = dgschol1.CurrentCell.ColumnIndex
        rowval = dgschol1.CurrentCell.RowIndex
        Select Case col
            ' Recomputes the collected total over all rows, skipping empty cells; Val turns
            ' non-numeric text into 0 rather than failing. For example, 1000, blank and 250 give
            ' 1250.
            Case 5
                Dim tot As Integer = 0
                For i As Integer = 0 To dgschol1.RowCount - 1
                    If dgschol1.Item(5, i).Value <> Nothing Then
                        If dgschol1.Item(5, i).Value.ToString <> "" Then
                            tot = tot + Val(dgschol1.Item(5, i).Value.ToString)
                        End If
                    End If
                Next
                lstat3.Text = "Total amount collected " + tot.ToString
            Case 6
                ' Selecting NEFT empties the amount, date, number and bank cells, so only values
                ' written by returnneft can fill them.
                If dgschol1.Item(6, rowval).Value = "NEFT" Then
                    current_screen = "Transfer"
                    dgschol1.Item(5, rowval).Value = ""
                    dgschol1.Item(7, rowval).Value = ""
                    dgschol1.Item(8, rowval).Value = ""
                    dgschol1.Item(9, rowval).Value = ""
                    ' Pointing dg at this grid is what makes returnneft write into dgschol1, since
                    ' returnneft addresses only dg and rowval.
                    dg = dgschol1
                    neft_type = ""
                    neft_amt = 0
                    neft_slno = 0
                    neft_date = Convert.ToDateTime((Today()))
                    ' The NEFT amount is the row's fee plus tax from column 1; UCase and Trim only
                    ' tidy the text before Val reads it.
                    neft_amt = Val(UCase(Trim(dgschol1.Item(1, rowval).Value.ToString)))
                    ' The favour text picks the NEFT type. Text containing BOOKS gives Book;
                    ' otherwise text containing the second marker gives its own type; otherwise
                    ' the type is fee. The test is upper-cased, so letter case in the favour does
                    ' not matter.
                    If (InStr(UCase(Trim(dgschol1.Item(4, rowval).Value.ToString)), "BOOKS") > 0) Then
                        neft_type = "Book"
                    ElseIf (InStr(UCase(Trim(dgschol1.Item(4, rowval).Value.ToString)), "EDFORA") > 0) Then
                        neft_type = "Edfora"
                    Else
                        neft_type = "fee"
                    End If
                    ' After clearpanel21 runs, the NEFT form is embedded as a borderless child
                    ' filling the first panel of Eform1.SplitContainer2, instead of opening as its
                    ' own window.
                    clearpanel21()
                    Dim f3 As New NEFT
                    f3.TopLevel = False
                    Eform1.SplitContainer2.Panel1.Controls.Add(f3)
                    f3.FormBorderStyle = FormBorderStyle.None
                    f3.Dock = DockStyle.Fill
                    f3.Show()
                ElseIf dgschol1.Item(6, rowval).Value = "Wallet" Then
                    ' An empty or whitespace entry, which is also what InputBox returns on Cancel,
                    ' skips the whole wallet lookup and leaves the row unchanged.
                    wcode = InputBox("Please enter the wallet id", "Wallet code", "")
                    If Trim(wcode) <> "" Then

                        '******************check wallet code
                        Dim checkwc As New DataTable
                        Dim cmd As New SqlCommand("sp_getwalletN")
                        cmd.CommandType = CommandType.StoredProcedure
                        cmd.Parameters.Clear()
                        ' The wallet id is sent as BigInt built from the typed text. Any exception
                        ' raised during the Fill below ends up as the Error row that stops the
                        ' handler.
                        Dim parmwc As New SqlParameter("@wcode", SqlDbType.BigInt)
                        parmwc.Direction = ParameterDirection.Input
                        parmwc.Value = Trim(wcode)
                        cmd.Parameters.Add(parmwc)
                        Dim parmamt As New SqlParameter("@amt", SqlDbType.BigInt)
                        parmamt.Direction = ParameterDirection.Input
                        ' @amt is the row's fee plus tax from column 1, not the amount typed in
                        ' column 5.
                        parmamt.Value = dgschol1.Item(1, rowval).Value
                        cmd.Parameters.Add(parmamt)
                        Dim parmtype As New SqlParameter("@trantype", SqlDbType.NVarChar, 50)
                        parmtype.Direction = ParameterDirection.Input
                        parmtype.Value = "Enrollment"
                        cmd.Parameters.Add(parmtype)
                        Dim parmuser As New SqlParameter("@user", SqlDbType.NVarChar, 50)
                        parmuser.Direction = ParameterDirection.Input

                        ' The user parameter is the part of DEFAULTUSER before the first hyphen;
                        ' for example, "clerk-07" gives "clerk". Split always returns at least one
                        ' element, so the value is always set. savepaymentsn, by contrast, sends
                        ' DEFAULTUSER whole as @eby.
                        Dim words As String() = DEFAULTUSER.Split(New Char() {"-"c})
                        If words.Length > 0 Then
                            parmuser.Value = words(0)
                        End If
                        cmd.Parameters.Add(parmuser)
                        Dim parmrno As New SqlParameter("@rno", SqlDbType.NVarChar, 50)
                        parmrno.Direction = ParameterDirection.Input
                        parmrno.Value = ""
                        cmd.Parameters.Add(parmrno)
                        Dim parmtdate As New SqlParameter("@tdate", SqlDbType.NVarChar, 10)
                        parmtdate.Direction = ParameterDirection.Input
                        parmtdate.Value = Convert.ToDateTime((Today())).ToString("yyyy-MM-dd")
                        cmd.Parameters.Add(parmtdate)
                        Dim parminfavour As New SqlParameter("@Infavour", SqlDbType.NVarChar, 250)
                        parminfavour.Direction = ParameterDirection.Input
                        parminfavour.Value = dgschol1.Item(4, rowval).Value
                        cmd.Parameters.Add(parminfavour)
                        Dim parmduedate As New SqlParameter("@duedate", SqlDbType.NVarChar, 25)
                        parmduedate.Direction = ParameterDirection.Input
                        parmduedate.Value = dgschol1.Item(3, rowval).Value
                        cmd.Parameters.Add(parmduedate)
                        Dim sda As New System.Data.SqlClient.SqlDataAdapter(cmd)
                        cmd.Connection = OpenConnection4()
                        Try
                            sda.Fill(checkwc)
                        Catch ex As Exception
                            checkwc.Columns.Add("desc", Type.GetType("System.String"))
                            checkwc.Rows.Add("Error " + ex.ToString)
                        End Try
                        CloseConnection(cmd.Connection)
                        ' Only the first result row is used; an empty result means the id matched
                        ' no wallet.
                        If checkwc.Rows.Count > 0 Then
                            If InStr(checkwc.Rows(0).Item(0).ToString, "Error") > 0 Then
                                MsgBox(checkwc.Rows(0).Item(0).ToString)
                                Exit Sub
                            Else
                                clearpanel21()
                                Dim f3 As New showwallet
                                f3.TopLevel = False
                                Eform1.SplitContainer2.Panel1.Controls.Add(f3)
                                f3.FormBorderStyle = FormBorderStyle.None
                                f3.Dock = DockStyle.Fill
                                With f3
                                    ' Result columns are read by position (0, 2, 4 to 9 and 11 to
                                    ' 16), so sp_getwalletN must keep its column order for these
                                    ' boxes to receive the right values.
                                    .twc.Text = checkwc.Rows(0).Item(0).ToString
                                    .tinsno.Text = checkwc.Rows(0).Item(5).ToString
                                    .tinsdate.Text = checkwc.Rows(0).Item(6).ToString
                                    .tamount.Text = checkwc.Rows(0).Item(8).ToString
                                    .tbank.Text = checkwc.Rows(0).Item(7).ToString
                                    .tvalid.Text = checkwc.Rows(0).Item(11).ToString
                                    .tcanbe.Text = checkwc.Rows(0).Item(12).ToString
                                    .tcat.Text = checkwc.Rows(0).Item(13).ToString
                                    .tsplfee.Text = checkwc.Rows(0).Item(16).ToString
                                    .tcentre.Text = checkwc.Rows(0).Item(14).ToString
                                    .twho.Text = checkwc.Rows(0).Item(2).ToString
                                    .trefno.Text = checkwc.Rows(0).Item(15).ToString
                                    .tbalb.Text = checkwc.Rows(0).Item(9).ToString
                                    .treq.Text = dgschol1.Item(1, rowval).Value.ToString
                                    ' The balance shown is the wallet balance in result column 9
                                    ' minus everything already entered in column 5 across the
                                    ' grid, as computed by findsum.
                                    .tbala.Text = checkwc.Rows(0).Item(9) - findsum(dgschol1, 5)
                                    .tmode.Text = checkwc.Rows(0).Item(4).ToString
                                    ' The row is allowed only if the wallet still covers it after
                                    ' the amounts already entered. With a balance of 10000, 6000
                                    ' already entered and this row's fee of 5000, the result is
                                    ' 10000 - 11000 = -1000, so OK stays disabled.
                                    If (checkwc.Rows(0).Item(9) - (findsum(dgschol1, 5) + dgschol1.Item(1, rowval).Value)) >= 0 Then
                                        .OK_Button.Enabled = True
                                    Else
                                        MsgBox("Total amount collected exceeds total amount in wallet")
                                        .OK_Button.Enabled = False
                                        ' This exit happens after the form is added to the panel
                                        ' but before Show, so the form stays unshown and dg and
                                        ' REPORTNUMBER keep their earlier values.
                                        Exit Sub
                                    End If

                                End With
                                ' dg and REPORTNUMBER are set to this grid and row only when the
                                ' wallet covers the amount.
                                dg = dgschol1
                                REPORTNUMBER = rowval
                                f3.Show()
                            End If
                        Else
                            MsgBox("No valid Wallet found")
                            Exit Sub
                        End If

                    End If

                Else
                    ' Any other mode reopens the four cells that returnneft locks after a NEFT
                    ' match, so switching a row away from NEFT makes those cells editable again.
                    dgschol1(5, rowval).ReadOnly = False
                    dgschol1(7, rowval).ReadOnly = False
                    dgschol1(8, rowval).ReadOnly = False
                    dgschol1(9, rowval).ReadOnly = False
                End If
            Case 7
                ' Entries are stored as yyyy-MM-dd. Anything IsDate accepts is reformatted
                ' directly; otherwise the text is read as eight ddMMyyyy digits. If both fail, the
                ' message is shown and the typed text stays, to be rejected later by
                ' checkvalidity.
                If dgschol1.Item(7, rowval).Value <> "" Then
                    If IsDate(dgschol1.Item(7, rowval).Value) Then
                        dgschol1.Item(7, rowval).Value = Convert.ToDateTime((dgschol1.Item(7, rowval).Value)).ToString("yyyy-MM-dd")
                    Else
                        Try
                            Dim s As Date = DateTime.ParseExact(dgschol1.Item(7, rowval).Value, "ddMMyyyy", CultureInfo.InvariantCulture)
                            dgschol1.Item(7, rowval).Value = Convert.ToDateTime((s)).ToString("yyyy-MM-dd")
                        Catch exr As Exception
                            MsgBox("Date format Error.")
                        End Try

                    End If
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Writes the outcome of the NEFT step into row rowval of dg, which CellEndEdit set to
    ''' dgschol1. It relies on neft_payment_found and the neft_* fields being filled before it is
    ''' called. It resets neft_payment_found so that a later call does not reuse the same match.
    ''' </summary>
    Public Sub returnneft()
        If neft_payment_found = 1 Then
            ' neft_slno is an Integer, so comparing it with Nothing tests for a non-zero serial; a
            ' found payment with serial 0 falls back to PDC.
            If neft_slno <> Nothing Then
                dg.Rows(rowval).Selected = True
                ' A matched NEFT fills the amount, the date and the NEFT serial as instrument
                ' number, with a fixed bank name as drawn-from. These four cells are then locked
                ' so the user cannot change a confirmed transfer.
                dg.Item(5, rowval).Value = neft_amt
                dg.Item(6, rowval).Value = "NEFT"
                dg.Item(7, rowval).Value = Convert.ToDateTime((neft_date)).ToString("yyyy-MM-dd")
                dg.Item(8, rowval).Value = neft_slno
                dg.Item(9, rowval).Value = "Axis Bank"

                dg.Item(5, rowval).ReadOnly = True
                dg.Item(7, rowval).ReadOnly = True
                dg.Item(8, rowval).ReadOnly = True
                dg.Item(9, rowval).ReadOnly = True
            Else
                dg.Item(6, rowval).Value = "PDC"
            End If

            neft_payment_found = 0
            dg.Enabled = True
        Else
            ' Without a found payment, the row reverts to PDC with its amount, date, number and
            ' bank emptied; the grid is re-enabled in both branches.
            dg.Enabled = True
            dg.Item(6, rowval).Value = "PDC"
            dg.Item(5, rowval).Value = DBNull.Value.ToString
            dg.Item(7, rowval).Value = DBNull.Value.ToString
            dg.Item(8, rowval).Value = DBNull.Value.ToString
            dg.Item(9, rowval).Value = DBNull.Value.ToString
        End If

    End Sub

    ''' <summary>
    ''' Adds up one column over every row, rounding each value half-to-even after Val; non-numeric
    ''' or empty text counts as 0. For example, "1000", "" and "499.5" give 1000 + 0 + 500. Inside
    ''' this function the parameter dg hides the class-level dg.
    ''' </summary>
    Private Function findsum(ByVal dg As DataGridView, ByVal col As Integer) As Integer
        Dim i
        Dim total As Integer = 0
        For i = 0 To dg.Rows.Count - 1
            total = total + Math.Round(Val(dg.Item(col, i).Value))
        Next

        Return total

    End Function
    ''' <summary>
    ''' Submits the collection in this order: totals, mandatory cells, checkvalidity (which also
    ''' rewrites dates and instrument numbers), checkvalidity2, duplicate numbers, then the database
    ''' steps. Each check that fails shows a message and leaves before anything is saved.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        current_exitplancode = ""
        ' current_screen must equal Transfer for the save block at the end to run.
        current_screen = "Transfer"
        lstat3.Text = "Total amount collected " + findsum(dgschol1, 5).ToString
        ' Both totals are read back from the label texts, which is why lstat3 is refreshed from
        ' column 5 first.
        Dim chknum2 As Double = Val(Replace((lstat2.Text), "Total amount to be collected ", ""))
        Dim chknum3 As Double = Val(Replace((lstat3.Text), "Total amount collected ", ""))
        If chknum2 <> chknum3 Then
            ' Differences of up to 10 either way are accepted without further checks. A due of
            ' 25000 passes with 24992 or 25008 collected, but not with 24985.
            If chknum2 > chknum3 And chknum2 <= (chknum3 + 10) Then
            ElseIf chknum2 < chknum3 And chknum2 >= (chknum3 - 10) Then
            ElseIf chknum2 = chknum3 And (current_exitplancode = "APPROVAL" Or current_exitplancode = "OPTIONAL") Then
            ElseIf chknum2 <> chknum3 Then
                Dim s4 As Integer = 0
                ' s4 is the fee of every row marked refundable in column 13. If leaving those rows
                ' out makes the totals match exactly, the exit-plan code decides: YES refuses,
                ' APPROVAL asks and records XIT in e_exception, OPTIONAL asks for confirmation,
                ' and anything else is a mismatch. For example: due 30000, refundable 5000,
                ' collected 25000.
                For i As Short = 0 To dgschol1.RowCount - 1 Step 1

                    If dgschol1.Item(13, i).Value.ToString <> "" Then s4 += dgschol1.Item(1, i).Value
                Next
                If chknum2 - s4 = chknum3 Then
                    If current_exitplancode = "YES" Then
                        MsgBox("The selected feeplan does not have exit option. Please collecte all the instruments.")
                        Exit Sub
                    ElseIf current_exitplancode = "APPROVAL" Then
                        Dim acc As String = InputBox("To avail exit option, approval is required. Do you want to request for exit option?(YES/NO)", "APPROVAL")
                        If UCase(Trim(acc)) = "YES" Then
                            ' The XIT marker is appended only once, however many times the user
                            ' submits.
                            If InStr(e_exception, "XIT") = 0 Then
                                e_exception = e_exception + "XIT,"
                            End If
                        Else
                            MsgBox("Without approval can not proceed further.")
                            Exit Sub
                        End If
                    ElseIf current_exitplancode = "OPTIONAL" Then
                        Dim acc As String = InputBox("It seems you are going to collect partial fee. Please confirm.(YES/NO)", "PARTIAL")
                        If UCase(Trim(acc)) = "YES" Then
                        Else
                            MsgBox("Now modify your collection details and submit it again.")
                            Exit Sub
                        End If
                    Else
                        MsgBox("Dues and Payments mismatch")
                        Exit Sub
                    End If
                Else
                    MsgBox("Dues and Payments mismatch")
                    Exit Sub
                End If
            End If
        End If
        ' Outside the APPROVAL and OPTIONAL codes, every cell in columns 5 to 10 must hold a
        ' value. The message counts from 1, so row index 2, column 8 is reported as row 3, column
        ' 9.
        If current_exitplancode = "APPROVAL" Or current_exitplancode = "OPTIONAL" Then
        Else
            For i As Integer = 0 To dgschol1.RowCount - 1
                For j As Integer = 5 To 10
                    If dgschol1(j, i).Value = Nothing Then
                        MsgBox("Please fill row " & (i + 1) & " and column " & (j + 1))
                        Exit Sub

                    End If
                Next
            Next
        End If
        ' checkvalidity returns "0" when every row passes and otherwise the first message. It can
        ' also return no message after showing its own date warning, and that result still differs
        ' from "0", so the submit stops here.
        Dim check As String = ""
        check = checkvalidity()
        If check <> "0" Then
            MsgBox(check)
            Exit Sub
        End If
        ' checkvalidity2 reports the first failing row as a code from 0 to 5, which maps to the
        ' messages below; 0 means every row passed.
        Select Case checkvalidity2()
            Case 0
            Case 1
                MsgBox("DD/CDC can't be for future date.")
                Exit Sub
            Case 2
                MsgBox("DD/CDC can't be older than 60 days.")
                Exit Sub
            Case 3
                MsgBox("PDC can't be for older date.")
                Exit Sub
            Case 4
                MsgBox("PDC can't be prior than 4 years.")
                Exit Sub
            Case 5
                MsgBox("Mode is not recognisable.")
                Exit Sub
        End Select
        ' Every pair of rows is compared on instrument number, and each equal pair prompts
        ' separately. Three rows sharing one number prompt three times, for pairs (0,1), (0,2) and
        ' (1,2). Only YES continues; any other answer, Cancel included, stops the submit.
        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then
            For i As Integer = 0 To dgschol1.Rows.Count - 2
                For j As Integer = i + 1 To dgschol1.Rows.Count - 1
                    If dgschol1.Item(8, i).Value = dgschol1.Item(8, j).Value Then
                        Dim sad As String = InputBox("The Instrument Number is already found. Do you want to Continue", "Suspected Duplicate", "")
                        If UCase(Trim(sad)) = "YES" Then
                        Else
                            Exit Sub
                        End If

                    End If
                Next
            Next
        Else
            ' The APPROVAL and OPTIONAL variant skips rows whose number is empty, so rows left
            ' blank under those plans are not flagged as duplicates of each other.
            For i As Integer = 0 To dgschol1.Rows.Count - 2
                For j As Integer = i + 1 To dgschol1.Rows.Count - 1
                    If Not IsDBNull(dgschol1.Item(8, i).Value) And dgschol1.Item(8, i).Value <> "" Then
                        If dgschol1.Item(8, i).Value = dgschol1.Item(8, j).Value Then
                            Dim sad As String = InputBox("The Instrument Number is already found. Do you want to Continue", "Suspected Duplicate", "")
                            If UCase(Trim(sad)) = "YES" Then
                            Else
                                Exit Sub
                            End If

                        End If
                    End If
                Next
            Next
        End If

        If current_screen = "Transfer" Then
            ' The button is disabled for the whole save and re-enabled only on failure. After a
            ' successful finalise it stays off, so the same rows cannot be submitted again from
            ' this form.
            Button2.Enabled = False
            Try
                ' Existing payments for current_eno are deleted before the rows are inserted
                ' again. An error from the delete is shown and stops the save.
                deletepaymentsn()
                ' savepaymentsn inserts every row that has an amount and returns an empty string
                ' when neither an insert nor a NEFT update reported an error.
                Dim retr As String = savepaymentsn()
                If retr <> "" Then
                    MsgBox(retr)
                    Button2.Enabled = True
                    Exit Sub
                End If
                Dim params(0) As SqlParameter
                params(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
                params(0).Direction = ParameterDirection.Input
                params(0).Value = current_eno

                Dim dt As New DataTable
                ' For both id procedures, any returned row is treated as failure; success is an
                ' empty result.
                dt = enrcheck("sp_generateinsid", params)
                If dt.Rows.Count > 0 Then
                    MsgBox("Error in generating Instrument ID")
                    Button2.Enabled = True
                    Exit Sub
                End If
                params(0) = New SqlParameter
                params(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
                params(0).Direction = ParameterDirection.Input
                params(0).Value = current_eno

                dt = New DataTable
                dt = enrcheck("sp_generatereceiptidt", params)
                If dt.Rows.Count > 0 Then
                    MsgBox("Error in generating receipt ID")
                    Button2.Enabled = True
                    Exit Sub
                End If

                Dim params3(0) As SqlParameter
                params3(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
                params3(0).Direction = ParameterDirection.Input
                params3(0).Value = current_eno
                dt = New DataTable
                ' Only this last step shows the success message, and only when it returns a row
                ' without Error; an empty result ends the save with no message.
                dt = enrcheck("sp_copypaymentst", params3)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dt.Rows(0).Item(0).ToString)
                        Button2.Enabled = True
                        Exit Sub
                    End If
                    MsgBox("Successfully Finalised.")
                End If

            Catch ex As Exception
                ' Exceptions from any step land here and re-enable the button, including the one
                ' deletepaymentsn throws for an Error row.
                MsgBox("Error in submission")
                Button2.Enabled = True
                Exit Sub
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Walks every row through columns 5 to 10 in order. It returns the first problem as a message,
    ''' with the row counted from 1 and the column given as its index (an amount problem in the
    ''' first row gives "Row = 1, col= 5"), or "0" when all pass. Under APPROVAL and OPTIONAL, empty
    ''' cells are allowed and only filled ones are checked. It also rewrites dates and instrument
    ''' numbers in place.
    ''' </summary>
    Private Function checkvalidity()
        Dim check As String
        Dim j As Integer
        Dim errs As Integer = 0
        For i As Integer = 0 To dgschol1.RowCount - 1 Step 1
            For j = 5 To 10
                Select Case j
                    ' The amount may differ from the fee in column 1 by at most 5 either way. With
                    ' a fee of 1180, amounts from 1175 to 1185 pass, while 1186 or 1174 fail.
                    Case 5 'amt in inst
                        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then
                            errs = 0
                            If (IsDBNull(dgschol1.Item(j, i).Value)) Or (dgschol1.Item(j, i).Value.ToString = "") Then
                                errs = errs + 1
                            End If
                            If Val(dgschol1.Item(j, i).Value) > Val(dgschol1.Item(1, i).Value) Then
                                If Val(dgschol1.Item(j, i).Value) - Val(dgschol1.Item(1, i).Value) > 5 Then
                                    errs = errs + 1
                                End If

                            ElseIf Val(dgschol1.Item(1, i).Value) - Val(dgschol1.Item(j, i).Value) > 5 Then
                                errs = errs + 1

                            End If
                            If errs <> 0 Then
                                check = "check Amount in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If
                        Else
                            ' The same tolerance applies, but an empty amount is accepted; only a
                            ' filled cell is compared with the fee.
                            errs = 0
                            If IsNothing(dgschol1.Item(j, i)) Then
                                errs = errs + 1
                            Else
                                If IsDBNull(dgschol1.Item(j, i).Value) Then
                                ElseIf dgschol1.Item(j, i).Value = Nothing Then
                                ElseIf dgschol1.Item(j, i).Value.ToString = "" Then
                                ElseIf Val(dgschol1.Item(j, i).Value) > Val(dgschol1.Item(1, i).Value) Then
                                    If Val(dgschol1.Item(j, i).Value) - Val(dgschol1.Item(1, i).Value) > 5 Then
                                        errs = errs + 1
                                    End If

                                ElseIf Val(dgschol1.Item(1, i).Value) - Val(dgschol1.Item(j, i).Value) > 5 Then
                                    errs = errs + 1
                                End If
                            End If
                            If errs <> 0 Then
                                check = "check Amount in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If
                        End If

                    ' Compares the chosen mode (column 6) with the due mode (column 2); the same
                    ' mode always passes. A due DD also allows NEFT and Wallet, and allows CDC
                    ' when some row in the grid has DD or NEFT. A due CDC allows DD, and allows
                    ' NEFT under the same condition. A due PDC, or any other due mode, allows
                    ' anything.
                    Case 6 'mode in inst
                        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then
                            errs = 0
                            If (IsDBNull(dgschol1.Item(j, i).Value)) Or (dgschol1.Item(j, i).Value = "") Then
                                If dgschol1.Item(j, i).Value = "Wallet" Then
                                Else
                                    errs = errs + 1
                                End If
                            End If
                            If dgschol1.Item(j, i).Value.ToString <> "" Then
                                If dgschol1.Item(j, i).Value.ToString = dgschol1.Item(2, i).Value.ToString Then
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "DD" And dgschol1.Item(j, i).Value.ToString = "CDC") Or (dgschol1.Item(2, i).Value.ToString = "CDC" And dgschol1.Item(j, i).Value.ToString = "NEFT") Then
                                    Dim countdd As Integer = 0
                                    Dim countneft As Integer = 0
                                    For ij As Integer = 0 To dgschol1.RowCount - 1
                                        If dgschol1.Item(j, ij).Value.ToString = "DD" Or dgschol1.Item(j, ij).Value.ToString = "NEFT" Then
                                            countdd = countdd + 1
                                        End If
                                    Next
                                    If countdd = 0 Then
                                        check = "Atleast one DD should be collected."
                                        Return check
                                    End If
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "DD" And (dgschol1.Item(j, i).Value.ToString <> "NEFT" And dgschol1.Item(j, i).Value.ToString <> "Wallet")) Then
                                    errs = errs + 1
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "CDC" And (dgschol1.Item(j, i).Value.ToString <> dgschol1.Item(2, i).Value.ToString) And (dgschol1.Item(j, i).Value.ToString <> "DD")) Then
                                    errs = errs + 1
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "PDC" And dgschol1.Item(j, i).Value.ToString <> dgschol1.Item(2, i).Value.ToString) Then
                                End If
                            End If

                            If errs <> 0 Then
                                check = "check Mode in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If
                        Else
                            ' The same matrix applies to filled cells only, except that a due DD
                            ' cannot be paid by Wallet here.
                            errs = 0
                            If Not (IsDBNull(dgschol1.Item(j, i).Value)) And (dgschol1.Item(j, i).Value <> "") Then
                                If dgschol1.Item(j, i).Value.ToString = dgschol1.Item(2, i).Value.ToString Then
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "DD" And dgschol1.Item(j, i).Value.ToString = "CDC") Or (dgschol1.Item(2, i).Value.ToString = "CDC" And dgschol1.Item(j, i).Value.ToString = "NEFT") Then
                                    Dim countdd As Integer = 0
                                    Dim countneft As Integer = 0
                                    For ij As Integer = 0 To dgschol1.RowCount - 1
                                        If dgschol1.Item(j, ij).Value.ToString = "DD" Or dgschol1.Item(j, ij).Value.ToString = "NEFT" Then
                                            countdd = countdd + 1
                                        End If
                                    Next
                                    If countdd = 0 Then
                                        check = "Atleast one DD should be collected."
                                        Return check
                                    End If
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "DD" And dgschol1.Item(j, i).Value.ToString <> "NEFT") Then
                                    errs = errs + 1
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "CDC" And (dgschol1.Item(j, i).Value.ToString <> dgschol1.Item(2, i).Value.ToString) And (dgschol1.Item(j, i).Value.ToString <> "DD")) Then
                                    errs = errs + 1
                                ElseIf (dgschol1.Item(2, i).Value.ToString = "PDC" And dgschol1.Item(j, i).Value.ToString <> dgschol1.Item(2, i).Value.ToString) Then
                                End If
                            End If

                            If errs <> 0 Then
                                check = "check Mode in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If
                        End If

                    ' An empty date fails. Text that IsDate rejects also turns the row header dark
                    ' red. An accepted date is stored back as yyyy-MM-dd.
                    Case 7
                        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then
                            errs = 0
                            If (IsDBNull(dgschol1.Item(j, i).Value)) Or (dgschol1.Item(j, i).Value = "") Then
                                errs = errs + 1
                            End If
                            If dgschol1.Item(j, i).Value.ToString <> "" Then
                                If IsDate(dgschol1.Item(j, i).Value) = False Then
                                    dgschol1.Rows(i).HeaderCell.Style.BackColor = Color.DarkRed
                                    errs = errs + 1
                                Else
                                    dgschol1.Item(j, i).Value = Convert.ToDateTime((dgschol1.Item(j, i).Value)).ToString("yyyy-MM-dd")
                                End If

                            End If
                            If errs <> 0 Then
                                check = "check Date/Date format in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If

                        Else
                            errs = 0
                            If Not (IsDBNull(dgschol1.Item(j, i).Value)) And (dgschol1.Item(j, i).Value <> "") Then
                                If dgschol1.Item(j, i).Value.ToString <> "" Then
                                    If IsDate(dgschol1.Item(j, i).Value) = False Then
                                        dgschol1.Rows(i).HeaderCell.Style.BackColor = Color.DarkRed
                                        errs = errs + 1
                                    Else
                                        dgschol1.Item(j, i).Value = Convert.ToDateTime((dgschol1.Item(j, i).Value)).ToString("yyyy-MM-dd")
                                    End If
                                    ' Under APPROVAL and OPTIONAL, a dated instrument must also
                                    ' fall inside a window. Today and the day 90 days back are
                                    ' formatted and re-parsed to drop the time of day. The
                                    ' instrument and due dates are parsed from the stored
                                    ' yyyy-MM-dd text.
                                    Try
                                        Dim datess As String = Format(DateTime.Now(), "ddMMyyyy")
                                        Dim dateps As String = Format(DateTime.Now.AddDays(-90), "ddMMyyyy")
                                        Dim todaysdate As Date = DateTime.ParseExact(datess, "ddMMyyyy", CultureInfo.InvariantCulture)
                                        Dim sixmonthsdate As Date = DateTime.ParseExact(dateps, "ddMMyyyy", CultureInfo.InvariantCulture)
                                        Dim d7 As Date = DateTime.ParseExact(dgschol1.Item(7, i).Value, "yyyy-MM-dd", CultureInfo.InvariantCulture)
                                        Dim d3 As Date = DateTime.ParseExact(dgschol1.Item(3, i).Value, "yyyy-MM-dd", CultureInfo.InvariantCulture)
                                        Dim date1 As Integer
                                        Dim date2 As Integer
                                        Dim date3 As Integer
                                        Dim date4 As Integer
                                        Dim date5 As Integer
                                        ' date1 is the days from the instrument date to the due
                                        ' date, date4 the days from the instrument date to today,
                                        ' and date5 the days from the 90-day-back mark to the
                                        ' instrument date.
                                        date1 = DateDiff(DateInterval.Day, d7, d3)
                                        date2 = DateDiff(DateInterval.Day, todaysdate, d7)
                                        date3 = DateDiff(DateInterval.Day, todaysdate, d3)
                                        date4 = DateDiff(DateInterval.Day, d7, todaysdate)
                                        date5 = DateDiff(DateInterval.Day, sixmonthsdate, d7)
                                        If dgschol1.Item(6, i).Value.ToString = "NEFT" Then
                                            dgschol1.Item(7, i).Value = Convert.ToDateTime((d7)).ToString("yyyy-MM-dd")
                                        ElseIf (date1 >= 0 And date4 <= 0 And date5 >= 0) Or (date1 >= 0 And date4 >= 0 And date5 >= 0) Then
                                            dgschol1.Item(7, i).Value = Convert.ToDateTime((d7)).ToString("yyyy-MM-dd")
                                        Else
                                            errs = errs + 1
                                            MsgBox("Please check your instrument date")
                                            ' Leaving here returns no message after the warning;
                                            ' Button2_Click compares that result with "0" and
                                            ' stops.
                                            Exit Function
                                        End If
                                    Catch exr As Exception
                                        ' A parse failure here only shows a message. errs is not
                                        ' raised, so the row continues to the next column.
                                        MsgBox("Date format Error.")

                                    End Try
                                End If
                            End If

                            If errs <> 0 Then
                                check = "check Date/Date format in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If
                        End If

                    Case 8 'inst no
                        ' Under the normal plans, a cell that is Nothing skips both branches; a
                        ' missing number is caught earlier by the fill check in Button2_Click.
                        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" And Not IsNothing(dgschol1.Item(j, i).Value) Then
                            errs = 0
                            If (IsDBNull(dgschol1.Item(j, i).Value)) Or (dgschol1.Item(j, i).Value.ToString = "") Then
                                errs = errs + 1
                            End If
                            If dgschol1.Item(j, i).Value.ToString <> "" Then
                                ' Instrument numbers are forced to six characters and written
                                ' back. "12345678" keeps its last six, "345678", and "123" is
                                ' zero-padded to "000123". The six characters must be numeric.
                                If Len(dgschol1.Item(j, i).Value.ToString) > 6 Then
                                    Dim xvar As Integer = Len(dgschol1.Item(j, i).Value.ToString)
                                    dgschol1.Item(j, i).Value = dgschol1.Item(j, i).Value.ToString.Substring(xvar - 6)
                                    If Not IsNumeric(dgschol1.Item(j, i).Value.ToString) Then errs = errs + 1
                                ElseIf Len(dgschol1.Item(j, i).Value.ToString) < 6 Then
                                    dgschol1.Item(j, i).Value = Microsoft.VisualBasic.Right("00000" + Trim(dgschol1.Item(j, i).Value.ToString), 6)
                                    If Not IsNumeric(dgschol1.Item(j, i).Value.ToString) Then errs = errs + 1
                                ElseIf Len(dgschol1.Item(j, i).Value.ToString) = 0 Then
                                    errs = errs + 1
                                ElseIf (Not (IsNumeric(dgschol1.Item(j, i).Value.ToString))) Then
                                    errs = errs + 1
                                End If

                            End If
                            If errs <> 0 Then
                                check = "check Instrument No. in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If
                        ElseIf Not IsNothing(dgschol1.Item(j, i).Value) AndAlso dgschol1.Item(j, i).Value.ToString <> "" Then
                            errs = 0
                            ' Under APPROVAL and OPTIONAL, a filled number is rejected when the
                            ' amount in column 5 is empty; otherwise it gets the same six-digit
                            ' treatment as above.
                            If (IsDBNull(dgschol1.Item(j, i).Value)) Or (Convert.ToString(dgschol1.Item(5, i).Value) = "") Then
                                errs = errs + 1
                            End If
                            If dgschol1.Item(j, i).Value.ToString <> "" Then
                                If Len(dgschol1.Item(j, i).Value.ToString) > 6 Then
                                    Dim xvar As Integer = Len(dgschol1.Item(j, i).Value.ToString)
                                    dgschol1.Item(j, i).Value = dgschol1.Item(j, i).Value.ToString.Substring(xvar - 6)
                                    If Not IsNumeric(dgschol1.Item(j, i).Value.ToString) Then errs = errs + 1
                                ElseIf (Len(dgschol1.Item(j, i).Value.ToString) <> 6) Then
                                    dgschol1.Item(j, i).Value = Microsoft.VisualBasic.Right("00000" + Trim(dgschol1.Item(j, i).Value.ToString), 6)
                                    If Not IsNumeric(dgschol1.Item(j, i).Value.ToString) Then errs = errs + 1
                                ElseIf (Not (IsNumeric(dgschol1.Item(j, i).Value.ToString))) Then
                                    errs = errs + 1
                                End If
                            End If

                            If errs <> 0 Then
                                check = "check Instrument No. in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If
                        End If


                    ' Under the normal plans, the bank may be empty only for Wallet rows or for
                    ' rows whose instrument number is Nothing.
                    Case 9 'drawn from
                        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then
                            errs = 0
                            If (IsNothing(dgschol1.Item(j, i).Value) Or dgschol1.Item(j, i).Value = "") And Not IsNothing(dgschol1.Item(8, i).Value) Then
                                If dgschol1.Item(6, i).Value = "Wallet" Then
                                Else
                                    errs = errs + 1
                                End If
                            End If

                            If errs <> 0 Then
                                check = "check Drawn from  in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If
                        Else
                            errs = 0
                            If (IsNothing(dgschol1.Item(j, i).Value) Or dgschol1.Item(j, i).Value <> "") Then
                                If errs <> 0 Then
                                    check = "check Drawn from  in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                    Return check
                                End If
                            End If

                        End If

                    ' Clearing type must be filled under the normal plans; Load presets it to
                    ' Local, and the column is hidden.
                    Case 10 'clearing type
                        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then
                            errs = 0
                            If (IsDBNull(dgschol1.Item(j, i).Value)) Or (dgschol1.Item(j, i).Value = "") Then
                                errs = errs + 1
                            End If
                            If errs <> 0 Then
                                check = "check clearing type in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                Return check
                            End If
                        Else
                            errs = 0
                            If Not (IsDBNull(dgschol1.Item(j, i).Value)) And (dgschol1.Item(j, i).Value <> "") Then

                                If errs <> 0 Then
                                    check = "check clearing type in Row = " + (i + 1).ToString + ", col= " + j.ToString
                                    Return check
                                End If
                            End If

                        End If
                End Select

            Next
        Next
        ' The string "0", not an empty string, is the pass value the caller tests for.
        Return "0"
    End Function
    ''' <summary>
    ''' Checks instrument dates against today according to the chosen mode. It returns a code as
    ''' text for the caller's Select Case: 1 for a future-dated DD, CDC, NEFT or non-PDC Wallet; 3
    ''' for a PDC dated today or earlier unless that equals its due date; 4 for a PDC more than 4
    ''' calendar years ahead; 5 for any other or empty mode. The first failing row ends the loop.
    ''' </summary>
    Private Function checkvalidity2() As String
        Dim k As Integer = 0
        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then
            For i = 0 To dgschol1.RowCount - 1 Step 1
                ' The mode is compared upper-cased and trimmed, so the combo value Wallet matches
                ' WALLET.
                Select Case UCase(Trim(dgschol1.Item(6, i).Value))
                    Case "DD", "CDC", "NEFT"
                        If DateTime.Compare(Convert.ToDateTime(dgschol1.Item(7, i).Value), Today()) > 0 Then
                            k = 1
                            If dgschol1.Item(6, i).Value = "Wallet" Then
                                walletmode = "T"
                            End If
                            Exit For
                        End If

                    Case "WALLET"
                        ' A Wallet row may carry a future date only when its due mode is PDC.
                        If (DateTime.Compare(Convert.ToDateTime(dgschol1.Item(7, i).Value), Today()) > 0) And (dgschol1.Item(2, i).Value <> "PDC") Then
                            k = 1
                            If dgschol1.Item(6, i).Value = "Wallet" Then
                                walletmode = "T"
                            End If
                            Exit For
                        End If

                    Case "PDC"
                        ' For example, a PDC dated yesterday whose due date is also yesterday
                        ' passes this test; with any other due date it gives 3.
                        If DateTime.Compare(Convert.ToDateTime(dgschol1.Item(7, i).Value), Today()) <= 0 And DateTime.Compare(Convert.ToDateTime(dgschol1.Item(7, i).Value), Convert.ToDateTime(dgschol1.Item(3, i).Value)) <> 0 Then
                            k = 3
                            Exit For
                        Else
                            Dim today1 As Integer = (DateAndTime.Year(Today()))
                            Dim schooldate1 As Integer = (DateAndTime.Year(Convert.ToDateTime(dgschol1.Item(7, i).Value)))
                            ' Only the years are compared. If the current year is Y, an instrument
                            ' in year Y+4 passes and one in Y+5 gives 4, whatever the month.
                            If (schooldate1 - today1) > 4 Then
                                k = 4
                                Exit For
                            End If
                        End If
                    Case Else
                        k = 5
                        Exit For
                End Select
            Next
        Else
            ' Under APPROVAL and OPTIONAL, rows with no date are skipped; dated rows go through
            ' the same DD, CDC, NEFT and PDC tests as above.
            For i = 0 To dgschol1.RowCount - 1 Step 1
                If Not IsDBNull(dgschol1.Item(7, i).Value) And (dgschol1.Item(7, i).Value <> "") Then
                    Select Case UCase(Trim(dgschol1.Item(6, i).Value))
                        Case "DD", "CDC", "NEFT"
                            If DateTime.Compare(Convert.ToDateTime(dgschol1.Item(7, i).Value), Today()) > 0 Then
                                k = 1
                                Exit For
                            End If

                        Case "PDC"
                            If DateTime.Compare(Convert.ToDateTime(dgschol1.Item(7, i).Value), Today()) <= 0 And DateTime.Compare(Convert.ToDateTime(dgschol1.Item(7, i).Value), Convert.ToDateTime(dgschol1.Item(3, i).Value)) <> 0 Then
                                k = 3
                                Exit For
                            Else
                                Dim today1 As Integer = (DateAndTime.Year(Today()))
                                Dim schooldate1 As Integer = (DateAndTime.Year(Convert.ToDateTime(dgschol1.Item(7, i).Value)))
                                If (schooldate1 - today1) > 4 Then
                                    k = 4
                                    Exit For
                                End If
                            End If
                        Case Else
                            k = 5
                            Exit For
                    End Select
                End If

            Next
        End If
        Return k
    End Function
    ''' <summary>
    ''' Removes the stored payments for current_eno. An "Error" row is shown and raised as an
    ''' exception, so the caller stops.
    ''' </summary>
    Private Sub deletepaymentsn()
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = current_eno
        Dim dt As New DataTable
        dt = enrcheck("sp_deletepaymentsn", params)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0).Item(0).ToString)
                Throw New Exception(dt.Rows(0).Item(0).ToString)
            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' Reports the NEFT record with serial sno as used for current_eno, sending the shared
    ''' neft_amt, which savepaymentsn sets just before the call. It returns "" on success and
    ''' "Error" when the call throws or returns no rows. It returns "Error:" plus result columns 2
    ''' and 3 when the first cell contains Error.
    ''' </summary>
    Private Function updateusedforremark(ByVal sno) As String
        Dim ret As String = ""
        Dim params(2) As SqlParameter
        params(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 50)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = current_eno

        params(1) = New SqlParameter("@amt", SqlDbType.BigInt)
        params(1).Direction = ParameterDirection.Input
        params(1).Value = neft_amt

        params(2) = New SqlParameter("@slno", SqlDbType.BigInt)
        params(2).Direction = ParameterDirection.Input
        params(2).Value = sno

        Dim dt As New DataTable
        Try
            dt = enrcheck("[NEFT_update_usedforremark]", params)
        Catch ex As Exception
            ret = "Error"
        End Try

        ' Success needs at least one returned row without Error. After an exception, dt is still
        ' the empty table, so that case also yields Error.
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                ret = "Error:" + dt.Rows(0).Item(2).ToString + " :: " + dt.Rows(0).Item(3).ToString
            End If
        Else
            ret = "Error"
        End If


        Return ret
    End Function
    ''' <summary>
    ''' Inserts one payment through sp_insertpaymentsn for each row whose amount cell is filled;
    ''' rows with no amount are skipped. Errors do not stop the loop: every row is still tried, and
    ''' mainmessage keeps only the last error, whether it came from the NEFT update or an insert.
    ''' </summary>
    Private Function savepaymentsn() As String
        Dim mainmessage As String = ""
        For i As Integer = 0 To dgschol1.RowCount - 1 Step 1
            If Not IsNothing(dgschol1.Item(5, i).Value) Then
                If dgschol1.Item(5, i).Value.ToString <> "" Then
                    Dim params2(15) As SqlParameter
                    params2(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    params2(0).Direction = ParameterDirection.Input
                    params2(0).Value = current_eno

                    params2(1) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
                    params2(1).Direction = ParameterDirection.Input
                    ' Each optional column is sent as DBNull when its text is empty.
                    If dgschol1.Item(6, i).Value.ToString = "" Then
                        params2(1).Value = DBNull.Value
                    ElseIf dgschol1.Item(6, i).Value = "NEFT" Then
                        params2(1).Value = dgschol1.Item(6, i).Value
                        neft_amt = dgschol1.Item(5, i).Value
                        Dim neftmsg As String = updateusedforremark(dgschol1.Item(8, i).Value)
                        If neftmsg <> "" Then mainmessage = neftmsg

                    Else
                        params2(1).Value = dgschol1.Item(6, i).Value
                    End If

                    params2(2) = New SqlParameter("@insno", SqlDbType.VarChar, 10)
                    params2(2).Direction = ParameterDirection.Input
                    If dgschol1.Item(8, i).Value.ToString = "" Then
                        params2(2).Value = DBNull.Value
                    Else
                        params2(2).Value = dgschol1.Item(8, i).Value
                    End If

                    params2(3) = New SqlParameter("@dated", SqlDbType.VarChar, 50)
                    params2(3).Direction = ParameterDirection.Input
                    If dgschol1.Item(7, i).Value.ToString = "" Then
                        params2(3).Value = DBNull.Value
                    Else
                        params2(3).Value = dgschol1.Item(7, i).Value
                    End If

                    params2(4) = New SqlParameter("@drawnfrom", SqlDbType.VarChar, 200)
                    params2(4).Direction = ParameterDirection.Input
                    If dgschol1.Item(9, i).Value.ToString = "" Then
                        params2(4).Value = DBNull.Value
                    Else
                        params2(4).Value = dgschol1.Item(9, i).Value
                    End If

                    params2(5) = New SqlParameter("@insamount", SqlDbType.BigInt)
                    params2(5).Direction = ParameterDirection.Input
                    If dgschol1.Item(5, i).Value.ToString = "" Then
                        params2(5).Value = DBNull.Value
                    Else
                        params2(5).Value = dgschol1.Item(5, i).Value
                    End If

                    params2(6) = New SqlParameter("@insdue", SqlDbType.BigInt)
                    params2(6).Direction = ParameterDirection.Input
                    If dgschol1.Item(5, i).Value.ToString = "" Then
                        params2(6).Value = DBNull.Value
                    ElseIf dgschol1.Item(12, i).Value.ToString = "" Then
                        params2(6).Value = dgschol1.Item(5, i).Value
                    Else
                        ' The due without tax is the amount divided by 1 plus the tax percent in
                        ' column 12, rounded half to even. For example, 1180 with 18 gives 1180 /
                        ' 1.18 = 1000.
                        params2(6).Value = Math.Round(dgschol1.Item(5, i).Value / (1 + (dgschol1.Item(12, i).Value / 100)), 0)
                    End If

                    params2(7) = New SqlParameter("@instax", SqlDbType.Decimal, 10, 2)
                    params2(7).Direction = ParameterDirection.Input
                    If dgschol1.Item(12, i).Value.ToString = "" Then
                        params2(7).Value = DBNull.Value
                    Else
                        params2(7).Value = dgschol1.Item(12, i).Value
                    End If

                    params2(8) = New SqlParameter("@cat", SqlDbType.VarChar, 200)
                    params2(8).Direction = ParameterDirection.Input
                    If dgschol1.Item(11, i).Value.ToString = "" Then
                        params2(8).Value = DBNull.Value
                    Else
                        ' Rows whose favour contains the second marker tested in CellEndEdit get a
                        ' fixed category in place of column 11.
                        If InStr(dgschol1.Item(4, i).Value, "Edfora") > 0 Then
                            params2(8).Value = "Edfora,Course Fee"
                        Else
                            params2(8).Value = dgschol1.Item(11, i).Value
                        End If
                    End If

                    params2(9) = New SqlParameter("@grem", SqlDbType.VarChar, 200)
                    params2(9).Direction = ParameterDirection.Input
                    If dgschol1.Item(13, i).Value = Nothing Then
                        params2(9).Value = DBNull.Value
                    Else
                        params2(9).Value = dgschol1.Item(13, i).Value
                    End If

                    params2(10) = New SqlParameter("@eby", SqlDbType.VarChar, 100)
                    params2(10).Direction = ParameterDirection.Input
                    params2(10).Value = DEFAULTUSER
                    params2(11) = New SqlParameter("@ccode", SqlDbType.VarChar, 10)
                    params2(11).Direction = ParameterDirection.Input
                    params2(11).Value = current_centre
                    params2(12) = New SqlParameter("@enteron", SqlDbType.VarChar, 10)
                    params2(12).Direction = ParameterDirection.Input
                    params2(12).Value = Convert.ToDateTime((Today())).ToString("yyyy-MM-dd")
                    params2(13) = New SqlParameter("@payid", SqlDbType.Int)
                    params2(13).Direction = ParameterDirection.Input
                    ' The club id and split id come from hidden columns 14 and 15, which Load
                    ' copied from dg columns 8 and 9.
                    If dgschol1.Item(14, i).Value = Nothing Then
                        params2(13).Value = DBNull.Value
                    Else
                        params2(13).Value = dgschol1.Item(14, i).Value
                    End If
                    params2(14) = New SqlParameter("@splitid", SqlDbType.Int)
                    params2(14).Direction = ParameterDirection.Input
                    If dgschol1.Item(15, i).Value = Nothing Then
                        params2(14).Value = DBNull.Value
                    Else
                        params2(14).Value = dgschol1.Item(15, i).Value
                    End If
                    params2(15) = New SqlParameter("@fav", SqlDbType.VarChar, 200)
                    params2(15).Direction = ParameterDirection.Input
                    If dgschol1.Item(4, i).Value = Nothing Then
                        params2(15).Value = DBNull.Value
                    Else
                        params2(15).Value = dgschol1.Item(4, i).Value
                    End If
                    Dim dt As New DataTable

                    ' Only a first cell containing Error counts as failure; any other returned row
                    ' is ignored.
                    dt = enrcheck("sp_insertpaymentsn", params2)
                    If dt.Rows.Count > 0 Then
                        If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                            mainmessage = dt.Rows(0).Item(0).ToString
                        Else

                        End If
                    End If
                End If
            End If
        Next
        Return mainmessage
    End Function
End Class
