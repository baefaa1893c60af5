<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMS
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
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.ttc = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.tdt = New System.Windows.Forms.TextBox
        Me.tdf = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Lstat = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Lurl = New System.Windows.Forms.TextBox
        Me.tsched = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbpr = New System.Windows.Forms.RadioButton
        Me.rbtr = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbreg = New System.Windows.Forms.RadioButton
        Me.rbenr = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.rtmsg = New System.Windows.Forms.RichTextBox
        Me.Bproceed = New System.Windows.Forms.Button
        Me.tprogram = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.tcategory = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tcentre = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tclass = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.Panel4.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 247)
        Me.Panel1.TabIndex = 11
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(16, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(568, 12)
        Me.Panel2.TabIndex = 12
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 235)
        Me.Panel3.TabIndex = 13
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.ttc)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.tdt)
        Me.Panel5.Controls.Add(Me.tdf)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.Lstat)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Lurl)
        Me.Panel5.Controls.Add(Me.tsched)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.rtmsg)
        Me.Panel5.Controls.Add(Me.Bproceed)
        Me.Panel5.Controls.Add(Me.tprogram)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.tcategory)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.tcentre)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.tclass)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(552, 235)
        Me.Panel5.TabIndex = 14
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(380, 196)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(74, 23)
        Me.Button2.TabIndex = 39
        Me.Button2.Text = "Get Status"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(287, 196)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 23)
        Me.Button1.TabIndex = 38
        Me.Button1.Text = "Del. Campaign"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ttc
        '
        Me.ttc.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ttc.ForeColor = System.Drawing.Color.Black
        Me.ttc.Location = New System.Drawing.Point(113, 154)
        Me.ttc.Name = "ttc"
        Me.ttc.Size = New System.Drawing.Size(168, 23)
        Me.ttc.TabIndex = 36
        Me.ttc.Text = "comma seperated"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(5, 157)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 15)
        Me.Label12.TabIndex = 37
        Me.Label12.Text = "Test Centre"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(300, 116)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(165, 15)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "."
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(186, 182)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 15)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "To"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tdt
        '
        Me.tdt.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdt.ForeColor = System.Drawing.Color.Black
        Me.tdt.Location = New System.Drawing.Point(210, 182)
        Me.tdt.Name = "tdt"
        Me.tdt.Size = New System.Drawing.Size(71, 23)
        Me.tdt.TabIndex = 33
        Me.tdt.Text = "ddMMyyyy"
        '
        'tdf
        '
        Me.tdf.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdf.ForeColor = System.Drawing.Color.Black
        Me.tdf.Location = New System.Drawing.Point(113, 179)
        Me.tdf.Name = "tdf"
        Me.tdf.Size = New System.Drawing.Size(71, 23)
        Me.tdf.TabIndex = 31
        Me.tdf.Text = "ddMMyyyy"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 179)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 15)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Test Date from"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lstat
        '
        Me.Lstat.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lstat.Location = New System.Drawing.Point(294, 137)
        Me.Lstat.Name = "Lstat"
        Me.Lstat.Size = New System.Drawing.Size(255, 15)
        Me.Lstat.TabIndex = 22
        Me.Lstat.Text = "."
        Me.Lstat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(294, 156)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(255, 15)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Please note down the Campaign ID"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lurl
        '
        Me.Lurl.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lurl.Location = New System.Drawing.Point(380, 173)
        Me.Lurl.Multiline = True
        Me.Lurl.Name = "Lurl"
        Me.Lurl.ReadOnly = True
        Me.Lurl.Size = New System.Drawing.Size(169, 21)
        Me.Lurl.TabIndex = 30
        '
        'tsched
        '
        Me.tsched.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsched.ForeColor = System.Drawing.Color.Black
        Me.tsched.Location = New System.Drawing.Point(108, 212)
        Me.tsched.Name = "tsched"
        Me.tsched.Size = New System.Drawing.Size(173, 23)
        Me.tsched.TabIndex = 8
        Me.tsched.Text = "ddMMyyyy HH:mm"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(0, 215)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 15)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Schedule"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbpr)
        Me.GroupBox2.Controls.Add(Me.rbtr)
        Me.GroupBox2.Location = New System.Drawing.Point(2, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(279, 32)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        '
        'rbpr
        '
        Me.rbpr.AutoSize = True
        Me.rbpr.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbpr.Location = New System.Drawing.Point(28, 7)
        Me.rbpr.Name = "rbpr"
        Me.rbpr.Size = New System.Drawing.Size(93, 19)
        Me.rbpr.TabIndex = 1
        Me.rbpr.TabStop = True
        Me.rbpr.Text = "Promotional"
        Me.rbpr.UseVisualStyleBackColor = True
        '
        'rbtr
        '
        Me.rbtr.AutoSize = True
        Me.rbtr.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtr.Location = New System.Drawing.Point(151, 6)
        Me.rbtr.Name = "rbtr"
        Me.rbtr.Size = New System.Drawing.Size(95, 19)
        Me.rbtr.TabIndex = 0
        Me.rbtr.TabStop = True
        Me.rbtr.Text = "Transactional"
        Me.rbtr.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbreg)
        Me.GroupBox1.Controls.Add(Me.rbenr)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(278, 28)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'rbreg
        '
        Me.rbreg.AutoSize = True
        Me.rbreg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbreg.Location = New System.Drawing.Point(27, 8)
        Me.rbreg.Name = "rbreg"
        Me.rbreg.Size = New System.Drawing.Size(84, 19)
        Me.rbreg.TabIndex = 2
        Me.rbreg.TabStop = True
        Me.rbreg.Text = "Registered"
        Me.rbreg.UseVisualStyleBackColor = True
        '
        'rbenr
        '
        Me.rbenr.AutoSize = True
        Me.rbenr.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbenr.Location = New System.Drawing.Point(150, 5)
        Me.rbenr.Name = "rbenr"
        Me.rbenr.Size = New System.Drawing.Size(70, 19)
        Me.rbenr.TabIndex = 3
        Me.rbenr.TabStop = True
        Me.rbenr.Text = "Enrolled"
        Me.rbenr.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(355, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 16)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "SMS Message"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rtmsg
        '
        Me.rtmsg.Location = New System.Drawing.Point(294, 21)
        Me.rtmsg.Name = "rtmsg"
        Me.rtmsg.Size = New System.Drawing.Size(252, 92)
        Me.rtmsg.TabIndex = 9
        Me.rtmsg.Text = ""
        '
        'Bproceed
        '
        Me.Bproceed.Location = New System.Drawing.Point(474, 112)
        Me.Bproceed.Name = "Bproceed"
        Me.Bproceed.Size = New System.Drawing.Size(75, 23)
        Me.Bproceed.TabIndex = 10
        Me.Bproceed.Text = "Proceed"
        Me.Bproceed.UseVisualStyleBackColor = True
        '
        'tprogram
        '
        Me.tprogram.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tprogram.ForeColor = System.Drawing.Color.Black
        Me.tprogram.Location = New System.Drawing.Point(113, 128)
        Me.tprogram.Name = "tprogram"
        Me.tprogram.Size = New System.Drawing.Size(168, 23)
        Me.tprogram.TabIndex = 7
        Me.tprogram.Text = "comma seperated"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Program code"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tcategory
        '
        Me.tcategory.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcategory.ForeColor = System.Drawing.Color.Black
        Me.tcategory.Location = New System.Drawing.Point(113, 103)
        Me.tcategory.Name = "tcategory"
        Me.tcategory.Size = New System.Drawing.Size(168, 23)
        Me.tcategory.TabIndex = 6
        Me.tcategory.Text = "comma seperated"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Category"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tcentre
        '
        Me.tcentre.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcentre.ForeColor = System.Drawing.Color.Black
        Me.tcentre.Location = New System.Drawing.Point(113, 78)
        Me.tcentre.Name = "tcentre"
        Me.tcentre.Size = New System.Drawing.Size(168, 23)
        Me.tcentre.TabIndex = 5
        Me.tcentre.Text = "comma seperated"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Centre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tclass
        '
        Me.tclass.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tclass.ForeColor = System.Drawing.Color.Black
        Me.tclass.Location = New System.Drawing.Point(113, 53)
        Me.tclass.Name = "tclass"
        Me.tclass.Size = New System.Drawing.Size(168, 23)
        Me.tclass.TabIndex = 4
        Me.tclass.Text = "comma seperated"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Current Class"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SMS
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
        Me.Name = "SMS"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents tcategory As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tcentre As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tclass As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbtr As System.Windows.Forms.RadioButton
    Friend WithEvents rbpr As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rtmsg As System.Windows.Forms.RichTextBox
    Friend WithEvents Bproceed As System.Windows.Forms.Button
    Friend WithEvents tprogram As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbreg As System.Windows.Forms.RadioButton
    Friend WithEvents rbenr As System.Windows.Forms.RadioButton
    Friend WithEvents tsched As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Lstat As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Lurl As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tdt As System.Windows.Forms.TextBox
    Friend WithEvents tdf As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ttc As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
