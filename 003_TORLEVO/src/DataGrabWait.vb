''' <summary>
''' Shown while frames are grabbed straight to disk: the elapsed or remaining time, and for triggered
''' grabs a note that the total time follows the trigger period.
''' </summary>
Public Class DataGrabWait
    Inherits NoticeDialog

    Friend ReadOnly timemonitor_label As New Label With {.AutoSize = True, .Location = New Point(30, 60)}
    Friend ReadOnly triggeredtime_Label As New Label With {.AutoSize = True, .Location = New Point(30, 80)}

    Public Sub New()
        MyBase.New("Direct Data Grab to HD", "Grabbing data, please wait....")
        Controls.Add(timemonitor_label)
        Controls.Add(triggeredtime_Label)
        ClientSize = New Size(382, 110)
    End Sub
End Class
