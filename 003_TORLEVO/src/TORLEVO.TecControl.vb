' Drives the TEC section of the TORLEVO form. It converts an 8-bit setpoint potentiometer code to
' a temperature and raw ADC counts to monitor, current and voltage values. It sends power,
' setpoint, store and restore commands through BoardComs for activeboard, and keeps the controls
' on this form and DetectorBurnInForm in step with the board. Every method that calls BoardComs
' first requires NumBoards to be nonzero and ArrayBoardData.TECInstalledFlag to be set, and the
' methods share state through ArrayBoardData, comstat, TECPowerstate, firmwarenumb and TECcalcval.
' The setpoint trackbar holds the working code: scrolls, preset buttons and status reads all pass
' through it into ArrayBoardData.TECSetPoint. UpdateTEC_StatusInfo is the read path, while the
' polling checkbox, interval radio buttons and power toggle together decide when TEC_Poll_Timer
' runs.
Option Explicit On

Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports ArrayBoardR6_Lib
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Imaging
Imports System.Threading

Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the sensor model from firmwarenumb and, in the older branch, scales by the shared
    ''' TECcalcval. Every caller here passes tunits = 1 and floors the result to two decimals. In
    ''' the firmware &gt; 900 branch, a code of 0 gives about 306.46 K (33.31 C) and a code of 255
    ''' gives about 241.42 K (-31.73 C), so larger codes mean colder setpoints.
    ''' </summary>
    Private Function ComputeTECSetPointTemp(ByVal TECPotVal As Integer, ByVal tunits As Integer) As Double
        'compute the TEC set point temperature based on the Eval board

        'NOTE: The temperature computaion takes two inputs:
        '    (1) the value of the TEC set point potentiometer
        '    (2) tunits = 0 if temperature in K, otherwise temperature in deg C
        'The firmware version selects the sensor type

        Dim TECSetPointTemp As Double
        Dim TECpottemp0 As Double
        Dim TECpottemprat As Double
        Dim logpottemprat As Double
        Dim A, B, C, D As Double


        ' Normalizes the code so 0 maps to 0 and 255 maps to 1; both branches below assume p lies
        ' in this range.
        TECpottemp0 = TECPotVal / 255

        If (firmwarenumb > 900) Then
            'the EB3 board has a temp sensor with a tempco of 1kohm at 25C and temp sensor made of InGaAs with alpha of 3.511%/K 

            TECpottemprat = (3.3 * (1 + 2.5 * TECpottemp0)) / (1 + 2.5 * (1 - TECpottemp0))

            ' For code 255: the ratio is 3.3 * 3.5 / 1 = 11.55, ln(11550) = 9.354, adding 2.450737
            ' gives 11.805, and 2850 / 11.805 = 241.42 K.
            TECSetPointTemp = (1 * 2850) / (Math.Log(TECpottemprat * 1000) + 2.450737)

        Else
            'the EB1 and EB2 boards have a temp sensor with a tempco of 3kohm at 25C and tsensor with alpha of 3.851%/K 

            D = 0.0033538646
            C = 0.0002565409
            B = 0.0000019243889
            A = 0.00000010969244
            ' The ratio (5p + 2) / (7 - 5p) runs from 2/7 at p = 0 to 7/2 at p = 1 and equals 1 at
            ' p = 0.5, so with TECcalcval = 10 the log is ln(10) = 2.3026. A TECcalcval of zero or
            ' below makes Math.Log return negative infinity or NaN, and the temperature is then
            ' not finite.
            logpottemprat = Math.Log((TECcalcval * (((5 * TECpottemp0) + 2) / (7 - (5 * TECpottemp0)))))
            ' For L = 2.3026 the denominator is 0.0033539 + 0.0005907 + 0.0000102 + 0.0000013 =
            ' 0.0039561, which gives 252.77 K or -20.38 C. With TECcalcval = 3 at the same code, L
            ' = 1.0986 and the result is about 274.86 K.
            TECSetPointTemp = 1 / (D + (C * logpottemprat) + (B * logpottemprat ^ 2) + (A * logpottemprat ^ 3))

        End If



        ' Any tunits value other than 0 selects Celsius, not only 1.
        If (tunits = 0) Then
            ComputeTECSetPointTemp = TECSetPointTemp
        Else
            ComputeTECSetPointTemp = TECSetPointTemp - 273.15
        End If

    End Function

    ''' <summary>
    ''' Performs the same two conversions as ComputeTECSetPointTemp, but the InGaAstype argument
    ''' picks the branch instead of firmwarenumb, so the sensor model can be chosen apart from the
    ''' connected firmware. The older branch still reads the shared TECcalcval.
    ''' </summary>
    Private Function ComputeTECSetPointTempV2(ByVal TECPotVal As Integer, ByVal tunits As Integer, ByVal InGaAstype As Boolean) As Double
        'compute the TEC set point temperature based on the Eval board

        'NOTE: The temperature computaion takes three inputs:
        '    (1) the value of the TEC set point potentiometer
        '    (2) tunits = 0 if temperature in K, otherwise temperature in deg C
        '    (3) a value that determines the tempco of the sensor

        Dim TECSetPointTemp As Double
        Dim TECpottemp0 As Double
        Dim TECpottemprat As Double
        Dim logpottemprat As Double
        Dim A, B, C, D As Double


        TECpottemp0 = TECPotVal / 255

        If (InGaAstype = True) Then
            'the EB3 board has a temp sensor with a tempco of 1kohm at 25C and temp sensor made of InGaAs with alpha of 3.511%/K 

            TECpottemprat = (3.3 * (1 + 2.5 * TECpottemp0)) / (1 + 2.5 * (1 - TECpottemp0))

            TECSetPointTemp = (1 * 2850) / (Math.Log(TECpottemprat * 1000) + 2.450737)

        Else
            'the EB1 and EB2 boards have a temp sensor with a tempco of 3kohm at 25C and tsensor with alpha of 3.851%/K 

            D = 0.0033538646
            C = 0.0002565409
            B = 0.0000019243889
            A = 0.00000010969244
            logpottemprat = Math.Log((TECcalcval * (((5 * TECpottemp0) + 2) / (7 - (5 * TECpottemp0)))))
            TECSetPointTemp = 1 / (D + (C * logpottemprat) + (B * logpottemprat ^ 2) + (A * logpottemprat ^ 3))

        End If



        If (tunits = 0) Then
            ComputeTECSetPointTempV2 = TECSetPointTemp
        Else
            ComputeTECSetPointTempV2 = TECSetPointTemp - 273.15
        End If

    End Function

    ''' <summary>
    ''' Both counts are scaled by 5/4095, and the tmon voltage is measured against half of the
    ''' measured reference rather than a fixed midpoint. The divisor is 0.88 when firmware is above
    ''' 900 and 1.57 otherwise. The result is zero when tmon reads exactly Vref/2, positive above
    ''' that and negative below it.
    ''' </summary>
    Private Function Compute_TMON(ByVal tmonreadback As Integer,
                              ByVal vrefreadback As Integer) As Double
        'compute the TEC monitor output voltage

        Dim VDD As Integer = 5
        Dim Vref As Double
        Dim tempV As Double
        Dim tmonval As Double = 0

        'note that for the B3 and greater (firmware version > 900), the tempsense pin goes through a 17kohm series resistor to the tempsense thermistor so 20% of the PWM amplitude drops across the resistor
        If (firmwarenumb > 900) Then

            ' With a vref count of 4095, Vref = 5.0 V; a tmon count of 2457 gives tempV = 3.0 V,
            ' so the result is (3.0 - 2.5) * 1000 / 0.88 = 568.18. The / operator divides in
            ' floating point, so the Integer product is not truncated.
            Vref = (vrefreadback * VDD) / 4095
            tempV = (tmonreadback * VDD) / 4095
            tmonval = ((tempV - (Vref / 2)) * 1000) / 0.88 'tempV is in Volts, and tmonval below in degK, the MAX4075 gain =100 and R = 10k, TMON=voutdiff/(R*gain)

        Else
            Vref = (vrefreadback * VDD) / 4095
            tempV = (tmonreadback * VDD) / 4095
            tmonval = ((tempV - (Vref / 2)) * 1000) / 1.57 'tempV is in Volts, and tmonval below in degK, the MAX4075 gain =100 and R = 10k, TMON=voutdiff/(R*gain)
        End If


        Compute_TMON = tmonval

    End Function

    ''' <summary>
    ''' Uses the same mid-reference scheme as Compute_TMON with a fixed factor of 4 and no firmware
    ''' branch. With Vref at 5.0 V and a count of 3276 (4.0 V), the result is (4.0 - 2.5) * 4 = 6.0.
    ''' Counts below half the reference give a negative value, and UpdateTEC_StatusInfo drops the
    ''' sign only for the power figure.
    ''' </summary>
    Private Function Compute_ITEC(ByVal itecreadback As Integer,
                             ByVal vrefreadback As Integer) As Double
        'compute the TEC cooling/heating current

        Dim itec As Double
        Dim VDD As Integer = 5
        Dim Vref As Double
        Dim tempV As Double

        Vref = (vrefreadback * VDD) / 4095
        tempV = (itecreadback * VDD) / 4095

        itec = ((tempV - (Vref / 2)) * 4) 'tempV is in Volts, and itec below in amps, v/R = i/g where g = 160, R = 40k

        Compute_ITEC = itec

    End Function


    ''' <summary>
    ''' Identical to Compute_ITEC except for the factor of 4.5, so a count of 3276 against a
    ''' full-scale reference yields (4.0 - 2.5) * 4.5 = 6.75.
    ''' </summary>
    Private Function Compute_VTEC(ByVal vtecreadback As Integer,
                             ByVal vrefreadback As Integer) As Double
        'compute the TEC cooling/heating voltage

        Dim vtec As Double
        Dim VDD As Integer = 5
        Dim Vref As Double
        Dim tempV As Double

        Vref = (vrefreadback * VDD) / 4095
        tempV = (vtecreadback * VDD) / 4095

        vtec = ((tempV - (Vref / 2)) * 4.5) 'tempV is in Volts, and vtec below in Volts, voutdiff = R/g (V+ - V-), R = 60k, g = 40k

        Compute_VTEC = vtec

    End Function

    Private Sub TECPower_Button_Click(sender As Object, e As EventArgs) Handles TECPower_Button.Click

        SetDaTECPower()

    End Sub

    ''' <summary>
    ''' Toggles power based on ArrayBoardData.TEC_PowerState, not the button text. It mirrors the
    ''' new state on this form, the burn-in form's button and the status strip, then sends
    ''' TECooler_Power to the active board. UpdateTEC_StatusInfo and SetTecControlsState also write
    ''' that power state, so the toggle direction follows whichever of them ran last.
    ''' </summary>
    Sub SetDaTECPower()

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                If ArrayBoardData.TEC_PowerState = 1 Then

                    ArrayBoardData.TEC_PowerState = 0
                    TECPowerstate = 0
                    TECPower_Button.Text = "Turn TEC Pwr ON"
                    DetectorBurnInForm.Burnin_TECPower_Button.Text = "Turn TEC Pwr ON"
                    tecpower_PictureBox.BackColor = Color.Red
                    TECPwr_ToolStripStatusLabel.ForeColor = Color.Red
                    TECPwr_ToolStripStatusLabel.Text = "OFF"
                    tecStatus_power_Label.ForeColor = Color.Red
                    tecStatus_power_Label.Text = "TEC NOT POWERED"
                    comstat = 0
                    comstat = BoardComs.TECooler_Power(activeboard, 0)
                    ' Power-off also stops polling and resets the logging controls, so no timer
                    ' tick or logging run continues against an unpowered cooler. TECgrabactiveFlag
                    ' is cleared together with the "Not Logging" label.
                    TEC_Poll_Timer.Enabled = False
                    TECgrabactiveFlag = 0
                    TECDataLogging.TECsetfile_Button.Enabled = True
                    TECDataLogging.TECgrabdata_Button.Enabled = False
                    TECDataLogging.TECCanceldata_Button.Enabled = False
                    TECDataLogging.tecloggingstatus_Label.Text = "Not Logging"
                Else
                    ' TEC_PowerState is set to 1 before the polling checkbox is checked. Checking
                    ' it raises CheckedChanged, and UpdateTEC_PollingState starts the timer only
                    ' if the power state already reads 1.
                    ArrayBoardData.TEC_PowerState = 1
                    TECPowerstate = 1
                    TECPower_Button.Text = "Turn TEC Pwr OFF"
                    DetectorBurnInForm.Burnin_TECPower_Button.Text = "Turn TEC Pwr OFF"
                    tecpower_PictureBox.BackColor = Color.Green
                    TECPwr_ToolStripStatusLabel.ForeColor = Color.Green
                    TECPwr_ToolStripStatusLabel.Text = "ON"
                    tecStatus_power_Label.ForeColor = Color.Green
                    tecStatus_power_Label.Text = "TEC POWERED"

                    If (triggerEnabled = 0) Then
                        TEC_Polling_CheckBox.Checked = True
                    End If

                    comstat = 0
                    comstat = BoardComs.TECooler_Power(activeboard, 1)

                    ' Called explicitly because CheckedChanged fires only when the state actually
                    ' changes. If the box was already checked, or triggerEnabled left it
                    ' untouched, this call is what starts the timer.
                    UpdateTEC_PollingState()

                End If

                ' Reads the board back after either direction of the toggle. This is skipped while
                ' triggerEnabled is nonzero, the same condition UpdateTECStatus_Button_Click uses.
                If triggerEnabled = 0 Then
                    UpdateTEC_StatusInfo()
                End If
            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then

        End If 'number of boards
    End Sub

    ''' <summary>
    ''' Sets power to an explicit state instead of toggling, and any nonzero powerstate means on. It
    ''' updates only the power button, the burn-in button, the picture box and the status strip. The
    ''' polling timer, logging controls, tecStatus_power_Label and status refresh are left as they
    ''' were, so a caller that needs them must handle them itself.
    ''' </summary>
    Private Sub SetTECPowerOnOff(ByVal powerstate As Integer)

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                If powerstate = 0 Then
                    ArrayBoardData.TEC_PowerState = 0
                    TECPowerstate = 0
                    TECPower_Button.Text = "Turn TEC Pwr ON"
                    DetectorBurnInForm.Burnin_TECPower_Button.Text = "Turn TEC Pwr ON"
                    tecpower_PictureBox.BackColor = Color.Red
                    TECPwr_ToolStripStatusLabel.ForeColor = Color.Red
                    TECPwr_ToolStripStatusLabel.Text = "OFF"
                    comstat = 0
                    comstat = BoardComs.TECooler_Power(activeboard, 0)
                    Exit Sub

                Else
                    ArrayBoardData.TEC_PowerState = 1
                    TECPowerstate = 1
                    TECPower_Button.Text = "Turn TEC Pwr OFF"
                    DetectorBurnInForm.Burnin_TECPower_Button.Text = "Turn TEC Pwr OFF"
                    tecpower_PictureBox.BackColor = Color.Green
                    TECPwr_ToolStripStatusLabel.ForeColor = Color.Green
                    TECPwr_ToolStripStatusLabel.Text = "ON"
                    comstat = 0
                    comstat = BoardComs.TECooler_Power(activeboard, 1)

                End If 'if powerstate = 0

            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then

        End If 'number of boards
    End Sub

    ''' <summary>
    ''' The TrackBar Scroll event is raised by mouse or keyboard movement, so the preset buttons,
    ''' which set Value in code, repeat this work themselves.
    ''' </summary>
    Private Sub tecsetpoint_TrackBar_Scroll(sender As Object, e As EventArgs) Handles tecsetpoint_TrackBar.Scroll

        Update_TECSetPoint()


    End Sub

    ''' <summary>
    ''' Sends the trackbar position as the new setpoint code and shows its Celsius equivalent. Int
    ''' rounds toward negative infinity, so -31.734 becomes Int(-3173.4) / 100 = -31.74, and Str
    ''' adds a leading space for non-negative values. ArrayTemperature is a shared field that holds
    ''' the displayed value.
    ''' </summary>
    Private Sub Update_TECSetPoint()

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                ' The board-data copy is updated before the command is sent, so other code sees
                ' the new code whatever comstat returns.
                ArrayBoardData.TECSetPoint = tecsetpoint_TrackBar.Value

                ArrayTemperature = Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100

                tecsetpoint_TextBox.Text = Str(ArrayTemperature)

                comstat = 0
                comstat = BoardComs.TECooler_Set_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)

            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Moves the setpoint to a preset code chosen by branch: 22 when firmware is above 900,
    ''' otherwise 11 when TECcalcval is 10 and 13 for any other TECcalcval. The preset passes
    ''' through the trackbar, so it must lie within the trackbar's Minimum..Maximum or the
    ''' assignment throws ArgumentOutOfRangeException. The displayed text is computed by
    ''' ComputeTECSetPointTemp, not copied from the button.
    ''' </summary>
    Private Sub temp25_Button_Click(sender As Object, e As EventArgs) Handles temp25_Button.Click

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                If firmwarenumb > 900 Then
                    tecsetpoint_TrackBar.Value = 22
                Else
                    ' The TECcalcval = 3 case and the fallback give the same code, so only 10
                    ' selects a distinct preset; the other preset handlers follow the same
                    ' pattern.
                    If TECcalcval = 3 Then
                        tecsetpoint_TrackBar.Value = 13
                    ElseIf TECcalcval = 10 Then
                        tecsetpoint_TrackBar.Value = 11
                    Else
                        tecsetpoint_TrackBar.Value = 13
                    End If
                End If

                ArrayBoardData.TECSetPoint = tecsetpoint_TrackBar.Value

                ArrayTemperature = Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100

                tecsetpoint_TextBox.Text = Str(ArrayTemperature)

                comstat = 0
                comstat = BoardComs.TECooler_Set_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)

            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Same flow as temp25_Button_Click with codes 114, 138 and 62 for the firmware &gt; 900,
    ''' default and TECcalcval = 10 cases.
    ''' </summary>
    Private Sub temp0_Button_Click(sender As Object, e As EventArgs) Handles temp0_Button.Click

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                If firmwarenumb > 900 Then
                    tecsetpoint_TrackBar.Value = 114
                Else
                    If TECcalcval = 3 Then
                        tecsetpoint_TrackBar.Value = 138
                    ElseIf TECcalcval = 10 Then
                        tecsetpoint_TrackBar.Value = 62
                    Else
                        tecsetpoint_TrackBar.Value = 138
                    End If
                End If

                ArrayBoardData.TECSetPoint = tecsetpoint_TrackBar.Value
                ArrayTemperature = Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100

                tecsetpoint_TextBox.Text = Str(ArrayTemperature)

                comstat = 0
                comstat = BoardComs.TECooler_Set_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)

            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the other presets with codes 160, 196 and 92.
    ''' </summary>
    Private Sub tempM10_Button_Click(sender As Object, e As EventArgs) Handles tempM10_Button.Click

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                If firmwarenumb > 900 Then
                    tecsetpoint_TrackBar.Value = 160
                Else
                    If TECcalcval = 3 Then
                        tecsetpoint_TrackBar.Value = 196
                    ElseIf TECcalcval = 10 Then
                        tecsetpoint_TrackBar.Value = 92
                    Else
                        tecsetpoint_TrackBar.Value = 196
                    End If
                End If

                ArrayBoardData.TECSetPoint = tecsetpoint_TrackBar.Value
                ArrayTemperature = Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100

                tecsetpoint_TextBox.Text = Str(ArrayTemperature)

                comstat = 0
                comstat = BoardComs.TECooler_Set_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)

            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the other presets with codes 183, 224 and 159.
    ''' </summary>
    Private Sub tempM15_Button_Click(sender As Object, e As EventArgs) Handles tempM15_Button.Click

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                If firmwarenumb > 900 Then
                    tecsetpoint_TrackBar.Value = 183
                Else
                    If TECcalcval = 3 Then
                        tecsetpoint_TrackBar.Value = 224
                    ElseIf TECcalcval = 10 Then
                        tecsetpoint_TrackBar.Value = 159
                    Else
                        tecsetpoint_TrackBar.Value = 224
                    End If
                End If

                ArrayBoardData.TECSetPoint = tecsetpoint_TrackBar.Value
                ArrayTemperature = Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100
                tecsetpoint_TextBox.Text = Str(ArrayTemperature)

                comstat = 0
                comstat = BoardComs.TECooler_Set_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)

            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then
        End If


    End Sub

    ''' <summary>
    ''' Same flow as the other presets with codes 206, 249 and 193, all within the 0..255 range that
    ''' UpdateTEC_StatusInfo clamps to.
    ''' </summary>
    Private Sub tempM20_Button_Click(sender As Object, e As EventArgs) Handles tempM20_Button.Click

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                If firmwarenumb > 900 Then
                    tecsetpoint_TrackBar.Value = 206
                Else
                    If TECcalcval = 3 Then
                        tecsetpoint_TrackBar.Value = 249
                    ElseIf TECcalcval = 10 Then
                        tecsetpoint_TrackBar.Value = 193
                    Else
                        tecsetpoint_TrackBar.Value = 249
                    End If
                End If

                ArrayBoardData.TECSetPoint = tecsetpoint_TrackBar.Value
                ArrayTemperature = Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100
                tecsetpoint_TextBox.Text = Str(ArrayTemperature)

                comstat = 0
                comstat = BoardComs.TECooler_Set_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)

            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then
        End If

    End Sub

    ''' <summary>
    ''' Asks the active board to keep its current setpoint in NVROM, and no value is sent from the
    ''' form. Only a comstat of 1 counts as success and shows the confirmation; any other result is
    ''' silent.
    ''' </summary>
    Private Sub TEC_StoreSetPoint_Button_Click(sender As Object, e As EventArgs) Handles TEC_StoreSetPoint_Button.Click

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                comstat = 0
                comstat = BoardComs.TECooler_Store_TEC_Setpoint(activeboard)

                If comstat = 1 Then
                    Dim Msgboxresponse As Integer = MsgBox("TEC Setpoint Stored to NVROM", vbInformation, "TEC Setpoint Stored")
                End If


            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Passes ArrayBoardData.TECSetPoint to the restore call, then refreshes the trackbar and text
    ''' box from that field whether or not comstat comes back as 1. The value goes to the trackbar
    ''' as is, so it must fit the trackbar's range.
    ''' </summary>
    Private Sub TEC_RestoreSetPoint_Button_Click(sender As Object, e As EventArgs) Handles TEC_RestoreSetPoint_Button.Click

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                comstat = 0
                comstat = BoardComs.TECooler_Restore_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)

                tecsetpoint_TrackBar.Value = ArrayBoardData.TECSetPoint
                tecsetpoint_TextBox.Text = Str(Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100)

                If comstat = 1 Then
                    Dim Msgboxresponse As Integer = MsgBox("TEC Setpoint Restored from NVROM", vbInformation, "TEC Setpoint Restored")
                End If

            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then
        End If
    End Sub

    ''' <summary>
    ''' Switches the TEC section between the installed look (groups shown, controls enabled) and the
    ''' not-installed look (groups hidden, controls disabled and grayed). Any contstate other than 1
    ''' counts as not installed. The installed branch resets the displayed and stored power state to
    ''' off and blanks every readback field, so a status refresh or a power toggle is needed to
    ''' bring the display back in line with the board.
    ''' </summary>
    Private Sub SetTecControlsState(ByVal contstate As Integer)

        If contstate = 1 Then 'true, TEC is Installed

            TECSetPoint_GroupBox.Show()
            TECReadback_GroupBox.Show()
            TECMonitor_GroupBox.Show()

            TECPower_Button.Enabled = True
            If ArrayBoardData.TEC_PowerState = 1 Then
                tecpower_PictureBox.BackColor = Color.Green
            Else
                tecpower_PictureBox.BackColor = Color.Red
            End If
            tecsetpoint_TrackBar.Enabled = True
            tecsetpoint_TextBox.Enabled = True

            temp25_Button.Enabled = True
            temp0_Button.Enabled = True
            tempM10_Button.Enabled = True
            tempM15_Button.Enabled = True
            tempM20_Button.Enabled = True

            ' These lines run after the picture box color check above, so the installed branch
            ' always ends with the off appearance, whatever TEC_PowerState held.
            ArrayBoardData.TEC_PowerState = 0
            TECPowerstate = 0
            TECPower_Button.Text = "Turn TEC Pwr ON"
            DetectorBurnInForm.Burnin_TECPower_Button.Text = "Turn TEC Pwr ON"
            tecpower_PictureBox.BackColor = Color.Red
            TECPwr_ToolStripStatusLabel.ForeColor = Color.Red
            TECPwr_ToolStripStatusLabel.Text = "OFF"
            TECStable_ToolStripStatusLabel.ForeColor = Color.Red
            TECStable_ToolStripStatusLabel.Text = "N"
            tecStatus_power_Label.ForeColor = Color.Red
            tecStatus_power_Label.Text = "TEC NOT POWERED"
            tecStatus_cooling_Label.ForeColor = Color.Red
            tecStatus_cooling_Label.Text = "--------------"
            tecStatus_stability_Label.ForeColor = Color.Red
            tecStatus_stability_Label.Text = "--------------"
            tecStabilityValue_ToolStripStatusLabel.ForeColor = Color.Black
            tecStabilityValue_ToolStripStatusLabel.Text = "-----"
            tec_stability_TextBox.Text = "-----"
            tec_vref_TextBox.Text = "-----"
            tec_itec_TextBox.Text = "-----"
            tec_vtec_TextBox.Text = "-----"
            tec_pwrdiss_TextBox.Text = "-----"
            tecnumAVG_ComboBox.Enabled = True
            TEC_Polling_CheckBox.Enabled = True


            tec_Installed_Label.ForeColor = Color.Black
            tec_Installed_Label.Text = ""

        Else  'TEC is NOT installed

            TECSetPoint_GroupBox.Hide()
            TECReadback_GroupBox.Hide()
            TECMonitor_GroupBox.Hide()

            TECPower_Button.Enabled = False
            tecpower_PictureBox.BackColor = Color.Gray
            tecsetpoint_TrackBar.Enabled = False
            tecsetpoint_TextBox.Enabled = False

            temp25_Button.Enabled = False
            temp0_Button.Enabled = False
            tempM10_Button.Enabled = False
            tempM15_Button.Enabled = False
            tempM20_Button.Enabled = False

            TECPwr_ToolStripStatusLabel.ForeColor = Color.Gray
            TECPwr_ToolStripStatusLabel.Text = "---"

            tecStatus_power_Label.ForeColor = Color.Gray
            tecStatus_power_Label.Text = "--------------"

            TECStable_ToolStripStatusLabel.ForeColor = Color.Gray
            TECStable_ToolStripStatusLabel.Text = "-"

            tecStatus_cooling_Label.ForeColor = Color.Gray
            tecStatus_cooling_Label.Text = "--------------"
            tecStatus_stability_Label.ForeColor = Color.Gray
            tecStatus_stability_Label.Text = "--------------"
            tecStabilityValue_ToolStripStatusLabel.ForeColor = Color.Gray
            tecStabilityValue_ToolStripStatusLabel.Text = "-----"
            tec_stability_TextBox.Text = "-----"
            tec_vref_TextBox.Text = "-----"
            tec_itec_TextBox.Text = "-----"
            tec_vtec_TextBox.Text = "-----"
            tec_pwrdiss_TextBox.Text = "-----"
            tecnumAVG_ComboBox.Enabled = False
            TEC_Polling_CheckBox.Enabled = False
            ' Only the not-installed branch touches the poll timer; the installed branch leaves it
            ' running or stopped as it was.
            TEC_Poll_Timer.Enabled = False


            tec_Installed_Label.ForeColor = Color.Red
            tec_Installed_Label.Text = "TEC Not Installed!"

        End If

    End Sub

    ''' <summary>
    ''' Manual refresh, which does nothing while triggerEnabled is nonzero.
    ''' </summary>
    Private Sub UpdateTECStatus_Button_Click(sender As Object, e As EventArgs) Handles UpdateTECStatus_Button.Click
        If triggerEnabled = 0 Then
            UpdateTEC_StatusInfo()
        End If
    End Sub

    ''' <summary>
    ''' Reads the setpoint code and the power, cooling and stability status from the active board,
    ''' then updates ArrayBoardData and the TEC displays on this form and the burn-in form. Only
    ''' when the board reports power on does it read four averaged ADC channels and convert them.
    ''' The setpoint is read first so the trackbar matches the board, and the status decides whether
    ''' the ADC reads happen at all. The vref count must be read before the three conversions, which
    ''' each subtract half of it.
    ''' </summary>
    Private Sub UpdateTEC_StatusInfo()

        Dim tmonreadback As Integer
        Dim itecreadback As Integer
        Dim vtecreadback As Integer
        Dim vrefreadback As Integer

        If NumBoards <> 0 Then

            If ArrayBoardData.TECInstalledFlag <> 0 Then

                comstat = 0
                comstat = BoardComs.TECooler_Read_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)

                tecsetpoint_TextBox.Text = Str(ArrayBoardData.TECSetPoint)
                tecsetpoint_TextBox.Text = Str(Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100) / 100)

                ' Clamps the code to 0..255 before assigning the trackbar. The text box above was
                ' already filled from the value as read.
                If ArrayBoardData.TECSetPoint > 255 Then ArrayBoardData.TECSetPoint = 255
                If ArrayBoardData.TECSetPoint < 0 Then ArrayBoardData.TECSetPoint = 0

                tecsetpoint_TrackBar.Value = ArrayBoardData.TECSetPoint

                comstat = 0
                comstat = BoardComs.TECooler_Read_TEC_Status(activeboard, ArrayBoardData.TECstatus_Power, ArrayBoardData.TECstatus_Cooling, ArrayBoardData.TECstatus_Stability)

                ' A power status of 1 means on, and any other value takes the off branch. That
                ' branch also resets TEC_PowerState and TECPowerstate, so a later SetDaTECPower
                ' toggles from the board's reported state.
                If ArrayBoardData.TECstatus_Power = 1 Then
                    ArrayBoardData.TEC_PowerState = 1
                    TECPowerstate = 1
                    TECPower_Button.Text = "Turn TEC Pwr OFF"
                    DetectorBurnInForm.Burnin_TECPower_Button.Text = "Turn TEC Pwr OFF"
                    tecpower_PictureBox.BackColor = Color.Green
                    TECPwr_ToolStripStatusLabel.ForeColor = Color.Green
                    TECPwr_ToolStripStatusLabel.Text = "ON"
                    tecStatus_power_Label.ForeColor = Color.Green
                    tecStatus_power_Label.Text = "TEC POWERED"

                    ' The cooling flag is shown only when stability reads 0; when the board
                    ' reports stable, the cooling label is blanked in green. A cooling value of 1
                    ' shows COOLING, and any other value shows HEATING.
                    If ArrayBoardData.TECstatus_Stability = 0 Then
                        TECStable_ToolStripStatusLabel.ForeColor = Color.Red
                        TECStable_ToolStripStatusLabel.Text = "N"
                        tecStatus_stability_Label.ForeColor = Color.Red
                        tecStatus_stability_Label.Text = "NOT STABLE"
                        If ArrayBoardData.TECstatus_Cooling = 1 Then
                            tecStatus_cooling_Label.ForeColor = Color.Blue
                            tecStatus_cooling_Label.Text = "COOLING"
                        Else
                            tecStatus_cooling_Label.ForeColor = Color.DarkMagenta
                            tecStatus_cooling_Label.Text = "HEATING"
                        End If
                    Else
                        TECStable_ToolStripStatusLabel.ForeColor = Color.Green
                        TECStable_ToolStripStatusLabel.Text = "Y"
                        tecStatus_cooling_Label.ForeColor = Color.Green
                        tecStatus_cooling_Label.Text = "--------------"
                        tecStatus_stability_Label.ForeColor = Color.Green
                        tecStatus_stability_Label.Text = "STABLE"
                    End If

                    comstat = 0
                    ' As assigned below, channel 1 is tmon, 0 is itec, 3 is vtec and 4 is vref.
                    ' The averaging count is the combo box index plus one, so index 0 averages one
                    ' sample and index 3 averages four. With nothing selected, SelectedIndex is -1
                    ' and the count passed is 0.
                    comstat = BoardComs.TECooler_ReadA2D_Data(activeboard, 1, tecnumAVG_ComboBox.SelectedIndex + 1, tmonreadback)

                    comstat = 0
                    comstat = BoardComs.TECooler_ReadA2D_Data(activeboard, 0, tecnumAVG_ComboBox.SelectedIndex + 1, itecreadback)

                    comstat = 0
                    comstat = BoardComs.TECooler_ReadA2D_Data(activeboard, 3, tecnumAVG_ComboBox.SelectedIndex + 1, vtecreadback)

                    comstat = 0
                    comstat = BoardComs.TECooler_ReadA2D_Data(activeboard, 4, tecnumAVG_ComboBox.SelectedIndex + 1, vrefreadback)

                    ArrayBoardData.TEC_TMON = Compute_TMON(tmonreadback, vrefreadback)
                    ArrayBoardData.TEC_ITEC = Compute_ITEC(itecreadback, vrefreadback)
                    ArrayBoardData.TEC_VTEC = Compute_VTEC(vtecreadback, vrefreadback)

                    ' Gives the reference in volts, using the same 5/4095 scaling the Compute_
                    ' functions apply internally.
                    ArrayBoardData.TEC_VREF = ((vrefreadback * 5) / 4095)
                    ' Takes the absolute value so that both current directions report a positive
                    ' dissipation; for example, -6.75 times 6.0 gives 40.5.
                    ArrayBoardData.TEC_PWRDISS = Math.Abs(ArrayBoardData.TEC_VTEC * ArrayBoardData.TEC_ITEC)

                    ' Each value is floored, not rounded, by Int; current and power keep four
                    ' decimals and the others keep two.
                    tecStabilityValue_ToolStripStatusLabel.Text = Str(Int(ArrayBoardData.TEC_TMON * 100) / 100)

                    tec_stability_TextBox.Text = Str(Int(ArrayBoardData.TEC_TMON * 100) / 100)
                    tec_vref_TextBox.Text = Str(Int(ArrayBoardData.TEC_VREF * 100) / 100)
                    tec_itec_TextBox.Text = Str(Int(ArrayBoardData.TEC_ITEC * 10000) / 10000)
                    tec_vtec_TextBox.Text = Str(Int(ArrayBoardData.TEC_VTEC * 100) / 100)
                    tec_pwrdiss_TextBox.Text = Str(Int(ArrayBoardData.TEC_PWRDISS * 10000) / 10000)

                Else

                    ArrayBoardData.TEC_PowerState = 0
                    TECPowerstate = 0
                    TECPower_Button.Text = "Turn TEC Pwr ON"
                    DetectorBurnInForm.Burnin_TECPower_Button.Text = "Turn TEC Pwr ON"
                    tecpower_PictureBox.BackColor = Color.Red
                    TECPwr_ToolStripStatusLabel.ForeColor = Color.Red
                    TECPwr_ToolStripStatusLabel.Text = "OFF"
                    TECStable_ToolStripStatusLabel.ForeColor = Color.Red
                    TECStable_ToolStripStatusLabel.Text = "-"
                    tecStatus_power_Label.ForeColor = Color.Red
                    tecStatus_power_Label.Text = "TEC NOT POWERED"
                    tecStatus_cooling_Label.ForeColor = Color.Red
                    tecStatus_cooling_Label.Text = "--------------"
                    tecStatus_stability_Label.ForeColor = Color.Red
                    tecStatus_stability_Label.Text = "--------------"
                    tecStabilityValue_ToolStripStatusLabel.Text = "-----"
                    tec_stability_TextBox.Text = "-----"
                    tec_vref_TextBox.Text = "-----"
                    tec_itec_TextBox.Text = "-----"
                    tec_vtec_TextBox.Text = "-----"
                    tec_pwrdiss_TextBox.Text = "-----"

                End If

            End If '*** If ArrayBoardData.TECInstalledFlag <> 0 Then

        End If 'number of boards
    End Sub

    ''' <summary>
    ''' Any change to the checkbox, whether by the user or in code such as in SetDaTECPower,
    ''' re-evaluates whether polling runs.
    ''' </summary>
    Private Sub TEC_Polling_CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles TEC_Polling_CheckBox.CheckedChanged

        UpdateTEC_PollingState()
    End Sub

    ''' <summary>
    ''' Auto mode only records TEC_Poll_AutoSetRate and locks the manual radio buttons; the interval
    ''' itself is not changed here. On return to manual mode, the radio button matching the current
    ''' TEC_PollingInterval is checked, which raises its CheckedChanged only if it was not already
    ''' checked.
    ''' </summary>
    Private Sub AutoPoll_CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles AutoPoll_CheckBox.CheckedChanged

        If AutoPoll_CheckBox.Checked = True Then
            TEC_Poll_AutoSetRate = True
            interval_0p5_RadioButton.Enabled = False
            interval_2p0_RadioButton.Enabled = False
        Else
            TEC_Poll_AutoSetRate = False
            interval_0p5_RadioButton.Enabled = True
            interval_2p0_RadioButton.Enabled = True

            If TEC_PollingInterval = TEC_FastPoll Then
                interval_0p5_RadioButton.Checked = True
            Else
                interval_2p0_RadioButton.Checked = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Timer.Interval is in milliseconds, so the interval held in seconds is multiplied by 1000,
    ''' and the product must be at least 1 or the Timer rejects it. Checked is not read here, so the
    ''' handler runs whenever this button changes state in either direction. Str adds a leading
    ''' space for non-negative numbers, which supplies the gap after "=".
    ''' </summary>
    Private Sub interval_0p5_RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles interval_0p5_RadioButton.CheckedChanged

        TEC_PollingInterval = TEC_FastPoll
        TEC_Poll_Timer.Interval = TEC_PollingInterval * 1000
        TEC_Polling_CheckBox.Text = "Poll TEC (Interval =" + Str(TEC_FastPoll) + " sec)"

    End Sub

    ''' <summary>
    ''' Mirrors the fast-interval handler, using TEC_SlowPoll for the interval and the checkbox
    ''' text.
    ''' </summary>
    Private Sub interval_2p0_RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles interval_2p0_RadioButton.CheckedChanged

        TEC_PollingInterval = TEC_SlowPoll
        TEC_Poll_Timer.Interval = TEC_PollingInterval * 1000
        TEC_Polling_CheckBox.Text = "Poll TEC (Interval =" + Str(TEC_SlowPoll) + " sec)"

    End Sub

    ''' <summary>
    ''' Polling starts only when the checkbox is checked and TEC_PowerState is 1. A checked box
    ''' while unpowered does nothing, so the timer waits for SetDaTECPower's explicit call after
    ''' power-on. Unchecking always stops the timer and returns the logging controls to idle.
    ''' </summary>
    Private Sub UpdateTEC_PollingState()

        If TEC_Polling_CheckBox.Checked = True Then

            If ArrayBoardData.TEC_PowerState = 1 Then
                ' TEC_Polling_ElapsedTimeHit is cleared on both start and stop, so each polling
                ' run begins with the flag false.
                TEC_Polling_ElapsedTimeHit = False
                TEC_Poll_Timer.Enabled = True
                ' The grab button is enabled only after a log file prefix has replaced the "Not
                ' Set" marker.
                If TECbasenameprefix <> "Not Set" Then
                    TECDataLogging.TECgrabdata_Button.Enabled = True
                End If
            End If

        Else

            TEC_Polling_ElapsedTimeHit = False
            TEC_Poll_Timer.Enabled = False
            TECgrabactiveFlag = 0

            TECDataLogging.tecloggingstatus_Label.Text = "Not Logging"
            TECDataLogging.TECCanceldata_Button.Enabled = False
            TECDataLogging.TECgrabdata_Button.Enabled = False

            TECDataLogging.TECsetfile_Button.Enabled = True

        End If
    End Sub

#Region "Component"

#End Region

End Class
