' Provides three order tools behind menu items: viewing a stored order, pulling a transaction
' status from the Paytm server into the database, and merging several order IDs. Each action asks
' for input with an InputBox, sends it as stored-procedure parameters through enrcheckp, and shows
' the first cell of the result. The rich text box stays hidden until a search fills it. Pulling
' builds its parameters by splitting the raw response text rather than parsing it as JSON.
Imports System.IO

Public Class Paytm
    Private Sub ViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItem.Click
        Dim orderid As String = InputBox("Please enter the OrderID", "Search Order ID")
        If Trim(orderid) <> "" Then
            Dim parm(0) As SqlClient.SqlParameter
            parm(0) = New SqlClient.SqlParameter("@orderid", SqlDbType.NVarChar, 200)
            parm(0).Direction = ParameterDirection.Input
            parm(0).Value = Trim(orderid)
            Dim dt As New DataTable
            ' The first column of the first returned row is read as one string whose parts are
            ' separated by periods.
            dt = enrcheckp("sp_searchOrderid", parm)
            If dt.Rows.Count > 0 Then
                Dim buf As String = dt.Rows(0).Item(0).ToString()
                Dim delimiter() As Char = {"."}
                Dim words() As String = buf.Split(delimiter)
                If words.Length > 0 Then
                    vrtb.Text = ""
                    vrtb.Visible = True
                    ' Each period-separated part gets its own line, so "a.b" shows as two lines.
                    For i As Integer = 0 To words.Length - 1
                        vrtb.Text = vrtb.Text & words(i).ToString & vbCrLf
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub Paytm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hidden until a successful search shows it.
        vrtb.Visible = False
    End Sub

    Private Sub PullToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PullToolStripMenuItem.Click
        Dim orderid As String = InputBox("Please enter the OrderID", "Pull Order ID")
        If Trim(orderid) <> "" Then
            ' Fourteen slots, so at most the first fourteen comma-separated response fields become
            ' parameters; a slot whose field has no colon stays Nothing.
            Dim parm(13) As SqlClient.SqlParameter

            ' The order ID goes into a JSON query string in which %22 is an encoded double quote.
            Dim requestt As System.Net.WebRequest = System.Net.WebRequest.Create(My.Settings.PaytmUrl & "/oltp/HANDLER_INTERNAL/TXNSTATUS?JsonData={%22MID%22:%22YOUR_MERCHANT_ID%22,%22ORDERID%22:%22" & Trim(orderid) & "%22}")
            Dim responseStreams As String
            Using responses As System.Net.WebResponse = requestt.GetResponse()
                Using streams As Stream = responses.GetResponseStream()
                    Using readers As New StreamReader(streams)
                        responseStreams = readers.ReadToEnd()
                    End Using
                End Using
            End Using
            Dim txnresponse As String = responseStreams.ToString
            Dim params As New List(Of String)()
            Dim values As New List(Of String)()
            Dim delimiter() As Char = {","}
            Dim words() As String = txnresponse.Split(delimiter)
            If words.Length > 0 Then
                ' Math.Min stops the loop at whichever runs out first, dropping any fields past
                ' the fourteenth.
                For p As Integer = 0 To Math.Min(words.Length, parm.Length) - 1
                    Dim vals As String = words(p).ToString
                    Dim delim() As Char = {":"}
                    ' A count of 2 splits only at the first colon, so a value such as a time keeps
                    ' its own colons.
                    Dim vas() As String = vals.Split(delim, 2)
                    If vas.Length > 1 Then
                        ' The parameter name is the key with quotes and braces removed, and the
                        ' value is the text after the first colon with quotes and braces removed. For
                        ' example, {"TXNID":"123" becomes @TXNID = 123.
                        parm(p) = New SqlClient.SqlParameter("@" & Replace(Replace(Replace(vas(0).ToString, """", ""), "{", ""), "}", ""), SqlDbType.VarChar, 200)
                        parm(p).Direction = ParameterDirection.Input
                        ' Only quotes and closing braces are removed here, since a value can end a
                        ' JSON object but does not start one.
                        parm(p).Value = Replace(Replace(vas(1).ToString, """", ""), "}", "")
                    End If
                Next

                Dim ds As New DataSet
                Dim paytmdt As New DataTable
                paytmdt = enrcheckp("sp_insertpaytmconfirmation", parm)
                If paytmdt.Rows.Count > 0 Then
                    ' Any result text containing "Invalid" is shown as is and ends the pull.
                    If InStr(paytmdt.Rows(0).Item(0).ToString, "Invalid") > 0 Then
                        MsgBox(paytmdt.Rows(0).Item(0).ToString)
                        Exit Sub
                    End If
                    ' Slot 8 holds the ninth response field; the Nothing check covers a field that
                    ' had no colon.
                    If parm(8) IsNot Nothing AndAlso InStr(parm(8).Value, "Invalid") > 0 Then
                        MsgBox(parm(8).Value)
                    Else
                        MsgBox("Pulled")
                    End If
                End If
            Else
                MsgBox("Unable to get the Transaction Status from Paytm Server")
            End If
        Else
            MsgBox("Unable to get response from Paytm Server")
        End If
    End Sub

    Private Sub MergeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MergeToolStripMenuItem.Click
        Dim orderids As String = InputBox("Please enter the OrderIDs (Comma Seperated)", "Merge OrderIDs")
        If Trim(orderids) <> "" Then
            Dim parm(0) As SqlClient.SqlParameter
            parm(0) = New SqlClient.SqlParameter("@orderid", SqlDbType.NVarChar, 200)
            parm(0).Direction = ParameterDirection.Input
            ' The whole comma-separated list is passed as one trimmed string, so any splitting of
            ' IDs happens in the procedure.
            parm(0).Value = Trim(orderids)
            Dim dt As New DataTable
            dt = enrcheckp("sp_MergeOrderids", parm)
            If dt.Rows.Count > 0 Then
                ' Val reads the leading number, so "150.5" counts as positive, while non-numeric
                ' text gives 0 and reports no merge.
                If Val(dt.Rows(0).Item(0).ToString) > 0 Then
                    MsgBox("Merged and the current balance is " & dt.Rows(0).Item(0).ToString)
                Else
                    MsgBox("Not merged or balance is 0")
                End If
            End If
        End If
    End Sub
End Class
