' Lists pending transfer requests in a grid and lets the user act on each row through button
' cells. On load, enrcheck runs sp_gettransapprove3 for CENTRES and the amt_tobe1 flag, the grid
' columns are rebuilt, and the result is copied into the grid by position. amt_tobe1 also decides
' which button cells get a caption on each row. A click on a captioned button either sends an
' approve or deny call with a typed reason, or fetches fee or check data and shows it in an updues
' form docked into Eform1.SplitContainer2.Panel2. The click handler reads the request ID from grid
' column 0 and the enrollment number from column 1, so those column positions must stay fixed.
Imports System.Data.SqlClient
Public Class transapp1

    ''' <summary>
    ''' Builds the grid only when sp_gettransapprove3 returns rows; with an empty result the grid
    ''' keeps whatever columns and rows it already had.
    ''' </summary>
    Private Sub transapp1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dt As New DataTable
        Dim sqlparam(1) As SqlParameter
        sqlparam(0) = New SqlParameter("@centres", SqlDbType.NVarChar, 200)
        sqlparam(0).Direction = ParameterDirection.Input
        sqlparam(0).Value = CENTRES
        sqlparam(1) = New SqlParameter("@flag", SqlDbType.Int)
        sqlparam(1).Direction = ParameterDirection.Input
        sqlparam(1).Value = amt_tobe1
        ' amt_tobe1 is passed as @flag and is read again below to choose which buttons appear, so
        ' the query and the button layout follow the same value.
        dt = enrcheck("sp_gettransapprove3", sqlparam)
        Dim dc5 As DataGridViewButtonColumn
        If dt.Rows.Count > 0 Then
            ' Clearing columns and rows first lets the load run again without adding a second set
            ' of fourteen columns.
            dgschol1.Columns.Clear()
            dgschol1.Rows.Clear()

            Dim col8 = New DataGridViewTextBoxColumn
            col8.Name = "dc1"
            col8.HeaderText = "Request_ID"
            dgschol1.Columns.Insert(0, col8)

            Dim col1 = New DataGridViewTextBoxColumn
            col1.Name = "dc2"
            col1.HeaderText = "Enrollment_number"
            dgschol1.Columns.Insert(1, col1)

            Dim col2 = New DataGridViewTextBoxColumn
            col2.Name = "dc3"
            col2.HeaderText = "Current"
            dgschol1.Columns.Insert(2, col2)

            Dim col3 = New DataGridViewTextBoxColumn
            col3.Name = "dc4"
            col3.HeaderText = "Requesting"
            dgschol1.Columns.Insert(3, col3)

            Dim col4 = New DataGridViewTextBoxColumn
            col4.Name = "dc5"
            col4.HeaderText = "Reason"
            dgschol1.Columns.Insert(4, col4)

            Dim col5 = New DataGridViewTextBoxColumn
            col5.Name = "dc6"
            col5.HeaderText = "Raised_on"
            dgschol1.Columns.Insert(5, col5)

            Dim col6 = New DataGridViewTextBoxColumn
            col6.Name = "dc7"
            col6.HeaderText = "Raised_by"
            dgschol1.Columns.Insert(6, col6)

            Dim col7 = New DataGridViewTextBoxColumn
            col7.Name = "dc8"
            col7.HeaderText = "Status"
            dgschol1.Columns.Insert(7, col7)

            ' Button columns 8 to 12 set UseColumnTextForButtonValue to False, so each cell shows
            ' its own Value. A cell the row loop leaves unset stays blank, and the click handler
            ' ignores clicks on it.
            Dim dc1 As New DataGridViewButtonColumn

            dc1.HeaderText = "Approve"
            dc1.Name = "Approve"
            dc1.Text = "Approve"
            dc1.UseColumnTextForButtonValue = False
            dgschol1.Columns.Insert(8, dc1)

            dc5 = New DataGridViewButtonColumn
            dc5.HeaderText = "Deny"
            dc5.Name = "Deny"
            dc5.Text = "RDeny"
            dc5.UseColumnTextForButtonValue = False
            dgschol1.Columns.Insert(9, dc5)

            Dim dc2 As New DataGridViewButtonColumn
            dc2.HeaderText = "Old Fee"
            dc2.Name = "OldFee"
            dc2.Text = "Ofee"
            dc2.UseColumnTextForButtonValue = False
            dgschol1.Columns.Insert(10, dc2)

            Dim dc3 As New DataGridViewButtonColumn
            dc3.HeaderText = "New Fee"
            dc3.Name = "NewFee"
            dc3.Text = "Nfee"
            dc3.UseColumnTextForButtonValue = False
            dgschol1.Columns.Insert(11, dc3)

            Dim dc4 As New DataGridViewButtonColumn
            dc4.HeaderText = "Upgrade Fee"
            dc4.Name = "UpgradeFee"
            dc4.Text = "Ufee"
            dc4.UseColumnTextForButtonValue = False
            dgschol1.Columns.Insert(12, dc4)

            Dim dc6 As New DataGridViewButtonColumn
            dc6.HeaderText = "Check"
            dc6.Name = "Check"
            dc6.Text = "Check"
            ' Unlike the other buttons, this column shows its Text on every row, with no per-cell
            ' value set.
            dc6.UseColumnTextForButtonValue = True
            dgschol1.Columns.Insert(13, dc6)


            ' Fill mode divides the grid width across all fourteen columns, and ReadOnly stops the
            ' text cells from being edited in place.
            dgschol1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            dgschol1.ReadOnly = True
            dgschol1.Rows.Clear()


            ' Column j of the result goes into grid column j. The procedure's column order must
            ' therefore match the headers built above: Request_ID first, Enrollment_number second,
            ' and so on.
            For i As Int16 = 0 To dt.Rows.Count - 1
                ' Each pass adds one empty row, which becomes row i for the cell writes below.
                dgschol1.RowCount += 1
                For j As Int16 = 0 To dt.Columns.Count - 1
                    dgschol1.Item(j, i).Value = dt.Rows(i).Item(j).ToString
                Next
                ' For example, amt_tobe1 = 1 gives rows with no Approve or Deny captions,
                ' amt_tobe1 = 2 gives Approve and Deny only, and amt_tobe1 = 3 or 5 gives those
                ' plus the three fee buttons.
                If amt_tobe1 <> 1 Then
                    Dim cell7 As DataGridViewButtonCell = dgschol1.Rows(i).Cells(8)
                    cell7.Value = "Approve"
                    Dim cell8 As DataGridViewButtonCell = dgschol1.Rows(i).Cells(9)
                    cell8.Value = "Deny"
                End If
                If amt_tobe1 = 3 Or amt_tobe1 = 5 Then
                    Dim cell1 As DataGridViewButtonCell = dgschol1.Rows(i).Cells(10)
                    cell1.Value = "Old Fee"
                    Dim cell2 As DataGridViewButtonCell = dgschol1.Rows(i).Cells(11)
                    cell2.Value = "New Fee"
                    Dim cell3 As DataGridViewButtonCell = dgschol1.Rows(i).Cells(12)
                    ' The caption reads Final Fee even though the column header is Upgrade Fee. A
                    ' click here requests flag 3 from sp_getupdues.
                    cell3.Value = "Final Fee"
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sends each click on a captioned button cell to one action, chosen by column index: 8
    ''' approve, 9 deny, 10 to 12 fee lookups, 13 check.
    ''' </summary>
    Private Sub dgschol1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellContentClick
        ' amt_tobe2 is reset on every click and set to 1, 2 or 3 only by the fee lookups. After
        ' any other click it holds 0, which marks which fee view, if any, was opened.
        amt_tobe2 = 0
        ' Header clicks arrive with RowIndex -1 and have no row to read, so they are dropped here.
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' A cell that was never given a caption holds Nothing, which VB compares as equal to "".
        ' Blank buttons on rows without that action therefore do nothing.
        If e.ColumnIndex = 8 And dgschol1.Item(8, e.RowIndex).Value <> "" Then
            Dim res As String = InputBox("Reason for Approval", "Approval Reason")
            ' A reason that is empty or all spaces sends no call, and the user is asked to enter
            ' one instead.
            If Trim(res) <> "" Then
                Dim dt As New DataTable
                Dim sqlparam(2) As SqlParameter
                sqlparam(0) = New SqlParameter("@slno", SqlDbType.NVarChar, 20)
                sqlparam(0).Direction = ParameterDirection.Input
                ' @slno takes the Request_ID text from column 0 of the clicked row, and
                ' DEFAULTUSER is recorded as the actor.
                sqlparam(0).Value = dgschol1.Item(0, e.RowIndex).Value.ToString
                sqlparam(1) = New SqlParameter("@aby", SqlDbType.NVarChar, 100)
                sqlparam(1).Direction = ParameterDirection.Input
                sqlparam(1).Value = DEFAULTUSER
                sqlparam(2) = New SqlParameter("@reason", SqlDbType.NVarChar, 200)
                sqlparam(2).Direction = ParameterDirection.Input
                sqlparam(2).Value = Trim(res)
                ' Any exception from the call is shown only as a generic message. The grid is not
                ' reloaded either way, so the row stays visible after approval.
                Try
                    dt = enrcheck("sp_transferapprove", sqlparam)
                    MsgBox("Approved")
                Catch ex As Exception
                    MsgBox("Error in Approval")
                End Try
            Else
                MsgBox("Please enter the reason")
            End If
        ElseIf e.ColumnIndex = 9 And dgschol1.Item(9, e.RowIndex).Value <> "" Then
            Dim res As String = InputBox("Reason for Denial", "Denial Reason")
            If Trim(res) <> "" Then
                Dim dt As New DataTable
                Dim sqlparam(2) As SqlParameter
                sqlparam(0) = New SqlParameter("@slno", SqlDbType.NVarChar, 20)
                sqlparam(0).Direction = ParameterDirection.Input
                sqlparam(0).Value = dgschol1.Item(0, e.RowIndex).Value.ToString
                sqlparam(1) = New SqlParameter("@aby", SqlDbType.NVarChar, 100)
                sqlparam(1).Direction = ParameterDirection.Input
                sqlparam(1).Value = DEFAULTUSER
                sqlparam(2) = New SqlParameter("@reason", SqlDbType.NVarChar, 200)
                sqlparam(2).Direction = ParameterDirection.Input
                sqlparam(2).Value = Trim(res)
                Try
                    ' Denial sends the same three parameters as approval, but to a different
                    ' procedure.
                    dt = enrcheck("sp_transferdeny1", sqlparam)
                    MsgBox("Denied")
                Catch ex As Exception
                    MsgBox("Error in Denial")
                End Try
            Else
                MsgBox("Please enter the reason")
            End If
        ElseIf e.ColumnIndex = 10 And dgschol1.Item(10, e.RowIndex).Value <> "" Then
            Dim dt As New DataTable
            Dim sqlparam(1) As SqlParameter
            sqlparam(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
            sqlparam(0).Direction = ParameterDirection.Input
            ' The fee lookups key on the enrollment number in column 1, not on the request ID.
            sqlparam(0).Value = dgschol1.Item(1, e.RowIndex).Value.ToString
            sqlparam(1) = New SqlParameter("@flag", SqlDbType.Int)
            sqlparam(1).Direction = ParameterDirection.Input
            sqlparam(1).Value = 1
            ' The flag value sent to the procedure and the value left in amt_tobe2 are kept equal:
            ' 1 here, 2 for New Fee, 3 for Final Fee.
            amt_tobe2 = 1
            Try
                dt = enrcheck("sp_getupdues", sqlparam)
                ' Both panels are cleared before the new form is added, so the docked area holds
                ' only this result.
                clearpanel21()
                clearpanel22()
                ' TopLevel must be False before a Form can be added to another control's Controls
                ' collection. Docking it with no border makes it fill the panel.
                Dim Tgen As New updues With {.TopLevel = False}
                Eform1.SplitContainer2.Panel2.Controls.Add(Tgen)
                Tgen.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                Tgen.Dock = DockStyle.Fill
                ' The DataTable is bound directly, so the updues grid takes its columns from
                ' whatever sp_getupdues returns.
                Tgen.dgschol1.DataSource = dt
                Tgen.Show()
            Catch ex As Exception
                MsgBox("Error in getting data")
            End Try
        ElseIf e.ColumnIndex = 11 And dgschol1.Item(11, e.RowIndex).Value <> "" Then
            Dim dt As New DataTable
            Dim sqlparam(1) As SqlParameter
            sqlparam(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
            sqlparam(0).Direction = ParameterDirection.Input
            sqlparam(0).Value = dgschol1.Item(1, e.RowIndex).Value.ToString
            sqlparam(1) = New SqlParameter("@flag", SqlDbType.Int)
            sqlparam(1).Direction = ParameterDirection.Input
            ' Flag 2 matches the New Fee button. The display steps below are identical to the Old
            ' Fee path.
            sqlparam(1).Value = 2
            amt_tobe2 = 2
            Try
                dt = enrcheck("sp_getupdues", sqlparam)
                clearpanel21()
                clearpanel22()
                Dim Tgen As New updues With {.TopLevel = False}
                Eform1.SplitContainer2.Panel2.Controls.Add(Tgen)
                Tgen.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                Tgen.Dock = DockStyle.Fill
                Tgen.dgschol1.DataSource = dt
                Tgen.Show()
            Catch ex As Exception
                MsgBox("Error in getting data")
            End Try
        ElseIf e.ColumnIndex = 12 And dgschol1.Item(12, e.RowIndex).Value <> "" Then
            Dim dt As New DataTable
            Dim sqlparam(1) As SqlParameter
            sqlparam(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
            sqlparam(0).Direction = ParameterDirection.Input
            sqlparam(0).Value = dgschol1.Item(1, e.RowIndex).Value.ToString
            sqlparam(1) = New SqlParameter("@flag", SqlDbType.Int)
            sqlparam(1).Direction = ParameterDirection.Input
            ' Flag 3 matches the Final Fee button.
            sqlparam(1).Value = 3
            amt_tobe2 = 3
            Try
                dt = enrcheck("sp_getupdues", sqlparam)
                clearpanel21()
                clearpanel22()
                Dim Tgen As New updues With {.TopLevel = False}
                Eform1.SplitContainer2.Panel2.Controls.Add(Tgen)
                Tgen.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                Tgen.Dock = DockStyle.Fill
                Tgen.dgschol1.DataSource = dt
                Tgen.Show()
            Catch ex As Exception
                MsgBox("Error in getting data")
            End Try
        ElseIf e.ColumnIndex = 13 And dgschol1.Item(13, e.RowIndex).Value <> "" Then
            Dim dt As New DataTable
            ' The check needs only the request ID, so the array holds a single parameter.
            Dim sqlparam(0) As SqlParameter
            sqlparam(0) = New SqlParameter("@sno", SqlDbType.NVarChar, 20)
            sqlparam(0).Direction = ParameterDirection.Input
            sqlparam(0).Value = dgschol1.Item(0, e.RowIndex).Value.ToString
            Try
                dt = enrcheck("sp_checkupg", sqlparam)
                ' The updues form opens only when sp_checkupg returns rows. An empty result gives
                ' no form and no message.
                If dt.Rows.Count > 0 Then
                    clearpanel21()
                    clearpanel22()
                    Dim Tgen As New updues With {.TopLevel = False}
                    Eform1.SplitContainer2.Panel2.Controls.Add(Tgen)
                    Tgen.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    Tgen.Dock = DockStyle.Fill
                    Tgen.dgschol1.DataSource = dt
                    Tgen.Show()
                End If
            Catch ex As Exception
                MsgBox("Error in getting data")
            End Try
        End If
    End Sub
End Class
