''' <summary>
''' A small modeless notice: one line of text in a tool window, shown while the program works.
''' </summary>
Public Class NoticeDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The label is Protected so subclasses can reach it; DataGrabWait keeps it and adds its own
    ''' labels below it.
    ''' </summary>
    Protected ReadOnly NoticeLabel As New Label With {.AutoSize = True, .Location = New Point(30, 25),
        .Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point)}

    Public Sub New(title As String, notice As String)
        Text = title
        NoticeLabel.Text = notice
        Controls.Add(NoticeLabel)
        ' Subclasses with extra lines, such as DataGrabWait, set a taller ClientSize after this
        ' base constructor has run.
        ClientSize = New Size(382, 80)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterScreen
        ' With no control box the user cannot close the notice from its title bar, so the code
        ' that shows it has to close it.
        ControlBox = False
    End Sub
End Class

''' <summary>
''' These subclasses only fix the title and the message.
''' </summary>
Public Class calstartdialog
    Inherits NoticeDialog

    Public Sub New()
        MyBase.New("On Plane Offset Calibration", "Calibrating, please wait....")
    End Sub
End Class

Public Class calcanceldialog
    Inherits NoticeDialog

    Public Sub New()
        MyBase.New("Automatic Offset Correction", "Calibration Cancelled....")
    End Sub
End Class

Public Class DetImpCalcWait
    Inherits NoticeDialog

    Public Sub New()
        MyBase.New("Detector Impedance Estimation", "Estimating impedances, please wait....")
    End Sub
End Class
