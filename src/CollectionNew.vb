''' <summary>
''' Shows the fee plan rows for the current enrolment (current_eno), applies one scholarship
''' percentage to every row, and then hands the grid on to another screen. showdefaultclub runs on
''' load. It rebuilds the grid's columns and runs two stored procedures: one gives the scholarship
''' value and the other gives the fee rows. It then works out a scholarship amount and a net amount
''' for each row. Button2 and btnApplyMoreSchol publish the grid and the two status labels through
''' shared variables (dg1, or dg/ls1/ls2). They then host CollectionNewReplacement or feecalc2Mega
''' inside Eform1's split panels.
''' </summary>
Public Class CollectionNew
    Dim max_clubid = 0
    Dim max_splitid = 0

    Private Sub showdefaultclub()
        ' The grid is unbound and its rows are cleared so that rows can be added by hand below.
        ' The columns are rebuilt on every call, which keeps the fixed indices 0 to 6 used later
        ' valid.
        dgschol.DataSource = Nothing
        dgschol.Rows.Clear()
        dgschol.Refresh()
        Dim i As Integer
        Dim escholamt As Integer
        Dim sqlParam(0) As SqlClient.SqlParameter
        sqlParam(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 50)
        sqlParam(0).Direction = ParameterDirection.Input
        sqlParam(0).Value = current_eno
        Dim dt As New DataTable
        Dim dt1 As New DataTable
        dgschol.Columns.Clear()
        ' The hidden checkbox at index 0 is the selection flag that Button2_Click reads, so the
        ' data columns start at index 1.
        Dim column As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
        column.Name = "c1"
        column.HeaderText = "Select"
        column.Visible = False
        dgschol.Columns.Insert(0, column)
        Dim Column2 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        Column2.Name = "Feeplancode"
        Column2.HeaderText = "Feeplancode"
        dgschol.Columns.Insert(1, Column2)
        Dim Column3 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        Column3.Name = "amount"
        Column3.HeaderText = "Amount"
        dgschol.Columns.Insert(2, Column3)
        Dim Column4 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        Column4.Name = "insdate"
        Column4.HeaderText = "insdate"
        dgschol.Columns.Insert(3, Column4)
        Dim Column5 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        Column5.Name = "Scholarship"
        Column5.HeaderText = "Schol(%)"
        dgschol.Columns.Insert(4, Column5)
        Dim Column6 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        Column6.Name = "ScholarshipAmount"
        Column6.HeaderText = "Schol Amount"
        dgschol.Columns.Insert(5, Column6)
        Dim Column7 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        Column7.Name = "NetAmount"
        Column7.HeaderText = "Amount to be paid"
        dgschol.Columns.Insert(6, Column7)

        Dim sqlParam1(0) As SqlClient.SqlParameter
        sqlParam1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 50)
        sqlParam1(0).Direction = ParameterDirection.Input
        sqlParam1(0).Value = current_eno

        ' The scholarship lookup runs before the fee rows are loaded, because every fee row needs
        ' its value.
        dt1 = enrcheckcor("[sp_ToGetSchol_Mega]", sqlParam1)
        escholamt = 0
        If dt1.Rows.Count > 0 Then
            ' When the procedure reports failure, the first cell holds text containing "Error".
            ' The message is shown and the grid stays empty with only its columns.
            If InStr(dt1.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt1.Rows(0).Item(0).ToString)
                Exit Sub
            Else
                ' The second cell is converted to Integer. It is used as the percentage for every
                ' row, and it stays 0 when the lookup returns no rows.
                escholamt = dt1.Rows(0).Item(1).ToString
            End If
        End If
        dt = enrcheck("[sp_CollectionNew]", sqlParam)

        If dt.Rows.Count > 0 Then
            Button2.Visible = True
            lstat1.Visible = True
            lstat2.Visible = True
            If dt.Rows.Count > 0 Then
                If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0).Item(0).ToString)
                    Exit Sub
                Else
                    Dim row As Integer = 0
                    Dim col As Integer = 0
                    Dim I1 As Integer = -1
                    For row = 0 To dt.Rows.Count - 1
                        dgschol.Rows.Add(1)
                        I1 = I1 + 1


                        For col = 0 To dt.Columns.Count - 1

                            ' Result column n goes into grid column n+1, skipping the checkbox.
                            ' For example, result column 1 lands in "amount" (index 2).
                            dgschol.Item(col + 1, I1).Value = dt.Rows(row).Item(col).ToString
                        Next col

                        i = 2

                    Next row
                    I1 = -1

                    ' The second pass fills the derived columns. Within a row it goes left to
                    ' right, so the scholarship amount (index 5) is written before the net amount
                    ' (index 6) reads it.
                    For row = 0 To dgschol.Rows.Count - 1
                        I1 = I1 + 1
                        For col = 0 To dgschol.Columns.Count - 1

                            If col = 3 Then
                                dgschol.Item(col + 1, I1).Value = escholamt
                            End If
                            If col = 4 Then

                                ' The amount is at index 2. For example, amount 10000 with
                                ' escholamt 25 gives 25 * 10000 / 100 = 2500. If either value is
                                ' zero or negative, 0 is written.
                                If dgschol.Item(col - 2, I1).Value > 0 And escholamt > 0 Then

                                    dgschol.Item(col + 1, I1).Value = (escholamt * dgschol.Item(col - 2, I1).Value) / 100
                                Else
                                    dgschol.Item(col + 1, I1).Value = 0
                                End If
                            End If
                            If col = 5 Then

                                If dgschol.Item(col - 3, I1).Value > 0 And escholamt > 0 Then

                                    ' The net amount is the amount minus the scholarship amount,
                                    ' for example 10000 - 2500 = 7500. Without a scholarship it
                                    ' equals the amount.
                                    dgschol.Item(col + 1, I1).Value = dgschol.Item(col - 3, I1).Value - dgschol.Item(col, I1).Value
                                Else

                                    dgschol.Item(col + 1, I1).Value = dgschol.Item(col - 3, I1).Value
                                End If

                            End If


                        Next col
                    Next row

                    ' i is always 2 here, the amount column index. lsc and lfp are pointed at the
                    ' two status labels before findtotal2 receives the grid and that index.
                    lsc = lstat1 : lfp = lstat2 : findtotal2(dgschol, i)

                End If

            End If

        Else
            ' With no fee rows, the grid and every action control are hidden, so the follow-up
            ' buttons cannot act on an empty grid.
            dgschol.DataSource = Nothing
            dgschol.Rows.Clear()
            dgschol.Refresh()
            dgschol.Visible = False

            Button2.Visible = False
            lstat1.Visible = False
            lstat2.Visible = False
            lblMegaNote.Text = ""
            btnApplyMoreSchol.Visible = False
            MsgBox("No record is found")
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub CollectionNew_Load(sender As Object, e As EventArgs) Handles Me.Load
        showdefaultclub()
        dgschol.ReadOnly = True
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Button1.Enabled = False
        ' Only for DEFAULTRCCODE "50", rows whose hidden checkbox is not True are removed before
        ' the grid is passed on.
        If DEFAULTRCCODE = "50" Then
            Dim irow As Int32 = 0
            While irow <= dgschol.RowCount - 1
                If dgschol.Item(0, irow).Value = True Then
                    irow = irow + 1

                Else
                    dgschol.Rows.RemoveAt(irow)

                    ' Scanning starts again from row 0 after each removal, because removing a row
                    ' shifts the indices of the rows after it.
                    irow = 0
                End If

            End While

        End If
        ' dg1 is assigned this same grid object, with any rows removed above, and is then
        ' available to code outside this form.
        dg1 = dgschol

        clearpanel12()


        Dim x As New CollectionNewReplacement

        x.TopLevel = False
        ' The replacement form is embedded as a child control that fills Eform1's first right-hand
        ' panel, rather than opening as its own window.
        Eform1.SplitContainer1.Panel2.Controls.Add(x)
        x.FormBorderStyle = FormBorderStyle.None
        x.Dock = DockStyle.Fill
        current_screen = "CollectionNewReplacement"
        x.Show()

        With x
            .Button2.Enabled = True

        End With

    End Sub

    Private Sub btnApplyMoreSchol_Click(sender As Object, e As EventArgs) Handles btnApplyMoreSchol.Click

        ' The loop goes backwards so that removing a control does not shift the controls still to
        ' be visited. This form is removed but not disposed.
        For idx As Integer = Eform1.SplitContainer2.Panel2.Controls.Count - 1 To 0 Step -1
            Dim ctl As Control = Eform1.SplitContainer2.Panel2.Controls(idx)
            Eform1.SplitContainer2.Panel2.Controls.Remove(ctl)
            If ctl IsNot Me Then ctl.Dispose()
        Next
        ' The grid and labels are published through shared variables before feecalc2Mega is
        ' created and shown.
        dg = dgschol
        ls1 = lstat1
        ls2 = lstat2
        Dim x As New feecalc2Mega

        x.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(x)
        x.FormBorderStyle = FormBorderStyle.None
        x.Dock = DockStyle.Fill

        x.Show()


    End Sub
End Class
