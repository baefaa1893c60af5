' Collects payment instruments against the fee due for the enrolment held in current_eno, in a
' grid where each row is one instrument. Load builds the grid's columns in a fixed order, fills
' the bank list and the Favour text from stored procedures, and puts the amount due and the
' expected mode into row 0. Button2_Click then runs checkvalidity, checkvalidity2 and a duplicate
' instrument-number prompt. It then calls sp_deletepaymentsn and finally savepaymentsn, and any
' failing step stops the chain. CellEndEdit keeps the running total and the date text up to date
' while the user types. Every routine addresses cells by column number, and each stored-procedure
' result is checked by looking for "Error" in its first cell.
Imports System.Globalization
Imports System.Data.SqlClient
''' <summary>
''' The column numbers set up in Load (5 amount, 6 mode, 7 date, 8 instrument number, 9 bank) are
''' shared by every method below, so inserting or reordering a column means updating all of those
''' indexes together.
''' </summary>
Public Class strcollection2

    Private Sub strcollection2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' The status labels start hidden; lstat3 still receives the running total text from
        ' CellEndEdit.
        lstat1.Visible = False
        lstat2.Visible = False
        lstat3.Visible = False


        ' Clearing both collections rebuilds the grid from nothing on each load, so the positional
        ' indexes used by the Columns(n) calls below line up with the Insert calls in this method.
        dgschol1.Columns.Clear()
        dgschol1.Rows.Clear()




        Dim idColumn As New DataGridViewTextBoxColumn()

        idColumn.Name = "c1"
        idColumn.HeaderText = "STrate"

        dgschol1.Columns.Insert(0, idColumn)
        ' Column 0 carries STRATE for the row but stays hidden and read-only.
        dgschol1.Columns(0).Visible = False


        Dim idColumn2 As New DataGridViewTextBoxColumn()

        idColumn2.Name = "c2"
        idColumn2.HeaderText = "STax"

        dgschol1.Columns.Insert(1, idColumn2)
        dgschol1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(1).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        ' Columns 1 to 4 hold the amount due, expected mode, due date and Favour text; they share
        ' the red style and are locked further down.
        dgschol1.Columns(1).DefaultCellStyle.ForeColor = Color.Red


        Dim idColumn3 As New DataGridViewTextBoxColumn()

        idColumn3.Name = "c3"
        idColumn3.HeaderText = "Mode"
        dgschol1.Columns.Insert(2, idColumn3)
        dgschol1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(2).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(2).DefaultCellStyle.ForeColor = Color.Red


        Dim idColumn4 As New DataGridViewTextBoxColumn()

        idColumn4.Name = "c4"
        idColumn4.HeaderText = "Due Date"
        dgschol1.Columns.Insert(3, idColumn4)
        dgschol1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(3).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(3).DefaultCellStyle.ForeColor = Color.Red



        Dim idColumn5 As New DataGridViewTextBoxColumn()

        idColumn5.Name = "c5"
        idColumn5.HeaderText = "Favour"
        dgschol1.Columns.Insert(4, idColumn5)
        dgschol1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        dgschol1.Columns(4).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(4).DefaultCellStyle.ForeColor = Color.Red

        Dim idColumn5a As New DataGridViewTextBoxColumn()

        idColumn5a.Name = "c6"
        ' Column 5 is the amount the user types; checkvalidity compares it with column 1, and
        ' savepaymentsn skips any row where it is empty.
        idColumn5a.HeaderText = "Amt. on Ins."
        dgschol1.Columns.Insert(5, idColumn5a)
        dgschol1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(5).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

        Dim idColumn6 As New DataGridViewComboBoxColumn()

        idColumn6.Name = "c7"
        idColumn6.HeaderText = "Mode of Inst."

        dgschol1.Columns.Insert(6, idColumn6)

        ' This item list contains CDC, DD and PDC, while checkvalidity and checkvalidity2 also
        ' test for NEFT.
        idColumn6.Items.Add("CDC")
        idColumn6.Items.Add("DD")
        idColumn6.Items.Add("PDC")
        dgschol1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(6).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

        Dim idColumn7 As New DataGridViewTextBoxColumn()

        idColumn7.Name = "c8"
        ' The header names the ddMMyyyy form that CellEndEdit parses with ParseExact when IsDate
        ' does not accept the typed text.
        idColumn7.HeaderText = "Dated(ddMMyyyy)"

        dgschol1.Columns.Insert(7, idColumn7)
        dgschol1.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(7).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

        Dim idColumn8 As New DataGridViewTextBoxColumn()

        idColumn8.Name = "c9"
        idColumn8.HeaderText = "Ins. No."
        dgschol1.Columns.Insert(8, idColumn8)
        dgschol1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(8).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)


        Dim idColumn8a As New DataGridViewComboBoxColumn()

        idColumn8a.Name = "c10"
        idColumn8a.HeaderText = "Drawn from"

        Dim dtbank As New DataTable
        Dim cmd As SqlCommand

        ' The adapter wraps this same command object, so giving the command its connection before
        ' Fill is enough for the adapter to use it.
        cmd = New SqlCommand("sp_getbank")


        cmd.CommandType = CommandType.StoredProcedure

        Dim da As New SqlDataAdapter(cmd)

        cmd.Connection = OpenConnection()

        Try


            da.Fill(dtbank)


        Catch ex As Exception
            ' On an exception the table gets a single text column and one row starting with
            ' "Error". The check below then handles a thrown exception the same way it handles an
            ' error row sent back by the procedure.
            dtbank.Columns.Add("desc", Type.GetType("System.String"))
            dtbank.Rows.Add("Error " + ex.ToString())
        End Try


        ' This sits after the Try block, so it runs whether Fill succeeded or failed.
        CloseConnection(cmd.Connection)

        If dtbank.Rows.Count > 0 Then

            ' InStr is 1-based and returns 0 when the text is absent, so "> 0" matches "Error"
            ' anywhere in the first cell. Leaving here also skips inserting the bank column and
            ' every column after it, and no data row is created.
            If InStr(dtbank.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(dtbank.Rows(0)(0).ToString())
                Button2.Enabled = False

                Exit Sub
            Else

                idColumn8a.Items.Clear()
                ' Only the first column of each returned row becomes a combo item.
                For k As Object = 0 To dtbank.Rows.Count - 1

                    idColumn8a.Items.Add(dtbank.Rows(k)(0).ToString())
                Next
            End If


        End If

        ' The column is inserted only after its items are loaded; if sp_getbank returned no rows,
        ' the combo has no choices and checkvalidity will reject the empty cell.
        dgschol1.Columns.Insert(9, idColumn8a)
        dgschol1.Columns(9).MinimumWidth = 200
        dgschol1.Columns(9).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)


        Dim idColumn9 As New DataGridViewComboBoxColumn()


        idColumn9.Name = "c11"
        idColumn9.HeaderText = "Clearing Type"

        dgschol1.Columns.Insert(10, idColumn9)

        idColumn9.Items.Add("Local")
        idColumn9.Items.Add("Outstation")
        dgschol1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        dgschol1.Columns(10).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)

        ' Clearing Type is hidden, but row 0 still gets "Local" below.
        dgschol1.Columns(10).Visible = False

        Dim idColumn9A As New DataGridViewTextBoxColumn()

        idColumn9A.Name = "c12"
        idColumn9A.HeaderText = "Category"
        dgschol1.Columns.Insert(11, idColumn9A)
        dgschol1.Columns(11).ReadOnly = True
        dgschol1.Columns(11).DefaultCellStyle.Font = New Font("Arial", 8, FontStyle.Regular, GraphicsUnit.Point)
        dgschol1.Columns(11).Visible = False


        Dim idColumn10 As New DataGridViewTextBoxColumn()

        idColumn10.Name = "c13"
        idColumn10.HeaderText = "STax"
        dgschol1.Columns.Insert(12, idColumn10)
        dgschol1.Columns(12).Visible = False


        Dim i As Integer = 0
        Dim totalamt As Integer = 0
        Dim totalduefee As Integer = 0

        Dim examfee As String = ""


        ' Only @eno is sent. The first cell of the first returned row is used as the Favour text,
        ' unless that cell contains "Error".
        Dim parameters(0) As Object

        parameters(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 20)
        parameters(0).Direction = ParameterDirection.Input
        parameters(0).Value = current_eno
        Dim dt As New DataTable

        dt = enrcheck("sp_strdetail4", parameters)

        If dt.Rows.Count > 0 Then

            If InStr(dt.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString())
                ' Exiting here leaves all thirteen columns in place but no data row, and the save
                ' button disabled.
                Button2.Enabled = False
                Exit Sub
            Else

                examfee = dt.Rows(0)(0).ToString()


            End If

        End If



        ' This adds the data row that the following lines fill as row 0.
        dgschol1.RowCount = dgschol1.RowCount + 1

        dgschol1.Item(0, 0).Value = STRATE
        dgschol1.Item(1, 0).Value = amt_tobe1
        totalamt += dgschol1.Item(1, 0).Value


        dgschol1.Item(2, 0).Value = "PDC"
        ' The due date uses the same yyyy-MM-dd text that the date column is normalised to, and
        ' checkvalidity2 compares the two through Convert.ToDateTime.
        dgschol1.Item(3, 0).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")

        dgschol1.Item(4, 0).Value = examfee


        ' The instrument mode starts as the expected mode, so an untouched row passes the "same
        ' mode" branch of checkvalidity.
        dgschol1.Item(6, 0).Value = Trim(dgschol1.Item(2, 0).Value)
        dgschol1.Item(10, 0).Value = "Local"
        dgschol1.Item(11, 0).Value = "Course Fee"

        ' New-row creation is turned off only after row 0 exists, so the validation loops over
        ' RowCount see just the filled rows.
        dgschol1.AllowUserToAddRows = False

        ' Columns 0 to 4 and 11 to 12 are locked, leaving only 5 to 10 open for user input.
        dgschol1.Columns(0).ReadOnly = True
        dgschol1.Columns(1).ReadOnly = True
        dgschol1.Columns(2).ReadOnly = True
        dgschol1.Columns(3).ReadOnly = True
        dgschol1.Columns(4).ReadOnly = True
        dgschol1.Columns(5).ReadOnly = False
        dgschol1.Columns(6).ReadOnly = False
        dgschol1.Columns(7).ReadOnly = False
        dgschol1.Columns(8).ReadOnly = False
        dgschol1.Columns(9).ReadOnly = False
        dgschol1.Columns(10).ReadOnly = False
        dgschol1.Columns(11).ReadOnly = True
        dgschol1.Columns(12).ReadOnly = True

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim balamt As Object = dgschol1.Item(1, 0).Value
        Dim insamt As Object = dgschol1.Item(5, 0).Value


        Dim tval As String = ""


        ' checkvalidity returns the text "0" when every row passes; otherwise it returns a message
        ' naming the first failing row (1-based) and column.
        tval = checkvalidity()

        If tval <> "0" Then
            MsgBox(tval)
            Exit Sub
        End If


        ' checkvalidity2 returns its integer code converted to a String, and the numeric Case
        ' labels convert it back; for example "3" selects the PDC past-date message.
        tval = checkvalidity2()

        Select Case tval

            ' Code 0 means every dated row passed, so execution moves on to the duplicate check.
            Case 0


            Case 1
                MsgBox("DD/CDC can't be for future date.")
                Exit Sub


            Case 2
                MsgBox("DD/CDC can't be older than 60 days.")
                Exit Sub

            Case 3

                MsgBox("PDC can't be for older date.")
                Exit Sub

            Case 4
                MsgBox("PDC can't be prior than 4 years.")
                Exit Sub

            Case 5
                MsgBox("Mode is not recognisable.")
                Exit Sub

        End Select



        ' Each pair of rows is compared on the instrument number in column 8. For exit plan codes
        ' other than APPROVAL and OPTIONAL even empty numbers are compared, while the Else branch
        ' skips rows whose number is empty. The user must type YES (any case, spaces trimmed) to
        ' go on; anything else, including an empty reply from Cancel, stops before any database
        ' call.
        If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then

            ' With a single row the outer loop runs from 0 to -1, so no pair is compared and no
            ' prompt appears.
            For j As Object = 0 To dgschol1.Rows.Count - 2
                For ji As Object = j + 1 To dgschol1.Rows.Count - 1


                    If dgschol1.Item(8, j).Value = dgschol1.Item(8, ji).Value Then

                        Dim xm As String = InputBox("The Instrument Number is already found. Do you want to Continue", "Suspected Duplicate")

                        If UCase(Trim(xm)) = "YES" Then


                        Else
                            Exit Sub

                        End If
                    End If

                Next
            Next
        Else

            For j As Object = 0 To dgschol1.Rows.Count - 2
                For ji As Object = j + 1 To dgschol1.Rows.Count - 1


                    If Not IsDBNull(dgschol1.Item(8, j).Value) And dgschol1.Item(8, j).Value <> "" Then

                        If dgschol1.Item(8, j).Value = dgschol1.Item(8, ji).Value Then

                            Dim xm As String = InputBox("The Instrument Number is already found. Do you want to Continue", "Suspected Duplicate")

                            If UCase(Trim(xm)) = "YES" Then


                            Else
                                Exit Sub

                            End If
                        End If

                    End If
                Next 'ji
            Next 'j

        End If


        ' sp_deletepaymentsn is called before any insert. If its first result cell holds "Error",
        ' savepaymentsn is never reached.
        Dim parameters(0) As SqlParameter

        parameters(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        parameters(0).Direction = ParameterDirection.Input
        parameters(0).Value = current_eno
        Dim dt As New DataTable

        dt = enrcheck("sp_deletepaymentsn", parameters)
        If dt.Rows.Count > 0 Then

            If InStr(dt.Rows(0)(0).ToString(), "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString())

                Exit Sub

            End If

        End If

        ' An empty return means no insert reported "Error"; otherwise the message from the last
        ' failing row is shown and the button stays enabled.
        Dim tr3 As String = savepaymentsn()
        If tr3 <> "" Then

            MsgBox(tr3)

            Exit Sub

        End If


        ' The button is disabled only after a successful save, so each load of the form can
        ' complete at most one save.
        Button2.Enabled = False

        MsgBox("Please go to view -> details of -> ST collection Ack to view receipt.")

    End Sub

    ''' <summary>
    ''' Sends one sp_insertpaymentsnst call for each grid row whose amount cell holds text, and
    ''' returns "" or the error text. Failing rows do not stop the loop, so later rows are still
    ''' sent, and msg keeps only the most recent error.
    ''' </summary>
    Private Function savepaymentsn() As String


        Dim msg As String = ""


        Dim j As Integer

        For j = 0 To dgschol1.RowCount - 1

            If Not IsNothing(dgschol1.Item(5, j).Value) Then
                If dgschol1.Item(5, j).Value.ToString() <> "" Then

                    Dim parameters(9) As SqlParameter

                    parameters(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
                    parameters(0).Direction = ParameterDirection.Input
                    parameters(0).Value = current_eno

                    parameters(1) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
                    parameters(1).Direction = ParameterDirection.Input

                    ' Empty text in the mode, instrument, date or bank cells is sent as DBNull
                    ' instead of an empty string.
                    If dgschol1.Item(6, j).Value.ToString() = "" Then
                        parameters(1).Value = DBNull.Value

                    Else

                        parameters(1).Value = dgschol1.Item(6, j).Value

                    End If


                    parameters(2) = New SqlParameter("@insno", SqlDbType.VarChar, 10)
                    parameters(2).Direction = ParameterDirection.Input


                    If dgschol1.Item(8, j).Value.ToString() = "" Then
                        ' @insno is declared as VarChar(10); checkvalidity has already cut the
                        ' number to its last six characters.
                        parameters(2).Value = DBNull.Value

                    Else
                        parameters(2).Value = dgschol1.Item(8, j).Value
                    End If

                    parameters(3) = New SqlParameter("@dated", SqlDbType.VarChar, 50)
                    parameters(3).Direction = ParameterDirection.Input


                    If dgschol1.Item(7, j).Value.ToString() = "" Then
                        parameters(3).Value = DBNull.Value

                    Else
                        ' By this point the date text has normally been rewritten as yyyy-MM-dd by
                        ' checkvalidity or CellEndEdit.
                        parameters(3).Value = dgschol1.Item(7, j).Value
                    End If

                    parameters(4) = New SqlParameter("@drawnfrom", SqlDbType.VarChar, 200)
                    parameters(4).Direction = ParameterDirection.Input

                    If dgschol1.Item(9, j).Value.ToString() = "" Then
                        parameters(4).Value = DBNull.Value
                    Else
                        parameters(4).Value = dgschol1.Item(9, j).Value
                    End If

                    parameters(5) = New SqlParameter("@insamount", SqlDbType.BigInt)
                    parameters(5).Direction = ParameterDirection.Input

                    If dgschol1.Item(5, j).Value.ToString() = "" Then
                        parameters(5).Value = DBNull.Value
                    Else
                        ' @insamount is BigInt and takes the raw column 5 value as the amount.
                        parameters(5).Value = dgschol1.Item(5, j).Value
                    End If

                    parameters(6) = New SqlParameter("@insdue", SqlDbType.BigInt)
                    parameters(6).Direction = ParameterDirection.Input

                    ' The enclosing If already requires column 5 to be non-empty, so this test
                    ' always falls to the Else and @insdue is sent as 0.
                    If dgschol1.Item(5, j).Value.ToString() = "" Then
                        parameters(6).Value = DBNull.Value
                    Else
                        parameters(6).Value = 0
                    End If

                    parameters(7) = New SqlParameter("@instax", SqlDbType.Decimal, 10, 2)
                    parameters(7).Direction = ParameterDirection.Input

                    ' @instax receives the same column 5 value as @insamount.
                    parameters(7).Value = dgschol1.Item(5, j).Value

                    parameters(8) = New SqlParameter("@eby", SqlDbType.VarChar, 200)
                    parameters(8).Direction = ParameterDirection.Input
                    ' The entering user and the centre come from DEFAULTUSER and current_centre.
                    parameters(8).Value = DEFAULTUSER

                    parameters(9) = New SqlParameter("@ccode", SqlDbType.VarChar, 10)
                    parameters(9).Direction = ParameterDirection.Input
                    parameters(9).Value = current_centre

                    Dim dt As New DataTable

                    dt = enrcheck("sp_insertpaymentsnst", parameters)

                    If dt.Rows.Count > 0 Then

                        If InStr(dt.Rows(0)(0).ToString(), "Error") > 0 Then
                            ' A later failing row replaces this message, so only the last error
                            ' reaches the caller.
                            msg = dt.Rows(0)(0).ToString()

                        Else

                        End If

                    End If

                End If
            End If

        Next

        Return msg
    End Function

    ''' <summary>
    ''' Adds Val of one column over every row. Val reads only a leading number, so "120abc" counts
    ''' as 120 and an empty cell as 0. Each running total is converted back to Integer, so fractions
    ''' are rounded at every step.
    ''' </summary>
    Private Function findsum(ByVal dg As DataGridView, ByVal col As Integer) As Integer

        Dim sum As Integer = 0
        For i As Object = 0 To dg.Rows.Count - 1

            sum += Val(dg.Item(col, i).Value)

        Next

        Return sum

    End Function

    ''' <summary>
    ''' The function has no declared return type, so it returns Object; Button2_Click compares the
    ''' result with "0". It walks the rows and, within each row, the cases for columns 5 to 9,
    ''' returning at the first problem; the loop also reaches 10, but no Case handles it.
    ''' </summary>
    Private Function checkvalidity()

        Dim cerror As Integer


        For i As Integer = 0 To dgschol1.RowCount - 1
            For j As Integer = 5 To 10
                Select Case j


                    Case 5
                        cerror = 0
                        ' The amount must be present and within 5 of the due amount in column 1,
                        ' in either direction. For example, with 1000 due, 1005 and 995 pass, but
                        ' 1006 and 994 fail.
                        If Not IsDBNull(dgschol1.Item(5, i).Value) AndAlso (dgschol1.Item(5, i).Value) <> "" Then

                            If Val(dgschol1.Item(5, i).Value) > Val(dgschol1.Item(1, i).Value) Then


                                If Val(dgschol1.Item(5, i).Value) - Val(dgschol1.Item(1, i).Value) > 5 Then
                                    cerror += 1
                                End If

                            Else

                                If Val(dgschol1.Item(1, i).Value) - Val(dgschol1.Item(5, i).Value) > 5 Then
                                    cerror += 1

                                End If

                            End If

                            If cerror <> 0 Then
                                Return "check Amount in Row = " + (i + 1).ToString + ", col= " + j.ToString
                            End If


                        Else

                            Return "check Amount in Row = " + (i + 1).ToString + ", col= " + j.ToString
                        End If

                    Case 6

                        cerror = 0


                        ' An empty mode cell falls through this Case without any error; only a
                        ' filled mode is compared with the expected mode in column 2.
                        If Not IsDBNull(dgschol1.Item(6, i).Value) AndAlso (dgschol1.Item(6, i).Value) <> "" Then


                            ' If the entered mode equals the expected mode, the row passes.
                            If dgschol1.Item(6, i).Value.ToString() = dgschol1.Item(2, i).Value.ToString() Then

                            ElseIf ((dgschol1.Item(2, i).Value.ToString() = "DD") And (dgschol1.Item(6, i).Value.ToString() = "CDC") Or (dgschol1.Item(2, i).Value.ToString() = "CDC") And (dgschol1.Item(6, i).Value.ToString() = "NEFT")) Then


                                ' Expected DD with CDC entered, or expected CDC with NEFT entered,
                                ' is accepted only if some row in the grid has DD or NEFT as its
                                ' mode. With a single row holding CDC, the count stays 0 and the
                                ' message is returned.
                                Dim crow As Integer = 0
                                Dim cDD As Integer = 0

                                For fi As Integer = 0 To dgschol1.RowCount - 1

                                    If dgschol1.Item(6, fi).Value.ToString() = "DD" Or dgschol1.Item(6, fi).Value.ToString() = "NEFT" Then
                                        cDD = cDD + 1

                                    End If
                                Next

                                If cDD = 0 Then

                                    Return "Atleast one DD should be collected."

                                End If

                            ElseIf ((dgschol1.Item(2, i).Value.ToString() = "DD") And (dgschol1.Item(6, i).Value.ToString() <> "NEFT")) Then

                                ' Any other mode on an expected-DD row is an error unless it is
                                ' NEFT.
                                cerror += 1

                            ElseIf ((dgschol1.Item(2, i).Value.ToString() = "CDC") And (dgschol1.Item(6, i).Value.ToString() <> dgschol1.Item(2, i).Value.ToString()) And dgschol1.Item(6, i).Value.ToString() <> "DD") Then

                                ' On an expected-CDC row, only CDC or DD avoids an error at this
                                ' point.
                                cerror += 1

                            ElseIf ((dgschol1.Item(2, i).Value.ToString() = "PDC") And (dgschol1.Item(6, i).Value.ToString() <> dgschol1.Item(2, i).Value.ToString())) Then

                            End If


                            ' A PDC row with a different mode reaches here with cerror still 0, so
                            ' it passes.
                            If cerror <> 0 Then
                                Return "check Mode in Row = " + (i + 1).ToString + ", col= " + j.ToString
                            End If

                        End If


                    Case 7

                        cerror = 0


                        ' The date is required. A value IsDate accepts is rewritten in place as
                        ' yyyy-MM-dd, so checkvalidity2 and savepaymentsn see the normalised text.
                        If Not IsDBNull(dgschol1.Item(7, i).Value) AndAlso (dgschol1.Item(7, i).Value) <> "" Then



                            If dgschol1.Item(7, i).Value.ToString() <> "" Then


                                If Not IsDate(dgschol1.Item(7, i).Value) Then
                                    ' A failed date turns the row header dark red, and that colour
                                    ' is not reset when the row later passes.
                                    dgschol1.Rows(i).HeaderCell.Style.BackColor = Color.DarkRed
                                    cerror += 1
                                Else

                                    dgschol1.Item(7, i).Value = Convert.ToDateTime(dgschol1.Item(7, i).Value).ToString("yyyy-MM-dd")
                                End If

                            End If


                            If cerror <> 0 Then
                                Return "check Date/Date format in Row = " + (i + 1).ToString + ", col= " + j.ToString
                            End If

                        Else
                            Return "check Date/Date format in Row = " + (i + 1).ToString + ", col= " + j.ToString

                        End If

                    Case 8

                        cerror = 0


                        ' Numbers longer than six characters are cut to their last six, which must
                        ' be numeric; shorter numbers are rejected. For example, "AB123456"
                        ' becomes "123456" and passes, "12345" fails, and "12345X" fails. The
                        ' trimmed value stays in the cell and is what gets saved.
                        If Not IsNothing(dgschol1.Item(8, i)) And dgschol1.Item(8, i).Value <> "" Then

                            If dgschol1.Item(8, i).Value.ToString() <> "" Then

                                If Len(dgschol1.Item(8, i).Value.ToString()) > 6 Then

                                    Dim lenpos As Integer = Len(dgschol1.Item(8, i).Value.ToString())

                                    dgschol1.Item(8, i).Value = dgschol1.Item(8, i).Value.ToString().Substring(lenpos - 6)
                                    If Not IsNumeric(dgschol1.Item(8, i).Value.ToString()) Then cerror += 1

                                Else

                                    If Len(dgschol1.Item(8, i).Value.ToString()) <> 6 Then
                                        cerror += 1

                                    Else

                                        If Not IsNumeric(dgschol1.Item(8, i).Value.ToString()) Then

                                            cerror += 1
                                        End If

                                    End If

                                End If


                            End If


                            If cerror <> 0 Then
                                Return "check Instrument No. in Row = " + (i + 1).ToString + ", col= " + j.ToString
                            End If

                        Else
                            Return "check Instrument No. in Row = " + (i + 1).ToString + ", col= " + j.ToString

                        End If


                    Case 9

                        cerror = 0

                        ' For the bank, only an empty or missing value is rejected here.
                        If Not IsNothing(dgschol1.Item(9, i).Value) And dgschol1.Item(9, i).Value <> "" Then

                            If cerror <> 0 Then


                                Return "check Drawn from  in Row = " + (i + 1).ToString + ", col= " + j.ToString
                            End If
                        Else
                            Return "check Drawn from  in Row = " + (i + 1).ToString + ", col= " + j.ToString
                        End If

                End Select
            Next

        Next

        ' "0" is returned only after every row has passed all the checked columns.
        Return "0"

    End Function

    ''' <summary>
    ''' Returns the first date-rule code found: 0 for none, 1 for a DD/CDC/NEFT date after today, 3
    ''' for a past PDC date, 4 for a PDC more than four years out, and 5 for an unknown mode. Exit
    ''' For stops at the first failing row.
    ''' </summary>
    Private Function checkvalidity2() As String

        Dim error2 As Integer = 0


        For i As Object = 0 To dgschol1.RowCount - 1

            ' Rows without a date are skipped entirely, so their mode is not checked here either.
            If Not IsDBNull(dgschol1.Item(7, i).Value) And (dgschol1.Item(7, i).Value) <> "" Then

                ' The mode is trimmed and upper-cased before matching, so " dd" is treated as DD.
                Select Case UCase(Trim(dgschol1.Item(6, i).Value))


                    Case "DD", "CDC", "NEFT"

                        If Convert.ToDateTime(dgschol1.Item(7, i).Value) > Today Then

                            error2 = 1
                            Exit For
                        End If


                    Case "PDC"

                        ' A PDC dated today or earlier is allowed only when that date equals the
                        ' due date in column 3, which Load sets to today. So a PDC dated today
                        ' passes, and one dated yesterday fails with code 3.
                        If Convert.ToDateTime(dgschol1.Item(7, i).Value) <= Today And Convert.ToDateTime(dgschol1.Item(7, i).Value) <> Convert.ToDateTime(dgschol1.Item(3, i).Value) Then

                            error2 = 3
                            Exit For
                        End If

                        ' Only the calendar years are compared. A PDC dated four years after the
                        ' current year passes, even late in that year, while one dated five years
                        ' after fails with code 4.
                        Dim tyear As Integer = Year(Today)
                        Dim insyear As Integer = Year(Convert.ToDateTime(dgschol1.Item(7, i).Value))


                        If (insyear - tyear) > 4 Then
                            error2 = 4
                            Exit For
                        End If

                    Case Else
                        error2 = 5
                        Exit For

                End Select

            End If
        Next

        Return error2

    End Function

    Private Sub dgschol1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellContentClick

    End Sub

    Private Sub dgschol1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellEndEdit


        ' The column and row come from CurrentCell instead of the event arguments.
        Dim xcolumn As Integer = CType(dgschol1.CurrentCell.ColumnIndex, Integer)
        Dim xrow As Integer = CType(dgschol1.CurrentCell.RowIndex, Integer)


        Select Case xcolumn

            Case 5

                ' Recomputes the total of column 5 over all rows each time an amount is edited;
                ' Val takes each cell's leading number, so "1500" adds 1500 and "abc" adds 0.
                Dim totaamt As Integer = 0

                For i As Integer = 0 To dgschol1.RowCount - 1
                    If dgschol1.Item(5, i).Value <> Nothing Then

                        If dgschol1.Item(5, i).Value.ToString() <> "" Then
                            totaamt = totaamt + Val(dgschol1.Item(5, i).Value.ToString)
                        End If
                    End If
                Next

                lstat3.Text = "Total amount collected " & totaamt.ToString()

            Case 7

                If dgschol1.Item(7, xrow).Value <> "" Then

                    ' Text that IsDate accepts under the current culture is rewritten as
                    ' yyyy-MM-dd. Anything else is tried as exact ddMMyyyy with the invariant
                    ' culture.
                    If IsDate(dgschol1.Item(7, xrow).Value) Then

                        dgschol1.Item(7, xrow).Value = Convert.ToDateTime(dgschol1.Item(7, xrow).Value).ToString("yyyy-MM-dd")
                    Else

                        Try
                            Dim dx As Date = Date.ParseExact(dgschol1.Item(7, xrow).Value, "ddMMyyyy", CultureInfo.InvariantCulture)
                            dgschol1.Item(7, xrow).Value = Convert.ToDateTime(dx).ToString("yyyy-MM-dd")
                        Catch ex As Exception

                            ' When both parses fail the typed text stays in the cell, and
                            ' checkvalidity later rejects it through IsDate.
                            MsgBox("Date format Error.")
                        End Try


                    End If
                End If


        End Select

    End Sub
End Class
