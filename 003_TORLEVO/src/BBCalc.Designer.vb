Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BBCalc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BBCalc))
        Me.srFOV_TextBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.bpflux_Label = New System.Windows.Forms.Label()
        Me.bbcoutput_ComboBox = New System.Windows.Forms.ComboBox()
        Me.transmission_box = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.bbc_recalc = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lambdaend_box = New System.Windows.Forms.TextBox()
        Me.lambdastart_box = New System.Windows.Forms.TextBox()
        Me.bbcTemp_box = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.bbcgraph = New Gigasoft.ProEssentials.Pesgo()
        Me.SuspendLayout()
        '
        'srFOV_TextBox
        '
        Me.srFOV_TextBox.Location = New System.Drawing.Point(223, 63)
        Me.srFOV_TextBox.Name = "srFOV_TextBox"
        Me.srFOV_TextBox.Size = New System.Drawing.Size(64, 20)
        Me.srFOV_TextBox.TabIndex = 76
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(220, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(138, 13)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "Steradian Field of View"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(470, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(178, 13)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "Bandpass Flux (Emissivity = 1)"
        '
        'bpflux_Label
        '
        Me.bpflux_Label.AutoSize = True
        Me.bpflux_Label.BackColor = System.Drawing.SystemColors.Window
        Me.bpflux_Label.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.bpflux_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bpflux_Label.Location = New System.Drawing.Point(471, 47)
        Me.bpflux_Label.Name = "bpflux_Label"
        Me.bpflux_Label.Size = New System.Drawing.Size(112, 19)
        Me.bpflux_Label.TabIndex = 73
        Me.bpflux_Label.Text = "Not Computed"
        '
        'bbcoutput_ComboBox
        '
        Me.bbcoutput_ComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bbcoutput_ComboBox.FormattingEnabled = True
        Me.bbcoutput_ComboBox.Location = New System.Drawing.Point(471, 23)
        Me.bbcoutput_ComboBox.Name = "bbcoutput_ComboBox"
        Me.bbcoutput_ComboBox.Size = New System.Drawing.Size(177, 21)
        Me.bbcoutput_ComboBox.TabIndex = 72
        '
        'transmission_box
        '
        Me.transmission_box.Location = New System.Drawing.Point(223, 23)
        Me.transmission_box.Name = "transmission_box"
        Me.transmission_box.Size = New System.Drawing.Size(64, 20)
        Me.transmission_box.TabIndex = 71
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(220, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 13)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Source to Detector Transmission Factor"
        '
        'bbc_recalc
        '
        Me.bbc_recalc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bbc_recalc.Location = New System.Drawing.Point(116, 59)
        Me.bbc_recalc.Name = "bbc_recalc"
        Me.bbc_recalc.Size = New System.Drawing.Size(80, 24)
        Me.bbc_recalc.TabIndex = 69
        Me.bbc_recalc.Text = "Recompute"
        Me.bbc_recalc.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "End Bandpass"
        '
        'lambdaend_box
        '
        Me.lambdaend_box.Location = New System.Drawing.Point(12, 63)
        Me.lambdaend_box.Name = "lambdaend_box"
        Me.lambdaend_box.Size = New System.Drawing.Size(64, 20)
        Me.lambdaend_box.TabIndex = 67
        '
        'lambdastart_box
        '
        Me.lambdastart_box.Location = New System.Drawing.Point(12, 23)
        Me.lambdastart_box.Name = "lambdastart_box"
        Me.lambdastart_box.Size = New System.Drawing.Size(64, 20)
        Me.lambdastart_box.TabIndex = 65
        '
        'bbcTemp_box
        '
        Me.bbcTemp_box.Location = New System.Drawing.Point(116, 23)
        Me.bbcTemp_box.Name = "bbcTemp_box"
        Me.bbcTemp_box.Size = New System.Drawing.Size(64, 20)
        Me.bbcTemp_box.TabIndex = 63
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(9, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 66
        Me.Label7.Text = "Start Bandpass"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(111, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 13)
        Me.Label8.TabIndex = 64
        Me.Label8.Text = "Temperature"
        '
        'bbcgraph
        '
        Me.bbcgraph.Location = New System.Drawing.Point(12, 89)
        Me.bbcgraph.Name = "bbcgraph"
        Me.bbcgraph.Size = New System.Drawing.Size(757, 460)
        Me.bbcgraph.TabIndex = 77
        Me.bbcgraph.Text = "Pesgo1"
        '
        'BBCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(781, 561)
        Me.Controls.Add(Me.bbcgraph)
        Me.Controls.Add(Me.srFOV_TextBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.bpflux_Label)
        Me.Controls.Add(Me.bbcoutput_ComboBox)
        Me.Controls.Add(Me.transmission_box)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.bbc_recalc)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lambdaend_box)
        Me.Controls.Add(Me.lambdastart_box)
        Me.Controls.Add(Me.bbcTemp_box)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BBCalc"
        Me.Text = "Blackbody Calculator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents srFOV_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bpflux_Label As System.Windows.Forms.Label
    Friend WithEvents bbcoutput_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents transmission_box As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bbc_recalc As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lambdaend_box As System.Windows.Forms.TextBox
    Friend WithEvents lambdastart_box As System.Windows.Forms.TextBox
    Friend WithEvents bbcTemp_box As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label

    Friend WithEvents bbcgraph As Pesgo
End Class
