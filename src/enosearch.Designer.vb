<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class enosearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(enosearch))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lregno = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Lcurrent = New System.Windows.Forms.Label
        Me.B_last = New System.Windows.Forms.Button
        Me.B_next = New System.Windows.Forms.Button
        Me.B_previous = New System.Windows.Forms.Button
        Me.B_first = New System.Windows.Forms.Button
        Me.Ltotal = New System.Windows.Forms.Label
        Me.Lmail = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Lmobile = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lcontact = New System.Windows.Forms.Label
        Me.lfname = New System.Windows.Forms.Label
        Me.lsname = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.B_proceed = New System.Windows.Forms.Button
        Me.t_search = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.leno = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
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
        Me.Panel1.Size = New System.Drawing.Size(584, 21)
        Me.Panel1.TabIndex = 14
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Location = New System.Drawing.Point(560, 0)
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
        Me.Panel2.Location = New System.Drawing.Point(0, 364)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(584, 20)
        Me.Panel2.TabIndex = 23
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 21)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(22, 343)
        Me.Panel3.TabIndex = 24
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(560, 21)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(24, 343)
        Me.Panel4.TabIndex = 25
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(-264, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(142, 23)
        Me.Label7.TabIndex = 101
        Me.Label7.Text = "Father's name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.leno)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.lregno)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.Lcurrent)
        Me.Panel5.Controls.Add(Me.B_last)
        Me.Panel5.Controls.Add(Me.B_next)
        Me.Panel5.Controls.Add(Me.B_previous)
        Me.Panel5.Controls.Add(Me.B_first)
        Me.Panel5.Controls.Add(Me.Ltotal)
        Me.Panel5.Controls.Add(Me.Lmail)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Lmobile)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.lcontact)
        Me.Panel5.Controls.Add(Me.lfname)
        Me.Panel5.Controls.Add(Me.lsname)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Controls.Add(Me.B_proceed)
        Me.Panel5.Controls.Add(Me.t_search)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(22, 21)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(538, 343)
        Me.Panel5.TabIndex = 26
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(538, 31)
        Me.Panel6.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(538, 31)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Search Enrollment Data"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lregno
        '
        Me.lregno.BackColor = System.Drawing.Color.Transparent
        Me.lregno.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lregno.ForeColor = System.Drawing.Color.Red
        Me.lregno.Location = New System.Drawing.Point(399, 82)
        Me.lregno.Name = "lregno"
        Me.lregno.Size = New System.Drawing.Size(137, 23)
        Me.lregno.TabIndex = 127
        Me.lregno.Text = "..."
        Me.lregno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(341, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 23)
        Me.Label11.TabIndex = 126
        Me.Label11.Text = "Regno"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(399, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 23)
        Me.Label9.TabIndex = 125
        Me.Label9.Text = "..."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(359, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 23)
        Me.Label5.TabIndex = 124
        Me.Label5.Text = "SID"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lcurrent
        '
        Me.Lcurrent.BackColor = System.Drawing.Color.Transparent
        Me.Lcurrent.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lcurrent.ForeColor = System.Drawing.Color.Red
        Me.Lcurrent.Location = New System.Drawing.Point(384, 320)
        Me.Lcurrent.Name = "Lcurrent"
        Me.Lcurrent.Size = New System.Drawing.Size(154, 23)
        Me.Lcurrent.TabIndex = 123
        Me.Lcurrent.Text = "..."
        Me.Lcurrent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'B_last
        '
        Me.B_last.Enabled = False
        Me.B_last.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_last.ForeColor = System.Drawing.Color.White
        Me.B_last.Image = CType(resources.GetObject("B_last.Image"), System.Drawing.Image)
        Me.B_last.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.B_last.Location = New System.Drawing.Point(306, 306)
        Me.B_last.Name = "B_last"
        Me.B_last.Size = New System.Drawing.Size(42, 34)
        Me.B_last.TabIndex = 122
        Me.B_last.Text = ">>"
        Me.B_last.UseVisualStyleBackColor = True
        '
        'B_next
        '
        Me.B_next.Enabled = False
        Me.B_next.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_next.ForeColor = System.Drawing.Color.White
        Me.B_next.Image = CType(resources.GetObject("B_next.Image"), System.Drawing.Image)
        Me.B_next.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.B_next.Location = New System.Drawing.Point(266, 306)
        Me.B_next.Name = "B_next"
        Me.B_next.Size = New System.Drawing.Size(42, 34)
        Me.B_next.TabIndex = 121
        Me.B_next.Text = ">"
        Me.B_next.UseVisualStyleBackColor = True
        '
        'B_previous
        '
        Me.B_previous.Enabled = False
        Me.B_previous.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_previous.ForeColor = System.Drawing.Color.White
        Me.B_previous.Image = CType(resources.GetObject("B_previous.Image"), System.Drawing.Image)
        Me.B_previous.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.B_previous.Location = New System.Drawing.Point(227, 306)
        Me.B_previous.Name = "B_previous"
        Me.B_previous.Size = New System.Drawing.Size(42, 34)
        Me.B_previous.TabIndex = 120
        Me.B_previous.Text = "<"
        Me.B_previous.UseVisualStyleBackColor = True
        '
        'B_first
        '
        Me.B_first.Enabled = False
        Me.B_first.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_first.ForeColor = System.Drawing.Color.White
        Me.B_first.Image = CType(resources.GetObject("B_first.Image"), System.Drawing.Image)
        Me.B_first.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.B_first.Location = New System.Drawing.Point(188, 306)
        Me.B_first.Name = "B_first"
        Me.B_first.Size = New System.Drawing.Size(42, 34)
        Me.B_first.TabIndex = 119
        Me.B_first.Text = "<<"
        Me.B_first.UseVisualStyleBackColor = True
        '
        'Ltotal
        '
        Me.Ltotal.BackColor = System.Drawing.Color.Transparent
        Me.Ltotal.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ltotal.ForeColor = System.Drawing.Color.Red
        Me.Ltotal.Location = New System.Drawing.Point(1, 317)
        Me.Ltotal.Name = "Ltotal"
        Me.Ltotal.Size = New System.Drawing.Size(145, 23)
        Me.Ltotal.TabIndex = 118
        Me.Ltotal.Text = "..."
        Me.Ltotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lmail
        '
        Me.Lmail.BackColor = System.Drawing.Color.Transparent
        Me.Lmail.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lmail.ForeColor = System.Drawing.Color.Red
        Me.Lmail.Location = New System.Drawing.Point(150, 237)
        Me.Lmail.Name = "Lmail"
        Me.Lmail.Size = New System.Drawing.Size(383, 46)
        Me.Lmail.TabIndex = 117
        Me.Lmail.Text = "..."
        Me.Lmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(2, 247)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 23)
        Me.Label8.TabIndex = 116
        Me.Label8.Text = "Mail Detail"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lmobile
        '
        Me.Lmobile.BackColor = System.Drawing.Color.Transparent
        Me.Lmobile.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lmobile.ForeColor = System.Drawing.Color.Red
        Me.Lmobile.Location = New System.Drawing.Point(150, 182)
        Me.Lmobile.Name = "Lmobile"
        Me.Lmobile.Size = New System.Drawing.Size(383, 45)
        Me.Lmobile.TabIndex = 115
        Me.Lmobile.Text = "..."
        Me.Lmobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(2, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(142, 23)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Mobile Detail"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lcontact
        '
        Me.lcontact.BackColor = System.Drawing.Color.Transparent
        Me.lcontact.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lcontact.ForeColor = System.Drawing.Color.Red
        Me.lcontact.Location = New System.Drawing.Point(150, 112)
        Me.lcontact.Name = "lcontact"
        Me.lcontact.Size = New System.Drawing.Size(383, 62)
        Me.lcontact.TabIndex = 113
        Me.lcontact.Text = "..."
        Me.lcontact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lfname
        '
        Me.lfname.BackColor = System.Drawing.Color.Transparent
        Me.lfname.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lfname.ForeColor = System.Drawing.Color.Red
        Me.lfname.Location = New System.Drawing.Point(150, 81)
        Me.lfname.Name = "lfname"
        Me.lfname.Size = New System.Drawing.Size(208, 23)
        Me.lfname.TabIndex = 112
        Me.lfname.Text = "..."
        Me.lfname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lsname
        '
        Me.lsname.BackColor = System.Drawing.Color.Transparent
        Me.lsname.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsname.ForeColor = System.Drawing.Color.Red
        Me.lsname.Location = New System.Drawing.Point(150, 55)
        Me.lsname.Name = "lsname"
        Me.lsname.Size = New System.Drawing.Size(208, 23)
        Me.lsname.TabIndex = 111
        Me.lsname.Text = "..."
        Me.lsname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(2, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 23)
        Me.Label2.TabIndex = 110
        Me.Label2.Text = "Contact detail"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(2, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 23)
        Me.Label3.TabIndex = 109
        Me.Label3.Text = "Father's name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(2, 55)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(142, 23)
        Me.Label28.TabIndex = 108
        Me.Label28.Text = "Name of the Student"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'B_proceed
        '
        Me.B_proceed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_proceed.ForeColor = System.Drawing.Color.White
        Me.B_proceed.Image = CType(resources.GetObject("B_proceed.Image"), System.Drawing.Image)
        Me.B_proceed.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.B_proceed.Location = New System.Drawing.Point(423, 19)
        Me.B_proceed.Name = "B_proceed"
        Me.B_proceed.Size = New System.Drawing.Size(93, 34)
        Me.B_proceed.TabIndex = 107
        Me.B_proceed.Text = "Proceed"
        Me.B_proceed.UseVisualStyleBackColor = True
        '
        't_search
        '
        Me.t_search.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_search.Location = New System.Drawing.Point(196, 25)
        Me.t_search.Name = "t_search"
        Me.t_search.Size = New System.Drawing.Size(203, 27)
        Me.t_search.TabIndex = 106
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(29, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 23)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "Enter Filter Criteria"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'leno
        '
        Me.leno.BackColor = System.Drawing.Color.Transparent
        Me.leno.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.leno.ForeColor = System.Drawing.Color.Red
        Me.leno.Location = New System.Drawing.Point(150, 283)
        Me.leno.Name = "leno"
        Me.leno.Size = New System.Drawing.Size(340, 23)
        Me.leno.TabIndex = 129
        Me.leno.Text = "..."
        Me.leno.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(92, 283)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 23)
        Me.Label12.TabIndex = 128
        Me.Label12.Text = "ENO"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'enosearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 384)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "enosearch"
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents leno As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lregno As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Lcurrent As System.Windows.Forms.Label
    Friend WithEvents B_last As System.Windows.Forms.Button
    Friend WithEvents B_next As System.Windows.Forms.Button
    Friend WithEvents B_previous As System.Windows.Forms.Button
    Friend WithEvents B_first As System.Windows.Forms.Button
    Friend WithEvents Ltotal As System.Windows.Forms.Label
    Friend WithEvents Lmail As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Lmobile As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lcontact As System.Windows.Forms.Label
    Friend WithEvents lfname As System.Windows.Forms.Label
    Friend WithEvents lsname As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents B_proceed As System.Windows.Forms.Button
    Friend WithEvents t_search As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
