' Looks up a registration by number and, if its status allows, records a cancellation reason for
' it. Both buttons call the same stored procedure through Global1.enrcheck4, passing @rno and
' @reason. Button1 passes a null reason and fills the fields from the returned row. Button2 passes
' the typed reason and shows the first returned cell. GroupBox1 stays disabled from load until a
' lookup returns an allowed status.
Imports System.Data
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class cancelreg
    Private Sub cancelreg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GroupBox1.Enabled = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim cmd(1) As SqlParameter
        cmd(0) = New SqlParameter("@rno", SqlDbType.VarChar, 20)
        cmd(0).Direction = ParameterDirection.Input
        cmd(0).Value = tregno.Text
        cmd(1) = New SqlParameter("@reason", SqlDbType.VarChar, 50)
        cmd(1).Direction = ParameterDirection.Input
        ' A DBNull reason is the only thing that sets this lookup call apart from Button2's cancel
        ' call to the same procedure.
        cmd(1).Value = DBNull.Value

        Dim dt As New DataTable
        dt = Global1.enrcheck4("[gst_fillhalltickets_cancel]", cmd)
        If dt.Rows.Count > 0 Then
            ' Columns are read by position, 0 through 5, so their order must match the procedure's
            ' result set.
            tname.Text = dt.Rows(0)(0).ToString
            tdate.Text = dt.Rows(0)(1).ToString
            tregby.Text = dt.Rows(0)(2).ToString
            tamount.Text = dt.Rows(0)(3).ToString
            tgstr.Text = dt.Rows(0)(4).ToString
            treason.Text = ""
            tstatus.Text = dt.Rows(0)(5).ToString

            ' A status containing "Invalid" or "cancelled", such as "Already cancelled", leaves
            ' the reason box and Button2 disabled.
            If InStr(dt.Rows(0)(5).ToString, "Invalid") > 0 Then
                treason.Enabled = False
                Button2.Enabled = False
            ElseIf InStr(dt.Rows(0)(5).ToString, "cancelled") > 0 Then
                treason.Enabled = False
                Button2.Enabled = False
            Else
                GroupBox1.Enabled = True
                tname.Enabled = False
                tdate.Enabled = False
                tregby.Enabled = False
                tamount.Enabled = False
                tgstr.Enabled = False
                treason.Enabled = True
                Button2.Enabled = True
            End If

        Else
            MsgBox("No Data found")
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' If either the number or the reason is empty, the click does nothing and shows no
        ' message.
        If tregno.Text <> "" And treason.Text <> "" Then
            Dim cmd(1) As SqlParameter
            cmd(0) = New SqlParameter("@rno", SqlDbType.VarChar, 20)
            cmd(0).Direction = ParameterDirection.Input
            cmd(0).Value = tregno.Text
            cmd(1) = New SqlParameter("@reason", SqlDbType.VarChar, 50)
            cmd(1).Direction = ParameterDirection.Input
            cmd(1).Value = treason.Text

            Dim dt As New DataTable
            dt = Global1.enrcheck4("[gst_fillhalltickets_cancel]", cmd)
            If dt.Rows.Count > 0 Then
                ' Only the first cell is shown, and an empty result gives no feedback.
                MsgBox(dt.Rows(0)(0).ToString)
            End If
        End If
    End Sub
End Class
