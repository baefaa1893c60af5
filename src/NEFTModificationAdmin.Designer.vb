<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NEFTModificationAdmin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NEFTModificationAdmin))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtMoreDocument = New System.Windows.Forms.TextBox()
        Me.cmdMoreDocument = New System.Windows.Forms.Button()
        Me.DGVerify = New System.Windows.Forms.DataGridView()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmbDocument = New System.Windows.Forms.ComboBox()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgadmin1 = New System.Windows.Forms.DataGridView()
        Me.lblVerification = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.lblRefundProcessed = New System.Windows.Forms.Label()
        Me.lblRefundToBeProcessed = New System.Windows.Forms.Label()
        Me.lblRefund = New System.Windows.Forms.Label()
        Me.lblTransfer = New System.Windows.Forms.Label()
        Me.btnView = New System.Windows.Forms.Button()
        Me.optRefundProcessed = New System.Windows.Forms.RadioButton()
        Me.optRefundToBeProcessed = New System.Windows.Forms.RadioButton()
        Me.optRefund = New System.Windows.Forms.RadioButton()
        Me.optTransfer = New System.Windows.Forms.RadioButton()
        Me.dgadmin = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FldrBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.DGVerify, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        CType(Me.dgadmin1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.dgadmin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1362, 21)
        Me.Panel1.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 730)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1362, 20)
        Me.Panel2.TabIndex = 5
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 21)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(22, 709)
        Me.Panel3.TabIndex = 6
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1338, 21)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(24, 709)
        Me.Panel4.TabIndex = 7
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 21)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Panel8)
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(22, 21)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1316, 709)
        Me.Panel5.TabIndex = 8
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Panel9)
        Me.Panel8.Controls.Add(Me.DGVerify)
        Me.Panel8.Controls.Add(Me.Panel10)
        Me.Panel8.Controls.Add(Me.lblVerification)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 241)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1316, 407)
        Me.Panel8.TabIndex = 2
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label2)
        Me.Panel9.Controls.Add(Me.txtMoreDocument)
        Me.Panel9.Controls.Add(Me.cmdMoreDocument)
        Me.Panel9.Location = New System.Drawing.Point(6, 189)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1307, 43)
        Me.Panel9.TabIndex = 86
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(130, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(396, 23)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "Enter the document name (If required more document)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMoreDocument
        '
        Me.txtMoreDocument.Location = New System.Drawing.Point(532, 13)
        Me.txtMoreDocument.MaxLength = 100
        Me.txtMoreDocument.Name = "txtMoreDocument"
        Me.txtMoreDocument.Size = New System.Drawing.Size(388, 20)
        Me.txtMoreDocument.TabIndex = 86
        '
        'cmdMoreDocument
        '
        Me.cmdMoreDocument.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoreDocument.ForeColor = System.Drawing.Color.White
        Me.cmdMoreDocument.Image = CType(resources.GetObject("cmdMoreDocument.Image"), System.Drawing.Image)
        Me.cmdMoreDocument.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdMoreDocument.Location = New System.Drawing.Point(938, 8)
        Me.cmdMoreDocument.Name = "cmdMoreDocument"
        Me.cmdMoreDocument.Size = New System.Drawing.Size(101, 26)
        Me.cmdMoreDocument.TabIndex = 85
        Me.cmdMoreDocument.Text = "Proceed"
        Me.cmdMoreDocument.UseVisualStyleBackColor = True
        '
        'DGVerify
        '
        Me.DGVerify.AllowUserToAddRows = False
        Me.DGVerify.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DGVerify.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVerify.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DGVerify.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DGVerify.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVerify.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVerify.Location = New System.Drawing.Point(0, 89)
        Me.DGVerify.Name = "DGVerify"
        Me.DGVerify.RowHeadersVisible = False
        Me.DGVerify.Size = New System.Drawing.Size(1316, 94)
        Me.DGVerify.TabIndex = 81
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.ProgressBar1)
        Me.Panel10.Controls.Add(Me.cmbDocument)
        Me.Panel10.Controls.Add(Me.btnDownload)
        Me.Panel10.Controls.Add(Me.Label6)
        Me.Panel10.Controls.Add(Me.dgadmin1)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 22)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1316, 48)
        Me.Panel10.TabIndex = 23
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(1051, 17)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(259, 23)
        Me.ProgressBar1.TabIndex = 86
        '
        'cmbDocument
        '
        Me.cmbDocument.FormattingEnabled = True
        Me.cmbDocument.Location = New System.Drawing.Point(538, 19)
        Me.cmbDocument.Name = "cmbDocument"
        Me.cmbDocument.Size = New System.Drawing.Size(402, 21)
        Me.cmbDocument.TabIndex = 85
        '
        'btnDownload
        '
        Me.btnDownload.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDownload.ForeColor = System.Drawing.Color.White
        Me.btnDownload.Image = CType(resources.GetObject("btnDownload.Image"), System.Drawing.Image)
        Me.btnDownload.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnDownload.Location = New System.Drawing.Point(946, 17)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(99, 26)
        Me.btnDownload.TabIndex = 84
        Me.btnDownload.Text = "Download"
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Green
        Me.Label6.Location = New System.Drawing.Point(289, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(243, 23)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Select a document to download"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dgadmin1
        '
        Me.dgadmin1.AllowUserToAddRows = False
        Me.dgadmin1.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgadmin1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgadmin1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgadmin1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgadmin1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgadmin1.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgadmin1.Location = New System.Drawing.Point(0, 0)
        Me.dgadmin1.Name = "dgadmin1"
        Me.dgadmin1.RowHeadersVisible = False
        Me.dgadmin1.Size = New System.Drawing.Size(1316, 11)
        Me.dgadmin1.TabIndex = 81
        '
        'lblVerification
        '
        Me.lblVerification.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblVerification.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerification.ForeColor = System.Drawing.Color.Maroon
        Me.lblVerification.Location = New System.Drawing.Point(0, 0)
        Me.lblVerification.Name = "lblVerification"
        Me.lblVerification.Size = New System.Drawing.Size(1316, 22)
        Me.lblVerification.TabIndex = 5
        Me.lblVerification.Text = "Verification"
        Me.lblVerification.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Panel11)
        Me.Panel7.Controls.Add(Me.dgadmin)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 35)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1316, 206)
        Me.Panel7.TabIndex = 1
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.lblRefundProcessed)
        Me.Panel11.Controls.Add(Me.lblRefundToBeProcessed)
        Me.Panel11.Controls.Add(Me.lblRefund)
        Me.Panel11.Controls.Add(Me.lblTransfer)
        Me.Panel11.Controls.Add(Me.btnView)
        Me.Panel11.Controls.Add(Me.optRefundProcessed)
        Me.Panel11.Controls.Add(Me.optRefundToBeProcessed)
        Me.Panel11.Controls.Add(Me.optRefund)
        Me.Panel11.Controls.Add(Me.optTransfer)
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1316, 34)
        Me.Panel11.TabIndex = 81
        '
        'lblRefundProcessed
        '
        Me.lblRefundProcessed.AutoSize = True
        Me.lblRefundProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefundProcessed.ForeColor = System.Drawing.Color.Maroon
        Me.lblRefundProcessed.Location = New System.Drawing.Point(1063, 8)
        Me.lblRefundProcessed.Name = "lblRefundProcessed"
        Me.lblRefundProcessed.Size = New System.Drawing.Size(30, 16)
        Me.lblRefundProcessed.TabIndex = 20
        Me.lblRefundProcessed.Text = "Cnt"
        '
        'lblRefundToBeProcessed
        '
        Me.lblRefundToBeProcessed.AutoSize = True
        Me.lblRefundToBeProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefundToBeProcessed.ForeColor = System.Drawing.Color.Maroon
        Me.lblRefundToBeProcessed.Location = New System.Drawing.Point(785, 8)
        Me.lblRefundToBeProcessed.Name = "lblRefundToBeProcessed"
        Me.lblRefundToBeProcessed.Size = New System.Drawing.Size(30, 16)
        Me.lblRefundToBeProcessed.TabIndex = 19
        Me.lblRefundToBeProcessed.Text = "Cnt"
        Me.lblRefundToBeProcessed.Visible = False
        '
        'lblRefund
        '
        Me.lblRefund.AutoSize = True
        Me.lblRefund.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefund.ForeColor = System.Drawing.Color.Maroon
        Me.lblRefund.Location = New System.Drawing.Point(419, 10)
        Me.lblRefund.Name = "lblRefund"
        Me.lblRefund.Size = New System.Drawing.Size(30, 16)
        Me.lblRefund.TabIndex = 18
        Me.lblRefund.Text = "Cnt"
        '
        'lblTransfer
        '
        Me.lblTransfer.AutoSize = True
        Me.lblTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransfer.ForeColor = System.Drawing.Color.Maroon
        Me.lblTransfer.Location = New System.Drawing.Point(192, 8)
        Me.lblTransfer.Name = "lblTransfer"
        Me.lblTransfer.Size = New System.Drawing.Size(30, 16)
        Me.lblTransfer.TabIndex = 17
        Me.lblTransfer.Text = "Cnt"
        '
        'btnView
        '
        Me.btnView.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.White
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnView.Location = New System.Drawing.Point(1166, 3)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(84, 28)
        Me.btnView.TabIndex = 16
        Me.btnView.Text = "View"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'optRefundProcessed
        '
        Me.optRefundProcessed.AutoSize = True
        Me.optRefundProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRefundProcessed.ForeColor = System.Drawing.Color.Teal
        Me.optRefundProcessed.Location = New System.Drawing.Point(899, 6)
        Me.optRefundProcessed.Name = "optRefundProcessed"
        Me.optRefundProcessed.Size = New System.Drawing.Size(158, 20)
        Me.optRefundProcessed.TabIndex = 3
        Me.optRefundProcessed.TabStop = True
        Me.optRefundProcessed.Text = "Refund  Processed"
        Me.optRefundProcessed.UseVisualStyleBackColor = True
        '
        'optRefundToBeProcessed
        '
        Me.optRefundToBeProcessed.AutoSize = True
        Me.optRefundToBeProcessed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRefundToBeProcessed.ForeColor = System.Drawing.Color.Teal
        Me.optRefundToBeProcessed.Location = New System.Drawing.Point(579, 6)
        Me.optRefundToBeProcessed.Name = "optRefundToBeProcessed"
        Me.optRefundToBeProcessed.Size = New System.Drawing.Size(200, 20)
        Me.optRefundToBeProcessed.TabIndex = 2
        Me.optRefundToBeProcessed.TabStop = True
        Me.optRefundToBeProcessed.Text = "Refund To Be Processed"
        Me.optRefundToBeProcessed.UseVisualStyleBackColor = True
        Me.optRefundToBeProcessed.Visible = False
        '
        'optRefund
        '
        Me.optRefund.AutoSize = True
        Me.optRefund.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRefund.ForeColor = System.Drawing.Color.Teal
        Me.optRefund.Location = New System.Drawing.Point(338, 8)
        Me.optRefund.Name = "optRefund"
        Me.optRefund.Size = New System.Drawing.Size(75, 20)
        Me.optRefund.TabIndex = 1
        Me.optRefund.TabStop = True
        Me.optRefund.Text = "Refund"
        Me.optRefund.UseVisualStyleBackColor = True
        '
        'optTransfer
        '
        Me.optTransfer.AutoSize = True
        Me.optTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTransfer.ForeColor = System.Drawing.Color.Teal
        Me.optTransfer.Location = New System.Drawing.Point(102, 6)
        Me.optTransfer.Name = "optTransfer"
        Me.optTransfer.Size = New System.Drawing.Size(84, 20)
        Me.optTransfer.TabIndex = 0
        Me.optTransfer.TabStop = True
        Me.optTransfer.Text = "Transfer"
        Me.optTransfer.UseVisualStyleBackColor = True
        '
        'dgadmin
        '
        Me.dgadmin.AllowUserToAddRows = False
        Me.dgadmin.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgadmin.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgadmin.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgadmin.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgadmin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgadmin.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgadmin.Location = New System.Drawing.Point(0, 38)
        Me.dgadmin.Name = "dgadmin"
        Me.dgadmin.RowHeadersVisible = False
        Me.dgadmin.Size = New System.Drawing.Size(1316, 163)
        Me.dgadmin.TabIndex = 80
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1316, 35)
        Me.Panel6.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1316, 35)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "NEFT Modification - Approval"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NEFTModificationAdmin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1362, 750)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "NEFTModificationAdmin"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.DGVerify, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        CType(Me.dgadmin1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        CType(Me.dgadmin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgadmin As System.Windows.Forms.DataGridView
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dgadmin1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents optRefundProcessed As System.Windows.Forms.RadioButton
    Friend WithEvents optRefundToBeProcessed As System.Windows.Forms.RadioButton
    Friend WithEvents optRefund As System.Windows.Forms.RadioButton
    Friend WithEvents optTransfer As System.Windows.Forms.RadioButton
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents lblTransfer As System.Windows.Forms.Label
    Friend WithEvents lblRefundProcessed As System.Windows.Forms.Label
    Friend WithEvents lblRefundToBeProcessed As System.Windows.Forms.Label
    Friend WithEvents lblRefund As System.Windows.Forms.Label
    Friend WithEvents cmbDocument As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents FldrBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents DGVerify As System.Windows.Forms.DataGridView
    Friend WithEvents lblVerification As System.Windows.Forms.Label
    Friend WithEvents cmdMoreDocument As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtMoreDocument As System.Windows.Forms.TextBox
End Class
