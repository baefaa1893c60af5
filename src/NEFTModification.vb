' Lets a user look up transfer records by the value typed in t_neft, list them in DataGridView1
' and pick one record to modify by filling a second grid of transfer actions. Proceed runs the
' stored procedure sp_NEFTmod1 and passes the result table to loadneftdetails. Depending on the
' first cell of the result, that method lays out either a selectable modification grid or a
' read-only status grid. Modify then requires exactly one ticked row and stores its amount, index
' and Tech Ref in form fields. It asks whether a refund is involved and has loaddetails build one
' or two action rows in dgschol. After a successful Modify, only a new Proceed turns Modify back
' on.
#Region "Imports"

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports ExcelExportJ

#End Region

Partial Public Class NEFTModification
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents t_neft As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dgschol As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents cmdUpload As System.Windows.Forms.Button
    Friend WithEvents cmdCCL As System.Windows.Forms.Button
    Friend WithEvents txtCCL As System.Windows.Forms.TextBox
    Friend WithEvents cmdERCS As System.Windows.Forms.Button
    Friend WithEvents txtERCS As System.Windows.Forms.TextBox
    Friend WithEvents cmdERWS As System.Windows.Forms.Button
    Friend WithEvents txtERWS As System.Windows.Forms.TextBox
    Friend WithEvents cmdNADCS As System.Windows.Forms.Button
    Friend WithEvents txtNADCS As System.Windows.Forms.TextBox
    Friend WithEvents cmdNADWS As System.Windows.Forms.Button
    Friend WithEvents txtNADWS As System.Windows.Forms.TextBox
    Friend WithEvents cmdHTCS As System.Windows.Forms.Button
    Friend WithEvents txtHTCS As System.Windows.Forms.TextBox
    Friend WithEvents cmdHTWS As System.Windows.Forms.Button
    Friend WithEvents txtHTWS As System.Windows.Forms.TextBox
    Friend WithEvents cmdHWRL As System.Windows.Forms.Button
    Friend WithEvents txtHWRL As System.Windows.Forms.TextBox
    Friend WithEvents cmdPBS As System.Windows.Forms.Button
    Friend WithEvents txtPBS As System.Windows.Forms.TextBox
    Friend WithEvents cmdSSWS As System.Windows.Forms.Button
    Friend WithEvents txtSSWS As System.Windows.Forms.TextBox
    Friend WithEvents cmdSSCS As System.Windows.Forms.Button
    Friend WithEvents txtSSCS As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowseNMF As System.Windows.Forms.Button
    Friend WithEvents txtNMF As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PnlUploadDocument As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbAction As System.Windows.Forms.ComboBox

