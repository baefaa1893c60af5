' Windows Forms window class whose menu is made up of the ToolStripMenuItem fields declared here,
' alongside a little per-form state. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before the base Form cleanup
' runs.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so handler methods can attach to these items' events with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents BlacklistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectAdditionalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MegacosmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReplacementToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DemandNoteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewCollectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReplacementAckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectTaxDifferenceInstrumentwiseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BankMISVsPaymentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrCautionDepositToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SGCContractToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SOLRENORToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EDFORAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MegacosmToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrReportLockdownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SOLRENORToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EdforaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MegacosmToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Int16 caps this counter at 32767; by default, Visual Basic raises an OverflowException when
    ''' an increment goes past that.
    ''' </summary>
    Dim pagecnt As Int16 = 0
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string operations on it work before it is
    ''' assigned.
    ''' </summary>
    Dim fpath As String = ""

    Dim f3 As Object

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Form disposal run even if disposing the components throws.
        Try
            ' disposing is False when the finalizer calls this, and managed objects must not be
            ' touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
