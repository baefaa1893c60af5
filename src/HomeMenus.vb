' Menu handlers for the Home form that swap working screens in and out of Panel7. Almost every
' handler disposes the child at Panel7.Controls(0), clears the panel, turns the target form into a
' non-top-level child, docks it to fill and shows it. Some handlers first check the user's rights
' in the shared strings SPLR and ACTYPE. Some set shared globals before the screen opens, such as
' current_screen, REPORTNUMBER, CENTRES or the current_* record fields. The enrollment edit,
' forward and approval screens use Eform1 as a host and dock a newly created inner form into its
' SplitContainer1.Panel1.
Imports System.Data.SqlClient
Partial Public Class Home
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for an enrollment number and looks it up through enrcheck. It stores the record in
    ''' shared globals, checks the record's centre against CENTRES, and then hosts a new enrscr1
    ''' inside Eform1.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EditToolStripMenuItem.Click
        Dim eno As String
        eno = InputBox("Please enter the enrollment number", "Enrollment Edit", "")
        ' Spaces are trimmed, and only a number of exactly 13 characters goes on to the lookup.
        ' Pressing Cancel in the InputBox gives an empty string of length 0, which ends in the
        ' invalid-number message.
        If Trim(eno).Length = 13 Then
            Dim dtable As New DataTable
            Dim param(0) As SqlParameter
            ' The parameter is declared VarChar 25, while the check above only lets 13-character
            ' values reach it.
            param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(eno)
            ' enrcheck is given the procedure name and the parameter array, and its result table
            ' is read below. If it returns no row, the If is skipped and the handler ends without
            ' any message.
            dtable = enrcheck("sp_getenoreport", param)
            If dtable.Rows.Count > 0 Then
                ' Columns are read by position: 0 is the enrollment number, 1 the registration
                ' number, 6 the centre and 7 the program. The first three are set before the
                ' centre check, so they hold the looked-up record even when the edit is refused.
                current_regno = dtable.Rows(0)(1).ToString() 'current_regno is global variable. 
                current_eno = dtable.Rows(0)(0).ToString()
                current_centre = dtable.Rows(0)(6).ToString()
                ' GetCentre runs after current_centre is set and before the check that reads
                ' CENTRES.
                GetCentre()
                ' A CENTRES value of "*" allows every centre. Otherwise the centre passes only if
                ' its code is one of the comma-separated codes in CENTRES.
                If (CENTRES <> "*" And InStr("," & CENTRES & ",", "," & current_centre & ",") = 0) Then
                    ' For example, with CENTRES "A1,B2" and centre "B2", the text ",A1,B2,"
                    ' contains ",B2,", so the edit goes on. Centre "B" searches for ",B,", finds
                    ' nothing and is refused, because the commas stop one code matching part of
                    ' another.
                    MsgBox("Sorry You can't edit this enrollment number.")
                    Exit Sub
                End If
                current_program = dtable.Rows(0)(7).ToString()
                ' The four clearpanel calls run before Eform1 is shown again. The forward and
                ' approval handlers repeat this same sequence.
                clearpanel11()
                clearpanel12()
                clearpanel21()
                clearpanel22()
                Try
                    ' Disposes the screen that was showing. When Panel7 is empty, Controls(0)
                    ' throws, and the empty Catch lets the handler carry on.
                    Panel7.Controls(0).Dispose()
                Catch ex As Exception

                End Try

                ' The shared current_screen is set before the enrollment form is created and
                ' shown.
                current_screen = "EditEno"
                ' A Form must have TopLevel set to False before it can be added to another
                ' control's Controls collection; WinForms throws otherwise.
                Eform1.TopLevel = False
                Panel7.Controls.Clear()
                Panel7.Controls.Add(Eform1)
                Eform1.FormBorderStyle = FormBorderStyle.FixedSingle
                Eform1.Dock = DockStyle.Fill
                ' Panel3 is shrunk to a height of 1 and Panel8 is docked to fill. The forward and
                ' approval handlers give Eform1 the same layout.
                Eform1.Panel3.Height = 1
                Eform1.Panel8.Dock = DockStyle.Fill
                Eform1.Show()
                ' A new enrscr1 is created on each open while Eform1 itself is reused. The inner
                ' form is borderless, not top-level, and fills SplitContainer1.Panel1.
                Dim enrform As New enrscr1
                enrform.TopLevel = False
                ' The title carries the enrollment number taken from the looked-up row, not the
                ' typed text.
                Eform1.ltitle.Text = "Enrollment - Edit - " & current_eno
                Eform1.SplitContainer1.Panel1.Controls.Add(enrform)
                enrform.FormBorderStyle = FormBorderStyle.None
                enrform.Dock = DockStyle.Fill
                enrform.Show()
            End If
        Else
            MsgBox("Invalid Enrollment Number")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' This handler and the plain export, upload, test and bank handlers below all follow the same
    ''' steps with no rights check: dispose the current child, clear Panel7, then embed and show the
    ''' named form.
    ''' </summary>
    Private Sub ExportValidationDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportValidationDataToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()

        Catch ex As Exception

        End Try
        ExportValidation.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ExportValidation)
        ExportValidation.FormBorderStyle = FormBorderStyle.FixedSingle
        ExportValidation.Dock = DockStyle.Fill
        ExportValidation.Show()
    End Sub

    Private Sub ExportConfirmationDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportConfirmationDataToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        ExportConfirmation.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ExportConfirmation)
        ExportConfirmation.FormBorderStyle = FormBorderStyle.FixedSingle
        ExportConfirmation.Dock = DockStyle.Fill
        ExportConfirmation.Show()
    End Sub


    ''' <summary>
    ''' ExportRegCor is opened here with current_screen "A" and by the registration export handler
    ''' with "F". The value set before Show is the only difference between the two handlers.
    ''' </summary>
    Private Sub ExportRegDataToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ExportRegDataToolStripMenuItem1.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        current_screen = "A"
        ExportRegCor.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ExportRegCor)
        ExportRegCor.FormBorderStyle = FormBorderStyle.FixedSingle
        ExportRegCor.Dock = DockStyle.Fill
        ExportRegCor.Show()
    End Sub

    Private Sub NEFTApprovalToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles NEFTApprovalToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        NEFTAdmin.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(NEFTAdmin)
        NEFTAdmin.FormBorderStyle = FormBorderStyle.FixedSingle
        NEFTAdmin.Dock = DockStyle.Fill
        NEFTAdmin.Show()
    End Sub

    Private Sub ExportFeeduesDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportFeeduesDataToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        exportdues.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(exportdues)
        exportdues.FormBorderStyle = FormBorderStyle.FixedSingle
        exportdues.Dock = DockStyle.Fill
        exportdues.Show()
    End Sub

    Private Sub ExportPaymentsDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportPaymentsDataToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        exportpayments.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(exportpayments)
        exportpayments.FormBorderStyle = FormBorderStyle.FixedSingle
        exportpayments.Dock = DockStyle.Fill
        exportpayments.Show()
    End Sub
    ''' <summary>
    ''' Same steps as the handler above, with current_screen set to "F" instead of "A".
    ''' </summary>
    Private Sub ExportRegistrationDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportRegistrationDataToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        current_screen = "F"
        ExportRegCor.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(ExportRegCor)
        ExportRegCor.FormBorderStyle = FormBorderStyle.FixedSingle
        ExportRegCor.Dock = DockStyle.Fill
        ExportRegCor.Show()
    End Sub

    ''' <summary>
    ''' This handler and the one below open the same exportresult form in the same way.
    ''' </summary>
    Private Sub ExportResultDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportResultDataToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        exportresult.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(exportresult)
        exportresult.FormBorderStyle = FormBorderStyle.FixedSingle
        exportresult.Dock = DockStyle.Fill
        exportresult.Show()

    End Sub

    Private Sub ExportResultDataToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ExportResultDataToolStripMenuItem1.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        exportresult.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(exportresult)
        exportresult.FormBorderStyle = FormBorderStyle.FixedSingle
        exportresult.Dock = DockStyle.Fill
        exportresult.Show()

    End Sub

    Private Sub ExportAxisBankDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportAxisBankDataToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        exportaxisb.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(exportaxisb)
        exportaxisb.FormBorderStyle = FormBorderStyle.FixedSingle
        exportaxisb.Dock = DockStyle.Fill
        exportaxisb.Show()
    End Sub
    ''' <summary>
    ''' The fee-details menu item embeds uploadfeeplan.
    ''' </summary>
    Private Sub ExportFeedetailsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportFeedetailsToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        uploadfeeplan.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(uploadfeeplan)
        uploadfeeplan.FormBorderStyle = FormBorderStyle.FixedSingle
        uploadfeeplan.Dock = DockStyle.Fill
        uploadfeeplan.Show()
    End Sub

    Private Sub TestScheduleToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TestScheduleToolStripMenuItem.Click
        Try 'TestScheduleToolStripMenuItem
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        testschedule.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(testschedule)
        testschedule.FormBorderStyle = FormBorderStyle.FixedSingle
        testschedule.Dock = DockStyle.Fill
        testschedule.Show()
    End Sub
    Private Sub UploadTestResultToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UploadTestResultToolStripMenuItem.Click
        Try 'UploadTestResultToolStripMenuItem
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        UploadResult.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(UploadResult)
        UploadResult.FormBorderStyle = FormBorderStyle.FixedSingle
        UploadResult.Dock = DockStyle.Fill
        UploadResult.Show()
    End Sub
    Private Sub UploadTestscheduleToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UploadTestscheduleToolStripMenuItem.Click
        Try 'UploadTestscheduleToolStripMenuItem
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        Uploadtestschedule.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Uploadtestschedule)
        Uploadtestschedule.FormBorderStyle = FormBorderStyle.FixedSingle
        Uploadtestschedule.Dock = DockStyle.Fill
        Uploadtestschedule.Show()
    End Sub
    Private Sub VerifyBankStmtToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerifyBankStmtToolStripMenuItem.Click
        Try 'VerifyBankStmtToolStripMenuItem
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        VerifyBank.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(VerifyBank)
        VerifyBank.FormBorderStyle = FormBorderStyle.FixedSingle
        VerifyBank.Dock = DockStyle.Fill
        VerifyBank.Show()
    End Sub
    Private Sub SearchToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Access needs "XED" or "XAO" somewhere in SPLR. InStr returns a 1-based position, or 0 when
    ''' the code is absent, so the code may sit anywhere in the string.
    ''' </summary>
    Private Sub EnrollmentDataToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EnrollmentDataToolStripMenuItem.Click
        If InStr(SPLR, "XED") > 0 Or InStr(SPLR, "XAO") > 0 Then
            Try
                Panel7.Controls(0).Dispose()
            Catch ex As Exception

            End Try
            expenr.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(expenr)
            expenr.FormBorderStyle = FormBorderStyle.FixedSingle
            expenr.Dock = DockStyle.Fill
            expenr.Show()
        Else
            ' When the rights check fails, Panel7 keeps whatever screen it had.
            MsgBox("Sorry! You are no authorised to access this option, please request your centre head for rights.")
        End If
    End Sub

    ''' <summary>
    ''' Access needs "XID" somewhere in SPLR.
    ''' </summary>
    Private Sub FeeduesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FeeduesToolStripMenuItem.Click
        If InStr(SPLR, "XID") > 0 Then
            Try
                Panel7.Controls(0).Dispose()
            Catch ex As Exception

            End Try
            ' The shared REPORTNUMBER is reset to 0 each time, before expdues is embedded and
            ' shown.
            REPORTNUMBER = 0
            expdues.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(expdues)
            expdues.FormBorderStyle = FormBorderStyle.FixedSingle
            expdues.Dock = DockStyle.Fill
            expdues.Show()
        Else
            MsgBox("Sorry! You are no authorised to access this option, please request your centre head for rights.")
        End If
    End Sub

    ''' <summary>
    ''' Uses the same "XID" check as the fee-dues handler. It also refreshes CENTRES for the "XID"
    ''' right before exppay is shown.
    ''' </summary>
    Private Sub PaymentsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PaymentsToolStripMenuItem.Click
        If InStr(SPLR, "XID") > 0 Then
            Try
                ' The centre lookup runs after this Try, so it still runs when Panel7 is empty
                ' and the Dispose throws.
                Panel7.Controls(0).Dispose()
            Catch ex As Exception

            End Try
            Try
                Try
                    Dim dt_cent1 As New DataTable
                    ' The array is declared with an upper bound of 1, so it holds the two
                    ' parameters, @Userid and @Rights.
                    Dim param_cent1(1) As SqlParameter
                    param_cent1(0) = New SqlParameter("@Userid", SqlDbType.VarChar, 10)
                    param_cent1(0).Direction = ParameterDirection.Input
                    ' The current DEFAULTUSER is sent as the user, and the literal right "XID" is
                    ' sent as the rights code, both as VarChar 10.
                    param_cent1(0).Value = DEFAULTUSER
                    param_cent1(1) = New SqlParameter("@Rights", SqlDbType.VarChar, 10)
                    param_cent1(1).Direction = ParameterDirection.Input
                    param_cent1(1).Value = "XID"
                    dt_cent1 = enrcheck("sp_getApplicableCentres", param_cent1)
                    ' If the first cell is "NA", CENTRES keeps its previous value; otherwise it is
                    ' replaced with the returned list. If no row comes back, Rows(0) throws, the
                    ' inner Catch shows the exception text, and the handler goes on.
                    If dt_cent1.Rows(0)(0) <> "NA" Then
                        CENTRES = dt_cent1.Rows(0)(0).ToString()
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

            Catch ex As Exception

            End Try
            ' exppay is embedded and shown whether or not the centre lookup succeeded.
            exppay.TopLevel = False
            Panel7.Controls.Clear()
            Panel7.Controls.Add(exppay)
            exppay.FormBorderStyle = FormBorderStyle.FixedSingle
            exppay.Dock = DockStyle.Fill
            exppay.Show()
        Else
            MsgBox("Sorry! You are no authorised to access this option, please request your centre head for rights.")
        End If
    End Sub
    ''' <summary>
    ''' Opens regsearch with no rights check, in the same way as the plain export handlers.
    ''' </summary>
    Private Sub SearchToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs) Handles SearchToolStripMenuItem.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        regsearch.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(regsearch)
        regsearch.FormBorderStyle = FormBorderStyle.FixedSingle
        regsearch.Dock = DockStyle.Fill
        regsearch.Show()
    End Sub

    ''' <summary>
    ''' Opens enosearch with no rights check, in the same way as regsearch above.
    ''' </summary>
    Private Sub SearchToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles SearchToolStripMenuItem1.Click
        Try
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        enosearch.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(enosearch)
        enosearch.FormBorderStyle = FormBorderStyle.FixedSingle
        enosearch.Dock = DockStyle.Fill
        enosearch.Show()
    End Sub

    ''' <summary>
    ''' Only an ACTYPE equal to "L3" opens the list of transfer requests waiting to be forwarded.
    ''' There is no SPLR alternative here, unlike the approval handler.
    ''' </summary>
    Private Sub ForwardToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ForwardToolStripMenuItem.Click
        If ACTYPE = "L3" Then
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
            Eform1.FormBorderStyle = FormBorderStyle.FixedSingle
            Eform1.Dock = DockStyle.Fill
            Eform1.Panel3.Height = 1
            Eform1.Panel8.Dock = DockStyle.Fill
            Eform1.Show()
            ' A new transfer10 is created on each open and docked borderless into Eform1's
            ' SplitContainer1.Panel1, as enrscr1 is in the edit handler.
            Dim transferform10 As New transfer10
            transferform10.TopLevel = False
            Eform1.ltitle.Text = "Transfer Request(S) - Waiting for Forward"
            Eform1.SplitContainer1.Panel1.Controls.Add(transferform10)
            transferform10.FormBorderStyle = FormBorderStyle.None
            transferform10.Dock = DockStyle.Fill
            transferform10.Show()
        Else
            MsgBox("Sorry! You dont have L3 rights")
        End If
    End Sub

    ''' <summary>
    ''' Either an ACTYPE of "L3" or "FUP" anywhere in SPLR is enough. Both operands of Or are
    ''' evaluated, which is harmless here because neither has side effects.
    ''' </summary>
    Private Sub ApprovalToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ApprovalToolStripMenuItem.Click
        If ACTYPE = "L3" Or InStr(SPLR, "FUP") > 0 Then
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
            Eform1.FormBorderStyle = FormBorderStyle.FixedSingle
            Eform1.Dock = DockStyle.Fill
            Eform1.Panel3.Height = 1
            Eform1.Panel8.Dock = DockStyle.Fill
            Eform1.Show()
            ' A new transapp1 is created on each open, so the list of requests waiting for
            ' approval is rebuilt each time. Its flag 3 gives each request the old, new and final
            ' fee buttons beside Approve and Deny.
            amt_tobe1 = 3
            ' amt_tobe1 is assigned just before this New, so the value is already set when the
            ' transapp1 instance is created and shown.
            Dim transferform11 As New transapp1
            transferform11.TopLevel = False
            Eform1.ltitle.Text = "Transfer Request(S) - Waiting for Approval"
            Eform1.SplitContainer1.Panel1.Controls.Add(transferform11)
            transferform11.FormBorderStyle = FormBorderStyle.None
            transferform11.Dock = DockStyle.Fill
            transferform11.Show()
        Else
            ' When the check fails, the message is shown before any panel is cleared, so the
            ' current screen stays in Panel7.
            MsgBox("Sorry! You don't have L3/FUP rights.")
        End If
    End Sub


End Class
