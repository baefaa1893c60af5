<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class batchdet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(batchdet))
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.treason = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.binsert = New System.Windows.Forms.Button()
        Me.Lcurrent = New System.Windows.Forms.Label()
        Me.B_last = New System.Windows.Forms.Button()
        Me.B_next = New System.Windows.Forms.Button()
        Me.B_previous = New System.Windows.Forms.Button()
        Me.B_first = New System.Windows.Forms.Button()
        Me.Ltotal = New System.Windows.Forms.Label()
        Me.bend = New System.Windows.Forms.Button()
        Me.tstudy = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbatch = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.teno = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.tsearch = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Panel3.SuspendLayout()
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
        Me.Panel4.TabIndex = 22
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 235)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(584, 12)
        Me.Panel2.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(16, 220)
        Me.Panel1.TabIndex = 24
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(557, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(27, 220)
        Me.Panel3.TabIndex = 25
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(27, 24)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "X"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Button4)
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.treason)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.binsert)
        Me.Panel5.Controls.Add(Me.Lcurrent)
        Me.Panel5.Controls.Add(Me.B_last)
        Me.Panel5.Controls.Add(Me.B_next)
        Me.Panel5.Controls.Add(Me.B_previous)
        Me.Panel5.Controls.Add(Me.B_first)
        Me.Panel5.Controls.Add(Me.Ltotal)
        Me.Panel5.Controls.Add(Me.bend)
        Me.Panel5.Controls.Add(Me.tstudy)
        Me.Panel5.Controls.Add(Me.Label4)
        Me.Panel5.Controls.Add(Me.tbatch)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.teno)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.Button3)
        Me.Panel5.Controls.Add(Me.tsearch)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(541, 220)
        Me.Panel5.TabIndex = 26
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.White
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button4.Location = New System.Drawing.Point(118, 171)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(94, 34)
        Me.Button4.TabIndex = 129
        Me.Button4.Text = "End Batch"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.White
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button2.Location = New System.Drawing.Point(6, 171)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(106, 34)
        Me.Button2.TabIndex = 128
        Me.Button2.Text = "Import"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'treason
        '
        Me.treason.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.treason.Location = New System.Drawing.Point(252, 141)
        Me.treason.Name = "treason"
        Me.treason.Size = New System.Drawing.Size(205, 26)
        Me.treason.TabIndex = 126
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Green
        Me.Label5.Location = New System.Drawing.Point(131, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 23)
        Me.Label5.TabIndex = 125
        Me.Label5.Text = "Reason"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'binsert
        '
        Me.binsert.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.binsert.ForeColor = System.Drawing.Color.White
        Me.binsert.Image = CType(resources.GetObject("binsert.Image"), System.Drawing.Image)
        Me.binsert.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.binsert.Location = New System.Drawing.Point(438, 171)
        Me.binsert.Name = "binsert"
        Me.binsert.Size = New System.Drawing.Size(97, 34)
        Me.binsert.TabIndex = 124
        Me.binsert.Text = "Insert Eno"
        Me.binsert.UseVisualStyleBackColor = True
        '
        'Lcurrent
        '
        Me.Lcurrent.BackColor = System.Drawing.Color.Transparent
        Me.Lcurrent.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lcurrent.ForeColor = System.Drawing.Color.Red
        Me.Lcurrent.Location = New System.Drawing.Point(378, 209)
        Me.Lcurrent.Name = "Lcurrent"
        Me.Lcurrent.Size = New System.Drawing.Size(163, 23)
        Me.Lcurrent.TabIndex = 123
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
        Me.B_last.Location = New System.Drawing.Point(304, 209)
        Me.B_last.Name = "B_last"
        Me.B_last.Size = New System.Drawing.Size(42, 26)
        Me.B_last.TabIndex = 122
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
        Me.B_next.Location = New System.Drawing.Point(264, 209)
        Me.B_next.Name = "B_next"
        Me.B_next.Size = New System.Drawing.Size(42, 26)
        Me.B_next.TabIndex = 121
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
        Me.B_previous.Location = New System.Drawing.Point(225, 209)
        Me.B_previous.Name = "B_previous"
        Me.B_previous.Size = New System.Drawing.Size(42, 26)
        Me.B_previous.TabIndex = 120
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
        Me.B_first.Location = New System.Drawing.Point(186, 209)
        Me.B_first.Name = "B_first"
        Me.B_first.Size = New System.Drawing.Size(42, 26)
        Me.B_first.TabIndex = 119
        Me.B_first.Text = "<<"
        Me.B_first.UseVisualStyleBackColor = True
        '
        'Ltotal
        '
        Me.Ltotal.BackColor = System.Drawing.Color.Transparent
        Me.Ltotal.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Ltotal.ForeColor = System.Drawing.Color.Red
        Me.Ltotal.Location = New System.Drawing.Point(0, 212)
        Me.Ltotal.Name = "Ltotal"
        Me.Ltotal.Size = New System.Drawing.Size(145, 23)
        Me.Ltotal.TabIndex = 118
        Me.Ltotal.Text = "..."
        Me.Ltotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bend
        '
        Me.bend.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bend.ForeColor = System.Drawing.Color.White
        Me.bend.Image = CType(resources.GetObject("bend.Image"), System.Drawing.Image)
        Me.bend.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.bend.Location = New System.Drawing.Point(338, 172)
        Me.bend.Name = "bend"
        Me.bend.Size = New System.Drawing.Size(94, 34)
        Me.bend.TabIndex = 117
        Me.bend.Text = "End Eno"
        Me.bend.UseVisualStyleBackColor = True
        '
        'tstudy
        '
        Me.tstudy.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tstudy.Location = New System.Drawing.Point(252, 109)
        Me.tstudy.Name = "tstudy"
        Me.tstudy.ReadOnly = True
        Me.tstudy.Size = New System.Drawing.Size(71, 26)
        Me.tstudy.TabIndex = 116
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Green
        Me.Label4.Location = New System.Drawing.Point(131, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 23)
        Me.Label4.TabIndex = 115
        Me.Label4.Text = "Study Centre"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbatch
        '
        Me.tbatch.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbatch.Location = New System.Drawing.Point(252, 78)
        Me.tbatch.Name = "tbatch"
        Me.tbatch.ReadOnly = True
        Me.tbatch.Size = New System.Drawing.Size(205, 26)
        Me.tbatch.TabIndex = 114
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(131, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 23)
        Me.Label3.TabIndex = 113
        Me.Label3.Text = "Batch Code"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'teno
        '
        Me.teno.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teno.Location = New System.Drawing.Point(252, 47)
        Me.teno.Name = "teno"
        Me.teno.ReadOnly = True
        Me.teno.Size = New System.Drawing.Size(205, 26)
        Me.teno.TabIndex = 112
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(131, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 23)
        Me.Label1.TabIndex = 111
        Me.Label1.Text = "Enrollment No"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.White
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.Button3.Location = New System.Drawing.Point(473, 6)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(62, 34)
        Me.Button3.TabIndex = 110
        Me.Button3.Text = "Show"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'tsearch
        '
        Me.tsearch.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsearch.Location = New System.Drawing.Point(252, 7)
        Me.tsearch.Name = "tsearch"
        Me.tsearch.Size = New System.Drawing.Size(205, 26)
        Me.tsearch.TabIndex = 109
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(163, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 23)
        Me.Label2.TabIndex = 108
        Me.Label2.Text = "Filter"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabel2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.LinkLabel2.Location = New System.Drawing.Point(0, 247)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(584, 15)
        Me.LinkLabel2.TabIndex = 27
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Download Template"
        '
        'batchdet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Name = "batchdet"
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents tsearch As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents bend As System.Windows.Forms.Button
    Friend WithEvents tstudy As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbatch As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents teno As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lcurrent As System.Windows.Forms.Label
    Friend WithEvents B_last As System.Windows.Forms.Button
    Friend WithEvents B_next As System.Windows.Forms.Button
    Friend WithEvents B_previous As System.Windows.Forms.Button
    Friend WithEvents B_first As System.Windows.Forms.Button
    Friend WithEvents Ltotal As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents treason As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents binsert As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
End Class
