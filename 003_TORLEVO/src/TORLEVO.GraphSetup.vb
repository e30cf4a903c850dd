' Sets up the ProEssentials charts the form uses: the 256-point array output plot, the two-subset
' TEC strip chart, and a matching array plot on the DisplayPixelStream form. Graphinit styles
' GraphArray, hands off to InitArrayPlot, then styles TECStripchart. InitArrayPlot fills the X
' axis with pixel indices or Globals.Spectral wavelengths, depending on
' PixelModeToolStripMenuItem, and blanks every Y value with the null marker.
' StandalonePixelGraphInit repeats the same styling and filling for the other form's chart. Each
' routine ends with ReinitializeResetImage and Refresh, so the settings made before that call take
' effect together.
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.Xml.Serialization
Imports System.Threading.Thread
Imports System.Windows.Forms
Imports ArrayBoardR6_Lib
Imports Gigasoft.ProEssentials

Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

#Region "Vendor TEC set-up and status functions"

    ''' <summary>
    ''' This function initializes the array plot and the thermoelectric strip chart
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Graphinit()
        ' Styling for the main array plot; StandalonePixelGraphInit copies these settings line for
        ' line, so a change here usually belongs there as well.
        GraphArray.PeFont.MainTitle.Bold = True
        GraphArray.PeFont.SubTitle.Bold = True
        GraphArray.PeFont.SizeLegendCntl = 1.2F
        GraphArray.PeFont.Label.Bold = True
        GraphArray.PeFont.FontSize = Enums.FontSize.Large
        GraphArray.PeConfigure.TextShadows = Enums.TextShadows.Shadows
        GraphArray.PeUserInterface.Allow.FocalRect = False
        GraphArray.PeUserInterface.Allow.Zooming = Enums.AllowZooming.HorzAndVert
        GraphArray.PeUserInterface.Allow.ZoomStyle = Enums.ZoomStyle.FramedRect
        GraphArray.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        GraphArray.PeUserInterface.Scrollbar.ScrollingVertZoom = False
        GraphArray.PeGrid.LineControl = Enums.GridLineControl.Both
        GraphArray.PeGrid.Style = Enums.GridStyle.Dot
        ' The Y range is fixed at -0.2 to 4.3 V rather than autoscaled, so the axis stays put as
        ' readings change; values beyond it lie outside the visible range unless the user zooms.
        GraphArray.PeGrid.Configure.ManualScaleControlY = Enums.ManualScaleControl.MinMax
        GraphArray.PeGrid.Configure.ManualMinY = -0.2
        GraphArray.PeGrid.Configure.ManualMaxY = 4.3
        GraphArray.PePlot.Option.GradientBars = 8
        GraphArray.PePlot.Option.LineShadows = True
        GraphArray.PePlot.Allow.Step = True
        GraphArray.PePlot.DataShadows = Enums.DataShadows.None
        ' The graph-wide method is columns from zero, while Methods(0) gives subset 0, the only
        ' subset, a step style of its own; Allow.Step above makes step plotting available.
        GraphArray.PePlot.Method = Enums.SGraphPlottingMethod.ColumnsFromZeroXY
        GraphArray.PePlot.Methods(0) = Enums.SGraphPlottingMethods.StepXY
        GraphArray.PeData.Subsets = 1
        GraphArray.PeData.Points = 256
        ' -10000 is the null marker for both X and Y. InitArrayPlot writes exactly this value into
        ' every Y, so the plot shows no data until real readings replace it.
        GraphArray.PeData.NullDataValue = -10000
        GraphArray.PeData.NullDataValueX = -10000
        ' Only the first four X and Y entries are zeroed here; InitArrayPlot then overwrites all
        ' 256, so these values do not survive.
        GraphArray.PeData.X(0, 0) = 0
        GraphArray.PeData.X(0, 1) = 0
        GraphArray.PeData.X(0, 2) = 0
        GraphArray.PeData.X(0, 3) = 0
        GraphArray.PeData.Y(0, 0) = 0
        GraphArray.PeData.Y(0, 1) = 0
        GraphArray.PeData.Y(0, 2) = 0
        GraphArray.PeData.Y(0, 3) = 0
        GraphArray.PeString.MainTitle = "Array Output"
        GraphArray.PeString.SubTitle = ""
        GraphArray.PeString.YAxisLabel = "Pixel Output (V)"
        GraphArray.PeString.XAxisLabel = "Pixel"
        GraphArray.PeColor.SubsetColors(0) = Color.Red
        GraphArray.PeColor.GraphBackground = Color.Azure
        GraphArray.PeLegend.Show = False
        GraphArray.PeLegend.SubsetLineTypes(0) = Enums.LineType.ExtraThickSolid
        GraphArray.PeLegend.SubsetPointTypes(0) = Enums.PointType.DotSolid
        GraphArray.PeFont.Fixed = True
        GraphArray.PeColor.BitmapGradientMode = True
        ' Data hotspots plus prompt tracking show the X and Y of the point under the cursor as
        ' text, which gives pixel-by-pixel readout.
        GraphArray.PeUserInterface.HotSpot.Data = True
        GraphArray.PeUserInterface.Cursor.PromptTracking = True
        GraphArray.PeUserInterface.Cursor.PromptStyle = Enums.CursorPromptStyle.XYValues
        GraphArray.PeUserInterface.Cursor.PromptLocation = Enums.CursorPromptLocation.Text
        GraphArray.PeUserInterface.Allow.Help = False
        GraphArray.PeUserInterface.Menu.ViewingStyle = Enums.MenuControl.Hide
        GraphArray.PeUserInterface.Menu.BorderType = Enums.MenuControl.Hide
        GraphArray.PeUserInterface.Menu.ShowLegend = Enums.MenuControl.Hide
        ' Called last because it sets the mode-dependent X label and values and then rebuilds the
        ' image; styling set after it would not appear until the next ReinitializeResetImage.
        InitArrayPlot()

        ' TEC strip chart set-up: subset 0 plots temperature deviation against the left axis and
        ' subset 1 plots TEC current against a right axis.
        TECStripchart.PeString.XAxisLabel = "Sample #"
        TECStripchart.PeString.YAxisLabel = "Temperature Difference from Set Point (mK)"
        TECStripchart.PeString.MainTitle = "TEC Data"
        TECStripchart.PeString.SubTitle = ""
        TECStripchart.PePlot.Option.LineShadows = False
        'Main Title is BOLD
        TECStripchart.PeFont.MainTitle.Bold = True
        'Sub Title is BOLD
        TECStripchart.PeFont.SubTitle.Bold = True
        TECStripchart.PeFont.Label.Bold = True

        'Entire GuiFont is adjusted to be Medium.

        TECStripchart.PeFont.FontSize = Enums.FontSize.Medium


        'Text shadows are turned on.
        TECStripchart.PeConfigure.TextShadows = Enums.TextShadows.Shadows


        'Allow zooming.
        TECStripchart.PeUserInterface.Allow.Zooming = Enums.AllowZooming.HorzAndVert

        TECStripchart.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        TECStripchart.PeUserInterface.Scrollbar.ScrollingVertZoom = True
        'Set the y-axis to a manual min and max scale
        TECStripchart.PeGrid.Configure.ManualScaleControlY = Enums.ManualScaleControl.MinMax
        ' A fixed ±500 mK window for the temperature deviation, so small drifts stay visible
        ' without rescaling.
        TECStripchart.PeGrid.Configure.ManualMinY = -500
        TECStripchart.PeGrid.Configure.ManualMaxY = 500

        'set chart color scheme & background.
        TECStripchart.PeColor.GraphBackground = System.Drawing.Color.Azure

        'allocate 2 sub set of data to be collected


        TECStripchart.PeData.Subsets = 2
        ' Two subsets of 40 samples each. -99999 marks unfilled samples, a different null marker
        ' from the array plot's -10000.
        TECStripchart.PeData.Points = 40
        TECStripchart.PeData.NullDataValue = -99999
        TECStripchart.PeData.NullDataValueX = -99999

        'Basic automatic scaling.
        TECStripchart.PeData.AutoScaleData = True
        TECStripchart.PeData.ScaleForYData = 0
        ' As with the array plot, only the first four samples of subset 0 are zeroed; the other
        ' slots keep whatever the control holds until data is written.
        TECStripchart.PeData.X(0, 0) = 0
        TECStripchart.PeData.X(0, 1) = 0
        TECStripchart.PeData.X(0, 2) = 0
        TECStripchart.PeData.X(0, 3) = 0
        TECStripchart.PeData.Y(0, 0) = 0
        TECStripchart.PeData.Y(0, 1) = 0
        TECStripchart.PeData.Y(0, 2) = 0
        TECStripchart.PeData.Y(0, 3) = 0
        TECStripchart.PeUserInterface.Dialog.RandomPointsToExport = True
        TECStripchart.PeUserInterface.Allow.FocalRect = False

        TECStripchart.PePlot.Allow.Bar = False

        'allow user to pop up properties dialog box.

        TECStripchart.PeUserInterface.Allow.Popup = True

        ' Prepared images and a cached bitmap let repeated repaints of the strip chart reuse a
        ' rendered image instead of redrawing it each time.
        TECStripchart.PeConfigure.PrepareImages = True
        TECStripchart.PeConfigure.CacheBmp = True

        TECStripchart.PeFont.Fixed = True

        TECStripchart.PePlot.Method = Enums.SGraphPlottingMethod.Line

        TECStripchart.PeFont.SizeLegendCntl = 1.2F

        TECStripchart.PeFont.Label.Bold = True


        'Entire GuiFont is adjusted to be Large.

        TECStripchart.PeFont.FontSize = Enums.FontSize.Large

        TECStripchart.PePlot.SubsetLineTypes(0) = Enums.LineType.ExtraThickSolid
        TECStripchart.PePlot.SubsetLineTypes(1) = Enums.LineType.ExtraThickSolid

        TECStripchart.PeColor.SubsetColors(0) = System.Drawing.Color.Blue
        TECStripchart.PeColor.SubsetColors(1) = System.Drawing.Color.Red

        TECStripchart.PeString.SubsetLabels(0) = "Temperature Stability"
        TECStripchart.PeString.SubsetLabels(1) = "TEC Current"

        ' One subset per axis: subset 0 goes on axis 0 and subset 1 on axis 1. OverlapMultiAxes(0)
        ' = 2 draws both axes in one shared plot area instead of stacking them.
        TECStripchart.PeGrid.MultiAxesSubsets(0) = 1
        TECStripchart.PeGrid.MultiAxesSubsets(1) = 1
        TECStripchart.PeGrid.OverlapMultiAxes(0) = 2
        TECStripchart.PeGrid.LineControl = Enums.GridLineControl.XAxis
        TECStripchart.PeGrid.Style = Enums.GridStyle.Dot
        ' WorkingAxis picks which axis the following grid settings apply to; it is set to 1 for
        ' the current axis and restored to 0 afterward, so later axis settings target the
        ' temperature axis.
        TECStripchart.PeGrid.WorkingAxis = 1
        TECStripchart.PeString.RYAxisLabel = "TEC Current (A)"
        ' The last subset, TEC current, is compared against the right-hand Y axis, which is fixed
        ' at 0 to 6 A below.
        TECStripchart.PePlot.RYAxisComparisonSubsets = 1
        TECStripchart.PeGrid.Configure.ManualScaleControlRY = Enums.ManualScaleControl.MinMax
        TECStripchart.PeGrid.Configure.ManualMinRY = 0
        TECStripchart.PeGrid.Configure.ManualMaxRY = 6
        TECStripchart.PeGrid.WorkingAxis = 0
        TECStripchart.PeLegend.Location = Enums.LegendLocation.Top
        TECStripchart.PeUserInterface.Allow.Help = False

        'format menu
        TECStripchart.PeUserInterface.Menu.ViewingStyle = Enums.MenuControl.Hide
        TECStripchart.PeUserInterface.Menu.BorderType = Enums.MenuControl.Hide

        ' refresh image
        TECStripchart.PeFunction.ReinitializeResetImage()
        TECStripchart.Refresh()
    End Sub

    ''' <summary>
    ''' Gives Graph_Pixel_Array on the DisplayPixelStream form the same styling and initial data as
    ''' GraphArray, so both array plots look and scale alike. The pixel or wavelength choice is read
    ''' from this form's menu item, not from DisplayPixelStream.
    ''' </summary>
    Public Sub StandalonePixelGraphInit()
        DisplayPixelStream.Graph_Pixel_Array.PeFont.MainTitle.Bold = True
        DisplayPixelStream.Graph_Pixel_Array.PeFont.SubTitle.Bold = True
        DisplayPixelStream.Graph_Pixel_Array.PeFont.SizeLegendCntl = 1.2F
        DisplayPixelStream.Graph_Pixel_Array.PeFont.Label.Bold = True
        DisplayPixelStream.Graph_Pixel_Array.PeFont.FontSize = Enums.FontSize.Large
        DisplayPixelStream.Graph_Pixel_Array.PeConfigure.TextShadows = Enums.TextShadows.Shadows
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Allow.FocalRect = False
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Allow.Zooming = Enums.AllowZooming.HorzAndVert
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Allow.ZoomStyle = Enums.ZoomStyle.FramedRect
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Scrollbar.ScrollingVertZoom = False
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.LineControl = Enums.GridLineControl.Both
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Style = Enums.GridStyle.Dot
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualScaleControlY = Enums.ManualScaleControl.MinMax
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualMinY = -0.2
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualMaxY = 4.3
        DisplayPixelStream.Graph_Pixel_Array.PePlot.Option.GradientBars = 8
        DisplayPixelStream.Graph_Pixel_Array.PePlot.Option.LineShadows = True
        DisplayPixelStream.Graph_Pixel_Array.PePlot.Allow.Step = True
        DisplayPixelStream.Graph_Pixel_Array.PePlot.DataShadows = Enums.DataShadows.None
        DisplayPixelStream.Graph_Pixel_Array.PePlot.Method = Enums.SGraphPlottingMethod.ColumnsFromZeroXY
        DisplayPixelStream.Graph_Pixel_Array.PePlot.Methods(0) = Enums.SGraphPlottingMethods.StepXY
        DisplayPixelStream.Graph_Pixel_Array.PeData.Subsets = 1
        DisplayPixelStream.Graph_Pixel_Array.PeData.Points = 256
        DisplayPixelStream.Graph_Pixel_Array.PeData.NullDataValue = -10000
        DisplayPixelStream.Graph_Pixel_Array.PeData.NullDataValueX = -10000
        DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, 0) = 0
        DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, 1) = 0
        DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, 2) = 0
        DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, 3) = 0
        DisplayPixelStream.Graph_Pixel_Array.PeData.Y(0, 0) = 0
        DisplayPixelStream.Graph_Pixel_Array.PeData.Y(0, 1) = 0
        DisplayPixelStream.Graph_Pixel_Array.PeData.Y(0, 2) = 0
        DisplayPixelStream.Graph_Pixel_Array.PeData.Y(0, 3) = 0
        DisplayPixelStream.Graph_Pixel_Array.PeString.MainTitle = "Array Output"
        DisplayPixelStream.Graph_Pixel_Array.PeString.SubTitle = ""
        DisplayPixelStream.Graph_Pixel_Array.PeString.YAxisLabel = "Pixel Output (V)"
        DisplayPixelStream.Graph_Pixel_Array.PeString.XAxisLabel = "Pixel"
        DisplayPixelStream.Graph_Pixel_Array.PeColor.SubsetColors(0) = Color.Red
        DisplayPixelStream.Graph_Pixel_Array.PeColor.GraphBackground = Color.Azure
        DisplayPixelStream.Graph_Pixel_Array.PeLegend.Show = False
        DisplayPixelStream.Graph_Pixel_Array.PeLegend.SubsetLineTypes(0) = Enums.LineType.ExtraThickSolid
        DisplayPixelStream.Graph_Pixel_Array.PeLegend.SubsetPointTypes(0) = Enums.PointType.DotSolid
        DisplayPixelStream.Graph_Pixel_Array.PeFont.Fixed = True
        DisplayPixelStream.Graph_Pixel_Array.PeColor.BitmapGradientMode = True
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.HotSpot.Data = True
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Cursor.PromptTracking = True
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Cursor.PromptStyle = Enums.CursorPromptStyle.XYValues
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Cursor.PromptLocation = Enums.CursorPromptLocation.Text
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Allow.Help = False
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Menu.ViewingStyle = Enums.MenuControl.Hide
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Menu.BorderType = Enums.MenuControl.Hide
        DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.Menu.ShowLegend = Enums.MenuControl.Hide
        ' From here on, these are the same steps as InitArrayPlot, written out because
        ' InitArrayPlot works only on GraphArray.
        DisplayPixelStream.Graph_Pixel_Array.PeConfigure.PrepareImages = True
        DisplayPixelStream.Graph_Pixel_Array.PeData.ScaleForYData = 0
        If PixelModeToolStripMenuItem.Checked Then
            DisplayPixelStream.Graph_Pixel_Array.PeString.XAxisLabel = "Pixel"
        Else
            DisplayPixelStream.Graph_Pixel_Array.PeString.XAxisLabel = "Wavelength (nm)"
        End If
        DisplayPixelStream.Graph_Pixel_Array.PeData.Points = 256
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Option.InvertedXAxis = False

        ' One pass per point, i from 0 to 255; in wavelength mode Globals.Spectral must supply a
        ' value for each of these indices.
        For i = 0 To 255
            If PixelModeToolStripMenuItem.Checked Then
                DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, i) = i
            Else
                DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, i) = Globals.Spectral(i)
            End If
            ' The null marker set above, so the chart starts empty until pixel data is written.
            DisplayPixelStream.Graph_Pixel_Array.PeData.Y(0, i) = CSng(-10000)
        Next

        ' Rebuilds the image with the new settings and data, and Refresh repaints the control.
        DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
        DisplayPixelStream.Graph_Pixel_Array.Refresh()

    End Sub

    ''' <summary>
    ''' Sets GraphArray's X values and axis label for the current pixel or wavelength mode and
    ''' resets every Y to null, so each call also clears any data already plotted.
    ''' </summary>
    Private Sub InitArrayPlot()
        'prepare images for rapid display.
        GraphArray.PeConfigure.PrepareImages = True

        GraphArray.PeData.ScaleForYData = 0

        If PixelModeToolStripMenuItem.Checked Then
            GraphArray.PeString.XAxisLabel = "Pixel"
        Else
            GraphArray.PeString.XAxisLabel = "Wavelength (nm)"
        End If

        GraphArray.PeData.Points = 256
        ' Keeps X increasing left to right in both modes.
        GraphArray.PeGrid.Option.InvertedXAxis = False

        For i = 0 To 255
            If PixelModeToolStripMenuItem.Checked Then
                ' For example, in pixel mode point 10 gets X = 10; in wavelength mode it gets
                ' Globals.Spectral(10).
                GraphArray.PeData.X(0, i) = i
            Else
                GraphArray.PeData.X(0, i) = Globals.Spectral(i)
            End If
            ' Matches NullDataValue, so no point is drawn until real readings arrive.
            GraphArray.PeData.Y(0, i) = CSng(-10000)
        Next

        ' Without this rebuild, the new axis label and X values would not appear on the plot.
        GraphArray.PeFunction.ReinitializeResetImage()
        GraphArray.Refresh()
    End Sub

#End Region


End Class
