' Gives an administrator a screen to review NEFT modification requests by category, approve or
' deny them, inspect verification data and download supporting documents over FTP. Choosing one of
' the four options enables View, which calls loaddata to fill dgadmin from enrcheck using the
' option text. Button clicks in that grid send approve or deny calls and then reload it. A Verify
' click lists the request's documents in cmbDocument and fills DGVerify through
' LoadDataForVerification, and it stores the request id, action and amount in form fields that
' cmdMoreDocument_Click later sends, so Verify must run first. Download lists an FTP folder named
' by enrcheck and hands each listed name to MainMeth, which writes it under the chosen folder.
Imports System
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.Encoding
Imports System.Security
Imports System.Security.Cryptography
Imports System.Math
Imports System.Net
Imports System.Net.WebRequestMethods
Imports System.IO.Directory
Imports System.IO.File
Imports System.IO.Path


Public Class NEFTModificationAdmin
    ''' <summary>
    ''' Set from the folder dialog in btnDownload_Click and passed from there to MainMeth as the
    ''' destination; each download overwrites it.
    ''' </summary>
    Dim path As String
    ''' <summary>
    ''' Copied from the row whose Verify button was last clicked and kept until the next Verify
    ''' click; cmdMoreDocument_Click sends them, so before any Verify click they are Nothing.
    ''' </summary>
    Dim Modid, ActionRequired, Amt As String
    ''' <summary>
    ''' Sizes the four border panels from the first entry in Screen.AllScreens rather than from the
    ''' form: Panel1 and Panel2 get 1% of the screen height, Panel3 and Panel4 2% of its width. The
    ''' Double results are rounded when assigned to the Integer sizes, so a 1920x1080 screen gives
    ''' heights of 11 (from 10.8) and widths of 38 (from 38.4).
    ''' </summary>
    Private Sub adjustscreen()
        Dim screenheight, screenwidth As Integer
        Dim x As Screen() = Screen.AllScreens
        screenheight = (x(0).Bounds.Height)
        screenwidth = (x(0).Bounds.Width)
        Panel1.Height = (screenheight * 0.01)
        Panel2.Height = (screenheight * 0.01)
        Panel3.Width = (screenwidth * 0.02)
        Panel4.Width = (screenwidth * 0.02)
    End Sub

    ''' <summary>
    ''' Starts with View disabled and every count label, grid and verification panel blank or
    ''' hidden; checking one of the options, through its CheckedChanged handler, is what enables
    ''' View.
    ''' </summary>
    Private Sub NEFTModificationAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustscreen()
        btnView.Enabled = False
        lblRefund.Text = ""
        lblRefundToBeProcessed.Text = ""
        lblRefundProcessed.Text = ""
        lblTransfer.Text = ""
        lblVerification.Visible = False
        dgadmin1.Visible = False
        Panel10.Visible = False
        Panel9.Visible = False
        ProgressBar1.Visible = False
        DGVerify.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds dgadmin from scratch on every call: ten text columns, then Approve, Deny and Verify
    ''' button columns at indexes 10 to 12, which dgadmin_CellContentClick relies on by index. The
    ''' returned table is copied by position, so its column 0 becomes Request_ID, column 4
    ''' New_Amount and column 5 Action_Required.
    ''' </summary>
    Private Sub loaddata()
        Dim btnColumn As DataGridViewButtonColumn
        Dim btnColumn45 As DataGridViewButtonColumn
        Dim btnColumn46 As DataGridViewButtonColumn
        Dim rdm98 As New DataGridViewTextBoxColumn
        dgadmin.Columns.Clear()
        dgadmin.Rows.Clear()

        rdm98.Name = "dc1"
        rdm98.HeaderText = "Request_ID"
        dgadmin.Columns.Insert(0, rdm98)

        Dim rdm98a As New DataGridViewTextBoxColumn
        rdm98a.Name = "dc1a"
        rdm98a.HeaderText = "Centre"
        dgadmin.Columns.Insert(1, rdm98a)

        Dim rdm99 As New DataGridViewTextBoxColumn
        rdm99.Name = "dc2"
        rdm99.HeaderText = "Request_by"
        dgadmin.Columns.Insert(2, rdm99)

        Dim rdm489 As New DataGridViewTextBoxColumn
        rdm489.Name = "dc3"
        rdm489.HeaderText = "Request_Date"
        dgadmin.Columns.Insert(3, rdm489)

        Dim rdm100 As New DataGridViewTextBoxColumn
        rdm100.Name = "dc4"
        rdm100.HeaderText = "New_Amount"
        dgadmin.Columns.Insert(4, rdm100)

        Dim rdm101 As New DataGridViewTextBoxColumn
        rdm101.Name = "dc5"
        rdm101.HeaderText = "Action_Required"
        dgadmin.Columns.Insert(5, rdm101)

        Dim rdm102 As New DataGridViewTextBoxColumn
        rdm102.Name = "dc6"
        rdm102.HeaderText = "Remarks_by_raiser"
        dgadmin.Columns.Insert(6, rdm102)

        Dim rdm103 As New DataGridViewTextBoxColumn
        rdm103.Name = "dc7"
        rdm103.HeaderText = "New_Account_Details"
        dgadmin.Columns.Insert(7, rdm103)

        Dim rdm104 As New DataGridViewTextBoxColumn
        rdm104.Name = "dc8"
        rdm104.HeaderText = "MoreDocuments"
        dgadmin.Columns.Insert(8, rdm104)

        Dim rdm105 As New DataGridViewTextBoxColumn
        rdm105.Name = "dc9"
        rdm105.HeaderText = "DenyRemarks"
        dgadmin.Columns.Insert(9, rdm105)

        btnColumn = New DataGridViewButtonColumn()
        btnColumn.HeaderText = "Approve"
        btnColumn.Name = "Approve"
        btnColumn.Text = "Approve"
        ' With this off, a button cell shows only its own Value, so rows that loaddata leaves
        ' unset show blank buttons, which the click handler answers with a prompt.
        btnColumn.UseColumnTextForButtonValue = False
        dgadmin.Columns.Insert(10, btnColumn)

        btnColumn45 = New DataGridViewButtonColumn()
        btnColumn45.HeaderText = "Deny"
        btnColumn45.Name = "Deny"
        btnColumn45.Text = "Deny"
        btnColumn45.UseColumnTextForButtonValue = False
        dgadmin.Columns.Insert(11, btnColumn45)

        btnColumn46 = New DataGridViewButtonColumn()
        btnColumn46.HeaderText = "Verify"
        btnColumn46.Name = "Verify"
        btnColumn46.Text = "Verify"
        btnColumn46.UseColumnTextForButtonValue = False
        dgadmin.Columns.Insert(12, btnColumn46)
        dgadmin.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        ' RowCount can be set only while the grid has no DataSource; each option handler sets
        ' DataSource to Nothing before View is enabled.
        dgadmin.Rows.Clear()
        dgadmin.RowCount = 0

        Dim param(0) As SqlParameter
        ' The option text is passed as it stands, so these four strings are what sp_getneftadmin_J
        ' receives; loaddata is reached only after btnView_Click has confirmed that an option is
        ' checked, or from the approve and deny paths that follow such a view.
        param(0) = New SqlParameter("@Option", SqlDbType.VarChar, 10)
        param(0).Direction = ParameterDirection.Input
        If optTransfer.Checked = True Then
            param(0).Value = "Transfer"
        ElseIf optRefund.Checked = True Then
            param(0).Value = "Refund"
        ElseIf optRefundToBeProcessed.Checked = True Then
            param(0).Value = "Refund to be processed"
        ElseIf optRefundProcessed.Checked = True Then
            param(0).Value = "Refund processed"
        End If


        Dim dt As New DataTable
        dt = enrcheck("sp_getneftadmin_J", param)

        ' Only the chosen category's label shows the row count, for example "Cnt: 3"; the other
        ' three labels are blanked so that counts from an earlier category disappear.
        If optTransfer.Checked = True Then
            lblTransfer.Text = "Cnt: " + dt.Rows.Count.ToString
            lblRefund.Text = ""
            lblRefundToBeProcessed.Text = ""
            lblRefundProcessed.Text = ""
        ElseIf optRefund.Checked = True Then
            lblRefund.Text = "Cnt: " + dt.Rows.Count.ToString
            lblTransfer.Text = ""
            lblRefundToBeProcessed.Text = ""
            lblRefundProcessed.Text = ""
        ElseIf optRefundToBeProcessed.Checked = True Then
            lblRefundToBeProcessed.Text = "Cnt: " + dt.Rows.Count.ToString
            lblRefund.Text = ""
            lblTransfer.Text = ""
            lblRefundProcessed.Text = ""
        ElseIf optRefundProcessed.Checked = True Then
            lblRefundProcessed.Text = "Cnt: " + dt.Rows.Count.ToString
            lblRefund.Text = ""
            lblTransfer.Text = ""
            lblRefundToBeProcessed.Text = ""
        End If

        If dt.Rows.Count > 0 Then

            ' tmp holds the last Request_ID that was given buttons, so consecutive rows with the
            ' same ID get buttons only on the first. IDs A, A, B put buttons on rows 0 and 2, and
            ' a click on the blank cells of row 1 shows the "Please click on the button" message.
            Dim tmp As String = ""
            For row As Short = 0 To dt.Rows.Count - 1
                ' Each pass adds exactly one row to a grid cleared above, so grid row indexes stay
                ' equal to result row indexes.
                dgadmin.RowCount = dgadmin.RowCount + 1
                For col As Short = 0 To dt.Columns.Count - 1
                    dgadmin.Item(col, row).Value = dt.Rows(row)(col).ToString
                Next

                ' For Refund processed no button cell is given a value, so clicks in that view
                ' only reach the prompt messages.
                If optRefundProcessed.Checked = True Then
                Else
                    If tmp <> dt.Rows(row)(0).ToString Then
                        Dim button As DataGridViewButtonCell = _
                            CType(Me.dgadmin.Rows(row).Cells(10), DataGridViewButtonCell)
                        button.Value = "Approve"

                        Dim button45 As DataGridViewButtonCell = _
                            CType(Me.dgadmin.Rows(row).Cells(11), DataGridViewButtonCell)
                        button45.Value = "Deny"

                        Dim button46 As DataGridViewButtonCell = _
                            CType(Me.dgadmin.Rows(row).Cells(12), DataGridViewButtonCell)
                        button46.Value = "Verify"


                        tmp = dt.Rows(row)(0).ToString
                    End If
                End If
            Next
        Else
            If optTransfer.Checked Then
                MsgBox("No Pending for Transfer Request.")
            ElseIf optRefund.Checked Then
                MsgBox("No Pending for Refund Request.")
            ElseIf optRefundToBeProcessed.Checked Then
                MsgBox("No Pending for Refund To be processed.")
            ElseIf optRefundProcessed.Checked Then
                MsgBox("No Data for Refund processed.")
            End If
            ' Leaving here skips the Refresh; the grid keeps the freshly built columns with no
            ' rows.
            Exit Sub
        End If
        dgadmin.Refresh()
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked column: 10 approves, 11 denies and 12 verifies, while a click on a
    ''' blank button cell in 10 or 11 shows a prompt; column 0 and the text columns do nothing.
    ''' Every click first hides the verification label and Panels 8 to 10, so they show only for the
    ''' row just verified. Any exception inside is caught and discarded, so the handler then ends
    ''' without a message.
    ''' </summary>
    Private Sub dgadmin_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgadmin.CellContentClick
        Try
            Panel10.Visible = False
            lblVerification.Visible = False
            Panel8.Visible = False
            Panel9.Visible = False
            If e.ColumnIndex = 0 Then
            ElseIf e.ColumnIndex = 10 And dgadmin.Item(10, e.RowIndex).Value = "Approve" Then
                ' Sends the row's Request_ID, DEFAULTUSER and the row's Action_Required. A first
                ' result cell containing "Error" is shown and processing stops, any other returned
                ' row reloads the grid, and an empty result leaves the grid as it was.
                Dim param(2) As SqlParameter
                param(0) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = dgadmin.Item(0, e.RowIndex).Value

                param(1) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
                param(1).Direction = ParameterDirection.Input
                param(1).Value = DEFAULTUSER

                param(2) = New SqlParameter("@ract", SqlDbType.VarChar, 250)
                param(2).Direction = ParameterDirection.Input
                param(2).Value = dgadmin.Item(5, e.RowIndex).Value

                Dim dt As New DataTable
                dt = enrcheck("sp_approveneftmodify", param)
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(dt.Rows(0)(0).ToString)
                        Exit Sub
                    Else
                        loaddata()
                    End If
                End If
            ElseIf e.ColumnIndex = 10 And dgadmin.Item(10, e.RowIndex).Value <> "Approve" Then
                MsgBox("Please click on the button having Approve as text")
                Exit Sub
            ElseIf e.ColumnIndex = 11 And dgadmin.Item(11, e.RowIndex).Value = "Deny" Then
                ' InputBox returns an empty string both for Cancel and for a blank entry, so
                ' either one leads to the "Reason for Deny is required" message and nothing is
                ' sent.
                Dim str As String = InputBox("Enter your Reason for Deny", "Reason for deny", "")
                If str <> "" Then
                    ' Uses the same values as approve plus the typed reason, sent as @DenyRemarks
                    ' of up to 1000 characters; the result is handled as approve's is.
                    Dim param(3) As SqlParameter
                    param(0) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = dgadmin.Item(0, e.RowIndex).Value

                    param(1) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
                    param(1).Direction = ParameterDirection.Input
                    param(1).Value = DEFAULTUSER

                    param(2) = New SqlParameter("@raction", SqlDbType.VarChar, 250)
                    param(2).Direction = ParameterDirection.Input
                    param(2).Value = dgadmin.Item(5, e.RowIndex).Value

                    param(3) = New SqlParameter("@DenyRemarks", SqlDbType.VarChar, 1000)
                    param(3).Direction = ParameterDirection.Input
                    param(3).Value = str
                    Dim dt As New DataTable

                    dt = enrcheck("sp_denyneftmodify", param)
                    If dt.Rows.Count > 0 Then
                        If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                            MsgBox(dt.Rows(0)(0).ToString)
                            Exit Sub
                        Else
                            loaddata()
                        End If
                    End If

                Else
                    MsgBox("Reason for Deny is required to proceed")
                    Exit Sub
                End If

            ElseIf e.ColumnIndex = 12 And dgadmin.Item(12, e.RowIndex).Value = "Verify" Then
                ' The form fields are set before the document lookup, so they hold this row's
                ' values even when no documents come back. The document list is cleared first so
                ' that names from an earlier request never remain.
                lblVerification.Visible = True
                Modid = CStr(dgadmin.Item(0, e.RowIndex).Value)
                ActionRequired = dgadmin.Item(5, e.RowIndex).Value.ToString
                Amt = dgadmin.Item(4, e.RowIndex).Value.ToString
                Dim param(0) As SqlParameter
                param(0) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = Modid

                cmbDocument.Items.Clear()
                Dim dt As New DataTable
                dt = enrcheck("sp_get_NEFTModificationUploadedDocuments", param)
                ' Each returned row's first cell becomes one cmbDocument entry, and
                ' btnDownload_Click later uses the part after its last "/". Panels 8 to 10 are
                ' shown and DGVerify is filled only when entries exist.
                If dt.Rows.Count > 0 Then
                    If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                        Panel10.Visible = False
                        lblVerification.Visible = False
                        Panel8.Visible = False
                        Panel9.Visible = False
                        MsgBox(dt.Rows(0)(0).ToString)
                        Exit Sub
                    Else
                        lblVerification.Visible = True
                        Panel8.Visible = True
                        Panel10.Visible = True
                        Panel9.Visible = True
                        For i As Integer = 0 To dt.Rows.Count - 1
                            cmbDocument.Items.Add(dt.Rows(i)(0).ToString)
                        Next
                        LoadDataForVerification(Modid, ActionRequired, Amt)
                    End If
                Else
                    MsgBox("No document is found for verification.")
                    Panel10.Visible = False
                    lblVerification.Visible = False
                    Panel8.Visible = False
                    Panel9.Visible = False
                End If

            ElseIf e.ColumnIndex = 11 And dgadmin.Item(11, e.RowIndex).Value <> "Deny" Then
                MsgBox("Please click on the button having Deny as text")
                Exit Sub
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds DGVerify with nine text columns and fills them by position from the table returned
    ''' for the given action text, request id and amount. The parameters are untyped and share their
    ''' names with the form fields, so inside this method those names mean the passed values. When
    ''' the result is empty the grid is hidden and keeps its new columns.
    ''' </summary>
    Private Sub LoadDataForVerification(ByVal Modid, ByVal ActionRequired, ByVal Amt)
        'Load the data from
        'sp_View_neftmodifydetailsForVerify

        Dim rdm98 As New DataGridViewTextBoxColumn
        DGVerify.Columns.Clear()
        DGVerify.Rows.Clear()
        rdm98.Name = "dc1"
        rdm98.HeaderText = "AccNo"
        DGVerify.Columns.Insert(0, rdm98)

        Dim rdm98a As New DataGridViewTextBoxColumn
        rdm98a.Name = "dc1a"
        rdm98a.HeaderText = "UTRNo"
        DGVerify.Columns.Insert(1, rdm98a)

        Dim rdm99 As New DataGridViewTextBoxColumn
        rdm99.Name = "dc2"
        rdm99.HeaderText = "TxnNo"
        DGVerify.Columns.Insert(2, rdm99)

        Dim rdm489 As New DataGridViewTextBoxColumn
        rdm489.Name = "dc3"
        rdm489.HeaderText = "NEFTAmt"
        DGVerify.Columns.Insert(3, rdm489)

        Dim rdm100 As New DataGridViewTextBoxColumn
        rdm100.Name = "dc4"
        rdm100.HeaderText = "RecordDt"
        DGVerify.Columns.Insert(4, rdm100)

        Dim rdm101 As New DataGridViewTextBoxColumn
        rdm101.Name = "dc5"
        rdm101.HeaderText = "AppNo"
        DGVerify.Columns.Insert(5, rdm101)

        Dim rdm102 As New DataGridViewTextBoxColumn
        rdm102.Name = "dc6"
        rdm102.HeaderText = "TransferAmt"
        DGVerify.Columns.Insert(6, rdm102)

        Dim rdm103 As New DataGridViewTextBoxColumn
        rdm103.Name = "dc7"
        rdm103.HeaderText = "NEFTDetails"
        DGVerify.Columns.Insert(7, rdm103)

        Dim rdm104 As New DataGridViewTextBoxColumn
        rdm104.Name = "dc8"
        rdm104.HeaderText = "Remarks"
        DGVerify.Columns.Insert(8, rdm104)

        Dim param(2) As SqlParameter
        param(0) = New SqlParameter("@ActionRequired", SqlDbType.VarChar, 200)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = ActionRequired

        param(1) = New SqlParameter("@ModId", SqlDbType.VarChar, 50)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = Modid

        param(2) = New SqlParameter("@Amt", SqlDbType.VarChar, 50)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = Amt


        Dim dt44 As New DataTable
        dt44 = enrcheck("sp_View_neftmodifydetailsForVerify", param)


        If dt44.Rows.Count > 0 Then
            DGVerify.Visible = True
            Dim tmp As String = ""
            For row As Short = 0 To dt44.Rows.Count - 1
                ' DGVerify was cleared above, so each pass adds one row and its index matches the
                ' result row being copied.
                DGVerify.RowCount = DGVerify.RowCount + 1
                For col As Short = 0 To dt44.Columns.Count - 1
                    DGVerify.Item(col, row).Value = dt44.Rows(row)(col).ToString
                Next
            Next
        Else
            DGVerify.Visible = False

            Exit Sub
        End If

        DGVerify.Refresh()
    End Sub
    ''' <summary>
    ''' Builds dgadmin1 with a "Select" check box column at index 0 and sixteen text columns after
    ''' it. It copies dtr by position, shifted one column right, so result column 0 lands in
    ''' "Transaction Ref." and column 15 in "Tech. Ref". dtr is untyped, so its Rows and Columns are
    ''' resolved at run time.
    ''' </summary>
    Private Sub loadrevdata(ByRef dtr)
        Dim btnColumn1 As DataGridViewCheckBoxColumn
        dgadmin1.Columns.Clear()
        dgadmin1.Rows.Clear()

        btnColumn1 = New DataGridViewCheckBoxColumn()
        btnColumn1.Name = "dc1"
        btnColumn1.HeaderText = "Select"
        dgadmin1.Columns.Insert(0, btnColumn1)

        Dim xd41 As New DataGridViewTextBoxColumn
        xd41.Name = "dc2"
        xd41.HeaderText = "Transaction Ref."
        dgadmin1.Columns.Insert(1, xd41)

        Dim dcs42 As New DataGridViewTextBoxColumn
        dcs42.Name = "dc3"
        dcs42.HeaderText = "Company Code"
        dgadmin1.Columns.Insert(2, dcs42)

        Dim xd43 As New DataGridViewTextBoxColumn
        xd43.Name = "dc4"
        xd43.HeaderText = "Amount"
        dgadmin1.Columns.Insert(3, xd43)

        Dim xd44 As New DataGridViewTextBoxColumn
        xd44.Name = "dc5"
        xd44.HeaderText = "Used For"
        dgadmin1.Columns.Insert(4, xd44)

        Dim xd45 As New DataGridViewTextBoxColumn
        xd45.Name = "dc6"
        xd45.HeaderText = "Appcode"
        dgadmin1.Columns.Insert(5, xd45)

        Dim xd46 As New DataGridViewTextBoxColumn
        xd46.Name = "dc7"
        xd46.HeaderText = "App. Number"
        dgadmin1.Columns.Insert(6, xd46)

        Dim xd47 As New DataGridViewTextBoxColumn
        xd47.Name = "dc8"
        xd47.HeaderText = "Modify Remark"
        dgadmin1.Columns.Insert(7, xd47)

        Dim xd48 As New DataGridViewTextBoxColumn
        xd48.Name = "dc9"
        xd48.HeaderText = "Reversal Remark"
        dgadmin1.Columns.Insert(8, xd48)

        Dim rdm98 As New DataGridViewTextBoxColumn
        rdm98.Name = "dc10"
        rdm98.HeaderText = "Category"
        dgadmin1.Columns.Insert(9, rdm98)

        Dim rdm99 As New DataGridViewTextBoxColumn
        rdm99.Name = "dc11"
        rdm99.HeaderText = "Modified ID"
        dgadmin1.Columns.Insert(10, rdm99)

        Dim rdm100 As New DataGridViewTextBoxColumn
        rdm100.Name = "dc12"
        rdm100.HeaderText = "Modified Amount"
        dgadmin1.Columns.Insert(11, rdm100)

        Dim rdm101 As New DataGridViewTextBoxColumn
        rdm101.Name = "dc13"
        rdm101.HeaderText = "Remarks"
        dgadmin1.Columns.Insert(12, rdm101)

        Dim rdm102 As New DataGridViewTextBoxColumn
        rdm102.Name = "dc14"
        rdm102.HeaderText = "Account Number"
        dgadmin1.Columns.Insert(13, rdm102)

        Dim rdm103 As New DataGridViewTextBoxColumn
        rdm103.Name = "dc15"
        rdm103.HeaderText = "IFSC code"
        dgadmin1.Columns.Insert(14, rdm103)

        Dim rdm104 As New DataGridViewTextBoxColumn
        rdm104.Name = "dc16"
        rdm104.HeaderText = "Account Holder"
        dgadmin1.Columns.Insert(15, rdm104)

        Dim rdm105 As New DataGridViewTextBoxColumn
        rdm105.Name = "dc17"
        rdm105.HeaderText = "Tech. Ref"
        dgadmin1.Columns.Insert(16, rdm105)
        dgadmin1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        dgadmin1.Rows.Clear()
        dgadmin1.RowCount = 0
        If dtr.Rows.Count > 0 Then
            For row As Short = 0 To dtr.Rows.Count - 1
                dgadmin1.RowCount = dgadmin1.RowCount + 1
                For col As Short = 0 To dtr.Columns.Count - 1
                    ' The +1 offset leaves the Select check box column at index 0 untouched by the
                    ' copied values.
                    dgadmin1(col + 1, row).Value = dtr.Rows(row)(col).ToString
                Next
            Next
        Else
            MsgBox("No Data found.")
        End If
        dgadmin1.Refresh()

    End Sub

    ''' <summary>
    ''' loaddata checks again which option is set, so this test only guards against pressing View
    ''' with none of the four chosen.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        If optTransfer.Checked Or optRefund.Checked Or optRefundToBeProcessed.Checked Or optRefundProcessed.Checked Then
            loaddata()
        Else
            MsgBox("Please select any one option.")
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when this option is set and when it is cleared, so the guard acts
    ''' only on being set. Switching category clears every count, drops dgadmin's columns and
    ''' DataSource and hides the verification panels, so no row of the earlier category stays
    ''' clickable until View is pressed again.
    ''' </summary>
    Private Sub optTransfer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTransfer.CheckedChanged
        If optTransfer.Checked = True Then
            ClearLables()

            btnView.Enabled = True
            dgadmin.Columns.Clear()
            dgadmin.DataSource = Nothing
            lblVerification.Visible = False
            Panel8.Visible = False
            Panel10.Visible = False
            Panel9.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Blanks all four category count labels; loaddata then fills only the label of the chosen
    ''' category.
    ''' </summary>
    Private Sub ClearLables()
        lblRefund.Text = ""
        lblTransfer.Text = ""
        lblRefundProcessed.Text = ""
        lblRefundToBeProcessed.Text = ""
    End Sub
    ''' <summary>
    ''' Same reset as the Transfer option, applied when Refund becomes the chosen category.
    ''' </summary>
    Private Sub optRefund_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRefund.CheckedChanged
        If optRefund.Checked = True Then
            ClearLables()
            btnView.Enabled = True
            dgadmin.Columns.Clear()
            dgadmin.DataSource = Nothing
            lblVerification.Visible = False
            Panel8.Visible = False
            Panel10.Visible = False
            Panel9.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same reset as the other options, for the Refund to be processed category.
    ''' </summary>
    Private Sub optRefundToBeProcessed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRefundToBeProcessed.CheckedChanged
        If optRefundToBeProcessed.Checked = True Then
            ClearLables()
            btnView.Enabled = True
            dgadmin.Columns.Clear()
            dgadmin.DataSource = Nothing
            lblVerification.Visible = False
            Panel8.Visible = False
            Panel10.Visible = False
            Panel9.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same reset as the other options, for the Refund processed category, whose grid later gets no
    ''' action buttons.
    ''' </summary>
    Private Sub optRefundProcessed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRefundProcessed.CheckedChanged
        If optRefundProcessed.Checked = True Then
            ClearLables()
            btnView.Enabled = True
            dgadmin.Columns.Clear()
            dgadmin.DataSource = Nothing
            lblVerification.Visible = False
            Panel8.Visible = False
            Panel10.Visible = False
            Panel9.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Downloads the files for the document chosen in cmbDocument. The user picks a destination,
    ''' enrcheck maps the document's SNo to an FTP folder name, that folder is listed, and each
    ''' listed name goes to MainMeth, which writes it into a subfolder named after the SNo.
    ''' Cancelling the folder dialog ends the method before any lookup.
    ''' </summary>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        FldrBrowserDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        If FldrBrowserDialog1.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        path = FldrBrowserDialog1.SelectedPath

        ' Takes the text after the last "/": "a/b/17" gives "17". Text without "/" is used whole,
        ' because LastIndexOf returns -1 and the start becomes 0.
        Dim SNo As String = cmbDocument.Text.ToString.Substring(cmbDocument.Text.ToString.LastIndexOf("/") + 1)
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@SNo", SqlDbType.VarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = SNo

        Dim dt As New DataTable
        dt = enrcheck("sp_getFilePath_NEFTModification", param)

        If dt.Rows.Count > 0 Then
            ' As in the other lookups, a first cell containing "Error" is treated as a message and
            ' not as a folder name.
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Exit Sub
            End If
            Dim Folder As String = dt.Rows(0)(0).ToString
            'Downloading from FTP
            Dim ftp As FtpWebRequest = Nothing
            Dim str As StreamReader = Nothing
            Dim ftpResponse As WebResponse = Nothing
            ftp = DirectCast(WebRequest.Create(New Uri(My.Settings.NeftDocsFtpUrl & "/docs/" & Folder)), FtpWebRequest)
            ftp.UseBinary = True
            ftp.Credentials = New NetworkCredential(ftpuser, ftppwd)
            ' ListDirectory returns one name per line, which the loop below reads one at a time
            ' while the response stays open.
            ftp.Method = System.Net.WebRequestMethods.Ftp.ListDirectory
            Dim file As String
            Try
                ftpResponse = ftp.GetResponse
                str = New StreamReader(ftpResponse.GetResponseStream)
                file = str.ReadLine()
                ' ReadLine returns Nothing at the end of the listing, IsDBNull is False for any
                ' string, and VB string comparison treats Nothing as "". The loop therefore ends
                ' at the end of the stream or at the first empty line.
                While Not IsDBNull(file) And file <> ""
                    MainMeth(Folder, path, file, SNo)
                    ' A failure while reading the next name is rethrown to the outer Catch, which
                    ' reports it together with the folder name and stops handling further names.
                    Try
                        file = str.ReadLine()
                    Catch
                        Throw
                    End Try
                End While
            Catch ex As Exception
                MsgBox("The File / Folder: " & Folder & " does not exist to be downloaded. OR Exception:" & ex.Message)
                ' The Finally block below still closes the reader and the response, where they were
                ' opened, before this exit.
                Exit Sub
            Finally
                If str IsNot Nothing Then str.Close()
                If ftpResponse IsNot Nothing Then ftpResponse.Close()
            End Try
            ' Hides the progress bar that MainMeth made visible, once every listed name has been
            ' handled.
            ProgressBar1.Visible = False
            ProgressBar1.Refresh()
        Else
            MsgBox("No document is available for the selected request " + cmbDocument.Text.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Downloads over FTP into DestFldr\sno and advances ProgressBar1 once per chunk; all four
    ''' parameters are untyped. Any failure, including a refused name, is shown in a message box and
    ''' does not leave this method, so the loop in btnDownload_Click goes on to the next name.
    ''' </summary>
    Private Sub MainMeth(ByVal fldr, ByVal DestFldr, ByVal fil, ByVal sno)
        Dim SourcePath As String = fil
        Dim SNoText As String = sno
        Dim ftp As FtpWebRequest = Nothing
        Dim sourceStream As IO.Stream = Nothing
        Dim bs As Byte()
        Dim bufferSize As Int32
        Dim sscl As Long
        Dim dscl As Int32
        Dim target As FileStream = Nothing
        Dim resp As FtpWebResponse = Nothing
        Try
            ' baseFolder is the absolute form of DestFldr\sno with exactly one trailing separator,
            ' so the StartsWith test cannot match a sibling folder such as DestFldr\170 when sno
            ' is 17. A name such as "..\x.pdf" resolves to DestFldr\x.pdf, fails the test, and is
            ' refused before any folder or file is created.
            Dim baseFolder As String = System.IO.Path.GetFullPath(DestFldr + "\" + sno).TrimEnd(System.IO.Path.DirectorySeparatorChar) + System.IO.Path.DirectorySeparatorChar
            Dim targetPath As String = System.IO.Path.GetFullPath(baseFolder + SourcePath)
            If Not targetPath.StartsWith(baseFolder, StringComparison.OrdinalIgnoreCase) Then
                Throw New IOException("Invalid file name: " & SourcePath)
            End If
            ' CreateDirectory leaves an existing folder unchanged, so repeated downloads for the
            ' same SNo reuse it, and FileMode.Create then replaces any file of the same name.
            Directory.CreateDirectory(DestFldr + "\" + sno).Create()
            target = New FileStream(targetPath, FileMode.Create)
            ' The address is the NeftDocsFtpUrl setting, "/docs/" and fldr, fetched in binary mode
            ' with the ftpuser and ftppwd credentials.
            ftp = DirectCast(WebRequest.Create(New Uri(My.Settings.NeftDocsFtpUrl & "/docs/" + fldr)), FtpWebRequest)
            ftp.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            ftp.UseBinary = True
            ftp.Credentials = New NetworkCredential(ftpuser, ftppwd)
            resp = DirectCast(ftp.GetResponse, FtpWebResponse)
            sourceStream = resp.GetResponseStream
            sscl = resp.ContentLength
            ' The response is read in 2048-byte chunks; Read may return fewer bytes than
            ' requested, and only the count it returns is written.
            bufferSize = 2048
            dscl = 0
            ReDim bs(bufferSize - 1)
            dscl = sourceStream.Read(bs, 0, bufferSize)
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ' The bar counts chunks, not bytes. With Maximum 2048 and Step 1 it fills after 2048
            ' chunks, about 4 MB (2048 × 2048 = 4,194,304 bytes), and PerformStep stops at Maximum
            ' for larger files.
            ProgressBar1.Maximum = 2048
            ProgressBar1.Step = 1
            Do While (dscl > 0)
                target.Write(bs, 0, dscl)
                dscl = sourceStream.Read(bs, 0, bufferSize)
                ProgressBar1.PerformStep()
            Loop
            ' dscl is 0 when the loop ends, so this empties the bar.
            ProgressBar1.Value = dscl
            sourceStream.Close()
            target.Close()
            resp.Close()
        Catch ex As Exception
            ' The partly written file is closed but left on disk. The Finally below closes the
            ' source stream on both the success and the failure path.
            MsgBox("Exception Occured in main method: " & ex.Message.ToString)
            If target IsNot Nothing Then
                target.Close()
            End If
            If resp IsNot Nothing Then
                resp.Close()
            End If
        Finally
            If sourceStream IsNot Nothing Then
                sourceStream.Close()
                sourceStream.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sends the typed document name with the id, action and amount saved by the last Verify click,
    ''' so Verify must have been clicked first. Only a first cell of exactly "Success" shows the
    ''' confirmation and clears the box. Any other returned row shows nothing, and an empty result
    ''' reports that the update failed.
    ''' </summary>
    Private Sub cmdMoreDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoreDocument.Click
        ' Empty text is refused and focus returns to the box, so nothing is sent.
        If txtMoreDocument.Text <> "" Then
            Dim dt As New DataTable
            Dim param(3) As SqlParameter
            param(0) = New SqlParameter("@ActionRequired", SqlDbType.VarChar, 200)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = ActionRequired

            param(1) = New SqlParameter("@ModId", SqlDbType.VarChar, 50)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = Modid

            param(2) = New SqlParameter("@Amt", SqlDbType.VarChar, 50)
            param(2).Direction = ParameterDirection.Input
            param(2).Value = Amt


            param(3) = New SqlParameter("@MoreDocuments", SqlDbType.VarChar, 800)
            param(3).Direction = ParameterDirection.Input
            param(3).Value = txtMoreDocument.Text.ToString
            dt = enrcheck("sp_Update_NEFTmodifydetailsMoreDocumentForVerify", param)
            If dt.Rows.Count > 0 Then
                If dt.Rows(0)(0).ToString = "Success" Then
                    MsgBox("Successfully Updated.")
                    txtMoreDocument.Text = ""
                End If
            Else
                MsgBox("Unable to Update the document name.")
            End If
        Else
            MsgBox("Enter the document name")
            txtMoreDocument.Focus()
        End If
    End Sub
End Class
