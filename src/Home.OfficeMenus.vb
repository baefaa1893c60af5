' Menu handlers for the Home form that load a screen into Panel7 or run a report export. Most
' handlers follow the same order: dispose the form currently in Panel7, clear the panel, add the
' target form as a non-top-level child, dock it to fill, and show it. Some handlers first check
' the rights string SPLR or the account level ACTYPE. The report handlers pass CENTRES to a stored
' procedure through enrcheck and hand the resulting table to ExportDataToExcel, which writes an
' .xlsx file in the temp folder and opens it.
Imports System.Data.SqlClient
Imports System.IO
Imports System
Imports System.DateTime
Imports System.Data
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.IO.File
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Math
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports ExcelExportJ
Imports System.Windows.Forms
Imports System.Data.Common

Partial Public Class Home
    Inherits System.Windows.Forms.Form

#Region "Office Module"

#Region "regwise"



#End Region


#Region "Registration Cancellations"

    ''' <summary>
    ''' Hosts the Admin form with the caption "Cancel Dues". The Create Wallet and Registration
    ''' Cancel items host the same Admin form; only the Label1 text set before Show differs between
    ''' the three.
    ''' </summary>
    Private Sub CancelDuesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelDuesToolStripMenuItem.Click

        Try
            ' Frees whatever form Panel7 is hosting before the new one goes in. When the panel is
            ' empty, Item(0) throws ArgumentOutOfRangeException, and the empty Catch lets the
            ' handler carry on.
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        ' A Form must have TopLevel set to False before it can be added to another control's
        ' Controls collection; otherwise Add throws an ArgumentException.
        Admin.TopLevel = False
        ' Clear empties the panel, so after Add the new form is its only child. The next handler's
        ' Item(0) then refers to this form.
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Admin)
        Admin.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Admin.Dock = DockStyle.Fill

        Admin.Label1.Text = "Cancel Dues"
        Admin.Show()

    End Sub

    Private Sub TRansfersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TRansfersToolStripMenuItem.Click
    End Sub

#End Region


#Region "Testadmin"

    ''' <summary>
    ''' Hosts testcentres using the same dispose, clear, add and dock steps. There is no Handles
    ''' clause, so this runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub TestCentresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        testcentres.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(testcentres)
        testcentres.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        testcentres.Dock = DockStyle.Fill
        testcentres.Show()
    End Sub


#End Region

#Region "Stdycenters"
    ''' <summary>
    ''' Hosts Studycentres in Panel7 in the same way. Like the test-centres handler, it has no
    ''' Handles clause.
    ''' </summary>
    Private Sub StudyCentresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        Studycentres.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Studycentres)
        Studycentres.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Studycentres.Dock = DockStyle.Fill
        Studycentres.Show()
    End Sub
#End Region

