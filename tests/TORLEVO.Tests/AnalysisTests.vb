Imports System.IO
Imports My_ = TORLEVO.My.MyProject

''' <summary>Spectrometer mode, analysis windows, burn-in and About; figures checked against independent sums.</summary>
<Collection("Program")>
Public Class AnalysisTests
    ''' <summary>
    ''' Fixture shared by the "Program" collection. xUnit runs the tests of one collection in turn
    ''' and hands each the same fixture, so every test inherits the form and board state the
    ''' previous one left.
    ''' </summary>
    Private ReadOnly p As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        p = fixture
    End Sub

    ''' <summary>
    ''' Reads count bytes of board 0's user EEPROM from address. The read's return code is not
    ''' checked.
    ''' </summary>
    Private Function UserEeprom(address As Integer, count As Integer) As Byte()
        Return p.ReadBoard(Function(b)
                               Dim bytes(count - 1) As Byte
                               b.EEPROM_UserData_Read(0, address, count, bytes)
                               Return bytes
                           End Function)
    End Function

    <Fact>
    Public Sub SpectrometerModeAndWavelengthRangeAreKeptOnTheBoard()
        p.Run(Sub()
                  ' Switching to spectrometer mode relabels the pixel axis as wavelength.
                  p.Form.SpectrometerModeToolStripMenuItem.PerformClick()
                  Assert.Equal("Wavelength (nm)", p.Form.pixel_Label.Text)
                  ' The selection made before the range change must survive it; the assert below
                  ' checks it is still 128.
                  p.Form.pixel_graph_ComboBox.SelectedIndex = 128
                  p.Form.SetSpectrometerWavelengthRangeToolStripMenuItem.PerformClick()
                  Dim range = My_.Forms.SpectralWavelengths
                  ' Range 1000..3550 nm. The labels and combo items are built with Str, hence the
                  ' leading space.
                  range.min_NumericUpDown.Value = 1000
                  range.max_NumericUpDown.Value = 3550
                  range.OK_Button.PerformClick()
                  Assert.Equal(" 1000 nm", p.Form.PBTop_label.Text)
                  Assert.Equal({" 1000", " 3550"}, {p.Form.pixel_graph_ComboBox.Items(0), p.Form.pixel_graph_ComboBox.Items(255)})
                  Assert.Equal(128, p.Form.pixel_graph_ComboBox.SelectedIndex)
              End Sub)
        ' The OK click writes the mode flag to user EEPROM byte 2006 (1 while in spectrometer
        ' mode) and the range to bytes 2002–2005.
        Assert.Equal(1, CInt(UserEeprom(2006, 1)(0)))
        Assert.Equal({CByte(13), CByte(222), CByte(3), CByte(232)}, UserEeprom(2002, 4))
        p.Run(Sub()
                  ' WavelengthMin is cleared before reconnecting, so the assert proves the connect
                  ' reloaded mode and range from the board.
                  WavelengthMin = 0
                  p.Click(p.Form.closeboards_Button)
                  p.Click(p.Form.connect2boards_Button)
                  Assert.True(p.Form.SpectrometerModeToolStripMenuItem.Checked)
                  Assert.Equal(1000.0F, WavelengthMin)
                  Assert.Equal(" 3550 nm", p.Form.PBBot_label.Text)
                  p.Form.PixelModeToolStripMenuItem.PerformClick()
                  Assert.Equal("Pixel #", p.Form.pixel_Label.Text)
              End Sub)
        ' Returning to pixel mode writes the flag back to 0.
        Assert.Equal(0, CInt(UserEeprom(2006, 1)(0)))
    End Sub

    <Fact>
    Public Sub DetectorImpedanceRowsFollowTheBiasSweep()
        Dim csv = Path.Combine(p.Folder, "impedance.csv"), bmp = Path.Combine(p.Folder, "impedance.png")
        ' "Yes" answers the first message box the action opens.
        p.Answerer.Answers.Enqueue("Yes")
        ' The menu action does not return until the offset-calibration form is confirmed, so it is
        ' posted rather than run. The test waits for that form, clicks OK, then waits up to 120
        ' for the post to finish and the impedance form to show.
        Dim returned = p.Post(Sub() p.Form.EstimateAndDisplayDetectorImpedancesToolStripMenuItem.PerformClick())
        p.WaitUntil(Function() My_.Forms.ROICOffsetCalNOSkim.Visible)
        p.Run(Sub() p.Click(My_.Forms.ROICOffsetCalNOSkim.OK_Button))
        p.WaitUntil(Function() returned.IsSet AndAlso My_.Forms.DetectorImpedancesForm.Visible, 120)
        p.Run(Sub()
                  Dim form = My_.Forms.DetectorImpedancesForm
                  ' The label shows TintTime times 1e6, formatted with Str and trimmed.
                  Assert.Equal(Trim(Str(TintTime * 1000000)), form.IntTimeUsed_Label.Text)
                  p.Answerer.Files.Enqueue(csv)
                  form.Save2CSVToolStripMenuItem.PerformClick()
                  p.Answerer.Files.Enqueue(bmp)
                  form.PrintToolStripMenuItem.PerformClick()
                  form.Close()
              End Sub)
        Dim lines = File.ReadAllLines(csv)
        ' Takes the number after the first comma on the first line that starts with the label.
        Dim value = Function(label As String) Val(lines.First(Function(l) l.StartsWith(label)).Split(","c)(1))
        ' Independent estimate: the bias step divided by the change in mean pixel value, times the
        ' integration time (µs to s), divided by the well size (pF to F), scaled down by 1e6.
        Dim z = (value("Detector Bias High") - value("Detector Bias Used")) / (value("Mean of Pixel High") - value("Mean of Pixel Low")) *
                value("Integration Time used") * 0.000001 / (value("Chg Well Size used") * 0.000000000001) / 1000000.0
        ' Per-pixel rows follow the "Det#" header line. Only lines with a comma count, and column
        ' 1 holds the value.
        Dim rows = lines.SkipWhile(Function(l) Not l.StartsWith("Det#")).Skip(1).Where(Function(l) l.Contains(",")).Select(Function(l) Val(l.Split(","c)(1))).ToList()
        Assert.Equal(256, rows.Count)
        ' Each of the 256 rows must lie within ±15% of the estimate, and the reported mean within
        ' ±3%.
        Assert.All(rows, Sub(row) Assert.InRange(row, z * 0.85, z * 1.15))
        Assert.InRange(value("Mean Impedance"), z * 0.97, z * 1.03)
        Assert.True(New FileInfo(bmp).Length > 0)
    End Sub

    <Fact>
    Public Sub ResponseUniformityShowsTheGainStatistics()
        p.Run(Sub()
                  ' Cold calibration runs at integration 100 and hot at 3000. The two OK clicks
                  ' follow the post-process button in that order.
                  p.Scroll(p.Form.inttime_TrackBar, 100)
                  p.Click(p.Form.postprocess_gainandoffset_Button)
                  p.Click(My_.Forms.PostGL_ColdCal.OK_Button)
                  p.Scroll(p.Form.inttime_TrackBar, 3000)
                  p.Click(My_.Forms.PostGL_HotCal.OK_Button)
                  p.Form.DisplayDetectorResponseUniformityToolStripMenuItem.PerformClick()
              End Sub)
        ' The gain table is read on the form's side after both calibrations.
        Dim gains = p.Run(Function() Enumerable.Range(0, 256).Select(Function(i) CDbl(GainCoeff(0, i))).ToArray())
        ' Sample standard deviation, divided by 255 = 256 - 1, to match the form's figure.
        Dim mean = gains.Average(), sd = Math.Sqrt(gains.Sum(Function(g) (g - mean) ^ 2) / 255)
        Dim csv = Path.Combine(p.Folder, "response.csv")
        p.Run(Sub()
                  Dim form = My_.Forms.RespUniformityForm
                  Assert.Equal(mean, Val(form.GCAvg_Label.Text), 0.0001)
                  Assert.Equal(sd, Val(form.GainSTD_Label.Text), 0.0001)
                  Assert.Equal(gains.Max(), Val(form.GCMax_Label.Text), 0.0001)
                  ' With big bins and the smallest plot range, every pixel lands in a bin, so the
                  ' bin counts add up to 256.
                  form.BinBig_RadioButton.Checked = True
                  p.Scroll(form.plotrange_TrackBar, form.plotrange_TrackBar.Minimum)
                  form.UpdateGraphToolStripMenuItem.PerformClick()
                  Dim counted = Enumerable.Range(0, form.responsegraph.PeData.Points).Sum(Function(i) form.responsegraph.PeData.Y(0, i))
                  Assert.Equal(256, counted, 0)
                  p.Answerer.Files.Enqueue(csv)
                  form.SaveData2CSVToolStripMenuItem.PerformClick()
                  form.Close()
              End Sub)
        ' The CSV must contain the first five characters of the mean as Str prints it; a mean of
        ' 1.02345 gives "1.023".
        Assert.Contains(File.ReadAllLines(csv), Function(l) l.Contains(Str(mean).Trim().Substring(0, 5)))
    End Sub

    <Fact>
    Public Sub DarkCurrentUniformityReadsTheSkimCoefficientsFromTheBoard()
        ' The skim table (i * 7) mod 256 is written and committed so the form reads it from the
        ' board. ReadBoard needs a value, so the two return codes are added.
        Dim skim = Enumerable.Range(0, 256).Select(Function(i) CByte((i * 7) Mod 256)).ToArray()
        p.ReadBoard(Function(b) b.WriteDACCoeff(0, skim) + b.UpdateDACCoeff(0))
        Dim csv = Path.Combine(p.Folder, "dark.csv")
        ' The form shows these truncated to three decimals, as Int(x * 1000) / 1000, not rounded.
        Dim mean = skim.Average(Function(v) CDbl(v)), sd = Math.Sqrt(skim.Sum(Function(v) (v - mean) ^ 2) / 255)
        p.Run(Sub()
                  p.Form.DisplayDetectorDarkCurrentUniformityToolStripMenuItem.PerformClick()
                  Dim form = My_.Forms.DarkCurrentUniformityForm
                  Assert.Equal(Int(mean * 1000) / 1000, Val(form.DarkAvg_Label.Text), 3)
                  Assert.Equal(Int(sd * 1000) / 1000, Val(form.DarkSTD_Label.Text), 3)
                  Assert.Equal(CDbl(skim.Max()), Val(form.DarkMax_Label.Text))
                  form.UpdateGraphToolStripMenuItem.PerformClick()
                  p.Answerer.Files.Enqueue(csv)
                  form.SaveData2CSVToolStripMenuItem.PerformClick()
                  form.Close()
              End Sub)
        ' The CSV line "Subtraction Coeff Mean =" carries the truncated mean after its comma.
        Assert.Contains(File.ReadAllLines(csv), Function(l) l.StartsWith("Subtraction Coeff Mean =") AndAlso Val(l.Split(","c)(1)) = Int(mean * 1000) / 1000)
    End Sub

    ''' <summary>Planck's law integrated over the band with Simpson's rule, in W/(cm^2 sr).</summary>
    Private Shared Function BandRadiance(t As Double, fromMicrons As Double, toMicrons As Double) As Double
        ' Exact SI values of Planck's constant, the speed of light and Boltzmann's constant.
        Const h = 6.62607015E-34, c = 299792458.0, k = 1.380649E-23
        ' Spectral radiance per metre of wavelength, in W/(m^2 sr m), at temperature t in kelvin.
        Dim planck = Function(l As Double) 2 * h * c ^ 2 / l ^ 5 / (Math.Exp(h * c / (l * k * t)) - 1)
        ' Microns are converted to metres. 2000 intervals gives the even count Simpson's rule
        ' needs.
        Dim a = fromMicrons * 0.000001, b = toMicrons * 0.000001, n = 2000, dx = (b - a) / n
        Dim sum = planck(a) + planck(b)
        For i = 1 To n - 1
            ' Interior points weigh 4 at odd indices and 2 at even ones; the two ends weigh 1.
            sum += If(i Mod 2 = 1, 4, 2) * planck(a + i * dx)
        Next
        ' The sum times dx / 3 gives W/(m^2 sr), and 0.0001 converts that to per cm^2.
        Return sum * dx / 3 * 0.0001
    End Function

    <Fact>
    Public Sub BlackbodyBandRadianceMatchesPlancksLawAndInputIsClamped()
        p.Run(Sub()
                  p.Form.BlackbodyCalculatorToolStripMenuItem.PerformClick()
                  Dim calc = My_.Forms.BBCalc
                  calc.bbcTemp_box.Text = "1000"
                  calc.lambdastart_box.Text = "2"
                  calc.lambdaend_box.Text = "4.5"
                  calc.transmission_box.Text = "0.5"
                  calc.bbc_recalc.PerformClick()
                  ' 1000 K over 2–4.5 µm with transmission 0.5 halves the band radiance. The
                  ' tolerance is 0.2% of the shown value.
                  Assert.Equal(BandRadiance(1000, 2, 4.5) * 0.5, Val(calc.bpflux_Label.Text), 0.002 * Val(calc.bpflux_Label.Text))
                  calc.bbcTemp_box.Text = "5000"
                  calc.lambdastart_box.Text = "0.1"
                  calc.bbc_recalc.PerformClick()
                  ' Out-of-range input is clamped on recalculation: 5000 K becomes 2000 and 0.1 µm
                  ' becomes .5. Str prints .5 with a leading space and no leading zero.
                  Assert.Equal(" 2000", calc.bbcTemp_box.Text)
                  Assert.Equal(" .5", calc.lambdastart_box.Text)
                  calc.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub BurnInSetsTheBoardsCorrectsLoopsAndLogs()
        Dim baseName = Path.Combine(p.Folder, "burn")
        p.Run(Sub()
                  p.Form.DisplayDetectorBurnInDialogToolStripMenuItem.PerformClick()
                  Dim burn = My_.Forms.DetectorBurnInForm
                  ' The combo picks are sent by their set buttons. The board then shows 625 in
                  ' slot 4, 759 in slot 8 and a TEC setpoint of 81.
                  burn.BurninTECTemp_ComboBox.SelectedIndex = 1
                  p.Click(burn.setTEC_Button)
                  burn.BurninTint_ComboBox.SelectedIndex = 2
                  p.Click(burn.setTint_Button)
                  burn.BurninBias_ComboBox.SelectedIndex = 3
                  p.Click(burn.setBias_Button)
                  p.Click(burn.Burnin_Correction_Button)
                  ' Board 0's log file is the chosen base name plus "_Board0".
                  p.Answerer.Files.Enqueue(baseName & ".abd")
                  p.Click(burn.setfilename_Button)
              End Sub)
        Dim s = p.BoardSettings()
        Assert.Equal({625, 759}, {s(4), s(8)})
        Assert.Equal(81, p.ReadBoard(Function(b)
                                         Dim setpoint As Integer
                                         b.TECooler_Read_TEC_Setpoint(0, setpoint)
                                         Return setpoint
                                     End Function))
        ' Start runs until stopped, so it is posted, and the test waits for the running label.
        Dim returned = p.Post(Sub() p.Click(My_.Forms.DetectorBurnInForm.Burnin_start_Button))
        p.WaitUntil(Function() My_.Forms.DetectorBurnInForm.loopstatus_Label.Text = "Loop is RUNNING")
        p.Run(Sub()
                  ' The timers are ticked by hand rather than waiting out their intervals. This
                  ' produces the timed correction and log data awaited below.
                  p.Tick(My_.Forms.DetectorBurnInForm.Elapsed_Timer)
                  p.Tick(My_.Forms.DetectorBurnInForm.DataLogging_Timer)
              End Sub)
        p.WaitUntil(Function() My_.Forms.DetectorBurnInForm.StatusLBox.Items.Contains("Timed Correction Performed"))
        ' The log must grow past 1024 bytes.
        p.WaitUntil(Function() File.Exists(baseName & "_Board0.abd") AndAlso New FileInfo(baseName & "_Board0.abd").Length > 1024)
        p.Run(Sub()
                  ' Stop ends the loop, after which the posted start call returns.
                  p.Click(My_.Forms.DetectorBurnInForm.Burnin_stop_Button)
                  Assert.Equal("Loop is STOPPED", My_.Forms.DetectorBurnInForm.loopstatus_Label.Text)
              End Sub)
        p.WaitUntil(Function() returned.IsSet)
        p.Run(Sub() My_.Forms.DetectorBurnInForm.Close())
    End Sub

    <Fact>
    Public Sub AboutShowsTitleVersionAndCopyright()
        p.Run(Sub()
                  p.Form.AboutToolStripMenuItem.PerformClick()
                  Dim about = My_.Forms.AboutBox
                  Assert.True(about.Visible)
                  Assert.Contains("TORLEVO", about.Info_Label.Text)
                  Assert.Contains("Version 1.0.0", about.Info_Label.Text)
                  Assert.Contains("Copyright", about.Info_Label.Text)
                  about.OK_Button.PerformClick()
              End Sub)
    End Sub
End Class
