''' <summary>
''' Registers a member in two stored-procedure steps: the proceed click checks the passcode and fee
''' through enrcheck2, and only when that reply reports completion does it take a registration
''' number from it and record it through enrcheck4 with DEFAULTUSER and DEFAULTRCCODE. The number
''' appears in tregno on success; other outcomes go to a message box or show "Error". The second
''' button just closes the form.
''' </summary>
Public Class mreg

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Dim param(1) As SqlClient.SqlParameter
        param(0) = New SqlClient.SqlParameter("@passcode", SqlDbType.VarChar, 20)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = Trim(tpc.Text)

        param(1) = New SqlClient.SqlParameter("@Amount", SqlDbType.Int)
        param(1).Direction = ParameterDirection.Input
        ' Val reads only the leading numeric part of the fee text, so "150 paid" gives 150 and
        ' non-numeric text gives 0.
        param(1).Value = Val(Trim(tfee.Text))

        Dim ds As New DataTable
        ds = enrcheck2("Mreg_Sovereigncash", param)
        If ds.Rows.Count > 0 Then
            ' The first cell of the first row carries the whole outcome; any reply without
            ' "Completed" is shown to the user unchanged.
            If InStr(ds.Rows(0).Item(0).ToString, "Completed") > 0 Then
                Dim regno As String
                ' The registration number is taken as the reply's last 19 characters, e.g.
                ' "Completed " followed by a 19-character number yields just that number.
                regno = ds.Rows(0).Item(0).ToString.Substring(Len(ds.Rows(0).Item(0).ToString) - 19)
                ' A trimmed length under 19 means the tail held spaces, so the insert is skipped.
                If Len(Trim(regno)) = 19 Then
                Else
                    MsgBox("Regno length Error")
                    Exit Sub
                End If
                Dim param1(4) As SqlClient.SqlParameter
                param1(0) = New SqlClient.SqlParameter("@passcode", SqlDbType.VarChar, 20)
                param1(0).Direction = ParameterDirection.Input
                param1(0).Value = Trim(tpc.Text)

                param1(1) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 20)
                param1(1).Direction = ParameterDirection.Input
                param1(1).Value = Trim(regno)

                param1(2) = New SqlClient.SqlParameter("@amountc", SqlDbType.Int)
                param1(2).Direction = ParameterDirection.Input
                param1(2).Value = Val(Trim(tfee.Text))

                param1(3) = New SqlClient.SqlParameter("@regby", SqlDbType.VarChar, 20)
                param1(3).Direction = ParameterDirection.Input
                param1(3).Value = DEFAULTUSER

                param1(4) = New SqlClient.SqlParameter("@regcentre", SqlDbType.VarChar, 20)
                param1(4).Direction = ParameterDirection.Input
                param1(4).Value = DEFAULTRCCODE
                Dim Dsub1 As New DataTable
                Dsub1 = enrcheck4("sp_insertmreg", param1)
                ' If the insert returns no rows, tregno is left unchanged.
                If Dsub1.Rows.Count > 0 Then
                    If InStr(Dsub1.Rows(0).Item(0).ToString, "Success") > 0 Then
                        tregno.Text = regno
                    Else
                        tregno.Text = "Error"
                    End If
                End If
            Else
                MsgBox(ds.Rows(0).Item(0).ToString)
            End If
        Else
            MsgBox("No record found")

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
