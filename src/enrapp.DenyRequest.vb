Imports System.Data.SqlClient

Partial Public Class enrapp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Denies the pending fee calculation sheet of regno with a remark, then rebuilds the approval
    ''' view, as the approval screen's Deny does.
    ''' </summary>
    Private Sub DenyRequest(ByVal regno)
        Dim reason As String = InputBox("Please enter reason for denial.", "Denial Request")
        If Trim(reason) = "" Then Exit Sub
        Dim param(2) As SqlParameter
        param(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        param(0).Value = regno
        param(1) = New SqlParameter("@reason", SqlDbType.VarChar, 1000)
        param(1).Value = reason
        param(2) = New SqlParameter("@user", SqlDbType.VarChar, 10)
        param(2).Value = DEFAULTUSER
        Dim dt As DataTable = enrcheck("sp_denyrequest", param)
        If dt.Rows.Count = 0 OrElse InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
            MsgBox("Error in updating the status")
            Exit Sub
        End If
        refreshscreen()
        MsgBox("Request Denied.")
    End Sub

End Class
