<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class transfer1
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Lsex = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Ldob = New System.Windows.Forms.Label
        Me.Laddress = New System.Windows.Forms.Label
        Me.Lmail = New System.Windows.Forms.Label
        Me.Lmobile = New System.Windows.Forms.Label
        Me.Lsid = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Lfeeplan = New System.Windows.Forms.Label
        Me.Lbatch = New System.Windows.Forms.Label
        Me.Lprogram = New System.Windows.Forms.Label
        Me.Lcentre = New System.Windows.Forms.Label
        Me.Lfname = New System.Windows.Forms.Label
        Me.Lname = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 235)
        Me.Panel1.TabIndex = 8
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Lsex)
        Me.Panel5.Controls.Add(Me.Label26)
        Me.Panel5.Controls.Add(Me.Ldob)
        Me.Panel5.Controls.Add(Me.Laddress)
        Me.Panel5.Controls.Add(Me.Lmail)
        Me.Panel5.Controls.Add(Me.Lmobile)
        Me.Panel5.Controls.Add(Me.Lsid)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Controls.Add(Me.Label29)
        Me.Panel5.Controls.Add(Me.Label30)
        Me.Panel5.Controls.Add(Me.Lfeeplan)
        Me.Panel5.Controls.Add(Me.Lbatch)
        Me.Panel5.Controls.Add(Me.Lprogram)
        Me.Panel5.Controls.Add(Me.Lcentre)
        Me.Panel5.Controls.Add(Me.Lfname)
        Me.Panel5.Controls.Add(Me.Lname)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(568, 235)
        Me.Panel5.TabIndex = 12
        '
        'Lsex
        '
        Me.Lsex.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lsex.ForeColor = System.Drawing.Color.Black
        Me.Lsex.Location = New System.Drawing.Point(367, 202)
        Me.Lsex.Name = "Lsex"
        Me.Lsex.Size = New System.Drawing.Size(99, 14)
        Me.Lsex.TabIndex = 116
        Me.Lsex.Text = "."
        Me.Lsex.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Green
        Me.Label26.Location = New System.Drawing.Point(320, 202)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(41, 14)
        Me.Label26.TabIndex = 115
        Me.Label26.Text = "Sex"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Ldob
        '
        Me.Ldob.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ldob.ForeColor = System.Drawing.Color.Black
        Me.Ldob.Location = New System.Drawing.Point(153, 200)
        Me.Ldob.Name = "Ldob"
        Me.Ldob.Size = New System.Drawing.Size(153, 14)
        Me.Ldob.TabIndex = 114
        Me.Ldob.Text = "."
        Me.Ldob.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Laddress
        '
        Me.Laddress.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Laddress.ForeColor = System.Drawing.Color.Black
        Me.Laddress.Location = New System.Drawing.Point(153, 163)
        Me.Laddress.Name = "Laddress"
        Me.Laddress.Size = New System.Drawing.Size(409, 28)
        Me.Laddress.TabIndex = 113
        Me.Laddress.Text = "."
        Me.Laddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lmail
        '
        Me.Lmail.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lmail.ForeColor = System.Drawing.Color.Black
        Me.Lmail.Location = New System.Drawing.Point(153, 145)
        Me.Lmail.Name = "Lmail"
        Me.Lmail.Size = New System.Drawing.Size(267, 14)
        Me.Lmail.TabIndex = 112
        Me.Lmail.Text = "."
        Me.Lmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lmobile
        '
        Me.Lmobile.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lmobile.ForeColor = System.Drawing.Color.Black
        Me.Lmobile.Location = New System.Drawing.Point(153, 129)
        Me.Lmobile.Name = "Lmobile"
        Me.Lmobile.Size = New System.Drawing.Size(321, 14)
        Me.Lmobile.TabIndex = 111
        Me.Lmobile.Text = "."
        Me.Lmobile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lsid
        '
        Me.Lsid.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lsid.ForeColor = System.Drawing.Color.Black
        Me.Lsid.Location = New System.Drawing.Point(404, 91)
        Me.Lsid.Name = "Lsid"
        Me.Lsid.Size = New System.Drawing.Size(158, 14)
        Me.Lsid.TabIndex = 110
        Me.Lsid.Text = "."
        Me.Lsid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Green
        Me.Label25.Location = New System.Drawing.Point(58, 200)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 14)
        Me.Label25.TabIndex = 109
        Me.Label25.Text = "Date of birth"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Green
        Me.Label27.Location = New System.Drawing.Point(58, 161)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(84, 14)
        Me.Label27.TabIndex = 108
        Me.Label27.Text = "Address"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Green
        Me.Label28.Location = New System.Drawing.Point(39, 143)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(103, 14)
        Me.Label28.TabIndex = 107
        Me.Label28.Text = "Priamary MailID"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Green
        Me.Label29.Location = New System.Drawing.Point(36, 127)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(106, 14)
        Me.Label29.TabIndex = 106
        Me.Label29.Text = "Priamary Mobile"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Green
        Me.Label30.Location = New System.Drawing.Point(303, 91)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(95, 14)
        Me.Label30.TabIndex = 105
        Me.Label30.Text = "Student ID"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lfeeplan
        '
        Me.Lfeeplan.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lfeeplan.ForeColor = System.Drawing.Color.Black
        Me.Lfeeplan.Location = New System.Drawing.Point(150, 106)
        Me.Lfeeplan.Name = "Lfeeplan"
        Me.Lfeeplan.Size = New System.Drawing.Size(412, 20)
        Me.Lfeeplan.TabIndex = 102
        Me.Lfeeplan.Text = "."
        Me.Lfeeplan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbatch
        '
        Me.Lbatch.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbatch.ForeColor = System.Drawing.Color.Black
        Me.Lbatch.Location = New System.Drawing.Point(150, 88)
        Me.Lbatch.Name = "Lbatch"
        Me.Lbatch.Size = New System.Drawing.Size(156, 20)
        Me.Lbatch.TabIndex = 101
        Me.Lbatch.Text = "."
        Me.Lbatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lprogram
        '
        Me.Lprogram.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lprogram.ForeColor = System.Drawing.Color.Black
        Me.Lprogram.Location = New System.Drawing.Point(400, 69)
        Me.Lprogram.Name = "Lprogram"
        Me.Lprogram.Size = New System.Drawing.Size(155, 23)
        Me.Lprogram.TabIndex = 100
        Me.Lprogram.Text = "."
        Me.Lprogram.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lcentre
        '
        Me.Lcentre.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lcentre.ForeColor = System.Drawing.Color.Black
        Me.Lcentre.Location = New System.Drawing.Point(150, 72)
        Me.Lcentre.Name = "Lcentre"
        Me.Lcentre.Size = New System.Drawing.Size(122, 20)
        Me.Lcentre.TabIndex = 99
        Me.Lcentre.Text = "."
        Me.Lcentre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lfname
        '
        Me.Lfname.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lfname.ForeColor = System.Drawing.Color.Black
        Me.Lfname.Location = New System.Drawing.Point(150, 54)
        Me.Lfname.Name = "Lfname"
        Me.Lfname.Size = New System.Drawing.Size(211, 18)
        Me.Lfname.TabIndex = 98
        Me.Lfname.Text = "."
        Me.Lfname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lname
        '
        Me.Lname.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lname.ForeColor = System.Drawing.Color.Black
        Me.Lname.Location = New System.Drawing.Point(150, 36)
        Me.Lname.Name = "Lname"
        Me.Lname.Size = New System.Drawing.Size(211, 17)
        Me.Lname.TabIndex = 97
        Me.Lname.Text = "."
        Me.Lname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(39, 106)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 20)
        Me.Label8.TabIndex = 96
        Me.Label8.Text = "Fee Plan Code"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(39, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(103, 20)
        Me.Label7.TabIndex = 95
        Me.Label7.Text = "Batch Details"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Green
        Me.Label6.Location = New System.Drawing.Point(295, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 23)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "Program Studying"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(39, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 13)
        Me.Label4.TabIndex = 93
        Me.Label4.Text = "Centre Studying"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(17, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 18)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "Father's Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(17, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 17)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "Name of the Student"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(568, 15)
        Me.Panel4.TabIndex = 11
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 250)
        Me.Panel3.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 250)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(584, 12)
        Me.Panel2.TabIndex = 9
        '
        'transfer1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "transfer1"
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Lfeeplan As System.Windows.Forms.Label
    Friend WithEvents Lbatch As System.Windows.Forms.Label
    Friend WithEvents Lprogram As System.Windows.Forms.Label
    Friend WithEvents Lcentre As System.Windows.Forms.Label
    Friend WithEvents Lfname As System.Windows.Forms.Label
    Friend WithEvents Lname As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lsex As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Ldob As System.Windows.Forms.Label
    Friend WithEvents Laddress As System.Windows.Forms.Label
    Friend WithEvents Lmail As System.Windows.Forms.Label
    Friend WithEvents Lmobile As System.Windows.Forms.Label
    Friend WithEvents Lsid As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
End Class
