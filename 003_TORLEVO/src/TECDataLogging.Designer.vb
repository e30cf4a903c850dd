<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TECDataLogging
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TECDataLogging))
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TECsavetodir_Label = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TECbasename_Label = New System.Windows.Forms.Label()
        Me.TECdatainterval_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TECCanceldata_Button = New System.Windows.Forms.Button()
        Me.TECgrabdata_Button = New System.Windows.Forms.Button()
        Me.TECsetfile_Button = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tecloggingstatus_Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 54)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 18)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Save To Dir:"
        '
        'TECsavetodir_Label
        '
        Me.TECsavetodir_Label.AutoSize = True
        Me.TECsavetodir_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TECsavetodir_Label.Location = New System.Drawing.Point(9, 72)
        Me.TECsavetodir_Label.Name = "TECsavetodir_Label"
        Me.TECsavetodir_Label.Size = New System.Drawing.Size(65, 18)
        Me.TECsavetodir_Label.TabIndex = 21
        Me.TECsavetodir_Label.Text = "Not Set"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(9, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(174, 18)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Base Save File Name:"
        '
        'TECbasename_Label
        '
        Me.TECbasename_Label.AutoSize = True
        Me.TECbasename_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TECbasename_Label.Location = New System.Drawing.Point(11, 118)
        Me.TECbasename_Label.Name = "TECbasename_Label"
        Me.TECbasename_Label.Size = New System.Drawing.Size(65, 18)
        Me.TECbasename_Label.TabIndex = 19
        Me.TECbasename_Label.Text = "Not Set"
        '
        'TECdatainterval_ComboBox
        '
        Me.TECdatainterval_ComboBox.FormattingEnabled = True
        Me.TECdatainterval_ComboBox.Location = New System.Drawing.Point(15, 165)
        Me.TECdatainterval_ComboBox.Name = "TECdatainterval_ComboBox"
        Me.TECdatainterval_ComboBox.Size = New System.Drawing.Size(196, 21)
        Me.TECdatainterval_ComboBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 149)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(169, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Data Point Sampling Interval"
        '
        'TECCanceldata_Button
        '
        Me.TECCanceldata_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TECCanceldata_Button.Location = New System.Drawing.Point(247, 235)
        Me.TECCanceldata_Button.Name = "TECCanceldata_Button"
        Me.TECCanceldata_Button.Size = New System.Drawing.Size(145, 36)
        Me.TECCanceldata_Button.TabIndex = 17
        Me.TECCanceldata_Button.Text = "CANCEL"
        Me.TECCanceldata_Button.UseVisualStyleBackColor = True
        '
        'TECgrabdata_Button
        '
        Me.TECgrabdata_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TECgrabdata_Button.Location = New System.Drawing.Point(79, 235)
        Me.TECgrabdata_Button.Name = "TECgrabdata_Button"
        Me.TECgrabdata_Button.Size = New System.Drawing.Size(145, 36)
        Me.TECgrabdata_Button.TabIndex = 16
        Me.TECgrabdata_Button.Text = "GRAB DATA"
        Me.TECgrabdata_Button.UseVisualStyleBackColor = True
        '
        'TECsetfile_Button
        '
        Me.TECsetfile_Button.Location = New System.Drawing.Point(12, 12)
        Me.TECsetfile_Button.Name = "TECsetfile_Button"
        Me.TECsetfile_Button.Size = New System.Drawing.Size(199, 28)
        Me.TECsetfile_Button.TabIndex = 15
        Me.TECsetfile_Button.Text = "Set Base File Name to Save To"
        Me.TECsetfile_Button.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 201)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 18)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "TEC Data Logging:"
        '
        'tecloggingstatus_Label
        '
        Me.tecloggingstatus_Label.AutoSize = True
        Me.tecloggingstatus_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tecloggingstatus_Label.Location = New System.Drawing.Point(159, 201)
        Me.tecloggingstatus_Label.Name = "tecloggingstatus_Label"
        Me.tecloggingstatus_Label.Size = New System.Drawing.Size(99, 18)
        Me.tecloggingstatus_Label.TabIndex = 24
        Me.tecloggingstatus_Label.Text = "Not Logging"
        '
        'TECDataLogging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Pink
        Me.ClientSize = New System.Drawing.Size(469, 287)
        Me.Controls.Add(Me.tecloggingstatus_Label)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TECdatainterval_ComboBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TECsavetodir_Label)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TECbasename_Label)
        Me.Controls.Add(Me.TECCanceldata_Button)
        Me.Controls.Add(Me.TECgrabdata_Button)
        Me.Controls.Add(Me.TECsetfile_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TECDataLogging"
        Me.Text = "TEC Data Logging"
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TECsavetodir_Label As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TECbasename_Label As System.Windows.Forms.Label
    Friend WithEvents TECdatainterval_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TECCanceldata_Button As System.Windows.Forms.Button
    Friend WithEvents TECgrabdata_Button As System.Windows.Forms.Button
    Friend WithEvents TECsetfile_Button As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tecloggingstatus_Label As System.Windows.Forms.Label
End Class
