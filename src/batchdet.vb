' The form looks up batch records by search text, lets the operator page through them, and offers
' four actions: end one enrollment's batch, end a whole batch for a study, insert a new
' association, or bulk-load associations from a spreadsheet. Button3_Click fills dtr1 and sets
' totcount and currentcount, and the four navigation handlers and showval share that state, so
' navigation only has rows to show after a search. Every database call goes through enrcheck with
' an array of SqlParameter objects. A first result cell containing "Error" is shown as the failure
' message. Access checks match a study or centre value against the comma-separated CENTRES list.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class batchdet

    ''' <summary>
    ''' totcount holds the index of the last row in dtr1, not the row count: three rows give 2. It
    ''' is 0 both after a one-row result and when nothing was found.
    ''' </summary>
    Dim totcount = 0
    Dim currentcount = 0
    ''' <summary>
    ''' Holds the rows of the latest search, read by position: column 0 is the enrollment number, 1
    ''' the batch, 2 the study.
    ''' </summary>
    Dim dtr1 As New DataTable
    Private Sub batchdet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Each search starts from a cleared form with navigation disabled, so an empty or failed
        ' search leaves no stale record on screen.
        totcount = 0
        currentcount = 0
        B_first.Enabled = False
        B_next.Enabled = False
        B_last.Enabled = False
        B_previous.Enabled = False
        clearval()
        Ltotal.Text = "No records Found"
        Lcurrent.Text = ".."
        ' Whitespace-only search text runs no query and leaves the form in the reset state above.
        If Not Trim(tsearch.Text) = "" Then

            Dim dtr As New DataTable
            Dim sqlparams(0) As SqlParameter
            sqlparams(0) = New SqlParameter("@text", SqlDbType.NVarChar, 200)
            sqlparams(0).Direction = ParameterDirection.Input
            sqlparams(0).Value = Trim(tsearch.Text)
            dtr1 = enrcheck("sp_getbatcheno", sqlparams)
            If dtr1.Rows.Count > 0 Then
                If InStr(dtr1.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dtr1.Rows(0).Item(0).ToString)
                Else
                    ' With 5 rows, totcount becomes 4, the label reads "Found records 5" and row
                    ' index 0 is displayed.
                    Me.totcount = dtr1.Rows.Count - 1
                    Me.currentcount = 0
                    B_first.Enabled = True
                    B_next.Enabled = True
                    B_last.Enabled = True
                    B_previous.Enabled = True
                    Ltotal.Text = "Found records " + (totcount + 1).ToString()
                    Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
                    showval(currentcount)
                End If
            Else
                ' The trimmed reply is upper-cased before comparing, so " yes " unlocks insert
                ' mode. Any other reply, including Cancel, which returns an empty string, takes
                ' the read-only branch.
                Dim msg As String = InputBox("No Data Found! Do you want to Insert", "Insert Batch", "")
                If Trim(UCase(msg)) = "YES" Then
                    B_first.Enabled = False
                    B_next.Enabled = False
                    B_last.Enabled = False
                    B_previous.Enabled = False
                    teno.ReadOnly = False
                    tstudy.ReadOnly = False
                    tbatch.ReadOnly = False
                    ' Reason stays locked in insert mode because sp_insbatch receives no reason.
                    ' End stays disabled because no existing record is loaded.
                    treason.ReadOnly = True
                    bend.Enabled = False
                    binsert.Enabled = True
                Else
                    B_first.Enabled = False
                    B_next.Enabled = False
                    B_last.Enabled = False
                    B_previous.Enabled = False
                    teno.ReadOnly = True
                    tstudy.ReadOnly = True
                    tbatch.ReadOnly = True
                    treason.ReadOnly = False
                    bend.Enabled = False
                End If
            End If
        End If

    End Sub
    Private Sub clearval()
        teno.Text = ""
        tbatch.Text = ""
        tstudy.Text = ""
        Lcurrent.Text = ""
    End Sub
    ''' <summary>
    ''' cc is a zero-based row index that must lie between 0 and totcount. Besides filling the
    ''' fields, showval decides whether End is enabled. Insert is always disabled while a found
    ''' record is shown.
    ''' </summary>
    Private Sub showval(ByVal cc)

        teno.Text = dtr1.Rows(cc).Item(0).ToString()
        tbatch.Text = dtr1.Rows(cc).Item(1).ToString()
        tstudy.Text = dtr1.Rows(cc).Item(2).ToString()
        ' Wrapping both sides in commas makes only whole entries match: with CENTRES "A1,B2",
        ' study "B2" is found in ",A1,B2," but "B" is not. A "*" anywhere in CENTRES passes the
        ' centre test. "BAX" must also appear in SPLR.
        If (InStr(CENTRES, "*") > 0 Or InStr("," & CENTRES & ",", "," & dtr1.Rows(cc).Item(2).ToString & ",") > 0) And InStr(SPLR, "BAX") > 0 Then
            bend.Enabled = True
            binsert.Enabled = False
        Else
            bend.Enabled = False
            binsert.Enabled = False
        End If

    End Sub

    Private Sub B_first_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_first.Click
        clearval()
        If (dtr1.Rows.Count > 0) Then
            currentcount = 0
            showval(currentcount)
            Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
        End If
    End Sub

    Private Sub B_previous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_previous.Click
        ' At index 0 the user gets a message instead of the index going negative.
        If (currentcount > 0) Then
            clearval()
            currentcount -= 1
            showval(currentcount)
            Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
        Else
            MsgBox("Not possible")
        End If
    End Sub

    Private Sub B_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_next.Click
        ' With totcount 4, Next advances up to index 4 and then refuses. With no rows, totcount is
        ' 0, so Next always refuses.
        If currentcount >= 0 And currentcount < totcount Then
            clearval()
            currentcount += 1
            showval(currentcount)
            Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
        Else
            MsgBox("Not possible")
        End If
    End Sub

    Private Sub B_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_last.Click
        clearval()
        If dtr1.Rows.Count > 0 Then
            ' Jumps straight to the last valid index, which is totcount.
            currentcount = totcount
            showval(currentcount)
            Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
        Else
            MsgBox("Not possible")
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub bend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bend.Click
        ' With an empty reason the click does nothing and shows no message.
        If Not Trim(treason.Text) = "" Then
            Dim sqlparams(0) As SqlParameter

            sqlparams(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
            sqlparams(0).Direction = ParameterDirection.Input
            sqlparams(0).Value = Trim(teno.Text)
            Dim dti As New DataTable
            ' The enrollment's report row supplies the centre in column 6. If the lookup returns
            ' no rows, no end request is sent.
            dti = enrcheck("sp_getenoreport", sqlparams)
            If dti.Rows.Count > 0 Then
                Dim tmpctr As String = dti.Rows(0).Item(6).ToString()
                ' This bypass needs CENTRES to equal "*" exactly, whereas showval accepts a "*"
                ' anywhere in the list.
                If Not CENTRES = "*" And InStr("," & CENTRES & ",", "," & tmpctr & ",") = 0 Then
                    MsgBox("Sorry You can't edit this enrollment number.")
                    Exit Sub
                End If
                Dim dtr As New DataTable
                Dim sqlparam(3) As SqlParameter
                sqlparam(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 50)
                sqlparam(0).Direction = ParameterDirection.Input
                sqlparam(0).Value = Trim(teno.Text)
                sqlparam(1) = New SqlParameter("@batch", SqlDbType.NVarChar, 200)
                sqlparam(1).Direction = ParameterDirection.Input
                sqlparam(1).Value = Trim(tbatch.Text)
                sqlparam(2) = New SqlParameter("@cstudy", SqlDbType.NVarChar, 20)
                sqlparam(2).Direction = ParameterDirection.Input
                sqlparam(2).Value = Trim(tstudy.Text)
                sqlparam(3) = New SqlParameter("@reason", SqlDbType.NVarChar, 200)
                sqlparam(3).Direction = ParameterDirection.Input
                ' The stored reason is the text, a hyphen, DEFAULTUSER and the current time,
                ' joined with no separator between user and time.
                sqlparam(3).Value = Trim(treason.Text) & "-" & DEFAULTUSER & Now.ToString
                dtr = enrcheck("sp_endbatch", sqlparam)
                If dtr.Rows.Count > 0 Then
                    If InStr(dtr.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dtr.Rows(0).Item(0).ToString)
                    Else
                        MsgBox("Successfully Ended.")

                    End If
                End If
            End If
        End If
    End Sub

    Private Sub binsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles binsert.Click
        ' All three fields must be non-blank. Otherwise the click does nothing.
        If Not (Trim(teno.Text) = "") And Not (Trim(tstudy.Text) = "") And Not (Trim(tbatch.Text) = "") Then
            ' This is the same centre and "BAX" test that showval applies, but it checks the typed
            ' study instead of a loaded row.
            If (InStr(CENTRES, "*") > 0 Or InStr("," & CENTRES & ",", "," & Trim(tstudy.Text) & ",") > 0) And InStr(SPLR, "BAX") > 0 Then
                Dim sqlparams(0) As SqlParameter
                sqlparams(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                sqlparams(0).Direction = ParameterDirection.Input
                sqlparams(0).Value = Trim(teno.Text)
                Dim dti As New DataTable
                dti = enrcheck("sp_getenoreport", sqlparams)
                ' When the enrollment is not found, the insert still goes ahead. The centre check
                ' on column 6 applies only to enrollments that already exist.
                If dti.Rows.Count > 0 Then
                    Dim tmpctr As String = dti.Rows(0).Item(6).ToString()
                    If Not CENTRES = "*" And InStr("," & CENTRES & ",", "," & tmpctr & ",") = 0 Then
                        MsgBox("Sorry You can't edit this enrollment number.")
                        Exit Sub
                    End If
                End If

                Dim dtr As New DataTable
                Dim sqlparam(2) As SqlParameter
                sqlparam(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 50)
                sqlparam(0).Direction = ParameterDirection.Input
                sqlparam(0).Value = Trim(teno.Text.ToString().Trim())
                sqlparam(1) = New SqlParameter("@batch", SqlDbType.NVarChar, 200)
                sqlparam(1).Direction = ParameterDirection.Input
                sqlparam(1).Value = Trim(tbatch.Text.ToString().Trim())
                sqlparam(2) = New SqlParameter("@cstudy", SqlDbType.NVarChar, 20)
                sqlparam(2).Direction = ParameterDirection.Input
                sqlparam(2).Value = Trim(tstudy.Text.ToString().Trim())
                dtr = enrcheck("sp_insbatch", sqlparam)
                If dtr.Rows.Count > 0 Then
                    If InStr(dtr.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dtr.Rows(0).Item(0).ToString)
                    Else
                        MsgBox("Successfully Inserted.")

                    End If
                End If
            Else
                MsgBox("You are not having rights")
            End If

        Else

        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim cn As OleDbConnection = New OleDbConnection()
        Dim path1 As String = ""
        Dim dialog As OpenFileDialog = New OpenFileDialog()
        With dialog
            ' Set initial directory.
            .InitialDirectory = "C:\"
            .DefaultExt = "*.xls"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                path1 = .FileName()
            Else
                Exit Sub
            End If
        End With
        dialog = Nothing
        If (cn.State = ConnectionState.Open) Then
            cn.Close()
        End If
        ' A path containing ".xlsx" in any case selects the ACE provider. Every other file uses
        ' Jet 4.0 with Excel 8.0. HDR=YES treats the first sheet row as column names.
        If InStr(UCase(path1), UCase(".xlsx")) > 0 Then
            cn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + path1 + ";Persist Security Info=False;Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
        Else
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + path1 + ";Extended Properties=""Excel 8.0;HDR=Yes"""
        End If
        cn.Open()

        Dim sheetname As String = ""
        ' The schema table is fetched again on each pass. The loop stops at the first table name
        ' containing "SHEET1" in any case, so "Sheet10$" would also be accepted.
        For t As Int16 = 0 To cn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, Nothing).Rows.Count - 1
            sheetname = cn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, Nothing).Rows(t).Item("TABLE_NAME").ToString
            If InStr(UCase(sheetname), UCase("sheet1")) > 0 Then
                Exit For
            End If
        Next
        ' This catches a workbook with no matching sheet. In that case sheetname holds the last
        ' table name, or stays empty when there are none.
        If InStr(UCase(sheetname), UCase("sheet1")) = 0 Then
            MsgBox("Incorrect Sheet name.")
            cn.Close()
            Exit Sub
        End If
        Dim dttmp As New DataTable
        Dim sqlparam(0) As SqlParameter
        ' The per-user clear through sp_deltemp runs before loading. Its exceptions are swallowed,
        ' so the import continues even if the clear fails.
        sqlparam(0) = New SqlParameter("@user", SqlDbType.NVarChar, 200)
        sqlparam(0).Direction = ParameterDirection.Input
        sqlparam(0).Value = DEFAULTUSER
        Try
            dttmp = enrcheck("sp_deltemp", sqlparam)
        Catch ex As Exception

        End Try
        Dim DataTable As New DataTable()

        Try
            ' A constant column with DEFAULTUSER is appended after the sheet's columns. Quotes are
            ' doubled so a user such as O'Neil becomes 'O''Neil' inside the literal. No column
            ' mappings are set, so SqlBulkCopy matches columns by position, and the sheet's column
            ' order must match batchassociation_t.
            Using DataAdapter As New OleDbDataAdapter(Convert.ToString("SELECT *,'" & Replace(DEFAULTUSER, "'", "''") & "' FROM [") & sheetname & "]", cn)
                DataAdapter.Fill(DataTable)
            End Using
        Finally
            ' The Excel connection closes even when Fill throws. The exception then leaves the
            ' handler before anything reaches SQL Server.
            cn.Close()
        End Try

        Using connection212 As New System.Data.SqlClient.SqlConnection(CN1)

            Using bulkCopy As New SqlBulkCopy(connection212)
                bulkCopy.DestinationTableName = "dbo.batchassociation_t"

                connection212.Open()

                'Check for mistakes of the user
                Try
                    ' On failure only the first 500 characters of the exception text are shown,
                    ' and the handler exits before sp_batchcheck runs.
                    bulkCopy.WriteToServer(DataTable)
                    connection212.Close()
                Catch ex As Exception
                    connection212.Close()
                    Dim str As String = ex.ToString()
                    If str.Length > 500 Then
                        MsgBox(str.Substring(0, 500))
                    Else
                        MsgBox(str)
                    End If
                    Exit Sub
                End Try
                Dim dtr As New DataTable
                Dim sqlparams(0) As SqlParameter
                sqlparams(0) = New SqlParameter("@user", SqlDbType.NVarChar, 200)
                sqlparams(0).Direction = ParameterDirection.Input
                sqlparams(0).Value = DEFAULTUSER
                Try
                    ' After a successful load, the first cell returned for this user is shown
                    ' whatever it contains. Exceptions here are ignored silently.
                    dtr = enrcheck("sp_batchcheck", sqlparams)
                    If dtr.Rows.Count > 0 Then
                        MsgBox(dtr.Rows(0).Item(0).ToString)
                    End If
                Catch ex As Exception

                End Try

            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Ends a batch by batch and study alone, with no enrollment number, through sp_endbatch1. It
    ''' needs a reason and passes the centre test on the typed study. Unlike insert, it checks
    ''' nothing in SPLR.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Not Trim(treason.Text) = "" Then
            If InStr(CENTRES, "*") > 0 Or InStr("," & CENTRES & ",", "," & Trim(tstudy.Text) & ",") > 0 Then
                Dim dtr As New DataTable
                Dim sqlparam(2) As SqlParameter

                sqlparam(0) = New SqlParameter("@batch", SqlDbType.NVarChar, 200)
                sqlparam(0).Direction = ParameterDirection.Input
                sqlparam(0).Value = Trim(tbatch.Text)
                sqlparam(1) = New SqlParameter("@cstudy", SqlDbType.NVarChar, 20)
                sqlparam(1).Direction = ParameterDirection.Input
                sqlparam(1).Value = Trim(tstudy.Text)
                sqlparam(2) = New SqlParameter("@reason", SqlDbType.NVarChar, 200)
                sqlparam(2).Direction = ParameterDirection.Input
                sqlparam(2).Value = Trim(treason.Text) & "-" & DEFAULTUSER & Now.ToString
                dtr = enrcheck("sp_endbatch1", sqlparam)
                If dtr.Rows.Count > 0 Then
                    If InStr(dtr.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dtr.Rows(0).Item(0).ToString)
                    Else
                        MsgBox("Successfully Ended.")

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A failure to launch the link is reported in a message box and does not close the form.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim Tmp As String = ""
        Try
            ' Opens the template address through the shell's default handler. A failure is
            ' shown to the user.
            System.Diagnostics.Process.Start("http://www.templates.example/updates/EIT-BA.rar")
        Catch ex As Exception
            Tmp = "Error"
            MsgBox("Unable to open the download link." & vbCrLf & ex.Message)
        End Try
    End Sub
End Class
