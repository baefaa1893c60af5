' Menu and link handlers for the Home form. Almost every handler replaces the one child form
' hosted in Panel7: it disposes whatever is there, clears the panel and docks the chosen form
' inside it as a non-top-level child. Some handlers first set class-level fields such as
' current_screen, RPIData, EnrollmentExport and IASReportVar, so those values are already in place
' when the hosted form is shown. The two NEFT A/c lookups instead prompt for a value, pass it as
' the single parameter of a stored procedure through enrcheck or enrcheck2, and display the first
' returned row. The nested sms1 class maps an XML record for XmlSerializer.
Imports System.Web
Imports System.Data.SqlClient
Imports System.IO.File
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Imports System.Security.Cryptography
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms

Imports System.Web.Services.Protocols
Imports System.Web.Services
Imports System.Web.UI.WebControls

Imports System.Data.OleDb
Imports System.Web.UI.HtmlControls
Imports System.Drawing.Imaging


Partial Public Class Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gated on the SPLR string: InStr returns the 1-based position of "XAO" or 0 when it is
    ''' absent, so "XAO" anywhere in SPLR grants access. A Nothing SPLR is treated as empty, giving
    ''' 0, so access is denied.
    ''' </summary>
    Private Sub EnrollmentExportFullToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrollmentExportFullToolStripMenuItem.Click
        If (InStr(SPLR, "XAO") > 0) Then
            Try
                ' When Panel7 is empty, indexing Controls(0) throws and the empty Catch swallows
                ' it, so a first click still goes on to show the form. Disposing a hosted control
                ' also detaches it from the panel; the Clear below removes anything left.
                Panel7.Controls(0).Dispose()
            Catch ex As Exception

            End Try

            ' These two fields belong to the Home class and are not passed to ExpInstAck. They are
            ' assigned before Show so they already hold these values when the form appears.
            EnrollmentExport = True
            IASReportVar = "For Otherthan Corporate"

            ' A Form must have TopLevel set to False before it is added to another control's
            ' Controls collection, or the Add throws; so this line has to stay ahead of the Add.
            ExpInstAck.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(ExpInstAck)
            ExpInstAck.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            ' Fill makes the hosted form take the whole client area of Panel7 and resize with it.
            ExpInstAck.Dock = DockStyle.Fill
            ExpInstAck.Show()


        Else
            ' Users without the right see only this message, and the panel keeps whatever it was
            ' showing.
            MsgBox("Sorry! You are no authorised to access this option, please request your centre head for rights.")
        End If

    End Sub

    Private Sub ImportNewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportNewToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        ' Unlike the other handlers, which refer to their forms by name, this one constructs a new
        ' ImportScholarship on every click; the previous one is disposed above.
        Dim ImportScholarship As New ImportScholarship

        ImportScholarship.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ImportScholarship)
        ImportScholarship.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ImportScholarship.Dock = DockStyle.Fill
        ImportScholarship.Show()

    End Sub

    ''' <summary>
    ''' Looks up a registration number and shows the matching details in a message box. An empty,
    ''' cancelled or wrongly sized entry, or one failing the prefix test, ends the handler with no
    ''' message.
    ''' </summary>
    Private Sub NEFTACFromRegNoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEFTACFromRegNoToolStripMenuItem.Click

        Dim regno As String = InputBox("Please enter the Registration Number", "Enter Registration Number")
        ' Trimming happens before the length test, so "  " plus 19 characters still passes; the
        ' entry must be exactly 19 characters. And evaluates both sides, which is harmless here.
        If Trim(regno) <> "" And Len(Trim(regno)) = "19" Then
            regno = Trim(regno)
            ' Both Substring calls are in range because the value is known to be 19 characters
            ' long. For example, a number starting "3000" passes on the first test; otherwise its
            ' 5th and 6th characters (indices 4 and 5) must be "04".
            If regno.ToString().Substring(0, 4) = "3000" Or regno.ToString().Substring(4, 2) = "04" Then
                Dim param(0) As SqlParameter
                param(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = regno

                Dim dt As New DataTable
                ' The DataTable created above is replaced by whatever enrcheck returns for the
                ' procedure and this one parameter.
                dt = enrcheck("sp_getdirectdetails", param)


                If (dt.Rows.Count > 0) Then
                    ' Only the first row is used, reading columns 1, 2, 3, 4 and 6 by position;
                    ' columns 0 and 5 are not shown. Reordering the procedure's result columns
                    ' changes what each label displays.
                    MsgBox("Name " & dt.Rows(0)(1).ToString() & ", Course Fee A/c No " & dt.Rows(0)(2).ToString() & ", Edfora Fee A/c No " & dt.Rows(0)(3).ToString() & ", Online UserName " & dt.Rows(0)(4).ToString() & ", Megacosm Ac: " & dt.Rows(0)(6).ToString())
                Else
                    MsgBox("Unable to display")
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Reverse lookup from an account number: the trimmed value goes to [sp_AcNotoEno] through
    ''' enrcheck2, and the first row fills the AcEno form. A blank or cancelled InputBox returns an
    ''' empty string and ends the handler.
    ''' </summary>
    Private Sub NEFTACFromENOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEFTACFromENOToolStripMenuItem.Click
        Dim AcNo As String = InputBox("Enter the A/c Number", "A/c Number2Eno")
        If (Trim(AcNo).Length > 0) Then
            Dim param(0) As SqlParameter
            param(0) = New SqlParameter("@AcNo", SqlDbType.VarChar, 100)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(AcNo)

            Dim dt As New DataTable
            dt = enrcheck2("[sp_AcNotoEno]", param)

            If (dt.Rows.Count > 0) Then

                ' AcEno is shown as a separate centred window rather than inside Panel7. Show is
                ' non-modal and returns at once, so the text boxes are filled right after the
                ' window appears.
                AcEno.WindowState = FormWindowState.Normal
                AcEno.StartPosition = FormStartPosition.CenterScreen
                AcEno.Show()

                With AcEno
                    ' Columns 0 to 4 of the first row go in order to t1 to t5; the result must
                    ' have at least five columns or the indexing throws.
                    .t1.Text = dt.Rows(0)(0).ToString()
                    .t2.Text = dt.Rows(0)(1).ToString()
                    .t3.Text = dt.Rows(0)(2).ToString()
                    .t4.Text = dt.Rows(0)(3).ToString()
                    .t5.Text = dt.Rows(0)(4).ToString()


                End With


            Else
                MsgBox("No Data Found")
            End If
        End If
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked

        Dim ret As String = ""

        Try

            Dim link1 As String = "https://intranet.example/sites/Sovereign12"


            ' Process.Start with a URL hands it to the default browser. A failure is shown to the
            ' user.
            System.Diagnostics.Process.Start(link1)

        Catch ex As Exception
            ret = "Error"
            MsgBox("Unable to open the link." & vbCrLf & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' From here on, each menu handler follows the same four steps: discard the current child, set
    ''' TopLevel False, add to the cleared Panel7, and dock with Fill.
    ''' </summary>
    Private Sub UPITransactionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UPITransactionToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        UPIFollow.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(UPIFollow)
        UPIFollow.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        UPIFollow.Dock = DockStyle.Fill
        UPIFollow.Show()

    End Sub

    Private Sub UPIConfirmationEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UPIConfirmationEntryToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        UPIConfirmation.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(UPIConfirmation)
        UPIConfirmation.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        UPIConfirmation.Dock = DockStyle.Fill
        UPIConfirmation.Show()

    End Sub

    Private Sub ViewExistingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewExistingToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        VeiwScholarship.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(VeiwScholarship)
        VeiwScholarship.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        VeiwScholarship.Dock = DockStyle.Fill
        VeiwScholarship.Show()

    End Sub

    Private Sub ImportNewAdminBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportNewAdminBatch.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        ImportAdminBatch.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ImportAdminBatch)
        ImportAdminBatch.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ImportAdminBatch.Dock = DockStyle.Fill
        ImportAdminBatch.Show()

    End Sub

    Private Sub ViewToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItem1.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        ViewAdminBatches.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ViewAdminBatches)
        ViewAdminBatches.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ViewAdminBatches.Dock = DockStyle.Fill
        ViewAdminBatches.Show()

    End Sub

    Private Sub SMSDeliveryStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SMSDeliveryStatusToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        ImportSMSDeliveryStatus.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ImportSMSDeliveryStatus)
        ImportSMSDeliveryStatus.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ImportSMSDeliveryStatus.Dock = DockStyle.Fill
        ImportSMSDeliveryStatus.Show()
    End Sub

    Private Sub ExportFeedetailsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportFeedetailsToolStripMenuItem1.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        ExportFeedetailsCor.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ExportFeedetailsCor)
        ExportFeedetailsCor.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ExportFeedetailsCor.Dock = DockStyle.Fill
        ExportFeedetailsCor.Show()
    End Sub

    Private Sub ExportMasterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportMasterToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        ExportMaster.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ExportMaster)
        ExportMaster.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ExportMaster.Dock = DockStyle.Fill
        ExportMaster.Show()


    End Sub

    Private Sub ExportEnrolmentDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportEnrolmentDataToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        ' current_screen is a Home field set before the form is shown. Each handler that uses it
        ' gives its own value, so the value left behind identifies the screen most recently opened
        ' by one of those handlers.
        current_screen = "F"
        ExportEnrCor.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ExportEnrCor)
        ExportEnrCor.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ExportEnrCor.Dock = DockStyle.Fill
        ExportEnrCor.Show()

    End Sub

    Private Sub MergeSIDToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeSIDToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        current_screen = "Merge SIDs"
        MergeSID1.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(MergeSID1)
        MergeSID1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        MergeSID1.Dock = DockStyle.Fill
        MergeSID1.Show()

    End Sub

    ''' <summary>
    ''' This handler and NEFTApprovalNewToolStripMenuItem_Click show the same NEFTModificationAdmin
    ''' form in the same way.
    ''' </summary>
    Private Sub NEFTApprovalToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEFTApprovalToolStripMenuItem1.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        NEFTModificationAdmin.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(NEFTModificationAdmin)
        NEFTModificationAdmin.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        NEFTModificationAdmin.Dock = DockStyle.Fill
        NEFTModificationAdmin.Show()

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if a handler is attached to it elsewhere. Its body
    ''' matches NEFTModificationHistoryToolStripMenuItem1_Click.
    ''' </summary>
    Private Sub NEFTModificationHistoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        NEFTModificationHistory.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(NEFTModificationHistory)
        NEFTModificationHistory.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        NEFTModificationHistory.Dock = DockStyle.Fill
        NEFTModificationHistory.Show()
    End Sub

    Private Sub NEFTModificationHistoryToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEFTModificationHistoryToolStripMenuItem1.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        NEFTModificationHistory.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(NEFTModificationHistory)
        NEFTModificationHistory.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        NEFTModificationHistory.Dock = DockStyle.Fill
        NEFTModificationHistory.Show()
    End Sub

    Private Sub NEFTApprovalNewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEFTApprovalNewToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        NEFTModificationAdmin.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(NEFTModificationAdmin)
        NEFTModificationAdmin.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        NEFTModificationAdmin.Dock = DockStyle.Fill
        NEFTModificationAdmin.Show()
    End Sub

    Private Sub CashDepositChallanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CashDepositChallanToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        CashDepositChallan.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(CashDepositChallan)
        CashDepositChallan.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        CashDepositChallan.Dock = DockStyle.Fill
        CashDepositChallan.Show()
    End Sub

    Private Sub ExportNEFTModificationDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportNEFTModificationDetailsToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        ExportNEFTModifyDetails.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ExportNEFTModifyDetails)
        ExportNEFTModifyDetails.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ExportNEFTModifyDetails.Dock = DockStyle.Fill
        ExportNEFTModifyDetails.Show()

    End Sub

    Private Sub ExportRPIMasterDataToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportRPIMasterDataToolStripMenuItem1.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        ' This handler and RPIMasterDataToolStripMenuItem_Click show the same
        ' Export_RPI_MasterData form and set the same current_screen. They differ only in RPIData:
        ' "Corporate" here and "Centre" there, set before the form is shown.
        RPIData = "Corporate"
        current_screen = "RPI_Masterdata"

        Export_RPI_MasterData.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Export_RPI_MasterData)
        Export_RPI_MasterData.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Export_RPI_MasterData.Dock = DockStyle.Fill
        Export_RPI_MasterData.Show()

    End Sub

    Private Sub RPIMasterDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RPIMasterDataToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try

        ' The "Centre" variant of the RPI master data export; see the Corporate handler above.
        RPIData = "Centre"
        current_screen = "RPI_Masterdata"

        Export_RPI_MasterData.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Export_RPI_MasterData)
        Export_RPI_MasterData.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Export_RPI_MasterData.Dock = DockStyle.Fill
        Export_RPI_MasterData.Show()

    End Sub

    ''' <summary>
    ''' XmlSerializer uses this root attribute. It names the root element "data", places it in the
    ''' namespace given in the attribute, and with IsNullable False writes no xsi:nil marker for a
    ''' Nothing instance.
    ''' </summary>
    <System.Xml.Serialization.XmlRoot("data", Namespace:="http://www.cpandl.com", IsNullable:=False)> _
    Public Class sms1
        ''' <summary>
        ''' Each public String field is serialized as a child element with the same name, for
        ''' example slno as an element named slno. A field left as Nothing is omitted from the
        ''' output. On deserialization, elements are matched to fields by name.
        ''' </summary>
        Public slno As String
        Public id As String
        Public customid As String
        Public customid1 As String
        Public customid2 As String
        Public mobile As String
        Public status As String


    End Class

End Class
