''' <summary>
''' The program's title, version and copyright, from the assembly's information.
''' </summary>
Public Class AboutBox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' AutoSize lets the label grow to fit the three lines the constructor puts in it.
    ''' </summary>
    Friend ReadOnly Info_Label As New Label With {.AutoSize = True, .Location = New Point(20, 20)}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(250, 100), .Size = New Size(64, 29)}

    Public Sub New()
        With My.Application.Info
            Text = "About " & .Title
            Info_Label.Text = .Title & vbCrLf & "Version " & .Version.ToString() & vbCrLf & .Copyright
        End With
        ClientSize = New Size(330, 140)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(Info_Label)
        Controls.Add(OK_Button)
        ' AcceptButton makes Enter press OK, which closes the box.
        AcceptButton = OK_Button
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Close()
    End Sub
End Class
