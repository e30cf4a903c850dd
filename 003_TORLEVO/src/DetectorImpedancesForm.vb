' Shows an estimated impedance for each of 256 detector pixels as a bar graph, with summary
' statistics, and can save the view as an image or the data as a CSV file. On load, the graph is
' configured, the x-axis is filled with pixel indices, and then the statistics are computed before
' plotting. That order matters because plotting sets the y-axis range from the minimum and maximum
' found by the statistics step. UpdateDaImpedanceGraph repeats the compute-then-plot pair so the
' form can be refreshed after the DetectorImpedances values change.
Imports System.IO
Imports System.Text

Public Class DetectorImpedancesForm
    ''' <summary>
    ''' Pixel index for each of the 256 bars, filled once on load with 0 through 255.
    ''' </summary>
    Dim DetectorImpedancesXaxis(255) As Single
    ''' <summary>
    ''' Max and Min start at these placeholders, but ComputeDetectorImpedances overwrites them
    ''' before they are used for axis scaling or output.
    ''' </summary>
    Dim DetectorImpedancesMax As Single = -1000
    Dim DetectorImpedancesMin As Single = +1000
    ''' <summary>
    ''' Avg and STD hold ohms, like Max and Min, and are converted to megaohms only when displayed
    ''' or written.
    ''' </summary>
    Dim DetectorImpedancesAvg As Single = 0
    Dim DetectorImpedancesSTD As Single = 0

    Private Sub DetectorImpedancesForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub DetectorImpedancesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim kk As Integer

        ' The graph is configured before any data is written into it; PlotDetectorImpedances then
        ' overrides the point count, subtitle and y-range on every redraw.
        DetectorImpedancesGraphInit()

        For kk = 0 To 255

            DetectorImpedancesXaxis(kk) = kk

        Next

        ComputeDetectorImpedances()
        PlotDetectorImpedances()

    End Sub

    Private Sub DetectorImpedancesGraphInit()

        Me.DetectorImpedancesgraph.PeString.XAxisLabel = "Pixel #"
        Me.DetectorImpedancesgraph.PeString.YAxisLabel = "Detector Impedance (MegaOhms)"

        Me.DetectorImpedancesgraph.PeString.MainTitle = "Detector Impedance Estimate (L -> R Read)"
        ' The subtitle shows the array temperature only when TECPowerstate is 1; any other value
        ' is reported as TEC off.
        If TECPowerstate = 1 Then
            Me.DetectorImpedancesgraph.PeString.SubTitle = "Detector Operating Temperature: " & Trim(Str(ArrayTemperature)) & " Degrees C"
        Else
            Me.DetectorImpedancesgraph.PeString.SubTitle = "Detector Operating Temperature: TEC Off"
        End If

        'set title and fonts
        Me.DetectorImpedancesgraph.PeFont.MainTitle.Bold = True
        Me.DetectorImpedancesgraph.PeFont.SizeTitleCntl = 1 ' set main title to 100% of default
        Me.DetectorImpedancesgraph.PeFont.SubTitle.Bold = True
        Me.DetectorImpedancesgraph.PeFont.SubTitle.Font = "Arial"
        Me.DetectorImpedancesgraph.PeFont.SizeAxisLabelCntl = 1.2

        Me.DetectorImpedancesgraph.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
        Me.DetectorImpedancesgraph.PeData.Subsets = 1
        Me.DetectorImpedancesgraph.PeData.Points = 256
        ' Y or X values equal to -99999 are treated by ProEssentials as missing points and are not
        ' drawn.
        Me.DetectorImpedancesgraph.PeData.NullDataValue = -99999
        Me.DetectorImpedancesgraph.PeData.NullDataValueX = -99999
        Me.DetectorImpedancesgraph.PeData.AutoScaleData = True
        Me.DetectorImpedancesgraph.PeData.ScaleForYData = 0

        Me.DetectorImpedancesgraph.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.HorzAndVert
        Me.DetectorImpedancesgraph.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        Me.DetectorImpedancesgraph.PeUserInterface.Scrollbar.ScrollingVertZoom = True

        Me.DetectorImpedancesgraph.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.Both
        Me.DetectorImpedancesgraph.PeGrid.Style = Gigasoft.ProEssentials.Enums.GridStyle.Dot
        ' The fixed 0 to 100 range only applies until the first plot, which replaces it with
        ' limits derived from the data.
        Me.DetectorImpedancesgraph.PeGrid.Configure.ManualScaleControlY = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
        Me.DetectorImpedancesgraph.PeGrid.Configure.ManualMinY = 0
        Me.DetectorImpedancesgraph.PeGrid.Configure.ManualMaxY = 100


        'self generating graph line and text
        Me.DetectorImpedancesgraph.PeAnnotation.Show = True
        Me.DetectorImpedancesgraph.PeAnnotation.Line.XAxisShow = True
        Me.DetectorImpedancesgraph.PeAnnotation.Line.XAxisColor(0) = Color.Red
        Me.DetectorImpedancesgraph.PeAnnotation.Line.XAxisColor(1) = Color.Red
        Me.DetectorImpedancesgraph.PeAnnotation.Line.XAxisType(0) = Gigasoft.ProEssentials.Enums.LineAnnotationType.ExtraThickSolid
        Me.DetectorImpedancesgraph.PeAnnotation.Line.XAxisType(1) = Gigasoft.ProEssentials.Enums.LineAnnotationType.ExtraThickSolid

        Me.DetectorImpedancesgraph.PePlot.Method = Gigasoft.ProEssentials.Enums.SGraphPlottingMethod.Bar
        Me.DetectorImpedancesgraph.PePlot.SubsetLineTypes(0) = Gigasoft.ProEssentials.Enums.LineType.ExtraThickSolid
        Me.DetectorImpedancesgraph.PeColor.SubsetColors(0) = Color.Red
        Me.DetectorImpedancesgraph.PeColor.GraphBackground = Color.LightYellow

    End Sub

    Private Sub PlotDetectorImpedances()

        Dim JJ As Integer
        Me.DetectorImpedancesgraph.PeConfigure.PrepareImages = True

        Me.DetectorImpedancesgraph.PeData.ScaleForYData = 0

        ' The subtitle is rebuilt on each redraw so that a temperature or TEC state change shows
        ' up when the graph is updated.
        If TECPowerstate = 1 Then
            Me.DetectorImpedancesgraph.PeString.SubTitle = "Detector Operating Temperature: " & Trim(Str(ArrayTemperature)) & " Degrees C"
        Else
            Me.DetectorImpedancesgraph.PeString.SubTitle = "Detector Operating Temperature: TEC Off"
        End If

        Me.DetectorImpedancesgraph.PeData.Points = 256
        ' The limits are rounded outward to multiples of ten megaohms with a margin. For example,
        ' a minimum of 23.4e6 ohms gives 23.4 - 5 = 18.4, then 18, then 1.8, then 1, so the floor
        ' is 10. A maximum of 87.2e6 gives 97.2, then 97, then 9.7, then 9, so the ceiling is 90.
        Me.DetectorImpedancesgraph.PeGrid.Configure.ManualMinY = Int(Int(DetectorImpedancesMin / 1000000.0 - 5) / 10) * 10
        Me.DetectorImpedancesgraph.PeGrid.Configure.ManualMaxY = Int(Int(DetectorImpedancesMax / 1000000.0 + 10) / 10) * 10

        For JJ = 0 To 255

            Me.DetectorImpedancesgraph.PeData.X(0, JJ) = DetectorImpedancesXaxis(JJ)
            ' Values are stored in ohms and divided by 1e6 so that the bars are in megaohms,
            ' matching the axis label.
            Me.DetectorImpedancesgraph.PeData.Y(0, JJ) = CType(DetectorImpedances(JJ) / 1000000.0, Single)

        Next JJ

        ' Makes the graph apply the new property and data values and rebuild its image; Refresh
        ' then repaints the control.
        Me.DetectorImpedancesgraph.PeFunction.ReinitializeResetImage()
        Me.DetectorImpedancesgraph.Refresh()

    End Sub

    Private Sub ComputeDetectorImpedances()

        ' All four statistics cover exactly the first 256 entries of DetectorImpedances, the same
        ' range that is plotted and exported.
        DetectorImpedancesMax = CType(array_max_1D(DetectorImpedances, 256), Single)
        DetectorImpedancesMin = CType(array_min_1D(DetectorImpedances, 256), Single)
        DetectorImpedancesAvg = CType(array_mean_1D(DetectorImpedances, 256), Single)
        DetectorImpedancesSTD = CType(array_stdev_1D(DetectorImpedances, 256), Single)

        ' Int truncates rather than rounds, so each label shows megaohms cut to three decimals.
        ' For example, 12,345,678 ohms gives 12345.678, then 12345, then 12.345. Str leaves a
        ' leading space on non-negative numbers, which Trim removes on the lines below.
        DetectorImpedancesAvg_Label.Text = Str(Int(DetectorImpedancesAvg / 1000000.0 * 1000) / 1000)
        DetectorImpedancesMax_Label.Text = Str(Int(DetectorImpedancesMax / 1000000.0 * 1000) / 1000)
        DetectorImpedancesMin_Label.Text = Str(Int(DetectorImpedancesMin / 1000000.0 * 1000) / 1000)
        DetectorImpedancesSTD_Label.Text = Str(Int(DetectorImpedancesSTD / 1000000.0 * 1000) / 1000)

        ' The scale factors give microseconds for TintTime and picofarads for ChgDepth, the same
        ' units labelled in the CSV export.
        IntTimeUsed_Label.Text = Trim(Str(TintTime * 1000000))
        ChgWellUsed_Label.Text = Trim(Str(ChgDepth * 1000000000000))

        DetBiasSweepStart_Label.Text = Trim(Str(Vbias1))
        DetBiasSweepEnd_Label.Text = Trim(Str(Vbias2))

    End Sub
    Private Sub UpdateGraphToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateGraphToolStripMenuItem.Click

        UpdateDaImpedanceGraph()
    End Sub
    ''' <summary>
    ''' Public so that other code can recompute and redraw after new impedance data is available; it
    ''' keeps the required compute-before-plot order.
    ''' </summary>
    Public Sub UpdateDaImpedanceGraph()

        ComputeDetectorImpedances()
        PlotDetectorImpedances()

    End Sub
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click

        Dim printgraph As Graphics
        printgraph = Me.CreateGraphics

        Dim printsize As Size
        printsize = Me.Size
        ' The capture is always 774 by 536 pixels, whatever the form's current size, because both
        ' fields of the form size are replaced.
        printsize.Width = 774
        printsize.Height = 536

        Dim bmp As Bitmap
        bmp = New Bitmap(printsize.Width, printsize.Height, printgraph)
        printgraph.Dispose()

        Dim screen As Graphics = Graphics.FromImage(bmp)
        ' Copies pixels from the screen, starting 8 pixels right of and 54 pixels below the form's
        ' top-left corner, so it captures whatever is visible on screen in that rectangle.
        screen.CopyFromScreen(Me.Location.X + 8, Me.Location.Y + 54, 0, 0, printsize)
        screen.Dispose()

        Dim sf As New SaveFileDialog
        Dim ext As String = ""

        sf.Filter = "JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|24 bit Bitmap (*.bmp)|*.bmp|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        sf.FilterIndex = 1
        sf.RestoreDirectory = True
        sf.Title = "Save Screen Image to"

        ''Show the user the save as dialog box and if the user actually selects the save 
        'botton, this will execute the following if block. 
        If (sf.ShowDialog() = DialogResult.OK) Then

            'save the file
            ext = LCase(Path.GetExtension(sf.FileName)).TrimStart("."c)
            ' The file extension chooses the format, and the match ignores case. An unrecognised
            ' extension falls to Case Else, and no file is written.
            Select Case ext

                Case "jpg", "jpeg"
                    ' Writes JPEG with a quality parameter of 95 through the codec found by
                    ' GetEncoder.
                    Dim imageCode As System.Drawing.Imaging.ImageCodecInfo = GetEncoder(System.Drawing.Imaging.ImageFormat.Jpeg)
                    Dim encoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
                    Dim encoderParams = New System.Drawing.Imaging.EncoderParameters(1)
                    Dim encoderParams_param As New System.Drawing.Imaging.EncoderParameter(encoder, CType(95, Int64))
                    encoderParams.Param(0) = encoderParams_param

                    bmp.Save(sf.FileName, imageCode, encoderParams)

                Case "png"
                    bmp.Save(sf.FileName, System.Drawing.Imaging.ImageFormat.Png)

                Case "bmp"
                    bmp.Save(sf.FileName, System.Drawing.Imaging.ImageFormat.Bmp)

                Case "tif", "tiff"
                    bmp.Save(sf.FileName, System.Drawing.Imaging.ImageFormat.Tiff)

                Case Else
                    MsgBox("Can't Determine File Format Based on File Extension Used", MsgBoxStyle.Critical, "File NOT Written")
            End Select

        End If

        ' The bitmap is released whether the user saved, cancelled, or picked an unrecognised
        ' extension.
        bmp.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the first codec from GetImageDecoders whose FormatID equals the format's Guid, or
    ''' Nothing when there is no match.
    ''' </summary>
    Private Function GetEncoder(ByVal format As Imaging.ImageFormat) As Imaging.ImageCodecInfo

        Dim codecs As Imaging.ImageCodecInfo() = Imaging.ImageCodecInfo.GetImageDecoders()

        Dim codec As Imaging.ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing

    End Function
    Private Sub Save2CSVToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Save2CSVToolStripMenuItem.Click

        Dim sf As New SaveFileDialog

        sf.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
        sf.FilterIndex = 1
        sf.RestoreDirectory = True
        sf.Title = "Select Filename to Save To CSV"

        ''Show the user the save as dialog box and if the user actually selects the save 
        ''botton, this will execute the following if block. 
        If (sf.ShowDialog() = DialogResult.OK) Then

            ' The file is created or overwritten. The statistics come from the last
            ' ComputeDetectorImpedances call, not from a fresh calculation.
            Using writer As New System.IO.StreamWriter(sf.FileName)

                writer.WriteLine("Estimated Detector Impedances (L->R Read)")
                writer.WriteLine("")
                writer.WriteLine("Parameters Used in Calculations")
                writer.WriteLine("Detector impedances are found by modulating the detector bias")
                writer.WriteLine("-------------------------------------------------------------------------------")
                ' Values are joined with commas so that each label, value and unit lands in its
                ' own spreadsheet column.
                If TECPowerstate = 1 Then
                    writer.WriteLine("Detector Operating Temperature:," & Trim(Str(ArrayTemperature)) & ",Degrees C")
                Else
                    writer.WriteLine("Detector Operating Temperature:,TEC Off,Degrees C")
                End If
                writer.WriteLine("Integration Time used:," & Trim(Str(TintTime * 1000000)) & ",us")
                writer.WriteLine("Chg Well Size used:," & Trim(Str(ChgDepth * 1000000000000)) & ",pF")
                writer.WriteLine("Detector Bias Used for Low Level Output:," & Trim(Str(Vbias1)) & ",V")
                writer.WriteLine("Mean of Pixel Low Level Output:," & Trim(Str(MeanVout1)) & ",V")
                writer.WriteLine("StdDev of Pixel Low Level Output:," & Trim(Str(STDVout1)) & ",V")
                writer.WriteLine("Detector Bias High for Low Level Output:," & Trim(Str(Vbias2)) & ",V")
                writer.WriteLine("Mean of Pixel High Level Output:," & Trim(Str(MeanVout2)) & ",V")
                writer.WriteLine("StdDev of Pixel High Level Output:," & Trim(Str(STDVout2)) & ",V")
                writer.WriteLine("")
                ' Summary figures use the same three-decimal truncation in megaohms as the
                ' on-screen labels.
                writer.WriteLine("Max Impedance =," & Str(Int(DetectorImpedancesMax / 1000000.0 * 1000) / 1000) & ",MegaOhms")
                writer.WriteLine("Min Impedance =," & Str(Int(DetectorImpedancesMin / 1000000.0 * 1000) / 1000) & ",MegaOhms")
                writer.WriteLine("Mean Impedance =," & Str(Int(DetectorImpedancesAvg / 1000000.0 * 1000) / 1000) & ",MegaOhms")
                writer.WriteLine("StdDev of Impedance =," & Str(Int(DetectorImpedancesSTD / 1000000.0 * 1000) / 1000) & ",MegaOhms")
                writer.WriteLine("")
                writer.WriteLine("Det#, Impedance (MegOhms)")
                ' One row per pixel, 0 to 255. Unlike the summary lines, these values are written
                ' untruncated, and Str leaves a leading space in each field.
                For kk = 0 To 255
                    writer.WriteLine(Str(kk) & "," & Str(DetectorImpedances(kk) / 1000000.0))
                Next kk

                writer.Close()
            End Using

        End If

    End Sub


End Class
