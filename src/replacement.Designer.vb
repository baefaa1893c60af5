<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class replacement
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lname = New System.Windows.Forms.Label()
        Me.lstat2 = New System.Windows.Forms.Label()
        Me.lstat1 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lfname = New System.Windows.Forms.Label()
        Me.leno = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.dgschol = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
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
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 250)
        Me.Panel3.TabIndex = 9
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
        Me.Panel5.Controls.Add(Me.lname)
        Me.Panel5.Controls.Add(Me.lstat2)
        Me.Panel5.Controls.Add(Me.lstat1)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.dgschol)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(552, 235)
        Me.Panel5.TabIndex = 11
        '
        'lname
        '
        Me.lname.BackColor = System.Drawing.Color.Transparent
        Me.lname.Dock = System.Windows.Forms.DockStyle.Left
        Me.lname.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lname.ForeColor = System.Drawing.Color.Black
        Me.lname.Location = New System.Drawing.Point(282, 183)
        Me.lname.Name = "lname"
        Me.lname.Size = New System.Drawing.Size(264, 24)
        Me.lname.TabIndex = 72
        Me.lname.Text = "Name"
        Me.lname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstat2
        '
        Me.lstat2.BackColor = System.Drawing.Color.Transparent
        Me.lstat2.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstat2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstat2.ForeColor = System.Drawing.Color.Black
        Me.lstat2.Location = New System.Drawing.Point(117, 183)
        Me.lstat2.Name = "lstat2"
        Me.lstat2.Size = New System.Drawing.Size(165, 24)
        Me.lstat2.TabIndex = 71
        Me.lstat2.Text = "Total amount"
        Me.lstat2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstat1
        '
        Me.lstat1.BackColor = System.Drawing.Color.Transparent
        Me.lstat1.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstat1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstat1.ForeColor = System.Drawing.Color.Black
        Me.lstat1.Location = New System.Drawing.Point(0, 183)
        Me.lstat1.Name = "lstat1"
        Me.lstat1.Size = New System.Drawing.Size(117, 24)
        Me.lstat1.TabIndex = 70
        Me.lstat1.Text = "Total rows"
        Me.lstat1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Button1)
        Me.Panel6.Controls.Add(Me.lfname)
        Me.Panel6.Controls.Add(Me.leno)
        Me.Panel6.Controls.Add(Me.Button5)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 207)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(552, 28)
        Me.Panel6.TabIndex = 62
        '
        'lfname
        '
        Me.lfname.BackColor = System.Drawing.Color.Transparent
        Me.lfname.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lfname.ForeColor = System.Drawing.Color.Black
        Me.lfname.Location = New System.Drawing.Point(322, 0)
        Me.lfname.Name = "lfname"
        Me.lfname.Size = New System.Drawing.Size(224, 28)
        Me.lfname.TabIndex = 74
        Me.lfname.Text = "Father Name"
        Me.lfname.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'leno
        '
        Me.leno.BackColor = System.Drawing.Color.Transparent
        Me.leno.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.leno.ForeColor = System.Drawing.Color.Black
        Me.leno.Location = New System.Drawing.Point(165, -1)
        Me.leno.Name = "leno"
        Me.leno.Size = New System.Drawing.Size(137, 28)
        Me.leno.TabIndex = 73
        Me.leno.Text = "Eno"
        Me.leno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button5.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(0, 0)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(69, 28)
        Me.Button5.TabIndex = 67
        Me.Button5.Text = "Replace"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'dgschol
        '
        Me.dgschol.AllowUserToAddRows = False
        Me.dgschol.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.dgschol.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgschol.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgschol.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgschol.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgschol.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgschol.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgschol.Location = New System.Drawing.Point(0, 0)
        Me.dgschol.Name = "dgschol"
        Me.dgschol.RowHeadersVisible = False
        Me.dgschol.Size = New System.Drawing.Size(552, 183)
        Me.dgschol.TabIndex = 61
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(69, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 28)
        Me.Button1.TabIndex = 73
        Me.Button1.Text = "Add excess"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'replacement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "replacement"
        Me.Text = "replacement"
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.dgschol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents dgschol As System.Windows.Forms.DataGridView
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lstat1 As System.Windows.Forms.Label
    Friend WithEvents lstat2 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents lname As System.Windows.Forms.Label
    Friend WithEvents lfname As System.Windows.Forms.Label
    Friend WithEvents leno As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
