' A Windows form that reads a start and an end date typed as ddMMyyyy, turns them into yyyy-MM-dd
' strings and shows a Crystal report filtered by those dates and a centre code. Each date box
' clears when it gets focus and shows the ddMMyyyy placeholder again if left blank. Each proceed
' click releases the previous report document before building a new one, and closing the form
' releases the last one.
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine


Public Class RegCollection

    ''' <summary>
    ''' Sizes the border panels from the first screen's bounds, not the screen the form is on. For
    ''' example, a 1920x1080 screen gives Panel1 a height of 54, Panel2 a height of 11 (10.8
    ''' rounded) and Panel3 and Panel4 widths of 38.
    ''' </summary>
    Private Sub adjustscreen()
        Dim sa() As Screen
        Dim witdh As Integer
        Dim height As Integer

        sa = Screen.AllScreens
        height = sa(0).Bounds.Height
        witdh = sa(0).Bounds.Width

        Me.Panel1.Height = height * 0.05
        Me.Panel2.Height = height * 0.01
        Me.Panel3.Width = witdh * 0.02
        Me.Panel4.Width = witdh * 0.02
    End Sub

    Private Sub RegCollection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call adjustscreen()
    End Sub

    Private Sub RegCollection_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Call ReleaseReport()
    End Sub

    ''' <summary>
    ''' Detaches the report from the viewer before closing and disposing it, so the viewer is never
    ''' left holding a disposed document. Nothing is disposed if the source is empty or is not a
    ''' ReportDocument.
    ''' </summary>
    Private Sub ReleaseReport()
        Dim old As ReportDocument = TryCast(Me.CrystalReportViewer1.ReportSource, ReportDocument)
        Me.CrystalReportViewer1.ReportSource = Nothing
        If old IsNot Nothing Then
            old.Close()
            old.Dispose()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the box on every focus, including a date the user already entered, not only the
    ''' placeholder.
    ''' </summary>
    Private Sub t_Startdate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_Startdate.GotFocus
        t_Startdate.Text = ""
    End Sub

    ''' <summary>
    ''' Restores the placeholder only when the trimmed text is blank; B_proceed_Click treats the
    ''' placeholder as no input.
    ''' </summary>
    Private Sub t_Startdate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_Startdate.LostFocus
        If Trim(t_Startdate.Text) = "" Then
            t_Startdate.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_Startdate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_Startdate.TextChanged

    End Sub

    Private Sub t_Enddate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_Enddate.GotFocus
        t_Enddate.Text = ""
    End Sub

    Private Sub t_Enddate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_Enddate.LostFocus
        If Trim(t_Enddate.Text) = "" Then
            t_Enddate.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Dim rs As RegCollectionRpt
        Dim StartDate As String
        Dim EndDate As String

        ' If either box still holds the placeholder, the click ends silently with no message.
        If t_Startdate.Text = "ddMMyyyy" Or t_Enddate.Text = "ddMMyyyy" Then Exit Sub

        StartDate = ""
        Try
            Dim test As DateTime
            ' ParseExact accepts only eight digits in day, month, year order, and an impossible
            ' day or month throws into the catch below.
            test = DateTime.ParseExact(Trim(t_Startdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            StartDate = Convert.ToDateTime(test).ToString("yyyy-MM-dd")
        Catch ex As Exception
            MsgBox("Start Date Conversion Error.")
            Exit Sub
        End Try

        EndDate = ""
        Try
            Dim test As DateTime
            test = DateTime.ParseExact(Trim(t_Enddate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
            EndDate = Convert.ToDateTime(test).ToString("yyyy-MM-dd")
        Catch ex As Exception
            MsgBox("End Date Conversion Error.")
            Exit Sub
        End Try

        ' Releasing first means repeated clicks never leave earlier report documents open.
        Call ReleaseReport()
        rs = New RegCollectionRpt
        rs.Refresh()
        rs.DataSourceConnections.Item(0).SetConnection(IP, DB, USER, PASS)
        ' Each parameter's current values are cleared before one value is added, so it carries
        ' only this click's value. No check is made that the start date comes before the end date.
        rs.ParameterFields.Item("@startdate").AllowCustomValues = True
        rs.ParameterFields.Item("@startdate").CurrentValues.Clear()
        rs.ParameterFields.Item("@startdate").CurrentValues.AddValue(StartDate)
        rs.ParameterFields.Item("@enddate").AllowCustomValues = True
        rs.ParameterFields.Item("@enddate").CurrentValues.Clear()
        rs.ParameterFields.Item("@enddate").CurrentValues.AddValue(EndDate)
        rs.ParameterFields.Item("@centre").AllowCustomValues = True
        rs.ParameterFields.Item("@centre").CurrentValues.Clear()
        rs.ParameterFields.Item("@centre").CurrentValues.AddValue(DEFAULTRCCODE)
        Me.CrystalReportViewer1.ReportSource = rs
        Me.CrystalReportViewer1.Refresh()
        Me.CrystalReportViewer1.Show()

    End Sub
End Class
