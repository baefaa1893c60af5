' Lists instruments for the current enrolment number in a grid with a Select checkbox column, and
' lets the user merge or split the ticked rows. Load builds five columns and fills them from the
' sp_stdiff5 result returned by enrcheck. Merge (Button6) needs two or more ticked rows sharing
' one tax rate and one company; it appends a combined row with the earliest date and summed
' amount, then deletes the ticked rows. Split (Button5) gathers the same totals, asks for a split
' count and opens strcollection1, passing grids through the shared dg and dg1 variables, while
' Button2 passes this grid to strcollection2 through dg.
Imports System.Data.SqlClient

Public Class strcollection
    Private Sub strcollection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgschol.DataSource = Nothing
        dgschol.Rows.Clear()
        dgschol.Refresh()
        ' Clearing the columns before re-inserting them keeps repeated loads from stacking
        ' duplicate columns.
        dgschol.Columns.Clear()

        Dim chk1 As New DataGridViewCheckBoxColumn()

        chk1.Name = "c1"
        chk1.HeaderText = "Select"
        dgschol.Columns.Insert(0, chk1)

        Dim chk2 As New DataGridViewTextBoxColumn()
        chk2.Name = "InsDated"
        chk2.HeaderText = "Inst. Dated"
        dgschol.Columns.Insert(1, chk2)
        Dim chk5 As New DataGridViewTextBoxColumn()
        chk5.Name = "Amount"
        chk5.HeaderText = "Amount"
        dgschol.Columns.Insert(2, chk5)
        Dim chk6 As New DataGridViewTextBoxColumn()
        chk6.Name = "Taxrate"
        chk6.HeaderText = "Tax_rate"
        dgschol.Columns.Insert(3, chk6)
        Dim chk7 As New DataGridViewTextBoxColumn()

        chk7.Name = "Company"
        chk7.HeaderText = "Company"
        dgschol.Columns.Insert(4, chk7)


        ' The stored procedure takes a single input, @eno, taken from the shared current_eno.
        Dim PA(0) As SqlParameter
        PA(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        PA(0).Direction = ParameterDirection.Input
        PA(0).Value = current_eno

        Dim dt3 As DataTable


        dt3 = enrcheck("sp_stdiff5", PA)
        If dt3.Rows.Count > 0 Then
            Dim i2 As Integer = 0
            Dim mi11 As Integer = 0
            Dim ni1 As Integer = -1
            For i2 = 0 To dt3.Rows.Count - 1

                dgschol.Rows.Add(1)
                ni1 = ni1 + 1
                ' Source columns map out of order: 1 becomes the date, 5 the amount, 0 the tax
                ' rate and 7 the company. The Select cell is left unset, so every row starts
                ' unticked.
                dgschol.Item(1, ni1).Value = dt3.Rows(i2).Item(1).ToString
                dgschol.Item(2, ni1).Value = dt3.Rows(i2).Item(5).ToString
                dgschol.Item(3, ni1).Value = dt3.Rows(i2).Item(0).ToString
                dgschol.Item(4, ni1).Value = dt3.Rows(i2).Item(7).ToString
            Next i2
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Merge, split and Button3 are disabled before this grid is handed on through dg and the
        ' panel is replaced by strcollection2.
        Button5.Enabled = False
        Button6.Enabled = False
        Button3.Enabled = False

        dg = dgschol
        clearpanel12()

        Dim fd As New strcollection2
        fd.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(fd)
        fd.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        fd.Dock = Windows.Forms.DockStyle.Fill
        current_screen = "STDue"
        fd.Show()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim valcount As Integer = 0
        Dim valcount1 As Integer = 0
        Dim rate_ As Double = 0.0
        Dim comp_ As String = ""
        Dim i As Int16

        For i = 0 To dgschol.RowCount - 1
            If (dgschol.Item(0, i).Value = True) Then
                valcount = valcount + 1
                ' The first ticked row's rate becomes the reference and later rows are compared
                ' against it.
                If valcount = 1 Then
                    rate_ = dgschol.Item(3, i).Value
                Else
                    If rate_ <> dgschol.Item(3, i).Value Then
                        valcount1 = 1
                    End If
                End If
                ' An empty comp_ marks "no reference yet", so if the first ticked row has a blank
                ' company, the next ticked row's company becomes the reference instead.
                If comp_ = "" Then
                    comp_ = dgschol.Item(4, i).Value
                Else
                    If comp_ <> dgschol.Item(4, i).Value Then
                        valcount1 = 1
                    End If
                End If
            End If
        Next


        ' For example, two ticked rows with equal rates and companies pass, while a single ticked
        ' row or any mismatch shows the message and stops.
        If valcount > 1 And valcount1 = 0 Then

        Else
            MsgBox("Please select multiple instruments to merge / instruments of same tax rate to merge / instruments belonging to same company to merge.")
            Exit Sub
        End If
        ' Amounts are summed into a Double, so fractions are kept in the total.
        Dim sum4 As Double
        ' Starting ten years ahead, the date only moves earlier. If every ticked date is later
        ' than that, the start value is kept.
        Dim dateview1 As Date = DateAdd(DateInterval.Year, 10, Today)

        Dim i10 As Int16
        sum4 = 0

        For i10 = 0 To dgschol.RowCount - 1
            If (dgschol.Item(0, i10).Value = True) Then
                If dateview1 > dgschol.Item(1, i10).Value Then
                    dateview1 = dgschol.Item(1, i10).Value
                End If
                If (dgschol.Item(2, i10).Value <> 0) Then
                    sum4 = sum4 + dgschol.Item(2, i10).Value
                End If
            End If
        Next

        ' The merged row is appended with its Select cell unticked, so the removal loop below
        ' keeps it. With rows 0 and 2 ticked out of three, it goes in at index 3 and ends up at
        ' index 1.
        Dim ro As Integer = dgschol.RowCount - 1
        dgschol.RowCount = dgschol.RowCount + 1
        dgschol.Item(1, ro + 1).Value = Convert.ToDateTime(dateview1).ToString("yyyy-MM-dd")
        dgschol.Item(2, ro + 1).Value = sum4
        dgschol.Item(3, ro + 1).Value = rate_
        dgschol.Item(4, ro + 1).Value = comp_

        Dim i11 As Integer
        ' Walking backwards means each RemoveAt only shifts rows already visited.
        For i11 = dgschol.RowCount - 1 To 0 Step -1

            If (dgschol.Item(0, i11).Value = True) Then
                dgschol.Rows.RemoveAt(i11)
            End If

        Next


    End Sub

    ''' <summary>
    ''' Split gathers the same earliest date, amount total and tax-rate check as merge but does not
    ''' compare companies. It also lists each ticked date in cmb1.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim valcount As Integer = 0
        Dim valcount1 As Integer = 0
        Dim rate_ As Double = 0.0
        Dim sum4 As Double
        sum4 = 0
        Dim dateview1 As Date = DateAdd(DateInterval.Year, 10, Today)
        cmb1.Items.Clear()
        Dim i As Int16


        For i = 0 To dgschol.RowCount - 1
            If (dgschol.Item(0, i).Value = True) Then
                valcount = valcount + 1
                cmb1.Items.Add(dgschol.Item(1, i).Value)
                If dateview1 > dgschol.Item(1, i).Value Then
                    dateview1 = dgschol.Item(1, i).Value
                End If
                If valcount = 1 Then
                    rate_ = dgschol.Item(3, i).Value
                Else
                    If rate_ <> dgschol.Item(3, i).Value Then
                        valcount1 = 1
                    End If
                End If
                If (dgschol.Item(2, i).Value <> 0) Then
                    sum4 = sum4 + dgschol.Item(2, i).Value
                End If
            End If
        Next


        If valcount = 0 Then
            MsgBox("Please select atleast one instrument to split.")
            Exit Sub
        End If
        If valcount1 > 0 Then
            MsgBox("Multiple tax rates can't be splitted together.")
            Exit Sub
        End If

        ' Val turns the reply into a number, so "3" gives three split rows, while blank, zero or
        ' non-numeric text ends the split.
        Dim input1 As String = InputBox("How many splits?", "Number of splits.", 0)
        If Val(input1) > 0 Then
        Else
            Exit Sub
        End If
        clearpanel12()

        Dim stc As New strcollection1
        stc.Label1.Text = Convert.ToDateTime(dateview1).ToString("yyyy-MM-dd")
        stc.Label3.Text = sum4
        stc.Label4.Text = rate_
        stc.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(stc)
        stc.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        stc.Dock = Windows.Forms.DockStyle.Fill
        stc.Show()
        ' dg now points to the new form's grid, sized to the split count, and dg1 keeps this grid.
        ' The ticked rows here are left in place.
        dg = stc.dgschol
        dg.RowCount = Val(input1)


        dg1 = dgschol


    End Sub

    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint

    End Sub
End Class
