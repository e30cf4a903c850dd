' Turns raw detector array readings into scaled traces on two charts, draws temperature and
' current samples on a TEC strip chart, and handles board connection, disconnection and settings
' readback. ReadBackDaSettings copies the board's settings into BoardSettingsArray and
' ConversionReference, and both pixel plot routines rely on those values for their readout
' direction and scaling. Connecting only runs while NumBoards is zero, and CloseAllBoardComs sets
' NumBoards back to zero, so the two calls alternate. The axis trackbars, reset button and unzoom
' button each apply the same change to GraphArray and to DisplayPixelStream.Graph_Pixel_Array,
' which keeps the two views consistent.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports System.Math
Imports ArrayBoardR6_Lib


Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills GraphArray with one point per pixel from pixstart to pixend, plus one trailing point.
    ''' X is the pixel number or its Spectral wavelength, depending on the menu check. Y is the
    ''' calibrated reading for the active board.
    ''' </summary>
    Private Sub Plot_ArrayData(ByVal pixstart As Integer, ByVal pixend As Integer, ByRef Arraydata() As Integer)

        ' ScaleForYData is set to 0 here and also in the axis handlers, so the Y values written
        ' below are plotted as they are.
        GraphArray.PeConfigure.PrepareImages = True
        GraphArray.PeData.ScaleForYData = 0
        ' Adds one slot beyond the window. For example, pixstart 0 and pixend 127 give 129 points,
        ' indices 0 to 128, and the last one is filled after the loops.
        GraphArray.PeData.Points = pixend - pixstart + 2

        If PixelModeToolStripMenuItem.Checked = True Then
            GraphArray.PeString.XAxisLabel = "Pixel"
        Else
            GraphArray.PeString.XAxisLabel = "Wavelength (nm)"
        End If

        ' BoardSettingsArray(2) is the readout order read back by ReadBackDaSettings, so that
        ' method must run first for the correct branch to be taken.
        If BoardSettingsArray(2) = 0 Then  'pointing Forward
            For i = pixstart To pixend
                If PixelModeToolStripMenuItem.Checked = True Then
                    GraphArray.PeData.X(0, i - pixstart) = i
                Else
                    GraphArray.PeData.X(0, i - pixstart) = Spectral(i)
                End If
                ' Y = (raw * gain + offset - meanoffset) / ConversionReference * globalgain +
                ' globaloffset. With raw 2000, gain 1, offset 0, meanoffset 0, ConversionReference
                ' 1000, globalgain 1 and globaloffset 0, the plotted value is 2.0.
                GraphArray.PeData.Y(0, i - pixstart) = (Arraydata(i) * GainCoeff(activeboard, i) + OffsetCoeff(activeboard, i) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset
            Next i
        Else
            ' In reverse order the data index i still runs forward, but the calibration
            ' coefficients are taken from the opposite end of the window.
            For i = pixstart To pixend
                If PixelModeToolStripMenuItem.Checked = True Then
                    GraphArray.PeData.X(0, i - pixstart) = i
                Else
                    GraphArray.PeData.X(0, i - pixstart) = Spectral(i)
                End If
                ' The coefficient index pixend - i runs from pixend - pixstart down to 0. For
                ' example, pixstart 10 and pixend 100 make pixel 10 use coefficient 90 and pixel
                ' 100 use coefficient 0.
                GraphArray.PeData.Y(0, i - pixstart) = (Arraydata(i) * GainCoeff(activeboard, pixend - i) + OffsetCoeff(activeboard, pixend - i) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset
            Next i

        End If
        ' The trailing point sits one position past the last pixel, so with wavelength mode on,
        ' Spectral must have an entry at pixend + 1.
        If PixelModeToolStripMenuItem.Checked = True Then
            GraphArray.PeData.X(0, pixend + 1 - pixstart) = pixend + 1
        Else
            GraphArray.PeData.X(0, pixend + 1 - pixstart) = Spectral(pixend + 1)
        End If

        ' The trailing Y always repeats the reading of pixel pixend. Only the coefficient index
        ' changes with direction: pixend when forward, pixstart when reverse.
        If BoardSettingsArray(2) = 0 Then  'pointing forward
            GraphArray.PeData.Y(0, pixend + 1 - pixstart) = (Arraydata(pixend) * GainCoeff(activeboard, pixend) + OffsetCoeff(activeboard, pixend) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset
        Else 'pointing reverse
            GraphArray.PeData.Y(0, pixend + 1 - pixstart) = (Arraydata(pixend) * GainCoeff(activeboard, pixstart) + OffsetCoeff(activeboard, pixstart) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset
        End If
        ' New X/Y values appear only after the image is rebuilt and the control is refreshed.
        GraphArray.PeFunction.ReinitializeResetImage()
        GraphArray.Refresh()

    End Sub
    ''' <summary>
    ''' Same point layout and calibration as Plot_ArrayData, but it writes to the chart on
    ''' DisplayPixelStream, so any change to the scaling must be made in both routines.
    ''' </summary>
    Private Sub Plot_Standalone_ArrayData(ByVal pixstart As Integer, ByVal pixend As Integer, ByRef Arraydata() As Integer)

        DisplayPixelStream.Graph_Pixel_Array.PeConfigure.PrepareImages = True
        DisplayPixelStream.Graph_Pixel_Array.PeData.ScaleForYData = 0
        ' Here too the point count is the window width plus one trailing point.
        DisplayPixelStream.Graph_Pixel_Array.PeData.Points = pixend - pixstart + 2

        If PixelModeToolStripMenuItem.Checked = True Then
            DisplayPixelStream.Graph_Pixel_Array.PeString.XAxisLabel = "Pixel"
        Else
            DisplayPixelStream.Graph_Pixel_Array.PeString.XAxisLabel = "Wavelength (nm)"
        End If

        If BoardSettingsArray(2) = 0 Then  'pointing Forward
            For i = pixstart To pixend
                If PixelModeToolStripMenuItem.Checked = True Then
                    DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, i - pixstart) = i
                Else
                    DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, i - pixstart) = Spectral(i)
                End If
                DisplayPixelStream.Graph_Pixel_Array.PeData.Y(0, i - pixstart) = (Arraydata(i) * GainCoeff(activeboard, i) + OffsetCoeff(activeboard, i) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset
            Next i
        Else
            For i = pixstart To pixend
                If PixelModeToolStripMenuItem.Checked = True Then
                    DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, i - pixstart) = i
                Else
                    DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, i - pixstart) = Spectral(i)
                End If
                DisplayPixelStream.Graph_Pixel_Array.PeData.Y(0, i - pixstart) = (Arraydata(i) * GainCoeff(activeboard, pixend - i) + OffsetCoeff(activeboard, pixend - i) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset
            Next i

        End If
        If PixelModeToolStripMenuItem.Checked = True Then
            DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, pixend + 1 - pixstart) = pixend + 1
        Else
            DisplayPixelStream.Graph_Pixel_Array.PeData.X(0, pixend + 1 - pixstart) = Spectral(pixend + 1)
        End If

        If BoardSettingsArray(2) = 0 Then  'pointing forward
            DisplayPixelStream.Graph_Pixel_Array.PeData.Y(0, pixend + 1 - pixstart) = (Arraydata(pixend) * GainCoeff(activeboard, pixend) + OffsetCoeff(activeboard, pixend) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset
        Else 'pointing reverse
            DisplayPixelStream.Graph_Pixel_Array.PeData.Y(0, pixend + 1 - pixstart) = (Arraydata(pixend) * GainCoeff(activeboard, pixstart) + OffsetCoeff(activeboard, pixstart) - meanoffset(activeboard)) / ConversionReference * globalgain + globaloffset
        End If
        DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
        DisplayPixelStream.Graph_Pixel_Array.Refresh()

    End Sub

    ''' <summary>
    ''' Sets the TEC strip chart's axis ranges from the size of the latest temperature and current
    ''' readings and the current poll rate, then passes one new sample to the chart.
    ''' </summary>
    Private Sub Plot_TECData()

        Dim TECdata1(1) As Single
        Dim TECdata2(1) As Single
        Dim Temp As Double
        Dim Curr As Double

        ' Absolute values are used so that a reading of either sign picks the same symmetric
        ' range. For example, an ITEC of -0.3 gives Curr 0.3.
        Curr = System.Math.Abs(ArrayBoardData.TEC_ITEC)
        Temp = System.Math.Abs(ArrayBoardData.TEC_TMON)
        TECStripchart.PeConfigure.PrepareImages = True
        TECStripchart.PeData.ScaleForYData = 0

        ' If the poll interval equals neither TEC_FastPoll nor TEC_SlowPoll, both axis ranges keep
        ' their previous settings.
        If TEC_Poll_AutoRateInterval = TEC_FastPoll Then
            If Temp <= 500 Then
                TECStripchart.PeGrid.Configure.ManualMaxY = 500
                TECStripchart.PeGrid.Configure.ManualMinY = -500
                ' Right-axis limits are written while WorkingAxis is 1, and WorkingAxis is set
                ' back to 0 afterwards so the chart is left on the first axis.
                Me.TECStripchart.PeGrid.WorkingAxis = 1
                Me.TECStripchart.PeGrid.Configure.ManualScaleControlRY = ManualScaleControl.MinMax
                Me.TECStripchart.PeGrid.Configure.ManualMinRY = -6
                Me.TECStripchart.PeGrid.Configure.ManualMaxRY = 6
                Me.TECStripchart.PeGrid.WorkingAxis = 0
            Else
                TECStripchart.PeGrid.Configure.ManualMaxY = 3000
                TECStripchart.PeGrid.Configure.ManualMinY = -3000
                Me.TECStripchart.PeGrid.WorkingAxis = 1
                Me.TECStripchart.PeGrid.Configure.ManualScaleControlRY = ManualScaleControl.MinMax
                Me.TECStripchart.PeGrid.Configure.ManualMinRY = -6
                Me.TECStripchart.PeGrid.Configure.ManualMaxRY = 6
                Me.TECStripchart.PeGrid.WorkingAxis = 0
            End If

        ElseIf TEC_Poll_AutoRateInterval = TEC_SlowPoll Then

            ' In slow polling the left axis is ±15 up to a reading of 10 and ±25 above it. The
            ' right axis steps through ±0.1, ±0.5 and ±3 by current, so Curr 0.3 gives ±0.5.
            If Temp <= 10 Then
                TECStripchart.PeGrid.Configure.ManualMaxY = 15
                TECStripchart.PeGrid.Configure.ManualMinY = -15
            Else
                TECStripchart.PeGrid.Configure.ManualMaxY = 25
                TECStripchart.PeGrid.Configure.ManualMinY = -25
            End If
            If Curr <= 0.1 Then
                Me.TECStripchart.PeGrid.WorkingAxis = 1
                Me.TECStripchart.PeGrid.Configure.ManualScaleControlRY = ManualScaleControl.MinMax
                Me.TECStripchart.PeGrid.Configure.ManualMinRY = -0.1
                Me.TECStripchart.PeGrid.Configure.ManualMaxRY = 0.1
                Me.TECStripchart.PeGrid.WorkingAxis = 0
            ElseIf (Curr > 0.1 And Curr <= 0.5) Then
                Me.TECStripchart.PeGrid.WorkingAxis = 1
                Me.TECStripchart.PeGrid.Configure.ManualScaleControlRY = ManualScaleControl.MinMax
                Me.TECStripchart.PeGrid.Configure.ManualMinRY = -0.5
                Me.TECStripchart.PeGrid.Configure.ManualMaxRY = 0.5
                Me.TECStripchart.PeGrid.WorkingAxis = 0
            Else
                Me.TECStripchart.PeGrid.WorkingAxis = 1
                Me.TECStripchart.PeGrid.Configure.ManualScaleControlRY = ManualScaleControl.MinMax
                Me.TECStripchart.PeGrid.Configure.ManualMinRY = -3
                Me.TECStripchart.PeGrid.Configure.ManualMaxRY = 3
                Me.TECStripchart.PeGrid.WorkingAxis = 0
            End If

        End If

        ' Both elements hold the same sample number and are paired with the temperature and
        ' current values in TECdata1.
        TECdata2(0) = TECsamplenumber
        TECdata2(1) = TECsamplenumber

        TECdata1(0) = ArrayBoardData.TEC_TMON
        TECdata1(1) = ArrayBoardData.TEC_ITEC

        ' Both arrays are passed to the chart by property id with a count of 1, before the image
        ' is rebuilt.
        Api.PEvsetW(TECStripchart.PeSpecial.HObject, 3276, TECdata1, 1)
        Api.PEvsetW(TECStripchart.PeSpecial.HObject, 3658, TECdata2, 1)
        TECStripchart.PeFunction.ReinitializeResetImage()
        TECStripchart.Refresh()

    End Sub

    'this resets the Y axis to the home coordinates
    Private Sub Yaxis_max_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yaxis_max_TrackBar.Scroll

        ' Trackbar value 0 gives a maximum of 4.3, and value 50 gives 3.8. Moving the slider right
        ' lowers the top of the axis.
        maxYval = (4.3 - (Yaxis_max_TrackBar.Value / 100))
        GraphArray.PeData.ScaleForYData = 0
        GraphArray.PeGrid.Configure.ManualMaxY = maxYval
        GraphArray.PeFunction.ReinitializeResetImage()
        GraphArray.Refresh()

        DisplayPixelStream.Graph_Pixel_Array.PeData.ScaleForYData = 0
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualMaxY = maxYval
        DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
        DisplayPixelStream.Graph_Pixel_Array.Refresh()

    End Sub

    Private Sub Yaxis_min_Trackbar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yaxis_min_Trackbar.Scroll

        ' Trackbar value 430 gives a minimum of -0.2, and value 0 gives 4.1. The trackbar's
        ' Maximum must therefore allow 430.
        minYval = (-0.2 + ((430 - Yaxis_min_Trackbar.Value) / 100))
        GraphArray.PeData.ScaleForYData = 0
        GraphArray.PeGrid.Configure.ManualMinY = minYval
        GraphArray.PeFunction.ReinitializeResetImage()
        GraphArray.Refresh()

        DisplayPixelStream.Graph_Pixel_Array.PeData.ScaleForYData = 0
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualMinY = minYval
        DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
        DisplayPixelStream.Graph_Pixel_Array.Refresh()

    End Sub

    Private Sub ResetXY_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetXY_Button.Click

        ' Setting Value from code does not raise the Scroll event, so maxYval and minYval are
        ' assigned directly to match the home positions of both formulas.
        Yaxis_max_TrackBar.Value = 0
        Yaxis_min_Trackbar.Value = 430
        maxYval = 4.3
        minYval = -0.2

        GraphArray.PeGrid.Configure.ManualMaxY = maxYval
        GraphArray.PeGrid.Configure.ManualMinY = minYval
        GraphArray.PeData.ScaleForYData = 0
        GraphArray.PeFunction.ReinitializeResetImage()
        GraphArray.Refresh()

        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualMaxY = maxYval
        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Configure.ManualMinY = minYval
        DisplayPixelStream.Graph_Pixel_Array.PeData.ScaleForYData = 0
        DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
        DisplayPixelStream.Graph_Pixel_Array.Refresh()

    End Sub

    Private Sub undozoom_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles undographzoom_Button.Click

        ' Turns zoom off on both pixel charts.
        GraphArray.PeGrid.Zoom.Mode = False
        GraphArray.PeFunction.ReinitializeResetImage()
        GraphArray.Refresh()

        DisplayPixelStream.Graph_Pixel_Array.PeGrid.Zoom.Mode = False
        DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
        DisplayPixelStream.Graph_Pixel_Array.Refresh()

    End Sub

    Private Sub connect2boards_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles connect2boards_Button.Click

        connect2daboards()

    End Sub

    ''' <summary>
    ''' Only runs when no boards are open, so pressing connect again while connected does nothing.
    ''' </summary>
    Private Sub connect2daboards()

        'used for reading board model number, firmware version, serial number
        Dim boardinfo As String = ""
        Dim firmwarenumberdate As String = ""
        Dim boardtyp As String = ""
        Dim modelnum As String = ""
        Dim serial As Integer = 0
        Dim temp1 As Integer = 0
        Dim firmware As String = ""

        ' CloseAllBoardComs sets NumBoards back to 0, which allows a later reconnect.
        If NumBoards = 0 Then

            ' Connect_Boards returns the number of boards found, and zero leaves the form
            ' unchanged.
            NumBoards = BoardComs.Connect_Boards() 'this is used to connect with boards using dll file
            If NumBoards <> 0 Then 'successful connection with array board at least one board connected
                For i As Integer = 0 To NumBoards - 1 'Displays information of the boards connected
                    ' ReadBoardInfo fills the ByRef arguments for board i, including the class
                    ' field firmwarenumb and ArrayBoardData.TECInstalledFlag, so each loop pass
                    ' overwrites the previous board's values.
                    BoardComs.ReadBoardInfo(i, boardinfo, firmwarenumberdate, boardtyp, modelnum, serial, firmwarenumb, temp1, ArrayBoardData.TECInstalledFlag)
                    ' A firmware number above 900 replaces the type string reported by the board.
                    If firmwarenumb > 900 Then
                        boardtyp = "PELRETOR InGaAs Array Board"
                    End If
                    ' The variable firmware holds the TEC Yes/No text shown in the list entry.
                    If ArrayBoardData.TECInstalledFlag = 1 Then
                        firmware = "Yes"
                    Else
                        firmware = "No"
                    End If
                    ' Str puts a leading space before non-negative numbers, so board 0 is listed
                    ' as "BoardID 0 = ..." and serial 1234 as "Serial #: 1234".
                    connectedboards_ListBox.Items.Insert(i, "BoardID" & Str(i) & " = " & boardtyp & "; Serial #:" & Str(serial) & "; Firmware #:" & Str(firmwarenumb) & "; TEC: " & firmware)
                Next i
                ' After the loop, firmwarenumb holds the value from the last board read, so that
                ' board decides which SetupBoardType branch runs.
                If firmwarenumb > 900 Then
                    SetupBoardType(True)
                Else
                    SetupBoardType(False)
                End If
                For i = 0 To NumBoards - 1 'put board ID number in boardcoms_active_ComboBox
                    boardcoms_active_ComboBox.Items.Insert(i, "Board" & Str(i))
                Next i

                ' Board 0 is selected as the active board after each connect.
                activeboard = 0
                boardcoms_active_ComboBox.SelectedIndex = activeboard
                ' The serial shown is the one left by the last ReadBoardInfo call, that of board
                ' NumBoards - 1.
                boardserial_ToolStripStatusLabel.Text = Str(serial) 'this the serial number of the active board
            End If

        End If

    End Sub

    Private Sub closeboards_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeboards_Button.Click
        CloseAllBoardComs()
    End Sub

    ''' <summary>
    ''' Stops data acquisition, resets the connection controls, zeroes NumBoards and then closes the
    ''' boards. It does nothing if no boards are open.
    ''' </summary>
    Private Sub CloseAllBoardComs()

        If NumBoards <> 0 Then
            GetDataLoopActiveFlag = 0
            ' The trigger checkbox is cleared only when an external trigger is enabled.
            If triggerEnabled = 1 Then exttriggerEnabled_CheckBox.Checked = False 'this refers to the check box that enables an external trigger
            dataStart_Button.Text = "Start"
            GetDataLoopActiveFlag = 0 'stops repeated sending commands to the array board
            datastreaming_PictureBox.BackColor = System.Drawing.Color.Red
            grab_Button.Enabled = True
            connectedboards_ListBox.Items.Clear() 'clear listbox of array board
            boardcoms_active_ComboBox.Items.Clear()
            boardcoms_active_ComboBox.Text = ""
            querybrd_ListBox.Items.Clear()
            boardserial_ToolStripStatusLabel.Text = "----"
            activeboard = 0
            ' Zeroing NumBoards lets connect2daboards connect again, and any other routine that
            ' checks NumBoards treats the boards as closed.
            NumBoards = 0
            ' The boards are closed only after the acquisition flag is cleared and the UI is
            ' reset.
            BoardComs.Close_Boards()
        End If

    End Sub

    ''' <summary>
    ''' Reads the active board's 23 settings, stores them in BoardSettingsArray, and updates every
    ''' related control, the derived values and the label texts.
    ''' </summary>
    Private Sub ReadBackDaSettings()

        Dim inttimevalue, dly As Single
        Dim DaReadBackSettings(22) As Integer

        If NumBoards <> 0 Then
            comstat = 0
            ' The array is filled by index 0 to 22, and the loop below copies every element.
            comstat = BoardComs.ReadBackSettings(activeboard, DaReadBackSettings)

            For i As Integer = 0 To 22
                BoardSettingsArray(i) = DaReadBackSettings(i)
            Next

            ReadoutStart_TrackBar.Value = DaReadBackSettings(0) 'readout start pixel
            ' The stop trackbar is stored inverted. A read-back value of 10 puts the slider at
            ' 117.
            ReadoutStop_TrackBar.Value = 127 - DaReadBackSettings(1) 'readout stop pixel

            If DaReadBackSettings(2) = 0 Then 'readout order
                ReadoutDirection = 0
                readoutorder_CheckBox.Checked = False
            Else
                ReadoutDirection = 1
                readoutorder_CheckBox.Checked = True
            End If
            ' UpdateReadoutWindow runs after ReadoutDirection and both readout trackbars have been
            ' set.
            UpdateReadoutWindow()
            chargewell_ComboBox.SelectedIndex() = DaReadBackSettings(3) 'use charge well

            ' A stored 0 is shown as position 1, because the time formula below counts from
            ' position 1.
            If DaReadBackSettings(4) = 0 Then
                inttime_TrackBar.Value = 1 'this is the integration time setting
            Else
                inttime_TrackBar.Value = DaReadBackSettings(4) 'this is the integration time setting
            End If
            ' Position 1 gives inttime_min, and each step above it adds inttime_increment.
            integrate_time = inttime_min + (inttime_TrackBar.Value - 1) * inttime_increment
            ' Times under 1 ms are shown in microseconds, so 0.0005 s appears as 500 us. Anything
            ' else is shown in milliseconds.
            If integrate_time < 1.0E-03 Then 'in seconds
                inttimevalue = integrate_time * 1.0E+06
                inttime_TextBox.Text = Format$(inttimevalue, "####.###") + "us"
                inttime_ToolStripStatusLabel.Text = Format$(inttimevalue, "####.###") + "us"
            Else
                inttimevalue = integrate_time * 1.0E+03
                inttime_TextBox.Text = Format$(inttimevalue, "####.###") + "ms"
                inttime_ToolStripStatusLabel.Text = Format$(inttimevalue, "####.###") + "ms"
            End If

            'DACVH'
            DACVH_TrackBar.Value = DaReadBackSettings(5)
            DACVHSetting = DACVH_TrackBar.Value
            ' Maps the 0 to 1023 count onto a linear range: 0 gives 0.7143 and 1023 gives 2.5.
            ' DACVL below uses the same mapping.
            DACVHValue = 1.7857 * DACVHSetting / 1023 + 0.7143
            DACVH_Label.Text = Str(Math.Round(DACVHValue, 4))
            DACVH_count_Label.Text = Str(DACVHSetting)


            DACVL_TrackBar.Value = DaReadBackSettings(6)
            DACVLSetting = DACVL_TrackBar.Value
            DACVLValue = 1.7857 * DACVLSetting / 1023 + 0.7143
            DACVL_Label.Text = Str(Math.Round(DACVLValue, 4))
            DACVL_count_Label.Text = Str(DACVLSetting)

            GSKIM_TrackBar.Value = DaReadBackSettings(7)
            ' Count 0 gives 0.4167, and count 1023 gives 2.5.
            GSKIMValue = 2.0833 * GSKIM_TrackBar.Value / 1023 + 0.4167
            GSKIM_Label.Text = Str(Math.Round(GSKIMValue, 4))
            GSKIM_count_Label.Text = Str(GSKIM_TrackBar.Value)

            DetBias_TrackBar.Value = DaReadBackSettings(8)
            ' Count 0 gives 6.053, and count 1023 gives 12.053.
            DetBiasValue = 6 * DetBias_TrackBar.Value / 1023 + 6.053
            DETBIAS_Label.Text = Str(Math.Round(DetBiasValue, 4))
            DETBIAS_count_Label.Text = Str(DetBias_TrackBar.Value)

            triggerpolarity_ComboBox.SelectedIndex = DaReadBackSettings(9)
            triggeredgemode_ComboBox.SelectedIndex = DaReadBackSettings(10)

            triggerdelay_TrackBar.Value = DaReadBackSettings(11)
            triggerdelaymode_ComboBox.SelectedIndex = DaReadBackSettings(12)
            TriggerPolarity = triggerpolarity_ComboBox.SelectedIndex
            TriggerEdgeMode = triggeredgemode_ComboBox.SelectedIndex
            TriggerDelayCount = triggerdelay_TrackBar.Value
            TriggerDelayMode = triggerdelaymode_ComboBox.SelectedIndex
            ' Position 0 means no delay. Position 1 gives triggerdelayMin, and each step above it
            ' adds triggerdelayInc.
            If triggerdelay_TrackBar.Value = 0 Then
                triggerdelayvalue = 0
            Else
                triggerdelayvalue = triggerdelayMin + (triggerdelay_TrackBar.Value - 1) * triggerdelayInc
            End If

            ' A zero delay is shown as "0us" without formatting. Otherwise the same microsecond or
            ' millisecond split as the integration time is used.
            If triggerdelayvalue = 0.0F Then
                triggerdelay_TextBox.Text = "0us"
                triggerdelaytime_ToolStripStatusLabel.Text = "0us"
            ElseIf triggerdelayvalue < 1.0E-03 Then 'in seconds
                dly = triggerdelayvalue * 1.0E+06
                triggerdelay_TextBox.Text = Format$(dly, "####.###") + "us"
                triggerdelaytime_ToolStripStatusLabel.Text = Format$(dly, "####.###") + "us"
            Else
                dly = triggerdelayvalue * 1.0E+03
                triggerdelay_TextBox.Text = Format$(dly, "####.###") + "ms"
                triggerdelaytime_ToolStripStatusLabel.Text = Format$(dly, "####.###") + "ms"
            End If

            'this code reads back state of bad pixel masks
            If DaReadBackSettings(13) = 1 Then 'this is for hide bad pixels
                HideBadPixelsFlag = 1
                hidebadpixels_CheckBox.Checked = True 'MainForm, no bad pixels will be displayed
            Else
                HideBadPixelsFlag = 0
                hidebadpixels_CheckBox.Checked = False 'MainForm, all of the bad pixels will be displayed
            End If

            ' A positive setting 14 loads the bad pixel maps from the board, and zero clears them.
            If DaReadBackSettings(14) > 0 Then 'if nonzero read in the ee map from 6503 EEPROM and update comboboxes, if zero , does not alter screen or files
                ReadDaBadPixels()
            Else
                ClearDaBadPixelMaps()
            End If

            ' This value is the divisor used by both pixel plot routines.
            ConversionReference = DaReadBackSettings(15) 'this is reference voltage

            If ArrayBoardData.TECInstalledFlag = 1 Then
                UpdateTEC_StatusInfo() 'reads TEC status
                comstat = 0
                comstat = BoardComs.TECooler_Read_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)
                tecsetpoint_TrackBar.Value = ArrayBoardData.TECSetPoint
                ' Int rounds toward negative infinity, so -10.567 becomes Int(-1056.7) / 100 =
                ' -10.57.
                ArrayTemperature = Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100.0) / 100.0
                tecsetpoint_TextBox.Text = Str(Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100)
                ' TEC polling is turned on automatically only when the read-back power state is 1.
                If ArrayBoardData.TEC_PowerState = 1 Then
                    TEC_Polling_CheckBox.Checked = True 'start recording TECmon and TECctrl if it was already turned on and TE polling slow or fast is enabled
                    UpdateTEC_PollingState()
                End If
            End If
            ' The wavelength and X-axis mode readback runs for every board, whether or not a TEC
            ' is installed.
            ReadWavelengthsFromEE()
            ReadBackXaxisMode()

        End If

    End Sub


End Class
