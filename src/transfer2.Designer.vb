<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class transfer2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(transfer2))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.rbfee = New System.Windows.Forms.RadioButton
        Me.rbbatch = New System.Windows.Forms.RadioButton
        Me.rbfee1 = New System.Windows.Forms.RadioButton
        Me.rbprogram = New System.Windows.Forms.RadioButton
        Me.rbcentre = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.Panel5.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 235)
        Me.Panel1.TabIndex = 13
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 235)
        Me.Panel3.TabIndex = 15
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(584, 15)
        Me.Panel4.TabIndex = 16
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Panel9)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(584, 250)
        Me.Panel5.TabIndex = 17
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label1)
        Me.Panel9.Controls.Add(Me.Button2)
        Me.Panel9.Controls.Add(Me.rbfee)
        Me.Panel9.Controls.Add(Me.rbbatch)
        Me.Panel9.Controls.Add(Me.rbfee1)
        Me.Panel9.Controls.Add(Me.rbprogram)
        Me.Panel9.Controls.Add(Me.rbcentre)
        Me.Panel9.Location = New System.Drawing.Point(22, 41)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(540, 168)
        Me.Panel9.TabIndex = 86
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label1.Location = New System.Drawing.Point(51, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(124, 23)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Within Centre"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button2.Location = New System.Drawing.Point(358, 115)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(93, 34)
        Me.Button2.TabIndex = 81
        Me.Button2.Text = "Proceed"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'rbfee
        '
        Me.rbfee.AutoSize = True
        Me.rbfee.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbfee.ForeColor = System.Drawing.Color.DarkGreen
        Me.rbfee.Location = New System.Drawing.Point(73, 71)
        Me.rbfee.Name = "rbfee"
        Me.rbfee.Size = New System.Drawing.Size(270, 23)
        Me.rbfee.TabIndex = 4
        Me.rbfee.TabStop = True
        Me.rbfee.Text = "Change in Program with fee change"
        Me.rbfee.UseVisualStyleBackColor = True
        '
        'rbbatch
        '
        Me.rbbatch.AutoSize = True
        Me.rbbatch.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbatch.ForeColor = System.Drawing.Color.DarkGreen
        Me.rbbatch.Location = New System.Drawing.Point(73, 112)
        Me.rbbatch.Name = "rbbatch"
        Me.rbbatch.Size = New System.Drawing.Size(137, 23)
        Me.rbbatch.TabIndex = 3
        Me.rbbatch.TabStop = True
        Me.rbbatch.Text = "Change in Batch"
        Me.rbbatch.UseVisualStyleBackColor = True
        '
        'rbfee1
        '
        Me.rbfee1.AutoSize = True
        Me.rbfee1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbfee1.ForeColor = System.Drawing.Color.DarkGreen
        Me.rbfee1.Location = New System.Drawing.Point(73, 91)
        Me.rbfee1.Name = "rbfee1"
        Me.rbfee1.Size = New System.Drawing.Size(155, 23)
        Me.rbfee1.TabIndex = 2
        Me.rbfee1.TabStop = True
        Me.rbfee1.Text = "Change in Feeplan "
        Me.rbfee1.UseVisualStyleBackColor = True
        '
        'rbprogram
        '
        Me.rbprogram.AutoSize = True
        Me.rbprogram.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbprogram.ForeColor = System.Drawing.Color.DarkGreen
        Me.rbprogram.Location = New System.Drawing.Point(73, 51)
        Me.rbprogram.Name = "rbprogram"
        Me.rbprogram.Size = New System.Drawing.Size(294, 23)
        Me.rbprogram.TabIndex = 1
        Me.rbprogram.TabStop = True
        Me.rbprogram.Text = "Change in Program without fee change"
        Me.rbprogram.UseVisualStyleBackColor = True
        '
        'rbcentre
        '
        Me.rbcentre.AutoSize = True
        Me.rbcentre.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbcentre.ForeColor = System.Drawing.Color.DarkGreen
        Me.rbcentre.Location = New System.Drawing.Point(73, 5)
        Me.rbcentre.Name = "rbcentre"
        Me.rbcentre.Size = New System.Drawing.Size(208, 23)
        Me.rbcentre.TabIndex = 0
        Me.rbcentre.TabStop = True
        Me.rbcentre.Text = "Transfer to another centre"
        Me.rbcentre.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(584, 12)
        Me.Panel2.TabIndex = 14
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabel2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LinkLabel2.Location = New System.Drawing.Point(16, 193)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(552, 57)
        Me.LinkLabel2.TabIndex = 18
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Procedure to transfer / upgrade"
        '
        'transfer2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "transfer2"
        Me.Panel5.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents rbfee As System.Windows.Forms.RadioButton
    Friend WithEvents rbbatch As System.Windows.Forms.RadioButton
    Friend WithEvents rbfee1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbprogram As System.Windows.Forms.RadioButton
    Friend WithEvents rbcentre As System.Windows.Forms.RadioButton
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
