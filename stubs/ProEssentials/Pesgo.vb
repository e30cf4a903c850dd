' Stand-in for the ProEssentials scientific graph control (Pesgo). It keeps what the code sets (data per
' subset and point, titles, axis ranges and settings), paints its subsets plainly, writes its picture to
' JPEG or PNG files, and with data hot spots on raises PeDataHotSpot for the point under a click.
Imports System.Drawing.Imaging
Imports Gigasoft.ProEssentials.Enums

''' <summary>A value per index, growing as indexes are set; an unset index reads as the default.</summary>
Public Class IndexedValues(Of T)
    Private ReadOnly values As New Dictionary(Of Integer, T)
    Default Public Property Item(index As Integer) As T
        Get
            Dim v As T = Nothing
            values.TryGetValue(index, v)
            Return v
        End Get
        Set(value As T)
            values(index) = value
        End Set
    End Property
End Class

Public Class PeDataClass
    Private subsetCount As Integer = 1, pointCount As Integer = 1
    Private xs(0, 0) As Single, ys(0, 0) As Single
    Public NullDataValue As Double
    Public NullDataValueX As Double
    Public AutoScaleData As Boolean
    Public ScaleForYData As ScaleForY

    Public Property Subsets As Integer
        Get
            Return subsetCount
        End Get
        Set(value As Integer)
            Resize(value, pointCount)
        End Set
    End Property

    Public Property Points As Integer
        Get
            Return pointCount
        End Get
        Set(value As Integer)
            Resize(subsetCount, value)
        End Set
    End Property

    Private Sub Resize(subsets As Integer, points As Integer)
        subsets = Math.Max(1, subsets) : points = Math.Max(1, points)
        Dim nx(subsets - 1, points - 1) As Single, ny(subsets - 1, points - 1) As Single
        For s = 0 To Math.Min(subsets, subsetCount) - 1
            For p = 0 To Math.Min(points, pointCount) - 1
                nx(s, p) = xs(s, p) : ny(s, p) = ys(s, p)
            Next
        Next
        xs = nx : ys = ny : subsetCount = subsets : pointCount = points
    End Sub

    ''' <summary>X of a point; setting a point past the end adds points (and subsets) up to it.</summary>
    Public Property X(subset As Integer, point As Integer) As Single
        Get
            Return If(subset < subsetCount AndAlso point < pointCount, xs(subset, point), 0)
        End Get
        Set(value As Single)
            Grow(subset, point)
            xs(subset, point) = value
        End Set
    End Property

    Public Property Y(subset As Integer, point As Integer) As Single
        Get
            Return If(subset < subsetCount AndAlso point < pointCount, ys(subset, point), 0)
        End Get
        Set(value As Single)
            Grow(subset, point)
            ys(subset, point) = value
        End Set
    End Property

    Private Sub Grow(subset As Integer, point As Integer)
        If subset >= subsetCount OrElse point >= pointCount Then Resize(Math.Max(subset + 1, subsetCount), Math.Max(point + 1, pointCount))
    End Sub

    Friend Sub Append(toX As Boolean, data As Single(), count As Integer)
        Dim target = If(toX, xs, ys)
        For s = 0 To subsetCount - 1
            For p = 0 To pointCount - 1 - count
                target(s, p) = target(s, p + count)
            Next
            For k = 0 To count - 1
                Dim i = s * count + k
                If i < data.Length AndAlso pointCount - count + k >= 0 Then target(s, pointCount - count + k) = data(i)
            Next
        Next
    End Sub
End Class

Public Class PeStringClass
    Public MainTitle As String = ""
    Public SubTitle As String = ""
    Public XAxisLabel As String = ""
    Public YAxisLabel As String = ""
    Public RYAxisLabel As String = ""
    Public ReadOnly SubsetLabels As New IndexedValues(Of String)
End Class

