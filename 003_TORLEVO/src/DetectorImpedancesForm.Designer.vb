<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DetectorImpedancesForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DetectorImpedancesForm))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DetectorImpedancesAvg_Label = New System.Windows.Forms.Label()
        Me.DetectorImpedancesMax_Label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DetectorImpedancesMin_Label = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DetectorImpedancesSTD_Label = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Resp_MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.UpdateGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Save2CSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ChgWellUsed_Label = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.IntTimeUsed_Label = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DetBiasSweepEnd_Label = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.DetBiasSweepStart_Label = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.DetectorImpedancesgraph = New Gigasoft.ProEssentials.Pesgo()
        Me.Resp_MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(361, 475)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(143, 13)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Mean Detector Impedance ="
        '
        'DetectorImpedancesAvg_Label
        '
        Me.DetectorImpedancesAvg_Label.BackColor = System.Drawing.Color.White
        Me.DetectorImpedancesAvg_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetectorImpedancesAvg_Label.Location = New System.Drawing.Point(510, 475)
        Me.DetectorImpedancesAvg_Label.Name = "DetectorImpedancesAvg_Label"
        Me.DetectorImpedancesAvg_Label.Size = New System.Drawing.Size(50, 15)
        Me.DetectorImpedancesAvg_Label.TabIndex = 67
        Me.DetectorImpedancesAvg_Label.Text = "Label3"
        '
        'DetectorImpedancesMax_Label
        '
        Me.DetectorImpedancesMax_Label.BackColor = System.Drawing.Color.White
        Me.DetectorImpedancesMax_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetectorImpedancesMax_Label.Location = New System.Drawing.Point(164, 474)
        Me.DetectorImpedancesMax_Label.Name = "DetectorImpedancesMax_Label"
        Me.DetectorImpedancesMax_Label.Size = New System.Drawing.Size(50, 15)
        Me.DetectorImpedancesMax_Label.TabIndex = 70
        Me.DetectorImpedancesMax_Label.Text = "Label3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 474)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(136, 13)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "Max Detector Impedance ="
        '
        'DetectorImpedancesMin_Label
        '
        Me.DetectorImpedancesMin_Label.BackColor = System.Drawing.Color.White
        Me.DetectorImpedancesMin_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetectorImpedancesMin_Label.Location = New System.Drawing.Point(164, 492)
        Me.DetectorImpedancesMin_Label.Name = "DetectorImpedancesMin_Label"
        Me.DetectorImpedancesMin_Label.Size = New System.Drawing.Size(50, 15)
        Me.DetectorImpedancesMin_Label.TabIndex = 73
        Me.DetectorImpedancesMin_Label.Text = "Label3"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(25, 492)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(133, 13)
        Me.Label9.TabIndex = 72
        Me.Label9.Text = "Min Detector Impedance ="
        '
        'DetectorImpedancesSTD_Label
        '
        Me.DetectorImpedancesSTD_Label.BackColor = System.Drawing.Color.White
        Me.DetectorImpedancesSTD_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetectorImpedancesSTD_Label.Location = New System.Drawing.Point(510, 493)
        Me.DetectorImpedancesSTD_Label.Name = "DetectorImpedancesSTD_Label"
        Me.DetectorImpedancesSTD_Label.Size = New System.Drawing.Size(50, 15)
        Me.DetectorImpedancesSTD_Label.TabIndex = 77
        Me.DetectorImpedancesSTD_Label.Text = "Label3"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(366, 493)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(138, 13)
        Me.Label10.TabIndex = 76
        Me.Label10.Text = "Detector Impedance STD ="
        '
        'Resp_MenuStrip
        '
        Me.Resp_MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpdateGraphToolStripMenuItem, Me.PrintToolStripMenuItem, Me.Save2CSVToolStripMenuItem})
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
        'Save2CSVToolStripMenuItem
        '
        Me.Save2CSVToolStripMenuItem.Name = "Save2CSVToolStripMenuItem"
        Me.Save2CSVToolStripMenuItem.Size = New System.Drawing.Size(129, 20)
        Me.Save2CSVToolStripMenuItem.Text = "Save Data to CSV File"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(220, 474)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "MegaOhms"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(220, 492)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "MegaOhms"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(566, 475)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 82
        Me.Label4.Text = "MegaOhms"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(566, 493)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 83
        Me.Label5.Text = "MegaOhms"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(220, 536)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(19, 13)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "pF"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(220, 518)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 13)
        Me.Label8.TabIndex = 88
        Me.Label8.Text = "us"
        '
        'ChgWellUsed_Label
        '
        Me.ChgWellUsed_Label.BackColor = System.Drawing.Color.White
        Me.ChgWellUsed_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ChgWellUsed_Label.Location = New System.Drawing.Point(164, 536)
        Me.ChgWellUsed_Label.Name = "ChgWellUsed_Label"
        Me.ChgWellUsed_Label.Size = New System.Drawing.Size(50, 15)
        Me.ChgWellUsed_Label.TabIndex = 87
        Me.ChgWellUsed_Label.Text = "Label3"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(76, 536)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 86
        Me.Label12.Text = "Chg Well Size ="
        '
        'IntTimeUsed_Label
        '
        Me.IntTimeUsed_Label.BackColor = System.Drawing.Color.White
        Me.IntTimeUsed_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IntTimeUsed_Label.Location = New System.Drawing.Point(164, 518)
        Me.IntTimeUsed_Label.Name = "IntTimeUsed_Label"
        Me.IntTimeUsed_Label.Size = New System.Drawing.Size(50, 15)
        Me.IntTimeUsed_Label.TabIndex = 85
        Me.IntTimeUsed_Label.Text = "Label3"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(66, 518)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(92, 13)
        Me.Label14.TabIndex = 84
        Me.Label14.Text = "Integration Time ="
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(566, 536)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 13)
        Me.Label15.TabIndex = 95
        Me.Label15.Text = "Volts"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(566, 518)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 13)
        Me.Label16.TabIndex = 94
        Me.Label16.Text = "Volts"
        '
        'DetBiasSweepEnd_Label
        '
        Me.DetBiasSweepEnd_Label.BackColor = System.Drawing.Color.White
        Me.DetBiasSweepEnd_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetBiasSweepEnd_Label.Location = New System.Drawing.Point(510, 536)
        Me.DetBiasSweepEnd_Label.Name = "DetBiasSweepEnd_Label"
        Me.DetBiasSweepEnd_Label.Size = New System.Drawing.Size(50, 15)
        Me.DetBiasSweepEnd_Label.TabIndex = 93
        Me.DetBiasSweepEnd_Label.Text = "Label3"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(366, 536)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(138, 13)
        Me.Label18.TabIndex = 92
        Me.Label18.Text = "Detector Bias Sweep End ="
        '
        'DetBiasSweepStart_Label
        '
        Me.DetBiasSweepStart_Label.BackColor = System.Drawing.Color.White
        Me.DetBiasSweepStart_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetBiasSweepStart_Label.Location = New System.Drawing.Point(510, 518)
        Me.DetBiasSweepStart_Label.Name = "DetBiasSweepStart_Label"
        Me.DetBiasSweepStart_Label.Size = New System.Drawing.Size(50, 15)
        Me.DetBiasSweepStart_Label.TabIndex = 91
        Me.DetBiasSweepStart_Label.Text = "Label3"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(363, 518)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(141, 13)
        Me.Label20.TabIndex = 90
        Me.Label20.Text = "Detector Bias Sweep Start ="
        '
        'DetectorImpedancesgraph
        '
        Me.DetectorImpedancesgraph.Location = New System.Drawing.Point(12, 27)
        Me.DetectorImpedancesgraph.Name = "DetectorImpedancesgraph"
        Me.DetectorImpedancesgraph.Size = New System.Drawing.Size(750, 436)
        Me.DetectorImpedancesgraph.TabIndex = 96
        Me.DetectorImpedancesgraph.Text = "Pesgo1"
        '
        'DetectorImpedancesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 561)
        Me.Controls.Add(Me.DetectorImpedancesgraph)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.DetBiasSweepEnd_Label)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.DetBiasSweepStart_Label)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ChgWellUsed_Label)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.IntTimeUsed_Label)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DetectorImpedancesSTD_Label)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.DetectorImpedancesMin_Label)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.DetectorImpedancesMax_Label)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.DetectorImpedancesAvg_Label)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Resp_MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.Resp_MenuStrip
        Me.Name = "DetectorImpedancesForm"
        Me.Text = "Detector Impedances"
        Me.Resp_MenuStrip.ResumeLayout(False)
        Me.Resp_MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents DetectorImpedancesAvg_Label As Label
    Friend WithEvents DetectorImpedancesMax_Label As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DetectorImpedancesMin_Label As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents DetectorImpedancesSTD_Label As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Resp_MenuStrip As MenuStrip
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Save2CSVToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpdateGraphToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents ChgWellUsed_Label As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents IntTimeUsed_Label As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents DetBiasSweepEnd_Label As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents DetBiasSweepStart_Label As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents DetectorImpedancesgraph As Gigasoft.ProEssentials.Pesgo
End Class
