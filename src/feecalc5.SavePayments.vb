' Records the payments entered in the dgschol1 grid through stored procedures and exports a fee
' report for the current register number as a PDF. Every database call goes through enrcheck with
' a procedure name and a parameter array, and each caller treats a first result cell containing
' "Error" as a failure. For a NEFT row, savepaymentsn first stores the row amount in the shared
' neft_amt field and then calls updateusedforremark, which reads that field, so the assignment
' must come before the call. Button1 runs the verification procedure for the register before
' refreshing and exporting report1, then opens the exported file.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report instance kept for the life of the form; Button1 sets its connection, filter and
    ''' export settings again on every click before exporting.
    ''' </summary>
    Dim report1 As New Fcalcr
    ''' <summary>
    ''' Marks the NEFT transfer identified by sno as used for the current register, with neft_amt as
    ''' the amount, so the caller must set neft_amt first. Returns the first result cell on success.
    ''' When that cell contains "Error", it returns a message built from the third and fourth cells.
    ''' It returns "Error" if the call throws, and "" when no row comes back.
    ''' </summary>
    Private Function updateusedforremark(ByVal sno) As String
        Dim da As DataTable
        Dim sqlprm(2) As SqlParameter
        Dim msg As String = ""
        sqlprm(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 50)
        sqlprm(0).Direction = ParameterDirection.Input
        sqlprm(0).Value = current_regno

        sqlprm(1) = New SqlParameter("@amt", SqlDbType.BigInt)
        sqlprm(1).Direction = ParameterDirection.Input
        sqlprm(1).Value = neft_amt

        sqlprm(2) = New SqlParameter("@slno", SqlDbType.BigInt)
        sqlprm(2).Direction = ParameterDirection.Input
        sqlprm(2).Value = sno

        ' Created before the Try so that a throwing call leaves an empty table, the row check
        ' below is skipped and msg keeps "Error".
        da = New DataTable
        Try
            da = enrcheck("[NEFT_update_usedforremark]", sqlprm)
        Catch ex As Exception
            msg = "Error"
        End Try
        If da.Rows.Count > 0 Then
            If InStr(da.Rows(0)(0).ToString, "Error") > 0 Then
                msg = "Error:" + da.Rows(0)(2).ToString + " :: " + da.Rows(0)(3).ToString
            Else
                msg = da.Rows(0)(0).ToString
            End If
        End If

        Return msg


    End Function
    ''' <summary>
    ''' Calls sp_insertpaymentsn once for each grid row whose amount (column 5) is filled, except a
    ''' NEFT row whose transfer could not be marked as used. A failing
    ''' row does not stop later rows. Only the last error message is returned, and "" means none was
    ''' reported.
    ''' </summary>
    Private Function savepaymentsn() As String
        Dim msg As String = ""
        For index As Integer = 0 To dgschol1.RowCount - 1
            If Not IsNothing(dgschol1.Item(5, index).Value) Then
                If dgschol1.Item(5, index).Value.ToString <> "" Then

                    ' Sixteen parameters, indexes 0 to 15, are built fresh for each row; a row
                    ' skipped with Continue For never uses them.
                    Dim sqlprm1(15) As SqlParameter
                    sqlprm1(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    sqlprm1(0).Direction = ParameterDirection.Input
                    ' On the CollectDues screen the entry number is sent as @eno; every other
                    ' screen sends the register number.
                    If current_screen = "CollectDues" Then
                        sqlprm1(0).Value = current_eno
                    Else
                        sqlprm1(0).Value = current_regno
                    End If


                    sqlprm1(1) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
                    sqlprm1(1).Direction = ParameterDirection.Input
                    ' Cells read through ToString here and below must hold a value; empty text is
                    ' sent as NULL.
                    If dgschol1.Item(6, index).Value.ToString = "" Then
                        sqlprm1(1).Value = DBNull.Value
                    Else
                        If dgschol1.Item(6, index).Value = "NEFT" Then
                            sqlprm1(1).Value = dgschol1.Item(6, index).Value
                            ' CInt rounds halves to even, so 1500.5 gives 1500 while 1501.5 gives
                            ' 1502.
                            neft_amt = CInt(dgschol1.Item(5, index).Value)
                            ' Column 8, the same cell later sent as @insno, identifies the
                            ' transfer. An error from this update skips the row's insert and
                            ' becomes the latest message, while later rows still run.
                            Dim neftmsg As String = updateusedforremark(dgschol1.Item(8, index).Value)
                            If InStr(neftmsg, "Error") > 0 Then
                                msg = neftmsg
                                Continue For
                            End If

                        Else
                            sqlprm1(1).Value = dgschol1.Item(6, index).Value
                        End If

                    End If

                    sqlprm1(2) = New SqlParameter("@insno", SqlDbType.VarChar, 10)
                    sqlprm1(2).Direction = ParameterDirection.Input
                    If dgschol1.Item(8, index).Value.ToString = "" Then
                        sqlprm1(2).Value = DBNull.Value
                    Else
                        sqlprm1(2).Value = dgschol1.Item(8, index).Value
                    End If

                    sqlprm1(3) = New SqlParameter("@dated", SqlDbType.VarChar, 50)
                    sqlprm1(3).Direction = ParameterDirection.Input
                    If dgschol1.Item(7, index).Value.ToString = "" Then
                        sqlprm1(3).Value = DBNull.Value
                    Else
                        sqlprm1(3).Value = dgschol1.Item(7, index).Value
                    End If

                    sqlprm1(4) = New SqlParameter("@drawnfrom", SqlDbType.VarChar, 200)
                    sqlprm1(4).Direction = ParameterDirection.Input
                    If dgschol1.Item(9, index).Value.ToString = "" Then
                        sqlprm1(4).Value = DBNull.Value
                    Else
                        sqlprm1(4).Value = dgschol1.Item(9, index).Value
                    End If
                    sqlprm1(5) = New SqlParameter("@insamount", SqlDbType.BigInt)
                    sqlprm1(5).Direction = ParameterDirection.Input
                    If dgschol1.Item(5, index).Value.ToString = "" Then
                        sqlprm1(5).Value = DBNull.Value
                    Else
                        ' Int drops the fraction, so 1500.9 is sent as 1500.
                        sqlprm1(5).Value = Int(dgschol1.Item(5, index).Value)
                    End If

                    sqlprm1(6) = New SqlParameter("@insdue", SqlDbType.BigInt)
                    sqlprm1(6).Direction = ParameterDirection.Input
                    If dgschol1.Item(5, index).Value.ToString = "" Then
                        sqlprm1(6).Value = DBNull.Value
                    Else
                        ' @insdue is the amount with tax taken out. 1180 with 18 in column 12
                        ' gives 1180 / 1.18 = 1000, and 1000 with 18 gives 847.46, truncated to
                        ' 847. With no tax the full amount is sent.
                        If dgschol1.Item(12, index).Value.ToString = "" Then
                            sqlprm1(6).Value = dgschol1.Item(5, index).Value
                        Else
                            sqlprm1(6).Value = Int(dgschol1.Item(5, index).Value / (1 + (dgschol1.Item(12, index).Value / 100)))
                        End If

                    End If

                    ' Column 12 holds the tax as a percentage and is sent as a decimal with scale
                    ' 2.
                    sqlprm1(7) = New SqlParameter("@instax", SqlDbType.Decimal, 10, 2)
                    sqlprm1(7).Direction = ParameterDirection.Input
                    If dgschol1.Item(12, index).Value.ToString = "" Then
                        sqlprm1(7).Value = DBNull.Value
                    Else
                        sqlprm1(7).Value = dgschol1.Item(12, index).Value
                    End If

                    sqlprm1(8) = New SqlParameter("@cat", SqlDbType.VarChar, 200)
                    sqlprm1(8).Direction = ParameterDirection.Input
                    If dgschol1.Item(11, index).Value.ToString = "" Then
                        sqlprm1(8).Value = DBNull.Value
                    Else
                        sqlprm1(8).Value = dgschol1.Item(11, index).Value
                    End If

                    sqlprm1(9) = New SqlParameter("@grem", SqlDbType.VarChar, 200)
                    sqlprm1(9).Direction = ParameterDirection.Input
                    ' Under late binding, comparing with Nothing is also true for empty text, so a
                    ' blank remark is sent as NULL as well.
                    If dgschol1.Item(13, index).Value = Nothing Then
                        sqlprm1(9).Value = DBNull.Value
                    Else
                        sqlprm1(9).Value = dgschol1.Item(13, index).Value
                    End If

                    sqlprm1(10) = New SqlParameter("@eby", SqlDbType.VarChar, 100)
                    sqlprm1(10).Direction = ParameterDirection.Input

                    sqlprm1(10).Value = defaultuser


                    sqlprm1(11) = New SqlParameter("@ccode", SqlDbType.VarChar, 10)
                    sqlprm1(11).Direction = ParameterDirection.Input

                    sqlprm1(11).Value = current_centre
                    sqlprm1(12) = New SqlParameter("@enteron", SqlDbType.VarChar, 10)
                    sqlprm1(12).Direction = ParameterDirection.Input
                    ' Today's date as exactly ten characters in year-month-day order, which fits
                    ' the 10-character parameter.
                    sqlprm1(12).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")

                    sqlprm1(13) = New SqlParameter("@payid", SqlDbType.Int)
                    sqlprm1(13).Direction = ParameterDirection.Input
                    ' Here a zero also compares equal to Nothing, so a zero payment or split id is
                    ' sent as NULL.
                    If dgschol1.Item(14, index).Value = Nothing Then
                        sqlprm1(13).Value = DBNull.Value
                    Else
                        sqlprm1(13).Value = dgschol1.Item(14, index).Value
                    End If

                    sqlprm1(14) = New SqlParameter("@splitid", SqlDbType.Int)
                    sqlprm1(14).Direction = ParameterDirection.Input
                    If dgschol1.Item(15, index).Value = Nothing Then
                        sqlprm1(14).Value = DBNull.Value
                    Else
                        sqlprm1(14).Value = dgschol1.Item(15, index).Value
                    End If


                    sqlprm1(15) = New SqlParameter("@fav", SqlDbType.VarChar, 200)
                    sqlprm1(15).Direction = ParameterDirection.Input
                    If dgschol1.Item(4, index).Value = Nothing Then
                        sqlprm1(15).Value = DBNull.Value
                    Else
                        sqlprm1(15).Value = dgschol1.Item(4, index).Value
                    End If


                    Dim da1 As New DataTable
                    ' Only an error in the first cell is kept, replacing any earlier row's
                    ' message; a success result is not recorded.
                    da1 = enrcheck("sp_insertpaymentsn", sqlprm1)
                    If da1.Rows.Count > 0 Then
                        If InStr(da1.Rows(0)(0).ToString, "Error") > 0 Then
                            msg = da1.Rows(0)(0).ToString
                        End If
                    End If
                End If
            End If
        Next
        Return msg
    End Function
    ''' <summary>
    ''' Runs sp_VerifyAndUpdatefeecalct for the given register number and shows the first result
    ''' cell in a message box when it contains "Error". Nothing is returned, so the caller continues
    ''' either way. Inside this method the parameter's name hides any field with the same name.
    ''' </summary>
    Private Sub VarifyAndUpdateFeeCalT(ByVal current_regno)
        Dim sqlprm(0) As SqlParameter
        sqlprm(0) = New SqlParameter("@RegNo", SqlDbType.NVarChar, 25)
        sqlprm(0).Direction = ParameterDirection.Input
        sqlprm(0).Value = current_regno

        Dim da As New DataTable
        da = enrcheck("sp_VerifyAndUpdatefeecalct", sqlprm)
        If da.Rows.Count > 0 Then
            If InStr(da.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox("Error: " & da.Rows(0)(0).ToString)
            End If
        End If


    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Buttons 2 to 4 are disabled before the export, and nothing here enables them again.
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        ' Runs before the report is refreshed, so any change the procedure makes for this register
        ' is in place when the report reads its rows. An error is shown but does not stop the
        ' export.
        VarifyAndUpdateFeeCalT(current_regno)
        report1.Refresh()
        ' Points the first data source connection at the server, database and login held in IP,
        ' DB1, USER1 and PASS1.
        report1.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)
        ' Single quotes are doubled so the register number stays one string literal in the
        ' formula; AB'12 becomes 'AB''12'. Appending "" turns a Nothing register into empty text.
        report1.RecordSelectionFormula = "{feecalct.regno} = '" & Replace(current_regno & "", "'", "''") & "'"
        Dim diskOpts As New DiskFileDestinationOptions
        Dim exportOpts As ExportOptions
        Dim formatType As New PdfRtfWordFormatOptions
        Dim tempdocument As String
        tempdocument = System.IO.Path.GetTempPath
        ' Strips any "file:\" prefix so the result is a plain folder path that the file name can
        ' be appended to.
        tempdocument = Replace(tempdocument, "file:\", "")
        ' The file is named after the register number and the export time, so a PDF still open in a
        ' viewer does not share its path with a new export.
        Dim pdfpath As String = tempdocument & current_regno & "_" & DateTime.Now.Ticks.ToString & ".pdf"
        diskOpts.DiskFileName = pdfpath

        exportOpts = report1.ExportOptions

        ' Sends the export to a PDF file on disk at pdfpath instead of another destination.
        With exportOpts
            .ExportDestinationType = ExportDestinationType.DiskFile
            .ExportFormatType = ExportFormatType.PortableDocFormat
            .DestinationOptions = diskOpts
            .FormatOptions = formatType
        End With

        report1.Export()
        Dim p As New System.Diagnostics.Process
        ' The exported document is passed as the process file name, so the file itself is opened
        ' rather than a named program being run.
        p.StartInfo.FileName = pdfpath
        p.StartInfo.CreateNoWindow = True
        p.Start()
    End Sub
End Class
