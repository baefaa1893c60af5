' Splits a checked grid row into several rows built from stored-procedure data, and renumbers
' split ids in the database. updatesplit finds the next free group number from column 8, fetches
' split lines for current_regno through enrcheck, and appends one row per returned line under that
' group. It then removes the checked rows and recomputes totals. updatesplitid and updatesplitid1
' send an old and a new id to two different procedures and show any error text returned, while
' deleteselected1 drops every row whose column 0 is checked.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Module global1

    ''' <summary>
    ''' Returns an empty string when splitok is false or the work completes. If the first result
    ''' cell contains "Error" (case-sensitive), it returns that text instead and no rows are
    ''' removed.
    ''' </summary>
    Public Function updatesplit(ByRef dgschol) As String
        Dim c1, c1max As Integer
        Dim Sody
        Dim sql As String
        Dim dss As System.Data.DataTable
        Dim sqlParams() As SqlParameter
        Dim q As Integer
        Dim i, k
        Dim j As Integer
        updatesplit = ""
        c1max = 0
        c1 = 0
        If Not splitok Then
            Exit Function
        End If
        ' Empty cells in column 8 are skipped, and the highest id found plus one becomes the group
        ' number c1max. For example, ids 1 to 4 give 5, and the appended rows are then numbered 6,
        ' 7 and so on.
        For i = 0 To dgschol.RowCount - 1
            If dgschol.Item(8, i).Value.ToString <> "" Then
                If c1 < dgschol.Item(8, i).Value Then
                    c1 = dgschol.Item(8, i).Value
                End If
            End If
        Next
        c1 = c1 + 1
        c1max = c1
        j = 0
        ' The loop bound is fixed at the start, so rows appended inside the loop are never
        ' revisited. Every checked row gets the group number in column 9, but only the first one
        ' reached (j = 0) fetches split lines.
        For k = dgschol.RowCount - 1 To 0 Step -1
            If dgschol.Item(0, k).Value = True Then
                dgschol.Item(9, k).Value = c1max
                If j = 0 Then
                    ReDim sqlParams(0)
                    sqlParams(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                    sqlParams(0).Direction = ParameterDirection.Input
                    sqlParams(0).Value = current_regno
                    dss = New DataTable
                    sql = "sp_getsplits1"

                    dss = enrcheck(sql, sqlParams)
                    If dss.Rows.Count > 0 Then
                        If InStr(dss.Rows(0).Item(0).ToString, "Error", CompareMethod.Binary) > 0 Then
                            Return dss.Rows(0).Item(0).ToString
                        End If

                        For q = 0 To dss.Rows.Count - 1
                            dgschol.RowCount = dgschol.RowCount + 1
                            Sody = dgschol.RowCount - 1
                            dgschol.Item(1, Sody).Value = dgschol.Item(1, k).Value

                            dgschol.Item(2, Sody).Value = dgschol.Item(2, k).Value
                            dgschol.Item(3, Sody).Value = dss.Rows(q).Item(0).ToString
                            dgschol.Item(4, Sody).Value = dss.Rows(q).Item(1).ToString
                            dgschol.Item(5, Sody).Value = dgschol.Item(5, k).Value
                            ' Column 6 strips the column 5 percentage from the fetched amount and
                            ' rounds to a whole number with banker's rounding, for example 1180 at
                            ' 18 gives 1180 / 1.18 = 1000. Column 10 keeps the raw amount.
                            dgschol.Item(6, Sody).Value = Math.Round(Val(dss.Rows(q).Item(2).ToString) / (1 + dgschol.Item(5, k).Value / 100), 0)
                            dgschol.Item(7, Sody).Value = dgschol.Item(7, k).Value
                            c1 = c1 + 1
                            dgschol.Item(8, Sody).Value = c1
                            dgschol.Item(9, Sody).Value = c1max
                            dgschol.Item(10, Sody).Value = dss.Rows(q).Item(2).ToString


                        Next
                    End If
                    j = j + 1

                End If
            End If
        Next
        ' Checked originals are removed only after the new rows exist, and then totals are
        ' recomputed on dg1.
        deleteselected1(dg1)
        findtotal1(dg1)

    End Function
    ''' <summary>
    ''' Error text from the procedure is shown to the user; any other result is ignored.
    ''' </summary>
    Public Sub updatesplitid(ByVal eno, ByVal oldid, ByVal newid)


        Dim dss As System.Data.DataTable
        Dim sqlParams(2) As SqlParameter
        sqlParams(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        sqlParams(0).Direction = ParameterDirection.Input
        sqlParams(0).Value = eno

        sqlParams(1) = New SqlParameter("@oldid", SqlDbType.Int)
        sqlParams(1).Direction = ParameterDirection.Input
        sqlParams(1).Value = oldid
        sqlParams(2) = New SqlParameter("@newid", SqlDbType.Int)
        sqlParams(2).Direction = ParameterDirection.Input
        sqlParams(2).Value = newid

        dss = New DataTable
        dss = enrcheck("sp_updatesplitid", sqlParams)
        If dss.Rows.Count > 0 Then
            If InStr(dss.Rows(0).Item(0).ToString, "Error", CompareMethod.Binary) > 0 Then
                MsgBox(dss.Rows(0).Item(0).ToString)
            Else
            End If
        Else
        End If

    End Sub

    ''' <summary>
    ''' Works the same as updatesplitid, but calls sp_updatesplitidr.
    ''' </summary>
    Public Sub updatesplitid1(ByVal eno, ByVal oldid, ByVal newid)


        Dim dss As System.Data.DataTable
        Dim sqlParams(2) As SqlParameter
        sqlParams(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        sqlParams(0).Direction = ParameterDirection.Input
        sqlParams(0).Value = eno

        sqlParams(1) = New SqlParameter("@oldid", SqlDbType.Int)
        sqlParams(1).Direction = ParameterDirection.Input
        sqlParams(1).Value = oldid
        sqlParams(2) = New SqlParameter("@newid", SqlDbType.Int)
        sqlParams(2).Direction = ParameterDirection.Input
        sqlParams(2).Value = newid

        dss = New DataTable
        dss = enrcheck("sp_updatesplitidr", sqlParams)
        If dss.Rows.Count > 0 Then
            If InStr(dss.Rows(0).Item(0).ToString, "Error", CompareMethod.Binary) > 0 Then
                MsgBox(dss.Rows(0).Item(0).ToString)
            Else
            End If
        Else
        End If

    End Sub

    Public Sub deleteselected1(ByRef dgschol)
        Dim c1 As Integer

        c1 = 0
        c1 = dgschol.RowCount - 1
        ' Going backwards keeps the indices of rows not yet checked unchanged after each RemoveAt.
        Do Until c1 < 0
            If dgschol.Item(0, c1).Value = True Then
                dgschol.Rows.RemoveAt(c1)
            End If
            c1 = c1 - 1
        Loop
    End Sub

End Module
