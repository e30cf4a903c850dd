' Keeps a 256-pixel bad-pixel map and the trigger settings in step with the form's controls and
' with the active board, and toggles the data stream. Bad pixels are held in BadPixelMap with two
' rows: row 0 is indexed by pixel number and row 1 by the mirrored number 255 minus the pixel.
' Alongside the map sit badpixelcount, capped at 16, and sixteen display labels. The map can be
' edited pixel by pixel, read from or written to a .bpm text file, and sent to or read back from
' the board through BoardComs. Trigger and hide-bad-pixel settings are copied into
' BoardSettingsArray slots 9 to 14 and go to the board only when NumBoards is nonzero.
Imports System.IO
Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one of the sixteen bad-pixel table slots, so bpmapindex selects the label and bpixnum
    ''' supplies the text.
    ''' </summary>
    Sub SetBadPixelDisplayEntry(ByVal bpmapindex As Integer, ByVal bpixnum As Integer)
        bpixnum = Math.Abs(bpixnum) 'always assume bad pixel number will be positive

        ' An index outside 0 to 15 matches no case, so nothing changes. Str puts a leading space
        ' before positive numbers, so 7 shows as " 7". Any value of 256 or more, such as the 999
        ' the clearing code passes, blanks the slot to "---".
        Select Case bpmapindex
            Case 0
                If bpixnum < 256 Then
                    BP00_label.Text = Str(bpixnum)
                Else
                    BP00_label.Text = "---"
                End If
            Case 1
                If bpixnum < 256 Then
                    BP01_label.Text = Str(bpixnum)
                Else
                    BP01_label.Text = "---"
                End If
            Case 2
                If bpixnum < 256 Then
                    BP02_label.Text = Str(bpixnum)
                Else
                    BP02_label.Text = "---"
                End If
            Case 3
                If bpixnum < 256 Then
                    BP03_label.Text = Str(bpixnum)
                Else
                    BP03_label.Text = "---"
                End If
            Case 4
                If bpixnum < 256 Then
                    BP04_label.Text = Str(bpixnum)
                Else
                    BP04_label.Text = "---"
                End If
            Case 5
                If bpixnum < 256 Then
                    BP05_label.Text = Str(bpixnum)
                Else
                    BP05_label.Text = "---"
                End If
            Case 6
                If bpixnum < 256 Then
                    BP06_label.Text = Str(bpixnum)
                Else
                    BP06_label.Text = "---"
                End If
            Case 7
                If bpixnum < 256 Then
                    BP07_label.Text = Str(bpixnum)
                Else
                    BP07_label.Text = "---"
                End If
            Case 8
                If bpixnum < 256 Then
                    BP08_label.Text = Str(bpixnum)
                Else
                    BP08_label.Text = "---"
                End If
            Case 9
                If bpixnum < 256 Then
                    BP09_label.Text = Str(bpixnum)
                Else
                    BP09_label.Text = "---"
                End If
            Case 10
                If bpixnum < 256 Then
                    BP10_label.Text = Str(bpixnum)
                Else
                    BP10_label.Text = "---"
                End If
            Case 11
                If bpixnum < 256 Then
                    BP11_label.Text = Str(bpixnum)
                Else
                    BP11_label.Text = "---"
                End If
            Case 12
                If bpixnum < 256 Then
                    BP12_label.Text = Str(bpixnum)
                Else
                    BP12_label.Text = "---"
                End If
            Case 13
                If bpixnum < 256 Then
                    BP13_label.Text = Str(bpixnum)
                Else
                    BP13_label.Text = "---"
                End If
            Case 14
                If bpixnum < 256 Then
                    BP14_label.Text = Str(bpixnum)
                Else
                    BP14_label.Text = "---"
                End If
            Case 15
                If bpixnum < 256 Then
                    BP15_label.Text = Str(bpixnum)
                Else
                    BP15_label.Text = "---"
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Saves the current map as a .bpm text file that ReadBadPixelMapFile_Button_Click can load
    ''' back.
    ''' </summary>
    Private Sub WriteBadPixelMapFile_Button_Click(sender As Object, e As EventArgs) Handles WriteBadPixelMapFile_Button.Click
        Dim savebpmapfiledlg As New SaveFileDialog

        savebpmapfiledlg.Filter = "Bad Pixel Map Data File (*.bpm)|*.bpm|All files (*.*)|*.*"
        savebpmapfiledlg.FilterIndex = 1
        savebpmapfiledlg.Title = "Select Bad Pixel Map Data File to Write"
        ' The dialog opens in a PELRETOR\TORLEVO folder under the user's roaming application data
        ' folder, the same start folder the read dialog uses.
        savebpmapfiledlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PELRETOR\TORLEVO"
        savebpmapfiledlg.RestoreDirectory = True

        If savebpmapfiledlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Using writer As StreamWriter = New StreamWriter(savebpmapfiledlg.FileName)

                ' Every header line starts with '*', because the reader skips exactly those lines.
                writer.WriteLine("* This is a bad pixel map file")
                writer.WriteLine("* any number of lines can be at the header of the file")
                writer.WriteLine("* as long as they always begin with a '*' character.")
                writer.WriteLine("* Following the header is a listing of pixels and their")
                writer.WriteLine("* bad pixel status, this allows you to have just a list")
                writer.WriteLine("* of bad pixels, or a list of bad and good pixels, or")
                writer.WriteLine("* even a complete listing of all pixels and their")
                writer.WriteLine("* respective bad pixel status.")
                writer.WriteLine("*")
                writer.WriteLine("* BadPixelStatus is defined as '0' = good, '1' = bad")
                writer.WriteLine("*")
                writer.WriteLine("* BAD PIXELS MUST BE LISTED IN THIS FILE FOR")
                writer.WriteLine("* LEFT TO RIGHT READOUT ORDERING!!!")
                writer.WriteLine("*")
                writer.WriteLine("* BAD PIXELS ARE LISTED AS A ZERO BASED NUMBER, ie. 0 to 255")
                writer.WriteLine("*")
                writer.WriteLine("* The following lines list the bad pixels in the form")
                writer.WriteLine("* <pixel number (0 to 255)>,<bad pixel status (0 or 1)>")

                ' Only row 0 is consulted, so the file always lists pixel numbers in plain
                ' left-to-right order whatever ReadoutDirection is. Str gives lines such as "
                ' 5,1", and the leading space is harmless because the reader parses with Val.
                For index As Integer = 0 To 255
                    If BadPixelMap(0, index) = 1 Then
                        writer.WriteLine(Str(index) + ",1")
                    End If
                Next index

                writer.Close()

            End Using

        End If
    End Sub

    ''' <summary>
    ''' Loads a .bpm file into both map rows and rebuilds the sixteen-slot display in the current
    ''' readout order.
    ''' </summary>
    Private Sub ReadBadPixelMapFile_Button_Click(sender As Object, e As EventArgs) Handles ReadBadPixelMapFile_Button.Click
        Dim dasbpmapline As String
        Dim dasbpmapsplit(12) As String
        Dim dasbadpixelnumber As Integer
        Dim readbpmapfiledlg As New OpenFileDialog

        readbpmapfiledlg.Filter = "Bad Pixel Map Data File (*.bpm)|*.bpm|All files (*.*)|*.*"
        readbpmapfiledlg.FilterIndex = 1
        readbpmapfiledlg.Title = "Select Bad Pixel Map Data File to Read"
        readbpmapfiledlg.RestoreDirectory = True
        readbpmapfiledlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\PELRETOR\TORLEVO"

        If readbpmapfiledlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Using reader As StreamReader = New StreamReader(readbpmapfiledlg.FileName)
                ' The map and count are cleared first, so a file replaces the existing map rather
                ' than adding to it, and the 16-pixel limit counts only this file's entries.
                ClearDaBadPixelMaps()
                Do
                    dasbpmapline = reader.ReadLine
                    If dasbpmapline Is Nothing Then
                        Exit Do
                    End If
                    ' An empty line is not a header line, but Split returns a single field for it,
                    ' so the two-field test below skips it.
                    If Strings.Left(dasbpmapline, 1) <> "*" Then  'if the line does NOT have a '*' at the beginning
                        ' A non-header line with fewer than two comma-separated fields is skipped. Any
                        ' nonzero status marks the pixel named in the first field, and a status of
                        ' 0 is skipped without being counted.
                        dasbpmapsplit = Split(dasbpmapline, ",")
                        If UBound(dasbpmapsplit) >= 1 AndAlso Val(dasbpmapsplit(1)) <> 0 Then  'if second (bad pixel) field entry is not zero 
                            dasbadpixelnumber = Val(dasbpmapsplit(0))
                            badpixelcount += 1 'increment badpixelcount
                            If badpixelcount > 16 Then
                                MsgBox("Greater than 16 bad pixels not allowed!", MsgBoxStyle.Exclamation, "Bad Pixel Limit Exceeded")
                                ' Leaving the loop keeps the pixels already read marked and
                                ' ignores the rest of the file.
                                Exit Do
                            End If
                            BadPixelMap(0, dasbadpixelnumber) = 1 'set the pixel bad
                            ' The mirrored row is filled at the same time, so pixel 3 sets
                            ' BadPixelMap(0, 3) and BadPixelMap(1, 252).
                            BadPixelMap(1, 255 - dasbadpixelnumber) = 1
                        End If
                    End If
                Loop While dasbpmapline IsNot Nothing
                reader.Close()

                Dim dasbploop As Integer
                ' For pixels 3 and 10 in the file, direction 0 scans row 0 upward and fills slots
                ' 0 and 1 with 3 and 10. Any other direction scans row 1 downward from 255, finds
                ' 252 and then 245, and shows those numbers in the same slot order.
                If ReadoutDirection = 0 Then
                    dasbploop = 0
                    For index As Integer = 0 To 255
                        If BadPixelMap(0, index) = 1 Then 'creating bad pixel table display list
                            SetBadPixelDisplayEntry(dasbploop, index) 'creating bad pixel table display list
                            dasbploop += 1
                        End If
                    Next index
                Else
                    dasbploop = 0
                    For index As Integer = 255 To 0 Step -1
                        If BadPixelMap(1, index) = 1 Then 'creating bad pixel table display list
                            SetBadPixelDisplayEntry(dasbploop, index) 'creating bad pixel table display list
                            dasbploop += 1
                        End If
                    Next index
                End If


            End Using
        End If
    End Sub

    Private Sub ClearBadPixelMap_Button_Click(sender As Object, e As EventArgs) Handles ClearBadPixelMap_Button.Click
        ClearDaBadPixelMaps()
    End Sub

    ''' <summary>
    ''' Returns to the empty state: both rows zeroed, all sixteen slots showing "---", and
    ''' badpixelcount at 0. Both the read paths and the clear button rely on this.
    ''' </summary>
    Private Sub ClearDaBadPixelMaps()
        For index As Integer = 0 To 255
            BadPixelMap(0, index) = 0
            BadPixelMap(1, index) = 0
        Next index

        For index As Integer = 0 To 15 'set all pixel display labels to "---"
            SetBadPixelDisplayEntry(index, 999)
        Next index

        badpixelcount = 0
    End Sub

    ''' <summary>
    ''' Turns the checkbox into a 0/1 flag, saves it in settings slot 13, and sends it to the active
    ''' board only when a board is present.
    ''' </summary>
    Private Sub hidebadpixels_CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles hidebadpixels_CheckBox.CheckedChanged
        If hidebadpixels_CheckBox.Checked Then
            HideBadPixelsFlag = 1
        Else
            HideBadPixelsFlag = 0
        End If

        BoardSettingsArray(13) = HideBadPixelsFlag

        If NumBoards <> 0 Then
            comstat = 0
            comstat = BoardComs.HideBadPixels(activeboard, HideBadPixelsFlag)
        End If

    End Sub

    Private Sub SendBadPixelMap_Button_Click(sender As Object, e As EventArgs) Handles SendBoardBadPixelMap_Button.Click
        SendBadPixel2ROIC()
    End Sub

    ''' <summary>
    ''' Packs the row-0 bad pixels, in ascending pixel order, into the 16-entry array that
    ''' MarkBadPixels takes, and does nothing when no board is present.
    ''' </summary>
    Private Sub SendBadPixel2ROIC()
        If NumBoards = 0 Then
            Exit Sub
        End If
        Dim dasbadpixels(15) As Integer
        Dim badpixelloopcntr As Integer
        Dim badpixelboardcntr As Integer

        badpixelboardcntr = 0
        For badpixelloopcntr = 0 To 255
            If BadPixelMap(0, badpixelloopcntr) = 1 Then
                ' The slot index is held at 15, so past sixteen bad pixels each further one
                ' overwrites the last slot. With 18 marked, slot 15 ends up holding the 18th pixel
                ' found.
                If badpixelboardcntr > 15 Then
                    badpixelboardcntr = 15
                End If
                dasbadpixels(badpixelboardcntr) = badpixelloopcntr
                badpixelboardcntr += 1
            End If
        Next badpixelloopcntr
        ' The count sent is capped at 16 to match the array size.
        If badpixelboardcntr > 16 Then
            badpixelboardcntr = 16
        End If

        comstat = 0
        ' The list always comes from row 0, and the third argument is passed as the literal 0.
        comstat = BoardComs.MarkBadPixels(activeboard, badpixelboardcntr, 0, dasbadpixels)

    End Sub

    Private Sub ReadBoardBadPixelMap_Button_Click(sender As Object, e As EventArgs) Handles ReadBoardBadPixelMap_Button.Click
        ReadDaBadPixels()
    End Sub

    ''' <summary>
    ''' Replaces the local map with the one stored on the active board and matches the readout-order
    ''' checkbox to the order the board reports.
    ''' </summary>
    Private Sub ReadDaBadPixels()
        Dim dasbadpixels(15) As Integer
        Dim daactbpx As Integer
        Dim dasbadpixelcnt As Integer
        Dim dasbpreadoutorder As Integer

        If NumBoards = 0 Then
            Exit Sub
        End If

        ClearDaBadPixelMaps()

        comstat = 0
        comstat = BoardComs.ReadbackBadPixels(activeboard, dasbadpixelcnt, dasbpreadoutorder, dasbadpixels)
        ' A reported order other than 0 or 1 leaves the checkbox as it was.
        If dasbpreadoutorder = 0 Then
            readoutorder_CheckBox.Checked = False
        ElseIf dasbpreadoutorder = 1 Then
            readoutorder_CheckBox.Checked = True
        End If
        ' The count is taken as the board reports it and also bounds the loop below.
        badpixelcount = dasbadpixelcnt

        For badpixelboardcntr As Integer = 0 To dasbadpixelcnt - 1
            daactbpx = dasbadpixels(badpixelboardcntr)
            ' ReadoutDirection is read after the checkbox has been set. With the board reporting
            ' pixel 3, direction 0 marks row 0 at 3 and row 1 at 252, and any other direction
            ' marks row 0 at 252 and row 1 at 3. The label shows 3 in either case.
            If (ReadoutDirection = 0) Then
                BadPixelMap(0, daactbpx) = 1
                BadPixelMap(1, 255 - daactbpx) = 1
                SetBadPixelDisplayEntry(badpixelboardcntr, daactbpx)
            Else
                BadPixelMap(0, 255 - daactbpx) = 1
                BadPixelMap(1, daactbpx) = 1
                SetBadPixelDisplayEntry(badpixelboardcntr, daactbpx)
            End If

        Next badpixelboardcntr

    End Sub

    ''' <summary>
    ''' Marks the pixel chosen in the combo box as bad. A pixel already set in row 0 is ignored, so
    ''' it is never counted twice.
    ''' </summary>
    Private Sub badpixel_set_Button_Click(sender As Object, e As EventArgs) Handles badpixel_set_Button.Click
        If BadPixelMap(0, pixelnumber_ComboBox.SelectedIndex) <> 1 Then
            badpixelcount += 1
            If badpixelcount > 16 Then
                MsgBox("Greater than 16 bad pixels not allowed!", MsgBoxStyle.Exclamation, "Bad Pixel Limit Exceeded")
                ' The increment is undone so the count stays at 16 when the limit stops the add.
                badpixelcount -= 1
                Exit Sub
            End If
            ' Settings slot 14 holds the running bad-pixel count.
            BoardSettingsArray(14) = badpixelcount
            ' The new pixel takes the next free slot, badpixelcount minus 1. Both rows are always
            ' marked from the combo index. Only the displayed number changes with direction, so
            ' picking 3 under direction 1 shows 252.
            If ReadoutDirection = 0 Then
                SetBadPixelDisplayEntry((badpixelcount - 1), pixelnumber_ComboBox.SelectedIndex)
                BadPixelMap(0, pixelnumber_ComboBox.SelectedIndex) = 1
                BadPixelMap(1, 255 - pixelnumber_ComboBox.SelectedIndex) = 1
            ElseIf ReadoutDirection = 1 Then
                SetBadPixelDisplayEntry((badpixelcount - 1), 255 - pixelnumber_ComboBox.SelectedIndex)
                BadPixelMap(0, pixelnumber_ComboBox.SelectedIndex) = 1
                BadPixelMap(1, 255 - pixelnumber_ComboBox.SelectedIndex) = 1
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unmarks the pixel chosen in the combo box and updates the count and the display. A pixel not
    ''' set in row 0 is ignored.
    ''' </summary>
    Private Sub badpixel_clear_Button_Click(sender As Object, e As EventArgs) Handles badpixel_clear_Button.Click
        If BadPixelMap(0, pixelnumber_ComboBox.SelectedIndex) <> 0 Then
            badpixelcount -= 1
            BoardSettingsArray(14) = badpixelcount
            ' When the count reaches zero the whole map and display are reset, which does the same
            ' work as ClearDaBadPixelMaps.
            If badpixelcount <= 0 Then
                For index As Integer = 0 To 255 'clear all bad pixels
                    BadPixelMap(0, index) = 0
                    BadPixelMap(1, index) = 0
                Next index

                For index As Integer = 0 To 15 'set all pixel display labels to "---"
                    SetBadPixelDisplayEntry(index, 999)
                Next index

                badpixelcount = 0

            Else
                Dim dasbploop As Integer
                dasbploop = 0
                ' Both rows are unmarked for the chosen pixel, keeping the mirror entry in step.
                BadPixelMap(0, pixelnumber_ComboBox.SelectedIndex) = 0
                BadPixelMap(1, 255 - pixelnumber_ComboBox.SelectedIndex) = 0

                For index As Integer = 0 To 15 'set all pixel display labels to "---"
                    SetBadPixelDisplayEntry(index, 999)
                Next index

                ' The table is rebuilt from row 0 rather than blanking one slot, so the remaining
                ' pixels close the gap. Removing 10 from 3, 10 and 20 leaves slots 0 and 1 showing
                ' 3 and 20.
                For index As Integer = 0 To 255 'creating bad pixel table display list
                    If BadPixelMap(0, index) = 1 Then 'creating bad pixel table display list
                        If ReadoutDirection = 0 Then
                            SetBadPixelDisplayEntry(dasbploop, index) 'creating bad pixel table display list
                        Else
                            SetBadPixelDisplayEntry(dasbploop, 255 - index) 'creating bad pixel table display list
                        End If
                        dasbploop += 1
                    End If
                Next index

            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting TrackBar.Value in code does not raise the Scroll event, so each preset button calls
    ''' ConfigureDaTriggerDelay itself to update the display, the settings and the board.
    ''' </summary>
    Private Sub trigdelay_min_Button_Click(sender As Object, e As EventArgs) Handles trigdelay_min_Button.Click
        triggerdelay_TrackBar.Value = 0
        ConfigureDaTriggerDelay()
    End Sub

    Private Sub trigdelay_100us_Button_Click(sender As Object, e As EventArgs) Handles trigdelay_100us_Button.Click
        ' The displayed time for each preset comes from the triggerdelayMin and triggerdelayInc
        ' formula in ConfigureDaTriggerDelay, not from the button name.
        triggerdelay_TrackBar.Value = 490 'default set to 100us
        ConfigureDaTriggerDelay()
    End Sub
    Private Sub trigdelay_200us_Button_Click(sender As Object, e As EventArgs) Handles trigdelay_200us_Button.Click
        triggerdelay_TrackBar.Value = 990 'default set to 200us
        ConfigureDaTriggerDelay()
    End Sub
    Private Sub trigdelay_500us_Button_Click(sender As Object, e As EventArgs) Handles trigdelay_500us_Button.Click
        triggerdelay_TrackBar.Value = 2490 'default set to 500us
        ConfigureDaTriggerDelay()
    End Sub
    Private Sub trigdelay_1ms_Button_Click(sender As Object, e As EventArgs) Handles trigdelay_1ms_Button.Click
        triggerdelay_TrackBar.Value = 4990 'default set to 1ms
        ConfigureDaTriggerDelay()
    End Sub

    Private Sub trigdelay_2ms_Button_Click(sender As Object, e As EventArgs) Handles trigdelay_2ms_Button.Click
        triggerdelay_TrackBar.Value = 9990 'default set to 2ms
        ConfigureDaTriggerDelay()
    End Sub

    Private Sub trigdelay_5ms_Button_Click(sender As Object, e As EventArgs) Handles trigdelay_5ms_Button.Click
        triggerdelay_TrackBar.Value = 24990 'default set to 5ms
        ConfigureDaTriggerDelay()
    End Sub

    Private Sub trigdelay_10ms_Button_Click(sender As Object, e As EventArgs) Handles trigdelay_10ms_Button.Click
        triggerdelay_TrackBar.Value = 49990 'default set to 10ms
        ConfigureDaTriggerDelay()
    End Sub

    Private Sub trigdelay_max_Button_Click(sender As Object, e As EventArgs) Handles trigdelay_max_Button.Click
        ' The trackbar's range must include 65535, or setting Value throws ArgumentException.
        triggerdelay_TrackBar.Value = 65535 'default MAX
        ConfigureDaTriggerDelay()
    End Sub

    ''' <summary>
    ''' Polarity and edge-mode changes share one routine, so both values are always sent together.
    ''' </summary>
    Private Sub TriggerPolarityChanged(sender As Object, e As EventArgs) Handles triggerpolarity_ComboBox.SelectedIndexChanged
        ConfigureDaTrigger()
    End Sub

    Private Sub TriggerEdgemodeChanged(sender As Object, e As EventArgs) Handles triggeredgemode_ComboBox.SelectedIndexChanged
        ConfigureDaTrigger()
    End Sub

    ''' <summary>
    ''' Copies the two combo-box indices into the trigger globals and settings slots 9 and 10, then
    ''' sends them to the active board when one is present.
    ''' </summary>
    Private Sub ConfigureDaTrigger()

        TriggerPolarity = triggerpolarity_ComboBox.SelectedIndex
        TriggerEdgeMode = triggeredgemode_ComboBox.SelectedIndex
        BoardSettingsArray(9) = TriggerPolarity
        BoardSettingsArray(10) = TriggerEdgeMode

        If NumBoards <> 0 Then
            comstat = 0
            comstat = BoardComs.Configure_Trigger(activeboard, TriggerPolarity, TriggerEdgeMode)
        End If

    End Sub

    ''' <summary>
    ''' Handles both the delay slider and the delay-mode combo box, so a change to either sends the
    ''' count and the mode together.
    ''' </summary>
    Private Sub ConfigureTriggerDelayButton(sender As Object, e As EventArgs) Handles triggerdelay_TrackBar.Scroll, triggerdelaymode_ComboBox.SelectedIndexChanged
        ConfigureDaTriggerDelay()
    End Sub

    ''' <summary>
    ''' Stores the delay count and mode in settings slots 11 and 12, turns the count into a time in
    ''' seconds for display, and sends the raw count and mode index to the board.
    ''' </summary>
    Private Sub ConfigureDaTriggerDelay()

        TriggerDelayCount = triggerdelay_TrackBar.Value
        TriggerDelayMode = triggerdelaymode_ComboBox.SelectedIndex
        BoardSettingsArray(11) = TriggerDelayCount
        BoardSettingsArray(12) = TriggerDelayMode

        If triggerdelay_TrackBar.Value = 0 Then
            ' A count of 0 skips the formula and uses a fixed 1.02E-06 s. A count n of 1 or more
            ' gives triggerdelayMin plus (n minus 1) times triggerdelayInc.
            triggerdelayvalue = 1.02E-06F
        Else
            triggerdelayvalue = triggerdelayMin + ((triggerdelay_TrackBar.Value - 1) * triggerdelayInc)
        End If

        If triggerdelayvalue = 0 Then
            triggerdelay_TextBox.Text() = "0us"
            triggerdelaytime_ToolStripStatusLabel.Text() = "0us"
        Else
            Dim delaydisplayvalue As Single

            ' Times under 1 ms are shown in microseconds and longer ones in milliseconds. A count
            ' of 0 shows about "1.02us". The "####.###" format drops leading zeros, so 0.5 would
            ' show as ".5".
            If triggerdelayvalue < 0.001 Then
                delaydisplayvalue = triggerdelayvalue * 1000000.0 'show value in us
                triggerdelay_TextBox.Text() = Format(delaydisplayvalue, "####.###") + "us"
                triggerdelaytime_ToolStripStatusLabel.Text() = Format(delaydisplayvalue, "####.###") + "us"
            Else
                delaydisplayvalue = triggerdelayvalue * 1000.0 'show value in mS
                triggerdelay_TextBox.Text() = Format(delaydisplayvalue, "####.###") + "ms"
                triggerdelaytime_ToolStripStatusLabel.Text() = Format(delaydisplayvalue, "####.###") + "ms"
            End If
        End If

        If NumBoards <> 0 Then
            comstat = 0
            ' The board receives the slider count, not the computed time, so the display formula
            ' and the board's own conversion have to agree.
            comstat = BoardComs.ConfigureTriggerDelay(activeboard, triggerdelay_TrackBar.Value, triggerdelaymode_ComboBox.SelectedIndex)
        End If

    End Sub

    ''' <summary>
    ''' Toggles the data stream when at least one board is present; the button text shows which
    ''' state a click will start.
    ''' </summary>
    Private Sub dataStart_Button_Click(sender As Object, e As EventArgs) Handles dataStart_Button.Click
        If NumBoards = 0 Then
            Exit Sub
        End If

        ' A flag of 0 means the stream is idle, so this click starts it; otherwise the click stops
        ' it.
        If GetDataLoopActiveFlag = 0 Then
            dataStart_Button.Text = "Stop"
            GetDataLoopActiveFlag = 1
            grab_Button.Enabled = False

            ' DataGrabLoop is called directly on the form's thread, so the ProgClosing check runs
            ' only after it returns.
            DataGrabLoop()
            If ProgClosing = True Then End 'the main form closed while streaming: end the program here

        Else
            'if autocorrect during data stream is active and data stream is stopped then disable autocorrect
            If triggerEnabled = 1 Then
                exttriggerEnabled_CheckBox.Checked = False  'disable triggerEnabled_CheckBox 
            End If

            autocorrect_PerformCorrection = 0	'disable a pending auto correction during free-running acq. (it is only meant for single acq. not free-run)
            autocorrect_enabled = 0	         	'disable improper auto correction after last adjustment which can occur during free-run
            Autocorrect_Timer.Stop()
            Autocorrect_Timer.Enabled = False
            ' The menu item and the button both show the OFF state, so the two indicators stay
            ' consistent.
            AutoCorrectOFFToolStripMenuItem.BackColor = Color.OrangeRed
            AutoCorrectOFFToolStripMenuItem.Text = "Auto Offset Correct OFF"
            autoOffset_Button.BackColor = Color.OrangeRed
            autoOffset_Button.Text() = "Auto Offset Correct OFF"

            dataStart_Button.Text = "Start"
            ' Clearing the flag returns the next click to the start branch and re-enables the
            ' single-grab button.
            GetDataLoopActiveFlag = 0
            datastreaming_PictureBox.BackColor = Color.Red
            grab_Button.Enabled = True
        End If

    End Sub

End Class
