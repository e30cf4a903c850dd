Partial Class TORLEVO
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TORLEVO))
        Me.EE_Read_Button.Size = New System.Drawing.Size(200, 26)
        Me.EE_Read_Button.TabIndex = 5
        Me.EE_Read_Button.Text = "Read EEPROM to Text Box"
        Me.EE_Read_Button.UseVisualStyleBackColor = True
        '
        'EE_storeTextBox_Button
        '
        Me.EE_storeTextBox_Button.Location = New System.Drawing.Point(6, 44)
        Me.EE_storeTextBox_Button.Name = "EE_storeTextBox_Button"
        Me.EE_storeTextBox_Button.Size = New System.Drawing.Size(200, 26)
        Me.EE_storeTextBox_Button.TabIndex = 4
        Me.EE_storeTextBox_Button.Text = "Store Text Box Contents to EEPROM"
        Me.EE_storeTextBox_Button.UseVisualStyleBackColor = True
        '
        'EE_storeFile_Button
        '
        Me.EE_storeFile_Button.Location = New System.Drawing.Point(6, 12)
        Me.EE_storeFile_Button.Name = "EE_storeFile_Button"
        Me.EE_storeFile_Button.Size = New System.Drawing.Size(200, 26)
        Me.EE_storeFile_Button.TabIndex = 3
        Me.EE_storeFile_Button.Text = "Store a file from Disk to EEPROM"
        Me.EE_storeFile_Button.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(3, 10)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(189, 17)
        Me.Label73.TabIndex = 9
        Me.Label73.Text = "User Data Input Text Box"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(632, 7)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(264, 20)
        Me.Label72.TabIndex = 8
        Me.Label72.Text = "On Board EEPROM User Space"
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.White
        Me.Label71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.ForeColor = System.Drawing.Color.Red
        Me.Label71.Location = New System.Drawing.Point(636, 29)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(255, 15)
        Me.Label71.TabIndex = 7
        Me.Label71.Text = "Data File Rules: 2000 Characters Maximum" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'EE_charcount_label
        '
        Me.EE_charcount_label.BackColor = System.Drawing.Color.White
        Me.EE_charcount_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.EE_charcount_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EE_charcount_label.Location = New System.Drawing.Point(448, 9)
        Me.EE_charcount_label.Name = "EE_charcount_label"
        Me.EE_charcount_label.Size = New System.Drawing.Size(115, 19)
        Me.EE_charcount_label.TabIndex = 2
        Me.EE_charcount_label.Text = "0 of 2000"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.Location = New System.Drawing.Point(321, 10)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(131, 17)
        Me.Label70.TabIndex = 1
        Me.Label70.Text = "Character Count:"
        '
        'EEPROM_TextBox
        '
        Me.EEPROM_TextBox.AcceptsReturn = True
        Me.EEPROM_TextBox.AcceptsTab = True
        Me.EEPROM_TextBox.Location = New System.Drawing.Point(3, 27)
        Me.EEPROM_TextBox.Multiline = True
        Me.EEPROM_TextBox.Name = "EEPROM_TextBox"
        Me.EEPROM_TextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.EEPROM_TextBox.Size = New System.Drawing.Size(560, 121)
        Me.EEPROM_TextBox.TabIndex = 0
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.boardserial_ToolStripStatusLabel, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.chgwellsize_ToolStripStatusLabel, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.inttime_ToolStripStatusLabel, Me.ToolStripStatusLabel10, Me.ToolStripStatusLabel6, Me.extTriggerstate_ToolStripStatusLabel, Me.ToolStripStatusLabel7, Me.ToolStripStatusLabel8, Me.triggerdelaytime_ToolStripStatusLabel, Me.ToolStripStatusLabel12, Me.ToolStripStatusLabel9, Me.TECPwr_ToolStripStatusLabel, Me.ToolStripStatusLabel11, Me.ToolStripStatusLabel13, Me.TECStable_ToolStripStatusLabel, Me.ToolStripStatusLabel14, Me.tecStabilityValue_ToolStripStatusLabel, Me.ToolStripStatusLabel16})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 708)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip.SizingGrip = False
        Me.StatusStrip.TabIndex = 4
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(77, 17)
        Me.ToolStripStatusLabel1.Text = "Board Serial:"
        '
        'boardserial_ToolStripStatusLabel
        '
        Me.boardserial_ToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.boardserial_ToolStripStatusLabel.Name = "boardserial_ToolStripStatusLabel"
        Me.boardserial_ToolStripStatusLabel.Size = New System.Drawing.Size(35, 17)
        Me.boardserial_ToolStripStatusLabel.Text = "0000"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(11, 17)
        Me.ToolStripStatusLabel2.Text = "|"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(59, 17)
        Me.ToolStripStatusLabel3.Text = "Chg Well:"
        '
        'chgwellsize_ToolStripStatusLabel
        '
        Me.chgwellsize_ToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.chgwellsize_ToolStripStatusLabel.Name = "chgwellsize_ToolStripStatusLabel"
        Me.chgwellsize_ToolStripStatusLabel.Size = New System.Drawing.Size(34, 17)
        Me.chgwellsize_ToolStripStatusLabel.Text = "20pF"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(11, 17)
        Me.ToolStripStatusLabel4.Text = "|"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(57, 17)
        Me.ToolStripStatusLabel5.Text = "Int Time:"
        '
        'inttime_ToolStripStatusLabel
        '
        Me.inttime_ToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.inttime_ToolStripStatusLabel.Name = "inttime_ToolStripStatusLabel"
        Me.inttime_ToolStripStatusLabel.Size = New System.Drawing.Size(44, 17)
        Me.inttime_ToolStripStatusLabel.Text = "100ms"
        '
        'ToolStripStatusLabel10
        '
        Me.ToolStripStatusLabel10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel10.Name = "ToolStripStatusLabel10"
        Me.ToolStripStatusLabel10.Size = New System.Drawing.Size(11, 17)
        Me.ToolStripStatusLabel10.Text = "|"
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(52, 17)
        Me.ToolStripStatusLabel6.Text = "Ext Trig:"
        '
        'extTriggerstate_ToolStripStatusLabel
        '
        Me.extTriggerstate_ToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.extTriggerstate_ToolStripStatusLabel.Name = "extTriggerstate_ToolStripStatusLabel"
        Me.extTriggerstate_ToolStripStatusLabel.Size = New System.Drawing.Size(74, 17)
        Me.extTriggerstate_ToolStripStatusLabel.Text = "Not Enabled"
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(11, 17)
        Me.ToolStripStatusLabel7.Text = "|"
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(104, 17)
        Me.ToolStripStatusLabel8.Text = "Ext Trig Dly Time:"
        '
        'triggerdelaytime_ToolStripStatusLabel
        '
        Me.triggerdelaytime_ToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.triggerdelaytime_ToolStripStatusLabel.Name = "triggerdelaytime_ToolStripStatusLabel"
        Me.triggerdelaytime_ToolStripStatusLabel.Size = New System.Drawing.Size(44, 17)
        Me.triggerdelaytime_ToolStripStatusLabel.Text = "100ms"
        '
        'ToolStripStatusLabel12
        '
        Me.ToolStripStatusLabel12.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel12.Name = "ToolStripStatusLabel12"
        Me.ToolStripStatusLabel12.Size = New System.Drawing.Size(11, 17)
        Me.ToolStripStatusLabel12.Text = "|"
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(55, 17)
        Me.ToolStripStatusLabel9.Text = "TEC Pwr:"
        '
        'TECPwr_ToolStripStatusLabel
        '
        Me.TECPwr_ToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TECPwr_ToolStripStatusLabel.Name = "TECPwr_ToolStripStatusLabel"
        Me.TECPwr_ToolStripStatusLabel.Size = New System.Drawing.Size(28, 17)
        Me.TECPwr_ToolStripStatusLabel.Text = "OFF"
        '
        'ToolStripStatusLabel11
        '
        Me.ToolStripStatusLabel11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel11.Name = "ToolStripStatusLabel11"
        Me.ToolStripStatusLabel11.Size = New System.Drawing.Size(11, 17)
        Me.ToolStripStatusLabel11.Text = "|"
        '
        'ToolStripStatusLabel13
        '
        Me.ToolStripStatusLabel13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel13.Name = "ToolStripStatusLabel13"
        Me.ToolStripStatusLabel13.Size = New System.Drawing.Size(68, 17)
        Me.ToolStripStatusLabel13.Text = "TEC Stable:"
        '
        'TECStable_ToolStripStatusLabel
        '
        Me.TECStable_ToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TECStable_ToolStripStatusLabel.Name = "TECStable_ToolStripStatusLabel"
        Me.TECStable_ToolStripStatusLabel.Size = New System.Drawing.Size(16, 17)
        Me.TECStable_ToolStripStatusLabel.Text = "N"
        '
        'ToolStripStatusLabel14
        '
        Me.ToolStripStatusLabel14.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel14.Name = "ToolStripStatusLabel14"
        Me.ToolStripStatusLabel14.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel14.Text = ":"
        '
        'tecStabilityValue_ToolStripStatusLabel
        '
        Me.tecStabilityValue_ToolStripStatusLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tecStabilityValue_ToolStripStatusLabel.Name = "tecStabilityValue_ToolStripStatusLabel"
        Me.tecStabilityValue_ToolStripStatusLabel.Size = New System.Drawing.Size(31, 17)
        Me.tecStabilityValue_ToolStripStatusLabel.Text = "0.00"
        '
        'ToolStripStatusLabel16
        '
        Me.ToolStripStatusLabel16.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusLabel16.Name = "ToolStripStatusLabel16"
        Me.ToolStripStatusLabel16.Size = New System.Drawing.Size(26, 17)
        Me.ToolStripStatusLabel16.Text = "mK"
        '
        'graphs_TabControl
        '
        Me.graphs_TabControl.Controls.Add(Me.TabPage_PixelStream)
        Me.graphs_TabControl.Controls.Add(Me.TabPage_Pushbroom)
        Me.graphs_TabControl.Controls.Add(Me.TabPage_TECData)
        Me.graphs_TabControl.Location = New System.Drawing.Point(0, 27)
        Me.graphs_TabControl.Name = "graphs_TabControl"
        Me.graphs_TabControl.SelectedIndex = 0
        Me.graphs_TabControl.Size = New System.Drawing.Size(918, 495)
        Me.graphs_TabControl.TabIndex = 5
        '
        'TabPage_PixelStream
        '
        Me.TabPage_PixelStream.BackColor = System.Drawing.Color.Cornsilk
        Me.TabPage_PixelStream.Controls.Add(Me.NoPlot_CheckBox)
        Me.TabPage_PixelStream.Controls.Add(Me.pixeldatatype_Label)
        Me.TabPage_PixelStream.Controls.Add(Me.Label65)
        Me.TabPage_PixelStream.Controls.Add(Me.undographzoom_Button)
        Me.TabPage_PixelStream.Controls.Add(Me.Label59)
        Me.TabPage_PixelStream.Controls.Add(Me.Label58)
        Me.TabPage_PixelStream.Controls.Add(Me.Yaxis_min_Trackbar)
        Me.TabPage_PixelStream.Controls.Add(Me.Yaxis_max_TrackBar)
        Me.TabPage_PixelStream.Controls.Add(Me.Label55)
        Me.TabPage_PixelStream.Controls.Add(Me.samplenumber_ComboBox)
        Me.TabPage_PixelStream.Controls.Add(Me.Label53)
        Me.TabPage_PixelStream.Controls.Add(Me.pixel_stddev_TextBox)
        Me.TabPage_PixelStream.Controls.Add(Me.Label54)
        Me.TabPage_PixelStream.Controls.Add(Me.Label51)
        Me.TabPage_PixelStream.Controls.Add(Me.pixel_mean_TextBox)
        Me.TabPage_PixelStream.Controls.Add(Me.Label52)
        Me.TabPage_PixelStream.Controls.Add(Me.Label50)
        Me.TabPage_PixelStream.Controls.Add(Me.pixel_value_TextBox)
        Me.TabPage_PixelStream.Controls.Add(Me.Label49)
        Me.TabPage_PixelStream.Controls.Add(Me.pixel_Label)
        Me.TabPage_PixelStream.Controls.Add(Me.pixel_graph_ComboBox)
        Me.TabPage_PixelStream.Controls.Add(Me.Label46)
        Me.TabPage_PixelStream.Controls.Add(Me.ResetXY_Button)
        Me.TabPage_PixelStream.Controls.Add(Me.GraphArray)
        Me.TabPage_PixelStream.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_PixelStream.Name = "TabPage_PixelStream"
        Me.TabPage_PixelStream.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_PixelStream.Size = New System.Drawing.Size(910, 469)
        Me.TabPage_PixelStream.TabIndex = 0
        Me.TabPage_PixelStream.Text = "Pixel Stream"
        '
        'NoPlot_CheckBox
        '
        Me.NoPlot_CheckBox.AutoSize = True
        Me.NoPlot_CheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoPlot_CheckBox.Location = New System.Drawing.Point(536, 426)
        Me.NoPlot_CheckBox.Name = "NoPlot_CheckBox"
        Me.NoPlot_CheckBox.Size = New System.Drawing.Size(146, 17)
        Me.NoPlot_CheckBox.TabIndex = 44
        Me.NoPlot_CheckBox.Text = "Disable Data Plotting"
        Me.NoPlot_CheckBox.UseVisualStyleBackColor = True
        '
        'pixeldatatype_Label
        '
        Me.pixeldatatype_Label.AutoSize = True
        Me.pixeldatatype_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pixeldatatype_Label.Location = New System.Drawing.Point(544, 453)
        Me.pixeldatatype_Label.Name = "pixeldatatype_Label"
        Me.pixeldatatype_Label.Size = New System.Drawing.Size(36, 13)
        Me.pixeldatatype_Label.TabIndex = 43
        Me.pixeldatatype_Label.Text = "RAW"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(478, 453)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(69, 13)
        Me.Label65.TabIndex = 42
        Me.Label65.Text = "Pixel Data:"
        '
        'undographzoom_Button
        '
        Me.undographzoom_Button.Location = New System.Drawing.Point(795, 426)
        Me.undographzoom_Button.Name = "undographzoom_Button"
        Me.undographzoom_Button.Size = New System.Drawing.Size(53, 40)
        Me.undographzoom_Button.TabIndex = 41
        Me.undographzoom_Button.Text = "Undo Zoom"
        Me.undographzoom_Button.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(882, 25)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(14, 13)
        Me.Label59.TabIndex = 40
        Me.Label59.Text = "L"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(857, 25)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(16, 13)
        Me.Label58.TabIndex = 39
        Me.Label58.Text = "U"
        '
        'Yaxis_min_Trackbar
        '
        Me.Yaxis_min_Trackbar.AutoSize = False
        Me.Yaxis_min_Trackbar.BackColor = System.Drawing.Color.Gray
        Me.Yaxis_min_Trackbar.Location = New System.Drawing.Point(879, 39)
        Me.Yaxis_min_Trackbar.Name = "Yaxis_min_Trackbar"
        Me.Yaxis_min_Trackbar.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.Yaxis_min_Trackbar.Size = New System.Drawing.Size(25, 347)
        Me.Yaxis_min_Trackbar.TabIndex = 38
        Me.Yaxis_min_Trackbar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Yaxis_max_TrackBar
        '
        Me.Yaxis_max_TrackBar.AutoSize = False
        Me.Yaxis_max_TrackBar.BackColor = System.Drawing.Color.Gray
        Me.Yaxis_max_TrackBar.Location = New System.Drawing.Point(854, 39)
        Me.Yaxis_max_TrackBar.Name = "Yaxis_max_TrackBar"
        Me.Yaxis_max_TrackBar.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.Yaxis_max_TrackBar.Size = New System.Drawing.Size(25, 347)
        Me.Yaxis_max_TrackBar.TabIndex = 37
        Me.Yaxis_max_TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(403, 423)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(95, 13)
        Me.Label55.TabIndex = 36
        Me.Label55.Text = "Sample Interval"
        '
        'samplenumber_ComboBox
        '
        Me.samplenumber_ComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.samplenumber_ComboBox.FormattingEnabled = True
        Me.samplenumber_ComboBox.Location = New System.Drawing.Point(406, 439)
        Me.samplenumber_ComboBox.Name = "samplenumber_ComboBox"
        Me.samplenumber_ComboBox.Size = New System.Drawing.Size(46, 21)
        Me.samplenumber_ComboBox.TabIndex = 35
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(367, 442)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(24, 13)
        Me.Label53.TabIndex = 34
        Me.Label53.Text = "mV"
        '
        'pixel_stddev_TextBox
        '
        Me.pixel_stddev_TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.pixel_stddev_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pixel_stddev_TextBox.Location = New System.Drawing.Point(303, 439)
        Me.pixel_stddev_TextBox.Name = "pixel_stddev_TextBox"
        Me.pixel_stddev_TextBox.ReadOnly = True
        Me.pixel_stddev_TextBox.Size = New System.Drawing.Size(64, 20)
        Me.pixel_stddev_TextBox.TabIndex = 33
        Me.pixel_stddev_TextBox.Text = "0.000"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(300, 423)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(80, 13)
        Me.Label54.TabIndex = 32
        Me.Label54.Text = "Pixel StdDev"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(256, 442)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(15, 13)
        Me.Label51.TabIndex = 31
        Me.Label51.Text = "V"
        '
        'pixel_mean_TextBox
        '
        Me.pixel_mean_TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.pixel_mean_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pixel_mean_TextBox.Location = New System.Drawing.Point(212, 439)
        Me.pixel_mean_TextBox.Name = "pixel_mean_TextBox"
        Me.pixel_mean_TextBox.ReadOnly = True
        Me.pixel_mean_TextBox.Size = New System.Drawing.Size(44, 20)
        Me.pixel_mean_TextBox.TabIndex = 30
        Me.pixel_mean_TextBox.Text = "0.000"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(209, 423)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(69, 13)
        Me.Label52.TabIndex = 29
        Me.Label52.Text = "Pixel Mean"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(169, 442)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(15, 13)
        Me.Label50.TabIndex = 28
        Me.Label50.Text = "V"
        '
        'pixel_value_TextBox
        '
        Me.pixel_value_TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.pixel_value_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pixel_value_TextBox.Location = New System.Drawing.Point(125, 439)
        Me.pixel_value_TextBox.Name = "pixel_value_TextBox"
        Me.pixel_value_TextBox.ReadOnly = True
        Me.pixel_value_TextBox.Size = New System.Drawing.Size(44, 20)
        Me.pixel_value_TextBox.TabIndex = 27
        Me.pixel_value_TextBox.Text = "0.000"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(122, 423)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(70, 13)
        Me.Label49.TabIndex = 26
        Me.Label49.Text = "Pixel Value"
        '
        'pixel_Label
        '
        Me.pixel_Label.AutoSize = True
        Me.pixel_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pixel_Label.Location = New System.Drawing.Point(14, 423)
        Me.pixel_Label.Name = "pixel_Label"
        Me.pixel_Label.Size = New System.Drawing.Size(46, 13)
        Me.pixel_Label.TabIndex = 25
        Me.pixel_Label.Text = "Pixel #"
        '
        'pixel_graph_ComboBox
        '
        Me.pixel_graph_ComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pixel_graph_ComboBox.FormattingEnabled = True
        Me.pixel_graph_ComboBox.Location = New System.Drawing.Point(17, 439)
        Me.pixel_graph_ComboBox.Name = "pixel_graph_ComboBox"
        Me.pixel_graph_ComboBox.Size = New System.Drawing.Size(86, 21)
        Me.pixel_graph_ComboBox.TabIndex = 22
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(826, 8)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(78, 13)
        Me.Label46.TabIndex = 16
        Me.Label46.Text = "Yaxis Range"
        '
        'ResetXY_Button
        '
        Me.ResetXY_Button.Location = New System.Drawing.Point(854, 426)
        Me.ResetXY_Button.Name = "ResetXY_Button"
        Me.ResetXY_Button.Size = New System.Drawing.Size(53, 40)
        Me.ResetXY_Button.TabIndex = 15
        Me.ResetXY_Button.Text = "Reset Y Range"
        Me.ResetXY_Button.UseVisualStyleBackColor = True
        '
        'GraphArray
        '
        Me.GraphArray.Location = New System.Drawing.Point(0, 0)
        Me.GraphArray.Name = "GraphArray"
        Me.GraphArray.Size = New System.Drawing.Size(873, 420)
        Me.GraphArray.TabIndex = 45
        Me.GraphArray.Text = "Pesgo1"
        '
        'TabPage_Pushbroom
        '
        Me.TabPage_Pushbroom.BackColor = System.Drawing.Color.Cornsilk
        Me.TabPage_Pushbroom.Controls.Add(Me.PBBot_label)
        Me.TabPage_Pushbroom.Controls.Add(Me.PBTop_label)
        Me.TabPage_Pushbroom.Controls.Add(Me.GroupBox3)
        Me.TabPage_Pushbroom.Controls.Add(Me.SavePBImage_Button)
        Me.TabPage_Pushbroom.Controls.Add(Me.GroupBox2)
        Me.TabPage_Pushbroom.Controls.Add(Me.Label76)
        Me.TabPage_Pushbroom.Controls.Add(Me.setpbwidth_ComboBox)
        Me.TabPage_Pushbroom.Controls.Add(Me.Pushbroom_PictureBox)
        Me.TabPage_Pushbroom.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Pushbroom.Name = "TabPage_Pushbroom"
        Me.TabPage_Pushbroom.Size = New System.Drawing.Size(910, 469)
        Me.TabPage_Pushbroom.TabIndex = 2
        Me.TabPage_Pushbroom.Text = "PushBroom Image"
        '
        'PBBot_label
        '
        Me.PBBot_label.AutoSize = True
        Me.PBBot_label.Location = New System.Drawing.Point(845, 395)
        Me.PBBot_label.Name = "PBBot_label"
        Me.PBBot_label.Size = New System.Drawing.Size(50, 13)
        Me.PBBot_label.TabIndex = 70
        Me.PBBot_label.Text = "Pixel 255"
        '
        'PBTop_label
        '
        Me.PBTop_label.AutoSize = True
        Me.PBTop_label.Location = New System.Drawing.Point(845, 146)
        Me.PBTop_label.Name = "PBTop_label"
        Me.PBTop_label.Size = New System.Drawing.Size(38, 13)
        Me.PBTop_label.TabIndex = 69
        Me.PBTop_label.Text = "Pixel 0"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label48)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.pbReset_Button)
        Me.GroupBox3.Controls.Add(Me.pboffset_TextBox)
        Me.GroupBox3.Controls.Add(Me.pbgain_TextBox)
        Me.GroupBox3.Controls.Add(Me.Label80)
        Me.GroupBox3.Controls.Add(Me.Label77)
        Me.GroupBox3.Controls.Add(Me.PBoffset_TrackBar)
        Me.GroupBox3.Controls.Add(Me.PBgain_TrackBar)
        Me.GroupBox3.Location = New System.Drawing.Point(337, 13)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(561, 99)
        Me.GroupBox3.TabIndex = 68
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Contrast and Brightness"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(469, 62)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(14, 13)
        Me.Label48.TabIndex = 69
        Me.Label48.Text = "V"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(469, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 13)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "V/V"
        '
        'pbReset_Button
        '
        Me.pbReset_Button.Location = New System.Drawing.Point(509, 35)
        Me.pbReset_Button.Name = "pbReset_Button"
        Me.pbReset_Button.Size = New System.Drawing.Size(46, 34)
        Me.pbReset_Button.TabIndex = 67
        Me.pbReset_Button.Text = "Reset"
        Me.pbReset_Button.UseVisualStyleBackColor = True
        '
        'pboffset_TextBox
        '
        Me.pboffset_TextBox.Location = New System.Drawing.Point(418, 59)
        Me.pboffset_TextBox.Name = "pboffset_TextBox"
        Me.pboffset_TextBox.Size = New System.Drawing.Size(45, 20)
        Me.pboffset_TextBox.TabIndex = 66
        '
        'pbgain_TextBox
        '
        Me.pbgain_TextBox.Location = New System.Drawing.Point(418, 23)
        Me.pbgain_TextBox.Name = "pbgain_TextBox"
        Me.pbgain_TextBox.Size = New System.Drawing.Size(45, 20)
        Me.pbgain_TextBox.TabIndex = 65
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(14, 62)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(35, 13)
        Me.Label80.TabIndex = 64
        Me.Label80.Text = "Offset"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(14, 26)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(29, 13)
        Me.Label77.TabIndex = 63
        Me.Label77.Text = "Gain"
        '
        'PBoffset_TrackBar
        '
        Me.PBoffset_TrackBar.AutoSize = False
        Me.PBoffset_TrackBar.Location = New System.Drawing.Point(44, 57)
        Me.PBoffset_TrackBar.Name = "PBoffset_TrackBar"
        Me.PBoffset_TrackBar.Size = New System.Drawing.Size(368, 23)
        Me.PBoffset_TrackBar.TabIndex = 62
        '
        'PBgain_TrackBar
        '
        Me.PBgain_TrackBar.AutoSize = False
        Me.PBgain_TrackBar.Location = New System.Drawing.Point(44, 21)
        Me.PBgain_TrackBar.Name = "PBgain_TrackBar"
        Me.PBgain_TrackBar.Size = New System.Drawing.Size(368, 23)
        Me.PBgain_TrackBar.TabIndex = 61
        '
        'SavePBImage_Button
        '
        Me.SavePBImage_Button.Location = New System.Drawing.Point(236, 21)
        Me.SavePBImage_Button.Name = "SavePBImage_Button"
        Me.SavePBImage_Button.Size = New System.Drawing.Size(66, 49)
        Me.SavePBImage_Button.TabIndex = 60
        Me.SavePBImage_Button.Text = "Save Image to File"
        Me.SavePBImage_Button.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.diverging_RadioButton)
        Me.GroupBox2.Controls.Add(Me.rainbow_RadioButton)
        Me.GroupBox2.Controls.Add(Me.greyscale_RadioButton)
        Me.GroupBox2.Location = New System.Drawing.Point(100, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(116, 97)
        Me.GroupBox2.TabIndex = 59
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Color Map"
        '
        'diverging_RadioButton
        '
        Me.diverging_RadioButton.AutoSize = True
        Me.diverging_RadioButton.Location = New System.Drawing.Point(16, 65)
        Me.diverging_RadioButton.Name = "diverging_RadioButton"
        Me.diverging_RadioButton.Size = New System.Drawing.Size(70, 17)
        Me.diverging_RadioButton.TabIndex = 2
        Me.diverging_RadioButton.TabStop = True
        Me.diverging_RadioButton.Text = "Diverging"
        Me.diverging_RadioButton.UseVisualStyleBackColor = True
        '
        'rainbow_RadioButton
        '
        Me.rainbow_RadioButton.AutoSize = True
        Me.rainbow_RadioButton.Location = New System.Drawing.Point(16, 42)
        Me.rainbow_RadioButton.Name = "rainbow_RadioButton"
        Me.rainbow_RadioButton.Size = New System.Drawing.Size(67, 17)
        Me.rainbow_RadioButton.TabIndex = 1
        Me.rainbow_RadioButton.TabStop = True
        Me.rainbow_RadioButton.Text = "Rainbow"
        Me.rainbow_RadioButton.UseVisualStyleBackColor = True
        '
        'greyscale_RadioButton
        '
        Me.greyscale_RadioButton.AutoSize = True
        Me.greyscale_RadioButton.Location = New System.Drawing.Point(16, 19)
        Me.greyscale_RadioButton.Name = "greyscale_RadioButton"
        Me.greyscale_RadioButton.Size = New System.Drawing.Size(72, 17)
        Me.greyscale_RadioButton.TabIndex = 0
        Me.greyscale_RadioButton.TabStop = True
        Me.greyscale_RadioButton.Text = "Greyscale"
        Me.greyscale_RadioButton.UseVisualStyleBackColor = True
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(14, 15)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(67, 13)
        Me.Label76.TabIndex = 58
        Me.Label76.Text = "Image Width"
        '
        'setpbwidth_ComboBox
        '
        Me.setpbwidth_ComboBox.FormattingEnabled = True
        Me.setpbwidth_ComboBox.Location = New System.Drawing.Point(17, 30)
        Me.setpbwidth_ComboBox.Name = "setpbwidth_ComboBox"
        Me.setpbwidth_ComboBox.Size = New System.Drawing.Size(45, 21)
        Me.setpbwidth_ComboBox.TabIndex = 57
        Me.setpbwidth_ComboBox.Text = "123"
        '
        'Pushbroom_PictureBox
        '
        Me.Pushbroom_PictureBox.BackColor = System.Drawing.Color.White
        Me.Pushbroom_PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pushbroom_PictureBox.Location = New System.Drawing.Point(71, 150)
        Me.Pushbroom_PictureBox.Name = "Pushbroom_PictureBox"
        Me.Pushbroom_PictureBox.Size = New System.Drawing.Size(768, 256)
        Me.Pushbroom_PictureBox.TabIndex = 0
        Me.Pushbroom_PictureBox.TabStop = False
        '
        'TabPage_TECData
        '
        Me.TabPage_TECData.BackColor = System.Drawing.Color.Cornsilk
        Me.TabPage_TECData.Controls.Add(Me.TECStripchart)
        Me.TabPage_TECData.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_TECData.Name = "TabPage_TECData"
        Me.TabPage_TECData.Size = New System.Drawing.Size(910, 469)
        Me.TabPage_TECData.TabIndex = 1
        Me.TabPage_TECData.Text = "TEC Strip Chart"
        '
        'TECStripchart
        '
        Me.TECStripchart.Location = New System.Drawing.Point(3, 3)
        Me.TECStripchart.Name = "TECStripchart"
        Me.TECStripchart.Size = New System.Drawing.Size(904, 462)
        Me.TECStripchart.TabIndex = 0
        Me.TECStripchart.Text = "Pesgo1"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(924, 171)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(68, 13)
        Me.Label31.TabIndex = 9
        Me.Label31.Text = "Single Frame"
        '
        'grab_Button
        '
        Me.grab_Button.Location = New System.Drawing.Point(924, 187)
        Me.grab_Button.Name = "grab_Button"
        Me.grab_Button.Size = New System.Drawing.Size(72, 29)
        Me.grab_Button.TabIndex = 8
        Me.grab_Button.Text = "Grab"
        Me.grab_Button.UseVisualStyleBackColor = True
        '
        'datastreaming_PictureBox
        '
        Me.datastreaming_PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.datastreaming_PictureBox.Location = New System.Drawing.Point(938, 125)
        Me.datastreaming_PictureBox.Name = "datastreaming_PictureBox"
        Me.datastreaming_PictureBox.Size = New System.Drawing.Size(45, 19)
        Me.datastreaming_PictureBox.TabIndex = 7
        Me.datastreaming_PictureBox.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(924, 74)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 13)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Data Streaming"
        '
        'dataStart_Button
        '
        Me.dataStart_Button.Location = New System.Drawing.Point(924, 90)
        Me.dataStart_Button.Name = "dataStart_Button"
        Me.dataStart_Button.Size = New System.Drawing.Size(72, 29)
        Me.dataStart_Button.TabIndex = 2
        Me.dataStart_Button.Text = "Start"
        Me.dataStart_Button.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(924, 159)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(78, 2)
        Me.PictureBox1.TabIndex = 23
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Location = New System.Drawing.Point(924, 232)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(78, 2)
        Me.PictureBox2.TabIndex = 24
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Black
        Me.PictureBox3.Location = New System.Drawing.Point(924, 64)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(78, 2)
        Me.PictureBox3.TabIndex = 25
        Me.PictureBox3.TabStop = False
        '
        'Directgrab_Button
        '
        Me.Directgrab_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Directgrab_Button.Location = New System.Drawing.Point(924, 250)
        Me.Directgrab_Button.Name = "Directgrab_Button"
        Me.Directgrab_Button.Size = New System.Drawing.Size(80, 49)
        Me.Directgrab_Button.TabIndex = 20
        Me.Directgrab_Button.Text = "Direct Data Grab to HD"
        Me.Directgrab_Button.UseVisualStyleBackColor = False
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(933, 302)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(59, 28)
        Me.Label67.TabIndex = 21
        Me.Label67.Text = "# Frames to Grab"
        '
        'numframes2grab_TextBox
        '
        Me.numframes2grab_TextBox.Location = New System.Drawing.Point(924, 333)
        Me.numframes2grab_TextBox.Name = "numframes2grab_TextBox"
        Me.numframes2grab_TextBox.Size = New System.Drawing.Size(72, 20)
        Me.numframes2grab_TextBox.TabIndex = 22
        '
        'dataPostCorr_RadioButton
        '
        Me.dataPostCorr_RadioButton.AutoSize = True
        Me.dataPostCorr_RadioButton.Location = New System.Drawing.Point(10, 35)
        Me.dataPostCorr_RadioButton.Name = "dataPostCorr_RadioButton"
        Me.dataPostCorr_RadioButton.Size = New System.Drawing.Size(68, 17)
        Me.dataPostCorr_RadioButton.TabIndex = 28
        Me.dataPostCorr_RadioButton.Text = "Post Corr"
        Me.dataPostCorr_RadioButton.UseVisualStyleBackColor = True
        '
        'dataRAW_RadioButton
        '
        Me.dataRAW_RadioButton.AutoSize = True
        Me.dataRAW_RadioButton.Checked = True
        Me.dataRAW_RadioButton.Location = New System.Drawing.Point(10, 14)
        Me.dataRAW_RadioButton.Name = "dataRAW_RadioButton"
        Me.dataRAW_RadioButton.Size = New System.Drawing.Size(47, 17)
        Me.dataRAW_RadioButton.TabIndex = 27
        Me.dataRAW_RadioButton.TabStop = True
        Me.dataRAW_RadioButton.Text = "Raw"
        Me.dataRAW_RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.dataRAW_RadioButton)
        Me.GroupBox5.Controls.Add(Me.dataPostCorr_RadioButton)
        Me.GroupBox5.Location = New System.Drawing.Point(921, 407)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(83, 62)
        Me.GroupBox5.TabIndex = 29
        Me.GroupBox5.TabStop = False
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(925, 356)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(77, 28)
        Me.Label69.TabIndex = 30
        Me.Label69.Text = "Writing Frame # to HD"
        '
        'grabbingframe_Label
        '
        Me.grabbingframe_Label.BackColor = System.Drawing.Color.White
        Me.grabbingframe_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grabbingframe_Label.Location = New System.Drawing.Point(924, 384)
        Me.grabbingframe_Label.Name = "grabbingframe_Label"
        Me.grabbingframe_Label.Size = New System.Drawing.Size(72, 20)
        Me.grabbingframe_Label.TabIndex = 31
        '
        'grabspeed_TextBox
        '
        Me.grabspeed_TextBox.Location = New System.Drawing.Point(925, 486)
        Me.grabspeed_TextBox.Name = "grabspeed_TextBox"
        Me.grabspeed_TextBox.Size = New System.Drawing.Size(79, 20)
        Me.grabspeed_TextBox.TabIndex = 33
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(922, 472)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(87, 13)
        Me.Label74.TabIndex = 34
        Me.Label74.Text = "Grab Speed (fps)"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Black
        Me.PictureBox4.Location = New System.Drawing.Point(924, 512)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(78, 2)
        Me.PictureBox4.TabIndex = 26
        Me.PictureBox4.TabStop = False
        '
        'TORLEVO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.Label74)
        Me.Controls.Add(Me.grabspeed_TextBox)
        Me.Controls.Add(Me.grabbingframe_Label)
        Me.Controls.Add(Me.Label69)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.numframes2grab_TextBox)
        Me.Controls.Add(Me.Label67)
        Me.Controls.Add(Me.Directgrab_Button)
        Me.Controls.Add(Me.graphs_TabControl)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.TORLEVO_TabControl)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.grab_Button)
        Me.Controls.Add(Me.dataStart_Button)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.datastreaming_PictureBox)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "TORLEVO"
        Me.Text = "Linear Mux Array Controller"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.TORLEVO_TabControl.ResumeLayout(False)
        Me.TabPage_FileOperations.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPage_Communication.ResumeLayout(False)
        Me.TabPage_Communication.PerformLayout()
        Me.TabPage_BoardSettings.ResumeLayout(False)
        Me.TabPage_BoardSettings.PerformLayout()
        Me.GroupBox_BoardFileSystem.ResumeLayout(False)
        Me.GroupBox_BoardEEPROM.ResumeLayout(False)
        Me.TabPage_IntegrationControl.ResumeLayout(False)
        Me.TabPage_IntegrationControl.PerformLayout()
        CType(Me.inttime_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Biases.ResumeLayout(False)
        Me.TabPage_Biases.PerformLayout()
        Me.DETCOMGroupBox.ResumeLayout(False)
        Me.DETCOMGroupBox.PerformLayout()
        CType(Me.DetBias_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GSKIMBiasBox.ResumeLayout(False)
        Me.GSKIMBiasBox.PerformLayout()
        CType(Me.GSKIM_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DACVoltagesGroup.ResumeLayout(False)
        Me.DACVoltagesGroup.PerformLayout()
        CType(Me.DACVL_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DACVH_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_PixelUniformity.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.globalgain_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.globaloffset_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OnPlaneCorrBox.ResumeLayout(False)
        Me.OnPlaneCorrBox.PerformLayout()
        Me.TabPage_BadPixel.ResumeLayout(False)
        Me.TabPage_BadPixel.PerformLayout()
        Me.GroupBox_BadPixelComms.ResumeLayout(False)
        Me.GroupBox_BadPixelComms.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.badpixel_GroupBox.ResumeLayout(False)
        Me.TabPage_Readout.ResumeLayout(False)
        Me.TabPage_Readout.PerformLayout()
        Me.ReadoutGroupBox.ResumeLayout(False)
        Me.ReadoutGroupBox.PerformLayout()
        CType(Me.ReadoutStop_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReadoutStart_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_TECControl.ResumeLayout(False)
        Me.TabPage_TECControl.PerformLayout()
        Me.TECReadback_GroupBox.ResumeLayout(False)
        Me.TECReadback_GroupBox.PerformLayout()
        Me.TECMonitor_GroupBox.ResumeLayout(False)
        Me.TECMonitor_GroupBox.PerformLayout()
        Me.TECSetPoint_GroupBox.ResumeLayout(False)
        Me.TECSetPoint_GroupBox.PerformLayout()
        CType(Me.tecsetpoint_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tecpower_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_ExtTrigger.ResumeLayout(False)
        Me.TabPage_ExtTrigger.PerformLayout()
        CType(Me.triggerdelay_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_OutputTrigger.ResumeLayout(False)
        Me.TabPage_OutputTrigger.PerformLayout()
        Me.TabPage_UserEEPROM.ResumeLayout(False)
        Me.TabPage_UserEEPROM.PerformLayout()
        Me.UserEEPROM_GroupBox.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.graphs_TabControl.ResumeLayout(False)
        Me.TabPage_PixelStream.ResumeLayout(False)
        Me.TabPage_PixelStream.PerformLayout()
        CType(Me.Yaxis_min_Trackbar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Yaxis_max_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Pushbroom.ResumeLayout(False)
        Me.TabPage_Pushbroom.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PBoffset_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBgain_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.Pushbroom_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_TECData.ResumeLayout(False)
        CType(Me.datastreaming_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
