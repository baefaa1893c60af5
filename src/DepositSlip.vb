' Windows Forms screen for creating and printing deposit slips for study centres. On load, the
' centre list is filled by a stored procedure, using the user prefix as the key. In create mode,
' Proceed fills a grid with instruments due for deposit: it adds a leading Select checkbox column,
' an account filter list and search highlighting. Deposit then saves a slip header and each
' checked instrument, and shows the slip report. In print mode, the slip combo is filled on click
' for a centre and date range, and Proceed shows that slip's report. Panel9 holds either the grid
' or a report viewer, and releasereports disposes earlier viewers before the panel is reused.
Imports System.Data.SqlClient
Imports System.Globalization
Public Class DepositSlip
    Dim ds As New DataSet
    ''' <summary>
    ''' Shared binding source wrapped around the grid's DataView; setting its Filter changes which
    ''' rows the grid shows.
    ''' </summary>
    Dim source1 As New BindingSource()
    Dim tables As DataTableCollection = ds.Tables
    ''' <summary>
    ''' Sizes the border panels from the first entry in Screen.AllScreens. For example, a
    ''' 1080-pixel-high, 1920-wide screen gives heights of 10.8, rounded to 11, and widths of 38.4,
    ''' rounded to 38.
    ''' </summary>
    Private Sub adjustscreen()
        Dim screens() As Screen = Screen.AllScreens
        Dim screenheight As Integer = screens(0).Bounds.Height
        Dim screenwidth As Integer = screens(0).Bounds.Width
        Panel1.Height = screenheight * 0.01
        Panel2.Height = screenheight * 0.01
        Panel3.Width = screenwidth * 0.02
        Panel4.Width = screenwidth * 0.02
    End Sub
    Private Sub DepositSlip_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            adjustscreen()
            ' Only the text before the first hyphen of DEFAULTUSER is passed as the user key.
            Dim c() As String = DEFAULTUSER.Split("-")
            If c.Length > 0 Then
                loadcentres(c(0))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills clstudy with the first column of each row returned for the user. A result whose first
    ''' cell contains "Error" is shown as a message, and the list is left unchanged.
    ''' </summary>
    Private Sub loadcentres(ByVal user) 'load centres
        Dim dt As New DataTable
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@user", SqlDbType.VarChar, 20)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = user
        dt = enrcheck("sp_getfcentres", params)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
            Else
                clstudy.Items.Clear()
                Dim j As Int16
                For j = 0 To dt.Rows.Count - 1
                    ' Later code takes the first two characters of each entry as the centre code.
                    clstudy.Items.Add(dt.Rows(j)(0).ToString)
                Next
            End If
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Highlights every non-empty cell, from column 2 onward, that contains the search text, and
    ''' clears the highlight on the others. Column 0 is the inserted Select checkbox and column 1
    ''' holds the instrument id. The current cell ends on the last match found.
    ''' </summary>
    Private Sub Bfind_Click(sender As Object, e As EventArgs) Handles Bfind.Click
        If Trim(t_search.Text) <> "" Then
            Dim r, c As Integer
            r = 0
            c = 0
            For r = 0 To dgins.Rows.Count - 1
                For c = 2 To dgins.Columns.Count - 1
                    If dgins(c, r).Value.ToString <> "" Then
                        If InStr(dgins(c, r).Value, t_search.Text) > 0 Then
                            dgins(c, r).Style.BackColor = Color.Yellow
                            ' Each match moves the current cell, so the grid scrolls to the last
                            ' match in row order.
                            dgins.CurrentCell = dgins.Rows(r).Cells(c)
                        Else
                            dgins(c, r).Style.BackColor = Color.White
                        End If
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Create mode uses instrument dates and needs no slip number, so the slip combo is cleared and
    ''' disabled. This also makes Proceed take its grid-loading branch.
    ''' </summary>
    Private Sub Rbcreate_CheckedChanged(sender As Object, e As EventArgs) Handles Rbcreate.CheckedChanged
        If Rbcreate.Checked = True Then
            Label4.Text = "Ins. Date from"
            Label5.Text = "Ins. Date to"
            CmbSlip.Items.Clear()
            CmbSlip.Enabled = False
            ' The literal "ddMMyyyy" is a placeholder. The GotFocus and LostFocus handlers clear
            ' and restore it, and ParseExact rejects it, giving the conversion message.
            t_date1.Text = "ddMMyyyy"
            t_date1.Enabled = True
            t_date2.Text = "ddMMyyyy"
            t_date2.Enabled = True
        Else
            Label4.Text = "Date from"
            Label5.Text = "Date to"
            CmbSlip.Items.Clear()
            CmbSlip.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Refills the slip list each time the combo is clicked. Both dates must parse and a centre
    ''' must be selected before slips for that centre and range are fetched.
    ''' </summary>
    Private Sub CmbSlip_Click(sender As Object, e As EventArgs) Handles CmbSlip.Click
        CmbSlip.Items.Clear()
        Dim fromstr As String = ""
        Try
            ' The text must be exactly eight digits, day, month and year. It is converted to
            ' yyyy-MM-dd text because the procedure parameters are VarChar(10).
            Dim fd As Date = Date.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            fromstr = Convert.ToDateTime(fd).ToString("yyyy-MM-dd")
        Catch ex As Exception
            MsgBox("From Date Conversion Error.")
            Exit Sub
        End Try
        Dim tostr As String = ""
        Try
            Dim td As Date = Date.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            tostr = Convert.ToDateTime(td).ToString("yyyy-MM-dd")
        Catch ex As Exception
            MsgBox("To Date Conversion Error.")
            Exit Sub
        End Try
        If clstudy.SelectedItems.Count = 0 Then
            MsgBox("Please select the Studycentre in which Slip was prepared or has to be prepared.")
        Else
            Dim params(2) As SqlParameter
            params(0) = New SqlParameter("@centre", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            ' Only the first selected centre is used, and only its two-character code.
            params(0).Value = clstudy.SelectedItems(0).ToString.Substring(0, 2)
            params(1) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = fromstr
            params(2) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = tostr
            Dim dtr As New DataTable
            dtr = enrcheck("sp_getfslips", params)
            If dtr.Rows.Count = 0 Then
                MsgBox("No data found")
                Exit Sub
            Else
                CmbSlip.Items.Clear()
                Dim i As Int16
                For i = 0 To dtr.Rows.Count - 1
                    CmbSlip.Items.Add(dtr.Rows(i)(0).ToString)
                Next
            End If
        End If
    End Sub
    Private Sub CmbSlip_LostFocus(sender As Object, e As EventArgs) Handles CmbSlip.LostFocus
        If CmbSlip.Text <> "" Then

        End If
    End Sub
    ''' <summary>
    ''' Clears the placeholder on entry so the user types into an empty box.
    ''' </summary>
    Private Sub t_date2_GotFocus(sender As Object, e As EventArgs) Handles t_date2.GotFocus
        If t_date2.Text = "ddMMyyyy" Then t_date2.Text = ""
    End Sub
    Private Sub t_date2_LostFocus(sender As Object, e As EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then t_date2.Text = "ddMMyyyy"
    End Sub
    Private Sub t_date1_GotFocus(sender As Object, e As EventArgs) Handles t_date1.GotFocus
        If t_date1.Text = "ddMMyyyy" Then t_date1.Text = ""
    End Sub
    Private Sub t_date1_LostFocus(sender As Object, e As EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then t_date1.Text = "ddMMyyyy"
    End Sub
    ''' <summary>
    ''' With slips listed, this shows the report for the chosen slip; an empty selection does
    ''' nothing. With no slips listed and create mode on, it loads the due-instrument grid.
    ''' Otherwise nothing happens.
    ''' </summary>
    Private Sub B_proceed_Click(sender As Object, e As EventArgs) Handles B_proceed.Click
        If CmbSlip.Items.Count > 0 Then
            If CmbSlip.SelectedItem IsNot Nothing AndAlso CmbSlip.SelectedItem.ToString <> "" Then
                Try
                    Dim CrV1 As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                    releasereports()
                    Panel9.Controls.Clear()
                    ' Panel10 shrinks to 1 pixel so the viewer in Panel9 can fill the area.
                    Panel10.Height = 1
                    Panel9.Dock = DockStyle.Fill
                    Panel9.Controls.Add(CrV1)
                    CrV1.Dock = DockStyle.Fill
                    Dim rpt As New DepositslipRpt
                    rpt.Refresh()
                    ' The report's first connection is pointed at the shared server settings
                    ' before the parameters are set.
                    rpt.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)
                    rpt.ParameterFields("@slno").AllowCustomValues = True
                    rpt.ParameterFields("@slno").CurrentValues.Clear()
                    rpt.ParameterFields("@slno").CurrentValues.AddValue(CmbSlip.Text)
                    rpt.ParameterFields("@centre").AllowCustomValues = True
                    rpt.ParameterFields("@centre").CurrentValues.Clear()
                    ' The centre parameter is the first two characters of the first selected
                    ' centre, matching the value used to list the slips.
                    rpt.ParameterFields("@centre").CurrentValues.AddValue(clstudy.SelectedItems(0).ToString.Substring(0, 2))
                    CrV1.ReportSource = rpt
                    CrV1.Refresh()
                    CrV1.Show()
                Catch ex As Exception
                    ' Any failure while building or showing the report reaches this message.
                    MsgBox("Report Error / Not Installed. Please Install correct verion of Crystral Report from http://www.portal-two.example/downloads/CRpt/Creport_32.rar")
                End Try
            End If
        Else
            ' Grid mode: Panel10 is restored to 90 pixels and Panel9 is docked to the top to host
            ' dgins.
            If Rbcreate.Checked = True Then
                releasereports()
                Panel9.Controls.Clear()
                Panel10.Height = 90
                Panel9.Dock = DockStyle.Top
                Panel9.Controls.Add(dgins)
                dgins.Dock = DockStyle.Fill
                dgins.DataSource = Nothing
                dgins.Refresh()
                Dim centres As String = ""
                Dim i As Int16
                ' Checked centres, as opposed to selected ones, are joined as two-character codes
                ' with a trailing comma. For example, two checked centres give "AB,CD,". No
                ' checked centres give an empty string.
                For i = 0 To clstudy.CheckedItems.Count - 1
                    centres += clstudy.CheckedItems.Item(i).ToString.Substring(0, 2) & ","
                Next
                Dim fromstr As String = ""
                Try
                    Dim fd As Date = Date.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    fromstr = Convert.ToDateTime(fd).ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Sub
                End Try
                Dim tostr As String = ""
                Try
                    Dim td As Date = Date.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    tostr = Convert.ToDateTime(td).ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Sub
                End Try
                Dim params(2) As SqlParameter
                params(0) = New SqlParameter("@centres", SqlDbType.VarChar, 1000)
                params(0).Direction = ParameterDirection.Input
                params(0).Value = centres
                params(1) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
                params(1).Direction = ParameterDirection.Input
                params(1).Value = fromstr
                params(2) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
                params(2).Direction = ParameterDirection.Input
                params(2).Value = tostr
                Dim dtr As New DataTable
                ' A second array with the same values keeps the two procedure calls from sharing
                ' SqlParameter objects.
                Dim paramst(2) As SqlParameter
                paramst(0) = New SqlParameter("@centres", SqlDbType.VarChar, 1000)
                paramst(0).Direction = ParameterDirection.Input
                paramst(0).Value = centres
                paramst(1) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
                paramst(1).Direction = ParameterDirection.Input
                paramst(1).Value = fromstr
                paramst(2) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
                paramst(2).Direction = ParameterDirection.Input
                paramst(2).Value = tostr
                Dim dtr1 As New DataTable
                ' The first column of this result fills cmbfilter and is used as account names for
                ' filtering.
                dtr = enrcheck("[sp_get_DS_filter]", paramst)
                dtr1 = enrcheck("sp_getfdues", params)
                If dtr1.Rows.Count = 0 Then
                    MsgBox("No data found")
                    Exit Sub
                Else
                    ' The old filter is cleared before the new view is bound, so a new load starts
                    ' unfiltered.
                    source1.Filter = vbNullString
                    dgins.DataSource = Nothing
                    dgins.Refresh()
                    Dim view1 As New DataView(dtr1)
                    source1.DataSource = view1
                    dgins.DataSource = Nothing
                    dgins.Columns.Clear()
                    dgins.Rows.Clear()
                    dgins.Refresh()
                    ' The grid binds to the same DataView that source1 wraps, so a later
                    ' source1.Filter narrows the grid rows.
                    dgins.DataSource = view1
                    Dim col = New System.Windows.Forms.DataGridViewCheckBoxColumn()
                    col.Name = "c1"
                    col.HeaderText = "Select"
                    ' The checkbox goes in at index 0, shifting every data column by one. Deposit
                    ' relies on this: column 1 is the instrument id and column 10 is the account.
                    dgins.Columns.Insert(0, col)
                    cmbfilter.Items.Clear()
                    Dim i1 As Int16
                    For i1 = 0 To dtr.Rows.Count - 1
                        cmbfilter.Items.Add(dtr.Rows(i1)(0).ToString)
                    Next
                End If
            Else
            End If
        End If
    End Sub
    ''' <summary>
    ''' Detaches each report viewer in Panel9 from its report, closes and disposes the report, then
    ''' disposes the viewer. It is called before Panel9.Controls.Clear, which alone would not
    ''' dispose them.
    ''' </summary>
    Private Sub releasereports()
        Dim viewers = Panel9.Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().ToList()
        For Each v In viewers
            Dim doc = TryCast(v.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            v.ReportSource = Nothing
            If doc IsNot Nothing Then
                doc.Close()
                doc.Dispose()
            End If
            v.Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Rebinds any grid to the given source and adds the same leading Select checkbox column that
    ''' B_proceed adds to dgins.
    ''' </summary>
    Private Sub filldg(ByRef dgschol, ByRef dtr)
        dgschol.DataSource = Nothing
        dgschol.Columns.Clear()
        dgschol.Rows.Clear()
        dgschol.Refresh()
        dgschol.datasource = dtr
        Dim col = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        col.Name = "c1"
        col.HeaderText = "Select"
        dgschol.Columns.Insert(0, col)
    End Sub
    ''' <summary>
    ''' Print mode lists existing slips by deposit date, so the slip combo is enabled, and both
    ''' dates are reset to the placeholder.
    ''' </summary>
    Private Sub RbPrint_CheckedChanged(sender As Object, e As EventArgs) Handles RbPrint.CheckedChanged
        If RbPrint.Checked = True Then
            Label4.Text = "Dep. Date from"
            Label5.Text = "Dep. Date to"
            CmbSlip.Items.Clear()
            CmbSlip.Enabled = True
            t_date1.Text = "ddMMyyyy"
            t_date1.Enabled = True
            t_date2.Text = "ddMMyyyy"
            t_date2.Enabled = True
        Else
            Label4.Text = "Date from"
            Label5.Text = "Date to"
            CmbSlip.Items.Clear()
            CmbSlip.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Ticks or unticks column 0 in every grid row.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        If CheckBox1.Checked = True Then
            For i As Int16 = 0 To dgins.RowCount - 1
                dgins(0, i).Value = True
            Next
        Else
            For i As Int16 = 0 To dgins.RowCount - 1
                dgins(0, i).Value = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' Saves a new slip. The deposit date must parse and be within 7 days of today, in either
    ''' direction. A slip number is required, at least one row must be checked, and all checked rows
    ''' must share one account. After confirmation, the header is saved, then each checked
    ''' instrument, and the report is shown.
    ''' </summary>
    Private Sub Bdeposit_Click(sender As Object, e As EventArgs) Handles Bdeposit.Click
        Dim depdate As String = ""
        Try
            Dim fd As Date = Date.ParseExact(Trim(t_depodate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            depdate = Convert.ToDateTime(fd).ToString("yyyy-MM-dd")
            ' DateDiff counts days from the deposit date to today; 8 days back gives 8 and is
            ' refused. The next check applies the same limit to future dates.
            If DateDiff(DateInterval.Day, fd, Today) <= 7 Then

            Else
                MsgBox("Deposit Date restricted to 7 days limit")
                Exit Sub
            End If
            If DateDiff(DateInterval.Day, Today, fd) <= 7 Then

            Else
                MsgBox("Deposit Date restricted to 7 days limit")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("From Date Conversion Error.")
            Exit Sub
        End Try
        If Trim(t_slipno.Text) = "" Then
            MsgBox("You have not entered the Slip Number! Unable to Proceed")
            Exit Sub
        End If
        ' Counts checked rows and collects their distinct account names, in upper case and
        ' comma-terminated. Leading the search with a comma makes only whole names match.
        Dim tchk As Integer = 0
        Dim ckins As String = ""
        Dim x As Int16
        For x = 0 To dgins.Rows.Count - 1
            If dgins(0, x).Value = True Then
                tchk += 1
                If dgins(10, x).Value <> "" Then
                    If InStr("," & ckins, "," & UCase(dgins(10, x).Value) & ",") = 0 Then
                        ckins += UCase(dgins(10, x).Value) & ","
                    End If
                End If
            End If
        Next
        If tchk > 0 Then
            Dim ac() As String = ckins.Split(",")
            ' One account gives "A," which splits into two parts. A second account gives "A,B,"
            ' with three parts, so more than two parts means mixed accounts.
            If ac.Length > 2 Then
                MsgBox("Please do not mixup different accounts on a single slip.")
                Exit Sub
            End If
            Dim result As MsgBoxResult
            result = MsgBox("Deposit slip once generated can not be changed. Only selected instruments will be deposited. Do you want to continue? (Yes/No)", MsgBoxStyle.YesNo, "Warning")
            If result = vbYes Then
                Dim x10
                Dim params(2) As SqlParameter

                params(0) = New SqlParameter("@slipno", SqlDbType.VarChar, 20)
                params(0).Direction = ParameterDirection.Input
                params(0).Value = t_slipno.Text

                params(1) = New SqlParameter("@centre", SqlDbType.VarChar, 10)
                params(1).Direction = ParameterDirection.Input
                ' The header uses DEFAULTRCCODE as the centre, not the centre chosen in the list.
                params(1).Value = DEFAULTRCCODE

                params(2) = New SqlParameter("@date", SqlDbType.VarChar, 10)
                params(2).Direction = ParameterDirection.Input
                params(2).Value = depdate
                Dim dtsave As New DataTable
                ' An empty result or an "Error" first cell stops the save before any instrument is
                ' written.
                dtsave = enrcheck("sp_savefdepositslip1", params)
                If dtsave.Rows.Count > 0 Then
                    If InStr(dtsave.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(dtsave.Rows(0)(0).ToString)
                        Exit Sub
                    Else

                    End If
                Else
                    MsgBox("Error in Saving the Slip details")
                    Exit Sub
                End If
                For x10 = 0 To dgins.Rows.Count - 1
                    ' A checkbox value may be True or 1, so both are accepted.
                    If dgins(0, x10).Value = True Or dgins(0, x10).Value = 1 Then
                        Dim params1(2) As SqlParameter
                        params1(0) = New SqlParameter("@insid", SqlDbType.VarChar, 200)
                        params1(0).Direction = ParameterDirection.Input
                        ' Column 1 is the first data column after the checkbox; its text is sent
                        ' as the instrument id.
                        params1(0).Value = dgins(1, x10).Value.ToString

                        params1(1) = New SqlParameter("@date", SqlDbType.VarChar, 10)
                        params1(1).Direction = ParameterDirection.Input
                        params1(1).Value = depdate

                        params1(2) = New SqlParameter("@slip", SqlDbType.VarChar, 10)
                        params1(2).Direction = ParameterDirection.Input
                        params1(2).Value = t_slipno.Text

                        Dim dtsave1 As New DataTable
                        dtsave1 = enrcheck("sp_savefdepositslip2", params1)
                        If dtsave1.Rows.Count > 0 Then
                            If InStr(dtsave1.Rows(0)(0).ToString, "Error") > 0 Then
                                MsgBox(dtsave1.Rows(0)(0).ToString)
                                ' An error stops the loop. Instruments saved before it stay saved,
                                ' and no report is shown.
                                Exit Sub
                            End If
                        End If
                    End If
                Next
                ' Shows the new slip using the same report steps as Proceed, with the entered slip
                ' number and DEFAULTRCCODE.
                Dim CrV1 As New CrystalDecisions.Windows.Forms.CrystalReportViewer
                releasereports()
                Panel9.Controls.Clear()
                Panel10.Height = 1
                Panel9.Dock = DockStyle.Fill
                Panel9.Controls.Add(CrV1)
                CrV1.Dock = DockStyle.Fill
                Dim rpt As New DepositslipRpt
                rpt.Refresh()
                rpt.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)
                rpt.ParameterFields("@slno").AllowCustomValues = True
                rpt.ParameterFields("@slno").CurrentValues.Clear()
                rpt.ParameterFields("@slno").CurrentValues.AddValue(t_slipno.Text)
                rpt.ParameterFields("@centre").AllowCustomValues = True
                rpt.ParameterFields("@centre").CurrentValues.Clear()
                rpt.ParameterFields("@centre").CurrentValues.AddValue(DEFAULTRCCODE)
                CrV1.ReportSource = rpt
                CrV1.Refresh()
                CrV1.Show()
                ' Resets the inputs so the next slip starts from the placeholder and an empty
                ' number.
                t_depodate.Text = "ddMMyyyy"
                t_slipno.Text = ""
            Else
                Exit Sub
            End If
        Else
            MsgBox("Please select the instrument to Deposit")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Offers a save dialog, then passes the grid and the chosen path to ToCsV.
    ''' </summary>
    Private Sub Bexport_Click(sender As Object, e As EventArgs) Handles Bexport.Click
        If dgins.RowCount > 0 Then
            Dim tempFileName As String = System.IO.Path.GetTempPath()
            tempFileName = Replace(tempFileName, "file:\", "")
            tempFileName += "\RevTransfer.xls"
            Dim saveFileDialog1 As New SaveFileDialog()
            saveFileDialog1.Filter = "Excel Documents (*.xlsx)|*.xlsx"
            saveFileDialog1.FileName = "DueforDeposit.xlsx"
            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                ToCsV(dgins, saveFileDialog1.FileName)
            End If
        Else
            MsgBox("Nothing to export")
        End If
    End Sub
    ''' <summary>
    ''' After any cell edit, recounts the checked rows and shows the count in Lstatus, or "." when
    ''' none are checked.
    ''' </summary>
    Private Sub dgins_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgins.CellEndEdit
        Dim i As Int16
        Dim tchk As Integer = 0
        For i = 0 To dgins.Rows.Count - 1
            If dgins(0, i).Value = True Then
                tchk += 1
            End If
        Next
        If tchk > 0 Then
            Lstatus.Text = tchk.ToString & " instruments selected."
        Else
            Lstatus.Text = "."
        End If
    End Sub
    Private Sub t_depodate_GotFocus(sender As Object, e As EventArgs) Handles t_depodate.GotFocus
        If t_depodate.Text = "ddMMyyyy" Then t_depodate.Text = ""
    End Sub
    Private Sub t_depodate_LostFocus(sender As Object, e As EventArgs) Handles t_depodate.LostFocus
        If Trim(t_depodate.Text) = "" Then t_depodate.Text = "ddMMyyyy"
    End Sub
    Private Sub cmbfilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbfilter.SelectedIndexChanged
        If cmbfilter.Text <> "" Then

            ' Single quotes are doubled for the filter expression, so A'B becomes 'A''B'. The
            ' filter applies to the grid's DataView through source1.
            source1.Filter = "[Accountname]='" + cmbfilter.Text.Replace("'", "''") + "'"

            dgins.Refresh()
        End If
    End Sub
End Class
