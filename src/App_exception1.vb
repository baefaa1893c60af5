' Shows account rows for the current number in a grid, totals its dues and collection columns, and
' lets buttons filter which kind of row is visible. On load the form sizes four border panels from
' Eform1's content panel, then fetches the table through getpay and binds it to dgschol. Every
' button rebinds the same table kept in dts. Each row is classed by column index 5 first and
' column index 6 second, and the cell-formatting handler and all three button handlers recompute
' both totals by that same rule.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.threading

Public Class App_exception1
    ''' <summary>
    ''' Holds the table from getpay so the buttons can rebind it without querying again; it is
    ''' declared without a type, so calls on it are late bound.
    ''' </summary>
    Dim dts = New DataTable()
    Private Sub App_exception1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Panels 1 and 3 take this height and panels 2 and 4 take this width, each 5 pixels thick,
        ' forming a gainsboro frame.
        Dim a As Integer = Eform1.SplitContainer2.Panel2.Height
        Dim b As Integer = Eform1.SplitContainer2.Panel2.Width


        Dim c1 As Color = Color.Gainsboro
        Dim c2 As Color = System.Drawing.Color.FromArgb(206, 0, 0)


        Panel1.Size = New System.Drawing.Size(5, a)
        Panel1.BackColor = c1
        Panel2.Size = New System.Drawing.Size(b, 5)
        Panel2.BackColor = c1
        Panel3.Size = New System.Drawing.Size(5, a)
        Panel3.BackColor = c1
        Panel4.Size = New System.Drawing.Size(b, 5)
        Panel4.BackColor = c1


        Panel5.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        dts = getpay(current_eno)
        If dts.Rows.Count > 0 Then
            ' A table with one column or none is treated as an error result rather than account
            ' data, and the grid is left unbound.
            If dts.Columns.Count <= 1 Then
                MsgBox("Error in getting data.")
                Exit Sub
            End If
            dgschol.AlternatingRowsDefaultCellStyle = New DataGridViewCellStyle
            dgschol.ReadOnly = True


            dgschol.DataSource = dts
            dgschol.Refresh()
        End If

    End Sub
    Public Function getpay(ByVal uname As Object) As DataTable
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = uname

        getpay = New DataTable
        getpay = enrcheck("sp_getaccountdetails", param)
    End Function
    ''' <summary>
    ''' Runs on every cell formatting event and rescans all rows each time, so the row colors and
    ''' both labels follow the current grid contents.
    ''' </summary>
    Private Sub dgschol_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgschol.CellFormatting
        Dim dues As Decimal = 0
        Dim col As Decimal = 0
        For k As System.Int16 = 0 To dgschol.Rows.Count - 1
            ' Column index 5 wins: a row with 100 there and 50 in column 6 adds 100 to dues only
            ' and turns yellow. A row blank in both columns is neither counted nor recolored, and
            ' a DBNull cell converts to an empty string here.
            If dgschol.Item(5, k).Value.ToString() = "" = False Then
                ' Val reads the leading number and gives 0 for text; fractional parts are kept
                ' in the sum, so "10.5" adds 10.5.
                dues = dues + Val(dgschol.Item(5, k).Value.ToString())
                dgschol.Rows(k).DefaultCellStyle.BackColor = Color.Yellow
            ElseIf dgschol.Item(6, k).Value.ToString() = "" = False Then
                col = col + Val(dgschol.Item(6, k).Value.ToString())
                dgschol.Rows(k).DefaultCellStyle.BackColor = Color.White
            End If
        Next
        Label1.Text = "Total Dues " & dues
        Label2.Text = "Total collection " & col
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim dues As Decimal = 0 : Dim col As Decimal = 0
        dgschol.DataSource = dts
        dgschol.Refresh()
        ' The current cell is cleared first because a DataGridView throws when asked to hide the
        ' row that holds the current cell.
        dgschol.CurrentCell = Nothing
        For k As System.Int16 = 0 To dgschol.Rows.Count - 1
            If dgschol.Item(5, k).Value.ToString() = "" = False Then
                dues = dues + Val(dgschol.Item(5, k).Value.ToString())
                ' Dues rows are hidden and collection rows are shown.
                dgschol.Rows(k).Visible = False
            ElseIf dgschol.Item(6, k).Value.ToString() = "" = False Then
                col = col + Val(dgschol.Item(6, k).Value.ToString())
                dgschol.Rows(k).Visible = True
            End If
        Next
        Label1.Text = "Total Dues " & dues
        Label2.Text = "Total collection " & col
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dues As Decimal = 0 : Dim col As Decimal = 0
        dgschol.DataSource = dts
        dgschol.Refresh()
        dgschol.CurrentCell = Nothing
        For k As System.Int16 = 0 To dgschol.Rows.Count - 1
            If dgschol.Item(5, k).Value.ToString() = "" = False Then
                dues = dues + Val(dgschol.Item(5, k).Value.ToString())
                ' Opposite filter to Button2: dues rows are shown and collection rows are hidden.
                dgschol.Rows(k).Visible = True
            ElseIf dgschol.Item(6, k).Value.ToString() = "" = False Then
                col = col + Val(dgschol.Item(6, k).Value.ToString())
                dgschol.Rows(k).Visible = False
            End If
        Next
        Label1.Text = "Total Dues " & dues
        Label2.Text = "Total collection " & col
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dues As Decimal = 0 : Dim col As Decimal = 0
        dgschol.DataSource = dts
        dgschol.Refresh()
        dgschol.CurrentCell = Nothing
        For k As System.Int16 = 0 To dgschol.Rows.Count - 1
            If dgschol.Item(5, k).Value.ToString() = "" = False Then
                dues = dues + Val(dgschol.Item(5, k).Value.ToString())
                ' Both kinds of row are shown here, undoing either filter; the totals come out the
                ' same in all three buttons, since only visibility differs.
                dgschol.Rows(k).Visible = True
            ElseIf dgschol.Item(6, k).Value.ToString() = "" = False Then
                col = col + Val(dgschol.Item(6, k).Value.ToString())
                dgschol.Rows(k).Visible = True
            End If
        Next
        Label1.Text = "Total Dues " & dues
        Label2.Text = "Total collection " & col
    End Sub
End Class
