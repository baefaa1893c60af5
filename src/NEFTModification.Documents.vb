' Lets the user attach one supporting document for an NEFT modification and records it in the
' database. Choosing an action loads that category's required documents and enables and highlights
' in red only the matching path boxes and browse buttons. Each browse button puts a PDF or image
' path into its own box through one shared file dialog and blanks every other path box, so only
' one path is held at a time. Saving a document calls a stored procedure and reads the status text
' it returns. Category and ToBeUploadedFileCnt are set when the action changes, and the
' uploaded-file counters are lowered by one when a save is rejected.
Imports System.Data.SqlClient
Partial Public Class NEFTModification
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One dialog serves every browse button, so each handler sets the filter again before showing
    ''' it.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on cmdManagementApproval_Click can attach to
    ''' it.
    ''' </summary>
    Friend WithEvents cmdManagementApproval As System.Windows.Forms.Button
    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on cmdTabInvoice_Click can attach to it.
    ''' </summary>
    Friend WithEvents cmdTabInvoice As System.Windows.Forms.Button

    ''' <summary>
    ''' Sends one document record to sp_Insert_NEFTModificationUploadedDocuments and returns True
    ''' only when the first column of the first returned row contains "Success". The arguments are
    ''' untyped, so they arrive as Object and go straight into the parameter values. The cost centre
    ''' and user always come from DEFAULTRCCODE and DEFAULTUSER, not from the arguments.
    ''' </summary>
    Private Function Save_NeftMoficationDetails(FilePath, Category, DocumentName, FolderPath, Modid) As Boolean
        ' Six parameters, indexes 0 to 5, in the order passed to enrcheck.
        Dim sSql(5) As SqlParameter
        Dim dtDetails As New DataTable
        ' False is the default, so an empty result table falls through and returns False without
        ' showing any message.
        Save_NeftMoficationDetails = False
        sSql(0) = New SqlParameter("@CC", SqlDbType.NVarChar, 20)
        sSql(0).Direction = ParameterDirection.Input
        sSql(0).Value = DEFAULTRCCODE

        sSql(1) = New SqlParameter("@UserID", SqlDbType.NVarChar, 150)
        sSql(1).Direction = ParameterDirection.Input
        sSql(1).Value = DEFAULTUSER

        ' The database path column takes the FolderPath argument.
        sSql(2) = New SqlParameter("@FilePath", SqlDbType.NVarChar, 850)
        sSql(2).Direction = ParameterDirection.Input
        sSql(2).Value = FolderPath

        sSql(3) = New SqlParameter("@Category", SqlDbType.NVarChar, 850)
        sSql(3).Direction = ParameterDirection.Input
        sSql(3).Value = Category

        sSql(4) = New SqlParameter("@Document", SqlDbType.NVarChar, 850)
        sSql(4).Direction = ParameterDirection.Input
        sSql(4).Value = DocumentName

        sSql(5) = New SqlParameter("@Modid", SqlDbType.NVarChar, 850)
        sSql(5).Direction = ParameterDirection.Input
        sSql(5).Value = Modid

        ' enrcheck runs the procedure and gives back a table whose first cell holds a status text,
        ' which the checks below match by substring.
        dtDetails = enrcheck("sp_Insert_NEFTModificationUploadedDocuments", sSql)
        If (dtDetails.Rows.Count > 0) Then
            ' The rejection test runs before the success test, so a message containing both
            ' "exists" and "Success" counts as a failure. The second InStr has no "> 0", but any
            ' nonzero position still converts to True. For example, "File already exists" matches
            ' here and returns False after the message is shown.
            If InStr(dtDetails.Rows(0).Item(0).ToString(), "Error") > 0 Or InStr(dtDetails.Rows(0).Item(0).ToString(), "exists") Then
                ' Each counter is lowered only while its matching required count is above zero, so
                ' a rejected save takes back one upload from whichever flows are active. Both
                ' counters can drop for the same failure.
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt - 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund - 1
                End If
                ' Shows the server's text as it stands, so the user sees the reason for the
                ' rejection.
                MsgBox(dtDetails.Rows(0).Item(0).ToString())
                Save_NeftMoficationDetails = False
            ElseIf InStr(dtDetails.Rows(0).Item(0).ToString(), "Success") > 0 Then
                Save_NeftMoficationDetails = True
            Else
                Save_NeftMoficationDetails = False
            End If
        End If
        Return Save_NeftMoficationDetails
    End Function
    ''' <summary>
    ''' Given the name of one path box, blanks the other fourteen of the fifteen document path
    ''' boxes, so a newly chosen file leaves exactly one path filled. Each branch lists every box
    ''' except its own. A name that matches no branch clears nothing. The browse handlers call this
    ''' after they write their own box, so the new path is kept.
    ''' </summary>
    Private Sub ClearAll(ByVal FieldVal)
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
    ''' This box and button are enabled by a required document named "NEFT Modification Form".
    ''' Cancelling the dialog keeps all current paths. Choosing OK replaces this box's path and
    ''' clears all the others.
    ''' </summary>
    Private Sub cmdBrowseNMF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseNMF.Click
        ' Two filter entries, PDF alone and the three image types together. The same string is
        ' used by every browse button.
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtNMF.Text = OpenFileDialog1.FileName
            ' ClearAll must run after the assignment. It skips this box by name, so the new path
            ' survives.
            Call ClearAll("txtNMF")
        End If
    End Sub

    ''' <summary>
    ''' This box and button are enabled by a required document containing "Sovereign Screenshot of
    ''' Correct Student". The match is case-sensitive.
    ''' </summary>
    Private Sub cmdSSCS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSSCS.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtSSCS.Text = OpenFileDialog1.FileName
            Call ClearAll("txtSSCS")
        End If
    End Sub

    ''' <summary>
    ''' This box and button are enabled by a required document containing "Sovereign screenshot of
    ''' wrong student", with a lower-case "s" in "screenshot".
    ''' </summary>
    Private Sub cmdSSWS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSSWS.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtSSWS.Text = OpenFileDialog1.FileName
            Call ClearAll("txtSSWS")
        End If
    End Sub

    ''' <summary>
    ''' This box and button are enabled by a required document containing "Parents bank statement".
    ''' </summary>
    Private Sub cmdPBS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPBS.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtPBS.Text = OpenFileDialog1.FileName
            Call ClearAll("txtPBS")
        End If
    End Sub

    ''' <summary>
    ''' This box and button are enabled by a required document containing "Hand written request
    ''' letter from parent".
    ''' </summary>
    Private Sub cmdHWRL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHWRL.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtHWRL.Text = OpenFileDialog1.FileName
            Call ClearAll("txtHWRL")
        End If
    End Sub

    ''' <summary>
    ''' This box and button are enabled by a required document containing "Hall ticket of wrong
    ''' student".
    ''' </summary>
    Private Sub cmdHTWS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHTWS.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtHTWS.Text = OpenFileDialog1.FileName
            Call ClearAll("txtHTWS")
        End If
    End Sub
    ''' <summary>
    ''' This box and button are enabled by a required document containing "Hall ticket of correct
    ''' student".
    ''' </summary>
    Private Sub cmdHTCS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHTCS.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtHTCS.Text = OpenFileDialog1.FileName
            Call ClearAll("txtHTCS")
        End If
    End Sub
    ''' <summary>
    ''' This box and button are enabled by a required document containing "NEFT account details of
    ''' wrong student".
    ''' </summary>
    Private Sub cmdNADWS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNADWS.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtNADWS.Text = OpenFileDialog1.FileName
            Call ClearAll("txtNADWS")
        End If
    End Sub
    ''' <summary>
    ''' This box and button are enabled by a required document containing "NEFT account details of
    ''' correct student".
    ''' </summary>
    Private Sub cmdNADCS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNADCS.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtNADCS.Text = OpenFileDialog1.FileName
            Call ClearAll("txtNADCS")
        End If
    End Sub
    ''' <summary>
    ''' This box and button are enabled by a required document containing "Enrollment report of
    ''' wrong student".
    ''' </summary>
    Private Sub cmdERWS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdERWS.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtERWS.Text = OpenFileDialog1.FileName
            Call ClearAll("txtERWS")
        End If
    End Sub
    ''' <summary>
    ''' This box and button are enabled by a required document containing "Enrollment report of
    ''' correct student".
    ''' </summary>
    Private Sub cmdERCS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdERCS.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtERCS.Text = OpenFileDialog1.FileName
            Call ClearAll("txtERCS")
        End If
    End Sub
    ''' <summary>
    ''' This box and button are enabled by a required document containing "Cancelled cheque leaf".
    ''' </summary>
    Private Sub cmdCCL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCCL.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtCCL.Text = OpenFileDialog1.FileName
            Call ClearAll("txtCCL")
        End If
    End Sub
    ''' <summary>
    ''' cmbAction never enables this button, and ResetActionDocs never disables it, so its enabled
    ''' state is set elsewhere. Picking a file here clears the other fourteen paths like every other
    ''' browse button does.
    ''' </summary>
    Private Sub cmdOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOthers.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtOthers.Text = OpenFileDialog1.FileName
            Call ClearAll("txtOthers")
        End If
    End Sub
    ''' <summary>
    ''' This box and button are enabled by a required document containing "Tab Invoice".
    ''' </summary>
    Private Sub cmdTabInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTabInvoice.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtTabInvoice.Text = OpenFileDialog1.FileName
            Call ClearAll("txtTabInvoice")
        End If
    End Sub
    ''' <summary>
    ''' This box and button are enabled by a required document containing "Management Approval".
    ''' </summary>
    Private Sub cmdManagementApproval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdManagementApproval.Click
        OpenFileDialog1.Filter = "PDF Files|*.pdf|image files|*.png;*.jpg;*.gif"
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            txtManagementApproval.Text = OpenFileDialog1.FileName
            Call ClearAll("txtManagementApproval")
        End If
    End Sub
    ''' <summary>
    ''' Shows the document panel, blanks all fifteen path boxes and makes the upload button visible
    ''' and usable again. It runs first on every action change, so paths chosen for an earlier
    ''' action are never carried over.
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
        ' Fourteen boxes, with txtOthers left out, so this loop leaves the Others box as it was.
        For Each txt As Control In New Control() {txtNMF, txtSSCS, txtSSWS, txtPBS, txtHWRL, txtHTWS, txtHTCS, txtNADWS, txtNADCS, txtERWS, txtERCS, txtCCL, txtTabInvoice, txtManagementApproval}
            txt.Enabled = False
        Next
        For Each btn As Button In New Button() {cmdBrowseNMF, cmdSSCS, cmdSSWS, cmdPBS, cmdHWRL, cmdHTWS, cmdHTCS, cmdNADWS, cmdNADCS, cmdERWS, cmdERCS, cmdCCL, cmdTabInvoice, cmdManagementApproval}
            btn.Enabled = False
            ' ResetBackColor together with UseVisualStyleBackColor returns the button to the
            ' system look after the red highlight set in cmbAction_SelectedIndexChanged.
            btn.ResetBackColor()
            btn.UseVisualStyleBackColor = True
            btn.ResetForeColor()
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the document section for the chosen action. It clears the paths, disables every
    ''' action document, then re-enables only the documents the database lists for this category.
    ''' For example, rows "NEFT Modification Form", "Cancelled cheque leaf" and "Parents bank
    ''' statement" give ToBeUploadedFileCnt = 3 and leave only the NMF, CCL and PBS boxes and
    ''' buttons enabled and red.
    ''' </summary>
    Private Sub cmbAction_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAction.SelectedIndexChanged
        Dim Cnt As Integer
        ' Clearing the paths must come before the reset and the query. Otherwise, paths chosen
        ' under the previous action would remain in boxes that the new action also enables.
        Call Panel11_Clear()
        Call ResetActionDocs()

        ' Category is a member shared with the rest of the form. It holds the combo's display
        ' text, which is also the value sent to the procedure below.
        Category = cmbAction.Text.ToString()

        Dim sSql(0) As SqlParameter
        sSql(0) = New SqlParameter("@Category", SqlDbType.NVarChar, 250)
        sSql(0).Direction = ParameterDirection.Input
        sSql(0).Value = Category

        Dim dtdocDetails As New DataTable
        dtdocDetails = enrcheck("sp_Proc_Get_NEFTmodify_Documents", sSql)
        ' This counts every returned row, including rows whose name matches none of the tests
        ' below. Such rows raise the required count without enabling any box.
        ToBeUploadedFileCnt = dtdocDetails.Rows.Count
        If dtdocDetails.Rows.Count > 0 Then
            For Cnt = 0 To dtdocDetails.Rows.Count - 1
                ' Each row goes through the tests in this order, and only the first substring
                ' match is applied. A name containing two of the phrases enables just the earlier
                ' control. Contains is case-sensitive, so a name differing only in letter case
                ' enables nothing.
                If dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("NEFT Modification Form") Then
                    txtNMF.Enabled = True
                    cmdBrowseNMF.Enabled = True
                    ' Red with white text marks the required documents. ResetActionDocs undoes
                    ' this marking on the next action change.
                    cmdBrowseNMF.BackColor = Color.Red
                    cmdBrowseNMF.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Sovereign Screenshot of Correct Student") Then
                    txtSSCS.Enabled = True
                    cmdSSCS.Enabled = True
                    cmdSSCS.BackColor = Color.Red
                    cmdSSCS.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Sovereign screenshot of wrong student") Then
                    txtSSWS.Enabled = True
                    cmdSSWS.Enabled = True
                    cmdSSWS.BackColor = Color.Red
                    cmdSSWS.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Parents bank statement") Then
                    txtPBS.Enabled = True
                    cmdPBS.Enabled = True
                    cmdPBS.BackColor = Color.Red
                    cmdPBS.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Hand written request letter from parent") Then
                    txtHWRL.Enabled = True
                    cmdHWRL.Enabled = True
                    cmdHWRL.BackColor = Color.Red
                    cmdHWRL.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Hall ticket of wrong student") Then
                    txtHTWS.Enabled = True
                    cmdHTWS.Enabled = True
                    cmdHTWS.BackColor = Color.Red
                    cmdHTWS.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Hall ticket of correct student") Then
                    txtHTCS.Enabled = True
                    cmdHTCS.Enabled = True
                    cmdHTCS.BackColor = Color.Red
                    cmdHTCS.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("NEFT account details of wrong student") Then
                    txtNADWS.Enabled = True
                    cmdNADWS.Enabled = True
                    cmdNADWS.BackColor = Color.Red
                    cmdNADWS.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("NEFT account details of correct student") Then
                    txtNADCS.Enabled = True
                    cmdNADCS.Enabled = True
                    cmdNADCS.BackColor = Color.Red
                    cmdNADCS.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Enrollment report of wrong student") Then
                    txtERWS.Enabled = True
                    cmdERWS.Enabled = True
                    cmdERWS.BackColor = Color.Red
                    cmdERWS.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Enrollment report of correct student") Then
                    txtERCS.Enabled = True
                    cmdERCS.Enabled = True
                    cmdERCS.BackColor = Color.Red
                    cmdERCS.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Cancelled cheque leaf") Then
                    txtCCL.Enabled = True
                    cmdCCL.Enabled = True
                    cmdCCL.BackColor = Color.Red
                    cmdCCL.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Tab Invoice") Then
                    txtTabInvoice.Enabled = True
                    cmdTabInvoice.Enabled = True
                    cmdTabInvoice.BackColor = Color.Red
                    cmdTabInvoice.ForeColor = Color.White
                ElseIf dtdocDetails.Rows(Cnt).Item(0).ToString.Contains("Management Approval") Then
                    txtManagementApproval.Enabled = True
                    cmdManagementApproval.Enabled = True
                    cmdManagementApproval.BackColor = Color.Red
                    ' Duplicate rows for the same document set the same properties again and have
                    ' no further effect, apart from raising ToBeUploadedFileCnt.
                    cmdManagementApproval.ForeColor = Color.White
                End If
            Next
        End If
    End Sub
End Class
