' Menu click handlers on the enrscr1 form act on the student held in the shared current_eno or
' current_regno value. Several handlers call stored procedures through enrcheck with typed
' SqlParameters, read only the first cell of the first returned row as a status string, and branch
' on its text. The others clear panels with clearpanel12, clearpanel21 and clearpanel22, then host
' a borderless child form docked inside a panel of Eform1's split containers. Some of these also
' set shared values such as REPORTNUMBER, BankMIS_Vs_Payment or dg1. The acknowledgement handler
' exports a Crystal Reports document to a PDF in the temp folder and opens it.
Imports System.Data.SqlClient
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows whatever message sp_canceldues9 returns for current_eno, unchanged. An empty result
    ''' table is reported as a network error.
    ''' </summary>
    Private Sub CancelDuesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelDuesToolStripMenuItem1.Click
        Dim dt As DataTable
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_eno
        dt = enrcheck("sp_canceldues9", param)

        If dt.Rows.Count > 0 Then
            MsgBox((dt.Rows(0)(0).ToString))

        Else
            MsgBox("Network error , Please try again")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs the same sp_canceldues9 check as the cancel-dues item. The report is built only when
    ''' the returned message contains "Approved"; any other message ends the handler without
    ''' feedback.
    ''' </summary>
    Private Sub CancelDueAckToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelDueAckToolStripMenuItem.Click
        Dim dt As DataTable
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_eno
        dt = enrcheck("sp_canceldues9", param)

        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Approved") > 0 Then

                Dim CRViewer As canceldueAckRpt = Nothing
                Try
                    CRViewer = New canceldueAckRpt
                    CRViewer.Refresh()
                    ' The first data source connection is pointed at the shared IP, DB1, USER1 and
                    ' PASS1 values so the report reads from the same database as the stored
                    ' procedure calls.
                    CRViewer.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                    ' Restricts the report rows to those whose enosearch.enrollmentno equals
                    ' current_eno, with the value placed inside single quotes in the formula.
                    CRViewer.RecordSelectionFormula = "{enosearch.enrollmentno}= '" & current_eno & "'"

                    Dim DiskFileDestinationOptions As New DiskFileDestinationOptions()
                    Dim formatOptions As New PdfRtfWordFormatOptions()
                    Dim exportOpts As ExportOptions
                    Dim DiskFileName As String = IO.Path.GetTempPath()

                    ' Removes a "file:\" prefix, if present, so the temp path can be used as a
                    ' plain disk path.
                    DiskFileName = Replace(DiskFileName, "file:\", "")
                    ' For eno "E123" the target is the temp folder plus "E123_CDAck.pdf". Each
                    ' export for the same student reuses the same file name.
                    Dim pdfpath As Object = DiskFileName & current_eno & "_CDAck.pdf"
                    DiskFileDestinationOptions.DiskFileName = pdfpath
                    exportOpts = CRViewer.ExportOptions
                    With exportOpts
                        .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                        .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                        .DestinationOptions = DiskFileDestinationOptions
                        .FormatOptions = formatOptions
                    End With
                    ' Export writes the PDF to disk using the destination and format options
                    ' assigned just above.
                    CRViewer.Export()
                    ' Starting a process on the .pdf path opens it with whichever application the
                    ' system associates with PDF files.
                    Dim MyProcess As New Process()
                    MyProcess.StartInfo.FileName = pdfpath
                    MyProcess.StartInfo.CreateNoWindow = True
                    MyProcess.Start()
                Catch ex As Exception
                    ' Any exception from loading, connecting, exporting or launching the viewer
                    ' ends here with the same message.
                    MsgBox("Report Error / Not Installed. Please Install correct verion of Crystral Report from http://www.reportsetup.example/downloads/CRpt/Creport_32.rar")
                Finally
                    ' Closes and disposes the report document whether or not the export succeeded,
                    ' so its resources are released on both paths.
                    If CRViewer IsNot Nothing Then
                        CRViewer.Close()
                        CRViewer.Dispose()
                    End If
                End Try
            End If
        Else
            MsgBox("Network error , Please try again")
            Exit Sub
        End If
    End Sub
    Private Sub BlacklistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlacklistToolStripMenuItem.Click
        Dim dt As DataTable
        Dim param(2) As SqlParameter
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_eno
        param(1) = New SqlParameter("@stat", SqlDbType.NVarChar, 25)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = "Q"
        param(2) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = DEFAULTUSER
        dt = enrcheck("sp_blacklist", param)
        If dt.Rows.Count > 0 Then
            ' The reply is compared exactly with "Not Blacklisted" and "Already Blacklisted"; any
            ' other text falls to the "Unknown Status" branch.
            If dt.Rows(0)(0).ToString = "Not Blacklisted" Then
                Dim respGo As String = InputBox("The student is not blacklisted, Do you want to Blacklist?", "Black list Status")
                ' The confirmation ignores case and surrounding spaces, so " yes " is accepted.
                ' Any other text, including an empty reply from Cancel, exits without a change.
                If UCase(Trim(respGo)) = "YES" Then

                    Dim dt1 As DataTable
                    Dim param1(2) As SqlParameter
                    param1(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    param1(0).Direction = ParameterDirection.Input
                    param1(0).Value = current_eno
                    param1(1) = New SqlParameter("@stat", SqlDbType.NVarChar, 25)
                    param1(1).Direction = ParameterDirection.Input
                    param1(1).Value = "B"
                    param1(2) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
                    param1(2).Direction = ParameterDirection.Input
                    param1(2).Value = DEFAULTUSER
                    Try
                        dt1 = enrcheck("sp_blacklist", param1)
                        ' A change counts as failed when no row comes back or the message contains
                        ' "Error". An exception thrown by enrcheck shows the same message.
                        If dt1.Rows.Count = 0 OrElse InStr(dt1.Rows(0)(0).ToString, "Error") > 0 Then
                            MsgBox("Error! Please try again")
                            Exit Sub
                        End If
                        MsgBox("Successfully Blacklisted")
                    Catch ex As Exception
                        MsgBox("Error! Please try again")
                        Exit Sub
                    End Try
                Else
                    Exit Sub
                End If
            ElseIf dt.Rows(0)(0).ToString = "Already Blacklisted" Then
                Dim respGo As String = InputBox("The student had ALREADY been blacklisted, would you like to whitelist (now)?", "Black list Status")

                If UCase(Trim(respGo)) = "YES" Then
                    Dim dt2 As DataTable
                    Dim param2(2) As SqlParameter
                    param2(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    param2(0).Direction = ParameterDirection.Input
                    param2(0).Value = current_eno
                    param2(1) = New SqlParameter("@stat", SqlDbType.NVarChar, 25)
                    param2(1).Direction = ParameterDirection.Input
                    param2(1).Value = "R"
                    param2(2) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
                    param2(2).Direction = ParameterDirection.Input
                    param2(2).Value = DEFAULTUSER
                    Try
                        dt2 = enrcheck("sp_blacklist", param2)
                        If dt2.Rows.Count = 0 OrElse InStr(dt2.Rows(0)(0).ToString, "Error") > 0 Then
                            MsgBox("Error! Please try again")
                            Exit Sub
                        End If
                        MsgBox("Successfully Reverted from Blacklist")
                    Catch ex As Exception
                        MsgBox("Error! Please try again")
                        Exit Sub
                    End Try
                Else
                    Exit Sub
                End If
            Else
                ' An empty result from the initial "Q" query shows nothing at all, because the
                ' outer Else is empty.
                MsgBox("Unknown Status")
            End If
        Else
        End If


    End Sub

    Private Sub EditDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditDetailsToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()

        ' Collapses SplitContainer2's first panel to one pixel so the hosted form fills almost the
        ' whole area.
        Eform1.SplitContainer2.SplitterDistance = 1

        Dim f As New Updatedetails
        ' TopLevel must be False before a Form can be added to another control's Controls
        ' collection; WinForms rejects a top-level form there.
        f.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub CollectAdditionalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollectAdditionalToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New Additional
        f.TopLevel = False
        ' This handler hosts its form in SplitContainer1.Panel2 and leaves the splitter position
        ' unchanged, unlike its neighbours.
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()

    End Sub

    Private Sub ReplacementToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplacementToolStripMenuItem1.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New ReplacementMega
        f.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
        ' dg1 is set to the hosted form's dgschol after it is shown.
        dg1 = f.dgschol
    End Sub

    Private Sub ReplacementAckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplacementAckToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()
        ' REPORTNUMBER is set before viewrepl is constructed, so the new form can already read the
        ' value while it initialises.
        REPORTNUMBER = 1
        Dim f As New viewrepl
        f.TopLevel = False
        Eform1.SplitContainer2.SplitterDistance = 1
        Eform1.SplitContainer2.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub DemandNoteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DemandNoteToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()
        REPORTNUMBER = 1
        Dim f As New viewrepDemandNoteMegacosm
        f.TopLevel = False
        Eform1.SplitContainer2.SplitterDistance = 1
        Eform1.SplitContainer2.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub


    Private Sub NewCollectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewCollectionToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim rowsCount As String = ""
        ' The form opens only when the check returns exactly "No". An empty string, "Error" or any
        ' other text shows "No Dues to be collected".
        rowsCount = ToCheckAvailablityinPayments()
        If rowsCount = "No" Then
            Dim f As New CollectionNew
            f.TopLevel = False
            Eform1.SplitContainer2.Panel1.Controls.Add(f)
            f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            f.Dock = DockStyle.Fill
            f.Show()
        Else
            MsgBox("No Dues to be collected")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns the first cell from sp_Mega_CheckAvailabiltyInPayments for current_eno. Any text
    ''' containing "Error" becomes just "Error", and an empty result gives "".
    ''' </summary>
    Private Function ToCheckAvailablityinPayments() As String
        Dim dt As New DataTable
        Dim param(0) As SqlParameter
        Dim rowsCount As String = ""
        param(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_eno
        dt = enrcheck("sp_Mega_CheckAvailabiltyInPayments", param)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                rowsCount = "Error"
            Else
                rowsCount = dt.Rows(0)(0).ToString
            End If
        End If
        Return rowsCount
    End Function
    Private Sub CollectTaxDifferenceInstrumentwiseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollectTaxDifferenceInstrumentwiseToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim F As New CollectTaxDiffInstwise
        F.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(F)
        F.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        F.Dock = DockStyle.Fill
        F.Show()
        dg1 = F.dgschol1

    End Sub

    Private Sub BankMISVsPaymentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BankMISVsPaymentsToolStripMenuItem.Click
        ' Only clearpanel21 runs here. BankMIS_Vs_Payment is set to True before Insids1 is
        ' constructed, and the form is placed in Panel1 rather than Panel2.
        clearpanel21()
        BankMIS_Vs_Payment = True
        Dim F As New Insids1
        F.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(F)
        F.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        F.Dock = DockStyle.Fill
        F.Show()
        dg1 = F.dgschol1
    End Sub


    Private Sub EnrCautionDepositToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrCautionDepositToolStripMenuItem.Click
        ' Passes current_eno to createACK_CautionDepositPdf, which produces this acknowledgement.
        createACK_CautionDepositPdf(current_eno)
    End Sub

    ''' <summary>
    ''' Checks eligibility with sp_SGCContract using current_regno, not current_eno, and the option
    ''' "Check". Any returned row counts as eligible, whatever its contents, and the contract is
    ''' then printed through SGC.PrintSGCContract.
    ''' </summary>
    Private Sub SGCContractToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SGCContractToolStripMenuItem.Click
        Dim SGC As New SGCContract.SGC
        Dim dt As New DataTable
        Dim param(1) As SqlParameter
        param(0) = New SqlParameter("@RegNo", SqlDbType.VarChar, 50)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_regno
        param(1) = New SqlParameter("@Option", SqlDbType.VarChar, 50)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = "Check"
        dt = enrcheck("sp_SGCContract", param)
        If dt.Rows.Count > 0 Then
            SGC.PrintSGCContract(current_regno)
        Else
            MsgBox("Not applicable for this student please consult with National Admissions Delhi")
        End If
    End Sub

    Private Sub SOLRENORToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SOLRENORToolStripMenuItem.Click
        createACK(current_eno)
    End Sub

    ''' <summary>
    ''' One handler serves two menu items, so both produce the same createACK_Zaldedor output for
    ''' current_eno.
    ''' </summary>
    Private Sub EDFORAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDFORAToolStripMenuItem.Click, ZALDEDORToolStripMenuItem.Click
        createACK_Zaldedor(current_eno)
    End Sub
End Class
