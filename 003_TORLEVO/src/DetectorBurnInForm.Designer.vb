<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DetectorBurnInForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BurninTECTemp_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.setTEC_Button = New System.Windows.Forms.Button()
        Me.board1_label = New System.Windows.Forms.Label()
        Me.board3_Label = New System.Windows.Forms.Label()
        Me.board2_Label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.setTint_Button = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BurninTint_ComboBox = New System.Windows.Forms.ComboBox()
        Me.StatusLBox = New System.Windows.Forms.ListBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.setBias_Button = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BurninBias_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Burnin_Correction_Button = New System.Windows.Forms.Button()
        Me.board0_label = New System.Windows.Forms.Label()
        Me.Burnin_start_Button = New System.Windows.Forms.Button()
        Me.Burnin_stop_Button = New System.Windows.Forms.Button()
        Me.autocalinterval_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TEC1_PictureBox = New System.Windows.Forms.PictureBox()
        Me.TEC1_Label = New System.Windows.Forms.Label()
        Me.TEC2_label = New System.Windows.Forms.Label()
        Me.TEC2_PictureBox = New System.Windows.Forms.PictureBox()
        Me.TEC3_label = New System.Windows.Forms.Label()
        Me.TEC3_PictureBox = New System.Windows.Forms.PictureBox()
        Me.TEC4_label = New System.Windows.Forms.Label()
        Me.TEC4_PictureBox = New System.Windows.Forms.PictureBox()
        Me.loopstatus_Label = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.starttime_label_Label = New System.Windows.Forms.Label()
        Me.startdate_Label = New System.Windows.Forms.Label()
        Me.Burnin_PostCorr_CheckBox = New System.Windows.Forms.CheckBox()
        Me.Elapsed_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.enableDataLogging_CheckBox = New System.Windows.Forms.CheckBox()
        Me.setfilename_Button = New System.Windows.Forms.Button()
        Me.datafilename_TextBox = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.datalogginginterval_ComboBox = New System.Windows.Forms.ComboBox()
        Me.DataLogging_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Burnin_TECPower_Button = New System.Windows.Forms.Button()
        Me.Burnin_GblSkim_CheckBox = New System.Windows.Forms.CheckBox()
        Me.GraphBurn1 = New Gigasoft.ProEssentials.Pesgo()
        Me.GraphBurn2 = New Gigasoft.ProEssentials.Pesgo()
        Me.GraphBurn3 = New Gigasoft.ProEssentials.Pesgo()
        Me.GraphBurn4 = New Gigasoft.ProEssentials.Pesgo()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TEC1_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TEC2_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TEC3_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TEC4_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(824, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "WARNING!!!"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(825, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(369, 26)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "While this dialog is open, the main program control of arrays is disabled.  To " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "re-enable control over an array in the " &
    "main program window, close this dialog."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(825, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(191, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Step 1: Select TEC Temperature"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(825, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(355, 26)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Set Temp to a value where temperature will stabilize and not auto shut off," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "i.e. don't set it too" &
    " low to where it won't stablize"
        '
        'BurninTECTemp_ComboBox
        '
        Me.BurninTECTemp_ComboBox.FormattingEnabled = True
        Me.BurninTECTemp_ComboBox.Location = New System.Drawing.Point(888, 114)
        Me.BurninTECTemp_ComboBox.Name = "BurninTECTemp_ComboBox"
        Me.BurninTECTemp_ComboBox.Size = New System.Drawing.Size(72, 21)
        Me.BurninTECTemp_ComboBox.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(825, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "TEC Temp:"
        '
        'setTEC_Button
        '
        Me.setTEC_Button.Location = New System.Drawing.Point(966, 113)
        Me.setTEC_Button.Name = "setTEC_Button"
        Me.setTEC_Button.Size = New System.Drawing.Size(42, 22)
        Me.setTEC_Button.TabIndex = 12
        Me.setTEC_Button.Text = "Set"
        Me.setTEC_Button.UseVisualStyleBackColor = True
        '
        'board1_label
        '
        Me.board1_label.AutoSize = True
        Me.board1_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.board1_label.Location = New System.Drawing.Point(574, 172)
        Me.board1_label.Name = "board1_label"
        Me.board1_label.Size = New System.Drawing.Size(99, 20)
        Me.board1_label.TabIndex = 13
        Me.board1_label.Text = "No Board 1"
        '
        'board3_Label
        '
        Me.board3_Label.AutoSize = True
        Me.board3_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.board3_Label.Location = New System.Drawing.Point(574, 516)
        Me.board3_Label.Name = "board3_Label"
        Me.board3_Label.Size = New System.Drawing.Size(99, 20)
        Me.board3_Label.TabIndex = 14
        Me.board3_Label.Text = "No Board 3"
        '
        'board2_Label
        '
        Me.board2_Label.AutoSize = True
        Me.board2_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.board2_Label.Location = New System.Drawing.Point(165, 516)
        Me.board2_Label.Name = "board2_Label"
        Me.board2_Label.Size = New System.Drawing.Size(99, 20)
        Me.board2_Label.TabIndex = 16
        Me.board2_Label.Text = "No Board 2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(825, 161)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(347, 26)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Charge Well is fixed to 10pF for burn in, set an itegration time that works " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for the bias yo" &
    "u want"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(825, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(185, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Step 2: Set an Integration Time"
        '
        'setTint_Button
        '
        Me.setTint_Button.Location = New System.Drawing.Point(966, 189)
        Me.setTint_Button.Name = "setTint_Button"
        Me.setTint_Button.Size = New System.Drawing.Size(42, 22)
        Me.setTint_Button.TabIndex = 21
        Me.setTint_Button.Text = "Set"
        Me.setTint_Button.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(825, 193)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Int Time:"
        '
        'BurninTint_ComboBox
        '
        Me.BurninTint_ComboBox.FormattingEnabled = True
        Me.BurninTint_ComboBox.Location = New System.Drawing.Point(888, 190)
        Me.BurninTint_ComboBox.Name = "BurninTint_ComboBox"
        Me.BurninTint_ComboBox.Size = New System.Drawing.Size(72, 21)
        Me.BurninTint_ComboBox.TabIndex = 19
        '
        'StatusLBox
        '
        Me.StatusLBox.FormattingEnabled = True
        Me.StatusLBox.Location = New System.Drawing.Point(826, 621)
        Me.StatusLBox.Name = "StatusLBox"
        Me.StatusLBox.Size = New System.Drawing.Size(392, 69)
        Me.StatusLBox.TabIndex = 22
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(825, 237)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(350, 26)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Set a bias that is appropriate for the given integration time that still allows " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the array to be correcte" &
    "d to a flat line in step 4"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(825, 224)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(163, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Step 3: Set a Detector Bias"
        '
        'setBias_Button
        '
        Me.setBias_Button.Location = New System.Drawing.Point(966, 269)
        Me.setBias_Button.Name = "setBias_Button"
        Me.setBias_Button.Size = New System.Drawing.Size(42, 22)
        Me.setBias_Button.TabIndex = 27
        Me.setBias_Button.Text = "Set"
        Me.setBias_Button.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(825, 273)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Det Bias:"
        '
        'BurninBias_ComboBox
        '
        Me.BurninBias_ComboBox.FormattingEnabled = True
        Me.BurninBias_ComboBox.Location = New System.Drawing.Point(888, 270)
        Me.BurninBias_ComboBox.Name = "BurninBias_ComboBox"
        Me.BurninBias_ComboBox.Size = New System.Drawing.Size(72, 21)
        Me.BurninBias_ComboBox.TabIndex = 25
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(828, 316)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(351, 39)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Press the button to check and make sure the array can be corrected to a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "satisfac" &
    "tory level.  Change Int Time, Bias, and Temperature as needed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Check ""Post Correc" &
    "t"" for post correction"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(828, 303)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(188, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Step 4: Check Offset Correction"
        '
        'Burnin_Correction_Button
        '
        Me.Burnin_Correction_Button.Location = New System.Drawing.Point(831, 361)
        Me.Burnin_Correction_Button.Name = "Burnin_Correction_Button"
        Me.Burnin_Correction_Button.Size = New System.Drawing.Size(109, 22)
        Me.Burnin_Correction_Button.TabIndex = 30
        Me.Burnin_Correction_Button.Text = "Perform Correction"
        Me.Burnin_Correction_Button.UseVisualStyleBackColor = True
        '
        'board0_label
        '
        Me.board0_label.AutoSize = True
        Me.board0_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.board0_label.Location = New System.Drawing.Point(165, 172)
        Me.board0_label.Name = "board0_label"
        Me.board0_label.Size = New System.Drawing.Size(99, 20)
        Me.board0_label.TabIndex = 31
        Me.board0_label.Text = "No Board 0"
        '
        'Burnin_start_Button
        '
        Me.Burnin_start_Button.Location = New System.Drawing.Point(966, 582)
        Me.Burnin_start_Button.Name = "Burnin_start_Button"
        Me.Burnin_start_Button.Size = New System.Drawing.Size(116, 22)
        Me.Burnin_start_Button.TabIndex = 32
        Me.Burnin_start_Button.Text = "Start Burn In Loop"
        Me.Burnin_start_Button.UseVisualStyleBackColor = True
        '
        'Burnin_stop_Button
        '
        Me.Burnin_stop_Button.Location = New System.Drawing.Point(1100, 582)
        Me.Burnin_stop_Button.Name = "Burnin_stop_Button"
        Me.Burnin_stop_Button.Size = New System.Drawing.Size(116, 22)
        Me.Burnin_stop_Button.TabIndex = 33
        Me.Burnin_stop_Button.Text = "Stop Burn In Loop"
        Me.Burnin_stop_Button.UseVisualStyleBackColor = True
        '
        'autocalinterval_ComboBox
        '
        Me.autocalinterval_ComboBox.FormattingEnabled = True
        Me.autocalinterval_ComboBox.Location = New System.Drawing.Point(835, 584)
        Me.autocalinterval_ComboBox.Name = "autocalinterval_ComboBox"
        Me.autocalinterval_ComboBox.Size = New System.Drawing.Size(109, 21)
        Me.autocalinterval_ComboBox.TabIndex = 34
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(832, 568)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(119, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "Auto Calibration Interval"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Black
        Me.PictureBox3.Location = New System.Drawing.Point(828, 389)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(390, 2)
        Me.PictureBox3.TabIndex = 37
        Me.PictureBox3.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(830, 542)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 13)
        Me.Label16.TabIndex = 40
        Me.Label16.Text = "TEC Stable:"
        '
        'TEC1_PictureBox
        '
        Me.TEC1_PictureBox.Location = New System.Drawing.Point(894, 538)
        Me.TEC1_PictureBox.Name = "TEC1_PictureBox"
        Me.TEC1_PictureBox.Size = New System.Drawing.Size(20, 20)
        Me.TEC1_PictureBox.TabIndex = 41
        Me.TEC1_PictureBox.TabStop = False
        '
        'TEC1_Label
        '
        Me.TEC1_Label.AutoSize = True
        Me.TEC1_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TEC1_Label.Location = New System.Drawing.Point(897, 542)
        Me.TEC1_Label.Name = "TEC1_Label"
        Me.TEC1_Label.Size = New System.Drawing.Size(14, 13)
        Me.TEC1_Label.TabIndex = 42
        Me.TEC1_Label.Text = "1"
        '
        'TEC2_label
        '
        Me.TEC2_label.AutoSize = True
        Me.TEC2_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TEC2_label.Location = New System.Drawing.Point(917, 542)
        Me.TEC2_label.Name = "TEC2_label"
        Me.TEC2_label.Size = New System.Drawing.Size(14, 13)
        Me.TEC2_label.TabIndex = 44
        Me.TEC2_label.Text = "2"
        '
        'TEC2_PictureBox
        '
        Me.TEC2_PictureBox.Location = New System.Drawing.Point(914, 538)
        Me.TEC2_PictureBox.Name = "TEC2_PictureBox"
        Me.TEC2_PictureBox.Size = New System.Drawing.Size(20, 20)
        Me.TEC2_PictureBox.TabIndex = 43
        Me.TEC2_PictureBox.TabStop = False
        '
        'TEC3_label
        '
        Me.TEC3_label.AutoSize = True
        Me.TEC3_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TEC3_label.Location = New System.Drawing.Point(937, 542)
        Me.TEC3_label.Name = "TEC3_label"
        Me.TEC3_label.Size = New System.Drawing.Size(14, 13)
        Me.TEC3_label.TabIndex = 46
        Me.TEC3_label.Text = "3"
        '
        'TEC3_PictureBox
        '
        Me.TEC3_PictureBox.Location = New System.Drawing.Point(934, 538)
        Me.TEC3_PictureBox.Name = "TEC3_PictureBox"
        Me.TEC3_PictureBox.Size = New System.Drawing.Size(20, 20)
        Me.TEC3_PictureBox.TabIndex = 45
        Me.TEC3_PictureBox.TabStop = False
        '
        'TEC4_label
        '
        Me.TEC4_label.AutoSize = True
        Me.TEC4_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TEC4_label.Location = New System.Drawing.Point(957, 542)
        Me.TEC4_label.Name = "TEC4_label"
        Me.TEC4_label.Size = New System.Drawing.Size(14, 13)
        Me.TEC4_label.TabIndex = 48
        Me.TEC4_label.Text = "4"
        '
        'TEC4_PictureBox
        '
        Me.TEC4_PictureBox.Location = New System.Drawing.Point(953, 538)
        Me.TEC4_PictureBox.Name = "TEC4_PictureBox"
        Me.TEC4_PictureBox.Size = New System.Drawing.Size(20, 20)
        Me.TEC4_PictureBox.TabIndex = 47
        Me.TEC4_PictureBox.TabStop = False
        '
        'loopstatus_Label
        '
        Me.loopstatus_Label.AutoSize = True
        Me.loopstatus_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.loopstatus_Label.Location = New System.Drawing.Point(979, 538)
        Me.loopstatus_Label.Name = "loopstatus_Label"
        Me.loopstatus_Label.Size = New System.Drawing.Size(110, 13)
        Me.loopstatus_Label.TabIndex = 49
        Me.loopstatus_Label.Text = "Loop is STOPPED"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(979, 551)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(58, 13)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "Start Date:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(1102, 551)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 13)
        Me.Label22.TabIndex = 51
        Me.Label22.Text = "Start Time:"
        '
        'starttime_label_Label
        '
        Me.starttime_label_Label.AutoSize = True
        Me.starttime_label_Label.Location = New System.Drawing.Point(1162, 551)
        Me.starttime_label_Label.Name = "starttime_label_Label"
        Me.starttime_label_Label.Size = New System.Drawing.Size(43, 13)
        Me.starttime_label_Label.TabIndex = 53
        Me.starttime_label_Label.Text = "xx:xx:xx"
        '
        'startdate_Label
        '
        Me.startdate_Label.AutoSize = True
        Me.startdate_Label.Location = New System.Drawing.Point(1039, 551)
        Me.startdate_Label.Name = "startdate_Label"
        Me.startdate_Label.Size = New System.Drawing.Size(57, 13)
        Me.startdate_Label.TabIndex = 52
        Me.startdate_Label.Text = "xx/xx/xxxx"
        '
        'Burnin_PostCorr_CheckBox
        '
        Me.Burnin_PostCorr_CheckBox.AutoSize = True
        Me.Burnin_PostCorr_CheckBox.Location = New System.Drawing.Point(1073, 365)
        Me.Burnin_PostCorr_CheckBox.Name = "Burnin_PostCorr_CheckBox"
        Me.Burnin_PostCorr_CheckBox.Size = New System.Drawing.Size(84, 17)
        Me.Burnin_PostCorr_CheckBox.TabIndex = 54
        Me.Burnin_PostCorr_CheckBox.Text = "Post Correct"
        Me.Burnin_PostCorr_CheckBox.UseVisualStyleBackColor = True
        '
        'Elapsed_Timer
        '
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(828, 516)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(311, 13)
        Me.Label15.TabIndex = 55
        Me.Label15.Text = "Step 5: Set Auto Calibration Interval, Start/Stop Loop"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(828, 611)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(390, 2)
        Me.PictureBox1.TabIndex = 56
        Me.PictureBox1.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(828, 394)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(213, 13)
        Me.Label17.TabIndex = 57
        Me.Label17.Text = "Optional: Data Logging to Hard Disk"
        '
        'enableDataLogging_CheckBox
        '
        Me.enableDataLogging_CheckBox.AutoSize = True
        Me.enableDataLogging_CheckBox.Location = New System.Drawing.Point(1013, 484)
        Me.enableDataLogging_CheckBox.Name = "enableDataLogging_CheckBox"
        Me.enableDataLogging_CheckBox.Size = New System.Drawing.Size(126, 17)
        Me.enableDataLogging_CheckBox.TabIndex = 58
        Me.enableDataLogging_CheckBox.Text = "Enable Data Logging"
        Me.enableDataLogging_CheckBox.UseVisualStyleBackColor = True
        '
        'setfilename_Button
        '
        Me.setfilename_Button.Location = New System.Drawing.Point(828, 412)
        Me.setfilename_Button.Name = "setfilename_Button"
        Me.setfilename_Button.Size = New System.Drawing.Size(116, 22)
        Me.setfilename_Button.TabIndex = 59
        Me.setfilename_Button.Text = "Set Base Filename"
        Me.setfilename_Button.UseVisualStyleBackColor = True
        '
        'datafilename_TextBox
        '
        Me.datafilename_TextBox.BackColor = System.Drawing.Color.White
        Me.datafilename_TextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.datafilename_TextBox.Location = New System.Drawing.Point(831, 438)
        Me.datafilename_TextBox.Name = "datafilename_TextBox"
        Me.datafilename_TextBox.ReadOnly = True
        Me.datafilename_TextBox.Size = New System.Drawing.Size(384, 20)
        Me.datafilename_TextBox.TabIndex = 60
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Black
        Me.PictureBox2.Location = New System.Drawing.Point(826, 511)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(390, 2)
        Me.PictureBox2.TabIndex = 61
        Me.PictureBox2.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(828, 464)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(109, 13)
        Me.Label18.TabIndex = 63
        Me.Label18.Text = "Data Logging Interval"
        '
        'datalogginginterval_ComboBox
        '
        Me.datalogginginterval_ComboBox.FormattingEnabled = True
        Me.datalogginginterval_ComboBox.Location = New System.Drawing.Point(831, 484)
        Me.datalogginginterval_ComboBox.Name = "datalogginginterval_ComboBox"
        Me.datalogginginterval_ComboBox.Size = New System.Drawing.Size(84, 21)
        Me.datalogginginterval_ComboBox.TabIndex = 62
        '
        'DataLogging_Timer
        '
        '
        'Burnin_TECPower_Button
        '
        Me.Burnin_TECPower_Button.Location = New System.Drawing.Point(1042, 112)
        Me.Burnin_TECPower_Button.Name = "Burnin_TECPower_Button"
        Me.Burnin_TECPower_Button.Size = New System.Drawing.Size(115, 22)
        Me.Burnin_TECPower_Button.TabIndex = 64
        Me.Burnin_TECPower_Button.Text = "Turn TEC Pwr ON"
        Me.Burnin_TECPower_Button.UseVisualStyleBackColor = True
        '
        'Burnin_GblSkim_CheckBox
        '
        Me.Burnin_GblSkim_CheckBox.AutoSize = True
        Me.Burnin_GblSkim_CheckBox.Location = New System.Drawing.Point(966, 365)
        Me.Burnin_GblSkim_CheckBox.Name = "Burnin_GblSkim_CheckBox"
        Me.Burnin_GblSkim_CheckBox.Size = New System.Drawing.Size(90, 17)
        Me.Burnin_GblSkim_CheckBox.TabIndex = 65
        Me.Burnin_GblSkim_CheckBox.Text = "Use Gbl Skim"
        Me.Burnin_GblSkim_CheckBox.UseVisualStyleBackColor = True
        '
        'GraphBurn1
        '
        Me.GraphBurn1.Location = New System.Drawing.Point(12, 12)
        Me.GraphBurn1.Name = "GraphBurn1"
        Me.GraphBurn1.Size = New System.Drawing.Size(400, 337)
        Me.GraphBurn1.TabIndex = 66
        Me.GraphBurn1.Text = "Pesgo1"
        '
        'GraphBurn2
        '
        Me.GraphBurn2.Location = New System.Drawing.Point(418, 12)
        Me.GraphBurn2.Name = "GraphBurn2"
        Me.GraphBurn2.Size = New System.Drawing.Size(400, 337)
        Me.GraphBurn2.TabIndex = 67
        Me.GraphBurn2.Text = "Pesgo1"
        '
        'GraphBurn3
        '
        Me.GraphBurn3.Location = New System.Drawing.Point(12, 355)
        Me.GraphBurn3.Name = "GraphBurn3"
        Me.GraphBurn3.Size = New System.Drawing.Size(400, 337)
        Me.GraphBurn3.TabIndex = 68
        Me.GraphBurn3.Text = "Pesgo2"
        '
        'GraphBurn4
        '
        Me.GraphBurn4.Location = New System.Drawing.Point(418, 355)
        Me.GraphBurn4.Name = "GraphBurn4"
        Me.GraphBurn4.Size = New System.Drawing.Size(400, 337)
        Me.GraphBurn4.TabIndex = 69
        Me.GraphBurn4.Text = "Pesgo3"
        '
        'DetectorBurnInForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1227, 702)
        Me.Controls.Add(Me.Burnin_GblSkim_CheckBox)
        Me.Controls.Add(Me.Burnin_TECPower_Button)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.datalogginginterval_ComboBox)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.datafilename_TextBox)
        Me.Controls.Add(Me.setfilename_Button)
        Me.Controls.Add(Me.enableDataLogging_CheckBox)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Burnin_PostCorr_CheckBox)
        Me.Controls.Add(Me.starttime_label_Label)
        Me.Controls.Add(Me.startdate_Label)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.loopstatus_Label)
        Me.Controls.Add(Me.TEC4_label)
        Me.Controls.Add(Me.TEC4_PictureBox)
        Me.Controls.Add(Me.TEC3_label)
        Me.Controls.Add(Me.TEC3_PictureBox)
        Me.Controls.Add(Me.TEC2_label)
        Me.Controls.Add(Me.TEC2_PictureBox)
        Me.Controls.Add(Me.TEC1_Label)
        Me.Controls.Add(Me.TEC1_PictureBox)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.autocalinterval_ComboBox)
        Me.Controls.Add(Me.Burnin_stop_Button)
        Me.Controls.Add(Me.Burnin_start_Button)
        Me.Controls.Add(Me.board0_label)
        Me.Controls.Add(Me.Burnin_Correction_Button)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.setBias_Button)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.BurninBias_ComboBox)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.StatusLBox)
        Me.Controls.Add(Me.setTint_Button)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.BurninTint_ComboBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.board2_Label)
        Me.Controls.Add(Me.board3_Label)
        Me.Controls.Add(Me.board1_label)
        Me.Controls.Add(Me.setTEC_Button)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.BurninTECTemp_ComboBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GraphBurn1)
        Me.Controls.Add(Me.GraphBurn2)
        Me.Controls.Add(Me.GraphBurn3)
        Me.Controls.Add(Me.GraphBurn4)
        Me.Name = "DetectorBurnInForm"
        Me.Text = "Array Burn In"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TEC1_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TEC2_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TEC3_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TEC4_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents BurninTECTemp_ComboBox As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents setTEC_Button As Button
    Friend WithEvents board1_label As Label
    Friend WithEvents board3_Label As Label
    Friend WithEvents board2_Label As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents setTint_Button As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents BurninTint_ComboBox As ComboBox
    Friend WithEvents StatusLBox As ListBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents setBias_Button As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents BurninBias_ComboBox As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Burnin_Correction_Button As Button
    Friend WithEvents board0_label As Label
    Friend WithEvents Burnin_start_Button As Button
    Friend WithEvents Burnin_stop_Button As Button
    Friend WithEvents autocalinterval_ComboBox As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label16 As Label
    Friend WithEvents TEC1_PictureBox As PictureBox
    Friend WithEvents TEC1_Label As Label
    Friend WithEvents TEC2_label As Label
    Friend WithEvents TEC2_PictureBox As PictureBox
    Friend WithEvents TEC3_label As Label
    Friend WithEvents TEC3_PictureBox As PictureBox
    Friend WithEvents TEC4_label As Label
    Friend WithEvents TEC4_PictureBox As PictureBox
    Friend WithEvents loopstatus_Label As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents starttime_label_Label As Label
    Friend WithEvents startdate_Label As Label
    Friend WithEvents Burnin_PostCorr_CheckBox As CheckBox
    Friend WithEvents Elapsed_Timer As Timer
    Friend WithEvents Label15 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label17 As Label
    Friend WithEvents enableDataLogging_CheckBox As CheckBox
    Friend WithEvents setfilename_Button As Button
    Friend WithEvents datafilename_TextBox As TextBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label18 As Label
    Friend WithEvents datalogginginterval_ComboBox As ComboBox
    Friend WithEvents DataLogging_Timer As Timer
    Friend WithEvents Burnin_TECPower_Button As Button
    Friend WithEvents Burnin_GblSkim_CheckBox As CheckBox
    Friend WithEvents GraphBurn1 As Gigasoft.ProEssentials.Pesgo
    Friend WithEvents GraphBurn2 As Gigasoft.ProEssentials.Pesgo
    Friend WithEvents GraphBurn3 As Gigasoft.ProEssentials.Pesgo
    Friend WithEvents GraphBurn4 As Gigasoft.ProEssentials.Pesgo
End Class
