''' <summary>
''' Asks for the description that the .abd header carries, after fileops has chosen a base file name.
''' OK sets DataDescript and lets fileops grab; Cancel leaves the description empty and the grab as it was.
''' </summary>
Public Class datadescriptdialog
    Inherits System.Windows.Forms.Form

    Friend ReadOnly description_TextBox As New TextBox With {.Location = New Point(12, 35), .Size = New Size(356, 20)}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(236, 70), .Size = New Size(64, 29)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(306, 70), .Size = New Size(64, 29)}

    Public Sub New()
        Text = "Data Description"
        ClientSize = New Size(382, 110)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(New Label With {.Text = "Describe the data to grab:", .AutoSize = True, .Location = New Point(12, 12)})
        Controls.AddRange({description_TextBox, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DataDescript = description_TextBox.Text
        fileops.grabdata_Button.Enabled = True
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DataDescript = ""
        Close()
    End Sub
End Class
