' Manages bank account master records, daily bank statements and adjustments through one form
' whose Panel7 acts as a single content area: each button clears or swaps what Panel7 holds, then
' shows an entry panel or a read-only grid. Every database call goes through enrcheckF with a
' stored procedure name and a parameter array, and the first cell of the returned table is read as
' the status message, with an empty table treated as failure. Saving a statement or an adjustment
' takes two steps: a first call with an empty flag, then, if the procedure answers "Already Found"
' and the user types Yes, a second call with flag "Insert" that replaces the entry. For
' statements, choosing an account or date sets datechanged, and leaving the date picker then
' fetches the opening balance before the user saves.
Imports System.Data.SqlClient
Public Class FbankMaster
    ''' <summary>
    ''' Set by a change of account or value date and cleared once dtp_valuedt_LostFocus has looked
    ''' up the opening balance, so the lookup runs once per change rather than on every loss of
    ''' focus. Declared without a type, so it holds an Object.
    ''' </summary>
    Dim datechanged = False
    ''' <summary>
    ''' Replaces whatever Panel7 holds with a read-only grid of bank master rows from
    ''' spf_viewbankmaster.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Clearing first means repeated clicks replace the grid instead of stacking new ones in
        ' Panel7.
        Panel7.Controls.Clear()

        Panel8.Visible = False
        Panel9.Visible = False
        Dim dg As New DataGridView
        dg.ScrollBars = ScrollBars.Vertical
        dg.RowHeadersVisible = False
        dg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dg.AllowUserToAddRows = False
        dg.AllowUserToDeleteRows = False
        dg.ReadOnly = True
        dg.RowsDefaultCellStyle.BackColor = Color.FromArgb(240, 236, 247)
        dg.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 247, 209)
        Dim pass1(0) As SqlParameter

        Dim dt1 As New DataTable
        dt1 = enrcheckF("spf_viewbankmaster", pass1)

        ' Binding the table directly makes the grid generate one column per returned column,
        ' stretched across the width by the Fill mode set above.
        dg.DataSource = dt1
        Panel7.Controls.Add(dg)
        dg.Dock = DockStyle.Bottom
    End Sub

    ''' <summary>
    ''' Shows the bank master entry panel as the only content of Panel7. Panel10 is hidden too, so
    ''' an adjustment panel opened by Button6 does not stay visible.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Panel7.Controls.Clear()
        Panel7.Controls.Add(Panel8)

        Panel8.Visible = True
        Panel9.Visible = False
        Panel10.Visible = False

    End Sub

    ''' <summary>
    ''' Saves a new bank master record through spf_insertbankmaster.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim paspr(5) As SqlParameter
        ' The trimmed text is written back to each box, so the user sees exactly what is saved. A
        ' box holding only spaces counts as blank in the check below.
        t_acno.Text = Trim(t_acno.Text)
        t_comp.Text = Trim(t_comp.Text)
        t_mode.Text = Trim(t_mode.Text)
        t_type.Text = Trim(t_type.Text)
        t_bank.Text = Trim(t_bank.Text)
        t_branch.Text = Trim(t_branch.Text)

        If t_acno.Text = "" Or t_comp.Text = "" Or t_mode.Text = "" Or t_type.Text = "" Or t_bank.Text = "" Or t_branch.Text = "" Then
            MsgBox("Can't insert null values")
            Exit Sub
        End If

        ' The size caps each value. For example, a company name longer than 200 characters is cut
        ' to its first 200 when sent.
        paspr(0) = New SqlParameter("@acnumber", SqlDbType.VarChar, 50)
        paspr(0).Direction = ParameterDirection.Input
        paspr(0).Value = t_acno.Text

        paspr(1) = New SqlParameter("@company", SqlDbType.VarChar, 200)
        paspr(1).Direction = ParameterDirection.Input
        paspr(1).Value = t_comp.Text

        paspr(2) = New SqlParameter("@collmode", SqlDbType.VarChar, 50)
        paspr(2).Direction = ParameterDirection.Input
        paspr(2).Value = t_mode.Text

        paspr(3) = New SqlParameter("@colltype", SqlDbType.VarChar, 50)
        paspr(3).Direction = ParameterDirection.Input
        paspr(3).Value = t_type.Text

        paspr(4) = New SqlParameter("@bankname", SqlDbType.VarChar, 150)
        paspr(4).Direction = ParameterDirection.Input
        paspr(4).Value = t_bank.Text

        paspr(5) = New SqlParameter("@brname", SqlDbType.VarChar, 150)
        paspr(5).Direction = ParameterDirection.Input
        paspr(5).Value = t_branch.Text

        Dim dt2 As New DataTable
        dt2 = enrcheckF("spf_insertbankmaster", paspr)

        ' The procedure's reply in the first cell is shown as it stands, whether success or error
        ' text. Only an empty table is reported as a failed insert.
        If dt2.Rows.Count > 0 Then
            MsgBox(dt2.Rows(0).Item(0).ToString)
        Else
            MsgBox("Error in Insert.")
        End If
    End Sub

    ''' <summary>
    ''' Saves one daily statement for the chosen account and value date, after the user confirms the
    ''' computed closing balance.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim pasd(7) As SqlParameter
        t_opbal.Text = Trim(t_opbal.Text)
        t_fee.Text = Trim(t_fee.Text)
        t_other.Text = Trim(t_other.Text)
        t_bankc.Text = Trim(t_bankc.Text)
        t_trans.Text = Trim(t_trans.Text)


        ' The account and date are checked along with the amount boxes. t_opbal may have been
        ' filled by the lookup in dtp_valuedt_LostFocus rather than typed.
        If t_opbal.Text = "" Or t_fee.Text = "" Or t_other.Text = "" Or t_bankc.Text = "" Or t_trans.Text = "" Or cmb_acnum.Text = "" Or dtp_valuedt.Text = "" Then
            MsgBox("All values are Mandatory")
            Exit Sub
        End If

        Dim res, result2 As String
        Dim dt3, dt4 As DataTable
        Dim Closing As Decimal = 0
        ' The amounts go through Val with decimals, as the stored values do, so the confirmed
        ' figure matches what gets saved. For example, 100.50 + 20.75 - 0 - 0 shows as 121.25.
        ' Text that Val cannot read counts as 0 here, as it does when saved.
        Closing = CDec(Val(t_opbal.Text)) + CDec(Val(t_fee.Text)) + CDec(Val(t_other.Text)) - CDec(Val(t_bankc.Text)) - CDec(Val(t_trans.Text))

        ' The prompt formats the date as dd-MMM-yyyy from the picker's Text, while the saved value
        ' below comes from Value. Only Yes proceeds, in any letter case and with any surrounding
        ' spaces, so Cancel or an empty answer stops here.
        res = InputBox("Closing Balance for " + Convert.ToDateTime(dtp_valuedt.Text).ToString("dd-MMM-yyyy") + " is " + Closing.ToString + ". Are you sure to Insert? Yes/No", "Confirmation of Closing balance")
        If UCase(Trim(res)) <> "YES" Then
            Exit Sub
        End If

        pasd(0) = New SqlParameter("@acnumber", SqlDbType.VarChar, 50)
        pasd(0).Direction = ParameterDirection.Input
        pasd(0).Value = cmb_acnum.Text

        ' The yyyy-MM-dd format always gives ten characters, matching the parameter size, and does
        ' not depend on the machine's regional date format.
        pasd(1) = New SqlParameter("@valuedate", SqlDbType.VarChar, 10)
        pasd(1).Direction = ParameterDirection.Input
        pasd(1).Value = Convert.ToDateTime(dtp_valuedt.Value).ToString("yyyy-MM-dd")

        pasd(2) = New SqlParameter("@openingbal", SqlDbType.Decimal, 18, 2)
        pasd(2).Direction = ParameterDirection.Input
        pasd(2).Value = Val(t_opbal.Text)

        pasd(3) = New SqlParameter("@feecredits", SqlDbType.Decimal, 18, 2)
        pasd(3).Direction = ParameterDirection.Input
        pasd(3).Value = Val(t_fee.Text.ToString)

        pasd(4) = New SqlParameter("@othercredits", SqlDbType.Decimal, 18, 2)
        pasd(4).Direction = ParameterDirection.Input
        pasd(4).Value = Val(t_other.Text.ToString)

        pasd(5) = New SqlParameter("@bankcharges", SqlDbType.Decimal, 18, 2)
        pasd(5).Direction = ParameterDirection.Input
        pasd(5).Value = Val(t_bankc.Text.ToString)

        pasd(6) = New SqlParameter("@transfers", SqlDbType.Decimal, 18, 2)
        pasd(6).Direction = ParameterDirection.Input
        pasd(6).Value = Val(t_trans.Text.ToString)

        ' With an empty flag, a statement that already exists comes back as "Already Found"
        ' instead of being replaced.
        pasd(7) = New SqlParameter("@flag", SqlDbType.VarChar, 10)
        pasd(7).Direction = ParameterDirection.Input
        pasd(7).Value = ""


        dt3 = New DataTable
        dt3 = enrcheckF("[spf_insertdailybankst]", pasd)



        If dt3.Rows.Count > 0 Then

            ' This compares the whole message exactly, so any other reply, success text or error,
            ' falls to the Else branch.
            If dt3.Rows(0).Item(0).ToString = "Already Found" Then
                result2 = InputBox("Daily Statement is already available for this Account number and value date. Do you want to Change it? (Yes/No)", "Confirmation to Delete Previous Entry")
                If UCase(Trim(result2)) = "YES" Then
                    ' The second call repeats every value of the first one and changes only the
                    ' flag, to "Insert", which lets the procedure overwrite the existing entry.
                    Dim pas1(7) As SqlParameter
                    pas1(0) = New SqlParameter("@acnumber", SqlDbType.VarChar, 50)
                    pas1(0).Direction = ParameterDirection.Input
                    pas1(0).Value = cmb_acnum.Text

                    pas1(1) = New SqlParameter("@valuedate", SqlDbType.VarChar, 10)
                    pas1(1).Direction = ParameterDirection.Input
                    pas1(1).Value = Convert.ToDateTime(dtp_valuedt.Value).ToString("yyyy-MM-dd")

                    pas1(2) = New SqlParameter("@openingbal", SqlDbType.Decimal, 18, 2)
                    pas1(2).Direction = ParameterDirection.Input
                    pas1(2).Value = Val(t_opbal.Text)

                    pas1(3) = New SqlParameter("@feecredits", SqlDbType.Decimal, 18, 2)
                    pas1(3).Direction = ParameterDirection.Input
                    pas1(3).Value = Val(t_fee.Text)

                    pas1(4) = New SqlParameter("@othercredits", SqlDbType.Decimal, 18, 2)
                    pas1(4).Direction = ParameterDirection.Input
                    pas1(4).Value = Val(t_other.Text)

                    pas1(5) = New SqlParameter("@bankcharges", SqlDbType.Decimal, 18, 2)
                    pas1(5).Direction = ParameterDirection.Input
                    pas1(5).Value = Val(t_bankc.Text)

                    pas1(6) = New SqlParameter("@transfers", SqlDbType.Decimal, 18, 2)
                    pas1(6).Direction = ParameterDirection.Input
                    pas1(6).Value = Val(t_trans.Text)

                    pas1(7) = New SqlParameter("@flag", SqlDbType.VarChar, 10)
                    pas1(7).Direction = ParameterDirection.Input
                    pas1(7).Value = "Insert"


                    dt4 = New DataTable
                    dt4 = enrcheckF("[spf_insertdailybankst]", pas1)

                    If dt4.Rows.Count > 0 Then
                        MsgBox(dt4.Rows(0).Item(0).ToString)
                    Else
                        MsgBox("Error in Delete and insert")
                    End If
                Else
                    Exit Sub
                End If

            Else
                ' Any reply containing FOREIGN is shown as Invalid Account Number; other replies
                ' are shown unchanged.
                If InStr(dt3.Rows(0).Item(0).ToString, "FOREIGN") > 0 Then
                    MsgBox("Invalid Account Number")
                Else
                    MsgBox(dt3.Rows(0).Item(0).ToString)
                End If

            End If
        Else
            MsgBox("Error in Insert.")
        End If

    End Sub

    ''' <summary>
    ''' Opens the daily statement panel and reloads the account list from the first column that
    ''' spf_getaccno returns.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Panel7.Controls.Clear()
        Panel7.Controls.Add(Panel9)

        Panel8.Visible = False
        Panel9.Visible = True

        Dim pass3(0) As SqlParameter
        Dim dt6 As New DataTable
        dt6 = enrcheckF("spf_getaccno", pass3)
        ' Clearing first keeps repeated clicks from duplicating accounts in the list.
        cmb_acnum.Items.Clear()
        For i = 0 To dt6.Rows.Count - 1
            cmb_acnum.Items.Add(dt6.Rows(i).Item(0).ToString)
        Next
    End Sub

    ''' <summary>
    ''' The form starts with Panel7 empty, so no entry panel or grid shows until a button picks one.
    ''' </summary>
    Private Sub FbankMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel7.Controls.Clear()
    End Sub

    ''' <summary>
    ''' Looks up the opening balance when the picker loses focus after the account or date changed.
    ''' Calls to spf_getpreviousbal follow the same two-step flag pattern as Button3_Click, except
    ''' that the second call uses flag "Delete".
    ''' </summary>
    Private Sub dtp_valuedt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_valuedt.LostFocus
        If datechanged = True Then
            ' The opening balance is locked by default and unlocked only when the procedure
            ' answers "New Entry"; otherwise it holds the balance the procedure returned.
            t_opbal.ReadOnly = True
            If cmb_acnum.Text <> "" Then
                Dim pasu(2) As SqlParameter
                pasu(0) = New SqlParameter("@acnumber", SqlDbType.VarChar, 50)
                pasu(0).Direction = ParameterDirection.Input
                pasu(0).Value = cmb_acnum.Text

                pasu(1) = New SqlParameter("@valuedate", SqlDbType.VarChar, 10)
                pasu(1).Direction = ParameterDirection.Input
                pasu(1).Value = Convert.ToDateTime(dtp_valuedt.Value).ToString("yyyy-MM-dd")

                pasu(2) = New SqlParameter("@flag", SqlDbType.VarChar, 10)
                pasu(2).Direction = ParameterDirection.Input
                pasu(2).Value = ""

                Dim dt7 As New DataTable
                dt7 = enrcheckF("spf_getpreviousbal", pasu)
                If dt7.Rows.Count > 0 Then
                    ' Example: picking a date that already has a statement returns "Already
                    ' Found". Answering Yes resends the call with flag "Delete", and the second
                    ' reply is handled the same way as a first lookup.
                    If dt7.Rows(0).Item(0).ToString = "Already Found" Then
                        Dim result4 As String
                        result4 = InputBox("Daily Statement is already available for this Account number and value date. Do you want to Change it? (Yes/No)", "Confirmation to Delete Previous Entry")
                        If UCase(Trim(result4)) = "YES" Then
                            Dim pasu1(2) As SqlParameter
                            pasu1(0) = New SqlParameter("@acnumber", SqlDbType.VarChar, 50)
                            pasu1(0).Direction = ParameterDirection.Input
                            pasu1(0).Value = cmb_acnum.Text

                            pasu1(1) = New SqlParameter("@valuedate", SqlDbType.VarChar, 10)
                            pasu1(1).Direction = ParameterDirection.Input
                            pasu1(1).Value = Convert.ToDateTime(dtp_valuedt.Value).ToString("yyyy-MM-dd")

                            pasu1(2) = New SqlParameter("@flag", SqlDbType.VarChar, 10)
                            pasu1(2).Direction = ParameterDirection.Input
                            pasu1(2).Value = "Delete"

                            Dim dt8 As New DataTable
                            dt8 = enrcheckF("spf_getpreviousbal", pasu1)
                            If dt8.Rows.Count > 0 Then
                                ' "New Entry" means there is no earlier balance, so the user types
                                ' the opening balance and the label shows the chosen date. Any
                                ' other reply carries the balance in column 0 and its as-on date
                                ' in column 1.
                                If dt8.Rows(0).Item(0).ToString = "New Entry" Then
                                    t_opbal.ReadOnly = False
                                    L_date.Text = "As on " + Convert.ToDateTime(dtp_valuedt.Value).ToString("yyyy-MM-dd")
                                Else
                                    t_opbal.Text = dt8.Rows(0).Item(0).ToString
                                    L_date.Text = "As on " + dt8.Rows(0).Item(1).ToString
                                End If
                            Else
                                ' This exit and the others in this method skip the reset of
                                ' datechanged, so the lookup runs again on the next loss of focus.
                                t_opbal.Text = ""
                                MsgBox("Error in Deleting")
                                Exit Sub
                            End If

                        Else
                            t_opbal.Text = ""
                            Exit Sub
                        End If
                    Else
                        If dt7.Rows(0).Item(0).ToString = "New Entry" Then
                            t_opbal.ReadOnly = False
                            L_date.Text = "As on " + Convert.ToDateTime(dtp_valuedt.Value).ToString("yyyy-MM-dd")
                        Else
                            t_opbal.Text = dt7.Rows(0).Item(0).ToString
                            L_date.Text = "As on " + dt7.Rows(0).Item(1).ToString
                        End If
                    End If
                Else
                    MsgBox("Error in getting balance")
                    Exit Sub
                End If
            Else
                ' With no account chosen, the date is reset. If the date actually changes,
                ' ValueChanged fires, sets datechanged and clears t_opbal. The reset of
                ' datechanged just after it runs last, so the reset itself starts no further
                ' lookup.
                dtp_valuedt.Value = Convert.ToDateTime("01/01/2000")
            End If
            datechanged = False
        End If
    End Sub

    ''' <summary>
    ''' A date change clears the opening balance, which belonged to the previous date, and marks the
    ''' lookup as pending.
    ''' </summary>
    Private Sub dtp_valuedt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtp_valuedt.ValueChanged
        datechanged = True
        t_opbal.Text = ""
    End Sub

    ''' <summary>
    ''' A new account makes the shown balance out of date in the same way.
    ''' </summary>
    Private Sub cmb_acnum_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_acnum.SelectedIndexChanged
        t_opbal.Text = ""
        datechanged = True
    End Sub

    ''' <summary>
    ''' Switches from the bank master panel to the adjustment panel and fills in its account and
    ''' statement date from the daily statement fields. Only Panel8 is removed, so Panel9 stays if
    ''' it was showing.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Panel7.Controls.Remove(Panel8)
        Panel7.Controls.Add(Panel10)
        Panel10.Visible = True
        cmb_acno.Text = cmb_acnum.Text
        ' Copying through Text makes Dtp_std parse the date shown by the other picker.
        Dtp_std.Text = dtp_valuedt.Text
    End Sub


    Private Sub t_opbal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_opbal.TextChanged

    End Sub

    ''' <summary>
    ''' Saves an adjustment for the account, statement date and value date. With a blank account
    ''' nothing happens and no message is shown.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If cmb_acno.Text <> "" Then
            Dim pasi(7) As SqlParameter
            pasi(0) = New SqlParameter("@acnumber", SqlDbType.VarChar, 50)
            pasi(0).Direction = ParameterDirection.Input
            pasi(0).Value = cmb_acno.Text

            pasi(1) = New SqlParameter("@statementdate", SqlDbType.VarChar, 10)
            pasi(1).Direction = ParameterDirection.Input
            pasi(1).Value = Convert.ToDateTime(Dtp_std.Value).ToString("yyyy-MM-dd")

            pasi(2) = New SqlParameter("@valuedate", SqlDbType.VarChar, 10)
            pasi(2).Direction = ParameterDirection.Input
            pasi(2).Value = Convert.ToDateTime(Dtp_vd.Value).ToString("yyyy-MM-dd")

            pasi(3) = New SqlParameter("@feecredits", SqlDbType.Decimal, 18, 2)
            pasi(3).Direction = ParameterDirection.Input
            pasi(3).Value = Val(tfee.Text)

            pasi(4) = New SqlParameter("@othercredits", SqlDbType.Decimal, 18, 2)
            pasi(4).Direction = ParameterDirection.Input
            pasi(4).Value = Val(tother.Text)

            pasi(5) = New SqlParameter("@bankcharges", SqlDbType.Decimal, 18, 2)
            pasi(5).Direction = ParameterDirection.Input
            pasi(5).Value = Val(tbank.Text)

            pasi(6) = New SqlParameter("@transfers", SqlDbType.Decimal, 18, 2)
            pasi(6).Direction = ParameterDirection.Input
            pasi(6).Value = Val(ttrans.Text)

            pasi(7) = New SqlParameter("@flag", SqlDbType.VarChar, 10)
            pasi(7).Direction = ParameterDirection.Input
            pasi(7).Value = ""

            Dim dt9 As New DataTable
            dt9 = enrcheckF("[spf_insertAdjustment]", pasi)

            If dt9.Rows.Count > 0 Then
                ' Unlike Button3_Click, this finds "Already Found" anywhere in the reply, not only
                ' as the whole text.
                If InStr(dt9.Rows(0).Item(0).ToString, "Already Found") > 0 Then
                    Dim result5 As String
                    result5 = InputBox("Adjustment is already available for this Account number and value date. Do you want to Change it? (Yes/No)", "Confirmation to Delete Previous Entry")
                    If UCase(Trim(result5)) = "YES" Then
                        Dim pasj(7) As SqlParameter
                        pasj(0) = New SqlParameter("@acnumber", SqlDbType.VarChar, 50)
                        pasj(0).Direction = ParameterDirection.Input
                        pasj(0).Value = cmb_acno.Text

                        pasj(1) = New SqlParameter("@statementdate", SqlDbType.VarChar, 10)
                        pasj(1).Direction = ParameterDirection.Input
                        pasj(1).Value = Convert.ToDateTime(Dtp_std.Value).ToString("yyyy-MM-dd")

                        pasj(2) = New SqlParameter("@valuedate", SqlDbType.VarChar, 10)
                        pasj(2).Direction = ParameterDirection.Input
                        pasj(2).Value = Convert.ToDateTime(Dtp_vd.Value).ToString("yyyy-MM-dd")

                        pasj(3) = New SqlParameter("@feecredits", SqlDbType.Decimal, 18, 2)
                        pasj(3).Direction = ParameterDirection.Input
                        pasj(3).Value = Val(tfee.Text)

                        pasj(4) = New SqlParameter("@othercredits", SqlDbType.Decimal, 18, 2)
                        pasj(4).Direction = ParameterDirection.Input
                        pasj(4).Value = Val(tother.Text)

                        pasj(5) = New SqlParameter("@bankcharges", SqlDbType.Decimal, 18, 2)
                        pasj(5).Direction = ParameterDirection.Input
                        pasj(5).Value = Val(tbank.Text)

                        pasj(6) = New SqlParameter("@transfers", SqlDbType.Decimal, 18, 2)
                        pasj(6).Direction = ParameterDirection.Input
                        pasj(6).Value = Val(ttrans.Text)

                        pasj(7) = New SqlParameter("@flag", SqlDbType.VarChar, 10)
                        pasj(7).Direction = ParameterDirection.Input
                        ' As with statements, the "Insert" flag lets the procedure overwrite the
                        ' existing adjustment.
                        pasj(7).Value = "Insert"

                        Dim dt10 As New DataTable
                        dt10 = enrcheckF("[spf_insertAdjustment]", pasj)
                        If dt10.Rows.Count > 0 Then
                            ' Only the first 250 characters are searched for FOREIGN, so the
                            ' marker is not found if it appears further into a long message.
                            If InStr(Microsoft.VisualBasic.Left(dt10.Rows(0).Item(0).ToString, 250), "FOREIGN") > 0 Then
                                MsgBox("Invalid Account Number")
                            Else
                                MsgBox(dt10.Rows(0).Item(0).ToString)
                            End If
                        Else
                            MsgBox("Error in Overwrite")
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If

                Else
                    MsgBox(dt9.Rows(0).Item(0).ToString)
                End If

            Else
                MsgBox("Error in insert")
                Exit Sub

            End If

            ' The adjustment panel closes only after a reply has been shown. The paths that end in
            ' Exit Sub (a declined overwrite or an empty reply) leave it open with the user's
            ' figures still in place.
            Panel10.Visible = False
            Panel7.Controls.Remove(Panel10)
        End If


    End Sub

    ''' <summary>
    ''' Uses the same grid setup as Button4_Click, but lists daily statements from spf_viewbankstmt
    ''' instead of the bank master.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Panel7.Controls.Clear()

        Panel8.Visible = False
        Panel9.Visible = False
        Dim dg As New DataGridView
        dg.ScrollBars = ScrollBars.Vertical
        dg.RowHeadersVisible = False
        dg.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        dg.AllowUserToAddRows = False
        dg.AllowUserToDeleteRows = False
        dg.ReadOnly = True
        dg.RowsDefaultCellStyle.BackColor = Color.FromArgb(240, 236, 247)
        dg.AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(240, 247, 209)
        Dim pass2(0) As SqlParameter

        Dim dt2 As New DataTable
        dt2 = enrcheckF("spf_viewbankstmt", pass2)

        dg.DataSource = dt2
        Panel7.Controls.Add(dg)
        dg.Dock = DockStyle.Bottom
    End Sub
End Class