Public Class PeGridConfigureClass
    Public ManualScaleControlY As ManualScaleControl
    Public ManualMinY As Double
    Public ManualMaxY As Double
    Public ManualScaleControlRY As ManualScaleControl
    Public ManualMinRY As Double
    Public ManualMaxRY As Double
End Class

Public Class PeGridOptionClass
    Public InvertedXAxis As Boolean
End Class

Public Class PeGridZoomClass
    Public Mode As Boolean
End Class

Public Class PeGridClass
    Public ReadOnly Configure As New PeGridConfigureClass
    Public ReadOnly [Option] As New PeGridOptionClass
    Public ReadOnly Zoom As New PeGridZoomClass
    Public LineControl As GridLineControl
    Public Style As GridStyle
    Public WorkingAxis As Integer
    Public ReadOnly MultiAxesSubsets As New IndexedValues(Of Integer)
    Public ReadOnly OverlapMultiAxes As New IndexedValues(Of Integer)
End Class

Public Class HotSpotData
    Public Data1 As Integer
    Public Data2 As Integer
End Class

Public Class PeImageClass
    Private ReadOnly owner As Pesgo
    Friend Sub New(owner As Pesgo)
        Me.owner = owner
    End Sub

    Public Function JpegToFile(width As Integer, height As Integer, fileName As String) As Boolean
        Return owner.SaveImage(width, height, fileName, ImageFormat.Jpeg)
    End Function

    Public Function PngToFile(width As Integer, height As Integer, fileName As String) As Boolean
        Return owner.SaveImage(width, height, fileName, ImageFormat.Png)
    End Function
End Class

Public Class PeFunctionClass
    Private ReadOnly owner As Pesgo
    Private hotSpot As New HotSpotData
    Public ReadOnly Image As PeImageClass

    Friend Sub New(owner As Pesgo)
        Me.owner = owner
        Image = New PeImageClass(owner)
    End Sub

    ''' <summary>Takes in what the code set: the control repaints with it.</summary>
    Public Sub ReinitializeResetImage()
        owner.Invalidate()
    End Sub

    ''' <summary>Finds the data point nearest to a place on the control, for GetHotSpotData.</summary>
    Public Sub GetHotSpot(x As Integer, y As Integer)
        hotSpot = owner.PointAt(New Point(x, y))
    End Sub

    Public Function GetHotSpotData() As HotSpotData
        Return hotSpot
    End Function
End Class

Public Class PeConfigureClass
    Public PrepareImages As Boolean
    Public TextShadows As TextShadows
    Public CacheBmp As Boolean
End Class

Public Class PeColorClass
    Public GraphBackground As Color = Color.White
    Public BitmapGradientMode As Boolean
    Public ReadOnly SubsetColors As New IndexedValues(Of Color)
End Class

Public Class PeAllowClass
    Public Zooming As AllowZooming
    Public ZoomStyle As ZoomStyle
    Public FocalRect As Boolean
    Public Help As Boolean
    Public Popup As Boolean
End Class

Public Class PeCursorClass
    Public PromptTracking As Boolean
    Public PromptStyle As CursorPromptStyle
    Public PromptLocation As CursorPromptLocation
    Public LastMouseMove As Point
End Class

Public Class PeHotSpotClass
    Public Data As Boolean
End Class

Public Class PeMenuClass
    Public BorderType As MenuControl
    Public ShowLegend As MenuControl
    Public ViewingStyle As MenuControl
End Class

Public Class PeScrollbarClass
    Public ScrollingHorzZoom As Boolean
    Public ScrollingVertZoom As Boolean
End Class

Public Class PeDialogClass
    Public RandomPointsToExport As Boolean
End Class

Public Class PeUserInterfaceClass
    Public ReadOnly Allow As New PeAllowClass
    Public ReadOnly Cursor As New PeCursorClass
    Public ReadOnly HotSpot As New PeHotSpotClass
    Public ReadOnly Menu As New PeMenuClass
    Public ReadOnly Scrollbar As New PeScrollbarClass
    Public ReadOnly Dialog As New PeDialogClass
