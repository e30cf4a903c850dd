Imports System.IO
Imports System.Drawing.Imaging
Imports Gigasoft.ProEssentials.Enums

Public Class DarkCurrentUniformityForm
    ''' <summary>
    ''' Holds the pixel indices 0 to 255 used as the plot's X values. It is filled once, on Load.
    ''' </summary>
    Dim DarkXaxis(0 To 255) As Single
    ''' <summary>
    ''' These start values are overwritten by ComputeDarkUniformity before any label or file shows
    ''' them.
    ''' </summary>
    Dim DarkMax As Single = -1000
    Dim DarkMin As Single = 1000
    Dim DarkAvg As Single = 0
    Dim DarkSTD As Single = 0

    Private Sub DarkCurrentUniformityForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call DarkGraphInit()
        Dim Xix As Integer
        For Xix = 0 To 255
            DarkXaxis(Xix) = Xix
        Next

        ' The coefficients are read from the board and the statistics computed before plotting,
        ' because the plot draws DarkSkimValues as they stand.
        Call ComputeDarkUniformity()  'Calls the Dark current uniformity calculation and displays 
        Call PlotDarkUniformity()  'Plots the Dark current uniformity
    End Sub

    Private Sub DarkGraphInit()

        Me.Darkgraph.PeString.XAxisLabel = "Pixel #"
        Me.Darkgraph.PeString.YAxisLabel = "On-Plane Dark Current Subtraction Coefficient Value (0-255)"
        Me.Darkgraph.PeString.MainTitle = "Array Dark Current Subtraction Profile (L -> R Read)"
        If TECPowerstate = 1 Then
            Me.Darkgraph.PeString.SubTitle = "Detector Operating Temperature: " & Trim(Str(ArrayTemperature)) & " Degrees C"  'Subtitle at top of graph
        Else
            Me.Darkgraph.PeString.SubTitle = "Detector Operating Temperature: TEC Off"  'Subtitle at top of graph
        End If
        Me.Darkgraph.PeFont.MainTitle.Bold = True
        Me.Darkgraph.PeFont.SizeTitleCntl = 1.0!
        Me.Darkgraph.PeFont.SubTitle.Bold = True
        Me.Darkgraph.PeFont.SubTitle.Font = "Arial"
        Me.Darkgraph.PeFont.SizeAxisLabelCntl = 1.2!
        Me.Darkgraph.PePlot.DataShadows = DataShadows.None 'Data Shadows

        Me.Darkgraph.PeData.Subsets = 1
        ' PlotDarkUniformity sets Points to 256 before it writes any data, so this count only
        ' holds until the first plot.
        Me.Darkgraph.PeData.Points = 110
        Me.Darkgraph.PeData.NullDataValue = -99999D
        Me.Darkgraph.PeData.NullDataValueX = -99999D
        Me.Darkgraph.PeData.AutoScaleData = True
        Me.Darkgraph.PeData.ScaleForYData = 0

        Me.Darkgraph.PeUserInterface.Allow.Zooming = AllowZooming.HorzAndVert  'Allows Zooming Horizontally and Vertically
        Me.Darkgraph.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        Me.Darkgraph.PeUserInterface.Scrollbar.ScrollingVertZoom = True

        Me.Darkgraph.PeGrid.LineControl = GridLineControl.Both
        Me.Darkgraph.PeGrid.Style = GridStyle.Dot

        ' The fixed Y range of -10 to 270 keeps the 0-255 coefficient range in view with a margin.
        Me.Darkgraph.PeGrid.Configure.ManualScaleControlY = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
        Me.Darkgraph.PeGrid.Configure.ManualMinY = -10
        Me.Darkgraph.PeGrid.Configure.ManualMaxY = 270

        'Show Annotation Line for the Plane Values
        Me.Darkgraph.PeAnnotation.Show = True
        Me.Darkgraph.PeAnnotation.Line.XAxisShow = True
        Me.Darkgraph.PeAnnotation.Line.XAxisColor(0) = Color.Red
        Me.Darkgraph.PeAnnotation.Line.XAxisColor(1) = Color.Red
        Me.Darkgraph.PeAnnotation.Line.XAxisType(0) = CType(9, LineAnnotationType)
        Me.Darkgraph.PeAnnotation.Line.XAxisType(1) = CType(9, LineAnnotationType)

        Me.Darkgraph.PePlot.Method = CType(12, SGraphPlottingMethod)
        Me.Darkgraph.PePlot.SubsetLineTypes(0) = CType(9, LineType)        'Sets line style for Y1 data
        Me.Darkgraph.PeColor.SubsetColors(0) = Color.Red
        Me.Darkgraph.PeColor.GraphBackground = Color.LightYellow

    End Sub

    Private Sub PlotDarkUniformity()
        Dim Dix As Integer

        ' The subtitle is set again on each plot, so an update shows the current TEC state and
        ' temperature. The temperature appears only when TECPowerstate is 1.
        If TECPowerstate = 1 Then
            Me.Darkgraph.PeString.SubTitle = "Detector Operating Temperature: " & Trim(Str(ArrayTemperature)) & " Degrees C"  'Subtitle at top of graph
        Else
            Me.Darkgraph.PeString.SubTitle = "Detector Operating Temperature: TEC Off"  'Subtitle at top of graph
        End If

        Me.Darkgraph.PeConfigure.PrepareImages = True
        Me.Darkgraph.PeData.ScaleForYData = 0

        ' Points must be 256 before the loop below writes X and Y at indices 0 to 255.
        Me.Darkgraph.PeData.Points = 256

        For Dix = 0 To 255
            Me.Darkgraph.PeData.X(0, Dix) = DarkXaxis(Dix)
            Me.Darkgraph.PeData.Y(0, Dix) = DarkSkimValues(Dix)
        Next
        ' The data is written first and the image is rebuilt afterwards, so the new values show on
        ' the refresh.
        Me.Darkgraph.PeFunction.ReinitializeResetImage()
        Darkgraph.Refresh()

    End Sub

    Private Sub ComputeDarkUniformity()
        'Get Dark Skim array values from the board
        Call My.Forms.TORLEVO.ReadOnPlaneCoefficients()


        ' The statistics use DarkSkimValues just refreshed by the board read above, over its first
        ' 256 entries.
        DarkMax = array_max_1D(DarkSkimValues, 256)
        DarkMin = array_min_1D(DarkSkimValues, 256)

        ' Int floors the value to three decimals, e.g. 12.34567 becomes 12345.67, then 12345, then
        ' 12.345. A negative value moves down: -1.2345 becomes -1.235.
        DarkAvg = Int(array_mean_1D(DarkSkimValues, 256) * 1000) / 1000
        DarkSTD = Int(array_stdev_1D(DarkSkimValues, 256) * 1000) / 1000

        ' Str also adds a leading space before non-negative values in these labels.
        DarkAvg_Label.Text = Str(DarkAvg)
        DarkMax_Label.Text = Str(DarkMax)
        DarkMin_Label.Text = Str(DarkMin)
        DarkSTD_Label.Text = Str(DarkSTD)
    End Sub

    Private Sub UpdateGraphToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateGraphToolStripMenuItem.Click
        Call UpdateDarkCurrentGraph()
    End Sub

    ''' <summary>
    ''' This method is public, so the graph and statistics can be refreshed from outside this form
    ''' as well as from the menu.
    ''' </summary>
    Public Sub UpdateDarkCurrentGraph()
        Call ComputeDarkUniformity()  'Calls the Dark current uniformity calculation and displays 
        Call PlotDarkUniformity()  'Plots the Dark current uniformity
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        'This performs a screen image taking a photo of the screen.
        Dim mygraph = Me.CreateGraphics()
        Dim ImageSize As System.Drawing.Size = Me.Size
        ' The capture size is fixed and not taken from Me.Size, so resizing the form does not
        ' change the captured area.
        ImageSize.Width = 774   'Offset to not take the window frame and title bar
        ImageSize.Height = 494   'Offset to not take the window frame and title bar
        Dim myimage As New Bitmap(ImageSize.Width, ImageSize.Height, mygraph)
        mygraph.Dispose()
        Dim memoryimage As Graphics = Graphics.FromImage(myimage)
        ' The +8 and +54 offsets are measured from the window's outer corner on screen. Whatever
        ' is on screen there is copied, including any window that overlaps this one.
        memoryimage.CopyFromScreen(Me.Location.X + 8, Me.Location.Y + 54, 0, 0, ImageSize)
        memoryimage.Dispose()

        'Use the Save File Dialog Control in the ToolBox, "Dialogs" Tab
        ' Create an instance of the dialog control and set its properties.
        Dim fileDialog As New System.Windows.Forms.SaveFileDialog

        Dim ImageFormat As String = ""

        fileDialog.Filter = "JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|24 bit Bitmap (*.bmp)|*.bmp|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        fileDialog.FilterIndex = 1
        fileDialog.RestoreDirectory = True
        fileDialog.Title = "Save Screen Image to"

        ' Displays the dialog to select file to be saved to. 
        If fileDialog.ShowDialog() = DialogResult.OK Then
            ' The file extension chooses the format, and the match ignores case. An unrecognised
            ' extension falls to Case Else and nothing is written.
            ImageFormat = LCase(Path.GetExtension(fileDialog.FileName)).TrimStart("."c)
            Select Case ImageFormat
                Case "jpg", "jpeg"
                    ' Get image codec for JPG.
                    Dim Jpeg As ImageCodecInfo = GetEncoder(System.Drawing.Imaging.ImageFormat.Jpeg)
                    Dim EncoderQuality As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
                    Dim EncoderParameters As EncoderParameters = New EncoderParameters(1)   'One because only one parameter is being specified.
                    ' JPEG quality runs from 0 to 100.
                    Dim EncoderParameter As New EncoderParameter(EncoderQuality, 95L)  'Quality = 95
                    EncoderParameters.Param(0) = EncoderParameter
                    myimage.Save(fileDialog.FileName, Jpeg, EncoderParameters)

                Case "png"
                    myimage.Save(fileDialog.FileName, System.Drawing.Imaging.ImageFormat.Png)
                Case "bmp"
                    myimage.Save(fileDialog.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
                Case "tif", "tiff"
                    myimage.Save(fileDialog.FileName, System.Drawing.Imaging.ImageFormat.Tiff)
                Case Else
                    MsgBox("Can't Determine File Format Based on File Extension Used", vbCritical, "File NOT Written")
            End Select
        End If
        myimage.Dispose()
    End Sub

    ' https://msdn.microsoft.com/en-us/library/system.drawing.imaging.imagecodecinfo(v=vs.110).aspx
    ' Returns the image codec with the given format
    Private Function GetEncoder(ByVal format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo

        ' Returns Nothing when no codec's FormatID matches the format's Guid.
        Dim codecs As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
        Dim codec As System.Drawing.Imaging.ImageCodecInfo
        For Each codec In codecs
            If (codec.FormatID = format.Guid) Then
                Return codec
            End If
        Next
        Return Nothing

    End Function

    Private Sub SaveData2CSVToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveData2CSVToolStripMenuItem.Click
        ' Create an instance of the dialog control and set its properties.
        Dim fileDialog As New System.Windows.Forms.SaveFileDialog

        ' Set filter to show only a certain file type. First part of string is a description that
        'is seen in the "Files of Type:" section. The description and the file type are separated
        'by the | character. The second part of the string tells the access what to look for when
        'displaying files. Multiple file types can be displayed by separating the types with the
        ';(semicolon).
        fileDialog.Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
        fileDialog.FilterIndex = 1
        fileDialog.RestoreDirectory = True
        fileDialog.Title = "Select Filename to Save To CSV"

        ' Displays the dialog to select file to be saved to. 
        If fileDialog.ShowDialog() = DialogResult.OK Then      'shows the savefiledialog() command and click events 
            Using outputFile As New StreamWriter(fileDialog.FileName)                'Define Outputfile as Streamwriter

                'Write Status bar Data
                outputFile.WriteLine("On-Plane Dark Current Subtraction Coefficient Values (L->R Read)")
                If TECPowerstate = 1 Then
                    outputFile.WriteLine("Detector Operating Temperature:," & Trim(Str(ArrayTemperature)) & ",Degrees C")
                Else
                    outputFile.WriteLine("Detector Operating Temperature:,TEC Off,Degrees C")
                End If
                outputFile.WriteLine("")
                outputFile.WriteLine("Subtraction Coeff Max =," & Str(DarkMax))
                outputFile.WriteLine("Subtraction Coeff Min =," & Str(DarkMin))
                ' Max and Min come from the last ComputeDarkUniformity, while the mean and
                ' deviation are recomputed here from the current DarkSkimValues. They match the
                ' labels only if DarkSkimValues has not changed since then.
                outputFile.WriteLine("Subtraction Coeff Mean =," & Str(Int(array_mean_1D(DarkSkimValues, 256) * 1000) / 1000))
                outputFile.WriteLine("Subtraction Coeff StdDev =," & Str(Int(array_stdev_1D(DarkSkimValues, 256) * 1000) / 1000))

                outputFile.WriteLine("")
                outputFile.WriteLine("Det#, Dark Current Subtraction Coeff")              'write a new string that states the Header
                Dim i As Integer
                For i = 0 To 255
                    ' Str puts a leading space before non-negative numbers, so each CSV field
                    ' starts with a space.
                    outputFile.WriteLine(Str(i) & "," & Str(DarkSkimValues(i)))
                Next

                outputFile.Close()
            End Using
        End If
    End Sub

End Class
