' Menu handlers on the enrollment form either embed child forms in the panels of Eform1's split
' containers, or build a Crystal Reports document for the current enrollment and export it to a
' PDF in the temp folder, then open it. Shared state links them. current_eno and current_regno
' pick the record, and IP, DB1, USER1 and PASS1 point each report at the database. Flags such as
' cancelD, REPORTNUMBER, BankMIS_Vs_Payment, way and amt_tobe1 are set before the child form is
' created. Report handlers check a status row from enrcheck first, and panel handlers clear target
' panels with the clearpanel helpers before adding a form, then repoint dg and dg1 at the new
' grids.
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Diagnostics
Imports System.IO
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports System.Drawing.Printing
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the cancel-dues screens in manual mode. It matches the refundable handler except that
    ''' cancelD is "M" instead of "R", and clearing all three panels first keeps earlier child forms
    ''' from staying under the new ones.
    ''' </summary>
    Private Sub ManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()
        ' Set before canceldues1 and canceldues are constructed, so any code in them that reads
        ' cancelD during creation or load sees this mode.
        cancelD = "M"
        Dim ds3 As New canceldues1
        Dim ds2 As canceldues


        ' A Form must have TopLevel off before it can be added to another control's Controls
        ' collection. Removing the border and docking to Fill make it look like part of the panel.
        ds3.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(ds3)
        ds3.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ds3.Dock = DockStyle.Fill
        ' dg follows the grid in Panel2 and dg1 the grid in Panel1, so code reading these globals
        ' acts on whichever forms were embedded last.
        dg = ds3.dgschol1  ' make sure correct datagrid is mentioned.
        ds3.Show()

        ds2 = New canceldues
        ds2.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(ds2)
        ds2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ds2.Dock = DockStyle.Fill
        dg1 = ds2.dgschol1  ' make sure correct datagrid is mentioned.
        ds2.Show()
    End Sub

    ''' <summary>
    ''' Refundable variant, with the same layout as the manual handler and cancelD set to "R".
    ''' </summary>
    Private Sub RefundableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefundableToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()
        cancelD = "R"
        Dim ds3 As New canceldues1
        Dim ds2 As canceldues


        ds3.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(ds3)
        ds3.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ds3.Dock = DockStyle.Fill
        dg = ds3.dgschol1  ' make sure correct datagrid is mentioned.
        ds3.Show()

        ds2 = New canceldues
        ds2.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(ds2)
        ds2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ds2.Dock = DockStyle.Fill
        dg1 = ds2.dgschol1  ' make sure correct datagrid is mentioned.
        ds2.Show()
    End Sub
    ''' <summary>
    ''' Produces the cancel-dues acknowledgement PDF, but only when sp_canceldues9 reports the
    ''' enrollment as approved.
    ''' </summary>
    Private Sub CancelDueAckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim dt2 As DataTable

        Dim parameter1(0) As SqlParameter
        parameter1(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        parameter1(0).Direction = ParameterDirection.Input
        parameter1(0).Value = current_eno


        ' enrcheck runs the procedure with @eno and returns its result as a DataTable, and only
        ' the first cell of the first row is inspected.
        dt2 = enrcheck("sp_canceldues9", parameter1)
        ' No rows at all is reported as a network problem. A row whose status lacks "Approved"
        ' falls through both branches, and the handler ends without any message.
        If dt2.Rows.Count > 0 Then
            ' InStr matches a substring, so a status such as "Approved by office" passes, since
            ' any position above zero counts.
            If InStr(dt2.Rows(0).Item(0).ToString, "Approved") > 0 Then
                Try

                    Dim crp_canceldue As New canceldueAckRpt

                    ' Refresh comes before SetConnection. Only the first entry of
                    ' DataSourceConnections is repointed to the server in IP and the database in
                    ' DB1.
                    crp_canceldue.Refresh()
                    crp_canceldue.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                    ' The enrollment number is quoted into the formula to limit the report to one
                    ' record, e.g. E123 gives {enosearch.enrollmentno}= 'E123'.
                    crp_canceldue.RecordSelectionFormula = "{enosearch.enrollmentno}= '" & current_eno & "'"


                    Dim objectDestOptions = New DiskFileDestinationOptions()
                    Dim objectFormatOptions = New PdfRtfWordFormatOptions
                    Dim tmpPath As String
                    ' GetTempPath ends with a directory separator, so appending the name gives
                    ' e.g. C:\Temp\E123_CDAck.pdf, and the Replace only strips a file:\ prefix if
                    ' present. The name depends only on the enrollment number, so a later run for
                    ' the same record writes to the same file.
                    tmpPath = Path.GetTempPath()
                    tmpPath = Replace(tmpPath, "file:\", "")
                    Dim filepath As Object
                    filepath = tmpPath & current_eno & "_CDAck.pdf"
                    objectDestOptions.DiskFileName = filepath
                    Dim exportOpts As ExportOptions
                    exportOpts = crp_canceldue.ExportOptions
                    With exportOpts
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.PortableDocFormat
                        .DestinationOptions = objectDestOptions
                        .FormatOptions = objectFormatOptions
                    End With
                    ' Export writes the PDF with the destination and format set above. Any
                    ' exception from here or from the setup lands in the Catch, which shows one
                    ' generic message.
                    crp_canceldue.Export()

                    ' Process.Start is given the PDF path itself, so the exported file opens in
                    ' the program registered for it.
                    Dim TFFd As New Process()
                    TFFd.StartInfo.FileName = filepath
                    TFFd.StartInfo.CreateNoWindow = True
                    TFFd.Start()
                    Exit Sub
                Catch ex As Exception
                    MsgBox("Report Error / Not Installed. Please Install correct verion of Crystral Report from http://downloads.example/CRpt/Creport_32.rar")
                    Exit Sub
                End Try


            End If 'verificaion

        Else
            MsgBox("Network error , Please try again")
            Exit Sub
        End If

    End Sub

    Private Sub TransferFeeAckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Cursor = Cursors.WaitCursor
        Dim crystalReports As Transferbill2
        Try

            crystalReports = New Transferbill2
            crystalReports.Refresh()
            Cursor = Cursors.WaitCursor
            crystalReports.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)
            ' Clearing CurrentValues before AddValue leaves exactly one value, current_eno, for
            ' the parameter.
            crystalReports.ParameterFields.Item("@eno").AllowCustomValues = True
            crystalReports.ParameterFields.Item("@eno").CurrentValues.Clear()
            crystalReports.ParameterFields.Item("@eno").CurrentValues.AddValue(current_eno)

            Dim objectDestOptions = New DiskFileDestinationOptions()
            Dim objectFormatOptions = New PdfRtfWordFormatOptions
            Dim tmpPath As String
            tmpPath = Path.GetTempPath()
            tmpPath = Replace(tmpPath, "file:\", "")

            Dim filepath As Object
            filepath = tmpPath & current_eno & "_TFAck.pdf"
            objectDestOptions.DiskFileName = filepath
            Dim exportOpts As ExportOptions
            exportOpts = crystalReports.ExportOptions
            With exportOpts
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.PortableDocFormat
                .DestinationOptions = objectDestOptions
                .FormatOptions = objectFormatOptions
            End With
            Cursor = Cursors.WaitCursor
            crystalReports.Export()
            Cursor = Cursors.WaitCursor
            Dim TFFd As New Process()
            TFFd.StartInfo.FileName = filepath
            TFFd.StartInfo.CreateNoWindow = True
            TFFd.Start()
            ' The wait cursor is restored here on success and in the Catch on failure.
            Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox("Report Error / Not Installed. Please Install correct verion of Crystral Report from http://downloads.example/CRpt/Creport_32.rar")
            Cursor = Cursors.Default
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Clears all three panels and shows Collectdues alone in SplitContainer2's Panel1. dg and dg1
    ''' are left pointing where they were.
    ''' </summary>
    Private Sub CollectDuesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollectDuesToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Dim ds As New Collectdues
        ds.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(ds)
        ds.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ds.Dock = DockStyle.Fill
        ds.Show()

    End Sub

    ''' <summary>
    ''' The form acknowledgement is keyed by current_regno, which the fee-calculation handler below
    ''' also sets.
    ''' </summary>
    Private Sub FormAckToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormAckToolStripMenuItem1.Click
        generateFormAck(current_regno)
    End Sub

    ''' <summary>
    ''' Builds the fee-calculation sheet PDF, which is keyed by registration number, so it first
    ''' translates current_eno into a regno through sp_getregno4eno.
    ''' </summary>
    Private Sub FeeCalculationSheerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeeCalculationSheerToolStripMenuItem.Click
        Dim tmpPath As String
        tmpPath = Path.GetTempPath()
        Dim filepath As Object


        Dim parameter(0) As SqlParameter
        parameter(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        parameter(0).Direction = ParameterDirection.Input
        parameter(0).Value = current_eno
        Dim dt As New DataTable
        dt = enrcheck("sp_getregno4eno", parameter)
        If dt.Rows.Count > 0 Then

            ' Overwrites the shared current_regno, so later handlers such as the form
            ' acknowledgement use this value.
            current_regno = dt.Rows(0).Item(0).ToString
            tmpPath = Replace(tmpPath, "file:\", "")

            ' Unlike the other reports, the file is named by regno alone, so R55 becomes
            ' C:\Temp\R55.pdf.
            filepath = tmpPath & current_regno & ".pdf"

            Dim crystalReports1 As Fcalcr
            crystalReports1 = New Fcalcr
            crystalReports1.Refresh()
            crystalReports1.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

            crystalReports1.RecordSelectionFormula = "{feecalct.regno} = '" & current_regno & "'"

            Cursor = Cursors.WaitCursor

            Dim objectDestOptions = New DiskFileDestinationOptions()
            Dim objectFormatOptions = New PdfRtfWordFormatOptions
            objectDestOptions.DiskFileName = filepath
            Dim exportOpts As ExportOptions
            exportOpts = crystalReports1.ExportOptions
            With exportOpts
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.PortableDocFormat
                .DestinationOptions = objectDestOptions
                .FormatOptions = objectFormatOptions
            End With
            crystalReports1.Export()
            Dim TFFd As New Process()
            TFFd.StartInfo.FileName = filepath
            TFFd.StartInfo.CreateNoWindow = True
            TFFd.Start()
            Cursor = Cursors.Default
        Else
            ' Zero rows means no registration number maps to this enrollment, and that is reported
            ' as a missing fee calculation.
            MsgBox("No feecalculation entry found.")
            Exit Sub
        End If

    End Sub

    Private Sub EContractToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EContractToolStripMenuItem.Click

        createEcontract(current_eno)

    End Sub

    ''' <summary>
    ''' Shows the dues-and-payments pair, with Insids1 in Panel1 feeding dg1 and Insids in Panel2
    ''' feeding dg. clearpanel12 is not called here, unlike most other panel handlers.
    ''' </summary>
    Private Sub DuesAndPaymentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DuesAndPaymentsToolStripMenuItem.Click
        clearpanel21()
        BankMIS_Vs_Payment = False ' otherthan MIS Vs receipt
        Dim ds3 As New Insids1
        ds3.TopLevel = False
        Eform1.SplitContainer2.Panel1.Controls.Add(ds3)
        ds3.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ds3.Dock = DockStyle.Fill
        ds3.Show()
        ' Here the grids are captured after Show rather than before, and the reference is the same
        ' control either way.
        dg1 = ds3.dgschol1  ' make sure correct datagrid is mentioned.

        clearpanel22()
        Dim ds4 As New Insids
        ds4.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(ds4)
        ds4.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ds4.Dock = DockStyle.Fill
        ds4.Show()
        dg = ds4.dgschol1  ' make sure correct datagrid is mentioned.
    End Sub

    ''' <summary>
    ''' REPORTNUMBER is set before viewrepl is constructed, and all three panels are cleared first.
    ''' </summary>
    Private Sub ReplacementsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplacementsToolStripMenuItem1.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()
        REPORTNUMBER = 1
        Dim ds As New viewrepl
        ds.TopLevel = False
        ' A SplitterDistance of 1 shrinks Panel1 to a sliver, so viewrepl in Panel2 takes almost
        ' the whole split area. The other handlers here never set SplitterDistance back.
        Eform1.SplitContainer2.SplitterDistance = 1
        Eform1.SplitContainer2.Panel2.Controls.Add(ds)
        ds.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ds.Dock = DockStyle.Fill

        ds.Show()
    End Sub

    Private Sub TransferToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferToolStripMenuItem3.Click

        createupgACK(current_eno)
    End Sub

    ''' <summary>
    ''' Cancel-dues request report. It follows the acknowledgement flow but runs when the status
    ''' contains "Pending", uses canceldueRpt and writes eno_CD.pdf.
    ''' </summary>
    Private Sub CancelDueAckToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelDueAckToolStripMenuItem1.Click

        Dim dt2 As DataTable

        Dim parameter1(0) As SqlParameter
        parameter1(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        parameter1(0).Direction = ParameterDirection.Input
        parameter1(0).Value = current_eno


        dt2 = enrcheck("sp_canceldues9", parameter1)
        If dt2.Rows.Count > 0 Then
            ' Statuses without "Pending", including approved ones, end silently.
            If InStr(dt2.Rows(0).Item(0).ToString, "Pending") > 0 Then
                Try

                    Dim crp_canceldue As New canceldueRpt

                    crp_canceldue.Refresh()
                    crp_canceldue.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                    crp_canceldue.RecordSelectionFormula = "{enosearch.enrollmentno}  = '" & current_eno & "'"

                    ' The wait cursor is set before export and reset right after it, before the
                    ' PDF is opened.
                    Cursor = Cursors.WaitCursor
                    Dim objectDestOptions = New DiskFileDestinationOptions()
                    Dim objectFormatOptions = New PdfRtfWordFormatOptions
                    Dim tmpPath As String
                    tmpPath = Path.GetTempPath()
                    tmpPath = Replace(tmpPath, "file:\", "")
                    Dim filepath As Object
                    filepath = tmpPath & current_eno & "_CD.pdf"
                    objectDestOptions.DiskFileName = filepath
                    Dim exportOpts As ExportOptions
                    exportOpts = crp_canceldue.ExportOptions
                    With exportOpts
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.PortableDocFormat
                        .DestinationOptions = objectDestOptions
                        .FormatOptions = objectFormatOptions
                    End With
                    Cursor = Cursors.WaitCursor
                    crp_canceldue.Export()
                    Cursor = Cursors.Default
                    Dim TFFd As New Process()
                    TFFd.StartInfo.FileName = filepath
                    TFFd.StartInfo.CreateNoWindow = True
                    TFFd.Start()
                    Exit Sub
                Catch ex As Exception
                    MsgBox("Report Error / Not Installed. Please Install correct verion of Crystral Report from http://downloads.example/CRpt/Creport_32.rar")
                    Exit Sub
                End Try


            End If 'verificaion

        Else
            MsgBox("Network error , Please try again")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Shows the first cell from sp_viewtransferstatus as a message. The text is shown unchanged
    ''' whether or not it contains "Error", and an empty result shows nothing.
    ''' </summary>
    Private Sub TransferToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferToolStripMenuItem2.Click

        Dim dt2 As DataTable

        Dim parameter1(0) As SqlParameter
        parameter1(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        parameter1(0).Direction = ParameterDirection.Input
        parameter1(0).Value = current_eno

        dt2 = New DataTable
        dt2 = enrcheck("sp_viewtransferstatus", parameter1)
        If dt2.Rows.Count > 0 Then
            If InStr(dt2.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt2.Rows(0).Item(0).ToString)
            Else
                MsgBox(dt2.Rows(0).Item(0).ToString)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Service-tax difference demand report, where spn_strdetail2 returns the outstanding amount in
    ''' its first cell.
    ''' </summary>
    Private Sub STDiffDemandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STDiffDemandToolStripMenuItem.Click
        Dim dt2 As DataTable

        Dim parameter1(0) As SqlParameter
        parameter1(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        parameter1(0).Direction = ParameterDirection.Input
        parameter1(0).Value = current_eno


        dt2 = enrcheck("spn_strdetail2", parameter1)
        If dt2.Rows.Count > 0 Then
            ' Val reads the leading number, so "125.50" gives 125.5 and proceeds. Zero, a negative
            ' amount or non-numeric text gives no report and no message.
            If Val(dt2.Rows(0).Item(0).ToString) > 0 Then 'Form display
                Try

                    Dim strd2 As New Strd

                    strd2.Refresh()
                    strd2.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                    strd2.RecordSelectionFormula = "{strdt1.enrollmentno} =  '" & current_eno & "'"

                    Dim objectDestOptions = New DiskFileDestinationOptions()
                    Dim objectFormatOptions = New PdfRtfWordFormatOptions
                    Dim tmpPath As String
                    tmpPath = Path.GetTempPath()
                    tmpPath = Replace(tmpPath, "file:\", "")
                    Dim filepath As Object
                    filepath = tmpPath & current_eno & "_strd.pdf"
                    objectDestOptions.DiskFileName = filepath
                    Dim exportOpts As ExportOptions
                    exportOpts = strd2.ExportOptions
                    With exportOpts
                        .ExportDestinationType = ExportDestinationType.DiskFile
                        .ExportFormatType = ExportFormatType.PortableDocFormat
                        .DestinationOptions = objectDestOptions
                        .FormatOptions = objectFormatOptions
                    End With
                    Cursor = Cursors.WaitCursor
                    strd2.Export()
                    Cursor = Cursors.Default
                    Dim TFFd As New Process()
                    TFFd.StartInfo.FileName = filepath
                    TFFd.StartInfo.CreateNoWindow = True
                    TFFd.Start()
                Catch ex As Exception
                    MsgBox("Report Error / Not Installed. Please Install correct verion of Crystral Report from http://downloads.example/CRpt/Creport_32.rar")
                    Exit Sub
                End Try

            End If 'verificaion

        Else
            ' Only an empty result reaches this message, since a zero amount is handled silently
            ' above.
            MsgBox("No tax  to be paid")
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Asks before collecting the service-tax difference. On a YES, it opens the collection form
    ''' with the amount preloaded in shared state.
    ''' </summary>
    Private Sub CollectSTDiffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollectSTDiffToolStripMenuItem.Click
        Dim dt2 As DataTable

        Dim parameter1(0) As SqlParameter
        parameter1(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        parameter1(0).Direction = ParameterDirection.Input
        parameter1(0).Value = current_eno


        dt2 = enrcheck("spn_strdetail2", parameter1)
        If dt2.Rows.Count > 0 Then
            If Val(dt2.Rows(0).Item(0).ToString) > 0 Then 'Form display
                Dim pass As String = ""
                pass = InputBox("A service tax due of rupees " & dt2.Rows(0).Item(0).ToString & " exists as of today. Do you want to collect it ? (YES/NO)", "Collection Wish")
                ' Trim and UCase let " yes " or "Yes" through. Any other answer does nothing, and
                ' so does Cancel, which returns an empty string.
                If UCase(Trim(pass)) = "YES" Then

                    way = "STS"
                    ' The amount is negated, so 125.5 becomes -125.5, and both way and amt_tobe1
                    ' are set before strcoll is created.
                    amt_tobe1 = -1 * (dt2.Rows(0).Item(0)) ' as service tax is excess collected
                    clearpanel12()
                    Dim frmsw As New strcoll
                    frmsw.TopLevel = False
                    ' Unlike the other handlers, this form goes into SplitContainer1 rather than
                    ' SplitContainer2.
                    Eform1.SplitContainer1.Panel2.Controls.Add(frmsw)
                    frmsw.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    frmsw.Dock = DockStyle.Fill
                    frmsw.Show()
                End If 'verificaion

            Else
                ' Reached when the amount is zero, negative or non-numeric. An empty result ends
                ' the handler without any message.
                MsgBox("No Service tax difference to be collected as on date.")
                Exit Sub

            End If

        End If


    End Sub

    ''' <summary>
    ''' Clears only the second panel and shows strcollection there, leaving Panel1's form and dg1
    ''' untouched.
    ''' </summary>
    Private Sub STCollectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STCollectionToolStripMenuItem.Click
        clearpanel22()
        Dim ds3 As New strcollection
        ds3.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(ds3)
        ds3.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ds3.Dock = DockStyle.Fill
        ds3.Show()

    End Sub


End Class
