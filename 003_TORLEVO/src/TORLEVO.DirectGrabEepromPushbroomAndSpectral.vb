#Region "Imports"

Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports Gigasoft.ProEssentials.Enums
Imports System.Text
Imports ArrayBoardR6_Lib.Constants
Imports ArrayBoardR6_Lib.Structures
Imports ArrayBoardR6_Lib.Utilities
Imports System.Drawing.Imaging
#End Region

Partial Public Class TORLEVO
    Inherits Form

#Region "Background Workers"
#Region "PixelStreamCall"
#End Region

#Region "DirectGrab"
    'Added 1/12/2023 to grab data to harddrive directly without having to go into RAM

    'Example of calling the majority of "sub GrabDaDirectData" from a background worker
    'Call for the data grab from this background worker
    Sub GrabDaDirectData()
        'Sets data to grab into the globals data type - copied from working portion of old sub#################################
        DGrabData.D_activeboard = activeboard
        DGrabData.D_frames2grab = Val(numframes2grab_TextBox.Text)
        DGrabData.D_triggerenabled = triggerEnabled
        DGrabData.D_CompleteFlag = 0            'clear flag that reports data grab is complete
        Dim tempvar As Double = 0.0
        Dim tecpollingwaschecked As Boolean
        Dim abdoutput As IO.BinaryWriter

        'Add error checking for working before going into the main part of the sub
        'Check if selected to grab 1 or more frames?
        'Select max value below for UInt16 variable below
        '**************************(Can only handle up to ushort size for now)***************************
        'Is frame number too big????????
        'Display message if too big

        Dim SFD1 = New SaveFileDialog
        SFD1.Filter = "Array Board Data files (*.abd)|*.abd|All files (*.*)|*.*"
        SFD1.FilterIndex = 1
        SFD1.RestoreDirectory = True
        ' Str puts a leading space before positive numbers, which supplies the space before the
        ' count in the title.
        SFD1.Title = "Set Base Filename to Store" + Str(DGrabData.D_frames2grab) + " Frames of Data To"

        ' The 65535 frame limit is checked before the dialog is shown, so an out-of-range count
        ' never creates a file.
        If DGrabData.D_frames2grab > 65535 Then                   'max unsigned 2 byte value
            MsgBox("Greater than 65,535 frames not supported", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Frames to Grab too Large")
            Exit Sub
        End If

        ' Val returns 0 for empty or non-numeric text, so that case is rejected here.
        If DGrabData.D_frames2grab < 1 Then
            MsgBox("Less than 1 frames not supported", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Frames to Grab too Small")
            Exit Sub
        End If

        If SFD1.ShowDialog() = DialogResult.OK Then                 'sets the save filename for the data to be read to HD

            'Do not poll TEC while grabbing directly to HD - DO NOT REMOVE
            tecpollingwaschecked = TEC_Polling_CheckBox.Checked      'set a flag to equal the present CheckSate of Poll TEC checkbox
            ' The previous checkbox state is kept in tecpollingwaschecked and put back at both
            ' exits after the dialog was accepted.
            TEC_Polling_CheckBox.Checked = False                    'Uncheck the checkbox to disable the TEC polling

            Me.Cursor = Cursors.WaitCursor
            GraphArray.Cursor = Cursors.WaitCursor
            DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.WaitCursor
            DataGrabWait.Cursor = Cursors.WaitCursor

            DirectGrabMenuState(False)      'disable the TORLEVO menu before grabbing

            Directgrab_Button.Text = "Cancel Data Write"
            Directgrab_Button.BackColor = Drawing.Color.LightYellow
            Directgrab_Button.ForeColor = Color.Red
            ' directgrabflag is 1 while a grab runs, 2 once cancel is requested, and 0 when idle.
            directgrabflag = 1                                              'enabled the direct grab button in the GUI Form Thread
            grabbingframe_Label.ForeColor = Color.Red
            grabbingframe_Label.Text = "Grabbing..."
            grabspeed_TextBox.Text = "---------------"
            DataGrabWait.timemonitor_label.Text = " "
            DataGrabWait.Show()

            ' This lets the changed labels and the wait form paint before the file is created and
            ' the grab starts.
            Application.DoEvents()
            grabbingframe_Label.ForeColor = Color.Black

            'Create Opened writer for entire file here and write all frames in the loop below
            abdoutput = New BinaryWriter(File.Open(SFD1.FileName, FileMode.Create))

            'Write the file header
            'Write the datatype (make sure it matches the detector type correctly)
            If firmwarenumb > 900 Then
                ' BinaryWriter writes each string with a length prefix, so a reader must read it
                ' back with a matching length-prefixed string read.
                abdoutput.Write(CStr("InGaAs"))
            Else
                abdoutput.Write(CStr("PbS/PbSe"))
            End If
            'Write the file type as Direct Save to HD (Triggered or timed)
            abdoutput.Write(CStr("Direct Save to HD"))
            'Write date and time
            abdoutput.Write(CStr(Today))
            ' CStr of Today and TimeOfDay formats using the current culture, so the stored date
            ' and time text depends on the PC's regional settings.
            abdoutput.Write(CStr(TimeOfDay))
            'Write number of channels per frame
            abdoutput.Write(CInt(1))    'Currently only 1 channel is supported
            'Write the number of frames to be written into the file
            abdoutput.Write(CInt(DGrabData.D_frames2grab))
            'Write out board settings
            For fh2 As Integer = 0 To 8
                ' Board settings 0 to 8 are written, then the trigger flag, then settings 9 to 21.
                ' A reader must expect the flag after the ninth entry, not at the end.
                abdoutput.Write(BoardSettingsArray(fh2))
            Next fh2
            'Note the locations of the triggers are given by every other "0" in the array
            abdoutput.Write(triggerEnabled)
            For fh2 As Integer = 9 To 21
                abdoutput.Write(BoardSettingsArray(fh2))
            Next fh2
            'Write the TEC settings on the board - setpoint, on or off, Stability/Settling/Mixed
            abdoutput.Write(ArrayBoardData.TECSetPoint)
            abdoutput.Write(ArrayBoardData.TEC_PowerState)
            abdoutput.Write(ArrayBoardData.TECstatus_Stability)
            'Writes out if it saved in RAW format or converted to radiance with calibration if it was "RAW" or "Photons"
            If dataRAW_RadioButton.Checked = True Then
                abdoutput.Write(CInt(0))
            Else
                abdoutput.Write(CInt(1))
            End If
            'Write the file saved with if it is pixel mode or spectral mode saved and
            'if saved in spectral mode save the wavelength range the spectral mode uses
            If PixelModeToolStripMenuItem.Checked = True Then
                abdoutput.Write(CInt(0))
            Else
                abdoutput.Write(CInt(1))
            End If
            ' The wavelength range is written in pixel mode too, so the header size does not
            ' depend on the mode.
            abdoutput.Write(CSng(WavelengthMin))
            abdoutput.Write(CSng(WavelengthMax))
            'Write out bad pixel map, offset coeff and gain coeff
            'Note to globally change pixels use write pixel grid & to change individual pixels use write PC board
            For fh2 As Integer = 0 To 255
                ' The bad-pixel row is chosen by BoardSettingsArray(2), while the offset and gain
                ' rows below are chosen by activeboard.
                abdoutput.Write(BadPixelMap(BoardSettingsArray(2), fh2))
            Next fh2
            For fh2 As Integer = 0 To 255
                abdoutput.Write(OffsetCoeff(activeboard, fh2))
            Next fh2
            For fh2 As Integer = 0 To 255
                abdoutput.Write(GainCoeff(activeboard, fh2))
            Next fh2
            'Write out Global Offset, Global Gain
            abdoutput.Write(globaloffset)
            abdoutput.Write(globalgain)

            'Write out EEPROM other info that needs to be saved - arraymean values for hot/cold/offset
            abdoutput.Write(arraymean_cold(activeboard))
            abdoutput.Write(arraymean_hot(activeboard))
            abdoutput.Write(meanoffset(activeboard))

            'Write the end of header tag
            abdoutput.Write(CStr("EOH"))
            'Put in some text to user stating what mode is on IF triggering is on or off
            If DGrabData.D_triggerenabled = 1 Then
                DataGrabWait.triggeredtime_Label.Text = "Total Time ~ TriggerPeriod x #Frames"
            Else
                DataGrabWait.triggeredtime_Label.Text = ""
            End If

            'Start the acquisition and grabbing of the data, and then monitor the progress of the data grab
            BlockRead_BackgroundWorker.RunWorkerAsync(DGrabData)    'This starts the background worker
            'Set predicted time variable and elapsed variable here
            Dim timevar_estimate_triggered As Double = (integrate_time + 0.000386) * (DGrabData.D_frames2grab)
            Dim timevar_estimate_timed As Double = (integrate_time + 0.00076) * (DGrabData.D_frames2grab)

            ' VB Timer counts seconds since midnight. Elapsed and remaining times are differences
            ' of two Timer readings.
            Dim starttimevar As Double = DateAndTime.Timer
            ' This loop ends only when the worker sets D_CompleteFlag to 1. DoEvents keeps the
            ' form painting and responding while the grab runs on the worker.
            While DGrabData.D_CompleteFlag = 0             'wait here until the acquisition flag is set from the background worker thread
                If DGrabData.D_triggerenabled = 1 Then    'triggered mode
                    tempvar = DateAndTime.Timer - starttimevar
                    DataGrabWait.timemonitor_label.Text = "Elapsed Time (Sec): " + Str(Int(tempvar))
                Else                            'non-triggered mode (button grab)
                    ' At trackbar values of 203 and above, the estimate with the smaller per-frame
                    ' overhead is used.
                    If inttime_TrackBar.Value >= 203 Then
                        tempvar = timevar_estimate_triggered - (DateAndTime.Timer - starttimevar)      'for times > 350 msec
                        DataGrabWait.timemonitor_label.Text = "Estimated Time Left (Sec): " + Str(Int(tempvar))
                    Else
                        tempvar = timevar_estimate_timed - (DateAndTime.Timer - starttimevar)      'for < 350 msec (1 channel mode or readout time is dominant part of frame time at high gain)
                        DataGrabWait.timemonitor_label.Text = "Estimated Time Left (Sec): " + Str(Int(tempvar))
                    End If
                End If
                Application.DoEvents()
            End While

            'Check to see if ther comms completed OK or not
            If DGrabData.D_CommsResult <> 1 Then
                abdoutput.Close()
                Directgrab_Button.BackColor = SystemColors.Control
                Directgrab_Button.Text = "Direct Data Grab to HD"
                Directgrab_Button.ForeColor = Color.Black
                directgrabflag = 0
                DirectGrabMenuState(True)       'restore TORLEVO menu now grabbing completed
                TEC_Polling_CheckBox.Checked = tecpollingwaschecked              'restore the polling state before starting the direct grab
                DataGrabWait.Hide()
                Me.Cursor = Cursors.Default
                GraphArray.Cursor = Cursors.Default
                DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.Default
                DataGrabWait.Cursor = Cursors.Default

                grabbingframe_Label.Text = "-----------"                     'indicates when the grab is complete
                grabspeed_TextBox.Text = "-----------"                     'indicates when the grab is complete

                Exit Sub
            End If

            ' Frames per second is truncated to two decimals. For example, 500 frames over 2.5 s
            ' gives 200.
            grabspeed_TextBox.Text = Str(Int((DGrabData.D_frames2grab / DGrabData.D_tdelta * 100)) / 100)
            TEC_Polling_CheckBox.Checked = tecpollingwaschecked              'restore the polling state before starting the direct grab

            'Close the entire file being written and clean up all the memory in use in this subroutine here
            DataGrabWait.Hide()
            Application.DoEvents()

            'Write out all the frames to the file
            For I1 = 0 To DGrabData.D_frames2grab - 1                                           'each frame grabbed will have an additional trigger time at the end giving the total length of the trigger period used to read the data out
                ' This stamps the time at which the frame is written to the file, read when the
                ' loop reaches it.
                abdoutput.Write(CSng(DateAndTime.Timer))             'write each the time each frame was collected (resolution is 1/64 Hz or rounded to nearest 16 msec)
                abdoutput.Write(DGrabData.D_TrigDataArray(I1))
                'write all the frames to the file (for now set for each second frame or each channel grabbed)
                For I2 = 0 To 255
                    ' The RAW choice is read again for every pixel while frames are written. It
                    ' must stay as it was when the header flag was written, because that flag is
                    ' how a reader knows which form of each value follows.
                    If dataRAW_RadioButton.Checked = True Then
                        abdoutput.Write(DGrabData.D_BigDataArray(I1, I2))
                    Else
                        'For Photon Flux writing NOTE: Conversion requires a background subtraction in measured photons and then div by integrate time to get photon flux at detector
                        abdoutput.Write((((DGrabData.D_BigDataArray(I1, I2) * GainCoeff(activeboard, I2)) + OffsetCoeff(activeboard, I2) - meanoffset(activeboard)) / ConversionReference * globalgain) + globaloffset)
                    End If
                Next I2
                grabbingframe_Label.Text = Str(I1 + 1)
                Application.DoEvents()
                ' When directgrabflag is 2, writing stops early. The file then holds fewer frames
                ' than the frame count written in the header.
                If directgrabflag = 2 Then
                    Exit For
                End If
            Next I1

            abdoutput.Close()           'close the file being written here

            Me.Cursor = System.Windows.Forms.Cursors.Default
            GraphArray.Cursor = Cursors.Default
            DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.Default
            DataGrabWait.Cursor = System.Windows.Forms.Cursors.Default

        End If

        ' This also runs when the save dialog is cancelled, which is harmless because nothing was
        ' disabled in that case.
        DirectGrabMenuState(True)       'restore TORLEVO menu now grabbing completed

        Directgrab_Button.BackColor = SystemColors.Control
        Directgrab_Button.Text = "Direct Data Grab to HD"
        Directgrab_Button.ForeColor = Color.Black
        directgrabflag = 0

    End Sub

    '1/18/2023
    Private Sub BlockRead_BackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BlockRead_BackgroundWorker.DoWork
        Dim bwkr As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim DirData As DirectGrabData = e.Argument

        GrabDaDirectDataCall(bwkr, DirData)      'call the data grab subroutine to get the data from the array

        'Stop the thread now
        If bwkr.CancellationPending = True Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    '#################################################################################################################
    '1/18/2023
    Private Sub GrabDaDirectDataCall(ByVal bwkr As BackgroundWorker, ByRef DirData As DirectGrabData)
        ' D_CommsResult is cleared first so a success from an earlier grab cannot be read as this
        ' one's result.
        DirData.D_CommsResult = 0

        'Grab either the timed block of data to a 2d array until complete or until cancelled
        If DirData.D_triggerenabled = 1 Then        'Grab the triggered block of data to a 2d array and data array until complete

            'THE FUNCTION CALL WITH THE TRIGGER DATA ALLOWS ONE TRIGGER DELAY TIME PER FRAME TO BE STORED AS WELL
            DirData.D_CommsResult = BoardComs.GetDataFrames_ExtTrigger(DirData.D_activeboard, DirData.D_frames2grab, DirData.D_BigDataArray, DirData.D_tdelta, DirData.D_TrigDataArray)

        Else     'Grab the not triggered block of data to a 2d array and data array until complete (currently only up to 700 frames possible?)

            'THE FUNCTION CALL WITHOUT THE TRIGGER DATA ONLY STORES ONE TRIGGER DELAY RECORDED AT THE BEGINNING OF THE FRAME ACQUISITION
            DirData.D_CommsResult = BoardComs.GetDataFrames(DirData.D_activeboard, DirData.D_frames2grab, DirData.D_BigDataArray, DirData.D_tdelta)

        End If
        ' The flag is set after D_CommsResult is assigned, so the waiting loop always sees the
        ' final result once it exits.
        DirData.D_CompleteFlag = 1    'set the complete flag to be = 1

    End Sub

    '1/18/2023
    Private Sub BlockRead_BackgroundWorker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BlockRead_BackgroundWorker.RunWorkerCompleted
        If e.Cancelled = True Then
            MessageBox.Show("Operation was canceled")
        ElseIf e.Error IsNot Nothing Then
            MessageBox.Show(String.Format("An error occurred: {0}", e.Error.Message))
        End If
    End Sub

    '1/17/2023
    'Needed subroutine to disable/enable the main TORLEVO menu while direct grabbing
    Sub DirectGrabMenuState(ByVal enablestate As Boolean)
        'Disable the menu before beginning a Direct Data Grab
        If enablestate = False Then
            dataStart_Button.Enabled = False
            TORLEVO_TabControl.Enabled = False
            grab_Button.Enabled = False
            CalibrationToolStripMenuItem.Enabled = False
            BoardSettingsToolStripMenuItem.Enabled = False
            ModeToolStripMenuItem.Enabled = False
            OptionsToolStripMenuItem.Enabled = False
        ElseIf enablestate = True Then
            'Enable the menu after a Direct Data Grab is complete
            dataStart_Button.Enabled = True
            TORLEVO_TabControl.Enabled = True
            ' The grab button stays disabled while the get-data loop is active.
            If GetDataLoopActiveFlag <> 1 Then
                grab_Button.Enabled = True
            End If
            CalibrationToolStripMenuItem.Enabled = True
            BoardSettingsToolStripMenuItem.Enabled = True
            ModeToolStripMenuItem.Enabled = True
            OptionsToolStripMenuItem.Enabled = True
        End If
    End Sub

#End Region

#End Region

#Region "Help Menu"
    Private Sub BlackbodyCalculatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlackbodyCalculatorToolStripMenuItem.Click
        BBCalc.Show()
    End Sub
#End Region

#Region "Calibration"

    Private Sub WriteBoardInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteBoardInfoToolStripMenuItem.Click
        BoardInfoWrite.Show()
    End Sub

    Sub WriteBoardInfo2Board()
        If NumBoards <> 0 Then
            ' comstat is cleared first so it holds only this call's result.
            comstat = 0
            comstat = BoardComs.WriteBoardInfo(activeboard, Info_WritePassword, Info_BoardSerial, Info_FirmwareRev, Info_BoardVersion, Info_TECInstalledFlag)
            MsgBox("Board Info Written to Board", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Board Info Written")
        Else
            MsgBox("No Boards Connected", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Write Board Info Failure")
        End If
    End Sub
#End Region

#Region "Diagnostic"
    '-----------------------------------------------------

    Private Sub EEPROM_TextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EEPROM_TextBox.TextChanged
        ' Text over 2000 characters is reverted to the last accepted text. Setting Text raises
        ' this event again, and that second pass succeeds and stores it.
        If EEPROM_TextBox.Text.Length > 2000 Then
            EEPROM_TextBox.Text = EE_TextBoxData
            EE_charcount_label.BackColor = Color.Red
            Application.DoEvents()
            ' This blocks the UI thread for one second so the red count label stays visible.
            SafeNativeMethods.Sleep(1000)
            EE_charcount_label.BackColor = Color.White
        End If
        ' The count shown is in characters, and Str adds a leading space.
        EE_charcount_label.Text = Str(EEPROM_TextBox.Text.Length) + " of 2000"
        ' This is the last accepted text, used for the revert above.
        EE_TextBoxData = EEPROM_TextBox.Text
    End Sub

    Private Sub EE_storeTextBox_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EE_storeTextBox_Button.Click
        'Write the Text Box to the EEPROM as a serial string of ascii values
        If EEPROM_TextBox.Text.Length = 0 Then
            MsgBox("Nothing to Store!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Empty Text Box")
            Exit Sub
        End If
        WriteUserDataToEEPROM()
    End Sub

    Private Sub WriteUserDataToEEPROM()
        If NumBoards = 0 Then
            Exit Sub
        End If

        Dim writestring As String = ""
        Dim lengthvar As Integer = 0
        Dim lb As Byte = 0
        Dim rb As Byte = 0
        Dim ByteArray(2000) As Byte
        Dim ByteArray2(1) As Byte

        writestring = EEPROM_TextBox.Text
        'write the text to the EEPROM
        ByteArray = System.Text.Encoding.UTF8.GetBytes(writestring)
        ' lengthvar counts the UTF-8 bytes written below, held to the 2000-byte text area.
        lengthvar = ByteArray.Length
        If lengthvar > 2000 Then
            lengthvar = 2000
        End If
        'convert the length of the string to 2 bytes here
        lb = lengthvar Mod 256
        rb = CByte((lengthvar - lb) / 256)
        ByteArray2(0) = CByte(rb)   'note: bytearray2 is the length indicator bytes
        ByteArray2(1) = CByte(lb)

        'write the length bytes to 2000-2001 in the EEPROM
        comstat = 0
        ' EEPROM layout: text at 0 to 1999, length at 2000 and 2001, x-axis mode at 2006.
        comstat = BoardComs.EEPROM_UserData_Write(activeboard, 2000, 2, ByteArray2)

        'write the bytestring to the EEPROM here
        comstat = 0
        comstat = BoardComs.EEPROM_UserData_Write(activeboard, 0, lengthvar, ByteArray)
    End Sub

    Private Sub EE_Read_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EE_Read_Button.Click
        ReadUserDataFromEEPROM()
    End Sub

    Private Sub ReadUserDataFromEEPROM()
        If NumBoards = 0 Then
            Exit Sub
        End If
        'Read the String from the EEPROM and show it in the textbox
        Dim ByteArray(2000) As Byte
        Dim ByteArray2(1) As Byte
        Dim strlength As Integer = 0

        'Read the length from the EEPROM
        comstat = 0
        comstat = BoardComs.EEPROM_UserData_Read(activeboard, 2000, 2, ByteArray2)
        ' The high byte is at 2000 and the low byte at 2001. For example, 4 * 256 + 210 = 1234.
        strlength = ByteArray2(0) * 256 + ByteArray2(1)     'get the length of the string to be displayed
        ' This cap keeps the read inside the 2000-byte text area whatever the two length bytes
        ' hold.
        If strlength > 2000 Then
            strlength = 2000                                'set the length to the maximum if > 2000 characters
        End If

        'Read the string from the EEPROM here
        comstat = 0
        comstat = BoardComs.EEPROM_UserData_Read(activeboard, 0, strlength, ByteArray)
        ' The whole 2001-byte buffer is decoded. Bytes past strlength stay zero and decode as
        ' U+0000 characters.
        EEPROM_TextBox.Text = System.Text.Encoding.UTF8.GetString(ByteArray)
    End Sub

    Private Sub EE_storeFile_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EE_storeFile_Button.Click
        'Read a text file and store its data to the EEPROM of the array board
        If NumBoards = 0 Then
            Exit Sub
        End If

        Dim CharArray(1999) As Char
        Dim n1 As Integer = 0
        Dim SFD1 = New OpenFileDialog
        SFD1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        SFD1.FilterIndex = 1
        SFD1.RestoreDirectory = True
        SFD1.Title = "Save File Data to EEPROM"

        'Read a text file here
        If SFD1.ShowDialog() = DialogResult.OK Then
            'Read the text file to the Stream here
            Using sr As StreamReader = New StreamReader(SFD1.FileName)
                n1 = 0
                Do While sr.EndOfStream = False
                    ' Reading stops after 2000 characters, matching the size of the EEPROM text
                    ' area.
                    If n1 > 1999 Then    'limit reading to 2000 character string length in EEPROM location
                        Exit Do
                    End If
                    CharArray(n1) = ChrW(sr.Read())
                    n1 += 1
                Loop
                sr.Close()
                'Set the EEPROM_textbox to the string read from the file
                EEPROM_TextBox.Text = New String(CharArray, 0, n1)
            End Using

            'Write only the text in the text box to the EEPROM for the array board
            WriteUserDataToEEPROM()

        End If
    End Sub

    Private Sub EE_ReadFile_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EE_ReadFile_Button.Click
        If NumBoards = 0 Then
            Exit Sub
        End If

        'Read EEPROM data here
        ReadUserDataFromEEPROM()
        ' This also guards the last-line index used below, which needs at least one line.
        If EEPROM_TextBox.Lines.Length <= 0 Then        'no data in the EEPROM to read
            MsgBox("No Data to Read - EEPROM Empty", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "No EEPROM Data")
            Exit Sub
        End If
        'Save the memory bytes array to a file here ************************
        Dim SFD1 = New SaveFileDialog
        SFD1.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
        SFD1.FilterIndex = 1
        SFD1.RestoreDirectory = True
        SFD1.Title = "Save EEPROM Data to Disk"

        'Write & Store 0's data to file here***********************************
        If SFD1.ShowDialog() = DialogResult.OK Then
            Using sw As StreamWriter = New StreamWriter(SFD1.FileName)
                Dim strng1() As String = EEPROM_TextBox.Lines
                ' Every line except the last is written with a line break, so the file gets no
                ' trailing newline.
                For i1 = 0 To strng1.Length - 2
                    sw.WriteLine(strng1(i1))
                Next i1
                sw.Write(strng1(strng1.Length - 1))

                sw.Close()
            End Using
        End If
    End Sub

    Private Sub EE_ClearTextBox_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EE_ClearTextBox_Button.Click
        EEPROM_TextBox.Text = ""
    End Sub

    Private Sub debug_readcoeff_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debug_readcoeff_Button.Click
        ReadOnPlaneCoefficients()
    End Sub

    Sub ReadOnPlaneCoefficients()
        If NumBoards = 0 Then
            Exit Sub
        End If
        comstat = 0

        'This command reads back the values & updates locally, but to reset read back into the DarkSkim vals must
        'use the Darkskim read back the values function to do that
        comstat = BoardComs.ReadBackDACCoeff(activeboard, ArrayBoardData.PixelSkimVal)          'reads back the 16 bit values from the DAC registers - calling this should not reset the local array values

        For i1 = 0 To 255
            ' Int drops any fractional part of each value read back.
            DarkSkimValues(i1) = Int(ArrayBoardData.PixelSkimVal(i1))   'make all the local array points equal to the 16 bit values read back from the DACs
        Next i1
    End Sub

    Private Sub debug_coeffset_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debug_coeff_set_Button.Click
        ArrayBoardData.PixelSkimVal(CInt(debug_pixel_ComboBox.SelectedItem)) = debug_coeff_ComboBox.SelectedItem
    End Sub

    Private Sub debug_writecoeff_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles debug_writecoeff_Button.Click
        If NumBoards = 0 Then
            Exit Sub
        End If

        comstat = 0
        ' The coefficients are written first and UpdateDACCoeff is called after.
        comstat = BoardComs.WriteDACCoeff(activeboard, ArrayBoardData.PixelSkimVal)
        comstat = 0
        comstat = BoardComs.UpdateDACCoeff(activeboard)
    End Sub
#End Region

#Region "PushBroom"
    '------------------------------Code from the VB example
    Private Sub setpbwidth_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles setpbwidth_ComboBox.SelectedIndexChanged
        Select Case setpbwidth_ComboBox.SelectedIndex

            Case 0 'set to 256 total
                pwidth = 256
                pheight = 256
                ' For example, 512 * 256 = 131072 values. array_shift_size is one 256-pixel column
                ' less.
                array_size = pwidth * pheight
                array_shift_size = array_size - pheight
                ' ReDim drops the old image data. Its upper bound of array_size gives array_size +
                ' 1 elements.
                ReDim PBArray(array_size)
                ' The left edge is chosen so the image centre stays at x = 455: 327 + 256 / 2, 199
                ' + 512 / 2, 71 + 768 / 2.
                Pushbroom_PictureBox.Location = New System.Drawing.Point(327, 150)
                Pushbroom_PictureBox.Width = pwidth
                ' The labels sit 6 pixels right of the image's right edge: 327 + 256 = 583, plus 6
                ' gives 589.
                PBTop_label.Location = New System.Drawing.Point(589, 146)
                PBBot_label.Location = New System.Drawing.Point(589, 395)

            Case 1 'set to 512 total
                pwidth = 512
                pheight = 256
                array_size = pwidth * pheight
                array_shift_size = array_size - pheight
                ReDim PBArray(array_size)
                Pushbroom_PictureBox.Location = New System.Drawing.Point(199, 150)
                Pushbroom_PictureBox.Width = pwidth
                PBTop_label.Location = New System.Drawing.Point(717, 146)
                PBBot_label.Location = New System.Drawing.Point(717, 395)

            Case 2 'set to 768 total
                pwidth = 768
                pheight = 256
                array_size = pwidth * pheight
                array_shift_size = array_size - pheight
                ReDim PBArray(array_size)
                Pushbroom_PictureBox.Location = New System.Drawing.Point(71, 150)
                Pushbroom_PictureBox.Width = pwidth
                PBTop_label.Location = New System.Drawing.Point(845, 146)
                PBBot_label.Location = New System.Drawing.Point(845, 395)
        End Select
    End Sub

    Private Sub PBoffset_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBoffset_TrackBar.Scroll
        PBoffset = PBoffset_TrackBar.Value
        ' The offset is shown as a fraction of 16000, truncated to two decimals. For example, 8000
        ' shows as 0.5.
        pboffset_TextBox.Text = Str(Int(PBoffset / 16000 * 100) / 100)
    End Sub

    Private Sub PBgain_TrackBar_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBgain_TrackBar.Scroll
        ' The trackbar value is divided by 1000, so 1000 means a gain of 1.
        PBgain = PBgain_TrackBar.Value / 1000
        pbgain_TextBox.Text = Str(PBgain)
    End Sub

    Private Sub pbReset_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbReset_Button.Click
        PBoffset_TrackBar.Value = 0
        PBoffset = PBoffset_TrackBar.Value
        pboffset_TextBox.Text = Str(PBoffset)
        ' 1000 on this trackbar is a gain of 1.
        PBgain_TrackBar.Value = 1000
        PBgain = PBgain_TrackBar.Value / 1000
        pbgain_TextBox.Text = Str(PBgain)
    End Sub

    ''' <summary>
    ''' This handles all three buttons, so switching the scale raises it twice and redraws twice.
    ''' </summary>
    Private Sub greyscale_RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rainbow_RadioButton.CheckedChanged, greyscale_RadioButton.CheckedChanged, diverging_RadioButton.CheckedChanged
        If greyscale_RadioButton.Checked = True Then
            ColorScaleType = 0
        ElseIf rainbow_RadioButton.Checked = True Then
            ColorScaleType = 1
        ElseIf diverging_RadioButton.Checked = True Then
            ColorScaleType = 2
        Else
            ColorScaleType = 0
        End If

        Pushbroom_PictureBox.Image = CType(Generate_Bitmap_Image(PBArray, pwidth, pheight, ColorScaleType, 1), Image)
    End Sub

    Private Sub SavePBImage_Button_Click(sender As System.Object, e As System.EventArgs) Handles SavePBImage_Button.Click
        Dim SFD1 = New SaveFileDialog
        Dim SaveFormatVar As String = ""
        SFD1.Filter = "JPEG (*.jpg)|*.jpg|PNG (*.png)|*.png|24 bit Bitmap (*.bmp)|*.bmp|TIFF (*.tif)|*.tif|All files (*.*)|*.*"
        SFD1.FilterIndex = 1
        SFD1.RestoreDirectory = True
        SFD1.Title = "Save PushBroom Image to"

        If SFD1.ShowDialog() = DialogResult.OK Then
            'Get which format to save to from the file extension
            SaveFormatVar = LCase(Path.GetExtension(SFD1.FileName)).TrimStart("."c)
            'Set the saveformat to the one that is selected here
            Select Case SaveFormatVar
                Case "jpg", "jpeg"
                    Pushbroom_PictureBox.Image.Save(SFD1.FileName, ImageFormat.Jpeg)
                Case "png"
                    Pushbroom_PictureBox.Image.Save(SFD1.FileName, ImageFormat.Png)
                Case "bmp"
                    Pushbroom_PictureBox.Image.Save(SFD1.FileName, ImageFormat.Bmp)
                Case "tif", "tiff"
                    Pushbroom_PictureBox.Image.Save(SFD1.FileName, ImageFormat.Tiff)
                Case Else
                    MsgBox("Can't Determine File Format Based on File Extension Used", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "File NOT Written")
            End Select
        End If
    End Sub
#End Region

#Region "Waterfall Mode"

#End Region

#Region "X-Axis Mode"
    Sub Generate_Spectral()
        ' The increment divides by 255 so pixel 0 is WavelengthMin and pixel 255 is WavelengthMax.
        ' For example, 900 to 1700 nm gives about 3.137 nm per pixel.
        WavelengthInc = (WavelengthMax - WavelengthMin) / 255.0F

        'Set the spectral variable to the #s here in nm
        For cnt1 = 0 To 255
            ' Int rounds the value down to 0.1 nm. For example, pixel 1 at 903.137 nm becomes
            ' 903.1.
            Spectral(cnt1) = (Int(((WavelengthMin + WavelengthInc * cnt1) * 10))) / 10
        Next

        'Added max wavelength point to halfway between next after the last element
        Spectral(256) = WavelengthMax + WavelengthInc
    End Sub

    Private Sub PixelModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PixelModeToolStripMenuItem.Click
        'Set wavelength array to 0 to 255 (i.e. pixel numbers and continuous)
        Dim writebytearray(0) As Byte
        ' 0 marks pixel mode in EEPROM byte 2006.
        writebytearray(0) = 0
        PixelModeToolStripMenuItem.Checked = True       'Select this menu item
        SpectrometerModeToolStripMenuItem.Checked = False
        pixel_Label.Text = "Pixel #"
        PBTop_label.Text = "Pixel 0"
        PBBot_label.Text = "Pixel 255"

        'Populate the ComboBox with the Pixel #s here
        pixel_graph_ComboBox.Items.Clear()                      'clear the multiplot array item selector combobox
        ' Item index equals pixel number.
        For i = 0 To 255
            pixel_graph_ComboBox.Items.Insert(i, Str(i))     'put in the correct grating spectral data for the grating type on the board
        Next i
        pixel_graph_ComboBox.SelectedIndex = 0

        'Setup array plot for the pixel mode  here (Only re-initialize if changing groups)
        Call InitArrayPlot()
        Call StandalonePixelGraphInit()

        'Write the mode to the board eeprom here (0 = Pixel #, 1 = Wavelength(nm)
        If NumBoards <> 0 Then
            comstat = 0
            comstat = BoardComs.EEPROM_UserData_Write(activeboard, 2006, 1, writebytearray)      'This should be done each time the mode has changed and stays constant per board (Address 2006  PIXEL array board EEPROM)
        End If

    End Sub

    Private Sub SpectrometerModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpectrometerModeToolStripMenuItem.Click
        Dim writebytearray(0) As Byte
        ' 1 marks spectrometer mode in EEPROM byte 2006.
        writebytearray(0) = 1
        PixelModeToolStripMenuItem.Checked = False
        SpectrometerModeToolStripMenuItem.Checked = True       'Select this menu item
        pixel_Label.Text = "Wavelength (nm)"

        ' Spectral must be regenerated before the labels and combobox below read from it.
        Generate_Spectral()
        PBTop_label.Text = Str(Spectral(0)) & " nm"
        PBBot_label.Text = Str(Spectral(255)) & " nm"

        'Populate the ComboBox with the wavelengths of each pixel here
        ListPixelWavelengths(0)

        'Setup array plot for the X = wavelength (nm) mode  here
        Call InitArrayPlot()
        Call StandalonePixelGraphInit()

        'Write the mode to the board eeprom here (0 = Pixel #, 1 = Wavelength(nm)
        If NumBoards <> 0 Then
            comstat = 0
            comstat = BoardComs.EEPROM_UserData_Write(activeboard, 2006, 1, writebytearray)      'This should be done each time the mode has changed and stays constant per board (Address 2006  PIXEL array board EEPROM)
        End If

    End Sub

    ''' <summary>
    ''' This overwrites the menu checks, labels and combobox from the board's stored mode.
    ''' </summary>
    Private Sub ReadBackXaxisMode()      'calls should happen during connection or reconnect after disconnection
        If NumBoards = 0 Then
            Exit Sub
        End If

        Dim readbytearray(0) As Byte
        comstat = 0
        comstat = BoardComs.EEPROM_UserData_Read(activeboard, 2006, 1, readbytearray)
        ' Only a stored 0 selects pixel mode. Any other byte value selects spectrometer mode.
        If readbytearray(0) = 0 Then
            PixelModeToolStripMenuItem.Checked = True       'Select this menu item
            SpectrometerModeToolStripMenuItem.Checked = False
            pixel_Label.Text = "Pixel #"
            PBTop_label.Text = "Pixel 0"
            PBBot_label.Text = "Pixel 255"

            'Populate the ComboBox with the Pixel #s here
            pixel_graph_ComboBox.Items.Clear()                      'clear the multiplot array item selector combobox
            For i = 0 To 255
                pixel_graph_ComboBox.Items.Insert(i, Str(i))     'put in the correct grating spectral data for the grating type on the board
            Next i
            pixel_graph_ComboBox.SelectedIndex = 0

            'Setup array plot for the pixel mode  here (Only re-initialize if changing groups)
            Call InitArrayPlot()
            Call StandalonePixelGraphInit()
        Else
            PixelModeToolStripMenuItem.Checked = False
            SpectrometerModeToolStripMenuItem.Checked = True       'Select this menu item
            pixel_Label.Text = "Wavelength (nm)"

            Generate_Spectral()
            PBTop_label.Text = Str(Spectral(0)) & " nm"
            PBBot_label.Text = Str(Spectral(255)) & " nm"

            'Populate the ComboBox with the wavelengths of each pixel here
            ListPixelWavelengths(0)

            'Setup array plot for the X = wavelength (nm) mode  here
            Call InitArrayPlot()
            Call StandalonePixelGraphInit()
        End If
    End Sub

    'Attribute to set/change the wavelength correspondance for spectrometer mode
    Private Sub SetSpectrometerWavelengthRangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSpectrometerWavelengthRangeToolStripMenuItem.Click
        SpectralWavelengths.Show()
    End Sub
#End Region

End Class
