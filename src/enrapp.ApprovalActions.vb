' Handles clicks in the dgschol1 grid and acts on the clicked row according to the status text in
' column 9, using the registration number held in column 1. For error statuses it calls a clearing
' stored procedure through enrcheck, then rebuilds Eform1's SplitContainer1 with a new enrapp and
' enrapp1, each embedded as a borderless, docked child form. The two approval statuses load
' App_exception and approvalscreen into SplitContainer2, and the L1 approval status first runs a
' permission check against DEFAULTUSER. The L1 finalise status runs a fixed chain of generate,
' copy and flag procedures and then shows enrscr1. Work is passed on through the shared values
' current_regno, current_eno and current_screen, and refreshscreen holds the same rebuild sequence
' as a separate routine.
Partial Public Class enrapp
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button

    ''' <summary>
    ''' Only a click on a data row in the Action column reaches the status dispatch. A header click
    ''' (RowIndex -1) or a click in any other column takes the reset path instead.
    ''' </summary>
    Private Sub dgschol1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellContentClick
        Dim c As Integer
        ' Reset on every click, including header and non-Action clicks, before any branch is
        ' chosen.
        enrapp1.feeon = 0
        ' c = 0 means act on the row. For example, clicking the Action cell of row 3 gives c = 0,
        ' while clicking column 1 of the same row gives c = 1.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = dgschol1.Columns.Item("Action").Index Then
            c = 0
        Else
            c = 1
        End If

        If c <> 0 Then
            ' The reset path re-enables Panel6 and dgfilter, which the Eschedule and Result/Schol
            ' error branches disable.
            Call clearpanel21()
            Panel6.Enabled = True
            dgfilter.Enabled = True
        Else
            ' Statuses are matched against exact strings. A status that equals none of them falls
            ' through every branch, so the click only sets current_regno.
            current_regno = dgschol1.Item(1, e.RowIndex).Value

            If dgschol1.Item(9, e.RowIndex).Value = "Eschedule Error" Then
                'errors 
                Panel6.Enabled = False
                dgfilter.Enabled = False
                Call clearpanel21()

                '==========================================================================================
                'clearing feedetails 
                Dim prm(0) As SqlClient.SqlParameter
                prm(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                prm(0).Value = dgschol1.Item(1, e.RowIndex).Value.ToString
                Dim dt5 As New DataTable
                ' Success is signalled by an empty result. Any returned row is treated as failure
                ' and stops the handler before the panels or layout are touched.
                dt5 = enrcheck("[sp_clearesm]", prm)
                If dt5.Rows.Count > 0 Then
                    MsgBox("Error in clearing Feedetails Error.")
                    Exit Sub
                End If
                ' The four clearpanel calls run before new forms are added into SplitContainer1
                ' and SplitContainer2, and current_screen is set before those forms are created.
                Call clearpanel11()
                Call clearpanel12()

                Call clearpanel21()
                Call clearpanel22()
                current_screen = "Approval"


                Dim tabx, taby As Integer
                With Eform1
                    tabx = Screen.AllScreens(0).Bounds.Height
                    taby = Screen.AllScreens(0).Bounds.Width
                    .Panel7.Width = taby
                    ' The left pane gets four fifths of the primary screen width. For example,
                    ' 1920 gives 1536, and 1366 gives 1092.8, which the Integer property rounds to
                    ' 1093.
                    .SplitContainer1.SplitterDistance = taby * 4 / 5
                End With
                '===========================================================
                Dim LL As New enrapp
                ' A Form must have TopLevel set to False before it can be added to another
                ' control's Controls collection; adding a top-level form raises an exception.
                LL.TopLevel = False
                Eform1.SplitContainer1.Panel1.Controls.Add(LL)
                LL.FormBorderStyle = FormBorderStyle.None
                LL.Dock = DockStyle.Fill
                Eform1.ltitle.Text = "Enrollment Approval Screen"

                Dim LL1 As New enrapp1
                LL1.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(LL1)
                LL1.FormBorderStyle = FormBorderStyle.None
                LL1.Dock = DockStyle.Fill
                Try

                    ' Exceptions from showing the embedded forms are swallowed, so a failure here
                    ' leaves the panels as far as they got, with no message.
                    LL.Show()
                    LL1.Show()
                Catch ex As Exception

                End Try
            ElseIf dgschol1.Item(9, e.RowIndex).Value = "Result/Schol Error" Then
                ' Same sequence as the Eschedule branch; only the clearing procedure differs.
                Panel6.Enabled = False
                dgfilter.Enabled = False
                Call clearpanel21()


                '==========================================================================================
                'clearing feedetails 
                Dim prm(0) As SqlClient.SqlParameter
                prm(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                prm(0).Value = dgschol1.Item(1, e.RowIndex).Value.ToString
                Dim dt5 As New DataTable
                dt5 = enrcheck("[sp_clearetm]", prm)
                If dt5.Rows.Count > 0 Then
                    MsgBox("Error in clearing Feedetails Error.")
                    Exit Sub
                End If
                Call clearpanel11()
                Call clearpanel12()

                Call clearpanel21()
                Call clearpanel22()
                current_screen = "Approval"


                Dim tabx, taby As Integer
                With Eform1
                    tabx = Screen.AllScreens(0).Bounds.Height
                    taby = Screen.AllScreens(0).Bounds.Width
                    .Panel7.Width = taby
                    .SplitContainer1.SplitterDistance = taby * 4 / 5
                End With
                '===========================================================
                Dim LL As New enrapp
                LL.TopLevel = False
                Eform1.SplitContainer1.Panel1.Controls.Add(LL)
                LL.FormBorderStyle = FormBorderStyle.None
                LL.Dock = DockStyle.Fill
                Eform1.ltitle.Text = "Enrollment Approval Screen"

                Dim LL1 As New enrapp1
                LL1.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(LL1)
                LL1.FormBorderStyle = FormBorderStyle.None
                LL1.Dock = DockStyle.Fill
                Try

                    LL.Show()
                    LL1.Show()
                Catch ex As Exception

                End Try
            ElseIf dgschol1.Item(9, e.RowIndex).Value = "Waiting for L1 Approval" Then
                ' sp_finalisecheck gets both the row's regno and DEFAULTUSER. The first cell
                ' decides: OK proceeds silently, NO blocks, NO1 and NO2 warn and then proceed, and
                ' NO3 calls DenyRequest and stops. Any other code proceeds like OK, and an empty
                ' result stops.
                current_regno = dgschol1.Item(1, e.RowIndex).Value
                Dim prm(1) As SqlClient.SqlParameter
                prm(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                prm(0).Value = current_regno


                prm(1) = New SqlClient.SqlParameter("@user", SqlDbType.VarChar, 10)
                prm(1).Direction = ParameterDirection.Input
                prm(1).Value = DEFAULTUSER

                Dim dt As New DataTable
                dt = enrcheck("sp_finalisecheck", prm)
                If dt.Rows.Count > 0 Then
                    If dt.Rows(0).Item(0).ToString = "OK" Then
                    ElseIf dt.Rows(0).Item(0).ToString = "NO" Then
                        MsgBox("ERROR! You can't Approve, the feecalculation sheet creator and Approver can't be the same.")
                        Exit Sub
                    ElseIf dt.Rows(0).Item(0).ToString = "NO1" Then
                        MsgBox("WARNING! You can Approve but can't complete Enrollment Process till the Online profile is updated fully.")
                    ElseIf dt.Rows(0).Item(0).ToString = "NO2" Then
                        MsgBox("WARNING! You can Approve but can't Finalise Enrollment Process till the TAB Payment is received.")
                    ElseIf dt.Rows(0).Item(0).ToString = "NO3" Then
                        DenyRequest(current_regno)
                        Exit Sub
                    End If
                Else
                    MsgBox("Unknown creator and finaliser status")
                    Exit Sub
                End If

                ' The L1 layout splits SplitContainer2 with App_exception on the left and
                ' approvalscreen on the right.
                Call clearpanel21()
                Dim tabx As Integer
                With Eform1
                    tabx = Screen.AllScreens(0).Bounds.Width
                    ' The left pane gets two fifths of the screen width; for example, 1920 gives
                    ' 768.
                    .SplitContainer2.SplitterDistance = tabx * 2 / 5

                End With
                current_regno = dgschol1.Item(1, e.RowIndex).Value
                Dim lchar As New App_exception
                ' Panel6 is hidden here, while the L2 branch shows it. In the other direction,
                ' approvalscreen's Button1 and Button2 are shown here and hidden for L2; these are
                ' the only differences between the two layouts.
                lchar.Panel6.Visible = False
                lchar.TopLevel = False
                Eform1.SplitContainer2.Panel1.Controls.Add(lchar)
                lchar.FormBorderStyle = FormBorderStyle.None
                lchar.Dock = DockStyle.Fill
                lchar.Show()

                Call clearpanel22()
                Dim asx As New approvalscreen
                asx.TopLevel = False
                asx.Button1.Visible = True
                asx.Button2.Visible = True
                Eform1.SplitContainer2.Panel2.Controls.Add(asx)
                asx.FormBorderStyle = FormBorderStyle.None
                asx.Dock = DockStyle.Fill
                asx.Show()

            ElseIf dgschol1.Item(9, e.RowIndex).Value = "Feeplan Error" Then
                'errors 

                '==========================================================================================
                'clearing feedetails 
                Dim prm(0) As SqlClient.SqlParameter
                ' Unlike the other two error branches, this one leaves Panel6 and dgfilter enabled
                ' and calls clearpanel21 only after the clearing procedure succeeds.
                prm(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                prm(0).Value = dgschol1.Item(1, e.RowIndex).Value.ToString
                Dim dt5 As New DataTable
                dt5 = enrcheck("[sp_clearefm]", prm)
                If dt5.Rows.Count > 0 Then
                    MsgBox("Error in clearing Feedetails Error.")
                    Exit Sub
                End If
                Call clearpanel11()
                Call clearpanel12()

                Call clearpanel21()
                Call clearpanel22()
                current_screen = "Approval"


                Dim tabx, taby As Integer
                With Eform1
                    tabx = Screen.AllScreens(0).Bounds.Height
                    taby = Screen.AllScreens(0).Bounds.Width
                    .Panel7.Width = taby
                    .SplitContainer1.SplitterDistance = taby * 4 / 5
                End With
                '===========================================================
                Dim LL As New enrapp
                LL.TopLevel = False
                Eform1.SplitContainer1.Panel1.Controls.Add(LL)
                LL.FormBorderStyle = FormBorderStyle.None
                LL.Dock = DockStyle.Fill
                Eform1.ltitle.Text = "Enrollment Approval Screen"

                Dim LL1 As New enrapp1
                LL1.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(LL1)
                LL1.FormBorderStyle = FormBorderStyle.None
                LL1.Dock = DockStyle.Fill
                Try

                    LL.Show()
                    LL1.Show()
                Catch ex As Exception

                End Try

            ElseIf dgschol1.Item(9, e.RowIndex).Value = "Waiting for L2 Approval" Then

                ' Unlike the L1 branch, no sp_finalisecheck runs here, so this layout opens
                ' without any check against DEFAULTUSER.
                Call clearpanel21()
                Dim tabx As Integer
                With Eform1
                    tabx = Screen.AllScreens(0).Bounds.Width
                    .SplitContainer2.SplitterDistance = tabx * 2 / 5

                End With
                current_regno = dgschol1.Item(1, e.RowIndex).Value
                Dim lchar As New App_exception
                lchar.Panel6.Visible = True
                lchar.TopLevel = False
                Eform1.SplitContainer2.Panel1.Controls.Add(lchar)
                lchar.FormBorderStyle = FormBorderStyle.None
                lchar.Dock = DockStyle.Fill
                lchar.Show()

                Call clearpanel22()
                Dim asx As New approvalscreen
                asx.TopLevel = False
                asx.Button1.Visible = False
                asx.Button2.Visible = False
                Eform1.SplitContainer2.Panel2.Controls.Add(asx)
                asx.FormBorderStyle = FormBorderStyle.None
                asx.Dock = DockStyle.Fill
                asx.Show()


            ElseIf dgschol1.Item(9, e.RowIndex).Value = "Waiting for L1 Finalise" Then

                ' Finalising is gated by sp_finalisecheck1: only OK continues. NO1, NO2, any other
                ' code and an empty result each show a message and stop.
                current_regno = dgschol1.Item(1, e.RowIndex).Value

                Dim prm(0) As SqlClient.SqlParameter
                prm(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                prm(0).Value = current_regno


                Dim dt2 As New DataTable
                dt2 = enrcheck("sp_finalisecheck1", prm)
                If dt2.Rows.Count > 0 Then
                    If dt2.Rows(0).Item(0).ToString = "NO1" Then
                        MsgBox("ERROR! You can't complete Enrollment Process till the Online profile is updated fully.")
                        Exit Sub
                    ElseIf dt2.Rows(0).Item(0).ToString = "NO2" Then
                        MsgBox("ERROR! You can't complete Enrollment Process till the TAB payment is received.")
                        Exit Sub

                    ElseIf dt2.Rows(0).Item(0).ToString = "OK" Then

                    Else
                        MsgBox("ERROR! Unknown status, Please try again.")
                        Exit Sub
                    End If
                Else
                    MsgBox("Unknown Finalise Status, Can not proceed.")
                    Exit Sub
                End If

                ' The message is shown before generation starts, so it appears even if a later
                ' step fails.
                MsgBox("Enrollment no is to be generated.")

                current_regno = dgschol1.Item(1, e.RowIndex).Value
                prm(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                prm(0).Value = current_regno

                Dim dt As New DataTable
                Dim eno As String
                ' The steps run in a set order: the enrollment number comes first because
                ' sp_copypayments needs it. Each later step runs only if the earlier one
                ' succeeded, and nothing here undoes steps that already ran when a later one
                ' fails.
                dt = enrcheck("sp_generateeno", prm)
                ' The string "0" in the first cell signals failure; any other value is taken as
                ' the new enrollment number.
                If dt.Rows(0).Item(0).ToString = "0" Then
                    MsgBox("Error in generating Enrollment number")
                    Exit Sub
                Else
                    eno = dt.Rows(0).Item(0).ToString
                End If

                ' A new parameter object is built for each procedure call instead of reusing the
                ' one passed to the previous call.
                prm(0) = New SqlClient.SqlParameter
                prm(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                prm(0).Value = current_regno
                dt = enrcheck("sp_generateinsid", prm)
                ' As with the clearing procedures, an empty result means success.
                If dt.Rows.Count > 0 Then
                    MsgBox("Error in generating Instrument ID")
                    Exit Sub
                End If

                prm(0) = New SqlClient.SqlParameter
                prm(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                prm(0).Direction = ParameterDirection.Input
                prm(0).Value = current_regno
                dt = enrcheck("sp_generatereceiptid", prm)
                If dt.Rows.Count > 0 Then
                    MsgBox("Error in generating receipt ID")
                    Exit Sub
                End If

                'updating the eno in the payments table

                Dim prm2(1) As SqlClient.SqlParameter
                prm2(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                prm2(0).Direction = ParameterDirection.Input
                prm2(0).Value = current_regno
                prm2(1) = New SqlClient.SqlParameter("@eno", SqlDbType.VarChar, 25)
                prm2(1).Direction = ParameterDirection.Input
                prm2(1).Value = eno

                Dim dt1 As New DataTable
                ' The result has three outcomes. A first cell containing "Error" is shown and
                ' stops the handler. A row without it goes on to the flag update and the report.
                ' An empty result skips everything after this point, including the refresh.
                dt1 = enrcheck("sp_copypayments", prm2)
                If dt1.Rows.Count > 0 Then
                    ' InStr is 1-based and returns 0 when the text is absent, so any position
                    ' above 0 means "Error" appears somewhere in the message.
                    If InStr(dt1.Rows(0).Item(0).ToString, "Error") > 0 Then
                        MsgBox(dt1.Rows(0).Item(0).ToString)
                        Exit Sub
                    Else

                        Dim prm1(0) As SqlClient.SqlParameter
                        prm1(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                        prm1(0).Direction = ParameterDirection.Input
                        prm1(0).Value = current_regno
                        Dim dt4 As New DataTable
                        Try


                            ' A failure in the flag update only shows a message; the refresh and
                            ' report still run.
                            dt4 = enrcheck("sp_updateeflags", prm1)
                        Catch ex As Exception
                            MsgBox("Error in updating flags.")
                        End Try

                        ' Any exception during the rebuild or the enrscr1 display is reported as a
                        ' report error, whatever step raised it.
                        Try
                            Call clearpanel11()
                            Call clearpanel12()

                            Call clearpanel21()
                            Call clearpanel22()
                            current_screen = "Approval"


                            Dim tabx, taby As Integer
                            With Eform1
                                tabx = Screen.AllScreens(0).Bounds.Height
                                taby = Screen.AllScreens(0).Bounds.Width
                                .Panel7.Width = taby
                                .SplitContainer1.SplitterDistance = taby * 4 / 5
                            End With
                            '===========================================================
                            Dim LL As New enrapp
                            LL.TopLevel = False
                            Eform1.SplitContainer1.Panel1.Controls.Add(LL)
                            LL.FormBorderStyle = FormBorderStyle.None
                            LL.Dock = DockStyle.Fill
                            Eform1.ltitle.Text = "Enrollment Approval Screen"

                            Dim LL1 As New enrapp1
                            LL1.TopLevel = False
                            Eform1.SplitContainer1.Panel2.Controls.Add(LL1)
                            LL1.FormBorderStyle = FormBorderStyle.None
                            LL1.Dock = DockStyle.Fill
                            Try

                                LL.Show()
                                LL1.Show()
                            Catch ex As Exception

                            End Try


                            ' current_eno is set after the approval layout is rebuilt and before
                            ' enrscr1 is created, so the new number is in place when enrscr1 is
                            ' constructed and shown.
                            current_eno = eno

                            ' SplitContainer2 is cleared again so that enrscr1 is added to an
                            ' emptied Panel1.
                            Call clearpanel21()
                            Call clearpanel22()

                            Dim lchar As New enrscr1
                            lchar.TopLevel = False
                            Eform1.SplitContainer2.Panel1.Controls.Add(lchar)
                            lchar.FormBorderStyle = FormBorderStyle.None
                            lchar.Dock = DockStyle.Fill
                            lchar.Show()
                        Catch ex As Exception
                            MsgBox("Error in generating report.")
                        End Try
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds the same rebuild sequence that the handler writes out inline: clear the four panels,
    ''' set current_screen, size Panel7 and SplitContainer1 from the screen width, then embed a new
    ''' enrapp and enrapp1.
    ''' </summary>
    Private Sub refreshscreen()
        Call clearpanel11()
        Call clearpanel12()

        Call clearpanel21()
        Call clearpanel22()
        current_screen = "Approval"


        Dim tabx, taby As Integer
        With Eform1
            tabx = Screen.AllScreens(0).Bounds.Height
            taby = Screen.AllScreens(0).Bounds.Width
            .Panel7.Width = taby
            .SplitContainer1.SplitterDistance = taby * 4 / 5
        End With
        '===========================================================
        Dim LL As New enrapp
        LL.TopLevel = False
        Eform1.SplitContainer1.Panel1.Controls.Add(LL)
        LL.FormBorderStyle = FormBorderStyle.None
        LL.Dock = DockStyle.Fill
        Eform1.ltitle.Text = "Enrollment Approval Screen"

        Dim LL1 As New enrapp1
        LL1.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(LL1)
        LL1.FormBorderStyle = FormBorderStyle.None
        LL1.Dock = DockStyle.Fill
        ' As in the handler, exceptions while showing the embedded forms are swallowed without a
        ' message.
        Try
            LL.Show()
            LL1.Show()
        Catch ex As Exception

        End Try
    End Sub

End Class
