<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class escreen2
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
        Me.lblMS = New System.Windows.Forms.Label()
        Me.lblMailingState = New System.Windows.Forms.Label()
        Me.ltabs = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.loffer = New System.Windows.Forms.Label()
        Me.ladmin = New System.Windows.Forms.Label()
        Me.lfeeplan = New System.Windows.Forms.Label()
        Me.lschedule = New System.Windows.Forms.Label()
        Me.lonline = New System.Windows.Forms.Label()
        Me.lselection = New System.Windows.Forms.Label()
        Me.lcontact = New System.Windows.Forms.Label()
        Me.lfname = New System.Windows.Forms.Label()
        Me.lsname = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dgschol = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel5.SuspendLayout()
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
        Me.Panel1.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(16, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(568, 12)
        Me.Panel2.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 250)
        Me.Panel3.TabIndex = 5
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(16, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(552, 10)
        Me.Panel4.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.lblMS)
        Me.Panel5.Controls.Add(Me.lblMailingState)
        Me.Panel5.Controls.Add(Me.ltabs)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.loffer)
        Me.Panel5.Controls.Add(Me.ladmin)
        Me.Panel5.Controls.Add(Me.lfeeplan)
        Me.Panel5.Controls.Add(Me.lschedule)
        Me.Panel5.Controls.Add(Me.lonline)
        Me.Panel5.Controls.Add(Me.lselection)
        Me.Panel5.Controls.Add(Me.lcontact)
        Me.Panel5.Controls.Add(Me.lfname)
        Me.Panel5.Controls.Add(Me.lsname)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.dgschol)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(552, 240)
        Me.Panel5.TabIndex = 7
        '
        'lblMS
        '
        Me.lblMS.BackColor = System.Drawing.Color.Transparent
        Me.lblMS.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMS.ForeColor = System.Drawing.Color.Red
        Me.lblMS.Location = New System.Drawing.Point(151, 129)
        Me.lblMS.Name = "lblMS"
        Me.lblMS.Size = New System.Drawing.Size(243, 16)
        Me.lblMS.TabIndex = 94
        Me.lblMS.Text = "..."
        Me.lblMS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMailingState
        '
        Me.lblMailingState.BackColor = System.Drawing.Color.Transparent
        Me.lblMailingState.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailingState.ForeColor = System.Drawing.Color.Black
        Me.lblMailingState.Location = New System.Drawing.Point(67, 130)
        Me.lblMailingState.Name = "lblMailingState"
        Me.lblMailingState.Size = New System.Drawing.Size(78, 15)
        Me.lblMailingState.TabIndex = 93
        Me.lblMailingState.Text = "Mailing State"
        Me.lblMailingState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ltabs
        '
        Me.ltabs.BackColor = System.Drawing.Color.Transparent
        Me.ltabs.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ltabs.ForeColor = System.Drawing.Color.Red
        Me.ltabs.Location = New System.Drawing.Point(151, 116)
        Me.ltabs.Name = "ltabs"
        Me.ltabs.Size = New System.Drawing.Size(243, 16)
        Me.ltabs.TabIndex = 92
        Me.ltabs.Text = "..."
        Me.ltabs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(81, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 15)
        Me.Label9.TabIndex = 91
        Me.Label9.Text = "TAB status"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'loffer
        '
        Me.loffer.BackColor = System.Drawing.Color.Transparent
        Me.loffer.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.loffer.ForeColor = System.Drawing.Color.Red
        Me.loffer.Location = New System.Drawing.Point(151, 97)
        Me.loffer.Name = "loffer"
        Me.loffer.Size = New System.Drawing.Size(208, 23)
        Me.loffer.TabIndex = 90
        Me.loffer.Text = "..."
        Me.loffer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ladmin
        '
        Me.ladmin.BackColor = System.Drawing.Color.Transparent
        Me.ladmin.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ladmin.ForeColor = System.Drawing.Color.Red
        Me.ladmin.Location = New System.Drawing.Point(244, 97)
        Me.ladmin.Name = "ladmin"
        Me.ladmin.Size = New System.Drawing.Size(304, 23)
        Me.ladmin.TabIndex = 89
        Me.ladmin.Text = "..."
        Me.ladmin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lfeeplan
        '
        Me.lfeeplan.BackColor = System.Drawing.Color.Transparent
        Me.lfeeplan.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lfeeplan.ForeColor = System.Drawing.Color.Red
        Me.lfeeplan.Location = New System.Drawing.Point(306, 60)
        Me.lfeeplan.Name = "lfeeplan"
        Me.lfeeplan.Size = New System.Drawing.Size(243, 23)
        Me.lfeeplan.TabIndex = 88
        Me.lfeeplan.Text = "..."
        Me.lfeeplan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lschedule
        '
        Me.lschedule.BackColor = System.Drawing.Color.Transparent
        Me.lschedule.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lschedule.ForeColor = System.Drawing.Color.Red
        Me.lschedule.Location = New System.Drawing.Point(365, 21)
        Me.lschedule.Name = "lschedule"
        Me.lschedule.Size = New System.Drawing.Size(184, 23)
        Me.lschedule.TabIndex = 87
        Me.lschedule.Text = "..."
        Me.lschedule.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lonline
        '
        Me.lonline.BackColor = System.Drawing.Color.Transparent
        Me.lonline.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lonline.ForeColor = System.Drawing.Color.Red
        Me.lonline.Location = New System.Drawing.Point(151, 83)
        Me.lonline.Name = "lonline"
        Me.lonline.Size = New System.Drawing.Size(208, 19)
        Me.lonline.TabIndex = 86
        Me.lonline.Text = "..."
        Me.lonline.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lselection
        '
        Me.lselection.BackColor = System.Drawing.Color.Transparent
        Me.lselection.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lselection.ForeColor = System.Drawing.Color.Red
        Me.lselection.Location = New System.Drawing.Point(151, 60)
        Me.lselection.Name = "lselection"
        Me.lselection.Size = New System.Drawing.Size(138, 23)
        Me.lselection.TabIndex = 85
        Me.lselection.Text = "..."
        Me.lselection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lcontact
        '
        Me.lcontact.BackColor = System.Drawing.Color.Transparent
        Me.lcontact.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lcontact.ForeColor = System.Drawing.Color.Red
        Me.lcontact.Location = New System.Drawing.Point(151, 44)
        Me.lcontact.Name = "lcontact"
        Me.lcontact.Size = New System.Drawing.Size(269, 20)
        Me.lcontact.TabIndex = 84
        Me.lcontact.Text = "..."
        Me.lcontact.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lfname
        '
        Me.lfname.BackColor = System.Drawing.Color.Transparent
        Me.lfname.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lfname.ForeColor = System.Drawing.Color.Red
        Me.lfname.Location = New System.Drawing.Point(151, 21)
        Me.lfname.Name = "lfname"
        Me.lfname.Size = New System.Drawing.Size(208, 20)
        Me.lfname.TabIndex = 83
        Me.lfname.Text = "..."
        Me.lfname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lsname
        '
        Me.lsname.BackColor = System.Drawing.Color.Transparent
        Me.lsname.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lsname.ForeColor = System.Drawing.Color.Red
        Me.lsname.Location = New System.Drawing.Point(151, 3)
        Me.lsname.Name = "lsname"
        Me.lsname.Size = New System.Drawing.Size(208, 18)
        Me.lsname.TabIndex = 82
        Me.lsname.Text = "..."
        Me.lsname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(365, 82)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 16)
        Me.Label8.TabIndex = 81
        Me.Label8.Text = "Commencements"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(404, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 18)
        Me.Label7.TabIndex = 80
        Me.Label7.Text = "Feeplan"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(404, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 23)
        Me.Label6.TabIndex = 79
        Me.Label6.Text = "eschedule"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.dgschol.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dgschol.Location = New System.Drawing.Point(0, 148)
        Me.dgschol.Name = "dgschol"
        Me.dgschol.RowHeadersVisible = False
        Me.dgschol.Size = New System.Drawing.Size(552, 92)
        Me.dgschol.TabIndex = 78
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(3, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(142, 23)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "Offers"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(3, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(142, 23)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "Online a/c details"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(3, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(142, 23)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Selection status"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(3, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 23)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "Contact detail"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 23)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Father's name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(3, 3)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(142, 23)
        Me.Label28.TabIndex = 72
        Me.Label28.Text = "Name of the Student"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'escreen2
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
        Me.Name = "escreen2"
        Me.Text = "escreen2"
        Me.Panel5.ResumeLayout(False)
        CType(Me.dgschol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents dgschol As System.Windows.Forms.DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ladmin As System.Windows.Forms.Label
    Friend WithEvents lfeeplan As System.Windows.Forms.Label
    Friend WithEvents lschedule As System.Windows.Forms.Label
    Friend WithEvents lonline As System.Windows.Forms.Label
    Friend WithEvents lselection As System.Windows.Forms.Label
    Friend WithEvents lcontact As System.Windows.Forms.Label
    Friend WithEvents lfname As System.Windows.Forms.Label
    Friend WithEvents lsname As System.Windows.Forms.Label
    Friend WithEvents loffer As System.Windows.Forms.Label
    Friend WithEvents ltabs As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblMS As System.Windows.Forms.Label
    Friend WithEvents lblMailingState As System.Windows.Forms.Label
End Class