#Region "Properties"

    ''' <summary>
    ''' Late-bound state set by Proceed and Modify: reqraised is reset to 3 by each Proceed and
    ''' grows by 5 per Modify click, while oldsum, selrow and oldslno describe the ticked row found
    ''' by the last Modify click.
    ''' </summary>
    Private oldsum, oldslno, reqraised, selrow As Object
    Private Category As String

#End Region

#Region "Load Events"

    ''' <summary>
    ''' Sizes the four margin panels from the first screen in Screen.AllScreens: heights are 1% of
    ''' its height and widths 2% of its width. For example, a 1920 by 1080 screen gives 10.8 and
    ''' 38.4, which the implicit Double-to-Integer conversion rounds to 11 and 38.
    ''' </summary>
    Private Sub adjustscreen()
        Dim rec As Rectangle = Screen.AllScreens(0).Bounds
        Dim i As Integer = rec.Height
        Dim y As Integer = rec.Width
        Panel1.Height = (i * 0.01)
        Panel2.Height = (i * 0.01)
        Panel3.Width = (y * 0.02)
        Panel4.Width = (y * 0.02)
    End Sub

    ''' <summary>
    ''' Opens with both grids, Button2, Modify and the upload panel hidden, so only the search box
    ''' and Proceed are usable until a search has run.
    ''' </summary>
    Private Sub NEFTModification_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustscreen()
        t_neft.Text = ""
        Panel11.Visible = False
        dgschol.Visible = False
        dgschol.DataSource = Nothing
        Button2.Visible = False
        Button3.Visible = False
        DataGridView1.Visible = False
        cmdUpload.Visible = False
        PnlUploadDocument.Visible = False
        Label2.Visible = False
        DisableAll()
    End Sub

    ''' <summary>
    ''' Disables each document text box together with its browse button, so none of them takes input
    ''' until something enables them again.
    ''' </summary>
    Private Sub DisableAll()
        txtNMF.Enabled = False
        cmdBrowseNMF.Enabled = False
        txtSSCS.Enabled = False
        cmdSSCS.Enabled = False
        txtSSWS.Enabled = False
        cmdSSWS.Enabled = False
        txtPBS.Enabled = False
        cmdPBS.Enabled = False
        txtHWRL.Enabled = False
        cmdHWRL.Enabled = False
        txtHWRL.Enabled = False
        cmdHWRL.Enabled = False
        txtHTWS.Enabled = False
        cmdHTWS.Enabled = False
        txtHTCS.Enabled = False
        cmdHTCS.Enabled = False
        txtNADWS.Enabled = False
        cmdNADWS.Enabled = False
        txtNADCS.Enabled = False
        cmdNADCS.Enabled = False
        txtERWS.Enabled = False
        cmdERWS.Enabled = False
        txtERCS.Enabled = False
        cmdERCS.Enabled = False
        txtCCL.Enabled = False
        cmdCCL.Enabled = False
    End Sub
#End Region

#Region "fill the utrnumberdetails"

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Panel11.Visible = False
        dgschol.Visible = False
        dgschol.DataSource = Nothing
        Button2.Visible = False
        Button3.Visible = True
        ' Modify is enabled for each search, then loadneftdetails disables it again for a UPI
        ' result, a validation result or no rows.
        Button3.Enabled = True
        DataGridView1.Visible = True
        PnlUploadDocument.Visible = False
        cmdUpload.Visible = False
        ' Resetting here means a first Modify after any search always moves reqraised from 3 to 8.
        reqraised = 3

        ' A blank or all-space entry runs no query, so DataGridView1 keeps showing its earlier
        ' rows while Modify is enabled.
        If Trim(t_neft.Text) <> "" Then
            Dim dt As New DataTable
            Dim cmd As New SqlCommand("sp_NEFTmod1")
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.Clear()
            Dim acc As New SqlParameter("@accinfo", SqlDbType.VarChar, 50)
            acc.Direction = ParameterDirection.Input
            acc.Value = Trim(t_neft.Text)
            cmd.Parameters.Add(acc)
            Dim da As New SqlDataAdapter(cmd)
            cmd.Connection = OpenConnection()
            ' A failure in the fill or anywhere in building the grid shows one generic message,
            ' and CloseConnection still runs because it follows the Try block.
            Try
                da.Fill(dt)
                loadneftdetails(dt)
            Catch ex As Exception
                MsgBox("Error in finding details")
            End Try
            CloseConnection(cmd.Connection)
        End If
    End Sub
#End Region

