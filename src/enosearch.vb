' Runs a search through a stored procedure and steps through the matching rows one at a time on a
' form. The proceed handler fills the shared table dtr, sets totcount to the last row index and
' sets currentcount to zero. The navigation handlers then move currentcount within 0..totcount and
' call clearval and then showval to redraw the labels. A search must run first, because every move
' reads its rows from dtr.
Imports System.Data.SqlClient
Imports MiveZa.global1
Public Class enosearch
    ''' <summary>
    ''' Index of the last row in dtr, not the row count, so it is zero both with no rows and with
    ''' one row.
    ''' </summary>
    Dim totcount = 0
    ''' <summary>
    ''' Zero-based index of the row on display; the labels show this value plus one.
    ''' </summary>
    Dim currentcount = 0
    Private dtr As DataTable = New DataTable

    Private Sub enosearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        ' A blank or whitespace-only search does nothing and keeps the earlier results and
        ' position.
        If Trim(t_search.Text) <> "" Then
            clearval()
            Dim param(0) As SqlParameter
            param(0) = New SqlParameter("@tsearch", SqlDbType.NVarChar, 20)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = Trim(t_search.Text)
            dtr = enrcheck("sp_findenrdet", param)
            If dtr.Rows.Count > 0 Then
                ' For example, 3 rows give totcount 2, so the label reads "Found records 3" and
                ' Next can reach indexes 1 and 2.
                totcount = (dtr.Rows.Count - 1)
                currentcount = 0
                B_first.Enabled = True
                B_next.Enabled = True
                B_last.Enabled = True
                B_previous.Enabled = True
                Ltotal.Text = "Found records " + (totcount + 1).ToString
                Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
                showval(currentcount)
            Else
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
        leno.Text = ""
    End Sub
    ''' <summary>
    ''' Copies columns 0 to 7 of row cc into the labels by position, so the result needs at least
    ''' eight columns in this order and cc must be a valid row index.
    ''' </summary>
    Private Sub showval(ByVal cc)
        lsname.Text = dtr.Rows(cc)(0).ToString
        lfname.Text = dtr.Rows(cc)(1).ToString
        Lmobile.Text = dtr.Rows(cc)(2).ToString
        Lmail.Text = dtr.Rows(cc)(3).ToString
        Label9.Text = dtr.Rows(cc)(4).ToString
        lcontact.Text = dtr.Rows(cc)(5).ToString
        lregno.Text = dtr.Rows(cc)(6).ToString
        leno.Text = dtr.Rows(cc)(7).ToString
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub B_first_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_first.Click
        If dtr.Rows.Count > 0 Then
            clearval()
            currentcount = 0
            showval(currentcount)
            Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
        End If
    End Sub

    Private Sub B_previous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_previous.Click
        If currentcount > 0 Then
            clearval()
            currentcount = currentcount - 1
            showval(currentcount)
            Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
        Else
            MsgBox("Not possible")
        End If
    End Sub

    Private Sub B_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_next.Click
        ' Stops at totcount, so with a single row (totcount 0) Next always reports "Not possible".
        If currentcount >= 0 And currentcount < totcount Then
            clearval()
            currentcount = currentcount + 1
            showval(currentcount)
            Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
        Else
            MsgBox("Not possible")
        End If
    End Sub

    Private Sub B_last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_last.Click
        If dtr.Rows.Count > 0 Then
            clearval()
            currentcount = totcount
            showval(currentcount)
            Lcurrent.Text = "Current Record " + (currentcount + 1).ToString
        Else
            MsgBox("Not possible")
        End If
    End Sub

End Class
