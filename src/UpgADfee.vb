''' <summary>
''' Records one additional course-fee entry. On load, the course list is filled from every row of
''' sp_getadditional, and the category list only from the first row. When either list loses focus,
''' the fee head is read from column 2 of that course's row, so list positions must match dtr row
''' order. The add button checks an optional date, appends a grid row and saves the amount against
''' transrequest, removing the row again if the save fails.
''' </summary>
Public Class UpgADfee
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Row i of this table backs item i of cmbco, which the LostFocus lookups index by
    ''' SelectedIndex.
    ''' </summary>
    Dim dtr As New DataTable

    Private Sub UpgADfee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtr = enrcheck1("sp_getadditional")
        If dtr.Rows.Count > 0 Then
            cmbco.Items.Clear()
            cmbcat.Items.Clear()
            For iq As Int16 = 0 To dtr.Rows.Count - 1
                cmbco.Items.Add(dtr.Rows(iq).Item(0).ToString)
            Next
            ' Only the first row's category is offered, so cmbcat holds at most one item.
            cmbcat.Items.Add(dtr.Rows(0).Item(1).ToString)
        End If
    End Sub

    Private Sub bend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bend.Click
        ' The shared Additional values are cleared first, so they stay empty even when the date
        ' check exits early.
        Additional.Ainsno = ""
        Additional.Ainsdate = ""
        Additional.neft_amt = 0
        Dim chkdate As String = ""
        Dim ddat As DateTime
        ' An empty date is allowed and shown blank; a filled one must be exactly ddMMyyyy and is
        ' shown as yyyy-MM-dd.
        If tinsdate.Text <> "" Then
            Try
                ddat = DateTime.ParseExact(Trim(tinsdate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)

                chkdate = Convert.ToDateTime(ddat).ToString("yyyy-MM-dd")
            Catch em As Exception
                MsgBox("Date Conversion Error.")
                Exit Sub
            End Try
        End If
        Dim len As Integer
        ' The row count is the index of the new last row, reused below and for the rollback.
        len = dg.RowCount
        dg.Rows.Insert(len, 1)
        ' Only a failed save enables the button again, so the form adds one entry per opening.
        bend.Enabled = False
        dg.Item(0, len).Value = cmbco.Text & " - " & cmbcat.Text
        dg.Item(1, len).Value = "Course Fee"
        dg.Item(2, len).Value = chkdate
        dg.Item(3, len).Value = cmbmode.Text
        dg.Item(4, len).Value = lfhead.Text
        dg.Item(5, len).Value = tamount.Text
        dg.Item(6, len).Value = STRATE
        Dim dtu As New DataTable
        Dim prm3(1) As SqlClient.SqlParameter
        prm3(0) = New SqlClient.SqlParameter("@transrequest", SqlDbType.BigInt)
        prm3(0).Direction = ParameterDirection.Input
        prm3(0).Value = transrequest
        prm3(1) = New SqlClient.SqlParameter("@transfee", SqlDbType.BigInt)
        prm3(1).Direction = ParameterDirection.Input
        prm3(1).Value = tamount.Text
        Try
            dtu = enrcheck("[sp_updttranschol]", prm3)
            ' enrcheck reports a failed call as a row whose first value contains "Error".
            If InStr(dtu.Rows(0)(0).ToString, "Error") > 0 Then Throw New Exception(dtu.Rows(0)(0).ToString)
        Catch ex As Exception
            ' Removes the row added above so the grid keeps only saved entries.
            dg.Rows.RemoveAt(len)
            bend.Enabled = True
            MsgBox("Amount could not be saved: " & ex.Message)
        End Try
    End Sub

    Private Sub cmbcat_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcat.LostFocus
        ' Needs both a course and a category; otherwise the fee head is blanked.
        If cmbco.SelectedItem <> "" And cmbcat.SelectedItem <> "" Then
            lfhead.Text = dtr.Rows(cmbco.SelectedIndex).Item(2).ToString
        Else
            lfhead.Text = ""
        End If
    End Sub

    Private Sub cmbcat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbcat.SelectedIndexChanged
    End Sub

    Private Sub cmbco_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbco.LostFocus
        ' Same lookup as cmbcat_LostFocus, so whichever list loses focus last refreshes the fee
        ' head.
        If cmbco.SelectedItem <> "" And cmbcat.SelectedItem <> "" Then
            lfhead.Text = dtr.Rows(cmbco.SelectedIndex).Item(2).ToString
        Else
            lfhead.Text = ""
        End If
    End Sub

    Private Sub cmbco_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbco.SelectedIndexChanged

    End Sub

    Private Sub cmbreason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbreason.SelectedIndexChanged

    End Sub
End Class
