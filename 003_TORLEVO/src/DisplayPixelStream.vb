''' <summary>
''' The standalone pixel stream chart. Closing it only hides it and unchecks its menu item.
''' </summary>
Public Class DisplayPixelStream
    Inherits System.Windows.Forms.Form

    Friend WithEvents Graph_Pixel_Array As New Gigasoft.ProEssentials.Pesgo With {.Dock = DockStyle.Fill, .Name = "Graph_Pixel_Array"}

    Public Sub New()
        Text = "Pixel Stream"
        ClientSize = New Size(800, 500)
        Controls.Add(Graph_Pixel_Array)
    End Sub

    Private Sub DisplayPixelStream_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        Hide()
        My.Forms.TORLEVO.StandalonePixelStreamChartToolStripMenuItem.Checked = False
    End Sub
End Class
