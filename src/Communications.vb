' Looks up the communications stored for one mobile number through sp_getcommunications and shows
' them read-only in dgresult, with a record count in lstat. A result whose first cell contains
' "Error" is shown as a message instead of the grid.
Imports System.Data.SqlClient

''' <summary>
''' Communications sent to a mobile number: the SMS delivery records imported through "SMS Delivery
''' Status", newest first.
''' </summary>
Public Class Communications

    Private Sub B_proceed_Click(sender As Object, e As EventArgs) Handles B_proceed.Click
        ' The status and the grid are reset before anything else, so a blank, empty or failed
        ' search never leaves the previous number's rows on view.
        lstat.Text = "."
        dgresult.DataSource = Nothing
        If Trim(t_search.Text) = "" Then
            MsgBox("Please enter the Mobile No")
            Exit Sub
        End If
        Dim param(0) As SqlParameter
        param(0) = New SqlParameter("@MobNo", SqlDbType.VarChar, 12)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = Trim(t_search.Text)
        Dim dt As DataTable = enrcheck("sp_getcommunications", param)
        If dt.Rows.Count = 0 Then
            MsgBox("No Data Available.")
        ElseIf InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
            MsgBox(dt.Rows(0).Item(0).ToString)
        Else
            dgresult.DataSource = dt
            dgresult.ReadOnly = True
            lstat.Text = "Displaying " & dt.Rows.Count & " records"
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
