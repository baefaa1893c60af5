' Typed report classes (the .rpt layouts are missing): each names the data source its rows come from.

''' <summary>Fee calculation sheet: the feecalct lines of the registration its selection formula names.</summary>
Public Class Fcalcr
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Fcalcr.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: table feecalct.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "feecalct"
        End Get
    End Property
End Class

''' <summary>Cancel due request: the enosearch row of the enrolment its selection formula names.</summary>
Public Class canceldueRpt
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "canceldueRpt.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: table enosearch.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "enosearch"
        End Get
    End Property
End Class

''' <summary>Cancel due acknowledgement: the enosearch row of the enrolment its selection formula names.</summary>
Public Class canceldueAckRpt
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "canceldueAckRpt.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: table enosearch.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "enosearch"
        End Get
    End Property
End Class

''' <summary>Tax difference demand: the strdt1 rows of an enrolment, or of a centre and batch.</summary>
Public Class Strd
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Strd.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: table strdt1.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "strdt1"
        End Get
    End Property
End Class

''' <summary>Bank deposit slip: the instruments of slip @slno at centre @centre.</summary>
Public Class DepositslipRpt
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "DepositslipRpt.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_depositslip.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_depositslip"
        End Get
    End Property
End Class

''' <summary>Manual deposit slip: the instruments of slip @slno at centre @centre, with their total.</summary>
Public Class DepositslipMRpt
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "DepositslipMRpt.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_depositslipm.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_depositslipm"
        End Get
    End Property
End Class

''' <summary>Demand note: the dues of each enrolment of batch @Batchcode at centre @studycentre.</summary>
Public Class repDemandNoteMegacosmBatchCode
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "repDemandNoteMegacosmBatchCode.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_demandnotebatch.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_demandnotebatch"
        End Get
    End Property
End Class

''' <summary>Daily NEFT collections from @startdate to @enddate.</summary>
Public Class F_NEFTDailyR
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "F_NEFTDailyR.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_neftdaily.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_neftdaily"
        End Get
    End Property
End Class

''' <summary>Daily card collections from @startdate to @enddate.</summary>
Public Class F_CARDDailyR
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "F_CARDDailyR.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_carddaily.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_carddaily"
        End Get
    End Property
End Class

''' <summary>Daily cash collections from @startdate to @enddate at centre @rc.</summary>
Public Class F_CASHDailyR
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "F_CASHDailyR.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_cashdaily.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_cashdaily"
        End Get
    End Property
End Class

''' <summary>Registration collections from @startdate to @enddate at centre @centre.</summary>
Public Class RegCollectionRpt
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "RegCollectionRpt.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_regcollection.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_regcollection"
        End Get
    End Property
End Class

''' <summary>Transfer fee acknowledgement of enrolment @eno.</summary>
Public Class Transferbill2
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Transferbill2.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_transferbill.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_transferbill"
        End Get
    End Property
End Class

''' <summary>Replacement receipt of enrolment @enrollmentno.</summary>
Public Class replacereceipt
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "replacereceipt.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_replacereceipt.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_replacereceipt"
        End Get
    End Property
End Class

''' <summary>Consolidated main door sheet: rooms with their candidate counts and first and last registrations. Test @testdate at @testcentre, @TestName, @Mode (All, Fresh or Enrolled).</summary>
Public Class Maindoor_rpt
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Maindoor_rpt.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_maindoor_consolidated.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_maindoor_consolidated"
        End Get
    End Property
End Class

''' <summary>Main door sheets: candidates by name with room and seat. Test @testdate at @testcentre, @TestName, @Mode (All, Fresh or Enrolled).</summary>
Public Class Maindoor_s
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "Maindoor_s.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_maindoor_sheets.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_maindoor_sheets"
        End Get
    End Property
End Class

''' <summary>Room door sheets: candidates by room and seat. Test @testdate at @testcentre, @TestName, @Mode (All, Fresh or Enrolled).</summary>
Public Class MainDoor_t
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "MainDoor_t.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_roomdoor_sheets.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_roomdoor_sheets"
        End Get
    End Property
End Class

''' <summary>Seat labels: one row per seat. Test @testdate at @testcentre, @TestName, @Mode (All, Fresh or Enrolled).</summary>
Public Class MainDoor_u
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "MainDoor_u.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_seat_labels.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_seat_labels"
        End Get
    End Property
End Class

''' <summary>Control sheet: candidates per room, fresh and enrolled. Test @testdate at @testcentre, @TestName, @Mode (All, Fresh or Enrolled).</summary>
Public Class MainDoor_v
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "MainDoor_v.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_control_sheet.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_control_sheet"
        End Get
    End Property
End Class

''' <summary>Session 1 attendance sheet. Test @testdate at @testcentre, @TestName, @Mode (All, Fresh or Enrolled).</summary>
Public Class MainDoor_w
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "MainDoor_w.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_attendance_s1.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_attendance_s1"
        End Get
    End Property
End Class

''' <summary>Session 2 attendance sheet. Test @testdate at @testcentre, @TestName, @Mode (All, Fresh or Enrolled).</summary>
Public Class MainDoor_x
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "MainDoor_x.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_attendance_s2.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_attendance_s2"
        End Get
    End Property
End Class

''' <summary>Online candidates. Test @testdate at @testcentre, @TestName, @Mode (All, Fresh or Enrolled).</summary>
Public Class MainDoor_y
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "MainDoor_y.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ' Data source: procedure rpt_online_candidates.
    Public Overrides ReadOnly Property DataSourceName() As String
        Get
            Return "rpt_online_candidates"
        End Get
    End Property
End Class
