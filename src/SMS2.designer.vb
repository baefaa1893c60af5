<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMS2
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
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.tstatus = New System.Windows.Forms.TextBox()
        Me.tsched = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rtmsg = New System.Windows.Forms.RichTextBox()
        Me.Bproceed = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbNA = New System.Windows.Forms.RadioButton()
        Me.rbA = New System.Windows.Forms.RadioButton()
        Me.rbR = New System.Windows.Forms.RadioButton()
        Me.rbSNJ = New System.Windows.Forms.RadioButton()
        Me.rbNS = New System.Windows.Forms.RadioButton()
        Me.rbS = New System.Windows.Forms.RadioButton()
        Me.tclass = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tcentre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tdt = New System.Windows.Forms.TextBox()
        Me.tdf = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(584, 15)
        Me.Panel4.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 247)
        Me.Panel1.TabIndex = 12
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(16, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(568, 12)
        Me.Panel2.TabIndex = 13
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 235)
        Me.Panel3.TabIndex = 14
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.tstatus)
        Me.Panel5.Controls.Add(Me.tsched)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.rtmsg)
        Me.Panel5.Controls.Add(Me.Bproceed)
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Controls.Add(Me.tclass)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.tcentre)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.tdt)
        Me.Panel5.Controls.Add(Me.tdf)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(552, 235)
        Me.Panel5.TabIndex = 15
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Maroon
        Me.Button1.Location = New System.Drawing.Point(275, 147)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(141, 23)
        Me.Button1.TabIndex = 50
        Me.Button1.Text = "Import Regno and sched"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'tstatus
        '
        Me.tstatus.BackColor = System.Drawing.Color.White
        Me.tstatus.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstatus.ForeColor = System.Drawing.Color.Red
        Me.tstatus.Location = New System.Drawing.Point(9, 177)
        Me.tstatus.Multiline = True
        Me.tstatus.Name = "tstatus"
        Me.tstatus.ReadOnly = True
        Me.tstatus.Size = New System.Drawing.Size(518, 52)
        Me.tstatus.TabIndex = 49
        '
        'tsched
        '
        Me.tsched.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsched.ForeColor = System.Drawing.Color.Black
        Me.tsched.Location = New System.Drawing.Point(373, 117)
        Me.tsched.Name = "tsched"
        Me.tsched.Size = New System.Drawing.Size(154, 23)
        Me.tsched.TabIndex = 7
        Me.tsched.Text = "ddMMyyyy HH:mm"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(275, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(92, 15)
        Me.Label7.TabIndex = 48
        Me.Label7.Text = "Schedule"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(355, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 16)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "SMS Message"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rtmsg
        '
        Me.rtmsg.Location = New System.Drawing.Point(275, 21)
        Me.rtmsg.Name = "rtmsg"
        Me.rtmsg.Size = New System.Drawing.Size(252, 92)
        Me.rtmsg.TabIndex = 6
        Me.rtmsg.Text = ""
        '
        'Bproceed
        '
        Me.Bproceed.Location = New System.Drawing.Point(415, 147)
        Me.Bproceed.Name = "Bproceed"
        Me.Bproceed.Size = New System.Drawing.Size(118, 23)
        Me.Bproceed.TabIndex = 8
        Me.Bproceed.Text = "Validate and Sched"
        Me.Bproceed.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbNA)
        Me.GroupBox1.Controls.Add(Me.rbA)
        Me.GroupBox1.Controls.Add(Me.rbR)
        Me.GroupBox1.Controls.Add(Me.rbSNJ)
        Me.GroupBox1.Controls.Add(Me.rbNS)
        Me.GroupBox1.Controls.Add(Me.rbS)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 93)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(260, 77)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Category"
        '
        'rbNA
        '
        Me.rbNA.AutoSize = True
        Me.rbNA.Location = New System.Drawing.Point(31, 34)
        Me.rbNA.Name = "rbNA"
        Me.rbNA.Size = New System.Drawing.Size(91, 17)
        Me.rbNA.TabIndex = 3
        Me.rbNA.TabStop = True
        Me.rbNA.Text = "Not Appeared"
        Me.rbNA.UseVisualStyleBackColor = True
        '
        'rbA
        '
        Me.rbA.AutoSize = True
        Me.rbA.Location = New System.Drawing.Point(168, 17)
        Me.rbA.Name = "rbA"
        Me.rbA.Size = New System.Drawing.Size(71, 17)
        Me.rbA.TabIndex = 2
        Me.rbA.TabStop = True
        Me.rbA.Text = "Appeared"
        Me.rbA.UseVisualStyleBackColor = True
        '
        'rbR
        '
        Me.rbR.AutoSize = True
        Me.rbR.Location = New System.Drawing.Point(31, 17)
        Me.rbR.Name = "rbR"
        Me.rbR.Size = New System.Drawing.Size(76, 17)
        Me.rbR.TabIndex = 1
        Me.rbR.TabStop = True
        Me.rbR.Text = "Registered"
        Me.rbR.UseVisualStyleBackColor = True
        '
        'rbSNJ
        '
        Me.rbSNJ.AutoSize = True
        Me.rbSNJ.Location = New System.Drawing.Point(31, 50)
        Me.rbSNJ.Name = "rbSNJ"
        Me.rbSNJ.Size = New System.Drawing.Size(121, 17)
        Me.rbSNJ.TabIndex = 5
        Me.rbSNJ.TabStop = True
        Me.rbSNJ.Text = "Selected Not Joined"
        Me.rbSNJ.UseVisualStyleBackColor = True
        '
        'rbNS
        '
        Me.rbNS.AutoSize = True
        Me.rbNS.Location = New System.Drawing.Point(167, 50)
        Me.rbNS.Name = "rbNS"
        Me.rbNS.Size = New System.Drawing.Size(87, 17)
        Me.rbNS.TabIndex = 6
        Me.rbNS.TabStop = True
        Me.rbNS.Text = "Not Selected"
        Me.rbNS.UseVisualStyleBackColor = True
        '
        'rbS
        '
        Me.rbS.AutoSize = True
        Me.rbS.Location = New System.Drawing.Point(168, 34)
        Me.rbS.Name = "rbS"
        Me.rbS.Size = New System.Drawing.Size(67, 17)
        Me.rbS.TabIndex = 4
        Me.rbS.TabStop = True
        Me.rbS.Text = "Selected"
        Me.rbS.UseVisualStyleBackColor = True
        '
        'tclass
        '
        Me.tclass.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tclass.ForeColor = System.Drawing.Color.Black
        Me.tclass.Location = New System.Drawing.Point(136, 64)
        Me.tclass.Name = "tclass"
        Me.tclass.Size = New System.Drawing.Size(133, 23)
        Me.tclass.TabIndex = 4
        Me.tclass.Text = "comma seperated"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 23)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Current Class"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tcentre
        '
        Me.tcentre.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcentre.ForeColor = System.Drawing.Color.Black
        Me.tcentre.Location = New System.Drawing.Point(136, 35)
        Me.tcentre.Name = "tcentre"
        Me.tcentre.Size = New System.Drawing.Size(133, 23)
        Me.tcentre.TabIndex = 3
        Me.tcentre.Text = "comma seperated"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 15)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Study Centre Opted"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(174, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 15)
        Me.Label10.TabIndex = 38
        Me.Label10.Text = "To"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tdt
        '
        Me.tdt.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdt.ForeColor = System.Drawing.Color.Black
        Me.tdt.Location = New System.Drawing.Point(198, 7)
        Me.tdt.Name = "tdt"
        Me.tdt.Size = New System.Drawing.Size(71, 23)
        Me.tdt.TabIndex = 2
        Me.tdt.Text = "ddMMyyyy"
        '
        'tdf
        '
        Me.tdf.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdf.ForeColor = System.Drawing.Color.Black
        Me.tdf.Location = New System.Drawing.Point(99, 6)
        Me.tdf.Name = "tdf"
        Me.tdf.Size = New System.Drawing.Size(71, 23)
        Me.tdf.TabIndex = 1
        Me.tdf.Text = "ddMMyyyy"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 15)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Test Date from"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SMS2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Name = "SMS2"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tdt As System.Windows.Forms.TextBox
    Friend WithEvents tdf As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tcentre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tclass As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSNJ As System.Windows.Forms.RadioButton
    Friend WithEvents rbNS As System.Windows.Forms.RadioButton
    Friend WithEvents rbS As System.Windows.Forms.RadioButton
    Friend WithEvents Bproceed As System.Windows.Forms.Button
    Friend WithEvents rtmsg As System.Windows.Forms.RichTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tsched As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tstatus As System.Windows.Forms.TextBox
    Friend WithEvents rbNA As System.Windows.Forms.RadioButton
    Friend WithEvents rbA As System.Windows.Forms.RadioButton
    Friend WithEvents rbR As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
