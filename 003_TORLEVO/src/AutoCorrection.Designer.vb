<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoCorrection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutoCorrection))
        Me.PBs_Label = New System.Windows.Forms.Label
        Me.AutoCorrectOptions_GroupBox = New System.Windows.Forms.GroupBox
        Me.coldrefprompt_CheckBox = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.shutterlag_ComboBox = New System.Windows.Forms.ComboBox
        Me.auto_onAndoffplane_RadioButton = New System.Windows.Forms.RadioButton
        Me.auto_offplaneOnly_RadioButton = New System.Windows.Forms.RadioButton
        Me.auto_onplaneOnly_RadioButton = New System.Windows.Forms.RadioButton
        Me.outputtriggercontrol_CheckBox = New System.Windows.Forms.CheckBox
        Me.auto_hours_ComboBox = New System.Windows.Forms.ComboBox
        Me.auto_min_ComboBox = New System.Windows.Forms.ComboBox
        Me.auto_sec_ComboBox = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.intervalms_TextBox = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.InGaAs_Label = New System.Windows.Forms.Label
        Me.restoreGainCoeff_CheckBox = New System.Windows.Forms.CheckBox
        Me.AutoCorrectOptions_GroupBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PBs_Label
        '
        Me.PBs_Label.AutoSize = True
        Me.PBs_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PBs_Label.Location = New System.Drawing.Point(12, 9)
        Me.PBs_Label.Name = "PBs_Label"
        Me.PBs_Label.Size = New System.Drawing.Size(611, 85)
        Me.PBs_Label.TabIndex = 0
        Me.PBs_Label.Text = resources.GetString("PBs_Label.Text")
        '
        'AutoCorrectOptions_GroupBox
        '
        Me.AutoCorrectOptions_GroupBox.Controls.Add(Me.restoreGainCoeff_CheckBox)
        Me.AutoCorrectOptions_GroupBox.Controls.Add(Me.coldrefprompt_CheckBox)
        Me.AutoCorrectOptions_GroupBox.Controls.Add(Me.Label6)
        Me.AutoCorrectOptions_GroupBox.Controls.Add(Me.shutterlag_ComboBox)
        Me.AutoCorrectOptions_GroupBox.Controls.Add(Me.auto_onAndoffplane_RadioButton)
        Me.AutoCorrectOptions_GroupBox.Controls.Add(Me.auto_offplaneOnly_RadioButton)
        Me.AutoCorrectOptions_GroupBox.Controls.Add(Me.auto_onplaneOnly_RadioButton)
        Me.AutoCorrectOptions_GroupBox.Controls.Add(Me.outputtriggercontrol_CheckBox)
        Me.AutoCorrectOptions_GroupBox.Location = New System.Drawing.Point(38, 97)
        Me.AutoCorrectOptions_GroupBox.Name = "AutoCorrectOptions_GroupBox"
        Me.AutoCorrectOptions_GroupBox.Size = New System.Drawing.Size(327, 299)
        Me.AutoCorrectOptions_GroupBox.TabIndex = 1
        Me.AutoCorrectOptions_GroupBox.TabStop = False
        Me.AutoCorrectOptions_GroupBox.Text = "Auto Offset Correction Options"
        '
        'coldrefprompt_CheckBox
        '
        Me.coldrefprompt_CheckBox.AutoSize = True
        Me.coldrefprompt_CheckBox.Location = New System.Drawing.Point(17, 88)
        Me.coldrefprompt_CheckBox.Name = "coldrefprompt_CheckBox"
        Me.coldrefprompt_CheckBox.Size = New System.Drawing.Size(168, 17)
        Me.coldrefprompt_CheckBox.TabIndex = 11
        Me.coldrefprompt_CheckBox.Text = "Prompt user for cold reference"
        Me.coldrefprompt_CheckBox.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(47, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(117, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Shutter Lag Time (ms) *"
        '
        'shutterlag_ComboBox
        '
        Me.shutterlag_ComboBox.FormattingEnabled = True
        Me.shutterlag_ComboBox.Location = New System.Drawing.Point(50, 55)
        Me.shutterlag_ComboBox.Name = "shutterlag_ComboBox"
        Me.shutterlag_ComboBox.Size = New System.Drawing.Size(61, 21)
        Me.shutterlag_ComboBox.TabIndex = 4
        '
        'auto_onAndoffplane_RadioButton
        '
        Me.auto_onAndoffplane_RadioButton.AutoSize = True
        Me.auto_onAndoffplane_RadioButton.Location = New System.Drawing.Point(17, 201)
        Me.auto_onAndoffplane_RadioButton.Name = "auto_onAndoffplane_RadioButton"
        Me.auto_onAndoffplane_RadioButton.Size = New System.Drawing.Size(219, 43)
        Me.auto_onAndoffplane_RadioButton.TabIndex = 3
        Me.auto_onAndoffplane_RadioButton.TabStop = True
        Me.auto_onAndoffplane_RadioButton.Text = "On Plane and Off Plane Offset Correction" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Prior Post Gain Correction Re" & _
            "stored" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  if selected)"
        Me.auto_onAndoffplane_RadioButton.UseVisualStyleBackColor = True
        '
        'auto_offplaneOnly_RadioButton
        '
        Me.auto_offplaneOnly_RadioButton.AutoSize = True
        Me.auto_offplaneOnly_RadioButton.Location = New System.Drawing.Point(17, 147)
        Me.auto_offplaneOnly_RadioButton.Name = "auto_offplaneOnly_RadioButton"
        Me.auto_offplaneOnly_RadioButton.Size = New System.Drawing.Size(195, 43)
        Me.auto_offplaneOnly_RadioButton.TabIndex = 2
        Me.auto_offplaneOnly_RadioButton.TabStop = True
        Me.auto_offplaneOnly_RadioButton.Text = "Only Off Plane Offset Correction" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Prior Post Gain Correction Restore" & _
            "d" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  if selected)"
        Me.auto_offplaneOnly_RadioButton.UseVisualStyleBackColor = True
        '
        'auto_onplaneOnly_RadioButton
        '
        Me.auto_onplaneOnly_RadioButton.AutoSize = True
        Me.auto_onplaneOnly_RadioButton.Location = New System.Drawing.Point(17, 111)
        Me.auto_onplaneOnly_RadioButton.Name = "auto_onplaneOnly_RadioButton"
        Me.auto_onplaneOnly_RadioButton.Size = New System.Drawing.Size(223, 30)
        Me.auto_onplaneOnly_RadioButton.TabIndex = 1
        Me.auto_onplaneOnly_RadioButton.TabStop = True
        Me.auto_onplaneOnly_RadioButton.Text = "Only On Plane Offset Correction" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Prior Post Gain and Level NOT Restor" & _
            "ed)"
        Me.auto_onplaneOnly_RadioButton.UseVisualStyleBackColor = True
        '
        'outputtriggercontrol_CheckBox
        '
        Me.outputtriggercontrol_CheckBox.AutoSize = True
        Me.outputtriggercontrol_CheckBox.Location = New System.Drawing.Point(17, 19)
        Me.outputtriggercontrol_CheckBox.Name = "outputtriggercontrol_CheckBox"
        Me.outputtriggercontrol_CheckBox.Size = New System.Drawing.Size(204, 17)
        Me.outputtriggercontrol_CheckBox.TabIndex = 0
        Me.outputtriggercontrol_CheckBox.Text = "Use Output Trigger for Shutter Control"
        Me.outputtriggercontrol_CheckBox.UseVisualStyleBackColor = True
        '
        'auto_hours_ComboBox
        '
        Me.auto_hours_ComboBox.FormattingEnabled = True
        Me.auto_hours_ComboBox.Location = New System.Drawing.Point(34, 45)
        Me.auto_hours_ComboBox.Name = "auto_hours_ComboBox"
        Me.auto_hours_ComboBox.Size = New System.Drawing.Size(45, 21)
        Me.auto_hours_ComboBox.TabIndex = 2
        '
        'auto_min_ComboBox
        '
        Me.auto_min_ComboBox.FormattingEnabled = True
        Me.auto_min_ComboBox.Location = New System.Drawing.Point(85, 45)
        Me.auto_min_ComboBox.Name = "auto_min_ComboBox"
        Me.auto_min_ComboBox.Size = New System.Drawing.Size(45, 21)
        Me.auto_min_ComboBox.TabIndex = 3
        '
        'auto_sec_ComboBox
        '
        Me.auto_sec_ComboBox.FormattingEnabled = True
        Me.auto_sec_ComboBox.Location = New System.Drawing.Point(136, 45)
        Me.auto_sec_ComboBox.Name = "auto_sec_ComboBox"
        Me.auto_sec_ComboBox.Size = New System.Drawing.Size(45, 21)
        Me.auto_sec_ComboBox.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Hours"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(82, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Mins"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(133, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Secs"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.intervalms_TextBox)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.auto_sec_ComboBox)
        Me.GroupBox1.Controls.Add(Me.auto_min_ComboBox)
        Me.GroupBox1.Controls.Add(Me.auto_hours_ComboBox)
        Me.GroupBox1.Location = New System.Drawing.Point(371, 97)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(228, 123)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Auto Offset Correction Interval"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Interval (ms)"
        '
        'intervalms_TextBox
        '
        Me.intervalms_TextBox.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.intervalms_TextBox.Location = New System.Drawing.Point(34, 89)
        Me.intervalms_TextBox.Name = "intervalms_TextBox"
        Me.intervalms_TextBox.ReadOnly = True
        Me.intervalms_TextBox.Size = New System.Drawing.Size(61, 20)
        Me.intervalms_TextBox.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(29, 399)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(245, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "* Shutter Lag Time = time for shutter to open/close"
        '
        'InGaAs_Label
        '
        Me.InGaAs_Label.AutoSize = True
        Me.InGaAs_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InGaAs_Label.Location = New System.Drawing.Point(12, 9)
        Me.InGaAs_Label.Name = "InGaAs_Label"
        Me.InGaAs_Label.Size = New System.Drawing.Size(611, 68)
        Me.InGaAs_Label.TabIndex = 11
        Me.InGaAs_Label.Text = resources.GetString("InGaAs_Label.Text")
        '
        'restoreGainCoeff_CheckBox
        '
        Me.restoreGainCoeff_CheckBox.AutoSize = True
        Me.restoreGainCoeff_CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.restoreGainCoeff_CheckBox.ForeColor = System.Drawing.Color.Navy
        Me.restoreGainCoeff_CheckBox.Location = New System.Drawing.Point(17, 263)
        Me.restoreGainCoeff_CheckBox.Name = "restoreGainCoeff_CheckBox"
        Me.restoreGainCoeff_CheckBox.Size = New System.Drawing.Size(277, 20)
        Me.restoreGainCoeff_CheckBox.TabIndex = 12
        Me.restoreGainCoeff_CheckBox.Text = "Restore Gain Correction Coefficients"
        Me.restoreGainCoeff_CheckBox.UseVisualStyleBackColor = True
        '
        'AutoCorrection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(634, 423)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.AutoCorrectOptions_GroupBox)
        Me.Controls.Add(Me.PBs_Label)
        Me.Controls.Add(Me.InGaAs_Label)
        Me.Name = "AutoCorrection"
        Me.Text = "Automatic Uniformity Correction Setup"
        Me.AutoCorrectOptions_GroupBox.ResumeLayout(False)
        Me.AutoCorrectOptions_GroupBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PBs_Label As System.Windows.Forms.Label
    Friend WithEvents AutoCorrectOptions_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents auto_onAndoffplane_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents auto_offplaneOnly_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents auto_onplaneOnly_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents outputtriggercontrol_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents auto_hours_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents auto_min_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents auto_sec_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents intervalms_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents shutterlag_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents coldrefprompt_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents InGaAs_Label As System.Windows.Forms.Label
    Friend WithEvents restoreGainCoeff_CheckBox As System.Windows.Forms.CheckBox
End Class
