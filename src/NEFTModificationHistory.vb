' Lets the current user look up the NEFT modification requests they raised and attach supporting
' documents to one of them. Load fills the request list, Proceed fills the grid through loaddata,
' and confirming a grid row's upload button sets modid and the locked action, whose document
' lookup enables the needed path boxes and marks their browse buttons in red. Browsing a file
' fills one path box and ClearAll empties the rest, so cmdUpload finds a single path. cmdUpload
' records the document through Save_NeftMoficationDetails and sends the file over FTP with SSL
' only when the database reply contains "Success". Category, modid and the upload counters are
' form fields shared by these handlers, so a grid row must be confirmed before an upload is made.
Imports System.Data.SqlClient
Imports System.Net
Imports System.IO

Public Class NEFTModificationHistory
    Dim oldsum = 0
    Dim newsum = 0
    Dim oldslno = 0
    Dim reqraised = 0
    Dim inva = 0
    Dim selrow = 0

    Dim Category As String
    ''' <summary>
    ''' Number of document rows returned for the chosen action; while it is above zero, each upload
    ''' of a named document raises UploadedFileCnt by one.
    ''' </summary>
    Dim ToBeUploadedFileCnt As Integer
    ''' <summary>
    ''' Raised by cmdUpload before the document is recorded, and lowered again by
    ''' Save_NeftMoficationDetails when the reply reports an error or an existing document.
    ''' </summary>
    Dim UploadedFileCnt As Integer
    Dim ToBeUploadedFileCntForRefund As Integer
    Dim UploadedFileCntForRefund As Integer
    Private modid As String = ""

    ''' <summary>
    ''' Sizes the four edge panels from the first entry of Screen.AllScreens: two panels get 1% of
    ''' its height and two get 2% of its width. The Double product is converted to Integer on
    ''' assignment, so a screen 1080 pixels high and 1920 wide gives heights of 11 (10.8 rounded)
    ''' and widths of 38 (38.4 rounded).
    ''' </summary>
    Private Sub adjustscreen()

        Dim ar() As Screen = Screen.AllScreens
        Dim hig As Integer = ar(0).Bounds.Height()
        Dim wid As Integer = ar(0).Bounds.Width()

        Me.Panel1.Height = (hig) * 0.01
        Me.Panel2.Height = (hig) * 0.01
        Me.Panel3.Width = (wid) * 0.02
        Me.Panel4.Width = (wid) * 0.02
    End Sub

    ''' <summary>
    ''' Starts with only Panel7 shown; the grid, the upload button, the document panel and Label2
    ''' stay hidden until a request is loaded and a grid row confirmed, and the request list is
    ''' filled last.
    ''' </summary>
    Private Sub NEFTModification_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        adjustscreen()
        Panel7.Visible = True
        Panel11.Visible = False
        dgadmin.Visible = False
        cmdUpload.Visible = False
        PnlUploadDocument.Visible = False
        Label2.Visible = False
        FillRequestID()
    End Sub

    ''' <summary>
    ''' Adds the first column of each row returned for the current user to cmbReqID, in the order
    ''' returned and appended to whatever the list already holds. With no rows the list stays empty,
    ''' and cmdProceed_Click then runs loaddata only when optAllRaised is checked.
    ''' </summary>
    Private Sub FillRequestID()
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@RaisedBy", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = DEFAULTUSER

        Dim DT As New DataTable
        DT = enrcheck("sp_Get_NEFTModificationHistory", param)

        If DT.Rows.Count > 0 Then
            For i As Integer = 0 To DT.Rows.Count - 1
                cmbReqID.Items.Add(DT.Rows(i)(0).ToString())
            Next
        Else
            Panel11.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Turns off the path boxes and browse buttons of the named documents but leaves the Others,
    ''' Tab Invoice and Management Approval pairs as they are; unlike ResetActionDocs it does not
    ''' undo the red marking.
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
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Appends to cmbAction the first column of each row returned for the given request id, and
    ''' shows the document panel when at least one row comes back; the grid click handler has
    ''' already made the panel visible before calling it.
    ''' </summary>
    Private Sub FillAction(ModID)
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@Modid", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = ModID

        Dim DT As New DataTable
        DT = enrcheck("sp_getNEFTModifyAction", param)

        If DT.Rows.Count > 0 Then
            For i As Integer = 0 To DT.Rows.Count - 1
                cmbAction.Items.Add(DT.Rows(i)(0).ToString())
            Next
            PnlUploadDocument.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Records one document against a request and reports whether the database accepted it;
    ''' cmdUpload sends the file only on True. The first cell of the first reply row is read by
    ''' substring: text containing "Error" or "exists" is shown in a message box, lowers the upload
    ''' counter when ToBeUploadedFileCnt is above zero, and returns False. Text containing "Success"
    ''' returns True, and any other text, or no row at all, returns False without a message.
    ''' </summary>
    Private Function Save_NeftMoficationDetails(FilePath, Category, DocumentName, FolderPath, Modid) As Boolean
        Dim _Retvalue As Boolean = False
        Dim param(5) As SqlParameter

        ' @CC and @UserID come from DEFAULTRCCODE and DEFAULTUSER, not from anything on the form.
        param(0) = New SqlParameter("@CC", SqlDbType.NVarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = DEFAULTRCCODE

        param(1) = New SqlParameter("@UserID", SqlDbType.NVarChar, 150)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = DEFAULTUSER

        ' @FilePath is filled from the FolderPath argument, which cmdUpload passes as the dated
        ' folder name plus file name rather than the full FTP address.
        param(2) = New SqlParameter("@FilePath", SqlDbType.NVarChar, 850)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = FolderPath

        param(3) = New SqlParameter("@Category", SqlDbType.NVarChar, 850)
        param(3).Direction = ParameterDirection.Input
        param(3).Value = Category

        param(4) = New SqlParameter("@Document", SqlDbType.NVarChar, 850)
        param(4).Direction = ParameterDirection.Input
        param(4).Value = DocumentName

        param(5) = New SqlParameter("@Modid", SqlDbType.NVarChar, 850)
        param(5).Direction = ParameterDirection.Input
        param(5).Value = Modid

        Dim DT As New DataTable
        DT = enrcheck("sp_Insert_NEFTModificationUploadedDocuments", param)
        If DT.Rows.Count > 0 Then
            ' Both failure words are tested before "Success", so a reply that contains both
            ' "Error" and "Success" counts as a failure and no file is sent.
            If InStr(DT.Rows(0)(0).ToString, "Error") > 0 Or InStr(DT.Rows(0)(0).ToString, "exists") Then
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt -= 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund -= 1
                End If
                MsgBox(DT.Rows(0)(0).ToString)
                _Retvalue = False
            ElseIf InStr(DT.Rows(0)(0).ToString, "Success") > 0 Then
                _Retvalue = True
            Else
                _Retvalue = False
            End If
        End If

        Return _Retvalue

    End Function


    ''' <summary>
    ''' Each browse handler follows this pattern: the dialog offers PDF files or PNG, JPG and GIF
    ''' images, a cancelled dialog leaves every box unchanged, and on OK the chosen path goes into
    ''' its own box while ClearAll empties the other boxes.
    ''' </summary>
    Private Sub cmdBrowseNMF_Click(sender As Object, e As EventArgs) Handles cmdBrowseNMF.Click

        ' The filter is set on every click because the one OpenFileDialog1 serves every browse
        ' button on the form.
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtNMF.Text = OpenFileDialog1.FileName
            ' ClearAll runs after the path is stored because it keeps only the box it is named
            ' after, so cmdUpload later finds this path alone.
            ClearAll("txtNMF")
        End If
    End Sub

    Private Sub cmdSSCS_Click(sender As Object, e As EventArgs) Handles cmdSSCS.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtSSCS.Text = OpenFileDialog1.FileName
            ClearAll("txtSSCS")
        End If
    End Sub

    Private Sub cmdSSWS_Click(sender As Object, e As EventArgs) Handles cmdSSWS.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtSSWS.Text = OpenFileDialog1.FileName
            ClearAll("txtSSWS")
        End If
    End Sub

    Private Sub cmdPBS_Click(sender As Object, e As EventArgs) Handles cmdPBS.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtPBS.Text = OpenFileDialog1.FileName
            ClearAll("txtPBS")
        End If
    End Sub

    Private Sub cmdHWRL_Click(sender As Object, e As EventArgs) Handles cmdHWRL.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtHWRL.Text = OpenFileDialog1.FileName
            ClearAll("txtHWRL")
        End If
    End Sub

    Private Sub cmdHTWS_Click(sender As Object, e As EventArgs) Handles cmdHTWS.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtHTWS.Text = OpenFileDialog1.FileName
            ClearAll("txtHTWS")
        End If
    End Sub

    Private Sub cmdHTCS_Click(sender As Object, e As EventArgs) Handles cmdHTCS.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtHTCS.Text = OpenFileDialog1.FileName
            ClearAll("txtHTCS")
        End If
    End Sub

    Private Sub cmdNADWS_Click(sender As Object, e As EventArgs) Handles cmdNADWS.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtNADWS.Text = OpenFileDialog1.FileName
            ClearAll("txtNADWS")
        End If
    End Sub

    Private Sub cmdNADCS_Click(sender As Object, e As EventArgs) Handles cmdNADCS.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtNADCS.Text = OpenFileDialog1.FileName
            ClearAll("txtNADCS")
        End If
    End Sub

    Private Sub cmdERWS_Click(sender As Object, e As EventArgs) Handles cmdERWS.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtERWS.Text = OpenFileDialog1.FileName
            ClearAll("txtERWS")
        End If
    End Sub

    Private Sub cmdERCS_Click(sender As Object, e As EventArgs) Handles cmdERCS.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtERCS.Text = OpenFileDialog1.FileName
            ClearAll("txtERCS")
        End If
    End Sub

    Private Sub cmdCCL_Click(sender As Object, e As EventArgs) Handles cmdCCL.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtCCL.Text = OpenFileDialog1.FileName
            ClearAll("txtCCL")
        End If
    End Sub

    ''' <summary>
    ''' Neither ResetActionDocs nor DisableAll touches the Others pair, so choosing an action does
    ''' not change whether it can be used; its upload is recorded as "Others_" plus the action text.
    ''' </summary>
    Private Sub cmdOthers_Click(sender As Object, e As EventArgs) Handles cmdOthers.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtOthers.Text = OpenFileDialog1.FileName
            ClearAll("txtOthers")
        End If
    End Sub

    Private Sub cmdTabInvoice_Click(sender As Object, e As EventArgs) Handles cmdTabInvoice.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtTabInvoice.Text = OpenFileDialog1.FileName
            ClearAll("txtTabInvoice")
        End If
    End Sub

    Private Sub cmdManagementApproval_Click(sender As Object, e As EventArgs) Handles cmdManagementApproval.Click

        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtManagementApproval.Text = OpenFileDialog1.FileName
            ClearAll("txtManagementApproval")
        End If
    End Sub

    ''' <summary>
    ''' Prepares the document panel for a newly chosen action: shows it, empties all fifteen path
    ''' boxes including Others, and shows and enables cmdUpload; it leaves the Enabled state of the
    ''' boxes to ResetActionDocs.
    ''' </summary>
    Private Sub Panel11_Clear()
        Panel11.Visible = True
        txtCCL.Text = ""
        txtERCS.Text = ""
        txtERWS.Text = ""
        txtHTCS.Text = ""
        txtHTWS.Text = ""
        txtHWRL.Text = ""
        txtNADCS.Text = ""
        txtNADWS.Text = ""
        txtNMF.Text = ""
        txtOthers.Text = ""
        txtPBS.Text = ""
        txtSSCS.Text = ""
        txtSSWS.Text = ""
        txtTabInvoice.Text = ""
        txtManagementApproval.Text = ""
        cmdUpload.Visible = True
        cmdUpload.Enabled = True
    End Sub

    ''' <summary>
    ''' Disables the path boxes and browse buttons that an action can enable, and removes their
    ''' highlight, so only the documents of the newly chosen action are marked.
    ''' </summary>
    Private Sub ResetActionDocs()
        ' Only the controls that cmbAction_SelectedIndexChanged can turn on are listed; txtOthers
        ' and cmdOthers are not among them.
        For Each txt As Control In New Control() {txtNMF, txtSSCS, txtSSWS, txtPBS, txtHWRL, txtHTWS, txtHTCS, txtNADWS, txtNADCS, txtERWS, txtERCS, txtCCL, txtTabInvoice, txtManagementApproval}
            txt.Enabled = False
        Next
        For Each btn As Button In New Button() {cmdBrowseNMF, cmdSSCS, cmdSSWS, cmdPBS, cmdHWRL, cmdHTWS, cmdHTCS, cmdNADWS, cmdNADCS, cmdERWS, cmdERCS, cmdCCL, cmdTabInvoice, cmdManagementApproval}
            btn.Enabled = False
            ' Resetting both colors and turning visual styles back on returns a button from its
            ' red background and white text to its normal look; resetting only the background
            ' would leave white text on a default button.
            btn.ResetBackColor()
            btn.UseVisualStyleBackColor = True
            btn.ResetForeColor()
        Next
    End Sub

    Private Sub cmbAction_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAction.SelectedIndexChanged
        ' Empties every path and shows the upload button before the new category's documents are
        ' looked up, and unmarks the documents of the action chosen before.
        Panel11_Clear()
        ResetActionDocs()
        ' The chosen action text is the lookup key here and, through the Category field, the
        ' category recorded with each upload.
        Category = cmbAction.Text.ToString
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@Category", SqlDbType.NVarChar, 250)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = Category

        Dim DT As New DataTable
        DT = enrcheck("sp_Proc_Get_NEFTmodify_Documents", param)
        ' The row count becomes the number of documents this action asks for and gates the counter
        ' increments in cmdUpload; a category with no rows sets it to 0.
        ToBeUploadedFileCnt = DT.Rows.Count

        If DT.Rows.Count > 0 Then
            ' Each row's first column is matched by case-sensitive substring against fixed
            ' document names, and the first matching branch wins. For example, rows "Parents bank
            ' statement" and "Cancelled cheque leaf" give a count of 2 and enable and mark only
            ' the PBS and CCL pairs; a row matching no name still counts but enables nothing.
            For i As Integer = 0 To DT.Rows.Count - 1
                If DT.Rows(i)(0).ToString.Contains("NEFT Modification Form") Then
                    txtNMF.Enabled = True
                    cmdBrowseNMF.Enabled = True
                    cmdBrowseNMF.BackColor = Color.Red
                    cmdBrowseNMF.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Sovereign Screenshot of Correct Student") Then
                    txtSSCS.Enabled = True
                    cmdSSCS.Enabled = True
                    cmdSSCS.BackColor = Color.Red
                    cmdSSCS.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Sovereign screenshot of wrong student") Then
                    txtSSWS.Enabled = True
                    cmdSSWS.Enabled = True
                    cmdSSWS.BackColor = Color.Red
                    cmdSSWS.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Parents bank statement") Then
                    txtPBS.Enabled = True
                    cmdPBS.Enabled = True
                    cmdPBS.BackColor = Color.Red
                    cmdPBS.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Hand written request letter from parent") Then
                    txtHWRL.Enabled = True
                    cmdHWRL.Enabled = True
                    cmdHWRL.BackColor = Color.Red
                    cmdHWRL.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Hall ticket of wrong student") Then
                    txtHTWS.Enabled = True
                    cmdHTWS.Enabled = True
                    cmdHTWS.BackColor = Color.Red
                    cmdHTWS.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Hall ticket of correct student") Then
                    txtHTCS.Enabled = True
                    cmdHTCS.Enabled = True
                    cmdHTCS.BackColor = Color.Red
                    cmdHTCS.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("NEFT account details of wrong student") Then
                    txtNADWS.Enabled = True
                    cmdNADWS.Enabled = True
                    cmdNADWS.BackColor = Color.Red
                    cmdNADWS.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("NEFT account details of correct student") Then
                    txtNADCS.Enabled = True
                    cmdNADCS.Enabled = True
                    cmdNADCS.BackColor = Color.Red
                    cmdNADCS.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Enrollment report of wrong student") Then
                    txtERWS.Enabled = True
                    cmdERWS.Enabled = True
                    cmdERWS.BackColor = Color.Red
                    cmdERWS.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Enrollment report of correct student") Then
                    txtERCS.Enabled = True
                    cmdERCS.Enabled = True
                    cmdERCS.BackColor = Color.Red
                    cmdERCS.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Cancelled cheque leaf") Then
                    txtCCL.Enabled = True
                    cmdCCL.Enabled = True
                    cmdCCL.BackColor = Color.Red
                    cmdCCL.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Tab Invoice") Then
                    txtTabInvoice.Enabled = True
                    cmdTabInvoice.Enabled = True
                    cmdTabInvoice.BackColor = Color.Red
                    cmdTabInvoice.ForeColor = Color.White
                ElseIf DT.Rows(i)(0).ToString.Contains("Management Approval") Then
                    txtManagementApproval.Enabled = True
                    cmdManagementApproval.Enabled = True
                    cmdManagementApproval.BackColor = Color.Red
                    cmdManagementApproval.ForeColor = Color.White
                End If
            Next
        End If
    End Sub

    Private Sub cmdProceed_Click(sender As Object, e As EventArgs) Handles cmdProceed.Click
        ' Proceed needs either a request id or the all-raised option; with neither it returns
        ' without touching the grid.
        If cmbReqID.Text = "" And optAllRaised.Checked = False Then Exit Sub

        loaddata()

    End Sub

    Private Sub optAllRaised_CheckedChanged(sender As Object, e As EventArgs) Handles optAllRaised.CheckedChanged
        ' Choosing all raised blanks the request box, so loaddata sends an empty @ReqID, and
        ' enables Proceed because no id is needed.
        If optAllRaised.Checked = True Then
            cmbReqID.Text = ""
            cmdProceed.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the request grid from scratch: it clears columns and rows, adds eleven text columns
    ''' and one button column at fixed positions, then copies the stored procedure's result cell by
    ''' cell, by position. The click handler relies on these positions: column 0 must hold the
    ''' request id, column 5 the action and column 11 the button, and column 8 of the result decides
    ''' whether a row can upload. With no rows the grid is hidden and the method returns before the
    ''' refresh.
    ''' </summary>
    Private Sub loaddata()

        dgadmin.Columns.Clear()
        dgadmin.Rows.Clear()

        Dim dc1 As New DataGridViewTextBoxColumn()
        dc1.Name = "dc1"
        dc1.HeaderText = "Request_ID"
        dgadmin.Columns.Insert(0, dc1)

        Dim dc1a As New DataGridViewTextBoxColumn()
        dc1a.Name = "dc1a"
        dc1a.HeaderText = "Centre"
        dgadmin.Columns.Insert(1, dc1a)

        Dim dc2 As New DataGridViewTextBoxColumn()
        dc2.Name = "dc2"
        dc2.HeaderText = "Request_by"
        dgadmin.Columns.Insert(2, dc2)

        Dim dc3 As New DataGridViewTextBoxColumn
        dc3.Name = "dc3"
        dc3.HeaderText = "Request_Date"
        dgadmin.Columns.Insert(3, dc3)

        Dim dc4 As New DataGridViewTextBoxColumn
        dc4.Name = "dc4"
        dc4.HeaderText = "New_Amount"
        dgadmin.Columns.Insert(4, dc4)

        Dim dc5 As New DataGridViewTextBoxColumn
        dc5.Name = "dc5"
        dc5.HeaderText = "Action_Required"
        dgadmin.Columns.Insert(5, dc5)

        Dim dc6 As New DataGridViewTextBoxColumn
        dc6.Name = "dc6"
        dc6.HeaderText = "Remarks_by_raiser"
        dgadmin.Columns.Insert(6, dc6)

        Dim dc7 As New DataGridViewTextBoxColumn
        dc7.Name = "dc7"
        dc7.HeaderText = "New_Account_Details"
        dgadmin.Columns.Insert(7, dc7)


        'add column 8
        Dim dc8 As New DataGridViewTextBoxColumn
        dc8.HeaderText = "mstatus"
        dc8.Name = "mstatus"
        dgadmin.Columns.Insert(8, dc8)

        'add column 9
        Dim dc9 As New DataGridViewTextBoxColumn
        dc9.HeaderText = "MoreDocuments"
        dc9.Name = "MoreDocuments"
        dgadmin.Columns.Insert(9, dc9)

        Dim dc0 As New DataGridViewTextBoxColumn
        dc0.HeaderText = "Deny Remarks"
        dc0.Name = "DenyRemarks"
        dgadmin.Columns.Insert(10, dc0)

        Dim BtnCol As New DataGridViewButtonColumn
        BtnCol.HeaderText = "UploadDocument"
        BtnCol.Name = "UploadDocument"
        BtnCol.Text = "UploadDocument"
        ' The button caption is set per cell below, so the column's own Text is not shown in the
        ' cells.
        BtnCol.UseColumnTextForButtonValue = False
        dgadmin.Columns.Insert(11, BtnCol)

        dgadmin.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        ' Rows are cleared again and the count reset to 0 once the columns exist, so the loop
        ' below can grow the grid one row at a time and address row i directly.
        dgadmin.Rows.Clear()
        dgadmin.RowCount = 0

        Dim param(1) As SqlParameter

        param(0) = New SqlParameter("@ReqID", SqlDbType.VarChar, 500)
        param(0).Direction = ParameterDirection.Input
        ' An empty request box sends an empty string, which is the case reached through the
        ' all-raised option.
        If cmbReqID.Text.ToString <> "" Then
            param(0).Value = cmbReqID.Text.ToString
        Else : param(0).Value = ""
        End If


        param(1) = New SqlParameter("@ReqRaisedBy", SqlDbType.VarChar, 100)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = DEFAULTUSER

        Dim DT As New DataTable
        DT = enrcheck("sp_getneftadmin_J", param)
        If DT.Rows.Count > 0 Then

            Dim mstatus As String = ""

            For i As Short = 0 To DT.Rows.Count - 1
                ' Raising RowCount by one adds row i before its cells are written; result columns
                ' map to grid columns by index, so the result must have at most twelve columns.
                dgadmin.RowCount = dgadmin.RowCount + 1
                For j As Short = 0 To DT.Columns.Count - 1
                    dgadmin.Item(j, i).Value = DT.Rows(i)(j).ToString
                Next

                Dim cell As DataGridViewButtonCell = CType(dgadmin.Rows(i).Cells(11), DataGridViewButtonCell)
                ' A non-empty value in result column 8, the mstatus column, blanks the button.
                ' dgadmin_CellContentClick checks for the exact text "Upload Document", so it
                ' ignores that row, and only rows with an empty status offer an upload.
                If DT.Rows(i)(8).ToString <> "" Then
                    cell.Value = ""

                Else
                    cell.Value = "Upload Document"
                End If

            Next
            dgadmin.Visible = True
        Else
            dgadmin.Visible = False
            Exit Sub

        End If
        dgadmin.Refresh()
        ' Locks the cells against editing once they are filled; clicks on the button cells still
        ' raise CellContentClick.
        dgadmin.ReadOnly = True


    End Sub

    ''' <summary>
    ''' Empties all fifteen path boxes without changing their Enabled state or the panel; the grid
    ''' click handler calls it on every click, so no path from an earlier request carries over to
    ''' the next upload.
    ''' </summary>
    Private Sub ClearFields()
        txtSSCS.Text = ""
        txtCCL.Text = ""
        txtERCS.Text = ""
        txtERWS.Text = ""
        txtHTCS.Text = ""
        txtHTWS.Text = ""
        txtHWRL.Text = ""
        txtNADCS.Text = ""
        txtNADWS.Text = ""
        txtOthers.Text = ""
        txtPBS.Text = ""
        txtSSWS.Text = ""
        txtTabInvoice.Text = ""
        txtManagementApproval.Text = ""
        txtNMF.Text = ""
    End Sub

    ''' <summary>
    ''' Keeps the box whose name is given and empties the other path boxes, so at most one path is
    ''' filled after any browse. The name is compared as a string, and a name that matches no branch
    ''' changes nothing.
    ''' </summary>
    Private Sub ClearAll(FieldVal)
        If FieldVal = "txtNMF" Then
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtSSCS" Then
            txtNMF.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtCCL" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtERCS" Then
            txtNMF.Text = ""
            txtCCL.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSCS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtERWS" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtHTCS" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtHTWS" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtHWRL" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtNADCS" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtNADWS" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtOthers" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtPBS" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtSSWS" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtTabInvoice.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtTabInvoice" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtManagementApproval.Text = ""
        ElseIf FieldVal = "txtManagementApproval" Then
            txtNMF.Text = ""
            txtSSCS.Text = ""
            txtCCL.Text = ""
            txtERCS.Text = ""
            txtERWS.Text = ""
            txtHTCS.Text = ""
            txtHTWS.Text = ""
            txtHWRL.Text = ""
            txtNADCS.Text = ""
            txtNADWS.Text = ""
            txtOthers.Text = ""
            txtPBS.Text = ""
            txtSSWS.Text = ""
            txtTabInvoice.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Picking a request id unchecks the all-raised option, so only one of the two ways of choosing
    ''' is active, and enables Proceed only when the box holds text.
    ''' </summary>
    Private Sub cmbReqID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbReqID.SelectedIndexChanged
        optAllRaised.Checked = False
        If cmbReqID.Text <> "" Then
            cmdProceed.Enabled = True
        Else
            cmdProceed.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Starts an upload for one grid row. Only a click on column 11 whose cell reads exactly
    ''' "Upload Document" qualifies. On confirmation the request id from column 0 becomes modid, the
    ''' action list is filled for it, and the action from column 5 is shown. Any other answer, or a
    ''' click elsewhere, hides the panel and the upload button. Path boxes are emptied in every
    ''' case, and any exception ends the handler without a message.
    ''' </summary>
    Private Sub dgadmin_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgadmin.CellContentClick
        Try
            If e.ColumnIndex = 11 And dgadmin(11, e.RowIndex).Value = "Upload Document" Then

                modid = dgadmin(0, e.RowIndex).Value.ToString
                Dim DocAction As String = dgadmin(5, e.RowIndex).Value.ToString
                Dim sResponse As String
                ' The answer is typed, not clicked: only the word yes, in any letter case,
                ' continues, and a cancelled box returns an empty string, which counts as no.
                sResponse = InputBox("Your Request id : " + modid + " and Required Action : " + DocAction + ". Do you want to continue to upload the document? (yes / no)")
                If sResponse.ToLower = "yes" Then

                    PnlUploadDocument.Visible = True
                    ' The action comes from the grid row and is locked, so the category used for
                    ' the upload matches the confirmed request and its documents are marked.
                    FillAction(modid)
                    cmbAction.Text = DocAction
                    cmbAction.Enabled = False
                    Panel11.Visible = True
                    cmdUpload.Visible = True


                Else
                    PnlUploadDocument.Visible = False
                    cmbAction.Enabled = False
                    cmbAction.Text = ""
                    Panel11.Visible = False
                    cmdUpload.Visible = False
                End If
            Else
                PnlUploadDocument.Visible = False
                cmbAction.Enabled = False
                cmbAction.Text = ""
                Panel11.Visible = False
                cmdUpload.Visible = False
            End If
            ClearFields()

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Uploads the one file whose path box is filled. The boxes are checked in a fixed order, and
    ''' the first non-empty one supplies the path and the document name; with none filled the user
    ''' is asked to browse and nothing is sent. The file is recorded through
    ''' Save_NeftMoficationDetails and transferred over FTP with SSL only if that returns True. Any
    ''' exception aborts the FTP request and is shown with an "Exc-4" prefix.
    ''' </summary>
    Private Sub cmdUpload_Click(sender As Object, e As EventArgs) Handles cmdUpload.Click
        Dim SuccessUploadRes As Boolean = False
        Dim strm As Stream = Nothing
        Dim ftpreq As FtpWebRequest = Nothing
        Try
            ' Category is read again here, so the recorded category is the action shown at upload
            ' time, which the grid click has locked to the row's action.
            Category = cmbAction.Text.ToString
            Dim DocName, Dirname, inputvar As String
            If txtNMF.Text <> "" Then
                inputvar = txtNMF.Text
                DocName = "NEFT Modification Form"
                ' The counter is raised before the database reply is known;
                ' Save_NeftMoficationDetails lowers it again on an error or existing-document
                ' reply.
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtCCL.Text <> "" Then
                inputvar = txtCCL.Text
                DocName = "Cancelled cheque leaf"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtERCS.Text <> "" Then
                inputvar = txtERCS.Text
                DocName = "Enrollment report of correct student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtERWS.Text <> "" Then
                inputvar = txtERWS.Text
                DocName = "Enrollment report of wrong student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtHTCS.Text <> "" Then
                inputvar = txtHTCS.Text
                DocName = "Hall ticket of correct student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtHTWS.Text <> "" Then
                inputvar = txtHTWS.Text
                DocName = "Hall ticket of wrong student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtHWRL.Text <> "" Then
                inputvar = txtHWRL.Text
                DocName = "Hand written request letter from parent"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtNADCS.Text <> "" Then
                inputvar = txtNADCS.Text
                DocName = "NEFT account details of correct student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtNADWS.Text <> "" Then
                inputvar = txtNADWS.Text
                DocName = "NEFT account details of wrong student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtPBS.Text <> "" Then
                inputvar = txtPBS.Text
                DocName = "Parents bank statement"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtSSCS.Text <> "" Then
                inputvar = txtSSCS.Text
                DocName = "Sovereign Screenshot of Correct Student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtSSWS.Text <> "" Then
                inputvar = txtSSWS.Text
                DocName = "Sovereign screenshot of wrong student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtTabInvoice.Text <> "" Then
                inputvar = txtTabInvoice.Text
                DocName = "Tab Invoice"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtManagementApproval.Text <> "" Then
                inputvar = txtManagementApproval.Text
                DocName = "Management Approval"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt += 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund += 1
                End If
            ElseIf txtOthers.Text <> "" Then
                inputvar = txtOthers.Text
                ' Only this choice is recorded under a name built from the action: an action text
                ' X gives "Others_X". Unlike the named documents, it does not raise
                ' UploadedFileCnt.
                DocName = "Others_" + cmbAction.Text.ToString
            Else
                MsgBox("Please browse for a file")
                Exit Sub
            End If
            Dim fcontent, ffolderName As String
            fcontent = IO.Path.GetFileName(inputvar)
            ' The folder name is the current date as ddMMyyyy, then DEFAULTRCCODE, then modid,
            ' joined by underscores, so uploads for the same request and center on the same day
            ' share one folder.
            ffolderName = Now.ToString("ddMMyyyy") & "_" & DEFAULTRCCODE.ToString & "_" & modid
            ' My.Settings.NeftFtpsUrl supplies the server base, and every folder is made under its
            ' /uploads/ path.
            Dirname = My.Settings.NeftFtpsUrl & "/uploads/" + ffolderName

            ' The folder request is sent before any file path is used; FtpFolderCreate absorbs FTP
            ' errors such as an already existing folder, and the upload goes ahead whatever it
            ' returns.
            FtpFolderCreate(Dirname, ftpuser, ftppwd)
            ' Removes everything up to and including each backslash: for "a\b.pdf" InStr gives 2,
            ' and the first two characters "a\" are replaced once from position 1, leaving
            ' "b.pdf".
            While InStr(fcontent, "\") > 0
                fcontent = Replace(fcontent, fcontent.Substring(0, InStr(fcontent, "\")), "", 1, 1)
            End While
            Dim ftppath, ffolderNameForDB As String
            ftppath = Dirname + "/" + fcontent
            ' ftppath is the full FTP address used for the transfer, and ffolderNameForDB is the
            ' folder-relative form stored through @FilePath.
            ffolderNameForDB = ffolderName + "/" + fcontent
            ' Recording comes first: when it is refused or fails, no FTP request is created and no
            ' success message is shown.
            If Save_NeftMoficationDetails(ftppath, Category, DocName, ffolderNameForDB, modid) = True Then
                ftpreq = DirectCast(WebRequest.Create(ftppath), FtpWebRequest)
                ftpreq.Credentials = New NetworkCredential(ftpuser, ftppwd)
                ftpreq.EnableSsl = True
                ftpreq.Method = WebRequestMethods.Ftp.UploadFile
                ' The whole file is read into memory before the request stream is opened.
                Dim b() As Byte = File.ReadAllBytes(inputvar)
                strm = ftpreq.GetRequestStream()
                ' b.Length / (1024*1024) is a Double, and Convert.ToInt16 rounds it to the nearest
                ' whole number, ties to even, giving the number of writes. Each write except the
                ' last sends 1 MB, and the last sends everything left. A 2.6 MB file gives 3
                ' writes (1 MB, 1 MB, then 0.6 MB), and a 2.4 MB file gives 2 (1 MB, then 1.4 MB).
                ' Up to 0.5 MB the count is 0, and the else branch writes everything at once.
                If Convert.ToInt16(b.Length / (1024 * 1024)) > 0 Then
                    Dim i As Integer = 0
                    For i = 0 To Convert.ToInt16(b.Length / (1024 * 1024)) - 1
                        If i = Convert.ToInt16(b.Length / (1024 * 1024)) - 1 Then
                            strm.Write(b, i * 1024 * 1024, b.Length - i * 1024 * 1024)
                        Else
                            strm.Write(b, i * 1024 * 1024, (1024 * 1024))
                        End If
                    Next
                    SuccessUploadRes = True
                    ' Closing the request stream ends the data sent for the file; the stream is
                    ' closed only on the success path, while the Catch aborts the request instead.
                    strm.Close()
                    strm.Dispose()
                Else
                    strm.Write(b, 0, b.Length)
                    SuccessUploadRes = True
                    strm.Close()
                    strm.Dispose()
                End If
                MsgBox("You have successfully uploaded the file : " + fcontent)
            End If
        Catch ex As Exception
            ' ftpreq is still Nothing when the failure came before the transfer began, such as
            ' while recording the document, so Abort is called only when a request exists.
            If ftpreq IsNot Nothing Then
                ftpreq.Abort()
            End If
            MsgBox("Exc-4" & ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Sends one MakeDirectory request with SSL and the given credentials. A WebException whose FTP
    ''' status is ActionNotTakenFileUnavailable returns False. Any other WebException is absorbed
    ''' and the function returns True, as it does after a successful create. Because the folder name
    ''' repeats for the same day, center and request, a second upload on that day asks for a folder
    ''' that already exists.
    ''' </summary>
    Private Function FtpFolderCreate(ByVal folder_name As String, ByVal username As String, ByVal password As String) As Boolean
        Dim ftpreq As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create(folder_name), System.Net.FtpWebRequest)
        ftpreq.Credentials = New System.Net.NetworkCredential(username, password)
        ftpreq.EnableSsl = True
        ftpreq.Method = System.Net.WebRequestMethods.Ftp.MakeDirectory
        Try
            ' Getting the response is what sends the command; the empty Using block only makes
            ' sure the response is disposed, and nothing is read from it.
            Using resp As System.Net.FtpWebResponse = DirectCast(ftpreq.GetResponse(), System.Net.FtpWebResponse)
            End Using

        Catch ex As System.Net.WebException
            Dim response As System.Net.FtpWebResponse = DirectCast(ex.Response, System.Net.FtpWebResponse)
            If response.StatusCode = System.Net.FtpStatusCode.ActionNotTakenFileUnavailable Then
                Return False
            End If

        End Try
        Return True
    End Function
End Class
