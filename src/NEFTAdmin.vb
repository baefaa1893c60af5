' Lets an administrator act on pending NEFT modification requests and then review NEFT reversal
' records by date range and status. On load the form sizes its border panels, fills dgadmin from
' sp_getneftadmin, and keeps the remark box and Button2 disabled. Approve and Deny clicks in
' dgadmin call a stored procedure for that row's Request_ID and then rebuild the grid through
' loaddata. B_proceed queries sp_getneftreversal and fills dgadmin1 through loadrevdata. Only the
' Approved status re-enables the remark controls, so Button2 is meant to run after an Approved
' query, with rows ticked in dgadmin1's first column.
Imports System.Data.SqlClient
Public Class NEFTAdmin

    ''' <summary>
    ''' Sizes the border panels from the bounds of the first entry in Screen.AllScreens. For
    ''' example, a 1920x1080 screen gives heights of 10.8, rounded to 11 on conversion to Integer,
    ''' and widths of 38.4, rounded to 38.
    ''' </summary>
    Private Sub adjustscreen()
        Dim screens As Screen() = Screen.AllScreens
        Dim height As Integer = screens(0).Bounds.Height
        Dim width As Integer = screens(0).Bounds.Width
        Panel1.Height = height * 0.01
        Panel2.Height = height * 0.01
        Panel3.Width = width * 0.02
        Panel4.Width = width * 0.02
    End Sub
    ''' <summary>
    ''' loaddata must run before the remark controls are disabled, because it may stop early with a
    ''' message box. The controls stay off until an Approved reversal query returns rows.
    ''' </summary>
    Private Sub NEFTAdmin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        adjustscreen()
        loaddata()
        Label6.Enabled = False
        tremark.Text = ""
        tremark.Enabled = False
        Button2.Enabled = False
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds dgadmin from scratch on every call: eight text columns, then the Approve (8), Deny
    ''' (9) and Verify (10) button columns at fixed positions that dgadmin_CellContentClick depends
    ''' on.
    ''' </summary>
    Private Sub loaddata()

        dgadmin.Columns.Clear()
        dgadmin.Rows.Clear()


        Dim C1 As New DataGridViewTextBoxColumn
        C1.Name = "dc1"
        C1.HeaderText = "Request_ID"
        dgadmin.Columns.Insert(0, C1)

        Dim Centre As New DataGridViewTextBoxColumn
        Centre.Name = "dc1a"
        Centre.HeaderText = "Centre"
        dgadmin.Columns.Insert(1, Centre)

        Dim C2 As New DataGridViewTextBoxColumn
        C2.Name = "dc2"
        C2.HeaderText = "Request_by"
        dgadmin.Columns.Insert(2, C2)

        Dim C3 As New DataGridViewTextBoxColumn
        C3.Name = "dc3"
        C3.HeaderText = "Request_Date"
        dgadmin.Columns.Insert(3, C3)

        Dim C4 As New DataGridViewTextBoxColumn
        C4.Name = "dc4"
        C4.HeaderText = "New_Amount"
        dgadmin.Columns.Insert(4, C4)

        Dim C5 As New DataGridViewTextBoxColumn
        C5.Name = "dc5"
        C5.HeaderText = "Action_Required"
        dgadmin.Columns.Insert(5, C5)

        Dim C6 As New DataGridViewTextBoxColumn
        C6.Name = "dc6"
        C6.HeaderText = "Remarks_by_raiser"
        dgadmin.Columns.Insert(6, C6)

        Dim C7 As New DataGridViewTextBoxColumn
        C7.Name = "dc7"
        C7.HeaderText = "New_Account_Details"
        dgadmin.Columns.Insert(7, C7)


        Dim A2 As New DataGridViewButtonColumn
        A2.HeaderText = "Approve"
        A2.Name = "Approve"
        A2.Text = "Approve"
        ' The column Text is not displayed, so a button shows a label only when its cell Value is
        ' set below.
        A2.UseColumnTextForButtonValue = False
        dgadmin.Columns.Insert(8, A2)

        Dim S1 As New DataGridViewButtonColumn
        S1.HeaderText = "Deny"
        S1.Name = "Deny"
        S1.Text = "Deny"
        S1.UseColumnTextForButtonValue = False
        dgadmin.Columns.Insert(9, S1)

        Dim A As New DataGridViewButtonColumn
        A.HeaderText = "Verify"
        A.Name = "Verify"
        A.Text = "Verify"
        A.UseColumnTextForButtonValue = False
        dgadmin.Columns.Insert(10, A)


        dgadmin.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgadmin.Rows.Clear()
        dgadmin.RowCount = 0

        Dim KJ As String

        Dim dt As New DataTable

        ' The result's columns are copied by position, so the procedure's column order must match
        ' the eight text headers above.
        dt = enrcheck1("sp_getneftadmin")
        If dt.Rows.Count > 0 Then
            ' KJ holds the previous row's Request_ID so that only the first row of each run of
            ' equal IDs gets button labels.
            KJ = ""
            Dim CX As Short
            For CX = 0 To dt.Rows.Count - 1 Step +1
                dgadmin.RowCount += 1
                Dim cx1 As Short
                For cx1 = 0 To dt.Columns.Count - 1 Step +1
                    dgadmin.Item(cx1, CX).Value = dt.Rows(CX).Item(cx1).ToString
                Next
                ' Example: IDs R1, R1, R2 in that order label rows 0 and 2 only. Row 1's buttons
                ' stay blank, and clicking them produces the prompt messages in
                ' dgadmin_CellContentClick. Only consecutive duplicates are detected, so the
                ' ordering returned by the procedure matters.
                If KJ <> dt.Rows(CX).Item(0).ToString Then
                    Dim sc As DataGridViewButtonCell = dgadmin.Rows(CX).Cells(8)
                    sc.Value = "Approve"
                    Dim sc2 As DataGridViewButtonCell = dgadmin.Rows(CX).Cells(9)
                    sc2.Value = "Deny"
                    Dim sc1 As DataGridViewButtonCell = dgadmin.Rows(CX).Cells(10)
                    sc1.Value = "Verify"
                    KJ = dt.Rows(CX).Item(0).ToString
                End If
            Next
        Else
            ' With no rows the grid keeps its headers but stays empty, and the refresh is skipped.
            MsgBox("No Pending NEFT Modify cases.")
            Exit Sub
        End If

        dgadmin.Refresh()
    End Sub
    ''' <summary>
    ''' Dispatches button clicks by column index and by the cell's label text. Clicks on Verify (10)
    ''' or on any text column fall into the empty Else and do nothing.
    ''' </summary>
    Private Sub dgadmin_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgadmin.CellContentClick
        If e.ColumnIndex = 0 Then
            Exit Sub
        End If
        ' A blank button cell compares unequal to "Approve", so it goes to the prompt branch below
        ' instead of calling the procedure.
        If (e.ColumnIndex = 8) And dgadmin(8, e.RowIndex).Value = "Approve" Then
            Dim Param2(1) As SqlParameter
            Param2(0) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
            Param2(0).Direction = ParameterDirection.Input
            ' Column 0 holds the Request_ID copied in loaddata; it is sent as @modid, limited to
            ' 20 characters.
            Param2(0).Value = dgadmin(0, e.RowIndex).Value

            Param2(1) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
            Param2(1).Direction = ParameterDirection.Input
            Param2(1).Value = DEFAULTUSER
            Dim dtr As New DataTable
            dtr = enrcheck("sp_approveneftmodify", Param2)
            If dtr.Rows.Count > 0 Then
                ' Any first-cell text containing "Error" is reported and the grid is left
                ' unchanged. Any other reply reloads the whole pending list. An empty result does
                ' neither.
                If InStr(dtr.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dtr.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    loaddata()
                End If
            End If
        ElseIf (e.ColumnIndex = 8) And dgadmin(8, e.RowIndex).Value <> "Approve" Then
            MsgBox("Please click on the button having Approve as text")
        ElseIf (e.ColumnIndex = 9) And dgadmin(9, e.RowIndex).Value = "Deny" Then
            Dim Param(1) As SqlParameter
            Param(0) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
            Param(0).Direction = ParameterDirection.Input
            Param(0).Value = dgadmin(0, e.RowIndex).Value

            Param(1) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
            Param(1).Direction = ParameterDirection.Input
            Param(1).Value = DEFAULTUSER
            Dim dtr As New DataTable
            dtr = enrcheck("sp_denyneftmodify", Param)
            If dtr.Rows.Count > 0 Then
                If InStr(dtr.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dtr.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    loaddata()
                End If
            End If
        ElseIf (e.ColumnIndex = 9) And dgadmin(9, e.RowIndex).Value <> "Deny" Then
            MsgBox("Please click on the button having Deny as text")
            Exit Sub
        Else
        End If
    End Sub

    ''' <summary>
    ''' dgadmin1 is cleared before validation, so a failed date parse or a missing status choice
    ''' leaves the reversal grid empty.
    ''' </summary>
    Private Sub B_proceed_Click(sender As Object, e As EventArgs) Handles B_proceed.Click
        dgadmin1.Columns.Clear()
        dgadmin1.Rows.Clear()
        Dim d1 As String
        d1 = ""
        Try
            Dim dtr As New Date
            ' Requires exactly eight digits in day-month-year order. For example, "05032024"
            ' becomes 2024-03-05, while the "ddMMyyyy" placeholder text fails and triggers the
            ' message. No check is made that the From date precedes the To date.
            dtr = DateTime.ParseExact(Trim(t_neftdt1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)

            ' Reformatted as a yyyy-MM-dd string and sent as VarChar(10) rather than as a date
            ' type.
            d1 = Convert.ToDateTime(dtr).ToString("yyyy-MM-dd")
        Catch ex As Exception
            MsgBox("From Date Conversion Error.")
            Exit Sub
        End Try

        Dim d2 As String
        d2 = ""
        Try
            Dim dtr As New Date
            dtr = DateTime.ParseExact(Trim(t_neftdt2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)

            d2 = Convert.ToDateTime(dtr).ToString("yyyy-MM-dd")
        Catch ex As Exception
            MsgBox("To Date Conversion Error.")
            Exit Sub
        End Try

        If rbapprove.Checked = False And rbExecuted.Checked = False Then
            MsgBox("Please select Reverse transfer status")
            Exit Sub
        End If
        ' The Approved branch enables the remark box and Button2 only after rows are loaded. If no
        ' rows come back, those controls keep their previous state.
        If rbapprove.Checked = True Then
            Dim Param(2) As SqlParameter
            Param(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            Param(0).Direction = ParameterDirection.Input
            Param(0).Value = d1

            Param(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            Param(1).Direction = ParameterDirection.Input
            Param(1).Value = d2

            Param(2) = New SqlParameter("@status", SqlDbType.VarChar, 20)
            Param(2).Direction = ParameterDirection.Input
            Param(2).Value = "Approved"

            Dim dtr1 As New DataTable
            dtr1 = enrcheck("sp_getneftreversal", Param)
            If dtr1.Rows.Count > 0 Then
                If InStr(dtr1.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dtr1.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    loadrevdata(dtr1)
                    Label6.Enabled = True
                    tremark.Enabled = True
                    Button2.Enabled = True

                End If
            Else
                MsgBox("No Data found")
                Exit Sub
            End If

        Else
            ' The Executed branch disables and clears the remark controls before querying, so
            ' Button2 cannot update rows from an Executed listing.
            Label6.Enabled = False
            tremark.Text = ""
            tremark.Enabled = False
            Button2.Enabled = False
            Dim Param1(2) As SqlParameter
            Param1(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            Param1(0).Direction = ParameterDirection.Input
            Param1(0).Value = d1

            Param1(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            Param1(1).Direction = ParameterDirection.Input
            Param1(1).Value = d2

            Param1(2) = New SqlParameter("@status", SqlDbType.VarChar, 20)
            Param1(2).Direction = ParameterDirection.Input
            Param1(2).Value = "Executed"

            Dim dtr2 As New DataTable
            dtr2 = enrcheck("sp_getneftreversal", Param1)
            If dtr2.Rows.Count > 0 Then
                If InStr(dtr2.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dtr2.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    If dtr2.Rows.Count > 0 Then
                        loadrevdata(dtr2)
                    End If

                End If
            Else
                MsgBox("No Data found.")
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' Takes the result late-bound as Object and rebuilds dgadmin1 with a checkbox column at index
    ''' 0, followed by sixteen text columns.
    ''' </summary>
    Private Sub loadrevdata(ByRef dtr As Object)
        dgadmin1.Columns.Clear()
        dgadmin1.Rows.Clear()


        Dim C1 As New DataGridViewCheckBoxColumn
        C1.Name = "dc1"
        C1.HeaderText = "Select"
        dgadmin1.Columns.Insert(0, C1)

        Dim cl2 As New DataGridViewTextBoxColumn
        cl2.Name = "dc2"
        cl2.HeaderText = "Transaction Ref."
        dgadmin1.Columns.Insert(1, cl2)

        Dim cl3 As New DataGridViewTextBoxColumn
        cl3.Name = "dc3"
        cl3.HeaderText = "Company Code"
        dgadmin1.Columns.Insert(2, cl3)

        Dim cl4 As New DataGridViewTextBoxColumn
        cl4.Name = "dc4"
        cl4.HeaderText = "Amount"
        dgadmin1.Columns.Insert(3, cl4)

        Dim cl5 As New DataGridViewTextBoxColumn
        cl5.Name = "dc5"
        cl5.HeaderText = "Used For"
        dgadmin1.Columns.Insert(4, cl5)

        Dim cl6 As New DataGridViewTextBoxColumn
        cl6.Name = "dc6"
        cl6.HeaderText = "Appcode"
        dgadmin1.Columns.Insert(5, cl6)

        Dim cl7 As New DataGridViewTextBoxColumn
        cl7.Name = "dc7"
        cl7.HeaderText = "App. Number"
        dgadmin1.Columns.Insert(6, cl7)

        Dim cl8 As New DataGridViewTextBoxColumn
        cl8.Name = "dc8"
        cl8.HeaderText = "Modify Remark"
        dgadmin1.Columns.Insert(7, cl8)

        Dim cl9 As New DataGridViewTextBoxColumn
        cl9.Name = "dc9"
        cl9.HeaderText = "Reversal Remark"
        dgadmin1.Columns.Insert(8, cl9)


        Dim cl10 As New DataGridViewTextBoxColumn
        cl10.Name = "dc10"
        cl10.HeaderText = "Category"
        dgadmin1.Columns.Insert(9, cl10)

        Dim cl11 As New DataGridViewTextBoxColumn
        cl11.Name = "dc11"
        cl11.HeaderText = "Modified ID"
        dgadmin1.Columns.Insert(10, cl11)

        Dim cl12 As New DataGridViewTextBoxColumn
        cl12.Name = "dc12"
        cl12.HeaderText = "Modified Amount"
        dgadmin1.Columns.Insert(11, cl12)

        Dim cl13 As New DataGridViewTextBoxColumn
        cl13.Name = "dc13"
        cl13.HeaderText = "Remarks"
        dgadmin1.Columns.Insert(12, cl13)

        Dim cl14 As New DataGridViewTextBoxColumn
        cl14.Name = "dc14"
        cl14.HeaderText = "Account Number"
        dgadmin1.Columns.Insert(13, cl14)

        Dim cl15 As New DataGridViewTextBoxColumn
        cl15.Name = "dc15"
        cl15.HeaderText = "IFSC code"
        dgadmin1.Columns.Insert(14, cl15)

        Dim cl16 As New DataGridViewTextBoxColumn
        cl16.Name = "dc16"
        cl16.HeaderText = "Account Holder"
        dgadmin1.Columns.Insert(15, cl16)

        Dim cl17 As New DataGridViewTextBoxColumn
        cl17.Name = "dc17"
        cl17.HeaderText = "Tech. Ref"
        dgadmin1.Columns.Insert(16, cl17)


        dgadmin1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgadmin1.Rows.Clear()
        dgadmin1.RowCount = 0

        If dtr.Rows.Count > 0 Then
            Dim C As Int16
            For C = 0 To dtr.Rows.Count - 1

                dgadmin1.RowCount += 1

                Dim C2 As Int16
                For C2 = 0 To dtr.Columns.Count - 1
                    ' Result column k goes to grid column k+1 because of the checkbox. For
                    ' example, result column 9 lands in "Modified ID" (grid 10) and result column
                    ' 15 lands in "Tech. Ref" (grid 16), the two cells Button2_Click reads.
                    dgadmin1(C2 + 1, C).Value = dtr.Rows(C)(C2).ToString
                Next

            Next

        Else
            MsgBox("No Data found.")
            Exit Sub
        End If
        dgadmin1.Refresh()
    End Sub

    ''' <summary>
    ''' The four focus handlers keep "ddMMyyyy" as placeholder text: it is cleared on entry and
    ''' restored when the field is left blank. B_proceed therefore sees the placeholder as an
    ''' unparsable date.
    ''' </summary>
    Private Sub t_neftdt2_GotFocus(sender As Object, e As EventArgs) Handles t_neftdt2.GotFocus
        If Trim(t_neftdt2.Text) = "ddMMyyyy" Then
            t_neftdt2.Text = ""
        End If

    End Sub
    Private Sub t_neftdt2_LostFocus(sender As Object, e As EventArgs) Handles t_neftdt2.LostFocus
        If Trim(t_neftdt2.Text) = "" Then
            t_neftdt2.Text = "ddMMyyyy"
        End If
    End Sub
    Private Sub t_neftdt1_GotFocus(sender As Object, e As EventArgs) Handles t_neftdt1.GotFocus
        If Trim(t_neftdt1.Text) = "ddMMyyyy" Then
            t_neftdt1.Text = ""
        End If

    End Sub
    Private Sub t_neftdt1_LostFocus(sender As Object, e As EventArgs) Handles t_neftdt1.LostFocus
        If Trim(t_neftdt1.Text) = "" Then
            t_neftdt1.Text = "ddMMyyyy"
        End If
    End Sub

    ''' <summary>
    ''' Exports only when dgadmin1 has rows, passing the grid and the path chosen in the dialog to
    ''' ToCsV.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If dgadmin1.RowCount > 0 Then
            Dim a As String
            a = IO.Path.GetTempPath
            a = Replace(a, "file:\", "", 1, -1, CompareMethod.Binary)
            a = a & "\RevTransfer.xls"
            Dim sfd As New SaveFileDialog
            sfd.Filter = "Excel Documents (*.xlsx)|*.xlsx"
            sfd.FileName = "RevTransfer.xlsx"

            If sfd.ShowDialog = DialogResult.OK Then
                ToCsV(dgadmin1, sfd.FileName)
            End If
        Else
            MsgBox("Nothing to export")
        End If
    End Sub
    ''' <summary>
    ''' Sends sp_updateneftrev once for each ticked row in dgadmin1, with the same trimmed remark
    ''' for every row.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim C As Int16
        Dim J1 As Integer
        J1 = 0
        For C = 0 To dgadmin1.RowCount - 1 Step +1
            ' A checkbox the user never touched has no True value, so the row is skipped.
            If Not IsNothing(dgadmin1(0, C)) Then
                If dgadmin1(0, C).Value = True Then

                    Dim Param1(2) As SqlParameter
                    Param1(0) = New SqlParameter("@neftslno", SqlDbType.VarChar, 20)
                    Param1(0).Direction = ParameterDirection.Input
                    ' Grid column 16 ("Tech. Ref") supplies @neftslno and grid column 10
                    ' ("Modified ID") supplies @modid, following the one-column shift made in
                    ' loadrevdata.
                    Param1(0).Value = dgadmin1(16, C).Value

                    Param1(1) = New SqlParameter("@remark", SqlDbType.VarChar, 200)
                    Param1(1).Direction = ParameterDirection.Input
                    Param1(1).Value = Trim(tremark.Text)

                    Param1(2) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
                    Param1(2).Direction = ParameterDirection.Input
                    Param1(2).Value = dgadmin1(10, C).Value

                    Dim dtr As New DataTable
                    dtr = enrcheck("[sp_updateneftrev]", Param1)
                    If dtr.Rows.Count > 0 Then
                        ' The first reply containing "Error" is shown and ends the loop. Rows
                        ' already processed stay updated, and no success count is shown.
                        If InStr(dtr.Rows(0).Item(0).ToString, "Error") > 0 Then
                            MsgBox(dtr.Rows(0).Item(0).ToString)
                            Exit Sub
                        Else
                            ' J1 counts only replies that return a row without "Error". A reply
                            ' with no rows is neither counted nor reported.
                            J1 += 1
                        End If
                    End If
                End If
            End If
        Next
        ' The grid is not refreshed after updating, so it still shows the rows as they were
        ' loaded.
        MsgBox(J1.ToString & " records updated successfully.")
    End Sub
End Class
