Option Strict On
Imports System.IO
Imports Gigasoft.ProEssentials.Enums
Imports Gigasoft.ProEssentials

Partial Public Class TORLEVO

    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "TEC Stuff"

    Private Sub TEC_Poll_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TEC_Poll_Timer.Tick
        Dim newrate As Single

        '6.1.23:
        TEC_Polling_ElapsedTimeHit = True

        ' TEC polling, including the rate update below, is skipped entirely while
        ' GetDataLoopActiveFlag is 1.
        If (GetDataLoopActiveFlag <> 1) Then
            If (ArrayBoardData.TECInstalledFlag = 1 And ArrayBoardData.TECstatus_Power = 1) Then
                If TEC_Polling_CheckBox.Checked = True Then
                    UpdateTEC_StatusInfo()
                    TECsamplenumber = TECsamplenumber + 1
                    ' Wraps back to 1 instead of growing without bound.
                    If (TECsamplenumber > 8000000000000000000.0#) Then TECsamplenumber = 1 ' To prevent overflow
                    Plot_TECData()
                    ' DoEvents lets pending messages run here, including clicks and other timer
                    ' ticks, before the rate logic below.
                    Application.DoEvents()  'Make Sure Plots Updated Before Anything Else Happens.
                    'Handle autorate: 
                    If (ArrayBoardData.TECstatus_Stability = 1) Then
                        TEC_Poll_AutoRateInterval = TEC_SlowPoll
                        If (TEC_Poll_AutoSetRate = True) Then 'Set new polling rate 
                            newrate = TEC_SlowPoll
                            TEC_PollingInterval = newrate
                            ' The interval is held in seconds; 2.5 becomes 2500 ms.
                            TEC_Poll_Timer.Interval = CInt(TEC_PollingInterval * 1000)
                            TEC_Polling_CheckBox.Text = "Poll TEC (Interval =" & Str(TEC_SlowPoll) & " sec)"
                        End If
                    Else
                        TEC_Poll_AutoRateInterval = TEC_FastPoll
                        If (TEC_Poll_AutoSetRate = True) Then 'Set new polling rate 
                            newrate = TEC_FastPoll
                            TEC_PollingInterval = newrate
                            TEC_Poll_Timer.Interval = CInt(TEC_PollingInterval * 1000)
                            TEC_Polling_CheckBox.Text = "Poll TEC (Interval =" & Str(TEC_FastPoll) & " sec)"
                        End If
                    End If
                End If
            End If
        End If
        Application.DoEvents()
    End Sub

    Private Sub TEC_Logging_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TEC_Logging_Timer.Tick
        Dim IOWriter As BinaryWriter

        'Update Data Logging to File:
        TEC_Logging_ElapsedTimeHit = True
        If (GetDataLoopActiveFlag <> 1) Then
            ' A grab request starts only when the TEC is powered; otherwise the flag stays set and
            ' the check below stops the timer.
            If (TECDatagrabFlag = 1 And ArrayBoardData.TEC_PowerState = 1) Then 'We are requesting a grab of data, turn on timer upon change of state:

                TECDataLogging.tecloggingstatus_Label.Text = "Logging"
                TECDatagrabFlag = 0
                TECgrabactiveFlag = 1

                ' FileMode.Create empties any existing file of this name; the header is written
                ' once per grab request because TECDatagrabFlag was just cleared.
                IOWriter = New BinaryWriter(File.Open(TECDataFileName, FileMode.Create))
                'Write the Setpoint Temp that is set:
                ArrayTemperature = CSng(Int(ComputeTECSetPointTemp(tecsetpoint_TrackBar.Value, 1) * 100) / 100)
                IOWriter.Write(ArrayTemperature)
                ' TECgrabtime is in ms, so 5000 is stored as 5 seconds.
                IOWriter.Write(CSng(TECgrabtime / 1000)) 'Seconds between data points in file
                IOWriter.Close()

            End If

            ' Stopping puts the logging dialog's buttons back in their idle state; the grab button
            ' is enabled only when a base name other than "Not Set" exists.
            If (TECgrabactiveFlag = 0 Or ArrayBoardData.TEC_PowerState = 0) Then 'Timer Turned off cuz TEC not on:

                TEC_Logging_Timer.Enabled = False 'Don't grab any more TEC Data
                TECgrabactiveFlag = 0
                TECDataLogging.TECsetfile_Button.Enabled = True 'Let user select new file
                If (TECbasenameprefix <> "Not Set") Then
                    TECDataLogging.TECgrabdata_Button.Enabled = True 'Let user start data grab
                End If
                TECDataLogging.TECCanceldata_Button.Enabled = False
                TECDataLogging.tecloggingstatus_Label.Text = "Not Logging"

            End If

            ' Data points are appended one per tick after the header; the file is reopened and
            ' closed each time, so every earlier point stays on disk when logging stops.
            If (TECgrabactiveFlag = 1 And ArrayBoardData.TEC_PowerState = 1 And TEC_Logging_ElapsedTimeHit = True) Then
                TEC_Logging_ElapsedTimeHit = False

                'Save this data point
                IOWriter = New BinaryWriter(File.Open(TECDataFileName, FileMode.Append))

                ' CStr formats the date with the current culture, and CStr of TimeOfDay gives only
                ' the time; both are length-prefixed strings that the converter reads back with
                ' ReadString.
                IOWriter.Write(CStr(Today))
                IOWriter.Write(CStr(TimeOfDay))
                ArrayTemperature = CSng(Int(ComputeTECSetPointTemp(tecsetpoint_TrackBar.Value, 1) * 100) / 100)
                IOWriter.Write(ArrayTemperature)
                IOWriter.Write(ArrayBoardData.TEC_TMON)
                IOWriter.Write(ArrayBoardData.TEC_ITEC)
                IOWriter.Write(ArrayBoardData.TEC_VTEC)
                IOWriter.Write(ArrayBoardData.TEC_VREF)
                IOWriter.Write(ArrayBoardData.TEC_PWRDISS)

                IOWriter.Close()

            End If
        End If

        Application.DoEvents()
    End Sub

    Private Sub TECDataLogging2File_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TECDataLogging2File_Button.Click, DisplayTECDataLoggingDialogToolStripMenuItem.Click
        TECDataLogging.Show()
    End Sub

    Private Sub convertTECdatafile_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles convertTECdatafile_Button.Click, ConvertSavedTECBinaryFileToCSVFormatToolStripMenuItem.Click
        Dim InputFileName As String = ""
        Dim OpenFileDialogInput As New OpenFileDialog
        Dim filelen As Integer
        Dim InputFileStream As BinaryReader
        Dim tecsetpoint, timeinterval2prnt As Single
        Dim datestring As String = ""
        Dim timestring As String = ""
        Dim tempsetpt, tmeas, itec, vtec, vref, pwrdiss As Single
        Dim pointcount As Long = 1
        OpenFileDialogInput.Filter = "Array Board TEC Log Data files (*.tec)|*.tec|All files (*.*)|*.*"
        OpenFileDialogInput.FilterIndex = 1
        OpenFileDialogInput.RestoreDirectory = True
        OpenFileDialogInput.Title = "Select Filename to Convert To CSV"
        If OpenFileDialogInput.ShowDialog() = System.Windows.Forms.DialogResult.OK Then    'Open dialog box
            Me.Cursor = Cursors.WaitCursor                'Hourglass mouse cursor
            GraphArray.Cursor = Cursors.WaitCursor
            DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.WaitCursor
            filelen = Len(OpenFileDialogInput.FileName)
            ' The extension is replaced, so "run.tec" becomes "run.csv";
            ' an existing CSV of that name is overwritten.
            InputFileName = Strings.Left(OpenFileDialogInput.FileName, (filelen - Len(Path.GetExtension(OpenFileDialogInput.FileName))))
            InputFileName = InputFileName & ".csv"
            Using OutputFileStream As New StreamWriter(InputFileName)
                InputFileStream = New BinaryReader(File.OpenRead(OpenFileDialogInput.FileName))
                tecsetpoint = InputFileStream.ReadSingle()
                OutputFileStream.WriteLine("Initial TEC Setpoint, " & Str(tecsetpoint) & ", deg C")
                timeinterval2prnt = InputFileStream.ReadSingle()
                OutputFileStream.WriteLine("Data Interval:," & Str(timeinterval2prnt) & ", Seconds")
                OutputFileStream.WriteLine("")
                OutputFileStream.WriteLine("Date, Time, DataPnt, Set Point Temp (C), Temp (C), TMON (mK), ITEC (A), VTEC (V), VREF (V), PWRDISS (W)")
                Try
                    ' Each record is read as two length-prefixed strings, then one Single set
                    ' point, then five Doubles; reads must stay in this order or every later field
                    ' shifts.
                    Do
                        datestring = InputFileStream.ReadString()
                        timestring = InputFileStream.ReadString()
                        tempsetpt = InputFileStream.ReadSingle()
                        tmeas = CSng(Int(InputFileStream.ReadDouble * 1000) / 1000)
                        itec = CSng(Int(InputFileStream.ReadDouble * 1000) / 1000)
                        vtec = CSng(Int(InputFileStream.ReadDouble * 1000) / 1000)
                        vref = CSng(Int(InputFileStream.ReadDouble * 1000) / 1000)
                        pwrdiss = CSng(Int(InputFileStream.ReadDouble * 1000) / 1000)
                        ' Temperature is set point plus TMON converted from mK: a set point of
                        ' 25.00 and a TMON of 150 give 25.15 deg C.
                        OutputFileStream.WriteLine(datestring & "," & timestring & "," & Str(pointcount) & "," & Str(tempsetpt) & "," & Str(tempsetpt + tmeas / 1000) & "," & Str(tmeas) & "," & Str(itec) & "," & Str(vtec) & "," & Str(vref) & "," & Str(pwrdiss))
                        pointcount = pointcount + 1
                    Loop
                Catch eofex As System.IO.EndOfStreamException 'Eventhough we close the reader, it still throws this exception?
                    OutputFileStream.WriteLine("***End of Data***")
                Finally
                    InputFileStream.Close()
                End Try
            End Using
            Me.Cursor = Cursors.Default 'Arrow Mouse Cursor
            GraphArray.Cursor = Cursors.Default
            DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub SaveTECDataGraphImageToJPGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveTECDataGraphImageToJPGToolStripMenuItem.Click, savetecchart_jpg_Button.Click
        Dim dlg As New System.Windows.Forms.SaveFileDialog

        dlg.Filter = "TEC Data Graph as JPEG (*.jpg)|*.jpg|All files (*.*)|*.*"
        dlg.FilterIndex = 1
        dlg.RestoreDirectory = True
        dlg.Title = "Select Filename to Save as JPG"

        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            'Set Graph Area Size:
            TECStripchart.PeFunction.Image.JpegToFile(800, 600, dlg.FileName)

        End If

    End Sub

    Private Sub SaveTECDataGraphImageToPNGFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveTECDataGraphImageToPNGFileToolStripMenuItem.Click, savetecchart_png_Button.Click
        Dim dlg As New System.Windows.Forms.SaveFileDialog

        dlg.Filter = "TEC Data Graph as PNG (*.png)|*.png|All files (*.*)|*.*"
        dlg.FilterIndex = 1
        dlg.RestoreDirectory = True
        dlg.Title = "Select Filename to Save as PNG"

        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            'Set Graph Area Size:
            TECStripchart.PeFunction.Image.PngToFile(800, 600, dlg.FileName)

        End If
    End Sub

    ''' <summary>
    ''' A click on a point of the pixel chart chooses that pixel.
    ''' </summary>
    Private Sub GraphArray_PeDataHotSpot(ByVal sender As Object, ByVal e As Gigasoft.ProEssentials.EventArg.DataHotSpotEventArgs) Handles GraphArray.PeDataHotSpot
        'sender holds information about which graph called the event
        Dim mp As Point

        mp = GraphArray.PeUserInterface.Cursor.LastMouseMove 'last mouse position
        GraphArray.PeFunction.GetHotSpot(mp.X, mp.Y)
        ' Data2 of the hot spot is taken as the plotted point index, 0 to 255.
        pixelindex = CInt(GraphArray.PeFunction.GetHotSpotData().Data2)

        If (readoutorder_CheckBox.Checked = False) Then
            pixelnumber_ComboBox.SelectedIndex = pixelindex
            pixel_graph_ComboBox.SelectedIndex = pixelindex
        Else              '''drawing mouse order backwards b/c array board expects signal to decrease - so readins are backwards
            ' Reversed readout maps point i to pixel 255 - i, so point 0 is pixel 255.
            pixelnumber_ComboBox.SelectedIndex = 255 - pixelindex
            ' When the index changes, setting it raises pixel_graph_ComboBox_SelectedIndexChanged,
            ' which sets pixelindex to 255 - pixelindex before the Y value is read below; point 10
            ' becomes 245.
            pixel_graph_ComboBox.SelectedIndex = 255 - pixelindex
        End If
        YdatPoint = GraphArray.PeData.Y(0, pixelindex)
        ' Floored to three decimals, so 1.23456 shows as 1.234; Str adds a leading space for
        ' values that are not negative.
        pixel_value_TextBox.Text = Str(Int(YdatPoint * 1000) / 1000)

    End Sub

    Private Sub pixel_graph_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pixel_graph_ComboBox.SelectedIndexChanged
        pixelindex = pixel_graph_ComboBox.SelectedIndex
    End Sub

    Private Sub samplenumber_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles samplenumber_ComboBox.SelectedIndexChanged
        ' Any other index, including -1 when nothing is selected, leaves statsamples as it was.
        Select Case samplenumber_ComboBox.SelectedIndex
            Case 0
                statsamples = 9
            Case 1
                statsamples = 29
            Case 2
                statsamples = 59
            Case 3
                statsamples = 89
            Case 4
                statsamples = 119
            Case 5
                statsamples = 199
        End Select
    End Sub


#End Region

#Region "On Plane ROIC Corrections:"
    Private Sub calibratewithoutskim_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles calibratewithoutskim_Button.Click, OffsetCalibrationWithoutGlobalSkimToolStripMenuItem.Click
        ROICOffsetCalNOSkim.Show()
    End Sub
    Public Sub CalibrateWithOutSkim()
        Dim readtime As Double
        ' With no boards nothing is done, not even the trigger change.
        If NumBoards = 0 Then
            Exit Sub                                'Forget it, no boards are on
        End If
        If (triggerEnabled = 1) Then
            ' The trigger is turned off only when triggerEnabled is 1 and turned back on at the
            ' end under the same test, so the trigger mode is the same before and after.
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 0) 'Turn off trigger for Calibration Routine, calibration steals the trigger
        End If
        Me.Cursor = Cursors.WaitCursor                'Hourglass mouse cursor
        GraphArray.Cursor = Cursors.WaitCursor
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.WaitCursor
        calstartdialog.Cursor = Cursors.WaitCursor
        calstartdialog.Show()
        Application.DoEvents()

        comstat = 0
        comstat = BoardComs.CalibrateArray(activeboard, 0, readtime) 'skimmed readins = 0 here
        ' Floored to two decimals, so 12.3456 shows as "12.34 ms".
        caltime_TextBox.Text = Str(Int(readtime * 100) / 100) & " ms"

        calstartdialog.Hide()
        Me.Cursor = Cursors.Default                   'Arrow Mouse Cursor
        GraphArray.Cursor = Cursors.Default
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.Default
        calstartdialog.Cursor = Cursors.Default

        UpdatePotValuesFromPIC()
        ' The on-plane flag is set and the uniformity coefficients cleared before any post offset
        ' correction, which then builds new ones from fresh frames.
        OnPlaneCorrected(activeboard) = 1       'Tells board to perform on plane corrections
        ClearDaUniformityCoeffs(activeboard)
        pixeldatatype_Label.Text = "On Plane Offset Corrected" 'update labels on the image...
        If (AutoPostOffsetCorrect_CheckBox.Checked = True) Then
            PerformDaPostOffsetCorrection()
        End If
        If (triggerEnabled = 1) Then
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 1) 'Turn back on IF it was on.
        End If
        ' Only this routine sets OnPlaneOffsetDone; CalibrateWithSkim leaves it unchanged.
        OnPlaneOffsetDone = 1
    End Sub


    Private Sub calibratewithskim_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles calibratewithskim_Button.Click, OffsetCalibrationWithGlobalSkimToolStripMenuItem.Click
        ROICOffsetCalWITHSkim.Show()
    End Sub
    Public Sub CalibrateWithSkim()
        Dim readtime As Double

        If NumBoards = 0 Then
            Exit Sub                                'Forget it, no boards are on
        End If
        If (triggerEnabled = 1) Then
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 0) 'Turn off trigger for Calibration Routine, calibration steals the trigger
        End If
        Me.Cursor = Cursors.WaitCursor                'Hourglass mouse cursor
        GraphArray.Cursor = Cursors.WaitCursor
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.WaitCursor
        calstartdialog.Cursor = Cursors.WaitCursor
        calstartdialog.Show()
        Application.DoEvents()

        comstat = 0
        comstat = BoardComs.CalibrateArray(activeboard, 1, readtime) 'skimmed readins = 1
        caltime_TextBox.Text = Str(Int(readtime * 100) / 100) & " ms"

        calstartdialog.Hide()
        Me.Cursor = Cursors.Default                   'Arrow Mouse Cursor
        GraphArray.Cursor = Cursors.Default
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.Default
        calstartdialog.Cursor = Cursors.Default
        UpdatePotValuesFromPIC()
        OnPlaneCorrected(activeboard) = 1       'Tells board to perform on plane corrections
        ClearDaUniformityCoeffs(activeboard)

        pixeldatatype_Label.Text = "On Plane Offset Corrected" 'update labels on the image...

        If (AutoPostOffsetCorrect_CheckBox.Checked = True) Then
            PerformDaPostOffsetCorrection()
        End If
        If (triggerEnabled = 1) Then
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 1) 'Turn back on IF it was on.
        End If
    End Sub

    Private Sub clearROICCoeff_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearROICCoeff_Button.Click, ClearOnPlaneOffsetCoefficientsToolStripMenuItem.Click
        If (triggerEnabled = 1) Then
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 0) 'Turn off trigger for Calibration Routine, calibration steals the trigger
        End If
        ClearDaROICCoefficients()
        If (triggerEnabled = 1) Then
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 1) 'Turn back on IF it was on.
        End If
    End Sub
    Private Sub ClearDaROICCoefficients()
        Dim msgresponse As MsgBoxResult

        If NumBoards = 0 Then
            Exit Sub                                'Forget it, no boards are on
        End If
        'Verify 
        msgresponse = MsgBox("Are you sure you want to zero out the On Plane Correction?", MsgBoxStyle.YesNo, "Zero ROIC Correction Coefficients")
        ' Only Yes goes on to zero the coefficients; the trigger is still restored by the caller
        ' if the user declines.
        If (msgresponse = MsgBoxResult.No Or msgresponse = MsgBoxResult.Abort) Then
            Exit Sub
        End If
        comstat = 0
        comstat = BoardComs.ZeroDACCoeff(activeboard) 'Tell the board to zero stuff out
        OnPlaneCorrected(activeboard) = 0
        ClearDaUniformityCoeffs(activeboard)
    End Sub
