<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RespUniformityForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RespUniformityForm))
        Me.plotrange_TrackBar = New System.Windows.Forms.TrackBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GCAvg_Label = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GCMax_Label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GCMin_Label = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GainSTD_Label = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Resp_MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.UpdateGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveData2CSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BinBig_RadioButton = New System.Windows.Forms.RadioButton()
        Me.BinSmall_RadioButton = New System.Windows.Forms.RadioButton()
        Me.responsegraph = New Gigasoft.ProEssentials.Pesgo()
        CType(Me.plotrange_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Resp_MenuStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'plotrange_TrackBar
        '
        Me.plotrange_TrackBar.Location = New System.Drawing.Point(20, 483)
        Me.plotrange_TrackBar.Name = "plotrange_TrackBar"
        Me.plotrange_TrackBar.Size = New System.Drawing.Size(181, 45)
        Me.plotrange_TrackBar.TabIndex = 64
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 465)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Change X Axis Range"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(563, 483)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Gain Coeff Mean ="
        '
        'GCAvg_Label
        '
        Me.GCAvg_Label.BackColor = System.Drawing.Color.White
        Me.GCAvg_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GCAvg_Label.Location = New System.Drawing.Point(662, 483)
        Me.GCAvg_Label.Name = "GCAvg_Label"
        Me.GCAvg_Label.Size = New System.Drawing.Size(70, 15)
        Me.GCAvg_Label.TabIndex = 67
        Me.GCAvg_Label.Text = "Label3"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(735, 483)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "V/V"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(520, 483)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "V/V"
        '
        'GCMax_Label
        '
        Me.GCMax_Label.BackColor = System.Drawing.Color.White
        Me.GCMax_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GCMax_Label.Location = New System.Drawing.Point(447, 483)
        Me.GCMax_Label.Name = "GCMax_Label"
        Me.GCMax_Label.Size = New System.Drawing.Size(70, 15)
        Me.GCMax_Label.TabIndex = 70
        Me.GCMax_Label.Text = "Label3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(352, 483)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "Gain Coeff Max ="
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(520, 501)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "V/V"
        '
        'GCMin_Label
        '
        Me.GCMin_Label.BackColor = System.Drawing.Color.White
        Me.GCMin_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GCMin_Label.Location = New System.Drawing.Point(447, 501)
        Me.GCMin_Label.Name = "GCMin_Label"
        Me.GCMin_Label.Size = New System.Drawing.Size(70, 15)
        Me.GCMin_Label.TabIndex = 73
        Me.GCMin_Label.Text = "Label3"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(355, 501)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(86, 13)
        Me.Label9.TabIndex = 72
        Me.Label9.Text = "Gain Coeff Min ="
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(735, 501)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 78
        Me.Label5.Text = "V/V"
        '
        'GainSTD_Label
        '
        Me.GainSTD_Label.BackColor = System.Drawing.Color.White
        Me.GainSTD_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GainSTD_Label.Location = New System.Drawing.Point(662, 501)
        Me.GainSTD_Label.Name = "GainSTD_Label"
        Me.GainSTD_Label.Size = New System.Drawing.Size(70, 15)
        Me.GainSTD_Label.TabIndex = 77
        Me.GainSTD_Label.Text = "Label3"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(568, 501)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(91, 13)
        Me.Label10.TabIndex = 76
        Me.Label10.Text = "Gain Coeff STD ="
        '
        'Resp_MenuStrip
        '
        Me.Resp_MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateGraphToolStripMenuItem, Me.PrintToolStripMenuItem, Me.SaveData2CSVToolStripMenuItem})
        Me.Resp_MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.Resp_MenuStrip.Name = "Resp_MenuStrip"
        Me.Resp_MenuStrip.Size = New System.Drawing.Size(774, 24)
        Me.Resp_MenuStrip.TabIndex = 79
        Me.Resp_MenuStrip.Text = "MenuStrip1"
        '
        'UpdateGraphToolStripMenuItem
        '
        Me.UpdateGraphToolStripMenuItem.Name = "UpdateGraphToolStripMenuItem"
        Me.UpdateGraphToolStripMenuItem.Size = New System.Drawing.Size(92, 20)
        Me.UpdateGraphToolStripMenuItem.Text = "Update Graph"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(157, 20)
        Me.PrintToolStripMenuItem.Text = "Save Screen to Bitmap File"
        '
        'SaveData2CSVToolStripMenuItem
        '
        Me.SaveData2CSVToolStripMenuItem.Name = "SaveData2CSVToolStripMenuItem"
        Me.SaveData2CSVToolStripMenuItem.Size = New System.Drawing.Size(129, 20)
        Me.SaveData2CSVToolStripMenuItem.Text = "Save Data to CSV File"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BinBig_RadioButton)
        Me.GroupBox1.Controls.Add(Me.BinSmall_RadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(238, 459)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(71, 72)
        Me.GroupBox1.TabIndex = 80
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Bin Size"
        '
        'BinBig_RadioButton
        '
        Me.BinBig_RadioButton.AutoSize = True
        Me.BinBig_RadioButton.Location = New System.Drawing.Point(6, 42)
        Me.BinBig_RadioButton.Name = "BinBig_RadioButton"
        Me.BinBig_RadioButton.Size = New System.Drawing.Size(46, 17)
        Me.BinBig_RadioButton.TabIndex = 1
        Me.BinBig_RadioButton.TabStop = True
        Me.BinBig_RadioButton.Text = "0.02"
        Me.BinBig_RadioButton.UseVisualStyleBackColor = True
        '
        'BinSmall_RadioButton
        '
        Me.BinSmall_RadioButton.AutoSize = True
        Me.BinSmall_RadioButton.Location = New System.Drawing.Point(6, 19)
        Me.BinSmall_RadioButton.Name = "BinSmall_RadioButton"
        Me.BinSmall_RadioButton.Size = New System.Drawing.Size(46, 17)
        Me.BinSmall_RadioButton.TabIndex = 0
        Me.BinSmall_RadioButton.TabStop = True
        Me.BinSmall_RadioButton.Text = "0.01"
        Me.BinSmall_RadioButton.UseVisualStyleBackColor = True
        '
        'responsegraph
        '
        Me.responsegraph.Location = New System.Drawing.Point(12, 27)
        Me.responsegraph.Name = "responsegraph"
        Me.responsegraph.Size = New System.Drawing.Size(750, 426)
        Me.responsegraph.TabIndex = 81
        Me.responsegraph.Text = "Pesgo1"
        '
        'RespUniformityForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 536)
        Me.Controls.Add(Me.responsegraph)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.GainSTD_Label)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GCMin_Label)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GCMax_Label)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GCAvg_Label)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.plotrange_TrackBar)
        Me.Controls.Add(Me.Resp_MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.Resp_MenuStrip
        Me.Name = "RespUniformityForm"
        Me.Text = "Response Uniformity"
        CType(Me.plotrange_TrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Resp_MenuStrip.ResumeLayout(False)
        Me.Resp_MenuStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents plotrange_TrackBar As TrackBar
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents GCAvg_Label As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents GCMax_Label As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents GCMin_Label As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents GainSTD_Label As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Resp_MenuStrip As MenuStrip
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveData2CSVToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpdateGraphToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents BinBig_RadioButton As RadioButton
    Friend WithEvents BinSmall_RadioButton As RadioButton
    Friend WithEvents responsegraph As Gigasoft.ProEssentials.Pesgo
End Class
