''' <summary>
''' Lets the user pick one candidate tied to a mobile number and passes that candidate's SID back to
''' the RegNrlT form. On load, the grid is rebuilt with a tick-box column and four text columns,
''' then filled from the SR_P1_ForMobile procedure through enrcheckRA. Clicking a tick box unticks
''' every other row and enables Proceed. Proceed copies the ticked row's SID into RegNrlT's two SID
''' boxes, asks RegNrlT to load values for it, and closes this form.
''' </summary>
Public Class RegNrlT_Mobile

    Dim SID As String
    ''' <summary>
    ''' Reset on each load and set by Proceed once a ticked row is found; it decides whether the
    ''' form closes or warns.
    ''' </summary>
    Dim IsSelected As Boolean

    Private Sub RegNrlT_Mobile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsSelected = False
        LoadMobileData()
    End Sub

    Private Sub LoadMobileData()
        ' Unbinding and clearing rows and columns first means a reload does not add a second set
        ' of columns.
        dgschol.DataSource = Nothing
        dgschol.Rows.Clear()
        dgschol.Refresh()
        dgschol.Columns.Clear()

        Dim c1 As New DataGridViewCheckBoxColumn
        c1.Name = "c1"
        c1.HeaderText = "Select"

        ' Column 0 holds the tick box. CellClick and Proceed both read index 0, and the fill loop
        ' below shifts data by one to leave it free.
        dgschol.Columns.Insert(0, c1)
        '' Set All Cell Value as image

        With dgschol
            For i As Integer = 0 To dgschol.RowCount - 1
                .Rows(i).Cells(0) = New DataGridViewImageCell
                .Rows(i).Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Rows(i).Cells(0).Tag = 2
            Next
        End With

        Dim SID As New DataGridViewTextBoxColumn
        SID.Name = "SID"
        SID.HeaderText = "SID"
        dgschol.Columns.Insert(1, SID)

        Dim Candidatename As New DataGridViewTextBoxColumn
        Candidatename.Name = "Candidatename"
        Candidatename.HeaderText = "Candidatename"
        dgschol.Columns.Insert(2, Candidatename)


        Dim Fathername As New DataGridViewTextBoxColumn
        Fathername.Name = "fathername"
        Fathername.HeaderText = "fathername"
        dgschol.Columns.Insert(3, Fathername)

        Dim Dateofbirth As New DataGridViewTextBoxColumn
        Dateofbirth.Name = "Dateofbirth"
        Dateofbirth.HeaderText = "Dateofbirth"
        dgschol.Columns.Insert(4, Dateofbirth)

        Dim dt As New DataTable
        Dim cmdParams(0) As SqlClient.SqlParameter
        cmdParams(0) = New SqlClient.SqlParameter("@MobileNo", SqlDbType.VarChar, 15)
        cmdParams(0).Direction = ParameterDirection.Input
        cmdParams(0).Value = MobileNo

        ' enrcheckRA runs the stored procedure with the mobile number. If the first cell holds
        ' "Error", it is shown and the grid keeps only its headers.
        dt = enrcheckRA("SR_P1_ForMobile", cmdParams)

        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Exit Sub
            Else
                Dim i As Integer = 0
                Dim j As Integer = 0
                Dim k As Integer = -1
                For i = 0 To dt.Rows.Count - 1
                    dgschol.Rows.Add(1)
                    k = k + 1
                    For j = 0 To dt.Columns.Count - 1
                        ' Result column j goes into grid column j+1, so the procedure's columns
                        ' fill SID, candidate name, father name and birth date in that order.
                        dgschol.Item(j + 1, k).Value = dt.Rows(i)(j).ToString
                    Next
                Next
            End If
        End If

    End Sub

 
    Private Sub dgschol_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol.CellClick
        If dgschol.Columns(e.ColumnIndex).Name = "c1" Then
            If e.RowIndex >= 0 Then
                ' Unticking all other rows keeps at most one selection. The clicked row's own box
                ' is left as the grid sets it.
                For Each row As DataGridViewRow In dgschol.Rows
                    If (row.Index <> e.RowIndex) Then
                        row.Cells(0).Value = False ''' select false uncheck
                    End If
                Next
                btnProceed.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProceed.Click
        If dgschol.Rows.Count > 0 Then
            ' Both RegNrlT boxes are cleared first, so a failed pick leaves no old SID behind.
            RegNrlT.txtSID.Text = ""
            RegNrlT.txtTempSID.Text = ""
            ' Only the first ticked row is used. Column 1 is the SID column inserted at load.
            For Each row As DataGridViewRow In dgschol.Rows
                If row.Cells(0).Value = True Then
                    IsSelected = True
                    SID = row.Cells(1).Value
                    RegNrlT.txtSID.Text = SID
                    RegNrlT.txtTempSID.Text = SID
                    Exit For
                End If
            Next

            If IsSelected = True Then
                dgschol.DataSource = Nothing
                ' RegNrlT is asked to load values only when the ticked row's SID cell was not
                ' blank.
                If RegNrlT.txtTempSID.Text <> "" Then
                    RegNrlT.getValuesForRNo_ENo_SID()
                End If
                Me.Close()
            Else
                MsgBox("Please select any one SID")
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
