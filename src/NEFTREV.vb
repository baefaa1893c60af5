''' <summary>
''' Shows transaction rows in a grid with a tick column and opens a split screen for one ticked row.
''' On load, the four edge panels are sized to one percent of the first screen's height or width.
''' loadneftdetails rebuilds nine columns and copies a caller's table into them, shifted one place
''' right so column 0 stays free for the tick. Button2 needs exactly one ticked row and a positive
''' split count. It then replaces whatever NEFTCheck.Panel10 holds with a borderless NEFTRev1 that
''' fills the panel.
''' </summary>
Public Class NEFTRev

    Private Sub adjustscreen()
        Dim allscreens As Screen() = Screen.AllScreens

        Dim screenheight = allscreens(0).Bounds.Height
        Dim screenwidth = allscreens(0).Bounds.Width

        ' On a screen 1080 pixels high, 1080 * 0.01 = 10.8, which becomes 11 when stored in the
        ' integer Height.
        Panel1.Height = screenheight * 0.01
        Panel2.Height = screenheight * 0.01
        Panel3.Width = screenwidth * 0.01
        Panel4.Width = screenwidth * 0.01

    End Sub
    Private Sub NEFTRev_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustscreen()
    End Sub
    ''' <summary>
    ''' dtr is late-bound, so it only needs Rows, Columns and a Rows(i)(j) indexer, as a DataTable
    ''' has.
    ''' </summary>
    Public Sub loadneftdetails(ByRef dtr As Object)
        dgschol.Columns.Clear()
        dgschol.Rows.Clear()
        Dim chkcolneft1 As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
        chkcolneft1.Name = "dc1"
        chkcolneft1.HeaderText = "Select"
        dgschol.Columns.Insert(0, chkcolneft1)

        Dim colneft2 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        colneft2.Name = "dc2"
        colneft2.HeaderText = "Transaction Ref"
        dgschol.Columns.Insert(1, colneft2)

        Dim colneft3 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        colneft3.Name = "dc3"
        colneft3.HeaderText = "Category"
        dgschol.Columns.Insert(2, colneft3)

        Dim colneft4 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        colneft4.Name = "dc4"
        colneft4.HeaderText = "Amount"
        dgschol.Columns.Insert(3, colneft4)

        Dim colneft5 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        colneft5.Name = "dc5"
        colneft5.HeaderText = "Trans Date"
        dgschol.Columns.Insert(4, colneft5)

        Dim colneft6 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        colneft6.Name = "dc6"
        colneft6.HeaderText = "Used for"
        dgschol.Columns.Insert(5, colneft6)

        Dim colneft7 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        colneft7.Name = "dc7"
        colneft7.HeaderText = "Modify Remark"
        dgschol.Columns.Insert(6, colneft7)

        Dim colneft8 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        colneft8.Name = "dc8"
        colneft8.HeaderText = "Reversal Remark"
        dgschol.Columns.Insert(7, colneft8)

        Dim colneft9 As DataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        colneft9.Name = "dc9"
        colneft9.HeaderText = "Tech Ref"
        dgschol.Columns.Insert(8, colneft9)


        dgschol.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgschol.Rows.Clear()
        dgschol.RowCount = 0

        Dim nooftr As Int16
        Dim noofcl As Int16

        If dtr.Rows.Count > 0 Then
            For nooftr = 0 To dtr.Rows.Count - 1
                ' Adding one row before filling it ensures that row index nooftr exists when its
                ' cells are written.
                dgschol.RowCount = dgschol.RowCount + 1
                For noofcl = 0 To dtr.Columns.Count - 1
                    ' Source column j goes into grid column j + 1, so the source may have at most
                    ' eight columns before the index runs past the nine grid columns.
                    dgschol(noofcl + 1, nooftr).Value = dtr.Rows(nooftr)(noofcl).ToString
                Next
            Next
        Else
            MsgBox("No Data found.")
        End If
        dgschol.Refresh()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim say1 As String
        Dim val1 As Integer = 0
        For i As Int16 = 0 To dgschol.RowCount - 1
            ' A cell that was never ticked holds Nothing, which compares as False and is not
            ' counted.
            If dgschol(0, i).Value = True Then
                val1 = val1 + 1
            End If
        Next
        ' Zero ticks and several ticks both stop here.
        If Not val1 = 1 Then
            MsgBox("Please select Single Record to do Modify/Split")
            Exit Sub
        End If
        say1 = InputBox("How many splits?", "Number of splits.", 0)
        ' Val reads only a leading number, so "3 parts" gives 3 and text with no leading digits
        ' gives 0, which exits.
        If Val(say1) <= 0 Then
            Exit Sub
        End If
        ' Clearing first keeps only one embedded screen in Panel10; the screen placed before is
        ' disposed, while NEFTCheck's own Button2 and dgschol are only taken out as before.
        For Each old As NEFTRev1 In NEFTCheck.Panel10.Controls.OfType(Of NEFTRev1)().ToList()
            old.Dispose()
        Next
        NEFTCheck.Panel10.Controls.Clear()
        Dim form As New NEFTRev1()
        ' A form must stop being top-level before it can be added to another control's Controls.
        form.TopLevel = False
        NEFTCheck.Panel10.Controls.Add(form)
        form.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        form.Dock = DockStyle.Fill
        form.loaddetails(Val(say1))
        form.Show()

    End Sub
End Class
