' Holds validation and lookup helpers for the fee calculation form, which check the payment rows
' in dgschol1 against today's date, decide from the database whether a fee plan's amount must be
' collected, total a grid column and record a reason and status through a stored procedure.
' Results come back as numeric or letter codes inside String return values. The helpers share
' global1.current_exitplancode, global1.current_regno and the global1.CN1 connection string, and
' checkvalidity2 can set the form's walletmode field.
Imports System.Data.SqlClient
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the code of the first payment row that fails, or 0 if every row passes: 1 for a DD,
    ''' CDC or NEFT row dated after today, 3 for a PDC row dated today or earlier whose column 7
    ''' date differs from its column 3 date, 4 for a PDC row more than four calendar years ahead,
    ''' and 5 for any other mode.
    ''' </summary>
    Private Function checkvalidity2() As String
        Dim rowIndex As Object, finalstatus, yr1, yr2 As Integer
        Dim modex, moder As String
        finalstatus = 0
        ' Plans other than APPROVAL and OPTIONAL check every row and also accept WALLET. The other
        ' branch skips rows with no date and treats WALLET as an unknown mode, so it returns 5.
        If global1.current_exitplancode <> "APPROVAL" And global1.current_exitplancode <> "OPTIONAL" Then
            For rowIndex = 0 To dgschol1.RowCount - 1
                moder = UCase(Trim(dgschol1.Item(6, rowIndex).Value))
                Select Case moder
                    Case "DD", "CDC", "NEFT"
                        If Convert.ToDateTime(dgschol1.Item(7, rowIndex).Value) > Today Then
                            finalstatus = 1

                            ' The mode text is compared here as it is stored, not uppercased, so
                            ' only an exact "Wallet" sets walletmode.
                            If dgschol1.Item(6, rowIndex).Value = "Wallet" Then
                                walletmode = "T"
                            End If
                            Exit For
                        End If
                    Case "WALLET"
                        ' A wallet row fails on a future date unless its column 2 value is PDC.
                        If Convert.ToDateTime(dgschol1.Item(7, rowIndex).Value) > Today And dgschol1.Item(2, rowIndex).Value <> "PDC" Then
                            finalstatus = 1

                            If dgschol1.Item(6, rowIndex).Value = "Wallet" Then
                                walletmode = "T"
                            End If
                            Exit For
                        End If
                    Case "PDC"
                        If Convert.ToDateTime(dgschol1.Item(7, rowIndex).Value) <= Today And Convert.ToDateTime(dgschol1.Item(7, rowIndex).Value) <> Convert.ToDateTime(dgschol1.Item(3, rowIndex).Value) Then
                            finalstatus = 3
                            Exit For
                        Else
                            ' Only calendar years are compared: a PDC five years ahead gives yr2 -
                            ' yr1 = 5 and fails, while one four years ahead passes.
                            yr1 = Year(Today())
                            yr2 = Year(Convert.ToDateTime(dgschol1.Item(7, rowIndex).Value))
                            If yr2 - yr1 > 4 Then
                                finalstatus = 4
                                Exit For
                            End If
                        End If
                    Case Else
                        finalstatus = 5
                        Exit For
                End Select
            Next rowIndex
        Else
            For rowIndex = 0 To dgschol1.RowCount - 1
                ' A null or empty date in column 7 skips the row, so rows with no date never fail
                ' this check.
                If Not (IsDBNull(dgschol1.Item(7, rowIndex).Value)) _
                AndAlso dgschol1.Item(7, rowIndex).Value <> "" Then
                    modex = UCase(Trim(dgschol1.Item(6, rowIndex).Value))
                    Select Case modex
                        Case "DD", "CDC", "NEFT"
                            If Convert.ToDateTime(dgschol1.Item(7, rowIndex).Value) > Today Then
                                finalstatus = 1
                                Exit For
                            End If
                        Case "PDC"
                            If Convert.ToDateTime(dgschol1.Item(7, rowIndex).Value) <= Today And Convert.ToDateTime(dgschol1.Item(7, rowIndex).Value) <> Convert.ToDateTime(dgschol1.Item(3, rowIndex).Value) Then
                                finalstatus = 3
                                Exit For
                            Else
                                yr1 = Year(Today())
                                yr2 = Year(Convert.ToDateTime(dgschol1.Item(7, rowIndex).Value))
                                If yr2 - yr1 > 4 Then
                                    finalstatus = 4
                                    Exit For
                                End If
                            End If
                        Case Else
                            finalstatus = 5
                            Exit For
                    End Select

                End If
            Next rowIndex
        End If
        Return finalstatus
    End Function



    ''' <summary>
    ''' Returns -999 if either connection cannot be opened or the plan text is not recognised.
    ''' Otherwise it returns 9 for a blank or missing value, 8 for YES, 7 for OPTIONAL, and for
    ''' APPROVAL a code taken from the latest approval record.
    ''' </summary>
    Private Function check_tobecollected(ByVal fpc) As String
        Dim fpv As String
        Dim fsq1 As Integer = -999
        Dim cnx As New SqlClient.SqlConnection(global1.CN1)
        Try
            cnx.Open()
        Catch ex As Exception
            MsgBox("Error in connection. Please check the network connection or try again.")
            Return fsq1
        End Try
        Dim dt As New DataTable()
        Dim sda As New SqlClient.SqlDataAdapter()
        sda = New SqlClient.SqlDataAdapter("SELECT * FROM fn_tobecollected1(@fpc)", cnx)
        sda.SelectCommand.CommandType = CommandType.Text
        sda.SelectCommand.Parameters.AddWithValue("@fpc", Convert.ToString(fpc))
        Try
            sda.Fill(dt)
        Finally
            cnx.Close()
        End Try
        fpv = ""
        Dim dr As DataRow
        ' If the function returns several rows, the first column of the last row wins.
        For Each dr In dt.Rows
            fpv = dr.Item(0)
        Next
        Select Case UCase(Trim(fpv))
            Case ""
                fsq1 = 9
            Case "YES"
                fsq1 = 8
            Case "OPTIONAL"
                fsq1 = 7
            Case "APPROVAL"
                Dim cnx3 As New SqlClient.SqlConnection(global1.CN1)
                Try
                    cnx3.Open()
                Catch ex As Exception
                    MsgBox("Error in connection. Please check the network connection or try again.")
                    Return fsq1
                End Try
                Dim dt3 As New DataTable()
                Dim sda3 As New SqlClient.SqlDataAdapter()
                ' Only the newest approval for this registration number and plan is read, ordered
                ' by approvedon.
                sda3 = New SqlClient.SqlDataAdapter("SELECT top 1 approvalstatus FROM fee_approval where eno=@eno and feeplancode=@feeplancode order by approvedon desc", cnx3)
                sda3.SelectCommand.CommandType = CommandType.Text
                sda3.SelectCommand.Parameters.AddWithValue("@eno", Convert.ToString(global1.current_regno))
                sda3.SelectCommand.Parameters.AddWithValue("@feeplancode", Convert.ToString(fpc))
                Try
                    sda3.Fill(dt3)
                Finally
                    cnx3.Close()
                End Try
                ' With no approval record yet, the plan is treated like YES and gives 8.
                If dt3.Rows.Count = 0 Then
                    fsq1 = 8
                Else
                    Dim drd As DataRow
                    ' The value 99 remains only if no row is read, and it maps to 8. Status 1 maps
                    ' to 7, 2 to 8 and 0 to 6, while any other stored status leaves -999.
                    Dim aprstatus As Integer = 99
                    For Each drd In dt3.Rows
                        aprstatus = drd.Item(0)
                    Next
                    If aprstatus = 1 Then
                        fsq1 = 7
                    ElseIf aprstatus = 2 Then
                        fsq1 = 8
                    ElseIf aprstatus = 0 Then
                        fsq1 = 6
                    ElseIf aprstatus = 99 Then
                        fsq1 = 8
                    End If
                End If

            Case Else

        End Select

        Return fsq1

    End Function

    ''' <summary>
    ''' Adds up column col across all rows. Val reads the leading number of each cell, so "12abc"
    ''' counts as 12 and blank or non-numeric text counts as 0. Each partial sum is converted back
    ''' to Integer, so fractions are rounded at every step.
    ''' </summary>
    Private Function findsum(ByVal dg As DataGridView, ByVal col As Integer) As Integer
        Dim rowIndex As Object, gtotal As Integer
        gtotal = 0
        For rowIndex = 0 To dg.Rows.Count - 1
            gtotal = gtotal + Val(dg.Item(col, rowIndex).Value)
        Next rowIndex
        Return gtotal
    End Function

    ''' <summary>
    ''' Returns an empty string when the stored procedure runs without an exception and "E" when it
    ''' throws. Any result set it returns is read into dt and then discarded.
    ''' </summary>
    Private Function updatefeecalct4(ByVal reas, ByVal st) As String
        Dim drv As String = ""

        Dim dt As New DataTable()
        Dim cmd2 As SqlClient.SqlCommand
        cmd2 = New SqlClient.SqlCommand("sp_updatefeecalct4")
        cmd2.CommandType = CommandType.StoredProcedure
        cmd2.Parameters.Clear()
        ' The registration number is sent as nvarchar(50) and the reason as nvarchar(100), so
        ' longer values are cut to these sizes when the procedure runs.
        Dim regno As New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 50)
        regno.Direction = ParameterDirection.Input
        regno.Value = global1.current_regno
        cmd2.Parameters.Add(regno)

        Dim rason As New SqlClient.SqlParameter("@reason", SqlDbType.NVarChar, 100)
        rason.Direction = ParameterDirection.Input
        rason.Value = reas
        cmd2.Parameters.Add(rason)

        Dim xits As New SqlClient.SqlParameter("@xits", SqlDbType.Int)
        xits.Direction = ParameterDirection.Input
        xits.Value = st
        cmd2.Parameters.Add(xits)

        Dim sda2 As New SqlClient.SqlDataAdapter(cmd2)
        ' The connection comes from global1.OpenConnection and is handed back to
        ' global1.CloseConnection whether the fill succeeds or fails.
        cmd2.Connection = global1.OpenConnection()
        Try
            sda2.Fill(dt)
        Catch ex As Exception
            drv = "E"
        End Try
        global1.CloseConnection(cmd2.Connection)
        Return drv
    End Function

End Class
