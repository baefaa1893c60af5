' Fills a cascade of three dropdowns: school codes on load, then classes for the chosen school,
' then fee plan codes for the chosen class. Each list is filled from the first column of a
' DataTable returned by a stored-procedure call. Choosing a school clears both the class and fee
' plan lists, and choosing a class clears the fee plan list, so no stale lower choice stays
' behind. Leaving the registration number box looks up one candidate and shows the name. A result
' whose first cell contains the text "Error" is treated as a failure report and shown as a message
' instead of data.
Imports System.Data.SqlClient
Public Class FGS_escreen1

    Private Sub FGS_escreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call FillSchoolCode()
    End Sub
    Public Sub FillSchoolCode()
        Dim Dt As New DataTable
        cmbFGSSchoolCode.Items.Clear()
        ' Only the first column of each returned row is used; with no rows the list stays empty
        ' and a message is shown.
        Dt = enrcheck1("sp_FGS_GetSchools")
        If Dt.Rows.Count > 0 Then
            For i As Integer = 0 To Dt.Rows.Count - 1
                cmbFGSSchoolCode.Items.Add(Dt.Rows(i).Item(0).ToString)
            Next
        Else
            MsgBox("No Schools Found.")
            Exit Sub
        End If
    End Sub
    Private Sub txtFGSRegNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFGSRegNo.LostFocus
        Dim param(0) As SqlParameter
        Dim Dt As New DataTable


        param(0) = New SqlParameter("@RegNo", SqlDbType.NVarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = txtFGSRegNo.Text.ToString

        Dt = enrcheck("sp_FGS_GetCandidate", param)
        ' An empty result leaves the candidate name box unchanged, so a name from an earlier
        ' lookup can remain on screen.
        If Dt.Rows.Count > 0 Then
            If InStr(Dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox("Error in Autoupdate. Inform Ixretor.")
                Exit Sub
            Else
                txtFGSCandidateName.Text = Dt.Rows(0).Item(0).ToString
            End If
        End If
    End Sub
    Private Sub cmbFGSSchoolCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFGSSchoolCode.SelectedIndexChanged

        cmbFGSClass.Items.Clear()
        cmbFGSFeePlanCode.Items.Clear()


        Dim param(1) As SqlParameter
        Dim Dt As New DataTable


        param(0) = New SqlParameter("@Option", SqlDbType.NVarChar, 100)
        param(0).Direction = ParameterDirection.Input
        ' @Option selects which list the shared procedure returns: "Class" with the school code
        ' here, and "FeePlanCode" with the class in the handler below.
        param(0).Value = "Class"
        param(1) = New SqlParameter("@SchoolCode", SqlDbType.NVarChar, 100)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = cmbFGSSchoolCode.Text.ToString


        Dt = enrcheck("sp_FGS_GetClassAndFeePlanCode", param)

        If Dt.Rows.Count > 0 Then
            ' A first cell containing "Error" stops the fill, and the class list stays empty
            ' because it was cleared above.
            If InStr(Dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox("Error in getting Class. Contact Admin")
                Exit Sub
            Else
                For i As Integer = 0 To Dt.Rows.Count - 1
                    cmbFGSClass.Items.Add(Dt.Rows(i).Item(0).ToString)
                Next
            End If
        End If


    End Sub

    Private Sub cmbFGSClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFGSClass.SelectedIndexChanged

        cmbFGSFeePlanCode.Items.Clear()

        Dim param(1) As SqlParameter
        Dim Dt As New DataTable

        param(0) = New SqlParameter("@Option", SqlDbType.NVarChar, 100)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = "FeePlanCode"
        param(1) = New SqlParameter("@Class", SqlDbType.NVarChar, 100)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = cmbFGSClass.Text.ToString


        Dt = enrcheck("sp_FGS_GetClassAndFeePlanCode", param)

        If Dt.Rows.Count > 0 Then
            If InStr(Dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox("Error in getting FeePlanCode. Contact Admin.")
                Exit Sub
            Else
                For i As Integer = 0 To Dt.Rows.Count - 1
                    cmbFGSFeePlanCode.Items.Add(Dt.Rows(i).Item(0).ToString)
                Next
            End If
        End If

    End Sub

End Class
