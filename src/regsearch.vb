''' <summary>
''' A search form that passes the trimmed search box text to enrcheck with the stored procedure name
''' "sp_findregdet" and keeps the returned DataTable in dtr. It then shows one row at a time in the
''' result labels. The fields currentcount and totcount, shared by every click handler, track the
''' position of the shown row, and the First, Previous, Next and Last buttons move that position
''' before calling showval. A new search clears the labels and resets the position to the first row.
''' </summary>
Public Class regsearch
    ''' <summary>
    ''' Holds the index of the last row, not the row count: with 5 rows it is 4, and the total label
    ''' adds 1 back.
    ''' </summary>
    Dim totcount = 0
    ''' <summary>
    ''' Zero-based index of the row on screen. The "Current Record" label shows it plus one.
    ''' </summary>
    Dim currentcount = 0
    Dim dtr As New DataTable
    Private Sub regsearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        ' A blank or whitespace-only search does nothing, so the previous results and position
        ' stay as they were.
        If Trim(t_search.Text) <> "" Then
            clearval()
            Dim param(0) As SqlClient.SqlParameter
            param(0) = New SqlClient.SqlParameter("@tsearch", SqlDbType.NVarChar, 20)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(t_search.Text)

            dtr = enrcheck("sp_findregdet", param)
            If dtr.Rows.Count > 0 Then

                totcount = dtr.Rows.Count - 1
                currentcount = 0
                B_first.Enabled = True
                B_next.Enabled = True
                B_last.Enabled = True
                B_previous.Enabled = True
                Ltotal.Text = "Found records " & (totcount + 1).ToString
                Lcurrent.Text = "Current Record " & (currentcount + 1).ToString
                showval(currentcount)
            Else
                ' dtr still holds the empty table here, which is why First and Last check
                ' Rows.Count rather than these counters.
                totcount = 0
                currentcount = 0

                B_first.Enabled = False
                B_next.Enabled = False
                B_last.Enabled = False
                B_previous.Enabled = False

                Ltotal.Text = "No records Found"
                Lcurrent.Text = ".."
            End If

        End If
    End Sub
    Private Sub clearval()
        lsname.Text = ""
        lfname.Text = ""
        Lmobile.Text = ""
        Lmail.Text = ""
        Label9.Text = ""
        lcontact.Text = ""
        lregno.Text = ""


    End Sub
    ''' <summary>
    ''' Reads columns 0 to 6 by position, so the procedure's result needs at least seven columns in
    ''' this order. cc must be a valid row index in dtr.
    ''' </summary>
    Private Sub showval(ByVal cc As Object)

        lsname.Text = dtr.Rows(cc).Item(0).ToString
        lfname.Text = dtr.Rows(cc).Item(1).ToString
        Lmobile.Text = dtr.Rows(cc).Item(2).ToString
        Lmail.Text = dtr.Rows(cc).Item(3).ToString
        Label9.Text = dtr.Rows(cc).Item(4).ToString
        lcontact.Text = dtr.Rows(cc).Item(5).ToString
        lregno.Text = dtr.Rows(cc).Item(6).ToString

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub B_first_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_first.Click
        clearval()
        If dtr.Rows.Count > 0 Then
            currentcount = 0
            showval(currentcount)
            Lcurrent.Text = "Current Record " & (currentcount + 1).ToString
        End If
    End Sub

    Private Sub B_previous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_previous.Click
        ' Stops at index 0, so the first row has no previous row.
        If currentcount > 0 Then
            clearval()
            currentcount = currentcount - 1
            showval(currentcount)
            Lcurrent.Text = "Current Record " & (currentcount + 1).ToString
        Else
            MsgBox("Not possible")
        End If
    End Sub

    Private Sub B_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_next.Click
        ' Moves on only while below the last index: with 3 rows totcount is 2, so Next from index
        ' 2 shows the message.
        If currentcount >= 0 And currentcount < totcount Then
            clearval()
            currentcount = currentcount + 1
            showval(currentcount)
            Lcurrent.Text = "Current Record " & (currentcount + 1).ToString
        Else
            MsgBox("Not possible")
        End If
    End Sub

    Private Sub B_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_last.Click
        clearval()
        If dtr.Rows.Count > 0 Then
            ' Jumps straight to the last index kept in totcount.
            currentcount = totcount
            showval(currentcount)
            Lcurrent.Text = "Current Record " & (currentcount + 1).ToString
        Else
            MsgBox("Not possible")
        End If
    End Sub
End Class
