Public Class MISFr
    ' Declared As Object so the three report classes can share the same late-bound calls; a
    ' misspelled member fails only at run time. Kept here so the report is released with the form.
    Dim rptDoc As Object

    Private Sub MISFr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the option matches none of the three strings, rptDoc stays Nothing and the viewer is
        ' given no report.
        If MISF.MISFOption = "OTAT-NEFT" Then
            rptDoc = New F_NEFTDailyR

            ' Refresh runs before the connection and parameters are set, so the values assigned
            ' below are the ones the viewer uses.
            rptDoc.Refresh()
            rptDoc.DataSourceConnections(0).SetConnection(IP, DBF, USERF, PASSF)
            rptDoc.ParameterFields("@startdate").AllowCustomValues = True
            ' Clearing before AddValue leaves each parameter with exactly one value: date1 as the
            ' start and date2 as the end.
            rptDoc.ParameterFields("@startdate").CurrentValues.Clear()
            rptDoc.ParameterFields("@startdate").CurrentValues.AddValue(date1)
            rptDoc.ParameterFields("@enddate").AllowCustomValues = True
            rptDoc.ParameterFields("@enddate").CurrentValues.Clear()
            rptDoc.ParameterFields("@enddate").CurrentValues.AddValue(date2)


            CrystalReportViewer1.ShowGroupTreeButton = False
            CrystalReportViewer1.ReportSource = rptDoc
            CrystalReportViewer1.Refresh()
            CrystalReportViewer1.Show()
        ElseIf MISF.MISFOption = "OTAT-Card" Then
            ' The card branch follows the same steps as the NEFT branch; only the report class
            ' differs.
            rptDoc = New F_CARDDailyR

            rptDoc.Refresh()
            rptDoc.DataSourceConnections(0).SetConnection(IP, DBF, USERF, PASSF)
            rptDoc.ParameterFields("@startdate").AllowCustomValues = True
            rptDoc.ParameterFields("@startdate").CurrentValues.Clear()
            rptDoc.ParameterFields("@startdate").CurrentValues.AddValue(date1)
            rptDoc.ParameterFields("@enddate").AllowCustomValues = True
            rptDoc.ParameterFields("@enddate").CurrentValues.Clear()
            rptDoc.ParameterFields("@enddate").CurrentValues.AddValue(date2)

            CrystalReportViewer1.ShowGroupTreeButton = False
            CrystalReportViewer1.ReportSource = rptDoc
            CrystalReportViewer1.Refresh()
            CrystalReportViewer1.Show()
        ElseIf MISF.MISFOption = "OTAT-Cash" Then
            rptDoc = New F_CASHDailyR

            rptDoc.Refresh()
            rptDoc.DataSourceConnections(0).SetConnection(IP, DBF, USERF, PASSF)

            rptDoc.ParameterFields("@startdate").AllowCustomValues = True
            rptDoc.ParameterFields("@startdate").CurrentValues.Clear()
            rptDoc.ParameterFields("@startdate").CurrentValues.AddValue(date1)
            rptDoc.ParameterFields("@enddate").AllowCustomValues = True
            rptDoc.ParameterFields("@enddate").CurrentValues.Clear()
            rptDoc.ParameterFields("@enddate").CurrentValues.AddValue(date2)
            ' Only the cash report takes this third parameter, filled from MISF1.rc.
            rptDoc.ParameterFields("@rc").AllowCustomValues = True
            rptDoc.ParameterFields("@rc").CurrentValues.Clear()
            rptDoc.ParameterFields("@rc").CurrentValues.AddValue(MISF1.rc)

            CrystalReportViewer1.ShowGroupTreeButton = False
            CrystalReportViewer1.ReportSource = rptDoc
            CrystalReportViewer1.Refresh()
            CrystalReportViewer1.Show()
        End If
    End Sub

    Private Sub MISFr_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' The check skips cleanup when no branch created a report, since the late-bound Close and
        ' Dispose calls would fail on Nothing.
        If rptDoc IsNot Nothing Then
            rptDoc.Close()
            rptDoc.Dispose()
        End If
    End Sub
End Class
