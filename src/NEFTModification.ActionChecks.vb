' Drives the action-and-account grid dgschol of a NEFT modification form. The choice in column 2
' of a row decides which cells can be edited, the text of required documents put into column 4 and
' the row height. An edited account in column 5 is checked first in code against the original
' account (column 10 of DataGridView1 at selrow) and then through stored procedures called via
' enrcheck. Failures are tallied in the shared inva counter, and Button2 is re-enabled only when
' an edit passes. FillAction loads the allowed actions, and two counter pairs let CheckValidity1
' and CheckValidity2 announce when all mandatory files are uploaded.
Imports ExcelLibrary.SpreadSheet
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports OfficeOpenXml.DataValidation
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports OfficeOpenXml.Table
Imports OfficeOpenXml.DataValidation.DataValidationWarningStyle
Imports OfficeOpenXml.DataValidation.Contracts
Imports OfficeOpenXml.DataValidation.ExcelDataValidationOperator
Imports OfficeOpenXml.DataValidation.Formulas.Contracts
Imports System.ComponentModel
Imports System.Net.Mail

Partial Public Class NEFTModification
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The main-file pair: CheckValidity1 and CheckValidity2 report completion only when the target
    ''' is above zero and equals the uploaded count, and every finished cell edit in dgschol sets
    ''' the uploaded count back to zero.
    ''' </summary>
    Private ToBeUploadedFileCnt As Integer
    Private UploadedFileCnt As Integer
    ''' <summary>
    ''' The refund pair, used the same way as the main pair but only by CheckValidity2, and likewise
    ''' reset to zero on every finished grid edit.
    ''' </summary>
    Private ToBeUploadedFileCntForRefund As Integer
    Private UploadedFileCntForRefund As Integer

    ''' <summary>
    ''' Handles a finished edit in two stages: a column 2 edit reconfigures the row for the chosen
    ''' option, and a column 5 edit validates the account; any Exit Sub leaves Button2 in whatever
    ''' state it had before.
    ''' </summary>
    Private Sub dgschol_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol.CellEndEdit
        UploadedFileCnt = 0
        UploadedFileCntForRefund = 0

        If e.ColumnIndex = 2 Then
            ' VB's And does not short-circuit, so the option text is read even for rows other than
            ' 0; the first row is never allowed to be a reverse transfer and falls back to "No
            ' Transfer Required".
            If e.RowIndex = 0 And (dgschol.Item(2, e.RowIndex).Value = "Recommend for Reverse Transfer") Then
                dgschol.Item(2, e.RowIndex).Value = "No Transfer Required"
                MsgBox("Please select any other Option")
                Panel11.Visible = False
                Exit Sub
            ElseIf dgschol.Item(2, e.RowIndex).Value = "" Then
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol.Item(6, e.RowIndex).ReadOnly = True
                dgschol.Item(7, e.RowIndex).ReadOnly = True
                dgschol.Item(5, e.RowIndex).ReadOnly = False
                Panel11.Visible = False
            ElseIf dgschol.Item(2, e.RowIndex).Value = "No Transfer Required" Then
                Panel11.Visible = False
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol.Item(6, e.RowIndex).ReadOnly = True
                dgschol.Item(7, e.RowIndex).ReadOnly = True
                ' With no transfer, the destination is forced to the original account and locked,
                ' so column 5 cannot drift from DataGridView1.
                dgschol.Item(5, e.RowIndex).Value = DataGridView1.Item(10, selrow).Value
                dgschol.Item(5, e.RowIndex).ReadOnly = True
                dgschol.Item(4, e.RowIndex).Value = "Request from Student as per NEFT01"
            ElseIf dgschol.Item(2, e.RowIndex).Value = "Trans. only Category" Then
                Panel11.Visible = False
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol.Item(6, e.RowIndex).ReadOnly = True
                dgschol.Item(7, e.RowIndex).ReadOnly = True
                dgschol.Item(4, e.RowIndex).Value = "Request from Student as per NEFT01"
                dgschol.Item(5, e.RowIndex).ReadOnly = False
            ElseIf dgschol.Item(2, e.RowIndex).Value = "Trans. to another Company" Then
                Panel11.Visible = False
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol.Item(6, e.RowIndex).ReadOnly = True
                dgschol.Item(7, e.RowIndex).ReadOnly = True
                dgschol.Item(4, e.RowIndex).Value = "Request from Student as per NEFT01"
                dgschol.Item(5, e.RowIndex).ReadOnly = False
            ElseIf dgschol.Item(2, e.RowIndex).Value = "Trans. to another student (No change in Category)" Then
                ' The taller row makes room for the three-line document list; unlike its sibling
                ' branches, this one leaves Panel11's visibility unchanged.
                dgschol.Rows(e.RowIndex).Height = 100
                dgschol.Item(6, e.RowIndex).ReadOnly = True
                dgschol.Item(7, e.RowIndex).ReadOnly = True
                dgschol.Item(4, e.RowIndex).Value = "1. Request from Student/Parent as per NEFT02" + vbNewLine + "2. Cancelled Cheque of the A/c from which the funds are transferred" + vbNewLine + "3. Copy of Bank statement showing the Debit"
                dgschol.Item(5, e.RowIndex).ReadOnly = False
                dgschol.Item(5, e.RowIndex).Value = ""
            ElseIf dgschol.Item(2, e.RowIndex).Value = "Trans. to another student (Change in Category)" Then
                Panel11.Visible = False
                dgschol.Rows(e.RowIndex).Height = 100
                dgschol.Item(6, e.RowIndex).ReadOnly = True
                dgschol.Item(7, e.RowIndex).ReadOnly = True
                dgschol.Item(4, e.RowIndex).Value = "1. Request from Student/Parent as per NEFT02" + vbNewLine + "2. Cancelled Cheque of the A/c from which the funds are transferred" + vbNewLine + "3. Copy of Bank statement showing the Debit"
                dgschol.Item(5, e.RowIndex).ReadOnly = False
            ElseIf dgschol.Item(2, e.RowIndex).Value = "Trans. to same SID" Then
                Panel11.Visible = False
                dgschol.Rows(e.RowIndex).Height = 30
                dgschol.Item(6, e.RowIndex).ReadOnly = True
                dgschol.Item(7, e.RowIndex).ReadOnly = True
                dgschol.Item(5, e.RowIndex).Value = DataGridView1.Item(10, selrow).Value
                dgschol.Item(5, e.RowIndex).ReadOnly = False
                dgschol.Item(5, e.RowIndex).Value = ""
                dgschol.Item(4, e.RowIndex).Value = "Request from Student as per NEFT01"
            End If

            ' Runs after the option chain, so in mode 2 the second row always ends up as a locked
            ' reverse transfer whatever was picked, with columns 5 to 7 opened for the bank
            ' details the documents text asks for.
            If (NEFTModifyVal = 2 And e.RowIndex = 1) Then
                dgschol.Item(2, e.RowIndex).Value = "Recommend for Reverse Transfer"
                dgschol.Item(2, e.RowIndex).ReadOnly = True
                Panel11.Visible = False
                dgschol.Item(4, e.RowIndex).Value = "1. Request from Student/Parent as per NEFT03" + vbNewLine + "2. Copy of Bank statement showing the Debit" + vbNewLine + "3. A cancelled cheque/Bank statement in which the A/c Holder name, A/c number and IFSC code are clearly visible."
                dgschol.Item(6, e.RowIndex).ReadOnly = False
                dgschol.Item(7, e.RowIndex).ReadOnly = False
                dgschol.Item(5, e.RowIndex).ReadOnly = False
                dgschol.Item(5, 1).ReadOnly = False
                dgschol.Item(6, 1).ReadOnly = False
                dgschol.Item(7, 1).ReadOnly = False
            End If
        End If

        If e.ColumnIndex = 5 Then
            ' The cell's Tag marks a row counted in inva, so each edit first takes back that
            ' row's own mark and only its latest outcome is kept.
            If dgschol.Item(5, e.RowIndex).Tag IsNot Nothing Then inva -= 1
            dgschol.Item(5, e.RowIndex).Tag = Nothing
            Try
                ' Reverse-transfer rows, and no-transfer rows still holding t_neft's account, skip
                ' every account check and fall through to re-enabling Button2.
                If dgschol.Item(2, e.RowIndex).Value = "Recommend for Reverse Transfer" Then
                ElseIf dgschol.Item(2, e.RowIndex).Value = "No Transfer Required" And dgschol.Item(5, e.RowIndex).Value = t_neft.Text Then

                ElseIf (dgschol.Item(2, e.RowIndex).Value = "Trans. to another student (No change in Category)" Or dgschol.Item(2, e.RowIndex).Value = "Trans. to same SID") And dgschol.Item(5, e.RowIndex).Value.ToString().Substring(0, 4) <> DataGridView1.Item(10, selrow).Value.ToString().Substring(0, 4) Then
                    MsgBox("Please check account category")
                    Exit Sub
                ElseIf (dgschol.Item(2, e.RowIndex).Value = "Trans. to another student (No change in Category)" Or dgschol.Item(2, e.RowIndex).Value = "Trans. to same SID") And dgschol.Item(5, e.RowIndex).Value.ToString() = DataGridView1.Item(10, selrow).Value.ToString() Then
                    MsgBox("Account Number can not be same.")
                    dgschol.Item(5, e.RowIndex).Value = ""
                    Exit Sub
                ElseIf (dgschol.Item(2, e.RowIndex).Value = "Trans. to another student (No change in Category)" Or dgschol.Item(2, e.RowIndex).Value = "Trans. to same SID") And (dgschol.Item(5, e.RowIndex).Value.ToString().Substring(0, 4) <> "0272" And (dgschol.Item(5, e.RowIndex).Value.ToString().Substring(4, 2) = "11" Or dgschol.Item(5, e.RowIndex).Value.ToString().Substring(4, 2) = "92")) Then
                    MsgBox("Invalid account Number")
                    Exit Sub
                ElseIf dgschol.Item(2, e.RowIndex).Value = "Trans. to same SID" And dgschol.Item(5, e.RowIndex).Value <> "" Then
                    ' @inp1 carries the original account and @inp2 the new one, so this procedure
                    ' judges the pair rather than the new account alone.
                    Dim param1(1) As SqlParameter
                    param1(0) = New SqlParameter("@inp1", SqlDbType.NVarChar, 200)
                    param1(0).Direction = ParameterDirection.Input
                    param1(0).Value = DataGridView1.Item(10, selrow).Value

                    param1(1) = New SqlParameter("@inp2", SqlDbType.NVarChar, 200)
                    param1(1).Direction = ParameterDirection.Input
                    param1(1).Value = dgschol.Item(5, e.RowIndex).Value

                    If dgschol.Item(5, e.RowIndex).Value.ToString().Substring(0, 4) <> DataGridView1.Item(10, selrow).Value.ToString().Substring(0, 4) Then
                        Button2.Enabled = False
                        MsgBox("Category change at this level is not permitted, Please redo")
                        Exit Sub
                    ElseIf dgschol.RowCount > 1 Then
                        Button2.Enabled = False
                        MsgBox("Splits at this level is not permitted, Please redo")
                        Exit Sub
                    ElseIf dgschol.Item(5, e.RowIndex).Value = DataGridView1.Item(10, selrow).Value Then
                        MsgBox("Please check the destination account number")
                        Exit Sub
                    Else
                        Dim dt3 As New DataTable
                        ' Only the first cell of the first returned row is read: text containing
                        ' "Invalid" is counted, tagged and shown, while any other text or an empty
                        ' result is accepted.
                        dt3 = enrcheck("sp_findneftacvalidity1", param1)
                        If dt3.Rows.Count > 0 Then
                            If (InStr(dt3.Rows(0)(0).ToString(), "Invalid") > 0) Then
                                inva = inva + 1
                                dgschol.Item(5, e.RowIndex).Tag = 1
                                MsgBox(dt3.Rows(0)(0).ToString())
                                Exit Sub
                            End If
                        End If
                    End If
                Else
                    ' All remaining cases are handled here, including "Trans. only Category",
                    ' "Trans. to another Company" and a blank same-SID account; each checks just
                    ' the new account with the one-parameter procedure.
                    Dim param2(0) As SqlParameter
                    param2(0) = New SqlParameter("@inp", SqlDbType.NVarChar, 200)
                    param2(0).Direction = ParameterDirection.Input
                    param2(0).Value = dgschol.Item(5, e.RowIndex).Value

                    Dim dt2 As New DataTable
                    dt2 = enrcheck("sp_findneftacvalidity", param2)
                    If dt2.Rows.Count > 0 Then
                        If (InStr(dt2.Rows(0)(0).ToString(), "Invalid") > 0) Then
                            inva = inva + 1
                            dgschol.Item(5, e.RowIndex).Tag = 1
                            MsgBox(dt2.Rows(0)(0).ToString())
                            Exit Sub
                        End If
                    End If
                End If
            Catch
                ' An account too short for the checks above counts as invalid until it is edited.
                inva = inva + 1
                dgschol.Item(5, e.RowIndex).Tag = 1
                MsgBox("Invalid account Number")
                Exit Sub
            End Try
        End If
        ' Reached by any edit not stopped above, including edits to columns other than 2 and 5.
        Button2.Enabled = True
    End Sub

    ''' <summary>
    ''' Announces success only when a nonzero number of mandatory files is expected and all of them
    ''' have been counted; otherwise it stays silent.
    ''' </summary>
    Private Sub CheckValidity1()
        If ToBeUploadedFileCnt > 0 Then
            If ToBeUploadedFileCnt = UploadedFileCnt Then
                MsgBox("You have successfully uploaded all the mandatory files")
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' With both targets positive, both pairs must match; with only the refund target positive,
    ''' only the refund pair is compared. When the refund target is zero nothing is shown, even if
    ''' the main files are complete.
    ''' </summary>
    Private Sub CheckValidity2()
        If ToBeUploadedFileCnt > 0 And ToBeUploadedFileCntForRefund > 0 Then
            If ToBeUploadedFileCnt = UploadedFileCnt And ToBeUploadedFileCntForRefund = UploadedFileCntForRefund Then
                MsgBox("You have successfully uploaded all the mandatory files.")
            Else
            End If
        ElseIf ToBeUploadedFileCntForRefund > 0 Then
            If ToBeUploadedFileCntForRefund = UploadedFileCntForRefund Then
                MsgBox("You have successfully uploaded all the mandatory files..")
            Else
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Asks sp_getNEFTModifyAction for the actions allowed for this modification id and appends the
    ''' first column of each returned row to cmbAction, in the order returned, without removing
    ''' items already there.
    ''' </summary>
    Private Sub FillAction(ByVal ModID)
        Dim param7(0) As SqlParameter
        param7(0) = New SqlParameter("@Modid", SqlDbType.NVarChar, 20)
        param7(0).Direction = ParameterDirection.Input
        param7(0).Value = ModID
        Dim dtbid As New DataTable
        dtbid = enrcheck("sp_getNEFTModifyAction", param7)
        If dtbid.Rows.Count > 0 Then
            For j As Integer = 0 To dtbid.Rows.Count - 1
                cmbAction.Items.Add(dtbid.Rows(j)(0).ToString())
            Next
            PnlUploadDocument.Visible = True
        Else
            ' With no actions available, the upload panel and Panel11 are both hidden, so no
            ' documents can be attached.
            PnlUploadDocument.Visible = False
            Panel11.Visible = False
        End If
    End Sub

End Class
