<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class showsched2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(showsched2))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.binsert = New System.Windows.Forms.Button()
        Me.c13 = New System.Windows.Forms.CheckBox()
        Me.c12 = New System.Windows.Forms.CheckBox()
        Me.c11 = New System.Windows.Forms.CheckBox()
        Me.c3 = New System.Windows.Forms.CheckBox()
        Me.c2 = New System.Windows.Forms.CheckBox()
        Me.c1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.binsert)
        Me.GroupBox1.Controls.Add(Me.c13)
        Me.GroupBox1.Controls.Add(Me.c12)
        Me.GroupBox1.Controls.Add(Me.c11)
        Me.GroupBox1.Controls.Add(Me.c3)
        Me.GroupBox1.Controls.Add(Me.c2)
        Me.GroupBox1.Controls.Add(Me.c1)
        Me.GroupBox1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 245)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Action to be taken"
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Red
        Me.Label26.Location = New System.Drawing.Point(16, 152)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(538, 81)
        Me.Label26.TabIndex = 191
        Me.Label26.Text = "Note: " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1. If all check boxes are selected column 2 will be executed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. In the output shown below 1 represents STOP and check box represents open / a" & _
            "vailable" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'binsert
        '
        Me.binsert.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.binsert.ForeColor = System.Drawing.Color.White
        Me.binsert.Image = CType(resources.GetObject("binsert.Image"), System.Drawing.Image)
        Me.binsert.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.binsert.Location = New System.Drawing.Point(221, 122)
        Me.binsert.Name = "binsert"
        Me.binsert.Size = New System.Drawing.Size(71, 27)
        Me.binsert.TabIndex = 158
        Me.binsert.Text = "Proceed"
        Me.binsert.UseVisualStyleBackColor = True
        '
        'c13
        '
        Me.c13.AutoSize = True
        Me.c13.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c13.Location = New System.Drawing.Point(191, 79)
        Me.c13.Name = "c13"
        Me.c13.Size = New System.Drawing.Size(101, 22)
        Me.c13.TabIndex = 5
        Me.c13.Text = "Add Sample"
        Me.c13.UseVisualStyleBackColor = True
        '
        'c12
        '
        Me.c12.AutoSize = True
        Me.c12.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c12.Location = New System.Drawing.Point(191, 54)
        Me.c12.Name = "c12"
        Me.c12.Size = New System.Drawing.Size(126, 22)
        Me.c12.TabIndex = 4
        Me.c12.Text = "Open Sovereign"
        Me.c12.UseVisualStyleBackColor = True
        '
        'c11
        '
        Me.c11.AutoSize = True
        Me.c11.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c11.Location = New System.Drawing.Point(191, 30)
        Me.c11.Name = "c11"
        Me.c11.Size = New System.Drawing.Size(106, 22)
        Me.c11.TabIndex = 3
        Me.c11.Text = "Open Online"
        Me.c11.UseVisualStyleBackColor = True
        '
        'c3
        '
        Me.c3.AutoSize = True
        Me.c3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c3.Location = New System.Drawing.Point(45, 79)
        Me.c3.Name = "c3"
        Me.c3.Size = New System.Drawing.Size(94, 22)
        Me.c3.TabIndex = 2
        Me.c3.Text = "No Sample"
        Me.c3.UseVisualStyleBackColor = True
        '
        'c2
        '
        Me.c2.AutoSize = True
        Me.c2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c2.Location = New System.Drawing.Point(45, 54)
        Me.c2.Name = "c2"
        Me.c2.Size = New System.Drawing.Size(120, 22)
        Me.c2.TabIndex = 1
        Me.c2.Text = "Stop Sovereign"
        Me.c2.UseVisualStyleBackColor = True
        '
        'c1
        '
        Me.c1.AutoSize = True
        Me.c1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1.Location = New System.Drawing.Point(45, 30)
        Me.c1.Name = "c1"
        Me.c1.Size = New System.Drawing.Size(100, 22)
        Me.c1.TabIndex = 0
        Me.c1.Text = "Stop Online"
        Me.c1.UseVisualStyleBackColor = True
        '
        'showsched2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "showsched2"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents c2 As System.Windows.Forms.CheckBox
    Friend WithEvents c1 As System.Windows.Forms.CheckBox
    Friend WithEvents c13 As System.Windows.Forms.CheckBox
    Friend WithEvents c12 As System.Windows.Forms.CheckBox
    Friend WithEvents c11 As System.Windows.Forms.CheckBox
    Friend WithEvents c3 As System.Windows.Forms.CheckBox
    Friend WithEvents binsert As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
End Class
