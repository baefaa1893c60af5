' Lets the user re-enter the payment instruments for the current enrolment number as grid rows of
' mode, date and amount, and saves them as splits. Load fills the mode and date dropdowns from
' stored procedures. The save button checks that the rows add up to amt_tobe1, deletes earlier
' splits, inserts each row and runs a server-side check. It then expands the checked row of dg1
' into one row per stored split and opens replacement2 in the host panel. Stored procedures are
' called through enrcheck, and a first cell containing "Error" is shown to the user and stops that
' step.
Imports System.Data.SqlClient
Imports System.Math
Public Class replacement1
    ''' <summary>
    ''' Count of rows that updatesplit1 appends to the grid passed to it. updatesplit1 resets it and
    ''' later uses it to re-check exactly those rows.
    ''' </summary>
    Dim rows = 0
    ''' <summary>
    ''' Set by clearprev so Button6_Click can stop before inserting when the delete reported an
    ''' error.
    ''' </summary>
    Private clearprevfailed As Boolean
    ''' <summary>
    ''' Deletes the stored splits for current_eno via sp_deletesplits1. Only a first cell containing
    ''' "Error" counts as failure; an empty result or any other text leaves the flag False.
    ''' </summary>
    Private Sub clearprev()
        clearprevfailed = False
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_eno
        Dim dtt As New DataTable
        dtt = enrcheck("sp_deletesplits1", param)
        If dtt.Rows.Count > 0 Then
            If InStr(dtt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dtt.Rows(0).Item(0).ToString)
                clearprevfailed = True
            Else
            End If
        Else
        End If
    End Sub

    Private Sub replacement1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The four thin panels below are sized from the host panel's height and width, so they
        ' match the area this form is docked into.
        Dim g1 As Int32 = Eform1.SplitContainer1.Panel2.Height
        Dim g2 As Int32 = Eform1.SplitContainer1.Panel2.Width
        Dim bkclr1 As Color = Color.Gainsboro
        Dim bttnclr As Color = Color.FromArgb(206, 0, 0)
        Dim ik, db_flag, i As Object
        Panel1.Size = New Size(5, g1)
        Panel1.BackColor = bkclr1
        Panel2.Size = New Size(g2, 5)
        Panel2.BackColor = bkclr1
        Panel3.Size = New Size(5, g1)
        Panel3.BackColor = bkclr1
        Panel4.Size = New Size(g2, 5)
        Panel4.BackColor = bkclr1
        ' Columns are rebuilt from scratch on each load. The save code reads cells by index 0, 1
        ' and 2, which follow this insert order, not the column names.
        dgschol1.Columns.Clear()
        dgschol1.Rows.Clear()

        Dim c0 As New DataGridViewComboBoxColumn
        c0.Name = "c3"
        c0.HeaderText = "Mode of Instrument."

        dgschol1.Columns.Insert(0, c0)
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_eno
        Dim dtt As New DataTable
        dtt = enrcheck("sp_getsplitmode", param)
        If dtt.Rows.Count > 0 Then
            If InStr(dtt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dtt.Rows(0).Item(0).ToString)
                ' Exiting here leaves the date and amount columns unbuilt.
                Exit Sub
            End If
            ' Each returned mode is offered as it is. If any contains "DD", only "CDC" is
            ' appended; otherwise both "DD" and "CDC" are. With no rows returned the list stays
            ' empty and neither is added.
            For ik = 0 To dtt.Rows.Count - 1
                If InStr(dtt.Rows(ik).Item(0).ToString, "DD") > 0 Then
                    c0.Items.Add(dtt.Rows(ik).Item(0).ToString)
                    db_flag = 5
                Else
                    c0.Items.Add(dtt.Rows(ik).Item(0).ToString)
                End If
            Next
            If db_flag = 5 Then
                c0.Items.Add("CDC")
            Else
                c0.Items.Add("DD")
                c0.Items.Add("CDC")
            End If
        End If
        dgschol1.Columns.Item(0).DefaultCellStyle.Font = New Font("Calibri", 9, FontStyle.Regular, GraphicsUnit.Point)


        '-------------------------------------------------------------------------------------------'

        Dim c4 As New DataGridViewComboBoxColumn
        c4.Name = "c1"
        c4.HeaderText = "Instrument Date"
        dgschol1.Columns.Insert(1, c4)
        param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_eno
        dtt = New DataTable
        ' Dates are listed exactly as the procedure returns them; the save step turns the chosen
        ' text into a date with Convert.ToDateTime.
        dtt = enrcheck("sp_getsplitdate", param)
        If dtt.Rows.Count > 0 Then
            If InStr(dtt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dtt.Rows(0).Item(0).ToString)
                Exit Sub
            End If
            For i = 0 To dtt.Rows.Count - 1
                c4.Items.Add(dtt.Rows(i).Item(0).ToString)
            Next
        End If
        '-------------------------------------------------------------------------------------------'

        Dim c1 As New DataGridViewTextBoxColumn

        c1.Name = "c2"
        c1.HeaderText = "Amount on Instr."
        dgschol1.Columns.Insert(2, c1)
        dgschol1.Columns.Item(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns.Item(2).DefaultCellStyle.Font = New Font("Calibri", 9, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns.Item(2).DefaultCellStyle.ForeColor = Color.Red

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim i As Object
        amt_tobe2 = 0
        ' amt_tobe2 is rebuilt from zero on each click as the sum of column 2, for comparison with
        ' amt_tobe1, which this form reads but never sets.
        For i = 0 To dgschol1.RowCount - 1
            ' Empty or non-numeric amounts stop the save here.
            If Not IsNumeric(dgschol1.Item(2, i).Value) Then
                MsgBox("Please provide all the information.")
                Exit Sub
            End If
            amt_tobe2 = amt_tobe2 + dgschol1.Item(2, i).Value

            ' This runs after the numeric test, so in practice it only catches an empty mode or
            ' date.
            If dgschol1.Item(0, i).Value = "" Or dgschol1.Item(1, i).Value = "" Or dgschol1.Item(2, i).Value = "" Then
                MsgBox("Please provide all the information.")
                Exit Sub
            End If
        Next
        ' Totals must match exactly. A mismatch shows a message, and nothing is deleted or
        ' inserted.
        If amt_tobe1 <> amt_tobe2 Then
            MsgBox("Amount before replacement and after replacement MISMATCH")
        Else
            ' Runs once before any insert. A failure there shows a message and stops the inserts.
            clearprev()
            If clearprevfailed Then Exit Sub
            ' Each grid row becomes one insert, with the date sent as yyyy-MM-dd text and the
            ' amount as an Int parameter. An error partway through stops the remaining inserts,
            ' while the delete and any inserts already done stay in place.
            For iof As Int32 = 0 To dgschol1.RowCount - 1
                Dim param(3) As SqlParameter
                param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = current_eno
                param(1) = New SqlParameter("@dt", SqlDbType.VarChar, 25)
                param(1).Direction = ParameterDirection.Input
                param(1).Value = Convert.ToDateTime(dgschol1.Item(1, iof).Value).ToString("yyyy-MM-dd")
                param(2) = New SqlParameter("@amt", SqlDbType.Int)
                param(2).Direction = ParameterDirection.Input
                param(2).Value = dgschol1.Item(2, iof).Value
                param(3) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
                param(3).Direction = ParameterDirection.Input
                param(3).Value = dgschol1.Item(0, iof).Value
                Dim dtt As New DataTable
                dtt = enrcheck("sp_insertsplit1", param)
                If dtt.Rows.Count > 0 Then
                    If InStr(dtt.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dtt.Rows(0).Item(0).ToString)
                        Exit Sub
                    End If
                End If
            Next
            Dim dt As DataTable
            Dim param1(0) As SqlParameter
            param1(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = current_eno
            dt = New DataTable
            ' Any non-empty first cell from sp_checksplitr blocks the rest, not only text
            ' containing "Error".
            dt = enrcheck("sp_checksplitr", param1)
            If dt.Rows.Count > 0 Then
                If dt.Rows(0).Item(0).ToString <> "" Then
                    MsgBox(dt.Rows(0).Item(0).ToString)
                    Exit Sub
                End If
            End If
            ' updatesplit1 does nothing unless splitok is True, so it is set just before the call.
            splitok = True
            Dim splitmsg As String = updatesplit1(dg1)
            If splitmsg <> "" Then
                MsgBox(splitmsg)
                Exit Sub
            End If
            ' Close does not end this method, so the lines below still run and show replacement2
            ' inside the same host panel.
            Me.Close()

            clearpanel12()
            ''many splits 
            Dim newform2 As New replacement2
            newform2.TopLevel = False
            Eform1.SplitContainer1.Panel2.Controls.Add(newform2)
            newform2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            newform2.Dock = DockStyle.Fill
            current_screen = "Createfeecalc5"
            newform2.Show()
            With newform2
                .Button2.Enabled = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Works on the grid passed in (dg1 from the save button). That grid needs at least eleven
    ''' columns, with column 0 holding a True/False check value.
    ''' </summary>
    Private Function updatesplit1(ByRef dgschol As Object) As String
        Dim msg As String = ""
        Dim cnt As Int32 = 0

        Dim it As Int16
        Dim i As Integer = 0

        If splitok = True Then
            Dim mode_splitccmode As Integer = 0
            rows = 0
            ' Walks bottom-up, and the range is fixed when the loop starts, so rows appended
            ' inside it are not visited. Through mode_splitccmode, only the bottom-most checked
            ' row is expanded; checked rows above it are skipped.
            For it = dgschol.RowCount - 1 To 0 Step -1
                If dgschol.Item(0, it).Value = True Then
                    If mode_splitccmode = 0 Then
                        Dim param1(0) As SqlParameter
                        param1(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                        param1(0).Direction = ParameterDirection.Input
                        param1(0).Value = current_eno
                        Dim dt1 As New DataTable
                        dt1 = enrcheck("sp_getsplits1", param1)
                        If dt1.Rows.Count > 0 Then
                            If InStr(dt1.Rows(0).Item(0).ToString, "Error") > 0 Then
                                ' Returning here skips deleteselected1 and findtotal1, and the
                                ' caller shows this text.
                                Return (dt1.Rows(0).Item(0).ToString)
                            End If
                            Dim kk As Int32 = 0
                            For kk = 0 To dt1.Rows.Count - 1
                                rows = rows + 1
                                dgschol.RowCount = dgschol.RowCount + 1
                                Dim indexvar = dgschol.RowCount - 1
                                ' cal is column 5 as a percentage of column 6, rounded to two
                                ' places; any value strictly between 17 and 18 is snapped to 18.
                                Dim cal = Math.Round((dgschol.Item(5, it).Value / dgschol.Item(6, it).Value) * 100, 2)
                                If cal > 17 And cal < 18 Then
                                    cal = "18" '(18 - 17.68 = 0.32 instead of 18% of tax)
                                End If
                                ' Example: column 5 = 177 and column 6 = 1000 give cal 17.7,
                                ' snapped to 18. A stored split of 1180 then sets column 6 to
                                ' round(1180 / 1.18) = 1000, column 5 to 1180 - 1000 = 180 and
                                ' column 10 to 1180.
                                Dim amtt = Math.Round(Val(dt1.Rows(kk).Item(2).ToString) / (1 + cal / 100), 0)
                                dgschol.Item(1, indexvar).Value = dgschol.Item(1, it).Value
                                dgschol.Item(2, indexvar).Value = dgschol.Item(2, it).Value
                                dgschol.Item(3, indexvar).Value = dt1.Rows(kk).Item(0).ToString
                                dgschol.Item(4, indexvar).Value = dt1.Rows(kk).Item(1).ToString
                                dgschol.Item(6, indexvar).Value = Math.Round(Val(dt1.Rows(kk).Item(2).ToString) / (1 + cal / 100), 0)
                                dgschol.Item(5, indexvar).Value = Val(dt1.Rows(kk).Item(2).ToString) - amtt
                                dgschol.Item(7, indexvar).Value = dgschol.Item(7, it).Value
                                cnt = cnt + 1
                                dgschol.Item(8, indexvar).Value = dgschol.Item(8, it).Value
                                dgschol.Item(9, indexvar).Value = dgschol.Item(9, it).Value
                                dgschol.Item(10, indexvar).Value = dt1.Rows(kk).Item(2).ToString
                            Next
                        End If
                        mode_splitccmode = mode_splitccmode + 1
                    End If
                End If
            Next
            deleteselected1(dg1)
            findtotal1(dg1)
            ' Marks the last rows-many grid rows as checked. With rows = 0 the range runs from
            ' RowCount - 1 up to RowCount with a negative step, so nothing is marked.
            For it1 As Int16 = dgschol.RowCount - 1 To dgschol.RowCount() - rows Step -1
                dgschol.Item(0, it1).Value = True
            Next
        End If
        ' msg is never filled, so the result is empty unless the error return above fired.
        updatesplit1 = msg
    End Function
End Class
