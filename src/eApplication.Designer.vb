<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class eApplication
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.sregcentre = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.tregby = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbfemale = New System.Windows.Forms.RadioButton
        Me.rbmale = New System.Windows.Forms.RadioButton
        Me.tdob = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.sname3 = New System.Windows.Forms.TextBox
        Me.sname1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.gpdd = New System.Windows.Forms.GroupBox
        Me.cbank = New System.Windows.Forms.ComboBox
        Me.insdated = New System.Windows.Forms.TextBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.insno = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.rbdd = New System.Windows.Forms.RadioButton
        Me.rbcash = New System.Windows.Forms.RadioButton
        Me.testfee = New System.Windows.Forms.TextBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.stestdate = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.stestcentre = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.sprogram = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gpdd.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1362, 21)
        Me.Panel1.TabIndex = 6
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Location = New System.Drawing.Point(1338, 0)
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
        Me.Panel2.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 21)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(22, 709)
        Me.Panel3.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(1338, 21)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(24, 709)
        Me.Panel4.TabIndex = 9
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.TextBox3)
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(22, 21)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1316, 709)
        Me.Panel5.TabIndex = 10
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.ForeColor = System.Drawing.Color.Purple
        Me.TextBox3.Location = New System.Drawing.Point(314, 253)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(697, 33)
        Me.TextBox3.TabIndex = 110
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.SplitContainer1)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 31)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1316, 222)
        Me.Panel7.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1316, 222)
        Me.SplitContainer1.SplitterDistance = 697
        Me.SplitContainer1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.sregcentre)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.tregby)
        Me.GroupBox1.Controls.Add(Me.Label75)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.tdob)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.sname3)
        Me.GroupBox1.Controls.Add(Me.sname1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Crimson
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(697, 222)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details about the Student"
        '
        'sregcentre
        '
        Me.sregcentre.Enabled = False
        Me.sregcentre.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sregcentre.ForeColor = System.Drawing.Color.Purple
        Me.sregcentre.Location = New System.Drawing.Point(453, 139)
        Me.sregcentre.MaxLength = 2
        Me.sregcentre.Name = "sregcentre"
        Me.sregcentre.Size = New System.Drawing.Size(33, 23)
        Me.sregcentre.TabIndex = 180
        Me.sregcentre.Text = "."
        Me.sregcentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label22.Location = New System.Drawing.Point(330, 138)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(117, 22)
        Me.Label22.TabIndex = 181
        Me.Label22.Text = "Registration centre"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tregby
        '
        Me.tregby.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tregby.ForeColor = System.Drawing.Color.DeepPink
        Me.tregby.Location = New System.Drawing.Point(177, 138)
        Me.tregby.Name = "tregby"
        Me.tregby.Size = New System.Drawing.Size(105, 16)
        Me.tregby.TabIndex = 179
        Me.tregby.Text = "Regby"
        Me.tregby.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label75.Location = New System.Drawing.Point(87, 137)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(91, 17)
        Me.Label75.TabIndex = 178
        Me.Label75.Text = "Registered by"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.Purple
        Me.TextBox2.Location = New System.Drawing.Point(432, 83)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(255, 23)
        Me.TextBox2.TabIndex = 108
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Location = New System.Drawing.Point(316, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 20)
        Me.Label3.TabIndex = 107
        Me.Label3.Text = "email ID"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Purple
        Me.TextBox1.Location = New System.Drawing.Point(432, 54)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(255, 23)
        Me.TextBox1.TabIndex = 106
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label2.Location = New System.Drawing.Point(326, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 23)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Father Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label20.Location = New System.Drawing.Point(316, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(110, 20)
        Me.Label20.TabIndex = 104
        Me.Label20.Text = "Mobile Number"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbfemale)
        Me.GroupBox3.Controls.Add(Me.rbmale)
        Me.GroupBox3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(32, 83)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(249, 37)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Gender"
        '
        'rbfemale
        '
        Me.rbfemale.AutoSize = True
        Me.rbfemale.Location = New System.Drawing.Point(179, 12)
        Me.rbfemale.Name = "rbfemale"
        Me.rbfemale.Size = New System.Drawing.Size(64, 19)
        Me.rbfemale.TabIndex = 2
        Me.rbfemale.TabStop = True
        Me.rbfemale.Text = "Female"
        Me.rbfemale.UseVisualStyleBackColor = True
        '
        'rbmale
        '
        Me.rbmale.AutoSize = True
        Me.rbmale.Location = New System.Drawing.Point(81, 12)
        Me.rbmale.Name = "rbmale"
        Me.rbmale.Size = New System.Drawing.Size(53, 19)
        Me.rbmale.TabIndex = 1
        Me.rbmale.TabStop = True
        Me.rbmale.Text = "Male"
        Me.rbmale.UseVisualStyleBackColor = True
        '
        'tdob
        '
        Me.tdob.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdob.ForeColor = System.Drawing.Color.Purple
        Me.tdob.Location = New System.Drawing.Point(112, 54)
        Me.tdob.MaxLength = 8
        Me.tdob.Name = "tdob"
        Me.tdob.ReadOnly = True
        Me.tdob.Size = New System.Drawing.Size(169, 23)
        Me.tdob.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label9.Location = New System.Drawing.Point(6, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 23)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Date of birth"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sname3
        '
        Me.sname3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sname3.ForeColor = System.Drawing.Color.Purple
        Me.sname3.Location = New System.Drawing.Point(432, 23)
        Me.sname3.Name = "sname3"
        Me.sname3.ReadOnly = True
        Me.sname3.Size = New System.Drawing.Size(255, 23)
        Me.sname3.TabIndex = 3
        '
        'sname1
        '
        Me.sname1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sname1.ForeColor = System.Drawing.Color.Purple
        Me.sname1.Location = New System.Drawing.Point(112, 26)
        Me.sname1.Name = "sname1"
        Me.sname1.ReadOnly = True
        Me.sname1.Size = New System.Drawing.Size(169, 23)
        Me.sname1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Location = New System.Drawing.Point(6, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 23)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Student Name"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.gpdd)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.testfee)
        Me.GroupBox2.Controls.Add(Me.Label69)
        Me.GroupBox2.Controls.Add(Me.Label68)
        Me.GroupBox2.Controls.Add(Me.stestdate)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.stestcentre)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.sprogram)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(615, 222)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Details about the Test"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(313, 168)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 49)
        Me.Button3.TabIndex = 186
        Me.Button3.Text = "Print Hallticket"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(201, 169)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 47)
        Me.Button2.TabIndex = 185
        Me.Button2.Text = "eMail Hallticket"
        Me.Button2.UseVisualStyleBackColor = True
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
        Me.gpdd.Location = New System.Drawing.Point(218, 70)
        Me.gpdd.Name = "gpdd"
        Me.gpdd.Size = New System.Drawing.Size(298, 93)
        Me.gpdd.TabIndex = 17
        Me.gpdd.TabStop = False
        '
        'cbank
        '
        Me.cbank.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbank.FormattingEnabled = True
        Me.cbank.Location = New System.Drawing.Point(53, 68)
        Me.cbank.Name = "cbank"
        Me.cbank.Size = New System.Drawing.Size(239, 23)
        Me.cbank.TabIndex = 20
        '
        'insdated
        '
        Me.insdated.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.insdated.ForeColor = System.Drawing.Color.Purple
        Me.insdated.Location = New System.Drawing.Point(53, 40)
        Me.insdated.MaxLength = 8
        Me.insdated.Name = "insdated"
        Me.insdated.Size = New System.Drawing.Size(239, 23)
        Me.insdated.TabIndex = 19
        Me.insdated.Text = "ddmmyyyy"
        '
        'Label72
        '
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label72.Location = New System.Drawing.Point(3, 68)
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
        Me.Label71.Location = New System.Drawing.Point(6, 42)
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
        Me.insno.Location = New System.Drawing.Point(53, 12)
        Me.insno.Name = "insno"
        Me.insno.Size = New System.Drawing.Size(239, 23)
        Me.insno.TabIndex = 18
        Me.insno.Text = "Inst. No"
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label70.Location = New System.Drawing.Point(11, 14)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(33, 16)
        Me.Label70.TabIndex = 173
        Me.Label70.Text = "No."
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rbdd)
        Me.GroupBox6.Controls.Add(Me.rbcash)
        Me.GroupBox6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(41, 85)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(169, 69)
        Me.GroupBox6.TabIndex = 16
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Mode"
        '
        'rbdd
        '
        Me.rbdd.AutoSize = True
        Me.rbdd.ForeColor = System.Drawing.Color.Crimson
        Me.rbdd.Location = New System.Drawing.Point(10, 41)
        Me.rbdd.Name = "rbdd"
        Me.rbdd.Size = New System.Drawing.Size(99, 19)
        Me.rbdd.TabIndex = 1
        Me.rbdd.TabStop = True
        Me.rbdd.Text = "DD/Pay order"
        Me.rbdd.UseVisualStyleBackColor = True
        '
        'rbcash
        '
        Me.rbcash.AutoSize = True
        Me.rbcash.ForeColor = System.Drawing.Color.Crimson
        Me.rbcash.Location = New System.Drawing.Point(9, 20)
        Me.rbcash.Name = "rbcash"
        Me.rbcash.Size = New System.Drawing.Size(52, 19)
        Me.rbcash.TabIndex = 0
        Me.rbcash.TabStop = True
        Me.rbcash.Text = "Cash"
        Me.rbcash.UseVisualStyleBackColor = True
        '
        'testfee
        '
        Me.testfee.Enabled = False
        Me.testfee.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.testfee.ForeColor = System.Drawing.Color.Purple
        Me.testfee.Location = New System.Drawing.Point(454, 34)
        Me.testfee.Name = "testfee"
        Me.testfee.Size = New System.Drawing.Size(74, 23)
        Me.testfee.TabIndex = 15
        Me.testfee.Text = "Test Fee"
        '
        'Label69
        '
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label69.Location = New System.Drawing.Point(451, 17)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(59, 16)
        Me.Label69.TabIndex = 184
        Me.Label69.Text = "Fee"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label68.Location = New System.Drawing.Point(124, 65)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(109, 16)
        Me.Label68.TabIndex = 183
        Me.Label68.Text = "Payment Details"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stestdate
        '
        Me.stestdate.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stestdate.ForeColor = System.Drawing.Color.Purple
        Me.stestdate.Location = New System.Drawing.Point(253, 34)
        Me.stestdate.MaxLength = 8
        Me.stestdate.Name = "stestdate"
        Me.stestdate.ReadOnly = True
        Me.stestdate.Size = New System.Drawing.Size(92, 23)
        Me.stestdate.TabIndex = 12
        Me.stestdate.Text = "ddMMyyyy"
        Me.stestdate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label29.Location = New System.Drawing.Point(263, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 21)
        Me.Label29.TabIndex = 70
        Me.Label29.Text = "Test Date"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'stestcentre
        '
        Me.stestcentre.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stestcentre.ForeColor = System.Drawing.Color.Purple
        Me.stestcentre.Location = New System.Drawing.Point(131, 34)
        Me.stestcentre.MaxLength = 3
        Me.stestcentre.Name = "stestcentre"
        Me.stestcentre.ReadOnly = True
        Me.stestcentre.Size = New System.Drawing.Size(54, 23)
        Me.stestcentre.TabIndex = 11
        Me.stestcentre.Text = "999"
        Me.stestcentre.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label27.Location = New System.Drawing.Point(126, 14)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(71, 23)
        Me.Label27.TabIndex = 69
        Me.Label27.Text = "Testcentre"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sprogram
        '
        Me.sprogram.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sprogram.ForeColor = System.Drawing.Color.Purple
        Me.sprogram.Location = New System.Drawing.Point(9, 34)
        Me.sprogram.MaxLength = 4
        Me.sprogram.Name = "sprogram"
        Me.sprogram.ReadOnly = True
        Me.sprogram.Size = New System.Drawing.Size(51, 23)
        Me.sprogram.TabIndex = 10
        Me.sprogram.Text = "9999"
        Me.sprogram.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label23.Location = New System.Drawing.Point(6, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 21)
        Me.Label23.TabIndex = 68
        Me.Label23.Text = "Program"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1316, 31)
        Me.Panel6.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1316, 31)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Register eApplication"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'eApplication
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
        Me.Name = "eApplication"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gpdd.ResumeLayout(False)
        Me.gpdd.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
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
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbfemale As System.Windows.Forms.RadioButton
    Friend WithEvents rbmale As System.Windows.Forms.RadioButton
    Friend WithEvents tdob As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents sname3 As System.Windows.Forms.TextBox
    Friend WithEvents sname1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents sregcentre As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents tregby As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents gpdd As System.Windows.Forms.GroupBox
    Friend WithEvents cbank As System.Windows.Forms.ComboBox
    Friend WithEvents insdated As System.Windows.Forms.TextBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents insno As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents rbdd As System.Windows.Forms.RadioButton
    Friend WithEvents rbcash As System.Windows.Forms.RadioButton
    Friend WithEvents testfee As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents stestdate As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents stestcentre As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents sprogram As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
End Class
