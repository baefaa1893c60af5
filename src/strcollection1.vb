Imports System.Data.SqlClient
''' <summary>
''' Split screen of the tax-difference instruments (strcollection). The caller sets Label1 to the
''' earliest date, Label3 to the total and Label4 to the tax rate of the ticked instruments, and
''' the number of grid rows to the number of splits. Proceed stores the splits for current_eno and
''' replaces the ticked rows of dg1 with them (updatesplite).
''' </summary>
Public Class strcollection1

    Private Sub strcollection1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim h As Integer = Eform1.SplitContainer1.Panel2.Height
        Dim w As Integer = Eform1.SplitContainer1.Panel2.Width
        Panel1.Size = New Size(5, h)
        Panel1.BackColor = Color.Gainsboro
        Panel2.Size = New Size(w, 5)
        Panel2.BackColor = Color.Gainsboro
        Panel3.Size = New Size(5, h)
        Panel3.BackColor = Color.Gainsboro
        Panel4.Size = New Size(w, 5)
        Panel4.BackColor = Color.Gainsboro
        dgschol.AllowUserToAddRows = False
        dgschol.Columns.Clear()
        ' Positions are fixed: Proceed reads the mode from 0, the date from 1 and the amount from 2.
        Dim mode As New DataGridViewComboBoxColumn
        mode.Name = "c3"
        mode.HeaderText = "Mode of Instrument."
        dgschol.Columns.Insert(0, mode)
        Dim p(0) As SqlParameter
        p(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        p(0).Value = current_eno
        Dim dt As DataTable = enrcheck("sp_getsplitmode", p)
        For i = 0 To dt.Rows.Count - 1
            If InStr(dt.Rows(i)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(i)(0).ToString)
                Exit For
            End If
            mode.Items.Add(dt.Rows(i)(0).ToString)
        Next
        ' The dates offered are those of the ticked instruments, which strcollection put in cmb1.
        Dim dates As New DataGridViewComboBoxColumn
        dates.Name = "c1"
        dates.HeaderText = "Instrument Date"
        dgschol.Columns.Insert(1, dates)
        For Each d In cmb1.Items
            dates.Items.Add(Convert.ToDateTime(d).ToString("yyyy-MM-dd"))
        Next
        If Not dates.Items.Contains(Label1.Text) And Label1.Text <> "." Then dates.Items.Add(Label1.Text)
        Dim amt As New DataGridViewTextBoxColumn
        amt.Name = "c2"
        amt.HeaderText = "Amount"
        dgschol.Columns.Insert(2, amt)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim total As Integer = 0
        For s = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, s).Value = "" Or dgschol.Item(1, s).Value = "" Or dgschol.Item(2, s).Value = "" Then
                MsgBox("Please provide all the information.")
                Exit Sub
            End If
            total = total + Val(dgschol.Item(2, s).Value)
        Next
        If total <> Val(Label3.Text) Then
            MsgBox("Please split to the exact total value " & Label3.Text & ".")
            Exit Sub
        End If
        Dim p(0) As SqlParameter
        p(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        p(0).Value = current_eno
        Dim dt As DataTable = enrcheck("sp_deletesplits1", p)
        If dt.Rows.Count > 0 AndAlso InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
            MsgBox(dt.Rows(0)(0).ToString)
            Exit Sub
        End If
        For a = 0 To dgschol.RowCount - 1
            Dim sp(3) As SqlParameter
            sp(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
            sp(0).Value = current_eno
            sp(1) = New SqlParameter("@dt", SqlDbType.VarChar, 25)
            sp(1).Value = dgschol.Item(1, a).Value
            sp(2) = New SqlParameter("@amt", SqlDbType.Int)
            sp(2).Value = dgschol.Item(2, a).Value
            sp(3) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
            sp(3).Value = dgschol.Item(0, a).Value
            dt = enrcheck("sp_insertsplit1", sp)
            If dt.Rows.Count > 0 AndAlso InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Exit Sub
            End If
        Next
        splitok = True
        Dim msg As String = updatesplite(dg1)
        If msg <> "" Then MsgBox(msg)
        Button1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Closes this screen and puts the instruments screen (the form of dg1) back in its place.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim back As Form = dg1.FindForm()
        Me.Close()
        If back IsNot Nothing Then Eform1.SplitContainer1.Panel2.Controls.Add(back)
    End Sub

End Class
