''' <summary>
''' Shows the caution deposit receipt of the current enrolment (Enr.Caution Deposit) in the report
''' viewer, as viewrepl shows its reports.
''' </summary>
Public Class ViewCautionDeposit

    Private Sub ViewCautionDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim screens() As System.Windows.Forms.Screen = System.Windows.Forms.Screen.AllScreens
        ' The margins come from the first entry of AllScreens: 2% of its width at the sides and 1%
        ' of its height above and below. On 1920×1080 the sides are 38 and top and bottom 11,
        ' since the Double results are rounded to Integer.
        Panel1.Width = screens(0).Bounds.Width * 0.02
        Panel2.Height = screens(0).Bounds.Height * 0.01
        Panel3.Width = screens(0).Bounds.Width * 0.02
        Panel4.Height = screens(0).Bounds.Height * 0.01
        Dim myReportDocument As New CautionDepositRpt
        myReportDocument.Refresh()
        ' The report's first data source is pointed at the server and database in IP, DB1, USER1
        ' and PASS1.
        myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)
        myReportDocument.ParameterFields.Item("@eno").AllowCustomValues = True
        ' Clearing before adding leaves current_eno as the only value of @eno.
        myReportDocument.ParameterFields.Item("@eno").CurrentValues.Clear()
        myReportDocument.ParameterFields.Item("@eno").CurrentValues.AddValue(current_eno)
        CrystalReportViewer1.ReportSource = myReportDocument
        CrystalReportViewer1.Refresh()
        CrystalReportViewer1.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
