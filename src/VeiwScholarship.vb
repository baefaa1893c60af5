' Lists scholarships in a grid, filtered by the chosen option button. View sends "Expired" or
' "Valid" as @ViewType to sp_getScholarship through enrcheck and shows the rows with their count.
' Changing either option clears the grid and count, so earlier results are not shown beside a
' different selection.
Imports System.Data.SqlTypes
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Public Class VeiwScholarship
  Dim strfilename = ""
  Dim dsClientt As DataSet = New DataSet
  Dim conClientt As OleDbConnection = New OleDbConnection
  Dim daClientt As OleDbDataAdapter = New OleDbDataAdapter
  Dim cmdBuilderClientt As OleDbCommandBuilder = New OleDbCommandBuilder
  Dim sqlClientt As OleDbCommand = New OleDbCommand
  Dim conString As String = CN1
  Private Sub VeiwScholarship_Load(sender As Object, e As EventArgs) Handles MyBase.Load

  End Sub

  Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
    Dim Searchdata As New DataTable
    Dim spParam1(0) As SqlParameter
    ' Sized at 100 characters, though only the two short view names are ever assigned.
    spParam1(0) = New SqlParameter("@ViewType", SqlDbType.NVarChar, 100)
    spParam1(0).Direction = ParameterDirection.Input
    
    If optExpired.Checked = True Then
      spParam1(0).Value = "Expired"
    ElseIf optValid.Checked = True Then
      spParam1(0).Value = "Valid"
    Else
      ' With neither option checked, the procedure is not called.
      MsgBox("Please check any one option? Valid / Expired")
      Exit Sub
    End If

    Searchdata = enrcheck("sp_getScholarship", spParam1)
    dgresult.ReadOnly = True
    ' An empty result clears any earlier grid and count rather than leaving old rows visible.
    If Searchdata.Rows.Count > 0 Then
      dgresult.DataSource = Searchdata
      lblCnt.Text = "Total Scholarships: " + (Searchdata.Rows.Count).ToString
    Else
      lblCnt.Text = ""
      dgresult.DataSource = Nothing
      MsgBox("No data is found")
    End If
  End Sub

  Private Sub optExpired_CheckedChanged(sender As Object, e As EventArgs) Handles optExpired.CheckedChanged
    dgresult.DataSource = Nothing
    lblCnt.Text = ""
  End Sub

  Private Sub optValid_CheckedChanged(sender As Object, e As EventArgs) Handles optValid.CheckedChanged
    dgresult.DataSource = Nothing
    lblCnt.Text = ""
  End Sub

    ''' <summary>
    ''' Button1 only closes the form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
