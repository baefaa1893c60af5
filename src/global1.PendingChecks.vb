' Looks up pending-status and fee-calculation records for a registration number, and expands a
' checked grid row into split rows. Each lookup builds one @regno input parameter and passes it
' with a stored procedure name to enrcheck, returning that DataTable. updatesplite fetches splits
' for current_eno through enrcheck, appends them to the grid it is given, and then calls
' deleteselected1 on dg1.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports ExcelExportJ
Partial Module global1
    ''' <summary>
    ''' Gates updatesplite: when False the grid is left untouched and an empty string is returned.
    ''' </summary>
    Public splitok As Boolean
    ''' <summary>
    ''' Grid handed to deleteselected1 once split rows have been appended; it is separate from the
    ''' dgschol argument.
    ''' </summary>
    Public dg1 As DataGridView

    Public Function checkpreviouspendingentry1(ByVal regno) As DataTable


        Dim objcmd1(0) As SqlParameter
        ' regno is sent as an input varchar of length 25; the next three lookups repeat this and
        ' differ only in procedure name.
        objcmd1(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        objcmd1(0).Direction = ParameterDirection.Input
        objcmd1(0).Value = regno

        checkpreviouspendingentry1 = New DataTable
        checkpreviouspendingentry1 = enrcheck("sp_currentpendingstatus", objcmd1)

    End Function
    Public Function checkpreviouspendingentry2(ByVal regno) As DataTable


        Dim objcmd1(0) As SqlParameter
        objcmd1(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        objcmd1(0).Direction = ParameterDirection.Input
        objcmd1(0).Value = regno

        checkpreviouspendingentry2 = New DataTable
        checkpreviouspendingentry2 = enrcheck("sp_currentpendingstatus1", objcmd1)

    End Function
    Public Function checkpreviousfeecalcentry(ByVal regno) As DataTable


        Dim objcmd1(0) As SqlParameter
        objcmd1(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        objcmd1(0).Direction = ParameterDirection.Input
        objcmd1(0).Value = regno

        checkpreviousfeecalcentry = New DataTable
        checkpreviousfeecalcentry = enrcheck("sp_checkfeecalct", objcmd1)

    End Function
    Public Function checkpreviousfeecalcentry1(ByVal regno) As DataTable


        Dim objcmd1(0) As SqlParameter
        objcmd1(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        objcmd1(0).Direction = ParameterDirection.Input
        objcmd1(0).Value = regno

        checkpreviousfeecalcentry1 = New DataTable
        checkpreviousfeecalcentry1 = enrcheck("sp_checkfeecalc1", objcmd1)

    End Function
    
    Public Function updatesplite(ByRef dgschol) As String
        Dim msg As String = ""
        Dim mark As Integer = 0
        Dim selccount As Integer = 0
        Dim pcount As Integer
        If splitok = True Then
            For i = 0 To dgschol.RowCount - 1
            Next
            selccount = selccount + 1
            mark = selccount
            pcount = 0
            ' Scanning bottom-up with pcount means only the lowest checked row triggers the fetch.
            ' With rows 0 to 4 and rows 1 and 3 checked, row 3 fetches and row 1 is skipped.
            ' Appended rows sit past the starting index, so the scan never visits them.
            For j = dgschol.RowCount - 1 To 0 Step -1

                If dgschol.Item(0, j).Value = True Then
                    If pcount = 0 Then

                        'Insert Split
                        Dim objcmd(0) As SqlParameter
                        objcmd(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                        objcmd(0).Direction = ParameterDirection.Input
                        objcmd(0).Value = current_eno


                        Dim getdata As New DataTable
                        ' The split lookup is keyed on current_eno, not on a row value.
                        getdata = enrcheck("sp_getsplits1", objcmd)


                        If getdata.Rows.Count > 0 Then
                            ' A first cell containing "Error" is returned as the message, and
                            ' nothing is appended or deleted.
                            If InStr(getdata.Rows(0).Item(0).ToString, "Error") > 0 Then
                                Return getdata.Rows(0).Item(0).ToString
                            End If
                            Dim pop As Integer = 0
                            For pop = 0 To getdata.Rows.Count - 1
                                dgschol.RowCount = dgschol.RowCount + 1
                                Dim getrowbefore = dgschol.RowCount - 1

                                dgschol.Item(1, getrowbefore).Value = getdata.Rows(pop).Item(0).ToString
                                dgschol.Item(2, getrowbefore).Value = getdata.Rows(pop).Item(2).ToString
                                ' Each appended row takes column 3 from the checked row, so two
                                ' fetched splits from row 3 both carry row 3's value.
                                dgschol.Item(3, getrowbefore).Value = dgschol.Item(3, j).Value

                                selccount = selccount + 1

                            Next
                        End If

                        pcount = pcount + 1

                    End If

                End If

            Next
            ' Runs whether or not any row was checked or any split found.
            deleteselected1(dg1)
        End If
        Return msg
    End Function
End Module
