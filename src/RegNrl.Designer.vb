Partial Class RegNrl
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegNrl))
        Me.rbfmale = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbmale = New System.Windows.Forms.RadioButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tdob = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tclass = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tformno = New System.Windows.Forms.TextBox()
        Me.sstudycentre = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.sregcentre = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.stestcentre = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.sprogram = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.stestdate = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ssearch = New System.Windows.Forms.TextBox()
        Me.rbenroled = New System.Windows.Forms.RadioButton()
        Me.rbregistered = New System.Windows.Forms.RadioButton()
        Me.rbfresh = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.mname3 = New System.Windows.Forms.TextBox()
        Me.mname2 = New System.Windows.Forms.TextBox()
        Me.mname1 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.fname3 = New System.Windows.Forms.TextBox()
        Me.fname2 = New System.Windows.Forms.TextBox()
        Me.fname1 = New System.Windows.Forms.TextBox()
        Me.sname3 = New System.Windows.Forms.TextBox()
        Me.sname2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.sname1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FTSchN = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.schid = New System.Windows.Forms.TextBox()
        Me.FTSch = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.spin = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.rbpmail3 = New System.Windows.Forms.RadioButton()
        Me.rbpmail2 = New System.Windows.Forms.RadioButton()
        Me.rbpmail1 = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.rbpmob2 = New System.Windows.Forms.RadioButton()
        Me.rbpmob1 = New System.Windows.Forms.RadioButton()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.mmail = New System.Windows.Forms.TextBox()
        Me.fmail = New System.Windows.Forms.TextBox()
        Me.cmail = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rbpmob3 = New System.Windows.Forms.RadioButton()
        Me.capin = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.fmobile = New System.Windows.Forms.TextBox()
        Me.cmbstate = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Zreason = New System.Windows.Forms.TextBox()
        Me.cbzero = New System.Windows.Forms.RadioButton()
        Me.cbschool = New System.Windows.Forms.RadioButton()
        Me.gpbd = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tcollected = New System.Windows.Forms.TextBox()
        Me.cbbd = New System.Windows.Forms.CheckBox()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.gpdd = New System.Windows.Forms.GroupBox()
        Me.cbank = New System.Windows.Forms.ComboBox()
        Me.insdated = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.insno = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rbneft = New System.Windows.Forms.RadioButton()
        Me.rbpaytm = New System.Windows.Forms.RadioButton()
        Me.rbCard = New System.Windows.Forms.RadioButton()
        Me.rbWallet = New System.Windows.Forms.RadioButton()
        Me.rbdd = New System.Windows.Forms.RadioButton()
        Me.rbcash = New System.Windows.Forms.RadioButton()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.testfee = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.mmobile = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cmobile = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cacity = New System.Windows.Forms.TextBox()
        Me.cal2 = New System.Windows.Forms.TextBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.cmbCountry = New System.Windows.Forms.ComboBox()
        Me.lblCountry = New System.Windows.Forms.Label()
        Me.cal1 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.wac = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.emailbutton = New System.Windows.Forms.Button()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.tsid = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.tregnot = New System.Windows.Forms.Label()
        Me.tregby = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.tbill = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.tAdhaar = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.printbutton = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gpbd.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.gpdd.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbfmale
        '
        Me.rbfmale.AutoSize = True
        Me.rbfmale.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbfmale.ForeColor = System.Drawing.Color.Crimson
        Me.rbfmale.Location = New System.Drawing.Point(272, 127)
        Me.rbfmale.Name = "rbfmale"
        Me.rbfmale.Size = New System.Drawing.Size(65, 19)
        Me.rbfmale.TabIndex = 14
        Me.rbfmale.TabStop = True
        Me.rbfmale.Text = "Female"
        Me.rbfmale.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1319, 39)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Registration - Normal"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbfmale)
        Me.GroupBox1.Controls.Add(Me.rbmale)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.tdob)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.tclass)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.tformno)
        Me.GroupBox1.Controls.Add(Me.sstudycentre)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.sregcentre)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.stestcentre)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.sprogram)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.stestdate)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.DarkOliveGreen
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 163)
        Me.GroupBox1.TabIndex = 203
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Technical Details"
        '
        'rbmale
        '
        Me.rbmale.AutoSize = True
        Me.rbmale.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbmale.ForeColor = System.Drawing.Color.Crimson
        Me.rbmale.Location = New System.Drawing.Point(272, 108)
        Me.rbmale.Name = "rbmale"
        Me.rbmale.Size = New System.Drawing.Size(52, 19)
        Me.rbmale.TabIndex = 13
        Me.rbmale.TabStop = True
        Me.rbmale.Text = "Male"
        Me.rbmale.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label24.Location = New System.Drawing.Point(171, 105)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(95, 21)
        Me.Label24.TabIndex = 147
        Me.Label24.Text = "Sex"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tdob
        '
        Me.tdob.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdob.ForeColor = System.Drawing.Color.Purple
        Me.tdob.Location = New System.Drawing.Point(256, 78)
        Me.tdob.MaxLength = 8
        Me.tdob.Name = "tdob"
        Me.tdob.Size = New System.Drawing.Size(80, 23)
        Me.tdob.TabIndex = 12
        Me.tdob.Text = "ddMMyyyy"
        Me.tdob.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label11.Location = New System.Drawing.Point(164, 78)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 21)
        Me.Label11.TabIndex = 146
        Me.Label11.Text = "Date of birth"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(121, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(10, 10)
        Me.Label13.TabIndex = 145
        Me.Label13.Text = "*"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tclass
        '
        Me.tclass.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tclass.ForeColor = System.Drawing.Color.Purple
        Me.tclass.Location = New System.Drawing.Point(305, 25)
        Me.tclass.MaxLength = 2
        Me.tclass.Name = "tclass"
        Me.tclass.Size = New System.Drawing.Size(29, 23)
        Me.tclass.TabIndex = 10
        Me.tclass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label9.Location = New System.Drawing.Point(171, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(131, 19)
        Me.Label9.TabIndex = 143
        Me.Label9.Text = "class in AY (2014-15)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tformno
        '
        Me.tformno.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tformno.ForeColor = System.Drawing.Color.Purple
        Me.tformno.Location = New System.Drawing.Point(75, 52)
        Me.tformno.Name = "tformno"
        Me.tformno.Size = New System.Drawing.Size(80, 23)
        Me.tformno.TabIndex = 6
        '
        'sstudycentre
        '
        Me.sstudycentre.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sstudycentre.ForeColor = System.Drawing.Color.Purple
        Me.sstudycentre.Location = New System.Drawing.Point(305, 52)
        Me.sstudycentre.MaxLength = 2
        Me.sstudycentre.Name = "sstudycentre"
        Me.sstudycentre.Size = New System.Drawing.Size(29, 23)
        Me.sstudycentre.TabIndex = 11
        Me.sstudycentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Location = New System.Drawing.Point(-4, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 23)
        Me.Label3.TabIndex = 141
        Me.Label3.Text = "Form No."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sregcentre
        '
        Me.sregcentre.Enabled = False
        Me.sregcentre.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sregcentre.ForeColor = System.Drawing.Color.Purple
        Me.sregcentre.Location = New System.Drawing.Point(75, 26)
        Me.sregcentre.MaxLength = 2
        Me.sregcentre.Name = "sregcentre"
        Me.sregcentre.Size = New System.Drawing.Size(80, 23)
        Me.sregcentre.TabIndex = 5
        Me.sregcentre.Text = "21"
        Me.sregcentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label25.Location = New System.Drawing.Point(172, 54)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(75, 19)
        Me.Label25.TabIndex = 74
        Me.Label25.Text = "Studycentre"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stestcentre
        '
        Me.stestcentre.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stestcentre.ForeColor = System.Drawing.Color.Purple
        Me.stestcentre.Location = New System.Drawing.Point(75, 105)
        Me.stestcentre.MaxLength = 3
        Me.stestcentre.Name = "stestcentre"
        Me.stestcentre.Size = New System.Drawing.Size(80, 23)
        Me.stestcentre.TabIndex = 8
        Me.stestcentre.Text = "999"
        Me.stestcentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label22.Location = New System.Drawing.Point(-3, 27)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(78, 22)
        Me.Label22.TabIndex = 72
        Me.Label22.Text = "Reg. centre"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label27.Location = New System.Drawing.Point(-1, 104)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(71, 23)
        Me.Label27.TabIndex = 69
        Me.Label27.Text = "Testcentre"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label23.Location = New System.Drawing.Point(13, 77)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 21)
        Me.Label23.TabIndex = 68
        Me.Label23.Text = "Program"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sprogram
        '
        Me.sprogram.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sprogram.ForeColor = System.Drawing.Color.Purple
        Me.sprogram.Location = New System.Drawing.Point(75, 77)
        Me.sprogram.MaxLength = 4
        Me.sprogram.Name = "sprogram"
        Me.sprogram.Size = New System.Drawing.Size(80, 23)
        Me.sprogram.TabIndex = 7
        Me.sprogram.Text = "9999"
        Me.sprogram.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label29.Location = New System.Drawing.Point(5, 132)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 21)
        Me.Label29.TabIndex = 70
        Me.Label29.Text = "Test Date"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'stestdate
        '
        Me.stestdate.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stestdate.ForeColor = System.Drawing.Color.Purple
        Me.stestdate.Location = New System.Drawing.Point(75, 133)
        Me.stestdate.MaxLength = 8
        Me.stestdate.Name = "stestdate"
        Me.stestdate.Size = New System.Drawing.Size(80, 23)
        Me.stestdate.TabIndex = 9
        Me.stestdate.Text = "ddMMyyyy"
        Me.stestdate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label30
        '
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(177, 115)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(12, 19)
        Me.Label30.TabIndex = 149
        Me.Label30.Text = "*"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(995, 163)
        Me.SplitContainer2.SplitterDistance = 380
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.GroupBox6)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer3.Size = New System.Drawing.Size(611, 163)
        Me.SplitContainer3.SplitterDistance = 202
        Me.SplitContainer3.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.ssearch)
        Me.GroupBox6.Controls.Add(Me.rbenroled)
        Me.GroupBox6.Controls.Add(Me.rbregistered)
        Me.GroupBox6.Controls.Add(Me.rbfresh)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox6.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.DarkOrange
        Me.GroupBox6.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(202, 163)
        Me.GroupBox6.TabIndex = 203
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Student status"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label4.Location = New System.Drawing.Point(9, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(151, 19)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Regno/Eno "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ssearch
        '
        Me.ssearch.Enabled = False
        Me.ssearch.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ssearch.ForeColor = System.Drawing.Color.Purple
        Me.ssearch.Location = New System.Drawing.Point(5, 117)
        Me.ssearch.MaxLength = 0
        Me.ssearch.Name = "ssearch"
        Me.ssearch.Size = New System.Drawing.Size(170, 23)
        Me.ssearch.TabIndex = 18
        Me.ssearch.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rbenroled
        '
        Me.rbenroled.AutoSize = True
        Me.rbenroled.ForeColor = System.Drawing.Color.Crimson
        Me.rbenroled.Location = New System.Drawing.Point(9, 67)
        Me.rbenroled.Name = "rbenroled"
        Me.rbenroled.Size = New System.Drawing.Size(80, 23)
        Me.rbenroled.TabIndex = 17
        Me.rbenroled.TabStop = True
        Me.rbenroled.Text = "Enroled"
        Me.rbenroled.UseVisualStyleBackColor = True
        '
        'rbregistered
        '
        Me.rbregistered.AutoSize = True
        Me.rbregistered.ForeColor = System.Drawing.Color.Crimson
        Me.rbregistered.Location = New System.Drawing.Point(9, 42)
        Me.rbregistered.Name = "rbregistered"
        Me.rbregistered.Size = New System.Drawing.Size(99, 23)
        Me.rbregistered.TabIndex = 16
        Me.rbregistered.TabStop = True
        Me.rbregistered.Text = "Registered"
        Me.rbregistered.UseVisualStyleBackColor = True
        '
        'rbfresh
        '
        Me.rbfresh.AutoSize = True
        Me.rbfresh.ForeColor = System.Drawing.Color.Crimson
        Me.rbfresh.Location = New System.Drawing.Point(9, 20)
        Me.rbfresh.Name = "rbfresh"
        Me.rbfresh.Size = New System.Drawing.Size(63, 23)
        Me.rbfresh.TabIndex = 15
        Me.rbfresh.TabStop = True
        Me.rbfresh.Text = "Fresh"
        Me.rbfresh.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.mname3)
        Me.GroupBox2.Controls.Add(Me.mname2)
        Me.GroupBox2.Controls.Add(Me.mname1)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.fname3)
        Me.GroupBox2.Controls.Add(Me.fname2)
        Me.GroupBox2.Controls.Add(Me.fname1)
        Me.GroupBox2.Controls.Add(Me.sname3)
        Me.GroupBox2.Controls.Add(Me.sname2)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.sname1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Sienna
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(405, 163)
        Me.GroupBox2.TabIndex = 250
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Student Details"
        '
        'mname3
        '
        Me.mname3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mname3.ForeColor = System.Drawing.Color.Purple
        Me.mname3.Location = New System.Drawing.Point(260, 131)
        Me.mname3.Name = "mname3"
        Me.mname3.Size = New System.Drawing.Size(127, 23)
        Me.mname3.TabIndex = 27
        '
        'mname2
        '
        Me.mname2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mname2.ForeColor = System.Drawing.Color.Purple
        Me.mname2.Location = New System.Drawing.Point(153, 131)
        Me.mname2.Name = "mname2"
        Me.mname2.Size = New System.Drawing.Size(101, 23)
        Me.mname2.TabIndex = 26
        '
        'mname1
        '
        Me.mname1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mname1.ForeColor = System.Drawing.Color.Purple
        Me.mname1.Location = New System.Drawing.Point(9, 131)
        Me.mname1.Name = "mname1"
        Me.mname1.Size = New System.Drawing.Size(138, 23)
        Me.mname1.TabIndex = 25
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label16.Location = New System.Drawing.Point(9, 113)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(97, 15)
        Me.Label16.TabIndex = 206
        Me.Label16.Text = "Mother's Name"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(93, 69)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 15)
        Me.Label12.TabIndex = 208
        Me.Label12.Text = "*"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(88, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(10, 18)
        Me.Label10.TabIndex = 204
        Me.Label10.Text = "*"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'fname3
        '
        Me.fname3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fname3.ForeColor = System.Drawing.Color.Purple
        Me.fname3.Location = New System.Drawing.Point(260, 87)
        Me.fname3.Name = "fname3"
        Me.fname3.Size = New System.Drawing.Size(127, 23)
        Me.fname3.TabIndex = 24
        '
        'fname2
        '
        Me.fname2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fname2.ForeColor = System.Drawing.Color.Purple
        Me.fname2.Location = New System.Drawing.Point(153, 87)
        Me.fname2.Name = "fname2"
        Me.fname2.Size = New System.Drawing.Size(101, 23)
        Me.fname2.TabIndex = 23
        '
        'fname1
        '
        Me.fname1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fname1.ForeColor = System.Drawing.Color.Purple
        Me.fname1.Location = New System.Drawing.Point(9, 87)
        Me.fname1.Name = "fname1"
        Me.fname1.Size = New System.Drawing.Size(138, 23)
        Me.fname1.TabIndex = 22
        '
        'sname3
        '
        Me.sname3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sname3.ForeColor = System.Drawing.Color.Purple
        Me.sname3.Location = New System.Drawing.Point(260, 39)
        Me.sname3.Name = "sname3"
        Me.sname3.Size = New System.Drawing.Size(127, 23)
        Me.sname3.TabIndex = 21
        '
        'sname2
        '
        Me.sname2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sname2.ForeColor = System.Drawing.Color.Purple
        Me.sname2.Location = New System.Drawing.Point(153, 39)
        Me.sname2.Name = "sname2"
        Me.sname2.Size = New System.Drawing.Size(101, 23)
        Me.sname2.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label7.Location = New System.Drawing.Point(9, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 19)
        Me.Label7.TabIndex = 205
        Me.Label7.Text = "Father's Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sname1
        '
        Me.sname1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sname1.ForeColor = System.Drawing.Color.Purple
        Me.sname1.Location = New System.Drawing.Point(9, 39)
        Me.sname1.Name = "sname1"
        Me.sname1.Size = New System.Drawing.Size(138, 23)
        Me.sname1.TabIndex = 19
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Location = New System.Drawing.Point(6, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 23)
        Me.Label5.TabIndex = 251
        Me.Label5.Text = "Student Name"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FTSchN
        '
        Me.FTSchN.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.FTSchN.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTSchN.ForeColor = System.Drawing.Color.Purple
        Me.FTSchN.Location = New System.Drawing.Point(19, 87)
        Me.FTSchN.Name = "FTSchN"
        Me.FTSchN.Size = New System.Drawing.Size(221, 23)
        Me.FTSchN.TabIndex = 3
        Me.FTSchN.Text = "School name to search"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.DarkMagenta
        Me.Button2.Location = New System.Drawing.Point(19, 116)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(150, 37)
        Me.Button2.TabIndex = 201
        Me.Button2.Text = "Register New School"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label30)
        Me.GroupBox11.Controls.Add(Me.Button2)
        Me.GroupBox11.Controls.Add(Me.FTSchN)
        Me.GroupBox11.Controls.Add(Me.schid)
        Me.GroupBox11.Controls.Add(Me.FTSch)
        Me.GroupBox11.Controls.Add(Me.Button11)
        Me.GroupBox11.Controls.Add(Me.spin)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox11.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.ForeColor = System.Drawing.Color.Crimson
        Me.GroupBox11.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(320, 163)
        Me.GroupBox11.TabIndex = 203
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Details of School"
        '
        'schid
        '
        Me.schid.Enabled = False
        Me.schid.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.schid.ForeColor = System.Drawing.Color.Purple
        Me.schid.Location = New System.Drawing.Point(191, 120)
        Me.schid.MaxLength = 11
        Me.schid.Name = "schid"
        Me.schid.Size = New System.Drawing.Size(75, 23)
        Me.schid.TabIndex = 200
        Me.schid.Text = "School ID"
        '
        'FTSch
        '
        Me.FTSch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.FTSch.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTSch.ForeColor = System.Drawing.Color.Purple
        Me.FTSch.Location = New System.Drawing.Point(19, 30)
        Me.FTSch.Name = "FTSch"
        Me.FTSch.Size = New System.Drawing.Size(221, 23)
        Me.FTSch.TabIndex = 1
        Me.FTSch.Text = "City to search"
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.ForeColor = System.Drawing.Color.DarkMagenta
        Me.Button11.Location = New System.Drawing.Point(248, 28)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(52, 82)
        Me.Button11.TabIndex = 4
        Me.Button11.Text = "Select Sch."
        Me.Button11.UseVisualStyleBackColor = True
        '
        'spin
        '
        Me.spin.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spin.ForeColor = System.Drawing.Color.Purple
        Me.spin.Location = New System.Drawing.Point(19, 59)
        Me.spin.MaxLength = 6
        Me.spin.Name = "spin"
        Me.spin.Size = New System.Drawing.Size(221, 23)
        Me.spin.TabIndex = 2
        Me.spin.Text = "Pin to search"
        Me.spin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.BlueViolet
        Me.Label2.Location = New System.Drawing.Point(473, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 19)
        Me.Label2.TabIndex = 118
        Me.Label2.Text = "Mobile"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rbpmail3)
        Me.GroupBox9.Controls.Add(Me.rbpmail2)
        Me.GroupBox9.Controls.Add(Me.rbpmail1)
        Me.GroupBox9.Location = New System.Drawing.Point(394, 45)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(29, 110)
        Me.GroupBox9.TabIndex = 41
        Me.GroupBox9.TabStop = False
        '
        'rbpmail3
        '
        Me.rbpmail3.AutoSize = True
        Me.rbpmail3.Location = New System.Drawing.Point(9, 81)
        Me.rbpmail3.Name = "rbpmail3"
        Me.rbpmail3.Size = New System.Drawing.Size(14, 13)
        Me.rbpmail3.TabIndex = 48
        Me.rbpmail3.TabStop = True
        Me.rbpmail3.UseVisualStyleBackColor = True
        '
        'rbpmail2
        '
        Me.rbpmail2.AutoSize = True
        Me.rbpmail2.Location = New System.Drawing.Point(9, 46)
        Me.rbpmail2.Name = "rbpmail2"
        Me.rbpmail2.Size = New System.Drawing.Size(14, 13)
        Me.rbpmail2.TabIndex = 46
        Me.rbpmail2.TabStop = True
        Me.rbpmail2.UseVisualStyleBackColor = True
        '
        'rbpmail1
        '
        Me.rbpmail1.AutoSize = True
        Me.rbpmail1.Location = New System.Drawing.Point(9, 12)
        Me.rbpmail1.Name = "rbpmail1"
        Me.rbpmail1.Size = New System.Drawing.Size(14, 13)
        Me.rbpmail1.TabIndex = 44
        Me.rbpmail1.TabStop = True
        Me.rbpmail1.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.SplitContainer1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(22, 39)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1319, 163)
        Me.Panel5.TabIndex = 5
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox11)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1319, 163)
        Me.SplitContainer1.SplitterDistance = 320
        Me.SplitContainer1.TabIndex = 0
        '
        'rbpmob2
        '
        Me.rbpmob2.AutoSize = True
        Me.rbpmob2.Location = New System.Drawing.Point(9, 49)
        Me.rbpmob2.Name = "rbpmob2"
        Me.rbpmob2.Size = New System.Drawing.Size(14, 13)
        Me.rbpmob2.TabIndex = 52
        Me.rbpmob2.TabStop = True
        Me.rbpmob2.UseVisualStyleBackColor = True
        '
        'rbpmob1
        '
        Me.rbpmob1.AutoSize = True
        Me.rbpmob1.Location = New System.Drawing.Point(9, 11)
        Me.rbpmob1.Name = "rbpmob1"
        Me.rbpmob1.Size = New System.Drawing.Size(14, 13)
        Me.rbpmob1.TabIndex = 50
        Me.rbpmob1.TabStop = True
        Me.rbpmob1.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.Color.Red
        Me.Label31.Location = New System.Drawing.Point(515, 26)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(10, 10)
        Me.Label31.TabIndex = 145
        Me.Label31.Text = "*"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label6.Location = New System.Drawing.Point(565, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 17)
        Me.Label6.TabIndex = 117
        Me.Label6.Text = "Preferred"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mmail
        '
        Me.mmail.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mmail.ForeColor = System.Drawing.Color.Purple
        Me.mmail.Location = New System.Drawing.Point(136, 125)
        Me.mmail.Name = "mmail"
        Me.mmail.Size = New System.Drawing.Size(252, 23)
        Me.mmail.TabIndex = 47
        '
        'fmail
        '
        Me.fmail.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmail.ForeColor = System.Drawing.Color.Purple
        Me.fmail.Location = New System.Drawing.Point(136, 91)
        Me.fmail.Name = "fmail"
        Me.fmail.Size = New System.Drawing.Size(252, 23)
        Me.fmail.TabIndex = 45
        '
        'cmail
        '
        Me.cmail.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmail.ForeColor = System.Drawing.Color.Purple
        Me.cmail.Location = New System.Drawing.Point(136, 53)
        Me.cmail.Name = "cmail"
        Me.cmail.Size = New System.Drawing.Size(252, 23)
        Me.cmail.TabIndex = 43
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.BlueViolet
        Me.Label35.Location = New System.Drawing.Point(194, 29)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(138, 19)
        Me.Label35.TabIndex = 116
        Me.Label35.Text = "email ID"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1341, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(21, 750)
        Me.Panel4.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(21, 39)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(22, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1319, 39)
        Me.Panel2.TabIndex = 4
        '
        'rbpmob3
        '
        Me.rbpmob3.AutoSize = True
        Me.rbpmob3.Location = New System.Drawing.Point(9, 82)
        Me.rbpmob3.Name = "rbpmob3"
        Me.rbpmob3.Size = New System.Drawing.Size(14, 13)
        Me.rbpmob3.TabIndex = 54
        Me.rbpmob3.TabStop = True
        Me.rbpmob3.UseVisualStyleBackColor = True
        '
        'capin
        '
        Me.capin.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.capin.ForeColor = System.Drawing.Color.Purple
        Me.capin.Location = New System.Drawing.Point(1233, 29)
        Me.capin.MaxLength = 6
        Me.capin.Name = "capin"
        Me.capin.Size = New System.Drawing.Size(78, 23)
        Me.capin.TabIndex = 60
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label20.Location = New System.Drawing.Point(1106, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(85, 23)
        Me.Label20.TabIndex = 151
        Me.Label20.Text = "State"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label19.Location = New System.Drawing.Point(773, 4)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 23)
        Me.Label19.TabIndex = 150
        Me.Label19.Text = "City"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fmobile
        '
        Me.fmobile.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmobile.ForeColor = System.Drawing.Color.Purple
        Me.fmobile.Location = New System.Drawing.Point(436, 87)
        Me.fmobile.MaxLength = 10
        Me.fmobile.Name = "fmobile"
        Me.fmobile.Size = New System.Drawing.Size(145, 23)
        Me.fmobile.TabIndex = 51
        Me.fmobile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbstate
        '
        Me.cmbstate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbstate.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbstate.FormattingEnabled = True
        Me.cmbstate.ItemHeight = 15
        Me.cmbstate.Items.AddRange(New Object() {"", "Andhra Pradesh", "Andaman and Nicobar Islands", "Arunachal Pradesh", "Assam", "Bihar", "Chandigarh", "Chhattisgarh", "Daman and Diu", "Delhi", "Dadra and Nagar Haveli", "Goa", "Gujarat", "Himachal Pradesh", "Haryana", "Jharkhand", "Jammu and Kashmir", "Karnataka", "Kerala", "Lakshadweep", "Meghalaya", "Maharashtra", "Mizoram", "Manipur", "Madhya Pradesh", "Nagaland", "Odisha", "Punjab", "Puducherry", "Rajasthan", "Sikkim", "Tamil Nadu", "Tripura", "Telangana", "Uttar Pradesh", "Uttarakhand", "West Bengal"})
        Me.cmbstate.Location = New System.Drawing.Point(1038, 30)
        Me.cmbstate.Name = "cmbstate"
        Me.cmbstate.Size = New System.Drawing.Size(189, 23)
        Me.cmbstate.TabIndex = 59
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label21.Location = New System.Drawing.Point(1246, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 23)
        Me.Label21.TabIndex = 152
        Me.Label21.Text = "PIN"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label17.Location = New System.Drawing.Point(483, 4)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 23)
        Me.Label17.TabIndex = 149
        Me.Label17.Text = "Address line 2"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Snow
        Me.Button4.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Button4.Location = New System.Drawing.Point(729, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(159, 28)
        Me.Button4.TabIndex = 64
        Me.Button4.Text = "clear Previous values"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Snow
        Me.Button3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Button3.Location = New System.Drawing.Point(620, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(98, 28)
        Me.Button3.TabIndex = 60
        Me.Button3.Text = "Do Next Reg"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.SplitContainer4)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(22, 202)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1319, 167)
        Me.Panel6.TabIndex = 186
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.GroupBox3)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Size = New System.Drawing.Size(1319, 167)
        Me.SplitContainer4.SplitterDistance = 224
        Me.SplitContainer4.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Zreason)
        Me.GroupBox3.Controls.Add(Me.cbzero)
        Me.GroupBox3.Controls.Add(Me.cbschool)
        Me.GroupBox3.Controls.Add(Me.gpbd)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.DarkOrange
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(224, 167)
        Me.GroupBox3.TabIndex = 203
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Type of Registration"
        '
        'Zreason
        '
        Me.Zreason.Enabled = False
        Me.Zreason.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Zreason.ForeColor = System.Drawing.Color.Purple
        Me.Zreason.Location = New System.Drawing.Point(92, 46)
        Me.Zreason.Name = "Zreason"
        Me.Zreason.Size = New System.Drawing.Size(120, 23)
        Me.Zreason.TabIndex = 30
        '
        'cbzero
        '
        Me.cbzero.AutoSize = True
        Me.cbzero.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbzero.ForeColor = System.Drawing.Color.Crimson
        Me.cbzero.Location = New System.Drawing.Point(13, 45)
        Me.cbzero.Name = "cbzero"
        Me.cbzero.Size = New System.Drawing.Size(73, 19)
        Me.cbzero.TabIndex = 29
        Me.cbzero.TabStop = True
        Me.cbzero.Text = "Zero Fee"
        Me.cbzero.UseVisualStyleBackColor = True
        '
        'cbschool
        '
        Me.cbschool.AutoSize = True
        Me.cbschool.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbschool.ForeColor = System.Drawing.Color.Crimson
        Me.cbschool.Location = New System.Drawing.Point(13, 23)
        Me.cbschool.Name = "cbschool"
        Me.cbschool.Size = New System.Drawing.Size(146, 19)
        Me.cbschool.TabIndex = 28
        Me.cbschool.TabStop = True
        Me.cbschool.Text = "School Recommended"
        Me.cbschool.UseVisualStyleBackColor = True
        '
        'gpbd
        '
        Me.gpbd.Controls.Add(Me.Label8)
        Me.gpbd.Controls.Add(Me.tcollected)
        Me.gpbd.Controls.Add(Me.cbbd)
        Me.gpbd.Location = New System.Drawing.Point(6, 81)
        Me.gpbd.Name = "gpbd"
        Me.gpbd.Size = New System.Drawing.Size(215, 73)
        Me.gpbd.TabIndex = 5
        Me.gpbd.TabStop = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label8.Location = New System.Drawing.Point(6, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 21)
        Me.Label8.TabIndex = 72
        Me.Label8.Text = "Collected on"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tcollected
        '
        Me.tcollected.Enabled = False
        Me.tcollected.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcollected.ForeColor = System.Drawing.Color.Purple
        Me.tcollected.Location = New System.Drawing.Point(103, 42)
        Me.tcollected.MaxLength = 8
        Me.tcollected.Name = "tcollected"
        Me.tcollected.Size = New System.Drawing.Size(80, 23)
        Me.tcollected.TabIndex = 32
        Me.tcollected.Text = "ddMMyyyy"
        Me.tcollected.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cbbd
        '
        Me.cbbd.AutoSize = True
        Me.cbbd.ForeColor = System.Drawing.Color.Crimson
        Me.cbbd.Location = New System.Drawing.Point(10, 16)
        Me.cbbd.Name = "cbbd"
        Me.cbbd.Size = New System.Drawing.Size(105, 23)
        Me.cbbd.TabIndex = 31
        Me.cbbd.Text = "Back Dated"
        Me.cbbd.UseVisualStyleBackColor = True
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.GroupBox4)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.GroupBox7)
        Me.SplitContainer5.Size = New System.Drawing.Size(1091, 167)
        Me.SplitContainer5.SplitterDistance = 449
        Me.SplitContainer5.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.gpdd)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.Label69)
        Me.GroupBox4.Controls.Add(Me.testfee)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.SlateBlue
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(449, 167)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Fee Details"
        '
        'Label32
        '
        Me.Label32.ForeColor = System.Drawing.Color.Red
        Me.Label32.Location = New System.Drawing.Point(66, 20)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(10, 10)
        Me.Label32.TabIndex = 185
        Me.Label32.Text = "*"
        '
        'gpdd
        '
        Me.gpdd.Controls.Add(Me.cbank)
        Me.gpdd.Controls.Add(Me.insdated)
        Me.gpdd.Controls.Add(Me.Label72)
        Me.gpdd.Controls.Add(Me.Label71)
        Me.gpdd.Controls.Add(Me.insno)
        Me.gpdd.Controls.Add(Me.Label70)
        Me.gpdd.Enabled = False
        Me.gpdd.Location = New System.Drawing.Point(150, 26)
        Me.gpdd.Name = "gpdd"
        Me.gpdd.Size = New System.Drawing.Size(298, 130)
        Me.gpdd.TabIndex = 203
        Me.gpdd.TabStop = False
        '
        'cbank
        '
        Me.cbank.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbank.FormattingEnabled = True
        Me.cbank.ItemHeight = 15
        Me.cbank.Location = New System.Drawing.Point(69, 82)
        Me.cbank.Name = "cbank"
        Me.cbank.Size = New System.Drawing.Size(223, 23)
        Me.cbank.TabIndex = 40
        '
        'insdated
        '
        Me.insdated.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.insdated.ForeColor = System.Drawing.Color.Purple
        Me.insdated.Location = New System.Drawing.Point(69, 49)
        Me.insdated.MaxLength = 8
        Me.insdated.Name = "insdated"
        Me.insdated.Size = New System.Drawing.Size(223, 23)
        Me.insdated.TabIndex = 41
        Me.insdated.Text = "ddMMyyyy"
        '
        'Label72
        '
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label72.Location = New System.Drawing.Point(7, 82)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(50, 16)
        Me.Label72.TabIndex = 184
        Me.Label72.Text = "Bank"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label71
        '
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label71.Location = New System.Drawing.Point(6, 51)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(50, 16)
        Me.Label71.TabIndex = 175
        Me.Label71.Text = "Dated."
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'insno
        '
        Me.insno.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.insno.ForeColor = System.Drawing.Color.Purple
        Me.insno.Location = New System.Drawing.Point(69, 14)
        Me.insno.Name = "insno"
        Me.insno.Size = New System.Drawing.Size(223, 23)
        Me.insno.TabIndex = 40
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label70.Location = New System.Drawing.Point(11, 16)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(63, 16)
        Me.Label70.TabIndex = 173
        Me.Label70.Text = "Inst. No."
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rbneft)
        Me.GroupBox5.Controls.Add(Me.rbpaytm)
        Me.GroupBox5.Controls.Add(Me.rbCard)
        Me.GroupBox5.Controls.Add(Me.rbWallet)
        Me.GroupBox5.Controls.Add(Me.rbdd)
        Me.GroupBox5.Controls.Add(Me.rbcash)
        Me.GroupBox5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.SlateBlue
        Me.GroupBox5.Location = New System.Drawing.Point(9, 45)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(136, 111)
        Me.GroupBox5.TabIndex = 203
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Mode"
        '
        'rbneft
        '
        Me.rbneft.AutoSize = True
        Me.rbneft.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbneft.ForeColor = System.Drawing.Color.Crimson
        Me.rbneft.Location = New System.Drawing.Point(70, 80)
        Me.rbneft.Name = "rbneft"
        Me.rbneft.Size = New System.Drawing.Size(52, 19)
        Me.rbneft.TabIndex = 39
        Me.rbneft.TabStop = True
        Me.rbneft.Text = "NEFT"
        Me.rbneft.UseVisualStyleBackColor = True
        '
        'rbpaytm
        '
        Me.rbpaytm.AutoSize = True
        Me.rbpaytm.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbpaytm.ForeColor = System.Drawing.Color.Crimson
        Me.rbpaytm.Location = New System.Drawing.Point(8, 78)
        Me.rbpaytm.Name = "rbpaytm"
        Me.rbpaytm.Size = New System.Drawing.Size(60, 19)
        Me.rbpaytm.TabIndex = 38
        Me.rbpaytm.TabStop = True
        Me.rbpaytm.Text = "Paytm"
        Me.rbpaytm.UseVisualStyleBackColor = True
        '
        'rbCard
        '
        Me.rbCard.AutoSize = True
        Me.rbCard.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCard.ForeColor = System.Drawing.Color.Crimson
        Me.rbCard.Location = New System.Drawing.Point(8, 62)
        Me.rbCard.Name = "rbCard"
        Me.rbCard.Size = New System.Drawing.Size(102, 19)
        Me.rbCard.TabIndex = 37
        Me.rbCard.TabStop = True
        Me.rbCard.Text = "Card Payment"
        Me.rbCard.UseVisualStyleBackColor = True
        Me.rbCard.Visible = False
        '
        'rbWallet
        '
        Me.rbWallet.AutoSize = True
        Me.rbWallet.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbWallet.ForeColor = System.Drawing.Color.Crimson
        Me.rbWallet.Location = New System.Drawing.Point(8, 46)
        Me.rbWallet.Name = "rbWallet"
        Me.rbWallet.Size = New System.Drawing.Size(61, 19)
        Me.rbWallet.TabIndex = 36
        Me.rbWallet.TabStop = True
        Me.rbWallet.Text = "Wallet"
        Me.rbWallet.UseVisualStyleBackColor = True
        '
        'rbdd
        '
        Me.rbdd.AutoSize = True
        Me.rbdd.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbdd.ForeColor = System.Drawing.Color.Crimson
        Me.rbdd.Location = New System.Drawing.Point(8, 28)
        Me.rbdd.Name = "rbdd"
        Me.rbdd.Size = New System.Drawing.Size(100, 19)
        Me.rbdd.TabIndex = 35
        Me.rbdd.TabStop = True
        Me.rbdd.Text = "DD/Pay order"
        Me.rbdd.UseVisualStyleBackColor = True
        '
        'rbcash
        '
        Me.rbcash.AutoSize = True
        Me.rbcash.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbcash.ForeColor = System.Drawing.Color.Crimson
        Me.rbcash.Location = New System.Drawing.Point(8, 12)
        Me.rbcash.Name = "rbcash"
        Me.rbcash.Size = New System.Drawing.Size(50, 19)
        Me.rbcash.TabIndex = 34
        Me.rbcash.TabStop = True
        Me.rbcash.Text = "Cash"
        Me.rbcash.UseVisualStyleBackColor = True
        '
        'Label69
        '
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label69.Location = New System.Drawing.Point(4, 21)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(66, 16)
        Me.Label69.TabIndex = 184
        Me.Label69.Text = "Test Fee"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'testfee
        '
        Me.testfee.Enabled = False
        Me.testfee.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.testfee.ForeColor = System.Drawing.Color.Purple
        Me.testfee.Location = New System.Drawing.Point(83, 21)
        Me.testfee.Name = "testfee"
        Me.testfee.Size = New System.Drawing.Size(62, 23)
        Me.testfee.TabIndex = 33
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.GroupBox9)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.mmail)
        Me.GroupBox7.Controls.Add(Me.fmail)
        Me.GroupBox7.Controls.Add(Me.cmail)
        Me.GroupBox7.Controls.Add(Me.Label35)
        Me.GroupBox7.Controls.Add(Me.mmobile)
        Me.GroupBox7.Controls.Add(Me.fmobile)
        Me.GroupBox7.Controls.Add(Me.GroupBox8)
        Me.GroupBox7.Controls.Add(Me.Label36)
        Me.GroupBox7.Controls.Add(Me.cmobile)
        Me.GroupBox7.Controls.Add(Me.Label38)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.Crimson
        Me.GroupBox7.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(638, 167)
        Me.GroupBox7.TabIndex = 203
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Communication Details"
        '
        'mmobile
        '
        Me.mmobile.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mmobile.ForeColor = System.Drawing.Color.Purple
        Me.mmobile.Location = New System.Drawing.Point(436, 122)
        Me.mmobile.MaxLength = 10
        Me.mmobile.Name = "mmobile"
        Me.mmobile.Size = New System.Drawing.Size(145, 23)
        Me.mmobile.TabIndex = 53
        Me.mmobile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rbpmob3)
        Me.GroupBox8.Controls.Add(Me.rbpmob2)
        Me.GroupBox8.Controls.Add(Me.rbpmob1)
        Me.GroupBox8.Location = New System.Drawing.Point(583, 44)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(36, 100)
        Me.GroupBox8.TabIndex = 40
        Me.GroupBox8.TabStop = False
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label36.Location = New System.Drawing.Point(361, 30)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(62, 17)
        Me.Label36.TabIndex = 84
        Me.Label36.Text = "Preferred"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmobile
        '
        Me.cmobile.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmobile.ForeColor = System.Drawing.Color.Purple
        Me.cmobile.Location = New System.Drawing.Point(436, 49)
        Me.cmobile.MaxLength = 10
        Me.cmobile.Name = "cmobile"
        Me.cmobile.Size = New System.Drawing.Size(145, 23)
        Me.cmobile.TabIndex = 49
        Me.cmobile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label38.Location = New System.Drawing.Point(7, 117)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(127, 23)
        Me.Label38.TabIndex = 83
        Me.Label38.Text = "Mother's contact"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label37.Location = New System.Drawing.Point(7, 81)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(127, 23)
        Me.Label37.TabIndex = 82
        Me.Label37.Text = "Father's contact"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label33.Location = New System.Drawing.Point(6, 44)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(127, 23)
        Me.Label33.TabIndex = 81
        Me.Label33.Text = "Candidate's contact"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label15.Location = New System.Drawing.Point(214, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 23)
        Me.Label15.TabIndex = 148
        Me.Label15.Text = "Address line 1"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cacity
        '
        Me.cacity.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cacity.ForeColor = System.Drawing.Color.Purple
        Me.cacity.Location = New System.Drawing.Point(692, 30)
        Me.cacity.Name = "cacity"
        Me.cacity.Size = New System.Drawing.Size(178, 23)
        Me.cacity.TabIndex = 57
        '
        'cal2
        '
        Me.cal2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal2.ForeColor = System.Drawing.Color.Purple
        Me.cal2.Location = New System.Drawing.Point(387, 30)
        Me.cal2.Name = "cal2"
        Me.cal2.Size = New System.Drawing.Size(298, 23)
        Me.cal2.TabIndex = 56
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.cmbCountry)
        Me.Panel7.Controls.Add(Me.lblCountry)
        Me.Panel7.Controls.Add(Me.cmbstate)
        Me.Panel7.Controls.Add(Me.capin)
        Me.Panel7.Controls.Add(Me.Label21)
        Me.Panel7.Controls.Add(Me.Label20)
        Me.Panel7.Controls.Add(Me.Label19)
        Me.Panel7.Controls.Add(Me.Label17)
        Me.Panel7.Controls.Add(Me.Label15)
        Me.Panel7.Controls.Add(Me.cacity)
        Me.Panel7.Controls.Add(Me.cal2)
        Me.Panel7.Controls.Add(Me.cal1)
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(22, 369)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1319, 58)
        Me.Panel7.TabIndex = 203
        '
        'cmbCountry
        '
        Me.cmbCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountry.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCountry.FormattingEnabled = True
        Me.cmbCountry.ItemHeight = 15
        Me.cmbCountry.Items.AddRange(New Object() {"", "India", "Afghanistan", "Aland Islands", "Albania", "Algeria", "American Samoa", "Andorra", "Angola", "Anguilla", "Antarctica", "Antigua and Barbuda", "Argentina", "Armenia", "Aruba", "Australia", "Austria", "Azerbaijan", "Bahamas", "Bahrain", "Bangladesh", "Barbados", "Belarus", "Belgium", "Belize", "Benin", "Bermuda", "Bhutan", "Bolivia", "Bonaire, Sint Eustatius and Saba", "Bosnia and Herzegovina", "Botswana", "Bouvet Island", "Brazil", "British Indian Ocean Territory", "Brunei Darussalam", "Bulgaria", "Burkina Faso", "Burundi", "Cabo Verde", "Cambodia", "Cameroon", "Canada", "Cayman Islands", "Central African Republic", "Chad", "Chile", "China", "Christmas Island", "Cocos Islands", "Colombia", "Comoros", "Congo", "Congo", "Cook Islands", "Costa Rica", "Côte d'Ivoire", "Croatia", "Cuba", "Curacao", "Cyprus", "Czechia", "Denmark", "Djibouti", "Dominica", "Dominican Republic", "Ecuador", "Egypt", "El Salvador", "Equatorial Guinea", "Eritrea", "Estonia", "Ethiopia", "Falkland Islands", "Faroe Islands", "Fiji", "Finland", "France", "French Guiana", "French Polynesia", "French Southern Territories", "Gabon", "Gambia", "Georgia", "Germany", "Ghana", "Gibraltar", "Greece", "Greenland", "Grenada", "Guadeloupe", "Guam", "Guatemala", "Guernsey", "Guinea", "Guinea-Bissau", "Guyana", "Haiti", "Heard Island and McDonald Islands", "Holy See", "Honduras", "Hong Kong", "Hungary", "Iceland", "Indonesia", "Iran (Islamic Republic of)", "Iraq", "Ireland", "Isle of Man", "Israel", "Italy", "Jamaica", "Japan", "Jersey", "Jordan", "Kazakhstan", "Kenya", "Kiribati", "Korea ", "Kuwait", "Kyrgyzstan", "Lao", "Latvia", "Lebanon", "Lesotho", "Liberia", "Libya", "Liechtenstein", "Lithuania", "Luxembourg", "Macao", "Macedonia", "Madagascar", "Malawi", "Malaysia", "Maldives", "Mali", "Malta", "Marshall Islands", "Martinique", "Mauritania", "Mauritius", "Mayotte", "Mexico", "Micronesia", "Moldova", "Monaco", "Mongolia", "Montenegro", "Montserrat", "Morocco", "Mozambique", "Myanmar", "Namibia", "Nauru", "Nepal", "Netherlands", "New Caledonia", "New Zealand", "Nicaragua", "Niger", "Nigeria", "Niue", "Norfolk Island", "Northern Mariana Islands", "Norway", "Oman", "Pakistan", "Palau", "Palestine", "Panama", "Papua New Guinea", "Paraguay", "Peru", "Philippines", "Pitcairn", "Poland", "Portugal", "Puerto Rico", "Qatar", "Réunion", "Romania", "Russian Federation", "Rwanda", "Saint Helena, Ascension and Tristan da Cunha", "Saint Kitts and Nevis", "Saint Lucia", "Saint Martin (French part)", "Saint Pierre and Miquelon", "Saint Vincent and the Grenadines", "Samoa", "San Marino", "Sao Tome and Principe", "Saudi Arabia", "Senegal", "Serbia", "Seychelles", "Sierra Leone", "Singapore", "Sint Maarten (Dutch part)", "Slovakia", "Slovenia", "Solomon Islands", "Somalia", "South Africa", "South Georgia and the South Sandwich Islands", "South Sudan", "Spain", "Sri Lanka", "Sudan", "Suriname", "Svalbard and Jan Mayen", "Swaziland", "Sweden", "Switzerland", "Syrian Arab Republic", "Taiwan", "Tajikistan", "Tanzania", "Thailand", "Timor-Leste", "Togo", "Tokelau", "Tonga", "Trinidad and Tobago", "Tunisia", "Turkey", "Turkmenistan", "Turks and Caicos Islands", "Tuvalu", "Uganda", "Ukraine", "United Arab Emirates", "United Kingdom of Great Britain and Northern Ireland", "United States of America", "United States Minor Outlying Islands", "Uruguay", "Uzbekistan", "Vanuatu", "Venezuela", "Viet Nam", "Virgin Islands", "Virgin Islands", "Wallis and Futuna", "Western Sahara", "Yemen", "Zambia", "Zimbabwe"})
        Me.cmbCountry.Location = New System.Drawing.Point(878, 30)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(154, 23)
        Me.cmbCountry.TabIndex = 58
        '
        'lblCountry
        '
        Me.lblCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblCountry.Location = New System.Drawing.Point(917, 3)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(50, 23)
        Me.lblCountry.TabIndex = 154
        Me.lblCountry.Text = "Country"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cal1
        '
        Me.cal1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cal1.ForeColor = System.Drawing.Color.Purple
        Me.cal1.Location = New System.Drawing.Point(110, 30)
        Me.cal1.Name = "cal1"
        Me.cal1.Size = New System.Drawing.Size(266, 23)
        Me.cal1.TabIndex = 55
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label14.Location = New System.Drawing.Point(3, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(100, 37)
        Me.Label14.TabIndex = 146
        Me.Label14.Text = "Mailing address in India"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'wac
        '
        Me.wac.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wac.ForeColor = System.Drawing.Color.DeepPink
        Me.wac.Location = New System.Drawing.Point(1150, 9)
        Me.wac.Name = "wac"
        Me.wac.Size = New System.Drawing.Size(161, 16)
        Me.wac.TabIndex = 177
        Me.wac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label76
        '
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label76.Location = New System.Drawing.Point(1029, 9)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(115, 17)
        Me.Label76.TabIndex = 176
        Me.Label76.Text = "Web Access Code"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'emailbutton
        '
        Me.emailbutton.BackColor = System.Drawing.Color.Snow
        Me.emailbutton.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.emailbutton.ForeColor = System.Drawing.Color.SaddleBrown
        Me.emailbutton.Location = New System.Drawing.Point(516, 3)
        Me.emailbutton.Name = "emailbutton"
        Me.emailbutton.Size = New System.Drawing.Size(98, 28)
        Me.emailbutton.TabIndex = 63
        Me.emailbutton.Text = "Email"
        Me.emailbutton.UseVisualStyleBackColor = False
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label75.Location = New System.Drawing.Point(6, 8)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(91, 17)
        Me.Label75.TabIndex = 168
        Me.Label75.Text = "Registered by"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsid
        '
        Me.tsid.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsid.ForeColor = System.Drawing.Color.DeepPink
        Me.tsid.Location = New System.Drawing.Point(292, 9)
        Me.tsid.Name = "tsid"
        Me.tsid.Size = New System.Drawing.Size(105, 16)
        Me.tsid.TabIndex = 175
        Me.tsid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label77
        '
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label77.Location = New System.Drawing.Point(403, 8)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(97, 17)
        Me.Label77.TabIndex = 169
        Me.Label77.Text = "Registration No"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.wac)
        Me.Panel9.Controls.Add(Me.Label76)
        Me.Panel9.Controls.Add(Me.Label75)
        Me.Panel9.Controls.Add(Me.tsid)
        Me.Panel9.Controls.Add(Me.Label77)
        Me.Panel9.Controls.Add(Me.Label18)
        Me.Panel9.Controls.Add(Me.tregnot)
        Me.Panel9.Controls.Add(Me.tregby)
        Me.Panel9.Controls.Add(Me.Label79)
        Me.Panel9.Controls.Add(Me.tbill)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(22, 461)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1319, 34)
        Me.Panel9.TabIndex = 189
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label18.Location = New System.Drawing.Point(214, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 17)
        Me.Label18.TabIndex = 174
        Me.Label18.Text = "Unique SID"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tregnot
        '
        Me.tregnot.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tregnot.ForeColor = System.Drawing.Color.DeepPink
        Me.tregnot.Location = New System.Drawing.Point(506, 8)
        Me.tregnot.Name = "tregnot"
        Me.tregnot.Size = New System.Drawing.Size(216, 16)
        Me.tregnot.TabIndex = 170
        Me.tregnot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tregby
        '
        Me.tregby.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tregby.ForeColor = System.Drawing.Color.DeepPink
        Me.tregby.Location = New System.Drawing.Point(96, 9)
        Me.tregby.Name = "tregby"
        Me.tregby.Size = New System.Drawing.Size(105, 16)
        Me.tregby.TabIndex = 173
        Me.tregby.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label79
        '
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label79.Location = New System.Drawing.Point(728, 8)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(142, 17)
        Me.Label79.TabIndex = 171
        Me.Label79.Text = "Acknowledgement No"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbill
        '
        Me.tbill.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbill.ForeColor = System.Drawing.Color.DeepPink
        Me.tbill.Location = New System.Drawing.Point(867, 9)
        Me.tbill.Name = "tbill"
        Me.tbill.Size = New System.Drawing.Size(136, 16)
        Me.tbill.TabIndex = 172
        Me.tbill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.LinkLabel2)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Panel9)
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Controls.Add(Me.Panel7)
        Me.Panel1.Controls.Add(Me.Panel6)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1362, 750)
        Me.Panel1.TabIndex = 1
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabel2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.LinkLabel2.Location = New System.Drawing.Point(22, 727)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(1319, 23)
        Me.LinkLabel2.TabIndex = 203
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Registration Cancellation Template"
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(38, 515)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(1300, 92)
        Me.Label26.TabIndex = 190
        Me.Label26.Text = resources.GetString("Label26.Text")
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.tAdhaar)
        Me.Panel8.Controls.Add(Me.Label28)
        Me.Panel8.Controls.Add(Me.Button5)
        Me.Panel8.Controls.Add(Me.Button4)
        Me.Panel8.Controls.Add(Me.Button3)
        Me.Panel8.Controls.Add(Me.printbutton)
        Me.Panel8.Controls.Add(Me.emailbutton)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(22, 427)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1319, 34)
        Me.Panel8.TabIndex = 188
        '
        'tAdhaar
        '
        Me.tAdhaar.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tAdhaar.ForeColor = System.Drawing.Color.Purple
        Me.tAdhaar.Location = New System.Drawing.Point(108, 5)
        Me.tAdhaar.Name = "tAdhaar"
        Me.tAdhaar.Size = New System.Drawing.Size(266, 23)
        Me.tAdhaar.TabIndex = 61
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label28.Location = New System.Drawing.Point(1, -3)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(100, 37)
        Me.Label28.TabIndex = 147
        Me.Label28.Text = "Adhaar Number"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Snow
        Me.Button5.Enabled = False
        Me.Button5.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.SaddleBrown
        Me.Button5.Location = New System.Drawing.Point(894, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(165, 28)
        Me.Button5.TabIndex = 65
        Me.Button5.Text = "Enter Additional info"
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'printbutton
        '
        Me.printbutton.BackColor = System.Drawing.Color.Snow
        Me.printbutton.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.printbutton.ForeColor = System.Drawing.Color.SaddleBrown
        Me.printbutton.Location = New System.Drawing.Point(415, 3)
        Me.printbutton.Name = "printbutton"
        Me.printbutton.Size = New System.Drawing.Size(95, 28)
        Me.printbutton.TabIndex = 62
        Me.printbutton.Text = "Print"
        Me.printbutton.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(22, 750)
        Me.Panel3.TabIndex = 2
        '
        'RegNrl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1362, 750)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "RegNrl"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.gpbd.ResumeLayout(False)
        Me.gpbd.PerformLayout()
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.gpdd.ResumeLayout(False)
        Me.gpdd.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