End Class

Public Class PePlotAllowClass
    Public [Step] As Boolean
    Public Bar As Boolean
End Class

Public Class PePlotOptionClass
    Public GradientBars As Integer
    Public LineShadows As Boolean
End Class

Public Class PePlotClass
    Public Method As SGraphPlottingMethod
    Public ReadOnly Methods As New IndexedValues(Of SGraphPlottingMethods)
    Public ReadOnly Allow As New PePlotAllowClass
    Public ReadOnly [Option] As New PePlotOptionClass
    Public DataShadows As DataShadows
    Public ReadOnly SubsetLineTypes As New IndexedValues(Of LineType)
    Public RYAxisComparisonSubsets As Integer
End Class

Public Class PeFontPartClass
    Public Bold As Boolean
    Public Font As String = "Arial"
End Class

Public Class PeFontClass
    Public Fixed As Boolean
    Public FontSize As FontSize
    Public ReadOnly Label As New PeFontPartClass
    Public ReadOnly MainTitle As New PeFontPartClass
    Public ReadOnly SubTitle As New PeFontPartClass
    Public SizeLegendCntl As Single = 1
    Public SizeAxisLabelCntl As Single = 1
    Public SizeTitleCntl As Single = 1
End Class

Public Class PeLineAnnotationClass
    Public ReadOnly XAxis As New IndexedValues(Of Double)
    Public ReadOnly XAxisColor As New IndexedValues(Of Color)
    Public ReadOnly XAxisType As New IndexedValues(Of LineAnnotationType)
    Public XAxisShow As Boolean
End Class

Public Class PeAnnotationClass
    Public Show As Boolean
    Public ReadOnly Line As New PeLineAnnotationClass
End Class

Public Class PeLegendClass
    Public Show As Boolean = True
    Public Location As LegendLocation
    Public ReadOnly SubsetLineTypes As New IndexedValues(Of LineType)
    Public ReadOnly SubsetPointTypes As New IndexedValues(Of PointType)
End Class

Public Class PeSpecialClass
    Public HObject As IntPtr
End Class

