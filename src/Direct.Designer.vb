<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Direct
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
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbCountry = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbstate = New System.Windows.Forms.ComboBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.tregno = New System.Windows.Forms.TextBox
        Me.tsid = New System.Windows.Forms.TextBox
        Me.teno = New System.Windows.Forms.TextBox
        Me.pin = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.city = New System.Windows.Forms.TextBox
        Me.ca2 = New System.Windows.Forms.TextBox
        Me.ca1 = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.m3 = New System.Windows.Forms.RadioButton
        Me.m2 = New System.Windows.Forms.RadioButton
        Me.m1 = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.mb3 = New System.Windows.Forms.RadioButton
        Me.mb2 = New System.Windows.Forms.RadioButton
        Me.mb1 = New System.Windows.Forms.RadioButton
        Me.mmail = New System.Windows.Forms.TextBox
        Me.fmail = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmail = New System.Windows.Forms.TextBox
        Me.mmobile = New System.Windows.Forms.TextBox
        Me.fmobile = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmobile = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.rbfmale = New System.Windows.Forms.RadioButton
        Me.rbmale = New System.Windows.Forms.RadioButton
        Me.tdob = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.tclass = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.fname3 = New System.Windows.Forms.TextBox
        Me.fname2 = New System.Windows.Forms.TextBox
        Me.fname1 = New System.Windows.Forms.TextBox
        Me.sname3 = New System.Windows.Forms.TextBox
        Me.sname2 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.sname1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.Panel2.TabIndex = 5
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(568, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(16, 250)
        Me.Panel3.TabIndex = 6
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(16, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(552, 15)
        Me.Panel4.TabIndex = 7
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.GroupBox2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(16, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(552, 235)
        Me.Panel5.TabIndex = 8
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.tdob)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.tclass)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.fname3)
        Me.GroupBox2.Controls.Add(Me.fname2)
        Me.GroupBox2.Controls.Add(Me.fname1)
        Me.GroupBox2.Controls.Add(Me.sname3)
        Me.GroupBox2.Controls.Add(Me.sname2)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.sname1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Sienna
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(552, 235)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(357, 63)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(17, 19)
        Me.Label20.TabIndex = 177
        Me.Label20.Text = "*"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(93, 63)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(17, 19)
        Me.Label16.TabIndex = 155
        Me.Label16.Text = "*"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.cmbCountry)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.cmbstate)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.tregno)
        Me.GroupBox3.Controls.Add(Me.tsid)
        Me.GroupBox3.Controls.Add(Me.teno)
        Me.GroupBox3.Controls.Add(Me.pin)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.city)
        Me.GroupBox3.Controls.Add(Me.ca2)
        Me.GroupBox3.Controls.Add(Me.ca1)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.mmail)
        Me.GroupBox3.Controls.Add(Me.fmail)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.cmail)
        Me.GroupBox3.Controls.Add(Me.mmobile)
        Me.GroupBox3.Controls.Add(Me.fmobile)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cmobile)
        Me.GroupBox3.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(3, 89)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(562, 155)
        Me.GroupBox3.TabIndex = 154
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Communication Details"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(343, 115)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(13, 14)
        Me.Label22.TabIndex = 177
        Me.Label22.Text = "*"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(109, 115)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(13, 14)
        Me.Label21.TabIndex = 157
        Me.Label21.Text = "*"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(354, -3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(13, 14)
        Me.Label19.TabIndex = 176
        Me.Label19.Text = "*"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(192, 2)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(13, 14)
        Me.Label18.TabIndex = 156
        Me.Label18.Text = "*"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label15.Location = New System.Drawing.Point(294, 96)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(54, 21)
        Me.Label15.TabIndex = 175
        Me.Label15.Text = "PinCode"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(18, 110)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(66, 30)
        Me.Button5.TabIndex = 27
        Me.Button5.Text = "Create"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label13.Location = New System.Drawing.Point(304, 120)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 21)
        Me.Label13.TabIndex = 174
        Me.Label13.Text = "Country"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCountry
        '
        Me.cmbCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCountry.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCountry.FormattingEnabled = True
        Me.cmbCountry.ItemHeight = 15
        Me.cmbCountry.Items.AddRange(New Object() {"", "India", "Afghanistan", "Aland Islands", "Albania", "Algeria", "American Samoa", "Andorra", "Angola", "Anguilla", "Antarctica", "Antigua and Barbuda", "Argentina", "Armenia", "Aruba", "Australia", "Austria", "Azerbaijan", "Bahamas", "Bahrain", "Bangladesh", "Barbados", "Belarus", "Belgium", "Belize", "Benin", "Bermuda", "Bhutan", "Bolivia (Plurinational State of)", "Bonaire, Sint Eustatius and Saba", "Bosnia and Herzegovina", "Botswana", "Bouvet Island", "Brazil", "British Indian Ocean Territory", "Brunei Darussalam", "Bulgaria", "Burkina Faso", "Burundi", "Cabo Verde", "Cambodia", "Cameroon", "Canada", "Cayman Islands", "Central African Republic", "Chad", "Chile", "China", "Christmas Island", "Cocos (Keeling) Islands", "Colombia", "Comoros", "Congo", "Congo (Democratic Republic of the)", "Cook Islands", "Costa Rica", "Côte d'Ivoire", "Croatia", "Cuba", "Curacao", "Cyprus", "Czechia", "Denmark", "Djibouti", "Dominica", "Dominican Republic", "Ecuador", "Egypt", "El Salvador", "Equatorial Guinea", "Eritrea", "Estonia", "Ethiopia", "Falkland Islands (Malvinas)", "Faroe Islands", "Fiji", "Finland", "France", "French Guiana", "French Polynesia", "French Southern Territories", "Gabon", "Gambia", "Georgia", "Germany", "Ghana", "Gibraltar", "Greece", "Greenland", "Grenada", "Guadeloupe", "Guam", "Guatemala", "Guernsey", "Guinea", "Guinea-Bissau", "Guyana", "Haiti", "Heard Island and McDonald Islands", "Holy See", "Honduras", "Hong Kong", "Hungary", "Iceland", "Indonesia", "Iran (Islamic Republic of)", "Iraq", "Ireland", "Isle of Man", "Israel", "Italy", "Jamaica", "Japan", "Jersey", "Jordan", "Kazakhstan", "Kenya", "Kiribati", "Korea (Democratic People's Republic of)", "Korea (Republic of)", "Kuwait", "Kyrgyzstan", "Lao People's Democratic Republic", "Latvia", "Lebanon", "Lesotho", "Liberia", "Libya", "Liechtenstein", "Lithuania", "Luxembourg", "Macao", "Macedonia (the former Yugoslav Republic of)", "Madagascar", "Malawi", "Malaysia", "Maldives", "Mali", "Malta", "Marshall Islands", "Martinique", "Mauritania", "Mauritius", "Mayotte", "Mexico", "Micronesia (Federated States of)", "Moldova (Republic of)", "Monaco", "Mongolia", "Montenegro", "Montserrat", "Morocco", "Mozambique", "Myanmar", "Namibia", "Nauru", "Nepal", "Netherlands", "New Caledonia", "New Zealand", "Nicaragua", "Niger", "Nigeria", "Niue", "Norfolk Island", "Northern Mariana Islands", "Norway", "Oman", "Pakistan", "Palau", "Palestine, State of", "Panama", "Papua New Guinea", "Paraguay", "Peru", "Philippines", "Pitcairn", "Poland", "Portugal", "Puerto Rico", "Qatar", "Réunion", "Romania", "Russian Federation", "Rwanda", "Saint Barthélemy", "Saint Helena, Ascension and Tristan da Cunha", "Saint Kitts and Nevis", "Saint Lucia", "Saint Martin (French part)", "Saint Pierre and Miquelon", "Saint Vincent and the Grenadines", "Samoa", "San Marino", "Sao Tome and Principe", "Saudi Arabia", "Senegal", "Serbia", "Seychelles", "Sierra Leone", "Singapore", "Sint Maarten (Dutch part)", "Slovakia", "Slovenia", "Solomon Islands", "Somalia", "South Africa", "South Georgia and the South Sandwich Islands", "South Sudan", "Spain", "Sri Lanka", "Sudan", "Suriname", "Svalbard and Jan Mayen", "Swaziland", "Sweden", "Switzerland", "Syrian Arab Republic", "Taiwan, Province of China[a]", "Tajikistan", "Tanzania, United Republic of", "Thailand", "Timor-Leste", "Togo", "Tokelau", "Tonga", "Trinidad and Tobago", "Tunisia", "Turkey", "Turkmenistan", "Turks and Caicos Islands", "Tuvalu", "Uganda", "Ukraine", "United Arab Emirates", "United Kingdom of Great Britain and Northern Ireland", "United States of America", "United States Minor Outlying Islands", "Uruguay", "Uzbekistan", "Vanuatu", "Venezuela (Bolivarian Republic of)", "Viet Nam", "Virgin Islands (British)", "Virgin Islands (U.S.)", "Wallis and Futuna", "Western Sahara", "Yemen", "Zambia", "Zimbabwe"})
        Me.cmbCountry.Location = New System.Drawing.Point(357, 123)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(189, 23)
        Me.cmbCountry.TabIndex = 173
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label14.Location = New System.Drawing.Point(84, 121)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(34, 21)
        Me.Label14.TabIndex = 172
        Me.Label14.Text = "State"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbstate
        '
        Me.cmbstate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbstate.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbstate.FormattingEnabled = True
        Me.cmbstate.ItemHeight = 15
        Me.cmbstate.Items.AddRange(New Object() {"", "Andhra Pradesh", "Andaman and Nicobar Islands", "Arunachal Pradesh", "Assam", "Bihar", "Chandigarh", "Chhattisgarh", "Daman and Diu", "Delhi", "Dadra and Nagar Haveli", "Goa", "Gujarat", "Himachal Pradesh", "Haryana", "Jharkhand", "Jammu and Kashmir", "Karnataka", "Kerala", "Lakshadweep", "Meghalaya", "Maharashtra", "Mizoram", "Manipur", "Madhya Pradesh", "Nagaland", "Odisha", "Punjab", "Puducherry", "Rajasthan", "Sikkim", "Tamil Nadu", "Tripura", "Telangana", "Uttar Pradesh", "Uttarakhand", "West Bengal"})
        Me.cmbstate.Location = New System.Drawing.Point(124, 119)
        Me.cmbstate.Name = "cmbstate"
        Me.cmbstate.Size = New System.Drawing.Size(174, 23)
        Me.cmbstate.TabIndex = 171
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(0, 96)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 30)
        Me.Button2.TabIndex = 170
        Me.Button2.Text = "Profile Status"
        Me.Button2.UseVisualStyleBackColor = False
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(0, 96)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(66, 30)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'tregno
        '
        Me.tregno.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tregno.ForeColor = System.Drawing.Color.Purple
        Me.tregno.Location = New System.Drawing.Point(32, 117)
        Me.tregno.MaxLength = 25
        Me.tregno.Name = "tregno"
        Me.tregno.Size = New System.Drawing.Size(20, 21)
        Me.tregno.TabIndex = 169
        Me.tregno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tregno.Visible = False
        '
        'tsid
        '
        Me.tsid.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsid.ForeColor = System.Drawing.Color.Purple
        Me.tsid.Location = New System.Drawing.Point(6, 115)
        Me.tsid.MaxLength = 25
        Me.tsid.Name = "tsid"
        Me.tsid.Size = New System.Drawing.Size(20, 21)
        Me.tsid.TabIndex = 168
        Me.tsid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tsid.Visible = False
        '
        'teno
        '
        Me.teno.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.teno.ForeColor = System.Drawing.Color.Purple
        Me.teno.Location = New System.Drawing.Point(9, 90)
        Me.teno.MaxLength = 25
        Me.teno.Name = "teno"
        Me.teno.Size = New System.Drawing.Size(17, 21)
        Me.teno.TabIndex = 167
        Me.teno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.teno.Visible = False
        '
        'pin
        '
        Me.pin.Font = New System.Drawing.Font("Calibri", 9.7!)
        Me.pin.ForeColor = System.Drawing.Color.Purple
        Me.pin.Location = New System.Drawing.Point(403, 97)
        Me.pin.MaxLength = 10
        Me.pin.Name = "pin"
        Me.pin.Size = New System.Drawing.Size(145, 23)
        Me.pin.TabIndex = 26
        Me.pin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label8.Location = New System.Drawing.Point(454, 2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 21)
        Me.Label8.TabIndex = 164
        Me.Label8.Text = "Address"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'city
        '
        Me.city.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.city.ForeColor = System.Drawing.Color.Purple
        Me.city.Location = New System.Drawing.Point(414, 72)
        Me.city.MaxLength = 200
        Me.city.Name = "city"
        Me.city.Size = New System.Drawing.Size(132, 21)
        Me.city.TabIndex = 25
        Me.city.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ca2
        '
        Me.ca2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ca2.ForeColor = System.Drawing.Color.Purple
        Me.ca2.Location = New System.Drawing.Point(414, 49)
        Me.ca2.MaxLength = 200
        Me.ca2.Name = "ca2"
        Me.ca2.Size = New System.Drawing.Size(132, 21)
        Me.ca2.TabIndex = 20
        Me.ca2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ca1
        '
        Me.ca1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ca1.ForeColor = System.Drawing.Color.Purple
        Me.ca1.Location = New System.Drawing.Point(414, 26)
        Me.ca1.MaxLength = 200
        Me.ca1.Name = "ca1"
        Me.ca1.Size = New System.Drawing.Size(132, 21)
        Me.ca1.TabIndex = 15
        Me.ca1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.m3)
        Me.GroupBox5.Controls.Add(Me.m2)
        Me.GroupBox5.Controls.Add(Me.m1)
        Me.GroupBox5.Location = New System.Drawing.Point(394, 21)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(19, 73)
        Me.GroupBox5.TabIndex = 160
        Me.GroupBox5.TabStop = False
        '
        'm3
        '
        Me.m3.AutoSize = True
        Me.m3.Location = New System.Drawing.Point(0, 54)
        Me.m3.Name = "m3"
        Me.m3.Size = New System.Drawing.Size(14, 13)
        Me.m3.TabIndex = 24
        Me.m3.TabStop = True
        Me.m3.UseVisualStyleBackColor = True
        '
        'm2
        '
        Me.m2.AutoSize = True
        Me.m2.Location = New System.Drawing.Point(0, 31)
        Me.m2.Name = "m2"
        Me.m2.Size = New System.Drawing.Size(14, 13)
        Me.m2.TabIndex = 19
        Me.m2.TabStop = True
        Me.m2.UseVisualStyleBackColor = True
        '
        'm1
        '
        Me.m1.AutoSize = True
        Me.m1.Location = New System.Drawing.Point(0, 12)
        Me.m1.Name = "m1"
        Me.m1.Size = New System.Drawing.Size(14, 13)
        Me.m1.TabIndex = 14
        Me.m1.TabStop = True
        Me.m1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.mb3)
        Me.GroupBox4.Controls.Add(Me.mb2)
        Me.GroupBox4.Controls.Add(Me.mb1)
        Me.GroupBox4.Location = New System.Drawing.Point(215, 21)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(19, 73)
        Me.GroupBox4.TabIndex = 159
        Me.GroupBox4.TabStop = False
        '
        'mb3
        '
        Me.mb3.AutoSize = True
        Me.mb3.Location = New System.Drawing.Point(0, 55)
        Me.mb3.Name = "mb3"
        Me.mb3.Size = New System.Drawing.Size(14, 13)
        Me.mb3.TabIndex = 22
        Me.mb3.TabStop = True
        Me.mb3.UseVisualStyleBackColor = True
        '
        'mb2
        '
        Me.mb2.AutoSize = True
        Me.mb2.Location = New System.Drawing.Point(0, 32)
        Me.mb2.Name = "mb2"
        Me.mb2.Size = New System.Drawing.Size(14, 13)
        Me.mb2.TabIndex = 17
        Me.mb2.TabStop = True
        Me.mb2.UseVisualStyleBackColor = True
        '
        'mb1
        '
        Me.mb1.AutoSize = True
        Me.mb1.Location = New System.Drawing.Point(0, 13)
        Me.mb1.Name = "mb1"
        Me.mb1.Size = New System.Drawing.Size(14, 13)
        Me.mb1.TabIndex = 12
        Me.mb1.TabStop = True
        Me.mb1.UseVisualStyleBackColor = True
        '
        'mmail
        '
        Me.mmail.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mmail.ForeColor = System.Drawing.Color.Purple
        Me.mmail.Location = New System.Drawing.Point(243, 72)
        Me.mmail.MaxLength = 100
        Me.mmail.Name = "mmail"
        Me.mmail.Size = New System.Drawing.Size(145, 21)
        Me.mmail.TabIndex = 23
        Me.mmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fmail
        '
        Me.fmail.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmail.ForeColor = System.Drawing.Color.Purple
        Me.fmail.Location = New System.Drawing.Point(242, 49)
        Me.fmail.MaxLength = 100
        Me.fmail.Name = "fmail"
        Me.fmail.Size = New System.Drawing.Size(146, 21)
        Me.fmail.TabIndex = 18
        Me.fmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label6.Location = New System.Drawing.Point(301, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 21)
        Me.Label6.TabIndex = 156
        Me.Label6.Text = "eMail id"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmail
        '
        Me.cmail.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmail.ForeColor = System.Drawing.Color.Purple
        Me.cmail.Location = New System.Drawing.Point(243, 26)
        Me.cmail.MaxLength = 100
        Me.cmail.Name = "cmail"
        Me.cmail.Size = New System.Drawing.Size(145, 21)
        Me.cmail.TabIndex = 13
        Me.cmail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'mmobile
        '
        Me.mmobile.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mmobile.ForeColor = System.Drawing.Color.Purple
        Me.mmobile.Location = New System.Drawing.Point(64, 72)
        Me.mmobile.MaxLength = 100
        Me.mmobile.Name = "mmobile"
        Me.mmobile.Size = New System.Drawing.Size(145, 21)
        Me.mmobile.TabIndex = 21
        Me.mmobile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fmobile
        '
        Me.fmobile.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmobile.ForeColor = System.Drawing.Color.Purple
        Me.fmobile.Location = New System.Drawing.Point(63, 49)
        Me.fmobile.MaxLength = 100
        Me.fmobile.Name = "fmobile"
        Me.fmobile.Size = New System.Drawing.Size(146, 21)
        Me.fmobile.TabIndex = 16
        Me.fmobile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label4.Location = New System.Drawing.Point(155, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 21)
        Me.Label4.TabIndex = 152
        Me.Label4.Text = "Mobile"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Location = New System.Drawing.Point(6, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 21)
        Me.Label3.TabIndex = 151
        Me.Label3.Text = "Mother"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label2.Location = New System.Drawing.Point(6, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 21)
        Me.Label2.TabIndex = 150
        Me.Label2.Text = "Father"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 21)
        Me.Label1.TabIndex = 149
        Me.Label1.Text = "Student"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmobile
        '
        Me.cmobile.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmobile.ForeColor = System.Drawing.Color.Purple
        Me.cmobile.Location = New System.Drawing.Point(64, 26)
        Me.cmobile.MaxLength = 10
        Me.cmobile.Name = "cmobile"
        Me.cmobile.Size = New System.Drawing.Size(145, 21)
        Me.cmobile.TabIndex = 11
        Me.cmobile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.rbfmale)
        Me.GroupBox1.Controls.Add(Me.rbmale)
        Me.GroupBox1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(460, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(76, 57)
        Me.GroupBox1.TabIndex = 153
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sex"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(27, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 14)
        Me.Label17.TabIndex = 156
        Me.Label17.Text = "*"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'rbfmale
        '
        Me.rbfmale.AutoSize = True
        Me.rbfmale.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbfmale.ForeColor = System.Drawing.Color.Crimson
        Me.rbfmale.Location = New System.Drawing.Point(6, 12)
        Me.rbfmale.Name = "rbfmale"
        Me.rbfmale.Size = New System.Drawing.Size(65, 19)
        Me.rbfmale.TabIndex = 7
        Me.rbfmale.TabStop = True
        Me.rbfmale.Text = "Female"
        Me.rbfmale.UseVisualStyleBackColor = True
        '
        'rbmale
        '
        Me.rbmale.AutoSize = True
        Me.rbmale.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbmale.ForeColor = System.Drawing.Color.Crimson
        Me.rbmale.Location = New System.Drawing.Point(7, 32)
        Me.rbmale.Name = "rbmale"
        Me.rbmale.Size = New System.Drawing.Size(52, 19)
        Me.rbmale.TabIndex = 8
        Me.rbmale.TabStop = True
        Me.rbmale.Text = "Male"
        Me.rbmale.UseVisualStyleBackColor = True
        '
        'tdob
        '
        Me.tdob.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdob.ForeColor = System.Drawing.Color.Purple
        Me.tdob.Location = New System.Drawing.Point(110, 63)
        Me.tdob.MaxLength = 8
        Me.tdob.Name = "tdob"
        Me.tdob.Size = New System.Drawing.Size(117, 23)
        Me.tdob.TabIndex = 9
        Me.tdob.Text = "ddMMyyyy"
        Me.tdob.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label11.Location = New System.Drawing.Point(9, 63)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 21)
        Me.Label11.TabIndex = 148
        Me.Label11.Text = "Date of birth"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tclass
        '
        Me.tclass.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tclass.ForeColor = System.Drawing.Color.Purple
        Me.tclass.Location = New System.Drawing.Point(391, 63)
        Me.tclass.MaxLength = 2
        Me.tclass.Name = "tclass"
        Me.tclass.Size = New System.Drawing.Size(43, 23)
        Me.tclass.TabIndex = 10
        Me.tclass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label9.Location = New System.Drawing.Point(233, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(131, 19)
        Me.Label9.TabIndex = 145
        Me.Label9.Text = "class in AY (2014-15)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(92, 37)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 19)
        Me.Label12.TabIndex = 137
        Me.Label12.Text = "*"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(93, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 19)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "*"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'fname3
        '
        Me.fname3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fname3.ForeColor = System.Drawing.Color.Purple
        Me.fname3.Location = New System.Drawing.Point(317, 36)
        Me.fname3.Name = "fname3"
        Me.fname3.Size = New System.Drawing.Size(117, 23)
        Me.fname3.TabIndex = 6
        '
        'fname2
        '
        Me.fname2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fname2.ForeColor = System.Drawing.Color.Purple
        Me.fname2.Location = New System.Drawing.Point(233, 36)
        Me.fname2.Name = "fname2"
        Me.fname2.Size = New System.Drawing.Size(78, 23)
        Me.fname2.TabIndex = 5
        '
        'fname1
        '
        Me.fname1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fname1.ForeColor = System.Drawing.Color.Purple
        Me.fname1.Location = New System.Drawing.Point(110, 36)
        Me.fname1.Name = "fname1"
        Me.fname1.Size = New System.Drawing.Size(117, 23)
        Me.fname1.TabIndex = 4
        '
        'sname3
        '
        Me.sname3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sname3.ForeColor = System.Drawing.Color.Purple
        Me.sname3.Location = New System.Drawing.Point(317, 10)
        Me.sname3.Name = "sname3"
        Me.sname3.Size = New System.Drawing.Size(117, 23)
        Me.sname3.TabIndex = 3
        '
        'sname2
        '
        Me.sname2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sname2.ForeColor = System.Drawing.Color.Purple
        Me.sname2.Location = New System.Drawing.Point(233, 10)
        Me.sname2.Name = "sname2"
        Me.sname2.Size = New System.Drawing.Size(78, 23)
        Me.sname2.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label7.Location = New System.Drawing.Point(9, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 23)
        Me.Label7.TabIndex = 135
        Me.Label7.Text = "Father's Name"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'sname1
        '
        Me.sname1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sname1.ForeColor = System.Drawing.Color.Purple
        Me.sname1.Location = New System.Drawing.Point(110, 10)
        Me.sname1.Name = "sname1"
        Me.sname1.Size = New System.Drawing.Size(117, 23)
        Me.sname1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label5.Location = New System.Drawing.Point(6, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 23)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Student Name"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Direct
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
        Me.Name = "Direct"
        Me.Text = "Direct Enrollment"
        Me.Panel5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tregno As System.Windows.Forms.TextBox
    Friend WithEvents tsid As System.Windows.Forms.TextBox
    Friend WithEvents teno As System.Windows.Forms.TextBox
    Friend WithEvents pin As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents city As System.Windows.Forms.TextBox
    Friend WithEvents ca2 As System.Windows.Forms.TextBox
    Friend WithEvents ca1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents m3 As System.Windows.Forms.RadioButton
    Friend WithEvents m2 As System.Windows.Forms.RadioButton
    Friend WithEvents m1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents mb3 As System.Windows.Forms.RadioButton
    Friend WithEvents mb2 As System.Windows.Forms.RadioButton
    Friend WithEvents mb1 As System.Windows.Forms.RadioButton
    Friend WithEvents mmail As System.Windows.Forms.TextBox
    Friend WithEvents fmail As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmail As System.Windows.Forms.TextBox
    Friend WithEvents mmobile As System.Windows.Forms.TextBox
    Friend WithEvents fmobile As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmobile As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbfmale As System.Windows.Forms.RadioButton
    Friend WithEvents rbmale As System.Windows.Forms.RadioButton
    Friend WithEvents tdob As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tclass As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fname3 As System.Windows.Forms.TextBox
    Friend WithEvents fname2 As System.Windows.Forms.TextBox
    Friend WithEvents fname1 As System.Windows.Forms.TextBox
    Friend WithEvents sname3 As System.Windows.Forms.TextBox
    Friend WithEvents sname2 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents sname1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbstate As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
End Class
