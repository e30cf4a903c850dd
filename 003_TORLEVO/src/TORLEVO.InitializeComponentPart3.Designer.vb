Partial Class TORLEVO
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TORLEVO))
        Me.badpixel_GroupBox.Controls.Add(Me.BP11_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP08_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP07_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP12_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP03_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP01_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP14_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP05_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP10_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP09_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP06_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP13_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP02_label)
        Me.badpixel_GroupBox.Location = New System.Drawing.Point(217, 27)
        Me.badpixel_GroupBox.Name = "badpixel_GroupBox"
        Me.badpixel_GroupBox.Size = New System.Drawing.Size(232, 108)
        Me.badpixel_GroupBox.TabIndex = 16
        Me.badpixel_GroupBox.TabStop = False
        Me.badpixel_GroupBox.Text = "Bad Pixel List (L to R Readout Referenced)"
        '
        'BP00_label
        '
        Me.BP00_label.BackColor = System.Drawing.Color.White
        Me.BP00_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP00_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP00_label.Location = New System.Drawing.Point(6, 16)
        Me.BP00_label.Name = "BP00_label"
        Me.BP00_label.Size = New System.Drawing.Size(50, 21)
        Me.BP00_label.TabIndex = 0
        Me.BP00_label.Text = "000"
        '
        'BP15_label
        '
        Me.BP15_label.BackColor = System.Drawing.Color.White
        Me.BP15_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP15_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP15_label.Location = New System.Drawing.Point(174, 79)
        Me.BP15_label.Name = "BP15_label"
        Me.BP15_label.Size = New System.Drawing.Size(50, 21)
        Me.BP15_label.TabIndex = 15
        Me.BP15_label.Text = "000"
        '
        'BP04_label
        '
        Me.BP04_label.BackColor = System.Drawing.Color.White
        Me.BP04_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP04_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP04_label.Location = New System.Drawing.Point(6, 37)
        Me.BP04_label.Name = "BP04_label"
        Me.BP04_label.Size = New System.Drawing.Size(50, 21)
        Me.BP04_label.TabIndex = 1
        Me.BP04_label.Text = "000"
        '
        'BP11_label
        '
        Me.BP11_label.BackColor = System.Drawing.Color.White
        Me.BP11_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP11_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP11_label.Location = New System.Drawing.Point(174, 58)
        Me.BP11_label.Name = "BP11_label"
        Me.BP11_label.Size = New System.Drawing.Size(50, 21)
        Me.BP11_label.TabIndex = 14
        Me.BP11_label.Text = "000"
        '
        'BP08_label
        '
        Me.BP08_label.BackColor = System.Drawing.Color.White
        Me.BP08_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP08_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP08_label.Location = New System.Drawing.Point(6, 58)
        Me.BP08_label.Name = "BP08_label"
        Me.BP08_label.Size = New System.Drawing.Size(50, 21)
        Me.BP08_label.TabIndex = 2
        Me.BP08_label.Text = "000"
        '
        'BP07_label
        '
        Me.BP07_label.BackColor = System.Drawing.Color.White
        Me.BP07_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP07_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP07_label.Location = New System.Drawing.Point(174, 37)
        Me.BP07_label.Name = "BP07_label"
        Me.BP07_label.Size = New System.Drawing.Size(50, 21)
        Me.BP07_label.TabIndex = 13
        Me.BP07_label.Text = "000"
        '
        'BP12_label
        '
        Me.BP12_label.BackColor = System.Drawing.Color.White
        Me.BP12_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP12_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP12_label.Location = New System.Drawing.Point(6, 79)
        Me.BP12_label.Name = "BP12_label"
        Me.BP12_label.Size = New System.Drawing.Size(50, 21)
        Me.BP12_label.TabIndex = 3
        Me.BP12_label.Text = "000"
        '
        'BP03_label
        '
        Me.BP03_label.BackColor = System.Drawing.Color.White
        Me.BP03_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP03_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP03_label.Location = New System.Drawing.Point(174, 16)
        Me.BP03_label.Name = "BP03_label"
        Me.BP03_label.Size = New System.Drawing.Size(50, 21)
        Me.BP03_label.TabIndex = 12
        Me.BP03_label.Text = "000"
        '
        'BP01_label
        '
        Me.BP01_label.BackColor = System.Drawing.Color.White
        Me.BP01_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP01_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP01_label.Location = New System.Drawing.Point(62, 16)
        Me.BP01_label.Name = "BP01_label"
        Me.BP01_label.Size = New System.Drawing.Size(50, 21)
        Me.BP01_label.TabIndex = 4
        Me.BP01_label.Text = "000"
        '
        'BP14_label
        '
        Me.BP14_label.BackColor = System.Drawing.Color.White
        Me.BP14_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP14_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP14_label.Location = New System.Drawing.Point(118, 79)
        Me.BP14_label.Name = "BP14_label"
        Me.BP14_label.Size = New System.Drawing.Size(50, 21)
        Me.BP14_label.TabIndex = 11
        Me.BP14_label.Text = "000"
        '
        'BP05_label
        '
        Me.BP05_label.BackColor = System.Drawing.Color.White
        Me.BP05_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP05_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP05_label.Location = New System.Drawing.Point(62, 37)
        Me.BP05_label.Name = "BP05_label"
        Me.BP05_label.Size = New System.Drawing.Size(50, 21)
        Me.BP05_label.TabIndex = 5
        Me.BP05_label.Text = "000"
        '
        'BP10_label
        '
        Me.BP10_label.BackColor = System.Drawing.Color.White
        Me.BP10_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP10_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP10_label.Location = New System.Drawing.Point(118, 58)
        Me.BP10_label.Name = "BP10_label"
        Me.BP10_label.Size = New System.Drawing.Size(50, 21)
        Me.BP10_label.TabIndex = 10
        Me.BP10_label.Text = "000"
        '
        'BP09_label
        '
        Me.BP09_label.BackColor = System.Drawing.Color.White
        Me.BP09_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP09_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP09_label.Location = New System.Drawing.Point(62, 58)
        Me.BP09_label.Name = "BP09_label"
        Me.BP09_label.Size = New System.Drawing.Size(50, 21)
        Me.BP09_label.TabIndex = 6
        Me.BP09_label.Text = "000"
        '
        'BP06_label
        '
        Me.BP06_label.BackColor = System.Drawing.Color.White
        Me.BP06_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP06_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP06_label.Location = New System.Drawing.Point(118, 37)
        Me.BP06_label.Name = "BP06_label"
        Me.BP06_label.Size = New System.Drawing.Size(50, 21)
        Me.BP06_label.TabIndex = 9
        Me.BP06_label.Text = "000"
        '
        'BP13_label
        '
        Me.BP13_label.BackColor = System.Drawing.Color.White
        Me.BP13_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP13_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP13_label.Location = New System.Drawing.Point(62, 79)
        Me.BP13_label.Name = "BP13_label"
        Me.BP13_label.Size = New System.Drawing.Size(50, 21)
        Me.BP13_label.TabIndex = 7
        Me.BP13_label.Text = "000"
        '
        'BP02_label
        '
        Me.BP02_label.BackColor = System.Drawing.Color.White
        Me.BP02_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.BP02_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BP02_label.Location = New System.Drawing.Point(118, 16)
        Me.BP02_label.Name = "BP02_label"
        Me.BP02_label.Size = New System.Drawing.Size(50, 21)
        Me.BP02_label.TabIndex = 8
        Me.BP02_label.Text = "000"
        '
        'TabPage_Readout
        '
        Me.TabPage_Readout.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_Readout.Controls.Add(Me.Label_Readoutsettings)
        Me.TabPage_Readout.Controls.Add(Me.ReadoutGroupBox)
        Me.TabPage_Readout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage_Readout.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Readout.Name = "TabPage_Readout"
        Me.TabPage_Readout.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_Readout.TabIndex = 3
        Me.TabPage_Readout.Text = "Readout Control"
        '
        'Label_Readoutsettings
        '
        Me.Label_Readoutsettings.AutoSize = True
        Me.Label_Readoutsettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Readoutsettings.ForeColor = System.Drawing.Color.Red
        Me.Label_Readoutsettings.Location = New System.Drawing.Point(3, 128)
        Me.Label_Readoutsettings.Name = "Label_Readoutsettings"
        Me.Label_Readoutsettings.Size = New System.Drawing.Size(390, 20)
        Me.Label_Readoutsettings.TabIndex = 33
        Me.Label_Readoutsettings.Text = "Readout Settings Disabled in Ext. Trigger Mode"
        '
        'ReadoutGroupBox
        '
        Me.ReadoutGroupBox.Controls.Add(Me.readoutorder_CheckBox)
        Me.ReadoutGroupBox.Controls.Add(Me.ReadoutStop_TrackBar)
        Me.ReadoutGroupBox.Controls.Add(Me.Label19)
        Me.ReadoutGroupBox.Controls.Add(Me.ReadoutStart_TrackBar)
        Me.ReadoutGroupBox.Controls.Add(Me.ReadoutStart_Label)
        Me.ReadoutGroupBox.Controls.Add(Me.Label56)
        Me.ReadoutGroupBox.Controls.Add(Me.Label21)
        Me.ReadoutGroupBox.Controls.Add(Me.Label47)
        Me.ReadoutGroupBox.Controls.Add(Me.ReadoutStop_label)
        Me.ReadoutGroupBox.Controls.Add(Me.RPixel_TextBox)
        Me.ReadoutGroupBox.Controls.Add(Me.Label9)
        Me.ReadoutGroupBox.Controls.Add(Me.LPixel_TextBox)
        Me.ReadoutGroupBox.Controls.Add(Me.WindowSize_Label)
        Me.ReadoutGroupBox.Controls.Add(Me.fullframeread_Button)
        Me.ReadoutGroupBox.Controls.Add(Me.Label11)
        Me.ReadoutGroupBox.Controls.Add(Me.Label20)
        Me.ReadoutGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.ReadoutGroupBox.Name = "ReadoutGroupBox"
        Me.ReadoutGroupBox.Size = New System.Drawing.Size(994, 145)
        Me.ReadoutGroupBox.TabIndex = 34
        Me.ReadoutGroupBox.TabStop = False
        '
        'readoutorder_CheckBox
        '
        Me.readoutorder_CheckBox.AutoSize = True
        Me.readoutorder_CheckBox.Location = New System.Drawing.Point(6, 16)
        Me.readoutorder_CheckBox.Name = "readoutorder_CheckBox"
        Me.readoutorder_CheckBox.Size = New System.Drawing.Size(150, 17)
        Me.readoutorder_CheckBox.TabIndex = 0
        Me.readoutorder_CheckBox.Text = "Readout in Reverse Order"
        Me.readoutorder_CheckBox.UseVisualStyleBackColor = True
        '
        'ReadoutStop_TrackBar
        '
        Me.ReadoutStop_TrackBar.AutoSize = False
        Me.ReadoutStop_TrackBar.Location = New System.Drawing.Point(6, 102)
        Me.ReadoutStop_TrackBar.Name = "ReadoutStop_TrackBar"
        Me.ReadoutStop_TrackBar.Size = New System.Drawing.Size(315, 30)
        Me.ReadoutStop_TrackBar.TabIndex = 32
        Me.ReadoutStop_TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 46)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(209, 13)
        Me.Label19.TabIndex = 14
        Me.Label19.Text = "Array Left Address Pixel (L->R Referenced)"
        '
        'ReadoutStart_TrackBar
        '
        Me.ReadoutStart_TrackBar.AutoSize = False
        Me.ReadoutStart_TrackBar.Location = New System.Drawing.Point(6, 59)
        Me.ReadoutStart_TrackBar.Name = "ReadoutStart_TrackBar"
        Me.ReadoutStart_TrackBar.Size = New System.Drawing.Size(315, 30)
        Me.ReadoutStart_TrackBar.TabIndex = 31
        Me.ReadoutStart_TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'ReadoutStart_Label
        '
        Me.ReadoutStart_Label.BackColor = System.Drawing.Color.White
        Me.ReadoutStart_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ReadoutStart_Label.Location = New System.Drawing.Point(544, 58)
        Me.ReadoutStart_Label.Name = "ReadoutStart_Label"
        Me.ReadoutStart_Label.Size = New System.Drawing.Size(39, 18)
        Me.ReadoutStart_Label.TabIndex = 15
        Me.ReadoutStart_Label.Text = "Label11"
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.White
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.Location = New System.Drawing.Point(701, 118)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(269, 15)
        Me.Label56.TabIndex = 30
        Me.Label56.Text = "               if readout is not full frame               "
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 89)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(216, 13)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "Array Right Address Pixel (L->R Referenced)"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.White
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Red
        Me.Label47.Location = New System.Drawing.Point(701, 103)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(269, 15)
        Me.Label47.TabIndex = 29
        Me.Label47.Text = "***Note: Pixel Graph Data Hotspots are disabled"
        '
        'ReadoutStop_label
        '
        Me.ReadoutStop_label.BackColor = System.Drawing.Color.White
        Me.ReadoutStop_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ReadoutStop_label.Location = New System.Drawing.Point(544, 83)
        Me.ReadoutStop_label.Name = "ReadoutStop_label"
        Me.ReadoutStop_label.Size = New System.Drawing.Size(39, 18)
        Me.ReadoutStop_label.TabIndex = 19
        Me.ReadoutStop_label.Text = "Label11"
        '
        'RPixel_TextBox
        '
        Me.RPixel_TextBox.Location = New System.Drawing.Point(324, 102)
        Me.RPixel_TextBox.Name = "RPixel_TextBox"
        Me.RPixel_TextBox.Size = New System.Drawing.Size(40, 20)
        Me.RPixel_TextBox.TabIndex = 28
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(460, 109)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Window Size ="
        '
        'LPixel_TextBox
        '
        Me.LPixel_TextBox.Location = New System.Drawing.Point(324, 59)
        Me.LPixel_TextBox.Name = "LPixel_TextBox"
        Me.LPixel_TextBox.Size = New System.Drawing.Size(40, 20)
        Me.LPixel_TextBox.TabIndex = 27
        '
        'WindowSize_Label
        '
        Me.WindowSize_Label.BackColor = System.Drawing.Color.White
        Me.WindowSize_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WindowSize_Label.Location = New System.Drawing.Point(544, 108)
        Me.WindowSize_Label.Name = "WindowSize_Label"
        Me.WindowSize_Label.Size = New System.Drawing.Size(39, 18)
        Me.WindowSize_Label.TabIndex = 21
        Me.WindowSize_Label.Text = "Label11"
        '
        'fullframeread_Button
        '
        Me.fullframeread_Button.Location = New System.Drawing.Point(654, 42)
        Me.fullframeread_Button.Name = "fullframeread_Button"
        Me.fullframeread_Button.Size = New System.Drawing.Size(202, 30)
        Me.fullframeread_Button.TabIndex = 26
        Me.fullframeread_Button.Text = "Set Left to Right Full Frame"
        Me.fullframeread_Button.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(431, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(107, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Readout Start Pixel ="
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(431, 84)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(107, 13)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "Readout Stop Pixel ="
        '
        'TabPage_TECControl
        '
        Me.TabPage_TECControl.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_TECControl.Controls.Add(Me.TEC_extTrig_Label)
        Me.TabPage_TECControl.Controls.Add(Me.tec_Installed_Label)
        Me.TabPage_TECControl.Controls.Add(Me.TECReadback_GroupBox)
        Me.TabPage_TECControl.Controls.Add(Me.TECMonitor_GroupBox)
        Me.TabPage_TECControl.Controls.Add(Me.TECSetPoint_GroupBox)
        Me.TabPage_TECControl.Controls.Add(Me.tecpower_PictureBox)
        Me.TabPage_TECControl.Controls.Add(Me.TECPower_Button)
        Me.TabPage_TECControl.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_TECControl.Name = "TabPage_TECControl"
        Me.TabPage_TECControl.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_TECControl.TabIndex = 8
        Me.TabPage_TECControl.Text = "TEC Control"
        '
        'TEC_extTrig_Label
        '
        Me.TEC_extTrig_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TEC_extTrig_Label.Location = New System.Drawing.Point(165, 24)
        Me.TEC_extTrig_Label.Name = "TEC_extTrig_Label"
        Me.TEC_extTrig_Label.Size = New System.Drawing.Size(195, 50)
        Me.TEC_extTrig_Label.TabIndex = 30
        Me.TEC_extTrig_Label.Text = "Temp Set Disabled in Ext Trig Mode"
        '
        'tec_Installed_Label
        '
        Me.tec_Installed_Label.AutoSize = True
        Me.tec_Installed_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tec_Installed_Label.Location = New System.Drawing.Point(208, 8)
        Me.tec_Installed_Label.Name = "tec_Installed_Label"
        Me.tec_Installed_Label.Size = New System.Drawing.Size(144, 18)
        Me.tec_Installed_Label.TabIndex = 29
        Me.tec_Installed_Label.Text = "TEC Not Installed!"
        '
        'TECReadback_GroupBox
        '
        Me.TECReadback_GroupBox.Controls.Add(Me.AutoPoll_CheckBox)
        Me.TECReadback_GroupBox.Controls.Add(Me.interval_2p0_RadioButton)
        Me.TECReadback_GroupBox.Controls.Add(Me.interval_0p5_RadioButton)
        Me.TECReadback_GroupBox.Controls.Add(Me.TEC_Polling_CheckBox)
        Me.TECReadback_GroupBox.Controls.Add(Me.tecStatus_stability_Label)
        Me.TECReadback_GroupBox.Controls.Add(Me.tecStatus_cooling_Label)
        Me.TECReadback_GroupBox.Controls.Add(Me.tecStatus_power_Label)
        Me.TECReadback_GroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TECReadback_GroupBox.Location = New System.Drawing.Point(383, 8)
        Me.TECReadback_GroupBox.Name = "TECReadback_GroupBox"
        Me.TECReadback_GroupBox.Size = New System.Drawing.Size(230, 139)
        Me.TECReadback_GroupBox.TabIndex = 15
        Me.TECReadback_GroupBox.TabStop = False
        Me.TECReadback_GroupBox.Text = "TEC Status Readback"
        '
        'AutoPoll_CheckBox
        '
        Me.AutoPoll_CheckBox.AutoSize = True
        Me.AutoPoll_CheckBox.Location = New System.Drawing.Point(116, 72)
        Me.AutoPoll_CheckBox.Name = "AutoPoll_CheckBox"
        Me.AutoPoll_CheckBox.Size = New System.Drawing.Size(108, 17)
        Me.AutoPoll_CheckBox.TabIndex = 26
        Me.AutoPoll_CheckBox.Text = "Auto Poll Rate"
        Me.AutoPoll_CheckBox.UseVisualStyleBackColor = True
        '
        'interval_2p0_RadioButton
        '
        Me.interval_2p0_RadioButton.AutoSize = True
        Me.interval_2p0_RadioButton.Location = New System.Drawing.Point(130, 118)
        Me.interval_2p0_RadioButton.Name = "interval_2p0_RadioButton"
        Me.interval_2p0_RadioButton.Size = New System.Drawing.Size(94, 17)
        Me.interval_2p0_RadioButton.TabIndex = 25
        Me.interval_2p0_RadioButton.TabStop = True
        Me.interval_2p0_RadioButton.Text = "2.0 Sec Poll"
        Me.interval_2p0_RadioButton.UseVisualStyleBackColor = True
        '
        'interval_0p5_RadioButton
        '
        Me.interval_0p5_RadioButton.AutoSize = True
        Me.interval_0p5_RadioButton.Location = New System.Drawing.Point(130, 95)
        Me.interval_0p5_RadioButton.Name = "interval_0p5_RadioButton"
        Me.interval_0p5_RadioButton.Size = New System.Drawing.Size(94, 17)
        Me.interval_0p5_RadioButton.TabIndex = 24
        Me.interval_0p5_RadioButton.TabStop = True
        Me.interval_0p5_RadioButton.Text = "0.5 Sec Poll"
        Me.interval_0p5_RadioButton.UseVisualStyleBackColor = True
        '
        'TEC_Polling_CheckBox
        '
        Me.TEC_Polling_CheckBox.AutoSize = True
        Me.TEC_Polling_CheckBox.Location = New System.Drawing.Point(15, 22)
        Me.TEC_Polling_CheckBox.Name = "TEC_Polling_CheckBox"
        Me.TEC_Polling_CheckBox.Size = New System.Drawing.Size(179, 17)
        Me.TEC_Polling_CheckBox.TabIndex = 23
        Me.TEC_Polling_CheckBox.Text = "Poll TEC (Interval = 15sec)"
        Me.TEC_Polling_CheckBox.UseVisualStyleBackColor = True
        '
        'tecStatus_stability_Label
        '
        Me.tecStatus_stability_Label.AutoSize = True
        Me.tecStatus_stability_Label.BackColor = System.Drawing.Color.White
        Me.tecStatus_stability_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tecStatus_stability_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tecStatus_stability_Label.Location = New System.Drawing.Point(15, 109)
        Me.tecStatus_stability_Label.Name = "tecStatus_stability_Label"
        Me.tecStatus_stability_Label.Size = New System.Drawing.Size(94, 20)
        Me.tecStatus_stability_Label.TabIndex = 22
        Me.tecStatus_stability_Label.Text = "--------------"
        '
        'tecStatus_cooling_Label
        '
        Me.tecStatus_cooling_Label.AutoSize = True
        Me.tecStatus_cooling_Label.BackColor = System.Drawing.Color.White
        Me.tecStatus_cooling_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tecStatus_cooling_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tecStatus_cooling_Label.Location = New System.Drawing.Point(15, 76)
        Me.tecStatus_cooling_Label.Name = "tecStatus_cooling_Label"
        Me.tecStatus_cooling_Label.Size = New System.Drawing.Size(94, 20)
        Me.tecStatus_cooling_Label.TabIndex = 21
        Me.tecStatus_cooling_Label.Text = "--------------"
        '
        'tecStatus_power_Label
        '
        Me.tecStatus_power_Label.AutoSize = True
        Me.tecStatus_power_Label.BackColor = System.Drawing.Color.White
        Me.tecStatus_power_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tecStatus_power_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tecStatus_power_Label.Location = New System.Drawing.Point(15, 42)
        Me.tecStatus_power_Label.Name = "tecStatus_power_Label"
        Me.tecStatus_power_Label.Size = New System.Drawing.Size(174, 20)
        Me.tecStatus_power_Label.TabIndex = 20
        Me.tecStatus_power_Label.Text = "TEC NOT POWERED"
        '
        'TECMonitor_GroupBox
        '
        Me.TECMonitor_GroupBox.Controls.Add(Me.UpdateTECStatus_Button)
        Me.TECMonitor_GroupBox.Controls.Add(Me.tecnumAVG_ComboBox)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label45)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label43)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label44)
        Me.TECMonitor_GroupBox.Controls.Add(Me.tec_pwrdiss_TextBox)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label39)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label40)
        Me.TECMonitor_GroupBox.Controls.Add(Me.tec_vtec_TextBox)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label41)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label42)
        Me.TECMonitor_GroupBox.Controls.Add(Me.tec_vref_TextBox)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label37)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label38)
        Me.TECMonitor_GroupBox.Controls.Add(Me.tec_itec_TextBox)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label35)
        Me.TECMonitor_GroupBox.Controls.Add(Me.Label36)
        Me.TECMonitor_GroupBox.Controls.Add(Me.tec_stability_TextBox)
        Me.TECMonitor_GroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TECMonitor_GroupBox.Location = New System.Drawing.Point(619, 8)
        Me.TECMonitor_GroupBox.Name = "TECMonitor_GroupBox"
        Me.TECMonitor_GroupBox.Size = New System.Drawing.Size(370, 139)
        Me.TECMonitor_GroupBox.TabIndex = 14
        Me.TECMonitor_GroupBox.TabStop = False
        Me.TECMonitor_GroupBox.Text = "TEC Monitor"
        '
        'UpdateTECStatus_Button
        '
        Me.UpdateTECStatus_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpdateTECStatus_Button.Location = New System.Drawing.Point(224, 113)
        Me.UpdateTECStatus_Button.Name = "UpdateTECStatus_Button"
        Me.UpdateTECStatus_Button.Size = New System.Drawing.Size(140, 22)
        Me.UpdateTECStatus_Button.TabIndex = 29
        Me.UpdateTECStatus_Button.Text = "Update TEC Status"
        Me.UpdateTECStatus_Button.UseVisualStyleBackColor = True
        '
        'tecnumAVG_ComboBox
        '
        Me.tecnumAVG_ComboBox.FormattingEnabled = True
        Me.tecnumAVG_ComboBox.Location = New System.Drawing.Point(131, 114)
        Me.tecnumAVG_ComboBox.Name = "tecnumAVG_ComboBox"
        Me.tecnumAVG_ComboBox.Size = New System.Drawing.Size(62, 21)
        Me.tecnumAVG_ComboBox.TabIndex = 28
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 117)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(119, 13)
        Me.Label45.TabIndex = 27
        Me.Label45.Text = "# Samples/Reading"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(318, 87)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(24, 18)
        Me.Label43.TabIndex = 26
        Me.Label43.Text = "W"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(76, 87)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(164, 18)
        Me.Label44.TabIndex = 25
        Me.Label44.Text = "TEC Pwr Dissipation"
        '
        'tec_pwrdiss_TextBox
        '
        Me.tec_pwrdiss_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tec_pwrdiss_TextBox.Location = New System.Drawing.Point(249, 84)
        Me.tec_pwrdiss_TextBox.Name = "tec_pwrdiss_TextBox"
        Me.tec_pwrdiss_TextBox.ReadOnly = True
        Me.tec_pwrdiss_TextBox.Size = New System.Drawing.Size(63, 24)
        Me.tec_pwrdiss_TextBox.TabIndex = 24
        Me.tec_pwrdiss_TextBox.Text = "0.00"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(318, 55)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(18, 18)
        Me.Label39.TabIndex = 23
        Me.Label39.Text = "V"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(193, 55)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(51, 18)
        Me.Label40.TabIndex = 22
        Me.Label40.Text = "VTEC"
        '
        'tec_vtec_TextBox
        '
        Me.tec_vtec_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tec_vtec_TextBox.Location = New System.Drawing.Point(249, 52)
        Me.tec_vtec_TextBox.Name = "tec_vtec_TextBox"
        Me.tec_vtec_TextBox.ReadOnly = True
        Me.tec_vtec_TextBox.Size = New System.Drawing.Size(63, 24)
        Me.tec_vtec_TextBox.TabIndex = 21
        Me.tec_vtec_TextBox.Text = "0.00"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(318, 25)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(18, 18)
        Me.Label41.TabIndex = 20
        Me.Label41.Text = "V"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(193, 25)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(51, 18)
        Me.Label42.TabIndex = 19
        Me.Label42.Text = "VREF"
        '
        'tec_vref_TextBox
        '
        Me.tec_vref_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tec_vref_TextBox.Location = New System.Drawing.Point(249, 22)
        Me.tec_vref_TextBox.Name = "tec_vref_TextBox"
        Me.tec_vref_TextBox.ReadOnly = True
        Me.tec_vref_TextBox.Size = New System.Drawing.Size(63, 24)
        Me.tec_vref_TextBox.TabIndex = 18
        Me.tec_vref_TextBox.Text = "0.00"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(128, 55)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(18, 18)
        Me.Label37.TabIndex = 17
        Me.Label37.Text = "A"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(6, 55)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(45, 18)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "ITEC"
        '
        'tec_itec_TextBox
        '
        Me.tec_itec_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tec_itec_TextBox.Location = New System.Drawing.Point(62, 52)
        Me.tec_itec_TextBox.Name = "tec_itec_TextBox"
        Me.tec_itec_TextBox.ReadOnly = True
        Me.tec_itec_TextBox.Size = New System.Drawing.Size(63, 24)
        Me.tec_itec_TextBox.TabIndex = 15
        Me.tec_itec_TextBox.Text = "0.00"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(128, 25)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(33, 18)
        Me.Label35.TabIndex = 14
        Me.Label35.Text = "mK"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(6, 25)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(50, 18)
        Me.Label36.TabIndex = 13
        Me.Label36.Text = "STAB"
        '
        'tec_stability_TextBox
        '
        Me.tec_stability_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tec_stability_TextBox.Location = New System.Drawing.Point(62, 22)
        Me.tec_stability_TextBox.Name = "tec_stability_TextBox"
        Me.tec_stability_TextBox.ReadOnly = True
        Me.tec_stability_TextBox.Size = New System.Drawing.Size(63, 24)
        Me.tec_stability_TextBox.TabIndex = 12
        Me.tec_stability_TextBox.Text = "0.00"
        '
        'TECSetPoint_GroupBox
        '
        Me.TECSetPoint_GroupBox.Controls.Add(Me.TEC_RestoreSetPoint_Button)
        Me.TECSetPoint_GroupBox.Controls.Add(Me.TEC_StoreSetPoint_Button)
        Me.TECSetPoint_GroupBox.Controls.Add(Me.tempM20_Button)
        Me.TECSetPoint_GroupBox.Controls.Add(Me.tempM15_Button)
        Me.TECSetPoint_GroupBox.Controls.Add(Me.tempM10_Button)
        Me.TECSetPoint_GroupBox.Controls.Add(Me.temp0_Button)
        Me.TECSetPoint_GroupBox.Controls.Add(Me.temp25_Button)
        Me.TECSetPoint_GroupBox.Controls.Add(Me.setpointunits_Label)
        Me.TECSetPoint_GroupBox.Controls.Add(Me.tecsetpoint_TextBox)
        Me.TECSetPoint_GroupBox.Controls.Add(Me.tecsetpoint_TrackBar)
        Me.TECSetPoint_GroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TECSetPoint_GroupBox.Location = New System.Drawing.Point(8, 37)
        Me.TECSetPoint_GroupBox.Name = "TECSetPoint_GroupBox"
        Me.TECSetPoint_GroupBox.Size = New System.Drawing.Size(369, 111)
        Me.TECSetPoint_GroupBox.TabIndex = 11
        Me.TECSetPoint_GroupBox.TabStop = False
        Me.TECSetPoint_GroupBox.Text = "TEC Set Point"
        '
        'TEC_RestoreSetPoint_Button
        '
        Me.TEC_RestoreSetPoint_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TEC_RestoreSetPoint_Button.Location = New System.Drawing.Point(188, 82)
        Me.TEC_RestoreSetPoint_Button.Name = "TEC_RestoreSetPoint_Button"
        Me.TEC_RestoreSetPoint_Button.Size = New System.Drawing.Size(175, 25)
        Me.TEC_RestoreSetPoint_Button.TabIndex = 12
        Me.TEC_RestoreSetPoint_Button.Text = "Restore SetPoint From NVROM"
        Me.TEC_RestoreSetPoint_Button.UseVisualStyleBackColor = True
        '
        'TEC_StoreSetPoint_Button
        '
        Me.TEC_StoreSetPoint_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TEC_StoreSetPoint_Button.Location = New System.Drawing.Point(6, 82)
        Me.TEC_StoreSetPoint_Button.Name = "TEC_StoreSetPoint_Button"
        Me.TEC_StoreSetPoint_Button.Size = New System.Drawing.Size(175, 25)
        Me.TEC_StoreSetPoint_Button.TabIndex = 11
        Me.TEC_StoreSetPoint_Button.Text = "Store SetPoint to NVROM"
        Me.TEC_StoreSetPoint_Button.UseVisualStyleBackColor = True
        '
        'tempM20_Button
        '
        Me.tempM20_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempM20_Button.Location = New System.Drawing.Point(284, 47)
        Me.tempM20_Button.Name = "tempM20_Button"
        Me.tempM20_Button.Size = New System.Drawing.Size(60, 25)
        Me.tempM20_Button.TabIndex = 10
        Me.tempM20_Button.Text = "-20C"
        Me.tempM20_Button.UseVisualStyleBackColor = True
        '
        'tempM15_Button
        '
        Me.tempM15_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempM15_Button.Location = New System.Drawing.Point(218, 47)
        Me.tempM15_Button.Name = "tempM15_Button"
        Me.tempM15_Button.Size = New System.Drawing.Size(60, 25)
        Me.tempM15_Button.TabIndex = 9
        Me.tempM15_Button.Text = "-15C"
        Me.tempM15_Button.UseVisualStyleBackColor = True
        '
        'tempM10_Button
        '
        Me.tempM10_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tempM10_Button.Location = New System.Drawing.Point(152, 47)
        Me.tempM10_Button.Name = "tempM10_Button"
        Me.tempM10_Button.Size = New System.Drawing.Size(60, 25)
        Me.tempM10_Button.TabIndex = 8
        Me.tempM10_Button.Text = "-10C"
        Me.tempM10_Button.UseVisualStyleBackColor = True
        '
        'temp0_Button
        '
        Me.temp0_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.temp0_Button.Location = New System.Drawing.Point(86, 47)
        Me.temp0_Button.Name = "temp0_Button"
        Me.temp0_Button.Size = New System.Drawing.Size(60, 25)
        Me.temp0_Button.TabIndex = 7
        Me.temp0_Button.Text = "0C"
        Me.temp0_Button.UseVisualStyleBackColor = True
        '
        'temp25_Button
        '
        Me.temp25_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.temp25_Button.Location = New System.Drawing.Point(20, 47)
        Me.temp25_Button.Name = "temp25_Button"
        Me.temp25_Button.Size = New System.Drawing.Size(60, 25)
        Me.temp25_Button.TabIndex = 6
        Me.temp25_Button.Text = "25C"
        Me.temp25_Button.UseVisualStyleBackColor = True
        '
        'setpointunits_Label
        '
        Me.setpointunits_Label.AutoSize = True
        Me.setpointunits_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.setpointunits_Label.Location = New System.Drawing.Point(336, 19)
        Me.setpointunits_Label.Name = "setpointunits_Label"
        Me.setpointunits_Label.Size = New System.Drawing.Size(20, 18)
        Me.setpointunits_Label.TabIndex = 3
        Me.setpointunits_Label.Text = "C"
        '
        'tecsetpoint_TextBox
        '
        Me.tecsetpoint_TextBox.Location = New System.Drawing.Point(284, 18)
        Me.tecsetpoint_TextBox.Name = "tecsetpoint_TextBox"
        Me.tecsetpoint_TextBox.Size = New System.Drawing.Size(52, 20)
        Me.tecsetpoint_TextBox.TabIndex = 1
        '
        'tecsetpoint_TrackBar
        '
        Me.tecsetpoint_TrackBar.AutoSize = False
        Me.tecsetpoint_TrackBar.Location = New System.Drawing.Point(11, 18)
        Me.tecsetpoint_TrackBar.Name = "tecsetpoint_TrackBar"
        Me.tecsetpoint_TrackBar.Size = New System.Drawing.Size(267, 25)
        Me.tecsetpoint_TrackBar.TabIndex = 0
        '
        'tecpower_PictureBox
        '
        Me.tecpower_PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tecpower_PictureBox.Location = New System.Drawing.Point(137, 6)
        Me.tecpower_PictureBox.Name = "tecpower_PictureBox"
        Me.tecpower_PictureBox.Size = New System.Drawing.Size(25, 25)
        Me.tecpower_PictureBox.TabIndex = 5
        Me.tecpower_PictureBox.TabStop = False
        '
        'TECPower_Button
        '
        Me.TECPower_Button.Location = New System.Drawing.Point(16, 6)
        Me.TECPower_Button.Name = "TECPower_Button"
        Me.TECPower_Button.Size = New System.Drawing.Size(115, 25)
        Me.TECPower_Button.TabIndex = 4
        Me.TECPower_Button.Text = "Turn TEC Pwr ON"
        Me.TECPower_Button.UseVisualStyleBackColor = True
        '
        'TabPage_ExtTrigger
        '
        Me.TabPage_ExtTrigger.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_ExtTrigger.Controls.Add(Me.Label78)
        Me.TabPage_ExtTrigger.Controls.Add(Me.exttriggerEnabled_CheckBox)
        Me.TabPage_ExtTrigger.Controls.Add(Me.trigdelay_max_Button)
        Me.TabPage_ExtTrigger.Controls.Add(Me.trigdelay_10ms_Button)
        Me.TabPage_ExtTrigger.Controls.Add(Me.trigdelay_5ms_Button)
        Me.TabPage_ExtTrigger.Controls.Add(Me.trigdelay_min_Button)
        Me.TabPage_ExtTrigger.Controls.Add(Me.Label68)
        Me.TabPage_ExtTrigger.Controls.Add(Me.trigdelay_2ms_Button)
        Me.TabPage_ExtTrigger.Controls.Add(Me.trigdelay_1ms_Button)
        Me.TabPage_ExtTrigger.Controls.Add(Me.trigdelay_500us_Button)
        Me.TabPage_ExtTrigger.Controls.Add(Me.trigdelay_200us_Button)
        Me.TabPage_ExtTrigger.Controls.Add(Me.trigdelay_100us_Button)
        Me.TabPage_ExtTrigger.Controls.Add(Me.triggerdelay_TrackBar)
        Me.TabPage_ExtTrigger.Controls.Add(Me.Label33)
        Me.TabPage_ExtTrigger.Controls.Add(Me.Label26)
        Me.TabPage_ExtTrigger.Controls.Add(Me.triggerdelaymode_ComboBox)
        Me.TabPage_ExtTrigger.Controls.Add(Me.triggerdelay_TextBox)
        Me.TabPage_ExtTrigger.Controls.Add(Me.Label25)
        Me.TabPage_ExtTrigger.Controls.Add(Me.Label24)
        Me.TabPage_ExtTrigger.Controls.Add(Me.triggeredgemode_ComboBox)
        Me.TabPage_ExtTrigger.Controls.Add(Me.Label23)
        Me.TabPage_ExtTrigger.Controls.Add(Me.triggerpolarity_ComboBox)
        Me.TabPage_ExtTrigger.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_ExtTrigger.Name = "TabPage_ExtTrigger"
        Me.TabPage_ExtTrigger.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_ExtTrigger.TabIndex = 6
        Me.TabPage_ExtTrigger.Text = "Ext Input Trigger Control"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.DarkBlue
        Me.Label78.Location = New System.Drawing.Point(685, 8)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(310, 36)
        Me.Label78.TabIndex = 37
        Me.Label78.Text = "NOTE: TEC Polling and Status Readback are " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "             disabled if ex" & _
    "ternal trigger is enabled"
        '
        'exttriggerEnabled_CheckBox
        '
        Me.exttriggerEnabled_CheckBox.AutoSize = True
        Me.exttriggerEnabled_CheckBox.Location = New System.Drawing.Point(50, 29)
        Me.exttriggerEnabled_CheckBox.Name = "exttriggerEnabled_CheckBox"
        Me.exttriggerEnabled_CheckBox.Size = New System.Drawing.Size(119, 17)
        Me.exttriggerEnabled_CheckBox.TabIndex = 36
        Me.exttriggerEnabled_CheckBox.Text = "Ext Trigger Enabled"
        Me.exttriggerEnabled_CheckBox.UseVisualStyleBackColor = True
        '
        'trigdelay_max_Button
        '
        Me.trigdelay_max_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trigdelay_max_Button.Location = New System.Drawing.Point(478, 114)
        Me.trigdelay_max_Button.Name = "trigdelay_max_Button"
        Me.trigdelay_max_Button.Size = New System.Drawing.Size(51, 26)
        Me.trigdelay_max_Button.TabIndex = 35
        Me.trigdelay_max_Button.Text = "MAX"
        Me.trigdelay_max_Button.UseVisualStyleBackColor = False
        '
        'trigdelay_10ms_Button
        '
        Me.trigdelay_10ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trigdelay_10ms_Button.Location = New System.Drawing.Point(421, 114)
        Me.trigdelay_10ms_Button.Name = "trigdelay_10ms_Button"
        Me.trigdelay_10ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.trigdelay_10ms_Button.TabIndex = 34
        Me.trigdelay_10ms_Button.Text = "10ms"
        Me.trigdelay_10ms_Button.UseVisualStyleBackColor = False
        '
        'trigdelay_5ms_Button
        '
        Me.trigdelay_5ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trigdelay_5ms_Button.Location = New System.Drawing.Point(364, 114)
        Me.trigdelay_5ms_Button.Name = "trigdelay_5ms_Button"
        Me.trigdelay_5ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.trigdelay_5ms_Button.TabIndex = 33
        Me.trigdelay_5ms_Button.Text = "5ms"
        Me.trigdelay_5ms_Button.UseVisualStyleBackColor = False
        '
        'trigdelay_min_Button
        '
        Me.trigdelay_min_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trigdelay_min_Button.Location = New System.Drawing.Point(20, 114)
        Me.trigdelay_min_Button.Name = "trigdelay_min_Button"
        Me.trigdelay_min_Button.Size = New System.Drawing.Size(51, 26)
        Me.trigdelay_min_Button.TabIndex = 32
        Me.trigdelay_min_Button.Text = "MIN"
        Me.trigdelay_min_Button.UseVisualStyleBackColor = False
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.ForeColor = System.Drawing.Color.Red
        Me.Label68.Location = New System.Drawing.Point(587, 75)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(388, 13)
        Me.Label68.TabIndex = 31
        Me.Label68.Text = "NOTE: Trigger Delay Min = 1.02us, DlyInc = 200ns,  Trigger Delay Max = 13.1ms"
        '
        'trigdelay_2ms_Button
        '
        Me.trigdelay_2ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trigdelay_2ms_Button.Location = New System.Drawing.Point(305, 114)
        Me.trigdelay_2ms_Button.Name = "trigdelay_2ms_Button"
        Me.trigdelay_2ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.trigdelay_2ms_Button.TabIndex = 30
        Me.trigdelay_2ms_Button.Text = "2ms"
        Me.trigdelay_2ms_Button.UseVisualStyleBackColor = False
        '
        'trigdelay_1ms_Button
        '
        Me.trigdelay_1ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trigdelay_1ms_Button.Location = New System.Drawing.Point(248, 114)
        Me.trigdelay_1ms_Button.Name = "trigdelay_1ms_Button"
        Me.trigdelay_1ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.trigdelay_1ms_Button.TabIndex = 29
        Me.trigdelay_1ms_Button.Text = "1ms"
        Me.trigdelay_1ms_Button.UseVisualStyleBackColor = False
        '
        'trigdelay_500us_Button
        '
        Me.trigdelay_500us_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trigdelay_500us_Button.Location = New System.Drawing.Point(191, 114)
        Me.trigdelay_500us_Button.Name = "trigdelay_500us_Button"
        Me.trigdelay_500us_Button.Size = New System.Drawing.Size(51, 26)
        Me.trigdelay_500us_Button.TabIndex = 28
        Me.trigdelay_500us_Button.Text = "500us"
        Me.trigdelay_500us_Button.UseVisualStyleBackColor = False
        '
        'trigdelay_200us_Button
        '
        Me.trigdelay_200us_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trigdelay_200us_Button.Location = New System.Drawing.Point(134, 114)
        Me.trigdelay_200us_Button.Name = "trigdelay_200us_Button"
        Me.trigdelay_200us_Button.Size = New System.Drawing.Size(51, 26)
        Me.trigdelay_200us_Button.TabIndex = 27
        Me.trigdelay_200us_Button.Text = "200us"
        Me.trigdelay_200us_Button.UseVisualStyleBackColor = False
        '
        'trigdelay_100us_Button
        '
        Me.trigdelay_100us_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.trigdelay_100us_Button.Location = New System.Drawing.Point(77, 114)
        Me.trigdelay_100us_Button.Name = "trigdelay_100us_Button"
        Me.trigdelay_100us_Button.Size = New System.Drawing.Size(51, 26)
        Me.trigdelay_100us_Button.TabIndex = 26
        Me.trigdelay_100us_Button.Text = "100us"
        Me.trigdelay_100us_Button.UseVisualStyleBackColor = False
        '
        'triggerdelay_TrackBar
        '
        Me.triggerdelay_TrackBar.AutoSize = False
        Me.triggerdelay_TrackBar.Location = New System.Drawing.Point(17, 87)
        Me.triggerdelay_TrackBar.Name = "triggerdelay_TrackBar"
        Me.triggerdelay_TrackBar.Size = New System.Drawing.Size(955, 29)
        Me.triggerdelay_TrackBar.TabIndex = 25
        Me.triggerdelay_TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(47, 12)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(128, 13)
        Me.Label33.TabIndex = 24
        Me.Label33.Text = "Ext Trigger Enabled State"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(536, 12)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(100, 13)
        Me.Label26.TabIndex = 22
        Me.Label26.Text = "Trigger Delay Mode"
        '
        'triggerdelaymode_ComboBox
        '
        Me.triggerdelaymode_ComboBox.FormattingEnabled = True
        Me.triggerdelaymode_ComboBox.Location = New System.Drawing.Point(536, 27)
        Me.triggerdelaymode_ComboBox.Name = "triggerdelaymode_ComboBox"
        Me.triggerdelaymode_ComboBox.Size = New System.Drawing.Size(100, 21)
        Me.triggerdelaymode_ComboBox.TabIndex = 21
        '
        'triggerdelay_TextBox
        '
        Me.triggerdelay_TextBox.BackColor = System.Drawing.Color.White
        Me.triggerdelay_TextBox.Location = New System.Drawing.Point(130, 68)
        Me.triggerdelay_TextBox.Name = "triggerdelay_TextBox"
        Me.triggerdelay_TextBox.ReadOnly = True
        Me.triggerdelay_TextBox.Size = New System.Drawing.Size(76, 20)
        Me.triggerdelay_TextBox.TabIndex = 20
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(19, 71)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(105, 13)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "Trigger Delay Time ="
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(376, 12)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(98, 13)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Trigger Edge Mode"
        '
        'triggeredgemode_ComboBox
        '
        Me.triggeredgemode_ComboBox.FormattingEnabled = True
        Me.triggeredgemode_ComboBox.Location = New System.Drawing.Point(376, 27)
        Me.triggeredgemode_ComboBox.Name = "triggeredgemode_ComboBox"
        Me.triggeredgemode_ComboBox.Size = New System.Drawing.Size(100, 21)
        Me.triggeredgemode_ComboBox.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(208, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(77, 13)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "Trigger Polarity"
        '
        'triggerpolarity_ComboBox
        '
        Me.triggerpolarity_ComboBox.FormattingEnabled = True
        Me.triggerpolarity_ComboBox.Location = New System.Drawing.Point(208, 27)
        Me.triggerpolarity_ComboBox.Name = "triggerpolarity_ComboBox"
        Me.triggerpolarity_ComboBox.Size = New System.Drawing.Size(100, 21)
        Me.triggerpolarity_ComboBox.TabIndex = 0
        '
        'TabPage_OutputTrigger
        '
        Me.TabPage_OutputTrigger.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_OutputTrigger.Controls.Add(Me.Label75)
        Me.TabPage_OutputTrigger.Controls.Add(Me.SyncOutputTrigger_ComboBox)
        Me.TabPage_OutputTrigger.Controls.Add(Me.triggerstate_Label)
        Me.TabPage_OutputTrigger.Controls.Add(Me.exttrigger_Button)
        Me.TabPage_OutputTrigger.Controls.Add(Me.Label66)
        Me.TabPage_OutputTrigger.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_OutputTrigger.Name = "TabPage_OutputTrigger"
        Me.TabPage_OutputTrigger.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_OutputTrigger.TabIndex = 10
        Me.TabPage_OutputTrigger.Text = "Output Trigger"
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(235, 16)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(234, 42)
        Me.Label75.TabIndex = 10
        Me.Label75.Text = "Set Output Trigger to Replicate Integration Pulse"
        '
        'SyncOutputTrigger_ComboBox
        '
        Me.SyncOutputTrigger_ComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SyncOutputTrigger_ComboBox.FormattingEnabled = True
        Me.SyncOutputTrigger_ComboBox.Location = New System.Drawing.Point(239, 61)
        Me.SyncOutputTrigger_ComboBox.Name = "SyncOutputTrigger_ComboBox"
        Me.SyncOutputTrigger_ComboBox.Size = New System.Drawing.Size(74, 28)
        Me.SyncOutputTrigger_ComboBox.TabIndex = 9
        Me.SyncOutputTrigger_ComboBox.Text = "False"
        '
        'triggerstate_Label
        '
        Me.triggerstate_Label.AutoSize = True
        Me.triggerstate_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.triggerstate_Label.Location = New System.Drawing.Point(10, 68)
        Me.triggerstate_Label.Name = "triggerstate_Label"
        Me.triggerstate_Label.Size = New System.Drawing.Size(204, 20)
        Me.triggerstate_Label.TabIndex = 8
        Me.triggerstate_Label.Text = "Output Trigger State = 0"
        '
        'exttrigger_Button
        '
        Me.exttrigger_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exttrigger_Button.Location = New System.Drawing.Point(8, 12)
        Me.exttrigger_Button.Name = "exttrigger_Button"
        Me.exttrigger_Button.Size = New System.Drawing.Size(200, 53)
        Me.exttrigger_Button.TabIndex = 7
        Me.exttrigger_Button.Text = "Set External Trigger Out to Logic '1'"
        Me.exttrigger_Button.UseVisualStyleBackColor = True
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.Red
        Me.Label66.Location = New System.Drawing.Point(519, 16)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(473, 117)
        Me.Label66.TabIndex = 6
        Me.Label66.Text = resources.GetString("Label66.Text")
        '
        'TabPage_UserEEPROM
        '
        Me.TabPage_UserEEPROM.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_UserEEPROM.Controls.Add(Me.EEPROM_Lockout_Label)
        Me.TabPage_UserEEPROM.Controls.Add(Me.UserEEPROM_GroupBox)
        Me.TabPage_UserEEPROM.Controls.Add(Me.Label73)
        Me.TabPage_UserEEPROM.Controls.Add(Me.Label72)
        Me.TabPage_UserEEPROM.Controls.Add(Me.Label71)
        Me.TabPage_UserEEPROM.Controls.Add(Me.EE_charcount_label)
        Me.TabPage_UserEEPROM.Controls.Add(Me.Label70)
        Me.TabPage_UserEEPROM.Controls.Add(Me.EEPROM_TextBox)
        Me.TabPage_UserEEPROM.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_UserEEPROM.Name = "TabPage_UserEEPROM"
        Me.TabPage_UserEEPROM.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_UserEEPROM.TabIndex = 11
        Me.TabPage_UserEEPROM.Text = "User EEPROM Data"
        '
        'EEPROM_Lockout_Label
        '
        Me.EEPROM_Lockout_Label.AutoSize = True
        Me.EEPROM_Lockout_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EEPROM_Lockout_Label.ForeColor = System.Drawing.Color.Red
        Me.EEPROM_Lockout_Label.Location = New System.Drawing.Point(72, 77)
        Me.EEPROM_Lockout_Label.Name = "EEPROM_Lockout_Label"
        Me.EEPROM_Lockout_Label.Size = New System.Drawing.Size(402, 20)
        Me.EEPROM_Lockout_Label.TabIndex = 11
        Me.EEPROM_Lockout_Label.Text = "EEPROM Interface Disabled in Ext. Trigger Mode"
        '
        'UserEEPROM_GroupBox
        '
        Me.UserEEPROM_GroupBox.Controls.Add(Me.EE_ReadFile_Button)
        Me.UserEEPROM_GroupBox.Controls.Add(Me.EE_ClearTextBox_Button)
        Me.UserEEPROM_GroupBox.Controls.Add(Me.EE_Read_Button)
        Me.UserEEPROM_GroupBox.Controls.Add(Me.EE_storeTextBox_Button)
        Me.UserEEPROM_GroupBox.Controls.Add(Me.EE_storeFile_Button)
        Me.UserEEPROM_GroupBox.Location = New System.Drawing.Point(569, 43)
        Me.UserEEPROM_GroupBox.Name = "UserEEPROM_GroupBox"
        Me.UserEEPROM_GroupBox.Size = New System.Drawing.Size(426, 105)
        Me.UserEEPROM_GroupBox.TabIndex = 11
        Me.UserEEPROM_GroupBox.TabStop = False
        '
        'EE_ReadFile_Button
        '
        Me.EE_ReadFile_Button.Location = New System.Drawing.Point(218, 12)
        Me.EE_ReadFile_Button.Name = "EE_ReadFile_Button"
        Me.EE_ReadFile_Button.Size = New System.Drawing.Size(200, 26)
        Me.EE_ReadFile_Button.TabIndex = 6
        Me.EE_ReadFile_Button.Text = "Read from EEPROM to a Disk File"
        Me.EE_ReadFile_Button.UseVisualStyleBackColor = True
        '
        'EE_ClearTextBox_Button
        '
        Me.EE_ClearTextBox_Button.Location = New System.Drawing.Point(158, 76)
        Me.EE_ClearTextBox_Button.Name = "EE_ClearTextBox_Button"
        Me.EE_ClearTextBox_Button.Size = New System.Drawing.Size(109, 26)
        Me.EE_ClearTextBox_Button.TabIndex = 10
        Me.EE_ClearTextBox_Button.Text = "Clear Text Box"
        Me.EE_ClearTextBox_Button.UseVisualStyleBackColor = True
        '
        'EE_Read_Button
        '
        Me.EE_Read_Button.Location = New System.Drawing.Point(218, 44)
        Me.EE_Read_Button.Name = "EE_Read_Button"
    End Sub

End Class
