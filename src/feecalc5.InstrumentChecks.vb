' Validates the instrument columns of the dgschol1 grid row by row, checking columns 5 to 10 of
' each row in turn. It returns a message for the first cell that fails, or the string "0" when
' every row passes. How strict it is depends on current_exitplancode: any code other than APPROVAL
' and OPTIONAL requires each field to be filled, while those two codes let blank cells through and
' check only what was entered. The check also changes the grid as it goes, rewriting dates to
' yyyy-MM-dd and instrument numbers to six characters. Rows before a failing one are therefore
' already rewritten when it returns.
Imports System.Globalization
Imports System.Data.SqlClient
Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The function has no As clause, so its result is an Object: a message with the 1-based row
    ''' and the grid column index, the DD collection message, or "0". Callers must compare the
    ''' result with "0" rather than test it for emptiness. The instrument-date rejection path leaves
    ''' through Exit Function after showing a message box, so the caller then receives Nothing.
    ''' </summary>
    Private Function checkvalidity()
        ' cnt counts faults for the current cell only. Every column branch resets it to 0 before
        ' testing, so a fault in one column never carries over to the next.
        Dim cnt As Integer = 0
        Dim row As Integer
        For row = 0 To Me.dgschol1.RowCount - 1
            ' Columns are visited 5 through 10 inside each row, so the earliest row fails first,
            ' and within a row the order is amount, mode, date, instrument number, drawn-from,
            ' then clearing type.
            For col = 5 To 10
            Select Case col
                Case 5
                    ' In strict mode a blank amount is a fault, and so is any amount more than 5
                    ' away from the expected amount in column 1, in either direction.
                    If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then   '---------------- Final Check for Amount
                        cnt = 0
                        If IsDBNull(Me.dgschol1.Item(5, row).Value) = True OrElse Convert.ToString(Me.dgschol1.Item(5, row).Value) = "" Then
                            cnt = cnt + 1
                        End If
                        ' Val turns blank or non-numeric text into 0. Example: with column 1 at
                        ' 1000, an entry of 1004 or 995 passes (differences 4 and 5), while 1006
                        ' fails because 6 is greater than 5.
                        If Val(Me.dgschol1.Item(5, row).Value) > Val(Me.dgschol1.Item(1, row).Value) Then
                            If Val(Me.dgschol1.Item(5, row).Value) - Val(Me.dgschol1.Item(1, row).Value) > 5 Then
                                cnt = cnt + 1
                            End If
                        Else
                            If Val(Me.dgschol1.Item(1, row).Value) - Val(Me.dgschol1.Item(5, row).Value) > 5 Then
                                cnt = cnt + 1

                            End If
                        End If
                        If cnt <> 0 Then
                            Return ("check Amount in Row = " & row + 1 & ", col= " & col)
                        End If
                    Else
                        ' In lenient mode only a missing cell object is a fault. The three empty
                        ' branches below accept a DBNull, Nothing or empty value, so the 5-unit
                        ' tolerance test runs only on a filled amount.
                        cnt = 0
                        If IsNothing(Me.dgschol1.Item(5, row)) Then
                            cnt = cnt + 1
                        Else
                            If IsDBNull(Me.dgschol1.Item(5, row).Value) Then
                            ElseIf (Me.dgschol1.Item(5, row).Value) = Nothing Then
                            ElseIf (Me.dgschol1.Item(5, row).Value.ToString = "") Then
                            ElseIf Val(Me.dgschol1.Item(5, row).Value) > Val(Me.dgschol1.Item(1, row).Value) Then
                                If Val(Me.dgschol1.Item(5, row).Value) - Val(Me.dgschol1.Item(1, row).Value) > 5 Then
                                    cnt = cnt + 1
                                End If
                            Else
                                If Val(Me.dgschol1.Item(1, row).Value) - Val(Me.dgschol1.Item(5, row).Value) > 5 Then
                                    cnt = cnt + 1
                                End If
                            End If
                        End If
                        If cnt <> 0 Then
                            Return ("check Amount in Row = " & row + 1 & ", col= " & col)
                        End If
                    End If
                Case 6
                    ' In strict mode an empty mode in column 6 counts as a fault. A filled mode is
                    ' then compared with the expected mode in column 2.
                    If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then       ' ----------------- Final check for Mode
                        cnt = 0
                        If (IsDBNull(Me.dgschol1.Item(6, row).Value)) OrElse (Me.dgschol1.Item(6, row).Value = "") Then
                            If Convert.ToString(Me.dgschol1.Item(6, row).Value) = "Wallet" Then
                            Else
                                cnt = cnt + 1
                            End If
                        End If
                        If (Me.dgschol1.Item(6, row).Value.ToString) <> "" Then
                            If Me.dgschol1.Item(6, row).Value.ToString = Me.dgschol1.Item(2, row).Value.ToString Then

                            Else
                                ' Paying an expected DD by CDC, or an expected CDC by NEFT, is
                                ' accepted only if some row in the grid has mode DD or NEFT. The
                                ' scan includes the current row, so a CDC-to-NEFT row always
                                ' satisfies it by itself. A DD-to-CDC row needs another row paid
                                ' by DD or NEFT.
                                If ((Me.dgschol1.Item(2, row).Value.ToString = "DD") And Me.dgschol1.Item(6, row).Value.ToString = "CDC") Or ((Me.dgschol1.Item(2, row).Value.ToString = "CDC") And Me.dgschol1.Item(6, row).Value.ToString = "NEFT") Then
                                    Dim r1, r2 As Integer
                                    r1 = 0 : r2 = 0
                                    For r1 = 0 To Me.dgschol1.RowCount - 1
                                        If Me.dgschol1.Item(6, r1).Value.ToString = "DD" Or Me.dgschol1.Item(6, r1).Value.ToString = "NEFT" Then
                                            r2 = r2 + 1
                                        End If
                                    Next
                                    If r2 = 0 Then
                                        Return ("Atleast one DD should be collected.")
                                    End If
                                ElseIf ((Me.dgschol1.Item(2, row).Value.ToString = "DD") And ((Me.dgschol1.Item(6, row).Value.ToString <> "NEFT") And (Me.dgschol1.Item(6, row).Value.ToString <> "Wallet"))) Then
                                    ' An expected DD may be paid by NEFT or Wallet. The CDC case
                                    ' was handled above, so any other mode here is a fault.
                                    cnt = cnt + 1
                                ElseIf ((Me.dgschol1.Item(2, row).Value.ToString = "CDC") And (Me.dgschol1.Item(6, row).Value.ToString <> Me.dgschol1.Item(2, row).Value.ToString) And (Me.dgschol1.Item(6, row).Value.ToString <> "DD")) Then
                                    ' An expected CDC may be paid by DD (NEFT was handled above).
                                    ' Any other different mode is a fault.
                                    cnt = cnt + 1
                                ElseIf ((Me.dgschol1.Item(2, row).Value.ToString = "PDC") And (Me.dgschol1.Item(6, row).Value.ToString <> Me.dgschol1.Item(2, row).Value.ToString)) Then

                                End If
                            End If
                        End If

                        ' A mismatch whose expected mode is PDC, or any mode not named above,
                        ' leaves cnt at 0 and so passes.
                        If cnt <> 0 Then

                            Return ("check Mode in Row = " & row + 1 & ", col= " & col)
                        End If
                    Else                         ' -- Approval or Optional Case
                        ' Lenient mode checks the mode only when it is filled. It applies the same
                        ' rules, except that the DD branch below has no Wallet exemption, so DD
                        ' paid by Wallet is a fault here.
                        cnt = 0
                        If (IsDBNull(Me.dgschol1.Item(6, row).Value) = False) AndAlso (Me.dgschol1.Item(6, row).Value <> "") Then
                            If Me.dgschol1.Item(6, row).Value.ToString = Me.dgschol1.Item(2, row).Value.ToString Then

                            Else
                                If ((Me.dgschol1.Item(2, row).Value.ToString = "DD") And Me.dgschol1.Item(6, row).Value.ToString = "CDC") Or ((Me.dgschol1.Item(2, row).Value.ToString = "CDC") And Me.dgschol1.Item(6, row).Value.ToString = "NEFT") Then
                                    Dim r1, r2 As Integer
                                    r1 = 0 : r2 = 0
                                    For r1 = 0 To Me.dgschol1.RowCount - 1
                                        If Me.dgschol1.Item(6, r1).Value.ToString = "DD" Or Me.dgschol1.Item(6, r1).Value.ToString = "NEFT" Then
                                            r2 = r2 + 1
                                        End If
                                    Next
                                    If r2 = 0 Then
                                        Return ("Atleast one DD should be collected.")
                                    End If
                                ElseIf ((Me.dgschol1.Item(2, row).Value.ToString = "DD") And (Me.dgschol1.Item(6, row).Value.ToString <> "NEFT")) Then
                                    cnt = cnt + 1
                                ElseIf ((Me.dgschol1.Item(2, row).Value.ToString = "CDC") And (Me.dgschol1.Item(6, row).Value.ToString <> Me.dgschol1.Item(2, row).Value.ToString) And (Me.dgschol1.Item(6, row).Value.ToString <> "DD")) Then
                                    cnt = cnt + 1
                                ElseIf ((Me.dgschol1.Item(2, row).Value.ToString = "PDC") And (Me.dgschol1.Item(6, row).Value.ToString <> Me.dgschol1.Item(2, row).Value.ToString)) Then

                                End If
                            End If
                            If cnt <> 0 Then

                                Return ("check Mode in Row = " & row + 1 & ", col= " & col)
                            End If
                        End If

                    End If

                Case 7
                    ' In strict mode a blank instrument date is a fault, and a filled one must be
                    ' a recognisable date.
                    If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then          '----------------- Final check for Instrument Date
                        cnt = 0
                        If IsDBNull(Me.dgschol1.Item(7, row).Value) = True OrElse (Me.dgschol1.Item(7, row).Value = "") Then
                            cnt = cnt + 1
                        End If
                        ' ToString on a DBNull value gives an empty string, so a DBNull cell skips
                        ' the format test and is reported through the count above.
                        If (Me.dgschol1.Item(7, row).Value.ToString <> "") Then
                            If Not IsDate(Me.dgschol1.Item(7, row).Value) Then
                                ' The row header is painted dark red to point the user at the row
                                ' with the bad date. The colour is not reset here when the date is
                                ' later corrected.
                                dgschol1.Rows(row).HeaderCell.Style.BackColor = Color.DarkRed
                                cnt = cnt + 1
                            Else
                                ' The date is stored back as yyyy-MM-dd text, whatever format the
                                ' user typed.
                                Me.dgschol1.Item(7, row).Value = Convert.ToDateTime(Me.dgschol1.Item(7, row).Value).ToString("yyyy-MM-dd")
                            End If
                        End If
                        If cnt <> 0 Then

                            Return ("check Date/Date format in Row = " & row + 1 & ", col= " & col)
                        End If
                    Else
                        cnt = 0
                        ' In lenient mode a blank date passes. A filled date is normalised and
                        ' then has to fall inside the allowed window below.
                        If (IsDBNull(Me.dgschol1.Item(7, row).Value) = False) AndAlso (Me.dgschol1.Item(7, row).Value <> "") Then
                            If (Me.dgschol1.Item(7, row).Value.ToString <> "") Then
                                If Not IsDate(Me.dgschol1.Item(7, row).Value) Then
                                    dgschol1.Rows(row).HeaderCell.Style.BackColor = Color.DarkRed
                                    cnt = cnt + 1
                                Else
                                    Me.dgschol1.Item(7, row).Value = Convert.ToDateTime(Me.dgschol1.Item(7, row).Value).ToString("yyyy-MM-dd")
                                End If
                                Try
                                    ' Today and the day 90 days earlier are formatted as ddMMyyyy
                                    ' and parsed back, which drops the time of day, so the day
                                    ' differences compare calendar dates only.
                                    Dim todt As String = Format(Date.Now, "ddMMyyyy")
                                    Dim befdt As String = Format(Date.Now.AddDays(-90), "ddMMyyyy")
                                    Dim dt As Date = Date.ParseExact(todt, "ddMMyyyy", CultureInfo.InvariantCulture)
                                    Dim dt_Beform As Date = Date.ParseExact(befdt, "ddMMyyyy", CultureInfo.InvariantCulture)
                                    ' The exact yyyy-MM-dd parse relies on the rewrite just above.
                                    ' If IsDate failed, this parse throws and the Catch adds a
                                    ' second count and shows "Date format Error.". Column 3 must
                                    ' also hold yyyy-MM-dd text, or the parse throws the same way.
                                    Dim CurrDt As Date = Date.ParseExact(Me.dgschol1.Item(7, row).Value, "yyyy-MM-dd", CultureInfo.InvariantCulture)
                                    Dim planjoindt As Date = Date.ParseExact(Me.dgschol1.Item(3, row).Value, "yyyy-MM-dd", CultureInfo.InvariantCulture)
                                    Dim dd1, dd2, dd3, dd4, dd5 As Integer
                                    ' DateDiff(Day, a, b) gives b minus a. So dd1 is the join date
                                    ' minus the instrument date, dd4 is today minus the instrument
                                    ' date, and dd5 is the instrument date minus the date 90 days
                                    ' ago.
                                    dd1 = DateDiff(DateInterval.Day, CurrDt, planjoindt)
                                    dd2 = DateDiff(DateInterval.Day, dt, CurrDt)
                                    dd3 = DateDiff(DateInterval.Day, dt, planjoindt)
                                    dd4 = DateDiff(DateInterval.Day, CurrDt, dt)
                                    dd5 = DateDiff(DateInterval.Day, dt_Beform, CurrDt)
                                    ' For NEFT the window is skipped and the date is kept as
                                    ' entered.
                                    If Me.dgschol1.Item(6, row).Value.ToString = "NEFT" Then
                                        Me.dgschol1.Item(7, row).Value = Convert.ToDateTime(CurrDt).ToString("yyyy-MM-dd")
                                    ElseIf (dd1 >= 0 And dd4 <= 0 And dd5 >= 0) Or (dd1 >= 0 And dd4 >= 0 And dd5 >= 0) Then
                                        Me.dgschol1.Item(7, row).Value = Convert.ToDateTime(CurrDt).ToString("yyyy-MM-dd")
                                    Else
                                        cnt = cnt + 1
                                        ' This path shows its own message and leaves the function
                                        ' at once, skipping the row and column message and
                                        ' returning Nothing.
                                        MsgBox("Please check your instrument date")
                                        Exit Function

                                    End If
                                Catch ex As Exception
                                    cnt = cnt + 1
                                    MsgBox("Date format Error.")
                                End Try
                            End If
                            If cnt <> 0 Then

                                Return ("check Date/Date format in Row = " & row + 1 & ", col= " & col)
                            End If
                        End If
                    End If
                Case 8
                    ' The instrument number is checked only in strict mode and only when the cell
                    ' value is not Nothing. In APPROVAL or OPTIONAL mode no instrument number test
                    ' fails.
                    If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" And Not IsNothing(Me.dgschol1.Item(8, row).Value) Then                   '----------------- Final check IN
                        cnt = 0
                        If IsDBNull(Me.dgschol1.Item(8, row).Value) = True Or (Me.dgschol1.Item(8, row).Value.ToString = "") Then
                            cnt = cnt + 1
                        End If
                        If (Me.dgschol1.Item(8, row).Value.ToString <> "") Then
                            ' A number longer than six characters is cut to its last six, then
                            ' must be numeric. Example: "1234567" becomes "234567".
                            If Len((Me.dgschol1.Item(8, row).Value.ToString)) > 6 Then
                                Dim lenval As Integer
                                lenval = Len((Me.dgschol1.Item(8, row).Value.ToString))
                                Me.dgschol1.Item(8, row).Value = (Me.dgschol1.Item(8, row).Value.ToString).Substring(lenval - 6)
                                If Not IsNumeric((Me.dgschol1.Item(8, row).Value.ToString)) Then cnt = cnt + 1
                            ElseIf Len((Me.dgschol1.Item(8, row).Value.ToString)) < 6 Then
                                ' A number shorter than six characters is trimmed and left-padded
                                ' with zeros to six, then must be numeric. Example: "123" becomes
                                ' "00000123", whose last six characters give "000123".
                                Me.dgschol1.Item(8, row).Value = Microsoft.VisualBasic.Right("00000" & Trim(Me.dgschol1.Item(8, row).Value.ToString), 6)
                                If Not IsNumeric((Me.dgschol1.Item(8, row).Value.ToString)) Then cnt = cnt + 1
                            Else
                                ' A value that was already 6 characters long is tested as
                                ' numeric here; the others are tested after being reshaped.
                                If Len((Me.dgschol1.Item(8, row).Value.ToString)) = 0 Then
                                    cnt = cnt + 1
                                ElseIf Not IsNumeric((Me.dgschol1.Item(8, row).Value.ToString)) Then
                                    cnt = cnt + 1
                                End If
                            End If
                        End If
                        If cnt <> 0 Then
                            Return ("check Instrument No. in Row = " & row + 1 & ", col= " & col)
                        End If
                    ElseIf current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" And Not IsNothing(Me.dgschol1.Item(8, row).Value) Then
                        cnt = 0
                        If IsDBNull(Me.dgschol1.Item(8, row).Value) = True Or (Me.dgschol1.Item(5, row).Value.ToString = "") Then
                            cnt = cnt + 1
                        End If
                        If (Me.dgschol1.Item(8, row).Value.ToString <> "") Then
                            If Len((Me.dgschol1.Item(8, row).Value.ToString)) > 6 Then
                                Dim lenval As Integer
                                lenval = Len((Me.dgschol1.Item(8, row).Value.ToString))
                                Me.dgschol1.Item(8, row).Value = (Me.dgschol1.Item(8, row).Value.ToString).Substring(lenval - 6)
                            ElseIf Len((Me.dgschol1.Item(8, row).Value.ToString)) <> 6 Then
                                Me.dgschol1.Item(8, row).Value = Microsoft.VisualBasic.Right("00000" & Trim(Me.dgschol1.Item(8, row).Value.ToString), 6)
                            Else
                                If Not IsNumeric((Me.dgschol1.Item(8, row).Value.ToString)) Then
                                    cnt = cnt + 1
                                End If
                            End If
                        End If
                        If cnt <> 0 Then
                            Return ("check Instrument No. in Row = " & row + 1 & ", col= " & col)
                        End If
                    End If
                Case 9
                    If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then          '----------------- Final check Drawn
                        cnt = 0
                        ' In strict mode the drawn-from field in column 9 is required whenever the
                        ' instrument number cell holds a value object, unless the mode is Wallet.
                        ' In Visual Basic, a Nothing value compared with "" tests equal, so a
                        ' Nothing drawn-from also counts as empty here.
                        If (IsNothing(Me.dgschol1.Item(9, row).Value) Or Me.dgschol1.Item(9, row).Value = "") And Not IsNothing(Me.dgschol1.Item(8, row).Value) Then
                            If Me.dgschol1.Item(6, row).Value = "Wallet" Then
                            Else
                                cnt = cnt + 1
                            End If
                        End If
                        If cnt <> 0 Then
                            Return ("check Drawn from  in Row = " & row + 1 & ", col= " & col)
                        End If
                    Else
                        ' cnt stays at 0 in this branch, so column 9 never fails in APPROVAL or
                        ' OPTIONAL mode.
                        cnt = 0
                        If IsNothing(Me.dgschol1.Item(9, row).Value) Or Me.dgschol1.Item(9, row).Value <> "" Then
                            If cnt <> 0 Then
                                Return ("check Drawn from  in Row = " & row + 1 & ", col= " & col)
                            End If
                        End If
                    End If
                Case 10
                    If current_exitplancode <> "APPROVAL" And current_exitplancode <> "OPTIONAL" Then          '----------------- Final check for Clearing type
                        cnt = 0
                        ' In strict mode a DBNull or empty clearing type in column 10 is a fault.
                        If IsDBNull(Me.dgschol1.Item(10, row).Value) = True OrElse Me.dgschol1.Item(10, row).Value = "" Then
                            cnt = cnt + 1
                        End If
                        If cnt <> 0 Then
                            Return ("check clearing type in Row = " & row + 1 & ", col= " & col)
                        End If
                    Else
                        ' cnt stays at 0 in this branch, so the clearing type never fails in
                        ' APPROVAL or OPTIONAL mode.
                        cnt = 0
                        If (IsDBNull(Me.dgschol1.Item(10, row).Value) = False) And (Me.dgschol1.Item(10, row).Value <> "") Then
                            If cnt <> 0 Then
                                Return ("check clearing type in Row = " & row + 1 & ", col= " & col)
                            End If
                        End If
                    End If
            End Select

            Next
        Next
        ' "0" is returned only after every row has passed every column check; callers read it as
        ' the success value.
        Return "0"
    End Function
End Class
