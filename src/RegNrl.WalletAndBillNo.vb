' Records wallet usage and builds bill numbers through two stored procedures. updatewallet sends
' the wallet code, amount, code and the text of tregby to sp_updatewalletused and returns its
' result table. createbillno asks sp_createbno for a value and formats it into a bill number.
Imports NAVIS.BL
Imports System.Data.SqlClient
Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    Private Function updatewallet(ByVal wid As String, ByVal wamt As Decimal, ByVal regno As String) As DataTable
        Dim dt As New DataTable

        Dim crprob As New SqlCommand("sp_updatewalletused")
        crprob.CommandType = CommandType.StoredProcedure
        crprob.Parameters.Clear()

        Dim pwcode As New SqlParameter("@wcode", SqlDbType.NVarChar, 50)
        pwcode.Direction = ParameterDirection.Input
        pwcode.Value = wid
        crprob.Parameters.Add(pwcode)

        Dim pamt As New SqlParameter("@amt", SqlDbType.BigInt)
        pamt.Direction = ParameterDirection.Input
        ' Int floors the decimal, so 150.75 is sent as 150 and the fraction never reaches the
        ' BigInt parameter.
        pamt.Value = Int(wamt)
        crprob.Parameters.Add(pamt)

        Dim pregno As New SqlParameter("@code", SqlDbType.VarChar, 30)
        pregno.Direction = ParameterDirection.Input
        pregno.Value = regno
        crprob.Parameters.Add(pregno)

        Dim puser As New SqlParameter("@user", SqlDbType.VarChar, 30)
        puser.Direction = ParameterDirection.Input
        puser.Value = tregby.Text
        crprob.Parameters.Add(puser)

        Dim adptrProf As New SqlDataAdapter(crprob)

        crprob.Connection = OpenConnection4()
        ' Any failure becomes a one-row table with a single desc column holding the error text, so
        ' callers always get a table and the close below still runs.
        Try
            adptrProf.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " + ex.ToString)
        End Try
        CloseConnection(crprob.Connection)

        Return dt
    End Function
    Private Function createbillno(ByVal stregno As String, ByVal fy As String) As String
        Dim bno As String
        bno = ""

        Dim cmd As New SqlCommand
        Dim spar(1) As SqlParameter
        spar(0) = New SqlParameter("@stregno", SqlDbType.NVarChar, 50)
        spar(0).Direction = ParameterDirection.Input
        spar(0).Value = stregno
        cmd.Parameters.Add(spar(0))

        spar(1) = New SqlParameter("@fy", SqlDbType.NVarChar, 10)
        spar(1).Direction = ParameterDirection.Input
        spar(1).Value = fy
        cmd.Parameters.Add(spar(1))
        cmd.CommandTimeout = 8000
        Dim sgst As New DataTable
        sgst = getsdatap("sp_createbno", cmd)
        If sgst.Rows.Count > 0 Then
            ' Example: fy "2023" gives 23 + 1 = 24, and a returned value 123 becomes 00000123;
            ' values longer than eight characters keep only their last eight.
            bno = DEFAULTCOMPANY.ToString.Trim + (Val(Microsoft.VisualBasic.Right(fy.Trim, 2)) + 1).ToString + STRNO.ToString.Substring(0, 2) + "05" + Microsoft.VisualBasic.Right("00000000" & sgst.Rows(0).Item(0).ToString, 8)
        End If
        ' Returns an empty string when the procedure gives no rows.
        Return bno
    End Function
End Class
