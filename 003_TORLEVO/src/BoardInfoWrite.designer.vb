<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BoardInfoWrite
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Info_BoardSerial_TextBox = New System.Windows.Forms.TextBox()
        Me.Info_FirmwareVersion_TextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Info_BoardVersion_TextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Info_TECInstalled_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Info_WritePassword_TextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.WriteInfo_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Enter Board Serial #"
        '
        'Info_BoardSerial_TextBox
        '
        Me.Info_BoardSerial_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Info_BoardSerial_TextBox.Location = New System.Drawing.Point(36, 55)
        Me.Info_BoardSerial_TextBox.Name = "Info_BoardSerial_TextBox"
        Me.Info_BoardSerial_TextBox.Size = New System.Drawing.Size(148, 26)
        Me.Info_BoardSerial_TextBox.TabIndex = 1
        '
        'Info_FirmwareVersion_TextBox
        '
        Me.Info_FirmwareVersion_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Info_FirmwareVersion_TextBox.Location = New System.Drawing.Point(36, 121)
        Me.Info_FirmwareVersion_TextBox.Name = "Info_FirmwareVersion_TextBox"
        Me.Info_FirmwareVersion_TextBox.Size = New System.Drawing.Size(148, 26)
        Me.Info_FirmwareVersion_TextBox.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(32, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(175, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Enter Firmware Version"
        '
        'Info_BoardVersion_TextBox
        '
        Me.Info_BoardVersion_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Info_BoardVersion_TextBox.Location = New System.Drawing.Point(36, 193)
        Me.Info_BoardVersion_TextBox.Name = "Info_BoardVersion_TextBox"
        Me.Info_BoardVersion_TextBox.Size = New System.Drawing.Size(148, 26)
        Me.Info_BoardVersion_TextBox.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(32, 170)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(153, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Enter Board Version"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(32, 239)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(117, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "TEC Installed ?"
        '
        'Info_TECInstalled_ComboBox
        '
        Me.Info_TECInstalled_ComboBox.FormattingEnabled = True
        Me.Info_TECInstalled_ComboBox.Location = New System.Drawing.Point(36, 262)
        Me.Info_TECInstalled_ComboBox.Name = "Info_TECInstalled_ComboBox"
        Me.Info_TECInstalled_ComboBox.Size = New System.Drawing.Size(75, 21)
        Me.Info_TECInstalled_ComboBox.TabIndex = 7
        '
        'Info_WritePassword_TextBox
        '
        Me.Info_WritePassword_TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Info_WritePassword_TextBox.Location = New System.Drawing.Point(260, 55)
        Me.Info_WritePassword_TextBox.Name = "Info_WritePassword_TextBox"
        Me.Info_WritePassword_TextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Info_WritePassword_TextBox.Size = New System.Drawing.Size(230, 26)
        Me.Info_WritePassword_TextBox.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(256, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(245, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Enter Password to Write to Board"
        '
        'WriteInfo_Button
        '
        Me.WriteInfo_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WriteInfo_Button.Location = New System.Drawing.Point(260, 121)
        Me.WriteInfo_Button.Name = "WriteInfo_Button"
        Me.WriteInfo_Button.Size = New System.Drawing.Size(230, 42)
        Me.WriteInfo_Button.TabIndex = 10
        Me.WriteInfo_Button.Text = "Write Info to Board"
        Me.WriteInfo_Button.UseVisualStyleBackColor = True
        '
        'BoardInfoWrite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(527, 308)
        Me.Controls.Add(Me.WriteInfo_Button)
        Me.Controls.Add(Me.Info_WritePassword_TextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Info_TECInstalled_ComboBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Info_BoardVersion_TextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Info_FirmwareVersion_TextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Info_BoardSerial_TextBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "BoardInfoWrite"
        Me.Text = "Write Board Info to Board"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Info_BoardSerial_TextBox As Windows.Forms.TextBox
    Friend WithEvents Info_FirmwareVersion_TextBox As Windows.Forms.TextBox
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Info_BoardVersion_TextBox As Windows.Forms.TextBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents Info_TECInstalled_ComboBox As Windows.Forms.ComboBox
    Friend WithEvents Info_WritePassword_TextBox As Windows.Forms.TextBox
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents WriteInfo_Button As Windows.Forms.Button
End Class
