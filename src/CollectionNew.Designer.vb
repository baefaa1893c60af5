<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CollectionNew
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnApplyMoreSchol = New System.Windows.Forms.Button()
        Me.lblMegaNote = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lstat2 = New System.Windows.Forms.Label()
        Me.lstat1 = New System.Windows.Forms.Label()
        Me.dgschol = New System.Windows.Forms.DataGridView()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.dgschol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(584, 27)
        Me.Panel4.TabIndex = 7
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Location = New System.Drawing.Point(560, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 27)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 235)
        Me.Panel1.TabIndex = 8
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(16, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(568, 12)
        Me.Panel2.TabIndex = 9
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 27)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 223)
        Me.Panel3.TabIndex = 10
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.dgschol)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 27)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(552, 223)
        Me.Panel5.TabIndex = 11
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.btnApplyMoreSchol)
        Me.Panel7.Controls.Add(Me.lblMegaNote)
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 187)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(552, 29)
        Me.Panel7.TabIndex = 63
        '
        'btnApplyMoreSchol
        '
        Me.btnApplyMoreSchol.BackColor = System.Drawing.Color.White
        Me.btnApplyMoreSchol.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnApplyMoreSchol.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyMoreSchol.ForeColor = System.Drawing.Color.Black
        Me.btnApplyMoreSchol.Location = New System.Drawing.Point(147, 0)
        Me.btnApplyMoreSchol.Name = "btnApplyMoreSchol"
        Me.btnApplyMoreSchol.Size = New System.Drawing.Size(100, 29)
        Me.btnApplyMoreSchol.TabIndex = 80
        Me.btnApplyMoreSchol.Text = "Apply more schol"
        Me.btnApplyMoreSchol.UseVisualStyleBackColor = False
        Me.btnApplyMoreSchol.Visible = False
        '
        'lblMegaNote
        '
        Me.lblMegaNote.BackColor = System.Drawing.Color.Transparent
        Me.lblMegaNote.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblMegaNote.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMegaNote.ForeColor = System.Drawing.Color.Red
        Me.lblMegaNote.Location = New System.Drawing.Point(261, 0)
        Me.lblMegaNote.Name = "lblMegaNote"
        Me.lblMegaNote.Size = New System.Drawing.Size(291, 29)
        Me.lblMegaNote.TabIndex = 79
        Me.lblMegaNote.Text = "The scholarship is based on the test results uploaded by the result team."
        Me.lblMegaNote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(0, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(147, 29)
        Me.Button2.TabIndex = 78
        Me.Button2.Text = "Collect Above Instruments"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.lstat2)
        Me.Panel6.Controls.Add(Me.lstat1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 164)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(552, 23)
        Me.Panel6.TabIndex = 62
        '
        'lstat2
        '
        Me.lstat2.BackColor = System.Drawing.Color.Transparent
        Me.lstat2.Dock = System.Windows.Forms.DockStyle.Left
        Me.lstat2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstat2.ForeColor = System.Drawing.Color.Black
        Me.lstat2.Location = New System.Drawing.Point(117, 0)
        Me.lstat2.Name = "lstat2"
        Me.lstat2.Size = New System.Drawing.Size(165, 23)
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
        Me.lstat1.Location = New System.Drawing.Point(0, 0)
        Me.lstat1.Name = "lstat1"
        Me.lstat1.Size = New System.Drawing.Size(117, 23)
        Me.lstat1.TabIndex = 70
        Me.lstat1.Text = "Total rows"
        Me.lstat1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.dgschol.Size = New System.Drawing.Size(552, 164)
        Me.dgschol.TabIndex = 61
        '
        'CollectionNew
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
        Me.Name = "CollectionNew"
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.dgschol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents dgschol As System.Windows.Forms.DataGridView
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lstat1 As System.Windows.Forms.Label
    Friend WithEvents lstat2 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents lblMegaNote As System.Windows.Forms.Label
    Friend WithEvents btnApplyMoreSchol As System.Windows.Forms.Button
End Class
