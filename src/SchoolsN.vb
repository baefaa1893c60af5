' Lets the user pick a school from a grid filled by a database search. On load, city, school-name
' and PIN criteria are read from text boxes on RegNrl and then RegNrlT, ignoring blanks and
' placeholder prompts. They go as three parameters to stored procedure sp_getschoolid through
' sovereign.getsdatap. Proceed copies the chosen row's ID into RegNrlT and tr before closing.
Imports System.Data.SqlClient
Public Class SchoolsN

    Private Sub B_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_close.Click
        Me.Close()
    End Sub

    Private Sub SchoolsN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgschool.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Dim dt As New DataTable
        Dim stext As String = ""
        Dim tim As String = ""
        Dim stext1 As String = ""

        ' A box still showing its prompt text counts as empty, so the prompt is never sent as a
        ' search value.
        If RegNrl.FTSch.Text <> "" And RegNrl.FTSch.Text <> "City to search" Then
            stext = Trim(RegNrl.FTSch.Text)
        End If
        If RegNrl.FTSchN.Text <> "" And RegNrl.FTSchN.Text <> "School name to search" Then
            stext1 = Trim(RegNrl.FTSchN.Text)
        End If
        If Trim(RegNrl.spin.Text) <> "" And RegNrl.spin.Text <> "Pin to search" Then
            tim = Trim(RegNrl.spin.Text)
        End If

        ' RegNrlT is read after RegNrl, so a filled RegNrlT box overrides the RegNrl value; for
        ' example, cities typed in both forms leave only the RegNrlT city in stext.
        If RegNrlT.txtSchCity.Text <> "" And RegNrlT.txtSchCity.Text <> "City to search" Then
            stext = Trim(RegNrlT.txtSchCity.Text)
        End If
        If RegNrlT.txtSchName.Text <> "" And RegNrlT.txtSchName.Text <> "School name to search" Then
            stext1 = Trim(RegNrlT.txtSchName.Text)
        End If
        If Trim(RegNrlT.txtSchPIN.Text) <> "" And RegNrlT.txtSchPIN.Text <> "Pin to search" Then
            tim = Trim(RegNrlT.txtSchPIN.Text)
        End If

        ' Criteria left unset are passed as empty strings, not as DBNull.
        dt = loadschools(stext, tim, stext1)

        dgschool.DataSource = dt
        Label2.Text = "Displaying " & dt.Rows.Count & " rcords."
    End Sub
    Private Function loadschools(ByVal stext As String, ByVal flag As String, ByVal stext1 As String) As DataTable
        Dim cmd As New SqlCommand
        ' The array bound 2 gives three slots, indices 0 to 2, one per procedure parameter.
        Dim sqlParam(2) As SqlParameter
        'city code
        sqlParam(0) = New SqlParameter("@scity", SqlDbType.NVarChar, 150)
        sqlParam(0).Direction = ParameterDirection.Input
        sqlParam(0).Value = stext
        cmd.Parameters.Add(sqlParam(0))

        ' The flag argument carries the PIN text into @spin.
        sqlParam(1) = New SqlParameter("@spin", SqlDbType.NVarChar, 10)
        sqlParam(1).Direction = ParameterDirection.Input
        sqlParam(1).Value = flag
        cmd.Parameters.Add(sqlParam(1))

        sqlParam(2) = New SqlParameter("@school", SqlDbType.NVarChar, 250)
        sqlParam(2).Direction = ParameterDirection.Input
        sqlParam(2).Value = stext1
        cmd.Parameters.Add(sqlParam(2))

        Dim dt As New DataTable
        dt = sovereign.getsdatap("sp_getschoolid", cmd)
        Return dt

    End Function

    Private Function loadschoolzone(ByVal stext As String) As DataTable
        Dim sqlParam(0) As SqlParameter
        sqlParam(0) = New SqlParameter("@spin", SqlDbType.NVarChar, 150)
        sqlParam(0).Direction = ParameterDirection.Input
        sqlParam(0).Value = stext

        Dim dt As New DataTable
        dt = sovereign.getsdatap("sp_getschoolzone", sqlParam)
        Return dt

    End Function
    Private Sub B_Proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Proceed.Click
        Dim row As DataGridViewRow = If(dgschool.SelectedRows.Count = 1, dgschool.SelectedRows.Item(0), If(dgschool.SelectedRows.Count = 0, dgschool.CurrentRow, Nothing))
        If row IsNot Nothing Then
            ' Acts on the one selected row, or on the current cell's row when no row is selected;
            ' otherwise the dialog stays open.
            ' Cells(1) is taken as the school ID, and Val turns non-numeric text into 0.
            RegNrlT.txtSchID.Text = Val(row.Cells(1).Value)
            ' Any exception while setting tr.Text is swallowed, so the dialog still closes after
            ' RegNrlT.txtSchID is filled.
            Try
                tr.Text = Val(row.Cells(1).Value)
            Catch ex As Exception

            End Try
            Me.Close()
        End If
    End Sub
End Class
