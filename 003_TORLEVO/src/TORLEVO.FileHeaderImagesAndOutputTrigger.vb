' Reads the header of a binary array-board data file and prints its decoded fields into
' HeaderInfoForm's text box, saves the ProEssentials pixel graph as a fixed-size JPEG or PNG, and
' drives the board's output trigger level and external trigger mode. The header reader consumes
' fields strictly in order, so each read must match the order in which the file was written. The
' external-trigger checkbox handler works with ExtTrigger_Lockouts and SetTrigOptionsEnableState
' to hide or disable conflicting controls while trigger mode is on. It uses the shared flags
' exttrigrepeat, TEC_PollingWasEnabled and triggerEnabled to restore state when trigger mode ends.
' The output-trigger toggle keeps a level per activeboard in extTriggerState and sends it to the
' board through BoardComs, together with the SyncOutputTrigger_ComboBox index.
Imports System.IO
Imports Gigasoft.ProEssentials  'This is required to use raw ProEssentials library 
Imports Gigasoft.ProEssentials.Enums 'This is required to access the built-in enumerations

Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decodes one header field after another, advancing the reader each time, and shows the
    ''' results in HeaderInfoForm. The first string decides the layout. If it is "InGaAs" or
    ''' "PbS/PbSe", it names the array type and the description follows. Any other string is the
    ''' description itself, from a file with no array-type field. Several fields are read only to
    ''' move the stream forward, because every later value sits at a fixed position after them.
    ''' </summary>
    Private Sub ReadBinaryDataFileHeaderInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReadBinaryDataFileHeaderInformationToolStripMenuItem.Click, readbinaryheader_Button.Click
        Dim readoutdirection As Integer
        Dim integrationtime As Single
        Dim intslider As Integer
        ' Stays False for files without an array-type string, which selects the legacy decoding
        ' branches and skips the TEC block further down.
        Dim arraytypeflag As Boolean = False
        Dim arraytype As String = ""
        Dim userdescription As String = ""

        Dim ofd As New System.Windows.Forms.OpenFileDialog()
        ofd.Filter = "Array Board Data files (*.abd)|*.abd|All files (*.*)|*.*"
        ofd.FilterIndex = 1
        ofd.RestoreDirectory = True
        ofd.Title = "Select Filename to Covert To CSV"
        ' Cancelling the dialog leaves the method without opening anything or showing the form.
        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' The Using block disposes the reader and its file stream even if a read throws
            ' partway through. The explicit Close near the end only releases the stream earlier.
            Using br As New BinaryReader(File.OpenRead(ofd.FileName))
            HeaderInfoForm.Show()
            ' Assigning Text, rather than appending, clears any header shown earlier before the
            ' new file's fields are added.
            HeaderInfoForm.headerinfo_TextBox.Text = "DATAFILE: " + ofd.FileName

            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            ' ReadString expects a length-prefixed string, so the file must have been written with
            ' BinaryWriter.Write(String). The tempstring variable is reused as scratch for every
            ' field below.
            tempstring = br.ReadString 'save filetype string
            If ((tempstring = "InGaAs") Or (tempstring = "PbS/PbSe")) Then
                arraytypeflag = True
                arraytype = tempstring
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("Array Type: " + arraytype)
                userdescription = br.ReadString 'save description
            Else
                arraytypeflag = False
                userdescription = tempstring
            End If
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("DESCRIPTION: " + userdescription)
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("   ")
            tempstring = br.ReadString 'save date string
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("DATE: " + tempstring)
            tempstring = br.ReadString 'save time string
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("TIME: " + tempstring)
            Dim grabinttype As Integer
            ' The interval type selects the next field: 0 gives a Single total grab time, 1 gives
            ' an Int32 frame count, and any other value gives a Single interval time. Single and
            ' Int32 are both 4 bytes, so the stream position afterwards is the same whichever
            ' branch runs.
            grabinttype = br.ReadInt32 'get grab interval type integer
            If (grabinttype = 0) Then
                ' Str puts a leading space before non-negative numbers, which is why the values
                ' line up after their labels.
                tempstring = Str(br.ReadSingle()) 'read interval time
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("TOTAL GRAB TIME (sec): " + tempstring)
            ElseIf (grabinttype = 1) Then
                tempstring = Str(br.ReadInt32()) 'read total frames no.
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("FRAMES GRABBED:" + tempstring)
            Else
                tempstring = Str(br.ReadSingle()) 'read interval time 
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("GRAB INTERVAL TIME (sec):" + tempstring)
            End If
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("   ")
            tempstring = Str(br.ReadInt32()) 'start readout address
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("LEFT READOUT ADDRESS:            " + tempstring)
            ' The right address is stored counted from the far end and shown as 255 minus the
            ' stored value. For example, a stored 0 shows 255 and a stored 10 shows 245.
            tempstring = Str(255 - br.ReadInt32()) 'end readout address
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("RIGHT READOUT ADDRESS:           " + tempstring)
            ' Only 0 means left-to-right. Any other stored value is shown as R->L.
            readoutdirection = br.ReadInt32()
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            If (readoutdirection = 0) Then
                HeaderInfoForm.headerinfo_TextBox.AppendText("READOUT DIRECTION:                L->R")
            Else
                HeaderInfoForm.headerinfo_TextBox.AppendText("READOUT DIRECTION:                R->L")
            End If
            Dim chargewellsize As Integer
            ' A stored index from 0 to 7 maps to a capacitance. The InGaAs table doubles from
            ' 0.125 to 16 pF, while PbS/PbSe and legacy files share the 1-to-20 pF table. An index
            ' outside 0 to 7 appends no text after the newline, which leaves a blank line.
            chargewellsize = br.ReadInt32() 'charge well size
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            If (arraytypeflag = True) Then
                If (arraytype = "InGaAs") Then
                    Select Case chargewellsize
                        Case 0
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):             0.125")
                        Case 1
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):             0.25")
                        Case 2
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):             0.5")
                        Case 3
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            1")
                        Case 4
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            2")
                        Case 5
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            4")
                        Case 6
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            8")
                        Case 7
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            16")
                    End Select
                Else ' pbs/pbse 
                    Select Case chargewellsize
                        Case 0
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):             1")
                        Case 1
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):             4")
                        Case 2
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):             7")
                        Case 3
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            10")
                        Case 4
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            11")
                        Case 5
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            14")
                        Case 6
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            17")
                        Case 7
                            HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            20")
                    End Select
                End If
            Else 'datafile without array type info
                Select Case chargewellsize
                    Case 0
                        HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):             1")
                    Case 1
                        HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):             4")
                    Case 2
                        HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):             7")
                    Case 3
                        HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            10")
                    Case 4
                        HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            11")
                    Case 5
                        HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            14")
                    Case 6
                        HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            17")
                    Case 7
                        HeaderInfoForm.headerinfo_TextBox.AppendText("CHARGE WELL SIZE (pF):            20")
                End Select
            End If

            ' The integration time is inttime_min plus (slider − 1) steps of inttime_increment,
            ' truncated to 9 decimal places by Int(x·1e9)/1e9. A slider of 1 therefore gives
            ' inttime_min. For InGaAs, 0.0000105 s is subtracted before truncating, so slider 1
            ' shows inttime_min − 0.0000105.
            intslider = br.ReadInt32() 'integ time slider value
            If (arraytypeflag = True) Then
                If (arraytype = "InGaAs") Then
                    integrationtime = (Int((inttime_min + (intslider - 1) * inttime_increment - 0.0000105) * 1000000000.0)) / 1000000000.0
                Else
                    integrationtime = (Int((inttime_min + (intslider - 1) * inttime_increment) * 1000000000.0)) / 1000000000.0
                End If
            Else ' pre array type
                integrationtime = (Int((inttime_min + (intslider - 1) * inttime_increment) * 1000000000.0)) / 1000000000.0
            End If
            tempstring = Str(integrationtime)
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("INTEGRATION TIME (sec):          " + tempstring)
            ' The frame-time and second slider values are read only to stay aligned. Their text is
            ' overwritten before it is ever shown.
            tempstring = Str(br.ReadInt32()) 'frame time slider value
            tempstring = Str(br.ReadInt32()) 'outputoffset slider value
            ' The label printed for this value is OUTPUT OFFSET. The formula 2.0833·v/1023 +
            ' 0.4167 maps 0 to 0.4167 V and 1023 to 2.5 V. The value is read for every file but
            ' shown only for InGaAs.
            intslider = br.ReadInt32() 'output gain value
            If ((arraytypeflag = True) AndAlso (arraytype = "InGaAs")) Then
                tempstring = Str(2.0833 * intslider / 1023 + 0.4167)
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("OUTPUT OFFSET (V):               " + tempstring)
            End If
            ' The bias is 6·v/1023 + 6.053, truncated to 3 decimals: 0 gives 6.053 V and 1023
            ' gives 12.053 V. It is always read, printed for PbS/PbSe and legacy files, and
            ' skipped for InGaAs.
            intslider = br.ReadInt32() 'detector bias value
            If (arraytypeflag = True) Then
                If (arraytype <> "InGaAs") Then ' skip printing if InGaAs detector array
                    tempstring = Str(Int((6 * intslider / 1023 + 6.053) * 1000) / 1000)
                    HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                    HeaderInfoForm.headerinfo_TextBox.AppendText("DETECTOR BIAS VALUE (V):         " + tempstring)
                End If
            Else
                tempstring = Str(Int((6 * intslider / 1023 + 6.053) * 1000) / 1000)
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("DETECTOR BIAS VALUE (V):         " + tempstring)
            End If
            ' Only a stored 1 counts as enabled. Any other value prints "No".
            intslider = br.ReadInt32() 'exttriggerstate
            If (intslider = 1) Then
                tempstring = "Yes"
            Else
                tempstring = "No"
            End If
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("Ext TRIGGER Enabled:              " + tempstring)

            ' A stored 1 means Rising. Every other value, not only 0, prints Falling.
            intslider = br.ReadInt32() 'exttrigger activelow slider value
            If (intslider = 1) Then
                tempstring = "Rising"
            Else
                tempstring = "Falling"
            End If
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("TRIGGER POLARITY:                 " + tempstring)
            ' A stored 1 means Dual edge. Any other value prints Single.
            intslider = br.ReadInt32() 'exttrigger single shot mode slider value
            If (intslider = 1) Then
                tempstring = "Dual"
            Else
                tempstring = "Single"
            End If
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("TRIGGER EDGE MODE:                " + tempstring)
            ' A slider of 0 prints the fixed 0.00000102 s. Otherwise the delay is triggerdelayMin
            ' plus (slider − 1) steps of triggerdelayInc, so a slider of 1 gives triggerdelayMin.
            intslider = br.ReadInt32() 'exttrigger delay slider value
            If (intslider = 0) Then
                tempstring = Str(0.00000102)
            Else
                tempstring = Str(triggerdelayMin + (intslider - 1) * triggerdelayInc)
            End If
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("TRIGGER DELAY TIME (sec):        " + tempstring)
            ' Only a stored 1 reads as Enabled.
            intslider = br.ReadInt32() 'exttrigger delay state
            If (intslider = 1) Then
                tempstring = "Enabled"
            Else
                tempstring = "Not Enabled"
            End If
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("TRIGGER DELAY MODE:               " + tempstring)
            ' These three integers are printed exactly as stored, with no scaling.
            tempstring = Str(br.ReadInt32()) 'HideBadPixelsFlag
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("HIDE BAD PIXELS FLAG:            " + tempstring)
            tempstring = Str(br.ReadInt32()) 'NumBadpixels
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("NUMBER OF BAD PIXELS:            " + tempstring)
            tempstring = Str(br.ReadInt32()) 'Conversion Factor
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            HeaderInfoForm.headerinfo_TextBox.AppendText("CONVERSION FACTOR (Counts/Volt): " + tempstring)
            ' Six Int32 fields (24 bytes) are read and discarded so that the TEC block and the
            ' data type flag are read from the right offset.
            tempstring = Str(br.ReadInt32()) 'Bias Board Demand flag
            tempstring = Str(br.ReadInt32()) 'Bias Board Demand 
            tempstring = Str(br.ReadInt32()) 'gskim 
            tempstring = Str(br.ReadInt32()) 'gssk
            tempstring = Str(br.ReadInt32()) 'gswk
            tempstring = Str(br.ReadInt32()) 'gbg1
            ' Only files that carry an array-type string contain the three TEC integers. Reading
            ' them from a legacy file would shift the data type flag onto the wrong bytes.
            If (arraytypeflag = True) Then 'read tec set point, tec on/off and stable flag
                intslider = br.ReadInt32() 'tec set point
                If (arraytype = "InGaAs") Then
                    ' The stored set point is converted with ComputeTECSetPointTempV2, using
                    ' argument 1 and a Boolean that is True only for InGaAs. The result is
                    ' truncated to 2 decimals. CStr is used here instead of Str, so no leading
                    ' space is added.
                    tempstring = CStr(Int(ComputeTECSetPointTempV2(intslider, 1, True) * 100) / 100) 'tec set point Deg C RTD 1, InGaAs
                Else ' pbs/PbSe data
                    tempstring = CStr(Int(ComputeTECSetPointTempV2(intslider, 1, False) * 100) / 100) 'tec set point Deg C RTD 1, PbSe
                End If
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("TEC Set Point (deg C):            " + tempstring)
                Dim tecpower As Integer
                ' 0 means Off, and any other value prints On.
                tecpower = br.ReadInt32() 'tec power flag
                If (tecpower = 0) Then
                    tempstring = "Off"
                Else
                    tempstring = "On"
                End If
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("TEC Power:                        " + tempstring)
                ' The stability flag is always read to keep the stream aligned, but it is
                ' interpreted only when the power flag is exactly 1. A power value such as 2
                ' prints "On" with stability "N/A".
                intslider = br.ReadInt32() 'tec stability flag
                If (tecpower = 1) Then
                    If (intslider = 0) Then
                        tempstring = "Not Stable"
                    Else
                        tempstring = "Stable"
                    End If
                Else
                    tempstring = "N/A"
                End If
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("TEC Stability:                    " + tempstring)
            End If
            ' This is the last field read: 0 means raw ROIC output, and any other value means
            ' corrected data.
            intslider = br.ReadInt32() 'Data Type flag
            If (intslider = 0) Then
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("Saved Data Type: ROIC Raw Output")
            Else
                HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
                HeaderInfoForm.headerinfo_TextBox.AppendText("Saved Data Type: Post Process Corrected")
            End If
            HeaderInfoForm.headerinfo_TextBox.AppendText(Environment.NewLine)
            br.Close()
            End Using

        End If
    End Sub
    ''' <summary>
    ''' Renders the graph at a fixed 800×600 pixels, whatever its size on screen, and writes it only
    ''' if the user confirms a file name.
    ''' </summary>
    Private Sub SaveGraphImageToJPGFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveGraphImageToJPGFileToolStripMenuItem.Click, savepixelchart_jpg_Button.Click
        Dim sfd As New System.Windows.Forms.SaveFileDialog()
        sfd.Filter = "Pixel Stream Graph as JPEG (*.jpg)|*.jpg|All files (*.*)|*.*"
        sfd.FilterIndex = 1
        sfd.RestoreDirectory = True
        sfd.Title = "Select Filename to Save as JPG"
        If (sfd.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            'OK BUTTON CLICKED
            GraphArray.PeFunction.Image.JpegToFile(800, 600, sfd.FileName)
        End If

    End Sub
    ''' <summary>
    ''' Same as the JPEG export, but writes a PNG file at the same fixed 800×600 size.
    ''' </summary>
    Private Sub SaveGraphImageToPNGFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveGraphImageToPNGFileToolStripMenuItem.Click, savepixelchart_png_Button.Click
        Dim sfd As New System.Windows.Forms.SaveFileDialog()
        sfd.Filter = "Pixel Stream Graph as PNG (*.png)|*.png|All files (*.*)|*.*"
        sfd.FilterIndex = 1
        sfd.RestoreDirectory = True
        sfd.Title = "Select Filename to Save as PNG"
        If (sfd.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            'OK BUTTON CLICKED
            GraphArray.PeFunction.Image.PngToFile(800, 600, sfd.FileName)
        End If
    End Sub
    Private Sub exttrigger_Button_Click(sender As Object, e As EventArgs) Handles exttrigger_Button.Click
        SetDaExtTrigger()
    End Sub
    ''' <summary>
    ''' Flips the stored output level for activeboard. A stored 0 becomes 1, and any other value
    ''' becomes 0. The button is relabelled to offer the opposite level, and the level is sent
    ''' together with the current sync-mode index. When NumBoards is 0, nothing changes, including
    ''' the UI.
    ''' </summary>
    Private Sub SetDaExtTrigger()
        If (NumBoards = 0) Then
            Exit Sub
        End If
        If (extTriggerState(activeboard) = 0) Then ' set it to '1'
            extTriggerState(activeboard) = 1
            exttrigger_Button.Text = "Set External Trigger Out to Logic '0'"
            triggerstate_Label.Text = "Output Trigger State = 1"
        Else
            extTriggerState(activeboard) = 0
            exttrigger_Button.Text = "Set External Trigger Out to Logic '1'"
            triggerstate_Label.Text = "Output Trigger State = 0"
        End If
        ' The status returned by SetOutputTriggerLevel is stored in comstat but not checked here.
        comstat = 0
        comstat = BoardComs.SetOutputTriggerLevel(activeboard, extTriggerState(activeboard), SyncOutputTrigger_ComboBox.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Index 1 hides the manual level toggle and its label, and every other index shows them. The
    ''' visibility changes even with no boards. The board then receives the new mode along with the
    ''' level it already had, so the level itself is unchanged.
    ''' </summary>
    Private Sub SyncOutputTrigger_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SyncOutputTrigger_ComboBox.SelectedIndexChanged
        If (SyncOutputTrigger_ComboBox.SelectedIndex = 1) Then
            exttrigger_Button.Visible = False
            triggerstate_Label.Visible = False
        Else
            exttrigger_Button.Visible = True
            triggerstate_Label.Visible = True
        End If

        If (NumBoards = 0) Then
            Exit Sub
        End If
        comstat = BoardComs.SetOutputTriggerLevel(activeboard, extTriggerState(activeboard), SyncOutputTrigger_ComboBox.SelectedIndex)
    End Sub
    ''' <summary>
    ''' With NumBoards at 0, the checkbox keeps its new state and nothing is sent to the board.
    ''' </summary>
    Private Sub exttriggerEnabled_CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles exttriggerEnabled_CheckBox.CheckedChanged
        Dim answer As MsgBoxResult
        If (NumBoards = 0) Then
            Exit Sub
        End If
        If (exttriggerEnabled_CheckBox.Checked = True) Then
            'check if user has set up external trigger Input Pulse
            If (suppresstrigquestion = False) Then
                answer = MsgBox("Is External Trigger Signal Connected and Running?", vbYesNo, "External Trigger Input State")
                If (answer <> vbYes) Then 'user did not connect trigger signal input
                    MsgBox("Connect external trigger and try again, Ext Trigger not Set", vbInformation, "External Trigger Mode Result")
                    ' Setting Checked to False here raises CheckedChanged again. That runs the
                    ' unchecked branch below before this Exit Sub is reached.
                    exttriggerEnabled_CheckBox.Checked = False
                    Exit Sub
                End If
            End If ' end check for input pulse

            ' The TEC polling state is saved so the unchecked branch can restore it. Polling and
            ' manual TEC updates stay off while trigger mode is active, and the TEC status labels
            ' show N/A.
            If (TEC_Polling_CheckBox.Checked = True) Then 'disable tec polling
                TEC_PollingWasEnabled = True
            Else
                TEC_PollingWasEnabled = False
            End If
            TEC_Polling_CheckBox.Checked = False
            TEC_Polling_CheckBox.Enabled = False
            UpdateTECStatus_Button.Enabled = False
            TECStable_ToolStripStatusLabel.Text = "N/A"
            tecStabilityValue_ToolStripStatusLabel.Text = "N/A"
            tecStatus_stability_Label.ForeColor = Color.Black
            tecStatus_stability_Label.Text = "N/A"
            tecStatus_cooling_Label.ForeColor = Color.Black
            tecStatus_cooling_Label.Text = "N/A"
            ExtTrigger_Lockouts(1)
            exttrigrepeat = 0
            comstat = 0
            ' comstat is reset first so that a return value of 0 is read as failure in the check
            ' below. The UI is switched to enabled before the result is known, then reverted if
            ' the call fails.
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 1)
            triggerEnabled = 1
            extTriggerstate_ToolStripStatusLabel.ForeColor = Color.Green
            extTriggerstate_ToolStripStatusLabel.Text = "Enabled"
            SetTrigOptionsEnableState(False) 'disable most of trigger options
            If (comstat = 0) Then
                ' exttrigrepeat is held at 1 while the box is unchecked programmatically. In the
                ' re-entrant call, this makes the unchecked branch skip sending mode 0 and
                ' re-enabling the trigger options. That call still restores TEC polling and
                ' removes the lockouts. This call then sets the status to Not Enabled itself.
                exttrigrepeat = 1
                exttriggerEnabled_CheckBox.Checked = False
                exttrigrepeat = 0
                triggerEnabled = 0
                extTriggerstate_ToolStripStatusLabel.ForeColor = Color.Red
                extTriggerstate_ToolStripStatusLabel.Text = "Not Enabled"
            End If
        Else
            ' On a normal uncheck, trigger mode is cleared on the board, the status is reset, and
            ' the trigger options are enabled again.
            If (exttrigrepeat <> 1) Then 'drop trigger mode
                comstat = 0
                comstat = BoardComs.SetExternalTriggerMode(activeboard, 0)
                triggerEnabled = 0
                extTriggerstate_ToolStripStatusLabel.ForeColor = Color.Red
                extTriggerstate_ToolStripStatusLabel.Text = "Not Enabled"
                SetTrigOptionsEnableState(True) 'enable most of trigger options
            End If
            If (TEC_PollingWasEnabled = True) Then 'enable tec polling
                TEC_Polling_CheckBox.Checked = True
            Else
                TEC_Polling_CheckBox.Checked = False
            End If
            TEC_Polling_CheckBox.Enabled = True
            UpdateTECStatus_Button.Enabled = True
            ExtTrigger_Lockouts(0)
        End If
    End Sub
    ''' <summary>
    ''' A trigstate of 1 hides or disables the readout, bad-pixel, EEPROM, file-system, bias and
    ''' integration-time controls, and shows placeholder labels in their place. Any other value
    ''' reverses this. The TEC set-point group is toggled only when TECInstalledFlag is 1.
    ''' </summary>
    Private Sub ExtTrigger_Lockouts(ByVal trigstate As Integer)
        If (trigstate = 1) Then

            ReadoutStart_TrackBar.Enabled = False
            ReadoutStart_TrackBar.Hide()
            ReadoutStop_TrackBar.Enabled = False
            ReadoutStop_TrackBar.Hide()
            readoutorder_CheckBox.Enabled = False
            readoutorder_CheckBox.Hide()
            fullframeread_Button.Enabled = False
            fullframeread_Button.Hide()
            Label_Readoutsettings.Visible = True
            GroupBox_BadPixelComms.Hide()
            Label_BadPixelComms.Visible = True
            GroupBox_BoardEEPROM.Hide()
            GroupBox_BoardFileSystem.Hide()
            Label_BrdSettings.Visible = True
            UserEEPROM_GroupBox.Hide()
            EEPROM_TextBox.Hide()
            EEPROM_Lockout_Label.Visible = True
            DACVoltagesGroup.Hide()
            GSKIMBiasBox.Hide()
            DETCOMGroupBox.Hide()
            biasdisabled_Label.Visible = True
            inttime_TrackBar.Hide()
            int_slider_Label.Visible = True
            If (ArrayBoardData.TECInstalledFlag = 1) Then
                TECSetPoint_GroupBox.Hide()
                TEC_extTrig_Label.Visible = True
            End If
        Else
            ReadoutStart_TrackBar.Enabled = True
            ReadoutStart_TrackBar.Show()
            ReadoutStop_TrackBar.Enabled = True
            ReadoutStop_TrackBar.Show()
            readoutorder_CheckBox.Enabled = True
            readoutorder_CheckBox.Show()
            fullframeread_Button.Enabled = True
            fullframeread_Button.Show()
            Label_Readoutsettings.Visible = False
            GroupBox_BadPixelComms.Show()
            Label_BadPixelComms.Visible = False
            GroupBox_BoardEEPROM.Show()
            GroupBox_BoardFileSystem.Show()
            Label_BrdSettings.Visible = False
            UserEEPROM_GroupBox.Show()
            EEPROM_TextBox.Show()
            EEPROM_Lockout_Label.Visible = False
            ' Locking hides all three bias groups whatever the firmware. Unlocking with
            ' firmwarenumb above 900 shows only GSKIMBiasBox, so DACVoltagesGroup and
            ' DETCOMGroupBox stay hidden on that firmware.
            If (firmwarenumb > 900) Then
                GSKIMBiasBox.Show()
            Else ' array board R4 control bias
                DACVoltagesGroup.Show()
                GSKIMBiasBox.Show()
                DETCOMGroupBox.Show()
            End If
            biasdisabled_Label.Visible = False
            inttime_TrackBar.Show()
            int_slider_Label.Visible = False
            If (ArrayBoardData.TECInstalledFlag = 1) Then
                TECSetPoint_GroupBox.Show()
                TEC_extTrig_Label.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enables or disables the polarity, edge-mode and delay-mode combo boxes, the delay trackbar
    ''' and the nine preset delay buttons together. This keeps them consistent while external
    ''' trigger mode is on.
    ''' </summary>
    Private Sub SetTrigOptionsEnableState(ByVal enablestate As Boolean)
        If (enablestate = True) Then
            triggerpolarity_ComboBox.Enabled = True
            triggeredgemode_ComboBox.Enabled = True
            triggerdelaymode_ComboBox.Enabled = True
            triggerdelay_TrackBar.Enabled = True
            trigdelay_min_Button.Enabled = True
            trigdelay_100us_Button.Enabled = True
            trigdelay_200us_Button.Enabled = True
            trigdelay_500us_Button.Enabled = True
            trigdelay_1ms_Button.Enabled = True
            trigdelay_2ms_Button.Enabled = True
            trigdelay_5ms_Button.Enabled = True
            trigdelay_10ms_Button.Enabled = True
            trigdelay_max_Button.Enabled = True
        Else
            triggerpolarity_ComboBox.Enabled = False
            triggeredgemode_ComboBox.Enabled = False
            triggerdelaymode_ComboBox.Enabled = False
            triggerdelay_TrackBar.Enabled = False
            trigdelay_min_Button.Enabled = False
            trigdelay_100us_Button.Enabled = False
            trigdelay_200us_Button.Enabled = False
            trigdelay_500us_Button.Enabled = False
            trigdelay_1ms_Button.Enabled = False
            trigdelay_2ms_Button.Enabled = False
            trigdelay_5ms_Button.Enabled = False
            trigdelay_10ms_Button.Enabled = False
            trigdelay_max_Button.Enabled = False
        End If
    End Sub
End Class
