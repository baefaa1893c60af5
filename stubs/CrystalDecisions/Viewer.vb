' Stand-in for SAP Crystal Reports (CrystalDecisions.Windows.Forms), which is not served here: the
' viewer shows the rows of its report source in a grid; only the members MiveZa calls.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree = 1
        ParameterPanel = 2
    End Enum

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .Name = "grid"}
        Private source As Object

        Public Sub New()
            Controls.Add(grid)
        End Sub

        Public Property ActiveViewIndex As Integer
        Public Property EnableDrillDown As Boolean = True
        Public Property ReuseParameterValuesOnRefresh As Boolean
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ToolPanelView As ToolPanelViewType

        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(ByVal value As Object)
                source = value
                ShowRows()
            End Set
        End Property

        ''' <summary>Reads the report's rows again and shows them.</summary>
        Public Overrides Sub Refresh()
            Dim rpt = TryCast(source, ReportDocument)
            If rpt IsNot Nothing Then rpt.Refresh()
            ShowRows()
            MyBase.Refresh()
        End Sub

        Private Sub ShowRows()
            Dim rpt = TryCast(source, ReportDocument)
            grid.DataSource = If(rpt Is Nothing, Nothing, rpt.GetData())
        End Sub
    End Class

End Namespace