#End Region

#Region "Post Offset Calibration:"
    Private Sub postprocess_offsetonly_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles postprocess_offsetonly_Button.Click, PerPixelOffsetCorrectionToolStripMenuItem.Click
        PostOffsetCal.Show()
    End Sub
    Public Sub PerformDaPostOffsetCorrection()
        Dim stat As Integer
        Dim pointarray(255) As Integer
        Dim TriggerPRFCount As Integer
        Dim ArrayMeanData(255) As Integer
        Dim p As Integer
        Dim numpoints As Integer
        '5.4.2021:  changed to scale to between 20 and 60 avg.
        If (inttime_TrackBar.Value >= 624) Then
            numpoints = 20
        Else
            numpoints = 60
        End If

        If NumBoards = 0 Then
            Exit Sub                                'Forget it, no boards are on
        End If
        ClearDaUniformityCoeffs(activeboard)
        System.Array.Clear(ArrayMeanData, 0, 256) 'Initialize array to zero
        ' stat counts failed triggered reads over the whole loop, not in a row; the fifth failure
        ' aborts.
        For index = 1 To numpoints
            comstat = 0
            If (triggerEnabled = 1) Then
                comstat = BoardComs.GetData_ExtTrigger(activeboard, pointarray, TriggerPRFCount) ' This board is designed to return TRIGGERNOTPRESENT if a trigger PRF is not detected within 1 second 
                If comstat <> 1 Then
                    stat = stat + 1
                End If
            Else
                comstat = BoardComs.GetData(activeboard, pointarray)  'Get 1 frame of data in integration mode. Do not trigger boards other than state machine board
            End If
            If stat > 4 Then
                MsgBox("Data Readback Failed - Probably Missing Trigger, Ext Trigger Mode Now Disabled!, Exiting Data Streaming Loop", MsgBoxStyle.Critical, "Missing Trigger")
                exttriggerEnabled_CheckBox.Checked = False
                GetDataLoopActiveFlag = 0 'kill the data grab loop
                datastreaming_PictureBox.BackColor = Color.Red
                grab_Button.Enabled = True
                ' An abort leaves the uniformity coefficients cleared and OffsetCoeff as it was,
                ' and stops the streaming loop.
                Exit Sub
            End If
            If (triggerEnabled = 1) And (comstat <> 1) Then
                index = index - 1       'no valid trigger, grab this frame again
                Continue For
            End If
            For p = 0 To 255
                ' The Integer sums hold as long as pixel values stay below about 35.7 million
                ' (Integer.MaxValue / 60 frames).
                ArrayMeanData(p) = ArrayMeanData(p) + pointarray(p)
            Next
        Next
        arraymean_cold(activeboard) = 0.0F
        For i = 0 To 255
            ' CInt rounds half to even, so a sum of 1230 over 60 frames gives 20.5, stored as 20.
            ArrayMeanData(i) = CInt(ArrayMeanData(i) / numpoints)
            arraymean_cold(activeboard) = arraymean_cold(activeboard) + ArrayMeanData(i)
        Next
        ' The cold mean is the average of the 256 rounded pixel means.
        arraymean_cold(activeboard) = arraymean_cold(activeboard) / 256
        ' A nonzero BoardSettingsArray(2) stores the coefficients mirrored, pixel k into slot 255
        ' - k.
        If (BoardSettingsArray(2) = 0) Then
            For i = 0 To 255  'Was oncardcoeff
                ' Mean minus pixel value: a mean of 1000 and a pixel of 980 give 20.
                OffsetCoeff(activeboard, i) = arraymean_cold(activeboard) - ArrayMeanData(i) 'Create coefficients for the post calibration data
            Next
        Else
            For k = 0 To 255  'Was oncardcoeff
                OffsetCoeff(activeboard, (255 - k)) = arraymean_cold(activeboard) - ArrayMeanData(k) 'Create coefficients for the post calibration data
            Next
        End If
        'This is the Final Mean value that is offset corrected. It will be initialized to zero unless the Correct to actual offset level is selected.
        If CBool(offsetcorrlevel_CheckBox.Checked) Then
            meanoffset(activeboard) = arraymean_cold(activeboard)
        Else
            meanoffset(activeboard) = 0.0F
        End If

        pixeldatatype_Label.Text = "Post Process Offset Corrected" 'update labels on the image...
        If CBool(offsetcorrlevel_CheckBox.Checked) Then
            Yaxis_min_Trackbar.Value = 510
            ' With the trackbar at 510, minimum Y is -0.2 + (430 - 510) / 100 = -1.0.
            minYval = CSng(-0.2 + ((430 - Yaxis_min_Trackbar.Value) / 100.0))
            GraphArray.PeData.ScaleForYData = 0 'allows us to set the max and min Y-axis values
            GraphArray.PeGrid.Configure.ManualMinY = minYval
            GraphArray.PeFunction.ReinitializeResetImage()
            Me.GraphArray.Refresh()
            'move to isolinear Pixel array
            DisplayPixelStream.Graph_Pixel_Array.PeData.ScaleForYData = 0 'allows us to set the max and min Y-axis values
            DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualMinY = minYval
            DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
            DisplayPixelStream.Graph_Pixel_Array.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Unlike PerformDaPostOffsetCorrection, this scales each pixel by GainCoeff_Shadowcopy and
    ''' leaves meanoffset, labels and axes untouched.
    ''' </summary>
    Public Sub PerformDaPostOffsetCorrection_GainRestored()   ' Copied over from earlier version in case needed...
        'same as PerformDaPostOffsetCorrection, except it is performed after a gain restore....
        Dim stat As Integer
        Dim pointarray(255) As Integer
        Dim TriggerPRFCount As Integer
        Dim ArrayMeanData(255) As Integer
        Dim p As Integer
        Dim numpoints As Integer
        '5.4.2021:  changed to scale to between 20 and 60 avg.
        If (inttime_TrackBar.Value >= 624) Then
            numpoints = 20
        Else
            numpoints = 60
        End If
        If NumBoards = 0 Then
            Exit Sub                                'Forget it, no boards are on
        End If
        ClearDaUniformityCoeffs(activeboard)
        System.Array.Clear(ArrayMeanData, 0, 256) 'Initialize array to zero
        For index = 1 To numpoints
            comstat = 0
            If (triggerEnabled = 1) Then
                comstat = BoardComs.GetData_ExtTrigger(activeboard, pointarray, TriggerPRFCount) ' This board is designed to return TRIGGERNOTPRESENT if a trigger PRF is not detected within 1 second
                If comstat <> 1 Then
                    stat = stat + 1
                End If
            Else
                comstat = BoardComs.GetData(activeboard, pointarray)  'Get 1 frame of data in integration mode. Do not trigger boards other than state machine board
            End If
            If stat > 4 Then
                MsgBox("Data Readback Failed - Probably Missing Trigger, Ext Trigger Mode Now Disabled!, Exiting Data Streaming Loop", MsgBoxStyle.Critical, "Missing Trigger")
                exttriggerEnabled_CheckBox.Checked = False
                GetDataLoopActiveFlag = 0 'kill the data grab loop
                datastreaming_PictureBox.BackColor = Color.Red
                grab_Button.Enabled = True
                Exit Sub
            End If
            If (triggerEnabled = 1) And (comstat <> 1) Then
                index = index - 1       'no valid trigger, grab this frame again
                Continue For
            End If
            For p = 0 To 255
                ArrayMeanData(p) = ArrayMeanData(p) + pointarray(p)
            Next
        Next
        arraymean_cold(activeboard) = 0.0F
        For i = 0 To 255
            ArrayMeanData(i) = CInt(ArrayMeanData(i) / numpoints)
            arraymean_cold(activeboard) = arraymean_cold(activeboard) + ArrayMeanData(i)
        Next
        arraymean_cold(activeboard) = arraymean_cold(activeboard) / 256
        If (BoardSettingsArray(2) = 0) Then
            For i = 0 To 255
                ' A mean of 1000, a gain of 1.02 and a pixel of 980 give 1000 - 999.6 = 0.4.
                OffsetCoeff(activeboard, i) = arraymean_cold(activeboard) - (GainCoeff_Shadowcopy(i) * ArrayMeanData(i)) 'Create coefficients for the post calibration data
            Next
        Else
            For k = 0 To 255
                ' In the mirrored branch the gain is taken by readout index k while the
                ' coefficient goes to slot 255 - k.
                OffsetCoeff(activeboard, (255 - k)) = arraymean_cold(activeboard) - (GainCoeff_Shadowcopy(k) * ArrayMeanData(k)) 'Create coefficients for the post calibration data
            Next
        End If
    End Sub
