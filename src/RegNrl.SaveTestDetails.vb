' Saves one registration's test booking in two database steps: the payment record goes to
' sp_insertpart8, and then the test record goes to sp_insertpart1. Some payment modes add a
' follow-up call between the two steps, either a wallet update or a link between a Paytm or NEFT
' id and the registration. One choice made from the form's radio buttons and the wallmode field
' decides the @mode value sent to sp_insertpart1, the values sent to sp_insertpart8 and which
' follow-up runs. Failures in the payment steps are gathered into one message string, and the
' caller gets it in place of the sp_insertpart1 result. The form fields walid and balamt are read
' by the wallet steps and cleared there, so they must be set before this method is called.
Imports System.Data.SqlClient
Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The calls always run in this order: sp_insertpart8, then any follow-up, then sp_insertpart1.
    ''' sp_insertpart1 still runs after a payment error. Each failure assigns msg directly, so a
    ''' later failure in the same branch replaces an earlier one. The method returns that error
    ''' text, or else the first cell returned by sp_insertpart1, or else an empty string.
    ''' </summary>
    Private Function inserttestdetails() As String
        Dim objcmdgs As SqlCommand
        Dim ds As DataTable
        Dim gds As DataTable
        Dim msg As String = ""
        objcmdgs = New SqlCommand
        ' ds only receives the table returned by whichever sp_insertpart8 call runs; each call
        ' replaces the reference rather than adding rows to this table.
        ds = New DataTable
        ' The twelve slots are all for sp_insertpart1. Slots 0 to 9 are filled right away, slot 10
        ' (@mode) gets its value inside the payment branches, and slot 11 is filled after them.
        Dim p(11) As SqlParameter

        p(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = tregnot.Text
        objcmdgs.Parameters.Add(p(0))

        p(1) = New SqlParameter("@scheduleid", SqlDbType.BigInt)
        p(1).Direction = ParameterDirection.Input
        p(1).Value = v_scheduleid
        objcmdgs.Parameters.Add(p(1))


        p(2) = New SqlParameter("@studycentre", SqlDbType.NVarChar, 10)
        p(2).Direction = ParameterDirection.Input
        p(2).Value = sstudycentre.Text
        objcmdgs.Parameters.Add(p(2))
        p(3) = New SqlParameter("@class", SqlDbType.NVarChar, 2)
        p(3).Direction = ParameterDirection.Input
        p(3).Value = tclass.Text
        objcmdgs.Parameters.Add(p(3))

        p(4) = New SqlParameter("@ay", SqlDbType.NVarChar, 4)
        p(4).Direction = ParameterDirection.Input
        ' @ay takes the first four characters of the text form of whatever sovereign.finday
        ' returns. Substring throws ArgumentOutOfRangeException if that text is shorter than four
        ' characters.
        p(4).Value = sovereign.finday().ToString().Substring(0, 4)
        objcmdgs.Parameters.Add(p(4))


        p(5) = New SqlParameter("@regcentre", SqlDbType.NVarChar, 2)
        p(5).Direction = ParameterDirection.Input
        p(5).Value = sregcentre.Text
        objcmdgs.Parameters.Add(p(5))

        p(6) = New SqlParameter("@regby", SqlDbType.NVarChar, 20)
        p(6).Direction = ParameterDirection.Input
        p(6).Value = tregby.Text
        objcmdgs.Parameters.Add(p(6))


        p(7) = New SqlParameter("@formno", SqlDbType.NVarChar, 20)
        p(7).Direction = ParameterDirection.Input
        p(7).Value = tformno.Text
        objcmdgs.Parameters.Add(p(7))

        p(8) = New SqlParameter("@testfee", SqlDbType.Int)
        p(8).Direction = ParameterDirection.Input
        ' @testfee comes from the v_testfee field, while @amount below is parsed from the fee text
        ' box; the two come from separate sources and are not compared here.
        p(8).Value = v_testfee
        objcmdgs.Parameters.Add(p(8))

        p(9) = New SqlParameter("@amount", SqlDbType.Int)
        p(9).Direction = ParameterDirection.Input
        ' Val reads the leading number and stops at the first character it cannot use. For
        ' example, "1,500" gives 1 and an empty box gives 0. Its Double result is sent in an Int
        ' parameter.
        p(9).Value = Val(testfee.Text)
        objcmdgs.Parameters.Add(p(9))


        p(10) = New SqlParameter("@mode", SqlDbType.NVarChar, 10)
        p(10).Direction = ParameterDirection.Input

        ' The order of the tests decides the mode. This first test wins whenever wallmode is
        ' "CASH", even if the wallet button is checked, so the later wallet branch only ever sees
        ' wallet payments that are not cash. VB's Or evaluates all three conditions.
        If rbcash.Checked = True Or wallmode = "CASH" Or rbCard.Checked = True Then
            ' Card takes priority over cash. Cash covers both the cash button and a cash wallet
            ' with card unselected. Example: rbcash unchecked, rbCard unchecked and wallmode
            ' "CASH" give @mode "CASH".
            If rbCard.Checked = True Then
                p(10).Value = "CARD"
            Else
                p(10).Value = "CASH"
            End If

            ' Every branch builds its own sp_insertpart8 command with the same nine parameter
            ' names in the same order. Only the values differ, plus the @insno size in the Paytm
            ' and NEFT branches.
            Dim objcmdpart8 As New SqlCommand
            Dim ds9(8) As SqlParameter

            ds9(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
            ds9(0).Direction = ParameterDirection.Input
            ds9(0).Value = tregnot.Text
            objcmdpart8.Parameters.Add(ds9(0))

            ds9(1) = New SqlParameter("@rc", SqlDbType.NVarChar, 10)
            ds9(1).Direction = ParameterDirection.Input
            ds9(1).Value = sregcentre.Text
            objcmdpart8.Parameters.Add(ds9(1))


            ds9(2) = New SqlParameter("@drawn", SqlDbType.NVarChar, 100)
            ds9(2).Direction = ParameterDirection.Input

            ds9(3) = New SqlParameter("@insno", SqlDbType.NVarChar, 10)
            ds9(3).Direction = ParameterDirection.Input

            ds9(4) = New SqlParameter("@insdate", SqlDbType.NVarChar, 10)
            ds9(4).Direction = ParameterDirection.Input

            ' Cash and card payments have no bank name or instrument date, so @drawn and @insdate
            ' are sent as database NULL.
            ds9(2).Value = DBNull.Value
            objcmdpart8.Parameters.Add(ds9(2))
            ' @insno holds the wallet id for a cash wallet, global1.CardResp for card, and NULL
            ' otherwise. The card test reads the mode that was just stored in p(10).
            If wallmode = "CASH" Then
                ds9(3).Value = walid
            ElseIf p(10).Value = "CARD" Then
                ds9(3).Value = global1.CardResp
            Else
                ds9(3).Value = DBNull.Value
            End If
            objcmdpart8.Parameters.Add(ds9(3))

            ds9(4).Value = DBNull.Value
            objcmdpart8.Parameters.Add(ds9(4))

            ds9(5) = New SqlParameter("@appno", SqlDbType.NVarChar, 10)
            ds9(5).Direction = ParameterDirection.Input
            ' Here @appno is the form number, while the D.D, wallet, Paytm and NEFT branches send
            ' the registration number taken from p(0).
            ds9(5).Value = tformno.Text
            objcmdpart8.Parameters.Add(ds9(5))


            ds9(6) = New SqlParameter("@remark", SqlDbType.NVarChar, 150)
            ds9(6).Direction = ParameterDirection.Input

            ' t_remark is used only when at least one of cbschool, cbbd or cbzero is ticked;
            ' otherwise the remark starts out empty.
            If cbschool.Checked = True Or cbbd.Checked = True Or cbzero.Checked = True Then
                ds9(6).Value = t_remark
            Else
                ds9(6).Value = ""
            End If

            If wallmode = "CASH" Then
                ' The & operator joins the text, so with no checkbox ticked the remark becomes "
                ' Wallet CASH", with a leading space.
                ds9(6).Value = ds9(6).Value & " Wallet CASH"

            End If
            objcmdpart8.Parameters.Add(ds9(6))

            ds9(7) = New SqlParameter("@field5", SqlDbType.NVarChar, 50)
            ds9(7).Direction = ParameterDirection.Input
            ds9(7).Value = tbill.Text
            objcmdpart8.Parameters.Add(ds9(7))

            ds9(8) = New SqlParameter("@tregno", SqlDbType.NVarChar, 10)
            ds9(8).Direction = ParameterDirection.Input
            ' Each path sends its own fixed @tregno: "66" for a cash wallet, "4" for plain cash or
            ' card, "14" for D.D, "6" for wallet, "20" for Paytm and "30" for NEFT.
            If wallmode = "CASH" Then
                ds9(8).Value = "66"
            Else
                ds9(8).Value = "4"
            End If

            objcmdpart8.Parameters.Add(ds9(8))
            ds = sovereign.getsdatap("sp_insertpart8", objcmdpart8)

            If ds.Rows.Count > 0 Then
                Dim err9 As String = ds.Rows(0)(0).ToString()
                If InStr(err9.ToString, "Error") > 0 Then
                    If InStr(err9, " at ") > 0 Then
                        err9 = err9.ToString.Substring(0, InStr(err9, " at ") - 1)
                    End If
                    msg = "Error in saving technical details." + err9.ToString
                End If
            End If

            ' The wallet table is updated when a wallet id is present or the mode is cash wallet,
            ' so a cash-wallet save with a blank id still calls updatewallet. The amount passed is
            ' balamt, not the fee text box.
            If Trim(walid) <> "" Or wallmode = "CASH" Then


                Try

                    Dim dtwalletdup As DataTable
                    dtwalletdup = updatewallet(walid, balamt.ToString(), tregnot.Text)
                    If dtwalletdup.Rows.Count > 0 Then
                        ' Only a first cell exactly equal to "Error" counts as a failure. Any
                        ' other value, or an empty result table, is treated as success.
                        If dtwalletdup.Rows(0)(0).ToString <> "Error" Then

                        Else
                            MsgBox("Error in updating wallet details.")
                            msg = "Error in updating wallet details."
                        End If
                    End If
                    ' balamt and walid are cleared after success, after a reported error and after
                    ' an exception alike, so a later save on the same form starts without the old
                    ' wallet id or balance.
                    balamt = 0
                    walid = ""
                Catch ex As Exception
                    ' Any exception raised by the wallet update is shown and recorded in msg here.
                    ' It does not stop the method, so sp_insertpart1 still runs.
                    MsgBox("Error in updating Wallet table.")
                    msg = "Error in updating Wallet table."
                    balamt = 0
                    walid = ""
                End Try

            End If
        ElseIf rbdd.Checked = True Then
            ' The D.D path takes @drawn from cbank, @insno from insno and @insdate from insdated,
            ' and sends "" as the remark.
            p(10).Value = "D.D"
            Dim objcmdpart8 As New SqlCommand
            Dim ds9(8) As SqlParameter

            ds9(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
            ds9(0).Direction = ParameterDirection.Input
            ds9(0).Value = tregnot.Text
            objcmdpart8.Parameters.Add(ds9(0))

            ds9(1) = New SqlParameter("@rc", SqlDbType.NVarChar, 10)
            ds9(1).Direction = ParameterDirection.Input
            ds9(1).Value = sregcentre.Text
            objcmdpart8.Parameters.Add(ds9(1))


            ds9(2) = New SqlParameter("@drawn", SqlDbType.NVarChar, 100)
            ds9(2).Direction = ParameterDirection.Input
            ds9(3) = New SqlParameter("@insno", SqlDbType.NVarChar, 10)
            ds9(3).Direction = ParameterDirection.Input
            ds9(4) = New SqlParameter("@insdate", SqlDbType.NVarChar, 10)
            ds9(4).Direction = ParameterDirection.Input
            ds9(2).Value = cbank.Text
            objcmdpart8.Parameters.Add(ds9(2))
            ds9(3).Value = insno.Text

            objcmdpart8.Parameters.Add(ds9(3))

            ' insdated must hold exactly eight digits, in day, two-digit month, four-digit year
            ' order. Otherwise ParseExact throws FormatException, nothing here catches it, and
            ' neither stored procedure runs. The parsed date is written back as yyyy-MM-dd, which
            ' fills the ten characters of @insdate.
            Dim today As DateTime = DateTime.ParseExact(Trim(insdated.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
            ' Convert.ToDateTime returns the same value when it is given a DateTime, so indate
            ' equals the parsed date.
            Dim indate As DateTime = Convert.ToDateTime(today)
            Dim instr1 As String
            instr1 = indate.ToString("yyyy-MM-dd")

            ds9(4).Value = instr1
            objcmdpart8.Parameters.Add(ds9(4))

            ds9(5) = New SqlParameter("@appno", SqlDbType.NVarChar, 10)
            ds9(5).Direction = ParameterDirection.Input
            ds9(5).Value = p(0).Value
            objcmdpart8.Parameters.Add(ds9(5))

            ds9(6) = New SqlParameter("@remark", SqlDbType.NVarChar, 150)
            ds9(6).Direction = ParameterDirection.Input

            ds9(6).Value = ""

            objcmdpart8.Parameters.Add(ds9(6))

            ds9(7) = New SqlParameter("@field5", SqlDbType.NVarChar, 50)
            ds9(7).Direction = ParameterDirection.Input
            ds9(7).Value = tbill.Text
            objcmdpart8.Parameters.Add(ds9(7))

            ds9(8) = New SqlParameter("@tregno", SqlDbType.NVarChar, 10)
            ds9(8).Direction = ParameterDirection.Input
            ds9(8).Value = "14"
            objcmdpart8.Parameters.Add(ds9(8))
            ds = sovereign.getsdatap("sp_insertpart8", objcmdpart8)

            If ds.Rows.Count > 0 Then
                Dim err9 As String = ds.Rows(0)(0).ToString()
                If InStr(err9.ToString, "Error") > 0 Then
                    If InStr(err9, " at ") > 0 Then
                        err9 = err9.ToString.Substring(0, InStr(err9, " at ") - 1)
                    End If
                    msg = "Error in saving technical details." + err9.ToString
                End If
            End If

        ElseIf rbWallet.Checked = True And wallmode <> "CASH" Then
            ' The wallet branch runs only for a non-cash wallet, since every cash wallet was
            ' already taken by the first branch.
            p(10).Value = "Wallet"
            Dim objcmdpart8 As New SqlCommand
            Dim ds9(8) As SqlParameter

            ds9(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
            ds9(0).Direction = ParameterDirection.Input
            ds9(0).Value = tregnot.Text
            objcmdpart8.Parameters.Add(ds9(0))

            ds9(1) = New SqlParameter("@rc", SqlDbType.NVarChar, 10)
            ds9(1).Direction = ParameterDirection.Input
            ds9(1).Value = sregcentre.Text
            objcmdpart8.Parameters.Add(ds9(1))


            ds9(2) = New SqlParameter("@drawn", SqlDbType.NVarChar, 100)
            ds9(2).Direction = ParameterDirection.Input
            ds9(3) = New SqlParameter("@insno", SqlDbType.NVarChar, 10)
            ds9(3).Direction = ParameterDirection.Input
            ds9(4) = New SqlParameter("@insdate", SqlDbType.NVarChar, 10)
            ds9(4).Direction = ParameterDirection.Input
            ' In the wallet path @drawn carries the balance amount and @insno the wallet id.
            ds9(2).Value = balamt
            objcmdpart8.Parameters.Add(ds9(2))
            ds9(3).Value = walid

            objcmdpart8.Parameters.Add(ds9(3))

            ' Today here is the current system date, because the local today belongs only to the
            ' D.D branch. It is formatted yyyy-MM-dd for @insdate.
            Dim indate As DateTime = Convert.ToDateTime(Today)
            Dim instr1 As String
            instr1 = indate.ToString("yyyy-MM-dd")

            ds9(4).Value = instr1
            objcmdpart8.Parameters.Add(ds9(4))

            ds9(5) = New SqlParameter("@appno", SqlDbType.NVarChar, 10)
            ds9(5).Direction = ParameterDirection.Input
            ds9(5).Value = p(0).Value
            objcmdpart8.Parameters.Add(ds9(5))

            ds9(6) = New SqlParameter("@remark", SqlDbType.NVarChar, 150)
            ds9(6).Direction = ParameterDirection.Input

            ds9(6).Value = "Wallet"


            objcmdpart8.Parameters.Add(ds9(6))

            ds9(7) = New SqlParameter("@field5", SqlDbType.NVarChar, 50)
            ds9(7).Direction = ParameterDirection.Input
            ds9(7).Value = tbill.Text
            objcmdpart8.Parameters.Add(ds9(7))

            ds9(8) = New SqlParameter("@tregno", SqlDbType.NVarChar, 10)
            ds9(8).Direction = ParameterDirection.Input
            ds9(8).Value = "6"
            objcmdpart8.Parameters.Add(ds9(8))
            ds = sovereign.getsdatap("sp_insertpart8", objcmdpart8)

            If ds.Rows.Count > 0 Then
                Dim err9 As String = ds.Rows(0)(0).ToString()
                If InStr(err9.ToString, "Error") > 0 Then
                    If InStr(err9, " at ") > 0 Then
                        err9 = err9.ToString.Substring(0, InStr(err9, " at ") - 1)
                    End If
                    msg = "Error in saving technical details." + err9.ToString
                End If
            End If

            ' This wallet update runs only for a non-blank wallet id and passes the fee text box
            ' as the amount. A failure shows a message box but leaves msg unchanged, so the
            ' sp_insertpart1 result can still become the return value.
            If Trim(walid) <> "" Then

                Try
                    Dim dtwalletdup As DataTable
                    dtwalletdup = updatewallet(walid, testfee.Text.ToString(), tregnot.Text)
                    If dtwalletdup.Rows.Count > 0 Then
                        If dtwalletdup.Rows(0)(0).ToString <> "Error" Then

                        Else
                            MsgBox("Error in updating wallet details.")
                        End If
                    End If
                    balamt = 0
                    walid = ""
                Catch ex As Exception
                    MsgBox("Error in updating Wallet table.")
                    balamt = 0
                    walid = ""
                End Try

            End If
        ElseIf rbpaytm.Checked = True Then
            p(10).Value = "Paytm"
            Dim objcmdpart8 As New SqlCommand
            Dim ds9(8) As SqlParameter

            ds9(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
            ds9(0).Direction = ParameterDirection.Input
            ds9(0).Value = tregnot.Text
            objcmdpart8.Parameters.Add(ds9(0))

            ds9(1) = New SqlParameter("@rc", SqlDbType.NVarChar, 10)
            ds9(1).Direction = ParameterDirection.Input
            ds9(1).Value = sregcentre.Text
            objcmdpart8.Parameters.Add(ds9(1))


            ds9(2) = New SqlParameter("@drawn", SqlDbType.NVarChar, 100)
            ds9(2).Direction = ParameterDirection.Input
            ds9(2).Value = DBNull.Value
            objcmdpart8.Parameters.Add(ds9(2))

            ' Paytm and NEFT ids are sent in a 50-character @insno, wider than the 10 characters
            ' used by the other paths.
            ds9(3) = New SqlParameter("@insno", SqlDbType.NVarChar, 50)
            ds9(3).Direction = ParameterDirection.Input
            ds9(3).Value = Paytmid
            objcmdpart8.Parameters.Add(ds9(3))

            ds9(4) = New SqlParameter("@insdate", SqlDbType.NVarChar, 10)
            ds9(4).Direction = ParameterDirection.Input
            ds9(4).Value = DBNull.Value
            objcmdpart8.Parameters.Add(ds9(4))

            ds9(5) = New SqlParameter("@appno", SqlDbType.NVarChar, 10)
            ds9(5).Direction = ParameterDirection.Input
            ds9(5).Value = p(0).Value
            objcmdpart8.Parameters.Add(ds9(5))

            ds9(6) = New SqlParameter("@remark", SqlDbType.NVarChar, 150)
            ds9(6).Direction = ParameterDirection.Input

            ds9(6).Value = "Paytm"


            objcmdpart8.Parameters.Add(ds9(6))

            ds9(7) = New SqlParameter("@field5", SqlDbType.NVarChar, 50)
            ds9(7).Direction = ParameterDirection.Input
            ds9(7).Value = tbill.Text
            objcmdpart8.Parameters.Add(ds9(7))

            ds9(8) = New SqlParameter("@tregno", SqlDbType.NVarChar, 10)
            ds9(8).Direction = ParameterDirection.Input
            ds9(8).Value = "20"
            objcmdpart8.Parameters.Add(ds9(8))
            ds = sovereign.getsdatap("sp_insertpart8", objcmdpart8)

            If ds.Rows.Count > 0 Then
                Dim err9 As String = ds.Rows(0)(0).ToString()
                If InStr(err9.ToString, "Error") > 0 Then
                    If InStr(err9, " at ") > 0 Then
                        err9 = err9.ToString.Substring(0, InStr(err9, " at ") - 1)
                    End If
                    msg = "Error in saving technical details." + err9.ToString
                End If
            End If

            ' Once the payment row is written, the Paytm order id is linked to this registration
            ' through sp_updatePaytmid, along with v_testfee and global1.DEFAULTUSER. The id is
            ' trimmed here but was sent to sp_insertpart8 untrimmed.
            Dim pr(3) As SqlParameter

            pr(0) = New SqlParameter("@orderid", SqlDbType.NVarChar, 2000)
            pr(0).Direction = ParameterDirection.Input
            pr(0).Value = Trim(Paytmid)
            pr(1) = New SqlParameter("@reqamt", SqlDbType.Int)
            pr(1).Direction = ParameterDirection.Input
            pr(1).Value = v_testfee


            pr(2) = New SqlParameter("@regno", SqlDbType.VarChar, 20)
            pr(2).Direction = ParameterDirection.Input
            pr(2).Value = tregnot.Text

            pr(3) = New SqlParameter("@user", SqlDbType.VarChar, 100)
            pr(3).Direction = ParameterDirection.Input
            pr(3).Value = global1.DEFAULTUSER

            Dim dsotp As New DataTable
            dsotp = global1.enrcheckp("[sp_updatePaytmid]", pr)
            If dsotp.Rows.Count > 0 Then

                ' A result containing "Error" replaces msg with the raw text, without the prefix
                ' used for sp_insertpart8 errors. This also replaces any earlier sp_insertpart8
                ' error.
                If InStr(dsotp.Rows(0)(0).ToString(), "Error") > 0 Then
                    msg = dsotp.Rows(0)(0).ToString()
                Else

                End If
            End If
        ElseIf rbneft.Checked = True Then
            p(10).Value = "NEFT"
            Dim objcmdpart8 As New SqlCommand
            Dim ds9(8) As SqlParameter

            ds9(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
            ds9(0).Direction = ParameterDirection.Input
            ds9(0).Value = tregnot.Text
            objcmdpart8.Parameters.Add(ds9(0))

            ds9(1) = New SqlParameter("@rc", SqlDbType.NVarChar, 10)
            ds9(1).Direction = ParameterDirection.Input
            ds9(1).Value = sregcentre.Text
            objcmdpart8.Parameters.Add(ds9(1))


            ds9(2) = New SqlParameter("@drawn", SqlDbType.NVarChar, 100)
            ds9(2).Direction = ParameterDirection.Input
            ds9(2).Value = DBNull.Value
            objcmdpart8.Parameters.Add(ds9(2))

            ds9(3) = New SqlParameter("@insno", SqlDbType.NVarChar, 50)
            ds9(3).Direction = ParameterDirection.Input
            ds9(3).Value = NEFTid
            objcmdpart8.Parameters.Add(ds9(3))

            ds9(4) = New SqlParameter("@insdate", SqlDbType.NVarChar, 10)
            ds9(4).Direction = ParameterDirection.Input
            ds9(4).Value = DBNull.Value
            objcmdpart8.Parameters.Add(ds9(4))

            ds9(5) = New SqlParameter("@appno", SqlDbType.NVarChar, 10)
            ds9(5).Direction = ParameterDirection.Input
            ds9(5).Value = p(0).Value
            objcmdpart8.Parameters.Add(ds9(5))

            ds9(6) = New SqlParameter("@remark", SqlDbType.NVarChar, 150)
            ds9(6).Direction = ParameterDirection.Input

            ds9(6).Value = "NEFT"


            objcmdpart8.Parameters.Add(ds9(6))

            ds9(7) = New SqlParameter("@field5", SqlDbType.NVarChar, 50)
            ds9(7).Direction = ParameterDirection.Input
            ds9(7).Value = tbill.Text
            objcmdpart8.Parameters.Add(ds9(7))

            ds9(8) = New SqlParameter("@tregno", SqlDbType.NVarChar, 10)
            ds9(8).Direction = ParameterDirection.Input
            ds9(8).Value = "30"
            objcmdpart8.Parameters.Add(ds9(8))
            ds = sovereign.getsdatap("sp_insertpart8", objcmdpart8)

            If ds.Rows.Count > 0 Then
                Dim err9 As String = ds.Rows(0)(0).ToString()
                If InStr(err9.ToString, "Error") > 0 Then
                    If InStr(err9, " at ") > 0 Then
                        err9 = err9.ToString.Substring(0, InStr(err9, " at ") - 1)
                    End If
                    msg = "Error in saving technical details." + err9.ToString
                End If
            End If

            ' NEFT repeats the Paytm follow-up: it sends the trimmed NEFT id to sp_updateNEFTid
            ' with the same amount, registration number and user.
            Dim pr(3) As SqlParameter

            pr(0) = New SqlParameter("@orderid", SqlDbType.NVarChar, 2000)
            pr(0).Direction = ParameterDirection.Input
            pr(0).Value = Trim(NEFTid)
            pr(1) = New SqlParameter("@reqamt", SqlDbType.Int)
            pr(1).Direction = ParameterDirection.Input
            pr(1).Value = v_testfee


            pr(2) = New SqlParameter("@regno", SqlDbType.VarChar, 20)
            pr(2).Direction = ParameterDirection.Input
            pr(2).Value = tregnot.Text

            pr(3) = New SqlParameter("@user", SqlDbType.VarChar, 100)
            pr(3).Direction = ParameterDirection.Input
            pr(3).Value = global1.DEFAULTUSER

            Dim dsneft As New DataTable
            dsneft = global1.enrcheckp("[sp_updateNEFTid]", pr)
            If dsneft.Rows.Count > 0 Then

                ' As in the Paytm path, an "Error" result replaces msg with the raw text.
                If InStr(dsneft.Rows(0)(0).ToString(), "Error") > 0 Then
                    msg = dsneft.Rows(0)(0).ToString()
                Else

                End If
            End If

        End If

        ' @mode is added to the command only here, after the branch chain, because each branch
        ' sets its value in p(10) first.
        objcmdgs.Parameters.Add(p(10))

        p(11) = New SqlParameter("@billno", SqlDbType.NVarChar, 20)
        p(11).Direction = ParameterDirection.Input
        ' The same bill number reaches sp_insertpart8 as @field5 and sp_insertpart1 as @billno.
        p(11).Value = tbill.Text
        objcmdgs.Parameters.Add(p(11))

        gds = New DataTable
        ' The final message comes from this call whenever it returns a row and no earlier error was set.
        gds = sovereign.getsdatap("sp_insertpart1", objcmdgs)


        If gds.Rows.Count > 0 AndAlso msg = "" Then
            msg = gds.Rows(0)(0).ToString()
        End If
        ' Assigning to the function name sets the return value that the caller checks.
        inserttestdetails = msg
    End Function

End Class
