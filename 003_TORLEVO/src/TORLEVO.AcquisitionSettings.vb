' Drives the acquisition-settings panel. Each control change updates shared form state and its
' slot in BoardSettingsArray, refreshes the display labels, and then sends the value to the active
' board through BoardComs, but only when NumBoards is nonzero. SetActiveSelectedBoard has to run
' whenever the board selection changes. It sets activeboard and refreshes firmwarenumb through
' ReadBoardInfo, and every later handler uses those two to address the board and to pick between
' the two board types' count tables, capacitances and limits. UpdatePotValuesFromPIC works the
' other way, pulling the four pot values from the board back into the controls.
Option Strict Off
Option Explicit On

Imports Gigasoft.ProEssentials.Const
Imports Gigasoft.ProEssentials.Enums

Partial Public Class TORLEVO
    Inherits Form

    ''' <summary>
    ''' Rebuilds all sixteen slots of BoardSettingsArray from the current controls and shared flags
    ''' in one pass. The individual handlers below each keep only their own slot in step, so call
    ''' this when every slot must match the panel at once.
    ''' </summary>
    Private Sub Update_BoardSettingsArray()
        BoardSettingsArray(0) = ReadoutStart_TrackBar.Value
        ' Slot 1 holds the right-side trim count, not the stop trackbar value. This is the same
        ' Radd that UpdateReadoutWindow computes, so a stop value of 127 stores 0.
        BoardSettingsArray(1) = 127 - ReadoutStop_TrackBar.Value
        BoardSettingsArray(2) = ReadoutDirection
        BoardSettingsArray(3) = chargewell_ComboBox.SelectedIndex
        BoardSettingsArray(4) = inttime_TrackBar.Value
        BoardSettingsArray(5) = DACVH_TrackBar.Value
        BoardSettingsArray(6) = DACVL_TrackBar.Value
        BoardSettingsArray(7) = GSKIM_TrackBar.Value
        BoardSettingsArray(8) = DetBias_TrackBar.Value
        BoardSettingsArray(9) = triggerpolarity_ComboBox.SelectedIndex
        BoardSettingsArray(10) = triggeredgemode_ComboBox.SelectedIndex
        BoardSettingsArray(11) = triggerdelay_TrackBar.Value
        BoardSettingsArray(12) = triggerdelaymode_ComboBox.SelectedIndex
        ' Slots 13 to 15 come from shared fields rather than controls, so they are only as current
        ' as whatever last set those fields.
        BoardSettingsArray(13) = HideBadPixelsFlag
        BoardSettingsArray(14) = badpixelcount
        BoardSettingsArray(15) = ConversionReference

    End Sub

    Private Sub boardcoms_active_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boardcoms_active_ComboBox.SelectedIndexChanged
        SetActiveSelectedBoard()
    End Sub

    ''' <summary>
    ''' Reads identity and capability data from the board picked in the combo box and shows it in
    ''' the query list box. It then configures the UI for that board's type, pulls its acquisition
    ''' and pot settings, sets up the TEC controls, and shows the external trigger state.
    ''' </summary>
    Public Sub SetActiveSelectedBoard()
        Dim usbvid As String = ""
        Dim usbpid As String = ""
        Dim prodname As String = ""
        Dim manfname As String = ""
        Dim serialnumb As Integer = 0
        Dim prodyr As Integer = 0
        Dim fwnumb As String = ""
        Dim len1 As Integer
        Dim prodrev As String = ""
        Dim len2 As Integer


        Dim prodsernumb As String = ""

        ' With no boards attached it returns before touching activeboard or the list box, so the
        ' previous contents stay visible.
        If (NumBoards = 0) Then Exit Sub

        querybrd_ListBox.Items.Clear()
        activeboard = boardcoms_active_ComboBox.SelectedIndex

        ' Besides the local strings and numbers, this fills the shared firmwarenumb and
        ' ArrayBoardData.TECInstalledFlag, which the rest of this method and all later handlers
        ' depend on.
        BoardComs.ReadBoardInfo(activeboard, usbvid, usbpid, prodname, manfname, serialnumb, firmwarenumb, prodyr, ArrayBoardData.TECInstalledFlag)

        ' A firmware number above 900 selects the alternate board type. It also replaces whatever
        ' product name the board reported.
        If firmwarenumb > 900 Then
            SetupBoardType(True)
            prodname = "PELRETOR InGaAs Array Board"
        Else
            SetupBoardType(False)
        End If

        ' Str adds a leading space for positive numbers, which Trim removes. The digits are then
        ' split into the major part, one middle digit and one last digit: firmwarenumb 123 becomes
        ' "1.2.3", and 1234 becomes "12.3.4".
        fwnumb = Trim(Str(firmwarenumb))
        len1 = fwnumb.Length
        fwnumb = Strings.Left(fwnumb, len1 - 2) + "." + Mid(fwnumb, len1 - 1, 1) + "." + Strings.Right(fwnumb, 1)

        ' Formats the revision with the same dotted split, so prodyr 205 is shown as "2.0.5".
        prodrev = Trim(Str(prodyr))
        len2 = prodrev.Length
        prodrev = Strings.Left(prodrev, len2 - 2) + "." + Mid(prodrev, len2 - 1, 1) + "." + Strings.Right(prodrev, 1)

        ' These tests run one after another and each later one overwrites the earlier result,
        ' giving a four-digit zero-padded serial. For example, 7 becomes "0007", 42 becomes
        ' "0042", 150 becomes "0150", and 1234 stays "1234".
        If serialnumb < 10 Then prodsernumb = "000" + Trim(Str(serialnumb))
        If serialnumb > 9 Then prodsernumb = "00" + Trim(Str(serialnumb))
        If serialnumb > 99 Then prodsernumb = "0" + Trim(Str(serialnumb))
        If serialnumb > 999 Then prodsernumb = Trim(Str(serialnumb))


        ' The list box was cleared above, so inserting at indexes 0 through 6 builds the entries
        ' in this exact order.
        querybrd_ListBox.Items.Insert(0, "USB VID = " + usbvid)
        querybrd_ListBox.Items.Insert(1, "USB PID = " + usbpid)
        querybrd_ListBox.Items.Insert(2, prodname)
        querybrd_ListBox.Items.Insert(3, "Serial # = " + prodsernumb)
        querybrd_ListBox.Items.Insert(4, "Firmware # = " + fwnumb)
        querybrd_ListBox.Items.Insert(5, "Board Rev # = " + prodrev)
        If (ArrayBoardData.TECInstalledFlag = 1) Then
            querybrd_ListBox.Items.Insert(6, "TEC Installed")
        Else
            querybrd_ListBox.Items.Insert(6, "TEC NOT Installed")
        End If

        boardserial_ToolStripStatusLabel.Text = Str(serialnumb)
        ' Settings are read back before the TEC controls are enabled or disabled, so the panel
        ' reflects the newly selected board before any TEC-specific values are loaded.
        ReadBackDaSettings()
        SetTecControlsState(ArrayBoardData.TECInstalledFlag)
        If (ArrayBoardData.TECInstalledFlag = 1) Then
            UpdateTEC_StatusInfo()

            comstat = 0
            ' The setpoint read from the board is written straight into the trackbar. The trackbar
            ' raises ArgumentOutOfRangeException if the value falls outside its Minimum..Maximum
            ' range.
            comstat = BoardComs.TECooler_Read_TEC_Setpoint(activeboard, ArrayBoardData.TECSetPoint)
            tecsetpoint_TrackBar.Value = ArrayBoardData.TECSetPoint
            ' Keeps two decimals by scaling, taking Int and dividing back: a computed 21.456
            ' becomes 2145.6, then 2145, then "21.45".
            tecsetpoint_TextBox.Text = Str(Int(ComputeTECSetPointTemp(ArrayBoardData.TECSetPoint, 1) * 100.0) / 100.0)   'Truncate

        End If

        ' The trigger state is kept per board, so switching boards reloads it. The button caption
        ' names the level that a click would set, which is always the opposite of the current
        ' state.
        If extTriggerState(activeboard) = 0 Then
            exttrigger_Button.Text = "Set External Trigger Out to Logic '1'"
            triggerstate_Label.Text = "Output Trigger State = 0"
        Else
            exttrigger_Button.Text = "Set External Trigger Out to Logic '0'"
            triggerstate_Label.Text = "Output Trigger State = 1"
        End If


    End Sub

    ''' <summary>
    ''' Setting TrackBar.Value from code does not raise the Scroll event, so each preset button has
    ''' to call SetDaIntTime itself to update the labels and the board. The alternate board type has
    ''' a minimum count of 12.
    ''' </summary>
    Private Sub int_min_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_min_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 12
        Else
            inttime_TrackBar.Value = 1
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_10us_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_10us_Button.Click
        inttime_TrackBar.Value = 3
        SetDaIntTime()
    End Sub

    Private Sub int_20us_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_20us_Button.Click
        inttime_TrackBar.Value = 6
        SetDaIntTime()
    End Sub

    ''' <summary>
    ''' The presets are trackbar counts, not times. For the same labeled duration, the alternate
    ''' board type (firmware above 900) uses a few counts more than the other type, for example 34
    ''' against 31.
    ''' </summary>
    Private Sub int_50us_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_50us_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 19
        Else
            inttime_TrackBar.Value = 16
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_100us_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_100us_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 34
        Else
            inttime_TrackBar.Value = 31
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_200us_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_200us_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 66
        Else
            inttime_TrackBar.Value = 62
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_500us_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_500us_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 159
        Else
            inttime_TrackBar.Value = 156
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_1ms_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_1ms_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 316
        Else
            inttime_TrackBar.Value = 313
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_2ms_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_2ms_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 628
        Else
            inttime_TrackBar.Value = 625
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_5ms_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_5ms_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 1566
        Else
            inttime_TrackBar.Value = 1562
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_10ms_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_10ms_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 3128
        Else
            inttime_TrackBar.Value = 3125
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_20ms_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_20ms_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 6253
        Else
            inttime_TrackBar.Value = 6249
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_50ms_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_50ms_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 15628
        Else
            inttime_TrackBar.Value = 15624
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_100ms_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_100ms_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 31253
        Else
            inttime_TrackBar.Value = 31250
        End If
        SetDaIntTime()
    End Sub

    Private Sub int_200ms_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_200ms_Button.Click
        If firmwarenumb > 900 Then
            inttime_TrackBar.Value = 62503
        Else
            inttime_TrackBar.Value = 62499
        End If
        SetDaIntTime()
    End Sub

    ''' <summary>
    ''' Sets the trackbar to 65535 for both board types, with no firmware branch.
    ''' </summary>
    Private Sub int_max_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles int_max_Button.Click
        inttime_TrackBar.Value = 65535
        SetDaIntTime()
    End Sub

    Private Sub inttime_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inttime_TrackBar.Scroll
        SetDaIntTime()
    End Sub

    ''' <summary>
    ''' Converts the integration trackbar count into a time, shows it in µs or ms, stores the count
    ''' in slot 4, and sends the count to the board. The board receives the raw count, not the
    ''' computed time.
    ''' </summary>
    Private Sub SetDaIntTime()
        ' Forces the minimum of 12 counts on the alternate board type. This covers both scrolling
        ' and preset buttons, since both paths end here.
        If (firmwarenumb > 900 And inttime_TrackBar.Value < 12) Then
            inttime_TrackBar.Value = 12
        End If
        BoardSettingsArray(4) = inttime_TrackBar.Value

        If firmwarenumb > 900 Then
            ' Alternate board type: the time is inttime_min plus (count - 1) increments, minus a
            ' fixed 10.5 µs.
            integrate_time = inttime_min + (inttime_TrackBar.Value - 1) * inttime_increment - 10.5 / 1000000.0
            IntRange_Label.Text = "NOTE: IntMin = 5.525us, IntInc = 3.2us, IntMax = 209.72ms"
            inttime_SetVal_Box.Text = Str(inttime_TrackBar.Value)

        Else
            ' Other board type: it uses the same linear formula, but adds inttimeoffset instead of
            ' subtracting a fixed amount.
            integrate_time = inttime_min + (inttime_TrackBar.Value - 1) * inttime_increment + inttimeoffset

            IntRange_Label.Text = "NOTE: IntMin = 5.525us, IntInc = 3.2us, IntMax = 209.714ms"
            inttime_SetVal_Box.Text = Str(inttime_TrackBar.Value)
        End If

        Dim inttimedisp As Single

        ' Times under 1 ms are shown in microseconds and anything longer in milliseconds. For
        ' example, 0.0005 s shows as "500.us" and 0.0025 s shows as "2.5ms", because the
        ' "####.###" format drops trailing zeros.
        If integrate_time < 1 / 1000.0 Then
            inttimedisp = integrate_time * 1000000.0
            inttime_TextBox.Text = Format(inttimedisp, "####.###") + "us"
            inttime_ToolStripStatusLabel.Text = Format(inttimedisp, "####.###") + "us"
        Else
            inttimedisp = integrate_time * 1000.0
            inttime_TextBox.Text = Format(inttimedisp, "####.###") + "ms"
            inttime_ToolStripStatusLabel.Text = Format(inttimedisp, "####.###") + "ms"
        End If

        ' With no board attached, the display still updates, but nothing is sent.
        If NumBoards = 0 Then Exit Sub

        comstat = 0
        comstat = BoardComs.SetIntegrationTime(activeboard, inttime_TrackBar.Value)

    End Sub

    Private Sub chargewell_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chargewell_ComboBox.SelectedIndexChanged
        SetDaWellSize()
    End Sub

    ''' <summary>
    ''' Maps the eight charge-well combo indexes to a capacitance, using a separate table for each
    ''' board type. It stores the value in chargewellsize for later calculations and shows it in the
    ''' status bar.
    ''' </summary>
    Private Sub SetDaWellSize()
        Select Case chargewell_ComboBox.SelectedIndex

            Case 0
                If firmwarenumb > 900 Then
                    chgwellsize_ToolStripStatusLabel.Text = "0.125pF"
                    chargewellsize = 0.125E-12
                Else
                    chgwellsize_ToolStripStatusLabel.Text = "1pF"
                    chargewellsize = 1.0E-12
                End If
                Exit Select
            Case 1
                If firmwarenumb > 900 Then
                    chgwellsize_ToolStripStatusLabel.Text = "0.25pF"
                    chargewellsize = 0.25E-12
                Else
                    chgwellsize_ToolStripStatusLabel.Text = "4pF"
                    chargewellsize = 4.0E-12
                End If

                Exit Select
            Case 2
                If firmwarenumb > 900 Then
                    chgwellsize_ToolStripStatusLabel.Text = "0.5pF"
                    chargewellsize = 0.5E-12
                Else
                    chgwellsize_ToolStripStatusLabel.Text = "7pF"
                    chargewellsize = 7.0E-12
                End If

                Exit Select
            Case 3
                If firmwarenumb > 900 Then
                    chgwellsize_ToolStripStatusLabel.Text = "1pF"
                    chargewellsize = 1.0E-12
                Else
                    chgwellsize_ToolStripStatusLabel.Text = "10pF"
                    chargewellsize = 10.0E-12
                End If

                Exit Select
            Case 4
                If firmwarenumb > 900 Then
                    chgwellsize_ToolStripStatusLabel.Text = "2pF"
                    chargewellsize = 2.0E-12
                Else
                    chgwellsize_ToolStripStatusLabel.Text = "11pF"
                    chargewellsize = 11.0E-12
                End If

                Exit Select
            Case 5
                If firmwarenumb > 900 Then
                    chgwellsize_ToolStripStatusLabel.Text = "4pF"
                    chargewellsize = 4.0E-12
                Else
                    chgwellsize_ToolStripStatusLabel.Text = "14pF"
                    chargewellsize = 14.0E-12
                End If

                Exit Select
            Case 6
                If firmwarenumb > 900 Then
                    chgwellsize_ToolStripStatusLabel.Text = "8pF"
                    chargewellsize = 8.0E-12
                Else
                    chgwellsize_ToolStripStatusLabel.Text = "17pF"
                    chargewellsize = 17.0E-12
                End If

                Exit Select
            Case 7
                If firmwarenumb > 900 Then
                    chgwellsize_ToolStripStatusLabel.Text = "16pF"
                    chargewellsize = 16.0E-12
                Else
                    chgwellsize_ToolStripStatusLabel.Text = "20pF"
                    chargewellsize = 20.0E-12
                End If

                Exit Select
        End Select
        ' Both the settings array and the board receive the combo index, not the capacitance. That
        ' means index 3 stands for 1 pF on one board type and 10 pF on the other.
        BoardSettingsArray(3) = chargewell_ComboBox.SelectedIndex

        If NumBoards = 0 Then Exit Sub


        comstat = 0
        comstat = BoardComs.SetWellDepth(activeboard, chargewell_ComboBox.SelectedIndex)

    End Sub

    Private Sub DACVH_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DACVH_TrackBar.Scroll
        Update_DACVH()
    End Sub

    ''' <summary>
    ''' Converts the 10-bit pot count into a displayed value by linear scaling. Count 0 gives 0.7143
    ''' and count 1023 gives 2.5.
    ''' </summary>
    Private Sub Update_DACVH()
        DACVHSetting = DACVH_TrackBar.Value
        BoardSettingsArray(5) = DACVHSetting
        DACVHValue = 1.7857 * DACVHSetting / 1023.0# + 0.7143
        DACVH_Label.Text = Str(System.Math.Round(DACVHValue, 4))
        DACVH_count_Label.Text = Str(DACVHSetting)


        If NumBoards = 0 Then Exit Sub

        comstat = 0
        ' Pot channel 0 is DACVH. Channels 1, 2 and 3 carry DACVL, GSKIM and DetBias in the
        ' handlers below, and UpdatePotValuesFromPIC relies on that same order.
        comstat = BoardComs.SetPOTValue(activeboard, 0, DACVHSetting)

    End Sub
    Private Sub DACVL_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DACVL_TrackBar.Scroll
        Update_DACVL()
    End Sub
    ''' <summary>
    ''' This uses the same scaling as DACVH, so count 512 shows about 1.6081. The value goes to pot
    ''' channel 1.
    ''' </summary>
    Private Sub Update_DACVL()
        DACVLSetting = DACVL_TrackBar.Value
        BoardSettingsArray(6) = DACVLSetting
        DACVLValue = 1.7857 * DACVLSetting / 1023.0# + 0.7143
        DACVL_Label.Text = Str(System.Math.Round(DACVLValue, 4))
        DACVL_count_Label.Text = Str(DACVLSetting)

        If NumBoards = 0 Then Exit Sub

        comstat = 0
        comstat = BoardComs.SetPOTValue(activeboard, 1, DACVLSetting)

    End Sub

    Private Sub GSKIM_TrackBar_Scroll(sender As Object, e As EventArgs) Handles GSKIM_TrackBar.Scroll
        Update_GSKIM()
    End Sub
    ''' <summary>
    ''' GSKIM scaling runs from 0.4167 at count 0 to 2.5 at count 1023. The value goes to pot
    ''' channel 2.
    ''' </summary>
    Private Sub Update_GSKIM()
        GSKIMSetting = GSKIM_TrackBar.Value
        BoardSettingsArray(7) = GSKIMSetting
        GSKIMValue = 2.0833 * GSKIMSetting / 1023.0# + 0.4167
        GSKIM_Label.Text = Str(System.Math.Round(GSKIMValue, 4))
        GSKIM_count_Label.Text = Str(GSKIMSetting)

        If NumBoards = 0 Then Exit Sub

        comstat = 0
        comstat = BoardComs.SetPOTValue(activeboard, 2, GSKIMSetting)

    End Sub

    Private Sub DetBias_TrackBar_Scroll(sender As Object, e As EventArgs) Handles DetBias_TrackBar.Scroll
        Update_DetBias()
    End Sub
    ''' <summary>
    ''' Detector bias scaling runs from 6.053 at count 0 to 12.053 at count 1023. The value goes to
    ''' pot channel 3.
    ''' </summary>
    Private Sub Update_DetBias()
        DetBiasSetting = DetBias_TrackBar.Value
        BoardSettingsArray(8) = DetBiasSetting
        DetBiasValue = 6 * DetBiasSetting / 1023.0# + 6.053
        DETBIAS_Label.Text = Str(System.Math.Round(DetBiasValue, 4))
        DETBIAS_count_Label.Text = Str(DetBiasSetting)

        If NumBoards = 0 Then Exit Sub

        comstat = 0
        comstat = BoardComs.SetPOTValue(activeboard, 3, DetBiasSetting)

    End Sub
    ''' <summary>
    ''' Reads the four pot counts back from the board into the shared settings and shows them,
    ''' repeating each Update_ method's formula here. Because setting TrackBar.Value from code
    ''' raises no Scroll event, nothing is written back to the board. Slots 5 to 8 of
    ''' BoardSettingsArray are not updated by this method.
    ''' </summary>
    Public Sub UpdatePotValuesFromPIC()
        If NumBoards = 0 Then Exit Sub

        comstat = 0
        comstat = BoardComs.ReadBackPotValues(activeboard, DACVHSetting, DACVLSetting, GSKIMSetting, DetBiasSetting)

        DACVH_TrackBar.Value = DACVHSetting
        DACVHValue = 1.7857 * DACVHSetting / 1023.0# + 0.7143
        DACVH_Label.Text = Str(System.Math.Round(DACVHValue, 4))
        DACVH_count_Label.Text = Str(DACVHSetting)

        DACVL_TrackBar.Value = DACVLSetting
        DACVLValue = 1.7857 * DACVLSetting / 1023.0# + 0.7143
        DACVL_Label.Text = Str(System.Math.Round(DACVLValue, 4))
        DACVL_count_Label.Text = Str(DACVLSetting)

        GSKIM_TrackBar.Value = GSKIMSetting
        GSKIMValue = 2.0833 * GSKIMSetting / 1023.0# + 0.4167
        GSKIM_Label.Text = Str(System.Math.Round(GSKIMValue, 4))
        GSKIM_count_Label.Text = Str(GSKIMSetting)

        DetBias_TrackBar.Value = DetBiasSetting
        DetBiasValue = 6 * DetBiasSetting / 1023.0# + 6.053
        DETBIAS_Label.Text = Str(System.Math.Round(DetBiasValue, 4))
        DETBIAS_count_Label.Text = Str(DetBiasSetting)

    End Sub

    Private Sub ReadoutStart_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadoutStart_TrackBar.Scroll, ReadoutStop_TrackBar.Scroll
        UpdateReadoutWindow()
    End Sub
    ''' <summary>
    ''' Turns the two trackbars into left and right trim counts on a 256-pixel array, orders the
    ''' start and stop pixels by readout direction, refreshes both graphs, and sends the window to
    ''' the board.
    ''' </summary>
    Private Sub UpdateReadoutWindow()

        Ladd = ReadoutStart_TrackBar.Value
        ' The stop trackbar runs the opposite way to the trim. For example, start 10 and stop
        ' value 100 give Ladd 10 and Radd 27, so the window covers pixels 10 to 228, a size of 256
        ' - 37 = 219.
        Radd = 127 - ReadoutStop_TrackBar.Value

        BoardSettingsArray(0) = Ladd
        BoardSettingsArray(1) = Radd

        LPixel_TextBox.Text = Str(Ladd)
        RPixel_TextBox.Text = Str(255 - Radd)


        ' In R to L mode, the same window is reported with start and stop swapped. The size is the
        ' same in both directions.
        If ReadoutDirection = 0 Then
            ReadoutStart_Label.Text = Str(Ladd)
            ReadoutStop_label.Text = Str(255 - Radd)
            WindowSize_Label.Text = Str(256 - (Ladd + Radd))
            StartPixel = Ladd
            StopPixel = 255 - Radd
        ElseIf ReadoutDirection = 1 Then
            ReadoutStart_Label.Text = Str(255 - Radd)
            ReadoutStop_label.Text = Str(Ladd)
            WindowSize_Label.Text = Str(256 - (Ladd + Radd))
            StartPixel = 255 - Radd
            StopPixel = Ladd
        End If

        ' Graph hotspots are enabled only for a full-frame readout, where both trims are zero. Any
        ' windowing turns them off in both graphs.
        If (Ladd <> 0) Or (Radd <> 0) Then

            GraphArray.PeUserInterface.HotSpot.Data = False
        Else
            GraphArray.PeUserInterface.HotSpot.Data = True
        End If
        GraphArray.PeFunction.ReinitializeResetImage()
        GraphArray.Refresh()

        If (Ladd <> 0) Or (Radd <> 0) Then

            DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.HotSpot.Data = False
        Else
            DisplayPixelStream.Graph_Pixel_Array.PeUserInterface.HotSpot.Data = True
        End If
        DisplayPixelStream.Graph_Pixel_Array.PeFunction.ReinitializeResetImage()
        DisplayPixelStream.Graph_Pixel_Array.Refresh()

        If (NumBoards = 0) Then Exit Sub

        comstat = 0
        comstat = BoardComs.Set_ROIC_Readout_Window(activeboard, Ladd, Radd, ReadoutDirection)
    End Sub

    ''' <summary>
    ''' The typed text is parsed on every key press, but it is only applied on Enter. Val returns 0
    ''' for non-numeric text, and the result is clamped to 0..127, which is the start trackbar's
    ''' range.
    ''' </summary>
    Private Sub LPixel_TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LPixel_TextBox.KeyPress

        Dim lastlpixel As Integer
        lastlpixel = Val(LPixel_TextBox.Text)
        If lastlpixel < 0 Then lastlpixel = 0
        If lastlpixel > 127 Then lastlpixel = 127

        If e.KeyChar = ChrW(Keys.Enter) Then
            ReadoutStart_TrackBar.Value = lastlpixel
            UpdateReadoutWindow()
        End If


    End Sub
    ''' <summary>
    ''' The right pixel is entered as an absolute pixel number, clamped to 128..255, and then
    ''' converted back to a stop trackbar value.
    ''' </summary>
    Private Sub RPixel_TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles RPixel_TextBox.KeyPress

        Dim lastrpixel As Integer
        lastrpixel = Val(RPixel_TextBox.Text)
        If lastrpixel < 128 Then lastrpixel = 128
        If lastrpixel > 255 Then lastrpixel = 255

        If e.KeyChar = ChrW(Keys.Enter) Then
            ' For example, typing 200 gives a stop value of 72. UpdateReadoutWindow then turns
            ' that into Radd 55, and 255 - 55 = 200 is shown again.
            ReadoutStop_TrackBar.Value = lastrpixel - 128
            UpdateReadoutWindow()
        End If


    End Sub

    ''' <summary>
    ''' Resets to the full 0..255 window in L to R order.
    ''' </summary>
    Private Sub fullframeread_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fullframeread_Button.Click
        ReadoutStart_TrackBar.Value = 0
        ReadoutStop_TrackBar.Value = 127
        ' Clearing the checkbox raises CheckedChanged only if it was checked. When it does, that
        ' handler sends the window to the board first, and UpdateReadoutWindow then sends it
        ' again.
        readoutorder_CheckBox.Checked = False
        UpdateReadoutWindow()
    End Sub

    ''' <summary>
    ''' Switches the readout direction and rebuilds everything that depends on pixel order: the
    ''' labels, the pixel selection list and the bad-pixel list. It then sends the current window
    ''' with the new direction to the board.
    ''' </summary>
    Private Sub readoutorder_CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles readoutorder_CheckBox.CheckedChanged
        Dim numbadpixels As Integer
        Dim i As Integer
        Dim j As Integer


        ' The pixel combo is refilled below so that its index i names pixel i in L to R order and
        ' pixel 255 - i in R to L order. SelectedIndex is then reset to 0.
        pixelnumber_ComboBox.Items.Clear()

        If readoutorder_CheckBox.Checked = False Then
            ReadoutDirection = 0
            BoardSettingsArray(2) = ReadoutDirection
            arrayreaddir_Label.Text = "L to R"
            badpixel_GroupBox.Text = "Bad Pixel List (L to R Readout Referenced)"
            ReadoutStart_Label.Text = Str(Ladd)
            ReadoutStop_label.Text = Str(255 - Radd)
            WindowSize_Label.Text = Str(256 - (Ladd + Radd))
            StartPixel = Ladd
            StopPixel = 255 - Radd
            If PixelModeToolStripMenuItem.Checked = True Then
                PBTop_label.Text = "Pixel 0"
                PBBot_label.Text = "Pixel 255"
            Else
                PBTop_label.Text = Str(Spectral(0)) & " nm"
                PBBot_label.Text = Str(Spectral(255)) & " nm"
            End If

            For i = 0 To 255
                pixelnumber_ComboBox.Items.Insert(i, Str(i))
            Next
            pixelnumber_ComboBox.SelectedIndex = 0

            ' All 16 display entries are first set to 999. Bad pixels are then written into
            ' entries from 0 upward, in the order the scan finds them.
            For j = 0 To 15
                SetBadPixelDisplayEntry(j, 999)
            Next
            numbadpixels = 0
            For i = 0 To 255
                If BadPixelMap(0, i) = 1 Then  'BadPixelMap(0, i) is only valid for L to R Readout direction
                    SetBadPixelDisplayEntry(numbadpixels, i)
                    numbadpixels = numbadpixels + 1
                End If
            Next


        End If
        If readoutorder_CheckBox.Checked = True Then
            ReadoutDirection = 1
            BoardSettingsArray(2) = ReadoutDirection
            arrayreaddir_Label.Text = "R to L"
            badpixel_GroupBox.Text = "Bad Pixel List (R to L Readout Referenced)"
            ReadoutStart_Label.Text = Str(255 - Radd)
            ReadoutStop_label.Text = Str(Ladd)
            WindowSize_Label.Text = Str(256 - (Ladd + Radd))
            StartPixel = 255 - Radd
            StopPixel = Ladd
            If PixelModeToolStripMenuItem.Checked = True Then
                PBTop_label.Text = "Pixel 0"
                PBBot_label.Text = "Pixel 255"
            Else
                PBTop_label.Text = Str(Spectral(0)) & " nm"
                PBBot_label.Text = Str(Spectral(255)) & " nm"
            End If

            For i = 0 To 255
                pixelnumber_ComboBox.Items.Insert(i, Str(255 - i))
            Next
            pixelnumber_ComboBox.SelectedIndex = 0

            For j = 0 To 15
                SetBadPixelDisplayEntry(j, 999)
            Next
            numbadpixels = 0
            ' In R to L mode, row 1 of BadPixelMap is scanned from 255 down to 0, so the list
            ' follows the readout order.
            For i = 255 To 0 Step -1
                If BadPixelMap(1, i) = 1 Then
                    SetBadPixelDisplayEntry(numbadpixels, i)
                    numbadpixels = numbadpixels + 1
                End If
            Next
        End If
        ' This path sends the window to the board but does not refresh the graphs or hotspots the
        ' way UpdateReadoutWindow does.
        If NumBoards = 0 Then Exit Sub


        comstat = 0
        comstat = BoardComs.Set_ROIC_Readout_Window(activeboard, Ladd, Radd, ReadoutDirection)

    End Sub

End Class
