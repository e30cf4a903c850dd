''' <summary>
''' When this window closes, the main form's embedded pushbroom menu item is checked, the standalone
''' one unchecked, and then EmbededPushbroomSet is called.
''' </summary>
Public Class Pushbroom
    Private Sub Pushbroom_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Forms.TORLEVO.EmbeddedPushbroomImageToolStripMenuItem.Checked = True
        My.Forms.TORLEVO.StandalonePushbroomeImageToolStripMenuItem.Checked = False
        My.Forms.TORLEVO.EmbededPushbroomSet()
    End Sub


End Class
