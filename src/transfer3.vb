''' <summary>
''' Handles a transfer request for one enrolment, which moves it to another centre, program, batch
''' or fee plan. On load the form shows the current values in disabled combo boxes and copies them
''' into the shared new_* values. Depending on transoption it then enables and fills the combos that
''' may change, using stored procedures called through enrcheck or enrcheck1. The focus and
''' selection handlers copy the chosen text back into the new_* values. Button3 sends the current
''' and new values, the mode, the reason and the user to sp_savetransfer. If a request already
''' exists it offers to deny that one; otherwise it records the new request id and, for the fee
''' options, opens transfer4.
''' </summary>
Public Class transfer3
    Private Sub transfer3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbcentre.Items.Clear()
        cmbprogram.Items.Clear()
        cmbbatch.Items.Clear()
        cmbfeeplan.Items.Clear()
        cmbcentre.Enabled = False
        cmbprogram.Enabled = False
        cmbbatch.Enabled = False
        cmbfeeplan.Enabled = False
        ' The combos were just cleared, so this text is their only content until an option below
        ' fills the lists.
        cmbcentre.Text = current_centre
        cmbprogram.Text = current_program
        cmbbatch.Text = current_batch
        cmbfeeplan.Text = current_feeplan
        ' Only the first two characters of the centre are kept, for example "AB" from a text that
        ' begins "AB". This matches the two-character @scentre and @dcentre sent on save, and the
        ' centre text must have at least two characters.
        new_centre = current_centre.ToString.Substring(0, 2)
        ' Each new value starts equal to the current one, so a field the option does not touch is
        ' submitted unchanged as both source and destination.
        new_program = current_program
        new_batch = current_batch
        new_feeplan = current_feeplan

        If transoption = "Centre" Then

            loadcentres()
            cmbcentre.Enabled = True
        End If
        ' "Fee1" enables both the program and fee plan combos, while "Fee2" enables only the fee
        ' plan.
        If transoption = "Program" Or transoption = "Fee1" Then
            Dim pt As DataTable

            pt = New DataTable
            ' sp_getallprograms takes no parameters; the first column of each returned row becomes
            ' one list item.
            pt = enrcheck1("sp_getallprograms")
            For l As Integer = 0 To pt.Rows.Count - 1
                cmbprogram.Items.Add(pt.Rows(l).Item(0).ToString)
            Next
            cmbprogram.Enabled = True
        End If
        If transoption = "Batch" Then
            Dim bt As DataTable
            Dim parameters(2) As SqlClient.SqlParameter


            parameters(0) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 25)
            parameters(0).Direction = ParameterDirection.Input
            parameters(0).Value = current_centre
            parameters(1) = New SqlClient.SqlParameter("@program", SqlDbType.NVarChar, 20)
            parameters(1).Direction = ParameterDirection.Input
            parameters(1).Value = current_program
            parameters(2) = New SqlClient.SqlParameter("@years", SqlDbType.VarChar, 10)
            parameters(2).Direction = ParameterDirection.Input
            ' @years is the three characters at positions 7 to 9 of the enrolment number, so
            ' current_eno must have at least nine characters.
            parameters(2).Value = current_eno.ToString.Substring(6, 3)

            bt = New DataTable
            bt = enrcheck("sp_getadminbatches", parameters)
            For l As Integer = 0 To bt.Rows.Count - 1
                cmbbatch.Items.Add(bt.Rows(l).Item(0).ToString)
            Next
            cmbbatch.Enabled = True
        End If
        ' The list here is for the current centre and program; under "Fee1" cmbfeeplan_MouseClick
        ' rebuilds it from the new values.
        If transoption = "Fee1" Or transoption = "Fee2" Then
            Dim fee As DataTable
            Dim parameters(1) As SqlClient.SqlParameter


            parameters(0) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 25)
            parameters(0).Direction = ParameterDirection.Input
            parameters(0).Value = current_centre
            parameters(1) = New SqlClient.SqlParameter("@program", SqlDbType.NVarChar, 20)
            parameters(1).Direction = ParameterDirection.Input
            parameters(1).Value = current_program

            fee = New DataTable
            fee = enrcheck("sp_getfeeplanst", parameters)
            For l As Integer = 0 To fee.Rows.Count - 1
                cmbfeeplan.Items.Add(fee.Rows(l).Item(0).ToString)
            Next
            cmbfeeplan.Enabled = True
        End If



    End Sub
    Private Sub loadcentres()
        cmbcentre.Items.Clear()

        Dim parameters(0) As SqlClient.SqlParameter
        Dim centstr() As String

        parameters(0) = New SqlClient.SqlParameter("@userid", SqlDbType.NVarChar, 20)
        parameters(0).Direction = ParameterDirection.Input
        ' The fixed id applies when the option is "Centre". Otherwise the id is the part of
        ' DEFAULTUSER before its first hyphen, or the whole value if there is no hyphen, because
        ' Split returns at least one element.
        If transoption = "Centre" Then
            parameters(0).Value = "14044"
        Else
            centstr = DEFAULTUSER.Split("-")
            If centstr.Length > 0 Then
                parameters(0).Value = centstr(0)
            End If
        End If


        Dim bt As DataTable

        bt = New DataTable
        bt = enrcheck("sp_Egetcentres", parameters)
        For l As Integer = 0 To bt.Rows.Count - 1
            cmbcentre.Items.Add(bt.Rows(l).Item(0).ToString)
        Next

    End Sub

    ''' <summary>
    ''' Returns 0 when sp_getadminbatch yields no rows, 2 when the first cell of the first row
    ''' equals 0, and 1 for any other value.
    ''' </summary>
    Private Function checkabatch(ByVal prog, ByVal centre) As Integer
        Dim bt As DataTable
        checkabatch = 0

        Dim bparameters(1) As SqlClient.SqlParameter
        bparameters(0) = New SqlClient.SqlParameter("@programcode", SqlDbType.NVarChar, 20)
        bparameters(0).Direction = ParameterDirection.Input
        bparameters(0).Value = prog
        bparameters(1) = New SqlClient.SqlParameter("@centrecode", SqlDbType.NVarChar, 20)
        bparameters(1).Direction = ParameterDirection.Input
        bparameters(1).Value = centre
        bt = New DataTable
        bt = enrcheck("sp_getadminbatch", bparameters)
        If bt.Rows.Count > 0 Then
            ' The comparison is late-bound against the cell's Object value, so a DBNull or
            ' non-numeric cell decides the branch at run time.
            If bt.Rows(0).Item(0) = 0 Then
                checkabatch = 2
            Else
                checkabatch = 1
            End If
        End If
    End Function

    Private Sub Panel4_Paint(sender As Object, e As PaintEventArgs) Handles Panel4.Paint

    End Sub

    Private Sub cmbcentre_LostFocus(sender As Object, e As System.EventArgs) Handles cmbcentre.LostFocus
        If transoption = "Centre" Then
            ' Stores the full combo text; Button3_Click later cuts it to two characters.
            new_centre = cmbcentre.Text
        End If
    End Sub
    Private Sub cmbcentre_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbcentre.SelectedIndexChanged
    End Sub

    Private Sub cmbprogram_LostFocus(sender As Object, e As System.EventArgs) Handles cmbprogram.LostFocus
        If transoption = "Program" Or transoption = "Fee1" Then
            ' Only the first four characters of the program text are kept, for example "ABCD" from
            ' "ABCD ...". Program entries must therefore start with a four-character code and be
            ' at least four characters long.
            new_program = cmbprogram.Text.ToString.Substring(0, 4)
        End If
    End Sub

    Private Sub cmbprogram_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbprogram.SelectedIndexChanged

    End Sub
    Private Sub cmbbatch_LostFocus(sender As Object, e As System.EventArgs) Handles cmbbatch.LostFocus
        If transoption = "Batch" Then
            new_batch = cmbbatch.Text
        End If
    End Sub
    Private Sub cmbbatch_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbbatch.SelectedIndexChanged

    End Sub

    Private Sub cmbfeeplan_LostFocus(sender As Object, e As System.EventArgs) Handles cmbfeeplan.LostFocus
        If transoption = "Fee1" Or transoption = "Fee2" Then
            new_feeplan = cmbfeeplan.Text
        End If
    End Sub
    ''' <summary>
    ''' This uses new_centre and new_program rather than the current values. After a program change
    ''' has been committed by the program combo losing focus, clicking here lists the plans for the
    ''' new program.
    ''' </summary>
    Private Sub cmbfeeplan_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles cmbfeeplan.MouseClick
        If transoption = "Fee1" Then
            cmbfeeplan.Items.Clear()
            Dim ft As DataTable

            Dim parameters(1) As SqlClient.SqlParameter

            parameters(0) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 25)
            parameters(0).Direction = ParameterDirection.Input
            parameters(0).Value = new_centre
            parameters(1) = New SqlClient.SqlParameter("@program", SqlDbType.NVarChar, 20)
            parameters(1).Direction = ParameterDirection.Input
            parameters(1).Value = new_program


            ft = New DataTable
            ft = enrcheck("sp_getfeeplanst", parameters)
            For l As Integer = 0 To ft.Rows.Count - 1
                cmbfeeplan.Items.Add(ft.Rows(l).Item(0).ToString)
            Next
            cmbfeeplan.Enabled = True
        End If
    End Sub
    Private Sub cmbfeeplan_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbfeeplan.SelectedIndexChanged
        If transoption = "Fee1" Or transoption = "Fee2" Then
            ' Setting the value on selection as well as on LostFocus registers a pick even if
            ' focus never leaves the combo before saving.
            new_feeplan = cmbfeeplan.Text
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim rt As DataTable

        Dim parameters(11) As SqlClient.SqlParameter
        Dim nstr() As String

        ' Mode and a non-blank reason are required; nothing is sent until both are given.
        If cmbmode.Text = "" Or Trim(treason.Text) = "" Then
            MsgBox("Please select mode / give reason")
            Exit Sub
        End If

        rt = New DataTable

        parameters(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        parameters(0).Direction = ParameterDirection.Input
        parameters(0).Value = current_eno
        parameters(1) = New SqlClient.SqlParameter("@scentre", SqlDbType.NVarChar, 20)
        parameters(1).Direction = ParameterDirection.Input
        parameters(1).Value = current_centre.ToString.Substring(0, 2)
        parameters(2) = New SqlClient.SqlParameter("@dcentre", SqlDbType.VarChar, 10)
        parameters(2).Direction = ParameterDirection.Input
        ' A new centre shorter than two characters would make Substring throw here, before any
        ' call is made.
        parameters(2).Value = new_centre.ToString.Substring(0, 2)
        parameters(3) = New SqlClient.SqlParameter("@sprog", SqlDbType.NVarChar, 20)
        parameters(3).Direction = ParameterDirection.Input
        parameters(3).Value = current_program
        parameters(4) = New SqlClient.SqlParameter("@dprog", SqlDbType.VarChar, 10)
        parameters(4).Direction = ParameterDirection.Input
        parameters(4).Value = new_program
        parameters(5) = New SqlClient.SqlParameter("@sfeeplan", SqlDbType.NVarChar, 500)
        parameters(5).Direction = ParameterDirection.Input
        parameters(5).Value = current_feeplan
        parameters(6) = New SqlClient.SqlParameter("@dfeeplan", SqlDbType.VarChar, 500)
        parameters(6).Direction = ParameterDirection.Input
        parameters(6).Value = new_feeplan
        parameters(7) = New SqlClient.SqlParameter("@sbatch", SqlDbType.NVarChar, 500)
        parameters(7).Direction = ParameterDirection.Input
        parameters(7).Value = current_batch
        parameters(8) = New SqlClient.SqlParameter("@dbatch", SqlDbType.VarChar, 500)
        parameters(8).Direction = ParameterDirection.Input
        parameters(8).Value = new_batch
        parameters(9) = New SqlClient.SqlParameter("@treason", SqlDbType.NVarChar, 200)
        parameters(9).Direction = ParameterDirection.Input
        parameters(9).Value = Trim(treason.Text)

        parameters(10) = New SqlClient.SqlParameter("@tmode", SqlDbType.VarChar, 200)
        parameters(10).Direction = ParameterDirection.Input
        parameters(10).Value = cmbmode.Text


        parameters(11) = New SqlClient.SqlParameter("@rby", SqlDbType.NVarChar, 50)
        parameters(11).Direction = ParameterDirection.Input


        ' @rby is the part of DEFAULTUSER before the first hyphen; the Else branch is reached only
        ' if Split returns an empty array.
        nstr = DEFAULTUSER.Split("-")
        If nstr.Length > 0 Then
            parameters(11).Value = nstr(0)
        Else
            parameters(11).Value = DEFAULTUSER
        End If

        rt = enrcheck("sp_savetransfer", parameters)
        If rt.Rows.Count > 0 Then
            ' sp_savetransfer answers with one value in the first cell. It is either the new
            ' request id or an error text that carries the id of a request already open, and it is
            ' detected by the "Error , Valid" substring.
            If InStr(rt.Rows(0).Item(0).ToString, "Error , Valid") > 0 Then
                Dim answ As String
                answ = InputBox("Request Already found, Do you want to CANCEL the previous request", "Request raise error")
                If UCase(Trim(answ)) = "YES" Then
                    Dim clt As DataTable
                    Dim cparameters(1) As SqlClient.SqlParameter

                    clt = New DataTable

                    cparameters(0) = New SqlClient.SqlParameter("@slno", SqlDbType.NVarChar, 20)
                    cparameters(0).Direction = ParameterDirection.Input
                    ' The existing id is taken by removing the exact message prefix, so a
                    ' different server wording would leave extra text in @slno.
                    cparameters(0).Value = Replace(rt.Rows(0).Item(0).ToString, "Error , Valid request already found with ID.", "")
                    cparameters(1) = New SqlClient.SqlParameter("@fby", SqlDbType.NVarChar, 100)
                    cparameters(1).Direction = ParameterDirection.Input
                    ' The deny call records the full DEFAULTUSER, not the hyphen-split id used for
                    ' @rby.
                    cparameters(1).Value = DEFAULTUSER
                    Try
                        rt = enrcheck("sp_transferdeny", cparameters)
                        MsgBox("Denied")
                    Catch ex As Exception
                        MsgBox("Error in update")
                    End Try
                Else
                    MsgBox("Quit without saving.")
                End If
                ' Both answers leave without saving the new request, so after a denial the user
                ' must press the button again to submit.
                Exit Sub
            End If
            MsgBox("Request Saved with Tranfer request id " & rt.Rows(0).Item(0).ToString)
            ' The new id is kept in the shared transrequest after the confirmation message shows
            ' it.
            transrequest = rt.Rows(0).Item(0).ToString
            clearpanel12()

            If transoption = "Fee1" Or transoption = "Fee2" Then
                Dim page As New transfer4

                ' A Form must have TopLevel set to False before it can be added to another
                ' control's Controls collection. Here it fills Eform1's right split panel.
                page.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(page)

                page.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                page.Dock = DockStyle.Fill
                page.Show()
            End If
        End If
    End Sub
End Class
