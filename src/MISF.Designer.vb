<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MISF
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CashToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WalletToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CardPaymentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NEFTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrollmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FeeCollectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BooksAcToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EdforaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.USAUQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PurchaseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SalesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CollectionToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CommonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PDCStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NEFTModifyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReplacedInstsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OTATOfflineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OTATCardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnrollmentDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CentreTransfersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProgramUpgradeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReconcilationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BankMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewReconcilationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel5.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(584, 10)
        Me.Panel4.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(10, 274)
        Me.Panel1.TabIndex = 8
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 274)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(574, 10)
        Me.Panel2.TabIndex = 9
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(573, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(11, 264)
        Me.Panel3.TabIndex = 10
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.MenuStrip1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(10, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(563, 264)
        Me.Panel5.TabIndex = 11
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegistrationToolStripMenuItem, Me.EnrollmentToolStripMenuItem, Me.EdforaToolStripMenuItem, Me.USAUQToolStripMenuItem, Me.TabToolStripMenuItem, Me.CommonToolStripMenuItem, Me.ReconcilationToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(563, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CashToolStripMenuItem, Me.WalletToolStripMenuItem, Me.CardPaymentToolStripMenuItem, Me.NEFTToolStripMenuItem})
        Me.RegistrationToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.RegistrationToolStripMenuItem.Text = "OTAT"
        '
        'CashToolStripMenuItem
        '
        Me.CashToolStripMenuItem.Name = "CashToolStripMenuItem"
        Me.CashToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.CashToolStripMenuItem.Text = "Cash"
        '
        'WalletToolStripMenuItem
        '
        Me.WalletToolStripMenuItem.Name = "WalletToolStripMenuItem"
        Me.WalletToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.WalletToolStripMenuItem.Text = "Instrument"
        '
        'CardPaymentToolStripMenuItem
        '
        Me.CardPaymentToolStripMenuItem.Name = "CardPaymentToolStripMenuItem"
        Me.CardPaymentToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.CardPaymentToolStripMenuItem.Text = "Card Payment"
        '
        'NEFTToolStripMenuItem
        '
        Me.NEFTToolStripMenuItem.Name = "NEFTToolStripMenuItem"
        Me.NEFTToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.NEFTToolStripMenuItem.Text = "NEFT"
        '
        'EnrollmentToolStripMenuItem
        '
        Me.EnrollmentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FeeCollectionToolStripMenuItem, Me.BooksAcToolStripMenuItem})
        Me.EnrollmentToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnrollmentToolStripMenuItem.Name = "EnrollmentToolStripMenuItem"
        Me.EnrollmentToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.EnrollmentToolStripMenuItem.Text = "SOLRENOR"
        '
        'FeeCollectionToolStripMenuItem
        '
        Me.FeeCollectionToolStripMenuItem.Name = "FeeCollectionToolStripMenuItem"
        Me.FeeCollectionToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.FeeCollectionToolStripMenuItem.Text = "Fee A/c"
        '
        'BooksAcToolStripMenuItem
        '
        Me.BooksAcToolStripMenuItem.Name = "BooksAcToolStripMenuItem"
        Me.BooksAcToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.BooksAcToolStripMenuItem.Text = "Books A/c"
        '
        'EdforaToolStripMenuItem
        '
        Me.EdforaToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EdforaToolStripMenuItem.Name = "EdforaToolStripMenuItem"
        Me.EdforaToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.EdforaToolStripMenuItem.Text = "Edfora"
        '
        'USAUQToolStripMenuItem
        '
        Me.USAUQToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.USAUQToolStripMenuItem.Name = "USAUQToolStripMenuItem"
        Me.USAUQToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.USAUQToolStripMenuItem.Text = "USA UQ"
        '
        'TabToolStripMenuItem
        '
        Me.TabToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PurchaseToolStripMenuItem1, Me.SalesToolStripMenuItem1, Me.CollectionToolStripMenuItem1})
        Me.TabToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabToolStripMenuItem.Name = "TabToolStripMenuItem"
        Me.TabToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.TabToolStripMenuItem.Text = "Tab"
        '
        'PurchaseToolStripMenuItem1
        '
        Me.PurchaseToolStripMenuItem1.Name = "PurchaseToolStripMenuItem1"
        Me.PurchaseToolStripMenuItem1.Size = New System.Drawing.Size(128, 22)
        Me.PurchaseToolStripMenuItem1.Text = "Purchase"
        '
        'SalesToolStripMenuItem1
        '
        Me.SalesToolStripMenuItem1.Name = "SalesToolStripMenuItem1"
        Me.SalesToolStripMenuItem1.Size = New System.Drawing.Size(128, 22)
        Me.SalesToolStripMenuItem1.Text = "Sales"
        '
        'CollectionToolStripMenuItem1
        '
        Me.CollectionToolStripMenuItem1.Name = "CollectionToolStripMenuItem1"
        Me.CollectionToolStripMenuItem1.Size = New System.Drawing.Size(128, 22)
        Me.CollectionToolStripMenuItem1.Text = "Collection"
        '
        'CommonToolStripMenuItem
        '
        Me.CommonToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PDCStatusToolStripMenuItem, Me.NEFTModifyToolStripMenuItem, Me.ReplacedInstsToolStripMenuItem, Me.OTATOfflineToolStripMenuItem, Me.OTATCardToolStripMenuItem, Me.EnrollmentDataToolStripMenuItem, Me.CentreTransfersToolStripMenuItem, Me.ProgramUpgradeToolStripMenuItem})
        Me.CommonToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommonToolStripMenuItem.Name = "CommonToolStripMenuItem"
        Me.CommonToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.CommonToolStripMenuItem.Text = "Common"
        '
        'PDCStatusToolStripMenuItem
        '
        Me.PDCStatusToolStripMenuItem.Name = "PDCStatusToolStripMenuItem"
        Me.PDCStatusToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.PDCStatusToolStripMenuItem.Text = "PDC Status"
        '
        'NEFTModifyToolStripMenuItem
        '
        Me.NEFTModifyToolStripMenuItem.Name = "NEFTModifyToolStripMenuItem"
        Me.NEFTModifyToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.NEFTModifyToolStripMenuItem.Text = "NEFT Modify"
        '
        'ReplacedInstsToolStripMenuItem
        '
        Me.ReplacedInstsToolStripMenuItem.Name = "ReplacedInstsToolStripMenuItem"
        Me.ReplacedInstsToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.ReplacedInstsToolStripMenuItem.Text = "Bounced and Against Bouncing"
        '
        'OTATOfflineToolStripMenuItem
        '
        Me.OTATOfflineToolStripMenuItem.Name = "OTATOfflineToolStripMenuItem"
        Me.OTATOfflineToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.OTATOfflineToolStripMenuItem.Text = "OTAT - Offline"
        '
        'OTATCardToolStripMenuItem
        '
        Me.OTATCardToolStripMenuItem.Name = "OTATCardToolStripMenuItem"
        Me.OTATCardToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.OTATCardToolStripMenuItem.Text = "OTAT - Card"
        '
        'EnrollmentDataToolStripMenuItem
        '
        Me.EnrollmentDataToolStripMenuItem.Name = "EnrollmentDataToolStripMenuItem"
        Me.EnrollmentDataToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.EnrollmentDataToolStripMenuItem.Text = "Enrollment Data"
        '
        'CentreTransfersToolStripMenuItem
        '
        Me.CentreTransfersToolStripMenuItem.Name = "CentreTransfersToolStripMenuItem"
        Me.CentreTransfersToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.CentreTransfersToolStripMenuItem.Text = "Centre Transfers"
        '
        'ProgramUpgradeToolStripMenuItem
        '
        Me.ProgramUpgradeToolStripMenuItem.Name = "ProgramUpgradeToolStripMenuItem"
        Me.ProgramUpgradeToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.ProgramUpgradeToolStripMenuItem.Text = "Program Upgrades"
        '
        'ReconcilationToolStripMenuItem
        '
        Me.ReconcilationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BankMasterToolStripMenuItem, Me.ViewStatementToolStripMenuItem, Me.ViewReconcilationToolStripMenuItem})
        Me.ReconcilationToolStripMenuItem.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReconcilationToolStripMenuItem.Name = "ReconcilationToolStripMenuItem"
        Me.ReconcilationToolStripMenuItem.Size = New System.Drawing.Size(91, 20)
        Me.ReconcilationToolStripMenuItem.Text = "Reconcilation"
        '
        'BankMasterToolStripMenuItem
        '
        Me.BankMasterToolStripMenuItem.Name = "BankMasterToolStripMenuItem"
        Me.BankMasterToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.BankMasterToolStripMenuItem.Text = "Bank Master / Stmt Entry"
        '
        'ViewStatementToolStripMenuItem
        '
        Me.ViewStatementToolStripMenuItem.Name = "ViewStatementToolStripMenuItem"
        Me.ViewStatementToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ViewStatementToolStripMenuItem.Text = "View Statement"
        '
        'ViewReconcilationToolStripMenuItem
        '
        Me.ViewReconcilationToolStripMenuItem.Name = "ViewReconcilationToolStripMenuItem"
        Me.ViewReconcilationToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ViewReconcilationToolStripMenuItem.Text = "View Reconcilation"
        '
        'MISF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(584, 284)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MISF"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents RegistrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CashToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WalletToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrollmentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FeeCollectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BooksAcToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EdforaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents USAUQToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CardPaymentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NEFTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectionToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CommonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDCStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NEFTModifyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReconcilationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BankMasterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewStatementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewReconcilationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReplacedInstsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OTATOfflineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OTATCardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrollmentDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CentreTransfersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramUpgradeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
