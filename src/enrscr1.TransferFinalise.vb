' Handles the enrolment form's menu and button events that embed child forms in Eform1's panels,
' and runs the transfer finalisation workflow. Each navigation handler calls the clearpanel
' helpers, creates a child form, makes it non-top-level, docks it without a border into a
' split-container panel and shows it, sometimes pointing dg1 at the child's dgschol grid. The
' finalise handler chains stored-procedure calls through enrcheck, keyed on current_eno. It first
' checks the transfer status, then reads a row of transfer flags, then calls the finalise
' procedure that matches the transfer kind. A fee prompt either opens the Transferfee form or
' confirms a zero fee, and each outcome is decided from the first result row's text.
Imports System.Data.SqlClient

Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Uses the shared current_regno rather than anything entered on this form, so the
        ' acknowledgement follows whatever value that field currently holds.
        generateFormAck(current_regno)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only clearpanel22 runs here, while the other view handlers also call clearpanel12 and
        ' clearpanel21.
        clearpanel22()
        Dim frm23 As New App_exception1
        ' A Form must have TopLevel set to False before it can be added to another control's
        ' Controls collection, because WinForms rejects a top-level form as a child control.
        frm23.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(frm23)
        frm23.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm23.Dock = DockStyle.Fill
        frm23.Show()
        ' Setting the shared dg1 to the new form's dgschol grid after Show means later uses of dg1
        ' reach the grid now on screen.
        dg1 = frm23.dgschol
    End Sub
  
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Dim frm2 As New replacement

        frm2.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(frm2)
        frm2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm2.Dock = DockStyle.Fill
        frm2.Show()
        dg1 = frm2.dgschol

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim frm2 As New viewrepl

        frm2.TopLevel = False
        ' Setting SplitterDistance to 1 shrinks Panel1 to a single pixel, so the embedded view
        ' fills nearly the whole container. No other handler here moves the splitter.
        Eform1.SplitContainer2.SplitterDistance = 1

        Eform1.SplitContainer2.Panel2.Controls.Add(frm2)
        frm2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm2.Dock = DockStyle.Fill
        frm2.Show()

    End Sub


    ''' <summary>
    ''' Repeats the Button7_Click sequence step for step, so any change to how the replacement form
    ''' is opened has to be made in both places.
    ''' </summary>
    Private Sub ReplacementToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplacementToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Dim frm2 As New replacement

        frm2.TopLevel = False
        Eform1.SplitContainer2.Panel2.Controls.Add(frm2)
        frm2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm2.Dock = DockStyle.Fill
        frm2.Show()
        dg1 = frm2.dgschol
    End Sub

    Private Sub TransferToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferToolStripMenuItem.Click
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Dim frm2 As New transfer2

        frm2.TopLevel = False
        ' Unlike the other views, the transfer form goes into Panel1 of SplitContainer2, leaving
        ' Panel2 free for forms such as transfer8.
        Eform1.SplitContainer2.Panel1.Controls.Add(frm2)
        frm2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm2.Dock = DockStyle.Fill
        frm2.Show()

    End Sub

    Private Sub Panel6_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel6.Paint

    End Sub

    Private Sub TransfersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TransferToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferToolStripMenuItem1.Click
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_eno
        Dim dt1 As New DataTable


        ' The status text is matched by substring, with "Error" tested before "APPROVED" and "NOT
        ' FOUND". A status containing both "Error" and "APPROVED" is therefore reported as an
        ' error.
        dt1 = enrcheck("sp_viewtransferstatus", param)
        If dt1.Rows.Count > 0 Then
            If InStr(dt1.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dt1.Rows(0).Item(0).ToString)
                Exit Sub
            ElseIf InStr(dt1.Rows(0).Item(0).ToString, "APPROVED") > 0 Then
                Dim param1(0) As SqlParameter
                param1(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                param1(0).Direction = ParameterDirection.Input
                param1(0).Value = current_eno
                Dim dt As New DataTable


                ' The flag row is read by column position. Columns 0 to 4 are tested in order, and
                ' the first one equal to "1" picks the branch, so when several flags are set only
                ' the earliest counts.
                dt = enrcheck("[sp_gettransflag]", param1)
                If dt.Rows.Count > 0 Then
                    If dt.Rows(0).Item(0).ToString = "1" Then
                        Dim fees As String
                        ' Val reads the leading number after Trim. For example, " 150 " gives 150
                        ' and opens the fee form, while text with no leading digits gives 0 and
                        ' falls through to the zero-fee confirmation.
                        fees = InputBox("Please enter the Amount to be collected as Transfer Fee. ENTER 0(zero) FOR NO FEE.", "Transfer Fee", "")
                        ' On this path sp_finalisecentre runs only after a zero fee is confirmed.
                        ' A positive fee just shows Transferfee.
                        If Val(Trim(fees)) > 0 Then
                            clearpanel12()
                            Dim frm3 As New Transferfee

                            frm3.TopLevel = False
                            ' The fee form is placed in SplitContainer1.Panel2 after clearpanel12
                            ' runs, a different container from the one the navigation views use.
                            Eform1.SplitContainer1.Panel2.Controls.Add(frm3)
                            frm3.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                            frm3.Dock = DockStyle.Fill
                            frm3.Show()
                        Else
                            Dim ch As String
                            ch = InputBox("You have entered the Amount to be collected as Transfer Fee is 0. Do you want to continue? (yes / no)", "Zero Transfer Fee", "")
                            ' UCase makes the answer case-insensitive, so "yes" or "Yes" proceeds.
                            ' Any other reply, including "y", exits without finalising.
                            If UCase(ch) = "YES" Then
                                Dim param3(0) As SqlParameter
                                param3(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                                param3(0).Direction = ParameterDirection.Input
                                param3(0).Value = current_eno

                                Dim dt2 As New DataTable


                                dt2 = enrcheck("[sp_finalisecentre]", param3)
                                ' If the finalise procedure returns no rows, neither message
                                ' appears and the handler ends silently.
                                If dt2.Rows.Count > 0 Then
                                    If InStr(dt2.Rows(0).Item(0).ToString, "Error") > 0 Then
                                        MsgBox("Error in finalise -" & dt2.Rows(0).Item(0).ToString)
                                        Exit Sub
                                    Else
                                        MsgBox("Finalised")
                                        Exit Sub

                                    End If

                                End If
                            Else
                                Exit Sub
                            End If
                        End If


                    ElseIf dt.Rows(0).Item(1).ToString = "1" Then
                    ElseIf dt.Rows(0).Item(2).ToString = "1" Then
                        ' When column 4 is also "1", the transfer8 form is shown instead of
                        ' calling sp_finaliseprog.
                        If dt.Rows(0).Item(4).ToString = "1" Then
                            ' Removing from the last index down keeps the remaining indexes valid.
                            ' A forward loop would skip controls as the collection shifts after
                            ' each removal.
                            For i As Integer = Eform1.SplitContainer2.Panel2.Controls.Count - 1 To 0 Step -1
                                Eform1.SplitContainer2.Panel2.Controls.Remove(Eform1.SplitContainer2.Panel2.Controls(i))
                            Next
                            Dim frm8 As New transfer8

                            frm8.TopLevel = False
                            Eform1.SplitContainer2.Panel2.Controls.Add(frm8)
                            frm8.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                            frm8.Dock = DockStyle.Fill
                            frm8.Show()
                        Else

                            Dim param3(0) As SqlParameter
                            param3(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                            param3(0).Direction = ParameterDirection.Input
                            param3(0).Value = current_eno

                            Dim dt2 As New DataTable


                            ' Here finalisation comes before the fee prompt. A positive fee opens
                            ' Transferfee only after sp_finaliseprog has returned non-error text,
                            ' and a zero fee just reports success.
                            dt2 = enrcheck("[sp_finaliseprog]", param3)
                            If dt2.Rows.Count > 0 Then
                                If InStr(dt2.Rows(0).Item(0).ToString, "Error") > 0 Then
                                    MsgBox("Error in finalise " & dt2.Rows(0).Item(0).ToString)
                                    Exit Sub
                                Else
                                    Dim fees As String
                                    fees = InputBox("Please enter the Amount to be collected as Transfer Fee. Enter 0 for No Fee.", "Transfer Fee", "")
                                    If Val(Trim(fees)) > 0 Then
                                        clearpanel12()
                                        Dim frm3 As New Transferfee

                                        frm3.TopLevel = False
                                        Eform1.SplitContainer1.Panel2.Controls.Add(frm3)
                                        frm3.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                                        frm3.Dock = DockStyle.Fill
                                        frm3.Show()
                                    Else
                                        MsgBox("Finalised")
                                        Exit Sub

                                    End If
                                End If
                            End If
                        End If
                    ElseIf dt.Rows(0).Item(3).ToString = "1" Then
                        Dim param3(0) As SqlParameter
                        param3(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                        param3(0).Direction = ParameterDirection.Input
                        param3(0).Value = current_eno

                        Dim dt2 As New DataTable


                        ' The batch path follows the programme path's order: finalise first, then
                        ' the fee prompt.
                        dt2 = enrcheck("[sp_finalisebatch]", param3)
                        If dt2.Rows.Count > 0 Then
                            If InStr(dt2.Rows(0).Item(0).ToString, "Error") > 0 Then
                                ' This message leaves out the text the procedure returned, unlike
                                ' the centre and programme paths.
                                MsgBox("Error in finalise")
                                Exit Sub
                            Else
                                Dim fees As String
                                fees = InputBox("Please enter the Amount to be collected as Transfer Fee. Enter 0 for No Fee.", "Transfer Fee", "")
                                If Val(Trim(fees)) > 0 Then
                                    clearpanel12()
                                    Dim frm3 As New Transferfee

                                    frm3.TopLevel = False
                                    Eform1.SplitContainer1.Panel2.Controls.Add(frm3)
                                    frm3.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                                    frm3.Dock = DockStyle.Fill
                                    frm3.Show()
                                Else
                                    MsgBox("Finalised")
                                    Exit Sub

                                End If
                            End If
                        End If
                    ElseIf dt.Rows(0).Item(4).ToString = "1" Then
                        ' Panel2 is emptied the same way as in the column 2 branch before
                        ' transfer8 is embedded there.
                        For i As Integer = Eform1.SplitContainer2.Panel2.Controls.Count - 1 To 0 Step -1
                            Eform1.SplitContainer2.Panel2.Controls.Remove(Eform1.SplitContainer2.Panel2.Controls(i))
                        Next
                        Dim frm8 As New transfer8

                        frm8.TopLevel = False
                        Eform1.SplitContainer2.Panel2.Controls.Add(frm8)
                        frm8.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                        frm8.Dock = DockStyle.Fill
                        frm8.Show()
                    Else

                        ' Reached only when none of columns 0 to 4 in the flag row equals "1".
                        MsgBox("Invalid transfer code")
                        Exit Sub
                    End If
                Else
                    ' The flag procedure returned no rows. Unlike the empty status result, this
                    ' case is reported to the user.
                    MsgBox("Unable to find the status")
                End If


            ElseIf InStr(dt1.Rows(0).Item(0).ToString, "NOT FOUND") > 0 Then
                MsgBox("No valid transfer request found.")
                Exit Sub
            Else
                ' Any status text containing none of "Error", "APPROVED" or "NOT FOUND" ends here.
                MsgBox("Unable to FINALISE at this stage.")
            End If


        End If

    End Sub
End Class
