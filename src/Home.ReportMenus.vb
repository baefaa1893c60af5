' Menu handlers of the main form that open report exports, data lookups and child screens. Screen
' handlers dispose the first control in Panel7, clear it, and dock a form there with TopLevel
' False; the finance, MIS and deposit ones also run the four clearpanel routines and place a
' second form inside Eform1's SplitContainer1.Panel1. Report handlers bind a Crystal report to the
' shared IP, DB1, USER1 and PASS1 values, filter or parameterise it from user input, and either
' export it to a temp PDF through exportopen or show it in a viewer. Lookups pass one SqlParameter
' to a stored procedure through enrcheck or enrcheck2 and read the first returned row. Class-level
' values such as SPLR, CENTRES, DEFAULTRCCODE and current_screen are read or set here but are not
' declared in these handlers.
Imports System.IO
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Drawing.Imaging
Imports SGCContract.Contract

Partial Public Class Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hosts mreg inside Panel7 as an embedded, docked form.
    ''' </summary>
    Private Sub MregCashCollectionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MregCashCollectionToolStripMenuItem.Click

        ' The empty Catch covers an empty Panel7, where Controls(0) throws because there is no
        ' first control.
        Try
            Panel7.Controls(0).Dispose()

        Catch ex As Exception

        End Try

        ' A Form must have TopLevel False before it can be added to another control's collection;
        ' otherwise Add throws.
        mreg.TopLevel = False
        ' Clear only removes the remaining controls; it does not dispose them.
        Panel7.Controls.Clear()
        Panel7.Controls.Add(mreg)
        mreg.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        mreg.Dock = DockStyle.Fill
        mreg.Show() ''
    End Sub

    Private Sub STRFollowupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles STRFollowupToolStripMenuItem.Click
        ' InStr returns a 1-based position, or 0 when "XAO" is absent from SPLR, so only users
        ' with that code get the export.
        If InStr(SPLR, "XAO") > 0 Then
            Dim STRFOLLOWUP As New DataSet
            Dim sqlparamNID(0) As SqlParameter
            sqlparamNID(0) = New SqlParameter("@centre", SqlDbType.VarChar, 200)
            sqlparamNID(0).Direction = ParameterDirection.Input
            sqlparamNID(0).Value = CENTRES
            Dim dt As New DataTable
            ' Runs sp_strfollow with @centre set to CENTRES and returns its result as a DataTable.
            dt = enrcheck("sp_strfollow", sqlparamNID)
            If dt.Rows.Count > 0 Then
                ' The table is wrapped in a DataSet because ExportDataToExcel takes a DataSet; an
                ' empty result gets a message instead of an empty sheet.
                STRFOLLOWUP.Tables.Add(dt)
                ExportDataToExcel(STRFOLLOWUP, "ExportSTRFollowup")
            Else
                MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
            End If

        Else
            MsgBox("Sorry! You are no authorised to access this option, please request your centre head for rights.")
        End If
    End Sub

    Private Sub TestResultToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TestResultToolStripMenuItem.Click
        Dim RegNo = InputBox("Please enter the Registration Number")
        RegNo = Trim(RegNo)
        ' The registration number must be exactly 19 characters after trimming; any other length
        ' only shows a message.
        If Len(RegNo) = 19 Then
            ' Characters 10 to 15 hold the test date as ddMMyy; for example "150316" parses as 15
            ' March 2016.
            Dim tdate As String = RegNo.ToString.Substring(9, 6)
            Dim date1 As DateTime
            ' TryParseExact rejects impossible dates such as "320116", so a bad number ends here
            ' with a message.
            If Not DateTime.TryParseExact(tdate, "ddMMyy", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, date1) Then
                MsgBox("Invalid Registration Number") : Exit Sub
            End If
            Dim dtconverted As DateTime = Convert.ToDateTime(date1)
            Dim tm As String = dtconverted.ToString("yyyy-MM-dd")
            ' The string comparison matches date order because yyyy-MM-dd sorts the same way:
            ' "2016-03-15" passes and "2015-12-26" fails.
            If tm >= "2015-12-27" Then
                Dim _rptDocument As New TestResultReport()
                _rptDocument.Refresh()
                _rptDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)
                ' The regno is quoted inside the selection formula, with each single quote doubled
                ' so it stays inside the literal.
                _rptDocument.RecordSelectionFormula = "{TestResultsNew.regno} = '" & Replace(RegNo, "'", "''") & "'"

                Me.Cursor = Cursors.WaitCursor
                Dim CrDiskFileDestinationOptions As New  _
                 CrystalDecisions.Shared.DiskFileDestinationOptions
                Dim CrFormatTypeOptions As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                Dim CrExportOptions As CrystalDecisions.Shared.ExportOptions
                Dim fpath As String = Path.GetTempPath
                ' Strips a "file:\" prefix if present so the export gets a plain disk path.
                fpath = Replace(fpath, "file:\", "")
                Dim fileFolderpath As String
                ' The name is fixed, so each export overwrites the previous TestResult.pdf; if
                ' that file cannot be written, Export throws and exportopen shows the message.
                fileFolderpath = fpath & "TestResult" & ".pdf"
                CrDiskFileDestinationOptions.DiskFileName = fileFolderpath
                ' The report's own ExportOptions object is changed in place, so the later Export
                ' call uses the disk and PDF settings set below.
                CrExportOptions = _rptDocument.ExportOptions
                With CrExportOptions

                    .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                    .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                    .DestinationOptions = CrDiskFileDestinationOptions
                    .FormatOptions = CrFormatTypeOptions
                End With
                ' From here exportopen owns the report: it exports, opens, closes and disposes it,
                ' and resets the wait cursor set above.
                exportopen(_rptDocument, fileFolderpath)
            Else
                MsgBox("This utility is available for the testdates beyond Sept 2016 only ")
            End If
        Else
            MsgBox("Invalid length")
        End If
    End Sub

    ''' <summary>
    ''' Exports the report to the file and opens it; an export error is shown, and the report is
    ''' released and the cursor set back either way.
    ''' </summary>
    Private Sub exportopen(ByVal rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal fileFolderpath As String)
        Try
            rpt.Export()
            ' A Process whose FileName is a document path opens it with the application registered
            ' for .pdf files.
            Dim myProcess As New Process()
            myProcess.StartInfo.FileName = fileFolderpath
            myProcess.StartInfo.CreateNoWindow = True
            myProcess.Start()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            rpt.Close()
            rpt.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same export flow as the test result report, without the date check; a number that is not 19
    ''' characters long is ignored silently.
    ''' </summary>
    Private Sub PrintFeecalcSheetToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintFeecalcSheetToolStripMenuItem.Click
        Dim RegNo = InputBox("Please enter the Registration Number")
        RegNo = Trim(RegNo)
        If Len(RegNo) = 19 Then

            Dim strDate As String

            Dim _rptDocument As New Fcalcr()
            _rptDocument.Refresh()
            _rptDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)
            ' Single quotes are doubled so the regno stays inside the formula's quoted literal.
            _rptDocument.RecordSelectionFormula = "{feecalct.regno} = '" & Replace(RegNo, "'", "''") & "'"
            Me.Cursor = Cursors.WaitCursor

            ' The time-based suffix gives exports made at different times distinct file names
            ' instead of overwriting one file.
            strDate = Format(Now, "ddmmyyHHMM").ToString

            Dim CrDiskFileDestinationOptions As New  _
             CrystalDecisions.Shared.DiskFileDestinationOptions
            Dim CrFormatTypeOptions As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
            Dim CrExportOptions As CrystalDecisions.Shared.ExportOptions
            Dim fpath As String = Path.GetTempPath
            fpath = Replace(fpath, "file:\", "")
            Dim fileFolderpath As String
            fileFolderpath = fpath & "FeeCalcT" & strDate & ".pdf"
            CrDiskFileDestinationOptions.DiskFileName = fileFolderpath
            CrExportOptions = _rptDocument.ExportOptions
            With CrExportOptions

                .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                .DestinationOptions = CrDiskFileDestinationOptions
                .FormatOptions = CrFormatTypeOptions
            End With
            exportopen(_rptDocument, fileFolderpath)
        End If
    End Sub

    ''' <summary>
    ''' Runs a pre-result procedure for a test date, then downloads an archive, extracts it and
    ''' opens the spreadsheet inside.
    ''' </summary>
    Private Sub PreResultAnalysisToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PreResultAnalysisToolStripMenuItem.Click

        Dim TESTDATE As String = InputBox("Enter Test Date to Analyse", "Registration Analysis", "")
        Dim tm As String = ""

        ' A blank entry skips parsing, so tm stays empty and the procedure receives an empty
        ' @testdate.
        If Trim(TESTDATE) <> "" Then

            Try
                ' Input must be ddMMyyyy; for example "05032016" becomes "2016-03-05".
                Dim date1 As DateTime = DateTime.ParseExact(Trim(TESTDATE), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim dtconverted As DateTime = Convert.ToDateTime(date1)
                tm = dtconverted.ToString("yyyy-MM-dd")


            Catch ex As Exception
                ' Exits before the wait cursor is set, so no cursor reset is needed on this path.
                MsgBox("Test Date Conversion Error.") : Exit Sub
            End Try

        End If

        Me.Cursor = Cursors.WaitCursor
        Dim sqlparamNID(0) As SqlParameter
        sqlparamNID(0) = New SqlParameter("@testdate", SqlDbType.VarChar, 10)
        sqlparamNID(0).Direction = ParameterDirection.Input
        sqlparamNID(0).Value = tm
        Dim dt As New DataTable
        ' sp_fillpreresult3 runs before the archive is fetched.
        dt = enrcheck("sp_fillpreresult3", sqlparamNID)
        Dim fpath As String = Path.GetTempPath
        fpath = Replace(fpath, "file:\", "")
        Dim fileFolderpath As String
        fileFolderpath = fpath & "preresult.rar"
        ' Old archive and extracted folder are removed first so a failed download cannot leave
        ' stale results to be opened.
        If My.Computer.FileSystem.FileExists(fileFolderpath) Then
            My.Computer.FileSystem.DeleteFile(fileFolderpath)
        End If
        If My.Computer.FileSystem.DirectoryExists(fpath & "SovereignFTP") Then
            My.Computer.FileSystem.DeleteDirectory(fpath & "SovereignFTP", FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        Try
            ' Download and UnRar each have their own Try, so a failure is reported and the next
            ' step still runs; if nothing was extracted, Process.Start below fails and its error
            ' is shown.
            Download(fpath, "preresult.rar")
        Catch ex As Exception
            MsgBox("Download Error" & ex.ToString)
        End Try
        Try
            UnRar(fpath, "preresult.rar")
        Catch ex As Exception
            MsgBox("Unrar Error" & ex.ToString)
        End Try
        ' The spreadsheet is expected inside the folder that the archive extracts to.
        fileFolderpath = fpath & "SovereignFTP\preresult.xls"
        Try
            System.Diagnostics.Process.Start(fileFolderpath)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub OTATCollectionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Clears the four side panels, hosts Eform1 in Panel7, then embeds a new MISF screen in
    ''' Eform1's left split panel.
    ''' </summary>
    Private Sub FinanceToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles FinanceToolStripMenuItem2.Click

        clearpanel11()
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Try
            Panel7.Controls(0).Dispose()

        Catch ex As Exception

        End Try
        current_screen = "MISF" 'pass->tag=index no.

        Eform1.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Eform1)
        Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Eform1.Dock = DockStyle.Fill

        ' Collapsing Panel3 to one pixel and filling with Panel8 leaves the space to the split
        ' container content.
        Eform1.Panel3.Height = 1

        Eform1.Panel8.Dock = DockStyle.Fill
        Eform1.Show()

        ' A new MISF is created on each click, while Eform1 is reused.
        Dim childform2 As New MISF
        childform2.TopLevel = False
        Eform1.SplitContainer1.Panel1.Controls.Add(childform2)
        ' The inner form has no border because Eform1 already provides the frame.
        childform2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        childform2.Dock = DockStyle.Fill
        childform2.Show() ''

    End Sub

    ''' <summary>
    ''' Looks up a registration through sp_getpnr and hands the first row to Escrren3 to build the
    ''' form acknowledgement.
    ''' </summary>
    Private Sub PrintFormAckToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintFormAckToolStripMenuItem.Click
        Dim regno As String = InputBox("Please enter the Registration Number")
        regno = Trim(regno)
        ' Input that is not 19 characters long after trimming ends the handler without a message.
        If Not Len(regno) = 19 Then Exit Sub
        Dim sqlparamNID(0) As SqlParameter
        sqlparamNID(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        sqlparamNID(0).Direction = ParameterDirection.Input
        sqlparamNID(0).Value = regno
        Dim dt As New DataTable
        dt = enrcheck("sp_getpnr", sqlparamNID)
        If dt.Rows.Count > 0 Then
            ' Column 1 fills the program box and column 0 the study box; column 2 is passed to
            ' generateFormAck with the regno.
            Escrren3.tprogram.Text = dt.Rows(0).Item(1).ToString
            Escrren3.tstudy.Text = dt.Rows(0).Item(0).ToString
            Escrren3.generateFormAck(regno, dt.Rows(0).Item(2).ToString)

        Else
            MsgBox("No Entry found or Finalised") : Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same hosting as the finance menu, but the MISF screen opens with four of its menu items
    ''' hidden.
    ''' </summary>
    Private Sub loadMIS()
        clearpanel11()
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Try
            Panel7.Controls(0).Dispose()

        Catch ex As Exception

        End Try
        current_screen = "MISF" 'pass->tag=index no.

        Eform1.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Eform1)
        Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Eform1.Dock = DockStyle.Fill

        Eform1.Panel3.Height = 1

        Eform1.Panel8.Dock = DockStyle.Fill
        Eform1.Show()

        Dim childform2 As New MISF()
        childform2.TopLevel = False
        Eform1.SplitContainer1.Panel1.Controls.Add(childform2)
        childform2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        childform2.Dock = DockStyle.Fill
        ' Hiding these items limits the MIS screen to its remaining reports.
        childform2.RegistrationToolStripMenuItem.Visible = False
        childform2.EnrollmentToolStripMenuItem.Visible = False
        childform2.EdforaToolStripMenuItem.Visible = False
        childform2.USAUQToolStripMenuItem.Visible = False
        childform2.Show() ''
    End Sub

    Private Sub NewReportsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NewReportsToolStripMenuItem.Click
        loadMIS()
    End Sub

    ''' <summary>
    ''' Hosts Eform1 titled for manual deposit slip creation and embeds a ManualDeposit form in its
    ''' left split panel.
    ''' </summary>
    Private Sub CreateDirectInstToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CreateDirectInstToolStripMenuItem.Click

        clearpanel11()
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Try
            Panel7.Controls(0).Dispose()

        Catch ex As Exception

        End Try

        Eform1.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Eform1)
        Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Eform1.Dock = DockStyle.Fill
        Eform1.Panel3.Height = 1
        Eform1.Panel8.Dock = DockStyle.Fill
        Eform1.ltitle.Text = "Create Manual Deposit Slip"
        Eform1.Show()

        With Eform1
            Dim hgt, wid As Integer
            ' Width comes from the first entry of Screen.AllScreens; setting the splitter to that
            ' width gives the left panel nearly all the space.
            Dim screens() As Screen = Screen.AllScreens
            hgt = screens(0).Bounds.Height
            wid = screens(0).Bounds.Width

            .Panel7.Width = wid
            .SplitContainer1.SplitterDistance = wid

        End With
        Dim childform2 As New ManualDeposit()
        childform2.TopLevel = False
        Eform1.SplitContainer1.Panel1.Controls.Add(childform2)
        childform2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        childform2.Dock = DockStyle.Fill
        childform2.Show() ''

    End Sub

    ''' <summary>
    ''' Shows a manual deposit slip report in a Crystal viewer inside Eform1's Panel8 for the slip
    ''' number entered.
    ''' </summary>
    Private Sub PrintManualDepositSlipToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintManualDepositSlipToolStripMenuItem.Click
        Dim slno As String = InputBox("Please enter the Manual Deposit Slip number", "MANUAL DEPOSIT SLIP - PRINT", "")
        ' A blank slip number exits before any panel is cleared.
        If Trim(slno) = "" Then
            Exit Sub
        End If
        clearpanel11()
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Try
            Panel7.Controls(0).Dispose()

        Catch ex As Exception

        End Try


        Eform1.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Eform1)
        Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Eform1.Dock = DockStyle.Fill

        Eform1.Panel3.Height = 1

        Eform1.Panel8.Dock = DockStyle.Fill
        Eform1.ltitle.Text = "Print Manual Deposit Slip"
        Eform1.Show()

        With Eform1
            Dim hgt, wid As Integer
            Dim screens() As Screen = Screen.AllScreens
            hgt = screens(0).Bounds.Height
            wid = screens(0).Bounds.Width

            .Panel7.Width = wid
            .SplitContainer1.SplitterDistance = wid
            ' Panel8 and the second splitter are widened as well because the viewer is placed in
            ' Panel8.
            .Panel8.Width = wid
            .SplitContainer2.SplitterDistance = wid

        End With

        With Eform1

            Dim rptVWR1 As CrystalDecisions.Windows.Forms.CrystalReportViewer

            rptVWR1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer()

            ' Earlier viewers are removed so only the new one is shown.
            .Panel8.Controls.Clear()

            .Panel8.Dock = DockStyle.Fill

            .Panel8.Controls.Add(rptVWR1)


            rptVWR1.Dock = DockStyle.Fill
            Dim _rptDocument As New DepositslipMRpt()
            _rptDocument.Refresh()
            _rptDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)


            ' Each parameter is set by name: custom values are allowed, old values are cleared,
            ' and one value is added, so the report does not prompt for them; @centre comes from
            ' DEFAULTRCCODE.
            _rptDocument.ParameterFields("@slno").AllowCustomValues = True
            _rptDocument.ParameterFields("@slno").CurrentValues.Clear()
            _rptDocument.ParameterFields("@slno").CurrentValues.AddValue(slno)
            _rptDocument.ParameterFields("@centre").AllowCustomValues = True
            _rptDocument.ParameterFields("@centre").CurrentValues.Clear()
            _rptDocument.ParameterFields("@centre").CurrentValues.AddValue(DEFAULTRCCODE)

            ' The viewer renders the report and keeps using it, so it is not closed here as in
            ' exportopen.
            rptVWR1.ReportSource = _rptDocument
            rptVWR1.Refresh()
            rptVWR1.Show()

        End With

    End Sub

    ''' <summary>
    ''' Two-step lookup: sp_findsource1 turns the entered Eno, Regno or Sid into a sid in its first
    ''' column, then sp_getonlineac reads the account row for that sid.
    ''' </summary>
    Private Sub OnlineAcStatusToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim sid As String = ""
        sid = InputBox("Please enter Eno/Regno/Sid", "Find Online Ac Details", "")
        If Trim(sid) <> "" Then
            Dim sqlparamNID(0) As SqlParameter
            sqlparamNID(0) = New SqlParameter("@searchtext", SqlDbType.VarChar, 250)
            sqlparamNID(0).Direction = ParameterDirection.Input
            sqlparamNID(0).Value = Trim(sid)
            Dim st As New DataTable
            st = enrcheck("sp_findsource1", sqlparamNID)
            ' A blank first column means no match, so nothing is shown.
            If st.Rows(0).Item(0).ToString <> "" Then
                Dim dt As New DataTable
                Dim cmd As New SqlCommand("sp_getonlineac")
                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.Clear()

                Dim SqlPrm As SqlParameter = New SqlParameter("@sid", SqlDbType.NVarChar, 20)
                SqlPrm.Direction = ParameterDirection.Input
                SqlPrm.Value = st.Rows(0).Item(0).ToString
                cmd.Parameters.Add(SqlPrm)
                ' The adapter uses cmd when Fill runs, so assigning the connection after creating
                ' the adapter still works.
                Dim adp As New SqlDataAdapter(cmd)
                cmd.Connection = OpenConnection4()
                Try
                    adp.Fill(dt)
                    If dt.Rows.Count > 0 Then

                        ' Columns 0, 1 and 2 of the first row are shown together in one message.
                        MsgBox("Online A/c details : UserName " & dt.Rows(0).Item(0).ToString & " and Password " & dt.Rows(0).Item(1).ToString & " " & dt.Rows(0).Item(2).ToString)

                    End If
                Catch ex As Exception
                    dt.Columns.Add("desc", Type.GetType("System.String"))
                    dt.Rows.Add("Error " & ex.ToString)
                    MsgBox("Error " & ex.Message)
                End Try
                ' Runs whether Fill succeeds or not, because the Catch does not rethrow.
                CloseConnection(cmd.Connection)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps an account number to its record through sp_AcNotoEno and shows the first row's five
    ''' columns in the AcEno form.
    ''' </summary>
    Private Sub GetToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GetToolStripMenuItem.Click
        Dim acno As String = InputBox("Enter the A/c Number", "A/c Number2Eno")
        If Trim(acno).Length > 0 Then
            Dim sqlparamNID(0) As SqlParameter
            sqlparamNID(0) = New SqlParameter("@AcNo", SqlDbType.VarChar, 100)
            sqlparamNID(0).Direction = ParameterDirection.Input
            sqlparamNID(0).Value = Trim(acno)
            Dim dt As New DataTable
            ' Uses enrcheck2 rather than enrcheck; the procedure name is passed in square
            ' brackets.
            dt = enrcheck2("[sp_AcNotoEno]", sqlparamNID)
            If dt.Rows.Count > 0 Then
                AcEno.WindowState = FormWindowState.Normal
                AcEno.StartPosition = FormStartPosition.CenterScreen
                ' AcEno is shown before its boxes are filled; the values then appear in that same
                ' window.
                AcEno.Show()
                With AcEno
                    .t1.Text = dt.Rows(0).Item(0).ToString
                    .t2.Text = dt.Rows(0).Item(1).ToString
                    .t3.Text = dt.Rows(0).Item(2).ToString
                    .t4.Text = dt.Rows(0).Item(3).ToString
                    .t5.Text = dt.Rows(0).Item(4).ToString
                End With
            Else
                MsgBox("No Data Found")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the link in the default handler; a failure only sets wmsg, so the user sees nothing.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim wmsg As String = ""
        Try
            Dim pth As String = "https://solrenor.sharepoint.com/sites/Sovereign12"
            System.Diagnostics.Process.Start(pth)
        Catch ex As Exception
            wmsg = "Error"
        End Try
    End Sub

    ''' <summary>
    ''' Opens the download link in the default handler; unlike the other link, a failure is reported
    ''' to the user.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim wmsg As String = ""
        Try
            Dim pth As String = "http://www.solrenorlogin.com/updates/sovereign/qs.rar"
            System.Diagnostics.Process.Start(pth)

        Catch ex As Exception
            wmsg = "Error"
            MsgBox("Unable to open the download link." & vbCrLf & ex.Message)

        End Try
    End Sub

End Class
