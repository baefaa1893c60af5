<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class escreen1A2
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
        Me.lblState = New System.Windows.Forms.Label
        Me.cmdProceed = New System.Windows.Forms.Button
        Me.cmbstate = New System.Windows.Forms.ComboBox
        Me.txtRegNo = New System.Windows.Forms.TextBox
        Me.txtSID = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lblState
        '
        Me.lblState.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblState.Location = New System.Drawing.Point(9, 23)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(134, 30)
        Me.lblState.TabIndex = 174
        Me.lblState.Text = "Student Billing State"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdProceed
        '
        Me.cmdProceed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProceed.Location = New System.Drawing.Point(505, 25)
        Me.cmdProceed.Name = "cmdProceed"
        Me.cmdProceed.Size = New System.Drawing.Size(85, 23)
        Me.cmdProceed.TabIndex = 175
        Me.cmdProceed.Text = "Proceed"
        Me.cmdProceed.UseVisualStyleBackColor = True
        '
        'cmbstate
        '
        Me.cmbstate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbstate.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbstate.FormattingEnabled = True
        Me.cmbstate.ItemHeight = 15
        Me.cmbstate.Items.AddRange(New Object() {"Andaman and Nicobar Islands::AN", "Andhra Pradesh::AD", "Arunachal Pradesh::AR", "Assam::AS", "Bihar::BH", "Chandigarh::CH", "Chhattisgarh::CT", "Dadra and Nagar Haveli::DN", "Daman and Diu::DD", "Delhi::DL", "Goa::GA", "Gujarat::GJ", "Haryana::HR", "Himachal Pradesh::HP", "Jammu and Kashmir::JK", "Jharkhand::JH", "Karnataka::KA", "Kerala::KL", "Lakshadweep::LD", "Madhya Pradesh::MP", "Maharashtra::MH", "Manipur::MN", "Meghalaya::ME", "Mizoram::MI", "Nagaland::NL", "Odisha::OR", "Puducherry::PY", "Punjab::PB", "Rajasthan::RJ", "Sikkim::SK", "Tamil Nadu::TN", "Telangana::TS", "Tripura::TR", "Uttar Pradesh::UP", "Uttarakhand::UT", "West Bengal::WB"})
        Me.cmbstate.Location = New System.Drawing.Point(172, 25)
        Me.cmbstate.Name = "cmbstate"
        Me.cmbstate.Size = New System.Drawing.Size(317, 23)
        Me.cmbstate.TabIndex = 176
        '
        'txtRegNo
        '
        Me.txtRegNo.Location = New System.Drawing.Point(216, -1)
        Me.txtRegNo.Name = "txtRegNo"
        Me.txtRegNo.Size = New System.Drawing.Size(149, 20)
        Me.txtRegNo.TabIndex = 177
        Me.txtRegNo.Visible = False
        '
        'txtSID
        '
        Me.txtSID.Location = New System.Drawing.Point(371, -1)
        Me.txtSID.Name = "txtSID"
        Me.txtSID.Size = New System.Drawing.Size(149, 20)
        Me.txtSID.TabIndex = 178
        Me.txtSID.Visible = False
        '
        'escreen1A2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(602, 64)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtSID)
        Me.Controls.Add(Me.txtRegNo)
        Me.Controls.Add(Me.cmbstate)
        Me.Controls.Add(Me.cmdProceed)
        Me.Controls.Add(Me.lblState)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "escreen1A2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "escreen1A2"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents cmdProceed As System.Windows.Forms.Button
    Friend WithEvents cmbstate As System.Windows.Forms.ComboBox
    Friend WithEvents txtRegNo As System.Windows.Forms.TextBox
    Friend WithEvents txtSID As System.Windows.Forms.TextBox
End Class
