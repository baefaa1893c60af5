<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NEFTModification
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NEFTModification))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.cmdUpload = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.PnlUploadDocument = New System.Windows.Forms.Panel()
        Me.cmbAction = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.cmdManagementApproval = New System.Windows.Forms.Button()
        Me.txtManagementApproval = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdTabInvoice = New System.Windows.Forms.Button()
        Me.txtTabInvoice = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdOthers = New System.Windows.Forms.Button()
        Me.txtOthers = New System.Windows.Forms.TextBox()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.cmdCCL = New System.Windows.Forms.Button()
        Me.txtCCL = New System.Windows.Forms.TextBox()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.cmdERCS = New System.Windows.Forms.Button()
        Me.txtERCS = New System.Windows.Forms.TextBox()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.cmdERWS = New System.Windows.Forms.Button()
        Me.txtERWS = New System.Windows.Forms.TextBox()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.cmdNADCS = New System.Windows.Forms.Button()
        Me.txtNADCS = New System.Windows.Forms.TextBox()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.cmdNADWS = New System.Windows.Forms.Button()
        Me.txtNADWS = New System.Windows.Forms.TextBox()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.cmdHTCS = New System.Windows.Forms.Button()
        Me.txtHTCS = New System.Windows.Forms.TextBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.cmdHTWS = New System.Windows.Forms.Button()
        Me.txtHTWS = New System.Windows.Forms.TextBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.cmdHWRL = New System.Windows.Forms.Button()
        Me.txtHWRL = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.cmdPBS = New System.Windows.Forms.Button()
        Me.txtPBS = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.cmdSSWS = New System.Windows.Forms.Button()
        Me.txtSSWS = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.cmdSSCS = New System.Windows.Forms.Button()
        Me.txtSSCS = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.cmdBrowseNMF = New System.Windows.Forms.Button()
        Me.txtNMF = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.dgschol = New System.Windows.Forms.DataGridView()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.t_neft = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.B_proceed = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.PnlUploadDocument.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.dgschol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel1.TabIndex = 3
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 730)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1362, 20)
        Me.Panel2.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 21)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(22, 709)
        Me.Panel3.TabIndex = 5
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1338, 21)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(24, 709)
        Me.Panel4.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Panel8)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(22, 21)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1316, 709)
        Me.Panel5.TabIndex = 7
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cmdUpload)
        Me.Panel8.Controls.Add(Me.Label2)
        Me.Panel8.Controls.Add(Me.Panel10)
        Me.Panel8.Controls.Add(Me.Panel9)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 26)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1316, 683)
        Me.Panel8.TabIndex = 2
        '
        'cmdUpload
        '
        Me.cmdUpload.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpload.ForeColor = System.Drawing.Color.DarkGreen
        Me.cmdUpload.Location = New System.Drawing.Point(0, 534)
        Me.cmdUpload.Name = "cmdUpload"
        Me.cmdUpload.Size = New System.Drawing.Size(1313, 30)
        Me.cmdUpload.TabIndex = 39
        Me.cmdUpload.Text = "Upload One By One"
        Me.cmdUpload.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(-3, 590)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1316, 84)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.PnlUploadDocument)
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.Button3)
        Me.Panel10.Controls.Add(Me.dgschol)
        Me.Panel10.Controls.Add(Me.Button2)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 149)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1316, 388)
        Me.Panel10.TabIndex = 1
        '
        'PnlUploadDocument
        '
        Me.PnlUploadDocument.Controls.Add(Me.cmbAction)
        Me.PnlUploadDocument.Controls.Add(Me.Label7)
        Me.PnlUploadDocument.Location = New System.Drawing.Point(3, 153)
        Me.PnlUploadDocument.Name = "PnlUploadDocument"
        Me.PnlUploadDocument.Size = New System.Drawing.Size(1307, 37)
        Me.PnlUploadDocument.TabIndex = 83
        '
        'cmbAction
        '
        Me.cmbAction.FormattingEnabled = True
        Me.cmbAction.Location = New System.Drawing.Point(289, 6)
        Me.cmbAction.Name = "cmbAction"
        Me.cmbAction.Size = New System.Drawing.Size(508, 21)
        Me.cmbAction.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(3, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(280, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Document to be uploaded for the Action"
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.cmdManagementApproval)
        Me.Panel11.Controls.Add(Me.txtManagementApproval)
        Me.Panel11.Controls.Add(Me.Label6)
        Me.Panel11.Controls.Add(Me.cmdTabInvoice)
        Me.Panel11.Controls.Add(Me.txtTabInvoice)
        Me.Panel11.Controls.Add(Me.Label5)
        Me.Panel11.Controls.Add(Me.cmdOthers)
        Me.Panel11.Controls.Add(Me.txtOthers)
        Me.Panel11.Controls.Add(Me.lbl13)
        Me.Panel11.Controls.Add(Me.cmdCCL)
        Me.Panel11.Controls.Add(Me.txtCCL)
        Me.Panel11.Controls.Add(Me.lbl12)
        Me.Panel11.Controls.Add(Me.cmdERCS)
        Me.Panel11.Controls.Add(Me.txtERCS)
        Me.Panel11.Controls.Add(Me.lbl11)
        Me.Panel11.Controls.Add(Me.cmdERWS)
        Me.Panel11.Controls.Add(Me.txtERWS)
        Me.Panel11.Controls.Add(Me.lbl10)
        Me.Panel11.Controls.Add(Me.cmdNADCS)
        Me.Panel11.Controls.Add(Me.txtNADCS)
        Me.Panel11.Controls.Add(Me.lbl9)
        Me.Panel11.Controls.Add(Me.cmdNADWS)
        Me.Panel11.Controls.Add(Me.txtNADWS)
        Me.Panel11.Controls.Add(Me.lbl8)
        Me.Panel11.Controls.Add(Me.cmdHTCS)
        Me.Panel11.Controls.Add(Me.txtHTCS)
        Me.Panel11.Controls.Add(Me.lbl7)
        Me.Panel11.Controls.Add(Me.cmdHTWS)
        Me.Panel11.Controls.Add(Me.txtHTWS)
        Me.Panel11.Controls.Add(Me.lbl6)
        Me.Panel11.Controls.Add(Me.cmdHWRL)
        Me.Panel11.Controls.Add(Me.txtHWRL)
        Me.Panel11.Controls.Add(Me.lbl5)
        Me.Panel11.Controls.Add(Me.cmdPBS)
        Me.Panel11.Controls.Add(Me.txtPBS)
        Me.Panel11.Controls.Add(Me.lbl4)
        Me.Panel11.Controls.Add(Me.cmdSSWS)
        Me.Panel11.Controls.Add(Me.txtSSWS)
        Me.Panel11.Controls.Add(Me.lbl3)
        Me.Panel11.Controls.Add(Me.cmdSSCS)
        Me.Panel11.Controls.Add(Me.txtSSCS)
        Me.Panel11.Controls.Add(Me.lbl2)
        Me.Panel11.Controls.Add(Me.cmdBrowseNMF)
        Me.Panel11.Controls.Add(Me.txtNMF)
        Me.Panel11.Controls.Add(Me.lbl1)
        Me.Panel11.Location = New System.Drawing.Point(3, 196)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(1316, 189)
        Me.Panel11.TabIndex = 82
        '
        'cmdManagementApproval
        '
        Me.cmdManagementApproval.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdManagementApproval.Location = New System.Drawing.Point(1242, 91)
        Me.cmdManagementApproval.Name = "cmdManagementApproval"
        Me.cmdManagementApproval.Size = New System.Drawing.Size(59, 23)
        Me.cmdManagementApproval.TabIndex = 45
        Me.cmdManagementApproval.Text = "Browse"
        Me.cmdManagementApproval.UseVisualStyleBackColor = True
        '
        'txtManagementApproval
        '
        Me.txtManagementApproval.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtManagementApproval.Location = New System.Drawing.Point(1078, 94)
        Me.txtManagementApproval.Name = "txtManagementApproval"
        Me.txtManagementApproval.Size = New System.Drawing.Size(160, 21)
        Me.txtManagementApproval.TabIndex = 44
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(937, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(135, 13)
        Me.Label6.TabIndex = 43
        Me.Label6.Text = "Management Approval"
        '
        'cmdTabInvoice
        '
        Me.cmdTabInvoice.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTabInvoice.Location = New System.Drawing.Point(1242, 63)
        Me.cmdTabInvoice.Name = "cmdTabInvoice"
        Me.cmdTabInvoice.Size = New System.Drawing.Size(59, 23)
        Me.cmdTabInvoice.TabIndex = 42
        Me.cmdTabInvoice.Text = "Browse"
        Me.cmdTabInvoice.UseVisualStyleBackColor = True
        '
        'txtTabInvoice
        '
        Me.txtTabInvoice.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTabInvoice.Location = New System.Drawing.Point(1016, 67)
        Me.txtTabInvoice.Name = "txtTabInvoice"
        Me.txtTabInvoice.Size = New System.Drawing.Size(220, 21)
        Me.txtTabInvoice.TabIndex = 41
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(937, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "Tab Invoice"
        '
        'cmdOthers
        '
        Me.cmdOthers.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOthers.Location = New System.Drawing.Point(1242, 121)
        Me.cmdOthers.Name = "cmdOthers"
        Me.cmdOthers.Size = New System.Drawing.Size(59, 23)
        Me.cmdOthers.TabIndex = 38
        Me.cmdOthers.Text = "Browse"
        Me.cmdOthers.UseVisualStyleBackColor = True
        '
        'txtOthers
        '
        Me.txtOthers.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOthers.Location = New System.Drawing.Point(1034, 123)
        Me.txtOthers.Name = "txtOthers"
        Me.txtOthers.Size = New System.Drawing.Size(202, 21)
        Me.txtOthers.TabIndex = 37
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl13.Location = New System.Drawing.Point(937, 126)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(91, 13)
        Me.lbl13.TabIndex = 36
        Me.lbl13.Text = "Others (if any)"
        '
        'cmdCCL
        '
        Me.cmdCCL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCCL.Location = New System.Drawing.Point(1242, 37)
        Me.cmdCCL.Name = "cmdCCL"
        Me.cmdCCL.Size = New System.Drawing.Size(59, 23)
        Me.cmdCCL.TabIndex = 35
        Me.cmdCCL.Text = "Browse"
        Me.cmdCCL.UseVisualStyleBackColor = True
        '
        'txtCCL
        '
        Me.txtCCL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCL.Location = New System.Drawing.Point(1076, 39)
        Me.txtCCL.Name = "txtCCL"
        Me.txtCCL.Size = New System.Drawing.Size(160, 21)
        Me.txtCCL.TabIndex = 34
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl12.Location = New System.Drawing.Point(937, 42)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(133, 13)
        Me.lbl12.TabIndex = 33
        Me.lbl12.Text = "Cancelled cheque leaf"
        '
        'cmdERCS
        '
        Me.cmdERCS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdERCS.Location = New System.Drawing.Point(1242, 11)
        Me.cmdERCS.Name = "cmdERCS"
        Me.cmdERCS.Size = New System.Drawing.Size(59, 23)
        Me.cmdERCS.TabIndex = 32
        Me.cmdERCS.Text = "Browse"
        Me.cmdERCS.UseVisualStyleBackColor = True
        '
        'txtERCS
        '
        Me.txtERCS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtERCS.Location = New System.Drawing.Point(1148, 13)
        Me.txtERCS.Name = "txtERCS"
        Me.txtERCS.Size = New System.Drawing.Size(88, 21)
        Me.txtERCS.TabIndex = 31
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl11.Location = New System.Drawing.Point(937, 18)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(215, 13)
        Me.lbl11.TabIndex = 30
        Me.lbl11.Text = "Enrollment report of Correct student"
        '
        'cmdERWS
        '
        Me.cmdERWS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdERWS.Location = New System.Drawing.Point(872, 121)
        Me.cmdERWS.Name = "cmdERWS"
        Me.cmdERWS.Size = New System.Drawing.Size(59, 23)
        Me.cmdERWS.TabIndex = 29
        Me.cmdERWS.Text = "Browse"
        Me.cmdERWS.UseVisualStyleBackColor = True
        '
        'txtERWS
        '
        Me.txtERWS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtERWS.Location = New System.Drawing.Point(727, 123)
        Me.txtERWS.Name = "txtERWS"
        Me.txtERWS.Size = New System.Drawing.Size(139, 21)
        Me.txtERWS.TabIndex = 28
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl10.Location = New System.Drawing.Point(497, 124)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(207, 13)
        Me.lbl10.TabIndex = 27
        Me.lbl10.Text = "Enrollment report of wrong student"
        '
        'cmdNADCS
        '
        Me.cmdNADCS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNADCS.Location = New System.Drawing.Point(872, 94)
        Me.cmdNADCS.Name = "cmdNADCS"
        Me.cmdNADCS.Size = New System.Drawing.Size(59, 23)
        Me.cmdNADCS.TabIndex = 26
        Me.cmdNADCS.Text = "Browse"
        Me.cmdNADCS.UseVisualStyleBackColor = True
        '
        'txtNADCS
        '
        Me.txtNADCS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNADCS.Location = New System.Drawing.Point(727, 94)
        Me.txtNADCS.Name = "txtNADCS"
        Me.txtNADCS.Size = New System.Drawing.Size(139, 21)
        Me.txtNADCS.TabIndex = 25
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl9.Location = New System.Drawing.Point(497, 95)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(229, 13)
        Me.lbl9.TabIndex = 24
        Me.lbl9.Text = "NEFT account details of correct student"
        '
        'cmdNADWS
        '
        Me.cmdNADWS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNADWS.Location = New System.Drawing.Point(872, 68)
        Me.cmdNADWS.Name = "cmdNADWS"
        Me.cmdNADWS.Size = New System.Drawing.Size(59, 23)
        Me.cmdNADWS.TabIndex = 23
        Me.cmdNADWS.Text = "Browse"
        Me.cmdNADWS.UseVisualStyleBackColor = True
        '
        'txtNADWS
        '
        Me.txtNADWS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNADWS.Location = New System.Drawing.Point(727, 68)
        Me.txtNADWS.Name = "txtNADWS"
        Me.txtNADWS.Size = New System.Drawing.Size(139, 21)
        Me.txtNADWS.TabIndex = 22
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl8.Location = New System.Drawing.Point(497, 69)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(224, 13)
        Me.lbl8.TabIndex = 21
        Me.lbl8.Text = "NEFT account details of wrong student"
        '
        'cmdHTCS
        '
        Me.cmdHTCS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHTCS.Location = New System.Drawing.Point(872, 39)
        Me.cmdHTCS.Name = "cmdHTCS"
        Me.cmdHTCS.Size = New System.Drawing.Size(59, 23)
        Me.cmdHTCS.TabIndex = 20
        Me.cmdHTCS.Text = "Browse"
        Me.cmdHTCS.UseVisualStyleBackColor = True
        '
        'txtHTCS
        '
        Me.txtHTCS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTCS.Location = New System.Drawing.Point(687, 39)
        Me.txtHTCS.Name = "txtHTCS"
        Me.txtHTCS.Size = New System.Drawing.Size(179, 21)
        Me.txtHTCS.TabIndex = 19
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl7.Location = New System.Drawing.Point(497, 40)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(168, 13)
        Me.lbl7.TabIndex = 18
        Me.lbl7.Text = "Hall ticket of correct student"
        '
        'cmdHTWS
        '
        Me.cmdHTWS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHTWS.Location = New System.Drawing.Point(872, 11)
        Me.cmdHTWS.Name = "cmdHTWS"
        Me.cmdHTWS.Size = New System.Drawing.Size(59, 23)
        Me.cmdHTWS.TabIndex = 17
        Me.cmdHTWS.Text = "Browse"
        Me.cmdHTWS.UseVisualStyleBackColor = True
        '
        'txtHTWS
        '
        Me.txtHTWS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTWS.Location = New System.Drawing.Point(687, 11)
        Me.txtHTWS.Name = "txtHTWS"
        Me.txtHTWS.Size = New System.Drawing.Size(179, 21)
        Me.txtHTWS.TabIndex = 16
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl6.Location = New System.Drawing.Point(497, 14)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(163, 13)
        Me.lbl6.TabIndex = 15
        Me.lbl6.Text = "Hall ticket of wrong student"
        '
        'cmdHWRL
        '
        Me.cmdHWRL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHWRL.Location = New System.Drawing.Point(429, 119)
        Me.cmdHWRL.Name = "cmdHWRL"
        Me.cmdHWRL.Size = New System.Drawing.Size(59, 23)
        Me.cmdHWRL.TabIndex = 14
        Me.cmdHWRL.Text = "Browse"
        Me.cmdHWRL.UseVisualStyleBackColor = True
        '
        'txtHWRL
        '
        Me.txtHWRL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHWRL.Location = New System.Drawing.Point(237, 121)
        Me.txtHWRL.Name = "txtHWRL"
        Me.txtHWRL.Size = New System.Drawing.Size(185, 21)
        Me.txtHWRL.TabIndex = 13
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.Location = New System.Drawing.Point(3, 124)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(232, 13)
        Me.lbl5.TabIndex = 12
        Me.lbl5.Text = "Hand written request letter from parent"
        '
        'cmdPBS
        '
        Me.cmdPBS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPBS.Location = New System.Drawing.Point(429, 91)
        Me.cmdPBS.Name = "cmdPBS"
        Me.cmdPBS.Size = New System.Drawing.Size(59, 23)
        Me.cmdPBS.TabIndex = 11
        Me.cmdPBS.Text = "Browse"
        Me.cmdPBS.UseVisualStyleBackColor = True
        '
        'txtPBS
        '
        Me.txtPBS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPBS.Location = New System.Drawing.Point(237, 94)
        Me.txtPBS.Name = "txtPBS"
        Me.txtPBS.Size = New System.Drawing.Size(185, 21)
        Me.txtPBS.TabIndex = 10
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Location = New System.Drawing.Point(3, 96)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(143, 13)
        Me.lbl4.TabIndex = 9
        Me.lbl4.Text = "Parents bank statement"
        '
        'cmdSSWS
        '
        Me.cmdSSWS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSSWS.Location = New System.Drawing.Point(429, 65)
        Me.cmdSSWS.Name = "cmdSSWS"
        Me.cmdSSWS.Size = New System.Drawing.Size(59, 23)
        Me.cmdSSWS.TabIndex = 8
        Me.cmdSSWS.Text = "Browse"
        Me.cmdSSWS.UseVisualStyleBackColor = True
        '
        'txtSSWS
        '
        Me.txtSSWS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSSWS.Location = New System.Drawing.Point(237, 65)
        Me.txtSSWS.Name = "txtSSWS"
        Me.txtSSWS.Size = New System.Drawing.Size(185, 21)
        Me.txtSSWS.TabIndex = 7
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(3, 70)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(231, 13)
        Me.lbl3.TabIndex = 6
        Me.lbl3.Text = "Sovereign screenshot of wrong student"
        '
        'cmdSSCS
        '
        Me.cmdSSCS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSSCS.Location = New System.Drawing.Point(429, 37)
        Me.cmdSSCS.Name = "cmdSSCS"
        Me.cmdSSCS.Size = New System.Drawing.Size(59, 23)
        Me.cmdSSCS.TabIndex = 5
        Me.cmdSSCS.Text = "Browse"
        Me.cmdSSCS.UseVisualStyleBackColor = True
        '
        'txtSSCS
        '
        Me.txtSSCS.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSSCS.Location = New System.Drawing.Point(243, 39)
        Me.txtSSCS.Name = "txtSSCS"
        Me.txtSSCS.Size = New System.Drawing.Size(179, 21)
        Me.txtSSCS.TabIndex = 4
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(3, 42)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(243, 13)
        Me.lbl2.TabIndex = 3
        Me.lbl2.Text = "Sovereign Screenshot of Correct Student"
        '
        'cmdBrowseNMF
        '
        Me.cmdBrowseNMF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseNMF.Location = New System.Drawing.Point(429, 8)
        Me.cmdBrowseNMF.Name = "cmdBrowseNMF"
        Me.cmdBrowseNMF.Size = New System.Drawing.Size(59, 23)
        Me.cmdBrowseNMF.TabIndex = 2
        Me.cmdBrowseNMF.Text = "Browse"
        Me.cmdBrowseNMF.UseVisualStyleBackColor = True
        '
        'txtNMF
        '
        Me.txtNMF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNMF.Location = New System.Drawing.Point(152, 8)
        Me.txtNMF.Name = "txtNMF"
        Me.txtNMF.Size = New System.Drawing.Size(270, 21)
        Me.txtNMF.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(7, 11)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(139, 13)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "NEFT Modification Form"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Navy
        Me.Button3.Location = New System.Drawing.Point(3, -7)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(1313, 31)
        Me.Button3.TabIndex = 80
        Me.Button3.Text = "Modify"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'dgschol
        '
        Me.dgschol.AllowUserToAddRows = False
        Me.dgschol.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgschol.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgschol.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgschol.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgschol.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgschol.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgschol.Location = New System.Drawing.Point(3, 22)
        Me.dgschol.Name = "dgschol"
        Me.dgschol.RowHeadersVisible = False
        Me.dgschol.Size = New System.Drawing.Size(1316, 105)
        Me.dgschol.TabIndex = 80
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Navy
        Me.Button2.Location = New System.Drawing.Point(0, 124)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(1316, 32)
        Me.Button2.TabIndex = 81
        Me.Button2.Text = "Submit"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Panel7)
        Me.Panel9.Controls.Add(Me.DataGridView1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1316, 149)
        Me.Panel9.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label3)
        Me.Panel7.Controls.Add(Me.t_neft)
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.B_proceed)
        Me.Panel7.Location = New System.Drawing.Point(10, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1306, 60)
        Me.Panel7.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(3, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1313, 20)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "                                                                                                                         Search Using 1. A/C Number, 2. UTR No, 3. Txn No, 4. App No" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        't_neft
        '
        Me.t_neft.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_neft.Location = New System.Drawing.Point(587, 9)
        Me.t_neft.Name = "t_neft"
        Me.t_neft.Size = New System.Drawing.Size(167, 27)
        Me.t_neft.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(431, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 23)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Search Input"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'B_proceed
        '
        Me.B_proceed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_proceed.ForeColor = System.Drawing.Color.White
        Me.B_proceed.Image = CType(resources.GetObject("B_proceed.Image"), System.Drawing.Image)
        Me.B_proceed.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.B_proceed.Location = New System.Drawing.Point(760, 6)
        Me.B_proceed.Name = "B_proceed"
        Me.B_proceed.Size = New System.Drawing.Size(84, 34)
        Me.B_proceed.TabIndex = 12
        Me.B_proceed.Text = "GO"
        Me.B_proceed.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView1.Location = New System.Drawing.Point(6, 66)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(1310, 80)
        Me.DataGridView1.TabIndex = 79
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1316, 26)
        Me.Panel6.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1316, 21)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "NEFT - Modification"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'NEFTModification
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
        Me.Name = "NEFTModification"
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.PnlUploadDocument.ResumeLayout(False)
        Me.PnlUploadDocument.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        CType(Me.dgschol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdOthers As System.Windows.Forms.Button
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents B_proceed As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