#End Region

#Region "Per Pixel Gain and Offset Calibration"
    Private Sub postprocess_gainandoffset_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles postprocess_gainandoffset_Button.Click, PerPixelGainAndOffsetCalibrationToolStripMenuItem.Click
        PostGL_ColdCal.Show()
    End Sub
    ''' <summary>
    ''' First step of the gain calibration: averages cold frames into coldreferencedata and opens
    ''' PostGL_HotCal only when no abort happened.
    ''' </summary>
    Public Sub GainLevelCorrection_Step1()
        Dim pointarray(255) As Integer
        Dim TriggerPRFCount As Integer
        Dim p As Integer
        Dim numpoints As Integer
        Dim stat As Integer
        'Copied from PerformDaUniformityVoltageCorrection

        'Cold Shutter reading to use as reference "cold" data
        '
        '<<<<<<Changed to scale to number of samples used between 20 and 60>>>>>>
        If (inttime_TrackBar.Value >= 624) Then
            numpoints = 20
        Else
            numpoints = 60
        End If

        If NumBoards = 0 Then
            Exit Sub                                'Forget it, no boards are on
        End If
        ClearDaUniformityCoeffs(activeboard)
        ' Clears exactly 256 entries, so coldreferencedata must hold at least that many.
        System.Array.Clear(coldreferencedata, 0, 256) 'Initialize array to zero
        For index = 1 To numpoints
            comstat = 0
            If (triggerEnabled = 1) Then
                comstat = BoardComs.GetData_ExtTrigger(activeboard, pointarray, TriggerPRFCount) ' This board is designed to return TRIGGERNOTPRESENT if a trigger PRF is not detected within 1 second
                If comstat <> 1 Then
                    stat = stat + 1
                End If
            Else
                comstat = BoardComs.GetData(activeboard, pointarray)  'Get 1 frame of data in integration mode. Do not trigger boards other than state machine board
            End If
            If stat > 4 Then
                MsgBox("Data Readback Failed - Probably Missing Trigger, Ext Trigger Mode Now Disabled!, Exiting Data Streaming Loop", MsgBoxStyle.Critical, "Missing Trigger")
                exttriggerEnabled_CheckBox.Checked = False
                GetDataLoopActiveFlag = 0 'kill the data grab loop
                datastreaming_PictureBox.BackColor = Color.Red
                grab_Button.Enabled = True
                Exit Sub
            End If
            If (triggerEnabled = 1) And (comstat <> 1) Then
                index = index - 1       'no valid trigger, grab this frame again
                Continue For
            End If
            For p = 0 To 255
                coldreferencedata(p) = coldreferencedata(p) + pointarray(p)
            Next
        Next

        arraymean_cold(activeboard) = 0.0F
        For i = 0 To 255
            ' Pixel means are kept unrounded here, unlike in the post offset routines, so 1230
            ' over 60 gives 20.5.
            coldreferencedata(i) = CSng(coldreferencedata(i) / numpoints)
            arraymean_cold(activeboard) = arraymean_cold(activeboard) + coldreferencedata(i)
        Next
        arraymean_cold(activeboard) = CSng(arraymean_cold(activeboard) / 256) 'Not int
        PostGL_HotCal.Show()
    End Sub
#End Region

End Class