#Region "FPE Error Data"
    Private Sub FPEToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FPEToolStripMenuItem.Click
        Dim enrno As String


        ' InputBox returns an empty string when the user cancels. That fails the length test
        ' below, so nothing runs.
        enrno = InputBox("Enter the Registration number", "REGNO")
        ' Only a trimmed value of exactly 19 characters is sent. For example, "  " plus 19
        ' characters plus " " passes after Trim, while an 18- or 20-character entry is silently
        ' ignored.
        If Trim(enrno).Length = 19 Then
            Dim datable = New DataTable
            Dim sqlp1(0) As SqlParameter
            sqlp1(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
            sqlp1(0).Direction = ParameterDirection.Input
            sqlp1(0).Value = (Trim(enrno))
            ' Runs sp_fpeerror with the single @regno parameter through enrcheck. enrcheck returns
            ' the result as a DataTable.
            datable = enrcheck("sp_fpeerror", sqlp1)
            If datable.Rows.Count > 0 Then

            End If
        End If
    End Sub
#End Region

#Region "Reports"

    Private Sub SelectedNotJoinedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectedNotJoinedToolStripMenuItem.Click
        ' InStr gives the 1-based position of "XED" in SPLR, or 0 when it is absent or SPLR is
        ' empty. Any occurrence anywhere in the rights string grants access to the
        ' selected-not-joined export screen.
        If InStr(SPLR, "XED") > 0 Then
            Try
                Panel7.Controls.Item(0).Dispose()
            Catch ex As Exception

            End Try
            expSNJ.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(expSNJ)
            expSNJ.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            expSNJ.Dock = DockStyle.Fill
            expSNJ.Show()
        Else
            MsgBox("Sorry! You are no authorised to access this option, please request your centre head for rights.")
        End If
    End Sub

    Private Sub CountToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountToolStripMenuItem1.Click

        Try
            Try
                Dim dss As New DataSet
                Dim sqlp(0) As SqlParameter
                sqlp(0) = New SqlParameter("@centres", SqlDbType.VarChar, 200)
                sqlp(0).Direction = ParameterDirection.Input
                sqlp(0).Value = (CENTRES)

                Dim dtb12 As New DataTable
                dtb12 = enrcheck("sp_getecount", sqlp)

                If dtb12.Rows.Count > 0 Then
                    ' ExportDataToExcel takes a DataSet, so the single result table is wrapped in
                    ' a new DataSet first.
                    dss.Tables.Add(dtb12)

                    ExportDataToExcel(dss, "ExportCount")
                Else
                    MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Catch ex As Exception
                ' The inner Catch handles every failure in the query and export, showing the full
                ' exception text. The outer "Fill Table Error" Catch is reached only if that
                ' MsgBox call itself throws.
                MsgBox(ex.ToString)
            End Try
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the DataSet to FileName.xlsx in the user's temp folder through ExcelExport, then
    ''' opens it. The wait cursor is shown during the export. Any exception is reported as "Exc:"
    ''' plus its message, and the cursor is restored afterwards either way.
    ''' </summary>
    Private Sub ExportDataToExcel(ByVal dss As DataSet, ByVal FileName As String)

        Dim ob As New ExcelExport
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim fPath As String
            fPath = IO.Path.GetTempPath
            ' Strips a "file:\" prefix if the temp path has one. An ordinary path such as
            ' "C:\Temp\" passes through unchanged, giving "C:\Temp\ExportCount.xlsx" for FileName
            ' "ExportCount".
            fPath = Microsoft.VisualBasic.Replace(fPath, "file:\", "")
            Dim FilePath As String = fPath & FileName & ".xlsx"

            ' Removes the previous export of the same name so each run starts from a fresh file.
            ' If that file is still open in another program, Delete throws and the Catch reports
            ' it; no new file is written in that case.
            If File.Exists(FilePath) Then
                File.Delete(FilePath)
            End If


            ob.ExportToExcel(dss, FilePath)

            ' Process.Start on a file path opens it with the program associated with .xlsx.
            Process.Start(FilePath)
        Catch ex As Exception
            MsgBox("Exc:" + ex.Message.ToString)
        Finally
        End Try
        ' Placed after the Try block, whose Catch swallows every exception, so the cursor is reset
        ' on success and on failure.
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Hosts expfullcor in Panel7 with no rights check.
    ''' </summary>
    Private Sub ExportFullDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportFullDetailsToolStripMenuItem.Click

        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        expfullcor.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(expfullcor)
        expfullcor.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        expfullcor.Dock = DockStyle.Fill
        expfullcor.Show()
    End Sub

    Private Sub DetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsToolStripMenuItem.Click
        ' Requires "BAX" somewhere in SPLR. The second Details item repeats this check before
        ' hosting batchdet1.
        If InStr(SPLR, "BAX") > 0 Then
            Try
                Panel7.Controls.Item(0).Dispose()
            Catch ex As Exception

            End Try
            batchdet.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(batchdet)
            batchdet.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            batchdet.Dock = DockStyle.Fill
            batchdet.Show()
        Else
            MsgBox("Sorry! you are not having this right")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the count export, but it runs sp_getbatchstrength and names the file
    ''' ExportBatchStrength.xlsx. Both exports share the temp-folder overwrite behaviour of
    ''' ExportDataToExcel.
    ''' </summary>
    Private Sub StrengthToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StrengthToolStripMenuItem.Click
        Try
            Try
                Dim dss As New DataSet
                Dim sqlp(0) As SqlParameter
                sqlp(0) = New SqlParameter("@centres", SqlDbType.VarChar, 200)
                sqlp(0).Direction = ParameterDirection.Input
                sqlp(0).Value = (CENTRES)

                Dim dtb123 As New DataTable
                dtb123 = enrcheck("sp_getbatchstrength", sqlp)

                If dtb123.Rows.Count > 0 Then
                    dss.Tables.Add(dtb123)

                    ExportDataToExcel(dss, "ExportBatchStrength")
                Else
                    MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub


    ''' <summary>
    ''' Same gate and hosting steps as the first Details item, but loads batchdet1 instead of
    ''' batchdet.
    ''' </summary>
    Private Sub DetailsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsToolStripMenuItem1.Click
        If InStr(SPLR, "BAX") > 0 Then
            Try
                Panel7.Controls.Item(0).Dispose()
            Catch ex As Exception

            End Try
            batchdet1.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(batchdet1)
            batchdet1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            batchdet1.Dock = DockStyle.Fill
            batchdet1.Show()
        Else
            MsgBox("Sorry! you are not having this right")
        End If
    End Sub

#End Region

#Region "CENTRE ERRORS & FOLLOWUP"


    Private Sub InstrumentReturnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstrumentReturnToolStripMenuItem.Click
        ' Only account levels L2A and L3 pass this check; every other ACTYPE value gets the
        ' refusal message.
        If ACTYPE = "L2A" Or ACTYPE = "L3" Then

            Try
                Panel7.Controls.Item(0).Dispose()
            Catch ex As Exception

            End Try
            ' Eform1 is the outer frame. The follow-up screen is placed inside its split container
            ' below, after the four clearpanel calls run.
            Eform1.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(Eform1)
            Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Eform1.Dock = DockStyle.Fill
            Eform1.Show()
            clearpanel11()
            clearpanel12()
            clearpanel21()
            clearpanel22()
            retfollow.TopLevel = False
            ' A new retfollow instance is created on each click and placed borderless inside
            ' Eform1's left split panel, filling it. The ltitle caption is set to name the screen.
            Dim vscr1 As New retfollow
            vscr1.TopLevel = False
            Eform1.ltitle.Text = "Instrument Return Followup"
            Eform1.SplitContainer1.Panel1.Controls.Add(vscr1)
            vscr1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            vscr1.Dock = DockStyle.Fill
            vscr1.Show()
        Else
            MsgBox("Sorry! You need L2A/L3 level access to view this")
        End If
    End Sub

    Private Sub STDifferenceDemandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STDifferenceDemandToolStripMenuItem.Click

        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        strdprint.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(strdprint)
        strdprint.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        strdprint.Dock = DockStyle.Fill
        strdprint.Show()
    End Sub



    ''' <summary>
    ''' Lets the user pick an image, shrinks it to 110 by 140 pixels, saves it as JPEG over the
    ''' picked file, and then passes that file path to InsertImage with the procedure name
    ''' uspInsertImage. Cancelling the dialog exits before anything is read or written.
    ''' </summary>
    Private Sub LogoUploadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogoUploadToolStripMenuItem.Click
        Try

            Dim filePath As String
            Dim dlg As New OpenFileDialog
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            filePath = dlg.FileName

            ' Loaded from a copy in memory, so the file is not held open when the resized image is saved over it.
            Dim imgSource As System.Drawing.Image = System.Drawing.Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(filePath)))
            Using imgSource
                ' Save the resized image
                Dim imgTarget As Bitmap = New Bitmap(imgSource, 110, 140)
                ' The picked file is replaced in place with JPEG data, even if its extension says
                ' another format. The original pixels are not kept anywhere.
                imgTarget.Save(filePath, Imaging.ImageFormat.Jpeg)
                imgTarget.Dispose()

            End Using

            Dim addressCommand As String = "uspInsertImage"    'Insert  procedure name
            InsertImage(filePath, addressCommand)

        Catch ex As Exception
            ' Long exception texts are cut to their first 120 characters so the message box stays
            ' readable. A 300-character ToString shows only characters 0 to 119.
            If (ex.ToString.Length <= 120) Then
                MsgBox(ex.ToString)
            Else
                MsgBox(ex.ToString.Substring(0, 120))
            End If
        End Try
    End Sub

    Private Sub BlacklistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Hosts feecalc2 for scholarships with Button3 and Button4 hidden. Any other code that shows
    ''' the same feecalc2 instance would find those buttons still hidden unless it sets them visible
    ''' again.
    ''' </summary>
    Private Sub ScholarshipsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScholarshipsToolStripMenuItem.Click
        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        feecalc2.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(feecalc2)

        feecalc2.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        feecalc2.Dock = DockStyle.Fill
        feecalc2.Button3.Visible = False
        feecalc2.Button4.Visible = False
        feecalc2.Show()


    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Hosts exportbounce in Panel7 using the shared dispose, clear, add and dock order.
    ''' </summary>
    Private Sub BouncingInstrumentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BouncingInstrumentsToolStripMenuItem.Click
        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        exportbounce.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(exportbounce)
        exportbounce.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        exportbounce.Dock = DockStyle.Fill
        exportbounce.Show()
    End Sub

