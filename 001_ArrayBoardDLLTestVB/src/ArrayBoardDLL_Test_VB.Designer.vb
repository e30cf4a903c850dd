<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArrayBoardDLL_Test_VB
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
        Me.Query_Board_button = New System.Windows.Forms.Button()
        Me.ClearQuery_button = New System.Windows.Forms.Button()
        Me.label31 = New System.Windows.Forms.Label()
        Me.eeprom_textBox = New System.Windows.Forms.TextBox()
        Me.label20 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox21 = New System.Windows.Forms.TextBox()
        Me.label21 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox20 = New System.Windows.Forms.TextBox()
        Me.label22 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox19 = New System.Windows.Forms.TextBox()
        Me.label23 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox18 = New System.Windows.Forms.TextBox()
        Me.label24 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox17 = New System.Windows.Forms.TextBox()
        Me.label25 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox16 = New System.Windows.Forms.TextBox()
        Me.label26 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox15 = New System.Windows.Forms.TextBox()
        Me.label27 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox14 = New System.Windows.Forms.TextBox()
        Me.label28 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox13 = New System.Windows.Forms.TextBox()
        Me.label29 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox12 = New System.Windows.Forms.TextBox()
        Me.label30 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox11 = New System.Windows.Forms.TextBox()
        Me.label19 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox10 = New System.Windows.Forms.TextBox()
        Me.label18 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox9 = New System.Windows.Forms.TextBox()
        Me.label17 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox8 = New System.Windows.Forms.TextBox()
        Me.label16 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox7 = New System.Windows.Forms.TextBox()
        Me.label15 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox6 = New System.Windows.Forms.TextBox()
        Me.label14 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox5 = New System.Windows.Forms.TextBox()
        Me.label13 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox4 = New System.Windows.Forms.TextBox()
        Me.label12 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox3 = New System.Windows.Forms.TextBox()
        Me.label11 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox2 = New System.Windows.Forms.TextBox()
        Me.label10 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox1 = New System.Windows.Forms.TextBox()
        Me.label9 = New System.Windows.Forms.Label()
        Me.brdsettings_textBox0 = New System.Windows.Forms.TextBox()
        Me.label8 = New System.Windows.Forms.Label()
        Me.tecinstalled_textBox = New System.Windows.Forms.TextBox()
        Me.label7 = New System.Windows.Forms.Label()
        Me.boardrev_textBox = New System.Windows.Forms.TextBox()
        Me.label6 = New System.Windows.Forms.Label()
        Me.fwrev_textBox = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.boardserial_textBox = New System.Windows.Forms.TextBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.manufact_textBox = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.descript_textBox = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.pid_textBox = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.vid_textBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'Query_Board_button
        '
        Me.Query_Board_button.Location = New System.Drawing.Point(24, 23)
        Me.Query_Board_button.Name = "Query_Board_button"
        Me.Query_Board_button.Size = New System.Drawing.Size(95, 47)
        Me.Query_Board_button.TabIndex = 129
        Me.Query_Board_button.Text = "Query Board"
        Me.Query_Board_button.UseVisualStyleBackColor = True
        '
        'ClearQuery_button
        '
        Me.ClearQuery_button.Location = New System.Drawing.Point(154, 23)
        Me.ClearQuery_button.Name = "ClearQuery_button"
        Me.ClearQuery_button.Size = New System.Drawing.Size(95, 47)
        Me.ClearQuery_button.TabIndex = 128
        Me.ClearQuery_button.Text = "Clear Query Results"
        Me.ClearQuery_button.UseVisualStyleBackColor = True
        '
        'label31
        '
        Me.label31.AutoSize = True
        Me.label31.Location = New System.Drawing.Point(13, 404)
        Me.label31.Name = "label31"
        Me.label31.Size = New System.Drawing.Size(106, 13)
        Me.label31.TabIndex = 127
        Me.label31.Text = "EEPROM Text Data:"
        '
        'eeprom_textBox
        '
        Me.eeprom_textBox.Location = New System.Drawing.Point(16, 420)
        Me.eeprom_textBox.Name = "eeprom_textBox"
        Me.eeprom_textBox.Size = New System.Drawing.Size(680, 20)
        Me.eeprom_textBox.TabIndex = 126
        '
        'label20
        '
        Me.label20.AutoSize = True
        Me.label20.Location = New System.Drawing.Point(509, 366)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(100, 13)
        Me.label20.TabIndex = 125
        Me.label20.Text = "BoardSettings[21] ="
        '
        'brdsettings_textBox21
        '
        Me.brdsettings_textBox21.Location = New System.Drawing.Point(609, 363)
        Me.brdsettings_textBox21.Name = "brdsettings_textBox21"
        Me.brdsettings_textBox21.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox21.TabIndex = 124
        '
        'label21
        '
        Me.label21.AutoSize = True
        Me.label21.Location = New System.Drawing.Point(509, 340)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(100, 13)
        Me.label21.TabIndex = 123
        Me.label21.Text = "BoardSettings[20] ="
        '
        'brdsettings_textBox20
        '
        Me.brdsettings_textBox20.Location = New System.Drawing.Point(609, 337)
        Me.brdsettings_textBox20.Name = "brdsettings_textBox20"
        Me.brdsettings_textBox20.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox20.TabIndex = 122
        '
        'label22
        '
        Me.label22.AutoSize = True
        Me.label22.Location = New System.Drawing.Point(509, 314)
        Me.label22.Name = "label22"
        Me.label22.Size = New System.Drawing.Size(100, 13)
        Me.label22.TabIndex = 121
        Me.label22.Text = "BoardSettings[19] ="
        '
        'brdsettings_textBox19
        '
        Me.brdsettings_textBox19.Location = New System.Drawing.Point(609, 311)
        Me.brdsettings_textBox19.Name = "brdsettings_textBox19"
        Me.brdsettings_textBox19.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox19.TabIndex = 120
        '
        'label23
        '
        Me.label23.AutoSize = True
        Me.label23.Location = New System.Drawing.Point(509, 288)
        Me.label23.Name = "label23"
        Me.label23.Size = New System.Drawing.Size(100, 13)
        Me.label23.TabIndex = 119
        Me.label23.Text = "BoardSettings[18] ="
        '
        'brdsettings_textBox18
        '
        Me.brdsettings_textBox18.Location = New System.Drawing.Point(609, 285)
        Me.brdsettings_textBox18.Name = "brdsettings_textBox18"
        Me.brdsettings_textBox18.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox18.TabIndex = 118
        '
        'label24
        '
        Me.label24.AutoSize = True
        Me.label24.Location = New System.Drawing.Point(509, 262)
        Me.label24.Name = "label24"
        Me.label24.Size = New System.Drawing.Size(100, 13)
        Me.label24.TabIndex = 117
        Me.label24.Text = "BoardSettings[17] ="
        '
        'brdsettings_textBox17
        '
        Me.brdsettings_textBox17.Location = New System.Drawing.Point(609, 259)
        Me.brdsettings_textBox17.Name = "brdsettings_textBox17"
        Me.brdsettings_textBox17.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox17.TabIndex = 116
        '
        'label25
        '
        Me.label25.AutoSize = True
        Me.label25.Location = New System.Drawing.Point(509, 236)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(100, 13)
        Me.label25.TabIndex = 115
        Me.label25.Text = "BoardSettings[16] ="
        '
        'brdsettings_textBox16
        '
        Me.brdsettings_textBox16.Location = New System.Drawing.Point(609, 233)
        Me.brdsettings_textBox16.Name = "brdsettings_textBox16"
        Me.brdsettings_textBox16.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox16.TabIndex = 114
        '
        'label26
        '
        Me.label26.AutoSize = True
        Me.label26.Location = New System.Drawing.Point(509, 210)
        Me.label26.Name = "label26"
        Me.label26.Size = New System.Drawing.Size(100, 13)
        Me.label26.TabIndex = 113
        Me.label26.Text = "BoardSettings[15] ="
        '
        'brdsettings_textBox15
        '
        Me.brdsettings_textBox15.Location = New System.Drawing.Point(609, 207)
        Me.brdsettings_textBox15.Name = "brdsettings_textBox15"
        Me.brdsettings_textBox15.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox15.TabIndex = 112
        '
        'label27
        '
        Me.label27.AutoSize = True
        Me.label27.Location = New System.Drawing.Point(509, 184)
        Me.label27.Name = "label27"
        Me.label27.Size = New System.Drawing.Size(100, 13)
        Me.label27.TabIndex = 111
        Me.label27.Text = "BoardSettings[14] ="
        '
        'brdsettings_textBox14
        '
        Me.brdsettings_textBox14.Location = New System.Drawing.Point(609, 181)
        Me.brdsettings_textBox14.Name = "brdsettings_textBox14"
        Me.brdsettings_textBox14.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox14.TabIndex = 110
        '
        'label28
        '
        Me.label28.AutoSize = True
        Me.label28.Location = New System.Drawing.Point(509, 158)
        Me.label28.Name = "label28"
        Me.label28.Size = New System.Drawing.Size(100, 13)
        Me.label28.TabIndex = 109
        Me.label28.Text = "BoardSettings[13] ="
        '
        'brdsettings_textBox13
        '
        Me.brdsettings_textBox13.Location = New System.Drawing.Point(609, 155)
        Me.brdsettings_textBox13.Name = "brdsettings_textBox13"
        Me.brdsettings_textBox13.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox13.TabIndex = 108
        '
        'label29
        '
        Me.label29.AutoSize = True
        Me.label29.Location = New System.Drawing.Point(509, 132)
        Me.label29.Name = "label29"
        Me.label29.Size = New System.Drawing.Size(100, 13)
        Me.label29.TabIndex = 107
        Me.label29.Text = "BoardSettings[12] ="
        '
        'brdsettings_textBox12
        '
        Me.brdsettings_textBox12.Location = New System.Drawing.Point(609, 129)
        Me.brdsettings_textBox12.Name = "brdsettings_textBox12"
        Me.brdsettings_textBox12.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox12.TabIndex = 106
        '
        'label30
        '
        Me.label30.AutoSize = True
        Me.label30.Location = New System.Drawing.Point(509, 103)
        Me.label30.Name = "label30"
        Me.label30.Size = New System.Drawing.Size(100, 13)
        Me.label30.TabIndex = 105
        Me.label30.Text = "BoardSettings[11] ="
        '
        'brdsettings_textBox11
        '
        Me.brdsettings_textBox11.Location = New System.Drawing.Point(609, 100)
        Me.brdsettings_textBox11.Name = "brdsettings_textBox11"
        Me.brdsettings_textBox11.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox11.TabIndex = 104
        '
        'label19
        '
        Me.label19.AutoSize = True
        Me.label19.Location = New System.Drawing.Point(291, 366)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(100, 13)
        Me.label19.TabIndex = 103
        Me.label19.Text = "BoardSettings[10] ="
        '
        'brdsettings_textBox10
        '
        Me.brdsettings_textBox10.Location = New System.Drawing.Point(391, 363)
        Me.brdsettings_textBox10.Name = "brdsettings_textBox10"
        Me.brdsettings_textBox10.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox10.TabIndex = 102
        '
        'label18
        '
        Me.label18.AutoSize = True
        Me.label18.Location = New System.Drawing.Point(291, 340)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(94, 13)
        Me.label18.TabIndex = 101
        Me.label18.Text = "BoardSettings[9] ="
        '
        'brdsettings_textBox9
        '
        Me.brdsettings_textBox9.Location = New System.Drawing.Point(391, 337)
        Me.brdsettings_textBox9.Name = "brdsettings_textBox9"
        Me.brdsettings_textBox9.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox9.TabIndex = 100
        '
        'label17
        '
        Me.label17.AutoSize = True
        Me.label17.Location = New System.Drawing.Point(291, 314)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(94, 13)
        Me.label17.TabIndex = 99
        Me.label17.Text = "BoardSettings[8] ="
        '
        'brdsettings_textBox8
        '
        Me.brdsettings_textBox8.Location = New System.Drawing.Point(391, 311)
        Me.brdsettings_textBox8.Name = "brdsettings_textBox8"
        Me.brdsettings_textBox8.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox8.TabIndex = 98
        '
        'label16
        '
        Me.label16.AutoSize = True
        Me.label16.Location = New System.Drawing.Point(291, 288)
        Me.label16.Name = "label16"
        Me.label16.Size = New System.Drawing.Size(94, 13)
        Me.label16.TabIndex = 97
        Me.label16.Text = "BoardSettings[7] ="
        '
        'brdsettings_textBox7
        '
        Me.brdsettings_textBox7.Location = New System.Drawing.Point(391, 285)
        Me.brdsettings_textBox7.Name = "brdsettings_textBox7"
        Me.brdsettings_textBox7.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox7.TabIndex = 96
        '
        'label15
        '
        Me.label15.AutoSize = True
        Me.label15.Location = New System.Drawing.Point(291, 262)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(94, 13)
        Me.label15.TabIndex = 95
        Me.label15.Text = "BoardSettings[6] ="
        '
        'brdsettings_textBox6
        '
        Me.brdsettings_textBox6.Location = New System.Drawing.Point(391, 259)
        Me.brdsettings_textBox6.Name = "brdsettings_textBox6"
        Me.brdsettings_textBox6.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox6.TabIndex = 94
        '
        'label14
        '
        Me.label14.AutoSize = True
        Me.label14.Location = New System.Drawing.Point(291, 236)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(94, 13)
        Me.label14.TabIndex = 93
        Me.label14.Text = "BoardSettings[5] ="
        '
        'brdsettings_textBox5
        '
        Me.brdsettings_textBox5.Location = New System.Drawing.Point(391, 233)
        Me.brdsettings_textBox5.Name = "brdsettings_textBox5"
        Me.brdsettings_textBox5.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox5.TabIndex = 92
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(291, 210)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(94, 13)
        Me.label13.TabIndex = 91
        Me.label13.Text = "BoardSettings[4] ="
        '
        'brdsettings_textBox4
        '
        Me.brdsettings_textBox4.Location = New System.Drawing.Point(391, 207)
        Me.brdsettings_textBox4.Name = "brdsettings_textBox4"
        Me.brdsettings_textBox4.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox4.TabIndex = 90
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.Location = New System.Drawing.Point(291, 184)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(94, 13)
        Me.label12.TabIndex = 89
        Me.label12.Text = "BoardSettings[3] ="
        '
        'brdsettings_textBox3
        '
        Me.brdsettings_textBox3.Location = New System.Drawing.Point(391, 181)
        Me.brdsettings_textBox3.Name = "brdsettings_textBox3"
        Me.brdsettings_textBox3.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox3.TabIndex = 88
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(291, 158)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(94, 13)
        Me.label11.TabIndex = 87
        Me.label11.Text = "BoardSettings[2] ="
        '
        'brdsettings_textBox2
        '
        Me.brdsettings_textBox2.Location = New System.Drawing.Point(391, 155)
        Me.brdsettings_textBox2.Name = "brdsettings_textBox2"
        Me.brdsettings_textBox2.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox2.TabIndex = 86
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Location = New System.Drawing.Point(291, 132)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(94, 13)
        Me.label10.TabIndex = 85
        Me.label10.Text = "BoardSettings[1] ="
        '
        'brdsettings_textBox1
        '
        Me.brdsettings_textBox1.Location = New System.Drawing.Point(391, 129)
        Me.brdsettings_textBox1.Name = "brdsettings_textBox1"
        Me.brdsettings_textBox1.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox1.TabIndex = 84
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(291, 103)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(94, 13)
        Me.label9.TabIndex = 83
        Me.label9.Text = "BoardSettings[0] ="
        '
        'brdsettings_textBox0
        '
        Me.brdsettings_textBox0.Location = New System.Drawing.Point(391, 100)
        Me.brdsettings_textBox0.Name = "brdsettings_textBox0"
        Me.brdsettings_textBox0.Size = New System.Drawing.Size(87, 20)
        Me.brdsettings_textBox0.TabIndex = 82
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(13, 285)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(79, 13)
        Me.label8.TabIndex = 81
        Me.label8.Text = "TEC Installed ="
        '
        'tecinstalled_textBox
        '
        Me.tecinstalled_textBox.Location = New System.Drawing.Point(99, 282)
        Me.tecinstalled_textBox.Name = "tecinstalled_textBox"
        Me.tecinstalled_textBox.Size = New System.Drawing.Size(87, 20)
        Me.tecinstalled_textBox.TabIndex = 80
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(13, 259)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(67, 13)
        Me.label7.TabIndex = 79
        Me.label7.Text = "Board Rev ="
        '
        'boardrev_textBox
        '
        Me.boardrev_textBox.Location = New System.Drawing.Point(99, 256)
        Me.boardrev_textBox.Name = "boardrev_textBox"
        Me.boardrev_textBox.Size = New System.Drawing.Size(87, 20)
        Me.boardrev_textBox.TabIndex = 78
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(13, 233)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(56, 13)
        Me.label6.TabIndex = 77
        Me.label6.Text = "FW Rev ="
        '
        'fwrev_textBox
        '
        Me.fwrev_textBox.Location = New System.Drawing.Point(99, 230)
        Me.fwrev_textBox.Name = "fwrev_textBox"
        Me.fwrev_textBox.Size = New System.Drawing.Size(87, 20)
        Me.fwrev_textBox.TabIndex = 76
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(13, 207)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(73, 13)
        Me.label5.TabIndex = 75
        Me.label5.Text = "Board Serial ="
        '
        'boardserial_textBox
        '
        Me.boardserial_textBox.Location = New System.Drawing.Point(99, 204)
        Me.boardserial_textBox.Name = "boardserial_textBox"
        Me.boardserial_textBox.Size = New System.Drawing.Size(87, 20)
        Me.boardserial_textBox.TabIndex = 74
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(13, 181)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(79, 13)
        Me.label4.TabIndex = 73
        Me.label4.Text = "Manufacturer ="
        '
        'manufact_textBox
        '
        Me.manufact_textBox.Location = New System.Drawing.Point(99, 178)
        Me.manufact_textBox.Name = "manufact_textBox"
        Me.manufact_textBox.Size = New System.Drawing.Size(170, 20)
        Me.manufact_textBox.TabIndex = 72
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(13, 155)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(69, 13)
        Me.label3.TabIndex = 71
        Me.label3.Text = "Description ="
        '
        'descript_textBox
        '
        Me.descript_textBox.Location = New System.Drawing.Point(99, 152)
        Me.descript_textBox.Name = "descript_textBox"
        Me.descript_textBox.Size = New System.Drawing.Size(170, 20)
        Me.descript_textBox.TabIndex = 70
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(13, 129)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(34, 13)
        Me.label2.TabIndex = 69
        Me.label2.Text = "PID ="
        '
        'pid_textBox
        '
        Me.pid_textBox.Location = New System.Drawing.Point(99, 126)
        Me.pid_textBox.Name = "pid_textBox"
        Me.pid_textBox.Size = New System.Drawing.Size(87, 20)
        Me.pid_textBox.TabIndex = 68
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(13, 103)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(34, 13)
        Me.label1.TabIndex = 67
        Me.label1.Text = "VID ="
        '
        'vid_textBox
        '
        Me.vid_textBox.Location = New System.Drawing.Point(99, 100)
        Me.vid_textBox.Name = "vid_textBox"
        Me.vid_textBox.Size = New System.Drawing.Size(87, 20)
        Me.vid_textBox.TabIndex = 66
        '
        'ArrayBoardDLL_Test_VB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 467)
        Me.Controls.Add(Me.Query_Board_button)
        Me.Controls.Add(Me.ClearQuery_button)
        Me.Controls.Add(Me.label31)
        Me.Controls.Add(Me.eeprom_textBox)
        Me.Controls.Add(Me.label20)
        Me.Controls.Add(Me.brdsettings_textBox21)
        Me.Controls.Add(Me.label21)
        Me.Controls.Add(Me.brdsettings_textBox20)
        Me.Controls.Add(Me.label22)
        Me.Controls.Add(Me.brdsettings_textBox19)
        Me.Controls.Add(Me.label23)
        Me.Controls.Add(Me.brdsettings_textBox18)
        Me.Controls.Add(Me.label24)
        Me.Controls.Add(Me.brdsettings_textBox17)
        Me.Controls.Add(Me.label25)
        Me.Controls.Add(Me.brdsettings_textBox16)
        Me.Controls.Add(Me.label26)
        Me.Controls.Add(Me.brdsettings_textBox15)
        Me.Controls.Add(Me.label27)
        Me.Controls.Add(Me.brdsettings_textBox14)
        Me.Controls.Add(Me.label28)
        Me.Controls.Add(Me.brdsettings_textBox13)
        Me.Controls.Add(Me.label29)
        Me.Controls.Add(Me.brdsettings_textBox12)
        Me.Controls.Add(Me.label30)
        Me.Controls.Add(Me.brdsettings_textBox11)
        Me.Controls.Add(Me.label19)
        Me.Controls.Add(Me.brdsettings_textBox10)
        Me.Controls.Add(Me.label18)
        Me.Controls.Add(Me.brdsettings_textBox9)
        Me.Controls.Add(Me.label17)
        Me.Controls.Add(Me.brdsettings_textBox8)
        Me.Controls.Add(Me.label16)
        Me.Controls.Add(Me.brdsettings_textBox7)
        Me.Controls.Add(Me.label15)
        Me.Controls.Add(Me.brdsettings_textBox6)
        Me.Controls.Add(Me.label14)
        Me.Controls.Add(Me.brdsettings_textBox5)
        Me.Controls.Add(Me.label13)
        Me.Controls.Add(Me.brdsettings_textBox4)
        Me.Controls.Add(Me.label12)
        Me.Controls.Add(Me.brdsettings_textBox3)
        Me.Controls.Add(Me.label11)
        Me.Controls.Add(Me.brdsettings_textBox2)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.brdsettings_textBox1)
        Me.Controls.Add(Me.label9)
        Me.Controls.Add(Me.brdsettings_textBox0)
        Me.Controls.Add(Me.label8)
        Me.Controls.Add(Me.tecinstalled_textBox)
        Me.Controls.Add(Me.label7)
        Me.Controls.Add(Me.boardrev_textBox)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.fwrev_textBox)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.boardserial_textBox)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.manufact_textBox)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.descript_textBox)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.pid_textBox)
        Me.Controls.Add(Me.label1)
        Me.Controls.Add(Me.vid_textBox)
        Me.Name = "ArrayBoardDLL_Test_VB"
        Me.Text = "ArrayBoardR6 DLL Test VB"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Query_Board_button As System.Windows.Forms.Button
    Private WithEvents ClearQuery_button As System.Windows.Forms.Button
    Private WithEvents label31 As System.Windows.Forms.Label
    Private WithEvents eeprom_textBox As System.Windows.Forms.TextBox
    Private WithEvents label20 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox21 As System.Windows.Forms.TextBox
    Private WithEvents label21 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox20 As System.Windows.Forms.TextBox
    Private WithEvents label22 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox19 As System.Windows.Forms.TextBox
    Private WithEvents label23 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox18 As System.Windows.Forms.TextBox
    Private WithEvents label24 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox17 As System.Windows.Forms.TextBox
    Private WithEvents label25 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox16 As System.Windows.Forms.TextBox
    Private WithEvents label26 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox15 As System.Windows.Forms.TextBox
    Private WithEvents label27 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox14 As System.Windows.Forms.TextBox
    Private WithEvents label28 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox13 As System.Windows.Forms.TextBox
    Private WithEvents label29 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox12 As System.Windows.Forms.TextBox
    Private WithEvents label30 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox11 As System.Windows.Forms.TextBox
    Private WithEvents label19 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox10 As System.Windows.Forms.TextBox
    Private WithEvents label18 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox9 As System.Windows.Forms.TextBox
    Private WithEvents label17 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox8 As System.Windows.Forms.TextBox
    Private WithEvents label16 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox7 As System.Windows.Forms.TextBox
    Private WithEvents label15 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox6 As System.Windows.Forms.TextBox
    Private WithEvents label14 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox5 As System.Windows.Forms.TextBox
    Private WithEvents label13 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox4 As System.Windows.Forms.TextBox
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox3 As System.Windows.Forms.TextBox
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox2 As System.Windows.Forms.TextBox
    Private WithEvents label10 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox1 As System.Windows.Forms.TextBox
    Private WithEvents label9 As System.Windows.Forms.Label
    Private WithEvents brdsettings_textBox0 As System.Windows.Forms.TextBox
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents tecinstalled_textBox As System.Windows.Forms.TextBox
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents boardrev_textBox As System.Windows.Forms.TextBox
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents fwrev_textBox As System.Windows.Forms.TextBox
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents boardserial_textBox As System.Windows.Forms.TextBox
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents manufact_textBox As System.Windows.Forms.TextBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents descript_textBox As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents pid_textBox As System.Windows.Forms.TextBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents vid_textBox As System.Windows.Forms.TextBox

End Class
