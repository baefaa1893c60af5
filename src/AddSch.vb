' Adds a school record from a dialog of text boxes and combo boxes by calling stored procedures
' through enrcheck4, which takes a procedure name and a SqlParameter array and returns a
' DataTable. Before inserting, OK runs sp_checkschool with the space-stripped name and the PIN,
' and stops if any row comes back. Leaving the name box runs the same check only to warn. Leaving
' the PIN box fills the city combo from sp_gettaluks, so the PIN is normally entered before a city
' is picked.
Imports System.Data.SqlClient

Public Class AddSch

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A blank or whitespace-only name skips both the check and the insert and falls through to
        ' Me.Close, so the dialog closes without saving.
        If Trim(tname.Text) <> "" Then
            Dim ssqlparam2(1) As System.Data.SqlClient.SqlParameter
            ssqlparam2(0) = New System.Data.SqlClient.SqlParameter("@sch", System.Data.SqlDbType.NVarChar, 500)
            ssqlparam2(0).Direction = Data.ParameterDirection.Input
            ' The name is compared with all spaces removed, e.g. "St Mary School" is sent as
            ' "StMarySchool", while the insert below stores the name as typed.
            ssqlparam2(0).Value = Replace(tname.Text, " ", "")
            ssqlparam2(1) = New System.Data.SqlClient.SqlParameter("@pin", System.Data.SqlDbType.NVarChar, 50)
            ssqlparam2(1).Direction = Data.ParameterDirection.Input
            ' The PIN loses its spaces and has single quotes doubled, e.g. "560 001" becomes
            ' "560001".
            ssqlparam2(1).Value = Replace(Replace(spin.Text, " ", ""), "'", "''")
            Dim sdt2 As New DataTable
            sdt2 = enrcheck4("sp_checkschool", ssqlparam2)
            ' Any returned row counts as a duplicate, and the dialog stays open so the user can
            ' edit the fields.
            If sdt2.Rows.Count > 0 Then
                MsgBox("This school name already found")
                Exit Sub
            End If

            Dim ssqlparam1(8) As System.Data.SqlClient.SqlParameter
            ssqlparam1(0) = New System.Data.SqlClient.SqlParameter("@sch", System.Data.SqlDbType.NVarChar, 500)
            ssqlparam1(0).Direction = Data.ParameterDirection.Input
            ssqlparam1(0).Value = tname.Text
            ssqlparam1(1) = New System.Data.SqlClient.SqlParameter("@add", System.Data.SqlDbType.VarChar, 500)
            ssqlparam1(1).Direction = Data.ParameterDirection.Input
            ' Each optional field is sent as DBNull only when its box is exactly empty. Otherwise
            ' the text is sent, trimmed for country, PIN, prince and phone.
            If taddress.Text = "" Then ssqlparam1(1).Value = DBNull.Value Else ssqlparam1(1).Value = taddress.Text.ToString

            ssqlparam1(2) = New System.Data.SqlClient.SqlParameter("@city", System.Data.SqlDbType.NVarChar, 100)
            ssqlparam1(2).Direction = Data.ParameterDirection.Input
            If cmbcity.Text = "" Then ssqlparam1(2).Value = DBNull.Value Else ssqlparam1(2).Value = cmbcity.Text
            ssqlparam1(3) = New System.Data.SqlClient.SqlParameter("@state", System.Data.SqlDbType.NVarChar, 100)
            ssqlparam1(3).Direction = Data.ParameterDirection.Input
            If cmbstate.Text = "" Then ssqlparam1(3).Value = DBNull.Value Else ssqlparam1(3).Value = cmbstate.Text
            ssqlparam1(4) = New System.Data.SqlClient.SqlParameter("@country", System.Data.SqlDbType.NVarChar, 500)
            ssqlparam1(4).Direction = Data.ParameterDirection.Input
            If tcountry.Text = "" Then ssqlparam1(4).Value = DBNull.Value Else ssqlparam1(4).Value = Trim(tcountry.Text)
            ssqlparam1(5) = New System.Data.SqlClient.SqlParameter("@pin", System.Data.SqlDbType.NVarChar, 10)
            ssqlparam1(5).Direction = Data.ParameterDirection.Input
            If spin.Text = "" Then ssqlparam1(5).Value = DBNull.Value Else ssqlparam1(5).Value = Trim(spin.Text)
            ssqlparam1(6) = New System.Data.SqlClient.SqlParameter("@prince", System.Data.SqlDbType.NVarChar, 200)
            ssqlparam1(6).Direction = Data.ParameterDirection.Input
            If tprince.Text = "" Then ssqlparam1(6).Value = DBNull.Value Else ssqlparam1(6).Value = Trim(tprince.Text)
            ssqlparam1(7) = New System.Data.SqlClient.SqlParameter("@phone", System.Data.SqlDbType.NVarChar, 20)
            ssqlparam1(7).Direction = Data.ParameterDirection.Input
            If tphone.Text = "" Then ssqlparam1(7).Value = DBNull.Value Else ssqlparam1(7).Value = Trim(tphone.Text)
            ssqlparam1(8) = New System.Data.SqlClient.SqlParameter("@board", System.Data.SqlDbType.NVarChar, 50)
            ssqlparam1(8).Direction = Data.ParameterDirection.Input
            If cmbbrd.Text = "" Then ssqlparam1(8).Value = DBNull.Value Else ssqlparam1(8).Value = cmbbrd.Text
            Dim sdt1 As New DataTable
            sdt1 = enrcheck4("sp_insertschool", ssqlparam1)
            ' An empty result table shows neither message, and the dialog still closes below.
            If sdt1.Rows.Count > 0 Then
                ' The first cell of the first row decides the outcome: 0 reports failure and keeps
                ' the dialog open, and any other value is shown as the new school's ID.
                If sdt1.Rows(0)(0) = 0 Then
                    MsgBox("Error in Insert")
                    Exit Sub
                Else
                    MsgBox("School Added with ID " + sdt1.Rows(0)(0).ToString)
                End If
            End If
        End If

        ' This is reached after a successful insert or a blank name. DialogResult is not set here,
        ' unlike in Cancel.
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Setting DialogResult to Cancel lets a caller using ShowDialog tell a cancel apart.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
   
    Private Sub spin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spin.LostFocus
        ' Only exactly six characters that parse as a number pass, e.g. "560001". Input such as
        ' "56000" or an empty box shows the message every time focus leaves.
        If IsNumeric(spin.Text) And Len(spin.Text) = 6 Then
            Dim ssqlparam2(0) As System.Data.SqlClient.SqlParameter
            ssqlparam2(0) = New System.Data.SqlClient.SqlParameter("@pin", System.Data.SqlDbType.NVarChar, 15)
            ssqlparam2(0).Direction = Data.ParameterDirection.Input
            ssqlparam2(0).Value = spin.Text
            Dim sdt As New DataTable
            sdt = enrcheck4("sp_gettaluks", ssqlparam2)
            Dim s As String, i As Int16
            ' The list is cleared before reloading, so it holds only the first-column values
            ' returned for the current PIN, one entry per row.
            cmbcity.Items.Clear()
            For i = 0 To sdt.Rows.Count - 1
                s = sdt.Rows(i)(0).ToString
                cmbcity.Items.Add(s)
            Next
        Else
            MsgBox("Please enter PIN as 6 digit number")
        End If
    End Sub

    Private Sub spin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spin.TextChanged

    End Sub

    Private Sub TextBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tname.LostFocus
        If Trim(tname.Text) <> "" Then

            ' The condition is constant, so the check runs whenever the name is non-blank, using
            ' the same space-stripped name and PIN as OK.
            If 1 = 1 Then
                Dim ssqlparam2(1) As System.Data.SqlClient.SqlParameter
                ssqlparam2(0) = New System.Data.SqlClient.SqlParameter("@sch", System.Data.SqlDbType.NVarChar, 500)
                ssqlparam2(0).Direction = Data.ParameterDirection.Input
                ssqlparam2(0).Value = Replace(tname.Text, " ", "")
                ssqlparam2(1) = New System.Data.SqlClient.SqlParameter("@pin", System.Data.SqlDbType.NVarChar, 50)
                ssqlparam2(1).Direction = Data.ParameterDirection.Input
                ssqlparam2(1).Value = Replace(Replace(spin.Text, " ", ""), "'", "''")
                Dim sdt2 As New DataTable
                sdt2 = enrcheck4("sp_checkschool", ssqlparam2)
                ' This only warns and keeps the name. OK repeats the check before inserting.
                If sdt2.Rows.Count > 0 Then MsgBox("This school name already found")
            End If
        End If
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tname.TextChanged

    End Sub
End Class
