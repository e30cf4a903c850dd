Imports System.IO
Imports System.Threading
Imports System.IO.Ports

Partial Public Class TORLEVO
    Inherits Form

    Dim stopflag As SByte = 0 'If user clicks on "STOP", this flag will be set to '1'

    Dim tempstring As String = ""

    Dim ProgClosing As Boolean = False

    Dim ArrayBoardData As New TORLEVOData()

    Dim BoardComs As New ArrayBoardR6_Lib.ArrayBoardR6()

    Dim DGrabData As New DirectGrabData()

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub TORLEVO_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'This closes any open serial connections.
        'Add other needed tasks at exit in this
        'subroutine.

        ProgClosing = True
        ' VB "And" evaluates both sides. Board coms are closed only when boards are counted and no
        ' data loop is running; with a loop active they are left open here.
        If (NumBoards <> 0 And GetDataLoopActiveFlag = 0) Then

            CloseAllBoardComs()

        End If

        ' The other forms are closed along with the main form whether or not board coms were
        ' closed above.
        fileops.Close()
        AboutBox.Close()
        DisplayPixelStream.Close()


    End Sub

    ' Class-level declarations
    Dim timerwatch As New Stopwatch()
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub TORLEVO_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim flag As Boolean = False 'used to hide debug tools
        Dim burnin_flag As Boolean = True 'used to hide burnin tools

        Dim ncount As Integer
        ncount = My.Application.CommandLineArgs.Count

        If (ncount > 0) Then
            Dim nloop As Integer
            For nloop = 0 To ncount - 1
                ' Only the exact spellings "/debug" and "/DEBUG" match; "/Debug" leaves the debug
                ' tools hidden. The same applies to "/burnin" below.
                If (My.Application.CommandLineArgs.Item(nloop) = "/debug" Or My.Application.CommandLineArgs.Item(nloop) = "/DEBUG") Then
                    flag = True
                End If
                If (My.Application.CommandLineArgs.Item(nloop) = "/burnin" Or My.Application.CommandLineArgs.Item(nloop) = "/BURNIN") Then
                    burnin_flag = True
                End If
            Next
        End If


        'hides info sent to debug table
        WriteBoardInfoToolStripMenuItem.Available = flag

        'hide these buttons if needed. These control specific pixels and coefficients.
        debug_readcoeff_Button.Visible = flag
        ' These debug controls are shown only when /debug was given.
        debug_Label76.Visible = flag
        debug_Label77.Visible = flag
        debug_pixel_ComboBox.Visible = flag
        debug_coeff_ComboBox.Visible = flag
        debug_coeff_set_Button.Visible = flag
        debug_writecoeff_Button.Visible = flag

        'display detector burnin window
        DisplayDetectorBurnInDialogToolStripMenuItem.Available = burnin_flag

        'Uncheck autooffset correction
        AutoCorrectOFFToolStripMenuItem.BackColor = Color.OrangeRed
        autoOffset_Button.BackColor = Color.OrangeRed

        'Display software version in parent window.
        Me.Text = "Linear Mux Array Controller (TORLEVO) - " & Chr(169) & " PELRETOR Inc. 2023 - Version " & Me.ProductVersion
        '//////////////////////////////////////////////////////
        'Open the Graph tab automatially when program loads up.
        'This is so PE 3.0 dependent OCX components can load up properly.
        'If the tab window is not active, then it will not load up
        'properly.
        TORLEVO_TabControl.SelectedTab = TabPage_IntegrationControl
        '//////////////////////////////////////////////////////
        'ADC reference is 2.5 volts for the ADC.
        'On the PELRETOR Image Detector Evaluation Board 5 (v8 Detector Boards)
        'an 8 channel differential analog mux is used to mux 16 pixels down to 2 pixel outputs.
        'ADC voltage gain is therefore = 8 = 2.5/0.3125
        'A value of 0.3125 was measured across the differential inputs to the ADC. Internal to the ADS8322
        'the differential reference is gained by 8 (X8) to create a 0-5 volt measurement range.
        'Therefore, to get the measurement range down to 0.3125, the differential input was set to:
        'Differential Input = (DIFF+) - (DIFF-) = 0.3125
        'A voltage divider was used to set up this condition.
        'For ADS8322, volatage gain = 2^16bits / Vref, where Vref = 5.0 volts
        'The true gain is then (2^16)/(5.0) = 13107.2

        'for new pixel controller-1
        'changed from 12000 before because it was an V6.x board.
        'for v6, the D/A outputs were 0 to 3.3 volt range setting

        ConversionReference = 16000
        ' This is reset to 0 before connect2daboards runs further down.
        firmwarenumb = 0
        '//////////////////////////////////////////////////////
        numframes2grab_TextBox.Text = "1000"
        dataRAW_RadioButton.Checked = False 'always start with data post correction
        dataPostCorr_RadioButton.Checked = True
        '//////////////////////////////////////////////////////
        connectedboards_ListBox.Items.Clear()
        boardcoms_active_ComboBox.Items.Clear()
        ' "Not Set" marks directories and prefixes the user has not chosen yet.
        save2directory = "Not Set"
        basenameprefix = "Not Set"
        TECsave2directory = "Not Set"
        TECbasenameprefix = "Not Set"

        '//////////////////////////////////////////////////////
        ' set a few system defaults
        ' Initialize ComboBox by adding items.
        chargewell_ComboBox.Items.Insert(0, "1pF")
        ' Items go in at positions 0 to 7, so SelectedIndex 7 below picks "20pF".
        chargewell_ComboBox.Items.Insert(1, "4pF")
        chargewell_ComboBox.Items.Insert(2, "7pF")
        chargewell_ComboBox.Items.Insert(3, "10pF")
        chargewell_ComboBox.Items.Insert(4, "11pF")
        chargewell_ComboBox.Items.Insert(5, "14pF")
        chargewell_ComboBox.Items.Insert(6, "17pF")
        chargewell_ComboBox.Items.Insert(7, "20pF")
        ' Highlight entry in ComboBox
        chargewell_ComboBox.SelectedIndex = 7
        '////////////////////////////////////////////////////////
        'Set Tic Marks on Tracbars show curent values
        'These values sets the slider at the bottom
        inttime_TrackBar.Minimum = 1
        ' Integration counts use the same 16-bit range. With LargeChange 1, page steps move one
        ' count.
        inttime_TrackBar.Maximum = 65535
        inttime_TrackBar.LargeChange = 1
        inttime_TrackBar.SmallChange = 1
        inttime_TrackBar.Value = 1

        'sets the slider to the bottom left of the form
        'Y-Axis Control Slider Bar is set to reverse the order so min is on the right
        'and max is on the left.
        Yaxis_max_TrackBar.Minimum = -200
        Yaxis_max_TrackBar.Maximum = 430
        Yaxis_max_TrackBar.SmallChange = 1
        Yaxis_max_TrackBar.LargeChange = 1
        Yaxis_max_TrackBar.Value = 0

        Yaxis_min_Trackbar.Minimum = 0
        Yaxis_min_Trackbar.Maximum = 580
        Yaxis_min_Trackbar.SmallChange = 1
        Yaxis_min_Trackbar.LargeChange = 1
        Yaxis_min_Trackbar.Value = 430
        '///////////////////////////////////////////////////////////////////////////
        DACVH_TrackBar.Minimum = 0
        DACVH_TrackBar.Maximum = 1023
        DACVH_TrackBar.SmallChange = 1
        DACVH_TrackBar.LargeChange = 1
        DACVH_TrackBar.Value = 0
        '////////////////////////////////////////////////////////////////////////
        'for Model:LM2 series boards, the following voltage range is set so the Detector Boards DAC output will be:
        'Detectors Boards DAC output = (1.7857/1023)*DAC_Data + 0.7143
        'This allows for voltage range of 0.7143 to 2.5 volts.
        'For the case of the Model:LM2 series boards, the Array Board DAC output will be:
        'Array Boards DAC output = (3.5/1023)*DAC_Data
        'This allows for a voltage range of 0 to 3.5 volts (gain of 2.0)

        'NOTE: For Model:LM2 series boards.
        '1.7857=2.5-0.7143 (v6 same  as v4)
        '0.7143=1.7857/2.5  (v6 changed to this from 0.7143=0.2857/0.4, v4 had this). (earlier v6 had 0.486, v4 had 0.45889)

        DACVHValue = (1.7857 * DACVH_TrackBar.Value / 1023) + 0.7143
        ' Count 0 gives 0.7143 V and 1023 gives 2.5 V. Count 512 gives 1.7857 * 512 / 1023 +
        ' 0.7143 = about 1.6080 V. Str adds a leading space before positive values.
        DACVH_Label.Text = Str(Math.Round(DACVHValue, 4))

        'This sets the output value to Label
        DACVH_count_Label.Text = Str(DACVH_TrackBar.Value)
        '//////////////////////////////////////////////////////////////////
        DACVL_TrackBar.Minimum = 0
        DACVL_TrackBar.Maximum = 1023
        DACVL_TrackBar.SmallChange = 1
        DACVL_TrackBar.LargeChange = 1
        DACVL_TrackBar.Value = 0
        '////////////////////////////////////////////////////////////////
        'for Model:LM2 series boards
        DACVLValue = (1.7857 * DACVL_TrackBar.Value / 1023) + 0.7143
        ' DACVL uses the same scale as DACVH, so both labels read 0.7143 at the startup count of
        ' 0.
        DACVL_Label.Text = Str(Math.Round(DACVLValue, 4))
        'This sets the output value to Label
        DACVL_count_Label.Text = Str(DACVL_TrackBar.Value)
        '//////////////////////////////////////////////////////////////////
        'for Model:LM2 series boards
        GSKIM_TrackBar.Minimum = 0
        GSKIM_TrackBar.Maximum = 1023
        GSKIM_TrackBar.SmallChange = 1
        GSKIM_TrackBar.LargeChange = 1
        GSKIM_TrackBar.Value = 0
        '////////////////////////////////////////////////////////////////
        'for new pixel controller-1
        'for V6/v4 boards, (2.5)/1.2 = (0.5208).
        'for V6/V4 We want output voltage range (measured) of 0.5 to 2.7 volts. Therefore, we have,
        'for V6/V8 board: GSKIM_Value = (2.2/1.2)*(GSKIM_TrackBar.Value/1023)+(0.5) = (1.8333 * GSKIM_TrackBar.Value / 1023) + 0.5
        'For V4 board: GSKIM_Value = (2.5/1.2)*(GSKIM_TrackBar.Value/1023)+(0.458) = (2.0833 * GSKIM_TrackBar.Value / 1023) + 0.458

        'NOTE: For Model:LM2 series boards.
        '2.0833=2.5-0.4167
        '0.4167=0.8333/2
        GSKIMValue = (2.0833 * GSKIM_TrackBar.Value / 1023) + 0.4167
        ' Count 0 gives 0.4167 V and count 1023 gives 2.0833 + 0.4167 = 2.5 V.
        GSKIM_Label.Text = Str(Math.Round(GSKIMValue, 4))

        'This sets the output value to Label
        GSKIM_count_Label.Text = Str(GSKIM_TrackBar.Value)
        ''//////////////////////////////////////////////////////////////////
        '6 volt voltage range is set to the DAC, which gives a range of 6.053 volts to 12.053 volts.
        'This translates into the supply rail LT3507EUH
        'This also gives a DC gain of 6 from the D/A to the input of the power supply
        DetBias_TrackBar.Minimum = 0
        DetBias_TrackBar.Maximum = 1023
        DetBias_TrackBar.SmallChange = 1
        DetBias_TrackBar.LargeChange = 1
        DetBias_TrackBar.Value = 0
        ' Count 0 gives 6.053 V and 1023 gives 12.053 V. Count 512 gives 6 * 512 / 1023 + 6.053 =
        ' about 9.056 V.
        DetBiasValue = (6 * DetBias_TrackBar.Value / 1023) + 6.053
        'sets value in label
        DETBIAS_Label.Text = Str(Math.Round(DetBiasValue, 4))
        'sets value in lable
        DETBIAS_count_Label.Text = Str(DetBias_TrackBar.Value)
        '//////////////////////////////////////////////////////////////////////////////////////////
        'minimum = 0, maximum = 127
        'this written to FPGA as: 1 for forward readout, 0 for reverse readout
        readoutorder_CheckBox.Checked = False 'always start with forward order
        ReadoutDirection = 0
        '//////////////////////////////////////////////////////////////////////////////////////////////
        'Beginning block of pixels on trackbar location for data transfer
        'Sets range of values for trackbar
        ReadoutStart_TrackBar.Minimum = 0
        ReadoutStart_TrackBar.Maximum = 127 '<---sets range for higher / lower;
        ReadoutStart_TrackBar.SmallChange = 1
        ReadoutStart_TrackBar.LargeChange = 1
        ReadoutStart_TrackBar.Value = 0 '<---sets position on trackbar at minimum value
        ' Ladd follows the start trackbar value directly, while Radd below is 127 minus the stop
        ' trackbar value, so the two bars count from opposite ends.
        Ladd = ReadoutStart_TrackBar.Value
        'Sets value in text box to slider position at start
        ReadoutStart_Label.Text = Str(0)
        'Select text window to start time range sets start block
        LPixel_TextBox.Text = Str(0)
        StartPixel = 0 ' starts at zero reading value from text window
        '///////////////////////////////////////////////////////////////////////////////////////
        'Sets range of values for trackbar
        'Ending block of pixels on trackbar for end of transfer of data
        'minimum =0, maximum = 127
        'this value is the number of 2 pixel blocks data is read out from the right side of the array
        ' For image array, Radd (end block of 2 pixels) data values to be transfered.
        ' The values from the FPGA can range from 0 to 127
        ' each number represents a 2 pixel block from the end to the front.

        ReadoutStop_TrackBar.Minimum = 0
        ReadoutStop_TrackBar.Maximum = 127 '<---sets range for higher / lower;
        ReadoutStop_TrackBar.SmallChange = 1
        ReadoutStop_TrackBar.LargeChange = 1
        ReadoutStop_TrackBar.Value = 127 '<---sets position on trackbar at maximum value 

        'startup value
        Radd = 127 - ReadoutStop_TrackBar.Value

        'Startup value
        ReadoutStop_label.Text = Str(255)

        'Select text window to start time range and sets block end 
        RPixel_TextBox.Text = Str(255)
        StopPixel = 255
        ' Ladd and Radd are both 0 at startup (Radd = 127 - 127), so the window label shows 256.
        WindowSize_Label.Text = Str(256 - (Ladd + Radd))

        '//////////////////////////////////////////////////////////////////////////////////////////////
        exttriggerEnabled_CheckBox.Checked = False 'always start up with external trigger disabled
        ' triggerEnabled starts at 0 to match the unchecked external trigger box.
        triggerEnabled = 0
        triggerpolarity_ComboBox.Items.Insert(0, "Falling Edge")
        triggerpolarity_ComboBox.Items.Insert(1, "Rising Edge")
        'Set to rising Edge as default
        triggerpolarity_ComboBox.SelectedIndex = 1
        triggeredgemode_ComboBox.Items.Insert(0, "Single Edge")
        triggeredgemode_ComboBox.Items.Insert(1, "Dual Edge")
        'set to single edge as default
        triggeredgemode_ComboBox.SelectedIndex = 0

        '///////////////////////////////////////////////////////////////////////////////////////
        'trigger delay trackbar
        'setting for start of trackbar
        'this value, times the clock period, gives the trigger delay time, in seconds.
        'For example, the value 4400 * the system clock period (1/96000000 = 1/96e+6 sec)
        'will give a trigger delay of 45.833 microseconds.
        'So each "tic" of the trigger delay will be 1 * the clock period = 1.0417e-8 sec = 10.417 nanoseconds
        'For the delay trigger, the actual value of the value used in the FPGA code is:
        '(4400-8 + 6)
        'This is implemented in code elsewhere, so here I will just use the actual value of 4400 and send it over to
        'the update control code that loads values into EEPROM and FPGA.
        triggerdelay_TrackBar.Minimum = 0
        ' 0 to 65535 is the full unsigned 16-bit range.
        triggerdelay_TrackBar.Maximum = 65535
        triggerdelay_TrackBar.LargeChange = 1
        triggerdelay_TrackBar.SmallChange = 1
        triggerdelay_TrackBar.Value = 0

        triggerdelaymode_ComboBox.Items.Insert(0, "Not Enabled")
        triggerdelaymode_ComboBox.Items.Insert(1, "Enabled")
        triggerdelaymode_ComboBox.SelectedIndex = 0
        '///////////////////////////////////////////////////////////////////////////
        ' external trigger enabled lockout settings
        ' initialized on startup and then based on the state of the enabled checkbox
        extTriggerstate_ToolStripStatusLabel.ForeColor = Color.Red 'initialize as not enabled
        extTriggerstate_ToolStripStatusLabel.Text = "Not Enabled"
        Dim extloop As Integer
        For extloop = 0 To 7 Step 1
            ' All eight output states start at 1, matching the label "Output Trigger State = 1"
            ' and the button that offers a switch to logic '0'.
            extTriggerState(extloop) = 1 'set the trigger output state to '1' when not enabled
        Next
        exttrigger_Button.Text = "Set External Trigger Out to Logic '0'"
        triggerstate_Label.Text = "Output Trigger State = 1"

        suppresstrigquestion = False 'startup value is false
        TEC_PollingWasEnabled = False 'initialize
        SetTrigOptionsEnableState(True)
        'set LVDS sync output pulse to false at startup.
        SyncOutputTrigger_ComboBox.Items.Insert(0, "False")
        SyncOutputTrigger_ComboBox.Items.Insert(1, "True")
        SyncOutputTrigger_ComboBox.SelectedIndex = 0 'start up with false.

        '//////////////////////////////////////////////////////////////////////////////////////////////
        'TEC A/D Set Point
        '//////////////////////////////////////////////////////////////////////////////////////////////
        ' Initialize the slider bar for the TEC A/D Set Point
        ' First, find out if ADC is re-check on TEC data being read from board
        '//////////////////////////////////////////////////////////////////////////////////////////////
        ' to find the filename in the executable directory
        ' to the EEPROM values and that will set the default
        ' NOTE: The default EEPROM values will be overwritten on startup by the values found in the file
        '   if the file is found in the executable directory. The default EEPROM values
        ' are in the BoardSettings() class and are part of BWISE.vb
        'Computing -15C temp.
        TECcalcval = 3
        ' Setpoint counts run 0 to 255 and start at 13. The text box below cuts the converted
        ' temperature to two decimals with Int, which rounds toward negative infinity, so -24.567
        ' shows as -24.57 and 24.567 as 24.56.
        tecsetpoint_TrackBar.Minimum = 0
        tecsetpoint_TrackBar.Maximum = 255
        'this is approx -24C
        tecsetpoint_TrackBar.Value = 13
        'startup value. This will be approx -24C
        'startup values
        'The -24 value is copied locally to prepare for the EE write command to the selected board
        ArrayBoardData.TECSetPoint = tecsetpoint_TrackBar.Value
        'truncated value
        tecsetpoint_TextBox.Text = Str(Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100)

        setpointunits_Label.Text = Chr(176) & "C"
        ' TEC power state is Off is startup
        ArrayBoardData.TEC_PowerState = 0
        TECPowerstate = 0
        TECPower_Button.Text = "Turn TEC Pwr ON"
        ' The burn-in form's power button gets the same text so both views agree the TEC is off.
        DetectorBurnInForm.Burnin_TECPower_Button.Text = "Turn TEC Pwr ON"
        tecpower_PictureBox.BackColor = Color.Red

        ' This selects if the -15 and other values from -15 are columns 8 - 14 is in the matrix file or [6-12]
        '   TECcalcval = 8, then TECcalcval = 6
        If TECcalcval = 3 Then
            ' With TECcalcval at 3 the five preset buttons read 25, 0, -10, -15 and -20 degrees C.
            ' A value of 10 relabels the same buttons colder, ending at -30.
            temp25_Button.Text = "25" + Chr(176) + "C"
            temp0_Button.Text = "0" + Chr(176) + "C"
            tempM10_Button.Text = "-10" + Chr(176) + "C"
            tempM15_Button.Text = "-15" + Chr(176) + "C"
            tempM20_Button.Text = "-20" + Chr(176) + "C"
        ElseIf TECcalcval = 10 Then
            temp25_Button.Text = "0" + Chr(176) + "C"
            temp0_Button.Text = "-10" + Chr(176) + "C"
            tempM10_Button.Text = "-15" + Chr(176) + "C"
            tempM15_Button.Text = "-25" + Chr(176) + "C"

            tempM20_Button.Text = "-30" + Chr(176) + "C"
        End If

        ' initialize labels
        TECPwr_ToolStripStatusLabel.ForeColor = Color.Red
        TECPwr_ToolStripStatusLabel.Text = "OFF"
        TECStable_ToolStripStatusLabel.ForeColor = Color.Red
        TECStable_ToolStripStatusLabel.Text = "N"

        ' the default is to set the polling rate automatic, with an interval of 500 milliseconds when TEC temp is changing by large amounts (>= 1 degree)
        ' and the interval is set to 2 seconds whe the changes are less than 1 degree.
        TEC_FastPoll = 0.5
        TEC_SlowPoll = 2.0
        interval_0p5_RadioButton.Checked = True
        interval_2p0_RadioButton.Checked = False
        ' Manual interval buttons stay disabled while automatic rate is on. The 0.5 s button is
        ' checked to match TEC_FastPoll.
        interval_0p5_RadioButton.Enabled = False
        interval_2p0_RadioButton.Enabled = False
        TEC_Poll_AutoSetRate = True
        AutoPoll_CheckBox.Checked = True
        ' Automatic rate starts on the fast value, so the timer interval set below becomes 0.5 *
        ' 1000 = 500 ms.
        TEC_PollingInterval = TEC_FastPoll
        ' Str puts a leading space before positive numbers and drops the leading zero, so with 0.5
        ' this reads "Poll TEC (Interval = .5 sec)".
        TEC_Polling_CheckBox.Text = "Poll TEC (Interval =" + Str(TEC_FastPoll) + " sec)"

        tecStatus_power_Label.ForeColor = Color.Red
        tecStatus_power_Label.Text = "TEC NOT POWERED"
        tecStatus_cooling_Label.ForeColor = Color.Red
        tecStatus_cooling_Label.Text = "--------------"
        tecStatus_stability_Label.ForeColor = Color.Red
        tecStatus_stability_Label.Text = "--------------"

        ' Initialize ComboBox by adding items.
        Dim ksamples As Integer
        ' Fifteen entries for 1 to 15 samples. Index 7 below selects 8 samples.
        For ksamples = 0 To 14
            tecnumAVG_ComboBox.Items.Insert(ksamples, Str(ksamples + 1))
        Next
        ' Highlight samples 8 in ComboBox
        tecnumAVG_ComboBox.SelectedIndex = 7

        TEC_Polling_CheckBox.Checked = False 'startup is not enabled
        TEC_Poll_Timer.Enabled = False 'the timer can only be enabled if TEC is running below setpoint
        'NOTE: Timer runs on a millisecond basis. Convert TEC_PollingInterval to milliseconds (*1000)
        TEC_Poll_Timer.Interval = TEC_PollingInterval * 1000
        'initialize label
        tec_Installed_Label.ForeColor = Color.Red
        tec_Installed_Label.Text = "TEC Not Installed!"
        TEC_extTrig_Label.ForeColor = Color.Red
        'startup false. Disables TEC external trigger enabled
        TEC_extTrig_Label.Visible = False

        TECsamplenumber = 0
        '///////////////////////////////////////////////////////////////////////////////////////
        ' sets the default of bad pixel option to filter out bad pixels
        ' note that raw data is not filtered, only reported post data

        HideBadPixelsFlag = 1
        hidebadpixels_CheckBox.Checked = True
        ' clear arrays and set start up values
        'For 256 pixel version of code, (independent of A536 (A536D) and A531 (A531D) versions
        Dim loop_pixels As Integer
        ' Item index equals pixel number, 0 to 255, in both combo boxes.
        For loop_pixels = 0 To 255
            pixelnumber_ComboBox.Items.Insert(loop_pixels, loop_pixels)
            pixel_graph_ComboBox.Items.Insert(loop_pixels, loop_pixels)
        Next
        pixelnumber_ComboBox.SelectedIndex = 0 'starts up with pixel 1.
        pixel_graph_ComboBox.SelectedIndex = 0 'starts up with pixel 1.

        pixelindex = 0 'initialize to zero

        'reset bad pixel display when loading application.

        'create array for indexing bad pixels.
        Dim loop_badpix As Integer
        ' Sixteen bad pixel display slots, 0 to 15, all get the same entry value.
        For loop_badpix = 0 To 16 - 1
            SetBadPixelDisplayEntry(loop_badpix, 999) 'initialize
        Next

        'initialize correction levels
        Dim loop_correct As Integer
        ' Indices 0 to 7 cover eight boards. OnPlaneCorrected, arraymean_cold and meanoffset must
        ' each hold at least eight entries.
        For loop_correct = 0 To 7 'do for eight selected boards
            OnPlaneCorrected(loop_correct) = 0
            'initialize uniformity correction coeffs.
            ClearDaUniformityCoeffs(loop_correct)

            arraymean_cold(loop_correct) = 0
            meanoffset(loop_correct) = 0 'initialize
        Next

        offsetcorrlevel_CheckBox.Checked = False
        AutoPostOffsetCorrect_CheckBox.Checked = False
        'off first time data is taken
        GainCorrected = False
        'this number represents half the maximum array size, i.e. 32 for a 64 wide array and 16 for a 32 wide array.
        'For the A531 and A531 boards, (sampling in blocks of two, where each set of numbers represents the sampled values
        'from a block of 2, the length of each array will be 127 instead of 255, so this sample number is divived by two
        'only for those two boards.

        'initialize values for number of time samples to perform a statistical average over for the array. This applies
        'only to V8 (A536D) boards.
        'Nov 20, 2020 changed from 0 to 1, set values to sample by two because the A531D and A536D have been encoded so that
        'the data is sampled by 2.
        samplenumber_ComboBox.Items.Insert(0, "10")
        samplenumber_ComboBox.Items.Insert(1, "30")
        samplenumber_ComboBox.Items.Insert(2, "60")
        samplenumber_ComboBox.Items.Insert(3, "90")
        samplenumber_ComboBox.Items.Insert(4, "120")
        samplenumber_ComboBox.Items.Insert(5, "200")
        samplenumber_ComboBox.SelectedIndex = 2 'default is to sample 60 times.
        ' statsamples holds the chosen sample count less one: the default entry "60" (index 2) is
        ' stored as 59. Change both together.
        statsamples = 59 'value set in FPGA document

        'global gain and offset for array image display.
        'for display
        'initialize gain to zero
        globaloffset_TrackBar.Minimum = -2000
        globaloffset_TrackBar.Maximum = 2000
        globaloffset_TrackBar.SmallChange = 1
        globaloffset_TrackBar.Value = 0
        'this "globaloffset" only applies to data in pushbroom displays, not serial display output data.
        globaloffset = 0
        globaloffset_Label.Text = "0.00"
        'initialize gain to a value of 1.0
        globalgain_TrackBar.Minimum = 500
        globalgain_TrackBar.Maximum = 4000
        globalgain_TrackBar.Value = 1000
        'this "global gain" only applies to data in pushbroom displays, not serial display output data.
        'NOTE: no global gain (1.00) = value 1000
        globalgain = 1.0
        'this label should be set to the same values as the TrackBar values
        'in practice, we should convert the return value of the Track bar to "globalgain" instead of reading back the LABEL.
        globalgain_Label.Text = "1.00"

        'linear array is one line only. The pushbroom display is a stack of the lines placed from top to bottom
        pixeldatatype_Label.Text = "Raw"
        PixelDataType2Save = 0
        setpbwidth_ComboBox.Items.Insert(0, "256")
        setpbwidth_ComboBox.Items.Insert(1, "512")
        setpbwidth_ComboBox.Items.Insert(2, "768")
        ' Index 2 selects "768" as the pushbroom width; pheight below fixes the height at 256
        ' rows.
        setpbwidth_ComboBox.SelectedIndex = 2
        pheight = 256
        'this will give a "width X height"=256x256 pixel image to display. The pushbroom format will start from
        'the top of the display window and progress down to the bottom of the display window.
        PBZoomfactor = 1
        'set for to display as close to the aspect ratio 1:1 (square pixels)

        'initialize display settings
        greyscale_RadioButton.Checked = True 'initialize to display Greyscale in the 16 bit bitmap
        rainbow_RadioButton.Checked = False
        'Initialize to Hot Metal (red, yellow,orange...)
        ColorScaleType = 0

        'set up PB gain
        'seems best to use 1.0 to 6.0 range
        PBgain_TrackBar.Minimum = 500
        PBgain_TrackBar.Maximum = 16000
        PBgain_TrackBar.SmallChange = 1
        PBgain_TrackBar.LargeChange = 1
        ' 500 to 16000 with a tick every 100 gives 155 tick steps; the value 1000 matches PBgain =
        ' 1.0 below.
        PBgain_TrackBar.TickFrequency = 100
        PBgain_TrackBar.Value = 1000
        PBgain = 1.0
        pbgain_TextBox.Text = Str(PBgain)

        'set up PB offset
        'NOTE: Seems best to use a range of 0 to 128 or -128 to +128 for linear array. Values larger than
        'this do not provide enough resolution.
        'For a Min of -16000 and max of 16000, an adustment of -1897 will scroll thtough the full -128 to 128 offset range
        PBoffset_TrackBar.Minimum = -524288 '<---sets range for higher / lower;
        PBoffset_TrackBar.Maximum = 524288
        PBoffset_TrackBar.SmallChange = 1
        PBoffset_TrackBar.LargeChange = 100
        PBoffset_TrackBar.TickFrequency = 8000
        PBoffset_TrackBar.Value = 0
        PBoffset = 0 'startup value
        pboffset_TextBox.Text = Str(PBoffset)

        'create the colormaps.
        Generate_DVColorMap()

        'Create the initial bitmap to displayed. We first start the display after loading the Form.
        'to start with, all pixels will be initalizeed to 0.0 in the array.
        Pushbroom_PictureBox.Image = Generate_Bitmap_Image(PBArray, pwidth, pheight, ColorScaleType, 1)
        'this enables the pixelwidth setting for the picture box to be set by the user.
        setpbwidth_ComboBox.Enabled = True 'enable this.

        'set up for the Pushbroom separate display window
        StandalonePixelStreamChartToolStripMenuItem.Checked = False
        ' The standalone pixel stream and pushbroom forms start hidden; only the embedded picture
        ' box is shown.
        DisplayPixelStream.Hide()
        EmbeddedPushbroomImageToolStripMenuItem.Checked = True 'embedded display is turned on when startup
        StandalonePushbroomeImageToolStripMenuItem.Checked = False
        'the 256x256 size is the default setting.
        PB256X256ToolStripMenuItem.Checked = False
        PB512X256ToolStripMenuItem.Checked = False
        PB768X256ToolStripMenuItem.Checked = False
        PB512X512ToolStripMenuItem.Checked = False
        PB1024X512ToolStripMenuItem.Checked = False
        Pushbroom_PictureBox.Show() 'show embedded form when starting application.
        Pushbroom.Hide() 'hide standalone form when starting application.

        datastreaming_PictureBox.BackColor = Color.Red
        grabspeed_TextBox.Text = "---------------"
        Label_BrdSettings.Visible = False
        Label_BadPixelComms.Visible = False
        Label_Readoutsettings.Visible = False
        EEPROM_Lockout_Label.Visible = False

        biasdisabled_Label.Visible = False
        int_slider_Label.Visible = False

        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        ' parameters for V9 (A54xD boards)
        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        ' minimum integration time is 4.025us. This is due to opto coupler and DAC offsets from start of trigger pulse
        inttime_min = 4.025 * 0.000001
        inttime_increment = 3.2 * 0.000001
        inttimeoffset = 1.5 * 0.000001
        inttimeRangeText = "NOTE: IntMin = 4.025us, IntInc = 3.2us, IntMax = 209.714ms"
        IntRange_Label.Text = inttimeRangeText
        '///////////////
        triggerdelayMin = 2.26 * 0.000001 'minmum delay is 2.26 us, based on an opto coupler and DAC offset delays
        triggerdelayInc = 0.2 * 0.000001 '200 ns / tic

        '//////////////////////////////////////////////////////////////////////////////////////////////////////////////
        directgrabflag = 0
        'turn off dialog boxes for errors or operator controls
        BoardComs.SetErrorDialogState(0)

        ' Connecting, reading back and the Set calls below all run while error dialogs are
        ' switched off by SetErrorDialogState(0) above. Dialogs come back on only after
        ' ConfigureDaTriggerDelay, so any startup step that must show errors to the user belongs
        ' after that point.
        connect2daboards()
        'sends board the latest value of the DAC setting.
        ReadBackDaSettings()

        SetDaWellSize()

        'sets board the latest value of the DAC setting.
        SetDaIntTime()

        'sets up trigger control options
        ConfigureDaTrigger()

        'sends the trigger delay options to the board
        ConfigureDaTriggerDelay()

        'turn dialogs back on at this point, after initialization
        BoardComs.SetErrorDialogState(1)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Configure the startup screen - pixel vs spectrometer display setting
        PixelModeToolStripMenuItem.Checked = True
        SpectrometerModeToolStripMenuItem.Checked = False
        WavelengthMax = 3000.0
        WavelengthMin = 1000.0
        'the following range can be changed from Preferences Form under the VIEW top.
        'sets up spectral x axis preferences widow and stores the wavelengths array.
        '"ReadWavelengthsFromEE" sets up the wavelengths for the stops specified in the EEPROM in the FPGA.

        ReadWavelengthsFromEE()
        Generate_Spectral()

        'Graph initialization routine for PE
        Graphinit()
        'Sets up the separate graphing tool (PixelModeForm)
        StandalonePixelGraphInit()

        'force load graph screen by starting with ("TEC data" / TEC settings tab) 3rd most left tab.
        graphs_TabControl.SelectedTab = TabPage_TECData
        ' Each tab is selected and then DoEvents lets it be shown before the next selection, so
        ' the controls on both tab pages get created. Two selections in a row without DoEvents
        ' would show only the last one.
        Application.DoEvents()
        'then set the active graph tab to graph
        'pixel stream graph tab is 2nd from left
        graphs_TabControl.SelectedTab = TabPage_PixelStream
        ' The second DoEvents lets the pixel stream tab show before the corner labels and the
        ' read-back calls below run.
        Application.DoEvents()
        '///////////////////////////////////////////////////////////////////////////////
        ' Initialize the Top and Bottom pixel numbers in the upper and lower left hand corners.
        PBTop_label.Text = "Pixel 0"
        PBBot_label.Text = "Pixel 255"
        '///////////////////////////////////////////////////////////////////////////////
        ReadWavelengthsFromEE()
        ReadBackXaxisMode()

        '////////////////////////////////////////////////////////////////////////////////
        ' Auto correction settings
        '////////////////////////////////////////////////////////////////////////////////

        autocorrect_UseShutterFlag = 1 'set to '1' to prompt the user for a shutter command. This is the default setting.
        'set to '0' to not prompt the user for a shutter command. This is mode is set by the user under "Preferences"
        'option of the Auto Correction window.
        'set to '2' to use the detector burnin system command to turn off the laser analog PWM pulse.
        autocorrect_CorrectionType = 2 'set to '2' for both Gain and Offset correction (default).
        'set to '1' for offset only correction.
        'set to '0', for gain only correction
        autocorrect_enabled = 0 'disabled at startup.
        autocorrect_PerformCorrection = 0 '0 = off 1 = ON so false at start up
        autocorrect_Interval = 600000 '10 minutes
        ' The value is in milliseconds, so sampling waits 100 ms after the shutter command.
        autocorrect_shutterlagtime = 100 'this will cause a 100 ms delay after the shutter command is sent before data sampling occurs. Be default
        'the auto correction window is not shown
        autocorrect_promptforcoldref = 0 ' default is not to prompt the user for a cold reference when doing autocorrection.
        autocorrect_calcanceled = 0 ' default
        AutoCorrection.restoreGainCoeff_CheckBox.Checked = True 'default selection is true.
        AutoCorrection.restoreGainCoeff_CheckBox.ForeColor = Color.Navy
        'stop autocorrection. This should only be activated manually via the autocorrection window.
        Autocorrect_Timer.Enabled = False 'disable the timer in case it was left some way from the program being accidentally closed.
        Autocorrect_Timer.Stop()
        ' The timer is disabled and stopped before its interval is set. 600000 ms is 10 minutes.
        Autocorrect_Timer.Interval = autocorrect_Interval

        '////////////////////////////////////////////////////////////////////////////////////
        'debug pixels
        Dim debuggloop As Integer
        For debuggloop = 0 To 255
            debug_pixel_ComboBox.Items.Insert(debuggloop, Str(debuggloop))
            debug_coeff_ComboBox.Items.Insert(debuggloop, Str(debuggloop))
        Next
        debug_pixel_ComboBox.SelectedIndex = 0
        debug_coeff_ComboBox.SelectedIndex = 0
        Application.DoEvents()

    End Sub

#Region "Form_Level"
    '//////////////////////////////////////////////////////////////////////////////////
    ' Form Level Menu Commands
    '//////////////////////////////////////////////////////////////////////////////////

    '//////////////////////////////////////////////////////////////////////////////////
    ' Help menu for general information on Array Settings
    ' and for Appendix Information for TORLEVO_TE specific commands.
    '//////////////////////////////////////////////////////////////////////////////////
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' show about form
        AboutBox.Show()
    End Sub

#End Region

End Class
