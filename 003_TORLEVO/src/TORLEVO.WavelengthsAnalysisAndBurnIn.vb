' Stores the spectrometer wavelength range in the board's EEPROM user data and reads it back,
' rebuilding the spectral axis and graphs after each write. Estimates each pixel's detector
' impedance in two stages. First it searches bias and integration settings until an
' offset-corrected frame is flat. Then it raises the bias until the output moves, and divides the
' bias change by the output change. Burn-in helpers set the TEC, integration and bias per board,
' calibrate, average frames into per-pixel coefficients, log frames to binary files and plot up to
' four boards. BurninPostCoeff must be filled by Burnin_PostOffsetCorrection before post-corrected
' logging or plotting uses it.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports System.Threading
Imports System.Data
Imports System.Math
Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Packs the range high byte first: WavelengthMax goes in bytes 0-1 and WavelengthMin in bytes
    ''' 2-3, written at user address 2002. For example, WavelengthMin 1100 gives tempbuf(3) = 76 and
    ''' tempbuf(2) = 4. Each value must lie in 0..65535, or its high part will not fit a Byte.
    ''' </summary>
    Public Sub WriteWavlengths2EE()
        Dim tempbuf(3) As Byte
        Dim nextbyte As Byte
        ' With no board connected, nothing is written and the graphs are left as they are.
        If NumBoards = 0 Then Exit Sub

        tempbuf(3) = WavelengthMin Mod 256
        ' Subtracting the low byte first makes the floating "/" division exact, so rounding cannot
        ' raise the high byte: (1100 - 76) / 256 = 4.
        nextbyte = (WavelengthMin - tempbuf(3)) / 256
        tempbuf(2) = nextbyte
        tempbuf(1) = WavelengthMax Mod 256

        nextbyte = (WavelengthMax - tempbuf(1)) / 256
        tempbuf(0) = nextbyte

        comstat = 0
        ' The write status goes into the shared comstat; the rebuild below runs whatever its
        ' value.
        comstat = BoardComs.EEPROM_UserData_Write(activeboard, 2002, 4, tempbuf)

        ' The spectral table is regenerated before the graphs are initialised and before the
        ' labels read Spectral(0) and Spectral(255).
        Generate_Spectral()
        Graphinit()
        StandalonePixelGraphInit()

        ' The spectral end labels and the pixel list's wavelengths are shown only in spectrometer mode.
        If SpectrometerModeToolStripMenuItem.Checked = True Then
            PBTop_label.Text = Str(Spectral(0)) + " nm"
            PBBot_label.Text = Str(Spectral(255)) + " nm"
            ' Passes the current selection so the rebuilt list keeps the same pixel selected.
            ListPixelWavelengths(pixel_graph_ComboBox.SelectedIndex)
        End If

    End Sub

    ''' <summary>Fills the pixel list with each pixel's wavelength and selects the given pixel.</summary>
    Private Sub ListPixelWavelengths(selectedpixel As Integer)
        ' Refills all 256 entries from Spectral. selectedpixel must be -1 to 255, or setting
        ' SelectedIndex throws.
        pixel_graph_ComboBox.Items.Clear()                      'clear the multiplot array item selector combobox
        For i = 0 To 255
            pixel_graph_ComboBox.Items.Insert(i, Str(Spectral(i)))     'put in the correct grating spectral data for the grating type on the board
        Next i
        pixel_graph_ComboBox.SelectedIndex = selectedpixel
    End Sub

    ''' <summary>
    ''' Reverses the packing in WriteWavlengths2EE: bytes 0-1 rebuild WavelengthMax and bytes 2-3
    ''' rebuild WavelengthMin, e.g. bytes 4 and 76 give 4*256+76 = 1100. With no board, both values
    ''' are left unchanged.
    ''' </summary>
    Public Sub ReadWavelengthsFromEE()
        Dim tempbuf(3) As Byte
        If NumBoards = 0 Then Exit Sub

        comstat = 0
        comstat = BoardComs.EEPROM_UserData_Read(activeboard, 2002, 4, tempbuf)
        ' Each byte is widened to Integer so the high byte times 256 (up to 65280) is not held in
        ' a Byte.
        WavelengthMax = (CInt(tempbuf(0)) * 256) + CInt(tempbuf(1))
        WavelengthMin = (CInt(tempbuf(2)) * 256) + CInt(tempbuf(3))

    End Sub

    Private Sub DisplayDetectorResponseUniformityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayDetectorResponseUniformityToolStripMenuItem.Click
        ' The form is shown before its graph is updated.
        RespUniformityForm.Show()
        RespUniformityForm.UpdateResponseGraph()
    End Sub

    Private Sub DisplayDetectorDarkCurrentUniformityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayDetectorDarkCurrentUniformityToolStripMenuItem.Click
        DarkCurrentUniformityForm.Show()
        DarkCurrentUniformityForm.UpdateDarkCurrentGraph()
    End Sub

    ''' <summary>
    ''' Runs the impedance search. It disables the external trigger, hides bad pixels, sets a full
    ''' readout window and well index 3. Each bias level (673, 503, 332, 162, 503) gets nine
    ''' integration steps, from 625 down to 1, with offset calibration and a frame read on each
    ''' pass. Search stops at the first frame whose mean is 1.45-1.65 V and spread at most 0.1 V. If
    ''' all 45 passes fail, it retries once with well index 7; a second failure reports an error.
    ''' </summary>
    Private Sub EstimateAndDisplayDetectorImpedancesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstimateAndDisplayDetectorImpedancesToolStripMenuItem.Click
        Dim Vstart1(255) As Single
        Dim Vstart2(255) As Single
        Dim i, j As Integer
        Dim DV As Single
        Dim ContinueFlag As Boolean
        Dim BadMeasurementFlag As Boolean
        ' True only for the first pass, so the stray-light skim dialog opens once; later passes
        ' call CalibrateWithOutSkim.
        ContinueFlag = True

        If MsgBox("This operation will change operating settings and gain/offset correction, Continue?",
                  MsgBoxStyle.YesNo, "Detector Impedance Estimation") = MsgBoxResult.No Then Exit Sub

        If NumBoards = 0 Then Exit Sub

        ' Immediate trigger mode lets GetData return frames without an external trigger; the TEC
        ' polling checkbox goes back to its earlier state.
        If triggerEnabled = 1 Then
            triggerEnabled = 0
            ExtTrigger_Lockouts(0)
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 0) ' Sets Immediate External Trigger mode
            If TEC_PollingWasEnabled = True Then
                TEC_Polling_CheckBox.Checked = True
            Else
                TEC_Polling_CheckBox.Checked = False
            End If
            UpdateTECStatus_Button.Enabled = True

        End If

        ' The flag is stored in BoardSettingsArray(13) and mirrored on the checkbox, so the UI
        ' matches the board.
        HideBadPixelsFlag = 1
        BoardSettingsArray(13) = HideBadPixelsFlag
        hidebadpixels_CheckBox.Checked = True

        comstat = 0
        comstat = BoardComs.HideBadPixels(activeboard, HideBadPixelsFlag)


        ' The readout window is set to 0..127 in normal order, and UpdateReadoutWindow applies it.
        ReadoutStart_TrackBar.Value = 0
        ReadoutStop_TrackBar.Value = 127
        readoutorder_CheckBox.Checked = False
        Call UpdateReadoutWindow()

        chargewell_ComboBox.SelectedIndex = 3
        SetDaWellSize()
        ' ChgDepth is taken after SetDaWellSize, so the impedance formula uses the well actually
        ' set; the retry branch takes it again.
        ChgDepth = chargewellsize

        ' j counts integration steps down from 8 (trackbar 625) to 0 (trackbar 1); i counts bias
        ' levels down from 4.
        j = 8 ' set integration time index array
        i = 4 ' set charge well size index
        DetBias_TrackBar.Value = 673
        Update_DetBias()
        ' Vbias1 is re-read every time the bias changes, so on exit it is the bias of the accepted
        ' flat frame.
        Vbias1 = DetBiasValue
        BadMeasurementFlag = False
        Do
            Select Case j

                Case 8
                    inttime_TrackBar.Value = 625
                Case 7
                    inttime_TrackBar.Value = 313
                Case 6
                    inttime_TrackBar.Value = 156
                Case 5
                    inttime_TrackBar.Value = 62
                Case 4
                    inttime_TrackBar.Value = 31
                Case 3
                    inttime_TrackBar.Value = 16
                Case 2
                    inttime_TrackBar.Value = 6
                Case 1
                    inttime_TrackBar.Value = 3
                Case 0
                    inttime_TrackBar.Value = 1
                ' Reached when j has dropped below 0: the next bias level starts again at
                ' integration 625, and j = 8 is decremented to 7 after this pass.
                Case Else
                    inttime_TrackBar.Value = 1
                    i -= 1 '=3
                    Select Case i
                        Case 3
                            j = 8
                            inttime_TrackBar.Value = 625
                            DetBias_TrackBar.Value = 503
                            Update_DetBias()
                            Vbias1 = DetBiasValue
                        Case 2
                            j = 8
                            inttime_TrackBar.Value = 625
                            DetBias_TrackBar.Value = 332
                            Update_DetBias()
                            Vbias1 = DetBiasValue
                        Case 1
                            j = 8
                            inttime_TrackBar.Value = 625
                            DetBias_TrackBar.Value = 162
                            Update_DetBias()
                            Vbias1 = DetBiasValue
                        Case 0
                            j = 8
                            inttime_TrackBar.Value = 625
                            DetBias_TrackBar.Value = 503
                            Update_DetBias()
                            Vbias1 = DetBiasValue
                        ' All five bias levels have been used with this well size.
                        Case Else
                            ' The first exhaustion switches to well index 7 and restarts at bias
                            ' 673; the second, with the flag already set, ends the estimate.
                            If BadMeasurementFlag Then
                                MsgBox("Unable to get a flat correction output for given detector bias and operating temperature - > Impedance too low/ spread too big",
                                       MsgBoxStyle.Critical, "Measurement Failed")
                                Exit Sub
                            End If
                            BadMeasurementFlag = True
                            chargewell_ComboBox.SelectedIndex = 7
                            SetDaWellSize()
                            ChgDepth = chargewellsize
                            j = 8
                            inttime_TrackBar.Value = 625
                            i = 4
                            DetBias_TrackBar.Value = 673
                            Update_DetBias()
                            Vbias1 = DetBiasValue
                    End Select

            End Select

            SetDaIntTime()
            ' TintTime is taken after SetDaIntTime, so it matches the frame used for the flatness
            ' test and the formula.
            TintTime = integrate_time

            comstat = 0
            ' This frame only refreshes the graphs before calibration; the statistics use the
            ' frame read after calibration.
            comstat = BoardComs.GetData(activeboard, ArrayBoardData.MuxDataArray)

            If Not comstat = 1 Then
                MsgBox("Data Readback Failed - Probably USB data synchronization error, power cycle the board to clear, Exiting Subroutine",
                       MsgBoxStyle.Critical, "Data Readback Error")
                Exit Sub
            End If

            Plot_ArrayData(0, 255, ArrayBoardData.MuxDataArray)
            If StandalonePixelStreamChartToolStripMenuItem.Checked = True Then Plot_Standalone_ArrayData(0, 255, ArrayBoardData.MuxDataArray)

            System.Windows.Forms.Application.DoEvents()

            ' Cleared before calibration starts; the wait below pumps messages until the dialog or
            ' calibration sets it nonzero.
            OnPlaneOffsetDone = 0
            If ContinueFlag = True Then
                ContinueFlag = False
                ROICOffsetCalNOSkim.Show()  'Determine Stray light skimming
            Else
                ContinueFlag = False 'Does the calibration
                CalibrateWithOutSkim()
            End If

            While OnPlaneOffsetDone = 0
                System.Windows.Forms.Application.DoEvents()
            End While
            ' End stops the whole process at once if the main form closed while waiting.
            If ProgClosing = True Then End 'the main form closed during the estimate: end the program here

            comstat = 0
            comstat = BoardComs.GetData(activeboard, ArrayBoardData.MuxDataArray)
            If Not comstat = 1 Then
                MsgBox("Data Readback Failed - Probably USB data synchronization error, power cycle the board to clear, Exiting Subroutine",
                       MsgBoxStyle.Critical, "Data Readback Error")
                Exit Sub
            End If

            Plot_ArrayData(0, 255, ArrayBoardData.MuxDataArray)
            If StandalonePixelStreamChartToolStripMenuItem.Checked = True Then Plot_Standalone_ArrayData(0, 255, ArrayBoardData.MuxDataArray)

            System.Windows.Forms.Application.DoEvents()
            If ProgClosing = True Then End

            For n As Integer = 0 To 255
                ' Counts are divided by ConversionReference to get volts. A frame with mean 1.55 V
                ' and spread 0.05 V passes the loop test; a mean of 1.70 V or a spread of 0.12 V
                ' starts another pass.
                Vstart1(n) = CSng(ArrayBoardData.MuxDataArray(n) / ConversionReference)
            Next n
            MeanVout1 = Array_Mean_1D(Vstart1, 256)
            STDVout1 = Array_StDev_1D(Vstart1, 256)

            ' j steps to the next integration time only after the frame is measured, so the loop
            ' test judges the settings that produced this frame.
            j -= 1
        Loop While STDVout1 > 0.1 Or MeanVout1 > 1.65 Or MeanVout1 < 1.45

        ' The wait dialog stays open through the bias ramp.
        DetImpCalcWait.Show()

        Do
            ' Raises the bias one trackbar step per frame, up to 1023, with a 20 ms pause so the
            ' output settles. Vbias2 follows each step. The ramp stops once the mean reaches 2.8 V
            ' or the bias reaches 1023.
            If DetBias_TrackBar.Value < 1023 Then DetBias_TrackBar.Value = DetBias_TrackBar.Value + 1
            Call Update_DetBias()
            Vbias2 = DetBiasValue
            SafeNativeMethods.Sleep(20)

            comstat = 0
            comstat = BoardComs.GetData(activeboard, ArrayBoardData.MuxDataArray)
            If Not comstat = 1 Then
                MsgBox("Data Readback Failed - Probably USB data synchronization error, power cycle the board to clear, Exiting Subroutine",
                       MsgBoxStyle.Critical, "Data Readback Error")
                Exit Sub
            End If

            Plot_ArrayData(0, 255, ArrayBoardData.MuxDataArray)
            If StandalonePixelStreamChartToolStripMenuItem.Checked = True Then Plot_Standalone_ArrayData(0, 255, ArrayBoardData.MuxDataArray)

            System.Windows.Forms.Application.DoEvents()
            If ProgClosing = True Then End
            ' j is reused here as the pixel index; the search loop no longer needs it.
            For j = 0 To 255
                Vstart2(j) = CSng(ArrayBoardData.MuxDataArray(j) / ConversionReference)
            Next j
            MeanVout2 = Array_Mean_1D(Vstart2, 256)
            STDVout2 = Array_StDev_1D(Vstart2, 256)

        Loop While DetBias_TrackBar.Value <> 1023 AndAlso MeanVout2 < 2.8 ' changed for R4.1

        For k As Integer = 0 To 255
            DV = CSng(Vstart2(k) - Vstart1(k))
            ' Impedance = (bias change / output change) × TintTime / ChgDepth. For example, a 0.2
            ' V bias rise with a 1.2 V output rise gives 0.1667 × TintTime / ChgDepth. A pixel
            ' whose output did not change divides by zero in Single arithmetic and gives Infinity
            ' or NaN, not an exception.
            DetectorImpedances(k) = ((Vbias2 - Vbias1) / DV) * TintTime / ChgDepth
        Next k

        DetImpCalcWait.Close()

        ' The results form is shown before its graph is updated.
        DetectorImpedancesForm.Show()
        DetectorImpedancesForm.UpdateDaImpedanceGraph()

    End Sub

    Private Sub DisplayDetectorBurnInDialogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayDetectorBurnInDialogToolStripMenuItem.Click
        DetectorBurnInForm.Show()
    End Sub

    ''' <summary>
    ''' Reads the board info only to learn whether a TEC is installed. It overwrites the shared
    ''' ArrayBoardData.TECInstalledFlag with the burn-in board's value, and sends the setpoint only
    ''' when a TEC is present.
    ''' </summary>
    Public Sub Burnin_SetTECTemp(ByVal BurninBoard As Integer, ByVal BurninTECSetpoint As Integer)

        Dim boardrevision As String = ""
        Dim bootcoderevision As String = ""
        Dim FPGArevision As String = ""
        Dim FPGADate As String = ""
        Dim DetRows As Integer = 0
        Dim DetCols As Integer = 0
        Dim NumCols As Integer = 0

        If NumBoards = 0 Then Exit Sub

        Call BoardComs.ReadBoardInfo(BurninBoard, boardrevision, bootcoderevision, FPGArevision, FPGADate, DetRows, DetCols, NumCols, ArrayBoardData.TECInstalledFlag)

        If Not ArrayBoardData.TECInstalledFlag = 0 Then

            comstat = 0
            comstat = BoardComs.TECooler_Set_TEC_Setpoint(BurninBoard, BurninTECSetpoint)

        End If
    End Sub

    ''' <summary>
    ''' Reports TECStable as 0 for a board without a TEC; otherwise the status read fills it. With
    ''' no boards, the caller's value is left unchanged.
    ''' </summary>
    Public Sub Burnin_CheckTEC(ByVal BurninBoard As Integer, ByRef TECStable As Integer)

        Dim tecstatus, tecpower As Integer

        Dim boardrevision As String = ""
        Dim bootcoderevision As String = ""
        Dim FPGArevision As String = ""
        Dim FPGADate As String = ""
        Dim DetRows As Integer = 0
        Dim DetCols As Integer = 0
        Dim NumCols As Integer = 0

        If NumBoards = 0 Then Exit Sub

        Call BoardComs.ReadBoardInfo(BurninBoard, boardrevision, bootcoderevision, FPGArevision, FPGADate, DetRows, DetCols, NumCols, ArrayBoardData.TECInstalledFlag)

        If ArrayBoardData.TECInstalledFlag = 0 Then
            TECStable = 0
            Exit Sub
        Else
            comstat = 0
            comstat = BoardComs.TECooler_Read_TEC_Status(BurninBoard, tecpower, tecstatus, TECStable)
        End If

    End Sub

    ''' <summary>
    ''' Fixes the well depth at index 3 before setting the integration time in raw board units.
    ''' </summary>
    Public Sub Burnin_SetIntegration(ByVal BurninBoard As Integer, ByVal BurninTintTime As Integer)
        If NumBoards = 0 Then Exit Sub

        comstat = 0
        comstat = BoardComs.SetWellDepth(BurninBoard, 3)

        comstat = 0
        comstat = BoardComs.SetIntegrationTime(BurninBoard, BurninTintTime) ' Set integration time to selected value

    End Sub

    ''' <summary>
    ''' Sends BurninBiasDet straight to pot 3 with no range check here.
    ''' </summary>
    Public Sub Burnin_SetDetBias(ByVal BurninBoard As Integer, ByVal BurninBiasDet As Integer)

        If NumBoards = 0 Then Exit Sub

        comstat = 0
        comstat = BoardComs.SetPOTValue(BurninBoard, 3, BurninBiasDet)  ' Sets Detector Bias pot

    End Sub

    ''' <summary>
    ''' Switches the board to immediate trigger mode and shows wait cursors and the calibration
    ''' dialog. DoEvents lets them paint before the blocking CalibrateArray call. The skim checkbox
    ''' picks mode 1 (checked) or 0, and pot values are reloaded from the board afterwards.
    ''' </summary>
    Public Sub Burnin_OffsetCorrection(ByVal BurninBoard As Integer)
        Dim aoc_tintused As Double


        If NumBoards = 0 Then Exit Sub

        comstat = BoardComs.SetExternalTriggerMode(BurninBoard, 0)

        Me.Cursor = Cursors.WaitCursor
        GraphArray.Cursor = Cursors.WaitCursor
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.WaitCursor
        calstartdialog.Cursor = Cursors.WaitCursor
        calstartdialog.Show()

        System.Windows.Forms.Application.DoEvents()

        comstat = 0

        If Not DetectorBurnInForm.Burnin_GblSkim_CheckBox.Checked Then
            comstat = BoardComs.CalibrateArray(BurninBoard, 0, aoc_tintused)  'Perform array calibration
        Else
            comstat = BoardComs.CalibrateArray(BurninBoard, 1, aoc_tintused)  'Perform array calibration
        End If


        ' Truncates to two decimals: 12.3456 ms gives Int(1234.56) / 100 = 12.34 ms.
        caltime_TextBox.Text = Str((Int(aoc_tintused * CDbl(100)) / CDbl(100))) + " ms"
        calstartdialog.Hide()
        Me.Cursor = Cursors.Default
        GraphArray.Cursor = Cursors.Default
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.Default
        calstartdialog.Cursor = Cursors.Default

        UpdatePotValuesFromPIC()

    End Sub

    ''' <summary>
    ''' Averages 20 frames per pixel and takes the mean of those averages for the board. Each
    ''' coefficient is the array mean minus the pixel's average: a pixel averaging 2005 on a 2000
    ''' mean gets -5, so adding the coefficient to later raw data flattens the pixel to the mean.
    ''' </summary>
    Public Sub Burnin_PostOffsetCorrection(ByVal BurninBoard As Integer)
        Dim Vout_DataArray(255) As Integer
        Dim SumVout_DataArray(255) As Integer

        Dim NumFrames As Integer = 20

        If NumBoards = 0 Then Exit Sub

        System.Array.Clear(SumVout_DataArray, 0, 256)
        ' Integer sums cannot overflow: 20 frames of 12-bit data peak at 81,900.
        For j As Integer = 1 To NumFrames

            comstat = BoardComs.GetData(BurninBoard, Vout_DataArray)

            For i As Integer = 0 To 255
                SumVout_DataArray(i) = SumVout_DataArray(i) + Vout_DataArray(i)
            Next

        Next

        arraymean_cold(BurninBoard) = 0
        For i As Integer = 0 To 255
            ' "/" gives a Double, which Option Strict Off rounds back into the Integer array.
            SumVout_DataArray(i) = SumVout_DataArray(i) / NumFrames
            arraymean_cold(BurninBoard) = arraymean_cold(BurninBoard) + SumVout_DataArray(i)
        Next i
        arraymean_cold(BurninBoard) = arraymean_cold(BurninBoard) / 256

        For i As Integer = 0 To 255
            BurninPostCoeff(BurninBoard, i) = arraymean_cold(BurninBoard) - SumVout_DataArray(i)
        Next i

    End Sub

    ''' <summary>
    ''' Creates the log file once when requested. When a timer has set DataLoggingTimeHit, it
    ''' appends one record to each burn-in board's file. It then reads a frame from BurninBoard and
    ''' plots it on that board's graph.
    ''' </summary>
    Public Sub Burnin_GetandPlotData(ByVal BurninBoard As Integer)
        Dim RawData(255) As Integer
        Dim ConvertedVoltage As Single
        Dim LogFileWriteFrequency As Integer = 8 'burnin average every 8 frames

        If CreateLogFile = True Then
            Burnin_CreateLogFile()
            CreateLogFile = False
        End If

        'TEMPdata file written from either Burnin_TECTemp_Timer_Tick or from Burnin_MainDataCollection_Timer_Tick depending on delay time setting
        If DataLoggingTimeHit = True Then

            DataLoggingTimeHit = False

            For i As Integer = 0 To BurnBoards - 1

                'Reads Raw 12 bit data value from dark non-TEC cooled detector
                comstat = BoardComs.GetData(i, RawData)

                ' FileMode.Append creates the file if absent. Each record holds a Double time, the
                ' Integer 8, then 256 four-byte values.
                Dim fs = New System.IO.BinaryWriter(System.IO.File.Open(LogDataFilename(i), System.IO.FileMode.Append))  'Open File
                ' Adds the seconds since the previous record to CurrentLogTime, and the reference
                ' time is reset after each board, so every board's record carries a later time.
                CurrentLogTime = CurrentLogTime + DateAndTime.Timer - ReferenceLogTime
                ' Int returns a Double, so the time is written as an 8-byte Double truncated to
                ' four decimals, e.g. 12.345678 gives 12.3456.
                fs.Write(Int(CurrentLogTime * 10000) / 10000)

                fs.Write(LogFileWriteFrequency)  'write Number of frames averaged into this average, allows for unequal frames
                'averaging later when reducing PROPER data if desired, also used to detect highlevel bursnin control point change

                If Not DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked Then
                    For k As Integer = 0 To 255
                        fs.Write(RawData(k))    'Raw data
                    Next
                Else
                    ' Corrected values are written as 4-byte Singles in volts, the same size as
                    ' raw Integers, so the record length does not depend on the checkbox.
                    For k As Integer = 0 To 255
                        ConvertedVoltage = (RawData(k) + BurninPostCoeff(i, k)) / ConversionReference
                        fs.Write(ConvertedVoltage)
                    Next
                End If

                fs.Close()
                ReferenceLogTime = DateAndTime.Timer
            Next i

            Call DetectorBurnInForm.UpdateStatusText("Log Frame " + Trim(Str(LogCount)) + " written")

            LogCount = LogCount + 1
            ' Wraps the frame counter to 0 past one billion, so it stays within Integer range.
            If LogCount > 1000000000 Then LogCount = 0

        End If

        'Reads Raw 12 bit data value from dark non-TEC cooled detector
        comstat = BoardComs.GetData(BurninBoard, RawData)

        ' Only board indices 0-3 have a graph; any other index is logged but not plotted.
        Select Case BurninBoard

            Case 0
                With DetectorBurnInForm.GraphBurn1
                    ' assign values
                    ' update image then refresh
                    .PeConfigure.PrepareImages = True
                    .PeData.ScaleForYData = 0
                    ' One point more than the channels: the final point repeats the last channel's
                    ' value one x step further.
                    .PeData.Points = Last_Wavelength_Chan + 2

                    For i As Integer = 0 To Last_Wavelength_Chan

                        .PeData.X(0, i) = i
                        If DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked Then
                            .PeData.Y(0, i) = (RawData(i) + BurninPostCoeff(BurninBoard, i)) / ConversionReference
                        Else
                            .PeData.Y(0, i) = CSng(RawData(i) / ConversionReference)
                        End If
                    Next

                    .PeData.X(0, Last_Wavelength_Chan + 1) = Last_Wavelength_Chan + 1
                    If DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked Then
                        .PeData.Y(0, Last_Wavelength_Chan + 1) = (RawData(Last_Wavelength_Chan) + BurninPostCoeff(BurninBoard,
                                                                  Last_Wavelength_Chan)) / ConversionReference
                    Else
                        .PeData.Y(0, Last_Wavelength_Chan + 1) = CSng(RawData(Last_Wavelength_Chan) / ConversionReference)
                    End If

                    .PeFunction.ReinitializeResetImage()
                    .Refresh()
                End With
            ' Same plotting as board 0, on the second graph.
            Case 1
                With DetectorBurnInForm.GraphBurn2
                    .PeConfigure.PrepareImages = True
                    .PeData.ScaleForYData = 0
                    .PeData.Points = Last_Wavelength_Chan + 2

                    For i As Integer = 0 To Last_Wavelength_Chan
                        .PeData.X(0, i) = i
                        If DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked Then
                            .PeData.Y(0, i) = (RawData(i) + BurninPostCoeff(BurninBoard, i)) / ConversionReference
                        Else
                            .PeData.Y(0, i) = CSng(RawData(i) / ConversionReference)
                        End If
                    Next

                    .PeData.X(0, Last_Wavelength_Chan + 1) = Last_Wavelength_Chan + 1
                    If DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked Then
                        .PeData.Y(0, Last_Wavelength_Chan + 1) = (RawData(Last_Wavelength_Chan) + BurninPostCoeff(BurninBoard,
                                                                  Last_Wavelength_Chan)) / ConversionReference
                    Else
                        .PeData.Y(0, Last_Wavelength_Chan + 1) = CSng(RawData(Last_Wavelength_Chan) / ConversionReference)
                    End If

                    .PeFunction.ReinitializeResetImage()
                    .Refresh()
                End With
            ' Same plotting as board 0, on the third graph.
            Case 2
                With DetectorBurnInForm.GraphBurn3
                    .PeConfigure.PrepareImages = True
                    .PeData.ScaleForYData = 0
                    .PeData.Points = Last_Wavelength_Chan + 2

                    For i As Integer = 0 To Last_Wavelength_Chan
                        .PeData.X(0, i) = i
                        If DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked Then
                            .PeData.Y(0, i) = (RawData(i) + BurninPostCoeff(BurninBoard, i)) / ConversionReference
                        Else
                            .PeData.Y(0, i) = CSng(RawData(i) / ConversionReference)
                        End If
                    Next

                    .PeData.X(0, Last_Wavelength_Chan + 1) = Last_Wavelength_Chan + 1
                    If DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked Then
                        .PeData.Y(0, Last_Wavelength_Chan + 1) = (RawData(Last_Wavelength_Chan) + BurninPostCoeff(BurninBoard,
                                                                  Last_Wavelength_Chan)) / ConversionReference
                    Else
                        .PeData.Y(0, Last_Wavelength_Chan + 1) = CSng(RawData(Last_Wavelength_Chan) / ConversionReference)
                    End If

                    .PeFunction.ReinitializeResetImage()
                    .Refresh()
                End With
            ' Same plotting as board 0, on the fourth graph.
            Case 3
                With DetectorBurnInForm.GraphBurn4
                    .PeConfigure.PrepareImages = True
                    .PeData.ScaleForYData = 0
                    .PeData.Points = Last_Wavelength_Chan + 2

                    For i As Integer = 0 To Last_Wavelength_Chan
                        .PeData.X(0, i) = i
                        If DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked Then
                            .PeData.Y(0, i) = (RawData(i) + BurninPostCoeff(BurninBoard, i)) / ConversionReference
                        Else
                            .PeData.Y(0, i) = CSng(RawData(i) / ConversionReference)
                        End If
                    Next

                    .PeData.X(0, Last_Wavelength_Chan + 1) = Last_Wavelength_Chan + 1
                    If DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked Then
                        .PeData.Y(0, Last_Wavelength_Chan + 1) = (RawData(Last_Wavelength_Chan) + BurninPostCoeff(BurninBoard,
                                                                  Last_Wavelength_Chan)) / ConversionReference
                    Else
                        .PeData.Y(0, Last_Wavelength_Chan + 1) = CSng(RawData(Last_Wavelength_Chan) / ConversionReference)
                    End If

                    .PeFunction.ReinitializeResetImage()
                    .Refresh()
                End With
        End Select

    End Sub

    ''' <summary>
    ''' Returns the mean raw count of one frame, with no correction and no NumBoards check; a frame
    ''' of all 2048 gives 2048.0. The Integer sum peaks at 256 × 4095 = 1,048,320, well within
    ''' range.
    ''' </summary>
    Public Function Burnin_ArrayMean(ByVal BurninBoard As Integer) As Double

        Dim RawData(255) As Integer
        Dim MeanSum As Integer = 0

        'Reads Raw 12 bit data value from dark non-TEC cooled detector
        comstat = BoardComs.GetData(BurninBoard, RawData)
        For j As Integer = 0 To 255
            MeanSum = MeanSum + RawData(j)
        Next

        Burnin_ArrayMean = MeanSum / 256.0

    End Function

End Class
