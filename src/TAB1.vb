' Fills a grid with the TAB options returned for the current registration and centre, behind a
' leading check box column. Select accepts exactly one ticked row, stores its first result column
' in TAB_option and closes the form. Load rebuilds every column from scratch and locks all of them
' except the check box.
Imports System.Data.SqlClient
''' <summary>
''' The TAB (tablet) options offered to the student on the fee calculation screen ("Show TAB
''' options"). Ticking one option and pressing Select makes it the TAB_option of the fee calc sheet.
''' </summary>
Public Class TAB1

    Private Sub TAB1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The four border strips are sized from Eform1's SplitContainer2.Panel1. Side strips are 5
        ' wide and full height, and top and bottom strips are full width and 5 high.
        Dim h As Integer = Eform1.SplitContainer2.Panel1.Height
        Dim w As Integer = Eform1.SplitContainer2.Panel1.Width
        Panel1.Size = New Size(5, h)
        Panel1.BackColor = Color.Gainsboro
        Panel2.Size = New Size(w, 5)
        Panel2.BackColor = Color.Gainsboro
        Panel3.Size = New Size(5, h)
        Panel3.BackColor = Color.Gainsboro
        Panel4.Size = New Size(w, 5)
        Panel4.BackColor = Color.Gainsboro
        dgschol.Columns.Clear()
        Dim chk As New DataGridViewCheckBoxColumn
        chk.Name = "c1"
        chk.HeaderText = "Select"
        ' Clearing first keeps the check box at grid column 0 and the first result column at 1,
        ' the two indexes Button1_Click reads.
        dgschol.Columns.Insert(0, chk)
        Dim p(1) As SqlParameter
        p(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 25)
        p(0).Value = current_regno
        p(1) = New SqlParameter("@centre", SqlDbType.NVarChar, 20)
        p(1).Value = current_centre
        Dim dt As DataTable = enrcheck("sp_gettaboptions", p)
        If dt.Rows.Count > 0 AndAlso InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
            MsgBox(dt.Rows(0)(0).ToString)
            Exit Sub
        End If
        ' Result columns follow the Select column in their own order; column 1 is the option.
        For Each c As DataColumn In dt.Columns
            dgschol.Columns.Add(c.ColumnName, c.ColumnName)
        Next
        For Each r As DataRow In dt.Rows
            ' Each grid row starts with False for an unticked box, followed by the row's values,
            ' so they line up with the columns added above.
            Dim v As New List(Of Object) From {False}
            v.AddRange(r.ItemArray)
            dgschol.Rows.Add(v.ToArray)
        Next
        ' Starting at 1 leaves only the check box column editable.
        For k = 1 To dgschol.ColumnCount - 1
            dgschol.Columns(k).ReadOnly = True
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sel As Integer = -1
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(0, i).Value = True Then
                ' A second ticked row stops the search. For example, with rows 0 and 2 ticked, sel
                ' becomes 0 and row 2 raises the message.
                If sel >= 0 Then
                    MsgBox("Please select a single TAB option.")
                    Exit Sub
                End If
                sel = i
            End If
        Next
        If sel < 0 Then
            MsgBox("Please select a TAB option.")
            Exit Sub
        End If
        TAB_option = dgschol.Item(1, sel).Value.ToString
        Me.Close()
    End Sub

End Class
