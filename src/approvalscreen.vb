' Runs the screen where a staff member approves or denies one enrollment fee request, using the
' shared current_regno, current_req_id and enrapp1 values. On load it fills four summary labels, a
' scholarship label and the dgschol grid from stored procedures, taking one of two paths picked by
' enrapp1.feeon. Approve checks payments, needs every checkbox ticked and a remark, then calls
' either sp_onlineapprove or sp_updatefeecalct1. Deny asks only for a reason and calls
' sp_updatefeecalct. Both buttons then rebuild Eform1's split panels with new enrapp and enrapp1
' forms, and the non-feeon status update needs Load to have set current_req_id first.
Imports System.Data.SqlClient
Public Class approvalscreen

    ''' <summary>
    ''' Approval runs as a chain of gates, and each gate exits the handler with a message box.
    ''' Payments must verify, every checkbox must be ticked and a remark must be given before any
    ''' update runs.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@regno", SqlDbType.VarChar, 50)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = current_regno
        Dim dtx As New DataTable
        dtx = enrcheck("sp_checkpayments", params)
        If dtx.Rows.Count > 0 Then
            ' InStr returns the 1-based position of "Error" in the first cell, or 0 if it is
            ' absent. A first cell of "Error finding rows" gives 1 and stops here. Any text
            ' without that word passes, and an empty result table fails through the Else branch.
            If InStr(dtx.Rows(0).Item(0).ToString, "Error") > 0 Then MsgBox("Error in finding Payments. Please DENY this request and redo feecalculation sheet.") : Exit Sub
        Else
            MsgBox("Error in verifying Payments.")
            Exit Sub
        End If

        ' All nine confirmation boxes must be ticked. A single unticked box stops the approval.
        If cbay.Checked = False Or cbsc.Checked = False Or cbprg.Checked = False Or cbfp.Checked = False _
           Or cbschol.Checked = False Or cbins.Checked = False Or cbcts.Checked = False Or cbfull.Checked = False Or cbid.Checked = False Then
            MsgBox("Please check all the informations to proceed.")
            Exit Sub
        End If

        Dim reason As String = ""
        ' InputBox returns an empty string when Cancel is pressed, so Cancel, a blank remark and a
        ' whitespace-only remark all end the approval with no update.
        reason = InputBox("Please enter remark for Approval.", "Approve Request")
        If Trim(reason) = "" Then Exit Sub

        ' In online-fee mode, approval is keyed by registration number and sheet, and the user and
        ' centre come from DEFAULTUSER and DEFAULTRCCODE.
        If enrapp1.feeon = 1 Then
            Dim param1(4) As SqlParameter

            param1(0) = New SqlParameter("@regno", SqlDbType.VarChar, 50)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = current_regno

            param1(1) = New SqlParameter("@sheetno", SqlDbType.Int)
            param1(1).Direction = ParameterDirection.Input
            param1(1).Value = enrapp1.sheet

            param1(2) = New SqlParameter("@user", SqlDbType.VarChar, 50)
            param1(2).Direction = ParameterDirection.Input
            param1(2).Value = DEFAULTUSER

            param1(3) = New SqlParameter("@remark", SqlDbType.VarChar, 500)
            param1(3).Direction = ParameterDirection.Input
            param1(3).Value = reason

            param1(4) = New SqlParameter("@centre", SqlDbType.VarChar, 50)
            param1(4).Direction = ParameterDirection.Input
            param1(4).Value = DEFAULTRCCODE

            Dim dtbl1 As DataTable
            dtbl1 = New DataTable
            dtbl1 = enrcheck("sp_onlineapprove", param1)
            ' If sp_onlineapprove returns no rows, neither the error check nor the GoTo runs.
            ' Control then falls through to the request-id status update below.
            If dtbl1.Rows.Count > 0 Then
                If InStr(dtbl1.Rows(0).Item(0).ToString, "Error:") > 0 Then MsgBox("Error in updating onlineapprove query " + dtbl1.Rows(0).Item(0).ToString) : Exit Sub
                MsgBox("Success")
                ' Success here skips the status update below and goes on to rebuild the host panels.
                GoTo refreshpanels
            End If
        End If


        ' This status update is keyed by current_req_id, which Load sets from column 10 of
        ' getdet's result on the non-feeon path.
        Dim param2(1) As SqlParameter

        param2(0) = New SqlParameter("@slno", SqlDbType.BigInt)
        param2(0).Direction = ParameterDirection.Input
        param2(0).Value = current_req_id

        param2(1) = New SqlParameter("@reason", SqlDbType.VarChar, 1000)
        param2(1).Direction = ParameterDirection.Input
        param2(1).Value = reason

        Dim dtbl As DataTable
        dtbl = New DataTable
        dtbl = enrcheck("sp_updatefeecalct1", param2)
        ' Failure is recognised when no row comes back or the first value is empty or exactly "Error".
        If dtbl.Rows.Count = 0 OrElse dtbl.Rows(0).Item(0).ToString = "" OrElse dtbl.Rows(0).Item(0).ToString = "Error" Then
            MsgBox("Error in updating the status")
            Exit Sub
        End If
