''' <summary>
''' Asks whether to go ahead with an auto-calibration correction and reports the answer through two
''' shared flags. Load clears both flags. Every way out sets the wait flag to 1, and sets the
''' canceled flag to 1 unless OK was pressed first.
''' </summary>
Public Class AutoCalRefPrompt
    Private ProceedwithCorrection As Integer

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' This must be set before Close, because Close raises FormClosed, which would otherwise
        ' mark the correction as canceled.
        ProceedwithCorrection = 2 'Ready to proceed with correction
        autocorrect_waitforpromptfinish = 1
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        If ProceedwithCorrection = 2 Then
        Else
            autocorrect_calcanceled = 1
            calcanceldialog.Show()
            ' Lets the cancel notice paint before the 750 ms sleep blocks the UI thread.
            Application.DoEvents()
            Call TORLEVO.SafeNativeMethods.Sleep(750)
            calcanceldialog.Hide()
        End If
        autocorrect_waitforpromptfinish = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any close releases the waiting caller; closing by the title bar counts
    ''' as a cancel.
    ''' </summary>
    Private Sub AutoCalRefPrompt_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If ProceedwithCorrection <> 2 Then
            autocorrect_calcanceled = 1
        End If
        autocorrect_waitforpromptfinish = 1
    End Sub


    Private Sub AutoCalRefPrompt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ProceedwithCorrection = 0 'Wait for answer
        autocorrect_calcanceled = 0
        autocorrect_waitforpromptfinish = 0
    End Sub
End Class
