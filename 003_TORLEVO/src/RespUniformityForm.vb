' Shows a histogram of the 256 gain coefficients GainCoeff(activeboard, i) in a ProEssentials
' chart, with their max, min, mean and sample standard deviation in labels. One of two binnings
' fills the shared RespBins and RespXaxis arrays: 0.01-wide bins from 0.7 to 1.3, or 0.02-wide
' bins from 0.4 to 1.6. PlotRespUniformity then copies a window of those arrays into the chart,
' and the trackbar sets the window's width. Load sets up the chart once and bins finely, then
' switches to the wide binning when 10 or more coefficients land in either end bin. The same
' shared fields feed the CSV export, while the image export copies the form's pixels straight from
' the screen.
Imports Gigasoft.ProEssentials.Enums
Imports System.IO

Imports System.Drawing.Imaging

Public Class RespUniformityForm
    ' set default bin size declare variables
    Dim RespBins(60) As Int32
    ''' <summary>
    ''' X position of each bin, equal to BinStart + index * BinIncrement, so entry k is the upper
    ''' edge of bin k. Entry 0 equals BinStart even though bin 0 holds the values below it.
    ''' </summary>
    Dim RespXaxis(60) As Single
    ''' <summary>
    ''' Statistics from the last binning pass. Max and min start at -100 and 100, so any coefficient
    ''' between those bounds replaces them on the first comparison.
    ''' </summary>
    Dim RespMax As Single = -100
    Dim RespMin As Single = 100
    Dim RespAvg As Single = 0
    Dim RespSTD As Single = 0
    ''' <summary>
    ''' These describe the binning currently held in RespBins and are read only by the CSV export.
    ''' Both compute routines overwrite them.
    ''' </summary>
    Dim BinStart As Single = 0
    Dim BinEnd As Single = 0
    Dim BinIncrement As Single = 0


    ''' <summary>
    ''' Restores the caption of the TORLEVO menu item that opens this window, so it reads as a
    ''' display command again once the form is gone.
    ''' </summary>
    Private Sub RespUniformityForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TORLEVO.DisplayDetectorResponseUniformityToolStripMenuItem.Text = "Display Detector Response Uniformity"
    End Sub

    Private Sub ResponseUniformity_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting Checked raises the matching CheckedChanged handler whenever the state actually
        ' changes, so these two lines can already run a binning and a plot.
        BinSmall_RadioButton.Checked = True
        BinBig_RadioButton.Checked = False

        ' initialize Plot Range Trackbar
        plotrange_TrackBar.Maximum = 200
        plotrange_TrackBar.Minimum = 50
        plotrange_TrackBar.SmallChange = 1
        plotrange_TrackBar.LargeChange = 5
        plotrange_TrackBar.TickFrequency = 5
        plotrange_TrackBar.Value = 200



        ' initialize the response uniformity graph
        RespGraphInit()
        ' compute response uniformity statistics
        ComputeResponseUniformity()
        ' create the bar chart
        PlotRespUniformity(plotrange_TrackBar.Value)

        ' if frequency data at bin extremes declare check for data outsize bin range...
        'If frequency count is high at bin extremes then regraph using an expaned bin range
        If (RespBins(0) >= 10 Or RespBins(60) >= 10) Then
            ' At least 10 of the 256 coefficients fell below 0.7 or above 1.29; for example, 12
            ' below 0.7 gives RespBins(0) = 12. The view therefore switches to the 0.02-wide
            ' binning. Both radio changes fire their handlers, and the explicit calls below leave
            ' the wide binning in RespBins and on the chart whatever order those handlers ran in.
            BinSmall_RadioButton.Checked = False
            BinBig_RadioButton.Checked = True
            ComputeResponseUniformity_Expanded()
            PlotRespUniformity(plotrange_TrackBar.Value)

        End If

    End Sub

    ''' <summary>
    ''' Sets the chart's fixed titles, fonts, styling, zoom and annotation options. It runs only
    ''' from Load, so the temperature subtitle reflects the state when the form opened and later
    ''' replots do not change it.
    ''' </summary>
    Private Sub RespGraphInit()
        responsegraph.PeString.XAxisLabel = "Post Gain Correction Coefficient (V/V)"
        responsegraph.PeString.YAxisLabel = "# Occurances"

        responsegraph.PeString.MainTitle = "Array Response Uniformity"

        responsegraph.PeFont.MainTitle.Bold = True

        responsegraph.PeFont.SizeTitleCntl = 1.0F

        ' The subtitle shows Globals.ArrayTemperature only when Globals.TECPowerstate is 1. Any
        ' other value prints TEC Off.
        If (Globals.TECPowerstate = 1) Then
            responsegraph.PeString.SubTitle = "Detector Operating Temperature: " & Trim(Str(Globals.ArrayTemperature)) & " Degrees C"
        Else
            responsegraph.PeString.SubTitle = "Detector Operating Temperature: TEC Off"
        End If
        responsegraph.PeFont.SubTitle.Bold = True
        responsegraph.PeFont.SubTitle.Font = "Arial"

        responsegraph.PeFont.SizeAxisLabelCntl = 1.2F

        'disable the data shadow
        responsegraph.PePlot.DataShadows = DataShadows.None

        'limit the number of Subsets and data Points to the minimum possible.
        responsegraph.PeData.Subsets = 1
        ' Provisional point count. PlotRespUniformity resets Points to the visible bin count on
        ' every plot.
        responsegraph.PeData.Points = 110


        'allow for a data with a null or a missing Y value. Enable this to view handling
        'of data null and missing data values in PEGO
        responsegraph.PeData.NullDataValue = -99999.0

        responsegraph.PeData.NullDataValueX = -99999.0

        responsegraph.PeData.AutoScaleData = True
        responsegraph.PeData.ScaleForYData = CType(0, ScaleForY)

        'allow zooming and scrolling
        responsegraph.PeUserInterface.Allow.Zooming = AllowZooming.HorzAndVert
        responsegraph.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        responsegraph.PeUserInterface.Scrollbar.ScrollingVertZoom = True

        ' visible grid lines
        responsegraph.PeGrid.LineControl = GridLineControl.Both
        responsegraph.PeGrid.Style = GridStyle.Dot

        responsegraph.PeGrid.Configure.ManualScaleControlY = ManualScaleControl.None

        ' add mean and RMS lines
        responsegraph.PeAnnotation.Show = True
        responsegraph.PeAnnotation.Line.XAxisShow = True

        responsegraph.PeAnnotation.Line.XAxisColor(0) = Color.Red
        responsegraph.PeAnnotation.Line.XAxisColor(1) = Color.Red

        responsegraph.PeAnnotation.Line.XAxisType(0) = CType(9, LineAnnotationType)

        responsegraph.PeAnnotation.Line.XAxisType(1) = CType(9, LineAnnotationType)

        'Setup the Line type for the subset.
        responsegraph.PePlot.Method = CType(10, SGraphPlottingMethod)

        responsegraph.PePlot.SubsetLineTypes(0) = CType(9, LineType)
        responsegraph.PeColor.SubsetColors(0) = Color.Red
        responsegraph.PeColor.GraphBackground = Color.LightYellow
    End Sub

    ''' <summary>
    ''' Copies bins range_start to range_end into chart points 0 onward and redraws. The window is
    ''' symmetric about bin 30, which sits at x = 1.0 in both binnings. With xrange = 200 the window
    ''' is bins 0 to 60 (61 points), and with 100 it is 10 to 50 (41 points). CInt rounds halves to
    ''' even, so xrange = 55 gives 20 - 5.5 = 14.5, which becomes 14, and 40 + 5.5 = 45.5, which
    ''' becomes 46, for 33 points that stay centred on 30.
    ''' </summary>
    Private Sub PlotRespUniformity(ByVal xrange As Integer)
        Dim range_start As Integer = CInt(20.0 - (xrange / 10.0))
        Dim range_end As Integer = CInt(40.0 + (xrange / 10.0))
        Dim range_length As Integer = CInt(range_end - range_start) + 1
        Dim i As Integer

        responsegraph.PeConfigure.PrepareImages = True
        ' Plot the data.
        responsegraph.PeData.ScaleForYData = CType(0, ScaleForY)
        ' Points is set to the window length before X and Y are filled, so the chart holds exactly
        ' one point per displayed bin and none left over from a wider window.
        responsegraph.PeData.Points = range_length

        For i = range_start To range_end
            '' set the bar Positions
            responsegraph.PeData.X(0, i - range_start) = RespXaxis(i)
            responsegraph.PeData.Y(0, i - range_start) = RespBins(i)
        Next i

        ' Rebuilds the chart image from the data and settings just loaded, and Refresh then
        ' repaints the control.
        responsegraph.PeFunction.ReinitializeResetImage()
        responsegraph.Refresh()
    End Sub

    ''' <summary>
    ''' Fine binning: rebuilds the x axis for 0.7 to 1.3 in 0.01 steps. It recomputes max, min, mean
    ''' and standard deviation over the 256 coefficients of activeboard, shows them in the labels,
    ''' and counts each coefficient into RespBins. Every shared bin field is overwritten, so later
    ''' plots and the CSV export reflect this binning.
    ''' </summary>
    Private Sub ComputeResponseUniformity()
        Dim i As Int32, j As Int32
        Dim xvalue As Double
        Dim thisvalue As Single

        ' create xaxis
        j = 0
        ' The Double counter accumulates 0.01 steps, so rounding may end the loop one step short
        ' of 1.3. The assignment to RespXaxis(60) below makes the last entry exactly 1.3 either
        ' way.
        For xvalue = 0.7 To 1.3 Step 0.01
            RespXaxis(j) = xvalue
            j = j + 1
        Next xvalue
        RespXaxis(60) = 1.3

        ' declare start, end, and increment 
        BinStart = 0.7
        BinEnd = 1.3
        BinIncrement = 0.01

        'clear response bins
        Array.Clear(RespBins, 0, 61)
        ' reinitialize avg and max and min
        RespMax = -100
        RespMin = 100
        RespAvg = 0
        ' First pass sums the coefficients and tracks the extremes. The mean later divides by 256,
        ' the fixed number of coefficients read.
        For i = 0 To 255
            ' update average
            RespAvg = RespAvg + GainCoeff(activeboard, i)
            ' update max gain coeff
            If (GainCoeff(activeboard, i) > RespMax) Then
                RespMax = GainCoeff(activeboard, i)
            End If
            ' update min gain coeff
            If (GainCoeff(activeboard, i) < RespMin) Then
                RespMin = GainCoeff(activeboard, i)
            End If
        Next i

        ' scale avg
        RespAvg = RespAvg / 256
        ' compute STD
        RespSTD = GainCoeff_stdev()
        ' update labels
        GCAvg_Label.Text = Str(RespAvg)
        ' Str uses a period as decimal separator in any culture and puts a leading space before
        ' non-negative values, so the labels show, for example, " 1.02".
        GCMax_Label.Text = Str(RespMax)
        GCMin_Label.Text = Str(RespMin)
        GainSTD_Label.Text = Str(RespSTD)

        ' Second pass: a coefficient below 0.7 goes to bin 0. Otherwise bin k, for k from 1 to 60,
        ' takes values in (0.7 + 0.01(k-1), 0.7 + 0.01k] with the upper edge included. So 0.7 and
        ' 0.705 land in bin 1, 0.715 in bin 2, and 1.0 in bin 30. Values above 1.3, and NaN, which
        ' fails every comparison, fall through to the Else and count in bin 60.
        For i = 0 To 255
            ' compute which bin this value goes into
            thisvalue = GainCoeff(activeboard, i)
            If (thisvalue < 0.7F) Then
                RespBins(0) = RespBins(0) + 1
            ElseIf (thisvalue <= 0.71F) Then
                RespBins(1) = RespBins(1) + 1
            ElseIf (thisvalue <= 0.72F) Then
                RespBins(2) = RespBins(2) + 1
            ElseIf (thisvalue <= 0.73F) Then
                RespBins(3) = RespBins(3) + 1
            ElseIf (thisvalue <= 0.74F) Then
                RespBins(4) = RespBins(4) + 1
            ElseIf (thisvalue <= 0.75F) Then
                RespBins(5) = RespBins(5) + 1
            ElseIf (thisvalue <= 0.76F) Then
                RespBins(6) = RespBins(6) + 1
            ElseIf (thisvalue <= 0.77F) Then
                RespBins(7) = RespBins(7) + 1
            ElseIf (thisvalue <= 0.78F) Then
                RespBins(8) = RespBins(8) + 1
            ElseIf (thisvalue <= 0.79F) Then
                RespBins(9) = RespBins(9) + 1
            ElseIf (thisvalue <= 0.8F) Then
                RespBins(10) = RespBins(10) + 1
            ElseIf (thisvalue <= 0.81F) Then
                RespBins(11) = RespBins(11) + 1
            ElseIf (thisvalue <= 0.82F) Then
                RespBins(12) = RespBins(12) + 1
            ElseIf (thisvalue <= 0.83F) Then
                RespBins(13) = RespBins(13) + 1
            ElseIf (thisvalue <= 0.84F) Then
                RespBins(14) = RespBins(14) + 1
            ElseIf (thisvalue <= 0.85F) Then
                RespBins(15) = RespBins(15) + 1
            ElseIf (thisvalue <= 0.86F) Then
                RespBins(16) = RespBins(16) + 1
            ElseIf (thisvalue <= 0.87F) Then
                RespBins(17) = RespBins(17) + 1
            ElseIf (thisvalue <= 0.88F) Then
                RespBins(18) = RespBins(18) + 1
            ElseIf (thisvalue <= 0.89F) Then
                RespBins(19) = RespBins(19) + 1
            ElseIf (thisvalue <= 0.9F) Then
                RespBins(20) = RespBins(20) + 1
            ElseIf (thisvalue <= 0.91F) Then
                RespBins(21) = RespBins(21) + 1
            ElseIf (thisvalue <= 0.92F) Then
                RespBins(22) = RespBins(22) + 1
            ElseIf (thisvalue <= 0.93F) Then
                RespBins(23) = RespBins(23) + 1
            ElseIf (thisvalue <= 0.94F) Then
                RespBins(24) = RespBins(24) + 1
            ElseIf (thisvalue <= 0.95F) Then
                RespBins(25) = RespBins(25) + 1
            ElseIf (thisvalue <= 0.96F) Then
                RespBins(26) = RespBins(26) + 1
            ElseIf (thisvalue <= 0.97F) Then
                RespBins(27) = RespBins(27) + 1
            ElseIf (thisvalue <= 0.98F) Then
                RespBins(28) = RespBins(28) + 1
            ElseIf (thisvalue <= 0.99F) Then
                RespBins(29) = RespBins(29) + 1
            ElseIf (thisvalue <= 1.0F) Then
                RespBins(30) = RespBins(30) + 1
            ElseIf (thisvalue <= 1.01F) Then
                RespBins(31) = RespBins(31) + 1
            ElseIf (thisvalue <= 1.02F) Then
                RespBins(32) = RespBins(32) + 1
            ElseIf (thisvalue <= 1.03F) Then
                RespBins(33) = RespBins(33) + 1
            ElseIf (thisvalue <= 1.04F) Then
                RespBins(34) = RespBins(34) + 1
            ElseIf (thisvalue <= 1.05F) Then
                RespBins(35) = RespBins(35) + 1
            ElseIf (thisvalue <= 1.06F) Then
                RespBins(36) = RespBins(36) + 1
            ElseIf (thisvalue <= 1.07F) Then
                RespBins(37) = RespBins(37) + 1
            ElseIf (thisvalue <= 1.08F) Then
                RespBins(38) = RespBins(38) + 1
            ElseIf (thisvalue <= 1.09F) Then
                RespBins(39) = RespBins(39) + 1
            ElseIf (thisvalue <= 1.1F) Then
                RespBins(40) = RespBins(40) + 1
            ElseIf (thisvalue <= 1.11F) Then
                RespBins(41) = RespBins(41) + 1
            ElseIf (thisvalue <= 1.12F) Then
                RespBins(42) = RespBins(42) + 1
            ElseIf (thisvalue <= 1.13F) Then
                RespBins(43) = RespBins(43) + 1
            ElseIf (thisvalue <= 1.14F) Then
                RespBins(44) = RespBins(44) + 1
            ElseIf (thisvalue <= 1.15F) Then
                RespBins(45) = RespBins(45) + 1
            ElseIf (thisvalue <= 1.16F) Then
                RespBins(46) = RespBins(46) + 1
            ElseIf (thisvalue <= 1.17F) Then
                RespBins(47) = RespBins(47) + 1
            ElseIf (thisvalue <= 1.18F) Then
                RespBins(48) = RespBins(48) + 1
            ElseIf (thisvalue <= 1.19F) Then
                RespBins(49) = RespBins(49) + 1
            ElseIf (thisvalue <= 1.2F) Then
                RespBins(50) = RespBins(50) + 1
            ElseIf (thisvalue <= 1.21F) Then
                RespBins(51) = RespBins(51) + 1
            ElseIf (thisvalue <= 1.22F) Then
                RespBins(52) = RespBins(52) + 1
            ElseIf (thisvalue <= 1.23F) Then
                RespBins(53) = RespBins(53) + 1
            ElseIf (thisvalue <= 1.24F) Then
                RespBins(54) = RespBins(54) + 1
            ElseIf (thisvalue <= 1.25F) Then
                RespBins(55) = RespBins(55) + 1
            ElseIf (thisvalue <= 1.26F) Then
                RespBins(56) = RespBins(56) + 1
            ElseIf (thisvalue <= 1.27F) Then
                RespBins(57) = RespBins(57) + 1
            ElseIf (thisvalue <= 1.28F) Then
                RespBins(58) = RespBins(58) + 1
            ElseIf (thisvalue <= 1.29F) Then
                RespBins(59) = RespBins(59) + 1
            ElseIf (thisvalue <= 1.3F) Then
                RespBins(60) = RespBins(60) + 1
            Else
                ' Overflow above 1.3 shares bin 60 with (1.29, 1.3], so the end-bin test in Load
                ' counts both.
                RespBins(60) = RespBins(60) + 1
            End If

        Next i

    End Sub

    ''' <summary>
    ''' Same steps as ComputeResponseUniformity but with 0.02-wide bins from 0.4 to 1.6. Bin 0 holds
    ''' values below 0.4, bin k covers (0.4 + 0.02(k-1), 0.4 + 0.02k], and bin 60 also takes
    ''' everything above 1.6. Bin 30 again ends at 1.0, so the trackbar window stays centred there;
    ''' for example, 0.95 falls in bin 28, covering (0.94, 0.96].
    ''' </summary>
    Private Sub ComputeResponseUniformity_Expanded()
        Dim i As Int32, j As Int32
        Dim xvalue As Double
        Dim thisvalue As Single

        ' create xaxis
        j = 0
        ' As in the fine pass, RespXaxis(60) is assigned afterwards so the last edge is exactly
        ' 1.6 despite Double step accumulation.
        For xvalue = 0.4 To 1.6 Step 0.02
            RespXaxis(j) = xvalue
            j = j + 1
        Next xvalue

        RespXaxis(60) = 1.6
        ' declare start, end, and increment 
        BinStart = 0.4
        BinEnd = 1.6
        BinIncrement = 0.02

        'clear response bins
        Array.Clear(RespBins, 0, 61)
        ' reinitialize avg and max and min
        RespMax = -100
        RespMin = 100
        RespAvg = 0
        ' The statistics do not depend on the binning, so this pass gives the same label values as
        ' the fine pass for the same coefficients.
        For i = 0 To 255
            ' update average
            RespAvg = RespAvg + GainCoeff(activeboard, i)
            ' update max gain coeff
            If (GainCoeff(activeboard, i) > RespMax) Then
                RespMax = GainCoeff(activeboard, i)
            End If
            ' update min gain coeff
            If (GainCoeff(activeboard, i) < RespMin) Then
                RespMin = GainCoeff(activeboard, i)
            End If
        Next i

        ' scale avg
        RespAvg = RespAvg / 256
        ' compute STD
        RespSTD = GainCoeff_stdev()
        ' update labels
        GCAvg_Label.Text = Str(RespAvg)
        GCMax_Label.Text = Str(RespMax)
        GCMin_Label.Text = Str(RespMin)
        GainSTD_Label.Text = Str(RespSTD)

        For i = 0 To 255
            ' compute which bin this value goes into
            thisvalue = GainCoeff(activeboard, i)
            If (thisvalue < 0.4F) Then
                RespBins(0) = RespBins(0) + 1
            ElseIf (thisvalue <= 0.42F) Then
                RespBins(1) = RespBins(1) + 1
            ElseIf (thisvalue <= 0.44F) Then
                RespBins(2) = RespBins(2) + 1
            ElseIf (thisvalue <= 0.46F) Then
                RespBins(3) = RespBins(3) + 1
            ElseIf (thisvalue <= 0.48F) Then
                RespBins(4) = RespBins(4) + 1
            ElseIf (thisvalue <= 0.5F) Then
                RespBins(5) = RespBins(5) + 1
            ElseIf (thisvalue <= 0.52F) Then
                RespBins(6) = RespBins(6) + 1
            ElseIf (thisvalue <= 0.54F) Then
                RespBins(7) = RespBins(7) + 1
            ElseIf (thisvalue <= 0.56F) Then
                RespBins(8) = RespBins(8) + 1
            ElseIf (thisvalue <= 0.58F) Then
                RespBins(9) = RespBins(9) + 1
            ElseIf (thisvalue <= 0.6F) Then
                RespBins(10) = RespBins(10) + 1
            ElseIf (thisvalue <= 0.62F) Then
                RespBins(11) = RespBins(11) + 1
            ElseIf (thisvalue <= 0.64F) Then
                RespBins(12) = RespBins(12) + 1
            ElseIf (thisvalue <= 0.66F) Then
                RespBins(13) = RespBins(13) + 1
            ElseIf (thisvalue <= 0.68F) Then
                RespBins(14) = RespBins(14) + 1
            ElseIf (thisvalue <= 0.7F) Then
                RespBins(15) = RespBins(15) + 1
            ElseIf (thisvalue <= 0.72F) Then
                RespBins(16) = RespBins(16) + 1
            ElseIf (thisvalue <= 0.74F) Then
                RespBins(17) = RespBins(17) + 1
            ElseIf (thisvalue <= 0.76F) Then
                RespBins(18) = RespBins(18) + 1
            ElseIf (thisvalue <= 0.78F) Then
                RespBins(19) = RespBins(19) + 1
            ElseIf (thisvalue <= 0.8F) Then
                RespBins(20) = RespBins(20) + 1
            ElseIf (thisvalue <= 0.82F) Then
                RespBins(21) = RespBins(21) + 1
            ElseIf (thisvalue <= 0.84F) Then
                RespBins(22) = RespBins(22) + 1
            ElseIf (thisvalue <= 0.86F) Then
                RespBins(23) = RespBins(23) + 1
            ElseIf (thisvalue <= 0.88F) Then
                RespBins(24) = RespBins(24) + 1
            ElseIf (thisvalue <= 0.9F) Then
                RespBins(25) = RespBins(25) + 1
            ElseIf (thisvalue <= 0.92F) Then
                RespBins(26) = RespBins(26) + 1
            ElseIf (thisvalue <= 0.94F) Then
                RespBins(27) = RespBins(27) + 1
            ElseIf (thisvalue <= 0.96F) Then
                RespBins(28) = RespBins(28) + 1
            ElseIf (thisvalue <= 0.98F) Then
                RespBins(29) = RespBins(29) + 1
            ElseIf (thisvalue <= 1.0F) Then
                RespBins(30) = RespBins(30) + 1
            ElseIf (thisvalue <= 1.02F) Then
                RespBins(31) = RespBins(31) + 1
            ElseIf (thisvalue <= 1.04F) Then
                RespBins(32) = RespBins(32) + 1
            ElseIf (thisvalue <= 1.06F) Then
                RespBins(33) = RespBins(33) + 1
            ElseIf (thisvalue <= 1.08F) Then
                RespBins(34) = RespBins(34) + 1
            ElseIf (thisvalue <= 1.1F) Then
                RespBins(35) = RespBins(35) + 1
            ElseIf (thisvalue <= 1.12F) Then
                RespBins(36) = RespBins(36) + 1
            ElseIf (thisvalue <= 1.14F) Then
                RespBins(37) = RespBins(37) + 1
            ElseIf (thisvalue <= 1.16F) Then
                RespBins(38) = RespBins(38) + 1
            ElseIf (thisvalue <= 1.18F) Then
                RespBins(39) = RespBins(39) + 1
            ElseIf (thisvalue <= 1.2F) Then
                RespBins(40) = RespBins(40) + 1
            ElseIf (thisvalue <= 1.22F) Then
                RespBins(41) = RespBins(41) + 1
            ElseIf (thisvalue <= 1.24F) Then
                RespBins(42) = RespBins(42) + 1
            ElseIf (thisvalue <= 1.26F) Then
                RespBins(43) = RespBins(43) + 1
            ElseIf (thisvalue <= 1.28F) Then
                RespBins(44) = RespBins(44) + 1
            ElseIf (thisvalue <= 1.3F) Then
                RespBins(45) = RespBins(45) + 1
            ElseIf (thisvalue <= 1.32F) Then
                RespBins(46) = RespBins(46) + 1
            ElseIf (thisvalue <= 1.34F) Then
                RespBins(47) = RespBins(47) + 1
            ElseIf (thisvalue <= 1.36F) Then
                RespBins(48) = RespBins(48) + 1
            ElseIf (thisvalue <= 1.38F) Then
                RespBins(49) = RespBins(49) + 1
            ElseIf (thisvalue <= 1.4F) Then
                RespBins(50) = RespBins(50) + 1
            ElseIf (thisvalue <= 1.42F) Then
                RespBins(51) = RespBins(51) + 1
            ElseIf (thisvalue <= 1.44F) Then
                RespBins(52) = RespBins(52) + 1
            ElseIf (thisvalue <= 1.46F) Then
                RespBins(53) = RespBins(53) + 1
            ElseIf (thisvalue <= 1.48F) Then
                RespBins(54) = RespBins(54) + 1
            ElseIf (thisvalue <= 1.5F) Then
                RespBins(55) = RespBins(55) + 1
            ElseIf (thisvalue <= 1.52F) Then
                RespBins(56) = RespBins(56) + 1
            ElseIf (thisvalue <= 1.54F) Then
                RespBins(57) = RespBins(57) + 1
            ElseIf (thisvalue <= 1.56F) Then
                RespBins(58) = RespBins(58) + 1
            ElseIf (thisvalue <= 1.58F) Then
                RespBins(59) = RespBins(59) + 1
            ElseIf (thisvalue <= 1.6F) Then
                RespBins(60) = RespBins(60) + 1
            Else
                RespBins(60) = RespBins(60) + 1
            End If

        Next i

    End Sub

    ''' <summary>
    ''' Sample standard deviation of the 256 coefficients in one pass: sqrt((n*sumSq - sum^2) /
    ''' (n*(n-1))) with n = 256, where 65280 = 256 * 255. Sums are kept in Double and do not use the
    ''' Single RespAvg. For example, coefficients that are all equal give a numerator of 0 and a
    ''' result of 0.
    ''' </summary>
    Private Function GainCoeff_stdev() As Double
        Dim i As Int32
        Dim sum As Double = 0.0, sumSq As Double = 0.0
        Dim fresult As Double
        ' compute standard deviation of online pixels
        For i = 0 To 255

            sum = sum + GainCoeff(activeboard, i)
            sumSq = sumSq + GainCoeff(activeboard, i) ^ 2
        Next i

        fresult = ((256.0# * sumSq - sum ^ 2) / 65280.0#) ^ 0.5
        Return fresult

    End Function

    ''' <summary>
    ''' Each scroll step replots the bins already computed with a new window width. It does not
    ''' rebin the coefficients.
    ''' </summary>
    Private Sub plotrange_TrackBar_Scroll(sender As Object, e As EventArgs) Handles plotrange_TrackBar.Scroll
        PlotRespUniformity(plotrange_TrackBar.Value)
    End Sub

    ''' <summary>
    ''' Re-reads the coefficients and replots through UpdateResponseGraph.
    ''' </summary>
    Private Sub UpdateGraphToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateGraphToolStripMenuItem.Click
        UpdateResponseGraph()
    End Sub

    ' Public method for use when triggering an update from an independent function.
    Public Sub UpdateResponseGraph()

        ' Picks the binning from the radio buttons, so an outside refresh keeps the user's bin
        ' choice and the current trackbar window.
        If (BinSmall_RadioButton.Checked = True) Then
            ComputeResponseUniformity()
            PlotRespUniformity(plotrange_TrackBar.Value)
        Else
            ComputeResponseUniformity_Expanded()
            PlotRespUniformity(plotrange_TrackBar.Value)
        End If


    End Sub

    ''' <summary>
    ''' Saves a picture of the form by copying a fixed 774 x 494 region of the screen, starting at
    ''' offset (8, 54) from the form's location. Anything lying over the form on screen at that
    ''' moment is captured too. The form's Graphics only gives the bitmap its resolution and is
    ''' disposed straight away.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        Dim formGraphics As Graphics
        formGraphics = Me.CreateGraphics
        Dim size1 As Size
        size1 = Me.Size ' size of form
        size1.Width = 774
        size1.Height = 494
        Dim formImage As Bitmap = New Bitmap(size1.Width, size1.Height, formGraphics)
        formGraphics.Dispose()
        Dim graphic As Graphics = Graphics.FromImage(formImage)
        ' capture screen of form to bitmap
        graphic.CopyFromScreen(MyBase.Location.X + 8, MyBase.Location.Y + 54, 0, 0, size1)
        Dim saveFileDialog1 As New SaveFileDialog()
        Dim ext As String = ""
        saveFileDialog1.Filter = "JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|24 bit Bitmap (*.bmp)|*.bmp|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        saveFileDialog1.FilterIndex = 1
        saveFileDialog1.RestoreDirectory = True
        saveFileDialog1.Title = "Save Screen Image to"

        If saveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' Format comes from the file extension, in any case, not the chosen filter; an
            ' unrecognised extension reaches the message below, so no file is written.
            ext = LCase(Path.GetExtension(saveFileDialog1.FileName)).TrimStart("."c)
            If ext = "jpg" Or ext = "jpeg" Then
                Dim jpgEncoder As System.Drawing.Imaging.ImageCodecInfo = GetEncoder(System.Drawing.Imaging.ImageFormat.Jpeg)
                Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
                Dim myEncoderParameters As New EncoderParameters(1)
                ' Quality 95 on the 0 to 100 JPEG quality scale.
                Dim myEncoderParameter As New EncoderParameter(myEncoder, 95)
                myEncoderParameters.Param(0) = myEncoderParameter
                formImage.Save(saveFileDialog1.FileName, jpgEncoder, myEncoderParameters)

            ElseIf ext = "png" Then
                formImage.Save(saveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Png)

            ElseIf ext = "bmp" Then
                formImage.Save(saveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Bmp)

            ElseIf ext = "tif" Or ext = "tiff" Then
                formImage.Save(saveFileDialog1.FileName, System.Drawing.Imaging.ImageFormat.Tiff)

            Else
                MsgBox("Can't Determine File Format Based on File Extension Used", MsgBoxStyle.Critical, "File NOT Written")

            End If


        End If

        ' This disposal runs whether or not the dialog was confirmed.
        saveFileDialog1.Dispose()
        graphic.Dispose()
        formImage.Dispose()

    End Sub

    ''' <summary>
    ''' Searches the installed decoder list and returns the codec whose FormatID matches the
    ''' format's Guid, or Nothing when none matches.
    ''' </summary>
    Private Function GetEncoder(ByVal format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        Dim codec As System.Drawing.Imaging.ImageCodecInfo
        Dim codecs() As System.Drawing.Imaging.ImageCodecInfo = System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the statistics and bin counts from the last compute pass to a CSV file, replacing any
    ''' file of that name. The Bin Start, End and Inc rows tell which binning the counts belong to.
    ''' Row i's bin ends at BinStart + i * BinIncrement, and rows 0 and 60 also hold the
    ''' out-of-range counts. Because Str always uses a period, numbers never clash with the comma
    ''' delimiter.
    ''' </summary>
    Private Sub SaveData2CSVToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveData2CSVToolStripMenuItem.Click
        Dim exportSingleData As SaveFileDialog = New SaveFileDialog()
        exportSingleData.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
        exportSingleData.FilterIndex = 1
        exportSingleData.RestoreDirectory = True
        exportSingleData.Title = "Select Filename to Save To CSV"

        If exportSingleData.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Using outputFile As New StreamWriter(exportSingleData.FileName)
                outputFile.WriteLine("Array Response Uniformity")
                ' output array temperature
                If (Globals.TECPowerstate = 1) Then
                    ' Follows the chart subtitle rule, but reads Globals at export time rather
                    ' than reusing the value shown when the form opened.
                    outputFile.WriteLine("Detector Operating Temperature:," & Trim(Str(Globals.ArrayTemperature)) & ",Degrees C")
                Else
                    outputFile.WriteLine("Detector Operating Temperature:,TEC Off,Degrees C")
                End If
                outputFile.WriteLine("")

                ' output gain coeff stats
                outputFile.WriteLine("Gain Coeff Max =," & Str(RespMax))
                outputFile.WriteLine("Gain Coeff Min =," & Str(RespMin))
                outputFile.WriteLine("Gain Coeff Mean =," & Str(RespAvg))
                outputFile.WriteLine("Gain Coeff StdDev =," & Str(RespSTD))
                outputFile.WriteLine("")

                ' output bin stats
                outputFile.WriteLine("Bin Start =," & Str(BinStart))
                outputFile.WriteLine("Bin End =," & Str(BinEnd))
                outputFile.WriteLine("Bin Inc =," & Str(BinIncrement))
                outputFile.WriteLine("")

                ' output bin freqency
                outputFile.WriteLine("Bin, Frequency")
                Dim i As Int32
                For i = 0 To 60
                    outputFile.WriteLine(Str(i) & "," & Str(RespBins(i)))
                Next i

                ' Close is explicit here, and Using disposes the writer again on exit or on an
                ' exception.
                outputFile.Close()

            End Using

        End If
    End Sub

    ''' <summary>
    ''' Runs whenever this button's Checked state changes, in either direction. Switching the
    ''' binning therefore runs both handlers, and the one that runs last decides what RespBins and
    ''' the chart hold.
    ''' </summary>
    Private Sub BinSmall_RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles BinSmall_RadioButton.CheckedChanged
        ComputeResponseUniformity()
        PlotRespUniformity(plotrange_TrackBar.Value)
    End Sub

    ''' <summary>
    ''' Handles the 0.02-wide binning in the same way as the handler above. The trackbar window
    ''' keeps its bin indices, so a value of 100 shows bins 10 to 50, which spans 0.8 to 1.2 when
    ''' fine but 0.6 to 1.4 when wide.
    ''' </summary>
    Private Sub BinBig_RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles BinBig_RadioButton.CheckedChanged
        ComputeResponseUniformity_Expanded()
        PlotRespUniformity(plotrange_TrackBar.Value)
    End Sub
End Class
