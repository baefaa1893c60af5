<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class approvalscreen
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbid = New System.Windows.Forms.CheckBox()
        Me.cbfull = New System.Windows.Forms.CheckBox()
        Me.cbins = New System.Windows.Forms.CheckBox()
        Me.cbcts = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dgschol = New System.Windows.Forms.DataGridView()
        Me.cbschol = New System.Windows.Forms.CheckBox()
        Me.Lschol = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbfp = New System.Windows.Forms.CheckBox()
        Me.Lfp = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbprg = New System.Windows.Forms.CheckBox()
        Me.Lprg = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbsc = New System.Windows.Forms.CheckBox()
        Me.Lsc = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbay = New System.Windows.Forms.CheckBox()
        Me.Lay = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.dgschol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 262)
        Me.Panel1.TabIndex = 6
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(16, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(768, 12)
        Me.Panel2.TabIndex = 7
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(768, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 250)
        Me.Panel3.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(16, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(752, 15)
        Me.Panel4.TabIndex = 9
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(752, 235)
        Me.Panel5.TabIndex = 10
        '
        'Panel6
        '
        Me.Panel6.AutoScroll = True
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.Controls.Add(Me.Button2)
        Me.Panel6.Controls.Add(Me.Button1)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.Label13)
        Me.Panel6.Controls.Add(Me.Label12)
        Me.Panel6.Controls.Add(Me.cbid)
        Me.Panel6.Controls.Add(Me.cbfull)
        Me.Panel6.Controls.Add(Me.cbins)
        Me.Panel6.Controls.Add(Me.cbcts)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.dgschol)
        Me.Panel6.Controls.Add(Me.cbschol)
        Me.Panel6.Controls.Add(Me.Lschol)
        Me.Panel6.Controls.Add(Me.Label10)
        Me.Panel6.Controls.Add(Me.cbfp)
        Me.Panel6.Controls.Add(Me.Lfp)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.cbprg)
        Me.Panel6.Controls.Add(Me.Lprg)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.cbsc)
        Me.Panel6.Controls.Add(Me.Lsc)
        Me.Panel6.Controls.Add(Me.Label4)
        Me.Panel6.Controls.Add(Me.cbay)
        Me.Panel6.Controls.Add(Me.Lay)
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 23)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(752, 206)
        Me.Panel6.TabIndex = 109
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(145, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(516, 23)
        Me.Label2.TabIndex = 134
        Me.Label2.Text = "."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(579, 180)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(82, 23)
        Me.Button2.TabIndex = 133
        Me.Button2.Text = "Deny"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(486, 180)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 23)
        Me.Button1.TabIndex = 132
        Me.Button1.Text = "Approve"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(27, 180)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(349, 23)
        Me.Label14.TabIndex = 131
        Me.Label14.Text = "I will write long instrumentids at the back of each instrument"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(227, 162)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(157, 23)
        Me.Label13.TabIndex = 130
        Me.Label13.Text = "Instruments are duly filled"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(27, 162)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(178, 23)
        Me.Label12.TabIndex = 129
        Me.Label12.Text = "Only CTS instruments collected"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbid
        '
        Me.cbid.AutoSize = True
        Me.cbid.Location = New System.Drawing.Point(6, 185)
        Me.cbid.Name = "cbid"
        Me.cbid.Size = New System.Drawing.Size(15, 14)
        Me.cbid.TabIndex = 128
        Me.cbid.UseVisualStyleBackColor = True
        '
        'cbfull
        '
        Me.cbfull.AutoSize = True
        Me.cbfull.Location = New System.Drawing.Point(208, 167)
        Me.cbfull.Name = "cbfull"
        Me.cbfull.Size = New System.Drawing.Size(15, 14)
        Me.cbfull.TabIndex = 127
        Me.cbfull.UseVisualStyleBackColor = True
        '
        'cbins
        '
        Me.cbins.AutoSize = True
        Me.cbins.Location = New System.Drawing.Point(5, 75)
        Me.cbins.Name = "cbins"
        Me.cbins.Size = New System.Drawing.Size(15, 14)
        Me.cbins.TabIndex = 126
        Me.cbins.UseVisualStyleBackColor = True
        '
        'cbcts
        '
        Me.cbcts.AutoSize = True
        Me.cbcts.Location = New System.Drawing.Point(6, 167)
        Me.cbcts.Name = "cbcts"
        Me.cbcts.Size = New System.Drawing.Size(15, 14)
        Me.cbcts.TabIndex = 125
        Me.cbcts.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(26, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(127, 23)
        Me.Label11.TabIndex = 124
        Me.Label11.Text = "Instruments detail"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgschol
        '
        Me.dgschol.AllowUserToAddRows = False
        Me.dgschol.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgschol.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgschol.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgschol.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgschol.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgschol.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgschol.Location = New System.Drawing.Point(3, 96)
        Me.dgschol.Name = "dgschol"
        Me.dgschol.RowHeadersVisible = False
        Me.dgschol.Size = New System.Drawing.Size(658, 65)
        Me.dgschol.TabIndex = 123
        '
        'cbschol
        '
        Me.cbschol.AutoSize = True
        Me.cbschol.Location = New System.Drawing.Point(5, 52)
        Me.cbschol.Name = "cbschol"
        Me.cbschol.Size = New System.Drawing.Size(15, 14)
        Me.cbschol.TabIndex = 122
        Me.cbschol.UseVisualStyleBackColor = True
        '
        'Lschol
        '
        Me.Lschol.BackColor = System.Drawing.Color.Transparent
        Me.Lschol.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lschol.ForeColor = System.Drawing.Color.Red
        Me.Lschol.Location = New System.Drawing.Point(92, 47)
        Me.Lschol.Name = "Lschol"
        Me.Lschol.Size = New System.Drawing.Size(569, 23)
        Me.Lschol.TabIndex = 121
        Me.Lschol.Text = "2015"
        Me.Lschol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(26, 47)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 23)
        Me.Label10.TabIndex = 120
        Me.Label10.Text = "Scholarship"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbfp
        '
        Me.cbfp.AutoSize = True
        Me.cbfp.Location = New System.Drawing.Point(5, 29)
        Me.cbfp.Name = "cbfp"
        Me.cbfp.Size = New System.Drawing.Size(15, 14)
        Me.cbfp.TabIndex = 119
        Me.cbfp.UseVisualStyleBackColor = True
        '
        'Lfp
        '
        Me.Lfp.BackColor = System.Drawing.Color.Transparent
        Me.Lfp.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lfp.ForeColor = System.Drawing.Color.Red
        Me.Lfp.Location = New System.Drawing.Point(89, 24)
        Me.Lfp.Name = "Lfp"
        Me.Lfp.Size = New System.Drawing.Size(572, 23)
        Me.Lfp.TabIndex = 118
        Me.Lfp.Text = "2015"
        Me.Lfp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(26, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 23)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "Fee plan"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbprg
        '
        Me.cbprg.AutoSize = True
        Me.cbprg.Location = New System.Drawing.Point(472, 6)
        Me.cbprg.Name = "cbprg"
        Me.cbprg.Size = New System.Drawing.Size(15, 14)
        Me.cbprg.TabIndex = 116
        Me.cbprg.UseVisualStyleBackColor = True
        '
        'Lprg
        '
        Me.Lprg.BackColor = System.Drawing.Color.Transparent
        Me.Lprg.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lprg.ForeColor = System.Drawing.Color.Red
        Me.Lprg.Location = New System.Drawing.Point(557, 1)
        Me.Lprg.Name = "Lprg"
        Me.Lprg.Size = New System.Drawing.Size(178, 23)
        Me.Lprg.TabIndex = 115
        Me.Lprg.Text = "2015"
        Me.Lprg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(493, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 23)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Program"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbsc
        '
        Me.cbsc.AutoSize = True
        Me.cbsc.Location = New System.Drawing.Point(353, 6)
        Me.cbsc.Name = "cbsc"
        Me.cbsc.Size = New System.Drawing.Size(15, 14)
        Me.cbsc.TabIndex = 113
        Me.cbsc.UseVisualStyleBackColor = True
        '
        'Lsc
        '
        Me.Lsc.BackColor = System.Drawing.Color.Transparent
        Me.Lsc.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lsc.ForeColor = System.Drawing.Color.Red
        Me.Lsc.Location = New System.Drawing.Point(433, 1)
        Me.Lsc.Name = "Lsc"
        Me.Lsc.Size = New System.Drawing.Size(38, 23)
        Me.Lsc.TabIndex = 112
        Me.Lsc.Text = "99"
        Me.Lsc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(374, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 23)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "Centre"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbay
        '
        Me.cbay.AutoSize = True
        Me.cbay.Location = New System.Drawing.Point(5, 6)
        Me.cbay.Name = "cbay"
        Me.cbay.Size = New System.Drawing.Size(15, 14)
        Me.cbay.TabIndex = 110
        Me.cbay.UseVisualStyleBackColor = True
        '
        'Lay
        '
        Me.Lay.BackColor = System.Drawing.Color.Transparent
        Me.Lay.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lay.ForeColor = System.Drawing.Color.Red
        Me.Lay.Location = New System.Drawing.Point(231, 1)
        Me.Lay.Name = "Lay"
        Me.Lay.Size = New System.Drawing.Size(116, 23)
        Me.Lay.TabIndex = 109
        Me.Lay.Text = "2015"
        Me.Lay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(26, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(199, 23)
        Me.Label1.TabIndex = 108
        Me.Label1.Text = "Enrollment for the Academic year"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label28.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(0, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(752, 23)
        Me.Label28.TabIndex = 108
        Me.Label28.Text = "DECLARATION"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'approvalscreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "approvalscreen"
        Me.Text = "Approval Screen"
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.dgschol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cbschol As System.Windows.Forms.CheckBox
    Friend WithEvents Lschol As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbfp As System.Windows.Forms.CheckBox
    Friend WithEvents Lfp As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbprg As System.Windows.Forms.CheckBox
    Friend WithEvents Lprg As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbsc As System.Windows.Forms.CheckBox
    Friend WithEvents Lsc As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbay As System.Windows.Forms.CheckBox
    Friend WithEvents Lay As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cbid As System.Windows.Forms.CheckBox
    Friend WithEvents cbfull As System.Windows.Forms.CheckBox
    Friend WithEvents cbins As System.Windows.Forms.CheckBox
    Friend WithEvents cbcts As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dgschol As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
