<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fileops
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fileops))
        Me.setfile_Button = New System.Windows.Forms.Button()
        Me.datatime_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grabdata_Button = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.countdown_label = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Canceldata_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.savebyinterval_RadioButton = New System.Windows.Forms.RadioButton()
        Me.savebyframes_RadioButton = New System.Windows.Forms.RadioButton()
        Me.savebytime_RadioButton = New System.Windows.Forms.RadioButton()
        Me.elapsedtime_GroupBox = New System.Windows.Forms.GroupBox()
        Me.frame_GroupBox = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.framecount_Label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.frames2grab_TextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.basename_Label = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.savetodir_Label = New System.Windows.Forms.Label()
        Me.savedatatype_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.interval_GroupBox = New System.Windows.Forms.GroupBox()
        Me.intervaltime_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.interval_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.elapsedtime_GroupBox.SuspendLayout()
        Me.frame_GroupBox.SuspendLayout()
        Me.interval_GroupBox.SuspendLayout()
        CType(Me.interval_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'setfile_Button
        '
        Me.setfile_Button.Location = New System.Drawing.Point(12, 12)
        Me.setfile_Button.Name = "setfile_Button"
        Me.setfile_Button.Size = New System.Drawing.Size(199, 28)
        Me.setfile_Button.TabIndex = 0
        Me.setfile_Button.Text = "Set Base File Name to Save To"
        Me.setfile_Button.UseVisualStyleBackColor = True
        '
        'datatime_ComboBox
        '
        Me.datatime_ComboBox.FormattingEnabled = True
        Me.datatime_ComboBox.Location = New System.Drawing.Point(19, 59)
        Me.datatime_ComboBox.Name = "datatime_ComboBox"
        Me.datatime_ComboBox.Size = New System.Drawing.Size(196, 21)
        Me.datatime_ComboBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Time Period to Record to Disk File"
        '
        'grabdata_Button
        '
        Me.grabdata_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grabdata_Button.Location = New System.Drawing.Point(84, 540)
        Me.grabdata_Button.Name = "grabdata_Button"
        Me.grabdata_Button.Size = New System.Drawing.Size(145, 36)
        Me.grabdata_Button.TabIndex = 3
        Me.grabdata_Button.Text = "GRAB DATA"
        Me.grabdata_Button.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(159, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Data Grabbing Countdown (sec)"
        '
        'countdown_label
        '
        Me.countdown_label.BackColor = System.Drawing.Color.White
        Me.countdown_label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.countdown_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.countdown_label.Location = New System.Drawing.Point(19, 105)
        Me.countdown_label.Name = "countdown_label"
        Me.countdown_label.Size = New System.Drawing.Size(196, 25)
        Me.countdown_label.TabIndex = 5
        Me.countdown_label.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(207, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "(To cancel a running grab, set to minimum)"
        '
        'Canceldata_Button
        '
        Me.Canceldata_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Canceldata_Button.Location = New System.Drawing.Point(252, 540)
        Me.Canceldata_Button.Name = "Canceldata_Button"
        Me.Canceldata_Button.Size = New System.Drawing.Size(145, 36)
        Me.Canceldata_Button.TabIndex = 7
        Me.Canceldata_Button.Text = "CANCEL"
        Me.Canceldata_Button.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.MistyRose
        Me.GroupBox1.Controls.Add(Me.savebyinterval_RadioButton)
        Me.GroupBox1.Controls.Add(Me.savebyframes_RadioButton)
        Me.GroupBox1.Controls.Add(Me.savebytime_RadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(123, 173)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(214, 91)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data File Saving Method"
        '
        'savebyinterval_RadioButton
        '
        Me.savebyinterval_RadioButton.AutoSize = True
        Me.savebyinterval_RadioButton.Location = New System.Drawing.Point(13, 65)
        Me.savebyinterval_RadioButton.Name = "savebyinterval_RadioButton"
        Me.savebyinterval_RadioButton.Size = New System.Drawing.Size(188, 17)
        Me.savebyinterval_RadioButton.TabIndex = 2
        Me.savebyinterval_RadioButton.TabStop = True
        Me.savebyinterval_RadioButton.Text = "Save Data Based on Interval Time"
        Me.savebyinterval_RadioButton.UseVisualStyleBackColor = True
        '
        'savebyframes_RadioButton
        '
        Me.savebyframes_RadioButton.AutoSize = True
        Me.savebyframes_RadioButton.Location = New System.Drawing.Point(13, 42)
        Me.savebyframes_RadioButton.Name = "savebyframes_RadioButton"
        Me.savebyframes_RadioButton.Size = New System.Drawing.Size(183, 17)
        Me.savebyframes_RadioButton.TabIndex = 1
        Me.savebyframes_RadioButton.TabStop = True
        Me.savebyframes_RadioButton.Text = "Save Data Based on # of Frames"
        Me.savebyframes_RadioButton.UseVisualStyleBackColor = True
        '
        'savebytime_RadioButton
        '
        Me.savebytime_RadioButton.AutoSize = True
        Me.savebytime_RadioButton.Location = New System.Drawing.Point(13, 19)
        Me.savebytime_RadioButton.Name = "savebytime_RadioButton"
        Me.savebytime_RadioButton.Size = New System.Drawing.Size(191, 17)
        Me.savebytime_RadioButton.TabIndex = 0
        Me.savebytime_RadioButton.TabStop = True
        Me.savebytime_RadioButton.Text = "Save Data Based on Elapsed Time"
        Me.savebytime_RadioButton.UseVisualStyleBackColor = True
        '
        'elapsedtime_GroupBox
        '
        Me.elapsedtime_GroupBox.BackColor = System.Drawing.Color.LemonChiffon
        Me.elapsedtime_GroupBox.Controls.Add(Me.Label3)
        Me.elapsedtime_GroupBox.Controls.Add(Me.datatime_ComboBox)
        Me.elapsedtime_GroupBox.Controls.Add(Me.Label1)
        Me.elapsedtime_GroupBox.Controls.Add(Me.Label2)
        Me.elapsedtime_GroupBox.Controls.Add(Me.countdown_label)
        Me.elapsedtime_GroupBox.Location = New System.Drawing.Point(14, 280)
        Me.elapsedtime_GroupBox.Name = "elapsedtime_GroupBox"
        Me.elapsedtime_GroupBox.Size = New System.Drawing.Size(242, 146)
        Me.elapsedtime_GroupBox.TabIndex = 9
        Me.elapsedtime_GroupBox.TabStop = False
        Me.elapsedtime_GroupBox.Text = "Elasped Time File Saving"
        '
        'frame_GroupBox
        '
        Me.frame_GroupBox.BackColor = System.Drawing.Color.LemonChiffon
        Me.frame_GroupBox.Controls.Add(Me.Label7)
        Me.frame_GroupBox.Controls.Add(Me.framecount_Label)
        Me.frame_GroupBox.Controls.Add(Me.Label6)
        Me.frame_GroupBox.Controls.Add(Me.Label5)
        Me.frame_GroupBox.Controls.Add(Me.frames2grab_TextBox)
        Me.frame_GroupBox.Controls.Add(Me.Label4)
        Me.frame_GroupBox.Location = New System.Drawing.Point(275, 280)
        Me.frame_GroupBox.Name = "frame_GroupBox"
        Me.frame_GroupBox.Size = New System.Drawing.Size(175, 146)
        Me.frame_GroupBox.TabIndex = 10
        Me.frame_GroupBox.TabStop = False
        Me.frame_GroupBox.Text = "# of Frames Based File saving"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Frames to Grab"
        '
        'framecount_Label
        '
        Me.framecount_Label.BackColor = System.Drawing.Color.White
        Me.framecount_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.framecount_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.framecount_Label.Location = New System.Drawing.Point(18, 105)
        Me.framecount_Label.Name = "framecount_Label"
        Me.framecount_Label.Size = New System.Drawing.Size(96, 25)
        Me.framecount_Label.TabIndex = 7
        Me.framecount_Label.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(139, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Frame Grabbing Countdown"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(120, 63)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Frames"
        '
        'frames2grab_TextBox
        '
        Me.frames2grab_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frames2grab_TextBox.Location = New System.Drawing.Point(18, 60)
        Me.frames2grab_TextBox.Name = "frames2grab_TextBox"
        Me.frames2grab_TextBox.Size = New System.Drawing.Size(96, 24)
        Me.frames2grab_TextBox.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Enter Number of Sequential"
        '
        'basename_Label
        '
        Me.basename_Label.AutoSize = True
        Me.basename_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.basename_Label.Location = New System.Drawing.Point(11, 118)
        Me.basename_Label.Name = "basename_Label"
        Me.basename_Label.Size = New System.Drawing.Size(65, 18)
        Me.basename_Label.TabIndex = 11
        Me.basename_Label.Text = "Not Set"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(174, 18)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Base Save File Name:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 18)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Save To Dir:"
        '
        'savetodir_Label
        '
        Me.savetodir_Label.AutoSize = True
        Me.savetodir_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.savetodir_Label.Location = New System.Drawing.Point(9, 72)
        Me.savetodir_Label.Name = "savetodir_Label"
        Me.savetodir_Label.Size = New System.Drawing.Size(65, 18)
        Me.savetodir_Label.TabIndex = 13
        Me.savetodir_Label.Text = "Not Set"
        '
        'savedatatype_ComboBox
        '
        Me.savedatatype_ComboBox.FormattingEnabled = True
        Me.savedatatype_ComboBox.Location = New System.Drawing.Point(148, 150)
        Me.savedatatype_ComboBox.Name = "savedatatype_ComboBox"
        Me.savedatatype_ComboBox.Size = New System.Drawing.Size(161, 21)
        Me.savedatatype_ComboBox.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(9, 153)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(133, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Type of Data to Save:"
        '
        'interval_GroupBox
        '
        Me.interval_GroupBox.BackColor = System.Drawing.Color.LemonChiffon
        Me.interval_GroupBox.Controls.Add(Me.Label11)
        Me.interval_GroupBox.Controls.Add(Me.interval_PictureBox)
        Me.interval_GroupBox.Controls.Add(Me.intervaltime_ComboBox)
        Me.interval_GroupBox.Controls.Add(Me.Label12)
        Me.interval_GroupBox.Location = New System.Drawing.Point(14, 432)
        Me.interval_GroupBox.Name = "interval_GroupBox"
        Me.interval_GroupBox.Size = New System.Drawing.Size(259, 93)
        Me.interval_GroupBox.TabIndex = 10
        Me.interval_GroupBox.TabStop = False
        Me.interval_GroupBox.Text = "Interval Time File Saving"
        '
        'intervaltime_ComboBox
        '
        Me.intervaltime_ComboBox.FormattingEnabled = True
        Me.intervaltime_ComboBox.Location = New System.Drawing.Point(19, 58)
        Me.intervaltime_ComboBox.Name = "intervaltime_ComboBox"
        Me.intervaltime_ComboBox.Size = New System.Drawing.Size(196, 21)
        Me.intervaltime_ComboBox.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(19, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(180, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Interval Period to Record to Disk File"
        '
        'interval_PictureBox
        '
        Me.interval_PictureBox.BackColor = System.Drawing.Color.Red
        Me.interval_PictureBox.Location = New System.Drawing.Point(222, 58)
        Me.interval_PictureBox.Name = "interval_PictureBox"
        Me.interval_PictureBox.Size = New System.Drawing.Size(20, 20)
        Me.interval_PictureBox.TabIndex = 3
        Me.interval_PictureBox.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(19, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(158, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "(Click CANCEL to end grabbing)"
        '
        'fileops
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Thistle
        Me.ClientSize = New System.Drawing.Size(469, 590)
        Me.Controls.Add(Me.interval_GroupBox)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.savedatatype_ComboBox)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.savetodir_Label)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.basename_Label)
        Me.Controls.Add(Me.frame_GroupBox)
        Me.Controls.Add(Me.elapsedtime_GroupBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Canceldata_Button)
        Me.Controls.Add(Me.grabdata_Button)
        Me.Controls.Add(Me.setfile_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fileops"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data File Operations"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.elapsedtime_GroupBox.ResumeLayout(False)
        Me.elapsedtime_GroupBox.PerformLayout()
        Me.frame_GroupBox.ResumeLayout(False)
        Me.frame_GroupBox.PerformLayout()
        Me.interval_GroupBox.ResumeLayout(False)
        Me.interval_GroupBox.PerformLayout()
        CType(Me.interval_PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents setfile_Button As System.Windows.Forms.Button
    Friend WithEvents datatime_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grabdata_Button As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents countdown_label As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Canceldata_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents savebyframes_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents savebytime_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents elapsedtime_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents frame_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents framecount_Label As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frames2grab_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents basename_Label As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents savetodir_Label As System.Windows.Forms.Label
    Friend WithEvents savedatatype_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents savebyinterval_RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents interval_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents intervaltime_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents interval_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
