' A Windows Forms window whose fields hold its controls and its working state: payment-mode radio
' buttons, an identity text box, a country picker, record strings and numbers, and autocomplete
' sources. The constructor builds the controls, and Dispose releases the component container
' before the base form.
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents rbCard As System.Windows.Forms.RadioButton
    Friend WithEvents rbpaytm As System.Windows.Forms.RadioButton
    Friend WithEvents tAdhaar As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents rbneft As System.Windows.Forms.RadioButton
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbCountry As ComboBox
    Friend WithEvents lblCountry As Label

    ''' <summary>
    ''' Fields declared without As, such as Paytmid and balamt, are typed Object.
    ''' </summary>
    Dim CRP As String = ""
    Dim Paytmid = ""

    Dim NEFTid = ""
    Dim Adhaar = ""

    Dim wallmode = ""
    Dim walid = ""
    Dim balamt = 0
    ''' <summary>
    ''' CN3 is copied from global1.CN4 when each form instance is created, so a later reassignment
    ''' of global1.CN4 does not reach this form.
    ''' </summary>
    Dim CN3 As String = global1.CN4

    Private v_changed As Boolean
    Private v_fchanged As Boolean
    Private v_schoolid As String
    Private v_pcode As String
    Private v_tccode As String
    Private v_tdate As String
    Private v_rstatus As String
    Private v_rtype As String
    Private v_scheduleid As Integer
    Private v_testfee As Integer
    Private v_stregno As String
    Private v_testtype As String
    Private v_dob As String
    Private v_sex As Boolean
    Private t_study As String
    Private t_remark As String
    ''' <summary>
    ''' pinlst and snlst start as Nothing, while the two autocomplete collections exist from
    ''' construction.
    ''' </summary>
    Private pinlst As List(Of String)
    Dim MySource2 As New AutoCompleteStringCollection()
    Private snlst As List(Of String)
    Dim MySource3 As New AutoCompleteStringCollection()
    Private filled As Boolean
    Dim namelstcnt = 0

    Private stregno = ""
    Private scheduleid = ""
    Private pdffname As String

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, since the controls are
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the components
        ' throws.
        Try
            ' When disposing is False, components is left alone and only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
