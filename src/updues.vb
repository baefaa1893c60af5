''' <summary>
''' Form that summarises and exports a grid of fee dues. On load it fills the status labels with the
''' grid's row count and, when there are enough columns, with two fee totals. The button hands the
''' grid and a user-chosen .xlsx path to ToCsV, suggesting a file name picked by amt_tobe2.
''' </summary>
Public Class updues

    Private Sub updues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstat1.Text = ""
        lstat2.Text = ""
        lstat3.Text = ""
        lstat4.Text = ""

        lstat1.Text = dgschol1.RowCount.ToString + " row(s) found."

        ' Column index 11 is read below, so totals are shown only when at least 12 columns exist.
        ' Example: column 3 values 100 and 200, with only the second marked "Upgrade", give 300
        ' and 200.
        If dgschol1.ColumnCount >= 12 Then
            Dim toamt As Integer = 0
            Dim uptoamt As Integer = 0
            For i As Int16 = 0 To dgschol1.RowCount - 1
                toamt += dgschol1.Item(3, i).Value
                If dgschol1.Item(11, i).Value.ToString = "Upgrade" Then
                    uptoamt += dgschol1.Item(3, i).Value
                End If
            Next
            lstat2.Text = "Total Amount (W.o Tax) " + toamt.ToString
            lstat3.Text = "Total fee on Upgrade " + uptoamt.ToString
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Cursor = Cursors.WaitCursor
        If dgschol1.RowCount > 0 Then
            Dim str As String = ""
            str = System.IO.Path.GetTempPath
            str = Replace(str, "file:\", "")
            ' Values 1 to 3 replace the temp folder path with a file name; any other value leaves
            ' that path as the suggested name.
            If amt_tobe2 = 1 Then
                str = "feeduesold.xlsx"
            ElseIf amt_tobe2 = 2 Then
                str = "feeduesNew.xlsx"
            ElseIf amt_tobe2 = 3 Then
                str = "feeduesUpg.xlsx"
            End If
            Dim objSave As New SaveFileDialog
            objSave.Filter = "Excel Documents (*.xlsx)|*.xlsx"
            objSave.FileName = str
            If objSave.ShowDialog() = DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                ' Nothing is written if the dialog is cancelled.
                ToCsV(dgschol1, objSave.FileName)
                Me.Cursor = Cursors.WaitCursor
            End If
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.Default
            MsgBox("Nothing to Export")
        End If
    End Sub

    Private Sub dgschol1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellContentClick

    End Sub
End Class