#End Region

    ''' <summary>
    ''' Hosts Communications in Panel7 in the same way, without a rights check.
    ''' </summary>
    Private Sub CommunicationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommunicationsToolStripMenuItem.Click
        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        Communications.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Communications)
        Communications.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Communications.Dock = DockStyle.Fill
        Communications.Show()

    End Sub
    ''' <summary>
    ''' Hosts v_feeplan in Panel7, filling the panel with a fixed single border.
    ''' </summary>
    Private Sub FeeplanCodeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeeplanCodeToolStripMenuItem.Click
        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        v_feeplan.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(v_feeplan)
        v_feeplan.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        v_feeplan.Dock = DockStyle.Fill
        v_feeplan.Show()
    End Sub
    ''' <summary>
    ''' Hosts Bcollect in Panel7 using the same steps as the other screen handlers.
    ''' </summary>
    Private Sub BankCollectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BankCollectionToolStripMenuItem.Click
        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        Bcollect.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Bcollect)
        Bcollect.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Bcollect.Dock = DockStyle.Fill
        Bcollect.Show()


    End Sub
    ''' <summary>
    ''' Hosts expupgd in Panel7. The panel ends up holding only this form.
    ''' </summary>
    Private Sub ExportTransferDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportTransferDetailsToolStripMenuItem.Click
        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        expupgd.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(expupgd)
        expupgd.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        expupgd.Dock = DockStyle.Fill
        expupgd.Show()
    End Sub


    ''' <summary>
    ''' This second ST-difference item hosts expstr; the first one hosts strdprint instead.
    ''' </summary>
    Private Sub STDifferenceDemandToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STDifferenceDemandToolStripMenuItem1.Click

        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        expstr.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(expstr)
        expstr.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        expstr.Dock = DockStyle.Fill
        expstr.Show()

    End Sub

    ''' <summary>
    ''' Hosts expIITJEE in Panel7 using the shared hosting steps.
    ''' </summary>
    Private Sub SchoolDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchoolDetailsToolStripMenuItem.Click

        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        expIITJEE.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(expIITJEE)
        expIITJEE.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        expIITJEE.Dock = DockStyle.Fill
        expIITJEE.Show()

    End Sub
