<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Export_RPI_MasterData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Export_RPI_MasterData))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.PlsWaitListBox = New System.Windows.Forms.ListBox
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtR9 = New System.Windows.Forms.TextBox
        Me.txtR8 = New System.Windows.Forms.TextBox
        Me.txtR7 = New System.Windows.Forms.TextBox
        Me.txtR6 = New System.Windows.Forms.TextBox
        Me.txtR5 = New System.Windows.Forms.TextBox
        Me.txtR4 = New System.Windows.Forms.TextBox
        Me.txtR3 = New System.Windows.Forms.TextBox
        Me.txtR2 = New System.Windows.Forms.TextBox
        Me.txtR1 = New System.Windows.Forms.TextBox
        Me.B_proceed = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblNote = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(950, 21)
        Me.Panel1.TabIndex = 11
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Location = New System.Drawing.Point(926, 0)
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
        Me.Panel2.Location = New System.Drawing.Point(0, 242)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(950, 20)
        Me.Panel2.TabIndex = 12
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(0, 21)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(22, 221)
        Me.Panel3.TabIndex = 13
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(926, 21)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(24, 221)
        Me.Panel4.TabIndex = 14
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.PlsWaitListBox)
        Me.Panel5.Controls.Add(Me.Panel11)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(22, 21)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(904, 221)
        Me.Panel5.TabIndex = 15
        '
        'PlsWaitListBox
        '
        Me.PlsWaitListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlsWaitListBox.ForeColor = System.Drawing.Color.Teal
        Me.PlsWaitListBox.FormattingEnabled = True
        Me.PlsWaitListBox.ItemHeight = 16
        Me.PlsWaitListBox.Location = New System.Drawing.Point(24, 140)
        Me.PlsWaitListBox.Name = "PlsWaitListBox"
        Me.PlsWaitListBox.Size = New System.Drawing.Size(827, 36)
        Me.PlsWaitListBox.TabIndex = 93
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.lblNote)
        Me.Panel11.Controls.Add(Me.Label2)
        Me.Panel11.Controls.Add(Me.txtR9)
        Me.Panel11.Controls.Add(Me.txtR8)
        Me.Panel11.Controls.Add(Me.txtR7)
        Me.Panel11.Controls.Add(Me.txtR6)
        Me.Panel11.Controls.Add(Me.txtR5)
        Me.Panel11.Controls.Add(Me.txtR4)
        Me.Panel11.Controls.Add(Me.txtR3)
        Me.Panel11.Controls.Add(Me.txtR2)
        Me.Panel11.Controls.Add(Me.txtR1)
        Me.Panel11.Controls.Add(Me.B_proceed)
        Me.Panel11.Location = New System.Drawing.Point(24, 42)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(827, 92)
        Me.Panel11.TabIndex = 89
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(367, 15)
        Me.Label2.TabIndex = 90
        Me.Label2.Text = "Enter 9 digits of enrollment no (First 6 digits mandatory)"
        '
        'txtR9
        '
        Me.txtR9.Location = New System.Drawing.Point(667, 32)
        Me.txtR9.MaxLength = 1
        Me.txtR9.Name = "txtR9"
        Me.txtR9.Size = New System.Drawing.Size(22, 20)
        Me.txtR9.TabIndex = 89
        '
        'txtR8
        '
        Me.txtR8.Location = New System.Drawing.Point(639, 32)
        Me.txtR8.MaxLength = 1
        Me.txtR8.Name = "txtR8"
        Me.txtR8.Size = New System.Drawing.Size(22, 20)
        Me.txtR8.TabIndex = 88
        '
        'txtR7
        '
        Me.txtR7.Location = New System.Drawing.Point(611, 32)
        Me.txtR7.MaxLength = 1
        Me.txtR7.Name = "txtR7"
        Me.txtR7.Size = New System.Drawing.Size(22, 20)
        Me.txtR7.TabIndex = 87
        '
        'txtR6
        '
        Me.txtR6.Location = New System.Drawing.Point(583, 32)
        Me.txtR6.MaxLength = 1
        Me.txtR6.Name = "txtR6"
        Me.txtR6.Size = New System.Drawing.Size(22, 20)
        Me.txtR6.TabIndex = 86
        '
        'txtR5
        '
        Me.txtR5.Location = New System.Drawing.Point(555, 32)
        Me.txtR5.MaxLength = 1
        Me.txtR5.Name = "txtR5"
        Me.txtR5.Size = New System.Drawing.Size(22, 20)
        Me.txtR5.TabIndex = 85
        '
        'txtR4
        '
        Me.txtR4.Location = New System.Drawing.Point(527, 32)
        Me.txtR4.MaxLength = 1
        Me.txtR4.Name = "txtR4"
        Me.txtR4.Size = New System.Drawing.Size(22, 20)
        Me.txtR4.TabIndex = 84
        '
        'txtR3
        '
        Me.txtR3.Location = New System.Drawing.Point(499, 32)
        Me.txtR3.MaxLength = 1
        Me.txtR3.Name = "txtR3"
        Me.txtR3.Size = New System.Drawing.Size(22, 20)
        Me.txtR3.TabIndex = 83
        '
        'txtR2
        '
        Me.txtR2.Location = New System.Drawing.Point(471, 32)
        Me.txtR2.MaxLength = 1
        Me.txtR2.Name = "txtR2"
        Me.txtR2.Size = New System.Drawing.Size(22, 20)
        Me.txtR2.TabIndex = 82
        '
        'txtR1
        '
        Me.txtR1.Location = New System.Drawing.Point(443, 32)
        Me.txtR1.MaxLength = 1
        Me.txtR1.Name = "txtR1"
        Me.txtR1.Size = New System.Drawing.Size(22, 20)
        Me.txtR1.TabIndex = 81
        '
        'B_proceed
        '
        Me.B_proceed.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_proceed.ForeColor = System.Drawing.Color.White
        Me.B_proceed.Image = CType(resources.GetObject("B_proceed.Image"), System.Drawing.Image)
        Me.B_proceed.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.B_proceed.Location = New System.Drawing.Point(705, 23)
        Me.B_proceed.Name = "B_proceed"
        Me.B_proceed.Size = New System.Drawing.Size(93, 34)
        Me.B_proceed.TabIndex = 80
        Me.B_proceed.Text = "Download"
        Me.B_proceed.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(904, 30)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Export RPI_MasterData"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.ForeColor = System.Drawing.Color.Red
        Me.lblNote.Location = New System.Drawing.Point(230, 64)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(337, 16)
        Me.lblNote.TabIndex = 91
        Me.lblNote.Text = "Exports only RPI Master data of your controlling centres."
        '
        'Export_RPI_MasterData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(950, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Export_RPI_MasterData"
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents B_proceed As System.Windows.Forms.Button
    Private WithEvents PlsWaitListBox As System.Windows.Forms.ListBox
    Friend WithEvents txtR9 As System.Windows.Forms.TextBox
    Friend WithEvents txtR8 As System.Windows.Forms.TextBox
    Friend WithEvents txtR7 As System.Windows.Forms.TextBox
    Friend WithEvents txtR6 As System.Windows.Forms.TextBox
    Friend WithEvents txtR5 As System.Windows.Forms.TextBox
    Friend WithEvents txtR4 As System.Windows.Forms.TextBox
    Friend WithEvents txtR3 As System.Windows.Forms.TextBox
    Friend WithEvents txtR2 As System.Windows.Forms.TextBox
    Friend WithEvents txtR1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
End Class
