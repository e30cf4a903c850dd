Imports System.IO
Imports ArrayBoardR6_Lib

Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    '   CLASS LOCAL VARIABLES


    '4/2/2021 *** SIMPLE GAIN AND OFFSET LEVEL CORRECTION WITH HOT REFERENCE DATA ***

    Public Sub GainLevelCorrection_Step2()
        Dim data(255) As Integer
        Dim datamode As Integer
        Dim i, j, k, l As Integer
        Dim loopcount As Integer

        ' At integration trackbar values of 624 and above, only 20 frames are averaged instead of
        ' 60.
        If inttime_TrackBar.Value < 624 Then
            loopcount = 60      'number of uniformity average images
        Else
            loopcount = 20      'number of uniformity average images
        End If

        ' With no board, the method exits before the hot reference is cleared, so earlier
        ' reference data and coefficients stay untouched.
        If Globals.NumBoards = 0 Then      '3/16/11
            Exit Sub
        End If
        ' Frames are summed into this array, so it must start at zero for every run.
        Array.Clear(Globals.hotreferencedata, 0, 256)
        For j = 1 To loopcount

            Globals.comstat = 0     '6/9/11

            '7/3/13
            If (Globals.triggerEnabled = 1) Then         'extrigger is enabled
                Globals.comstat = BoardComs.GetData_ExtTrigger(Globals.activeboard, data, datamode)

                '8/23/17
                If Globals.comstat <> 1 Then      'data does not indicate a valid trigger, try to grab until we get a trigger or go to end
                    ' l is never reset inside the loop, so it counts failed triggers over the
                    ' whole run, not in a row.
                    l = l + 1
                End If

            Else
                Globals.comstat = BoardComs.GetData(Globals.activeboard, data)
            End If

            ' The fifth failed trigger ends the run. The hot reference is left as a partial,
            ' undivided sum, and the coefficients are not recomputed.
            If l > 4 Then
                MsgBox("Data Readback Failed - Probably Missing Trigger, Ext Trigger Mode Now Disabled!, Exiting Data Streaming Loop", MsgBoxStyle.Critical, "Missing Trigger")
                exttriggerEnabled_CheckBox.Checked = False
                Globals.GetDataLoopActiveFlag = 0
                datastreaming_PictureBox.BackColor = Color.Red
                grab_Button.Enabled = True
                Exit Sub
            End If

            If (Globals.triggerEnabled = 1) And (Globals.comstat <> 1) Then
                j = j - 1       'no valid trigger, grab this frame again
                Continue For
            End If

            For i = 0 To 255

                Globals.hotreferencedata(i) = Globals.hotreferencedata(i) + data(i)

            Next

        Next

        '4/27/11
        Globals.arraymean_hot(Globals.activeboard) = 0.0F
        For i = 0 To 255
            ' The per-pixel sum becomes a per-pixel mean. arraymean_hot then becomes the mean of
            ' those 256 means.
            Globals.hotreferencedata(i) = Globals.hotreferencedata(i) / loopcount
            Globals.arraymean_hot(Globals.activeboard) = Globals.arraymean_hot(Globals.activeboard) + Globals.hotreferencedata(i)
        Next
        Globals.arraymean_hot(Globals.activeboard) = Globals.arraymean_hot(Globals.activeboard) / 256.0F


        '*** Compute the gain and offset coefficients for this DA Array****************

        If Globals.BoardSettingsArray(2) = 0 Then     'normal readout order
            For k = 0 To 255
                ' Each pixel's gain maps its own hot-minus-cold span onto the span between the two
                ' array means. With a cold mean of 500, a hot mean of 2000, and a pixel reading
                ' 500 cold and 1700 hot, the gain is 1500 / 1200 = 1.25. The cold reference data
                ' and the cold mean must already be filled before this runs. VB's / operator is
                ' always floating point, so a pixel whose hot and cold averages are equal gives
                ' Infinity or NaN here rather than an exception.
                Globals.GainCoeff(Globals.activeboard, k) = (Globals.arraymean_hot(Globals.activeboard) - Globals.arraymean_cold(Globals.activeboard)) / (Globals.hotreferencedata(k) - Globals.coldreferencedata(k))
            Next
            For k = 0 To 255
                ' The offset loop reads GainCoeff, so it must run after the gain loop. With the
                ' example above, the offset is 500 - 1.25 * 500 = -125. Then gain * raw + offset
                ' maps that pixel's cold reading 500 to 500 and its hot reading 1700 to 2000, the
                ' two array means.
                Globals.OffsetCoeff(Globals.activeboard, k) = Globals.arraymean_cold(Globals.activeboard) - (Globals.GainCoeff(Globals.activeboard, k) * Globals.coldreferencedata(k))
            Next
        Else
            '6/4/15    because readout is reversed so pixel order and transimpedance gains and offsets are reversed between board location 0 and 255
            '          orginal code presumed normal location order

            For k = 0 To 255
                ' A nonzero BoardSettingsArray(2) means reversed readout. Averaged pixel k is then
                ' stored at coefficient slot 255 - k, so pixel 0 fills slot 255.
                Globals.GainCoeff(Globals.activeboard, 255 - k) = (Globals.arraymean_hot(Globals.activeboard) - Globals.arraymean_cold(Globals.activeboard)) / (Globals.hotreferencedata(k) - Globals.coldreferencedata(k))
            Next
            For k = 0 To 255
                ' This reads the gain back from the same mirrored slot that the loop above just
                ' wrote. The cold reference keeps the unmirrored index k.
                Globals.OffsetCoeff(Globals.activeboard, 255 - k) = Globals.arraymean_cold(Globals.activeboard) - (Globals.GainCoeff(Globals.activeboard, 255 - k) * Globals.coldreferencedata(k))
            Next

        End If

        '*** compute new active on plane surface average for this DA array ***********

        If offsetcorrlevel_CheckBox.Checked = True Then
            ' This uses the same rule as the offset-level checkbox handler, so both paths leave
            ' meanoffset equal.
            Globals.meanoffset(Globals.activeboard) = Globals.arraymean_cold(Globals.activeboard)
        Else
            Globals.meanoffset(Globals.activeboard) = 0.0F
        End If


        pixeldatatype_Label.Text = "Post Process Gain and Offset Corrected"     '8/11/11
        ' Coefficients for the active board are now in use.
        Globals.GainCorrected = True

        '8/17/11 scalar gain and offset are only applied to gain leveled data in Show_DaData() method
        '  so this change, change the Y axis
        minYval = (-0.2 + (430 - Yaxis_min_Trackbar.Value) / 100)     '4/5/18 zoom was 2x and 350 ---> 40/4/18 zoom5x and 430 for 12 bit data
        GraphArray.PeData.ScaleForYData = 0        'use minimum value of data range for autoscale
        GraphArray.PeGrid.Configure.ManualMinY = minYval        'set minimum Y range in data scale
        ' Both graphs get the same minimum. ReinitializeResetImage applies the changed properties
        ' before Refresh redraws.
        GraphArray.PeFunction.ReinitializeResetImage()
        GraphArray.Refresh()            '4/23/09

        DisplayPixelStream.Graph_Pixel_Array.PeData.ScaleForYData = 0        'use minimum value of data range for autoscale
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualMinY = minYval        'set minimum Y range in data scale
        DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
        DisplayPixelStream.Graph_Pixel_Array.Refresh()            '4/23/09


    End Sub

    '   CLEAR UNIFORMITY COEFFICIENTS
    Private Sub clearuniformity_Button_Click(sender As Object, e As EventArgs) Handles clearuniformity_Button.Click, ClearCalibrationCoefficientsToolStripMenuItem.Click
        ClearDaUniformityCoeffs(Globals.activeboard)
    End Sub
    '3/6/2023   Added method so we can clear both DAs
    Public Sub ClearDaUniformityCoeffs(ByVal boardnumber As Integer)

        ' A gain of 1 and an offset of 0 make the per-pixel correction pass data through
        ' unchanged.
        For i = 0 To 255
            Globals.OffsetCoeff(boardnumber, i) = 0.0F
            Globals.GainCoeff(boardnumber, i) = 1.0F
        Next
        Globals.arraymean_cold(boardnumber) = 0.0F      '8/31/11
        Globals.arraymean_hot(boardnumber) = 0.0F       '4/27/11
        Globals.meanoffset(boardnumber) = 0.0F      '8/29/13
        ' GainCorrected is a single flag, and the label checks the active board. Both change even
        ' when boardnumber is another board.
        Globals.GainCorrected = False
        If Globals.OnPlaneCorrected(Globals.activeboard) = 1 Then      '8/31/11
            pixeldatatype_Label.Text = "On Plane Offset Corrected"
        Else
            pixeldatatype_Label.Text = "Raw"
        End If

    End Sub


    Private Sub globaloffset_TrackBar_Scroll(sender As Object, e As EventArgs) Handles globaloffset_TrackBar.Scroll
        ' The trackbar holds thousandths, so a value of 1000 is 1.0. Str adds a leading space for
        ' non-negative values.
        globaloffset_Label.Text = Str(globaloffset_TrackBar.Value / 1000)
        Globals.globaloffset = globaloffset_TrackBar.Value / 1000
    End Sub
    Private Sub setoffset2zero_Button_Click(sender As Object, e As EventArgs) Handles setoffset2zero_Button.Click
        globaloffset_TrackBar.Value = 0
        globaloffset_Label.Text = Str(globaloffset_TrackBar.Value / 1000)
        Globals.globaloffset = globaloffset_TrackBar.Value / 1000
    End Sub

    Private Sub globalgain_TrackBar_Scroll(sender As Object, e As EventArgs) Handles globalgain_TrackBar.Scroll
        globalgain_Label.Text = Str(globalgain_TrackBar.Value / 1000)
        Globals.globalgain = globalgain_TrackBar.Value / 1000
    End Sub
    Private Sub setgain2one_Button_Click(sender As Object, e As EventArgs) Handles setgain2one_Button.Click
        ' 1000 is a gain of 1.0, the neutral value.
        globalgain_TrackBar.Value = 1000
        globalgain_Label.Text = Str(globalgain_TrackBar.Value / 1000)
        Globals.globalgain = globalgain_TrackBar.Value / 1000
    End Sub

    Private Sub global2default_Button_Click(sender As Object, e As EventArgs) Handles global2default_Button.Click, SetGlobalGainAndOffsetToDefaultToolStripMenuItem.Click
        globaloffset_TrackBar.Value = 0
        globaloffset_Label.Text = Str(globaloffset_TrackBar.Value / 1000)
        Globals.globaloffset = globaloffset_TrackBar.Value / 1000
        globalgain_TrackBar.Value = 1000
        globalgain_Label.Text = Str(globalgain_TrackBar.Value / 1000)
        Globals.globalgain = globalgain_TrackBar.Value / 1000
    End Sub


    '  SAVE ON PLANE CORRECTED DATA
    Private Sub offsetcorrlevel_CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles offsetcorrlevel_CheckBox.CheckedChanged
        If offsetcorrlevel_CheckBox.Checked = True Then
            ' With the checkbox set, corrected data is levelled to the cold array mean. Otherwise
            ' no mean offset is applied.
            Globals.meanoffset(Globals.activeboard) = Globals.arraymean_cold(Globals.activeboard)
        Else
            Globals.meanoffset(Globals.activeboard) = 0.0F
        End If
    End Sub


    '6/21/13
    '**** STORE number Coefficents : paired offset and gain data to file  *****************
    Private Sub savecoeffdata_Button_Click(sender As Object, e As EventArgs) Handles savecoeffdata_Button.Click, SaveCalibrationCoefficientsToolStripMenuItem.Click

        Dim lmacpath As String
        Dim SaveCoeffFileDialog As SaveFileDialog = New SaveFileDialog
        Dim i As Integer

        SaveCoeffFileDialog.Filter = "Post Processing Coefficient File (*.cff)|*.cff|All files (*.*)|*.*"
        SaveCoeffFileDialog.FilterIndex = 1
        SaveCoeffFileDialog.Title = "Filename to Store Coefficents To"
        SaveCoeffFileDialog.RestoreDirectory = True
        lmacpath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PELRETOR\" & "TORLEVO"     '12/17/10
        SaveCoeffFileDialog.InitialDirectory = lmacpath

        If SaveCoeffFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' File layout is 256 Single offsets, then 256 Single gains, then Int32 global offset
            ' and Int32 global gain. Three Singles follow (cold mean, hot mean, mean offset), then
            ' an Int32 flag. That is 2048 + 8 + 12 + 4 = 2072 bytes. The restore routine reads the
            ' fields back in exactly this order.
            Using writer As BinaryWriter = New BinaryWriter(File.Open(SaveCoeffFileDialog.FileName, FileMode.Create))

                '7/5/13
                For i = 0 To 255
                    writer.Write(Globals.OffsetCoeff(Globals.activeboard, i))
                Next
                For i = 0 To 255
                    writer.Write(Globals.GainCoeff(Globals.activeboard, i))
                Next
                writer.Write(globaloffset_TrackBar.Value)
                writer.Write(globalgain_TrackBar.Value)
                writer.Write(Globals.arraymean_cold(Globals.activeboard))
                writer.Write(Globals.arraymean_hot(Globals.activeboard))
                writer.Write(Globals.meanoffset(Globals.activeboard))
                If offsetcorrlevel_CheckBox.Checked = True Then
                    ' &H1 and &H0 are Integer literals, so each writes four bytes, matching the
                    ' ReadInt32 in the restore routine.
                    writer.Write(&H1)       ' corr level
                Else
                    writer.Write(&H0)
                End If
                writer.Close()
            End Using
        End If

    End Sub
    '**** RESTORE number Coefficents : paired offset and gain data to file  *****************
    Private Sub restorecoeffdata_Button_Click(sender As Object, e As EventArgs) Handles restorecoeffdata_Button.Click, RestoreCalibrationCoefficientsToolStripMenuItem.Click

        Dim lmacpath As String
        Dim LoadCoeffFileDialog As OpenFileDialog = New OpenFileDialog
        Dim i As Integer

        LoadCoeffFileDialog.Filter = "Post Processing Coefficient File (*.cff)|*.cff|All files (*.*)|*.*"
        LoadCoeffFileDialog.FilterIndex = 1
        LoadCoeffFileDialog.Title = "Filename to Restore Coefficents From"
        LoadCoeffFileDialog.RestoreDirectory = True
        lmacpath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PELRETOR\" & "TORLEVO"     '12/17/10
        LoadCoeffFileDialog.InitialDirectory = lmacpath

        If LoadCoeffFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Using reader As BinaryReader = New BinaryReader(File.OpenRead(LoadCoeffFileDialog.FileName))
                For i = 0 To 255
                    ' The reader has no length or format check. A short file throws
                    ' EndOfStreamException partway through, leaving some coefficients already
                    ' overwritten.
                    Globals.OffsetCoeff(Globals.activeboard, i) = reader.ReadSingle()
                Next
                For i = 0 To 255
                    Globals.GainCoeff(Globals.activeboard, i) = reader.ReadSingle()
                Next
                ' Stored trackbar values outside the control's Minimum to Maximum range throw
                ' ArgumentOutOfRangeException.
                globaloffset_TrackBar.Value = reader.ReadInt32()
                globalgain_TrackBar.Value = reader.ReadInt32()

                Globals.arraymean_cold(Globals.activeboard) = reader.ReadSingle()
                Globals.arraymean_hot(Globals.activeboard) = reader.ReadSingle()

                Globals.meanoffset(Globals.activeboard) = reader.ReadSingle()
                i = reader.ReadInt32()
                If i = 1 Then       'correction level
                    offsetcorrlevel_CheckBox.Checked = True
                    ' The Y axis minimum follows the stored flag. 510 gives minYval = -0.2 + (430
                    ' - 510) / 100 = -1.0, and 430 gives -0.2.
                    Yaxis_min_Trackbar.Value = 510
                Else
                    offsetcorrlevel_CheckBox.Checked = False
                    Yaxis_min_Trackbar.Value = 430
                End If

            End Using

            globalgain_Label.Text = Str(globalgain_TrackBar.Value / 1000)
            Globals.globalgain = globalgain_TrackBar.Value / 1000
            globaloffset_Label.Text = Str(globaloffset_TrackBar.Value / 1000)
            Globals.globaloffset = globaloffset_TrackBar.Value / 1000

            minYval = (-0.2 + (430 - Yaxis_min_Trackbar.Value) / 100)     '4/5/18 zoom was 2x and 350 ---> 40/4/18 zoom5x and 430 for 12 bit data
            GraphArray.PeData.ScaleForYData = 0        'use minimum value of data range for autoscale
            GraphArray.PeGrid.Configure.ManualMinY = minYval        'set minimum Y range in data scale
            GraphArray.PeFunction.ReinitializeResetImage()
            GraphArray.Refresh()            '4/23/09

            DisplayPixelStream.Graph_Pixel_Array.PeData.ScaleForYData = 0        'use minimum value of data range for autoscale
            DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualMinY = minYval        'set minimum Y range in data scale
            DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
            DisplayPixelStream.Graph_Pixel_Array.Refresh()            '4/23/09

            pixeldatatype_Label.Text = "Post Process Gain and Offset Corrected"     '8/11/11
            Globals.GainCorrected = True

        End If

    End Sub

    '*****************   READ AND WRITE BOARD  SETTINGS ****************************
    '  Read and Write Board Settings to the Board EEPROM
    ' Only store the Runtime used Board Registers

    Private Sub Settings_Save2EEPROM_Button_Click(sender As Object, e As EventArgs) Handles Settings_Save2EEPROM_Button.Click, SaveBoardRuntimeSettingsToEEPROMToolStripMenuItem.Click
        If Globals.NumBoards = 0 Then Exit Sub
        Globals.comstat = 0     '6/9/11
        ' The message below depends on the comstat this call returns.
        Globals.comstat = BoardComs.StoreToEEPROM(Globals.activeboard)
        If Globals.comstat = 1 Then
            MsgBox("Board Runtime Settings stored to Board's EEPROM", MsgBoxStyle.Information, "Save Board Runtime Settings to EEPROM")
        Else
            MsgBox("Board Runtime Settings could not be stored to Board's EEPROM", MsgBoxStyle.Critical, "Save Board Runtime Settings to EEPROM")
        End If
    End Sub

    Private Sub Settings_RestoreFromEEPROM_Button_Click(sender As Object, e As EventArgs) Handles Settings_RestoreFromEEPROM_Button.Click, RestoreBoardSettingsFromEEPROMToBoardRuntimeMemoryToolStripMenuItem.Click
        If Globals.NumBoards = 0 Then Exit Sub
        Globals.comstat = 0     '6/9/11
        Globals.comstat = BoardComs.RestoreFromEEPROM(Globals.activeboard)

        '*****  UPDATE BOARD TO MATCH EEPROM STORED SETTINGS  *******
        Call ReadBackDaSettings()      ' read board settings back into software, sets board inttime
        Call SetTecControlsState(ArrayBoardData.TECInstalledFlag)      'activate/deactivate TEC control (if installed)
        If ArrayBoardData.TECInstalledFlag = 1 Then
            UpdateTEC_StatusInfo()      'read board TEC info
            Globals.comstat = 0     '6/9/11 Read from DA board
            Globals.comstat = BoardComs.TECooler_Restore_TEC_Setpoint(Globals.activeboard, ArrayBoardData.TECSetPoint)
            tecsetpoint_TrackBar.Value = ArrayBoardData.TECSetPoint
            tecsetpoint_TextBox.Text = Str(Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100.0) / 100.0)
        End If
        '   These two parameters are not stored in EEPROM, Originally stored in BoardRuntimeMenory 8/17/11     'set state machine trigger to standby, waiting for trigger
        If Globals.extTriggerState(Globals.activeboard) = 0 Then        'sets board's state machine Trigger Output Bit High
            Globals.extTriggerState(Globals.activeboard) = 1
            exttrigger_Button.Text = "Set External Trigger Out to Logic '0'"
            triggerstate_Label.Text = "Output Trigger State = 1"
        Else
            Globals.extTriggerState(Globals.activeboard) = 0
            exttrigger_Button.Text = "Set External Trigger Out to Logic '1'"
            triggerstate_Label.Text = "Output Trigger State = 0"
        End If

        MsgBox("Board's EEPROM Stored Settings Restored to Board Runtime Memory", MsgBoxStyle.Information, "Board Settings Restored from EEPROM")
    End Sub

    '   Write Board Settings to PC File (.brd)
    Private Sub Settings_Save2HD_Button_Click(sender As Object, e As EventArgs) Handles Settings_Save2HD_Button.Click, SaveBoardRuntimeSettingsToPCFileSystemToolStripMenuItem.Click
        If Globals.NumBoards = 0 Then Exit Sub

        Dim BoardConfigFilter As String
        Dim SaveBoardConfigFileDialog As SaveFileDialog = New SaveFileDialog
        Dim BoardPath As String
        BoardConfigFilter = "Array Board Configurations files (*.brd)|*.brd|All files (*.*)|*.*"
        SaveBoardConfigFileDialog.Filter = BoardConfigFilter
        SaveBoardConfigFileDialog.FilterIndex = 1
        SaveBoardConfigFileDialog.Title = "Set Filename to Store Board Settings To"
        SaveBoardConfigFileDialog.RestoreDirectory = True
        BoardPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PELRETOR\" & "TORLEVO"     '12/17/10
        SaveBoardConfigFileDialog.InitialDirectory = BoardPath
        If SaveBoardConfigFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' File layout is 22 Int32 settings and the TEC flag, then one Int32 index per bad
            ' pixel, then 256 skim values. The restore routine reads exactly
            ' BoardSettingsArray(14) indices before the skim values. So that count must equal the
            ' number of BadPixelMap(0, i) entries written here, or the skim table is read from the
            ' wrong position.
            Using writer As BinaryWriter = New BinaryWriter(File.Open(SaveBoardConfigFileDialog.FileName, FileMode.Create))
                ' BoardSettingsArray is refreshed just before writing, so the file holds the
                ' current settings.
                Call Update_BoardSettingsArray()
                For i = 0 To 21
                    writer.Write(Globals.BoardSettingsArray(i))     'update with current values
                Next
                writer.Write(ArrayBoardData.TECInstalledFlag)
                '     write Scan Average Bad Pixel Indexes
                For i = 0 To 255
                    ' Only map 0 is written. The restore routine rebuilds map 1 as the mirrored
                    ' partner 255 - i.
                    If Globals.BadPixelMap(0, i) = 1 Then       'BadPixelMap always stored in LhsIndex
                        writer.Write(i)      ' if a bad pixel is stored away use this lhs index value
                    End If
                Next
                '      write Pixel DAC Uniformity Table Data.
                Globals.comstat = 0     '6/9/11 Read from DA board
                ' Skim values come from the board at save time, not from memory held by the form.
                Globals.comstat = BoardComs.ReadBackDACCoeff(Globals.activeboard, ArrayBoardData.PixelSkimVal)
                For i = 0 To 255
                    writer.Write(ArrayBoardData.PixelSkimVal(i))
                Next
                writer.Close()
            End Using
        End If
    End Sub

    '   Restore Board Settings from PC File (.brd)
    Private Sub Settings_RestoreFromHD_Button_Click(sender As Object, e As EventArgs) Handles Settings_RestoreFromHD_Button.Click, RestoreBoardSettingsFromPCFileSystemToBoardRuntimeMemoryToolStripMenuItem.Click

        Dim BoardConfigFilter As String
        Dim LoadBoardConfigFileDialog As OpenFileDialog = New OpenFileDialog
        Dim BoardPath As String

        If Globals.NumBoards = 0 Then Exit Sub
        BoardConfigFilter = "Array Board Configurations files (*.brd)|*.brd|All files (*.*)|*.*"
        LoadBoardConfigFileDialog.Filter = BoardConfigFilter

        LoadBoardConfigFileDialog.FilterIndex = 1
        LoadBoardConfigFileDialog.Title = "Select Filename to Restore Board Settings From"
        LoadBoardConfigFileDialog.RestoreDirectory = True
        BoardPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PELRETOR\" & "TORLEVO"     '12/17/10
        LoadBoardConfigFileDialog.InitialDirectory = BoardPath

        If LoadBoardConfigFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim i, j As Integer
            Dim tempval As Integer
            Using loadconfig As BinaryReader = New BinaryReader(File.OpenRead(LoadBoardConfigFileDialog.FileName))

                For i = 0 To 21
                    Globals.BoardSettingsArray(i) = loadconfig.ReadInt32()
                Next
                ArrayBoardData.TECInstalledFlag = loadconfig.ReadInt32()

                '       UPDATE USER INTERFACE CONTROLS
                ReadoutStart_TrackBar.Value = Globals.BoardSettingsArray(0)
                ' Index 1 is stored inverted against the stop trackbar, so a stored 27 puts the
                ' trackbar at 100.
                ReadoutStop_TrackBar.Value = 127 - Globals.BoardSettingsArray(1)

                If Globals.BoardSettingsArray(2) = 0 Then      'readout Forward
                    ' ReadoutDirection must be set before the bad-pixel loop below, which uses it
                    ' to choose the displayed index.
                    Globals.ReadoutDirection = 0
                    readoutorder_CheckBox.Checked = False
                Else
                    Globals.ReadoutDirection = 1
                    readoutorder_CheckBox.Checked = True
                End If

                UpdateReadoutWindow()

                chargewell_ComboBox.SelectedIndex = Globals.BoardSettingsArray(3)     ' charge well index 0=Meg 1=Normal

                If Globals.BoardSettingsArray(4) = 0 Then
                    ' A stored integration time of 0 is shown as 1.
                    inttime_TrackBar.Value = 1 ' Integration time
                Else
                    inttime_TrackBar.Value = Globals.BoardSettingsArray(4) ' Integration time
                End If
                SetDaIntTime()

                'DAC1        Voltage High
                DACVH_TrackBar.Value = Globals.BoardSettingsArray(5)
                Update_DACVH()
                'DAC2        Voltage Low
                DACVL_TrackBar.Value = Globals.BoardSettingsArray(6)
                Update_DACVL()

                'DAC3        Gate Skim
                GSKIM_TrackBar.Value = Globals.BoardSettingsArray(7)
                Update_GSKIM()
                'DAC4        Detector Reverse Bias
                DetBias_TrackBar.Value = Globals.BoardSettingsArray(8)
                Update_DetBias()

                tempval = Globals.BoardSettingsArray(10)     ' setting the polarity rewrites index 10 with the current edge mode
                triggerpolarity_ComboBox.SelectedIndex = Globals.BoardSettingsArray(9)

                triggeredgemode_ComboBox.SelectedIndex = tempval
                triggerdelay_TrackBar.Value = Globals.BoardSettingsArray(11)

                triggerdelaymode_ComboBox.SelectedIndex = Globals.BoardSettingsArray(12)
                ConfigureDaTrigger()
                ConfigureDaTriggerDelay()

                'badpixel stuff next
                If Globals.BoardSettingsArray(13) = 1 Then      'bad pixels are hidden
                    Globals.HideBadPixelsFlag = 1       'just hide them
                    hidebadpixels_CheckBox.Checked = True       'use checkmark to flag hidden bad pixels
                Else                      ' bad pixels are shown
                    Globals.HideBadPixelsFlag = 0
                    hidebadpixels_CheckBox.Checked = False
                End If
                ' The maps are cleared first, so pixels not listed in this file do not stay marked
                ' bad.
                ClearDaBadPixelMaps()       ' clear badpixel maps before restore

                '   RECOVER BADPIXEL FROM CONFIGURATION FILE
                j = 0       'display bad pixel index counter
                Globals.badpixelcount = Globals.BoardSettingsArray(14)
                If Globals.BoardSettingsArray(14) > 0 Then      'do we have anymore badpixels
                    For i = 0 To Globals.badpixelcount - 1
                        tempval = loadconfig.ReadInt32()
                        Globals.BadPixelMap(0, tempval) = 1     'alway stored in lhs index
                        ' For a bad index 10 in map 0, index 245 is set in map 1.
                        Globals.BadPixelMap(1, 255 - tempval) = 1    'they will always have partner
                        If Globals.ReadoutDirection = 0 Then        'forward readout
                            SetBadPixelDisplayEntry(j, tempval)         'display lhs index
                            j = j + 1
                        Else        'reverse readout
                            ' With reversed readout, display entry j shows the mirrored index 255
                            ' - tempval.
                            SetBadPixelDisplayEntry(j, 255 - tempval)
                            j = j + 1
                        End If
                    Next
                End If
                SendBadPixel2ROIC()     ' most scroll based InitCommands are called on load

                Globals.ConversionReference = Globals.BoardSettingsArray(15)

                '  restore DacSkimData
                '   now read back the uniformity table data from the configuration File
                For i = 0 To 255
                    ' Each skim value takes one byte from the file.
                    ArrayBoardData.PixelSkimVal(i) = loadconfig.ReadByte()
                Next

                Globals.comstat = 0     '6/9/11
                Globals.comstat = BoardComs.WriteDACCoeff(Globals.activeboard, ArrayBoardData.PixelSkimVal)
                Globals.comstat = 0     '6/9/11
                Globals.comstat = BoardComs.UpdateDACCoeff(Globals.activeboard)         ' load board DAC Values
                ' After the skim table is written and loaded to the board, the data is always
                ' marked on-plane corrected.
                Globals.OnPlaneCorrected(Globals.activeboard) = 1  '  Simplify code, set to corrected

                If ArrayBoardData.TECInstalledFlag = 1 Then
                    UpdateTEC_StatusInfo()      'read board TEC info
                    Globals.comstat = 0     '6/9/11 Read from DA board
                    ' The setpoint comes from the board, not from the file. The file holds only
                    ' the TEC-installed flag.
                    Globals.comstat = BoardComs.TECooler_Read_TEC_Setpoint(Globals.activeboard, ArrayBoardData.TECSetPoint)
                    tecsetpoint_TrackBar.Value = ArrayBoardData.TECSetPoint
                    tecsetpoint_TextBox.Text = Str(Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100.0) / 100.0)
                End If
            End Using
        End If

    End Sub

    '6/9/11 Board Communication Error Dialog Suppression Code
    Private Sub SuppressBoardCommunicationsPopupDialogsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Click
        ' The menu item's check mark is toggled here by hand. Checked means dialogs are
        ' suppressed, which sends state 0 to the board library.
        If SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Checked = True Then
            SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Checked = False
            Globals.comstat = 0
            Globals.comstat = BoardComs.SetErrorDialogState(1)
        Else
            SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Checked = True
            Globals.comstat = 0
            Globals.comstat = BoardComs.SetErrorDialogState(0)     '1 = ok dialog allowed, 0 = ok dialog suppressed
        End If
    End Sub

    Private Sub Directgrab_Button_Click(sender As Object, e As EventArgs) Handles Directgrab_Button.Click

        If Globals.NumBoards = 0 Then Exit Sub

        ' A grab runs only when no direct grab is in progress. Otherwise the flag is set to 2, as
        ' the comment on that line describes.
        If Globals.directgrabflag = 0 Then
            Call GrabDaDirectData()
            If ProgClosing = True Then End 'the main form closed during the grab: end the program here
        Else
            Globals.directgrabflag = 2      ' after this grab display go back to data streaming
        End If

    End Sub
End Class
