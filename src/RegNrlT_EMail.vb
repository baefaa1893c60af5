' Lets the user pick one candidate record found for the value in EMailJ and hands its SID back to
' RegNrlT. On each load the grid is rebuilt with a Select checkbox column followed by SID, name,
' father name and birth date columns, filled from SR_P1_ForEMail through enrcheckRA. Clicking a
' checkbox clears the others and enables Proceed, which writes the chosen SID into RegNrlT and has
' it load the matching values before closing.
Imports System.Data
Imports System.Data.SqlClient
Public Class RegNrlT_EMail

    ''' <summary>
    ''' Holds the SID of the selected row; inside LoadEMailData, a local column variable with the
    ''' same name hides this field.
    ''' </summary>
    Dim SID As String
    ''' <summary>
    ''' Set when btnProceed_Click finds a checked row, and reset on each load.
    ''' </summary>
    Dim IsSelected As Boolean
    Private Sub RegNrlT_EMail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        IsSelected = False
        LoadEMailData()
    End Sub

    Private Sub LoadEMailData()
        dgschol.DataSource = Nothing
        dgschol.Rows.Clear()
        dgschol.Refresh()
        dgschol.Columns.Clear()

        Dim c1 As New DataGridViewCheckBoxColumn
        c1.Name = "c1"
        c1.HeaderText = "Select"
        dgschol.Columns.Insert(0, c1)

        With dgschol
            Dim iii As Integer
            For iii = 0 To .RowCount - 1
                .Rows(iii).Cells(0) = New DataGridViewImageCell
                .Rows(iii).Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Rows(iii).Cells(0).Tag = 2
            Next
        End With

        Dim SID As New DataGridViewTextBoxColumn
        SID.Name = "SID"
        SID.HeaderText = "SID"
        dgschol.Columns.Insert(1, SID)

        Dim CandName As New DataGridViewTextBoxColumn
        CandName.Name = "Candidatename"
        CandName.HeaderText = "Candidatename"
        dgschol.Columns.Insert(2, CandName)

        Dim FatherName As New DataGridViewTextBoxColumn
        FatherName.Name = "fathername"
        FatherName.HeaderText = "fathername"
        dgschol.Columns.Insert(3, FatherName)

        Dim DOB As New DataGridViewTextBoxColumn
        DOB.Name = "Dateofbirth"
        DOB.HeaderText = "Dateofbirth"
        dgschol.Columns.Insert(4, DOB)

        Dim DT As New DataTable
        Dim PrmtA(0) As SqlParameter
        PrmtA(0) = New SqlParameter("@EMailID", SqlDbType.VarChar, 150)
        PrmtA(0).Direction = ParameterDirection.Input
        PrmtA(0).Value = EMailJ
        DT = enrcheckRA("SR_P1_ForEMail", PrmtA)
        If DT.Rows.Count > 0 Then
            ' A first cell containing "Error" (case-sensitive) is shown as the message, and no
            ' rows are added.
            If InStr(DT.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(DT.Rows(0)(0).ToString)
                Exit Sub
            Else
                Dim Row, iCol, Count As Integer
                Row = 0
                iCol = 0
                Count = -1
                For Row = 0 To DT.Rows.Count - 1
                    dgschol.Rows.Add(1)
                    Count = Count + 1
                    For iCol = 0 To DT.Columns.Count - 1
                        ' Values are shifted one column right past the checkbox column, so result
                        ' column 0 lands in grid column 1 (SID) and column 3 in grid column 4.
                        dgschol.Item(iCol + 1, Count).Value = DT.Rows(Row)(iCol).ToString
                    Next
                Next
            End If
        End If
    End Sub

    Private Sub dgschol_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol.CellClick
        ' Header clicks have RowIndex -1 and are ignored. Every other row is unchecked, so at most
        ' one row stays selected.
        If dgschol.Columns(e.ColumnIndex).Name = "c1" Then
            If Not e.RowIndex < 0 Then
                For Each r As DataGridViewRow In dgschol.Rows
                    If r.Index <> e.RowIndex Then
                        r.Cells(0).Value = False
                    End If
                Next
                btnProceed.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProceed.Click
        If dgschol.Rows.Count > 0 Then
            RegNrlT.txtSID.Text = ""
            RegNrlT.txtTempSID.Text = ""
            For Each r As DataGridViewRow In dgschol.Rows
                ' The first checked row wins, and its SID goes into both txtSID and txtTempSID.
                If r.Cells(0).Value = True Then
                    IsSelected = True
                    SID = CType(r.Cells(1).Value, String)
                    RegNrlT.txtSID.Text = SID
                    RegNrlT.txtTempSID.Text = SID
                    Exit For
                End If
            Next
            If IsSelected = True Then
                dgschol.DataSource = Nothing
                ' An empty SID cell skips the lookup, but the dialog still closes.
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