' Both successful approval paths join here and rebuild the host screen the same way.
refreshpanels:
        ' These run before the new child forms are added to Eform1's split panels.
        clearpanel11()
        clearpanel12()
        clearpanel21()
        clearpanel22()

        current_screen = "Approval"
        With Eform1
            Dim screens As Screen() = Screen.AllScreens
            ' Only the first entry of Screen.AllScreens sets the layout. On a 1920-pixel-wide
            ' screen, Panel7 becomes 1920 wide and the splitter sits at 1920 * 4 / 5 = 1536.
            Dim ht As Integer = screens(0).Bounds.Height
            Dim wd As Integer = screens(0).Bounds.Width
            .Panel7.Width = wd
            .SplitContainer1.SplitterDistance = CInt(wd * 4 / 5)
        End With

        ' TopLevel must be False before the form is added to a control collection, because Windows
        ' Forms rejects adding a top-level form as a child control.
        Dim enrapp As enrapp = New enrapp With {
                   .TopLevel = False
                    }
        Eform1.SplitContainer1.Panel1.Controls.Add(enrapp)
        enrapp.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        enrapp.Dock = DockStyle.Fill
        Eform1.ltitle.Text = "Enrollment Approval Screen"

        Dim enrapp2 As enrapp1 = New enrapp1 With {
           .TopLevel = False
            }
        Eform1.SplitContainer1.Panel2.Controls.Add(enrapp2)
        enrapp2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        enrapp2.Dock = DockStyle.Fill
        ' An exception thrown by either Show is caught and discarded, so the success message below
        ' still appears.
        Try
            enrapp.Show()
            enrapp2.Show()
        Catch ex As Exception

        End Try
        MsgBox("Request Approved.")


    End Sub

    Private Sub approvalscreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The sizes come from Eform1's SplitContainer2.Panel2, so this form relies on Eform1
        ' already being laid out when it loads.
        Dim ht As Integer = Eform1.SplitContainer2.Panel2.Height
        Dim wd As Integer = Eform1.SplitContainer2.Panel2.Width
        Dim cl As Color = Color.Gainsboro
        Dim cl1 As Color = Color.FromArgb(206, 0, 0)

        ' Panel1 and Panel3 become 5-pixel vertical strips and Panel2 and Panel4 become 5-pixel
        ' horizontal strips, all in Gainsboro.
        Panel1.Size = New Size(5, ht)
        Panel1.BackColor = cl
        Panel2.Size = New Size(wd, 5)
        Panel2.BackColor = cl
        Panel3.Size = New Size(5, ht)
        Panel3.BackColor = cl
        Panel4.Size = New Size(wd, 5)
        Panel4.BackColor = cl

        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)

        ' Without online fees, the data comes from getdet and getpay by registration number, and
        ' current_req_id is set here for the later status update.
        If enrapp1.feeon = False Then
            Dim dtbl As DataTable
            dtbl = New DataTable
            dtbl = getdet(current_regno)
            If dtbl.Rows.Count > 0 Then
                ' Columns 3 and 4 hold the offered scholarship. Both branches then append the
                ' applied scholarship line from sp_getscholline, and only the Offered text
                ' differs.
                If dtbl.Rows(0).Item(3).ToString <> "" Then
                    Lschol.Text = "Offered :" + dtbl.Rows(0).Item(3).ToString + " - " + dtbl.Rows(0).Item(4).ToString
                    'get applied scholarship
                    Dim param As SqlParameter() = New SqlParameter(0) {}
                    param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = current_regno
                    Dim dtbl2 As DataTable
                    dtbl2 = New DataTable
                    dtbl2 = enrcheck("sp_getscholline", param)
                    If dtbl2.Rows.Count > 0 Then
                        Lschol.Text = Lschol.Text + "Applied :" + dtbl2.Rows(0).Item(0).ToString
                    End If
                Else
                    Lschol.Text = "Offered : Not Available"
                    Dim param As SqlParameter() = New SqlParameter(0) {}
                    param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                    param(0).Direction = ParameterDirection.Input
                    param(0).Value = current_regno
                    Dim dtbl2 As DataTable
                    dtbl2 = New DataTable
                    dtbl2 = enrcheck("sp_getscholline", param)
                    If dtbl2.Rows.Count > 0 Then
                        Lschol.Text = Lschol.Text + "Applied :" + dtbl2.Rows(0).Item(0).ToString
                    End If
                End If
                ' Columns 6 to 9 fill the four summary labels. CInt on column 10 needs that value
                ' to be numeric text, or the conversion throws.
                Lay.Text = dtbl.Rows(0).Item(6).ToString
                Lsc.Text = dtbl.Rows(0).Item(7).ToString
                Lprg.Text = dtbl.Rows(0).Item(8).ToString
                Lfp.Text = dtbl.Rows(0).Item(9).ToString
                current_req_id = CInt(dtbl.Rows(0).Item(10).ToString)
            Else
                ' Leaving here skips the grid and total, so Label2 keeps its designer text.
                MsgBox("Details Not Available")
                Exit Sub
            End If


            Dim dtbl1 As New DataTable
            dtbl1 = getpay(current_regno)
            If dtbl1.Rows.Count > 0 Then
                ' A result with one column or none is read as an error, not payment data.
                If dtbl1.Columns.Count <= 1 Then MsgBox("Error in getting data.") : Exit Sub
                dgschol.AlternatingRowsDefaultCellStyle = New DataGridViewCellStyle
                dgschol.ReadOnly = True
                dgschol.DataSource = dtbl1
                dgschol.Refresh()
            End If
        Else
            ' In online-fee mode the registration number and sheet are both trimmed and sent as
            ' VarChar. current_req_id is not touched on this path.
            Dim params(1) As SqlParameter
            params(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = Trim(current_regno)
            params(1) = New SqlParameter("@sheetno", SqlDbType.VarChar, 25)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = Trim(enrapp1.sheet)
            Dim dtbl1 As New DataTable
            dtbl1 = enrcheck("sp_getonlinefeecalc1", params)
            If dtbl1.Rows.Count > 0 Then
                Lay.Text = dtbl1.Rows(0).Item(0).ToString
                Lsc.Text = dtbl1.Rows(0).Item(1).ToString
                Lprg.Text = dtbl1.Rows(0).Item(2).ToString
                Lfp.Text = dtbl1.Rows(0).Item(3).ToString
                Lschol.Text = ""

                Dim params1(1) As SqlParameter
                params1(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
                params1(0).Direction = ParameterDirection.Input
                params1(0).Value = Trim(current_regno)
                params1(1) = New SqlParameter("@sheetno", SqlDbType.VarChar, 25)
                params1(1).Direction = ParameterDirection.Input
                params1(1).Value = Trim(enrapp1.sheet)
                ' The old grid source is cleared first, so when sp_getapprovalaccounto returns no
                ' rows the grid shows nothing instead of earlier data.
                dgschol.DataSource = Nothing
                Dim dtbl3 As New DataTable
                dtbl3 = enrcheck("sp_getapprovalaccounto", params1)
                If dtbl3.Rows.Count > 0 Then
                    dgschol.DataSource = dtbl3
                End If
            End If
        End If
        Dim i As Double = 0
        Dim j As Integer = 0
        ' Column 5 must exist whenever the grid has rows. Val reads the leading number and gives 0
        ' for blank text. The sum is kept as Double, so 1000 + 250.5 gives 1250.5.
        ' An empty grid gives a total of 0.
        For j = 0 To dgschol.RowCount - 1
            i = i + Val(dgschol.Item(5, j).Value.ToString)
        Next
        ' A Double prints without decimals when it is whole, so a total of 1250 shows as "1250"
        ' and 1250.5 shows as "1250.5".
        Label2.Text = "Total amount collected is " + i.ToString


    End Sub

    ''' <summary>
    ''' Fetches the payment rows for the grid on the non-feeon path from sp_getapprovalaccount,
    ''' keyed by registration number.
    ''' </summary>
    Function getpay(ByVal uname As Object) As DataTable
        Dim params As SqlParameter() = New SqlParameter(0) {}
        params(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = uname
        Dim dtbl As DataTable
        dtbl = New DataTable
        dtbl = enrcheck("sp_getapprovalaccount", params)
        Return dtbl
    End Function


    ''' <summary>
    ''' Fetches the request details row from sp_getschol4. Load reads columns 3, 4 and 6 to 10 from
    ''' its first row.
    ''' </summary>
    Function getdet(ByVal uname As Object) As DataTable
        Dim params As SqlParameter() = New SqlParameter(0) {}
        params(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = uname
        Dim dtbl As DataTable
        dtbl = New DataTable
        dtbl = enrcheck("sp_getschol4", params)
        Return dtbl
    End Function

    ''' <summary>
    ''' Denial skips the payment check and the checkboxes. It needs only a non-blank reason, and
    ''' Cancel counts as blank.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim reason As String = ""
        reason = InputBox("Please enter reason for denial.", "Denial Request")
        If Trim(reason) = "" Then Exit Sub
        Dim param As SqlParameter() = New SqlParameter(1) {}

        param(0) = New SqlParameter("@slno", SqlDbType.BigInt)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = current_req_id

        param(1) = New SqlParameter("@reason", SqlDbType.VarChar, 1000)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = reason

        Dim dtbl As DataTable
        dtbl = New DataTable
        ' Denial always updates by current_req_id through sp_updatefeecalct, whatever
        ' enrapp1.feeon is set to.
        dtbl = enrcheck("sp_updatefeecalct", param)
        ' The same failure test as the approval status update: no rows, or a first value that is
        ' empty or exactly "Error".
        If dtbl.Rows.Count = 0 OrElse dtbl.Rows(0).Item(0).ToString = "" OrElse dtbl.Rows(0).Item(0).ToString = "Error" Then
            MsgBox("Error in updating the status")
            Exit Sub
        End If
        clearpanel11()
        clearpanel12()
        clearpanel21()
        clearpanel22()

        current_screen = "Approval"
        With Eform1
            Dim screens As Screen() = Screen.AllScreens
            Dim ht As Integer = screens(0).Bounds.Height
            Dim wd As Integer = screens(0).Bounds.Width
            .Panel7.Width = wd
            .SplitContainer1.SplitterDistance = CInt(wd * 4 / 5)
        End With

        Dim enrapp As enrapp = New enrapp With {
                   .TopLevel = False
                    }
        Eform1.SplitContainer1.Panel1.Controls.Add(enrapp)
        enrapp.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        enrapp.Dock = DockStyle.Fill
        Eform1.ltitle.Text = "Enrollment Approval Screen"

        Dim enrapp2 As enrapp1 = New enrapp1 With {
           .TopLevel = False
            }
        Eform1.SplitContainer1.Panel2.Controls.Add(enrapp2)
        enrapp2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        enrapp2.Dock = DockStyle.Fill
        Try
            enrapp.Show()
            enrapp2.Show()
        Catch ex As Exception

        End Try
        MsgBox("Request Denied.")

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
