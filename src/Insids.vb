Imports System.Data.SqlClient
''' <summary>
''' Lower half of "Details of - Dues and Payments": the payments (instruments) received for the
''' current enrolment.
''' </summary>
Public Class Insids

    Private Sub Insids_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim h As Integer = Eform1.SplitContainer2.Panel2.Height
        Dim w As Integer = Eform1.SplitContainer2.Panel2.Width
        Panel1.Size = New Size(5, h)
        Panel1.BackColor = Color.Gainsboro
        Panel2.Size = New Size(w, 5)
        Panel2.BackColor = Color.Gainsboro
        Panel3.Size = New Size(5, h)
        Panel3.BackColor = Color.Gainsboro
        Panel4.Size = New Size(w, 5)
        Panel4.BackColor = Color.Gainsboro
        Dim p(0) As SqlParameter
        p(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        p(0).Value = current_eno
        Dim dt As DataTable = enrcheck("sp_getpayreport", p)
        If dt.Rows.Count > 0 AndAlso InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
            MsgBox(dt.Rows(0)(0).ToString)
            Exit Sub
        End If
        ' A first cell of "100" is the procedure's row for no payment, as the reports read it.
        If dt.Rows.Count > 0 AndAlso dt.Rows(0)(0).ToString = "100" Then dt.Rows.Clear()
        dgschol1.DataSource = dt
        dgschol1.ReadOnly = True
        lstat1.Text = "Total rows " & dt.Rows.Count
    End Sub

End Class
