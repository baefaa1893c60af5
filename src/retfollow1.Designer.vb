<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class retfollow1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(retfollow1))
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lstat = New System.Windows.Forms.Label()
        Me.Lcurrent = New System.Windows.Forms.Label()
        Me.B_last = New System.Windows.Forms.Button()
        Me.B_next = New System.Windows.Forms.Button()
        Me.B_previous = New System.Windows.Forms.Button()
        Me.B_first = New System.Windows.Forms.Button()
        Me.tfollow = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.treason = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tdepdate = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tcategory = New System.Windows.Forms.TextBox()
        Me.tmail = New System.Windows.Forms.TextBox()
        Me.tbank = New System.Windows.Forms.TextBox()
        Me.tdated = New System.Windows.Forms.TextBox()
        Me.tinsno = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tamt = New System.Windows.Forms.TextBox()
        Me.tmobile = New System.Windows.Forms.TextBox()
        Me.tfather = New System.Windows.Forms.TextBox()
        Me.tname = New System.Windows.Forms.TextBox()
        Me.teno = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(584, 15)
        Me.Panel4.TabIndex = 12
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 247)
        Me.Panel1.TabIndex = 13
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(16, 242)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(568, 20)
        Me.Panel2.TabIndex = 14
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 227)
        Me.Panel3.TabIndex = 15
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Button3)
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.lstat)
        Me.Panel5.Controls.Add(Me.Lcurrent)
        Me.Panel5.Controls.Add(Me.B_last)
        Me.Panel5.Controls.Add(Me.B_next)
        Me.Panel5.Controls.Add(Me.B_previous)
        Me.Panel5.Controls.Add(Me.B_first)
        Me.Panel5.Controls.Add(Me.tfollow)
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Controls.Add(Me.treason)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.tdepdate)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.tcategory)
        Me.Panel5.Controls.Add(Me.tmail)
        Me.Panel5.Controls.Add(Me.tbank)
        Me.Panel5.Controls.Add(Me.tdated)
        Me.Panel5.Controls.Add(Me.tinsno)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.tamt)
        Me.Panel5.Controls.Add(Me.tmobile)
        Me.Panel5.Controls.Add(Me.tfather)
        Me.Panel5.Controls.Add(Me.tname)
        Me.Panel5.Controls.Add(Me.teno)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(552, 227)
        Me.Panel5.TabIndex = 16
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.White
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button1.Location = New System.Drawing.Point(309, 200)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 26)
        Me.Button1.TabIndex = 158
        Me.Button1.Text = "Add Remark"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lstat
        '
        Me.lstat.BackColor = System.Drawing.Color.Transparent
        Me.lstat.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstat.ForeColor = System.Drawing.Color.Red
        Me.lstat.Location = New System.Drawing.Point(134, 203)
        Me.lstat.Name = "lstat"
        Me.lstat.Size = New System.Drawing.Size(32, 23)
        Me.lstat.TabIndex = 157
        Me.lstat.Text = "..."
        Me.lstat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lstat.Visible = False
        '
        'Lcurrent
        '
        Me.Lcurrent.BackColor = System.Drawing.Color.Transparent
        Me.Lcurrent.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lcurrent.ForeColor = System.Drawing.Color.Red
        Me.Lcurrent.Location = New System.Drawing.Point(3, 201)
        Me.Lcurrent.Name = "Lcurrent"
        Me.Lcurrent.Size = New System.Drawing.Size(114, 23)
        Me.Lcurrent.TabIndex = 156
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
        Me.B_last.Location = New System.Drawing.Point(267, 201)
        Me.B_last.Name = "B_last"
        Me.B_last.Size = New System.Drawing.Size(39, 26)
        Me.B_last.TabIndex = 155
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
        Me.B_next.Location = New System.Drawing.Point(234, 201)
        Me.B_next.Name = "B_next"
        Me.B_next.Size = New System.Drawing.Size(34, 26)
        Me.B_next.TabIndex = 154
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
        Me.B_previous.Location = New System.Drawing.Point(201, 201)
        Me.B_previous.Name = "B_previous"
        Me.B_previous.Size = New System.Drawing.Size(33, 26)
        Me.B_previous.TabIndex = 153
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
        Me.B_first.Location = New System.Drawing.Point(170, 201)
        Me.B_first.Name = "B_first"
        Me.B_first.Size = New System.Drawing.Size(33, 26)
        Me.B_first.TabIndex = 152
        Me.B_first.Text = "<<"
        Me.B_first.UseVisualStyleBackColor = True
        '
        'tfollow
        '
        Me.tfollow.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tfollow.Location = New System.Drawing.Point(108, 165)
        Me.tfollow.Name = "tfollow"
        Me.tfollow.Size = New System.Drawing.Size(438, 23)
        Me.tfollow.TabIndex = 151
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Green
        Me.Label13.Location = New System.Drawing.Point(3, 163)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(103, 23)
        Me.Label13.TabIndex = 150
        Me.Label13.Text = "Followup Reason"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'treason
        '
        Me.treason.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treason.Location = New System.Drawing.Point(111, 138)
        Me.treason.Name = "treason"
        Me.treason.Size = New System.Drawing.Size(438, 23)
        Me.treason.TabIndex = 149
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Green
        Me.Label12.Location = New System.Drawing.Point(6, 137)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 23)
        Me.Label12.TabIndex = 148
        Me.Label12.Text = "Return Reason"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tdepdate
        '
        Me.tdepdate.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdepdate.Location = New System.Drawing.Point(366, 101)
        Me.tdepdate.Name = "tdepdate"
        Me.tdepdate.Size = New System.Drawing.Size(180, 23)
        Me.tdepdate.TabIndex = 147
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Green
        Me.Label11.Location = New System.Drawing.Point(300, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 23)
        Me.Label11.TabIndex = 146
        Me.Label11.Text = "Dep. on"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tcategory
        '
        Me.tcategory.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcategory.Location = New System.Drawing.Point(111, 114)
        Me.tcategory.Name = "tcategory"
        Me.tcategory.Size = New System.Drawing.Size(180, 23)
        Me.tcategory.TabIndex = 145
        '
        'tmail
        '
        Me.tmail.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmail.Location = New System.Drawing.Point(111, 92)
        Me.tmail.Name = "tmail"
        Me.tmail.Size = New System.Drawing.Size(180, 23)
        Me.tmail.TabIndex = 144
        '
        'tbank
        '
        Me.tbank.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbank.Location = New System.Drawing.Point(366, 48)
        Me.tbank.Name = "tbank"
        Me.tbank.Size = New System.Drawing.Size(180, 23)
        Me.tbank.TabIndex = 143
        '
        'tdated
        '
        Me.tdated.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdated.Location = New System.Drawing.Point(366, 25)
        Me.tdated.Name = "tdated"
        Me.tdated.Size = New System.Drawing.Size(180, 23)
        Me.tdated.TabIndex = 142
        '
        'tinsno
        '
        Me.tinsno.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tinsno.Location = New System.Drawing.Point(366, 4)
        Me.tinsno.Name = "tinsno"
        Me.tinsno.Size = New System.Drawing.Size(180, 23)
        Me.tinsno.TabIndex = 141
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Green
        Me.Label6.Location = New System.Drawing.Point(-3, 114)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(109, 23)
        Me.Label6.TabIndex = 140
        Me.Label6.Text = "Category"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(6, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 23)
        Me.Label7.TabIndex = 139
        Me.Label7.Text = "Mail"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(297, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 23)
        Me.Label8.TabIndex = 138
        Me.Label8.Text = "Bank"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Green
        Me.Label9.Location = New System.Drawing.Point(307, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 23)
        Me.Label9.TabIndex = 137
        Me.Label9.Text = "Dated"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Green
        Me.Label10.Location = New System.Drawing.Point(302, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 23)
        Me.Label10.TabIndex = 136
        Me.Label10.Text = "Inst No."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tamt
        '
        Me.tamt.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tamt.Location = New System.Drawing.Point(366, 74)
        Me.tamt.Name = "tamt"
        Me.tamt.Size = New System.Drawing.Size(180, 23)
        Me.tamt.TabIndex = 135
        '
        'tmobile
        '
        Me.tmobile.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmobile.Location = New System.Drawing.Point(111, 72)
        Me.tmobile.Name = "tmobile"
        Me.tmobile.Size = New System.Drawing.Size(180, 23)
        Me.tmobile.TabIndex = 134
        '
        'tfather
        '
        Me.tfather.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tfather.Location = New System.Drawing.Point(111, 50)
        Me.tfather.Name = "tfather"
        Me.tfather.Size = New System.Drawing.Size(180, 23)
        Me.tfather.TabIndex = 133
        '
        'tname
        '
        Me.tname.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tname.Location = New System.Drawing.Point(111, 27)
        Me.tname.Name = "tname"
        Me.tname.Size = New System.Drawing.Size(180, 23)
        Me.tname.TabIndex = 132
        '
        'teno
        '
        Me.teno.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teno.Location = New System.Drawing.Point(111, 6)
        Me.teno.Name = "teno"
        Me.teno.Size = New System.Drawing.Size(180, 23)
        Me.teno.TabIndex = 131
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Green
        Me.Label5.Location = New System.Drawing.Point(304, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 23)
        Me.Label5.TabIndex = 130
        Me.Label5.Text = "Amount"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(8, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 23)
        Me.Label4.TabIndex = 129
        Me.Label4.Text = "Mobile"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(6, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 23)
        Me.Label3.TabIndex = 128
        Me.Label3.Text = "Father"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 23)
        Me.Label1.TabIndex = 127
        Me.Label1.Text = "Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(11, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 23)
        Me.Label2.TabIndex = 126
        Me.Label2.Text = "Enrollment No."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Red
        Me.Button2.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button2.Location = New System.Drawing.Point(394, 199)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(63, 26)
        Me.Button2.TabIndex = 159
        Me.Button2.Text = "Blacklist"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Red
        Me.Button3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button3.Location = New System.Drawing.Point(455, 198)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(94, 26)
        Me.Button3.TabIndex = 160
        Me.Button3.Text = "No More Follow"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'retfollow1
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
        Me.Name = "retfollow1"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tfollow As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents treason As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tdepdate As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tcategory As System.Windows.Forms.TextBox
    Friend WithEvents tmail As System.Windows.Forms.TextBox
    Friend WithEvents tbank As System.Windows.Forms.TextBox
    Friend WithEvents tdated As System.Windows.Forms.TextBox
    Friend WithEvents tinsno As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tamt As System.Windows.Forms.TextBox
    Friend WithEvents tmobile As System.Windows.Forms.TextBox
    Friend WithEvents tfather As System.Windows.Forms.TextBox
    Friend WithEvents tname As System.Windows.Forms.TextBox
    Friend WithEvents teno As System.Windows.Forms.TextBox
    Friend WithEvents B_last As System.Windows.Forms.Button
    Friend WithEvents B_next As System.Windows.Forms.Button
    Friend WithEvents B_previous As System.Windows.Forms.Button
    Friend WithEvents B_first As System.Windows.Forms.Button
    Friend WithEvents lstat As System.Windows.Forms.Label
    Friend WithEvents Lcurrent As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
