Imports System.IO
Imports My_ = TORLEVO.My.MyProject

''' <summary>Calibration and automatic offset correction; each checks the coefficients and the corrected frame.</summary>
<Collection("Program")>
Public Class CalibrationTests
    ''' <summary>
    ''' The one program that every test class in the "Program" collection shares. xUnit builds this
    ''' class anew for each test, so the constructor below runs before every test.
    ''' </summary>
    Private ReadOnly p As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        p = fixture
        ' Zeroes the board's DAC coefficients and skim value through a second connection, so each
        ' test starts uncalibrated. The two results are added only so that the lambda returns a
        ' value, which ReadBoard's Func needs.
        p.ReadBoard(Function(b) b.ZeroDACCoeff(0) + b.SetGlobalSkimVal(0, 0))
        ' Integration time 100, cleared uniformity coefficients, global gain and offset at their
        ' defaults, and level correction off. This undoes whatever an earlier test left in the
        ' shared form.
        p.Run(Sub()
                  p.Scroll(p.Form.inttime_TrackBar, 100)
                  p.Click(p.Form.clearuniformity_Button)
                  p.Click(p.Form.global2default_Button)
                  p.Form.offsetcorrlevel_CheckBox.Checked = False
              End Sub)
    End Sub

    ''' <summary>
    ''' Measures flatness in raw board counts: the tests expect more than 2000 before on-plane
    ''' calibration and less than 100 after it.
    ''' </summary>
    Private Function BoardSpread() As Integer
        Dim frame = p.BoardFrame()
        Return frame.Max() - frame.Min()
    End Function

    ''' <summary>Grabs one frame and returns the plotted volts.</summary>
    Private Function Plotted() As Single()
        ' The grab happens on the UI thread, and the 256 points of series 0 are read back before
        ' control returns.
        Return p.Run(Function()
                         p.Click(p.Form.grab_Button)
                         Return Enumerable.Range(0, 256).Select(Function(i) p.Form.GraphArray.PeData.Y(0, i)).ToArray()
                     End Function)
    End Function

    <Fact>
    Public Sub OnPlaneOffsetCalibrationFlattensTheBoardFrame()
        ' The frame must start clearly uneven, or the later check for flattening would prove
        ' nothing.
        Assert.True(BoardSpread() > 2000)
        p.Run(Sub()
                  p.Click(p.Form.calibratewithoutskim_Button)
                  ' Cancelling the dialog must not calibrate, so every coefficient is still zero
                  ' at the next assert.
                  p.Click(My_.Forms.ROICOffsetCalNOSkim.Cancel_Button)
              End Sub)
        Assert.All(p.BoardCoefficients(), Sub(c) Assert.Equal(0, CInt(c)))
        p.Run(Sub()
                  p.Click(p.Form.calibratewithoutskim_Button)
                  p.Click(My_.Forms.ROICOffsetCalNOSkim.OK_Button)
                  ' The calibration time is shown with a " ms" suffix once the OK path has run.
                  Assert.EndsWith(" ms", p.Form.caltime_TextBox.Text)
                  Assert.Equal("On Plane Offset Corrected", p.Form.pixeldatatype_Label.Text)
              End Sub)
        Assert.True(BoardSpread() < 100)
        ' A coefficient above 50 shows that real DAC values were written, not only that the frame
        ' looks flat.
        Assert.True(p.BoardCoefficients().Max() > 50)
        p.Run(Sub()
                  p.Click(p.Form.calibratewithskim_Button)
                  p.Click(My_.Forms.ROICOffsetCalWITHSkim.OK_Button)
              End Sub)
        ' The with-skim calibration is expected to leave setting 16 of the 22 read back above zero
        ' while the frame stays flat.
        Assert.True(p.BoardSettings()(16) > 0)
        Assert.True(BoardSpread() < 100)
        p.Run(Sub()
                  ' The clear button asks for confirmation. A queued "No" leaves the coefficients
                  ' in place, and the "Yes" that follows zeroes them.
                  p.Answerer.Answers.Enqueue("No")
                  p.Click(p.Form.clearROICCoeff_Button)
              End Sub)
        Assert.True(p.BoardCoefficients().Max() > 50)
        p.Run(Sub()
                  p.Answerer.Answers.Enqueue("Yes")
                  p.Click(p.Form.clearROICCoeff_Button)
              End Sub)
        Assert.All(p.BoardCoefficients(), Sub(c) Assert.Equal(0, CInt(c)))
    End Sub

    <Fact>
    Public Sub PostOffsetCorrectionFlattensTheTraceAtTheMeanOrAtZero()
        Dim raw = Plotted()
        ' The raw trace must vary by more than 0.1 V, so that flattening it means something.
        Assert.True(raw.Max() - raw.Min() > 0.1)
        p.Run(Sub()
                  p.Click(p.Form.postprocess_offsetonly_Button)
                  p.Click(My_.Forms.PostOffsetCal.OK_Button)
              End Sub)
        ' Each coefficient takes the pixel's mean over the averaged frames to the array mean.
        Dim mean = p.ReadBoard(Function(b)
                                   ' Averages 60 board frames: each read adds data/60 per pixel.
                                   ' With constant counts of 1200, for example, sum(i) ends at
                                   ' 1200.
                                   Dim sum(255) As Double, data(255) As Integer
                                   For n = 1 To 60
                                       b.GetData(0, data)
                                       For i = 0 To 255 : sum(i) += data(i) / 60 : Next
                                   Next
                                   Return sum
                               End Function)
        ' For example, a pixel mean of 1200 with an array mean of 1000 needs a coefficient near
        ' -200. The check allows ±2.5 counts.
        p.Run(Sub() Assert.All(Enumerable.Range(0, 256), Sub(i) Assert.InRange(OffsetCoeff(0, i) + mean(i) - arraymean_cold(0), -2.5, 2.5)))
        Dim flat = Plotted()
        Assert.True(flat.Max() - flat.Min() < 0.005)
        ' Moving every pixel to the array mean keeps the trace's mean, so the flat and raw
        ' averages match within 0.005 V.
        Assert.Equal(raw.Average(), flat.Average(), 0.005)
        ' With level correction on, the flattened trace is shifted to zero instead of the mean.
        p.Run(Sub() p.Form.offsetcorrlevel_CheckBox.Checked = True)
        Assert.All(Plotted(), Sub(v) Assert.InRange(v, -0.005, 0.005))
    End Sub

    <Fact>
    Public Sub TwoPointCalibrationSetsGainsAndFlattensTheHotFrame()
        p.Run(Sub()
                  ' Cold reference first; the hot dialog must then be showing. Integration rises
                  ' to 3000 so the hot frame differs from the cold one before it is taken.
                  p.Click(p.Form.postprocess_gainandoffset_Button)
                  p.Click(My_.Forms.PostGL_ColdCal.OK_Button)
                  Assert.True(My_.Forms.PostGL_HotCal.Visible)
                  p.Scroll(p.Form.inttime_TrackBar, 3000)
                  p.Click(My_.Forms.PostGL_HotCal.OK_Button)
                  Assert.Equal("Post Process Gain and Offset Corrected", p.Form.pixeldatatype_Label.Text)
              End Sub)
        Dim gains = p.Run(Function() Enumerable.Range(0, 256).Select(Function(i) GainCoeff(0, i)).ToArray())
        ' The gains must differ per pixel by more than 0.02, or a gain correction would not be
        ' needed to flatten the hot frame.
        Assert.True(gains.Max() - gains.Min() > 0.02)
        Dim hot = Plotted()
        Assert.True(hot.Max() - hot.Min() < 0.01)
    End Sub

    <Fact>
    Public Sub ClearingCoefficientsAndGlobalGainAndOffsetActOnThePlot()
        p.Run(Sub()
                  p.Click(p.Form.postprocess_offsetonly_Button)
                  p.Click(My_.Forms.PostOffsetCal.OK_Button)
                  ' Clearing uniformity resets every gain to 1 and every offset to 0, undoing the
                  ' offset calibration just made.
                  p.Click(p.Form.clearuniformity_Button)
                  Assert.All(Enumerable.Range(0, 256), Sub(i) Assert.Equal(1.0F, GainCoeff(0, i)))
                  Assert.All(Enumerable.Range(0, 256), Sub(i) Assert.Equal(0.0F, OffsetCoeff(0, i)))
              End Sub)
        Dim plain = Plotted()
        p.Run(Sub()
                  p.Scroll(p.Form.globalgain_TrackBar, 2000)
                  p.Scroll(p.Form.globaloffset_TrackBar, 500)
              End Sub)
        Dim scaled = Plotted()
        ' The test expects gain bar 2000 to double the value and offset bar 500 to add 0.5 V: for
        ' example, 1.2 V plots as 2.9 V.
        Assert.Equal(plain(10) * 2 + 0.5, scaled(10), 0.005)
        p.Run(Sub()
                  ' The reset buttons must bring pixel 10 back to its unscaled value.
                  p.Click(p.Form.setgain2one_Button)
                  p.Click(p.Form.setoffset2zero_Button)
              End Sub)
        Assert.Equal(plain(10), Plotted()(10), 0.005)
    End Sub

    <Fact>
    Public Sub CoefficientsSavedToCffComeBackAfterAClear()
        Dim file = Path.Combine(p.Folder, "coeff.cff")
        Dim saved = p.Run(Function()
                              p.Click(p.Form.postprocess_gainandoffset_Button)
                              p.Click(My_.Forms.PostGL_ColdCal.OK_Button)
                              p.Scroll(p.Form.inttime_TrackBar, 2500)
                              p.Click(My_.Forms.PostGL_HotCal.OK_Button)
                              ' The same path is queued for the save dialog here and for the open
                              ' dialog after the clear. The restored offset and gain pairs must
                              ' match those saved, element by element.
                              p.Answerer.Files.Enqueue(file)
                              p.Click(p.Form.savecoeffdata_Button)
                              Return Enumerable.Range(0, 256).Select(Function(i) {OffsetCoeff(0, i), GainCoeff(0, i)}).ToArray()
                          End Function)
        p.Run(Sub()
                  p.Click(p.Form.clearuniformity_Button)
                  p.Answerer.Files.Enqueue(file)
                  p.Click(p.Form.restorecoeffdata_Button)
                  Assert.Equal(saved, Enumerable.Range(0, 256).Select(Function(i) {OffsetCoeff(0, i), GainCoeff(0, i)}).ToArray())
              End Sub)
    End Sub

    <Fact>
    Public Sub AutomaticOffsetCorrectionKeepsItsSetupAfterTheDialogClosesAndSkipsOnlyTheCancelledRun()
        p.Run(Sub()
                  p.Form.pixeldatatype_Label.Text = "Raw"
                  p.Click(p.Form.autocorrect_Button)
                  Dim setup = My_.Forms.AutoCorrection
                  ' The shutter lag is set while the output-trigger box is checked, then the box
                  ' is cleared. The asserts after Close expect 300 and 30 to be kept.
                  setup.outputtriggercontrol_CheckBox.Checked = True
                  setup.shutterlag_ComboBox.SelectedIndex = 300
                  setup.outputtriggercontrol_CheckBox.Checked = False
                  setup.coldrefprompt_CheckBox.Checked = True
                  setup.auto_onplaneOnly_RadioButton.Checked = True
                  setup.auto_sec_ComboBox.SelectedIndex = 30
                  setup.Close()
                  Assert.Equal(300, autocorrect_shutterlagtime)
                  Assert.Equal(30, autocorrect_seconds)
                  ' Closing the setup must also carry the chosen period into the timer's interval.
                  Assert.Equal(autocorrect_Interval, p.Form.Autocorrect_Timer.Interval)
                  p.Click(p.Form.autoOffset_Button)
                  Assert.Equal("Auto Offset Correct ON", p.Form.autoOffset_Button.Text)
              End Sub)
        ' Streaming is a loop that runs until stopped, so it is posted rather than run. Later
        ' steps then run inside its DoEvents, and the returned event is set when the loop exits.
        Dim returned = p.Post(Sub() p.Form.dataStart_Button.PerformClick())
        Try
            p.WaitUntil(Function() GetDataLoopActiveFlag = 1)
            ' Ticking the timer starts a correction at once. With the cold-reference prompt on, it
            ' waits on the prompt.
            p.Run(Sub() p.Tick(p.Form.Autocorrect_Timer))
            p.WaitUntil(Function() My_.Forms.AutoCalRefPrompt.Visible)
            p.Run(Sub() p.Click(My_.Forms.AutoCalRefPrompt.Cancel_Button))
            p.WaitUntil(Function() autocorrect_waitforpromptfinish = 1)
            ' A cancelled prompt marks the run as cancelled and writes no coefficients.
            Assert.Equal(1, autocorrect_calcanceled)
            Assert.All(p.BoardCoefficients(), Sub(c) Assert.Equal(0, CInt(c)))
            ' Closing the prompt by its title bar cancels too.
            p.Run(Sub() p.Tick(p.Form.Autocorrect_Timer))
            p.WaitUntil(Function() My_.Forms.AutoCalRefPrompt.Visible)
            p.Run(Sub() My_.Forms.AutoCalRefPrompt.Close())
            p.WaitUntil(Function() autocorrect_waitforpromptfinish = 1)
            Assert.Equal(1, autocorrect_calcanceled)
            Assert.All(p.BoardCoefficients(), Sub(c) Assert.Equal(0, CInt(c)))
            ' Reopening the setup must show the earlier choices. Turning the prompt off lets the
            ' next tick calibrate without waiting.
            p.Run(Sub()
                      p.Click(p.Form.autocorrect_Button)
                      Dim setup = My_.Forms.AutoCorrection
                      Assert.True(setup.auto_onplaneOnly_RadioButton.Checked)
                      Assert.True(setup.restoreGainCoeff_CheckBox.Checked)
                      setup.coldrefprompt_CheckBox.Checked = False
                      setup.Close()
                  End Sub)
            p.Run(Sub() p.Tick(p.Form.Autocorrect_Timer))
            p.WaitUntil(Function() p.Form.pixeldatatype_Label.Text = "On Plane Offset Corrected")
        Finally
            ' The start button toggles streaming, so it is clicked again only if the loop is still
            ' active. Waiting for the event ensures later tests do not run inside the loop.
            p.Run(Sub() If GetDataLoopActiveFlag = 1 Then p.Form.dataStart_Button.PerformClick())
            p.WaitUntil(Function() returned.IsSet)
        End Try
        ' Only the last, unprompted run wrote coefficients. Auto-offset is expected to read OFF
        ' once streaming has stopped.
        Assert.True(p.BoardCoefficients().Max() > 50)
        Assert.Equal("Auto Offset Correct OFF", p.Run(Function() p.Form.autoOffset_Button.Text))
    End Sub
End Class
