' Runs a fee-plan search from five text boxes and shows the result in a grid. The search handler
' turns each box into one input parameter for the stored procedure sp_getfeedetails. It reformats
' the two date boxes from ddMMyyyy to yyyy-MM-dd text, passes the parameter array to
' global1.enrcheck, and binds the table that comes back. A bad date stops the search with a
' message before any query runs.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Public Class v_feeplan
    Private Sub b_search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles b_search.Click
        ' The upper bound of 4 gives five slots, one per filter, in the order centres, test date,
        ' fee plan, validity and program.
        Dim sparam(4) As SqlParameter
        Dim pdate As Date
        Dim opdate As Date
        Dim od As String
        Dim vd As String
        sparam(0) = New SqlParameter("@centres", SqlDbType.NVarChar, 200)
        sparam(0).Direction = ParameterDirection.Input
        If Trim(t_centre.Text) <> "" Then
            sparam(0).Value = Trim(t_centre.Text)
        Else
            sparam(0).Value = DBNull.Value.ToString
        End If
        sparam(1) = New SqlParameter("@testdate", SqlDbType.VarChar, 10)
        sparam(1).Direction = ParameterDirection.Input
        od = ""
        If Trim(t_testdate.Text) <> "" Then
            Try
                ' Exact parsing with the invariant culture needs eight digits in day-month-year
                ' order, so 05032024 becomes 5 March 2024 and is sent as 2024-03-05; anything else
                ' throws and ends the handler.
                pdate = DateTime.ParseExact(Trim(t_testdate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                opdate = Convert.ToDateTime(pdate)
                od = opdate.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Test Date Conversion Error.")
                Exit Sub
            End Try
            sparam(1).Value = od.ToString
        Else
            sparam(1).Value = DBNull.Value.ToString
        End If
        sparam(2) = New SqlParameter("@feeplancode", SqlDbType.NVarChar, 500)
        sparam(2).Direction = ParameterDirection.Input
        If Trim(t_feeplan.Text) <> "" Then
            sparam(2).Value = Trim(t_feeplan.Text)
        Else
            sparam(2).Value = DBNull.Value.ToString
        End If
        sparam(3) = New SqlParameter("@validity", SqlDbType.VarChar, 10)
        sparam(3).Direction = ParameterDirection.Input
        vd = ""
        If Trim(t_validity.Text) <> "" Then
            Try
                ' This uses the same conversion as the test date, and a failure here also exits
                ' before the query runs.
                pdate = DateTime.ParseExact(Trim(t_validity.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                opdate = Convert.ToDateTime(pdate)
                vd = opdate.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Validity Date Conversion Error.")
                Exit Sub
            End Try
            sparam(3).Value = vd
        Else

            sparam(3).Value = DBNull.Value.ToString
        End If
        sparam(4) = New SqlParameter("@programcode", SqlDbType.NVarChar, 500)
        sparam(4).Direction = ParameterDirection.Input
        If Trim(t_program.Text) <> "" Then
            sparam(4).Value = Trim(t_program.Text)
        Else
            sparam(4).Value = DBNull.Value.ToString
        End If
        Dim dt As DataTable
        dt = New DataTable()
        dt = global1.enrcheck("sp_getfeedetails", sparam)
        ' An empty result unbinds the grid, so rows from an earlier search do not stay on screen.
        If dt.Rows.Count > 0 Then
            DataGridView1.DataSource = dt
        Else
            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()
        End If
    End Sub

End Class
