' Submits a split or merge of one NEFT payment and uploads its supporting documents over FTP.
' Button2_Click checks the grid rows, then calls stored procedures through enrcheck in order: one
' header insert whose result becomes modid, two calls per row, then either a deny call or an
' approve call. modid links the two handlers, because cmdUpload_Click names its FTP folder after
' it and passes it to Save_NeftMoficationDetails. An upload saves a document record first and
' sends the file only when that save succeeds.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class NEFTModification
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three path boxes are the last ones cmdUpload_Click checks when it picks the file to
    ''' send.
    ''' </summary>
    Friend WithEvents txtOthers As System.Windows.Forms.TextBox
    Friend WithEvents txtManagementApproval As System.Windows.Forms.TextBox
    Friend WithEvents txtTabInvoice As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Running total of the rounded grid amounts, compared with oldsum before anything is saved; it
    ''' is declared Object and takes the Double that Math.Round returns.
    ''' </summary>
    Dim newsum As Object
    ''' <summary>
    ''' Any value other than 0 stops a submit at the first check with the invalid account message.
    ''' </summary>
    Dim inva As Object

    ''' <summary>
    ''' Request ID from the header insert in Button2_Click. It is reset to an empty string at the
    ''' start of each submit, and cmdUpload_Click reads it for the folder name and the saved
    ''' document record.
    ''' </summary>
    Dim modid As String

    ''' <summary>
    ''' Validates the grid, then writes the request step by step. Each procedure's result is checked
    ''' for "Error" in the first cell of its first row, and the first such message ends the handler
    ''' at that step.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim varspl, j As Integer
        varspl = 0
        j = 0
        modid = ""
        If inva <> 0 Then
            MsgBox("Invalid Account Number / transfer, Please check")
            Exit Sub
        End If
        Button2.Enabled = False
        ' reqraised must equal exactly 8; any other value stops here with the search, split or
        ' merge message.
        If reqraised <> 8 Then
            MsgBox("Invalid Operation! Please search -> split or merge -> submit")
            Exit Sub
        End If
        ' newsum restarts at 0 on each click, so a retried submit does not add to the previous
        ' total.
        newsum = 0
        Dim chkNACANO As Integer = 0
        ' Column 3 must hold non-blank details and column 2 an action. Column 1 is added to
        ' newsum rounded as it is stored, so the stored amounts add up to the original.
        For i As Short = 0 To dgschol.Rows.Count - 1
            If IsDBNull(dgschol.Item(3, i).Value) Then
                MsgBox("Details column can't be empty")
                Exit Sub
            ElseIf IsNothing(dgschol.Item(3, i).Value) Then
                MsgBox("Details column can't be empty")
                Exit Sub
            ElseIf Trim(dgschol.Item(3, i).Value.ToString) = "" Then
                MsgBox("Details column can't be empty")
                Exit Sub
            ElseIf IsDBNull(dgschol.Item(2, i).Value) Or IsNothing(dgschol.Item(2, i).Value) Then
                MsgBox("Action can't be empty. Select your action.")
                Exit Sub
            ElseIf Not IsNothing(dgschol.Item(1, i)) Then
                ' Example: amounts 100.4 and 199.6 round to 100 and 200, so newsum is 300. Val
                ' turns text with no leading number into 0.
                newsum = newsum + Math.Round(Val(dgschol.Item(1, i).Value), 0)
            End If

            ' A blank account counts as missing too, such as the one an action's choice empties,
            ' so the request is refused before anything is saved.
            If IsNothing(dgschol.Item(5, i).Value) OrElse Trim(dgschol.Item(5, i).Value.ToString) = "" Then
                chkNACANO = chkNACANO + 1
            End If
        Next
        ' The amount check comes first, so a grid with both problems shows only the amount
        ' message.
        If oldsum <> newsum Then
            MsgBox("Original amount is not matching with splitted amount.")
            Exit Sub
        ElseIf chkNACANO > 0 Then
            MsgBox("Please provide A/c number in all rows.")
            Exit Sub
        End If

        ' Header insert takes the old serial number, the user and the centre. The first cell it
        ' returns is either an error text or the new request ID.
        Dim params(2) As SqlParameter
        params(0) = New SqlParameter("@neftslno", SqlDbType.NVarChar, 20)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = oldslno
        params(1) = New SqlParameter("@raisedby", SqlDbType.NVarChar, 50)
        params(1).Direction = ParameterDirection.Input
        params(1).Value = DEFAULTUSER
        params(2) = New SqlParameter("@centre", SqlDbType.NVarChar, 50)
        params(2).Direction = ParameterDirection.Input
        params(2).Value = DEFAULTRCCODE
        Dim dtt As New DataTable

        dtt = enrcheck("sp_insertneftmodify", params)
        ' When no rows come back, the whole save block is skipped and no message is shown.
        If dtt.Rows.Count > 0 Then
            If (InStr(dtt.Rows(0).Item(0).ToString, "Error") > 0) Then
                MsgBox(dtt.Rows(0).Item(0).ToString)
                Exit Sub
            End If
            modid = dtt.Rows(0).Item(0).ToString

            ' Each row gets a detail insert and then a confirmation update, both keyed to modid. A
            ' row's confirmation call runs only when its detail insert returned rows.
            For i As Short = 0 To dgschol.Rows.Count - 1
                Dim params1(7) As SqlParameter
                params1(0) = New SqlParameter("@modid", SqlDbType.NVarChar, 20)
                params1(0).Direction = ParameterDirection.Input
                params1(0).Value = modid
                params1(1) = New SqlParameter("@amount", SqlDbType.BigInt)
                params1(1).Direction = ParameterDirection.Input
                ' This uses the same rounding as newsum, so the stored amounts are exactly the
                ' ones checked against oldsum.
                params1(1).Value = Math.Round(Val(dgschol.Item(1, i).Value), 0)
                params1(2) = New SqlParameter("@raction", SqlDbType.NVarChar, 100)
                params1(2).Direction = ParameterDirection.Input
                params1(2).Value = dgschol.Item(2, i).Value

                ' j counts rows whose action is one of these three strings. Below, it decides
                ' between deny and approve and picks the closing message.
                If dgschol.Item(2, i).Value = "No Transfer Required" Or dgschol.Item(2, i).Value = "Trans. only Category" Then
                    j = j + 1
                ElseIf dgschol.Item(2, i).Value = "Trans. to same SID" Then
                    j = j + 1
                End If
                params1(3) = New SqlParameter("@remarks", SqlDbType.NVarChar, 200)
                params1(3).Direction = ParameterDirection.Input
                params1(3).Value = dgschol.Item(3, i).Value
                params1(4) = New SqlParameter("@acno", SqlDbType.NVarChar, 50)
                params1(4).Direction = ParameterDirection.Input
                ' The first loop already refuses a missing or blank account, so this check does not
                ' fire after earlier rows are saved.
                If IsNothing(dgschol.Item(5, i).Value) Then
                    MsgBox("Please enter the account number.")
                    Exit Sub
                ElseIf Trim(dgschol.Item(5, i).Value.ToString) = "" Then
                    MsgBox("Please enter the account number.")
                    Exit Sub
                End If
                params1(4).Value = dgschol.Item(5, i).Value
                params1(5) = New SqlParameter("@ifsc", SqlDbType.NVarChar, 50)
                params1(5).Direction = ParameterDirection.Input
                ' A cell holding Nothing is sent as an empty string. Any other value, DBNull
                ' included, passes through unchanged.
                If IsNothing(dgschol.Item(6, i).Value) Then
                    params1(5).Value = ""
                Else
                    params1(5).Value = dgschol.Item(6, i).Value
                End If
                params1(6) = New SqlParameter("@name", SqlDbType.NVarChar, 100)
                params1(6).Direction = ParameterDirection.Input
                If IsNothing(dgschol.Item(7, i).Value) Then
                    params1(6).Value = ""
                Else
                    params1(6).Value = dgschol.Item(7, i).Value
                End If
                params1(7) = New SqlParameter("@mode", SqlDbType.NVarChar, 100)
                params1(7).Direction = ParameterDirection.Input
                params1(7).Value = "NEFT-Modification"

                dtt = New DataTable
                ' dtt is reused for each row, because the header result was already copied into
                ' modid.
                dtt = enrcheck("sp_insertneftmodifydetails", params1)
                If dtt.Rows.Count > 0 Then
                    If (InStr(dtt.Rows(0).Item(0).ToString, "Error") > 0) Then
                        MsgBox(dtt.Rows(0).Item(0).ToString)
                        Exit Sub
                    End If
                    Dim params3(3) As SqlParameter
                    params3(0) = New SqlParameter("@Slno", SqlDbType.BigInt)
                    params3(0).Direction = ParameterDirection.Input
                    ' oldslno goes in as BigInt here but as NVarChar in the header insert, so its
                    ' value must convert both ways, such as a string of digits.
                    params3(0).Value = oldslno
                    params3(1) = New SqlParameter("@NewAmt", SqlDbType.BigInt)
                    params3(1).Direction = ParameterDirection.Input
                    params3(1).Value = Math.Round(Val(dgschol.Item(1, i).Value), 0)
                    params3(2) = New SqlParameter("@Action", SqlDbType.NVarChar, 250)
                    params3(2).Direction = ParameterDirection.Input
                    params3(2).Value = dgschol.Item(2, i).Value
                    params3(3) = New SqlParameter("@Modid", SqlDbType.NVarChar, 50)
                    params3(3).Direction = ParameterDirection.Input
                    params3(3).Value = modid
                    Dim dt3 As New DataTable
                    dt3 = enrcheck("sp_SaveAndUpdateOldNEFTConfirmation", params3)
                    If dt3.Rows.Count > 0 Then
                        If (InStr(dt3.Rows(0).Item(0).ToString, "Error") > 0) Then
                            MsgBox(dt3.Rows(0).Item(0).ToString)
                            Exit Sub
                        End If
                    End If
                End If
            Next

            ' With more than two such rows, the deny procedure runs against the modid already
            ' saved. Its result is not checked, and the handler stops before approving or clearing
            ' the grid.
            If j > 2 Then
                Dim paramsd(1) As SqlParameter
                paramsd(0) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
                paramsd(0).Direction = ParameterDirection.Input
                paramsd(0).Value = modid
                paramsd(1) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
                paramsd(1).Direction = ParameterDirection.Input
                paramsd(1).Value = DEFAULTUSER

                Dim dtd As New DataTable
                dtd = enrcheck("sp_denyneftmodify1", paramsd)
                MsgBox("Error Seems to be invalid, better merge dues")
                Exit Sub
            End If

            ' xs keeps the row count because the grid is cleared before the closing message is
            ' chosen.
            Dim xs As Integer = dgschol.RowCount
            Dim params4(1) As SqlParameter
            params4(0) = New SqlParameter("@modid", SqlDbType.VarChar, 20)
            params4(0).Direction = ParameterDirection.Input
            params4(0).Value = modid
            params4(1) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
            params4(1).Direction = ParameterDirection.Input
            params4(1).Value = DEFAULTUSER

            Dim dt4 As New DataTable
            dt4 = enrcheck("sp_approveneftmodify1", params4)
            If dt4.Rows.Count > 0 Then
                If (InStr(dt4.Rows(0).Item(0).ToString, "Error") > 0) Then
                    MsgBox(dt4.Rows(0).Item(0).ToString)
                    Exit Sub
                End If
                varspl = varspl + 1
                dgschol.Rows.Clear()
                dgschol.Refresh()
            End If
            ' Clearing here as well covers an approve call that returned no rows.
            dgschol.Rows.Clear()
            dgschol.Refresh()

            ' Example: one row with "Trans. to same SID" gives xs = 1 and j = 1, the first
            ' message. Three rows with one such action give xs = 3 and j = 1, the message with the
            ' ID. No such rows give the saved message.
            If j > 0 Then
                If xs = 1 And xs = j Then
                    MsgBox("Request for category / Amount change approved.")
                ElseIf xs > 1 Then
                    MsgBox("Request for category / Amount change approved. Please note down the ID " + modid)
                End If
            Else
                MsgBox("Request Saved. Please note down the ID " + modid)
            End If

            ' FillAction gets the new ID on every path that reaches the end of the save block.
            FillAction(modid)
        End If
    End Sub
    ''' <summary>
    ''' Asks the FTP server at folder_name, a full URL, to create a directory with the given login.
    ''' It returns False only when a WebException carries status 550, ActionNotTakenFileUnavailable,
    ''' which servers commonly send when the directory already exists. Every other outcome returns
    ''' True.
    ''' </summary>
    Private Function FtpFolderCreate(ByVal folder_name As String, ByVal username As String, ByVal password As String) As Boolean
        Dim request As System.Net.FtpWebRequest = DirectCast(System.Net.WebRequest.Create(folder_name), System.Net.FtpWebRequest)
        request.Credentials = New System.Net.NetworkCredential(username, password)
        request.Method = System.Net.WebRequestMethods.Ftp.MakeDirectory

        Try

            Using resp As System.Net.FtpWebResponse = DirectCast(request.GetResponse(), System.Net.FtpWebResponse)
            End Using
        Catch ex As Net.WebException
            Dim response As System.Net.FtpWebResponse = DirectCast(ex.Response, System.Net.FtpWebResponse)
            If response.StatusCode = Net.FtpStatusCode.ActionNotTakenFileUnavailable Then
                Return False
            End If

        End Try
        Return True
    End Function
    ''' <summary>
    ''' Uploads one document per click. The first non-empty path box, in the order below, picks the
    ''' file and its document type. A record is saved through Save_NeftMoficationDetails first, and
    ''' the file is sent only if that returns True.
    ''' </summary>
    Private Sub cmdUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpload.Click
        Dim fp As String
        Dim RequestStream As Stream = Nothing
        Dim uploadStatus As Boolean = False
        ' fpftp starts as Nothing so the Catch can tell whether an upload request was ever
        ' created.
        Dim fpftp As System.Net.FtpWebRequest = Nothing
        Dim rStream As System.IO.Stream = Nothing
        ' The counters as they were before this click, put back when the file is not uploaded.
        Dim UploadedBefore As Integer = UploadedFileCnt
        Dim UploadedForRefundBefore As Integer = UploadedFileCntForRefund
        Try
            Dim fn As String
            Dim docType As String
            ' Each branch except Others adds one to UploadedFileCnt and UploadedFileCntForRefund,
            ' but only while the matching ToBeUploaded count is above 0. Others changes neither
            ' counter.
            If txtNMF.Text <> "" Then
                fn = txtNMF.Text
                docType = "NEFT Modification Form"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtCCL.Text <> "" Then
                fn = txtCCL.Text
                docType = "Cancelled cheque leaf"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtERCS.Text <> "" Then
                fn = txtERCS.Text
                docType = "Enrollment report of correct student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtERWS.Text <> "" Then
                fn = txtERWS.Text
                docType = "Enrollment report of wrong student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtHTCS.Text <> "" Then
                fn = txtHTCS.Text
                docType = "Hall ticket of correct student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtHTWS.Text <> "" Then
                fn = txtHTWS.Text
                docType = "Hall ticket of wrong student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtHWRL.Text <> "" Then
                fn = txtHWRL.Text
                docType = "Hand written request letter from parent"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtNADCS.Text <> "" Then
                fn = txtNADCS.Text
                docType = "NEFT account details of correct student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtNADWS.Text <> "" Then
                fn = txtNADWS.Text
                docType = "NEFT account details of wrong student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtPBS.Text <> "" Then
                fn = txtPBS.Text
                docType = "Parents bank statement"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtSSCS.Text <> "" Then
                fn = txtSSCS.Text
                docType = "Sovereign Screenshot of Correct Student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtSSWS.Text <> "" Then
                fn = txtSSWS.Text
                docType = "Sovereign screenshot of wrong student"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtTabInvoice.Text <> "" Then
                fn = txtTabInvoice.Text
                docType = "Tab Invoice"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtManagementApproval.Text <> "" Then
                fn = txtManagementApproval.Text
                docType = "Management Approval"
                If ToBeUploadedFileCnt > 0 Then
                    UploadedFileCnt = UploadedFileCnt + 1
                End If
                If ToBeUploadedFileCntForRefund > 0 Then
                    UploadedFileCntForRefund = UploadedFileCntForRefund + 1
                End If
            ElseIf txtOthers.Text <> "" Then
                fn = txtOthers.Text
                docType = "Others"

            Else
                MsgBox("Please browse for a file")
                Exit Sub
            End If

            Dim fnny As String
            fnny = IO.Path.GetFileName(fn)
            ' The folder is named ddMMyyyy_centre_modid from today's date, so one request's
            ' uploads on one day share a folder. When modid is empty, because no submit has run or
            ' the last one stopped before the header insert, the name ends in an underscore.
            Dim folder_namestr As String = Now.ToString("ddMMyyyy") + "_" + DEFAULTRCCODE.ToString + "_" + modid
            Dim folder_name As String = My.Settings.NeftFtpUrl & "/uploads/" + folder_namestr
            ' This runs before the file path is built, so the file's location under the folder
            ' exists when the upload starts.
            FtpFolderCreate(folder_name, ftpuser, ftppwd)

            ' Strips everything up to and including each backslash; for example, "a\b.pdf" becomes
            ' "b.pdf".
            While InStr(fnny, "\") > 0
                fnny = Replace(fnny, fnny.Substring(0, InStr(fnny, "\")), "", 1, 1)
            End While

            ' fp is the full FTP URL used for the upload. fpstr is the same path relative to the
            ' uploads folder, without the server URL. Both go to the save.
            fp = folder_name + "/" + fnny
            Dim fpstr As String = folder_namestr + "/" + fnny
            If Save_NeftMoficationDetails(fp, Category, docType, fpstr, modid) = True Then

                fpftp = DirectCast(Net.WebRequest.Create(fp), Net.FtpWebRequest)
                fpftp.Credentials = New Net.NetworkCredential(ftpuser, ftppwd)
                fpftp.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                ' The whole file is read into memory before any bytes are written to the request
                ' stream.
                Dim content() As Byte = File.ReadAllBytes(fn)
                rStream = fpftp.GetRequestStream()


                ' The chunk count is the length in MiB, rounded by Convert.ToInt16, which rounds
                ' halves to even. Example: 3,000,000 bytes is 2.86 MiB, which rounds to 3. Chunks
                ' 0 and 1 write 1,048,576 bytes each, and chunk 2 writes the remaining 902,848.
                ' Files under half a MiB round to 0 and take the single write below.
                If Convert.ToInt16(content.Length / (1024 * 1024)) > 0 Then
                    Dim Counter As Int32
                    Counter = 0

                    For Counter = 0 To Convert.ToInt16(content.Length / (1024 * 1024)) - 1

                        ' The last chunk writes every remaining byte, even when that is more than
                        ' 1 MiB, so the whole array is always sent.
                        If Counter = Convert.ToInt16(content.Length / (1024 * 1024)) - 1 Then
                            rStream.Write(content, Counter * (1024 * 1024), (content.Length - Counter * (1024 * 1024)))
                        Else
                            rStream.Write(content, Counter * (1024 * 1024), (1024 * 1024))
                        End If

                    Next
                    uploadStatus = True
                    ' Closing the request stream ends the data sent for this file.
                    rStream.Close()
                    rStream.Dispose()
                Else
                    rStream.Write(content, 0, content.Length)
                    uploadStatus = True
                    rStream.Close()
                    rStream.Dispose()
                End If
                ' CheckValidity1 and CheckValidity2 run only after the bytes are written, before
                ' the success message.
                CheckValidity1()
                CheckValidity2()
                MsgBox("You have successfully uploaded the file : " + fnny)

            Else
                ' The save failed, so the counters are restored to their values from before the
                ' click. No file is sent and no message is shown here.
                UploadedFileCnt = UploadedBefore
                UploadedFileCntForRefund = UploadedForRefundBefore
            End If

        Catch exc As Exception
            ' Errors from reading the file, FTP and saving all end here with an "Exc-4" prefix; an
            ' upload cut off part way is aborted, which closes its stream and connection. The file
            ' was not uploaded, so the counters go back to their values from before the click.
            If fpftp IsNot Nothing Then
                fpftp.Abort()
            End If
            UploadedFileCnt = UploadedBefore
            UploadedFileCntForRefund = UploadedForRefundBefore
            MsgBox("Exc-4" + exc.Message.ToString)

        End Try
    End Sub

End Class
