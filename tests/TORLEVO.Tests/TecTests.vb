Imports System.IO

''' <summary>TEC power, setpoint, monitoring and logging, on the simulated board's cooler.</summary>
<Collection("Program")>
Public Class TecTests
    ''' <summary>
    ''' Fixture shared by every test in the "Program" collection; all form access goes through its
    ''' Run, Click and Scroll helpers.
    ''' </summary>
    Private ReadOnly p As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        p = fixture
    End Sub

    ''' <summary>
    ''' Reads TEC channel 0 from the simulated board and returns {power, setpoint}; the cooling and
    ''' stable flags are read but dropped.
    ''' </summary>
    Private Function BoardTec() As Integer()
        Return p.ReadBoard(Function(b)
                               Dim power, cooling, stable, setpoint As Integer
                               b.TECooler_Read_TEC_Status(0, power, cooling, stable)
                               b.TECooler_Read_TEC_Setpoint(0, setpoint)
                               Return {power, setpoint}
                           End Function)
    End Function

    ''' <summary>
    ''' The caption "Turn TEC Pwr ON" means the cooler is off, so the click happens only when the
    ''' caption state matches the request. Power(True) on a running cooler therefore does nothing,
    ''' and tests can call it without knowing the prior state.
    ''' </summary>
    Private Sub Power(turnOn As Boolean)
        p.Run(Sub() If (p.Form.TECPower_Button.Text = "Turn TEC Pwr ON") = turnOn Then p.Click(p.Form.TECPower_Button))
    End Sub

    <Fact>
    Public Sub PowerButtonSwitchesTheCoolerAndStartsPolling()
        Power(True)
        p.Run(Sub()
                  Assert.Equal(Color.Green, p.Form.tecpower_PictureBox.BackColor)
                  Assert.True(p.Form.TEC_Poll_Timer.Enabled)
              End Sub)
        ' Index 0 of BoardTec is the power flag, so 1 confirms the board itself was switched, not
        ' just the form's colour.
        Assert.Equal(1, BoardTec()(0))
        Power(False)
        Assert.Equal(Color.Red, p.Run(Function() p.Form.tecpower_PictureBox.BackColor))
        Assert.Equal(0, BoardTec()(0))
    End Sub

    <Fact>
    Public Sub SetpointTrackbarButtonsAndNvromStore()
        p.Run(Sub() p.Scroll(p.Form.tecsetpoint_TrackBar, 90))
        ' The board setpoint equals the raw trackbar value with no scaling: a trackbar value of 90
        ' reads back as 90.
        Assert.Equal(90, BoardTec()(1))
        p.Run(Sub()
                  p.Click(p.Form.temp0_Button)
                  ' The temp0 button moves the displayed setpoint to about zero degrees; ±1.5
                  ' allows for trackbar granularity.
                  Assert.InRange(Val(p.Form.tecsetpoint_TextBox.Text), -1.5, 1.5)
                  p.Scroll(p.Form.tecsetpoint_TrackBar, 40)
                  ' Stores 40, moves away to 80, then restores, so a final value of 40 can only
                  ' have come from the stored setpoint.
                  p.Click(p.Form.TEC_StoreSetPoint_Button)
                  p.Scroll(p.Form.tecsetpoint_TrackBar, 80)
                  p.Click(p.Form.TEC_RestoreSetPoint_Button)
                  Assert.Equal(40, p.Form.tecsetpoint_TrackBar.Value)
              End Sub)
        Assert.Equal(40, BoardTec()(1))
    End Sub

    <Fact>
    Public Sub MonitorFollowsTheCoolerAndTheStripChartGrowsPerPoll()
        p.Run(Sub() p.Scroll(p.Form.tecsetpoint_TrackBar, 60))
        Power(True)
        p.Run(Sub()
                  p.Click(p.Form.UpdateTECStatus_Button)
                  Assert.Equal("TEC POWERED", p.Form.tecStatus_power_Label.Text)
                  Assert.InRange(Val(p.Form.tec_vref_TextBox.Text), 2.4, 2.6)
                  ' Switching to the 0.5 s interval keeps the following waits short.
                  p.Form.interval_0p5_RadioButton.Checked = True
              End Sub)
        ' Captures the X of the newest chart point; a later point with a larger X proves the poll
        ' timer is adding samples.
        Dim firstSample = p.Run(Function() p.Form.TECStripchart.PeData.X(0, p.Form.TECStripchart.PeData.Points - 1))
        p.WaitUntil(Function() p.Form.TECStripchart.PeData.X(0, p.Form.TECStripchart.PeData.Points - 1) > firstSample)
        p.WaitUntil(Function() p.Form.tecStatus_stability_Label.Text = "STABLE")
        p.Run(Sub()
                  Dim chart = p.Form.TECStripchart
                  ' The newest Y must equal the form's current TEC_TMON reading, compared as
                  ' Single because the chart stores Single.
                  Assert.Equal(CSng(ArrayBoardData_TMON()), chart.PeData.Y(0, chart.PeData.Points - 1))
              End Sub)
        Power(False)
    End Sub

    Private Function ArrayBoardData_TMON() As Double
        ' ArrayBoardData is a private instance field, so it is read by reflection.
        Dim data = p.Form.GetType().GetField("ArrayBoardData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(p.Form)
        Return CType(data, Global.TORLEVO.Globals.TORLEVOData).TEC_TMON
    End Function

    <Fact>
    Public Sub TimerLogConvertsToCsvColumnsThatMatchTheLog()
        Dim baseName = Path.Combine(p.Folder, "cooler")
        p.Run(Sub() p.Scroll(p.Form.tecsetpoint_TrackBar, 13))
        Power(True)
        p.Run(Sub()
                  p.Click(p.Form.TECDataLogging2File_Button)
                  Dim logging = Global.TORLEVO.My.MyProject.Forms.TECDataLogging
                  logging.TECdatainterval_ComboBox.SelectedIndex = 0
                  p.Answerer.Files.Enqueue(baseName & ".tec")
                  p.Click(logging.TECsetfile_Button)
                  p.Click(logging.TECgrabdata_Button)
              End Sub)
        Dim file = baseName & "001.tec"
        ' Waits until the "001" log is longer than 158 bytes (8 + 3 × 50) before cancelling the
        ' grab.
        p.WaitUntil(Function() IO.File.Exists(file) AndAlso New FileInfo(file).Length > 8 + 3 * 50)
        Dim setpoint = p.Run(Function()
                                 p.Click(Global.TORLEVO.My.MyProject.Forms.TECDataLogging.TECCanceldata_Button)
                                 ' Captures ArrayTemperature on the form thread after the cancel;
                                 ' every CSV row's column 3 must match it.
                                 Return ArrayTemperature
                             End Function)
        Power(False)
        p.Run(Sub()
                  p.Answerer.Files.Enqueue(file)
                  p.Click(p.Form.convertTECdatafile_Button)
              End Sub)
        ' Skips four header lines and stops at the first line starting with "***", leaving only
        ' data rows.
        Dim rows = IO.File.ReadAllLines(baseName & "001.csv").Skip(4).TakeWhile(Function(l) Not l.StartsWith("***")).Select(Function(l) l.Split(","c)).ToList()
        Assert.True(rows.Count >= 3)
        For Each row In rows
            Assert.Equal(10, row.Length)
            Assert.True(IsDate(row(0)))
            Assert.Equal(setpoint, CSng(Val(row(3))))
            ' Column 4 must equal column 3 plus column 5 in thousandths; for example, 13 +
            ' 250/1000 gives 13.25, checked to three decimals.
            Assert.Equal(Val(row(3)) + Val(row(5)) / 1000, Val(row(4)), 3)
            Assert.InRange(Val(row(8)), 2.4, 2.6)
        Next
        ' A GRAB cancelled before its first record leaves no request behind, so streaming starts no log.
        Power(True)
        p.Run(Sub()
                  Dim logging = Global.TORLEVO.My.MyProject.Forms.TECDataLogging
                  ' Cancels a grab at once, before any record is written, and then shows the pixel
                  ' stream tab.
                  logging.TECdatainterval_ComboBox.SelectedIndex = 5
                  p.Click(logging.TECgrabdata_Button)
                  p.Click(logging.TECCanceldata_Button)
                  p.Form.graphs_TabControl.SelectedTab = p.Form.TabPage_PixelStream
              End Sub)
        Dim passes = 0
        ' Streams until two passes have filled the pixel text box, clearing it each time so that
        ' every pass is counted once.
        p.Stream(Function()
                     If p.Form.pixel_value_TextBox.Text <> "" Then passes += 1
                     p.Form.pixel_value_TextBox.Text = ""
                     Return passes >= 2
                 End Function)
        Assert.Equal("Not Logging", p.Run(Function() Global.TORLEVO.My.MyProject.Forms.TECDataLogging.tecloggingstatus_Label.Text))
        ' Neither a status change nor a "002" log file may appear.
        Assert.False(IO.File.Exists(baseName & "002.tec"))
        Power(False)
    End Sub

    <Fact>
    Public Sub TecChartImagesAreSaved()
        Dim jpg = Path.Combine(p.Folder, "tec.jpg"), png = Path.Combine(p.Folder, "tec.png")
        p.Run(Sub()
                  p.Answerer.Files.Enqueue(jpg)
                  p.Click(p.Form.savetecchart_jpg_Button)
                  p.Answerer.Files.Enqueue(png)
                  p.Click(p.Form.savetecchart_png_Button)
              End Sub)
        ' Both images are saved through the file dialog answerer and then checked together.
        p.AssertChartImages(jpg, png)
    End Sub
End Class
