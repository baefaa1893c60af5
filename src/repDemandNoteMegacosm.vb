''' <summary>Megacosm demand note: the dues of the enrolment its @eno names.</summary>
Public Class repDemandNoteMegacosm
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "repDemandNoteMegacosm.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure sp_getduesreport1_Mega.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "sp_getduesreport1_Mega"
        End Get
    End Property
End Class
