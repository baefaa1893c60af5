' Lays out a payment review grid and fills in the documents each chosen action needs. loaddetails
' rebuilds the eight columns and adds one numbered row per payment. Picking an Action in a row
' commits the edit at once through the dirty-state handler. That commit raises CellValueChanged,
' which writes the matching document list into the Documents Required cell of the same row. On
' load, the border panels are sized to the screen.
Imports System.Drawing.Image
Imports System.Data.SqlClient
Public Class NEFTRev1

#Region "Screen Adjust"
    ''' <summary>
    ''' Sets panels 1 and 2 to 1% of the first screen's height and panels 3 and 4 to 1% of its
    ''' width; for a 1080-pixel-high screen, 10.8 is converted to a height of 11.
    ''' </summary>
    Private Sub adjustscreen()
        Dim aa() As Screen = Screen.AllScreens
        Dim w As Integer = aa(0).Bounds.Width
        Dim h As Integer = aa(0).Bounds.Height
        Panel1.Height = h * 0.01
        Panel2.Height = h * 0.01
        Panel3.Width = w * 0.01
        Panel4.Width = w * 0.01
    End Sub
#End Region
    Private Sub NEFTRev1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustscreen()
    End Sub
    ''' <summary>
    ''' nrs is the number of payment rows. Columns are rebuilt on every call, and the Action handler
    ''' reads columns 2 and 4 by position, so keep this order.
    ''' </summary>
    Public Sub loaddetails(ByVal nrs)
        ' Clearing columns as well as rows lets the method be called again without stacking
        ' duplicate columns.
        dgschol.Columns.Clear()
        dgschol.Rows.Clear()
        Dim t As New DataGridViewTextBoxColumn
        t.Name = "dc0"
        t.HeaderText = "Sl. No."
        dgschol.Columns.Insert(0, t)

        Dim t1 As New DataGridViewTextBoxColumn
        t1.Name = "dc1"
        t1.HeaderText = "Amount"
        dgschol.Columns.Insert(1, t1)

        Dim t2 As New DataGridViewComboBoxColumn
        t2.Name = "dc2"
        t2.HeaderText = "Action"
        t2.Items.Add("")
        t2.Items.Add("No Transfer Required")
        t2.Items.Add("Trans. only Category")
        t2.Items.Add("Trans. to another Company")
        t2.Items.Add("Trans. to another student (No change in Category)")
        t2.Items.Add("Trans. to another student (Change in Category)")
        t2.Items.Add("Recommend for Reverse Transfer")
        ' These texts must match the strings compared in dgschol_CellValueChanged exactly; the
        ' empty first item lets a row have no action.
        dgschol.Columns.Insert(2, t2)

        Dim t3 As New DataGridViewTextBoxColumn
        t3.Name = "dc3"
        t3.HeaderText = "Details"
        dgschol.Columns.Insert(3, t3)

        Dim t4 As New DataGridViewTextBoxColumn
        t4.Name = "dc4"
        t4.HeaderText = "Documents Required"
        t4.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        t4.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgschol.Columns.Insert(4, t4)

        Dim t5 As New DataGridViewTextBoxColumn
        t5.Name = "dc5"
        t5.HeaderText = "A/c Number"
        dgschol.Columns.Insert(5, t5)

        Dim t6 As New DataGridViewTextBoxColumn
        t6.Name = "dc6"
        t6.HeaderText = "IFSC code"
        dgschol.Columns.Insert(6, t6)

        Dim t7 As New DataGridViewTextBoxColumn
        t7.Name = "dc7"
        t7.HeaderText = "A/c Holder Name"
        dgschol.Columns.Insert(7, t7)

        ' Fill mode shares the grid width among the columns, while column 4 keeps its own
        ' DisplayedCells sizing and wrapping so multi-line document lists stay readable.
        dgschol.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgschol.Rows.Clear()
        dgschol.RowCount = 0


        ' Rows are added one at a time by raising RowCount, and each row is numbered from 1, so
        ' nrs = 3 gives rows 1, 2 and 3; zero or a negative count leaves only the headers and
        ' shows a message.
        If nrs > 0 Then
            Dim ii As Short
            For ii = 0 To CShort(nrs - 1) Step 1

                dgschol.RowCount = dgschol.RowCount + 1
                dgschol.Item(0, ii).Value = ii + 1
                ' Sl. No. and the bank columns 5 to 7 are locked, leaving Amount, Action and
                ' Details editable.
                dgschol.Item(0, ii).ReadOnly = True
                dgschol.Item(5, ii).ReadOnly = True
                dgschol.Item(6, ii).ReadOnly = True
                dgschol.Item(7, ii).ReadOnly = True
            Next
        Else
            MsgBox("No Data found.")
        End If

        dgschol.Refresh()
    End Sub

    ''' <summary>
    ''' A combo cell's choice normally stays pending until the cell loses focus; committing while
    ''' column 2 is dirty makes CellValueChanged fire as soon as an item is picked.
    ''' </summary>
    Private Sub dgschol_CurrentCellDirtyStateChanged(sender As System.Object, e As System.EventArgs) Handles dgschol.CurrentCellDirtyStateChanged
        If dgschol.IsCurrentCellDirty AndAlso dgschol.CurrentCell.ColumnIndex = 2 Then
            dgschol.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub dgschol_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol.CellValueChanged
        ' Only Action changes are handled; the empty choice leaves column 4 as it was, so text
        ' from an earlier choice stays.
        If e.ColumnIndex = 2 Then
            If dgschol.Item(2, e.RowIndex).Value = "" Then

            ElseIf dgschol.Item(2, e.RowIndex).Value = "No Transfer Required" Then
                ' The first three actions share one requirement, and both
                ' transfer-to-another-student actions share another.
                dgschol.Item(4, e.RowIndex).Value = "Request from Student as per NEFT01"
            ElseIf dgschol.Item(2, e.RowIndex).Value = "Trans. only Category" Then
                dgschol.Item(4, e.RowIndex).Value = "Request from Student as per NEFT01"
            ElseIf dgschol.Item(2, e.RowIndex).Value = "Trans. to another Company" Then
                dgschol.Item(4, e.RowIndex).Value = "Request from Student as per NEFT01"
            ElseIf dgschol.Item(2, e.RowIndex).Value = "Trans. to another student (No change in Category)" Or dgschol.Item(2, e.RowIndex).Value = "Trans. to another student (Change in Category)" Then
                ' The requirements are joined with line breaks so that each one shows on its own
                ' line in the wrapped column 4.
                dgschol.Item(4, e.RowIndex).Value = "Request from Student/Parent as per NEFT02" & vbCr & vbCrLf & "Cancelled Cheque of the A/c from which the funds are transferred" & vbCrLf & "Copy of Bank statement showing the Debit"
            ElseIf dgschol.Item(2, e.RowIndex).Value = "Recommend for Reverse Transfer" Then
                dgschol.Item(4, e.RowIndex).Value = "Request from Student/Parent as per NEFT03" & vbCrLf & "Copy of Bank statement showing the Debit" & vbCrLf & "A cancelled cheque/Bank statement in which the A/c Holder name, A/c number and IFSC code are clearly visible."
            End If
        End If
    End Sub
End Class
