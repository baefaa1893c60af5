' Lists coupons through sp_getCoupons, passing "Valid" or "Stopped" from the option buttons, and
' adds a Stop button column to the valid view. Clicking Stop asks for confirmation, calls
' sp_stopCoupon with the code and DEFAULTUSER, then reloads the list. Both calls go through
' enrcheckCNR1, and a result is treated as an error when its first cell contains "Error".
Imports System.Data.SqlClient

''' <summary>
''' Lists the coupons created through "Create Coupons" (valid or stopped); a valid coupon is stopped
''' from its Stop button.
''' </summary>
Public Class CouponEdit

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Dim spParam1(0) As SqlParameter
        spParam1(0) = New SqlParameter("@ViewType", SqlDbType.NVarChar, 100)
        spParam1(0).Direction = ParameterDirection.Input
        If optValid.Checked = True Then
            spParam1(0).Value = "Valid"
        ElseIf optStopped.Checked = True Then
            spParam1(0).Value = "Stopped"
        Else
            MsgBox("Please check any one option? Valid / Stopped")
            Exit Sub
        End If
        Dim Searchdata As DataTable = enrcheckCNR1("sp_getCoupons", spParam1)
        ' The columns are cleared as well as the source, so a Stop column added by an earlier
        ' valid view does not stay beside a stopped list or appear twice.
        dgresult.DataSource = Nothing
        dgresult.Columns.Clear()
        lblCnt.Text = ""
        If Searchdata.Rows.Count = 0 Then
            MsgBox("No data is found")
        ElseIf InStr(Searchdata.Rows(0).Item(0).ToString, "Error") > 0 Then
            MsgBox(Searchdata.Rows(0).Item(0).ToString)
        Else
            dgresult.DataSource = Searchdata
            dgresult.ReadOnly = True
            If optValid.Checked Then
                ' The unbound button column is added after binding, so it comes last and the
                ' coupon code stays in column 0, which the click handler reads.
                Dim dc1 As New DataGridViewButtonColumn
                dc1.HeaderText = "Stop"
                dc1.Name = "Stop"
                dc1.Text = "Stop"
                dc1.UseColumnTextForButtonValue = True
                dgresult.Columns.Add(dc1)
            End If
            lblCnt.Text = "Total Coupons: " + (Searchdata.Rows.Count).ToString
        End If
    End Sub

    Private Sub dgresult_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgresult.CellContentClick
        ' Header clicks (row -1) and clicks outside the Stop column are ignored.
        If e.RowIndex < 0 OrElse dgresult.Columns(e.ColumnIndex).Name <> "Stop" Then
            Exit Sub
        End If
        Dim code As String = dgresult.Item(0, e.RowIndex).Value.ToString
        If MsgBox("Stop coupon " & code & "?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            Exit Sub
        End If
        Dim spParam1(1) As SqlParameter
        spParam1(0) = New SqlParameter("@CouponCode", SqlDbType.NVarChar, 20)
        spParam1(0).Direction = ParameterDirection.Input
        spParam1(0).Value = code
        spParam1(1) = New SqlParameter("@StoppedBy", SqlDbType.NVarChar, 50)
        spParam1(1).Direction = ParameterDirection.Input
        spParam1(1).Value = DEFAULTUSER
        Dim dt As DataTable = enrcheckCNR1("sp_stopCoupon", spParam1)
        If dt.Rows.Count > 0 AndAlso InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
            MsgBox(dt.Rows(0).Item(0).ToString)
        Else
            MsgBox("Coupon " & code & " stopped")
            ' The reload is queued with BeginInvoke, so the grid is rebound only after this cell
            ' event has finished.
            Me.BeginInvoke(New MethodInvoker(AddressOf btnView.PerformClick))
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
