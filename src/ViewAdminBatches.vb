' Lists admin batches for the centres in CENTRES. View runs sp_ViewAdminBatches and shows the rows
' read-only with a count. When nothing is found, it clears the grid and label and shows a message.
Imports System.Data.SqlClient

''' <summary>
''' Lists the new admin batches imported through "Import New Batches" for the user's centres.
''' </summary>
Public Class ViewAdminBatches

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Dim spParam1(0) As SqlParameter
        ' CENTRES travels as one string of up to 200 characters. A longer value is cut at the
        ' declared size.
        spParam1(0) = New SqlParameter("@centres", SqlDbType.NVarChar, 200)
        spParam1(0).Direction = ParameterDirection.Input
        spParam1(0).Value = CENTRES
        Dim Searchdata As DataTable = enrcheck("sp_ViewAdminBatches", spParam1)
        dgresult.ReadOnly = True
        If Searchdata.Rows.Count > 0 Then
            dgresult.DataSource = Searchdata
            lblCnt.Text = "Total Batches: " + (Searchdata.Rows.Count).ToString
        Else
            lblCnt.Text = ""
            dgresult.DataSource = Nothing
            MsgBox("No data is found")
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
