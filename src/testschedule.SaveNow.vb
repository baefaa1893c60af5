' Saves the seating plan shown in the board grid, once the form's inputs pass checkvalues. If
' validation reports an error, its text is returned and nothing is sent to the database. Otherwise
' sp_getsetno is queried with the test date, centre code, test name and mode to get the next set
' number. Then sp_insertseatingplan is called once per grid row, with that row's cells plus the
' same header values and set number. All input comes from the form's combo boxes, check boxes and
' the board grid, read at the time of the call.
Imports System.Data.SqlClient

Partial Public Class testschedule
    Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' No return type is declared, so the result is an Object holding msg: either the validation
   ''' text or an empty string after a completed save.
   ''' </summary>
   Private Function savenow()

        Dim test As DataTable
        Dim pcent, rowno As Integer
        Dim arr As Object
        Dim msg As String = ""

        ' The checkvalues result is treated as text, and any occurrence of the word Error in it is
        ' taken as a validation failure.
        arr = checkvalues()

        If InStr(arr, "Error") > 0 Then
            ' On failure the message is passed back unchanged and the whole save path below is
            ' skipped.
            msg = arr
        Else


            test = New DataTable

            ' Four slots, indices 0 to 3, for the set-number lookup; sqlparam2 is sized separately
            ' for each grid row inside the loop.
            Dim sqlparam1(3) As SqlParameter
            Dim sqlparam2() As SqlParameter

            Dim setno As Integer


            sqlparam1(0) = New SqlParameter("@testdate", SqlDbType.NVarChar, 20)
            sqlparam1(0).Direction = ParameterDirection.Input
            ' Convert.ToDateTime parses the combo text using the current culture and throws a
            ' FormatException if it cannot. The result is then sent as a yyyy-MM-dd string, not as
            ' a date type.
            sqlparam1(0).Value = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")


            sqlparam1(1) = New SqlParameter("@testcentre", SqlDbType.NVarChar, 20)
            sqlparam1(1).Direction = ParameterDirection.Input
            ' Only the first three characters are sent, so "ABC - Hall" becomes "ABC". Substring
            ' throws if the text is shorter than three characters.
            sqlparam1(1).Value = cmbtest.Text.ToString().Substring(0, 3)

            sqlparam1(2) = New SqlParameter("@TestName", SqlDbType.NVarChar, 190)
            sqlparam1(2).Direction = ParameterDirection.Input
            sqlparam1(2).Value = cmbTestName.Text.ToString()

            sqlparam1(3) = New SqlParameter("@Mode", SqlDbType.NVarChar, 50)
            sqlparam1(3).Direction = ParameterDirection.Input
            ' Both boxes checked or both unchecked gives All, Fresh alone gives Fresh, and
            ' Enrolled alone gives Enrolled. These branches cover all four combinations, so Mode
            ' is always set. The same rule is repeated for the insert parameters further down and
            ' must be kept in step with this one.
            If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                sqlparam1(3).Value = "All"
            ElseIf (chkFresh.Checked = True And chkEnrolled.Checked = False) Then
                sqlparam1(3).Value = "Fresh"
            ElseIf (chkFresh.Checked = False And chkEnrolled.Checked = True) Then
                sqlparam1(3).Value = "Enrolled"
            End If


            test = enrcheck("sp_getsetno", sqlparam1)
            setno = 0
            If test.Rows.Count > 0 Then
                ' The first cell of the first returned row is an Object, so the addition is
                ' late-bound. For example, 4 gives set number 5.
                setno = test.Rows(0)(0) + 1
            Else
                ' When the lookup returns no rows, numbering starts at 1.
                setno = setno + 1
            End If

            rowno = 0
            pcent = 0

            ' Each grid row is inserted by its own call, and every row in this save shares the set
            ' number computed above. No transaction is opened here.
            For rowno = 0 To board.Rows.Count - 1

                ' ReDim allocates a new 23-element array for each row, so no parameter object from
                ' one row's call is handed to the next.
                ReDim sqlparam2(22)

                sqlparam2(0) = New SqlParameter("@slno", SqlDbType.Int)
                sqlparam2(0).Direction = ParameterDirection.Input
                ' Column 0 is passed without the empty-cell check that the other grid columns get.
                sqlparam2(0).Value = Trim(board.Item(0, rowno).Value)

                sqlparam2(1) = New SqlParameter("@capacity", SqlDbType.Int)
                sqlparam2(1).Direction = ParameterDirection.Input

                ' An empty cell (Nothing) becomes DBNull. Otherwise Trim turns the cell value into
                ' text, which is then supplied to an Int parameter.
                If IsNothing(board.Item(1, rowno).Value) Then
                    sqlparam2(1).Value = DBNull.Value
                Else
                    sqlparam2(1).Value = Trim(board.Item(1, rowno).Value)
                End If


                sqlparam2(2) = New SqlParameter("@roomname", SqlDbType.NVarChar, 250)
                sqlparam2(2).Direction = ParameterDirection.Input

                If IsNothing(board.Item(2, rowno).Value) Then

                    sqlparam2(2).Value = DBNull.Value
                Else
                    sqlparam2(2).Value = Trim(board.Item(2, rowno).Value.ToString)
                End If

                ' Grid columns 3 through 11 map in order to @class5 through @class13, so the class
                ' number is the column index plus two; column 8, for example, feeds @class10.
                sqlparam2(3) = New SqlParameter("@class5", SqlDbType.Int)
                sqlparam2(3).Direction = ParameterDirection.Input

                If IsNothing(board.Item(3, rowno).Value) Then
                    sqlparam2(3).Value = DBNull.Value
                Else
                    sqlparam2(3).Value = Trim(board.Item(3, rowno).Value)
                End If

                sqlparam2(4) = New SqlParameter("@class6", SqlDbType.Int)
                sqlparam2(4).Direction = ParameterDirection.Input

                If IsNothing(board.Item(4, rowno).Value) Then
                    sqlparam2(4).Value = DBNull.Value
                Else
                    sqlparam2(4).Value = Trim(board.Item(4, rowno).Value)
                End If

                sqlparam2(5) = New SqlParameter("@class7", SqlDbType.Int)
                sqlparam2(5).Direction = ParameterDirection.Input

                If IsNothing(board.Item(5, rowno).Value) Then
                    sqlparam2(5).Value = DBNull.Value
                Else
                    sqlparam2(5).Value = Trim(board.Item(5, rowno).Value)
                End If

                sqlparam2(6) = New SqlParameter("@class8", SqlDbType.Int)
                sqlparam2(6).Direction = ParameterDirection.Input

                If IsNothing(board.Item(6, rowno).Value) Then
                    sqlparam2(6).Value = DBNull.Value
                Else
                    sqlparam2(6).Value = Trim(board.Item(6, rowno).Value)
                End If

                sqlparam2(7) = New SqlParameter("@class9", SqlDbType.Int)
                sqlparam2(7).Direction = ParameterDirection.Input

                If IsNothing(board.Item(7, rowno).Value) Then
                    sqlparam2(7).Value = DBNull.Value
                Else
                    sqlparam2(7).Value = Trim(board.Item(7, rowno).Value)
                End If


                sqlparam2(8) = New SqlParameter("@class10", SqlDbType.Int)
                sqlparam2(8).Direction = ParameterDirection.Input

                If IsNothing(board.Item(8, rowno).Value) Then
                    sqlparam2(8).Value = DBNull.Value
                Else
                    sqlparam2(8).Value = Trim(board.Item(8, rowno).Value)
                End If

                sqlparam2(9) = New SqlParameter("@class11", SqlDbType.Int)
                sqlparam2(9).Direction = ParameterDirection.Input

                If IsNothing(board.Item(9, rowno).Value) Then
                    sqlparam2(9).Value = DBNull.Value
                Else
                    sqlparam2(9).Value = Trim(board.Item(9, rowno).Value)
                End If

                sqlparam2(10) = New SqlParameter("@class12", SqlDbType.Int)
                sqlparam2(10).Direction = ParameterDirection.Input

                If IsNothing(board.Item(10, rowno).Value) Then
                    sqlparam2(10).Value = DBNull.Value
                Else
                    sqlparam2(10).Value = Trim(board.Item(10, rowno).Value)
                End If
                sqlparam2(11) = New SqlParameter("@class13", SqlDbType.Int)
                sqlparam2(11).Direction = ParameterDirection.Input

                If IsNothing(board.Item(11, rowno).Value) Then
                    sqlparam2(11).Value = DBNull.Value
                Else
                    sqlparam2(11).Value = Trim(board.Item(11, rowno).Value)
                End If
                sqlparam2(12) = New SqlParameter("@allocated", SqlDbType.Int)
                sqlparam2(12).Direction = ParameterDirection.Input

                ' Unlike the columns above, allocated and remaining also treat a DBNull cell value
                ' as empty. Or evaluates both tests.
                If IsNothing(board.Item(12, rowno).Value) Or IsDBNull(board.Item(12, rowno).Value) Then
                    sqlparam2(12).Value = DBNull.Value
                Else
                    sqlparam2(12).Value = Trim(board.Item(12, rowno).Value)
                End If
                sqlparam2(13) = New SqlParameter("@remaining", SqlDbType.Int)
                sqlparam2(13).Direction = ParameterDirection.Input

                If IsNothing(board.Item(13, rowno).Value) Or IsDBNull(board.Item(13, rowno).Value) Then
                    sqlparam2(13).Value = DBNull.Value
                Else
                    sqlparam2(13).Value = Trim(board.Item(13, rowno).Value)
                End If

                ' The text columns pref and pattern call ToString on the cell before trimming it.
                sqlparam2(14) = New SqlParameter("@pref", SqlDbType.NVarChar, 100)
                sqlparam2(14).Direction = ParameterDirection.Input

                If IsNothing(board.Item(14, rowno).Value) Then
                    sqlparam2(14).Value = DBNull.Value
                Else
                    sqlparam2(14).Value = Trim(board.Item(14, rowno).Value.ToString)
                End If

                sqlparam2(15) = New SqlParameter("@pattern", SqlDbType.NVarChar, 100)
                sqlparam2(15).Direction = ParameterDirection.Input

                If IsNothing(board.Item(15, rowno).Value) Then
                    sqlparam2(15).Value = DBNull.Value
                Else
                    sqlparam2(15).Value = Trim(board.Item(15, rowno).Value.ToString)
                End If

                ' The header values are rebuilt from the controls on every row. The date string in
                ' yyyy-MM-dd form is exactly ten characters, which matches this parameter's
                ' declared size.
                sqlparam2(16) = New SqlParameter("@testdate", SqlDbType.NVarChar, 10)
                sqlparam2(16).Direction = ParameterDirection.Input
                sqlparam2(16).Value = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")


                sqlparam2(17) = New SqlParameter("@testcentre", SqlDbType.NVarChar, 10)
                sqlparam2(17).Direction = ParameterDirection.Input
                ' Here the combo text is trimmed before its first three characters are taken, so
                ' leading spaces are dropped from the centre code.
                sqlparam2(17).Value = Trim(cmbtest.Text).ToString().Substring(0, 3)


                sqlparam2(18) = New SqlParameter("@setno", SqlDbType.Int)

                sqlparam2(18).Direction = ParameterDirection.Input
                ' Every row gets the same set number, which ties all rows of one save together.
                sqlparam2(18).Value = setno


                ' From here on, grid column and parameter index no longer match: columns 16 and 17
                ' feed parameters 19 and 20, because slots 16 to 18 hold header values.
                sqlparam2(19) = New SqlParameter("@omr1", SqlDbType.NVarChar, 15)
                sqlparam2(19).Direction = ParameterDirection.Input

                If IsNothing(board.Item(16, rowno).Value) Then
                    sqlparam2(19).Value = DBNull.Value
                Else
                    sqlparam2(19).Value = Trim(board.Item(16, rowno).Value.ToString)
                End If

                sqlparam2(20) = New SqlParameter("@omr2", SqlDbType.NVarChar, 15)
                sqlparam2(20).Direction = ParameterDirection.Input

                If IsNothing(board.Item(17, rowno).Value) Then
                    sqlparam2(20).Value = DBNull.Value
                Else
                    sqlparam2(20).Value = Trim(board.Item(17, rowno).Value.ToString)
                End If


                sqlparam2(21) = New SqlParameter("@TestName", SqlDbType.NVarChar, 190)
                sqlparam2(21).Direction = ParameterDirection.Input
                sqlparam2(21).Value = cmbTestName.Text.ToString()

                sqlparam2(22) = New SqlParameter("@Mode", SqlDbType.NVarChar, 50)
                sqlparam2(22).Direction = ParameterDirection.Input

                ' This is the same Mode rule as in the set-number lookup, so each inserted row
                ' carries the mode that was used to compute setno.
                If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                    sqlparam2(22).Value = "All"
                ElseIf (chkFresh.Checked = True And chkEnrolled.Checked = False) Then
                    sqlparam2(22).Value = "Fresh"
                ElseIf (chkFresh.Checked = False And chkEnrolled.Checked = True) Then
                    sqlparam2(22).Value = "Enrolled"
                End If

                ' The DataTable returned by each insert call replaces the previous one in test and
                ' is not read afterwards.
                test = enrcheck("sp_insertseatingplan", sqlparam2)

            Next

        End If

        ' An empty string here means validation passed and every grid row was sent.
        Return msg

    End Function
End Class
