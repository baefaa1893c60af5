' When the form loads, it fetches the details for the enrolment number held in current_eno through
' the stored procedure sp_gettransdetails and shows them in the form's labels. It also copies the
' program, batch, centre and fee plan into the shared current_* variables, and shows any exception
' in a message box.
Imports System.Data.SqlClient
Public Class transfer1

    Private Sub transfer1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Bound 0 gives a one-element array for the single @eno input.
            Dim params(0) As SqlParameter
            params(0) = New SqlParameter("@eno", SqlDbType.VarChar, 50)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = current_eno
            Dim search As New DataTable
            ' The empty table created above is replaced by the one enrcheck returns.
            search = enrcheck("[sp_gettransdetails]", params)
            ' Only the first row is read, and with no rows every label keeps its earlier text.
            If search.Rows.Count > 0 Then
                Lname.Text = search.Rows(0).Item("candidatename").ToString()
                Lfname.Text = search.Rows(0).Item("fathername").ToString()
                Lsid.Text = search.Rows(0).Item("sid").ToString()
                Ldob.Text = search.Rows(0).Item("dateofbirth").ToString()
                Lprogram.Text = search.Rows(0).Item("cprogram").ToString()
                ' The four current_* values are set only when a row is found.
                current_program = search.Rows(0).Item("cprogram").ToString()
                Lbatch.Text = search.Rows(0).Item("batchcode").ToString()
                current_batch = search.Rows(0).Item("batchcode").ToString()
                Lmobile.Text = search.Rows(0).Item("candidatemobile").ToString()
                Lmail.Text = search.Rows(0).Item("candidatemailid").ToString()
                Laddress.Text = search.Rows(0).Item("address").ToString()
                Lsex.Text = search.Rows(0).Item("sex").ToString()
                Lcentre.Text = search.Rows(0).Item("cstudy").ToString()
                current_centre = search.Rows(0).Item("cstudy").ToString()
                Lfeeplan.Text = search.Rows(0).Item("feeplancode").ToString()
                current_feeplan = search.Rows(0).Item("feeplancode").ToString()
            End If
        Catch ex As Exception
            ' ToString shows the exception type, message and stack trace.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
