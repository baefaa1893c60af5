' Saves a registration's payment, father and mother details by building SqlParameter sets from the
' form's controls and passing them to stored-procedure helpers. inserttestdetailse picks a payment
' mode from the checked radio button and writes that payment record. It then writes the
' registration record through insertpart1 and returns either an empty string or an error message
' cut at the first " at ". insertfather and insertmother each send one parameter set to their own
' procedure through sovereign.getsdatap and show failures in a message box instead of returning
' them. The payment path reads the form fields balamt, walid, Paytmid, v_scheduleid and v_testfee,
' so these must be set before it runs, and a wallet payment clears balamt and walid afterwards.
Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    'For payment part

#Region "Private functions"


    ''' <summary>
    ''' Returns "" on success, otherwise the last error text set, because later failures overwrite
    ''' earlier ones. Slots cmd(0) to cmd(9) are filled first, the payment branch sets cmd(10) and
    ''' writes its own record, and cmd(11) and the registration insert come last. So the payment
    ''' record is always written before the registration record.
    ''' </summary>
    Private Function inserttestdetailse() As String
        inserttestdetailse = ""
        ' Twelve slots, indexes 0 to 11; cmd(11) is only filled after the payment branch, so the
        ' array is complete just before insertpart1 receives it.
        Dim cmd(11) As SqlClient.SqlParameter
        cmd(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        cmd(0).Direction = ParameterDirection.Input
        cmd(0).Value = tregnot.Text

        cmd(1) = New SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
        cmd(1).Direction = ParameterDirection.Input
        cmd(1).Value = v_scheduleid

        cmd(2) = New SqlClient.SqlParameter("@studycentre", SqlDbType.NVarChar, 10)
        cmd(2).Direction = ParameterDirection.Input
        cmd(2).Value = sstudycentre.Text

        cmd(3) = New SqlClient.SqlParameter("@class", SqlDbType.NVarChar, 2)
        cmd(3).Direction = ParameterDirection.Input
        cmd(3).Value = tclass.Text

        cmd(4) = New SqlClient.SqlParameter("@ay", SqlDbType.NVarChar, 4)
        cmd(4).Direction = ParameterDirection.Input
        ' Takes the first four characters of the string form of sovereign.finday(); a shorter
        ' string throws ArgumentOutOfRangeException, which nothing here catches.
        cmd(4).Value = sovereign.finday().ToString.Substring(0, 4)

        cmd(5) = New SqlClient.SqlParameter("@regcentre", SqlDbType.NVarChar, 2)
        cmd(5).Direction = ParameterDirection.Input
        cmd(5).Value = sregcentre.Text

        cmd(6) = New SqlClient.SqlParameter("@regby", SqlDbType.NVarChar, 20)
        cmd(6).Direction = ParameterDirection.Input
        cmd(6).Value = tregby.Text

        cmd(7) = New SqlClient.SqlParameter("@formno", SqlDbType.NVarChar, 20)
        cmd(7).Direction = ParameterDirection.Input
        cmd(7).Value = tformno.Text

        cmd(8) = New SqlClient.SqlParameter("@testfee", SqlDbType.Int)
        cmd(8).Direction = ParameterDirection.Input
        cmd(8).Value = v_testfee

        cmd(9) = New SqlClient.SqlParameter("@amount", SqlDbType.Int)
        cmd(9).Direction = ParameterDirection.Input
        ' Val reads the leading number and stops at the first non-numeric character, so "250abc"
        ' gives 250 and an empty box gives 0; the Double result goes into an Int parameter and may
        ' differ from v_testfee in cmd(8).
        cmd(9).Value = Val(testfee.Text)

        cmd(10) = New SqlClient.SqlParameter("@mode", SqlDbType.NVarChar, 10)
        cmd(10).Direction = ParameterDirection.Input

        Dim retstring As String

        ' Only the first checked button among cash, demand draft, wallet and Paytm is used. Each
        ' branch sends the same nine parameter names and differs only in the values for @drawn,
        ' @insno, @insdate, @remark and @tregno.
        If (rbcash.Checked = True) Then
            cmd(10).Value = "CASH"
            ' This array is passed to insertpart8, and its string result is checked for "Error" in
            ' the same way as every other save in this file.
            Dim pcmd(8) As SqlClient.SqlParameter
            pcmd(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
            pcmd(0).Direction = ParameterDirection.Input
            pcmd(0).Value = tregnot.Text

            pcmd(1) = New SqlClient.SqlParameter("@rc", SqlDbType.NVarChar, 10)
            pcmd(1).Direction = ParameterDirection.Input
            pcmd(1).Value = sregcentre.Text

            pcmd(2) = New SqlClient.SqlParameter("@drawn", SqlDbType.NVarChar, 100)
            pcmd(2).Direction = ParameterDirection.Input
            pcmd(3) = New SqlClient.SqlParameter("@insno", SqlDbType.NVarChar, 10)
            pcmd(3).Direction = ParameterDirection.Input
            pcmd(4) = New SqlClient.SqlParameter("@insdate", SqlDbType.NVarChar, 10)
            pcmd(4).Direction = ParameterDirection.Input

            ' Cash has no bank, instrument number or date, so these three go to the database as
            ' NULL.
            pcmd(2).Value = DBNull.Value
            pcmd(3).Value = DBNull.Value
            pcmd(4).Value = DBNull.Value
            pcmd(5) = New SqlClient.SqlParameter("@appno", SqlDbType.NVarChar, 10)
            pcmd(5).Direction = ParameterDirection.Input
            pcmd(5).Value = tformno.Text

            pcmd(6) = New SqlClient.SqlParameter("@remark", SqlDbType.NVarChar, 150)
            pcmd(6).Direction = ParameterDirection.Input
            ' The remark is t_remark only when one of the three concession check boxes is ticked;
            ' otherwise it is an empty string, not NULL.
            If cbschool.Checked = True Or cbbd.Checked = True Or cbzero.Checked = True Then
                pcmd(6).Value = t_remark
            Else
                pcmd(6).Value = ""
            End If

            pcmd(7) = New SqlClient.SqlParameter("@field5", SqlDbType.NVarChar, 50)
            pcmd(7).Direction = ParameterDirection.Input
            pcmd(7).Value = tbill.Text

            pcmd(8) = New SqlClient.SqlParameter("@tregno", SqlDbType.NVarChar, 10)
            pcmd(8).Direction = ParameterDirection.Input
            pcmd(8).Value = "24"

            retstring = insertpart8(pcmd)
            ' A result counts as an error if it contains "Error" anywhere. InStr is 1-based, so
            ' for "Error foo at bar" the " at " starts at 10, and Substring(0, 9) keeps "Error
            ' foo", dropping everything from the space before "at".
            If InStr(retstring.ToString, "Error") > 0 Then
                If InStr(retstring, " at ") > 0 Then
                    retstring = retstring.ToString.Substring(0, InStr(retstring, " at ") - 1)
                End If

                inserttestdetailse = "Error in saving technical details." + retstring.ToString
            End If

        ElseIf (rbdd.Checked = True) Then
            cmd(10).Value = "D.D"
            Dim pcmd(8) As SqlClient.SqlParameter
            pcmd(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
            pcmd(0).Direction = ParameterDirection.Input
            pcmd(0).Value = tregnot.Text

            pcmd(1) = New SqlClient.SqlParameter("@rc", SqlDbType.NVarChar, 10)
            pcmd(1).Direction = ParameterDirection.Input
            pcmd(1).Value = sregcentre.Text

            pcmd(2) = New SqlClient.SqlParameter("@drawn", SqlDbType.NVarChar, 100)
            pcmd(2).Direction = ParameterDirection.Input
            pcmd(3) = New SqlClient.SqlParameter("@insno", SqlDbType.NVarChar, 10)
            pcmd(3).Direction = ParameterDirection.Input
            pcmd(4) = New SqlClient.SqlParameter("@insdate", SqlDbType.NVarChar, 10)
            pcmd(4).Direction = ParameterDirection.Input

            pcmd(2).Value = cbank.Text
            pcmd(3).Value = insno.Text

            ' Expects exactly eight digits in day-month-year order, so "05032024" becomes 5 March
            ' 2024 and then "2024-03-05". Any other shape throws FormatException before this
            ' branch writes anything, and this method does not catch it.
            Dim insdate As DateTime = DateTime.ParseExact(Trim(insdated.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
            Dim Dateonly0 As Date = Convert.ToDateTime(insdate)
            Dim insdate1 As String = Dateonly0.ToString("yyyy-MM-dd")

            pcmd(4).Value = insdate1

            pcmd(5) = New SqlClient.SqlParameter("@appno", SqlDbType.NVarChar, 10)
            pcmd(5).Direction = ParameterDirection.Input
            ' cmd(0) holds tregnot.Text, so @appno here carries the registration number.
            pcmd(5).Value = cmd(0).Value
            pcmd(6) = New SqlClient.SqlParameter("@remark", SqlDbType.NVarChar, 150)
            pcmd(6).Direction = ParameterDirection.Input
            pcmd(6).Value = ""
            pcmd(7) = New SqlClient.SqlParameter("@field5", SqlDbType.NVarChar, 50)
            pcmd(7).Direction = ParameterDirection.Input
            pcmd(7).Value = tbill.Text

            pcmd(8) = New SqlClient.SqlParameter("@tregno", SqlDbType.NVarChar, 10)
            pcmd(8).Direction = ParameterDirection.Input
            pcmd(8).Value = "34"

            retstring = insertpart8(pcmd)
            If InStr(retstring.ToString, "Error") > 0 Then
                If InStr(retstring, " at ") > 0 Then
                    retstring = retstring.ToString.Substring(0, InStr(retstring, " at ") - 1)
                End If

                inserttestdetailse = "Error in saving technical details." + retstring.ToString
            End If

        ElseIf (rbWallet.Checked = True) Then
            cmd(10).Value = "Wallet"
            Dim pcmd(8) As SqlClient.SqlParameter
            pcmd(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
            pcmd(0).Direction = ParameterDirection.Input
            pcmd(0).Value = tregnot.Text

            pcmd(1) = New SqlClient.SqlParameter("@rc", SqlDbType.NVarChar, 10)
            pcmd(1).Direction = ParameterDirection.Input
            pcmd(1).Value = sregcentre.Text

            pcmd(2) = New SqlClient.SqlParameter("@drawn", SqlDbType.NVarChar, 100)
            pcmd(2).Direction = ParameterDirection.Input
            pcmd(3) = New SqlClient.SqlParameter("@insno", SqlDbType.NVarChar, 10)
            pcmd(3).Direction = ParameterDirection.Input
            pcmd(4) = New SqlClient.SqlParameter("@insdate", SqlDbType.NVarChar, 10)
            pcmd(4).Direction = ParameterDirection.Input

            ' For wallet payments the balance and wallet id held in balamt and walid travel in the
            ' @drawn and @insno slots, and @insdate is today's date as "yyyy-MM-dd".
            pcmd(2).Value = balamt
            pcmd(3).Value = walid

            Dim insdate As String

            Dim Dateonly0 As Date = Convert.ToDateTime(Today)
            insdate = Dateonly0.ToString("yyyy-MM-dd")

            pcmd(4).Value = insdate
            pcmd(5) = New SqlClient.SqlParameter("@appno", SqlDbType.NVarChar, 10)
            pcmd(5).Direction = ParameterDirection.Input
            pcmd(5).Value = cmd(0).Value
            pcmd(6) = New SqlClient.SqlParameter("@remark", SqlDbType.NVarChar, 150)
            pcmd(6).Direction = ParameterDirection.Input
            pcmd(6).Value = "Wallet"
            pcmd(7) = New SqlClient.SqlParameter("@field5", SqlDbType.NVarChar, 50)
            pcmd(7).Direction = ParameterDirection.Input
            pcmd(7).Value = tbill.Text

            pcmd(8) = New SqlClient.SqlParameter("@tregno", SqlDbType.NVarChar, 10)
            pcmd(8).Direction = ParameterDirection.Input
            pcmd(8).Value = "6"

            retstring = insertpart8(pcmd)
            If InStr(retstring.ToString, "Error") > 0 Then
                If InStr(retstring, " at ") > 0 Then
                    retstring = retstring.ToString.Substring(0, InStr(retstring, " at ") - 1)
                End If

                inserttestdetailse = "Error in saving technical details." + retstring.ToString
            End If
            ' The wallet update runs only when a wallet id is present, whether or not the payment
            ' insert above reported an error.
            If (Trim(walid) <> "") Then

                Try

                    Dim dt2 As New DataTable

                    dt2 = updatewallet(walid, balamt.ToString, tregnot.Text)


                    ' Only a first cell reading exactly "Error" triggers the message; any other
                    ' value, or an empty table, is taken as success.
                    If dt2.Rows.Count > 0 Then
                        If dt2.Rows(0)(0).ToString <> "Error" Then

                        Else
                            MsgBox("Error in updating wallet details.")
                        End If
                    End If
                    ' Clearing balamt and walid on both the success and the exception path keeps a
                    ' later save from reusing this wallet's values.
                    balamt = 0
                    walid = ""
                Catch ex As Exception

                    MsgBox("Error in updating Wallet table.")
                    balamt = 0
                    walid = ""

                End Try
            End If

        ElseIf (rbpaytm.Checked = True) Then
            cmd(10).Value = "Paytm"
            ' Unlike the other modes, Paytm adds its parameters to a SqlCommand and calls
            ' sp_insertpart8 through sovereign.getsdatap directly; @insno is widened to 50
            ' characters to hold Paytmid.
            Dim pcmd As New SqlClient.SqlCommand
            Dim pparam(8) As SqlClient.SqlParameter
            pparam(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
            pparam(0).Direction = ParameterDirection.Input
            pparam(0).Value = tregnot.Text
            pcmd.Parameters.Add(pparam(0))

            pparam(1) = New SqlClient.SqlParameter("@rc", SqlDbType.NVarChar, 10)
            pparam(1).Direction = ParameterDirection.Input
            pparam(1).Value = sregcentre.Text
            pcmd.Parameters.Add(pparam(1))

            pparam(2) = New SqlClient.SqlParameter("@drawn", SqlDbType.NVarChar, 100)
            pparam(2).Direction = ParameterDirection.Input
            pparam(2).Value = DBNull.Value
            pcmd.Parameters.Add(pparam(2))

            pparam(3) = New SqlClient.SqlParameter("@insno", SqlDbType.NVarChar, 50)
            pparam(3).Direction = ParameterDirection.Input
            pparam(3).Value = Paytmid
            pcmd.Parameters.Add(pparam(3))

            pparam(4) = New SqlClient.SqlParameter("@insdate", SqlDbType.NVarChar, 10)
            pparam(4).Direction = ParameterDirection.Input
            pparam(4).Value = DBNull.Value
            pcmd.Parameters.Add(pparam(4))
            pparam(5) = New SqlClient.SqlParameter("@appno", SqlDbType.NVarChar, 10)
            pparam(5).Direction = ParameterDirection.Input
            pparam(5).Value = cmd(0).Value
            pcmd.Parameters.Add(pparam(5))
            pparam(6) = New SqlClient.SqlParameter("@remark", SqlDbType.NVarChar, 150)
            pparam(6).Direction = ParameterDirection.Input
            pparam(6).Value = "Paytm"
            pcmd.Parameters.Add(pparam(6))
            pparam(7) = New SqlClient.SqlParameter("@field5", SqlDbType.NVarChar, 50)
            pparam(7).Direction = ParameterDirection.Input
            pparam(7).Value = tbill.Text
            pcmd.Parameters.Add(pparam(7))
            pparam(8) = New SqlClient.SqlParameter("@tregno", SqlDbType.NVarChar, 10)
            pparam(8).Direction = ParameterDirection.Input
            pparam(8).Value = "20"
            pcmd.Parameters.Add(pparam(8))

            Dim dt22 As DataTable = sovereign.getsdatap("sp_insertpart8", pcmd)

            ' An empty result table is taken as success, so no error text is recorded.
            If dt22.Rows.Count > 0 Then
                retstring = dt22.Rows(0)(0).ToString
                If InStr(retstring.ToString, "Error") > 0 Then
                    If InStr(retstring, " at ") > 0 Then
                        retstring = retstring.ToString.Substring(0, InStr(retstring, " at ") - 1)
                    End If

                    inserttestdetailse = "Error in saving technical details." + retstring.ToString
                End If
            End If



            ' This runs whatever the result of the insert above. If both report errors, this
            ' message overwrites the earlier one.
            Dim paymentDetailss(3) As SqlClient.SqlParameter
            ' Records the order id against the registration, using the trimmed Paytmid and
            ' v_testfee as the requested amount, not the typed testfee box.
            paymentDetailss(0) = New SqlClient.SqlParameter("@orderid", SqlDbType.NVarChar, 2000)
            paymentDetailss(0).Direction = ParameterDirection.Input
            paymentDetailss(0).Value = Trim(Paytmid)

            paymentDetailss(1) = New SqlClient.SqlParameter("@reqamt", SqlDbType.Int)
            paymentDetailss(1).Direction = ParameterDirection.Input
            paymentDetailss(1).Value = v_testfee

            paymentDetailss(2) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 20)
            paymentDetailss(2).Direction = ParameterDirection.Input
            paymentDetailss(2).Value = tregnot.Text

            paymentDetailss(3) = New SqlClient.SqlParameter("@user", SqlDbType.VarChar, 100)
            paymentDetailss(3).Direction = ParameterDirection.Input
            paymentDetailss(3).Value = DEFAULTUSER

            Dim dt As New DataTable
            Dim Rupdate As String = "[sp_updatePaytmid]"
            dt = enrcheckp(Rupdate, paymentDetailss)

            If dt.Rows.Count > 0 Then
                If (InStr(dt.Rows(0)(0).ToString, "Error") > 0) Then
                    ' This error text is stored as returned, without the "Error in saving
                    ' technical details." prefix or the " at " cut used elsewhere.
                    inserttestdetailse = dt.Rows(0)(0).ToString
                End If
            End If


        End If
        ' @billno is added after the branch, so every payment mode sends it; it repeats
        ' tbill.Text, which also went into @field5.
        cmd(11) = New SqlClient.SqlParameter("@billno", SqlDbType.NVarChar, 20)
        cmd(11).Direction = ParameterDirection.Input
        cmd(11).Value = tbill.Text

        Dim err As String

        err = insertpart1(cmd)

        ' A registration error replaces any payment error recorded earlier, since this assignment
        ' comes last.
        If InStr(err.ToString, "Error") > 0 Then
            If InStr(err, " at ") > 0 Then
                err = err.ToString.Substring(0, InStr(err, " at ") - 1)
            End If
            inserttestdetailse = "Error in saving registration details." + err.ToString
        End If
    End Function
    ''' <summary>
    ''' Returns "" in every case; save failures are only shown in a message box, so callers cannot
    ''' detect them from the return value.
    ''' </summary>
    Private Function insertfather() As String
        insertfather = ""
        '--- Insert part 2 Father details ----------------------
        Dim pcmd As New SqlClient.SqlCommand
        Dim Parameters(3) As SqlClient.SqlParameter
        Parameters(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        Parameters(0).Direction = ParameterDirection.Input
        Parameters(0).Value = tregnot.Text
        pcmd.Parameters.Add(Parameters(0))

        Parameters(1) = New SqlClient.SqlParameter("@fathername", SqlDbType.NVarChar, 100)
        Parameters(1).Direction = ParameterDirection.Input
        Dim fname As String
        fname = ""
        ' Each part is proper-cased and the three are joined with single spaces without trimming.
        ' So "ravi", "" and "kumar" give "Ravi  Kumar" with two spaces, and three blank parts give
        ' two spaces rather than NULL.
        fname = fname & StrConv(fname1.Text, VbStrConv.ProperCase)
        fname = fname & " " & StrConv(fname2.Text, VbStrConv.ProperCase)
        fname = fname & " " & StrConv(fname3.Text, VbStrConv.ProperCase)
        Parameters(1).Value = fname
        pcmd.Parameters.Add(Parameters(1))

        Parameters(2) = New SqlClient.SqlParameter("@fathermobile", SqlDbType.NVarChar, 20)
        Parameters(2).Direction = ParameterDirection.Input
        Parameters(2).Value = StrConv(fmobile.Text, VbStrConv.ProperCase)

        pcmd.Parameters.Add(Parameters(2))

        Parameters(3) = New SqlClient.SqlParameter("@fathermail", SqlDbType.NVarChar, 250)
        Parameters(3).Direction = ParameterDirection.Input
        ' Mail addresses are stored in lower case.
        Parameters(3).Value = StrConv(fmail.Text, VbStrConv.Lowercase)

        pcmd.Parameters.Add(Parameters(3))

        Dim dt As New DataTable
        dt = sovereign.getsdatap("sp_insertpart2Q", pcmd)

        ' Only the first cell of the first row is checked; an empty table shows no message.
        If dt.Rows.Count > 0 Then
            Dim retstring As String = dt.Rows(0)(0).ToString
            If InStr(retstring.ToString, "Error") > 0 Then
                If InStr(retstring, " at ") > 0 Then
                    retstring = retstring.ToString.Substring(0, InStr(retstring, " at ") - 1)
                End If

                MsgBox("Error in saving Father Details." + retstring.ToString)
            End If
        End If


    End Function
    ''' <summary>
    ''' Follows the same pattern as insertfather but calls sp_insertpart3Q1, and each mother field
    ''' is optional, sent as NULL when blank.
    ''' </summary>
    Private Function insertmother() As String
        insertmother = ""
        '-- insert Mother Details----------------------------------------

        Dim pcmd As New SqlClient.SqlCommand
        Dim Parameters(3) As SqlClient.SqlParameter
        Parameters(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        Parameters(0).Direction = ParameterDirection.Input
        Parameters(0).Value = tregnot.Text
        pcmd.Parameters.Add(Parameters(0))

        Parameters(1) = New SqlClient.SqlParameter("@mothermobile", SqlDbType.NVarChar, 20)
        Parameters(1).Direction = ParameterDirection.Input
        ' Only a completely empty box becomes NULL; text made only of spaces is sent as it is.
        If mmobile.Text <> "" Then
            Parameters(1).Value = StrConv(mmobile.Text, VbStrConv.ProperCase)
        Else
            Parameters(1).Value = DBNull.Value
        End If
        pcmd.Parameters.Add(Parameters(1))

        Parameters(2) = New SqlClient.SqlParameter("@mothermail", SqlDbType.NVarChar, 250)
        Parameters(2).Direction = ParameterDirection.Input
        If mmail.Text <> "" Then
            Parameters(2).Value = StrConv(mmail.Text, VbStrConv.Lowercase)
        Else
            Parameters(2).Value = DBNull.Value
        End If

        pcmd.Parameters.Add(Parameters(2))

        Parameters(3) = New SqlClient.SqlParameter("@mothername", SqlDbType.NVarChar, 250)
        Parameters(3).Direction = ParameterDirection.Input

        Dim fname As String
        fname = ""
        ' The parts are trimmed before joining. Three blank parts give "  ", which trims to "" and
        ' is sent as NULL, while "anita", "" and "rao" give "Anita  Rao" with a double space.
        fname = Trim(mname1.Text) & " " & Trim(mname2.Text) & " " & Trim(mname3.Text)
        If Trim(fname) = "" Then
            Parameters(3).Value = DBNull.Value
        Else
            Parameters(3).Value = StrConv(fname, VbStrConv.ProperCase)
        End If
        pcmd.Parameters.Add(Parameters(3))

        Dim dt As New DataTable
        dt = sovereign.getsdatap("sp_insertpart3Q1", pcmd)

        If dt.Rows.Count > 0 Then

            Dim retstring As String = dt.Rows(0)(0).ToString
            If InStr(retstring.ToString, "Error") > 0 Then
                If InStr(retstring, " at ") > 0 Then
                    retstring = retstring.ToString.Substring(0, InStr(retstring, " at ") - 1)
                End If

                MsgBox("Error in saving Mother Details." + retstring.ToString)
            End If
        End If

    End Function


#End Region


End Class
