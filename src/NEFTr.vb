''' <summary>
''' NEFT lookup of the replacement screen (replacement2): lists the NEFT transactions found for
''' current_eno and the account type replacement2.neft_type, and writes the one ticked into the
''' replacement row replacement2.rowval of dg, as NEFT does for the fee screens.
''' </summary>
Public Class NEFTr
    ''' <summary>
    ''' Rows of dgschol are added in the same order as the rows of dtr. Button2_Click relies on this
    ''' to read a ticked grid row straight from dtr by its index.
    ''' </summary>
    Dim dtr As New DataTable
    ''' <summary>
    ''' This text marks the extra last row. Button2_Click compares column 0 against it to tell a
    ''' typed reference from a found transaction.
    ''' </summary>
    Const REFROW As String = "If unable to find, Please enter transaction reference"

    Private Sub NEFTr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim h As Integer = Eform1.SplitContainer2.Panel1.Height
        Dim w As Integer = Eform1.SplitContainer2.Panel1.Width
        Panel1.Size = New Size(5, h)
        Panel1.BackColor = Color.Gainsboro
        Panel2.Size = New Size(w, 5)
        Panel2.BackColor = Color.Gainsboro
        Panel3.Size = New Size(5, h)
        Panel3.BackColor = Color.Gainsboro
        Panel4.Size = New Size(w, 5)
        Panel4.BackColor = Color.Gainsboro
        loaddgschol(current_eno)
    End Sub

    ''' <summary>
    ''' Same lookup as NEFT: NEFT_findcentre picks NEFT_find_type or NEFT_find_typeUSAUQ. The last
    ''' row takes a typed transaction reference.
    ''' </summary>
    Private Sub loaddgschol(ByVal creg)
        dgschol.Rows.Clear()
        dgschol.Columns.Clear()
        Dim pc(0) As SqlClient.SqlParameter
        pc(0) = New SqlClient.SqlParameter("@centre", SqlDbType.VarChar, 10)
        pc(0).Value = current_centre
        ' dtr first holds the centre check, and is overwritten below by the transaction lookup.
        dtr = enrcheck("NEFT_findcentre", pc)
        Dim proc As String = "NEFT_find_type"
        ' An empty centre result, or a first value of 0 or less, keeps NEFT_find_type.
        If dtr.Rows.Count > 0 AndAlso Val(dtr.Rows(0)(0).ToString) > 0 Then proc = "NEFT_find_typeUSAUQ"
        Dim p(1) As SqlClient.SqlParameter
        p(0) = New SqlClient.SqlParameter("@neftdetail", SqlDbType.NVarChar, 100)
        ' creg is current_eno on load, or the typed reference when the lookup is retried.
        p(0).Value = creg
        p(1) = New SqlClient.SqlParameter("@actype", SqlDbType.NVarChar, 50)
        p(1).Value = replacement2.neft_type
        dgschol.Columns.Add("txn_amnt", "Trans. Amount")
        dgschol.Columns.Add("txn_nmbr", "Trans. Number")
        dgschol.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "Select", .HeaderText = "Select"})
        dgschol.Columns(0).ReadOnly = True
        dgschol.Columns(1).ReadOnly = True
        dtr = enrcheck(proc, p)
        If dtr.Rows.Count > 0 AndAlso InStr(dtr.Rows(0)(0).ToString, "Error") > 0 Then
            MsgBox(dtr.Rows(0)(0).ToString)
            Exit Sub
        End If
        For j = 0 To dtr.Rows.Count - 1
            dgschol.Rows.Add(dtr.Rows(j)("txn_amnt").ToString, dtr.Rows(j)("txn_nmbr").ToString)
        Next
        Dim r As Integer = dgschol.Rows.Add(REFROW, "")
        ' Only the number cell of the reference row can be edited.
        dgschol.Item(1, r).ReadOnly = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim txnrow As Integer = -1
        Dim cnt As Integer = 0
        For i = 0 To dgschol.RowCount - 1
            ' Every ticked row is counted, and exactly one is required.
            If dgschol.Item(2, i).Value = True Then
                txnrow = i
                cnt = cnt + 1
            End If
        Next
        If cnt <> 1 Then
            MsgBox("Please select a single record to proceed.")
            Exit Sub
        End If
        ' Ticking the reference row reruns the lookup with the typed text, which rebuilds both the
        ' grid and dtr.
        If dgschol.Item(0, txnrow).Value = REFROW Then
            loaddgschol(dgschol.Item(1, txnrow).Value)
            Exit Sub
        End If
        Dim row As DataRow = dtr.Rows(txnrow)
        Dim amt As Integer = Int(row("txn_amnt").ToString)
        Dim msg As String = ""
        If row("usedfor").ToString <> "" Then
            msg = "Already used for " & row("usedfor").ToString
        ElseIf row("usedforremark").ToString <> "" And row("usedforremark").ToString <> current_eno Then
            msg = "The amount transferred is " & amt & " already reserved for " & row("usedforremark").ToString
        ElseIf row("revtremark").ToString <> "" Then
            msg = "Reversal stamp found! Unable to use this transaction"
        ElseIf Math.Abs(amt - replacement2.neft_amt) > 10 Then
            msg = "No matching Amount found! The amount available is " & amt & " Use Split/Merge to match the exact amount transferred."
        End If
        ' The checks run in order and only the first failure is shown.
        If msg <> "" Then
            MsgBox(msg)
            Exit Sub
        End If
        Dim rowval As Integer = replacement2.rowval
        replacement2.neft_slno = row("slno")
        replacement2.neft_date = row("recorddt")
        neft_payment_found = 1
        ' Columns 5 to 9 of the replacement row take the payment. Column 6 stays editable, and
        ' Cancel later sets it back to PDC.
        dg(5, rowval).Value = replacement2.neft_amt
        dg(6, rowval).Value = "NEFT"
        dg(7, rowval).Value = Convert.ToDateTime(replacement2.neft_date).ToString("yyyy-MM-dd")
        dg(8, rowval).Value = replacement2.neft_slno
        dg(9, rowval).Value = "Axis Bank"
        For Each c In {5, 7, 8, 9}
            dg(c, rowval).ReadOnly = True
        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel leaves the row without an NEFT payment: its mode goes back to PDC.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        neft_payment_found = 0
        dg(6, replacement2.rowval).Value = "PDC"
        Me.Close()
    End Sub

End Class
