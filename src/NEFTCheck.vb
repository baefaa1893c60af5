' Lets a user look up records matching the text in t_neft, pick one checked row, split its amount
' into several destination rows, and submit them as a modification request. Search calls
' sp_NEFTmod1, and loadneftdetails fills DataGridView1 in one of two layouts: selectable transfer
' rows, or a read-only status layout when the first returned cell contains "Validation". Button3
' captures the checked row's amount, Tech Ref value and grid index, then loaddetails builds the
' split grid dgschol. Edits in dgschol set document hints and check destination accounts through
' stored procedures. Submit re-totals the splits, creates the request, stores one detail row per
' split, and then denies or approves the request. The reqraised counter enforces the order search,
' split, submit, and inva blocks submission while any account cell is marked invalid.
Imports System.Data.SqlClient
Public Class NEFTCheck
    Dim oldsum As Object = 0, newsum As Object = 0, oldslno As Object = 0, reqraised As Object = 0
    ''' <summary>
    ''' inva counts split rows whose account cell failed validation at its latest edit, and is
    ''' cleared when a new split grid is built. Submit refuses while it is non-zero.
    ''' </summary>
    Dim inva As Object = 0, selrow As Object = 0
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Sizes the border panels from the first screen in Screen.AllScreens, not from the form. On a
    ''' 1920 by 1080 screen, Panel1 and Panel2 become CInt(10.8) = 11 pixels high, and Panel3 and
    ''' Panel4 become CInt(38.4) = 38 pixels wide.
    ''' </summary>
    Private Sub adjustscreen()
        Dim screens() As Screen = Screen.AllScreens
        Dim Width As Integer
        Dim Height As Integer
        Height = screens(0).Bounds.Height
        Width = screens(0).Bounds.Width
        Panel1.Height = CInt(Height * 0.01)
        Panel2.Height = CInt(Height * 0.01)

        Panel3.Width = CInt(Width * 0.02)
        Panel4.Width = CInt(Width * 0.02)

    End Sub
    Private Sub NEFTCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustscreen()
        Me.t_neft.Text = ""

    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        ' Set before the blank check, so even an empty search resets the order counter and a split
        ' must follow again.
        reqraised = 3
        ' A blank or all-space search does nothing more, and the grid keeps its previous contents.
        If Trim(t_neft.Text) <> "" Then

            Dim rows As New DataTable
            Dim cmd As New SqlCommand("sp_NEFTmod1")
            cmd.CommandType = CommandType.StoredProcedure
            Dim param As SqlParameter
            cmd.Parameters.Clear()
            param = New SqlParameter("@accinfo", SqlDbType.VarChar, 50)
            param.Direction = ParameterDirection.Input
            param.Value = Trim(Me.t_neft.Text)
            cmd.Parameters.Add(param)

            ' Fill the dataset.
            Dim adapter As New SqlDataAdapter(cmd)
            ' The connection is opened outside the Try, which covers filling and grid loading.
            ' Because the Catch does not rethrow, CloseConnection below runs after both success
            ' and a caught error.
            cmd.Connection = OpenConnection()
            Try
                adapter.Fill(rows)
                loadneftdetails(rows)
            Catch ex As Exception
                MsgBox("Error in finding details")
            End Try
            CloseConnection(cmd.Connection)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' dtr is late-bound and expected to be a DataTable. Button3 starts disabled here and is
    ''' enabled again only for a transfer-row result. Zero rows shows a message and leaves
    ''' DataGridView1's previous columns and rows in place.
    ''' </summary>
    Private Sub loadneftdetails(ByRef dtr)
        Button3.Enabled = False
        If dtr.Rows.Count > 0 Then
            With dtr
                ' InStr returns 0 when "Validation" is absent from the first cell, which selects
                ' the selectable transfer layout.
                If InStr(.rows(0)(0).ToString(), "Validation") = 0 Then
                    DataGridView1.Columns.Clear()
                    DataGridView1.Rows.Clear()
                    ' Grid column indices are relied on later: 0 is this checkbox, 3 is the Amount
                    ' summed into oldsum, 8 is Tech Ref saved as oldslno, and 10 is the
                    ' Account_Number copied into split rows.
                    Dim columnCHK As New DataGridViewCheckBoxColumn()
                    columnCHK.Name = "dc1"
                    columnCHK.HeaderText = "Select"
                    Me.DataGridView1.Columns.Insert(0, columnCHK)

                    Dim column2 As New DataGridViewTextBoxColumn()
                    column2.Name = "dc2"
                    column2.HeaderText = "UTR_Number"
                    Me.DataGridView1.Columns.Insert(1, column2)

                    Dim column3 As New DataGridViewTextBoxColumn()
                    column3.Name = "dc3"
                    column3.HeaderText = "Category"
                    Me.DataGridView1.Columns.Insert(2, column3)

                    Dim column4 As New DataGridViewTextBoxColumn()
                    column4.Name = "dc4"
                    column4.HeaderText = "Amount"
                    Me.DataGridView1.Columns.Insert(3, column4)

                    Dim column5 As New DataGridViewTextBoxColumn()
                    column5.Name = "dc5"
                    column5.HeaderText = "Trans Date"
                    Me.DataGridView1.Columns.Insert(4, column5)

                    Dim column6 As New DataGridViewTextBoxColumn()
                    column6.Name = "dc6"
                    column6.HeaderText = "Used for"
                    Me.DataGridView1.Columns.Insert(5, column6)

                    Dim columnc As New DataGridViewTextBoxColumn()
                    columnc.Name = "dc7"
                    columnc.HeaderText = "Modify Remark"
                    Me.DataGridView1.Columns.Insert(6, columnc)

                    Dim columnr As New DataGridViewTextBoxColumn()
                    columnr.Name = "dc8"
                    columnr.HeaderText = "Reversal Remark"
                    Me.DataGridView1.Columns.Insert(7, columnr)

                    Dim columnd As New DataGridViewTextBoxColumn()
                    columnd.Name = "dc9"
                    columnd.HeaderText = "Tech Ref"
                    Me.DataGridView1.Columns.Insert(8, columnd)

                    Dim column1 As New DataGridViewTextBoxColumn()
                    column1.Name = "dc10"
                    column1.HeaderText = "App_Number"
                    Me.DataGridView1.Columns.Insert(9, column1)

                    Dim column7 As New DataGridViewTextBoxColumn()
                    column7.Name = "dc11"
                    column7.HeaderText = "Account_Number"
                    Me.DataGridView1.Columns.Insert(10, column7)

                    DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                    DataGridView1.Rows.Clear()
                    DataGridView1.RowCount = 0
                    ' Only the first row's second column decides, so a UPI marker on any other row
                    ' does not disable splitting.
                    If dtr.rows(0)(1).ToString().Contains("UPI") Then
                        Button3.Enabled = False
                    Else
                        Button3.Enabled = True
                    End If

                    For i As Int16 = 0 To dtr.Rows.Count - 1
                        Me.DataGridView1.RowCount += 1
                        ' Source column j lands in grid column j + 1 to leave room for the
                        ' checkbox, and the loop stops one short of the last source column.
                        For j As Int16 = 0 To dtr.Columns.Count - 2
                            Me.DataGridView1(j + 1, i).Value = dtr.Rows(i)(j).ToString()
                            ' The checkbox is locked when source column 4 is non-empty or column 1
                            ' is exactly "Tab". The test depends only on i, so every pass of j
                            ' gives the same answer.
                            If Not String.IsNullOrEmpty(dtr.Rows(i)(4).ToString()) Or dtr.Rows(i)(1).ToString() = "Tab" Then
                                DataGridView1.Rows(i).Cells(0).ReadOnly = True
                            Else
                                DataGridView1.Rows(i).Cells(0).ReadOnly = False
                            End If
                        Next
                        ' With an eleven-column result, the loop writes source columns 0 to 9 into
                        ' grid columns 1 to 10. This line then replaces grid column 10 with source
                        ' column 10.
                        Me.DataGridView1(10, i).Value = dtr.Rows(i)(10).ToString()
                    Next
                Else
                    Button3.Enabled = False
                    DataGridView1.Columns.Clear()
                    DataGridView1.Rows.Clear()
                    Dim column1 As New DataGridViewTextBoxColumn()
                    column1.Name = "dc1"
                    column1.HeaderText = "Status"
                    Me.DataGridView1.Columns.Insert(0, column1)

                    Dim column2 As New DataGridViewTextBoxColumn()
                    column2.Name = "dc2"
                    column2.HeaderText = "Account Number"
                    Me.DataGridView1.Columns.Insert(1, column2)

                    Dim column3 As New DataGridViewTextBoxColumn()
                    column3.Name = "dc3"
                    column3.HeaderText = "UTR Number"
                    Me.DataGridView1.Columns.Insert(2, column3)

                    Dim column4 As New DataGridViewTextBoxColumn()
                    column4.Name = "dc4"
                    column4.HeaderText = "Status Flag"
                    Me.DataGridView1.Columns.Insert(3, column4)

                    Dim column5 As New DataGridViewTextBoxColumn()
                    column5.Name = "dc5"
                    column5.HeaderText = "Error Code"
                    Me.DataGridView1.Columns.Insert(4, column5)

                    Dim column6 As New DataGridViewTextBoxColumn()
                    column6.Name = "dc6"
                    column6.HeaderText = "Error Description"
                    Me.DataGridView1.Columns.Insert(5, column6)

                    Dim column7 As New DataGridViewTextBoxColumn()
                    column7.Name = "dc7"
                    column7.HeaderText = "Request Time"
                    Me.DataGridView1.Columns.Insert(6, column7)

                    Dim column8 As New DataGridViewTextBoxColumn()
                    column8.Name = "dc8"
                    column8.HeaderText = "Amount"
                    Me.DataGridView1.Columns.Insert(7, column8)

                    Dim column9 As New DataGridViewTextBoxColumn()
                    column9.Name = "dc9"
                    column9.HeaderText = "Received On"
                    Me.DataGridView1.Columns.Insert(8, column9)

                    DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                    DataGridView1.Rows.Clear()
                    DataGridView1.RowCount = 0
                    ' Status rows are shown exactly as returned, with no checkbox, so none can be
                    ' picked for splitting.
                    For i As Int16 = 0 To dtr.Rows.Count - 1
                        Me.DataGridView1.RowCount += 1
                        For j As Int16 = 0 To dtr.Columns.Count - 1
                            Me.DataGridView1(j, i).Value = dtr.Rows(i)(j).ToString()
                        Next
                    Next
                End If
            End With
        Else
            MsgBox("No Data found.")
        End If
        Me.DataGridView1.Refresh()
    End Sub

    ''' <summary>
    ''' The counter moves before any check. A rejected first attempt still takes it from 3 to 8, and
    ''' a corrected second attempt makes it 13, which Submit refuses.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        reqraised += 5
        Dim nrs As String
        Dim i As Integer = 0
        oldsum = 0
        ' With exactly one checked row, oldsum equals that row's Amount text converted by late
        ' binding, and selrow and oldslno point at that row.
        For j As Int16 = 0 To DataGridView1.RowCount - 1
            ' An untouched checkbox cell holds Nothing, which compares as False here.
            If DataGridView1(0, j).Value = True Then
                i += 1
                ' selrow is the DataGridView1 row index that split edits and Submit read the
                ' original account from.
                selrow = j
                If Not IsNothing(DataGridView1(3, j)) Then
                    oldsum = oldsum + DataGridView1(3, j).Value
                End If
                oldslno = DataGridView1(8, j).Value
            End If
        Next
        ' Zero or several checked rows stop here, after oldsum has already been overwritten.
        If i <> 1 Then
            MsgBox("Please select Single Record to do Modify/Split")
            Exit Sub
        End If
        ' InputBox returns an empty string on Cancel. Val gives 0 for that or for any non-numeric
        ' answer, so no split grid is built; an answer of "3" yields 3 rows.
        nrs = InputBox("How many splits?", "Number of splits.", 0)
        If Val(nrs) > 0 Then
            loaddetails(Val(nrs))
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds dgschol from scratch and clears inva, since any previously marked account cell is
    ''' discarded with the old rows. Other methods address columns by index: 1 amount, 2 action, 3
    ''' details, 4 documents, 5 account, 6 IFSC, 7 holder name.
    ''' </summary>
    Private Sub loaddetails(ByVal nrs)
        inva = 0
        dgschol.Columns.Clear()
        dgschol.Rows.Clear()

        Dim column0 As New DataGridViewTextBoxColumn()
        column0.Name = "dc0"
        column0.HeaderText = "Sl. No."
        Me.dgschol.Columns.Insert(0, column0)

        Dim column1 As New DataGridViewTextBoxColumn()
        column1.Name = "dc1"
        column1.HeaderText = "Amount"
        Me.dgschol.Columns.Insert(1, column1)

        Dim column2 As New DataGridViewComboBoxColumn()
        column2.Name = "dc2"
        column2.HeaderText = "Action"
        ' The empty item lets an action be cleared. CellEndEdit compares the cell value against
        ' these exact strings.
        column2.Items.Add("")
        column2.Items.Add("No Transfer Required")
        column2.Items.Add("Trans. to another student (No change in Category)")
        column2.Items.Add("Trans. to same SID")
        column2.Items.Add("Recommend for Reverse Transfer")
        Me.dgschol.Columns.Insert(2, column2)

        Dim column3 As New DataGridViewTextBoxColumn()
        column3.Name = "dc3"
        column3.HeaderText = "Details"
        Me.dgschol.Columns.Insert(3, column3)

        Dim column4 As New DataGridViewTextBoxColumn()
        column4.Name = "dc4"
        column4.HeaderText = "Documents Required"
        column4.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        column4.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Me.dgschol.Columns.Insert(4, column4)

        Dim column5 As New DataGridViewTextBoxColumn()
        column5.Name = "dc5"
        column5.HeaderText = "A/c Number"
        Me.dgschol.Columns.Insert(5, column5)

        Dim column6 As New DataGridViewTextBoxColumn()
        column6.Name = "dc6"
        column6.HeaderText = "IFSC code"
        Me.dgschol.Columns.Insert(6, column6)

        Dim column7 As New DataGridViewTextBoxColumn()
        column7.Name = "dc7"
        column7.HeaderText = "A/c Holder Name"
        Me.dgschol.Columns.Insert(7, column7)

        dgschol.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgschol.Rows.Clear()
        dgschol.RowCount = 0

        ' Button3 is the only caller shown and passes a positive count, so the message branch is
        ' not reached from it.
        If nrs > 0 Then

            For i As Int16 = 0 To nrs - 1
                Me.dgschol.RowCount += 1
                ' Serial, documents, IFSC and name cells start read-only. Among the action
                ' choices, a reverse transfer is the one that unlocks IFSC and name.
                dgschol(0, i).Value = i + 1
                dgschol(0, i).ReadOnly = True
                dgschol(4, i).ReadOnly = True
                dgschol(6, i).ReadOnly = True
                dgschol(7, i).ReadOnly = True
            Next
        Else
            MsgBox("No Data found.")
        End If
        Me.dgschol.Refresh()
    End Sub

    ''' <summary>
    ''' An action edit adjusts row height, the editable cells and the document hint. An account edit
    ''' re-validates that row and keeps inva in step. Validation runs only when the account cell
    ''' itself ends an edit, so changing the action afterwards does not re-check an account already
    ''' typed.
    ''' </summary>
    Private Sub dgschol_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol.CellEndEdit
        If e.ColumnIndex = 2 Then
            ' A cleared action, whether Nothing or empty, compares equal to "" under late binding.
            ' It reopens the account cell but keeps the earlier document text.
            If dgschol(2, e.RowIndex).Value = "" Then
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol(6, e.RowIndex).ReadOnly = True
                dgschol(7, e.RowIndex).ReadOnly = True
                dgschol(5, e.RowIndex).ReadOnly = False
            ElseIf dgschol(2, e.RowIndex).Value = "No Transfer Required" Then
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol(6, e.RowIndex).ReadOnly = True
                dgschol(7, e.RowIndex).ReadOnly = True
                ' The destination is forced to the selected original row's account and locked. A
                ' value set in code does not raise CellEndEdit, so this account is not sent to the
                ' validity procedures.
                dgschol(5, e.RowIndex).Value = DataGridView1(10, selrow).Value
                dgschol(5, e.RowIndex).ReadOnly = True
                dgschol(4, e.RowIndex).Value = "Request from Student as per NEFT01"

            ElseIf dgschol(2, e.RowIndex).Value = "Trans. only Category" Then
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol(6, e.RowIndex).ReadOnly = True
                dgschol(7, e.RowIndex).ReadOnly = True
                dgschol(4, e.RowIndex).Value = "Request from Student as per NEFT01"
                dgschol(5, e.RowIndex).ReadOnly = False
            ElseIf dgschol(2, e.RowIndex).Value = "Trans. to another Company" Then
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol(6, e.RowIndex).ReadOnly = True
                dgschol(7, e.RowIndex).ReadOnly = True
                dgschol(4, e.RowIndex).Value = "Request from Student as per NEFT01"
                dgschol(5, e.RowIndex).ReadOnly = False
            ElseIf dgschol(2, e.RowIndex).Value = "Trans. to another student (No change in Category)" Then
                dgschol.Rows(e.RowIndex).Height = 100
                dgschol(6, e.RowIndex).ReadOnly = True
                dgschol(7, e.RowIndex).ReadOnly = True
                dgschol(4, e.RowIndex).Value = "1. Request from Student/Parent as per NEFT02" + vbCrLf + "2. Cancelled Cheque of the A/c from which the funds are transferred" + vbCrLf + "3. Copy of Bank statement showing the Debit"
                dgschol(5, e.RowIndex).ReadOnly = False
            ElseIf dgschol(2, e.RowIndex).Value = "Trans. to another student (Change in Category)" Then
                dgschol.Rows(e.RowIndex).Height = 100
                dgschol(6, e.RowIndex).ReadOnly = True
                dgschol(7, e.RowIndex).ReadOnly = True
                dgschol(4, e.RowIndex).Value = "1. Request from Student/Parent as per NEFT02" + vbCrLf + "2. Cancelled Cheque of the A/c from which the funds are transferred" + vbCrLf + "3. Copy of Bank statement showing the Debit"
                dgschol(5, e.RowIndex).ReadOnly = False
            ElseIf dgschol(2, e.RowIndex).Value = "Trans. to same SID" Then
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol(6, e.RowIndex).ReadOnly = True
                dgschol(7, e.RowIndex).ReadOnly = True
                ' Prefilled with the original account but left editable. Submit rejects the row
                ' while it still equals the original.
                dgschol(5, e.RowIndex).Value = DataGridView1(10, selrow).Value
                dgschol(5, e.RowIndex).ReadOnly = False
                dgschol(4, e.RowIndex).Value = "Request from Student as per NEFT01"
            ElseIf dgschol(2, e.RowIndex).Value = "Recommend for Reverse Transfer" Then
                ' The branch that unlocks IFSC and holder name, which Submit sends as @ifsc and
                ' @name.
                dgschol.Rows(e.RowIndex).Height = 120
                dgschol(4, e.RowIndex).Value = "1. Request from Student/Parent as per NEFT03" + vbCrLf + "2. Copy of Bank statement showing the Debit" + vbCrLf + "3. A cancelled cheque/Bank statement in which the A/c Holder name, A/c number and IFSC code are clearly visible."
                dgschol(6, e.RowIndex).ReadOnly = False
                dgschol(7, e.RowIndex).ReadOnly = False
                dgschol(5, e.RowIndex).ReadOnly = False
            End If
        End If
        If e.ColumnIndex = 5 Then
            ' The cell's Tag marks a row counted in inva, so each edit first takes back that
            ' row's own mark and only its latest outcome is kept.
            If dgschol(5, e.RowIndex).Tag IsNot Nothing Then inva -= 1
            dgschol(5, e.RowIndex).Tag = Nothing
            ' Reverse transfers skip the account lookup. A No Transfer row whose account equals
            ' the search box text is accepted without a call.
            If dgschol(2, e.RowIndex).Value = "Recommend for Reverse Transfer" Then

            ElseIf dgschol(2, e.RowIndex).Value = "No Transfer Required" And dgschol(5, e.RowIndex).Value = t_neft.Text Then

            ElseIf dgschol(2, e.RowIndex).Value = "Trans. to same SID" And dgschol(5, e.RowIndex).Value <> "" Then
                ' Same-SID rows need a non-empty account; an empty one falls to the general check
                ' below. Three local rules run before the procedure call, and each exits without
                ' touching inva.
                Dim params(1) As SqlParameter
                params(0) = New SqlParameter("@inp1", SqlDbType.NVarChar, 200)
                params(0).Direction = ParameterDirection.Input
                params(0).Value = DataGridView1(10, selrow).Value
                params(1) = New SqlParameter("@inp2", SqlDbType.NVarChar, 200)
                params(1).Direction = ParameterDirection.Input
                params(1).Value = dgschol(5, e.RowIndex).Value
                ' A differing four-character prefix counts as a category change. An account
                ' shorter than four characters is compared whole.
                If Microsoft.VisualBasic.Left(dgschol(5, e.RowIndex).Value.ToString(), 4) <> Microsoft.VisualBasic.Left(DataGridView1(10, selrow).Value.ToString(), 4) Then
                    ' This rejection and the split-count one below disable Submit instead of
                    ' counting toward inva.
                    Button2.Enabled = False
                    MsgBox("Category change at this level is not permitted, Please redo")
                    Exit Sub
                End If
                If dgschol.RowCount > 1 Then
                    Button2.Enabled = False
                    MsgBox("Splits at this level is not permitted, Please redo")
                    Exit Sub
                End If
                ' An unchanged destination neither disables Submit nor marks inva. Submit repeats
                ' this comparison for every row.
                If dgschol(5, e.RowIndex).Value = DataGridView1(10, selrow).Value Then
                    MsgBox("Please check the destination account number")
                    Exit Sub
                End If
                Dim dt3b As New DataTable
                ' enrcheck runs the named procedure with these parameters and returns a table. A
                ' first cell containing "Invalid" marks the row and shows that text; any other
                ' reply, or no rows, leaves the row unmarked.
                dt3b = enrcheck("sp_findneftacvalidity1", params)
                If dt3b.Rows.Count > 0 Then
                    If InStr(dt3b.Rows(0)(0).ToString(), "Invalid") > 0 Then
                        inva += 1
                        dgschol(5, e.RowIndex).Tag = 1
                        MsgBox(dt3b.Rows(0)(0).ToString())
                        Exit Sub
                    End If
                End If
            Else
                ' Every other action, including an empty one, checks the account alone through
                ' sp_findneftacvalidity.
                Dim params(0) As SqlParameter
                params(0) = New SqlParameter("@inp", SqlDbType.NVarChar, 200)
                params(0).Direction = ParameterDirection.Input
                params(0).Value = dgschol(5, e.RowIndex).Value
                Dim dt3 As New DataTable
                dt3 = enrcheck("sp_findneftacvalidity", params)
                If dt3.Rows.Count > 0 Then
                    If InStr(dt3.Rows(0)(0).ToString(), "Invalid") > 0 Then
                        inva += 1
                        dgschol(5, e.RowIndex).Tag = 1
                        MsgBox(dt3.Rows(0)(0).ToString())
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the split grid, then writes the request in three stages. sp_insertneftmodify
    ''' returns an ID in its first cell, sp_insertneftmodifydetails stores each split under that ID,
    ''' and sp_denyneftmodify1 or sp_approveneftmodify1 closes it. For each stage except denial, a
    ''' first cell containing "Error" stops the process and shows that text.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim rows As Integer = 0
        ' Checked before the order test, so an invalid account blocks submission even when the
        ' steps were taken in the right order.
        If inva <> 0 Then
            MsgBox("Invalid Account Number / transfer, Please check")
            Exit Sub
        End If
        Dim reframe As Integer = 0
        If reqraised <> 8 Then
            MsgBox("Invalid Operation! Please search -> split or merge -> submit")
            Exit Sub
        End If
        newsum = 0
        Dim i As Integer = 0
        ' One pass checks every row. Details must be non-blank and a same-SID row must differ from
        ' the original account. Amounts are totalled and blank accounts counted, and both are
        ' judged after the loop, so the sum message takes precedence.
        For j As Int16 = 0 To dgschol.Rows.Count - 1
            If IsDBNull(dgschol(3, j).Value) Then
                MsgBox("Details column can't be empty")
                Exit Sub
            ElseIf IsNothing(dgschol(3, j).Value) Then
                MsgBox("Details column can't be empty")
                Exit Sub
            ElseIf Trim(dgschol(3, j).Value.ToString()) = "" Then
                MsgBox("Details column can't be empty")
                Exit Sub
            End If
            If dgschol(2, j).Value = "Trans. to same SID" AndAlso dgschol(5, j).Value = DataGridView1(10, selrow).Value Then
                MsgBox("Please check the destination account number")
                Exit Sub
            End If
            If Not IsNothing(dgschol(1, j).Value) Then
                ' Val reads the leading number of the text, and Math.Round uses banker's rounding.
                ' So "2500.5" counts as 2500 and "abc" as 0.
                newsum = newsum + Math.Round(Val(dgschol(1, j).Value), 0)
            End If
            If IsNothing(dgschol(5, j).Value) OrElse Trim(dgschol(5, j).Value.ToString()) = "" Then
                i += 1
            End If
        Next
        ' Both sums are Doubles built from cell text, each split amount rounded as it is stored,
        ' so the split must match the original exactly. For example, 10000 split as 6000 and 4000
        ' passes. An empty amount cell adds 0.
        If oldsum <> newsum Then
            MsgBox("Original amount is not matching with splitted amount.")
            Exit Sub
        ElseIf i > 0 Then
            MsgBox("Please provide A/c number in all rows.")
            Exit Sub
        End If
        ' Disabled once the checks pass, so a rejected attempt can be corrected and resubmitted.
        Button2.Enabled = False

        ' oldslno is the Tech Ref value captured by Button3, and DEFAULTUSER and DEFAULTRCCODE
        ' supply the user and centre.
        Dim parap(2) As SqlParameter
        parap(0) = New SqlParameter("@neftslno", SqlDbType.NVarChar, 20)
        parap(0).Direction = ParameterDirection.Input
        parap(0).Value = oldslno
        parap(1) = New SqlParameter("@raisedby", SqlDbType.NVarChar, 50)
        parap(1).Direction = ParameterDirection.Input
        parap(1).Value = DEFAULTUSER
        parap(2) = New SqlParameter("@centre", SqlDbType.NVarChar, 50)
        parap(2).Direction = ParameterDirection.Input
        parap(2).Value = DEFAULTRCCODE

        Dim dt1 As New DataTable
        dt1 = enrcheck("sp_insertneftmodify", parap)
        Dim modid As String

        If dt1.Rows.Count > 0 Then
            If InStr(dt1.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt1.Rows(0)(0).ToString)
                Exit Sub
            Else
                ' Any first cell without "Error" is taken as the new request ID.
                modid = dt1.Rows(0)(0).ToString
                For j As Int16 = 0 To dgschol.Rows.Count - 1
                    Dim params(6) As SqlParameter
                    params(0) = New SqlParameter("@modid", SqlDbType.NVarChar, 20)
                    params(0).Direction = ParameterDirection.Input
                    params(0).Value = modid
                    params(1) = New SqlParameter("@amount", SqlDbType.BigInt)
                    params(1).Direction = ParameterDirection.Input
                    ' Sent with the same rounding as the total, so the stored amounts add up to
                    ' oldsum.
                    params(1).Value = Math.Round(Val(dgschol(1, j).Value), 0)
                    params(2) = New SqlParameter("@raction", SqlDbType.NVarChar, 100)
                    params(2).Direction = ParameterDirection.Input
                    params(2).Value = dgschol(2, j).Value
                    ' rows counts splits whose action is No Transfer Required, Trans. only
                    ' Category or Trans. to same SID. The count decides between denial and the
                    ' closing message.
                    If dgschol(2, j).Value = "No Transfer Required" Or dgschol(2, j).Value = "Trans. only Category" Then
                        rows += 1
                    ElseIf dgschol(2, j).Value = "Trans. to same SID" Then
                        rows += 1
                    End If
                    params(3) = New SqlParameter("@remarks", SqlDbType.NVarChar, 200)
                    params(3).Direction = ParameterDirection.Input
                    params(3).Value = dgschol(3, j).Value
                    params(4) = New SqlParameter("@acno", SqlDbType.NVarChar, 50)
                    params(4).Direction = ParameterDirection.Input
                    ' Repeats the blank-account check from the first pass.
                    If IsNothing(dgschol(5, j).Value) Then
                        MsgBox("Please enter the account number.")
                        Exit Sub
                    ElseIf Trim(dgschol(5, j).Value.ToString()) = "" Then
                        MsgBox("Please enter the account number.")
                        Exit Sub
                    End If
                    params(4).Value = dgschol(5, j).Value
                    params(5) = New SqlParameter("@ifsc", SqlDbType.NVarChar, 50)
                    params(5).Direction = ParameterDirection.Input
                    If IsNothing(dgschol(6, j).Value) Then
                        params(5).Value = ""
                    Else
                        params(5).Value = dgschol(6, j).Value
                    End If
                    params(6) = New SqlParameter("@name", SqlDbType.NVarChar, 100)
                    params(6).Direction = ParameterDirection.Input
                    If IsNothing(dgschol(7, j).Value) Then
                        params(6).Value = ""
                    Else
                        params(6).Value = dgschol(7, j).Value
                    End If

                    ' The amount is always a number here, so in practice this rejects a split with
                    ' no action chosen. Splits already sent under modid stay sent, and neither
                    ' deny nor approve is called.
                    If Convert.ToString(params(2).Value) <> "" And params(1).Value.ToString() <> "" Then
                        dt1 = New DataTable
                        dt1 = enrcheck("sp_insertneftmodifydetails", params)
                        If dt1.Rows.Count > 0 Then
                            If InStr(dt1.Rows(0)(0).ToString, "Error") > 0 Then
                                MsgBox(dt1.Rows(0)(0).ToString)
                                Exit Sub
                            End If
                        End If
                    Else
                        MsgBox("Please check your amount and action")
                        Exit Sub
                    End If
                Next
                ' More than two counted splits deny the whole request; for example, three rows all
                ' marked No Transfer Required give rows = 3.
                If rows > 2 Then
                    Dim pprms(1) As SqlParameter
                    pprms(0) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
                    pprms(0).Direction = ParameterDirection.Input
                    pprms(0).Value = modid
                    pprms(1) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
                    pprms(1).Direction = ParameterDirection.Input
                    pprms(1).Value = DEFAULTUSER
                    Dim dt4 As New DataTable
                    dt4 = enrcheck("sp_denyneftmodify1", pprms)
                    MsgBox("Error Seems to be invalid, better merge dues")
                    Exit Sub
                End If
                ' The row count is saved before the grid is cleared so the closing message can use
                ' it.
                Dim parao As Integer = dgschol.RowCount
                Dim prms(1) As SqlParameter
                prms(0) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
                prms(0).Direction = ParameterDirection.Input
                prms(0).Value = modid
                prms(1) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
                prms(1).Direction = ParameterDirection.Input
                prms(1).Value = DEFAULTUSER
                Dim dt2 As New DataTable
                dt2 = enrcheck("sp_approveneftmodify1", prms)

                ' An "Error" reply stops with the grid still filled; otherwise the grid is
                ' emptied.
                If dt2.Rows.Count > 0 Then
                    If InStr(dt2.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(dt2.Rows(0)(0).ToString)
                        Exit Sub
                    Else
                        reframe += 1
                        dgschol.Rows.Clear()
                        dgschol.Refresh()
                    End If
                End If
                dgschol.Rows.Clear()
                dgschol.Refresh()
                ' A single split counted by rows gets the plain approval message, and two or more
                ' splits show the ID. For example, one same-SID row plus one reverse transfer
                ' gives rows = 1 and parao = 2. With no counted splits, the request is reported as
                ' saved.
                If rows > 0 Then
                    If parao = 1 And parao = rows Then
                        MsgBox("Request for category / Amount change approved.")
                    ElseIf parao > 1 Then
                        MsgBox("Request for category / Amount change approved. Please note down the ID " + modid)
                    End If
                Else
                    MsgBox("Request Saved. Please note down the ID " + modid)
                End If

            End If
        End If
    End Sub
End Class
