<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pushbroom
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

    Friend WithEvents PBPictureBox As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PBPictureBox = New System.Windows.Forms.PictureBox()
        CType(Me.PBPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PBPictureBox
        '
        Me.PBPictureBox.Location = New System.Drawing.Point(1, 1)
        Me.PBPictureBox.Name = "PBPictureBox"
        Me.PBPictureBox.Size = New System.Drawing.Size(256, 256)
        Me.PBPictureBox.TabIndex = 0
        Me.PBPictureBox.TabStop = False
        '
        'Pushbroom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(258, 257)
        Me.Controls.Add(Me.PBPictureBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Pushbroom"
        Me.Text = "Pushbroom Image"
        CType(Me.PBPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
