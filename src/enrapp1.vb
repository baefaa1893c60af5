' Lists pending enrollment approvals for the signed-in user and opens an approval screen for a
' chosen registration number and sheet. On load it sizes four border panels from the first
' screen's bounds, then passes the part of DEFAULTUSER before the first "-" and current_AA to
' sp_getpendingenrs1 through enrcheck, binding the rows to a read-only grid. Button2 looks up the
' online fee calculation sheet through sp_getonlinefeecalc1; only on success does it set feeon,
' sheet and current_regno, and it sets them before approvalscreen is created and shown.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Public Class enrapp1
    ''' <summary>
    ''' Shared state that Button2 sets after a successful lookup: feeon becomes 1, and sheet takes
    ''' the sheet number, which must convert to an Int16.
    ''' </summary>
    Public Shared feeon As Int16 = 0, sheet As Int16 = 0
    Private Sub enrapp1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim screens() As Screen = Screen.AllScreens()
        Dim labelHeight, labelWidth As Double
        ' Panels take half the screen height or a fifth of its width, e.g. 1920x1080 gives 540 and
        ' 384.
        labelHeight = screens(0).Bounds.Height / 2
        labelWidth = screens(0).Bounds.Width / 5
        Dim back1 As Color = Color.Gainsboro
        Dim back3 As Color = Color.FromArgb(206, 0, 0)
        Panel1.Size = New Size(5, labelHeight)
        Panel1.BackColor = back1
        Panel2.Size = New Size(labelWidth, 5)
        Panel2.BackColor = back1
        Panel3.Size = New Size(5, labelHeight)
        Panel3.BackColor = back1
        Panel4.Size = New Size(labelWidth, 5)
        Panel4.BackColor = back1
        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)
        Dim dt9 As New DataTable
        Dim s4() As String
        s4 = DEFAULTUSER.Split("-")
        If s4.Length > 0 Then
            ' Only the text before the first "-" is sent as the user id.
            dt9 = getapprovals(s4(0))
        End If
        If dt9.Rows.Count >= 0 Then
            dgschol1.DataSource = dt9
        Else
            MsgBox("Please try again.")
            Exit Sub
        End If
        dgschol1.ReadOnly = True
    End Sub

    Private Function getapprovals(uname) As DataTable
        Dim param(1) As SqlParameter
        param(0) = New SqlParameter("@userid", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = uname
        param(1) = New SqlParameter("@right", SqlDbType.VarChar, 25)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = current_AA
        ' The empty table is replaced by whatever enrcheck returns.
        getapprovals = New DataTable
        getapprovals = enrcheck("sp_getpendingenrs1", param)
    End Function

    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        Dim param(1) As SqlParameter
        param(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = Trim(tregno.Text)
        param(1) = New SqlParameter("@sheetno", SqlDbType.VarChar, 25)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = Trim(tsheet.Text)
        Dim dt As New DataTable
        dt = enrcheck("sp_getonlinefeecalc1", param)
        If dt.Rows.Count > 0 Then
            ' A first column containing "Error:" gets its own message, apart from the no-rows
            ' case.
            If InStr(dt.Rows(0).Item(0).ToString, "Error:") > 0 Then
                MsgBox("Unable to find Online feecalculation sheet.")
                Exit Sub
            Else
                feeon = 1
                sheet = Trim(tsheet.Text)
                current_regno = Trim(tregno.Text)
                clearpanel22()
                clearpanel21()
                Dim screens() As Screen = Screen.AllScreens()
                Dim x1 As Integer
                x1 = screens(0).Bounds.Width
                ' Splitter at two fifths of screen width, e.g. 1920 gives 768.
                Eform1.SplitContainer2.SplitterDistance = x1 * 2 / 5
                Dim f2 As New approvalscreen
                ' TopLevel must be False before a form can be added as a child control of the
                ' panel.
                f2.TopLevel = False
                f2.Button1.Visible = True
                f2.Button2.Visible = True
                Eform1.SplitContainer2.Panel2.Controls.Add(f2)
                f2.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                f2.Dock = DockStyle.Fill
                f2.Show()
            End If
        Else
            MsgBox("No Feecalculation sheet found.")
            Exit Sub
        End If
    End Sub

End Class
