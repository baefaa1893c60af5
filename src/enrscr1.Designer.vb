Partial Class enrscr1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Lsex = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Ldob = New System.Windows.Forms.Label()
        Me.Laddress = New System.Windows.Forms.Label()
        Me.Lmail = New System.Windows.Forms.Label()
        Me.Lmobile = New System.Windows.Forms.Label()
        Me.Lsid = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Lfeeplan = New System.Windows.Forms.Label()
        Me.Lbatch = New System.Windows.Forms.Label()
        Me.Lprogram = New System.Windows.Forms.Label()
        Me.Lcentre = New System.Windows.Forms.Label()
        Me.Lfname = New System.Windows.Forms.Label()
        Me.Lname = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ViewToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnrolDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormAckToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeeCalculationSheerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnrReportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SOLRENORToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZALDEDORToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElnotorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EContractToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnrCautionDepositToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SGCContractToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuesAndPaymentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplacementsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelDueAckToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.STDiffDemandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.STCollectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelDueAckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BankMISVsPaymentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusOfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelDuesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplacementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelDuesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefundableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectDuesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectSTDiffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectTaxDifferenceInstrumentwiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlacklistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditDetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectAdditionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElnotorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplacementToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplacementAckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DemandNoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewCollectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.EnrReportLockdownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SOLRENORToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZaldedorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElnotorToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 262)
        Me.Panel1.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(16, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(568, 12)
        Me.Panel2.TabIndex = 4
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(16, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(552, 15)
        Me.Panel4.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(552, 235)
        Me.Panel5.TabIndex = 7
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Lsex)
        Me.Panel6.Controls.Add(Me.Label26)
        Me.Panel6.Controls.Add(Me.Ldob)
        Me.Panel6.Controls.Add(Me.Laddress)
        Me.Panel6.Controls.Add(Me.Lmail)
        Me.Panel6.Controls.Add(Me.Lmobile)
        Me.Panel6.Controls.Add(Me.Lsid)
        Me.Panel6.Controls.Add(Me.Label25)
        Me.Panel6.Controls.Add(Me.Label27)
        Me.Panel6.Controls.Add(Me.Label28)
        Me.Panel6.Controls.Add(Me.Label29)
        Me.Panel6.Controls.Add(Me.Label30)
        Me.Panel6.Controls.Add(Me.Lfeeplan)
        Me.Panel6.Controls.Add(Me.Lbatch)
        Me.Panel6.Controls.Add(Me.Lprogram)
        Me.Panel6.Controls.Add(Me.Lcentre)
        Me.Panel6.Controls.Add(Me.Lfname)
        Me.Panel6.Controls.Add(Me.Lname)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.Label4)
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.Controls.Add(Me.MenuStrip1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(552, 232)
        Me.Panel6.TabIndex = 0
        '
        'Lsex
        '
        Me.Lsex.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lsex.ForeColor = System.Drawing.Color.Black
        Me.Lsex.Location = New System.Drawing.Point(354, 213)
        Me.Lsex.Name = "Lsex"
        Me.Lsex.Size = New System.Drawing.Size(99, 14)
        Me.Lsex.TabIndex = 140
        Me.Lsex.Text = "."
        Me.Lsex.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Green
        Me.Label26.Location = New System.Drawing.Point(307, 213)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 14)
        Me.Label26.TabIndex = 139
        Me.Label26.Text = "Sex"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Ldob
        '
        Me.Ldob.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ldob.ForeColor = System.Drawing.Color.Black
        Me.Ldob.Location = New System.Drawing.Point(140, 211)
        Me.Ldob.Name = "Ldob"
        Me.Ldob.Size = New System.Drawing.Size(153, 14)
        Me.Ldob.TabIndex = 138
        Me.Ldob.Text = "."
        Me.Ldob.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Laddress
        '
        Me.Laddress.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Laddress.ForeColor = System.Drawing.Color.Black
        Me.Laddress.Location = New System.Drawing.Point(140, 174)
        Me.Laddress.Name = "Laddress"
        Me.Laddress.Size = New System.Drawing.Size(409, 28)
        Me.Laddress.TabIndex = 137
        Me.Laddress.Text = "."
        Me.Laddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lmail
        '
        Me.Lmail.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lmail.ForeColor = System.Drawing.Color.Black
        Me.Lmail.Location = New System.Drawing.Point(140, 156)
        Me.Lmail.Name = "Lmail"
        Me.Lmail.Size = New System.Drawing.Size(267, 14)
        Me.Lmail.TabIndex = 136
        Me.Lmail.Text = "."
        Me.Lmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lmobile
        '
        Me.Lmobile.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lmobile.ForeColor = System.Drawing.Color.Black
        Me.Lmobile.Location = New System.Drawing.Point(140, 140)
        Me.Lmobile.Name = "Lmobile"
        Me.Lmobile.Size = New System.Drawing.Size(321, 14)
        Me.Lmobile.TabIndex = 135
        Me.Lmobile.Text = "."
        Me.Lmobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lsid
        '
        Me.Lsid.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lsid.ForeColor = System.Drawing.Color.Black
        Me.Lsid.Location = New System.Drawing.Point(391, 102)
        Me.Lsid.Name = "Lsid"
        Me.Lsid.Size = New System.Drawing.Size(158, 14)
        Me.Lsid.TabIndex = 134
        Me.Lsid.Text = "."
        Me.Lsid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Green
        Me.Label25.Location = New System.Drawing.Point(45, 211)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 14)
        Me.Label25.TabIndex = 133
        Me.Label25.Text = "Date of birth"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Green
        Me.Label27.Location = New System.Drawing.Point(45, 172)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(84, 14)
        Me.Label27.TabIndex = 132
        Me.Label27.Text = "Address"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Green
        Me.Label28.Location = New System.Drawing.Point(26, 154)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(103, 14)
        Me.Label28.TabIndex = 131
        Me.Label28.Text = "Primary MailID"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Green
        Me.Label29.Location = New System.Drawing.Point(23, 138)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(106, 14)
        Me.Label29.TabIndex = 130
        Me.Label29.Text = "Primary Mobile"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Green
        Me.Label30.Location = New System.Drawing.Point(290, 102)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(95, 14)
        Me.Label30.TabIndex = 129
        Me.Label30.Text = "Student ID"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lfeeplan
        '
        Me.Lfeeplan.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lfeeplan.ForeColor = System.Drawing.Color.Black
        Me.Lfeeplan.Location = New System.Drawing.Point(137, 117)
        Me.Lfeeplan.Name = "Lfeeplan"
        Me.Lfeeplan.Size = New System.Drawing.Size(412, 20)
        Me.Lfeeplan.TabIndex = 128
        Me.Lfeeplan.Text = "."
        Me.Lfeeplan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbatch
        '
        Me.Lbatch.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbatch.ForeColor = System.Drawing.Color.Black
        Me.Lbatch.Location = New System.Drawing.Point(137, 99)
        Me.Lbatch.Name = "Lbatch"
        Me.Lbatch.Size = New System.Drawing.Size(156, 20)
        Me.Lbatch.TabIndex = 127
        Me.Lbatch.Text = "."
        Me.Lbatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lprogram
        '
        Me.Lprogram.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lprogram.ForeColor = System.Drawing.Color.Black
        Me.Lprogram.Location = New System.Drawing.Point(387, 80)
        Me.Lprogram.Name = "Lprogram"
        Me.Lprogram.Size = New System.Drawing.Size(155, 23)
        Me.Lprogram.TabIndex = 126
        Me.Lprogram.Text = "."
        Me.Lprogram.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lcentre
        '
        Me.Lcentre.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lcentre.ForeColor = System.Drawing.Color.Black
        Me.Lcentre.Location = New System.Drawing.Point(137, 83)
        Me.Lcentre.Name = "Lcentre"
        Me.Lcentre.Size = New System.Drawing.Size(122, 20)
        Me.Lcentre.TabIndex = 125
        Me.Lcentre.Text = "."
        Me.Lcentre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lfname
        '
        Me.Lfname.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lfname.ForeColor = System.Drawing.Color.Black
        Me.Lfname.Location = New System.Drawing.Point(137, 65)
        Me.Lfname.Name = "Lfname"
        Me.Lfname.Size = New System.Drawing.Size(211, 18)
        Me.Lfname.TabIndex = 124
        Me.Lfname.Text = "."
        Me.Lfname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lname
        '
        Me.Lname.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lname.ForeColor = System.Drawing.Color.Black
        Me.Lname.Location = New System.Drawing.Point(137, 47)
        Me.Lname.Name = "Lname"
        Me.Lname.Size = New System.Drawing.Size(211, 17)
        Me.Lname.TabIndex = 123
        Me.Lname.Text = "."
        Me.Lname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(26, 117)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 20)
        Me.Label8.TabIndex = 122
        Me.Label8.Text = "Fee Plan Code"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(26, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(103, 20)
        Me.Label7.TabIndex = 121
        Me.Label7.Text = "Batch Details"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Green
        Me.Label6.Location = New System.Drawing.Point(282, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 23)
        Me.Label6.TabIndex = 120
        Me.Label6.Text = "Program Studying"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(26, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 13)
        Me.Label4.TabIndex = 119
        Me.Label4.Text = "Centre Studying"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(4, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 18)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "Father's Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(4, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 17)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "Name of the Student"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewToolStripMenuItem1, Me.AddToolStripMenuItem, Me.CollectToolStripMenuItem, Me.ElnotorToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(552, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ViewToolStripMenuItem1
        '
        Me.ViewToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnrolDetailToolStripMenuItem, Me.DetailsToolStripMenuItem, Me.StatusOfToolStripMenuItem})
        Me.ViewToolStripMenuItem1.Name = "ViewToolStripMenuItem1"
        Me.ViewToolStripMenuItem1.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem1.Text = "View"
        '
        'EnrolDetailToolStripMenuItem
        '
        Me.EnrolDetailToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormAckToolStripMenuItem1, Me.FeeCalculationSheerToolStripMenuItem, Me.EnrReportToolStripMenuItem1, Me.EnrReportLockdownToolStripMenuItem, Me.EContractToolStripMenuItem, Me.EnrCautionDepositToolStripMenuItem, Me.SGCContractToolStripMenuItem})
        Me.EnrolDetailToolStripMenuItem.Name = "EnrolDetailToolStripMenuItem"
        Me.EnrolDetailToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EnrolDetailToolStripMenuItem.Text = "Enrol. Detail"
        '
        'FormAckToolStripMenuItem1
        '
        Me.FormAckToolStripMenuItem1.Name = "FormAckToolStripMenuItem1"
        Me.FormAckToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.FormAckToolStripMenuItem1.Text = "Form Ack."
        '
        'FeeCalculationSheerToolStripMenuItem
        '
        Me.FeeCalculationSheerToolStripMenuItem.Name = "FeeCalculationSheerToolStripMenuItem"
        Me.FeeCalculationSheerToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.FeeCalculationSheerToolStripMenuItem.Text = "Fee Calculation Sheet"
        '
        'EnrReportToolStripMenuItem1
        '
        Me.EnrReportToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SOLRENORToolStripMenuItem, Me.ZALDEDORToolStripMenuItem, Me.ElnotorToolStripMenuItem1})
        Me.EnrReportToolStripMenuItem1.Name = "EnrReportToolStripMenuItem1"
        Me.EnrReportToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.EnrReportToolStripMenuItem1.Text = "Enr. Report"
        '
        'SOLRENORToolStripMenuItem
        '
        Me.SOLRENORToolStripMenuItem.Name = "SOLRENORToolStripMenuItem"
        Me.SOLRENORToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SOLRENORToolStripMenuItem.Text = "SOLRENOR"
        '
        'ZALDEDORToolStripMenuItem
        '
        Me.ZALDEDORToolStripMenuItem.Name = "ZALDEDORToolStripMenuItem"
        Me.ZALDEDORToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ZALDEDORToolStripMenuItem.Text = "ZALDEDOR"
        '
        'ElnotorToolStripMenuItem1
        '
        Me.ElnotorToolStripMenuItem1.Name = "ElnotorToolStripMenuItem1"
        Me.ElnotorToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.ElnotorToolStripMenuItem1.Text = "Elnotor"
        '
        'EContractToolStripMenuItem
        '
        Me.EContractToolStripMenuItem.Name = "EContractToolStripMenuItem"
        Me.EContractToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.EContractToolStripMenuItem.Text = "E Contract"
        '
        'EnrCautionDepositToolStripMenuItem
        '
        Me.EnrCautionDepositToolStripMenuItem.Name = "EnrCautionDepositToolStripMenuItem"
        Me.EnrCautionDepositToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.EnrCautionDepositToolStripMenuItem.Text = "Enr.Caution Deposit"
        '
        'SGCContractToolStripMenuItem
        '
        Me.SGCContractToolStripMenuItem.Name = "SGCContractToolStripMenuItem"
        Me.SGCContractToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.SGCContractToolStripMenuItem.Text = "SGC Contract"
        '
        'DetailsToolStripMenuItem
        '
        Me.DetailsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DuesAndPaymentsToolStripMenuItem, Me.ReplacementsToolStripMenuItem1, Me.TransferToolStripMenuItem3, Me.CancelDueAckToolStripMenuItem1, Me.STDiffDemandToolStripMenuItem, Me.STCollectionToolStripMenuItem, Me.CancelDueAckToolStripMenuItem, Me.BankMISVsPaymentsToolStripMenuItem})
        Me.DetailsToolStripMenuItem.Name = "DetailsToolStripMenuItem"
        Me.DetailsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DetailsToolStripMenuItem.Text = "Details of"
        '
        'DuesAndPaymentsToolStripMenuItem
        '
        Me.DuesAndPaymentsToolStripMenuItem.Name = "DuesAndPaymentsToolStripMenuItem"
        Me.DuesAndPaymentsToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.DuesAndPaymentsToolStripMenuItem.Text = "Dues and Payments"
        '
        'ReplacementsToolStripMenuItem1
        '
        Me.ReplacementsToolStripMenuItem1.Name = "ReplacementsToolStripMenuItem1"
        Me.ReplacementsToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.ReplacementsToolStripMenuItem1.Text = "Replacements"
        '
        'TransferToolStripMenuItem3
        '
        Me.TransferToolStripMenuItem3.Name = "TransferToolStripMenuItem3"
        Me.TransferToolStripMenuItem3.Size = New System.Drawing.Size(197, 22)
        Me.TransferToolStripMenuItem3.Text = "Transfer"
        '
        'CancelDueAckToolStripMenuItem1
        '
        Me.CancelDueAckToolStripMenuItem1.Name = "CancelDueAckToolStripMenuItem1"
        Me.CancelDueAckToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.CancelDueAckToolStripMenuItem1.Text = "Cancel Due Request"
        '
        'STDiffDemandToolStripMenuItem
        '
        Me.STDiffDemandToolStripMenuItem.Name = "STDiffDemandToolStripMenuItem"
        Me.STDiffDemandToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.STDiffDemandToolStripMenuItem.Text = "Tax Difference Demand"
        '
        'STCollectionToolStripMenuItem
        '
        Me.STCollectionToolStripMenuItem.Name = "STCollectionToolStripMenuItem"
        Me.STCollectionToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.STCollectionToolStripMenuItem.Text = "Tax Collection Ack."
        '
        'CancelDueAckToolStripMenuItem
        '
        Me.CancelDueAckToolStripMenuItem.Name = "CancelDueAckToolStripMenuItem"
        Me.CancelDueAckToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.CancelDueAckToolStripMenuItem.Text = "Cancel Due Ack."
        '
        'BankMISVsPaymentsToolStripMenuItem
        '
        Me.BankMISVsPaymentsToolStripMenuItem.Name = "BankMISVsPaymentsToolStripMenuItem"
        Me.BankMISVsPaymentsToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.BankMISVsPaymentsToolStripMenuItem.Text = "Bank MIS Vs Payments"
        '
        'StatusOfToolStripMenuItem
        '
        Me.StatusOfToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransferToolStripMenuItem2, Me.CancelDuesToolStripMenuItem1})
        Me.StatusOfToolStripMenuItem.Name = "StatusOfToolStripMenuItem"
        Me.StatusOfToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.StatusOfToolStripMenuItem.Text = "Status of"
        '
        'TransferToolStripMenuItem2
        '
        Me.TransferToolStripMenuItem2.Name = "TransferToolStripMenuItem2"
        Me.TransferToolStripMenuItem2.Size = New System.Drawing.Size(139, 22)
        Me.TransferToolStripMenuItem2.Text = "Transfer"
        '
        'CancelDuesToolStripMenuItem1
        '
        Me.CancelDuesToolStripMenuItem1.Name = "CancelDuesToolStripMenuItem1"
        Me.CancelDuesToolStripMenuItem1.Size = New System.Drawing.Size(139, 22)
        Me.CancelDuesToolStripMenuItem1.Text = "Cancel Dues"
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReplacementToolStripMenuItem, Me.TransferToolStripMenuItem, Me.CancelDuesToolStripMenuItem, Me.CollectDuesToolStripMenuItem, Me.CollectSTDiffToolStripMenuItem, Me.CollectTaxDifferenceInstrumentwiseToolStripMenuItem, Me.BlacklistToolStripMenuItem, Me.EditDetailsToolStripMenuItem, Me.CollectAdditionalToolStripMenuItem})
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(54, 20)
        Me.AddToolStripMenuItem.Text = "Action"
        '
        'ReplacementToolStripMenuItem
        '
        Me.ReplacementToolStripMenuItem.Name = "ReplacementToolStripMenuItem"
        Me.ReplacementToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ReplacementToolStripMenuItem.Text = "Replacement"
        '
        'TransferToolStripMenuItem
        '
        Me.TransferToolStripMenuItem.Name = "TransferToolStripMenuItem"
        Me.TransferToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.TransferToolStripMenuItem.Text = "Transfer"
        '
        'CancelDuesToolStripMenuItem
        '
        Me.CancelDuesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualToolStripMenuItem, Me.RefundableToolStripMenuItem})
        Me.CancelDuesToolStripMenuItem.Name = "CancelDuesToolStripMenuItem"
        Me.CancelDuesToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.CancelDuesToolStripMenuItem.Text = "Cancel Dues Collections"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ManualToolStripMenuItem.Text = "Special Case"
        '
        'RefundableToolStripMenuItem
        '
        Me.RefundableToolStripMenuItem.Name = "RefundableToolStripMenuItem"
        Me.RefundableToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RefundableToolStripMenuItem.Text = "Refundable"
        '
        'CollectDuesToolStripMenuItem
        '
        Me.CollectDuesToolStripMenuItem.Name = "CollectDuesToolStripMenuItem"
        Me.CollectDuesToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.CollectDuesToolStripMenuItem.Text = "Collect Dues"
        '
        'CollectSTDiffToolStripMenuItem
        '
        Me.CollectSTDiffToolStripMenuItem.Name = "CollectSTDiffToolStripMenuItem"
        Me.CollectSTDiffToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.CollectSTDiffToolStripMenuItem.Text = "Collect Tax Difference"
        '
        'CollectTaxDifferenceInstrumentwiseToolStripMenuItem
        '
        Me.CollectTaxDifferenceInstrumentwiseToolStripMenuItem.Name = "CollectTaxDifferenceInstrumentwiseToolStripMenuItem"
        Me.CollectTaxDifferenceInstrumentwiseToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.CollectTaxDifferenceInstrumentwiseToolStripMenuItem.Text = "Collect Tax Diff (Instrumentwise)"
        '
        'BlacklistToolStripMenuItem
        '
        Me.BlacklistToolStripMenuItem.Name = "BlacklistToolStripMenuItem"
        Me.BlacklistToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.BlacklistToolStripMenuItem.Text = "Blacklist"
        '
        'EditDetailsToolStripMenuItem
        '
        Me.EditDetailsToolStripMenuItem.Name = "EditDetailsToolStripMenuItem"
        Me.EditDetailsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.EditDetailsToolStripMenuItem.Text = "Edit Details"
        '
        'CollectAdditionalToolStripMenuItem
        '
        Me.CollectAdditionalToolStripMenuItem.Name = "CollectAdditionalToolStripMenuItem"
        Me.CollectAdditionalToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.CollectAdditionalToolStripMenuItem.Text = "Collect Additional"
        '
        'CollectToolStripMenuItem
        '
        Me.CollectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransferToolStripMenuItem1})
        Me.CollectToolStripMenuItem.Name = "CollectToolStripMenuItem"
        Me.CollectToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.CollectToolStripMenuItem.Text = "Finalise"
        '
        'TransferToolStripMenuItem1
        '
        Me.TransferToolStripMenuItem1.Name = "TransferToolStripMenuItem1"
        Me.TransferToolStripMenuItem1.Size = New System.Drawing.Size(117, 22)
        Me.TransferToolStripMenuItem1.Text = "Transfer"
        '
        'ElnotorToolStripMenuItem
        '
        Me.ElnotorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReplacementToolStripMenuItem1, Me.ReplacementAckToolStripMenuItem, Me.DemandNoteToolStripMenuItem, Me.NewCollectionToolStripMenuItem})
        Me.ElnotorToolStripMenuItem.Name = "ElnotorToolStripMenuItem"
        Me.ElnotorToolStripMenuItem.Size = New System.Drawing.Size(78, 20)
        Me.ElnotorToolStripMenuItem.Text = "Elnotor"
        '
        'ReplacementToolStripMenuItem1
        '
        Me.ReplacementToolStripMenuItem1.Name = "ReplacementToolStripMenuItem1"
        Me.ReplacementToolStripMenuItem1.Size = New System.Drawing.Size(166, 22)
        Me.ReplacementToolStripMenuItem1.Text = "Replacement"
        '
        'ReplacementAckToolStripMenuItem
        '
        Me.ReplacementAckToolStripMenuItem.Name = "ReplacementAckToolStripMenuItem"
        Me.ReplacementAckToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ReplacementAckToolStripMenuItem.Text = "Replacement Ack"
        '
        'DemandNoteToolStripMenuItem
        '
        Me.DemandNoteToolStripMenuItem.Name = "DemandNoteToolStripMenuItem"
        Me.DemandNoteToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DemandNoteToolStripMenuItem.Text = "Demand Note"
        '
        'NewCollectionToolStripMenuItem
        '
        Me.NewCollectionToolStripMenuItem.Name = "NewCollectionToolStripMenuItem"
        Me.NewCollectionToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.NewCollectionToolStripMenuItem.Text = "New Collection"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 250)
        Me.Panel3.TabIndex = 5
        '
        'EnrReportLockdownToolStripMenuItem
        '
        Me.EnrReportLockdownToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SOLRENORToolStripMenuItem1, Me.ZaldedorToolStripMenuItem1, Me.ElnotorToolStripMenuItem2})
        Me.EnrReportLockdownToolStripMenuItem.Name = "EnrReportLockdownToolStripMenuItem"
        Me.EnrReportLockdownToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.EnrReportLockdownToolStripMenuItem.Text = "Enr. Report Lockdown"
        '
        'SOLRENORToolStripMenuItem1
        '
        Me.SOLRENORToolStripMenuItem1.Name = "SOLRENORToolStripMenuItem1"
        Me.SOLRENORToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.SOLRENORToolStripMenuItem1.Text = "SOLRENOR"
        '
        'ZaldedorToolStripMenuItem1
        '
        Me.ZaldedorToolStripMenuItem1.Name = "ZaldedorToolStripMenuItem1"
        Me.ZaldedorToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.ZaldedorToolStripMenuItem1.Text = "Zaldedor"
        '
        'ElnotorToolStripMenuItem2
        '
        Me.ElnotorToolStripMenuItem2.Name = "ElnotorToolStripMenuItem2"
        Me.ElnotorToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.ElnotorToolStripMenuItem2.Text = "Elnotor"
        '
        'enrscr1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "enrscr1"
        Me.Text = "Enrolment Home"
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ZALDEDORToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElnotorToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElnotorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZaldedorToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElnotorToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
End Class