#Region "load the details"

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the untyped table late-bound and rebuilds DataGridView1 from scratch on every call,
    ''' choosing between a modification layout and a validation status layout.
    ''' </summary>
    Private Sub loadneftdetails(ByRef dtr)
        Button3.Enabled = False
        If dtr.Rows.Count > 0 Then
            ' InStr returns 0 when "Validation" does not occur in the first cell of the first row,
            ' and only that one cell decides which layout the whole table gets.
            If InStr(dtr.rows(0)(0).ToString(), "Validation") = 0 Then
                DataGridView1.Columns.Clear()
                DataGridView1.Rows.Clear()

                ' Modification layout: a Select check box column followed by ten text columns, dc2
                ' to dc11, filled from the result columns shifted one place to the right.
                Dim column As New DataGridViewCheckBoxColumn
                column.Name = "dc1"
                column.HeaderText = "Select"
                DataGridView1.Columns.Insert(0, column)

                Dim column2 As New DataGridViewTextBoxColumn
                column2.Name = "dc2"
                column2.HeaderText = "UTR_Number"
                DataGridView1.Columns.Insert(1, column2)

                Dim column3 As New DataGridViewTextBoxColumn
                column3.Name = "dc3"
                column3.HeaderText = "Category"
                DataGridView1.Columns.Insert(2, column3)

                Dim column4 As New DataGridViewTextBoxColumn
                column4.Name = "dc4"
                column4.HeaderText = "Amount"
                DataGridView1.Columns.Insert(3, column4)

                Dim column5 As New DataGridViewTextBoxColumn
                column5.Name = "dc5"
                column5.HeaderText = "Trans Date"
                DataGridView1.Columns.Insert(4, column5)

                Dim column10 As New DataGridViewTextBoxColumn
                column10.Name = "dc6"
                column10.HeaderText = "Used for"
                DataGridView1.Columns.Insert(5, column10)

                Dim column12 As New DataGridViewTextBoxColumn
                column12.Name = "dc7"
                column12.HeaderText = "Modify Remark"
                DataGridView1.Columns.Insert(6, column12)

                Dim column14 As New DataGridViewTextBoxColumn
                column14.Name = "dc8"
                column14.HeaderText = "Reversal Remark"
                DataGridView1.Columns.Insert(7, column14)

                Dim column15 As New DataGridViewTextBoxColumn
                column15.Name = "dc9"
                column15.HeaderText = "Tech Ref"
                DataGridView1.Columns.Insert(8, column15)

                Dim column6 As New DataGridViewTextBoxColumn
                column6.Name = "dc10"
                column6.HeaderText = "App_Number"
                DataGridView1.Columns.Insert(9, column6)

                Dim column7 As New DataGridViewTextBoxColumn
                column7.Name = "dc11"
                column7.HeaderText = "Account_Number"
                DataGridView1.Columns.Insert(10, column7)


                DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                DataGridView1.Rows.Clear()
                DataGridView1.RowCount = 0

                ' Only the second column of the first row is checked, so UPI in row 0 disables
                ' Modify for every row, while UPI in any later row has no effect.
                If dtr.rows(0)(1).ToString().Contains("UPI") Then
                    Button3.Enabled = False
                Else
                    Button3.Enabled = True
                End If

                ' The Int16 counters limit these loops to 32,767 rows and columns.
                Dim m, n As Int16
                For m = 0 To dtr.Rows.Count - 1
                    DataGridView1.RowCount = DataGridView1.RowCount + 1
                    ' Result column n goes to grid column n + 1, up to the second-to-last result
                    ' column. With 11 result columns this fills grid columns 1 to 10, and since
                    ' the grid has no column past 10, a wider result would throw.
                    For n = 0 To dtr.Columns.Count - 2
                        DataGridView1(n + 1, m).Value = dtr.Rows(m)(n).ToString()

                        ' This test does not depend on n, so it reruns for each column with the
                        ' same outcome. A row whose amount text is exactly "0.0000" cannot be
                        ' ticked, while a zero written in any other form does not match.
                        If dtr.Rows(m)(2).ToString() = "0.0000" Then
                            DataGridView1.Rows(m).Cells(0).ReadOnly = True
                        Else
                            ' Otherwise the row can be ticked only when its fifth result column,
                            ' shown as Used for, is empty or "TabOrder". For example, an amount of
                            ' 2500.0000 with a blank Used for is selectable, but with any other
                            ' text it is locked.
                            If String.IsNullOrEmpty(dtr.Rows(m)(4).ToString()) Or dtr.Rows(m)(4).ToString() = "TabOrder" Then
                                DataGridView1.Rows(m).Cells(0).ReadOnly = False
                            Else
                                DataGridView1.Rows(m).Cells(0).ReadOnly = True
                            End If

                        End If
                    Next
                    ' Overwrites the last grid column with result column 10, replacing the value
                    ' the inner loop copied there from result column 9.
                    DataGridView1(10, m).Value = dtr.Rows(m)(10).ToString()
                Next
            Else
                ' Validation layout: nine plain text columns with no check box, and Modify stays
                ' disabled, so these rows are for reading only.
                Button3.Enabled = False
                DataGridView1.Columns.Clear()
                DataGridView1.Rows.Clear()

                Dim column As New DataGridViewTextBoxColumn
                column.Name = "dc1"
                column.HeaderText = "Status"
                DataGridView1.Columns.Insert(0, column)

                Dim column2 As New DataGridViewTextBoxColumn
                column2.Name = "dc2"
                column2.HeaderText = "Account Number"
                DataGridView1.Columns.Insert(1, column2)

                Dim column3 As New DataGridViewTextBoxColumn
                column3.Name = "dc3"
                column3.HeaderText = "UTR Number"
                DataGridView1.Columns.Insert(2, column3)

                Dim column4 As New DataGridViewTextBoxColumn
                column4.Name = "dc4"
                column4.HeaderText = "Status Flag"
                DataGridView1.Columns.Insert(3, column4)

                Dim column5 As New DataGridViewTextBoxColumn
                column5.Name = "dc5"
                column5.HeaderText = "Error Code"
                DataGridView1.Columns.Insert(4, column5)

                Dim column10 As New DataGridViewTextBoxColumn
                column10.Name = "dc6"
                column10.HeaderText = "Error Description"
                DataGridView1.Columns.Insert(5, column10)

                Dim column12 As New DataGridViewTextBoxColumn
                column12.Name = "dc7"
                column12.HeaderText = "Request Time"
                DataGridView1.Columns.Insert(6, column12)

                Dim column14 As New DataGridViewTextBoxColumn
                column14.Name = "dc8"
                column14.HeaderText = "Amount"
                DataGridView1.Columns.Insert(7, column14)

                Dim column15 As New DataGridViewTextBoxColumn
                column15.Name = "dc9"
                column15.HeaderText = "Received On"
                DataGridView1.Columns.Insert(8, column15)

                DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                DataGridView1.Rows.Clear()
                DataGridView1.RowCount = 0
                Dim m, n As Int16
                For m = 0 To dtr.Rows.Count - 1
                    DataGridView1.RowCount = DataGridView1.RowCount + 1
                    ' Here columns map one to one, so the result must have no more than nine
                    ' columns to fit these nine grid columns.
                    For n = 0 To dtr.Columns.Count - 1
                        DataGridView1(n, m).Value = dtr.Rows(m)(n).ToString()
                    Next
                Next
            End If

            ' Applies to whichever layout was built, locking Amount and Used for in the
            ' modification grid, or Status Flag and Error Description in the status grid.
            DataGridView1.Columns.Item(3).ReadOnly = True
            DataGridView1.Columns.Item(5).ReadOnly = True
        Else
            MsgBox("No Data found.")
        End If
        DataGridView1.Refresh()
    End Sub
