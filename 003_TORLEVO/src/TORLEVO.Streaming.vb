Option Strict Off
Option Explicit On

Imports Gigasoft.ProEssentials.Enums
Imports System.Runtime.InteropServices
Imports System.Math
Imports ArrayBoardR6_Lib.UsbMuxBoard
Imports ArrayBoardR6_Lib

Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' This streams frames on the UI thread until GetDataLoopActiveFlag leaves 1, a close is
    ''' requested, or reads keep failing. Each pass plots for the visible tab, logs frame and TEC
    ''' data when requested, and runs a pending autocorrection.
    ''' </summary>
    Private Sub DataGrabLoop()
        ' This counter resets on each good triggered read, so a fifth consecutive failed
        ' triggered read stops streaming.
        Dim igettrigfail As Integer = 0 'unsucessful ext trigger data read counter - too many - assume missed triggers
        ' This counter resets on each good read, so a fifth consecutive failed read stops
        ' streaming.
        Dim igetdatafail As Integer = 0 'unsucessful data read counter - a couple of these are OK - too many - assume sync error
        Dim pixelcomp_cnt As Integer = 0
        Dim trigpolarity_dummy As Integer
        ' This value is logged in place of the trigger polarity readback when external triggering
        ' is off, so every frame record has the same layout.
        trigpolarity_dummy = 8
        'loop within getdata routine until GetDataLoopActiveFlag is set to zero to shutoff

        prior_grabtime = 0 'zero the value so timed grab works properly

        datastreaming_PictureBox.BackColor = Color.LimeGreen
        grab_Button.Enabled = False

        While GetDataLoopActiveFlag = 1

            comstat = 0

            If triggerEnabled = 1 Then
                comstat = BoardComs.GetData_ExtTrigger(activeboard, ArrayBoardData.MuxDataArray, ArrayBoardData.TrigPolarity_Readback)
                If comstat <> 1 Then igettrigfail = igettrigfail + 1 Else igettrigfail = 0
            Else
                comstat = BoardComs.GetData(activeboard, ArrayBoardData.MuxDataArray)
                If comstat <> 1 Then igetdatafail = igetdatafail + 1 Else igetdatafail = 0
            End If

            ' A comstat other than 1 counts as a failed read.
            If igettrigfail > 4 Then 'shutoff due to lack of sync triggers - need to go back and turn off trig mode
                MsgBox("Data Readback Failed - Probably Missing Trigger, Ext Trigger Mode Now Disabled!, Exiting Data Streaming Loop", MsgBoxStyle.Critical, "Missing Trigger")
                exttriggerEnabled_CheckBox.Checked = False
                GetDataLoopActiveFlag = 0
                datastreaming_PictureBox.BackColor = Color.Red
                grab_Button.Enabled = True
                dataStart_Button.Text = "Start"
                Exit Sub
            End If
            If igetdatafail > 4 Then 'shutoff due to data synchronization error
                MsgBox("Data Readback Failed - Probably USB data synchronization error, power cycle the board to clear, Exiting Data Streaming Loop", MsgBoxStyle.Critical, "Data Readback Error")
                GetDataLoopActiveFlag = 0
                datastreaming_PictureBox.BackColor = Color.Red
                grab_Button.Enabled = True
                dataStart_Button.Text = "Start"
                Exit Sub
            End If
        If graphs_TabControl.SelectedTab Is TabPage_PixelStream  Then
            If NoPlot_CheckBox.Checked = False Then
                    If ReadoutDirection = 0 Then
                        Plot_ArrayData(StartPixel, StopPixel, ArrayBoardData.MuxDataArray)
                        If StandalonePixelStreamChartToolStripMenuItem.Checked = True Then
                        Plot_Standalone_ArrayData(StartPixel, StopPixel, ArrayBoardData.MuxDataArray)
                        End If
                    Else
                        Plot_ArrayData(StopPixel, StartPixel, ArrayBoardData.MuxDataArray)
                        If StandalonePixelStreamChartToolStripMenuItem.Checked = True Then
                        Plot_Standalone_ArrayData(StopPixel, StartPixel, ArrayBoardData.MuxDataArray)
                        End If
                End If
            End If
            'grab the single pixel data value, no display conditioning needed
            YdatPoint = ((ArrayBoardData.MuxDataArray(pixelindex) * GainCoeff(activeboard, pixelindex)) + OffsetCoeff(activeboard, pixelindex) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset
            ' Int rounds toward minus infinity, so this truncates to three decimals. For example,
            ' 1.23456 shows as 1.234 and -1.23456 as -1.235.
            pixel_value_TextBox.Text = Str(Int(YdatPoint * 1000) / 1000)
            ' The standalone pushbroom window still scrolls from this tab. The embedded image only
            ' updates while the pushbroom tab is selected.
            If EmbeddedPushbroomImageToolStripMenuItem.Checked = False Then
                'rebuild the PBarray - scroll horizontally left by one to make room for the new column
                Array.Copy(PBArray, 256, PBArray, 0, array_shift_size)
                'bring in the latest column of data - scale to 0-255
                For n = 0 To 255
                    If BoardSettingsArray(2) = 0 Then
                        ' Dividing by 257 maps the 16-bit range onto 0-255, since 65535 / 257 =
                        ' 255. For example, a corrected value of 32896 with PBgain 1 and PBoffset
                        ' 0 gives 128. Results outside 0-255 are clamped below.
                        PBpixvalue = Int(((ArrayBoardData.MuxDataArray(n) * GainCoeff(activeboard, n) + OffsetCoeff(activeboard, n)) * PBgain + PBoffset) / 257.0)
                    Else 'flip it around if Horizontal Flip is enabled
                        ' With horizontal flip on, sample n is corrected with the coefficients of
                        ' pixel 255 - n, while the sample itself keeps index n.
                        PBpixvalue = Int(((ArrayBoardData.MuxDataArray(n) * GainCoeff(activeboard, 255 - n) + OffsetCoeff(activeboard, 255 - n)) * PBgain + PBoffset) / 257.0)
                    End If
                    If PBpixvalue > 255 Then PBpixvalue = 255
                    If PBpixvalue < 0 Then PBpixvalue = 0
                    ' The new column goes right after the data kept by the shift, so PBArray must
                    ' hold at least array_shift_size + 256 entries.
                    PBArray(array_shift_size + n) = PBpixvalue
                Next
                Pushbroom.PBPictureBox.Image = Generate_Bitmap_Image(PBArray, pwidth, pheight, ColorScaleType, PBZoomfactor)
            End If

            'compute mean and stdev in pixel stream tab only for selected pixel, not all 256 pixels like pushbroom mode

            PixelCompArray(pixelcomp_cnt) = YdatPoint
            pixelcomp_cnt = pixelcomp_cnt + 1
            ' The test is "greater than" and comes after the increment, so statistics cover
            ' statsamples + 1 values. For example, statsamples = 100 gives stats every 101 frames.
            ' PixelCompArray must therefore hold statsamples + 1 entries.
            If pixelcomp_cnt > statsamples Then
                pixelmean = array_mean_1D(PixelCompArray, pixelcomp_cnt)
                pixel_mean_TextBox.Text = Str(Int(pixelmean * 1000) / 1000)
                pixelstddev = array_stdev_1D(PixelCompArray, pixelcomp_cnt)
                ' The standard deviation is shown times 1000, truncated to three decimals. For
                ' example, 0.0012345 shows as 1.234.
                pixel_stddev_TextBox.Text = Str(Int(pixelstddev * 1000000) / 1000)
                pixelcomp_cnt = 0
            End If
        End If

        ' While this tab is shown, the scrolling image gets a new column on every frame.
        If graphs_TabControl.SelectedTab Is TabPage_Pushbroom Then
            'rebuild the PBarray - scroll horizontally left by one to make room for the new column
            Array.Copy(PBArray, 256, PBArray, 0, array_shift_size)
            'bring in the latest column of data - scale to 0-255
            For n = 0 To 255
                If BoardSettingsArray(2) = 0 Then
                    PBpixvalue = Int(((ArrayBoardData.MuxDataArray(n) * GainCoeff(activeboard, n) + OffsetCoeff(activeboard, n)) * PBgain + PBoffset) / 257.0)
                Else 'flip it around if Horizontal Flip is enabled
                    PBpixvalue = Int(((ArrayBoardData.MuxDataArray(n) * GainCoeff(activeboard, 255 - n) + OffsetCoeff(activeboard, 255 - n)) * PBgain + PBoffset) / 257.0)
                End If
                If PBpixvalue > 255 Then PBpixvalue = 255
                If PBpixvalue < 0 Then PBpixvalue = 0
                PBArray(array_shift_size + n) = PBpixvalue
            Next
            If EmbeddedPushbroomImageToolStripMenuItem.Checked = True Then
                Pushbroom_PictureBox.Image = Generate_Bitmap_Image(PBArray, pwidth, pheight, ColorScaleType, 1)
            Else
                Pushbroom.PBPictureBox.Image = Generate_Bitmap_Image(PBArray, pwidth, pheight, ColorScaleType, PBZoomfactor)
            End If
            If StandalonePixelStreamChartToolStripMenuItem.Checked = True Then
                If NoPlot_CheckBox.Checked = False Then
                    If ReadoutDirection = 0 Then
                        Plot_Standalone_ArrayData(StartPixel, StopPixel, ArrayBoardData.MuxDataArray)
                    Else
                        Plot_Standalone_ArrayData(StopPixel, StartPixel, ArrayBoardData.MuxDataArray)
                    End If
                End If
            End If
        End If


        If graphs_TabControl.SelectedTab Is TabPage_TECData Then
            If StandalonePixelStreamChartToolStripMenuItem.Checked = True Then
                If NoPlot_CheckBox.Checked = False Then
                    If ReadoutDirection = 0 Then
                        Plot_Standalone_ArrayData(StartPixel, StopPixel, ArrayBoardData.MuxDataArray)
                    Else
                        Plot_Standalone_ArrayData(StopPixel, StartPixel, ArrayBoardData.MuxDataArray)
                    End If
                End If
            End If
            If EmbeddedPushbroomImageToolStripMenuItem.Checked = False Then
                'rebuild the PBarray - scroll horizontally left by one to make room for the new column
                Array.Copy(PBArray, 256, PBArray, 0, array_shift_size)
                'bring in the latest column of data - scale to 0-255
                For n = 0 To 255
                    If BoardSettingsArray(2) = 0 Then
                        PBpixvalue = Int(((ArrayBoardData.MuxDataArray(n) * GainCoeff(activeboard, n) + OffsetCoeff(activeboard, n)) * PBgain + PBoffset) / 257.0)
                    Else 'flip it around if Horizontal Flip is enabled
                        PBpixvalue = Int(((ArrayBoardData.MuxDataArray(n) * GainCoeff(activeboard, 255 - n) + OffsetCoeff(activeboard, 255 - n)) * PBgain + PBoffset) / 257.0)
                    End If
                    If PBpixvalue > 255 Then PBpixvalue = 255
                    If PBpixvalue < 0 Then PBpixvalue = 0
                    PBArray(array_shift_size + n) = PBpixvalue
                Next
                Pushbroom.PBPictureBox.Image = Generate_Bitmap_Image(PBArray, pwidth, pheight, ColorScaleType, PBZoomfactor)
            End If
        End If

            ' Button clicks, timer ticks and close requests are only handled here. Every flag
            ' tested below (ProgClosing, DatagrabFlag, the TEC flags, the autocorrect request) can
            ' change during this call.
            Application.DoEvents()

            ' The trigger is switched off first, and 100 ms lets one more frame finish before the
            ' board connections close. Exit Sub leaves the loop in both cases.
            If ProgClosing = True Then 'exit to shutdown
                If triggerEnabled = 1 Then
                    comstat = BoardComs.SetExternalTriggerMode(activeboard, 0)
                    SafeNativeMethods.Sleep(100) 'allow 1 more frame to do get data and unload loop
                    GetDataLoopActiveFlag = 0
                End If
                CloseAllBoardComs()
                Exit Sub 'jump out of the data loop if we are trying to close program
            End If

            ' The header is written once per grab request. FileMode.Create truncates any existing
            ' file, and the order of the writes below is the file format a reader must follow.
            If DatagrabFlag = 1 Then 'write out the binary file header and calibration info
                DatagrabFlag = 0      'check to see if we need to write out a binary file header and prepare for data logging
                grabactiveFlag = 1    'indicates that data logging is currently taking place

                'create a filestream and open in "create" mode - even if file exists
                Dim binarywriterstream As New IO.BinaryWriter(IO.File.Open(DataFileName, IO.FileMode.Create))

                If firmwarenumb > 900 Then
                    binarywriterstream.Write("InGaAs")
                Else
                    binarywriterstream.Write("PbS/PbSe")
                End If

                binarywriterstream.Write(DataDescript)                'Write the ascii string header to the file for labeling
                binarywriterstream.Write(Today)                       'Write out date file was created as a string
                binarywriterstream.Write(TimeOfDay)                   'Write out time file was created
                If fileops.savebytime_RadioButton.Checked = True Then 'Write out grab method, then the grab time, frame count or interval
                    ' Grab method codes are 0 = by time, 1 = by frames, 2 = by interval. If no
                    ' radio button is checked, it falls back to code 1 with frames2grab.
                    binarywriterstream.Write(0)
                    binarywriterstream.Write(grabtime)
                ElseIf fileops.savebyframes_RadioButton.Checked = True Then
                    binarywriterstream.Write(1)
                    binarywriterstream.Write(frames2grab)
                ElseIf fileops.savebyinterval_RadioButton.Checked = True Then
                    binarywriterstream.Write(2)
                    binarywriterstream.Write(intervalgrabtime)
                Else 'set default grabframes to 1
                    binarywriterstream.Write(1)
                    binarywriterstream.Write(frames2grab)
                End If

                For n = 0 To 8 'record frequently used board setting parameters
                    binarywriterstream.Write(BoardSettingsArray(n))
                Next n

                'record the ext trigger mode

                binarywriterstream.Write(triggerEnabled)

                ' In the file, the trigger flag sits between board settings 8 and 9.
                For n = 9 To 21 'record additional board setting parameters
                    binarywriterstream.Write(BoardSettingsArray(n))
                Next n

                'write out the TEC and stability status info during data logging
                binarywriterstream.Write(ArrayBoardData.TECSetPoint)
                binarywriterstream.Write(ArrayBoardData.TEC_PowerState)
                binarywriterstream.Write(ArrayBoardData.TECstatus_Stability)

                'write out the pixel data type that is being saved first (normalized volts or DN)
                binarywriterstream.Write(PixelDataType2Save)

                'write out the array wavelength recording mode
                If PixelModeToolStripMenuItem.Checked = True Then
                    binarywriterstream.Write(0)
                Else
                    binarywriterstream.Write(1)
                End If
                'write out the array wavelength limits
                binarywriterstream.Write(WavelengthMin)
                binarywriterstream.Write(WavelengthMax)

                'write out the badpixel map
                For n = 0 To 255 'write out the active pixel mapping
                    ' Row BoardSettingsArray(2) is the horizontal flip setting, so the map stored
                    ' matches the current flip state.
                    binarywriterstream.Write(BadPixelMap(BoardSettingsArray(2), n))
                Next n

                'process the pixel data into array to grab
                'write out the offset and gain coefficients first in binary format
                For n = 0 To 255 'put array pixel bias correction info at the begining of the binary data file
                    binarywriterstream.Write(OffsetCoeff(activeboard, n))
                Next n
                For n = 0 To 255 'put array pixel gain coeff  adjustments in bin data file
                    binarywriterstream.Write(GainCoeff(activeboard, n))
                Next n
                binarywriterstream.Write(globaloffset)                      'then write the wavelength array x origin and dispersion values
                binarywriterstream.Write(globalgain)
                binarywriterstream.Write(arraymean_cold(activeboard))       'write out the mean of the array at the cold ref
                binarywriterstream.Write(arraymean_hot(activeboard))        'write out the mean of the array at the hot ref
                binarywriterstream.Write(meanoffset(activeboard))           'write out the meanoffset amount used in data conditioning
                'write an end of header characters
                binarywriterstream.Write("EOH")

                'be sure and close the binary file - flushing the stream!!!!
                binarywriterstream.Close()
                ' Timing starts after the header is written, so the first frame timestamps start
                ' near zero.
                timnow = DateAndTime.Timer 'sample timer to keep track of overall time to grab data
            End If

            ' Both counters advance on every pass, whether or not a grab is active.
            counttime = DateAndTime.Timer - timnow
            ' A frames grab keeps writing while this count is 0 or more and stops once it reaches
            ' -1.
            framegrabbingcount = framegrabbingcount - 1

            If fileops.savebytime_RadioButton.Checked = True And grabactiveFlag = 1 Then
                If counttime <= grabtime And grabactiveFlag = 1 Then 'first check to see if we are still within the posted grab time
                    ' Remaining seconds are truncated to hundredths. For example, 2.3489 shows as
                    ' 2.34.
                    tempstring = Str(Int((grabtime - counttime) * 100) / 100)
                    fileops.countdown_label.Text = tempstring
                    Application.DoEvents()

                    'write out the data frame time and trigger polarity
                    'create a filestream and open in "append" mode
                    Dim binarywriterstream_append As New IO.BinaryWriter(IO.File.Open(DataFileName, IO.FileMode.Append))
                    'first write the time
                    binarywriterstream_append.Write(Int(counttime * 10000) / 10000)
                    If triggerEnabled = 1 Then
                        binarywriterstream_append.Write(ArrayBoardData.TrigPolarity_Readback)
                    Else
                        ' Each frame record holds a time or frame number, then a polarity value,
                        ' then 256 pixel values. The pixel value type depends on
                        ' PixelDataType2Save, which the header records.
                        binarywriterstream_append.Write(trigpolarity_dummy)
                    End If
                    'now write out the data - respect the saving format whether it's DN or volts
                    If PixelDataType2Save = 0 Then 'save the data as DN
                        For n = 0 To 255
                            binarywriterstream_append.Write(ArrayBoardData.MuxDataArray(n))
                        Next n
                    Else
                        For n = 0 To 255
                            ' This uses the same correction as the displayed pixel value.
                            ' Coefficient n is always used here, unlike the flipped pushbroom
                            ' path.
                            binarywriterstream_append.Write(((ArrayBoardData.MuxDataArray(n) * GainCoeff(activeboard, n)) + OffsetCoeff(activeboard, n) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset)
                        Next n
                    End If
                    binarywriterstream_append.Close()
                Else
                    ' A timed grab ends at the first frame past grabtime. No trailer is written,
                    ' and the file-ops controls are unlocked again.
                    grabactiveFlag = 0
                    fileops.setfile_Button.Enabled = True
                    fileops.grabdata_Button.Enabled = True
                    fileops.savebytime_RadioButton.Enabled = True
                    fileops.savebyframes_RadioButton.Enabled = True
                    fileops.savebyinterval_RadioButton.Enabled = True
                    fileops.Canceldata_Button.Enabled = False
                    prior_grabtime = 0 'zero the value so timed grab works properly
                End If
            ElseIf fileops.savebyframes_RadioButton.Checked = True And grabactiveFlag = 1 Then
                If framegrabbingcount > -1 And grabactiveFlag = 1 Then 'first check to see if we are still within the allowable number of frames to be grabbed
                    tempstring = Str(framegrabbingcount)
                    fileops.framecount_Label.Text = tempstring
                    Application.DoEvents()
                    'write out the data frame number and trigger polarity
                    'create a filestream and open in "append" mode
                    Dim binarywriterstream_append As New IO.BinaryWriter(IO.File.Open(DataFileName, IO.FileMode.Append))
                    ' The frame number is frames2grab minus the remaining count. For example,
                    ' frames2grab = 10 with 7 left writes 3.
                    binarywriterstream_append.Write(frames2grab - framegrabbingcount)

                    If triggerEnabled = 1 Then
                        binarywriterstream_append.Write(ArrayBoardData.TrigPolarity_Readback)
                    Else
                        binarywriterstream_append.Write(trigpolarity_dummy)
                    End If
                    'now write out the data - respect the saving format whether it's DN or volts
                    If PixelDataType2Save = 0 Then 'save the data as DN
                        For n = 0 To 255
                            binarywriterstream_append.Write(ArrayBoardData.MuxDataArray(n))
                        Next n
                    Else
                        For n = 0 To 255
                            binarywriterstream_append.Write(((ArrayBoardData.MuxDataArray(n) * GainCoeff(activeboard, n)) + OffsetCoeff(activeboard, n) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset)
                        Next n
                    End If
                    binarywriterstream_append.Close()
                Else
                    grabactiveFlag = 0
                    fileops.setfile_Button.Enabled = True
                    fileops.grabdata_Button.Enabled = True
                    fileops.savebytime_RadioButton.Enabled = True
                    fileops.savebyframes_RadioButton.Enabled = True
                    fileops.savebyinterval_RadioButton.Enabled = True
                    fileops.Canceldata_Button.Enabled = False
                    prior_grabtime = 0 'zero the value so timed grab works properly
                End If
            ElseIf fileops.savebyinterval_RadioButton.Checked = True And grabactiveFlag = 1 Then 'save data based on time interval between grabs, not overall length of time to grab data
                ' The interval test is strict, and prior_grabtime takes the actual frame time. For
                ' example, with intervalgrabtime = 2, records fall at the first frames past 2 s,
                ' then 2 s after each of those. This branch never clears grabactiveFlag.
                If (counttime - prior_grabtime) > intervalgrabtime And grabactiveFlag = 1 Then 'first check to see if the interval has elapsed
                    prior_grabtime = counttime 'save the previous grabtime so we can do another data grab when INTERVAL has elapsed
                    If fileops.interval_PictureBox.BackColor = Color.Red Then
                        fileops.interval_PictureBox.BackColor = Color.DarkRed ' to see it changing
                    Else
                        fileops.interval_PictureBox.BackColor = Color.Red ' to see it changing
                    End If
                    Application.DoEvents()
                    'create a filestream and open in "append" mode
                    Dim binarywriterstream_append As New IO.BinaryWriter(IO.File.Open(DataFileName, IO.FileMode.Append))
                    'first write the time
                    binarywriterstream_append.Write(Int(counttime * 10000) / 10000)
                    If triggerEnabled = 1 Then
                        binarywriterstream_append.Write(ArrayBoardData.TrigPolarity_Readback)
                    Else
                        binarywriterstream_append.Write(trigpolarity_dummy)
                    End If
                    'now write out the data - respect the saving format whether it's DN or volts
                    If PixelDataType2Save = 0 Then 'save the data as DN
                        For n = 0 To 255
                            binarywriterstream_append.Write(ArrayBoardData.MuxDataArray(n))
                        Next n
                    Else
                        For n = 0 To 255
                            binarywriterstream_append.Write(((ArrayBoardData.MuxDataArray(n) * GainCoeff(activeboard, n)) + OffsetCoeff(activeboard, n) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset)
                        Next n
                    End If
                    binarywriterstream_append.Close()
                End If
            End If

            ' The flag is cleared here so each polling tick causes exactly one TEC update.
            If TEC_Polling_ElapsedTimeHit Then
                TEC_Polling_ElapsedTimeHit = False
                If (ArrayBoardData.TECInstalledFlag = 1 And ArrayBoardData.TECstatus_Power = 1) AndAlso TEC_Polling_CheckBox.Checked = True Then
                    UpdateTEC_StatusInfo()
                    TECsamplenumber = TECsamplenumber + 1

                    ' The sample number wraps to 1 before it nears the Int64 limit of about
                    ' 9.22e18.
                    If TECsamplenumber > 8000000000000000000.0# Then TECsamplenumber = 1  'reset to prevent overflow

                    Plot_TECData()  'plot the data on the TEC tab

                    ' this bit is to do auto update of TEC polling interval
                    ' depending on whether sufficiently close to setpoint
                    If ArrayBoardData.TECstatus_Stability = 1 Then 'if the box is OVERALL stable then poll at the slow rate
                        ' Poll intervals are in seconds and the timer takes milliseconds. For
                        ' example, a 5 s poll becomes 5000.
                        TEC_Poll_AutoRateInterval = TEC_SlowPoll
                        If TEC_Poll_AutoSetRate = True Then
                            TEC_PollingInterval = TEC_SlowPoll
                            TEC_Poll_Timer.Interval = (TEC_PollingInterval * 1000)
                            TEC_Polling_CheckBox.Text = "Poll TEC (Interval =" + Str(TEC_SlowPoll) + " sec)"
                        End If
                    Else : TEC_Poll_AutoRateInterval = TEC_FastPoll 'IF NOT set the shortest interval because thermally unstable right now
                        If TEC_Poll_AutoSetRate = True Then
                            TEC_PollingInterval = TEC_FastPoll
                            TEC_Poll_Timer.Interval = (TEC_PollingInterval * 1000)
                            TEC_Polling_CheckBox.Text = "Poll TEC (Interval =" + Str(TEC_FastPoll) + " sec)"
                        End If
                    End If
                End If
            End If


            ' FileMode.Create starts a new TEC log. The header holds the set point temperature,
            ' truncated to two decimals, and the interval in seconds. For example, TECgrabtime =
            ' 1000 ms is written as 1.
            If TECDatagrabFlag = 1 And ArrayBoardData.TEC_PowerState = 1 Then
                TECDataLogging.tecloggingstatus_Label.Text = "Logging"
                TECDatagrabFlag = 0
                TECgrabactiveFlag = 1
                'also set the time intervals to grab and write to a file
                TEC_Logging_Timer.Interval = TECgrabtime
                TEC_Logging_Timer.Enabled = True
                Dim binarywriterstream As New IO.BinaryWriter(IO.File.Open(TECDataFileName, IO.FileMode.Create))
                ArrayTemperature = Int(ComputeTECSetPointTemp(tecsetpoint_TrackBar.Value, 1) * 100) / 100
                binarywriterstream.Write(ArrayTemperature) 'write out the nominal array temperature read from the table, no unit conversion required
                binarywriterstream.Write(TECgrabtime / 1000) 'write in the TEC grab data interval
                binarywriterstream.Close()
            End If

            ' This runs on every pass while TEC power is off, stopping TEC logging and unlocking
            ' its controls.
            If ArrayBoardData.TEC_PowerState = 0 Then 'shutoff TEC grab data if TEC power is off
                TEC_Logging_Timer.Enabled = False
                TECgrabactiveFlag = 0
                TECDataLogging.TECsetfile_Button.Enabled = True
                ' The TEC grab button is enabled only once a file base name has been set.
                If TECbasenameprefix = "Not Set" Then
                Else : TECDataLogging.TECgrabdata_Button.Enabled = True
                End If
                TECDataLogging.TECCanceldata_Button.Enabled = False
                TECDataLogging.tecloggingstatus_Label.Text = "Not Logging"
            End If

            If TECgrabactiveFlag = 1 And ArrayBoardData.TEC_PowerState = 1 Then 'data grabbing is active and constant Elapsed timer see if it is time to write out data

                If TEC_Logging_ElapsedTimeHit Then  'this handles the case when assigned time is between TEC_Logging_ElapsedTime and TEC_Logging_ElapsedTime + TEC_Logging_TimeResolution
                    TEC_Logging_ElapsedTimeHit = False
                    'record data to file
                    Dim binarywriterstream As New IO.BinaryWriter(IO.File.Open(TECDataFileName, IO.FileMode.Append))
                    ' Each TEC record holds the date, time, set point temperature, then the TMON,
                    ' ITEC, VTEC, VREF and PWRDISS readings, in that order.
                    binarywriterstream.Write(Today) 'Write out the current date as a string
                    binarywriterstream.Write(TimeOfDay) 'Write out the current time
                    ArrayTemperature = Int(ComputeTECSetPointTemp(tecsetpoint_TrackBar.Value, 1) * 100) / 100
                    binarywriterstream.Write(ArrayTemperature) 'write out the nominal array temperature read from the table, no unit conversion required
                    binarywriterstream.Write(ArrayBoardData.TEC_TMON) 'write out the current tec temperature
                    binarywriterstream.Write(ArrayBoardData.TEC_ITEC) 'write out the current tec current monitor value
                    binarywriterstream.Write(ArrayBoardData.TEC_VTEC) 'write out the current tec voltage value
                    binarywriterstream.Write(ArrayBoardData.TEC_VREF) 'write out the current TEC setpoint
                    binarywriterstream.Write(ArrayBoardData.TEC_PWRDISS) 'write out the current TEC power dissipation
                    binarywriterstream.Close()
                End If
            End If

            'perform the autocorrect if conditions are met and timer is up

            If autocorrect_enabled = 1 And autocorrect_PerformCorrection = 1 Then
                ' The request is cleared before the slow work below, because the DoEvents calls
                ' during the prompt can let the request be raised again.
                autocorrect_PerformCorrection = 0 'set flag low for next run asap
                autocorrect_calcanceled = 0 'a cancel skips only the correction it was given for

                'here let's try disabling the external trigger mode to keep background noise
                Dim PreviousSyncOutput As Integer
                ' The current sync output assignment is kept so the shutter restore at the end can
                ' put it back.
                PreviousSyncOutput = SyncOutputTrigger_ComboBox.SelectedIndex

                If autocorrect_UseShutterFlag = 1 Then 'we want to turn off external trigger mode and close the shutter
                    If triggerEnabled = 1 Then comstat = BoardComs.SetExternalTriggerMode(activeboard, 0)

                    comstat = 0
                    comstat = BoardComs.SetOutputTriggerLevel(activeboard, 1, 0) 'close the shutter and assign to trigger mode output
                    ' autocorrect_shutterlagtime is in milliseconds, and frames read before it
                    ' elapses would still see light.
                    SafeNativeMethods.Sleep(autocorrect_shutterlagtime) 'allow the shutter to come to rest by waiting for slightly longer than nominal close time
                End If

                'next PROMPT for the cold ref IF the autocorrect_promptforcoldref flag is == 1
                If autocorrect_promptforcoldref = 1 Then
                    'identify form as cold
                    'pause and chill the cold ref


                    autocorrect_waitforpromptfinish = 0 'start prompt
                    AutoCalRefPrompt.Show()

                    ' The acquisition loop stalls here, reading no frames, until the prompt form
                    ' sets autocorrect_waitforpromptfinish to a nonzero value. Until then, other
                    ' events still run through DoEvents.
                    While autocorrect_waitforpromptfinish = 0
                        Application.DoEvents() 'wait activily while the AutoCalRefPrompt form runs
                    End While
                End If

                'after prompt is cleared proceed to autocorrection
                If autocorrect_calcanceled <> 1 Then
                    ' Boards with firmwarenumb above 900 always use the plain post offset
                    ' correction, whatever autocorrect_CorrectionType says. The same
                    ' threshold picks the detector label in the file header.
                    If firmwarenumb > 900 Then
                        Call PerformDaPostOffsetCorrection()
                    Else
                        If autocorrect_CorrectionType = 0 Then
                            Call CalibrateWithOutSkim()
                        ElseIf autocorrect_CorrectionType = 1 Then
                            ' Gain coefficients are saved and put back around the gain-restored
                            ' correction, so only the offsets it computes are kept.
                            If AutoCorrection.restoreGainCoeff_CheckBox.Checked = True Then
                                For n = 0 To 255
                                    GainCoeff_Shadowcopy(n) = GainCoeff(activeboard, n)
                                Next n
                                Call PerformDaPostOffsetCorrection_GainRestored()
                                For n = 0 To 255
                                    GainCoeff(activeboard, n) = GainCoeff_Shadowcopy(n)
                                Next n
                                GainCorrected = True 'indicate gain/offset was modified
                                pixeldatatype_Label.Text = "Post Process Gain and Offset Corrected"
                            Else
                                Call PerformDaPostOffsetCorrection()
                                pixeldatatype_Label.Text = "Post Offset Corrected"
                            End If
                        ElseIf autocorrect_CorrectionType = 2 Then
                            If AutoCorrection.restoreGainCoeff_CheckBox.Checked = True Then

                                For n = 0 To 255
                                    GainCoeff_Shadowcopy(n) = GainCoeff(activeboard, n)
                                Next n
                                ' The on-plane calibration runs first, and the post offset
                                ' correction then works on its result.
                                Call CalibrateWithOutSkim()
                                Call PerformDaPostOffsetCorrection_GainRestored()
                                For n = 0 To 255
                                    GainCoeff(activeboard, n) = GainCoeff_Shadowcopy(n)
                                Next n
                                GainCorrected = True 'indicate gain/offset was modified
                                pixeldatatype_Label.Text = "Post Process Gain and Offset Corrected"
                            Else
                                Call CalibrateWithOutSkim()
                                Call PerformDaPostOffsetCorrection()
                                pixeldatatype_Label.Text = "Post Process Offset Corrected"
                            End If
                        End If
                    End If
                End If

                If autocorrect_UseShutterFlag = 1 Then
                    comstat = 0
                    ' Trigger mode is re-enabled only when triggerEnabled is 1, and that value is
                    ' not changed by this block.
                    comstat = BoardComs.SetOutputTriggerLevel(activeboard, 0, PreviousSyncOutput) 'open the shutter and restore the previous sync output assignment
                    If triggerEnabled = 1 Then comstat = BoardComs.SetExternalTriggerMode(activeboard, 1) 'turn ext trigger mode ON since we know it was previously enabled
                End If
            End If
        End While
    End Sub

    Private Sub DataLogging_Timer_Tick(sender As Object, e As EventArgs) Handles DataLogging_Timer.Tick

    End Sub

    ''' <summary>
    ''' This reads and plots a single frame. With no boards it does nothing.
    ''' </summary>
    Private Sub grab_Button_Click(sender As Object, e As EventArgs) Handles grab_Button.Click
        If NumBoards = 0 Then Exit Sub
        comstat = 0
        If triggerEnabled = 1 Then
            comstat = BoardComs.GetData_ExtTrigger(activeboard, ArrayBoardData.MuxDataArray, ArrayBoardData.TrigPolarity_Readback)
        Else
            comstat = BoardComs.GetData(activeboard, ArrayBoardData.MuxDataArray)
        End If
        If ReadoutDirection = 0 Then
            Plot_ArrayData(StartPixel, StopPixel, ArrayBoardData.MuxDataArray)
            If StandalonePixelStreamChartToolStripMenuItem.Checked = True Then Plot_Standalone_ArrayData(StartPixel, StopPixel, ArrayBoardData.MuxDataArray)
        Else
            Plot_ArrayData(StopPixel, StartPixel, ArrayBoardData.MuxDataArray)
            If StandalonePixelStreamChartToolStripMenuItem.Checked = True Then Plot_Standalone_ArrayData(StopPixel, StartPixel, ArrayBoardData.MuxDataArray)
        End If
    End Sub

End Class
