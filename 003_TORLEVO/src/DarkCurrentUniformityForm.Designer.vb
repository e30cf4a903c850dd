<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DarkCurrentUniformityForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DarkCurrentUniformityForm))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DarkAvg_Label = New System.Windows.Forms.Label()
        Me.DarkMax_Label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DarkMin_Label = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DarkSTD_Label = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Resp_MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.UpdateGraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveData2CSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Darkgraph = New Gigasoft.ProEssentials.Pesgo()
        Me.Resp_MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(274, 474)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(191, 13)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Dark Current Subtraction Coeff Mean ="
        '
        'DarkAvg_Label
        '
        Me.DarkAvg_Label.BackColor = System.Drawing.Color.White
        Me.DarkAvg_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DarkAvg_Label.Location = New System.Drawing.Point(471, 474)
        Me.DarkAvg_Label.Name = "DarkAvg_Label"
        Me.DarkAvg_Label.Size = New System.Drawing.Size(63, 15)
        Me.DarkAvg_Label.TabIndex = 67
        Me.DarkAvg_Label.Text = "Label3"
        '
        'DarkMax_Label
        '
        Me.DarkMax_Label.BackColor = System.Drawing.Color.White
        Me.DarkMax_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DarkMax_Label.Location = New System.Drawing.Point(202, 474)
        Me.DarkMax_Label.Name = "DarkMax_Label"
        Me.DarkMax_Label.Size = New System.Drawing.Size(50, 15)
        Me.DarkMax_Label.TabIndex = 70
        Me.DarkMax_Label.Text = "Label3"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 474)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(184, 13)
        Me.Label6.TabIndex = 69
        Me.Label6.Text = "Dark Current Subtraction Coeff Max ="
        '
        'DarkMin_Label
        '
        Me.DarkMin_Label.BackColor = System.Drawing.Color.White
        Me.DarkMin_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DarkMin_Label.Location = New System.Drawing.Point(202, 492)
        Me.DarkMin_Label.Name = "DarkMin_Label"
        Me.DarkMin_Label.Size = New System.Drawing.Size(50, 15)
        Me.DarkMin_Label.TabIndex = 73
        Me.DarkMin_Label.Text = "Label3"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 492)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(181, 13)
        Me.Label9.TabIndex = 72
        Me.Label9.Text = "Dark Current Subtraction Coeff Min ="
        '
        'DarkSTD_Label
        '
        Me.DarkSTD_Label.BackColor = System.Drawing.Color.White
        Me.DarkSTD_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DarkSTD_Label.Location = New System.Drawing.Point(471, 491)
        Me.DarkSTD_Label.Name = "DarkSTD_Label"
        Me.DarkSTD_Label.Size = New System.Drawing.Size(63, 15)
        Me.DarkSTD_Label.TabIndex = 77
        Me.DarkSTD_Label.Text = "Label3"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(279, 492)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(186, 13)
        Me.Label10.TabIndex = 76
        Me.Label10.Text = "Dark Current Subtraction Coeff STD ="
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
        'Darkgraph
        '
        Me.Darkgraph.Location = New System.Drawing.Point(12, 27)
        Me.Darkgraph.Name = "Darkgraph"
        Me.Darkgraph.Size = New System.Drawing.Size(750, 431)
        Me.Darkgraph.TabIndex = 80
        Me.Darkgraph.Text = "Pesgo1"
        '
        'DarkCurrentUniformityForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 522)
        Me.Controls.Add(Me.Darkgraph)
        Me.Controls.Add(Me.DarkSTD_Label)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.DarkMin_Label)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.DarkMax_Label)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.DarkAvg_Label)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Resp_MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.Resp_MenuStrip
        Me.Name = "DarkCurrentUniformityForm"
        Me.Text = "On-Plane Dark Current Subtraction Coefficients"
        Me.Resp_MenuStrip.ResumeLayout(False)
        Me.Resp_MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As Label
    Friend WithEvents DarkAvg_Label As Label
    Friend WithEvents DarkMax_Label As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents DarkMin_Label As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents DarkSTD_Label As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Resp_MenuStrip As MenuStrip
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveData2CSVToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UpdateGraphToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Darkgraph As Gigasoft.ProEssentials.Pesgo
End Class
