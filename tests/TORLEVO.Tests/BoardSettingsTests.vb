Imports System.IO

''' <summary>Board settings, trigger, EEPROM and board identity. Each checks what the board reads back.</summary>
<Collection("Program")>
Public Class BoardSettingsTests
    ''' <summary>
    ''' Same shared fixture as the other "Program" tests. Several tests put settings back at their
    ''' end because the next test starts from whatever is left.
    ''' </summary>
    Private ReadOnly p As ProgramFixture

    Public Sub New(fixture As ProgramFixture)
        p = fixture
    End Sub

    <Fact>
    Public Sub IntegrationTimeReachesTheBoard()
        p.Run(Sub()
                  ' Scrolling to 100 sets a text ending in "us" and mirrors it in the status bar.
                  ' Board slot 4 gets 100.
                  p.Scroll(p.Form.inttime_TrackBar, 100)
                  Assert.EndsWith("us", p.Form.inttime_TextBox.Text)
                  Assert.Equal(p.Form.inttime_TextBox.Text, p.Form.inttime_ToolStripStatusLabel.Text)
              End Sub)
        Assert.Equal(100, p.BoardSettings()(4))
        p.Run(Sub() p.Click(p.Form.int_1ms_Button))
        ' After the 1 ms and max buttons, slot 4 equals the trackbar's value each time.
        Assert.Equal(p.Run(Function() p.Form.inttime_TrackBar.Value), p.BoardSettings()(4))
        p.Run(Sub() p.Click(p.Form.int_max_Button))
        Assert.Equal(p.Run(Function() p.Form.inttime_TrackBar.Maximum), p.BoardSettings()(4))
        ' Back to the minimum so later tests start from a known integration time.
        p.Run(Sub() p.Click(p.Form.int_min_Button))
    End Sub

    <Fact>
    Public Sub ChargeWellReachesTheBoard()
        ' Index 3 goes to slot 3, and the status bar shows 10pF.
        p.Run(Sub() p.Form.chargewell_ComboBox.SelectedIndex = 3)
        Assert.Equal(3, p.BoardSettings()(3))
        Assert.Equal("10pF", p.Run(Function() p.Form.chgwellsize_ToolStripStatusLabel.Text))
    End Sub

    <Fact>
    Public Sub BiasTrackbarsReachTheBoardPots()
        p.Run(Sub()
                  p.Scroll(p.Form.DACVH_TrackBar, 600)
                  p.Scroll(p.Form.DACVL_TrackBar, 300)
                  p.Scroll(p.Form.GSKIM_TrackBar, 200)
                  p.Scroll(p.Form.DetBias_TrackBar, 700)
                  Assert.Equal(" 700", p.Form.DETBIAS_count_Label.Text)
                  ' Count 700 gives 6 * 700 / 1023 + 6.053 = 4.1056 + 6.053, which rounds to
                  ' 10.1586 at four places; Str prints it.
                  Assert.Equal(Str(Math.Round(6 * 700 / 1023 + 6.053, 4)), p.Form.DETBIAS_Label.Text)
              End Sub)
        ' Slots 5–8 hold VH, VL, GSKIM and detector bias, in trackbar order.
        Assert.Equal({600, 300, 200, 700}, p.BoardSettings().Skip(5).Take(4).ToArray())
    End Sub

    <Fact>
    Public Sub ReadoutWindowAndDirectionReachTheBoard()
        p.Run(Sub()
                  p.Scroll(p.Form.ReadoutStart_TrackBar, 10)
                  p.Scroll(p.Form.ReadoutStop_TrackBar, 100)
              End Sub)
        ' Start 10 is sent as is. The stop trackbar's 100 arrives in slot 1 as 27, so the stop is
        ' converted before sending.
        Assert.Equal({10, 27, 0}, p.BoardSettings().Take(3).ToArray())
        p.Run(Sub() p.Form.readoutorder_CheckBox.Checked = True)
        ' Checking the order box sets the direction slot to 1.
        Assert.Equal(1, p.BoardSettings()(2))
        p.Run(Sub()
                  p.Click(p.Form.fullframeread_Button)
                  p.Form.readoutorder_CheckBox.Checked = False
              End Sub)
        ' Full-frame read plus forward order resets slots 0–2 to 0 for later tests.
        Assert.Equal({0, 0, 0}, p.BoardSettings().Take(3).ToArray())
    End Sub

    <Fact>
    Public Sub BadPixelsAreMarkedSavedLoadedSentAndHidden()
        Dim map = Path.Combine(p.Folder, "map.bpm")
        p.Run(Sub()
                  ' Starts from an empty map. The clear button then removes the currently selected
                  ' pixel, 40, so the labels show 5, 9 and "---".
                  p.Click(p.Form.ClearBadPixelMap_Button)
                  For Each pixel In {5, 9, 40}
                      p.Form.pixelnumber_ComboBox.SelectedIndex = pixel
                      p.Click(p.Form.badpixel_set_Button)
                  Next
                  p.Click(p.Form.badpixel_clear_Button)
                  Assert.Equal({" 5", " 9", "---"}, {p.Form.BP00_label.Text, p.Form.BP01_label.Text, p.Form.BP02_label.Text})
                  p.Answerer.Files.Enqueue(map)
                  p.Click(p.Form.WriteBadPixelMapFile_Button)
                  ' The read below must cope with the blank line appended after the saved map.
                  File.AppendAllText(map, Environment.NewLine)
                  p.Click(p.Form.ClearBadPixelMap_Button)
                  Assert.Equal("---", p.Form.BP00_label.Text)
                  p.Answerer.Files.Enqueue(map)
                  p.Click(p.Form.ReadBadPixelMapFile_Button)
                  ' Loading the file restores both pixels after the local clear.
                  Assert.Equal({" 5", " 9"}, {p.Form.BP00_label.Text, p.Form.BP01_label.Text})
                  ' Send puts the map on the board, and hiding sets slot 13 to 1.
                  p.Click(p.Form.SendBoardBadPixelMap_Button)
                  p.Form.hidebadpixels_CheckBox.Checked = True
              End Sub)
        ' Only the first n entries of the 16-slot list are returned.
        Dim bad = p.ReadBoard(Function(b)
                                  Dim n, dir As Integer, list(15) As Integer
                                  b.ReadbackBadPixels(0, n, dir, list)
                                  Return list.Take(n).ToArray()
                              End Function)
        Assert.Equal({5, 9}, bad)
        Assert.Equal(1, p.BoardSettings()(13))
        p.Run(Sub()
                  p.Click(p.Form.ClearBadPixelMap_Button)
                  ' Reading the board's map refills the labels after a local clear.
                  p.Click(p.Form.ReadBoardBadPixelMap_Button)
                  Assert.Equal(" 9", p.Form.BP01_label.Text)
                  p.Form.hidebadpixels_CheckBox.Checked = False
              End Sub)
    End Sub

    <Fact>
    Public Sub MoreThanSixteenBadPixelsAreRefused()
        p.Run(Sub()
                  p.Click(p.Form.ClearBadPixelMap_Button)
                  ' 17 pixels, 100 to 116. The 17th is refused with a message box, the count stays
                  ' 16 and its map entry stays 0.
                  For pixel = 100 To 116
                      p.Form.pixelnumber_ComboBox.SelectedIndex = pixel
                      p.Click(p.Form.badpixel_set_Button)
                  Next
                  Assert.Equal("Greater than 16 bad pixels not allowed!", p.Answerer.Messages.Last())
                  Assert.Equal(16, badpixelcount)
                  Assert.Equal(0, BadPixelMap(0, 116))
                  ' The map is cleared for later tests.
                  p.Click(p.Form.ClearBadPixelMap_Button)
              End Sub)
    End Sub

    <Fact>
    Public Sub ExternalTriggerSwitchesTheBoardAndStreamsTriggeredFrames()
        p.Run(Sub()
                  ' Polarity index 1 and delay 20 are set first. "Yes" answers the box raised when
                  ' external trigger is switched on, which also disables the readout start
                  ' trackbar.
                  p.Form.triggerpolarity_ComboBox.SelectedIndex = 1
                  p.Scroll(p.Form.triggerdelay_TrackBar, 20)
                  p.Answerer.Answers.Enqueue("Yes")
                  p.Form.exttriggerEnabled_CheckBox.Checked = True
                  Assert.Equal("Enabled", p.Form.extTriggerstate_ToolStripStatusLabel.Text)
                  Assert.False(p.Form.ReadoutStart_TrackBar.Enabled)
              End Sub)
        Dim s = p.BoardSettings()
        ' Slot 19 holds mode 1, slot 9 polarity 1 and slot 11 delay 20.
        Assert.Equal({1, 1, 20}, {s(19), s(9), s(11)})
        p.Run(Sub()
                  ' The readback field is set to -1 so the grab must overwrite it with the
                  ' polarity the board reports.
                  ArrayBoardData_Of(p).TrigPolarity_Readback = -1
                  p.Click(p.Form.grab_Button)
                  Assert.Equal(1, ArrayBoardData_Of(p).TrigPolarity_Readback)
                  ' Trigger off and polarity back to 0 for later tests; slot 19 then reads 0.
                  p.Form.exttriggerEnabled_CheckBox.Checked = False
                  p.Form.triggerpolarity_ComboBox.SelectedIndex = 0
              End Sub)
        Assert.Equal(0, p.BoardSettings()(19))
    End Sub

    ''' <summary>
    ''' Reads the form's non-public ArrayBoardData field through reflection. GetField returns
    ''' Nothing if no such field exists, and the call then throws.
    ''' </summary>
    Private Shared Function ArrayBoardData_Of(p As ProgramFixture) As Global.TORLEVO.Globals.TORLEVOData
        Return CType(p.Form.GetType().GetField("ArrayBoardData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(p.Form), Global.TORLEVO.Globals.TORLEVOData)
    End Function

    <Fact>
    Public Sub OutputTriggerLevelReachesTheBoard()
        Dim level = p.Run(Function()
                              p.Form.SyncOutputTrigger_ComboBox.SelectedIndex = 0
                              ' Each click toggles extTriggerState(0) and sends it as the output
                              ' level in slot 21. The second click flips it to 1 - level.
                              p.Click(p.Form.exttrigger_Button)
                              Return extTriggerState(0)
                          End Function)
        Assert.Equal(level, p.BoardSettings()(21))
        p.Run(Sub() p.Click(p.Form.exttrigger_Button))
        Assert.Equal(1 - level, p.BoardSettings()(21))
    End Sub

    <Fact>
    Public Sub SettingsStoredInTheBoardEepromComeBack()
        p.Run(Sub()
                  ' 444 is saved to EEPROM and 55 is set. Restore brings 444 back to both the
                  ' trackbar and slot 4.
                  p.Scroll(p.Form.inttime_TrackBar, 444)
                  p.Click(p.Form.Settings_Save2EEPROM_Button)
                  p.Scroll(p.Form.inttime_TrackBar, 55)
                  p.Click(p.Form.Settings_RestoreFromEEPROM_Button)
                  Assert.Equal(444, p.Form.inttime_TrackBar.Value)
              End Sub)
        Assert.Equal(444, p.BoardSettings()(4))
    End Sub

    <Fact>
    Public Sub SettingsAndSkimTableGoToABrdFileAndBack()
        Dim file = Path.Combine(p.Folder, "board.brd")
        ' Skim table i mod 200 is put on board 0 before saving, so the .brd file must carry it.
        Dim skim = Enumerable.Range(0, 256).Select(Function(i) CByte(i Mod 200)).ToArray()
        p.ReadBoard(Function(b) b.WriteDACCoeff(0, skim) + b.UpdateDACCoeff(0))
        p.Run(Sub()
                  p.Scroll(p.Form.inttime_TrackBar, 333)
                  p.Click(p.Form.ClearBadPixelMap_Button)
                  p.Form.triggerpolarity_ComboBox.SelectedIndex = 0
                  p.Form.triggeredgemode_ComboBox.SelectedIndex = 1
                  p.Answerer.Files.Enqueue(file)
                  ' Saved with time 333, polarity 0, edge mode 1 and an empty bad pixel map.
                  ' Afterwards the form is changed and pixel 7 is sent as bad.
                  p.Click(p.Form.Settings_Save2HD_Button)
                  p.Scroll(p.Form.inttime_TrackBar, 66)
                  p.Form.triggerpolarity_ComboBox.SelectedIndex = 1
                  p.Form.triggeredgemode_ComboBox.SelectedIndex = 0
                  p.Form.pixelnumber_ComboBox.SelectedIndex = 7
                  p.Click(p.Form.badpixel_set_Button)
                  p.Click(p.Form.SendBoardBadPixelMap_Button)
              End Sub)
        ' Zeroing the board's coefficients means the restore must rewrite them from the file.
        p.ReadBoard(Function(b) b.ZeroDACCoeff(0))
        p.Run(Sub()
                  p.Answerer.Files.Enqueue(file)
                  p.Click(p.Form.Settings_RestoreFromHD_Button)
                  Assert.Equal(333, p.Form.inttime_TrackBar.Value)
                  Assert.Equal({0, 1}, {p.Form.triggerpolarity_ComboBox.SelectedIndex, p.Form.triggeredgemode_ComboBox.SelectedIndex})
              End Sub)
        Dim s = p.BoardSettings()
        ' Slots 4, 9, 10 and 14 come back as 333, 0, 1 and 0, and the coefficient table equals the
        ' saved one.
        Assert.Equal({333, 0, 1, 0}, {s(4), s(9), s(10), s(14)})
        Assert.Equal(skim, p.BoardCoefficients())
        ' Edge mode goes back to 0 for later tests.
        p.Run(Sub() p.Form.triggeredgemode_ComboBox.SelectedIndex = 0)
    End Sub

    <Fact>
    Public Sub UserEepromTextIsWrittenReadBackAndCleared()
        ' 100 copies of a 13-character phrase make 1300 characters. They are stored at user
        ' address 0 and checked on the board as ASCII.
        Dim text = String.Concat(Enumerable.Repeat("PbSe 256 px; ", 100))
        p.Run(Sub()
                  p.Form.EEPROM_TextBox.Text = text
                  p.Click(p.Form.EE_storeTextBox_Button)
                  ' Clearing empties only the text box; Read fills it again from the board.
                  p.Click(p.Form.EE_ClearTextBox_Button)
                  Assert.Equal("", p.Form.EEPROM_TextBox.Text)
                  p.Click(p.Form.EE_Read_Button)
                  Assert.Equal(text, p.Form.EEPROM_TextBox.Text)
              End Sub)
        Dim stored = p.ReadBoard(Function(b)
                                     Dim bytes(text.Length - 1) As Byte
                                     b.EEPROM_UserData_Read(0, 0, bytes.Length, bytes)
                                     Return System.Text.Encoding.ASCII.GetString(bytes)
                                 End Function)
        Assert.Equal(text, stored)
        Dim file = Path.Combine(p.Folder, "eeprom.txt")
        ' Text with non-ASCII characters, stored from a file, must come back unchanged in the text
        ' box.
        Dim filetext = "PbSe 256 px, 1–5 µm, λ/Δλ 100"
        IO.File.WriteAllText(file, filetext)
        p.Run(Sub()
                  p.Answerer.Files.Enqueue(file)
                  p.Click(p.Form.EE_storeFile_Button)
                  p.Click(p.Form.EE_ClearTextBox_Button)
                  p.Click(p.Form.EE_Read_Button)
                  Assert.Equal(filetext, p.Form.EEPROM_TextBox.Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub UserEepromTextOverTwoThousandCharactersIsRefused()
        p.Run(Sub()
                  p.Form.EEPROM_TextBox.Text = "short"
                  ' 2001 characters is one over the limit, so the box keeps its previous text.
                  p.Form.EEPROM_TextBox.Text = New String("x"c, 2001)
                  Assert.Equal("short", p.Form.EEPROM_TextBox.Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub BoardIdentityIsWrittenWithThePasswordOnly()
        p.Run(Sub()
                  p.Form.WriteBoardInfoToolStripMenuItem.PerformClick()
                  Dim info = Global.TORLEVO.My.MyProject.Forms.BoardInfoWrite
                  info.Info_BoardSerial_TextBox.Text = "2345"
                  info.Info_FirmwareVersion_TextBox.Text = "321"
                  info.Info_BoardVersion_TextBox.Text = "207"
                  info.Info_WritePassword_TextBox.Text = "guess"
                  p.Click(info.WriteInfo_Button)
                  ' A wrong password shows this message and leaves the serial at 1001.
                  Assert.Equal("WRONG PASSWORD FOR WRITING INFO", p.Answerer.Messages.Last())
              End Sub)
        Assert.Equal(1001, p.ReadBoard(Function(b) Serial(b)))
        p.Run(Sub()
                  Dim info = Global.TORLEVO.My.MyProject.Forms.BoardInfoWrite
                  ' The right password writes the identity. After a reconnect, the board list
                  ' shows the new serial and firmware.
                  info.Info_WritePassword_TextBox.Text = "dietcoke"
                  p.Click(info.WriteInfo_Button)
                  Assert.Equal("Board Info Written to Board", p.Answerer.Messages.Last())
                  p.Click(p.Form.closeboards_Button)
                  p.Click(p.Form.connect2boards_Button)
                  Assert.Contains("Serial #: 2345; Firmware #: 321", p.Form.connectedboards_ListBox.Items(0).ToString())
              End Sub)
        ' The identity is put back directly through the library, then the boards are reconnected
        ' so later tests see serial 1001.
        p.ReadBoard(Function(b) b.WriteBoardInfo(0, "dietcoke", 1001, 310, 205, 1))
        p.Run(Sub()
                  p.Click(p.Form.closeboards_Button)
                  p.Click(p.Form.connect2boards_Button)
              End Sub)
    End Sub

    ''' <summary>
    ''' Returns only the serial from ReadBoardInfo; the other outputs are discarded.
    ''' </summary>
    Private Shared Function Serial(b As ArrayBoardR6_Lib.ArrayBoardR6) As Integer
        Dim vid = "", pid = "", desc = "", mfg = "", serialnumber, fw, rev, tec As Integer
        b.ReadBoardInfo(0, vid, pid, desc, mfg, serialnumber, fw, rev, tec)
        Return serialnumber
    End Function

    <Fact>
    Public Sub DebugSkimCoefficientsAreReadSetAndWritten()
        ' All coefficients are zeroed first, so any pixel left untouched reads 0.
        p.ReadBoard(Function(b) b.ZeroDACCoeff(0))
        p.Run(Sub()
                  For Each tool As Control In {p.Form.debug_readcoeff_Button, p.Form.debug_coeff_set_Button, p.Form.debug_writecoeff_Button, p.Form.debug_pixel_ComboBox, p.Form.debug_coeff_ComboBox}
                      tool.Visible = True ' as the /debug start shows them
                  Next
                  ' Both debug combos list 256 entries.
                  Assert.Equal({256, 256}, {p.Form.debug_pixel_ComboBox.Items.Count, p.Form.debug_coeff_ComboBox.Items.Count})
                  ' Reads the board table into the form, sets pixel 12 to 99 and writes the table
                  ' back. Only pixel 12 changes, as the check on pixel 11 shows.
                  p.Click(p.Form.debug_readcoeff_Button)
                  p.Form.debug_pixel_ComboBox.SelectedIndex = 12
                  p.Form.debug_coeff_ComboBox.SelectedIndex = 99
                  p.Click(p.Form.debug_coeff_set_Button)
                  p.Click(p.Form.debug_writecoeff_Button)
              End Sub)
        Dim coefficients = p.BoardCoefficients()
        Assert.Equal(99, CInt(coefficients(12)))
        Assert.Equal(0, CInt(coefficients(11)))
    End Sub
End Class
