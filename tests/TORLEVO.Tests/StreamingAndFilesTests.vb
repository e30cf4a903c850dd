Imports System.IO
Imports TORLEVO

''' <summary>Connection, streaming, data files and images, through the main form's controls.</summary>
<Collection("Program")>
Public Class StreamingAndFilesTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        p = fixture
    End Sub

    ''' <summary>The frames of a converted .abd file: the rows after the Frame# heading, 256 values each.</summary>
    Private Function FrameRows(csv As String) As List(Of Double())
        ' Skips to the heading that contains "Frame#", then takes lines up to one starting with
        ' "***". Only rows with a numeric third field are kept, and their values are read from the
        ' fourth field on, at most 256 per row.
        Return IO.File.ReadAllLines(csv).SkipWhile(Function(l) Not l.Contains("Frame#")).Skip(1).TakeWhile(Function(l) Not l.StartsWith("***")) _
            .Select(Function(l) l.Split(","c)).Where(Function(f) f.Length > 3 AndAlso IsNumeric(f(2))).Select(Function(f) f.Skip(3).Take(256).Select(Function(v) Val(v)).ToArray()).ToList()
    End Function

    <Fact>
    Public Sub ConnectSelectAndDisconnect()
        ' The integration time is set straight on the board, so the trackbar can only show 321 if
        ' reconnecting reads the setting back.
        p.ReadBoard(Function(b) b.SetIntegrationTime(0, 321))
        p.Run(Sub()
                  ' Closing the boards must empty both the connected list and the query list.
                  p.Click(p.Form.closeboards_Button)
                  Assert.Empty(p.Form.connectedboards_ListBox.Items)
                  Assert.Empty(p.Form.querybrd_ListBox.Items)
                  p.Click(p.Form.connect2boards_Button)
                  Assert.StartsWith("BoardID 0 = PELRETOR PbS/PbSe Array Board; Serial #: 1001; Firmware #: 310; TEC: Yes", p.Form.connectedboards_ListBox.Items(0).ToString())
                  Assert.Contains("Serial # = 1001", p.Form.querybrd_ListBox.Items.Cast(Of String))
                  Assert.Equal(321, p.Form.inttime_TrackBar.Value)
              End Sub)
    End Sub

    <Fact>
    Public Sub StreamingPlotsEachFrameAndTheChosenPixelsStatistics()
        p.Run(Sub()
                  p.Form.graphs_TabControl.SelectedTab = p.Form.TabPage_PixelStream
                  p.Form.pixel_graph_ComboBox.SelectedIndex = 100
                  ' The -1 marker and the emptied text box let the stream condition and the
                  ' asserts detect values written by this run.
                  p.Form.GraphArray.PeData.Y(0, 100) = -1
                  p.Form.pixel_mean_TextBox.Text = ""
              End Sub)
        p.Stream(Function() p.Form.pixel_mean_TextBox.Text <> "")
        ' The expected volts are raw counts divided by ConversionReference. For example, 2000
        ' counts over a reference of 1000 gives 2.0 V.
        Dim expected = p.BoardFrame()(100) / ConversionReference
        p.Run(Sub()
                  Assert.InRange(p.Form.GraphArray.PeData.Y(0, 100), expected - 0.01, expected + 0.01)
                  Assert.InRange(Val(p.Form.pixel_value_TextBox.Text), expected - 0.01, expected + 0.01)
                  Assert.InRange(Val(p.Form.pixel_mean_TextBox.Text), expected - 0.01, expected + 0.01)
                  Assert.InRange(Val(p.Form.pixel_stddev_TextBox.Text), 0.01, 1)
                  ' With NoPlot on, the text boxes still update but the chart point must keep its
                  ' -1 marker.
                  p.Form.NoPlot_CheckBox.Checked = True
                  p.Form.GraphArray.PeData.Y(0, 100) = -1
                  p.Form.pixel_value_TextBox.Text = ""
              End Sub)
        p.Stream(Function() p.Form.pixel_value_TextBox.Text <> "")
        p.Run(Sub()
                  Assert.Equal(-1.0F, p.Form.GraphArray.PeData.Y(0, 100))
                  p.Form.NoPlot_CheckBox.Checked = False
                  ' Turning NoPlot off and grabbing plots the pixel again.
                  p.Click(p.Form.grab_Button)
                  Assert.InRange(p.Form.GraphArray.PeData.Y(0, 100), expected - 0.01, expected + 0.01)
              End Sub)
    End Sub

    <Fact>
    Public Sub YRangeControlsActOnTheChart()
        p.Run(Sub()
                  p.Form.Yaxis_max_TrackBar.Value = 100
                  ' Setting Value does not raise Scroll, so the form's handler is invoked by
                  ' reflection. The reset must then restore 4.3 and -0.2, to 3 decimals.
                  p.Form.GetType().GetMethod("Yaxis_max_TrackBar_Scroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p.Form, {Nothing, EventArgs.Empty})
                  Assert.NotEqual(4.3, p.Form.GraphArray.PeGrid.Configure.ManualMaxY, 3)
                  p.Click(p.Form.ResetXY_Button)
                  Assert.Equal(4.3, p.Form.GraphArray.PeGrid.Configure.ManualMaxY, 3)
                  Assert.Equal(-0.2, p.Form.GraphArray.PeGrid.Configure.ManualMinY, 3)
              End Sub)
    End Sub

    <Fact>
    Public Sub StandaloneChartShowsTheSameFrames()
        p.Run(Sub()
                  p.Form.StandalonePixelStreamChartToolStripMenuItem.PerformClick()
                  Assert.True(DisplayPixelStream_.Visible)
                  ' A -1 marker on point 50 of the standalone chart lets the stream stop once that
                  ' chart has drawn a real frame.
                  DisplayPixelStream_.Graph_Pixel_Array.PeData.Y(0, 50) = -1
                  p.Click(p.Form.grab_Button)
              End Sub)
        p.Stream(Function() DisplayPixelStream_.Graph_Pixel_Array.PeData.Y(0, 50) <> -1)
        p.Run(Sub()
                  Assert.Equal(p.Form.GraphArray.PeData.Y(0, 50), DisplayPixelStream_.Graph_Pixel_Array.PeData.Y(0, 50), 0.005)
                  DisplayPixelStream_.Close()
                  ' Closing the standalone chart must also uncheck its menu item.
                  Assert.False(DisplayPixelStream_.Visible)
                  Assert.False(p.Form.StandalonePixelStreamChartToolStripMenuItem.Checked)
              End Sub)
    End Sub

    Private ReadOnly Property DisplayPixelStream_ As DisplayPixelStream
        Get
            ' Read on each use, so each access returns the current default instance.
            Return Global.TORLEVO.My.MyProject.Forms.DisplayPixelStream
        End Get
    End Property

    <Fact>
    Public Sub ClickingAChartPointChoosesThatPixel()
        p.Run(Sub()
                  p.Form.graphs_TabControl.SelectedTab = p.Form.TabPage_PixelStream
                  p.Click(p.Form.grab_Button)
                  Dim chart = p.Form.GraphArray
                  Dim x = chart.PeData.X(0, 0), lastX = chart.PeData.X(0, 255)
                  ' Maps pixel 77's X onto a plot area assumed to start 60 px in and span the
                  ' client width minus 80. If X ran 0 to 255 on an 880 px chart, the click would
                  ' land at 60 + 77/255 × 800 ≈ 302.
                  Dim place As New Point(CInt(60 + (chart.PeData.X(0, 77) - x) / (lastX - x) * (chart.ClientSize.Width - 80)), 100)
                  ' The mouse click is raised through the protected OnMouseClick, as a user's
                  ' click would raise it.
                  chart.GetType().GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(chart, {New MouseEventArgs(MouseButtons.Left, 1, place.X, place.Y, 0)})
                  Assert.Equal(77, p.Form.pixel_graph_ComboBox.SelectedIndex)
              End Sub)
    End Sub

    <Fact>
    Public Sub StreamedFramesGoToAnAbdFileWithHeaderAndCsv()
        Dim baseName = Path.Combine(p.Folder, "stream")
        ' These are functions, not variables, so each use gets the current default instance, which
        ' can be a new form once the old one is closed.
        Dim ops = Function() Global.TORLEVO.My.MyProject.Forms.fileops
        Dim describe = Function() Global.TORLEVO.My.MyProject.Forms.datadescriptdialog
        ' Queues the .abd path for the save dialog. Choosing the file must open the description
        ' dialog.
        Dim setup = Sub(name As String)
                        p.Answerer.Files.Enqueue(Path.Combine(p.Folder, name & ".abd"))
                        p.Click(ops().setfile_Button)
                        Assert.True(describe().Visible)
                    End Sub
        ' Sets saving by frame count, the count text and data type 0.
        Dim grab = Sub(frames As String)
                       ops().savebyframes_RadioButton.Checked = True
                       ops().frames2grab_TextBox.Text = frames
                       ops().savedatatype_ComboBox.SelectedIndex = 0
                   End Sub
        ' The header display's value for a label, as the text after it.
        Dim header = Function(abd As String, label As String)
                         p.Answerer.Files.Enqueue(abd)
                         p.Click(p.Form.readbinaryheader_Button)
                         ' Takes the first header line that starts with the label, and returns the
                         ' rest of it trimmed.
                         Return Global.TORLEVO.My.MyProject.Forms.HeaderInfoForm.headerinfo_TextBox.Lines.First(Function(l) l.StartsWith(label)).Substring(label.Length).Trim()
                     End Function
        ' Integration 2000 is set on the board, and connecting reads it into the form before the
        ' grab.
        p.ReadBoard(Function(b) b.SetIntegrationTime(0, 2000))
        p.Run(Sub()
                  p.Click(p.Form.connect2boards_Button)
                  ' Charge well 0 and the 100 µs trigger delay are checked later in the header (1
                  ' pF, about 0.00010006 s) and in the CSV.
                  p.Form.chargewell_ComboBox.SelectedIndex = 0
                  p.Click(p.Form.trigdelay_100us_Button)
                  p.Form.DisplayDataAcquisitionDialogToolStripMenuItem.PerformClick()
                  setup("stream")
                  describe().description_TextBox.Text = "bench run"
                  p.Click(describe().OK_Button)
                  grab("5")
              End Sub)
        ' The first file made from the base name gets the suffix "001".
        Dim file = baseName & "001.abd"
        ' Streams until the GRAB button is enabled again, as it is expected to be after the five
        ' frames are written. The grab is clicked once the loop runs.
        p.Stream(Function() ops().grabdata_Button.Enabled, Sub() p.Click(ops().grabdata_Button))
        Dim frame = p.BoardFrame()
        p.Run(Sub()
                  Assert.Equal("bench run", header(file, "DESCRIPTION:"))
                  Assert.Equal(1, Val(header(file, "CHARGE WELL SIZE (pF):")))
                  Assert.InRange(Val(header(file, "TRIGGER DELAY TIME (sec):")), 0.00010005, 0.00010007)
                  p.Answerer.Files.Enqueue(file)
                  p.Click(p.Form.convertdatafile_Button)
              End Sub)
        Assert.Contains("ChargeWell Size (pF):, 1", IO.File.ReadAllLines(baseName & "001.csv"))
        Dim rows = FrameRows(baseName & "001.csv")
        Assert.Equal(5, rows.Count)
        ' Each saved frame's pixel 40 must lie within ±10 counts of a fresh board frame, in volts.
        Assert.All(rows, Sub(row) Assert.InRange(row(40), (frame(40) - 10) / ConversionReference, (frame(40) + 10) / ConversionReference))
        ' A cancelled description leaves it empty, and GRAB on the reopened dialog writes that.
        p.Run(Sub()
                  setup("blank")
                  p.Click(describe().Cancel_Button)
                  ops().Close()
                  p.Form.DisplayDataAcquisitionDialogToolStripMenuItem.PerformClick()
                  Assert.True(ops().grabdata_Button.Enabled)
                  ' A count too large for Integer is expected to become Integer.MaxValue rather
                  ' than fail.
                  grab("99999999999")
                  Assert.Equal(Integer.MaxValue, frames2grab)
                  grab("2")
                  ' With the increment at 1000 the suffix grows past three digits, so the file is
                  ' named blank1000.abd.
                  datafileincrement = 1000 ' as after 999 grabs
              End Sub)
        p.Stream(Function() ops().grabdata_Button.Enabled, Sub() p.Click(ops().grabdata_Button))
        Assert.True(IO.File.Exists(Path.Combine(p.Folder, "blank1000.abd")))
        p.Run(Sub()
                  Assert.Equal("", header(Path.Combine(p.Folder, "blank1000.abd"), "DESCRIPTION:"))
                  p.Form.chargewell_ComboBox.SelectedIndex = 7
                  ops().Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub DirectGrabWritesNFramesAndRefusesBadCounts()
        Dim file = Path.Combine(p.Folder, "direct.abd")
        p.Run(Sub()
                  ' Counts of 0 and 70000 must each be refused with a message and write no file.
                  ' The grab of 12 then updates the speed box, and the conversion yields 12 frame
                  ' rows.
                  p.Form.numframes2grab_TextBox.Text = "0"
                  p.Click(p.Form.Directgrab_Button)
                  Assert.Contains("Less than 1 frames not supported", p.Answerer.Messages.Last())
                  p.Form.numframes2grab_TextBox.Text = "70000"
                  p.Click(p.Form.Directgrab_Button)
                  Assert.Contains("Greater than 65,535 frames not supported", p.Answerer.Messages.Last())
                  Assert.False(IO.File.Exists(file))
                  p.Form.numframes2grab_TextBox.Text = "12"
                  p.Answerer.Files.Enqueue(file)
                  p.Click(p.Form.Directgrab_Button)
                  Assert.NotEqual("---------------", p.Form.grabspeed_TextBox.Text)
                  p.Answerer.Files.Enqueue(file)
                  p.Click(p.Form.convertdatafile_Button)
              End Sub)
        Assert.Equal(12, FrameRows(Path.ChangeExtension(file, ".csv")).Count)
    End Sub

    <Fact>
    Public Sub ChartImagesAreSaved()
        Dim jpg = Path.Combine(p.Folder, "chart.jpg"), png = Path.Combine(p.Folder, "chart.png")
        p.Run(Sub()
                  p.Click(p.Form.grab_Button)
                  ' Each image path is queued just before its save button opens the file dialog.
                  ' The fixture then checks that both files are 800 by 600.
                  p.Answerer.Files.Enqueue(jpg)
                  p.Click(p.Form.savepixelchart_jpg_Button)
                  p.Answerer.Files.Enqueue(png)
                  p.Click(p.Form.savepixelchart_png_Button)
              End Sub)
        p.AssertChartImages(jpg, png)
    End Sub

    <Fact>
    Public Sub PushbroomScrollsAndSavesItsImage()
        Dim file = Path.Combine(p.Folder, "pushbroom.png")
        p.Run(Sub()
                  p.Form.graphs_TabControl.SelectedTab = p.Form.TabPage_Pushbroom
                  ' Clearing the image lets the stream stop once the pushbroom has drawn a new
                  ' one.
                  p.Form.Pushbroom_PictureBox.Image = Nothing
              End Sub)
        p.Stream(Function() p.Form.Pushbroom_PictureBox.Image IsNot Nothing)
        p.Run(Sub()
                  p.Answerer.Files.Enqueue(file)
                  p.Click(p.Form.SavePBImage_Button)
                  p.Form.graphs_TabControl.SelectedTab = p.Form.TabPage_PixelStream
              End Sub)
        ' The saved file is read on the UI thread, where all GDI+ work here runs.
        p.Run(Sub()
                  Using image = Drawing.Image.FromFile(file)
                      Assert.True(image.Width > 0)
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub SuppressingCommErrorPopupsTogglesTheLibrary()
        ' Reads the private BoardComs field, then its showboardcomerrors flag: true means popups
        ' are shown, so it must be the inverse of the menu's check.
        Dim field = p.Form.GetType().GetField("BoardComs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim state = Function() CBool(field.GetValue(p.Form).GetType().GetField("showboardcomerrors", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(field.GetValue(p.Form)))
        p.Run(Sub()
                  Dim before = p.Form.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Checked
                  p.Form.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.PerformClick()
                  Assert.NotEqual(before, p.Form.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Checked)
                  Assert.Equal(Not p.Form.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Checked, state())
                  ' A second click must bring the check back to its starting state.
                  p.Form.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.PerformClick()
                  Assert.Equal(before, p.Form.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Checked)
              End Sub)
    End Sub
End Class
