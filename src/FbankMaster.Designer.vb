<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FbankMaster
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
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Button6 = New System.Windows.Forms.Button
        Me.L_date = New System.Windows.Forms.Label
        Me.t_trans = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.dtp_valuedt = New System.Windows.Forms.DateTimePicker
        Me.cmb_acnum = New System.Windows.Forms.ComboBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.t_bankc = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.t_other = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.t_fee = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.t_opbal = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Dtp_std = New System.Windows.Forms.DateTimePicker
        Me.Label15 = New System.Windows.Forms.Label
        Me.ttrans = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Dtp_vd = New System.Windows.Forms.DateTimePicker
        Me.cmb_acno = New System.Windows.Forms.ComboBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.tbank = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.tother = New System.Windows.Forms.TextBox
        Me.tfee = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.t_acno = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.t_branch = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.t_bank = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.t_type = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.t_mode = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.t_comp = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(584, 10)
        Me.Panel4.TabIndex = 8
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(10, 252)
        Me.Panel1.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(10, 252)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(574, 10)
        Me.Panel2.TabIndex = 10
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(573, 10)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(11, 242)
        Me.Panel3.TabIndex = 11
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(10, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(563, 242)
        Me.Panel5.TabIndex = 12
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Panel9)
        Me.Panel7.Controls.Add(Me.Panel8)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 53)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(563, 189)
        Me.Panel7.TabIndex = 3
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Button6)
        Me.Panel9.Controls.Add(Me.L_date)
        Me.Panel9.Controls.Add(Me.t_trans)
        Me.Panel9.Controls.Add(Me.Label14)
        Me.Panel9.Controls.Add(Me.dtp_valuedt)
        Me.Panel9.Controls.Add(Me.cmb_acnum)
        Me.Panel9.Controls.Add(Me.Button3)
        Me.Panel9.Controls.Add(Me.Label8)
        Me.Panel9.Controls.Add(Me.t_bankc)
        Me.Panel9.Controls.Add(Me.Label9)
        Me.Panel9.Controls.Add(Me.t_other)
        Me.Panel9.Controls.Add(Me.Label10)
        Me.Panel9.Controls.Add(Me.t_fee)
        Me.Panel9.Controls.Add(Me.Label11)
        Me.Panel9.Controls.Add(Me.t_opbal)
        Me.Panel9.Controls.Add(Me.Label12)
        Me.Panel9.Controls.Add(Me.Label13)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel9.Location = New System.Drawing.Point(285, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(278, 189)
        Me.Panel9.TabIndex = 14
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(216, 133)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(57, 23)
        Me.Button6.TabIndex = 23
        Me.Button6.Text = "Adjust"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'L_date
        '
        Me.L_date.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_date.ForeColor = System.Drawing.Color.Red
        Me.L_date.Location = New System.Drawing.Point(9, 68)
        Me.L_date.Name = "L_date"
        Me.L_date.Size = New System.Drawing.Size(91, 17)
        Me.L_date.TabIndex = 22
        Me.L_date.Text = "As on 2000-01-01"
        Me.L_date.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_trans
        '
        Me.t_trans.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_trans.Location = New System.Drawing.Point(99, 162)
        Me.t_trans.Name = "t_trans"
        Me.t_trans.Size = New System.Drawing.Size(108, 22)
        Me.t_trans.TabIndex = 20
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 166)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 15)
        Me.Label14.TabIndex = 15
        Me.Label14.Text = "Transfers"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtp_valuedt
        '
        Me.dtp_valuedt.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp_valuedt.Location = New System.Drawing.Point(100, 29)
        Me.dtp_valuedt.Name = "dtp_valuedt"
        Me.dtp_valuedt.Size = New System.Drawing.Size(172, 21)
        Me.dtp_valuedt.TabIndex = 15
        Me.dtp_valuedt.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'cmb_acnum
        '
        Me.cmb_acnum.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_acnum.FormattingEnabled = True
        Me.cmb_acnum.Location = New System.Drawing.Point(99, 4)
        Me.cmb_acnum.Name = "cmb_acnum"
        Me.cmb_acnum.Size = New System.Drawing.Size(173, 21)
        Me.cmb_acnum.TabIndex = 14
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(216, 160)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(57, 23)
        Me.Button3.TabIndex = 21
        Me.Button3.Text = "Add"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 15)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Account Number"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_bankc
        '
        Me.t_bankc.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_bankc.Location = New System.Drawing.Point(99, 137)
        Me.t_bankc.Name = "t_bankc"
        Me.t_bankc.Size = New System.Drawing.Size(108, 22)
        Me.t_bankc.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 15)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Value Date"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_other
        '
        Me.t_other.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_other.Location = New System.Drawing.Point(99, 112)
        Me.t_other.Name = "t_other"
        Me.t_other.Size = New System.Drawing.Size(108, 22)
        Me.t_other.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 15)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Opening Bal."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_fee
        '
        Me.t_fee.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_fee.Location = New System.Drawing.Point(99, 88)
        Me.t_fee.Name = "t_fee"
        Me.t_fee.Size = New System.Drawing.Size(108, 22)
        Me.t_fee.TabIndex = 17
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 91)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 15)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Fee Credits"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_opbal
        '
        Me.t_opbal.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_opbal.Location = New System.Drawing.Point(100, 54)
        Me.t_opbal.Name = "t_opbal"
        Me.t_opbal.ReadOnly = True
        Me.t_opbal.Size = New System.Drawing.Size(107, 22)
        Me.t_opbal.TabIndex = 16
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(87, 15)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "Other Credits"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 141)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(87, 15)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Bank Charges"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Panel10)
        Me.Panel8.Controls.Add(Me.t_acno)
        Me.Panel8.Controls.Add(Me.Button2)
        Me.Panel8.Controls.Add(Me.Label2)
        Me.Panel8.Controls.Add(Me.t_branch)
        Me.Panel8.Controls.Add(Me.Label3)
        Me.Panel8.Controls.Add(Me.t_bank)
        Me.Panel8.Controls.Add(Me.Label4)
        Me.Panel8.Controls.Add(Me.t_type)
        Me.Panel8.Controls.Add(Me.Label5)
        Me.Panel8.Controls.Add(Me.t_mode)
        Me.Panel8.Controls.Add(Me.Label6)
        Me.Panel8.Controls.Add(Me.t_comp)
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(278, 189)
        Me.Panel8.TabIndex = 13
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Dtp_std)
        Me.Panel10.Controls.Add(Me.Label15)
        Me.Panel10.Controls.Add(Me.ttrans)
        Me.Panel10.Controls.Add(Me.Label16)
        Me.Panel10.Controls.Add(Me.Dtp_vd)
        Me.Panel10.Controls.Add(Me.cmb_acno)
        Me.Panel10.Controls.Add(Me.Button8)
        Me.Panel10.Controls.Add(Me.Label17)
        Me.Panel10.Controls.Add(Me.tbank)
        Me.Panel10.Controls.Add(Me.Label18)
        Me.Panel10.Controls.Add(Me.tother)
        Me.Panel10.Controls.Add(Me.tfee)
        Me.Panel10.Controls.Add(Me.Label20)
        Me.Panel10.Controls.Add(Me.Label21)
        Me.Panel10.Controls.Add(Me.Label22)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(278, 189)
        Me.Panel10.TabIndex = 15
        '
        'Dtp_std
        '
        Me.Dtp_std.Enabled = False
        Me.Dtp_std.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp_std.Location = New System.Drawing.Point(100, 6)
        Me.Dtp_std.Name = "Dtp_std"
        Me.Dtp_std.Size = New System.Drawing.Size(172, 21)
        Me.Dtp_std.TabIndex = 25
        Me.Dtp_std.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(9, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(87, 15)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Statement Date"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ttrans
        '
        Me.ttrans.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ttrans.Location = New System.Drawing.Point(99, 154)
        Me.ttrans.Name = "ttrans"
        Me.ttrans.Size = New System.Drawing.Size(108, 22)
        Me.ttrans.TabIndex = 20
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 158)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(87, 15)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Transfers"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Dtp_vd
        '
        Me.Dtp_vd.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dtp_vd.Location = New System.Drawing.Point(98, 55)
        Me.Dtp_vd.Name = "Dtp_vd"
        Me.Dtp_vd.Size = New System.Drawing.Size(172, 21)
        Me.Dtp_vd.TabIndex = 15
        Me.Dtp_vd.Value = New Date(2000, 1, 1, 0, 0, 0, 0)
        '
        'cmb_acno
        '
        Me.cmb_acno.Enabled = False
        Me.cmb_acno.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_acno.FormattingEnabled = True
        Me.cmb_acno.Location = New System.Drawing.Point(98, 30)
        Me.cmb_acno.Name = "cmb_acno"
        Me.cmb_acno.Size = New System.Drawing.Size(173, 21)
        Me.cmb_acno.TabIndex = 14
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(216, 160)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(57, 23)
        Me.Button8.TabIndex = 21
        Me.Button8.Text = "Save"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(5, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(87, 15)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Account Number"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbank
        '
        Me.tbank.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbank.Location = New System.Drawing.Point(99, 129)
        Me.tbank.Name = "tbank"
        Me.tbank.Size = New System.Drawing.Size(108, 22)
        Me.tbank.TabIndex = 19
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(4, 55)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(87, 15)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Value Date"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tother
        '
        Me.tother.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tother.Location = New System.Drawing.Point(99, 104)
        Me.tother.Name = "tother"
        Me.tother.Size = New System.Drawing.Size(108, 22)
        Me.tother.TabIndex = 18
        '
        'tfee
        '
        Me.tfee.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tfee.Location = New System.Drawing.Point(99, 80)
        Me.tfee.Name = "tfee"
        Me.tfee.Size = New System.Drawing.Size(108, 22)
        Me.tfee.TabIndex = 17
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 83)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(87, 15)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Fee Credits"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(6, 108)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 15)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "Other Credits"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 133)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(87, 15)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Bank Charges"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_acno
        '
        Me.t_acno.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_acno.Location = New System.Drawing.Point(99, 3)
        Me.t_acno.Name = "t_acno"
        Me.t_acno.Size = New System.Drawing.Size(171, 22)
        Me.t_acno.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(225, 149)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(45, 23)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "Add"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Account Number"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_branch
        '
        Me.t_branch.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_branch.Location = New System.Drawing.Point(99, 126)
        Me.t_branch.Name = "t_branch"
        Me.t_branch.Size = New System.Drawing.Size(171, 22)
        Me.t_branch.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Company"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_bank
        '
        Me.t_bank.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_bank.Location = New System.Drawing.Point(99, 101)
        Me.t_bank.Name = "t_bank"
        Me.t_bank.Size = New System.Drawing.Size(171, 22)
        Me.t_bank.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Collection Mode"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_type
        '
        Me.t_type.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_type.Location = New System.Drawing.Point(99, 77)
        Me.t_type.Name = "t_type"
        Me.t_type.Size = New System.Drawing.Size(171, 22)
        Me.t_type.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 15)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Collection Type"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_mode
        '
        Me.t_mode.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_mode.Location = New System.Drawing.Point(99, 52)
        Me.t_mode.Name = "t_mode"
        Me.t_mode.Size = New System.Drawing.Size(171, 22)
        Me.t_mode.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 105)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Bank Name"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        't_comp
        '
        Me.t_comp.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.t_comp.Location = New System.Drawing.Point(99, 27)
        Me.t_comp.Name = "t_comp"
        Me.t_comp.Size = New System.Drawing.Size(171, 22)
        Me.t_comp.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Branch Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Button7)
        Me.Panel6.Controls.Add(Me.Button5)
        Me.Panel6.Controls.Add(Me.Button4)
        Me.Panel6.Controls.Add(Me.Button1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 18)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(563, 29)
        Me.Panel6.TabIndex = 2
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(220, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(101, 23)
        Me.Button5.TabIndex = 9
        Me.Button5.Text = "Daily Stmt Entry"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(113, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(101, 23)
        Me.Button4.TabIndex = 8
        Me.Button4.Text = "Bank Master View"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(6, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(101, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Bank Master Add"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(563, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(327, 3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(101, 23)
        Me.Button7.TabIndex = 10
        Me.Button7.Text = "Latest Stmt"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'FbankMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Name = "FbankMaster"
        Me.Panel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents t_comp As System.Windows.Forms.TextBox
    Friend WithEvents t_acno As System.Windows.Forms.TextBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents t_branch As System.Windows.Forms.TextBox
    Friend WithEvents t_bank As System.Windows.Forms.TextBox
    Friend WithEvents t_type As System.Windows.Forms.TextBox
    Friend WithEvents t_mode As System.Windows.Forms.TextBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents dtp_valuedt As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmb_acnum As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents t_bankc As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents t_other As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents t_fee As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents t_opbal As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents t_trans As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents L_date As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Dtp_std As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ttrans As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Dtp_vd As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmb_acno As System.Windows.Forms.ComboBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents tbank As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tother As System.Windows.Forms.TextBox
    Friend WithEvents tfee As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
End Class
