' Gives the main form its burn-in log writing, its automatic offset-correction switch, on-plane
' calibration, board-type UI setup and pushbroom display sizing. Burnin_CreateLogFile writes one
' binary header file per burn-in board from settings read back from that board plus form-level
' arrays. The auto-correct toggle and its timer share autocorrect_enabled and
' autocorrect_PerformCorrection: the toggle arms or stops the timer, and each tick only raises the
' flag. The pushbroom handlers all write the same shared geometry (pwidth, pheight, array_size,
' array_shift_size, PBZoomfactor) and reallocate PBArray, so the last view or size chosen decides
' the buffer shape.
Imports System.IO
Imports Gigasoft.ProEssentials.Enums
Imports System.Runtime.InteropServices
Imports Gigasoft.ProEssentials
Imports ArrayBoardR6_Lib
Imports System.ComponentModel

Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the log only when CreateLogFile is True, and clears it before the loop, so a later
    ''' call does nothing until the flag is set again. The write order below is the file layout, and
    ''' anything reading these files must follow the same order field by field.
    ''' </summary>
    Sub Burnin_CreateLogFile()
        ' Holds 23 Int32 values (indices 0 to 22) for ReadBackSettings. Only indices 0 to 21 are
        ' written below.
        Dim tLineIn(22) As Int32
        Dim FileToWrite As BinaryWriter
        Dim tDummySingleF As Single = 1.0F
        Dim tDummySingle As Single = 0.0F
        Dim tDummyint As Integer = 0
        Dim tDummyBigint As Integer = 1

        If CreateLogFile = True Then
            CreateLogFile = False
            For j As Integer = 0 To BurnBoards - 1

                comstat = 0
                ' The comstat result is stored but not tested, so the header is written from
                ' whatever tLineIn holds after the call.
                comstat = BoardComs.ReadBackSettings(j, tLineIn)

                ' FileMode.Create replaces any existing file of that name, so each call starts the
                ' board's log afresh.
                FileToWrite = New BinaryWriter(File.Open(LogDataFilename(j), FileMode.Create))
                ' BinaryWriter.Write(String) writes a length prefix before the text, so the reader
                ' must read it back as a length-prefixed string.
                FileToWrite.Write("Burn in log for array board " & Trim(Str(j)))
                FileToWrite.Write(Today())
                FileToWrite.Write(TimeOfDay())


                ' The literal 2 is an Integer, so it goes out as a 4-byte Int32 giving the count
                ' of settings lines that follow.
                FileToWrite.Write(2) ' Number of lines of data.
                FileToWrite.Write(DataIntervalTime)

                ' First settings line: read-back values 0 to 8, nine Int32s.
                For i As Integer = 0 To 8 ' Line 1 of data in file.
                    FileToWrite.Write(tLineIn(i))
                Next

                ' A zero Int32 is written in the PostageCode slot between the two settings lines.
                FileToWrite.Write(tDummyint) ' PostageCode

                ' Second settings line: read-back values 9 to 21, thirteen Int32s.
                For i As Integer = 9 To 21 ' Line 2 of data in file.
                    FileToWrite.Write(tLineIn(i))
                Next

                ' PostCorrFlag is written as an Int32 from the burn-in form's checkbox, 0 when it
                ' is unchecked and 1 when it is checked.
                If DetectorBurnInForm.Burnin_PostCorr_CheckBox.Checked = False Then
                    FileToWrite.Write(tDummyint) 'PostCorrFlag
                Else
                    FileToWrite.Write(tDummyBigint) 'PostCorrFlag
                End If

                FileToWrite.Write(tDummyint) 'Lockval

                FileToWrite.Write(WavelengthMin) 'WavelengthMin
                FileToWrite.Write(WavelengthMax) 'WavelengthMax


                For i As Integer = 0 To 255
                    ' The bad-pixel row is chosen by read-back value 2, not by the board index j,
                    ' so that setting must be a valid first index into BadPixelMap.
                    FileToWrite.Write(BadPixelMap(tLineIn(2), i))
                Next

                For i As Integer = 0 To 255
                    ' Writes this board's 256 post-correction coefficients, indexed by j.
                    FileToWrite.Write(BurninPostCoeff(j, i))
                Next

                For i As Integer = 0 To 255
                    ' Fills 256 Single slots with 1.0.
                    FileToWrite.Write(tDummySingleF)
                Next

                ' Five Single trailer values follow. OpassM is 1.0 and the other four are 0.0.
                FileToWrite.Write(tDummySingle) ' OassAvg
                FileToWrite.Write(tDummySingleF) ' OpassM
                FileToWrite.Write(tDummySingle) ' OpassB
                FileToWrite.Write(tDummySingle) ' GpassM
                FileToWrite.Write(tDummySingle) ' GpassB

                ' The "EOH" string marks the end of the header. Like the title, it is written with
                ' a length prefix.
                FileToWrite.Write("EOH")

                FileToWrite.Close()
            Next
        End If
    End Sub

    Private Sub autocorrect_Button_Click(sender As Object, e As EventArgs) Handles autocorrect_Button.Click
        AutoCorrection.Show()
    End Sub

    ''' <summary>
    ''' Opens the same AutoCorrection form as the button and menu handlers around it. This handler
    ''' has no Handles clause, so it runs only if it is wired up elsewhere.
    ''' </summary>
    Private Sub setupAutoOffset_Button_Click(sender As Object, e As EventArgs)
        AutoCorrection.Show()
    End Sub

    Private Sub SetupAutoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetupAutoToolStripMenuItem.Click
        AutoCorrection.Show()
    End Sub

    Private Sub autoOffset_Button_Click(sender As Object, e As EventArgs) Handles autoOffset_Button.Click
        AutoCorrectOnOffToggle()
    End Sub

    Private Sub AutoCorrectOFFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutoCorrectOFFToolStripMenuItem.Click
        AutoCorrectOnOffToggle()
    End Sub

    ''' <summary>
    ''' Flips auto offset correction between on and off, and keeps the menu item and the button
    ''' showing the same state. Nothing happens when no boards are present. Values of
    ''' autocorrect_enabled other than 0 or 1 match neither case and are left as they are.
    ''' </summary>
    Private Sub AutoCorrectOnOffToggle()

        If NumBoards <> 0 Then

            Select Case autocorrect_enabled

                Case 0

                    ' Clears any correction request still pending, so the first request comes from
                    ' a full timer interval after switching on.
                    autocorrect_PerformCorrection = 0
                    autocorrect_enabled = 1
                    ' A Windows Forms Timer interval is in milliseconds, so autocorrect_Interval
                    ' sets the gap between correction requests.
                    Autocorrect_Timer.Interval = autocorrect_Interval
                    Autocorrect_Timer.Enabled = True
                    Autocorrect_Timer.Start()
                    AutoCorrectOFFToolStripMenuItem.BackColor = Color.LightGreen   ' Shows Auto correct is ON.
                    AutoCorrectOFFToolStripMenuItem.Text = "Auto Offset Correct ON"
                    autoOffset_Button.BackColor = Color.LightGreen
                    autoOffset_Button.Text = "Auto Offset Correct ON"

                Case 1

                    ' Clears the request flag as well as stopping the timer, so no request left
                    ' over from a tick survives switching off.
                    autocorrect_PerformCorrection = 0
                    autocorrect_enabled = 0
                    Autocorrect_Timer.Stop()
                    Autocorrect_Timer.Enabled = False
                    AutoCorrectOFFToolStripMenuItem.BackColor = Color.OrangeRed    ' Shows Auto correct is off. 
                    AutoCorrectOFFToolStripMenuItem.Text = "Auto Offset Correct OFF"
                    autoOffset_Button.BackColor = Color.OrangeRed
                    autoOffset_Button.Text = "Auto Offset Correct OFF"

            End Select

        End If

    End Sub

    ''' <summary>
    ''' A tick does no correction itself. It only sets the request flag to 1, which stays set until
    ''' something resets it, such as the toggle.
    ''' </summary>
    Private Sub Autocorrect_Timer_Tick(sender As Object, e As EventArgs) Handles Autocorrect_Timer.Tick
        autocorrect_PerformCorrection = 1
    End Sub

    ''' <summary>
    ''' Runs an on-plane calibration on the active board, then optionally a post-offset correction.
    ''' Exits at once when no boards are present.
    ''' </summary>
    Sub Auto_CalibrateWithOutSkim()


        Dim caltime As Double

        If NumBoards = 0 Then
            Exit Sub
        End If

        ' The external trigger is switched off for the calibration and switched back on
        ' afterwards, based on triggerEnabled, which this method does not change.
        If triggerEnabled = 1 Then    ' If trigger is enabled, disable it during calibration.
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 0)
        End If

        Me.Cursor = Cursors.WaitCursor

        GraphArray.Cursor = Cursors.WaitCursor
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.WaitCursor
        calstartdialog.Cursor = Cursors.WaitCursor
        calstartdialog.Show()
        ' Lets the dialog and the wait cursors paint before the blocking CalibrateArray call holds
        ' the UI thread.
        Application.DoEvents() 'Update the Screen
        comstat = 0

        ' caltime is filled by the call and is shown in milliseconds.
        comstat = BoardComs.CalibrateArray(activeboard, 0, caltime)
        ' Truncates to two decimals. For example, 12.3456 becomes Int(1234.56) = 1234, then 12.34.
        ' Str adds a leading space for positive numbers, giving " 12.34 ms".
        caltime_TextBox.Text = Str(Int(caltime * 100) / 100) & " ms"

        calstartdialog.Hide()

        Me.Cursor = Cursors.Default
        GraphArray.Cursor = Cursors.Default
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.Default
        calstartdialog.Cursor = Cursors.Default
        UpdatePotValuesFromPIC()
        ' Marks the active board as on-plane corrected and clears its uniformity coefficients
        ' after the calibration.
        OnPlaneCorrected(activeboard) = 1
        ClearDaUniformityCoeffs(activeboard)

        pixeldatatype_Label.Text = "On Plane Offset Corrected"  ' "Live" is on plane

        ' The post-offset step runs for the off-plane-only and the on-and-off-plane choices. With
        ' on-plane-only selected, calibration stops here.
        If AutoCorrection.auto_offplaneOnly_RadioButton.Checked = True Or AutoCorrection.auto_onAndoffplane_RadioButton.Checked = True Then
            PerformDaPostOffsetCorrection()
        End If

        If triggerEnabled = 1 Then    ' Now check if trigger was originally enabled, and re enable if required. 
            comstat = BoardComs.SetExternalTriggerMode(activeboard, 1)
        End If

        OnPlaneOffsetDone = 1

    End Sub

    ''' <summary>
    ''' Switches the form between the InGaAs board layout and the standard one. Each control hidden
    ''' in one branch is shown in the other, so calling it again with the other value fully reverses
    ''' the change.
    ''' </summary>
    Private Sub SetupBoardType(InGaAs As Boolean)

        If InGaAs = True Then
            int_10us_Button.Hide()
            int_20us_Button.Hide()
            IntRange_Label.Text = "NOTE: IntMin = 28.725us, IntInc = 3.2us, IntMax = 209.7ms"

            ' The list is cleared before inserting, so repeated calls do not duplicate entries.
            ' Both lists have eight entries and both select index 7, the largest capacitance.
            chargewell_ComboBox.Items.Clear()     ' Array InGaAs board.
            chargewell_ComboBox.Items.Insert(0, "0.125pF")
            chargewell_ComboBox.Items.Insert(1, "0.250pF")
            chargewell_ComboBox.Items.Insert(2, "0.500pF")
            chargewell_ComboBox.Items.Insert(3, "1pF")
            chargewell_ComboBox.Items.Insert(4, "2pF")
            chargewell_ComboBox.Items.Insert(5, "4pF")
            chargewell_ComboBox.Items.Insert(6, "8pF")
            chargewell_ComboBox.Items.Insert(7, "16pF")
            chargewell_ComboBox.SelectedIndex = 7

            OnPlaneCorrBox.Hide()
            AutoPostOffsetCorrect_CheckBox.Hide()

            OnPlaneCalibrationToolStripMenuItem.Visible = False
            DisplayDetectorDarkCurrentUniformityToolStripMenuItem.Visible = False
            EstimateAndDisplayDetectorImpedancesToolStripMenuItem.Visible = False
            DisplayDetectorBurnInDialogToolStripMenuItem.Visible = False

            ReadoutGroupBox.Hide()
            DACVoltagesGroup.Hide()
            DETCOMGroupBox.Hide()

            GSKIMLabel.Text = "Output Offset"
            GSKAutoLabel.Hide()

            'Setup Auto inerface parameters.

            AutoCorrection.auto_offplaneOnly_RadioButton.Hide()    ' For PBs only.
            AutoCorrection.auto_onplaneOnly_RadioButton.Hide()     ' For PBs only
            AutoCorrection.auto_onAndoffplane_RadioButton.Hide()   ' For PBs only
            AutoCorrection.PBs_Label.Hide()
            AutoCorrection.InGaAs_Label.Show()

        Else

            int_10us_Button.Show()
            int_20us_Button.Show()
            IntRange_Label.Text = "NOTE: IntMin = 4.025us, IntInc = 3.2us, IntMax = 209.72ms"

            chargewell_ComboBox.Items.Clear()      ' Standard board.
            chargewell_ComboBox.Items.Insert(0, "1pF")
            chargewell_ComboBox.Items.Insert(1, "4pF")
            chargewell_ComboBox.Items.Insert(2, "7pF")
            chargewell_ComboBox.Items.Insert(3, "10pF")
            chargewell_ComboBox.Items.Insert(4, "11pF")
            chargewell_ComboBox.Items.Insert(5, "14pF")
            chargewell_ComboBox.Items.Insert(6, "17pF")
            chargewell_ComboBox.Items.Insert(7, "20pF")
            chargewell_ComboBox.SelectedIndex = 7

            OnPlaneCorrBox.Show()
            AutoPostOffsetCorrect_CheckBox.Show()

            OnPlaneCalibrationToolStripMenuItem.Visible = True
            DisplayDetectorDarkCurrentUniformityToolStripMenuItem.Visible = True
            EstimateAndDisplayDetectorImpedancesToolStripMenuItem.Visible = True
            DisplayDetectorBurnInDialogToolStripMenuItem.Visible = True

            ReadoutGroupBox.Show()
            DACVoltagesGroup.Show()
            DETCOMGroupBox.Show()

            GSKIMLabel.Text = "GSKIM"
            GSKAutoLabel.Show()

            'Setup Auto inerface parameters.

            AutoCorrection.auto_offplaneOnly_RadioButton.Show()    ' For PBs only.
            AutoCorrection.auto_onplaneOnly_RadioButton.Show()     ' For PBs only
            AutoCorrection.auto_onAndoffplane_RadioButton.Show()   ' For PBs only
            AutoCorrection.PBs_Label.Show()
            AutoCorrection.InGaAs_Label.Hide()

        End If

    End Sub

    ''' <summary>
    ''' The menu check mark is toggled by hand here and tracks whether the standalone pixel-stream
    ''' window is shown.
    ''' </summary>
    Private Sub StandalonePixelStreamChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandalonePixelStreamChartToolStripMenuItem.Click

        If (StandalonePixelStreamChartToolStripMenuItem.Checked = True) Then
            StandalonePixelStreamChartToolStripMenuItem.Checked = False
            DisplayPixelStream.Hide()
            Return
        End If

        StandalonePixelStreamChartToolStripMenuItem.Checked = True
        DisplayPixelStream.Show()


    End Sub

    Private Sub EmbeddedPushbroomImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmbeddedPushbroomImageToolStripMenuItem.Click
        EmbededPushbroomSet()
    End Sub

    ''' <summary>
    ''' Shows the pushbroom image inside the main form and hides the standalone window. The image
    ''' width comes from setpbwidth_ComboBox, and the height is always 256. A SelectedIndex outside
    ''' 0 to 2 switches the view but leaves the geometry and the buffer unchanged.
    ''' </summary>
    Sub EmbededPushbroomSet()
        EmbeddedPushbroomImageToolStripMenuItem.Checked = True
        StandalonePushbroomeImageToolStripMenuItem.Checked = False

        PB256X256ToolStripMenuItem.Checked = False
        PB512X256ToolStripMenuItem.Checked = False
        PB768X256ToolStripMenuItem.Checked = False
        PB512X512ToolStripMenuItem.Checked = False
        PB1024X512ToolStripMenuItem.Checked = False

        Pushbroom_PictureBox.Show()
        PBTop_label.Show()
        PBBot_label.Show()

        Pushbroom.Hide()

        ' Width can be chosen only in embedded mode. The standalone size handlers disable this
        ' combo box.
        setpbwidth_ComboBox.Enabled = True

        Select Case setpbwidth_ComboBox.SelectedIndex

            Case 0

                pwidth = 256
                pheight = 256
                ' For 256 x 256, array_size is 65536 and array_shift_size is 65536 - 256 = 65280,
                ' which is all but one 256-value column.
                array_size = pwidth * pheight
                array_shift_size = array_size - pheight
                ' In VB, ReDim takes the upper bound, so PBArray gets array_size + 1 elements. It
                ' is reallocated empty, so the previous image data is lost.
                ReDim PBArray(array_size)

                ' The picture box left edge moves by half the width change so its centre stays at
                ' x = 455: 327 + 128, 199 + 256 and 71 + 384 all give 455.
                Pushbroom_PictureBox.Location = New System.Drawing.Point(327, 150)

                Pushbroom_PictureBox.Width = pwidth

                ' The labels sit 6 pixels past the image's right edge, for example 327 + 256 + 6 =
                ' 589.
                PBTop_label.Location = New System.Drawing.Point(589, 146)
                PBBot_label.Location = New System.Drawing.Point(589, 395)

            Case 1

                pwidth = 512
                pheight = 256
                array_size = pwidth * pheight
                array_shift_size = array_size - pheight
                ReDim PBArray(array_size)

                Pushbroom_PictureBox.Location = New System.Drawing.Point(199, 150)

                Pushbroom_PictureBox.Width = pwidth

                PBTop_label.Location = New System.Drawing.Point(717, 146)
                PBBot_label.Location = New System.Drawing.Point(717, 395)

            Case 2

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

    ''' <summary>
    ''' Each standalone size handler follows the same pattern. It checks only its own size item,
    ''' hides the embedded image, and sizes the Pushbroom window to the picture plus 18 pixels wide
    ''' and 40 high (256 gives 274 by 296).
    ''' </summary>
    Private Sub PB256X256ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PB256X256ToolStripMenuItem.Click

        EmbeddedPushbroomImageToolStripMenuItem.Checked = False
        StandalonePushbroomeImageToolStripMenuItem.Checked = True
        PB256X256ToolStripMenuItem.Checked = True
        PB512X256ToolStripMenuItem.Checked = False
        PB768X256ToolStripMenuItem.Checked = False
        PB512X512ToolStripMenuItem.Checked = False
        PB1024X512ToolStripMenuItem.Checked = False

        Pushbroom_PictureBox.Hide()
        PBTop_label.Hide()
        PBBot_label.Hide()

        Pushbroom.Show()

        setpbwidth_ComboBox.Enabled = False

        Pushbroom.PBPictureBox.Width = 256
        Pushbroom.PBPictureBox.Height = 256

        PBZoomfactor = 1

        Pushbroom.Width = 274
        Pushbroom.Height = 296

        pwidth = 256
        pheight = 256
        array_size = pwidth * pheight
        array_shift_size = array_size - pheight
        ReDim PBArray(array_size)

    End Sub

    Private Sub PB512X256ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PB512X256ToolStripMenuItem.Click

        EmbeddedPushbroomImageToolStripMenuItem.Checked = False
        StandalonePushbroomeImageToolStripMenuItem.Checked = True
        PB256X256ToolStripMenuItem.Checked = False
        PB512X256ToolStripMenuItem.Checked = True
        PB768X256ToolStripMenuItem.Checked = False
        PB512X512ToolStripMenuItem.Checked = False
        PB1024X512ToolStripMenuItem.Checked = False

        Pushbroom_PictureBox.Hide()
        PBTop_label.Hide()
        PBBot_label.Hide()

        Pushbroom.Show()

        setpbwidth_ComboBox.Enabled = False

        Pushbroom.PBPictureBox.Width = 512
        Pushbroom.PBPictureBox.Height = 256

        PBZoomfactor = 1

        Pushbroom.Width = 530
        Pushbroom.Height = 296

        pwidth = 512
        pheight = 256
        array_size = pwidth * pheight
        array_shift_size = array_size - pheight
        ReDim PBArray(array_size)

    End Sub

    Private Sub PB768X256ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PB768X256ToolStripMenuItem.Click

        EmbeddedPushbroomImageToolStripMenuItem.Checked = False
        StandalonePushbroomeImageToolStripMenuItem.Checked = True
        PB256X256ToolStripMenuItem.Checked = False
        PB512X256ToolStripMenuItem.Checked = False
        PB768X256ToolStripMenuItem.Checked = True
        PB512X512ToolStripMenuItem.Checked = False
        PB1024X512ToolStripMenuItem.Checked = False

        Pushbroom_PictureBox.Hide()
        PBTop_label.Hide()
        PBBot_label.Hide()

        Pushbroom.Show()

        setpbwidth_ComboBox.Enabled = False

        Pushbroom.PBPictureBox.Width = 768
        Pushbroom.PBPictureBox.Height = 256

        PBZoomfactor = 1

        Pushbroom.Width = 786
        Pushbroom.Height = 296

        pwidth = 768
        pheight = 256
        array_size = pwidth * pheight
        array_shift_size = array_size - pheight
        ReDim PBArray(array_size)

    End Sub

    Private Sub PB512X512ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PB512X512ToolStripMenuItem.Click

        EmbeddedPushbroomImageToolStripMenuItem.Checked = False
        StandalonePushbroomeImageToolStripMenuItem.Checked = True
        PB256X256ToolStripMenuItem.Checked = False
        PB512X256ToolStripMenuItem.Checked = False
        PB768X256ToolStripMenuItem.Checked = False
        PB512X512ToolStripMenuItem.Checked = True
        PB1024X512ToolStripMenuItem.Checked = False

        Pushbroom_PictureBox.Hide()
        PBTop_label.Hide()
        PBBot_label.Hide()

        Pushbroom.Show()

        setpbwidth_ComboBox.Enabled = False

        Pushbroom.PBPictureBox.Width = 512
        ' With zoom factor 2, the 512 x 512 picture shows a 256 x 256 buffer doubled in each
        ' direction, so pwidth and pheight stay at 256.
        Pushbroom.PBPictureBox.Height = 512

        PBZoomfactor = 2

        Pushbroom.Width = 530
        Pushbroom.Height = 554

        pwidth = 256
        pheight = 256
        array_size = pwidth * pheight
        array_shift_size = array_size - pheight
        ReDim PBArray(array_size)

    End Sub

    Private Sub PB1024X512ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PB1024X512ToolStripMenuItem.Click

        EmbeddedPushbroomImageToolStripMenuItem.Checked = False
        StandalonePushbroomeImageToolStripMenuItem.Checked = True
        PB256X256ToolStripMenuItem.Checked = False
        PB512X256ToolStripMenuItem.Checked = False
        PB768X256ToolStripMenuItem.Checked = False
        PB512X512ToolStripMenuItem.Checked = False
        PB1024X512ToolStripMenuItem.Checked = True

        Pushbroom_PictureBox.Hide()
        PBTop_label.Hide()
        PBBot_label.Hide()

        Pushbroom.Show()

        setpbwidth_ComboBox.Enabled = False

        Pushbroom.PBPictureBox.Width = 1024
        ' The 1024 x 512 view likewise shows a 512 x 256 buffer at zoom 2.
        Pushbroom.PBPictureBox.Height = 512

        PBZoomfactor = 2

        Pushbroom.Width = 1042
        Pushbroom.Height = 554

        pwidth = 512
        pheight = 256
        array_size = pwidth * pheight
        array_shift_size = array_size - pheight
        ReDim PBArray(array_size)

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base Dispose runs in Finally, so it still runs if disposing the components container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
