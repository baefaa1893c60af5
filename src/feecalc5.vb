' Turns the rows of the `dg` grid into a payment-instrument grid (`dgschol1`) and writes the dues
' rows back to the database through the `sp_insertduesm` stored procedure. `current_screen`
' selects the mode on load. "CollectDues" hides Buttons 1, 3, 4 and 5 and rebuilds the grid.
' "Createfeecalc5" also rebuilds the grid. "Editfeecalc5" hands the filling to `refreshdgschol1`.
' Both `dgschol1` and `saveduesm` read `dg` by fixed column positions: 1 category, 2 favour, 3 due
' date, 4 mode, 5 tax, 7 refundable, 8 club id, 9 split id, 10 amount.
Imports System.Data.SqlClient
Imports ExcelExportJ
Imports System.Drawing.Printing
Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to an empty string every time the form loads, so it never keeps a value across reloads.
    ''' </summary>
    Private walletmode As Object
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Has 16 fixed columns, indexed 0 to 15, in Create and CollectDues modes; the loading code
    ''' addresses every cell by position, so reordering columns breaks it.
    ''' </summary>
    Friend WithEvents dgschol1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lstat1 As System.Windows.Forms.Label
    Friend WithEvents lstat3 As System.Windows.Forms.Label
    Friend WithEvents lstat2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button

    ''' <summary>
    ''' Saves each `dg` row as one dues record for `current_regno` and stops at the first row whose
    ''' result reports an error.
    ''' </summary>
    Private Sub saveduesm()
        Dim startrow As Integer = 0
        Dim dt As DataTable
        ' Rows are sent one at a time, each in its own call, so rows saved before a failing row
        ' stay saved.
        For i As Integer = startrow To dg.RowCount - 1
            ' `para(9)` holds ten parameters, indexes 0 to 9, in the order `sp_insertduesm`
            ' receives them.
            Dim para(9) As SqlParameter
            para(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 1000)
            para(0).Direction = ParameterDirection.Input
            ' The same registration number goes on every row; only the remaining nine values come
            ' from the grid.
            para(0).Value = current_regno
            para(1) = New SqlParameter("@amt", SqlDbType.BigInt)
            para(1).Direction = ParameterDirection.Input
            ' An empty cell becomes `DBNull`, so the procedure gets SQL NULL instead of an empty
            ' string that would fail to convert to BigInt; the fields below follow the same rule.
            If dg.Item(10, i).Value.ToString = "" Then
                para(1).Value = DBNull.Value
            Else
                para(1).Value = dg.Item(10, i).Value
            End If
            ' Precision 10, scale 6 leaves four digits before the decimal point for the tax value.
            para(2) = New SqlParameter("@st", SqlDbType.Decimal, 10, 6)
            para(2).Direction = ParameterDirection.Input
            If dg.Item(5, i).Value.ToString = "" Then
                para(2).Value = DBNull.Value
            Else
                para(2).Value = dg.Item(5, i).Value
            End If
            para(3) = New SqlParameter("@dt", SqlDbType.VarChar, 50)
            para(3).Direction = ParameterDirection.Input
            If dg.Item(3, i).Value.ToString = "" Then
                para(3).Value = DBNull.Value
            Else
                para(3).Value = dg.Item(3, i).Value
            End If
            para(4) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
            para(4).Direction = ParameterDirection.Input
            If dg.Item(4, i).Value.ToString = "" Then
                para(4).Value = DBNull.Value
            Else
                para(4).Value = dg.Item(4, i).Value
            End If
            para(5) = New SqlParameter("@feecat", SqlDbType.VarChar, 200)
            para(5).Direction = ParameterDirection.Input
            If dg.Item(1, i).Value.ToString = "" Then
                para(5).Value = DBNull.Value
            Else
                para(5).Value = dg.Item(1, i).Value
            End If
            para(6) = New SqlParameter("@fav", SqlDbType.VarChar, 300)
            para(6).Direction = ParameterDirection.Input
            If dg.Item(2, i).Value.ToString = "" Then
                para(6).Value = DBNull.Value
            Else
                para(6).Value = dg.Item(2, i).Value
            End If
            para(7) = New SqlParameter("@ref", SqlDbType.VarChar, 20)
            para(7).Direction = ParameterDirection.Input
            If dg.Item(7, i).Value.ToString = "" Then
                para(7).Value = DBNull.Value
            Else
                para(7).Value = dg.Item(7, i).Value
            End If
            para(8) = New SqlParameter("@clubid", SqlDbType.Int)
            para(8).Direction = ParameterDirection.Input
            If dg.Item(8, i).Value.ToString = "" Then
                para(8).Value = DBNull.Value
            Else
                para(8).Value = dg.Item(8, i).Value
            End If
            para(9) = New SqlParameter("@splitid", SqlDbType.Int)
            para(9).Direction = ParameterDirection.Input
            If dg.Item(9, i).Value.ToString = "" Then
                para(9).Value = DBNull.Value
            Else
                para(9).Value = dg.Item(9, i).Value
            End If
            dt = New DataTable
            ' `enrcheck` returns a table, and its first cell is inspected for an error text.
            dt = enrcheck("sp_insertduesm", para)
            If dt.Rows.Count > 0 Then
                ' Any first cell containing "Error" counts as a failure; the message is shown and
                ' `Return` skips all remaining rows.
                If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0).Item(0).ToString)
                    Return

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sizes the border panels, adjusts buttons for the current screen, and then builds or
    ''' refreshes the instrument grid.
    ''' </summary>
    Private Sub feecalc5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        walletmode = ""

        Dim ht As Integer
        Dim wt As Integer
        ' The border sizes follow the host container's `Panel2` as it is when the form loads;
        ' later resizes do not change them.
        ht = Eform1.SplitContainer1.Panel2.Height
        wt = Eform1.SplitContainer1.Panel2.Width


        Dim bcolor As Color = Color.Gainsboro
        Dim bcolor1 As Color = Color.FromArgb(206, 0, 0)
        ' Panels 1 and 3 become 5-pixel-wide vertical strips and Panels 2 and 4 become
        ' 5-pixel-tall horizontal strips, together forming a grey frame.
        Panel1.Size = New Size(5, ht)
        Panel1.BackColor = bcolor
        Panel2.Size = New Size(wt, 5)
        Panel2.BackColor = bcolor
        Panel3.Size = New Size(5, ht)
        Panel3.BackColor = bcolor
        Panel4.Size = New Size(wt, 5)
        Panel4.BackColor = bcolor

        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)

        ' In the collection flow only `Button2` stays visible, relabelled "Proceed".
        If current_screen = "CollectDues" Then
            Button1.Visible = False
            Button3.Visible = False
            Button4.Visible = False
            Button5.Visible = False
            Button2.Text = "Proceed"

        Else

        End If

        ' Both of these modes rebuild the grid from scratch, so columns and rows from an earlier
        ' load are discarded first.
        If current_screen = "Createfeecalc5" Or current_screen = "CollectDues" Then
            dgschol1.Columns.Clear()
            dgschol1.Rows.Clear()
            Dim c2 As Integer = -9

            Dim c10 As DataGridViewTextBoxColumn
            c10 = New DataGridViewTextBoxColumn
            c10.Name = "c1"
            c10.HeaderText = "S.No"
            ' Column 0 is hidden and holds the club id from `dg` column 8, the same value as
            ' column 14.
            dgschol1.Columns.Insert(0, c10)
            dgschol1.Columns(0).Visible = False

            Dim c9 As DataGridViewTextBoxColumn
            c9 = New DataGridViewTextBoxColumn
            c9.Name = "c2"
            c9.HeaderText = "Fee + Tax"
            ' Columns 1 to 4 are copied from `dg` and shown in red to mark them as fixed data;
            ' they are made read-only after filling.
            dgschol1.Columns.Insert(1, c9)
            dgschol1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            dgschol1.Columns(1).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            dgschol1.Columns(1).DefaultCellStyle.ForeColor = Color.Red

            Dim c4 As DataGridViewTextBoxColumn
            c4 = New DataGridViewTextBoxColumn
            c4.Name = "c3"
            c4.HeaderText = "Mode"
            dgschol1.Columns.Insert(2, c4)
            dgschol1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            dgschol1.Columns(2).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            dgschol1.Columns(2).DefaultCellStyle.ForeColor = Color.Red

            Dim c5 As DataGridViewTextBoxColumn
            c5 = New DataGridViewTextBoxColumn
            c5.Name = "c4"
            c5.HeaderText = "Due Date"
            dgschol1.Columns.Insert(3, c5)
            dgschol1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            dgschol1.Columns(3).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            dgschol1.Columns(3).DefaultCellStyle.ForeColor = Color.Red

            Dim c13 As DataGridViewTextBoxColumn
            c13 = New DataGridViewTextBoxColumn
            c13.Name = "c5"
            c13.HeaderText = "Favour"
            dgschol1.Columns.Insert(4, c13)
            dgschol1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            dgschol1.Columns(4).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            dgschol1.Columns(4).DefaultCellStyle.ForeColor = Color.Red

            Dim c14 As DataGridViewTextBoxColumn
            c14 = New DataGridViewTextBoxColumn
            c14.Name = "c6"
            c14.HeaderText = "Amt. on Ins."
            ' Column 5 is left empty for the user to enter the amount on each instrument.
            dgschol1.Columns.Insert(5, c14)
            dgschol1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            dgschol1.Columns(5).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

            ' A combo cell only shows a value found in these five items, so the mode copied into
            ' column 6 must match one of them exactly.
            Dim c6 As DataGridViewComboBoxColumn
            c6 = New DataGridViewComboBoxColumn
            c6.Name = "c7"
            c6.HeaderText = "Mode of Inst."
            dgschol1.Columns.Insert(6, c6)
            c6.Items.Add("CDC")
            c6.Items.Add("DD")
            c6.Items.Add("NEFT")
            c6.Items.Add("PDC")
            c6.Items.Add("Wallet")
            dgschol1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            dgschol1.Columns(6).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

            Dim c7 As DataGridViewTextBoxColumn
            c7 = New DataGridViewTextBoxColumn
            c7.Name = "c8"
            c7.HeaderText = "Dated(ddMMyyyy)"
            dgschol1.Columns.Insert(7, c7)
            dgschol1.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            dgschol1.Columns(7).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

            Dim c8 As DataGridViewTextBoxColumn
            c8 = New DataGridViewTextBoxColumn
            c8.Name = "c9"
            c8.HeaderText = "Ins. No."
            dgschol1.Columns.Insert(8, c8)
            dgschol1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            dgschol1.Columns(8).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

            Dim c11 As DataGridViewComboBoxColumn
            c11 = New DataGridViewComboBoxColumn
            c11.Name = "c10"
            c11.HeaderText = "Drawn from"
            Dim dtstud As New DataTable
            ' The bank list for the "Drawn from" combo comes from `sp_getbank`; the first column
            ' of each returned row becomes one item.
            Dim cmdst As New SqlCommand("sp_getbank")
            cmdst.CommandType = CommandType.StoredProcedure
            Dim dastlist As New SqlDataAdapter(cmdst)
            cmdst.Connection = OpenConnection()
            Try
                dastlist.Fill(dtstud)
            Catch exp As Exception
                dtstud.Columns.Add("desc", Type.GetType("System.String"))
                dtstud.Rows.Add("Error " & exp.ToString)
            End Try
            ' Placed after the `Try` block, so the connection is closed whether or not the fill
            ' succeeded.
            CloseConnection(cmdst.Connection)

            If dtstud.Rows.Count > 0 Then
                ' On error the load stops here, leaving only columns 0 to 8 built, no rows added,
                ' and the totals labels unchanged.
                If InStr(dtstud.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dtstud.Rows(0).Item(0).ToString)
                    Return

                End If
                ' If the procedure returns no rows, the combo stays empty but the column is still
                ' inserted.
                c11.Items.Clear()
                For iii As Object = 0 To dtstud.Rows.Count - 1
                    c11.Items.Add(dtstud.Rows(iii).Item(0).ToString)
                Next
            End If

            dgschol1.Columns.Insert(9, c11)
            dgschol1.Columns(9).MinimumWidth = 200
            dgschol1.Columns(9).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

            Dim c15 As DataGridViewComboBoxColumn
            c15 = New DataGridViewComboBoxColumn
            c15.Name = "c11"
            c15.HeaderText = "Clearing Type"
            dgschol1.Columns.Insert(10, c15)
            c15.Items.Add("Local")
            c15.Items.Add("Outstation")
            dgschol1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            dgschol1.Columns(10).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            ' Clearing Type is hidden but editable; each row defaults it to "Local" below.
            dgschol1.Columns(10).Visible = False


            Dim c18 As DataGridViewTextBoxColumn
            c18 = New DataGridViewTextBoxColumn
            c18.Name = "c12"
            c18.HeaderText = "Category"
            ' Columns 11 to 15 are hidden and keep the category, tax, refundable flag, club id and
            ' split id from `dg`, so every row keeps its source values.
            dgschol1.Columns.Insert(11, c18)
            dgschol1.Columns(11).ReadOnly = True
            dgschol1.Columns(11).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
            dgschol1.Columns(11).Visible = False

            Dim c16 As DataGridViewTextBoxColumn
            c16 = New DataGridViewTextBoxColumn
            c16.Name = "c13"
            c16.HeaderText = "STax"
            dgschol1.Columns.Insert(12, c16)
            dgschol1.Columns(12).Visible = False

            Dim c17 As DataGridViewTextBoxColumn
            c17 = New DataGridViewTextBoxColumn
            c17.Name = "c14"
            c17.HeaderText = "Refundable"
            dgschol1.Columns.Insert(13, c17)
            dgschol1.Columns(13).Visible = False

            Dim adcr As DataGridViewTextBoxColumn
            adcr = New DataGridViewTextBoxColumn
            adcr.Name = "c15"
            adcr.HeaderText = "Clubid"
            dgschol1.Columns.Insert(14, adcr)
            dgschol1.Columns(14).Visible = False

            Dim adsp As DataGridViewTextBoxColumn
            adsp = New DataGridViewTextBoxColumn
            adsp.Name = "c16"
            adsp.HeaderText = "Splitid"
            dgschol1.Columns.Insert(15, adsp)
            dgschol1.Columns(15).Visible = False

            Dim totalpayseg As Integer = 0
            Dim totalammt As Integer = 0
            Dim totalginstall As Integer = 0

            ' Grows `dgschol1` by one row per `dg` row, so row `i` in both grids refers to the
            ' same due.
            For i As Object = 0 To dg.RowCount - 1
                dgschol1.RowCount = dgschol1.RowCount + 1
                dgschol1.Item(0, i).Value = dg.Item(8, i).Value
                ' `Val` reads the leading number of the cell and `Math.Round` rounds half to even;
                ' for example, "1250.6" gives 1251 and "1250.5" gives 1250.
                dgschol1.Item(1, i).Value = Math.Round(Val(dg.Item(10, i).Value))
                totalammt = totalammt + dgschol1.Item(1, i).Value
                dgschol1.Item(2, i).Value = dg.Item(4, i).Value

                ' A due date that does not parse is replaced by today's date as yyyy-MM-dd; a
                ' valid date is copied unchanged.
                If Not IsDate(dg.Item(3, i).Value) Then
                    dgschol1.Item(3, i).Value = Convert.ToDateTime(Today()).ToString("yyyy-MM-dd")
                Else
                    dgschol1.Item(3, i).Value = dg.Item(3, i).Value
                End If
                dgschol1.Item(4, i).Value = dg.Item(2, i).Value
                If dg.Item(7, i).Value <> Nothing Then totalginstall = totalginstall + Math.Round(Val(dg.Item(10, i).Value))
                ' Adds up column 5 amounts only where a value is present; empty cells contribute
                ' nothing to the collected total.
                If dgschol1.Item(5, i).Value <> Nothing Then totalpayseg = totalpayseg + Val(dgschol1.Item(5, i).Value)
                ' The mode is upper-cased and stripped of spaces before comparing, so " dd / neft
                ' " becomes "DD/NEFT" and maps to the combo item "DD"; any other mode is copied
                ' trimmed as it is.
                If UCase(Replace(Trim(dgschol1.Item(2, i).Value), " ", "")) = "DD/NEFT" Then
                    dgschol1.Item(6, i).Value = "DD"
                Else
                    dgschol1.Item(6, i).Value = Trim(dgschol1.Item(2, i).Value)
                End If
                dgschol1.Item(10, i).Value = "Local"
                ' The category is trimmed before it is stored, so the hidden value carries no
                ' surrounding spaces.
                dgschol1.Item(11, i).Value = Trim(dg.Item(1, i).Value)
                dgschol1.Item(12, i).Value = dg.Item(5, i).Value
                dgschol1.Item(13, i).Value = dg.Item(7, i).Value
                dgschol1.Item(14, i).Value = dg.Item(8, i).Value
                dgschol1.Item(15, i).Value = dg.Item(9, i).Value

            Next

            ' `lstat2` shows the sum of the rounded amounts from column 1, while `lstat3` shows
            ' the column 5 sum computed above.
            lstat1.Text = "Total number of instruments " & dgschol1.RowCount
            lstat2.Text = "Total amount to be collected " & totalammt.ToString
            lstat3.Text = "Total amount collected " & totalpayseg.ToString

            ' Set only after the rows are filled, so the user can edit the listed dues but cannot
            ' add new ones.
            dgschol1.AllowUserToAddRows = False
            ' Columns 0 to 4 and 11 to 12 are locked; columns 5 to 10 (amount, instrument mode,
            ' date, number, bank and clearing type) are editable.
            dgschol1.Columns(0).ReadOnly = True
            dgschol1.Columns(1).ReadOnly = True
            dgschol1.Columns(2).ReadOnly = True
            dgschol1.Columns(3).ReadOnly = True
            dgschol1.Columns(4).ReadOnly = True
            dgschol1.Columns(5).ReadOnly = False
            dgschol1.Columns(6).ReadOnly = False
            dgschol1.Columns(7).ReadOnly = False
            dgschol1.Columns(8).ReadOnly = False
            dgschol1.Columns(9).ReadOnly = False
            dgschol1.Columns(10).ReadOnly = False
            dgschol1.Columns(11).ReadOnly = True
            dgschol1.Columns(12).ReadOnly = True
        Else
            ' Edit mode leaves filling to `refreshdgschol1` and shows only the instrument count,
            ' clearing both amount labels.
            If current_screen = "Editfeecalc5" Then
                refreshdgschol1()
                lstat1.Text = "Total number of instruments " & dgschol1.RowCount
                lstat2.Text = ""
                lstat3.Text = ""
            End If
        End If

    End Sub

End Class