#End Region

#Region "Button click event"

    ''' <summary>
    ''' Counts the ticked rows and remembers the last one. For a single ticked row, oldsum becomes
    ''' that row's Amount, which late-bound addition turns from text into a number (0 + "1500.0000"
    ''' gives 1500). oldslno gets its Tech Ref and selrow its index.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i As Int16
        ' reqraised is an Object, so after Proceed set it to 3 this makes 8, and each further
        ' click that fails the single-row check adds another 5.
        reqraised += 5
        Dim j As Integer = 0
        Dim kl As String
        oldsum = 0
        For i = 0 To DataGridView1.RowCount - 1 Step 1
            ' An unticked check box cell holds Nothing, which converts to False and so never
            ' equals True, so only ticked rows are counted.
            If DataGridView1(0, i).Value = True Then
                j += 1
                selrow = i
                ' IsNothing tests the cell object rather than its value, so the Amount is always
                ' added for a ticked row.
                If IsNothing(DataGridView1(3, i)) = False Then oldsum += DataGridView1(3, i).Value
                oldslno = DataGridView1(8, i).Value
            End If
        Next i
        ' With zero or several ticked rows the method stops here and Modify stays enabled, but
        ' oldsum, selrow and oldslno already hold values from the rows scanned.
        If j <> 1 Then
            MsgBox("Please select Single Record to do Modify")
        Else
            ' The answer is upper-cased but not trimmed, so "yes" and "No" are accepted, while "
            ' yes" or Cancel (which returns an empty string) leave the screen unchanged.
            kl = InputBox("Does this request involve refund?", "Yes / No.", "")
            If kl.ToUpper() = "YES" Then
                ' The same value sets how many action rows loaddetails builds: two when a refund
                ' is involved and one when it is not.
                NEFTModifyVal = 2
                loaddetails(NEFTModifyVal)
            ElseIf kl.ToUpper() = "NO" Then
                NEFTModifyVal = 1
                loaddetails(NEFTModifyVal)
            Else
                Exit Sub
            End If
            dgschol.Visible = True
            Button2.Visible = True
            Button2.Enabled = True
            ' Modify stays disabled until Proceed is clicked again, which sets Enabled back to
            ' True for a result that can be modified.
            Button3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds dgschol with eight columns and nrs numbered rows. Only Amount, Action, Details and
    ''' A/c Number stay editable, because Sl. No., Documents Required, IFSC code and A/c Holder Name
    ''' are locked cell by cell.
    ''' </summary>
    Private Sub loaddetails(ByVal nrs)
        inva = 0
        dgschol.Columns.Clear()
        dgschol.Rows.Clear()

        Dim column As New DataGridViewTextBoxColumn
        column.Name = "dc0"
        column.HeaderText = "Sl. No."
        dgschol.Columns.Insert(0, column)

        Dim column2 As New DataGridViewTextBoxColumn
        column2.Name = "dc1"
        column2.HeaderText = "Amount"
        dgschol.Columns.Insert(1, column2)

        Dim column13 As New DataGridViewComboBoxColumn
        column13.Name = "dc2"
        column13.HeaderText = "Action"
        ' The empty first item lets a row's Action be left blank.
        column13.Items.Add("")
        column13.Items.Add("No Transfer Required")
        column13.Items.Add("Trans. to another student (No change in Category)")
        column13.Items.Add("Trans. to same SID")
        column13.Items.Add("Recommend for Reverse Transfer")
        dgschol.Columns.Insert(2, column13)

        Dim column14 As New DataGridViewTextBoxColumn
        column14.Name = "dc3"
        column14.HeaderText = "Details"
        dgschol.Columns.Insert(3, column14)

        Dim column15 As New DataGridViewTextBoxColumn
        column15.Name = "dc4"
        column15.HeaderText = "Documents Required"
        ' A column AutoSizeMode other than NotSet overrides the grid's Fill mode, so this column
        ' sizes to its visible wrapped text while the other columns share the remaining width.
        column15.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        column15.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        dgschol.Columns.Insert(4, column15)


        Dim column16 As New DataGridViewTextBoxColumn
        column16.Name = "dc5"
        column16.HeaderText = "A/c Number"
        dgschol.Columns.Insert(5, column16)

        Dim column17 As New DataGridViewTextBoxColumn
        column17.Name = "dc6"
        column17.HeaderText = "IFSC code"
        dgschol.Columns.Insert(6, column17)

        Dim column18 As New DataGridViewTextBoxColumn
        column18.Name = "dc7"
        column18.HeaderText = "A/c Holder Name"
        dgschol.Columns.Insert(7, column18)

        dgschol.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dgschol.Rows.Clear()
        dgschol.RowCount = 0
        ' nrs arrives untyped: a value of 2 adds rows numbered 1 and 2, while zero or less shows
        ' the no-data message and leaves only the headers.
        If nrs > 0 Then
            Dim i As Int16
            For i = 0 To nrs - 1 Step 1
                dgschol.RowCount = dgschol.RowCount + 1
                dgschol.Item(0, i).Value = i + 1
                dgschol.Item(0, i).ReadOnly = True
                dgschol.Item(4, i).ReadOnly = True
                dgschol.Item(6, i).ReadOnly = True
                dgschol.Item(7, i).ReadOnly = True
            Next
        Else
            MsgBox("No Data found.")
        End If
        dgschol.Refresh()
    End Sub

#End Region

End Class
