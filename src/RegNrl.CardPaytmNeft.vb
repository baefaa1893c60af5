' Handles the fee-payment choice on the registration form, where each of three radio buttons
' (rbCard, rbpaytm, rbneft) runs the same gate when it becomes checked and then collects a payment
' reference. The gate needs v_changed or v_fchanged to be set. It clears and disables the
' demand-draft fields, checks that the selected status radio agrees with v_rstatus, and requires
' checktest() to return an empty string. Past the gate, rbCard sends a mobile number and v_testfee
' to sp_insertregurl and opens CardPayment with CardID set. rbpaytm and rbneft instead send
' comma-separated references and v_testfee through enrcheckp, and they keep the trimmed text in
' Paytmid or NEFTid when the result's first cell is accepted. Each rejection the handlers detect
' unchecks the button again.
Imports System.Data.SqlClient

Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    Private Sub rbCard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCard.CheckedChanged
        ' This runs on every toggle of rbCard, unchecking included, so a card reference from an
        ' earlier attempt does not carry over once the button changes.
        CardID = "" : CardResp = ""
        ' With both flags False, the button changes state without any check, prompt or field
        ' reset.
        If v_changed = True Or v_fchanged = True Then
            If rbCard.Checked = True Then
                ' Card, wallet or transfer payment replaces the demand-draft details, so that
                ' group is disabled and its fields are reset to blanks and the date placeholder.
                Me.gpdd.Enabled = False : Me.insno.Text = "" : Me.insdated.Text = "ddMMyyyy" : Me.cbank.Text = ""
                If Trim(Me.testfee.Text) = "" Or v_fchanged = True Or v_changed = True Then
                    ' The empty branches are the accepted pairings, and an empty v_rstatus counts
                    ' as fresh. Any other pairing, for example rbregistered checked while
                    ' v_rstatus is "E", falls to the Else and rejects the payment choice.
                    If rbfresh.Checked = True And (v_rstatus = "F" Or v_rstatus = "") Then
                    ElseIf rbregistered.Checked = True And v_rstatus = "R" Then
                    ElseIf rbenroled.Checked = True And v_rstatus = "E" Then
                    Else
                        ' Unchecking raises CheckedChanged again, but with Checked now False the
                        ' nested test skips the body, so the prompts do not repeat.
                        MsgBox("Incorrect student status.") : rbCard.Checked = False : Exit Sub
                    End If
                    ' An empty string means the form passed checktest; any other text is the
                    ' message shown at the Else below.
                    Dim strcheck As String = checktest()
                    If strcheck = "" Then
                        Dim Mobile As String
                        ' InputBox returns an empty string on Cancel, which fails the length test
                        ' below.
                        Mobile = InputBox("Please enter Mobileno", "Mobile")
                        ' Only the character count is tested here. The text goes into a BigInt
                        ' parameter, so a ten-character value that is not a number fails when Fill
                        ' runs, inside the Try.
                        If Mobile.ToString.Length = 10 Then
                            Dim dtenrcheck As New DataTable
                            Dim cmd As New SqlCommand("sp_insertregurl")
                            cmd.CommandType = CommandType.StoredProcedure
                            cmd.Parameters.Clear()
                            Dim Mobilepara As New SqlParameter("@mobno", SqlDbType.BigInt)
                            Mobilepara.Direction = ParameterDirection.Input
                            Mobilepara.Value = Mobile.ToString
                            cmd.Parameters.Add(Mobilepara)
                            Dim feesspar As New SqlParameter("@amt", SqlDbType.BigInt)
                            feesspar.Direction = ParameterDirection.Input
                            feesspar.Value = v_testfee
                            cmd.Parameters.Add(feesspar)
                            Dim sdaenrcheck As New SqlDataAdapter(cmd)
                            ' The connection is attached after the adapter is built, and
                            ' CloseConnection below releases it after both the success and the
                            ' error path.
                            cmd.Connection = OpenConnection2()
                            Try
                                sdaenrcheck.Fill(dtenrcheck)
                                ' On an empty result, Rows(0) throws, and the Catch reports it and
                                ' unchecks the button. A first cell of 123 becomes CardID "S123"
                                ' before CardPayment opens. An empty first cell leaves CardID
                                ' blank and the button checked.
                                If dtenrcheck.Rows(0).Item(0).ToString <> "" Then
                                    CardID = "S" & Trim(dtenrcheck.Rows(0).Item(0).ToString)
                                    CardPayment.Show()
                                End If
                            Catch ex As Exception
                                dtenrcheck.Columns.Add("desc", Type.GetType("System.String"))
                                dtenrcheck.Rows.Add("Error " & ex.ToString)
                                MsgBox("Error " & ex.Message) : rbCard.Checked = False
                            End Try
                            CloseConnection(cmd.Connection)
                        Else
                            MsgBox("Invalid mobile number") : rbCard.Checked = False

                        End If
                    Else
                        MsgBox(strcheck) : rbCard.Checked = False
                    End If
                    ' Leaves once the card flow has run, whatever its outcome.
                    Exit Sub
                Else
                End If

            Else
            End If
        End If
    End Sub


    Private Sub rbpaytm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbpaytm.CheckedChanged
        ' Same gate as rbCard, except that CardID is not touched here.
        If v_changed = True Or v_fchanged = True Then
            If rbpaytm.Checked = True Then
                Me.gpdd.Enabled = False : Me.insno.Text = "" : Me.insdated.Text = "ddMMyyyy" : Me.cbank.Text = ""
                If Trim(Me.testfee.Text) = "" Or v_fchanged = True Or v_changed = True Then
                    If rbfresh.Checked = True And (v_rstatus = "F" Or v_rstatus = "") Then
                    ElseIf rbregistered.Checked = True And v_rstatus = "R" Then
                    ElseIf rbenroled.Checked = True And v_rstatus = "E" Then
                    Else
                        MsgBox("Incorrect student status.") : rbpaytm.Checked = False : Exit Sub
                    End If

                    Dim strcheck As String = checktest()
                    If strcheck = "" Then
                        Dim Paytmorderid As String
                        ' The whole comma-separated text is sent as one NVarChar(2000) value and
                        ' is not split on this side.
                        Paytmorderid = InputBox("Please enter the OrderiDs (Comma seperated)", "PAYTM ORDER IDs")

                        ' Blank input, including Cancel, unchecks without a message.
                        If Trim(Paytmorderid) <> "" Then
                            Dim PaytmCheckParamArray(1) As SqlParameter
                            PaytmCheckParamArray(0) = New SqlParameter("@orderid", SqlDbType.NVarChar, 2000)
                            PaytmCheckParamArray(0).Direction = ParameterDirection.Input
                            PaytmCheckParamArray(0).Value = Trim(Paytmorderid)
                            PaytmCheckParamArray(1) = New SqlParameter("@reqamt", SqlDbType.Int)
                            PaytmCheckParamArray(1).Direction = ParameterDirection.Input
                            PaytmCheckParamArray(1).Value = v_testfee
                            Dim PaytmCheckDB As New DataTable
                            ' Only the first cell of the first row of the table enrcheckp returns
                            ' is examined below.
                            PaytmCheckDB = enrcheckp("sp_getPaytmamount", PaytmCheckParamArray)
                            If PaytmCheckDB.Rows.Count > 0 Then
                                ' The match is by substring. Text containing "In Sufficient" or
                                ' "No Valid" rejects the payment, and any other text, even an
                                ' empty cell, is taken as acceptance.
                                If InStr(PaytmCheckDB.Rows(0).Item(0).ToString, "In Sufficient") > 0 Then
                                    MsgBox("There is a shortage of Required Amount " & PaytmCheckDB.Rows(0).Item(0).ToString)
                                    rbpaytm.Checked = False
                                ElseIf InStr(PaytmCheckDB.Rows(0).Item(0).ToString, "No Valid") > 0 Then
                                    MsgBox(PaytmCheckDB.Rows(0).Item(0).ToString)
                                    rbpaytm.Checked = False
                                Else
                                    ' The references are kept exactly as entered, trimmed, which
                                    ' is the same string that was checked.
                                    Paytmid = Trim(Paytmorderid)
                                End If
                            Else
                                ' An empty result table unchecks without a message.
                                rbpaytm.Checked = False
                            End If
                        Else
                            rbpaytm.Checked = False
                        End If
                    Else
                        MsgBox(strcheck) : rbpaytm.Checked = False
                    End If

                End If
            Else

            End If
        Else
        End If

    End Sub

    Private Sub rbneft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbneft.CheckedChanged
        ' Mirrors the rbpaytm handler for UTR numbers, reusing its local names but calling
        ' sp_getNEFTamount and storing into NEFTid.
        If v_changed = True Or v_fchanged = True Then
            If rbneft.Checked = True Then
                Me.gpdd.Enabled = False : Me.insno.Text = "" : Me.insdated.Text = "ddMMyyyy" : Me.cbank.Text = ""
                If Trim(Me.testfee.Text) = "" Or v_fchanged = True Or v_changed = True Then
                    If rbfresh.Checked = True And (v_rstatus = "F" Or v_rstatus = "") Then
                    ElseIf rbregistered.Checked = True And v_rstatus = "R" Then
                    ElseIf rbenroled.Checked = True And v_rstatus = "E" Then
                    Else
                        MsgBox("Incorrect student status.") : rbneft.Checked = False : Exit Sub
                    End If

                    Dim strcheck As String = checktest()
                    If strcheck = "" Then
                        Dim Paytmorderid As String
                        ' Cancel returns an empty string, which the blank test below rejects
                        ' silently.
                        Paytmorderid = InputBox("Please enter the UTR number (Comma Seperated)", "NEFT UTR Number")

                        If Trim(Paytmorderid) <> "" Then
                            Dim PaytmCheckParamArray(1) As SqlParameter
                            PaytmCheckParamArray(0) = New SqlParameter("@orderid", SqlDbType.NVarChar, 2000)
                            PaytmCheckParamArray(0).Direction = ParameterDirection.Input
                            PaytmCheckParamArray(0).Value = Trim(Paytmorderid)
                            PaytmCheckParamArray(1) = New SqlParameter("@reqamt", SqlDbType.Int)
                            PaytmCheckParamArray(1).Direction = ParameterDirection.Input
                            PaytmCheckParamArray(1).Value = v_testfee
                            Dim PaytmCheckDB As New DataTable
                            ' The same v_testfee amount is checked against the summed transfers,
                            ' and only the first cell of the result decides the outcome.
                            PaytmCheckDB = enrcheckp("sp_getNEFTamount", PaytmCheckParamArray)
                            If PaytmCheckDB.Rows.Count > 0 Then
                                ' Any first-cell text without either marker phrase counts as
                                ' acceptance, so NEFTid is set.
                                If InStr(PaytmCheckDB.Rows(0).Item(0).ToString, "In Sufficient") > 0 Then
                                    MsgBox("There is a shortage of Required Amount " & PaytmCheckDB.Rows(0).Item(0).ToString)
                                    rbneft.Checked = False
                                ElseIf InStr(PaytmCheckDB.Rows(0).Item(0).ToString, "No Valid") > 0 Then
                                    MsgBox(PaytmCheckDB.Rows(0).Item(0).ToString)
                                    rbneft.Checked = False
                                Else
                                    ' NEFTid holds the trimmed UTR list once the amount check
                                    ' passes. A later rejection unchecks the button but leaves
                                    ' this value in place.
                                    NEFTid = Trim(Paytmorderid)
                                End If
                            Else
                                ' An empty result table unchecks without a message, as in the
                                ' rbpaytm handler.
                                rbneft.Checked = False
                            End If
                        Else
                            rbneft.Checked = False
                        End If
                    Else
                        MsgBox(strcheck) : rbneft.Checked = False
                    End If
                End If
            Else
            End If
        Else
        End If

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim lnkstr As String = ""
        Try
            Dim URL As String = "http://www.coachingcentre.example/updates/sovereign/EIT-RC.rar"
            ' Process.Start on a URL string hands it to the shell, normally the default browser.
            ' Any failure is caught and reported, and the form stays open.
            Process.Start(URL)
        Catch ex As Exception
            lnkstr = "Error"
            MsgBox("Unable to open the download link." & vbCrLf & ex.Message)
        End Try
    End Sub

End Class
