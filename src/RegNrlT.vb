' Windows Form whose fields hold its controls and its own state. The constructor builds the
' controls through InitializeComponent, and Dispose releases the component container before the
' base form's cleanup. The field initializers run when an instance is created, before the
' constructor body.
Imports hallticket.clsBarcode
Imports ExcelExportJ.XLExport
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RegNrlT
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's cleanup still runs if disposing the
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose (disposing True), and only if
            ' it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls, and Friend makes
    ''' them reachable from elsewhere in the assembly.
    ''' </summary>
    Friend WithEvents GB7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRBy As System.Windows.Forms.Label
    Friend WithEvents lblRNo As System.Windows.Forms.Label
    Friend WithEvents lblRC As System.Windows.Forms.Label
    Friend WithEvents lblRID As System.Windows.Forms.Label
    Friend WithEvents lblSID As System.Windows.Forms.Label
    Friend WithEvents lblRegBy As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents btnEMail As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmbPrefMail As System.Windows.Forms.ComboBox
    Friend WithEvents optCredit As System.Windows.Forms.RadioButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' These fields are declared as Label despite the txt prefix, so they show values rather than
    ''' take input.
    ''' </summary>
    Friend WithEvents txtRegby As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.Label
    Friend WithEvents txtRegNo As System.Windows.Forms.Label
    Friend WithEvents txtRegCentre As System.Windows.Forms.Label
    Friend WithEvents txtRegID As System.Windows.Forms.Label
    Friend WithEvents txtSID As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtEnrOrRegNo As System.Windows.Forms.TextBox
    Friend WithEvents txtTempSID As System.Windows.Forms.TextBox
    Friend WithEvents lblFeedetailsNote As System.Windows.Forms.Label
    Friend WithEvents txtFN As System.Windows.Forms.TextBox
    Friend WithEvents txtSMN As System.Windows.Forms.TextBox
    Friend WithEvents txtFMob As System.Windows.Forms.TextBox
    Friend WithEvents txtMMob As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Fields declared with only an initializer take its type when Option Infer is on; otherwise
    ''' they are Object.
    ''' </summary>
    Dim dt As New DataTable
    Dim CRP As String = ""
    Dim Paytmid = ""
    Dim NEFTid = ""
    Dim Adhaar = ""
    Dim wallmode = ""
    Dim walid = ""
    Dim PayTMWalid = ""
    Dim balamt = 0
    ''' <summary>
    ''' CN3 takes CN4's value when the form instance is created.
    ''' </summary>
    Dim CN3 As String = CN4
    ''' <summary>
    ''' Until assigned, the Boolean fields are False, the Int32 fields are 0 and the String fields
    ''' are Nothing.
    ''' </summary>
    Dim v_changed As Boolean
    Dim v_fchanged As Boolean
    Dim v_schoolid As String
    Dim v_pcode As String
    Dim v_tccode As String
    Dim v_tdate As String
    Dim v_rstatus As String
    Dim v_rtype As String
    Dim v_scheduleid As Int32
    Dim v_testfee As Int32
    Dim v_stregno As String
    Dim v_testtype As String
    Dim v_dob As String
    Dim v_sex As Boolean
    Dim t_study As String
    Dim t_remark As String
    ''' <summary>
    ''' pinlst and snlst stay Nothing until assigned, while the autocomplete collections exist from
    ''' construction.
    ''' </summary>
    Dim pinlst As List(Of String)
    Dim MySource2 As New AutoCompleteStringCollection
    Dim snlst As List(Of String)
    Dim MySource3 As New AutoCompleteStringCollection
    Dim filled As Boolean
    Dim namelstcnt = 0
    Dim stregno = ""
    Dim scheduleid = ""
    Dim pdffname As String
    Dim AY As String
    Dim MobNos As String

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
