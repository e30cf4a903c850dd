Imports System.IO
Imports ArrayBoardR6_Lib

''' <summary>
''' The library's jobs on the simulated board. Each test gets a board of its own (a new non-volatile file);
''' the board settings are process-wide, so all tests stay in this one class and run in turn.
''' </summary>
Public Class ArrayBoardR6Tests
    Implements IDisposable

    ''' <summary>
    ''' One library object per test instance. xUnit builds a new instance for every test, so the
    ''' constructor and Dispose run around each test.
    ''' </summary>
    Private ReadOnly board As New ArrayBoardR6
    ''' <summary>
    ''' GetTempFileName creates an empty file to reserve a unique name. The constructor deletes that
    ''' file at once, so the board starts with no saved state and only the name is reused.
    ''' </summary>
    Private ReadOnly stateFile As String = Path.GetTempFileName()

    Public Sub New()
        File.Delete(stateFile)
        ' The simulator reads these variables when Connect_Boards runs; the no-board test changes
        ' the count after closing, and the next connect obeys it. So they are set before
        ' connecting, and every test sets the count back to 1 here, even after a test left it at
        ' 0.
        Environment.SetEnvironmentVariable("ARRAYBOARD_SIM_FILE", stateFile)
        Environment.SetEnvironmentVariable("ARRAYBOARD_SIM_BOARDS", "1")
        ' Both calls must report 1, or the test fails in its constructor before its body runs.
        Assert.Equal(1, board.SetErrorDialogState(0))
        Assert.Equal(1, board.Connect_Boards())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Close_Boards returns 0 when nothing is connected, as after the no-board test. The result
        ' is ignored so the state file is still deleted.
        board.Close_Boards()
        File.Delete(stateFile)
    End Sub

    ''' <summary>
    ''' Reads one 256-pixel frame from board 0 and fails the test unless GetData reports 1.
    ''' </summary>
    Private Function Frame() As Integer()
        Dim data(255) As Integer
        Assert.Equal(1, board.GetData(0, data))
        Return data
    End Function

    ''' <summary>
    ''' The readback has 22 slots. The asserts in these suites show 0–2 as window start, stop and
    ''' direction, 3 as well depth, 4 as integration time, 5–8 as the four pots, 9–12 as trigger
    ''' values and delay, 13 as hide-bad-pixels, 15 as conversion reference, 16 as global skim, 19
    ''' as external trigger mode, 20 as fast readout and 21 as output trigger level.
    ''' </summary>
    Private Function Settings() As Integer()
        Dim s(21) As Integer
        Assert.Equal(1, board.ReadBackSettings(0, s))
        Return s
    End Function

    <Fact>
    Public Sub ConnectAgainWhileConnectedFailsAndCloseThenReconnects()
        ' A second connect while connected returns 0 and leaves the connection up. Closing twice
        ' returns 1 then 0, and a fresh connect after a close succeeds.
        Assert.Equal(0, board.Connect_Boards())
        Assert.Equal(1, board.Close_Boards())
        Assert.Equal(0, board.Close_Boards())
        Assert.Equal(1, board.Connect_Boards())
    End Sub

    <Fact>
    Public Sub NoBoardAttachedMakesEveryCallReturnZero()
        ' Closes first so the next connect picks up the board count of 0.
        board.Close_Boards()
        Environment.SetEnvironmentVariable("ARRAYBOARD_SIM_BOARDS", "0")
        Assert.Equal(0, board.Connect_Boards())
        Dim data(255) As Integer
        ' With no board, every call returns 0.
        Assert.Equal(0, board.GetData(0, data))
        Assert.Equal(0, board.SetIntegrationTime(0, 10))
        Assert.Equal(0, board.TECooler_Power(0, 1))
    End Sub

    <Fact>
    Public Sub GetDataReadsAFrameAndOutOfRangeBoardIsClamped()
        Dim data = Frame()
        ' Every simulated pixel lies in 1000..65535.
        Assert.All(data, Sub(v) Assert.InRange(v, 1000, 65535))
        Dim clamped(255) As Integer
        ' Board numbers outside the single board are clamped to board 0, so 5 and -2 still read
        ' and return 1.
        Assert.Equal(1, board.GetData(5, clamped))
        Assert.Equal(1, board.GetData(-2, clamped))
    End Sub

    <Fact>
    Public Sub ExternalTriggerFramesCarryTheTriggerByte()
        ' The trigger is configured and mode 1 is set before GetData_ExtTrigger returns frames;
        ' the trigger byte then comes back as 1.
        Assert.Equal(1, board.Configure_Trigger(0, 1, 0))
        Assert.Equal(1, board.SetExternalTriggerMode(0, 1))
        Dim data(255) As Integer, trigger As Integer = -1
        Assert.Equal(1, board.GetData_ExtTrigger(0, data, trigger))
        Assert.Equal(1, trigger)
        Assert.True(data.Max() > 0)
        ' Frames are indexed (frame, pixel), and triggers holds one entry per frame.
        Dim frames(3, 255) As Integer, triggers(3) As Integer, grabtime As Double
        Assert.Equal(1, board.GetDataFrames_ExtTrigger(0, 4, frames, grabtime, triggers))
        Assert.All(triggers, Sub(t) Assert.Equal(1, t))
        Assert.True(frames(3, 100) > 0)
        ' Once the mode is back to 0, the triggered read returns 0.
        board.SetExternalTriggerMode(0, 0)
        Assert.Equal(0, board.GetData_ExtTrigger(0, data, trigger))
    End Sub

    <Fact>
    Public Sub GetDataFramesGrabsNFramesAndAtLeastOne()
        ' The array holds exactly 5 frames of 256 pixels. grabtime starts at -1 so the assert
        ' proves it was written.
        Dim frames(4, 255) As Integer, grabtime As Double = -1
        Assert.Equal(1, board.GetDataFrames(0, 5, frames, grabtime))
        Assert.True(grabtime >= 0)
        Dim single_ = Frame()
        For f = 0 To 4
            ' Each grabbed frame matches a single read within ±10 counts at pixel 7, because the
            ' settings did not change between them.
            Assert.InRange(frames(f, 7), single_(7) - 10, single_(7) + 10)
        Next
        Dim one(1, 255) As Integer
        ' A count of 0 still grabs one frame: row 0 is filled and row 1 stays 0.
        Assert.Equal(1, board.GetDataFrames(0, 0, one, grabtime))
        Assert.True(one(0, 0) > 0)
        Assert.Equal(0, one(1, 0))
    End Sub

    <Fact>
    Public Sub AcquisitionSettingsShowInTheReadback()
        Assert.Equal(1, board.SetIntegrationTime(0, 700))
        Assert.Equal(1, board.SetWellDepth(0, 3))
        Assert.Equal(1, board.SetFastReadoutFlag(0, 1))
        Assert.Equal(1, board.SetGlobalSkimVal(0, 300))
        Assert.Equal(1, board.SetConversionRef(0, 20000))
        Assert.Equal(1, board.Set_ROIC_Readout_Window(0, 10, 20, 1))
        Assert.Equal(1, board.SetExternalTriggerMode(0, 1))
        Assert.Equal(1, board.SetOutputTriggerLevel(0, 1, 1))
        Assert.Equal(1, board.Configure_Trigger(0, 1, 1))
        Assert.Equal(1, board.ConfigureTriggerDelay(0, 1234, 1))
        Dim s = Settings()
        ' Slots 0–4 hold window start 10, stop 20, direction 1, well depth 3 and integration time
        ' 700.
        Assert.Equal({10, 20, 1, 3, 700}, s.Take(5).ToArray())
        ' Slots 9–12 hold the two Configure_Trigger values (1, 1), delay 1234 and the delay's
        ' second argument, 1.
        Assert.Equal({1, 1, 1234, 1}, s.Skip(9).Take(4).ToArray())
        Assert.Equal(20000, s(15))
        Assert.Equal(300, s(16))
        ' Slots 19–21 hold the external trigger mode, the fast readout flag and the second
        ' argument of SetOutputTriggerLevel.
        Assert.Equal({1, 1, 1}, s.Skip(19).ToArray())
        board.SetFastReadoutFlag(0, 0)
        Assert.Equal(0, Settings()(20))
        ' A mode of 2 reads back as 0, not 2.
        board.SetExternalTriggerMode(0, 2)
        Assert.Equal(0, Settings()(19))
    End Sub

    <Fact>
    Public Sub FramesFollowIntegrationTimeSkimAndWindow()
        board.SetIntegrationTime(0, 100)
        Dim short_ = Frame().Sum()
        ' Going from 100 to 4000 raises the frame sum by more than 256 * 1000, which is over 1000
        ' counts per pixel on average.
        board.SetIntegrationTime(0, 4000)
        Dim long_ = Frame()
        Assert.True(long_.Sum() > short_ + 256 * 1000)
        ' A global skim of 200 lowers the sum by more than 1500 counts per pixel against the
        ' long-integration frame.
        board.SetGlobalSkimVal(0, 200)
        Assert.True(Frame().Sum() < long_.Sum() - 256 * 1500)
        ' With start 10, stop 20 and forward order, pixels 10 to 235 are read and the rest are 0.
        ' The stop value counts pixels cut from the far end: 256 - 20 = 236 is the first zero.
        board.Set_ROIC_Readout_Window(0, 10, 20, 0)
        Dim windowed = Frame()
        Assert.Equal(0, windowed(9))
        Assert.True(windowed(10) > 0 AndAlso windowed(235) > 0)
        Assert.Equal(0, windowed(236))
        ' Reverse order mirrors the frame, so pixel i moves to 255 - i. The window becomes pixels
        ' 20..245, and pixel 245 holds what forward pixel 10 held.
        board.Set_ROIC_Readout_Window(0, 10, 20, 1)
        Dim reversed = Frame()
        Assert.Equal(0, reversed(19))
        Assert.InRange(reversed(245), windowed(10) - 10, windowed(10) + 10)
    End Sub

    <Fact>
    Public Sub CalibrationFlattensTheFrameAndCoefficientsReadBack()
        ' The uncalibrated frame spreads by more than 2000 counts across pixels.
        Dim before = Frame()
        Assert.True(before.Max() - before.Min() > 2000)
        Dim caltime As Double = -1
        ' Calibration mode 0; caltime starts at -1 to show it gets set.
        Assert.Equal(1, board.CalibrateArray(0, 0, caltime))
        Assert.True(caltime >= 0)
        Dim after = Frame()
        ' After calibration the spread is under 100 counts, and the per-pixel coefficients it
        ' computed reach above 100.
        Assert.True(after.Max() - after.Min() < 100)
        Dim coeff(255) As Byte
        Assert.Equal(1, board.ReadBackDACCoeff(0, coeff))
        Assert.True(coeff.Max() > 100)
        ' The written table runs from 255 down to 0. UpdateDACCoeff is called after the write and
        ' before the byte-for-byte readback.
        Dim written = Enumerable.Range(0, 256).Select(Function(i) CByte(255 - i)).ToArray()
        Assert.Equal(1, board.WriteDACCoeff(0, written))
        Assert.Equal(1, board.UpdateDACCoeff(0))
        Assert.Equal(1, board.ReadBackDACCoeff(0, coeff))
        Assert.Equal(written, coeff)
        ' ZeroDACCoeff sets all 256 coefficients to 0.
        Assert.Equal(1, board.ZeroDACCoeff(0))
        board.ReadBackDACCoeff(0, coeff)
        Assert.All(coeff, Sub(c) Assert.Equal(0, CInt(c)))
        Assert.Equal(1, board.Flush_USB_ReadBuffer(0))
    End Sub

    <Fact>
    Public Sub UserEepromKeepsATextLongerThanOneChunk()
        ' The entries "line0;" to "line129;" make 60 + 630 + 240 = 930 ASCII bytes, more than one
        ' 512-byte chunk. The text is written and read at user address 100.
        Dim message = String.Join("", Enumerable.Range(0, 130).Select(Function(i) "line" & i & ";"))
        Dim bytes = System.Text.Encoding.ASCII.GetBytes(message)
        Assert.True(bytes.Length > 512)
        Assert.Equal(1, board.EEPROM_UserData_Write(0, 100, bytes.Length, bytes))
        Dim back(bytes.Length - 1) As Byte
        Assert.Equal(1, board.EEPROM_UserData_Read(0, 100, bytes.Length, back))
        Assert.Equal(message, System.Text.Encoding.ASCII.GetString(back))
    End Sub

    <Fact>
    Public Sub EepromWritePastTheEndIsCut()
        Dim bytes = Enumerable.Range(0, 500).Select(Function(i) CByte(i Mod 251)).ToArray()
        Using answerer As New DialogAnswerer()
            ' Of 500 bytes written at 1800, only 248 fit (1800 + 248 = 2048). The call still
            ' returns 1 and shows a message box, which the answerer clicks and records; the first
            ' 248 bytes read back.
            Assert.Equal(1, board.EEPROM_UserData_Write(0, 1800, 500, bytes))
            Dim back(247) As Byte
            Assert.Equal(1, board.EEPROM_UserData_Read(0, 1800, 248, back))
            Assert.Equal(bytes.Take(248).ToArray(), back)
            Assert.Contains(answerer.Messages, Function(m) m.Contains("truncated to:  248"))
        End Using
    End Sub

    <Fact>
    Public Sub BadPixelsAreMarkedReadBackAndHidden()
        ' A 16-slot list in which only the first two slots are used.
        Dim bad(15) As Integer
        bad(0) = 5 : bad(1) = 9
        ' Count 2 and direction 1 are stored. The readback returns the same count, the same
        ' direction and the full 16-slot list.
        Assert.Equal(1, board.MarkBadPixels(0, 2, 1, bad))
        Dim numbad, dir As Integer, back(15) As Integer
        Assert.Equal(1, board.ReadbackBadPixels(0, numbad, dir, back))
        Assert.Equal(2, numbad)
        Assert.Equal(1, dir)
        Assert.Equal(bad, back)
        ' Hiding sets settings slot 13 to 1. Bad pixel 5 then reads within ±10 of its neighbour,
        ' pixel 4.
        Assert.Equal(1, board.HideBadPixels(0, 1))
        Assert.Equal(1, Settings()(13))
        Dim data = Frame()
        Assert.InRange(data(5), data(4) - 10, data(4) + 10)
    End Sub

    <Fact>
    Public Sub TecPowerSetpointStatusAndReadings()
        ' Power on and setpoint 120 read back. The setpoint is stored, overwritten with 40, and
        ' restore returns the stored 120.
        Assert.Equal(1, board.TECooler_Power(0, 1))
        Assert.Equal(1, board.TECooler_Set_TEC_Setpoint(0, 120))
        Dim setpoint As Integer
        Assert.Equal(1, board.TECooler_Read_TEC_Setpoint(0, setpoint))
        Assert.Equal(120, setpoint)
        Assert.Equal(1, board.TECooler_Store_TEC_Setpoint(0))
        board.TECooler_Set_TEC_Setpoint(0, 40)
        Assert.Equal(1, board.TECooler_Restore_TEC_Setpoint(0, setpoint))
        Assert.Equal(120, setpoint)
        Dim power, cooling, stable As Integer
        Assert.Equal(1, board.TECooler_Read_TEC_Status(0, power, cooling, stable))
        Assert.Equal(1, power)
        ' Bit 0 of TECooler_Query shows the power state while the cooler is on.
        Assert.Equal(1, board.TECooler_Query(0) And 1)
        Dim vref As Integer
        Assert.Equal(1, board.TECooler_ReadA2D_Data(0, 4, 4, vref))
        Assert.InRange(vref, 2040, 2055)
        ' errorcode starts at -1, so a 0 proves it was written.
        Dim errorcode As Integer = -1
        Assert.Equal(1, board.TECooler_Read_Errorcode(0, errorcode))
        Assert.Equal(0, errorcode)
        board.TECooler_Power(0, 0)
        board.TECooler_Read_TEC_Status(0, power, cooling, stable)
        Assert.Equal(0, power)
    End Sub

    <Fact>
    Public Sub BiasPotsReadBack()
        For pot = 0 To 3
            ' Pots 0–3 come back in ReadBackPotValues order: VH, VL, GSKIM and bias.
            Assert.Equal(1, board.SetPOTValue(0, pot, 100 + pot))
        Next
        ' 5000 is above the pot range and reads back as 1023.
        Assert.Equal(1, board.SetPOTValue(0, 3, 5000))
        Dim vh, vl, gskim, bias As Integer
        Assert.Equal(1, board.ReadBackPotValues(0, vh, vl, gskim, bias))
        Assert.Equal({100, 101, 102, 1023}, {vh, vl, gskim, bias})
    End Sub

    <Fact>
    Public Sub SettingsStoredToEepromComeBack()
        ' 321 is stored and then replaced by 55, which the readback shows. Restore brings back
        ' 321.
        board.SetIntegrationTime(0, 321)
        Assert.Equal(1, board.StoreToEEPROM(0))
        board.SetIntegrationTime(0, 55)
        Assert.Equal(55, Settings()(4))
        Assert.Equal(1, board.RestoreFromEEPROM(0))
        Assert.Equal(321, Settings()(4))
    End Sub

    <Fact>
    Public Sub BoardInfoNeedsThePasswordAndReadsBack()
        ' A wrong password returns 0 and writes nothing; the right one returns 1.
        Assert.Equal(0, board.WriteBoardInfo(0, "wrong", 4321, 777, 9, 0))
        Assert.Equal(1, board.WriteBoardInfo(0, "dietcoke", 4321, 777, 9, 0))
        Dim vid = "", pid = "", desc = "", mfg = "", serial, firmware, rev As Integer, tec As Integer = -1
        Assert.Equal(1, board.ReadBoardInfo(0, vid, pid, desc, mfg, serial, firmware, rev, tec))
        ' VID, PID and description come back as fixed strings. Serial, firmware, revision and TEC
        ' flag come back exactly as written.
        Assert.Equal({"4D8", "F483"}, {vid, pid})
        Assert.Equal("PELRETOR PbS/PbSe Array Board", desc)
        Assert.False(String.IsNullOrEmpty(mfg))
        Assert.Equal({4321, 777, 9, 0}, {serial, firmware, rev, tec})
    End Sub
End Class
