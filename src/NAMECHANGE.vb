''' <summary>
''' Records a name change for a registration number. Proceed looks up the current first, middle and
''' last names through sp_getregname, shows them in the labels and remembers which number was looked
''' up. Submit sends the old names from those labels, the new names from the text boxes, and the
''' default centre and user to sp_insertnamechange, then shows the first returned cell. The shared
''' ncway flag decides whether a submit closes the form: with "1" it closes, the flag becomes "2"
''' and the B2 and B1 enabled states are swapped.
''' </summary>
Public Class NameChange
    ''' <summary>
    ''' Shared by every instance of the form and declared without a type; it is compared with the
    ''' string "1", so once it is set to "2" later submits leave the form open.
    ''' </summary>
    Public Shared ncway
    ''' <summary>
    ''' Holds the trimmed number of the last successful lookup, or "" when there is none. Submit
    ''' compares it with the current text box value.
    ''' </summary>
    Private lookedupregno As String = ""
    Private Sub NameChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click

        ' Only a trimmed number of exactly 19 characters is looked up. Any other length does
        ' nothing and shows no message, leaving the labels and lookedupregno as they were.
        If Trim(t_regno.Text).Length = 19 Then
            Dim params(0) As SqlClient.SqlParameter
            params(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)

            params(0).Direction = ParameterDirection.Input
            params(0).Value = Trim(t_regno.Text)

            Dim dtcheck As New DataTable
            ' Row 0, columns 0 to 2 of the result are read as the first, middle and last name.
            dtcheck = enrcheck("sp_getregname", params)
            If dtcheck.Rows.Count > 0 Then
                Lfirstname.Text = dtcheck.Rows(0)(0).ToString
                Lmidname.Text = dtcheck.Rows(0)(1).ToString
                Llastname.Text = dtcheck.Rows(0)(2).ToString
                lookedupregno = Trim(t_regno.Text)
            Else
                ' Cleared so that an earlier successful lookup cannot let a different number
                ' through at submit.
                lookedupregno = ""
                MsgBox("Details not found", MsgBoxStyle.OkOnly)

            End If

        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' At least one new name box must be non-empty. Any that are empty are sent as empty
        ' strings.
        If Tfirstname.Text <> "" Or Tmidname.Text <> "" Or Tlastname.Text <> "" Then
            ' The registration screen (escreen1) fills the number and names itself and locks the number
            ' and Proceed, so only a number typed here must have been looked up.
            If B_proceed.Enabled And (lookedupregno = "" Or Trim(t_regno.Text) <> lookedupregno) Then
                MsgBox("Please click Proceed for this number first", MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' Nine parameters, indexes 0 to 8. The old names come from the labels, meaning
            ' whatever Proceed last displayed.
            Dim params(8) As SqlClient.SqlParameter
            params(0) = New SqlClient.SqlParameter("@centre", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = DEFAULTRCCODE


            params(1) = New SqlClient.SqlParameter("@ruser", SqlDbType.VarChar, 30)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = DEFAULTUSER


            params(2) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 30)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = Trim(t_regno.Text)

            params(3) = New SqlClient.SqlParameter("@oname1", SqlDbType.VarChar, 50)
            params(3).Direction = ParameterDirection.Input
            params(3).Value = Lfirstname.Text
            params(4) = New SqlClient.SqlParameter("@oname2", SqlDbType.VarChar, 50)
            params(4).Direction = ParameterDirection.Input
            params(4).Value = Lmidname.Text
            params(5) = New SqlClient.SqlParameter("@oname3", SqlDbType.VarChar, 50)
            params(5).Direction = ParameterDirection.Input
            params(5).Value = Llastname.Text

            params(6) = New SqlClient.SqlParameter("@nname1", SqlDbType.VarChar, 50)
            params(6).Direction = ParameterDirection.Input
            params(6).Value = Tfirstname.Text
            params(7) = New SqlClient.SqlParameter("@nname2", SqlDbType.VarChar, 50)
            params(7).Direction = ParameterDirection.Input
            params(7).Value = Tmidname.Text
            params(8) = New SqlClient.SqlParameter("@nname3", SqlDbType.VarChar, 50)
            params(8).Direction = ParameterDirection.Input
            params(8).Value = Tlastname.Text

            Dim dtcheck As New DataTable
            dtcheck = enrcheck("sp_insertnamechange", params)

            ' With no rows nothing is shown. InStr returns 0 when the text is absent, so a first
            ' cell containing "Error" or "ID" is shown as it stands. Any other value is treated as
            ' the request ID. For example, "12345" produces "Sucessfully Submitted. Please note
            ' down the request ID 12345".
            If dtcheck.Rows.Count > 0 Then
                If InStr(dtcheck.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dtcheck.Rows(0)(0).ToString)
                    ' This same ncway check is repeated in all three branches. Only "1" closes the
                    ' form and switches the flag and buttons; any other value leaves the form open
                    ' for another attempt.
                    If ncway = "1" Then
                        Me.Close()
                        ncway = "2"
                        B2.Enabled = True
                        B1.Enabled = False
                    Else

                        Exit Sub
                    End If

                Else
                    If InStr(dtcheck.Rows(0)(0).ToString, "ID") > 0 Then
                        MsgBox(dtcheck.Rows(0)(0).ToString)
                        If ncway = "1" Then
                            Me.Close()
                            ncway = "2"
                            B2.Enabled = True
                            B1.Enabled = False
                        Else

                            Exit Sub
                        End If


                    Else

                        MsgBox("Sucessfully Submitted. Please note down the request ID " + dtcheck.Rows(0)(0).ToString)
                        If ncway = "1" Then
                            Me.Close()
                            ncway = "2"
                            B2.Enabled = True
                            B1.Enabled = False
                        Else

                            Exit Sub
                        End If
                    End If
                End If

            End If
        End If
    End Sub
End Class
