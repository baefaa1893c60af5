' Menu handlers of the main window. Most of them replace the screen in Panel7 by disposing its
' current control, clearing the panel and docking a form there: either a screen itself, or the
' Eform1 shell with child forms placed in its split panels. Some items are limited to the user
' numbers before the first "-" of DEFAULTUSER, or to SPLR codes. Others ask for a number through
' InputBox, call a stored procedure and report its first result row in a message box. Some
' handlers set shared values before Show; for example, Eform1's Load reads current_screen to place
' its child form.
Partial Public Class Home
    Inherits System.Windows.Forms.Form

    Private Sub PaytmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaytmToolStripMenuItem.Click
        ' Disposing the control now in Panel7 closes the previous screen. The empty Catch covers a
        ' panel with no control yet, where Controls(0) throws.
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try
        ' current_screen must be set before Eform1.Show, because Eform1's Load reads it to place
        ' this screen in SplitContainer1.Panel1 and then resets it to empty.
        current_screen = "Paytm"
        Eform1.ltitle.Text = "Paytm"
        Eform1.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(Eform1)
        ' The shell keeps a FixedSingle border, while its children are borderless. TopLevel has to
        ' be False before a form can be added to Panel7's controls.
        Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Eform1.Dock = DockStyle.Fill
        Eform1.Show()
    End Sub

    Private Sub TransactionalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransactionalToolStripMenuItem.Click
        ' Only the listed user numbers may open the bulk SMS screens. For anyone else, the refusal
        ' is shown before anything is disposed, so the current screen stays.
        If DEFAULTUSER.Split("-")(0) = "13087" Or DEFAULTUSER.Split("-")(0) = "13983" Or DEFAULTUSER.Split("-")(0) = "14044" Then
            Try
                Me.Panel7.Controls(0).Dispose()
            Catch ex As Exception
            End Try
            Eform1.TopLevel = False
            Me.Panel7.Controls.Clear()
            Me.Panel7.Controls.Add(Eform1)
            Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Eform1.Dock = DockStyle.Fill
            Eform1.Show()

            ' The clearpanel calls run after the shell is shown and before the new child forms are
            ' added to its split panels.
            clearpanel11()
            clearpanel12()
            clearpanel21()
            clearpanel22()

            ' New SMS3 and SMS2 instances are made on each click rather than using default
            ' instances. SMS3 goes to SplitContainer1.Panel1 and SMS2 to SplitContainer2.Panel2.
            Dim SMS3F As New SMS3

            SMS3F.TopLevel = False
            Eform1.ltitle.Text = "Send BULK SMS - Transactional Route"
            Eform1.SplitContainer1.Panel1.Controls.Add(SMS3F)
            SMS3F.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            SMS3F.Dock = DockStyle.Fill
            SMS3F.Show()


            Dim SMSNF As New SMS2

            SMSNF.TopLevel = False
            Eform1.SplitContainer2.Panel2.Controls.Add(SMSNF)
            SMSNF.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            SMSNF.Dock = DockStyle.Fill
            SMSNF.Show()
        Else
            MsgBox("Sorry! You are not authorised")
        End If
    End Sub

    Private Sub PromotionalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PromotionalToolStripMenuItem.Click
        If DEFAULTUSER.Split("-")(0) = "13087" Or DEFAULTUSER.Split("-")(0) = "13983" Or DEFAULTUSER.Split("-")(0) = "14044" Then
            Try
                Me.Panel7.Controls(0).Dispose()
            Catch ex As Exception
            End Try
            Eform1.TopLevel = False
            Me.Panel7.Controls.Clear()
            Me.Panel7.Controls.Add(Eform1)
            Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            Eform1.Dock = DockStyle.Fill
            Eform1.Show()

            clearpanel11()
            clearpanel12()
            clearpanel21()
            clearpanel22()

            ' Same layout as the transactional item, with SMS in place of SMS3 in the upper panel.
            Dim SMS3F As New SMS

            SMS3F.TopLevel = False
            Eform1.ltitle.Text = "Send BULK SMS - Promotional Route"
            Eform1.SplitContainer1.Panel1.Controls.Add(SMS3F)
            SMS3F.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            SMS3F.Dock = DockStyle.Fill
            SMS3F.Show()


            Dim SMSNF As New SMS2

            SMSNF.TopLevel = False
            Eform1.SplitContainer2.Panel2.Controls.Add(SMSNF)
            SMSNF.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            SMSNF.Dock = DockStyle.Fill
            SMSNF.Show()
        Else
            MsgBox("Sorry! You are not authorised")
        End If
    End Sub

    Private Sub EnrollmentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrollmentToolStripMenuItem.Click
    End Sub

    Private Sub CancelRegistrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub RegistrationReversalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RegistrationReversalToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrationReversalToolStripMenuItem1.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        Eform1.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(Eform1)
        Eform1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Eform1.Dock = DockStyle.Fill
        Eform1.Show()

        clearpanel11()
        clearpanel12()
        clearpanel21()
        clearpanel22()

        ' Unlike the SMS items, this user check comes after the shell is placed and its panels are
        ' cleared, so a refused user sees the empty shell along with the message.
        If DEFAULTUSER.Split("-")(0) = "14044" Or DEFAULTUSER.Split("-")(0) = "13983" Or DEFAULTUSER.Split("-")(0) = "36264" Or DEFAULTUSER.Split("-")(0) = "13144" Then
            Dim R As New cancelreg
            R.TopLevel = False
            Eform1.ltitle.Text = "Reversal Invoice"
            Eform1.SplitContainer1.Panel1.Controls.Add(R)
            R.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            R.Dock = DockStyle.Fill
            R.Show()
        Else
            MsgBox("Sorry! You don't have enough rights")
        End If
    End Sub

    Private Sub ReportOnExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportOnExitToolStripMenuItem.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try



        ' REPORTNUMBER is set before expdues is placed. expdues is hosted directly in Panel7
        ' without the Eform1 shell.
        REPORTNUMBER = 11
        expdues.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(expdues)
        expdues.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        expdues.Dock = DockStyle.Fill
        expdues.Show()
    End Sub

    Private Sub NEFTACDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEFTACDetailsToolStripMenuItem.Click
        Dim ss As String = InputBox("Please enter the Registration Number", "Enter Registration Number", "")


        ' The number is used only when it is 19 characters long after trimming. A cancelled
        ' InputBox returns an empty string, so nothing happens.
        If Trim(ss) <> "" And Len(Trim(ss)) = "19" Then
            ss = Trim(ss)
            ' Proceeds when the first four characters are "3000" or characters five and six are
            ' "04"; otherwise nothing is shown.
            If ss.ToString.Substring(0, 4) = "3000" Or ss.ToString.Substring(4, 2) = "04" Then
                Dim param(0) As SqlClient.SqlParameter
                param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
                param(0).Direction = ParameterDirection.Input
                param(0).Value = ss
                Dim Table As New DataTable
                Table = enrcheck("sp_getdirectdetails", param)
                If Table.Rows.Count > 0 Then
                    ' Columns 1 to 4 and 6 of the first row are shown; columns 0 and 5 are not
                    ' used here.
                    MsgBox("Name " & Table.Rows(0).Item(1).ToString & ", Course Fee A/c No " & Table.Rows(0).Item(2).ToString & ", Edfora Fee A/c No " & Table.Rows(0).Item(3).ToString & ", Online UserName " & Table.Rows(0).Item(4).ToString & ", Megacosm Ac: " & Table.Rows(0).Item(6).ToString)
                Else
                    MsgBox("Unable to display")
                End If
            End If
        End If
    End Sub

    Private Sub FinanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinanceToolStripMenuItem.Click

    End Sub

    Private Sub TestCentresToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestCentresToolStripMenuItem1.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        ' testcentres, Studycentres, v_feeplan, ChkRegSchedule, NameChange and FinanceDNoteMega
        ' are all hosted the same way: default instance, border set, docked to fill Panel7.
        testcentres.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(testcentres)
        testcentres.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        testcentres.Dock = DockStyle.Fill
        testcentres.Show()
    End Sub

    Private Sub StudyCentresToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StudyCentresToolStripMenuItem1.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        Studycentres.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(Studycentres)
        Studycentres.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Studycentres.Dock = DockStyle.Fill
        Studycentres.Show()
    End Sub

    Private Sub FeePlansToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeePlansToolStripMenuItem.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        v_feeplan.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(v_feeplan)
        v_feeplan.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        v_feeplan.Dock = DockStyle.Fill
        v_feeplan.Show()
    End Sub

    Private Sub ScholarshipsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScholarshipsToolStripMenuItem1.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        feecalc2.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(feecalc2)
        feecalc2.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        feecalc2.Dock = DockStyle.Fill
        ' On this path, feecalc2 opens with Button3 and Button4 hidden.
        feecalc2.Button3.Visible = False
        feecalc2.Button4.Visible = False
        feecalc2.Show()
    End Sub

    Private Sub TestSchedulesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestSchedulesToolStripMenuItem.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        ChkRegSchedule.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(ChkRegSchedule)
        ChkRegSchedule.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ChkRegSchedule.Dock = DockStyle.Fill
        ChkRegSchedule.Show()
    End Sub
    Private Sub OnlineAcStatusToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineAcStatusToolStripMenuItem1.Click
        Dim s As String = ""
        s = InputBox("Please enter Eno/Regno/Sid", "Find Online Ac Details", "")
        If Trim(s) <> "" Then
            Dim param(0) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@searchtext", SqlDbType.VarChar, 250)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(s)
            Dim TABLE1 As New DataTable
            ' The first cell of sp_findsource1's first row is taken as the sid; an empty value
            ' ends the lookup with no message.
            TABLE1 = enrcheck("sp_findsource1", param)

            If TABLE1.Rows(0).Item(0).ToString <> "" Then        'if sid found

                Dim table As New DataTable
                ' This lookup builds its own command on OpenConnection4 instead of calling
                ' enrcheck, so it closes that connection itself after the Try.
                Dim sqlcmd2 As New SqlClient.SqlCommand("sp_getonlineac")
                sqlcmd2.CommandType = CommandType.StoredProcedure
                sqlcmd2.Parameters.Clear()

                Dim param3 As New SqlClient.SqlParameter("@sid", SqlDbType.NVarChar, 20)
                param3.Direction = ParameterDirection.Input
                param3.Value = TABLE1.Rows(0).Item(0).ToString
                sqlcmd2.Parameters.Add(param3)
                Dim da As New SqlClient.SqlDataAdapter(sqlcmd2)
                sqlcmd2.Connection = OpenConnection4()

                Try
                    da.Fill(table)
                    If table.Rows.Count > 0 Then
                        MsgBox("Online A/c details : UserName: " & table.Rows(0).Item(0).ToString & " and Password: " & table.Rows(0).Item(1).ToString & " and A/c: " & table.Rows(0).Item(2).ToString)
                    End If
                Catch ex As Exception
                    ' On failure an error row is added to table, but only the message box reaches
                    ' the user.
                    table.Columns.Add("desc", Type.GetType("System.String"))
                    table.Rows.Add("Error " & ex.ToString)
                    MsgBox("Unable to display")
                End Try
                CloseConnection(sqlcmd2.Connection)
            End If
        End If
    End Sub

    Private Sub HallticketUserPassToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HallticketUserPassToolStripMenuItem.Click
        Dim regno As String = InputBox("Enter the Registration number", "REGNO")
        ' Only a 19-character number after trimming is sent. Anything else, including a cancelled
        ' box, does nothing.
        If Trim(regno).Length = 19 Then
            Dim Table As New DataTable
            Dim param(0) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@RegNo", SqlDbType.NVarChar, 20)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(regno)
            Table = enrcheck14J("sp_ToUpdateHallticketUserNameAndPass", param)
            If Table.Rows.Count > 0 Then
                ' Only the exact first-cell value "Success" counts as updated. Any other value is
                ' reported as a failure, and an empty result shows nothing.
                If Table.Rows(0).Item(0).ToString = "Success" Then
                    MsgBox("Successfully Updated")
                Else
                    MsgBox("Unable to update")
                End If
            End If
        End If
    End Sub

    Private Sub NameCorrectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameCorrectionToolStripMenuItem.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try


        NameChange.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(NameChange)
        NameChange.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        NameChange.Dock = DockStyle.Fill
        NameChange.Show()
    End Sub

    Private Sub DemandNoteMegacosmToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DemandNoteMegacosmToolStripMenuItem.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        FinanceDNoteMega.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(FinanceDNoteMega)
        FinanceDNoteMega.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        FinanceDNoteMega.Dock = DockStyle.Fill
        FinanceDNoteMega.Show()

    End Sub

    Private Sub MissingHallticketToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MissingHallticketToolStripMenuItem.Click
        Dim regno As String = InputBox("Enter the Registration number", "REGNO")
        ' Same 19-character rule as the hall ticket user item. The procedure's first cell is shown
        ' as it comes back.
        If Trim(regno).Length = 19 Then
            Dim Table As New DataTable
            Dim param(0) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@rno", SqlDbType.NVarChar, 20)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(regno)
            Table = enrcheck14J("gst_fillhalltickets_missing", param)
            If Table.Rows.Count > 0 Then
                MsgBox("Out Msg:" & Table.Rows(0).Item(0).ToString)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens the release notes with the default handler; a failure is shown as a message.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim ss As String = ""
        Try
            Dim sWebSite As String = "http://www.coaching-updates.example/updates/ReleaseNotes.txt"
            Process.Start(sWebSite)
        Catch exc As Exception
            ss = "Error"
            MsgBox("Unable to open the link." & vbCrLf & exc.Message)
        End Try
    End Sub

    Private Sub InstrumentAcknowledgementReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstrumentAcknowledgementReportToolStripMenuItem.Click
        ' Opens only when SPLR contains "XED" or "XAO". This item and IAS Report share ExpInstAck
        ' and differ only in this check and the IASReportVar they set.
        If InStr(SPLR, "XED") > 0 Or InStr(SPLR, "XAO") > 0 Then
            Try
                Me.Panel7.Controls(0).Dispose()
            Catch ex As Exception
            End Try

            ' EnrollmentExport and IASReportVar must be set before ExpInstAck is shown.
            ' EnrollmentExport is cleared on both paths.
            EnrollmentExport = False
            IASReportVar = "For Otherthan Corporate"

            ExpInstAck.TopLevel = False
            Me.Panel7.Controls.Clear()
            Me.Panel7.Controls.Add(ExpInstAck)
            ExpInstAck.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            ExpInstAck.Dock = DockStyle.Fill
            ExpInstAck.Show()


        Else
            MsgBox("Sorry! You are no authorised to access this option, please request your centre head for rights.")
        End If


    End Sub


    Private Sub CreateCouponsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateCouponsToolStripMenuItem.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        ' Unlike most screens here, ImportCoupon and CouponEdit are not docked, so they keep their
        ' designed size inside Panel7.
        ImportCoupon.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(ImportCoupon)
        ImportCoupon.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ImportCoupon.Show()

    End Sub


    Private Sub EditToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem1.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        CouponEdit.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(CouponEdit)
        CouponEdit.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        CouponEdit.Show()

    End Sub

    Private Sub IASReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IASReportToolStripMenuItem.Click
        Try
            Me.Panel7.Controls(0).Dispose()
        Catch ex As Exception
        End Try

        ' No SPLR check here, unlike Instrument Acknowledgement Report, which opens the same
        ' screen with "For Otherthan Corporate".
        EnrollmentExport = False
        IASReportVar = "For Corporate"

        ExpInstAck.TopLevel = False
        Me.Panel7.Controls.Clear()
        Me.Panel7.Controls.Add(ExpInstAck)
        ExpInstAck.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        ExpInstAck.Dock = DockStyle.Fill
        ExpInstAck.Show()
    End Sub

End Class
