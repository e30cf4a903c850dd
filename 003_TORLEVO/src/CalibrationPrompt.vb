''' <summary>
''' The layout of AutoCalRefPrompt for the calibration prompts: OK closes the prompt and runs the
''' calibration step, Cancel closes it and changes nothing.
''' </summary>
Public Class CalibrationPrompt

    ''' <summary>
    ''' InitializeComponent has to run before Label1 is set, since it builds the controls that the
    ''' designer laid out.
    ''' </summary>
    Public Sub New(title As String, prompt As String)
        InitializeComponent()
        Text = title
        Label1.Text = prompt
    End Sub

    ''' <summary>The calibration step that OK runs.</summary>
    Protected Overridable Sub Proceed()
    End Sub

    ''' <summary>What Cancel does beyond closing.</summary>
    Protected Overridable Sub Cancelled()
    End Sub

    ''' <summary>
    ''' The prompt closes first and DoEvents lets the screen repaint, so the calibration that
    ''' Proceed starts does not run with the prompt still drawn.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.Close()
        Application.DoEvents()
        Proceed()
    End Sub

    ''' <summary>
    ''' The subclass hook runs before the close; subclasses that do not override Cancelled just
    ''' close.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Cancelled()
        Me.Close()
    End Sub
End Class

''' <summary>
''' Each subclass supplies only the title, the prompt text and the method that OK calls on the
''' default TORLEVO instance.
''' </summary>
Public Class ROICOffsetCalNOSkim
    Inherits CalibrationPrompt

    Public Sub New()
        MyBase.New("On Plane Offset Calibration without Global Skim", "Block the array with a uniform" & vbCrLf & "dark (cold) reference....")
    End Sub

    Protected Overrides Sub Proceed()
        My.Forms.TORLEVO.CalibrateWithOutSkim()
    End Sub

    ''' <summary>Ends the wait that the impedance estimate keeps on OnPlaneOffsetDone.</summary>
    Protected Overrides Sub Cancelled()
        ' Only the two on-plane offset prompts set this flag on Cancel; the post-offset and gain
        ' prompts leave it unchanged.
        OnPlaneOffsetDone = 1
    End Sub
End Class

Public Class ROICOffsetCalWITHSkim
    Inherits CalibrationPrompt

    Public Sub New()
        MyBase.New("On Plane Offset Calibration with Global Skim", "Block the array with a uniform" & vbCrLf & "dark (cold) reference....")
    End Sub

    Protected Overrides Sub Proceed()
        My.Forms.TORLEVO.CalibrateWithSkim()
    End Sub

    Protected Overrides Sub Cancelled()
        OnPlaneOffsetDone = 1
    End Sub
End Class

Public Class PostOffsetCal
    Inherits CalibrationPrompt

    Public Sub New()
        MyBase.New("Per Pixel Post Offset Correction", "Point array at uniform target" & vbCrLf & "near the background flux level....")
    End Sub

    Protected Overrides Sub Proceed()
        My.Forms.TORLEVO.PerformDaPostOffsetCorrection()
    End Sub
End Class

''' <summary>
''' The gain and offset calibration takes its two references in two separate prompts: OK on this
''' cold one runs Step1, OK on the hot one runs Step2.
''' </summary>
Public Class PostGL_ColdCal
    Inherits CalibrationPrompt

    Public Sub New()
        MyBase.New("Per Pixel Gain and Offset Calibration: Cold Reference", "Point array at uniform COLD" & vbCrLf & "reference target....")
    End Sub

    Protected Overrides Sub Proceed()
        My.Forms.TORLEVO.GainLevelCorrection_Step1()
    End Sub
End Class

Public Class PostGL_HotCal
    Inherits CalibrationPrompt

    Public Sub New()
        MyBase.New("Per Pixel Gain and Offset Calibration: Hot Reference", "Point array at uniform HOT" & vbCrLf & "reference target....")
    End Sub

    Protected Overrides Sub Proceed()
        My.Forms.TORLEVO.GainLevelCorrection_Step2()
    End Sub
End Class
