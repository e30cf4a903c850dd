Partial Class TORLEVO
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'convertdatafile_Button
        '
        Me.convertdatafile_Button.UseVisualStyleBackColor = True
        '
        'TabPage_Communication
        '
        Me.TabPage_Communication.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_Communication.Controls.Add(Me.connectedboards_ListBox)
        Me.TabPage_Communication.Controls.Add(Me.closeboards_Button)
        Me.TabPage_Communication.Controls.Add(Me.querybrd_ListBox)
        Me.TabPage_Communication.Controls.Add(Me.connect2boards_Button)
        Me.TabPage_Communication.Controls.Add(Me.Label3)
        Me.TabPage_Communication.Controls.Add(Me.Label2)
        Me.TabPage_Communication.Controls.Add(Me.boardcoms_active_ComboBox)
        Me.TabPage_Communication.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Communication.Name = "TabPage_Communication"
        Me.TabPage_Communication.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Communication.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_Communication.TabIndex = 0
        Me.TabPage_Communication.Text = "Comms"
        '
        'connectedboards_ListBox
        '
        Me.connectedboards_ListBox.FormattingEnabled = True
        Me.connectedboards_ListBox.Location = New System.Drawing.Point(457, 37)
        Me.connectedboards_ListBox.Name = "connectedboards_ListBox"
        Me.connectedboards_ListBox.Size = New System.Drawing.Size(436, 108)
        Me.connectedboards_ListBox.TabIndex = 7
        '
        'closeboards_Button
        '
        Me.closeboards_Button.Location = New System.Drawing.Point(319, 78)
        Me.closeboards_Button.Name = "closeboards_Button"
        Me.closeboards_Button.Size = New System.Drawing.Size(118, 30)
        Me.closeboards_Button.TabIndex = 6
        Me.closeboards_Button.Text = "Unconnect Boards"
        Me.closeboards_Button.UseVisualStyleBackColor = True
        '
        'querybrd_ListBox
        '
        Me.querybrd_ListBox.FormattingEnabled = True
        Me.querybrd_ListBox.Location = New System.Drawing.Point(12, 50)
        Me.querybrd_ListBox.Name = "querybrd_ListBox"
        Me.querybrd_ListBox.Size = New System.Drawing.Size(237, 95)
        Me.querybrd_ListBox.TabIndex = 11
        '
        'connect2boards_Button
        '
        Me.connect2boards_Button.Location = New System.Drawing.Point(319, 38)
        Me.connect2boards_Button.Name = "connect2boards_Button"
        Me.connect2boards_Button.Size = New System.Drawing.Size(118, 30)
        Me.connect2boards_Button.TabIndex = 3
        Me.connect2boards_Button.Text = "Connect to Boards"
        Me.connect2boards_Button.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(148, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Currently Communicating with:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(454, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(171, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Boards with Open Communications"
        '
        'boardcoms_active_ComboBox
        '
        Me.boardcoms_active_ComboBox.FormattingEnabled = True
        Me.boardcoms_active_ComboBox.Location = New System.Drawing.Point(12, 22)
        Me.boardcoms_active_ComboBox.Name = "boardcoms_active_ComboBox"
        Me.boardcoms_active_ComboBox.Size = New System.Drawing.Size(148, 21)
        Me.boardcoms_active_ComboBox.TabIndex = 8
        '
        'TabPage_BoardSettings
        '
        Me.TabPage_BoardSettings.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_BoardSettings.Controls.Add(Me.Label_BrdSettings)
        Me.TabPage_BoardSettings.Controls.Add(Me.debug_writecoeff_Button)
        Me.TabPage_BoardSettings.Controls.Add(Me.debug_coeff_set_Button)
        Me.TabPage_BoardSettings.Controls.Add(Me.debug_coeff_ComboBox)
        Me.TabPage_BoardSettings.Controls.Add(Me.debug_pixel_ComboBox)
        Me.TabPage_BoardSettings.Controls.Add(Me.debug_Label77)
        Me.TabPage_BoardSettings.Controls.Add(Me.debug_Label76)
        Me.TabPage_BoardSettings.Controls.Add(Me.debug_readcoeff_Button)
        Me.TabPage_BoardSettings.Controls.Add(Me.GroupBox_BoardFileSystem)
        Me.TabPage_BoardSettings.Controls.Add(Me.GroupBox_BoardEEPROM)
        Me.TabPage_BoardSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_BoardSettings.Name = "TabPage_BoardSettings"
        Me.TabPage_BoardSettings.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_BoardSettings.TabIndex = 9
        Me.TabPage_BoardSettings.Text = "Board Settings"
        '
        'Label_BrdSettings
        '
        Me.Label_BrdSettings.AutoSize = True
        Me.Label_BrdSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BrdSettings.ForeColor = System.Drawing.Color.Red
        Me.Label_BrdSettings.Location = New System.Drawing.Point(2, 131)
        Me.Label_BrdSettings.Name = "Label_BrdSettings"
        Me.Label_BrdSettings.Size = New System.Drawing.Size(369, 20)
        Me.Label_BrdSettings.TabIndex = 3
        Me.Label_BrdSettings.Text = "Board Settings Disabled in Ext. Trigger Mode"
        '
        'debug_writecoeff_Button
        '
        Me.debug_writecoeff_Button.Location = New System.Drawing.Point(761, 104)
        Me.debug_writecoeff_Button.Name = "debug_writecoeff_Button"
        Me.debug_writecoeff_Button.Size = New System.Drawing.Size(213, 22)
        Me.debug_writecoeff_Button.TabIndex = 11
        Me.debug_writecoeff_Button.Text = "Write Coeff to ROIC"
        Me.debug_writecoeff_Button.UseVisualStyleBackColor = True
        '
        'debug_coeff_set_Button
        '
        Me.debug_coeff_set_Button.Location = New System.Drawing.Point(926, 65)
        Me.debug_coeff_set_Button.Name = "debug_coeff_set_Button"
        Me.debug_coeff_set_Button.Size = New System.Drawing.Size(53, 21)
        Me.debug_coeff_set_Button.TabIndex = 10
        Me.debug_coeff_set_Button.Text = "Set"
        Me.debug_coeff_set_Button.UseVisualStyleBackColor = True
        '
        'debug_coeff_ComboBox
        '
        Me.debug_coeff_ComboBox.FormattingEnabled = True
        Me.debug_coeff_ComboBox.Location = New System.Drawing.Point(845, 65)
        Me.debug_coeff_ComboBox.Name = "debug_coeff_ComboBox"
        Me.debug_coeff_ComboBox.Size = New System.Drawing.Size(60, 21)
        Me.debug_coeff_ComboBox.TabIndex = 9
        '
        'debug_pixel_ComboBox
        '
        Me.debug_pixel_ComboBox.FormattingEnabled = True
        Me.debug_pixel_ComboBox.Location = New System.Drawing.Point(761, 65)
        Me.debug_pixel_ComboBox.Name = "debug_pixel_ComboBox"
        Me.debug_pixel_ComboBox.Size = New System.Drawing.Size(60, 21)
        Me.debug_pixel_ComboBox.TabIndex = 8
        '
        'debug_Label77
        '
        Me.debug_Label77.AutoSize = True
        Me.debug_Label77.Location = New System.Drawing.Point(842, 49)
        Me.debug_Label77.Name = "debug_Label77"
        Me.debug_Label77.Size = New System.Drawing.Size(62, 13)
        Me.debug_Label77.TabIndex = 7
        Me.debug_Label77.Text = "Coeff Value"
        '
        'debug_Label76
        '
        Me.debug_Label76.AutoSize = True
        Me.debug_Label76.Location = New System.Drawing.Point(763, 49)
        Me.debug_Label76.Name = "debug_Label76"
        Me.debug_Label76.Size = New System.Drawing.Size(29, 13)
        Me.debug_Label76.TabIndex = 6
        Me.debug_Label76.Text = "Pixel"
        '
        'debug_readcoeff_Button
        '
        Me.debug_readcoeff_Button.Location = New System.Drawing.Point(761, 14)
        Me.debug_readcoeff_Button.Name = "debug_readcoeff_Button"
        Me.debug_readcoeff_Button.Size = New System.Drawing.Size(213, 22)
        Me.debug_readcoeff_Button.TabIndex = 5
        Me.debug_readcoeff_Button.Text = "Read Coeff from ROIC"
        Me.debug_readcoeff_Button.UseVisualStyleBackColor = True
        '
        'GroupBox_BoardFileSystem
        '
        Me.GroupBox_BoardFileSystem.Controls.Add(Me.Settings_Save2HD_Button)
        Me.GroupBox_BoardFileSystem.Controls.Add(Me.Settings_RestoreFromHD_Button)
        Me.GroupBox_BoardFileSystem.Location = New System.Drawing.Point(383, 14)
        Me.GroupBox_BoardFileSystem.Name = "GroupBox_BoardFileSystem"
        Me.GroupBox_BoardFileSystem.Size = New System.Drawing.Size(346, 122)
        Me.GroupBox_BoardFileSystem.TabIndex = 4
        Me.GroupBox_BoardFileSystem.TabStop = False
        Me.GroupBox_BoardFileSystem.Text = "Board Runtime Memory <--> Computer File System"
        '
        'Settings_Save2HD_Button
        '
        Me.Settings_Save2HD_Button.Location = New System.Drawing.Point(20, 31)
        Me.Settings_Save2HD_Button.Name = "Settings_Save2HD_Button"
        Me.Settings_Save2HD_Button.Size = New System.Drawing.Size(308, 26)
        Me.Settings_Save2HD_Button.TabIndex = 1
        Me.Settings_Save2HD_Button.Text = "Save Board Runtime Settings to File System"
        Me.Settings_Save2HD_Button.UseVisualStyleBackColor = True
        '
        'Settings_RestoreFromHD_Button
        '
        Me.Settings_RestoreFromHD_Button.Location = New System.Drawing.Point(20, 72)
        Me.Settings_RestoreFromHD_Button.Name = "Settings_RestoreFromHD_Button"
        Me.Settings_RestoreFromHD_Button.Size = New System.Drawing.Size(308, 26)
        Me.Settings_RestoreFromHD_Button.TabIndex = 2
        Me.Settings_RestoreFromHD_Button.Text = "Restore Board Settings from File System to Board Runtime" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Settings_RestoreFromHD_Button.UseVisualStyleBackColor = True
        '
        'GroupBox_BoardEEPROM
        '
        Me.GroupBox_BoardEEPROM.Controls.Add(Me.Settings_Save2EEPROM_Button)
        Me.GroupBox_BoardEEPROM.Controls.Add(Me.Settings_RestoreFromEEPROM_Button)
        Me.GroupBox_BoardEEPROM.Location = New System.Drawing.Point(17, 14)
        Me.GroupBox_BoardEEPROM.Name = "GroupBox_BoardEEPROM"
        Me.GroupBox_BoardEEPROM.Size = New System.Drawing.Size(346, 122)
        Me.GroupBox_BoardEEPROM.TabIndex = 3
        Me.GroupBox_BoardEEPROM.TabStop = False
        Me.GroupBox_BoardEEPROM.Text = "Board Runtime Memory <--> Board EEPROM"
        '
        'Settings_Save2EEPROM_Button
        '
        Me.Settings_Save2EEPROM_Button.Location = New System.Drawing.Point(20, 31)
        Me.Settings_Save2EEPROM_Button.Name = "Settings_Save2EEPROM_Button"
        Me.Settings_Save2EEPROM_Button.Size = New System.Drawing.Size(308, 26)
        Me.Settings_Save2EEPROM_Button.TabIndex = 1
        Me.Settings_Save2EEPROM_Button.Text = "Save Board Runtime Settings to Board EEPROM"
        Me.Settings_Save2EEPROM_Button.UseVisualStyleBackColor = True
        '
        'Settings_RestoreFromEEPROM_Button
        '
        Me.Settings_RestoreFromEEPROM_Button.Location = New System.Drawing.Point(20, 72)
        Me.Settings_RestoreFromEEPROM_Button.Name = "Settings_RestoreFromEEPROM_Button"
        Me.Settings_RestoreFromEEPROM_Button.Size = New System.Drawing.Size(308, 26)
        Me.Settings_RestoreFromEEPROM_Button.TabIndex = 2
        Me.Settings_RestoreFromEEPROM_Button.Text = "Restore Board Settings from EEPROM to Board Runtime" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Settings_RestoreFromEEPROM_Button.UseVisualStyleBackColor = True
        '
        'TabPage_IntegrationControl
        '
        Me.TabPage_IntegrationControl.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_IntegrationControl.Controls.Add(Me.inttime_SetVal_Box)
        Me.TabPage_IntegrationControl.Controls.Add(Me.Label1)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_slider_Label)
        Me.TabPage_IntegrationControl.Controls.Add(Me.inttime_TrackBar)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_min_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_max_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.IntRange_Label)
        Me.TabPage_IntegrationControl.Controls.Add(Me.inttime_TextBox)
        Me.TabPage_IntegrationControl.Controls.Add(Me.Label6)
        Me.TabPage_IntegrationControl.Controls.Add(Me.Label5)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_200ms_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_1ms_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_100ms_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_50ms_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_20ms_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_10ms_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_5ms_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_2ms_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_500us_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_200us_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_100us_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_50us_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_20us_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.int_10us_Button)
        Me.TabPage_IntegrationControl.Controls.Add(Me.Label4)
        Me.TabPage_IntegrationControl.Controls.Add(Me.chargewell_ComboBox)
        Me.TabPage_IntegrationControl.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_IntegrationControl.Name = "TabPage_IntegrationControl"
        Me.TabPage_IntegrationControl.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_IntegrationControl.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_IntegrationControl.TabIndex = 1
        Me.TabPage_IntegrationControl.Text = "Integration"
        '
        'inttime_SetVal_Box
        '
        Me.inttime_SetVal_Box.BackColor = System.Drawing.Color.White
        Me.inttime_SetVal_Box.Location = New System.Drawing.Point(269, 35)
        Me.inttime_SetVal_Box.Name = "inttime_SetVal_Box"
        Me.inttime_SetVal_Box.ReadOnly = True
        Me.inttime_SetVal_Box.Size = New System.Drawing.Size(76, 20)
        Me.inttime_SetVal_Box.TabIndex = 27
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(133, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Current Integration SetVal = "
        '
        'int_slider_Label
        '
        Me.int_slider_Label.AutoSize = True
        Me.int_slider_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.int_slider_Label.ForeColor = System.Drawing.Color.Red
        Me.int_slider_Label.Location = New System.Drawing.Point(164, 66)
        Me.int_slider_Label.Name = "int_slider_Label"
        Me.int_slider_Label.Size = New System.Drawing.Size(431, 20)
        Me.int_slider_Label.TabIndex = 25
        Me.int_slider_Label.Text = "Integration Time Slider Disabled in Ext. Trigger Mode"
        '
        'inttime_TrackBar
        '
        Me.inttime_TrackBar.AutoSize = False
        Me.inttime_TrackBar.Location = New System.Drawing.Point(20, 66)
        Me.inttime_TrackBar.Name = "inttime_TrackBar"
        Me.inttime_TrackBar.Size = New System.Drawing.Size(953, 29)
        Me.inttime_TrackBar.TabIndex = 24
        Me.inttime_TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'int_min_Button
        '
        Me.int_min_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_min_Button.Location = New System.Drawing.Point(20, 114)
        Me.int_min_Button.Name = "int_min_Button"
        Me.int_min_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_min_Button.TabIndex = 23
        Me.int_min_Button.Text = "MIN"
        Me.int_min_Button.UseVisualStyleBackColor = False
        '
        'int_max_Button
        '
        Me.int_max_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_max_Button.Location = New System.Drawing.Point(875, 114)
        Me.int_max_Button.Name = "int_max_Button"
        Me.int_max_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_max_Button.TabIndex = 22
        Me.int_max_Button.Text = "MAX"
        Me.int_max_Button.UseVisualStyleBackColor = False
        '
        'IntRange_Label
        '
        Me.IntRange_Label.AutoSize = True
        Me.IntRange_Label.ForeColor = System.Drawing.Color.Red
        Me.IntRange_Label.Location = New System.Drawing.Point(679, 49)
        Me.IntRange_Label.Name = "IntRange_Label"
        Me.IntRange_Label.Size = New System.Drawing.Size(295, 13)
        Me.IntRange_Label.TabIndex = 20
        Me.IntRange_Label.Text = "NOTE: IntMin = 4.025us, IntInc = 3.2us, IntMax = 209.714ms"
        '
        'inttime_TextBox
        '
        Me.inttime_TextBox.BackColor = System.Drawing.Color.White
        Me.inttime_TextBox.Location = New System.Drawing.Point(269, 12)
        Me.inttime_TextBox.Name = "inttime_TextBox"
        Me.inttime_TextBox.ReadOnly = True
        Me.inttime_TextBox.Size = New System.Drawing.Size(76, 20)
        Me.inttime_TextBox.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(133, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(132, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Current Integration Time = "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(403, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(163, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Set Approximate Integration Time"
        '
        'int_200ms_Button
        '
        Me.int_200ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_200ms_Button.Location = New System.Drawing.Point(818, 114)
        Me.int_200ms_Button.Name = "int_200ms_Button"
        Me.int_200ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_200ms_Button.TabIndex = 16
        Me.int_200ms_Button.Text = "200ms"
        Me.int_200ms_Button.UseVisualStyleBackColor = False
        '
        'int_1ms_Button
        '
        Me.int_1ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_1ms_Button.Location = New System.Drawing.Point(419, 114)
        Me.int_1ms_Button.Name = "int_1ms_Button"
        Me.int_1ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_1ms_Button.TabIndex = 15
        Me.int_1ms_Button.Text = "1ms"
        Me.int_1ms_Button.UseVisualStyleBackColor = False
        '
        'int_100ms_Button
        '
        Me.int_100ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_100ms_Button.Location = New System.Drawing.Point(761, 114)
        Me.int_100ms_Button.Name = "int_100ms_Button"
        Me.int_100ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_100ms_Button.TabIndex = 14
        Me.int_100ms_Button.Text = "100ms"
        Me.int_100ms_Button.UseVisualStyleBackColor = False
        '
        'int_50ms_Button
        '
        Me.int_50ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_50ms_Button.Location = New System.Drawing.Point(704, 114)
        Me.int_50ms_Button.Name = "int_50ms_Button"
        Me.int_50ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_50ms_Button.TabIndex = 13
        Me.int_50ms_Button.Text = "50ms"
        Me.int_50ms_Button.UseVisualStyleBackColor = False
        '
        'int_20ms_Button
        '
        Me.int_20ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_20ms_Button.Location = New System.Drawing.Point(647, 114)
        Me.int_20ms_Button.Name = "int_20ms_Button"
        Me.int_20ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_20ms_Button.TabIndex = 12
        Me.int_20ms_Button.Text = "20ms"
        Me.int_20ms_Button.UseVisualStyleBackColor = False
        '
        'int_10ms_Button
        '
        Me.int_10ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_10ms_Button.Location = New System.Drawing.Point(590, 114)
        Me.int_10ms_Button.Name = "int_10ms_Button"
        Me.int_10ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_10ms_Button.TabIndex = 11
        Me.int_10ms_Button.Text = "10ms"
        Me.int_10ms_Button.UseVisualStyleBackColor = False
        '
        'int_5ms_Button
        '
        Me.int_5ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_5ms_Button.Location = New System.Drawing.Point(533, 114)
        Me.int_5ms_Button.Name = "int_5ms_Button"
        Me.int_5ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_5ms_Button.TabIndex = 10
        Me.int_5ms_Button.Text = "5ms"
        Me.int_5ms_Button.UseVisualStyleBackColor = False
        '
        'int_2ms_Button
        '
        Me.int_2ms_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_2ms_Button.Location = New System.Drawing.Point(476, 114)
        Me.int_2ms_Button.Name = "int_2ms_Button"
        Me.int_2ms_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_2ms_Button.TabIndex = 9
        Me.int_2ms_Button.Text = "2ms"
        Me.int_2ms_Button.UseVisualStyleBackColor = False
        '
        'int_500us_Button
        '
        Me.int_500us_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_500us_Button.Location = New System.Drawing.Point(362, 114)
        Me.int_500us_Button.Name = "int_500us_Button"
        Me.int_500us_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_500us_Button.TabIndex = 8
        Me.int_500us_Button.Text = "500us"
        Me.int_500us_Button.UseVisualStyleBackColor = False
        '
        'int_200us_Button
        '
        Me.int_200us_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_200us_Button.Location = New System.Drawing.Point(305, 114)
        Me.int_200us_Button.Name = "int_200us_Button"
        Me.int_200us_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_200us_Button.TabIndex = 7
        Me.int_200us_Button.Text = "200us"
        Me.int_200us_Button.UseVisualStyleBackColor = False
        '
        'int_100us_Button
        '
        Me.int_100us_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_100us_Button.Location = New System.Drawing.Point(248, 114)
        Me.int_100us_Button.Name = "int_100us_Button"
        Me.int_100us_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_100us_Button.TabIndex = 6
        Me.int_100us_Button.Text = "100us"
        Me.int_100us_Button.UseVisualStyleBackColor = False
        '
        'int_50us_Button
        '
        Me.int_50us_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_50us_Button.Location = New System.Drawing.Point(191, 114)
        Me.int_50us_Button.Name = "int_50us_Button"
        Me.int_50us_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_50us_Button.TabIndex = 5
        Me.int_50us_Button.Text = "50us"
        Me.int_50us_Button.UseVisualStyleBackColor = False
        '
        'int_20us_Button
        '
        Me.int_20us_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_20us_Button.Location = New System.Drawing.Point(134, 114)
        Me.int_20us_Button.Name = "int_20us_Button"
        Me.int_20us_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_20us_Button.TabIndex = 4
        Me.int_20us_Button.Text = "20us"
        Me.int_20us_Button.UseVisualStyleBackColor = False
        '
        'int_10us_Button
        '
        Me.int_10us_Button.BackColor = System.Drawing.SystemColors.ControlLight
        Me.int_10us_Button.Location = New System.Drawing.Point(77, 114)
        Me.int_10us_Button.Name = "int_10us_Button"
        Me.int_10us_Button.Size = New System.Drawing.Size(51, 26)
        Me.int_10us_Button.TabIndex = 3
        Me.int_10us_Button.Text = "10us"
        Me.int_10us_Button.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Charge Well Size"
        '
        'chargewell_ComboBox
        '
        Me.chargewell_ComboBox.FormattingEnabled = True
        Me.chargewell_ComboBox.Location = New System.Drawing.Point(19, 28)
        Me.chargewell_ComboBox.Name = "chargewell_ComboBox"
        Me.chargewell_ComboBox.Size = New System.Drawing.Size(85, 21)
        Me.chargewell_ComboBox.TabIndex = 0
        '
        'TabPage_Biases
        '
        Me.TabPage_Biases.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_Biases.Controls.Add(Me.DETCOMGroupBox)
        Me.TabPage_Biases.Controls.Add(Me.GSKIMBiasBox)
        Me.TabPage_Biases.Controls.Add(Me.biasdisabled_Label)
        Me.TabPage_Biases.Controls.Add(Me.DACVoltagesGroup)
        Me.TabPage_Biases.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Biases.Name = "TabPage_Biases"
        Me.TabPage_Biases.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_Biases.TabIndex = 2
        Me.TabPage_Biases.Text = "Biases"
        '
        'DETCOMGroupBox
        '
        Me.DETCOMGroupBox.Controls.Add(Me.DetBias_TrackBar)
        Me.DETCOMGroupBox.Controls.Add(Me.Label14)
        Me.DETCOMGroupBox.Controls.Add(Me.Label64)
        Me.DETCOMGroupBox.Controls.Add(Me.DETBIAS_Label)
        Me.DETCOMGroupBox.Controls.Add(Me.Label29)
        Me.DETCOMGroupBox.Controls.Add(Me.Label17)
        Me.DETCOMGroupBox.Controls.Add(Me.DETBIAS_count_Label)
        Me.DETCOMGroupBox.Location = New System.Drawing.Point(488, 72)
        Me.DETCOMGroupBox.Name = "DETCOMGroupBox"
        Me.DETCOMGroupBox.Size = New System.Drawing.Size(458, 65)
        Me.DETCOMGroupBox.TabIndex = 39
        Me.DETCOMGroupBox.TabStop = False
        '
        'DetBias_TrackBar
        '
        Me.DetBias_TrackBar.AutoSize = False
        Me.DetBias_TrackBar.Location = New System.Drawing.Point(13, 24)
        Me.DetBias_TrackBar.Name = "DetBias_TrackBar"
        Me.DetBias_TrackBar.Size = New System.Drawing.Size(326, 30)
        Me.DetBias_TrackBar.TabIndex = 35
        Me.DetBias_TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(17, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Detector Bias"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.ForeColor = System.Drawing.Color.Red
        Me.Label64.Location = New System.Drawing.Point(94, 8)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(106, 13)
        Me.Label64.TabIndex = 27
        Me.Label64.Text = "(This Bias is user set)"
        '
        'DETBIAS_Label
        '
        Me.DETBIAS_Label.BackColor = System.Drawing.Color.White
        Me.DETBIAS_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DETBIAS_Label.Location = New System.Drawing.Point(342, 24)
        Me.DETBIAS_Label.Name = "DETBIAS_Label"
        Me.DETBIAS_Label.Size = New System.Drawing.Size(59, 17)
        Me.DETBIAS_Label.TabIndex = 11
        Me.DETBIAS_Label.Text = "DETBIAS_Label"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(407, 46)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(35, 13)
        Me.Label29.TabIndex = 23
        Me.Label29.Text = "Count"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(407, 25)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(30, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Volts"
        '
        'DETBIAS_count_Label
        '
        Me.DETBIAS_count_Label.BackColor = System.Drawing.Color.White
        Me.DETBIAS_count_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DETBIAS_count_Label.Location = New System.Drawing.Point(342, 42)
        Me.DETBIAS_count_Label.Name = "DETBIAS_count_Label"
        Me.DETBIAS_count_Label.Size = New System.Drawing.Size(59, 17)
        Me.DETBIAS_count_Label.TabIndex = 19
        Me.DETBIAS_count_Label.Text = "Label36"
        '
        'GSKIMBiasBox
        '
        Me.GSKIMBiasBox.Controls.Add(Me.GSKIMLabel)
        Me.GSKIMBiasBox.Controls.Add(Me.GSKIM_TrackBar)
        Me.GSKIMBiasBox.Controls.Add(Me.GSKIM_Label)
        Me.GSKIMBiasBox.Controls.Add(Me.Label18)
        Me.GSKIMBiasBox.Controls.Add(Me.GSKAutoLabel)
        Me.GSKIMBiasBox.Controls.Add(Me.GSKIM_count_Label)
        Me.GSKIMBiasBox.Controls.Add(Me.Label30)
        Me.GSKIMBiasBox.Location = New System.Drawing.Point(488, 3)
        Me.GSKIMBiasBox.Name = "GSKIMBiasBox"
        Me.GSKIMBiasBox.Size = New System.Drawing.Size(458, 70)
        Me.GSKIMBiasBox.TabIndex = 38
        Me.GSKIMBiasBox.TabStop = False
        '
        'GSKIMLabel
        '
        Me.GSKIMLabel.AutoSize = True
        Me.GSKIMLabel.Location = New System.Drawing.Point(17, 16)
        Me.GSKIMLabel.Name = "GSKIMLabel"
        Me.GSKIMLabel.Size = New System.Drawing.Size(41, 13)
        Me.GSKIMLabel.TabIndex = 7
        Me.GSKIMLabel.Text = "GSKIM"
        '
        'GSKIM_TrackBar
        '
        Me.GSKIM_TrackBar.AutoSize = False
        Me.GSKIM_TrackBar.Location = New System.Drawing.Point(14, 32)
        Me.GSKIM_TrackBar.Name = "GSKIM_TrackBar"
        Me.GSKIM_TrackBar.Size = New System.Drawing.Size(326, 30)
        Me.GSKIM_TrackBar.TabIndex = 34
        Me.GSKIM_TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'GSKIM_Label
        '
        Me.GSKIM_Label.BackColor = System.Drawing.Color.White
        Me.GSKIM_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GSKIM_Label.Location = New System.Drawing.Point(343, 29)
        Me.GSKIM_Label.Name = "GSKIM_Label"
        Me.GSKIM_Label.Size = New System.Drawing.Size(59, 17)
        Me.GSKIM_Label.TabIndex = 8
        Me.GSKIM_Label.Text = "GSKIM_Label"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(408, 30)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(30, 13)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "Volts"
        '
        'GSKAutoLabel
        '
        Me.GSKAutoLabel.AutoSize = True
        Me.GSKAutoLabel.ForeColor = System.Drawing.Color.DarkViolet
        Me.GSKAutoLabel.Location = New System.Drawing.Point(64, 16)
        Me.GSKAutoLabel.Name = "GSKAutoLabel"
        Me.GSKAutoLabel.Size = New System.Drawing.Size(192, 13)
        Me.GSKAutoLabel.TabIndex = 26
        Me.GSKAutoLabel.Text = "(This Bias is generally automatically set)"
        '
        'GSKIM_count_Label
        '
        Me.GSKIM_count_Label.BackColor = System.Drawing.Color.White
        Me.GSKIM_count_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GSKIM_count_Label.Location = New System.Drawing.Point(343, 47)
        Me.GSKIM_count_Label.Name = "GSKIM_count_Label"
        Me.GSKIM_count_Label.Size = New System.Drawing.Size(59, 17)
        Me.GSKIM_count_Label.TabIndex = 18
        Me.GSKIM_count_Label.Text = "Label31"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(408, 51)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(35, 13)
        Me.Label30.TabIndex = 22
        Me.Label30.Text = "Count"
        '
        'biasdisabled_Label
        '
        Me.biasdisabled_Label.AutoSize = True
        Me.biasdisabled_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.biasdisabled_Label.ForeColor = System.Drawing.Color.Red
        Me.biasdisabled_Label.Location = New System.Drawing.Point(3, 131)
        Me.biasdisabled_Label.Name = "biasdisabled_Label"
        Me.biasdisabled_Label.Size = New System.Drawing.Size(356, 20)
        Me.biasdisabled_Label.TabIndex = 36
        Me.biasdisabled_Label.Text = "Bias Settings Disabled in Ext. Trigger Mode"
        '
        'DACVoltagesGroup
        '
        Me.DACVoltagesGroup.Controls.Add(Me.Label61)
        Me.DACVoltagesGroup.Controls.Add(Me.DACVH_Label)
        Me.DACVoltagesGroup.Controls.Add(Me.DACVL_TrackBar)
        Me.DACVoltagesGroup.Controls.Add(Me.Label10)
        Me.DACVoltagesGroup.Controls.Add(Me.DACVH_TrackBar)
        Me.DACVoltagesGroup.Controls.Add(Me.Label15)
        Me.DACVoltagesGroup.Controls.Add(Me.Label7)
        Me.DACVoltagesGroup.Controls.Add(Me.DACVL_Label)
        Me.DACVoltagesGroup.Controls.Add(Me.Label62)
        Me.DACVoltagesGroup.Controls.Add(Me.Label16)
        Me.DACVoltagesGroup.Controls.Add(Me.DACVH_count_Label)
        Me.DACVoltagesGroup.Controls.Add(Me.Label34)
        Me.DACVoltagesGroup.Controls.Add(Me.DACVL_count_Label)
        Me.DACVoltagesGroup.Controls.Add(Me.Label32)
        Me.DACVoltagesGroup.Location = New System.Drawing.Point(17, 3)
        Me.DACVoltagesGroup.Name = "DACVoltagesGroup"
        Me.DACVoltagesGroup.Size = New System.Drawing.Size(465, 134)
        Me.DACVoltagesGroup.TabIndex = 37
        Me.DACVoltagesGroup.TabStop = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.ForeColor = System.Drawing.Color.DarkViolet
        Me.Label61.Location = New System.Drawing.Point(67, 16)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(192, 13)
        Me.Label61.TabIndex = 24
        Me.Label61.Text = "(This Bias is generally automatically set)"
        '
        'DACVH_Label
        '
        Me.DACVH_Label.BackColor = System.Drawing.Color.White
        Me.DACVH_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DACVH_Label.Location = New System.Drawing.Point(333, 28)
        Me.DACVH_Label.Name = "DACVH_Label"
        Me.DACVH_Label.Size = New System.Drawing.Size(59, 18)
        Me.DACVH_Label.TabIndex = 2
        Me.DACVH_Label.Text = "DACVH_Label"
        '
        'DACVL_TrackBar
        '
        Me.DACVL_TrackBar.AutoSize = False
        Me.DACVL_TrackBar.Location = New System.Drawing.Point(8, 83)
        Me.DACVL_TrackBar.Name = "DACVL_TrackBar"
        Me.DACVL_TrackBar.Size = New System.Drawing.Size(326, 30)
        Me.DACVL_TrackBar.TabIndex = 33
        Me.DACVL_TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 67)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "DAC VL"
        '
        'DACVH_TrackBar
        '
        Me.DACVH_TrackBar.AutoSize = False
        Me.DACVH_TrackBar.Location = New System.Drawing.Point(8, 32)
        Me.DACVH_TrackBar.Name = "DACVH_TrackBar"
        Me.DACVH_TrackBar.Size = New System.Drawing.Size(326, 30)
        Me.DACVH_TrackBar.TabIndex = 32
        Me.DACVH_TrackBar.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(398, 29)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Volts"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "DAC VH"
        '
        'DACVL_Label
        '
        Me.DACVL_Label.BackColor = System.Drawing.Color.White
        Me.DACVL_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DACVL_Label.Location = New System.Drawing.Point(333, 80)
        Me.DACVL_Label.Name = "DACVL_Label"
        Me.DACVL_Label.Size = New System.Drawing.Size(59, 17)
        Me.DACVL_Label.TabIndex = 5
        Me.DACVL_Label.Text = "DACVL_Label"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.ForeColor = System.Drawing.Color.DarkViolet
        Me.Label62.Location = New System.Drawing.Point(67, 67)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(192, 13)
        Me.Label62.TabIndex = 25
        Me.Label62.Text = "(This Bias is generally automatically set)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(398, 81)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 13)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Volts"
        '
        'DACVH_count_Label
        '
        Me.DACVH_count_Label.BackColor = System.Drawing.Color.White
        Me.DACVH_count_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DACVH_count_Label.Location = New System.Drawing.Point(333, 46)
        Me.DACVH_count_Label.Name = "DACVH_count_Label"
        Me.DACVH_count_Label.Size = New System.Drawing.Size(59, 18)
        Me.DACVH_count_Label.TabIndex = 16
        Me.DACVH_count_Label.Text = "Label35"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(398, 51)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(35, 13)
        Me.Label34.TabIndex = 20
        Me.Label34.Text = "Count"
        '
        'DACVL_count_Label
        '
        Me.DACVL_count_Label.BackColor = System.Drawing.Color.White
        Me.DACVL_count_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DACVL_count_Label.Location = New System.Drawing.Point(333, 98)
        Me.DACVL_count_Label.Name = "DACVL_count_Label"
        Me.DACVL_count_Label.Size = New System.Drawing.Size(59, 17)
        Me.DACVL_count_Label.TabIndex = 17
        Me.DACVL_count_Label.Text = "Label33"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(398, 102)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(35, 13)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "Count"
        '
        'TabPage_PixelUniformity
        '
        Me.TabPage_PixelUniformity.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_PixelUniformity.Controls.Add(Me.GroupBox10)
        Me.TabPage_PixelUniformity.Controls.Add(Me.OnPlaneCorrBox)
        Me.TabPage_PixelUniformity.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_PixelUniformity.Name = "TabPage_PixelUniformity"
        Me.TabPage_PixelUniformity.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_PixelUniformity.TabIndex = 5
        Me.TabPage_PixelUniformity.Text = "Uniformity Correction"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.autoOffset_Button)
        Me.GroupBox10.Controls.Add(Me.autocorrect_Button)
        Me.GroupBox10.Controls.Add(Me.AutoPostOffsetCorrect_CheckBox)
        Me.GroupBox10.Controls.Add(Me.restorecoeffdata_Button)
        Me.GroupBox10.Controls.Add(Me.savecoeffdata_Button)
        Me.GroupBox10.Controls.Add(Me.offsetcorrlevel_CheckBox)
        Me.GroupBox10.Controls.Add(Me.global2default_Button)
        Me.GroupBox10.Controls.Add(Me.Label13)
        Me.GroupBox10.Controls.Add(Me.setgain2one_Button)
        Me.GroupBox10.Controls.Add(Me.globalgain_Label)
        Me.GroupBox10.Controls.Add(Me.Label60)
        Me.GroupBox10.Controls.Add(Me.globalgain_TrackBar)
        Me.GroupBox10.Controls.Add(Me.Label8)
        Me.GroupBox10.Controls.Add(Me.setoffset2zero_Button)
        Me.GroupBox10.Controls.Add(Me.globaloffset_Label)
        Me.GroupBox10.Controls.Add(Me.Label57)
        Me.GroupBox10.Controls.Add(Me.clearuniformity_Button)
        Me.GroupBox10.Controls.Add(Me.globaloffset_TrackBar)
        Me.GroupBox10.Controls.Add(Me.postprocess_gainandoffset_Button)
        Me.GroupBox10.Controls.Add(Me.postprocess_offsetonly_Button)
        Me.GroupBox10.Location = New System.Drawing.Point(208, 3)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(789, 145)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Off Plane Post Processing Uniformity Correction"
        '
        'autoOffset_Button
        '
        Me.autoOffset_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.autoOffset_Button.Location = New System.Drawing.Point(14, 112)
        Me.autoOffset_Button.Name = "autoOffset_Button"
        Me.autoOffset_Button.Size = New System.Drawing.Size(244, 25)
        Me.autoOffset_Button.TabIndex = 51
        Me.autoOffset_Button.Text = "Auto Offset Correction OFF"
        Me.autoOffset_Button.UseVisualStyleBackColor = True
        '
        'autocorrect_Button
        '
        Me.autocorrect_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.autocorrect_Button.Location = New System.Drawing.Point(14, 81)
        Me.autocorrect_Button.Name = "autocorrect_Button"
        Me.autocorrect_Button.Size = New System.Drawing.Size(244, 25)
        Me.autocorrect_Button.TabIndex = 50
        Me.autocorrect_Button.Text = "Setup Automatic Offset Correction"
        Me.autocorrect_Button.UseVisualStyleBackColor = True
        '
        'AutoPostOffsetCorrect_CheckBox
        '
        Me.AutoPostOffsetCorrect_CheckBox.AutoSize = True
        Me.AutoPostOffsetCorrect_CheckBox.Location = New System.Drawing.Point(505, 121)
        Me.AutoPostOffsetCorrect_CheckBox.Name = "AutoPostOffsetCorrect_CheckBox"
        Me.AutoPostOffsetCorrect_CheckBox.Size = New System.Drawing.Size(248, 17)
        Me.AutoPostOffsetCorrect_CheckBox.TabIndex = 49
        Me.AutoPostOffsetCorrect_CheckBox.Text = "Auto Post Offset Correct after On-Plane Correct"
        Me.AutoPostOffsetCorrect_CheckBox.UseVisualStyleBackColor = True
        '
        'restorecoeffdata_Button
        '
        Me.restorecoeffdata_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.restorecoeffdata_Button.Location = New System.Drawing.Point(380, 110)
        Me.restorecoeffdata_Button.Name = "restorecoeffdata_Button"
        Me.restorecoeffdata_Button.Size = New System.Drawing.Size(112, 24)
        Me.restorecoeffdata_Button.TabIndex = 48
        Me.restorecoeffdata_Button.Text = "Restore Coeff Data"
        Me.restorecoeffdata_Button.UseVisualStyleBackColor = True
        '
        'savecoeffdata_Button
        '
        Me.savecoeffdata_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.savecoeffdata_Button.Location = New System.Drawing.Point(273, 110)
        Me.savecoeffdata_Button.Name = "savecoeffdata_Button"
        Me.savecoeffdata_Button.Size = New System.Drawing.Size(101, 24)
        Me.savecoeffdata_Button.TabIndex = 47
        Me.savecoeffdata_Button.Text = "Save Coeff Data"
        Me.savecoeffdata_Button.UseVisualStyleBackColor = True
        '
        'offsetcorrlevel_CheckBox
        '
        Me.offsetcorrlevel_CheckBox.AutoSize = True
        Me.offsetcorrlevel_CheckBox.Location = New System.Drawing.Point(264, 18)
        Me.offsetcorrlevel_CheckBox.Name = "offsetcorrlevel_CheckBox"
        Me.offsetcorrlevel_CheckBox.Size = New System.Drawing.Size(245, 17)
        Me.offsetcorrlevel_CheckBox.TabIndex = 46
        Me.offsetcorrlevel_CheckBox.Text = "Offset Correct to 0 Level instead of array mean"
        Me.offsetcorrlevel_CheckBox.UseVisualStyleBackColor = True
        '
        'global2default_Button
        '
        Me.global2default_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.global2default_Button.Location = New System.Drawing.Point(273, 74)
        Me.global2default_Button.Name = "global2default_Button"
        Me.global2default_Button.Size = New System.Drawing.Size(214, 24)
        Me.global2default_Button.TabIndex = 45
        Me.global2default_Button.Text = "Set Global Gain = 1, Global Offset = 0"
        Me.global2default_Button.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(631, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 13)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = "V/V"
        '
        'setgain2one_Button
        '
        Me.setgain2one_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.setgain2one_Button.Location = New System.Drawing.Point(680, 14)
        Me.setgain2one_Button.Name = "setgain2one_Button"
        Me.setgain2one_Button.Size = New System.Drawing.Size(79, 21)
        Me.setgain2one_Button.TabIndex = 43
        Me.setgain2one_Button.Text = "Set to 1"
        Me.setgain2one_Button.UseVisualStyleBackColor = True
        '
        'globalgain_Label
        '
        Me.globalgain_Label.BackColor = System.Drawing.Color.White
        Me.globalgain_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.globalgain_Label.Location = New System.Drawing.Point(586, 16)
        Me.globalgain_Label.Name = "globalgain_Label"
        Me.globalgain_Label.Size = New System.Drawing.Size(44, 17)
        Me.globalgain_Label.TabIndex = 42
        Me.globalgain_Label.Text = " 0.000"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(515, 18)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(65, 13)
        Me.Label60.TabIndex = 41
        Me.Label60.Text = "Global Gain:"
        '
        'globalgain_TrackBar
        '
        Me.globalgain_TrackBar.AutoSize = False
        Me.globalgain_TrackBar.Location = New System.Drawing.Point(498, 37)
        Me.globalgain_TrackBar.Name = "globalgain_TrackBar"
        Me.globalgain_TrackBar.Size = New System.Drawing.Size(261, 32)
        Me.globalgain_TrackBar.TabIndex = 40
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(631, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "V"
        '
        'setoffset2zero_Button
        '
        Me.setoffset2zero_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.setoffset2zero_Button.Location = New System.Drawing.Point(680, 67)
        Me.setoffset2zero_Button.Name = "setoffset2zero_Button"
        Me.setoffset2zero_Button.Size = New System.Drawing.Size(79, 21)
        Me.setoffset2zero_Button.TabIndex = 38
        Me.setoffset2zero_Button.Text = "Set to 0"
        Me.setoffset2zero_Button.UseVisualStyleBackColor = True
        '
        'globaloffset_Label
        '
        Me.globaloffset_Label.BackColor = System.Drawing.Color.White
        Me.globaloffset_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.globaloffset_Label.Location = New System.Drawing.Point(586, 70)
        Me.globaloffset_Label.Name = "globaloffset_Label"
        Me.globaloffset_Label.Size = New System.Drawing.Size(44, 17)
        Me.globaloffset_Label.TabIndex = 37
        Me.globaloffset_Label.Text = " 0.000"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(515, 72)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(71, 13)
        Me.Label57.TabIndex = 36
        Me.Label57.Text = "Global Offset:"
        '
        'clearuniformity_Button
        '
        Me.clearuniformity_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clearuniformity_Button.Location = New System.Drawing.Point(273, 44)
        Me.clearuniformity_Button.Name = "clearuniformity_Button"
        Me.clearuniformity_Button.Size = New System.Drawing.Size(214, 24)
        Me.clearuniformity_Button.TabIndex = 34
        Me.clearuniformity_Button.Text = "Clear Off Plane Uniformity Correction"
        Me.clearuniformity_Button.UseVisualStyleBackColor = True
        '
        'globaloffset_TrackBar
        '
        Me.globaloffset_TrackBar.AutoSize = False
        Me.globaloffset_TrackBar.Location = New System.Drawing.Point(498, 91)
        Me.globaloffset_TrackBar.Name = "globaloffset_TrackBar"
        Me.globaloffset_TrackBar.Size = New System.Drawing.Size(261, 31)
        Me.globaloffset_TrackBar.TabIndex = 35
        '
        'postprocess_gainandoffset_Button
        '
        Me.postprocess_gainandoffset_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.postprocess_gainandoffset_Button.Location = New System.Drawing.Point(14, 50)
        Me.postprocess_gainandoffset_Button.Name = "postprocess_gainandoffset_Button"
        Me.postprocess_gainandoffset_Button.Size = New System.Drawing.Size(244, 25)
        Me.postprocess_gainandoffset_Button.TabIndex = 33
        Me.postprocess_gainandoffset_Button.Text = "Per Pixel Gain and Offset Uniformity Correction"
        Me.postprocess_gainandoffset_Button.UseVisualStyleBackColor = True
        '
        'postprocess_offsetonly_Button
        '
        Me.postprocess_offsetonly_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.postprocess_offsetonly_Button.Location = New System.Drawing.Point(14, 19)
        Me.postprocess_offsetonly_Button.Name = "postprocess_offsetonly_Button"
        Me.postprocess_offsetonly_Button.Size = New System.Drawing.Size(244, 25)
        Me.postprocess_offsetonly_Button.TabIndex = 32
        Me.postprocess_offsetonly_Button.Text = "Per Pixel Offset Uniformity Correction"
        Me.postprocess_offsetonly_Button.UseVisualStyleBackColor = True
        '
        'OnPlaneCorrBox
        '
        Me.OnPlaneCorrBox.Controls.Add(Me.Label79)
        Me.OnPlaneCorrBox.Controls.Add(Me.caltime_TextBox)
        Me.OnPlaneCorrBox.Controls.Add(Me.clearROICCoeff_Button)
        Me.OnPlaneCorrBox.Controls.Add(Me.calibratewithskim_Button)
        Me.OnPlaneCorrBox.Controls.Add(Me.calibratewithoutskim_Button)
        Me.OnPlaneCorrBox.Location = New System.Drawing.Point(3, 3)
        Me.OnPlaneCorrBox.Name = "OnPlaneCorrBox"
        Me.OnPlaneCorrBox.Size = New System.Drawing.Size(199, 145)
        Me.OnPlaneCorrBox.TabIndex = 0
        Me.OnPlaneCorrBox.TabStop = False
        Me.OnPlaneCorrBox.Text = "On Plane Offset Uniformity Correction"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(6, 104)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(129, 13)
        Me.Label79.TabIndex = 50
        Me.Label79.Text = "On Plane Calibration Time"
        '
        'caltime_TextBox
        '
        Me.caltime_TextBox.Location = New System.Drawing.Point(6, 119)
        Me.caltime_TextBox.Name = "caltime_TextBox"
        Me.caltime_TextBox.Size = New System.Drawing.Size(82, 20)
        Me.caltime_TextBox.TabIndex = 49
        '
        'clearROICCoeff_Button
        '
        Me.clearROICCoeff_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clearROICCoeff_Button.Location = New System.Drawing.Point(106, 120)
        Me.clearROICCoeff_Button.Name = "clearROICCoeff_Button"
        Me.clearROICCoeff_Button.Size = New System.Drawing.Size(87, 20)
        Me.clearROICCoeff_Button.TabIndex = 2
        Me.clearROICCoeff_Button.Text = "Clear"
        Me.clearROICCoeff_Button.UseVisualStyleBackColor = True
        '
        'calibratewithskim_Button
        '
        Me.calibratewithskim_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calibratewithskim_Button.Location = New System.Drawing.Point(6, 61)
        Me.calibratewithskim_Button.Name = "calibratewithskim_Button"
        Me.calibratewithskim_Button.Size = New System.Drawing.Size(187, 36)
        Me.calibratewithskim_Button.TabIndex = 1
        Me.calibratewithskim_Button.Text = "Calibrate with Global Skim" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(For High Leakage Detectors)"
        Me.calibratewithskim_Button.UseVisualStyleBackColor = True
        '
        'calibratewithoutskim_Button
        '
        Me.calibratewithoutskim_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.calibratewithoutskim_Button.Location = New System.Drawing.Point(6, 19)
        Me.calibratewithoutskim_Button.Name = "calibratewithoutskim_Button"
        Me.calibratewithoutskim_Button.Size = New System.Drawing.Size(187, 36)
        Me.calibratewithoutskim_Button.TabIndex = 0
        Me.calibratewithoutskim_Button.Text = "Calibrate without Global Skim" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Recommended)"
        Me.calibratewithoutskim_Button.UseVisualStyleBackColor = True
        '
        'TabPage_BadPixel
        '
        Me.TabPage_BadPixel.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_BadPixel.Controls.Add(Me.Label_BadPixelComms)
        Me.TabPage_BadPixel.Controls.Add(Me.GroupBox_BadPixelComms)
        Me.TabPage_BadPixel.Controls.Add(Me.GroupBox1)
        Me.TabPage_BadPixel.Controls.Add(Me.WriteBadPixelMapFile_Button)
        Me.TabPage_BadPixel.Controls.Add(Me.ClearBadPixelMap_Button)
        Me.TabPage_BadPixel.Controls.Add(Me.ReadBadPixelMapFile_Button)
        Me.TabPage_BadPixel.Controls.Add(Me.badpixel_GroupBox)
        Me.TabPage_BadPixel.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_BadPixel.Name = "TabPage_BadPixel"
        Me.TabPage_BadPixel.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_BadPixel.TabIndex = 4
        Me.TabPage_BadPixel.Text = "Bad Pixel Control"
        '
        'Label_BadPixelComms
        '
        Me.Label_BadPixelComms.AutoSize = True
        Me.Label_BadPixelComms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_BadPixelComms.ForeColor = System.Drawing.Color.Red
        Me.Label_BadPixelComms.Location = New System.Drawing.Point(723, 136)
        Me.Label_BadPixelComms.Name = "Label_BadPixelComms"
        Me.Label_BadPixelComms.Size = New System.Drawing.Size(275, 13)
        Me.Label_BadPixelComms.TabIndex = 29
        Me.Label_BadPixelComms.Text = "Bad Pixel Comms Disabled in Ext. Trigger Mode"
        '
        'GroupBox_BadPixelComms
        '
        Me.GroupBox_BadPixelComms.Controls.Add(Me.ReadBoardBadPixelMap_Button)
        Me.GroupBox_BadPixelComms.Controls.Add(Me.SendBoardBadPixelMap_Button)
        Me.GroupBox_BadPixelComms.Controls.Add(Me.hidebadpixels_CheckBox)
        Me.GroupBox_BadPixelComms.Location = New System.Drawing.Point(748, 9)
        Me.GroupBox_BadPixelComms.Name = "GroupBox_BadPixelComms"
        Me.GroupBox_BadPixelComms.Size = New System.Drawing.Size(240, 126)
        Me.GroupBox_BadPixelComms.TabIndex = 28
        Me.GroupBox_BadPixelComms.TabStop = False
        Me.GroupBox_BadPixelComms.Text = "Board Communications - Bad Pixels"
        '
        'ReadBoardBadPixelMap_Button
        '
        Me.ReadBoardBadPixelMap_Button.Location = New System.Drawing.Point(15, 85)
        Me.ReadBoardBadPixelMap_Button.Name = "ReadBoardBadPixelMap_Button"
        Me.ReadBoardBadPixelMap_Button.Size = New System.Drawing.Size(210, 28)
        Me.ReadBoardBadPixelMap_Button.TabIndex = 27
        Me.ReadBoardBadPixelMap_Button.Text = "Read Bad Pixel Map from Array Board"
        Me.ReadBoardBadPixelMap_Button.UseVisualStyleBackColor = True
        '
        'SendBoardBadPixelMap_Button
        '
        Me.SendBoardBadPixelMap_Button.Location = New System.Drawing.Point(15, 45)
        Me.SendBoardBadPixelMap_Button.Name = "SendBoardBadPixelMap_Button"
        Me.SendBoardBadPixelMap_Button.Size = New System.Drawing.Size(210, 28)
        Me.SendBoardBadPixelMap_Button.TabIndex = 26
        Me.SendBoardBadPixelMap_Button.Text = "Send Bad Pixel Map to Array Board"
        Me.SendBoardBadPixelMap_Button.UseVisualStyleBackColor = True
        '
        'hidebadpixels_CheckBox
        '
        Me.hidebadpixels_CheckBox.AutoSize = True
        Me.hidebadpixels_CheckBox.Location = New System.Drawing.Point(15, 18)
        Me.hidebadpixels_CheckBox.Name = "hidebadpixels_CheckBox"
        Me.hidebadpixels_CheckBox.Size = New System.Drawing.Size(100, 17)
        Me.hidebadpixels_CheckBox.TabIndex = 20
        Me.hidebadpixels_CheckBox.Text = "Hide Bad Pixels"
        Me.hidebadpixels_CheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.arrayreaddir_Label)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.badpixel_clear_Button)
        Me.GroupBox1.Controls.Add(Me.badpixel_set_Button)
        Me.GroupBox1.Controls.Add(Me.pixelnumber_ComboBox)
        Me.GroupBox1.Location = New System.Drawing.Point(476, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(243, 126)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Bad Pixel Marking"
        '
        'arrayreaddir_Label
        '
        Me.arrayreaddir_Label.AutoSize = True
        Me.arrayreaddir_Label.Location = New System.Drawing.Point(116, 84)
        Me.arrayreaddir_Label.Name = "arrayreaddir_Label"
        Me.arrayreaddir_Label.Size = New System.Drawing.Size(36, 13)
        Me.arrayreaddir_Label.TabIndex = 26
        Me.arrayreaddir_Label.Text = "L to R"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(16, 84)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(107, 13)
        Me.Label28.TabIndex = 25
        Me.Label28.Text = "Array Readout Dir is: "
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(16, 33)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(69, 13)
        Me.Label27.TabIndex = 24
        Me.Label27.Text = "Pixel Number"
        '
        'badpixel_clear_Button
        '
        Me.badpixel_clear_Button.Location = New System.Drawing.Point(170, 46)
        Me.badpixel_clear_Button.Name = "badpixel_clear_Button"
        Me.badpixel_clear_Button.Size = New System.Drawing.Size(56, 26)
        Me.badpixel_clear_Button.TabIndex = 23
        Me.badpixel_clear_Button.Text = "Clear"
        Me.badpixel_clear_Button.UseVisualStyleBackColor = True
        '
        'badpixel_set_Button
        '
        Me.badpixel_set_Button.Location = New System.Drawing.Point(101, 46)
        Me.badpixel_set_Button.Name = "badpixel_set_Button"
        Me.badpixel_set_Button.Size = New System.Drawing.Size(56, 26)
        Me.badpixel_set_Button.TabIndex = 22
        Me.badpixel_set_Button.Text = "Set Bad"
        Me.badpixel_set_Button.UseVisualStyleBackColor = True
        '
        'pixelnumber_ComboBox
        '
        Me.pixelnumber_ComboBox.FormattingEnabled = True
        Me.pixelnumber_ComboBox.Location = New System.Drawing.Point(19, 49)
        Me.pixelnumber_ComboBox.Name = "pixelnumber_ComboBox"
        Me.pixelnumber_ComboBox.Size = New System.Drawing.Size(66, 21)
        Me.pixelnumber_ComboBox.TabIndex = 21
        '
        'WriteBadPixelMapFile_Button
        '
        Me.WriteBadPixelMapFile_Button.Location = New System.Drawing.Point(17, 27)
        Me.WriteBadPixelMapFile_Button.Name = "WriteBadPixelMapFile_Button"
        Me.WriteBadPixelMapFile_Button.Size = New System.Drawing.Size(160, 28)
        Me.WriteBadPixelMapFile_Button.TabIndex = 19
        Me.WriteBadPixelMapFile_Button.Text = "Write Bad Pixel Map to File"
        Me.WriteBadPixelMapFile_Button.UseVisualStyleBackColor = True
        '
        'ClearBadPixelMap_Button
        '
        Me.ClearBadPixelMap_Button.Location = New System.Drawing.Point(17, 99)
        Me.ClearBadPixelMap_Button.Name = "ClearBadPixelMap_Button"
        Me.ClearBadPixelMap_Button.Size = New System.Drawing.Size(160, 28)
        Me.ClearBadPixelMap_Button.TabIndex = 18
        Me.ClearBadPixelMap_Button.Text = "Clear Bad Pixel Map"
        Me.ClearBadPixelMap_Button.UseVisualStyleBackColor = True
        '
        'ReadBadPixelMapFile_Button
        '
        Me.ReadBadPixelMapFile_Button.Location = New System.Drawing.Point(17, 63)
        Me.ReadBadPixelMapFile_Button.Name = "ReadBadPixelMapFile_Button"
        Me.ReadBadPixelMapFile_Button.Size = New System.Drawing.Size(160, 28)
        Me.ReadBadPixelMapFile_Button.TabIndex = 17
        Me.ReadBadPixelMapFile_Button.Text = "Read Bad Pixel Map from File"
        Me.ReadBadPixelMapFile_Button.UseVisualStyleBackColor = True
        '
        'badpixel_GroupBox
        '
        Me.badpixel_GroupBox.Controls.Add(Me.BP00_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP15_label)
        Me.badpixel_GroupBox.Controls.Add(Me.BP04_label)
    End Sub

End Class
