' Loads the transfer requests still pending for the CENTRES codes into a read-only grid through
' sp_gettransforward and puts a Forward button column after the data columns. Clicking a row's
' button asks for a remark and sends that row's first cell, the current user and the remark to
' sp_transferforward. After a success the grid is rebuilt the same way.
Imports System.Data.SqlClient

''' <summary>
''' Transfer requests of CENTRES waiting to be forwarded: each row's Forward button records the
''' forward with a remark, after which the request waits for approval (transapp1).
''' </summary>
Public Class transfer10

    Private Sub transfer10_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        loadrequests()
    End Sub

    Private Sub loadrequests()
        Dim sqlparam(0) As SqlParameter
        sqlparam(0) = New SqlParameter("@centres", SqlDbType.NVarChar, 200)
        sqlparam(0).Direction = ParameterDirection.Input
        sqlparam(0).Value = CENTRES
        Dim dt As DataTable = enrcheck("sp_gettransforward", sqlparam)
        ' Clearing the columns also drops the Forward column from the last load, so a reload never
        ' shows two.
        dgschol1.DataSource = Nothing
        dgschol1.Columns.Clear()
        ' An error text in the first row stops here and leaves the grid empty; an empty result
        ' still binds and shows a count of 0.
        If dt.Rows.Count > 0 AndAlso InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
            MsgBox(dt.Rows(0).Item(0).ToString)
            Exit Sub
        End If
        dgschol1.DataSource = dt
        dgschol1.ReadOnly = True
        dgschol1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Dim dc1 As New DataGridViewButtonColumn
        dc1.HeaderText = "Forward"
        dc1.Name = "Forward"
        dc1.Text = "Forward"
        dc1.UseColumnTextForButtonValue = True
        dgschol1.Columns.Add(dc1)
        lstat1.Text = "Total number of pending requests: " & dt.Rows.Count
    End Sub

    Private Sub dgschol1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellContentClick
        ' Header clicks come with row index -1, so they are skipped, as are clicks outside the
        ' button column.
        If e.RowIndex < 0 OrElse dgschol1.Columns(e.ColumnIndex).Name <> "Forward" Then
            Exit Sub
        End If
        Dim res As String = InputBox("Remark for Forward", "Forward Remark")
        If Trim(res) = "" Then
            MsgBox("Please enter the remark")
            Exit Sub
        End If
        Dim sqlparam(2) As SqlParameter
        sqlparam(0) = New SqlParameter("@slno", SqlDbType.NVarChar, 20)
        sqlparam(0).Direction = ParameterDirection.Input
        ' The button column is added after binding, so column 0 is always the first data column.
        sqlparam(0).Value = dgschol1.Item(0, e.RowIndex).Value.ToString
        sqlparam(1) = New SqlParameter("@fby", SqlDbType.NVarChar, 100)
        sqlparam(1).Direction = ParameterDirection.Input
        sqlparam(1).Value = DEFAULTUSER
        sqlparam(2) = New SqlParameter("@reason", SqlDbType.NVarChar, 200)
        sqlparam(2).Direction = ParameterDirection.Input
        sqlparam(2).Value = Trim(res)
        Dim dt As DataTable = enrcheck("sp_transferforward", sqlparam)
        If dt.Rows.Count > 0 AndAlso InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
            MsgBox("Error in Forward")
        Else
            MsgBox("Forwarded")
            ' BeginInvoke runs the reload after this handler returns, so the grid's columns are
            ' not cleared while its own click event is still running.
            Me.BeginInvoke(New MethodInvoker(AddressOf loadrequests))
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
