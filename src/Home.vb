' The Home form is the main window. On load it sizes its edge panels from the first screen's
' dimensions and paints the background. It then passes the current user's id to enrcheck with a
' stored procedure, and enables the Manager menu only when the first cell returned holds something
' besides commas. Menu items either end the application or host the RegNrlT form inside Panel7,
' replacing what was shown there. CheckHallTicket returns the first cell for a registration
' number, or "NA" when no row comes back.
Imports System.Data.SqlClient
Imports System.Data
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Color
Imports System.Drawing.FontFamily
Imports ConvertNumberToWord
Imports System.Math

Partial Public Class Home
    Inherits System.Windows.Forms.Form

    Private Sub Home_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        login.Visible = False
    End Sub

    Private Sub adjustscreen()
        Dim b As Integer
        Dim h As Integer
        ' b holds the screen height and h the width. On a 1920x1080 screen, Panel2 becomes 17
        ' pixels tall and Panel3 and Panel4 15 pixels wide.
        b = Screen.AllScreens(0).Bounds.Height
        h = Screen.AllScreens(0).Bounds.Width


        Panel1.Height = 0

        Panel2.Height = 0.016 * b
        Panel3.Width = 0.008 * h
        Panel4.Width = 0.008 * h
        BackColor = System.Drawing.Color.FromArgb(255, 204, 1)
    End Sub

    Private Sub Home_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        adjustscreen()
        ManagerToolStripMenuItem.Enabled = False
        Dim dtsp As DataTable
        Dim sqlparamssp(0) As SqlParameter
        sqlparamssp(0) = New SqlParameter("@userid", SqlDbType.NVarChar, 20)
        sqlparamssp(0).Direction = ParameterDirection.Input
        ' Only the text before the first hyphen is sent as @userid.
        Dim arr() As String = DEFAULTUSER.Split("-")
        If arr.Length > 0 Then
            sqlparamssp(0).Value = arr(0)
        End If
        dtsp = New DataTable
        dtsp = enrcheck("sp_Egetspls", sqlparamssp)
        If dtsp.Rows.Count > 0 Then
            'Enable the approved admin menu
            Dim spls As String = dtsp.Rows(0)(0).ToString
            ' A value made only of commas, such as ",,", counts as empty and leaves the menu
            ' disabled.
            If spls.TrimStart(",") <> "" Then
                current_AA = dtsp.Rows(0)(0).ToString
                ManagerToolStripMenuItem.Enabled = True
            End If

        End If
    End Sub
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        Try
            ' Any exception, such as when Panel7 holds no control, is ignored.
            Panel7.Controls(0).Dispose()
        Catch ex As Exception

        End Try
        ' A form must stop being top-level before it can be added to another control's collection.
        RegNrlT.TopLevel = False
        Panel7.Controls.Clear()
        Panel7.Controls.Add(RegNrlT)
        RegNrlT.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        RegNrlT.Dock = DockStyle.Fill

        RegNrlT.Show()
    End Sub

    Private Function CheckHallTicket(RegNo) As String
        Dim dt As DataTable
        Dim sqlparams(0) As SqlParameter
        sqlparams(0) = New SqlParameter("@regno", SqlDbType.NVarChar, 20)
        sqlparams(0).Direction = ParameterDirection.Input
        sqlparams(0).Value = Trim(RegNo)
        dt = New DataTable
        dt = enrcheck("sp_Check_HallticketAvailability", sqlparams)
        ' A missing row yields "NA" rather than an empty string.
        If dt.Rows.Count > 0 Then
            Return dt.Rows(0)(0).ToString
        Else
            Return "NA"
        End If
    End Function
End Class
