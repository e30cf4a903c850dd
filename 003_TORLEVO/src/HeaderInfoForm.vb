''' <summary>
''' Lists the header of an .abd data file.
''' </summary>
Public Class HeaderInfoForm
    Inherits System.Windows.Forms.Form

    Friend ReadOnly headerinfo_TextBox As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Data File Header Information"
        ClientSize = New Size(520, 600)
        Controls.Add(headerinfo_TextBox)
    End Sub
End Class
