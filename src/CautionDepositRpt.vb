''' <summary>Caution deposit (security deposit) receipt: the receiver details of the enrolment its @eno names.</summary>
Public Class CautionDepositRpt
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "CautionDepositRpt.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure sp_getDepositReceiverDetails.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "sp_getDepositReceiverDetails"
        End Get
    End Property
End Class
