' Lets the user enter a day as ddMMyyyy and shows the matching rows in a grid. On load, the border
' panels are sized from the first screen's bounds. While the date box is empty and unfocused, it
' shows the pattern as a placeholder. On Button2 the text is parsed, rewritten as yyyy-MM-dd and
' passed with DEFAULTRCCODE to sovereign.getsdatap under the name nav_regfollow, and the returned
' table is bound to dgresult.
Imports System.Data.SqlClient
Imports System.Data.Sql


Public Class regfollow
    ''' <summary>
    ''' Heights are 3% of screen height and widths 2% of screen width, so on a 1080-pixel-high
    ''' screen Panel1 and Panel2 become 32 pixels. Only screens(0) is measured, whichever monitor
    ''' holds the form.
    ''' </summary>
    Private Sub adjustscreen()
        Dim screens() As Screen = Screen.AllScreens
        Dim swidth As Integer
        Dim sheight As Integer
        sheight = screens(0).Bounds.Height
        swidth = screens(0).Bounds.Width
        Me.Panel1.Height = sheight * 0.03
        Me.Panel2.Height = sheight * 0.03
        Me.Panel3.Width = swidth * 0.02
        Me.Panel4.Width = swidth * 0.02
    End Sub
   
    Private Sub regfollow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        adjustscreen()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub t_testdate_GotFocus(sender As Object, e As EventArgs) Handles t_testdate.GotFocus
        ' The box is cleared only while it still holds the placeholder, so a typed date survives
        ' refocusing.
        If Trim(t_testdate.Text) = "ddMMyyyy" Then
            t_testdate.Text = ""
        End If
    End Sub

    Private Sub t_testdate_LostFocus(sender As Object, e As EventArgs) Handles t_testdate.LostFocus
        If Trim(t_testdate.Text) = "" Then
            t_testdate.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_testdate_TextChanged(sender As Object, e As EventArgs) Handles t_testdate.TextChanged

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Label3.Text = "."
        Dim sqlcmd As SqlCommand
        Dim sqldt As DataTable
        Dim itestdate As String
        Dim dt As DateTime
        ' The placeholder is not blank, so clicking while it shows still reaches ParseExact, which
        ' rejects it and shows the conversion error.
        If Trim(t_testdate.Text) <> "" Then
            dgresult.DataSource = Nothing
            itestdate = ""

            Try
                ' Exact parse with the invariant culture turns "05032024" into 5 March 2024 and
                ' then into the string "2024-03-05" sent as VarChar.
                dt = DateTime.ParseExact(Trim(t_testdate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim dd As Date = Convert.ToDateTime(dt)
                itestdate = dd.ToString("yyyy-MM-dd")

            Catch ex As Exception
                MsgBox("Date Conversion Error.")
                Exit Sub
            End Try

            Me.Cursor = Cursors.WaitCursor

            sqldt = New DataTable
            sqlcmd = New SqlCommand
            Dim param(1) As SqlParameter

            param(0) = New SqlParameter("@testdate", SqlDbType.VarChar, 50)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = itestdate
            sqlcmd.Parameters.Add(param(0))

            param(1) = New SqlParameter("@controlcentre", SqlDbType.VarChar, 50)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = DEFAULTRCCODE
            sqlcmd.Parameters.Add(param(1))

            sqldt = sovereign.getsdatap("nav_regfollow", sqlcmd)
            ' With no rows, the grid stays empty because its source was cleared before the query.
            If sqldt.Rows.Count = 0 Then
                MsgBox("No Data Available.")
            Else
                dgresult.DataSource = sqldt
                Label3.Text = "Displaying " + sqldt.Rows.Count.ToString + " records"
                Me.Cursor = Cursors.Default
            End If

        End If
        ' Resets the wait cursor on every path after the query, including the no-data case.
        Me.Cursor = Cursors.Default
    End Sub
End Class
