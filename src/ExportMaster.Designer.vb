<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportMaster))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.PlsWaitListBox = New System.Windows.Forms.ListBox
        Me.optProgram = New System.Windows.Forms.RadioButton
        Me.optStudyCentre = New System.Windows.Forms.RadioButton
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.B_proceed = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.optTestCentre = New System.Windows.Forms.RadioButton
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 262)
        Me.Panel1.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(16, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(568, 12)
        Me.Panel2.TabIndex = 8
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 250)
        Me.Panel3.TabIndex = 9
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(16, 21)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(16, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(552, 15)
        Me.Panel4.TabIndex = 10
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.PlsWaitListBox)
        Me.Panel5.Controls.Add(Me.Panel11)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(552, 235)
        Me.Panel5.TabIndex = 11
        '
        'PlsWaitListBox
        '
        Me.PlsWaitListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlsWaitListBox.ForeColor = System.Drawing.Color.Teal
        Me.PlsWaitListBox.FormattingEnabled = True
        Me.PlsWaitListBox.ItemHeight = 16
        Me.PlsWaitListBox.Location = New System.Drawing.Point(20, 169)
        Me.PlsWaitListBox.Name = "PlsWaitListBox"
        Me.PlsWaitListBox.Size = New System.Drawing.Size(501, 52)
        Me.PlsWaitListBox.TabIndex = 82
        '
        'optProgram
        '
        Me.optProgram.AutoSize = True
        Me.optProgram.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optProgram.ForeColor = System.Drawing.Color.ForestGreen
        Me.optProgram.Location = New System.Drawing.Point(54, 15)
        Me.optProgram.Name = "optProgram"
        Me.optProgram.Size = New System.Drawing.Size(86, 23)
        Me.optProgram.TabIndex = 88
        Me.optProgram.TabStop = True
        Me.optProgram.Text = "Program"
        Me.optProgram.UseVisualStyleBackColor = True
        '
        'optStudyCentre
        '
        Me.optStudyCentre.AutoSize = True
        Me.optStudyCentre.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStudyCentre.ForeColor = System.Drawing.Color.ForestGreen
        Me.optStudyCentre.Location = New System.Drawing.Point(360, 15)
        Me.optStudyCentre.Name = "optStudyCentre"
        Me.optStudyCentre.Size = New System.Drawing.Size(122, 23)
        Me.optStudyCentre.TabIndex = 87
        Me.optStudyCentre.TabStop = True
        Me.optStudyCentre.Text = "Study Centres"
        Me.optStudyCentre.UseVisualStyleBackColor = True
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.optTestCentre)
        Me.Panel11.Controls.Add(Me.B_proceed)
        Me.Panel11.Controls.Add(Me.optStudyCentre)
        Me.Panel11.Controls.Add(Me.optProgram)
        Me.Panel11.Location = New System.Drawing.Point(21, 34)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(500, 116)
        Me.Panel11.TabIndex = 85
        '
        'B_proceed
        '
        Me.B_proceed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_proceed.ForeColor = System.Drawing.Color.White
        Me.B_proceed.Image = CType(resources.GetObject("B_proceed.Image"), System.Drawing.Image)
        Me.B_proceed.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.B_proceed.Location = New System.Drawing.Point(194, 67)
        Me.B_proceed.Name = "B_proceed"
        Me.B_proceed.Size = New System.Drawing.Size(93, 34)
        Me.B_proceed.TabIndex = 80
        Me.B_proceed.Text = "Download"
        Me.B_proceed.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(552, 28)
        Me.Panel6.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(552, 28)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Corporate Master Export"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optTestCentre
        '
        Me.optTestCentre.AutoSize = True
        Me.optTestCentre.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTestCentre.ForeColor = System.Drawing.Color.ForestGreen
        Me.optTestCentre.Location = New System.Drawing.Point(193, 15)
        Me.optTestCentre.Name = "optTestCentre"
        Me.optTestCentre.Size = New System.Drawing.Size(109, 23)
        Me.optTestCentre.TabIndex = 89
        Me.optTestCentre.TabStop = True
        Me.optTestCentre.Text = "Test Centres"
        Me.optTestCentre.UseVisualStyleBackColor = True
        '
        'ExportMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ExportMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents B_proceed As System.Windows.Forms.Button
    Friend WithEvents optProgram As System.Windows.Forms.RadioButton
    Friend WithEvents optStudyCentre As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Private WithEvents PlsWaitListBox As System.Windows.Forms.ListBox
    Friend WithEvents optTestCentre As System.Windows.Forms.RadioButton
End Class
