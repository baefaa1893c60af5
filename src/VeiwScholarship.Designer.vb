<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VeiwScholarship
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VeiwScholarship))
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.Panel2 = New System.Windows.Forms.Panel()
    Me.Panel3 = New System.Windows.Forms.Panel()
    Me.Panel4 = New System.Windows.Forms.Panel()
    Me.Panel5 = New System.Windows.Forms.Panel()
    Me.btnView = New System.Windows.Forms.Button()
    Me.optValid = New System.Windows.Forms.RadioButton()
    Me.optExpired = New System.Windows.Forms.RadioButton()
    Me.dgresult = New System.Windows.Forms.DataGridView()
    Me.Panel6 = New System.Windows.Forms.Panel()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.lblCnt = New System.Windows.Forms.Label()
    Me.Panel1.SuspendLayout()
    Me.Panel5.SuspendLayout()
    CType(Me.dgresult, System.ComponentModel.ISupportInitialize).BeginInit()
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
    Me.Panel1.Size = New System.Drawing.Size(1299, 21)
    Me.Panel1.TabIndex = 9
    '
    'Button1
    '
    Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
    Me.Button1.Location = New System.Drawing.Point(1275, 0)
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
    Me.Panel2.Location = New System.Drawing.Point(0, 553)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(1299, 20)
    Me.Panel2.TabIndex = 10
    '
    'Panel3
    '
    Me.Panel3.BackColor = System.Drawing.Color.Transparent
    Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
    Me.Panel3.Location = New System.Drawing.Point(0, 21)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(22, 532)
    Me.Panel3.TabIndex = 11
    '
    'Panel4
    '
    Me.Panel4.BackColor = System.Drawing.Color.Transparent
    Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
    Me.Panel4.Location = New System.Drawing.Point(1289, 21)
    Me.Panel4.Name = "Panel4"
    Me.Panel4.Size = New System.Drawing.Size(10, 532)
    Me.Panel4.TabIndex = 12
    '
    'Panel5
    '
    Me.Panel5.BackColor = System.Drawing.Color.Transparent
    Me.Panel5.Controls.Add(Me.lblCnt)
    Me.Panel5.Controls.Add(Me.btnView)
    Me.Panel5.Controls.Add(Me.optValid)
    Me.Panel5.Controls.Add(Me.optExpired)
    Me.Panel5.Controls.Add(Me.dgresult)
    Me.Panel5.Controls.Add(Me.Panel6)
    Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel5.Location = New System.Drawing.Point(22, 21)
    Me.Panel5.Name = "Panel5"
    Me.Panel5.Size = New System.Drawing.Size(1267, 532)
    Me.Panel5.TabIndex = 13
    '
    'btnView
    '
    Me.btnView.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnView.ForeColor = System.Drawing.Color.White
    Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
    Me.btnView.ImageAlign = System.Drawing.ContentAlignment.BottomRight
    Me.btnView.Location = New System.Drawing.Point(704, 486)
    Me.btnView.Name = "btnView"
    Me.btnView.Size = New System.Drawing.Size(102, 34)
    Me.btnView.TabIndex = 81
    Me.btnView.Text = "View"
    Me.btnView.UseVisualStyleBackColor = True
    '
    'optValid
    '
    Me.optValid.AutoSize = True
    Me.optValid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.optValid.ForeColor = System.Drawing.Color.Green
    Me.optValid.Location = New System.Drawing.Point(531, 494)
    Me.optValid.Name = "optValid"
    Me.optValid.Size = New System.Drawing.Size(148, 20)
    Me.optValid.TabIndex = 3
    Me.optValid.TabStop = True
    Me.optValid.Text = "Valid Scholarship"
    Me.optValid.UseVisualStyleBackColor = True
    '
    'optExpired
    '
    Me.optExpired.AutoSize = True
    Me.optExpired.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.optExpired.ForeColor = System.Drawing.Color.Green
    Me.optExpired.Location = New System.Drawing.Point(346, 494)
    Me.optExpired.Name = "optExpired"
    Me.optExpired.Size = New System.Drawing.Size(165, 20)
    Me.optExpired.TabIndex = 2
    Me.optExpired.TabStop = True
    Me.optExpired.Text = "Expired Scholarship"
    Me.optExpired.UseVisualStyleBackColor = True
    '
    'dgresult
    '
    Me.dgresult.AllowUserToAddRows = False
    Me.dgresult.AllowUserToDeleteRows = False
    DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    DataGridViewCellStyle4.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
    Me.dgresult.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
    Me.dgresult.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
    Me.dgresult.BackgroundColor = System.Drawing.Color.White
    Me.dgresult.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
    DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle5.BackColor = System.Drawing.Color.Cornsilk
    DataGridViewCellStyle5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgresult.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
    Me.dgresult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgresult.Dock = System.Windows.Forms.DockStyle.Top
    Me.dgresult.Location = New System.Drawing.Point(0, 22)
    Me.dgresult.Name = "dgresult"
    Me.dgresult.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
    Me.dgresult.RowHeadersVisible = False
    DataGridViewCellStyle6.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.dgresult.RowsDefaultCellStyle = DataGridViewCellStyle6
    Me.dgresult.Size = New System.Drawing.Size(1267, 450)
    Me.dgresult.TabIndex = 1
    '
    'Panel6
    '
    Me.Panel6.Controls.Add(Me.Label1)
    Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel6.Location = New System.Drawing.Point(0, 0)
    Me.Panel6.Name = "Panel6"
    Me.Panel6.Size = New System.Drawing.Size(1267, 22)
    Me.Panel6.TabIndex = 0
    '
    'Label1
    '
    Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.Maroon
    Me.Label1.Location = New System.Drawing.Point(0, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(1267, 22)
    Me.Label1.TabIndex = 9
    Me.Label1.Text = "View Scholarship"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblCnt
    '
    Me.lblCnt.AutoSize = True
    Me.lblCnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCnt.ForeColor = System.Drawing.Color.Maroon
    Me.lblCnt.Location = New System.Drawing.Point(830, 496)
    Me.lblCnt.Name = "lblCnt"
    Me.lblCnt.Size = New System.Drawing.Size(0, 16)
    Me.lblCnt.TabIndex = 82
    '
    'VeiwScholarship
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(1299, 573)
    Me.ControlBox = False
    Me.Controls.Add(Me.Panel5)
    Me.Controls.Add(Me.Panel4)
    Me.Controls.Add(Me.Panel3)
    Me.Controls.Add(Me.Panel2)
    Me.Controls.Add(Me.Panel1)
    Me.Name = "VeiwScholarship"
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    Me.Panel1.ResumeLayout(False)
    Me.Panel5.ResumeLayout(False)
    Me.Panel5.PerformLayout()
    CType(Me.dgresult, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel6.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgresult As System.Windows.Forms.DataGridView
    Friend WithEvents optValid As System.Windows.Forms.RadioButton
    Friend WithEvents optExpired As System.Windows.Forms.RadioButton
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents lblCnt As System.Windows.Forms.Label
End Class