Public Class Pesgo
    Inherits Control

    Private Shared ReadOnly charts As New List(Of WeakReference)

    Public ReadOnly PeData As New PeDataClass
    Public ReadOnly PeString As New PeStringClass
    Public ReadOnly PeGrid As New PeGridClass
    Public ReadOnly PeFunction As PeFunctionClass
    Public ReadOnly PeConfigure As New PeConfigureClass
    Public ReadOnly PeColor As New PeColorClass
    Public ReadOnly PeUserInterface As New PeUserInterfaceClass
    Public ReadOnly PePlot As New PePlotClass
    Public ReadOnly PeFont As New PeFontClass
    Public ReadOnly PeAnnotation As New PeAnnotationClass
    Public ReadOnly PeLegend As New PeLegendClass
    Public ReadOnly PeSpecial As New PeSpecialClass

    ''' <summary>Raised, with hot spots on, for the data point under a click.</summary>
    Public Event PeDataHotSpot(sender As Object, e As EventArg.DataHotSpotEventArgs)

    Public Sub New()
        PeFunction = New PeFunctionClass(Me)
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        SyncLock charts
            charts.Add(New WeakReference(Me))
            ' HObject here is only this chart's place in the shared list, counting from 1, and
            ' FromHandle turns it back into the chart; in ProEssentials it is the handle of a
            ' native chart object.
            PeSpecial.HObject = New IntPtr(charts.Count)
        End SyncLock
    End Sub

    Friend Shared Function FromHandle(hObject As IntPtr) As Pesgo
        SyncLock charts
            Dim i = hObject.ToInt32() - 1
            Return If(i >= 0 AndAlso i < charts.Count, TryCast(charts(i).Target, Pesgo), Nothing)
        End SyncLock
    End Function

    Private Function PlotArea(size As Size) As Rectangle
        Return New Rectangle(60, 40, Math.Max(10, size.Width - 80), Math.Max(10, size.Height - 80))
    End Function

    Private Function IsNull(v As Single, isX As Boolean) As Boolean
        Return v = CSng(If(isX, PeData.NullDataValueX, PeData.NullDataValue)) AndAlso v <> 0
    End Function

    ''' <summary>The ranges drawn: the manual Y range when set, else the data's own.</summary>
    Private Sub Ranges(ByRef xmin As Single, ByRef xmax As Single, ByRef ymin As Single, ByRef ymax As Single)
        xmin = Single.MaxValue : xmax = Single.MinValue : ymin = Single.MaxValue : ymax = Single.MinValue
        For s = 0 To PeData.Subsets - 1
            For p = 0 To PeData.Points - 1
                Dim x = PeData.X(s, p), y = PeData.Y(s, p)
                If IsNull(x, True) OrElse IsNull(y, False) Then Continue For
                xmin = Math.Min(xmin, x) : xmax = Math.Max(xmax, x) : ymin = Math.Min(ymin, y) : ymax = Math.Max(ymax, y)
            Next
        Next
        ' Only the left Y axis takes a manual range here: ManualScaleControlRY, ManualMinRY,
        ' ManualMaxRY and RYAxisComparisonSubsets are stored but never read, so no right Y axis is
        ' drawn, unlike ProEssentials, which plots the comparison subsets against one.
        If PeGrid.Configure.ManualScaleControlY = ManualScaleControl.MinMax Then
            ymin = CSng(PeGrid.Configure.ManualMinY) : ymax = CSng(PeGrid.Configure.ManualMaxY)
        End If
        If xmin > xmax Then xmin = 0 : xmax = 1
        If ymin > ymax Then ymin = 0 : ymax = 1
        If xmax = xmin Then xmax = xmin + 1
        If ymax = ymin Then ymax = ymin + 1
    End Sub

    Private Function ToScreen(area As Rectangle, x As Single, y As Single, xmin As Single, xmax As Single, ymin As Single, ymax As Single) As PointF
        Dim fx = (x - xmin) / (xmax - xmin)
        If PeGrid.Option.InvertedXAxis Then fx = 1 - fx
        Return New PointF(area.Left + fx * area.Width, area.Bottom - (y - ymin) / (ymax - ymin) * area.Height)
    End Function

    ''' <summary>Draws titles, the frame with its axis ranges, and each subset as a line (or bars).</summary>
    Private Sub Draw(g As Graphics, size As Size)
        g.Clear(PeColor.GraphBackground)
        Dim area = PlotArea(size)
        Dim xmin, xmax, ymin, ymax As Single
        Ranges(xmin, xmax, ymin, ymax)
        ' The family is disposed here too: left to the finalizer thread, it is freed there while a paint may
        ' be using libgdiplus fonts, which is not safe.
        Using family = FontFamily.GenericSansSerif, font As New Font(family, 8), titleFont As New Font(family, 10, FontStyle.Bold)
            g.DrawString(PeString.MainTitle, titleFont, Brushes.Black, 5, 3)
            g.DrawString(PeString.SubTitle, font, Brushes.Black, 5, 20)
            g.DrawRectangle(Pens.Black, area)
            g.DrawString(PeString.XAxisLabel, font, Brushes.Black, area.Left + area.Width \ 2 - 30, area.Bottom + 18)
            g.DrawString(PeString.YAxisLabel, font, Brushes.Black, 2, area.Top - 14)
            g.DrawString(ymax.ToString("G4"), font, Brushes.Black, 2, area.Top)
            g.DrawString(ymin.ToString("G4"), font, Brushes.Black, 2, area.Bottom - 10)
            g.DrawString(xmin.ToString("G4"), font, Brushes.Black, area.Left, area.Bottom + 2)
            g.DrawString(xmax.ToString("G4"), font, Brushes.Black, area.Right - 30, area.Bottom + 2)
        End Using
        ' Drawing reads only the titles, axis labels, background, subset colours, plotting method,
        ' inverted X axis, manual Y range and null values; legends, line annotations, fonts, line
        ' and point types, grid lines and multiple axes are stored but never drawn, though
        ' ProEssentials draws them.
        Dim bars = PePlot.Method = SGraphPlottingMethod.Bar OrElse PePlot.Method = SGraphPlottingMethod.ColumnsFromZeroXY
        For s = 0 To PeData.Subsets - 1
            Dim color = PeColor.SubsetColors(s)
            If color.IsEmpty Then color = If(s = 0, Color.Blue, Color.Red)
            Using pen As New Pen(color, 2)
                Dim last As PointF? = Nothing
                For p = 0 To PeData.Points - 1
                    Dim x = PeData.X(s, p), y = PeData.Y(s, p)
                    If IsNull(x, True) OrElse IsNull(y, False) Then last = Nothing : Continue For
                    Dim pt = ToScreen(area, x, Math.Max(ymin, Math.Min(ymax, y)), xmin, xmax, ymin, ymax)
                    If bars Then
                        g.DrawLine(pen, pt.X, ToScreen(area, x, Math.Max(ymin, Math.Min(ymax, 0)), xmin, xmax, ymin, ymax).Y, pt.X, pt.Y)
                    ElseIf last.HasValue Then
                        g.DrawLine(pen, last.Value, pt)
                    End If
                    last = pt
                Next
            End Using
        Next
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Draw(e.Graphics, ClientSize)
    End Sub

    Friend Function SaveImage(width As Integer, height As Integer, fileName As String, format As ImageFormat) As Boolean
        Using bmp As New Bitmap(width, height)
            Using g = Graphics.FromImage(bmp)
                Draw(g, New Size(width, height))
            End Using
            bmp.Save(fileName, format)
        End Using
        Return True
    End Function

    ''' <summary>The subset (Data1) and point (Data2) drawn nearest to a place on the control.</summary>
    Friend Function PointAt(place As Point) As HotSpotData
        Dim area = PlotArea(ClientSize)
        Dim xmin, xmax, ymin, ymax As Single
        Ranges(xmin, xmax, ymin, ymax)
        Dim best As New HotSpotData, bestDistance = Single.MaxValue
        For s = 0 To PeData.Subsets - 1
            For p = 0 To PeData.Points - 1
                Dim pt = ToScreen(area, PeData.X(s, p), Math.Max(ymin, Math.Min(ymax, PeData.Y(s, p))), xmin, xmax, ymin, ymax)
                Dim d = Math.Abs(pt.X - place.X)
                If d < bestDistance Then bestDistance = d : best = New HotSpotData With {.Data1 = s, .Data2 = p}
            Next
        Next
        Return best
    End Function

    ''' <summary>
    ''' Mouse input here only records the place and raises hot spots; there is no zooming, cursor
    ''' prompt or popup menu, which ProEssentials offers through the PeUserInterface settings.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        PeUserInterface.Cursor.LastMouseMove = e.Location
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        PeUserInterface.Cursor.LastMouseMove = e.Location
        MyBase.OnMouseClick(e)
        ' Any click with data hot spots on raises the event, picking the point whose drawn X is
        ' nearest the click's X whatever the vertical distance, null points included;
        ' ProEssentials raises it only when the click lands on a point's hot spot.
        If PeUserInterface.HotSpot.Data Then
            Dim spot = PointAt(e.Location)
            RaiseEvent PeDataHotSpot(Me, New EventArg.DataHotSpotEventArgs(spot.Data1, spot.Data2))
        End If
    End Sub
End Class
