<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class testschedule
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnp As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmbtest As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbtdate As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dgstatus As System.Windows.Forms.DataGridView
    Friend WithEvents column0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Class5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Class6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Class7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Class8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Class9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Class10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Class11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Class12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents class13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents btnsave As System.Windows.Forms.Button
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents board As System.Windows.Forms.DataGridView
    Friend WithEvents roomno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents capacity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents roomname As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bclass5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bclass6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bclass7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bclass8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bclass9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bclass10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bclass11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bclass12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ballocated As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bremain As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents preference As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents pattern As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents omr1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents omr2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents sessions As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents availroom As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents cmbTestName As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkEnrolled As System.Windows.Forms.CheckBox
    Friend WithEvents chkFresh As System.Windows.Forms.CheckBox
    Friend WithEvents btnGo As System.Windows.Forms.Button
End Class