#Region "Collection"

    ''' <summary>
    ''' Hosts expstrc in Panel7, replacing whatever screen was shown before.
    ''' </summary>
    Private Sub STRCollectionToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STRCollectionToolStripMenuItem1.Click

        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        expstrc.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(expstrc)
        expstrc.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        expstrc.Dock = DockStyle.Fill
        expstrc.Show()

    End Sub
#End Region


#Region "EditOptions"

    ''' <summary>
    ''' Reuses the Admin form with the caption "Create Wallet". If Admin is already hosted, it is
    ''' disposed first and then added again.
    ''' </summary>
    Private Sub CreateWalletToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateWalletToolStripMenuItem.Click
        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        Admin.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Admin)
        Admin.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Admin.Dock = DockStyle.Fill
        Admin.Label1.Text = "Create Wallet"
        Admin.Show()
    End Sub

    ''' <summary>
    ''' Hosts Schedule in Panel7 with no rights check.
    ''' </summary>
    Private Sub ModifyTestScheduleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyTestScheduleToolStripMenuItem.Click
        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        Schedule.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Schedule)
        Schedule.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Schedule.Dock = DockStyle.Fill
        Schedule.Show()

    End Sub

    ''' <summary>
    ''' Reuses the Admin form with the caption "Registration Cancel", following the same steps as
    ''' the Cancel Dues item.
    ''' </summary>
    Private Sub CancelRegToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelRegToolStripMenuItem.Click
        Try
            Panel7.Controls.Item(0).Dispose()
        Catch ex As Exception

        End Try
        Admin.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Admin)
        Admin.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Admin.Dock = DockStyle.Fill
        Admin.Label1.Text = "Registration Cancel"
        Admin.Show()
    End Sub

#End Region
    Private Sub SMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SMSToolStripMenuItem.Click
    End Sub

#End Region
End Class
