' Looks up counts for one test date: the date is typed as day-month-year digits, reformatted as
' yyyy-MM-dd, and sent with DEFAULTRCCODE to the stored procedure nav_regcount_split through
' getsdatap. The returned table fills the grid, with three columns highlighted by position. On
' load, the panels are sized from the first screen's dimensions. The date box clears itself on
' focus and shows the "ddMMyyyy" placeholder when it is left blank.
Imports System.Data.SqlClient
Imports System.Globalization

Public Class RegCount

    ''' <summary>
    ''' Sizes are fractions of the first screen in AllScreens. For example, a 1080-pixel-high screen
    ''' gives Panel1 32 pixels (CInt rounds 32.4) and Panel2 108 pixels.
    ''' </summary>
    Private Sub adjustscreen()
        Dim screens() As Screen = Screen.AllScreens
        Dim whno As Int32
        Dim wwno As Int32

        whno = screens(0).Bounds.Height
        wwno = screens(0).Bounds.Width

        Panel1.Height = CInt(whno * 0.03)
        Panel2.Height = CInt(whno * 0.1)
        Panel3.Width = CInt(wwno * 0.1)
        Panel4.Width = CInt(wwno * 0.1)

    End Sub
    Private Sub RegCount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustscreen()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Blank or whitespace-only input does nothing, and the grid keeps its previous result.
        If Not Trim(t_testdate.Text) = "" Then
            dgresult.DataSource = Nothing
            Dim dt_test As DateTime
            Dim dt_conv As DateTime
            Dim sql_fmdate As String = ""
            Try
                ' ParseExact accepts only eight digits in this order, so "05032024" becomes
                ' "2024-03-05". Any other text, including the placeholder itself, lands in the
                ' Catch and exits before any query runs.
                dt_test = DateTime.ParseExact(Trim(t_testdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                dt_conv = Convert.ToDateTime(dt_test)
                sql_fmdate = dt_conv.ToString("yyyy-MM-dd")

            Catch ex As Exception
                MsgBox("Date Conversion Error.")
                Exit Sub
            End Try



            Me.Cursor = Cursors.WaitCursor
            Dim resultdt As New DataTable
            Dim cmd As New SqlCommand
            Dim sParam(1) As SqlParameter

            'command object to call stored procedure
            'add input parameters and execute procedure


            sParam(0) = New SqlParameter("@testdate", SqlDbType.VarChar, 50)
            sParam(0).Direction = ParameterDirection.Input
            sParam(0).Value = sql_fmdate
            cmd.Parameters.Add(sParam(0))

            sParam(1) = New SqlParameter("@controlcentre", SqlDbType.VarChar, 50)
            sParam(1).Direction = ParameterDirection.Input
            sParam(1).Value = DEFAULTRCCODE
            cmd.Parameters.Add(sParam(1))

            resultdt = getsdatap("nav_regcount_split", cmd)
            If resultdt.Rows.Count = 0 Then
                MsgBox("No Data Available.")
            Else
                dgresult.DataSource = resultdt
                ' Styling by index requires the result to have at least eleven columns: columns 5
                ' and 9 are green and column 10 is red.
                dgresult.Columns(5).DefaultCellStyle.BackColor = Color.ForestGreen
                dgresult.Columns(5).DefaultCellStyle.ForeColor = Color.White

                dgresult.Columns(9).DefaultCellStyle.BackColor = Color.ForestGreen
                dgresult.Columns(9).DefaultCellStyle.ForeColor = Color.White

                dgresult.Columns(10).DefaultCellStyle.BackColor = Color.Red
                dgresult.Columns(10).DefaultCellStyle.ForeColor = Color.White
                Me.Cursor = Cursors.Default
            End If
        End If
        ' This resets the cursor on every path that reaches here, including the branch where no
        ' rows come back.
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub t_testdate_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_testdate.GotFocus
        ' Because the box is cleared on focus, the date must be retyped before each query.
        t_testdate.Text = ""
    End Sub

    Private Sub t_testdate_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_testdate.LostFocus
        ' The placeholder is restored only when the box is blank, so a typed date is kept.
        If Trim(t_testdate.Text) = "" Or t_testdate.Text = "ddMMyyyy" Then
            t_testdate.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

End Class
