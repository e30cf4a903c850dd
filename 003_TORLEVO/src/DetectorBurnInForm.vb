' Runs a long burn-in test on up to four array boards from a window that drives the main TORLEVO
' form. Load captures TORLEVO's current TEC, integration and bias track bar values, snaps each to
' the nearest preset in a combo box, sets up one graph per detected board and pushes the presets
' to the hardware. Start then enters BurnLoopRun, which repeats on the UI thread until
' BurnLoopRunning is cleared. Each pass checks TEC stability, runs an offset correction when
' Elapsed_Timer has raised ElapsedTimeHit (or, in Auto Interval mode, when a board's mean leaves a
' fixed band), and plots fresh data. Application.DoEvents inside the loop lets the stop button,
' timer ticks and combo changes run between steps, so these handlers only set flags that the loop
' reads later. Data logging is armed here by setting file names, an interval and
' DataLogging_Timer, whose tick only raises DataLoggingTimeHit.
Option Explicit On

''' <summary>
''' The form keeps the chosen hardware codes and intervals in its own fields, while the board count,
''' correction coefficients, log file names and logging flags live outside the class as shared
''' state.
''' </summary>
Public Class DetectorBurnInForm
    ''' <summary>
    ''' Code passed to TORLEVO.Burnin_SetTECTemp for every board; Load and the TEC combo handler
    ''' only ever store one of six values (13, 81, 108, 138, 167, 196).
    ''' </summary>
    Private Burnin_SelectedTECTemp As Integer
    ''' <summary>
    ''' Code passed to TORLEVO.Burnin_SetIntegration; always one of the ten values tied to
    ''' BurninTint_ComboBox indexes 0 to 9.
    ''' </summary>
    Private Burnin_SelectedTint As Integer
    ''' <summary>
    ''' Code passed to TORLEVO.Burnin_SetDetBias; always one of the twelve values tied to
    ''' BurninBias_ComboBox indexes 0 to 11.
    ''' </summary>
    Private Burnin_SelectedBias As Integer
    ''' <summary>
    ''' Milliseconds for Elapsed_Timer. 2147483647, the largest Integer, is stored for both "Never"
    ''' and "Auto Interval", and BurnLoopRun tests for it to skip the timed correction.
    ''' </summary>
    Private Burnin_autocalinterval As Integer
    ''' <summary>
    ''' Milliseconds for DataLogging_Timer; it reaches the timer only when the logging check box
    ''' changes state, not when the combo changes.
    ''' </summary>
    Private Burnin_dataloginterval As Integer

    ''' <summary>
    ''' Keeps BurnLoopRun cycling; the stop button and FormClosed clear it, and the loop notices
    ''' only at the end of its current pass.
    ''' </summary>
    Private BurnLoopRunning As Boolean
    ''' <summary>
    ''' Raised by each Elapsed_Timer tick and cleared by the loop when it runs the timed correction,
    ''' and also whenever the timer is restarted so a stale tick cannot trigger an early correction.
    ''' </summary>
    Private ElapsedTimeHit As Boolean
    ''' <summary>
    ''' Four slots, indexes 0 to 3, matching the cap of four on BurnBoards; after Burnin_CheckTEC a
    ''' zero turns that board's indicator red and any other value green.
    ''' </summary>
    Private TECStability(3) As Integer

    ''' <summary>
    ''' Clearing BurnLoopRunning lets a loop still running inside DoEvents finish its pass and
    ''' return; the TORLEVO controls disabled in Load are then handed back.
    ''' </summary>
    Private Sub DetectorBurnInForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        BurnLoopRunning = False
        TORLEVO.DirectGrabMenuState(True)
        TORLEVO.dataStart_Button.Enabled = True
        TORLEVO.grab_Button.Enabled = True
        TORLEVO.Directgrab_Button.Enabled = True
        TORLEVO.SetActiveSelectedBoard()
    End Sub

    ''' <summary>
    ''' Order matters: the combo lists must be filled and their indexes chosen before the SetDa
    ''' calls at the end, which send the selected codes to every board.
    ''' </summary>
    Private Sub DetectorBurnInForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tecsethold As Integer
        Dim Chargewellhold As Integer
        Dim Bitmapsethold As Integer

        ' While the burn-in form is open the main form's direct grab menu, start, grab and direct
        ' grab buttons are disabled so only this form talks to the boards.
        TORLEVO.DirectGrabMenuState(False)
        TORLEVO.dataStart_Button.Text = "Start"
        GetDataLoopActiveFlag = 0

        TORLEVO.datastreaming_PictureBox.BackColor = Color.Red
        TORLEVO.dataStart_Button.Enabled = False
        TORLEVO.grab_Button.Enabled = False
        TORLEVO.Directgrab_Button.Enabled = False

        ' Index order here must match the Select Case in
        ' TECBurninTemp_ComboBox_SelectedIndexChanged, which maps each index back to a code.
        BurninTECTemp_ComboBox.Items.Insert(0, "+24.94C")
        BurninTECTemp_ComboBox.Items.Insert(1, "+10.03C")
        BurninTECTemp_ComboBox.Items.Insert(2, "+5.11C")
        BurninTECTemp_ComboBox.Items.Insert(3, "-0.09C")
        BurninTECTemp_ComboBox.Items.Insert(4, "-5.01C")
        BurninTECTemp_ComboBox.Items.Insert(5, "-9.99C")
        ' The track bar value is snapped to a preset by range, storing the top of each range as
        ' the code; for example 100 falls in 82..108, giving index 2 and code 108.
        tecsethold = TORLEVO.tecsetpoint_TrackBar.Value
        If (tecsethold >= 0 And tecsethold <= 13) Then
            BurninTECTemp_ComboBox.SelectedIndex = 0
            Burnin_SelectedTECTemp = 13
        ElseIf (tecsethold >= 14 And tecsethold <= 81) Then
            BurninTECTemp_ComboBox.SelectedIndex = 1
            Burnin_SelectedTECTemp = 81
        ElseIf (tecsethold >= 82 And tecsethold <= 108) Then
            BurninTECTemp_ComboBox.SelectedIndex = 2
            Burnin_SelectedTECTemp = 108
        ElseIf (tecsethold >= 109 And tecsethold <= 138) Then
            BurninTECTemp_ComboBox.SelectedIndex = 3
            Burnin_SelectedTECTemp = 138
        ElseIf (tecsethold >= 139 And tecsethold <= 167) Then
            BurninTECTemp_ComboBox.SelectedIndex = 4
            Burnin_SelectedTECTemp = 167
        ElseIf (tecsethold >= 167 And tecsethold <= 255) Then
            BurninTECTemp_ComboBox.SelectedIndex = 5
            Burnin_SelectedTECTemp = 196
        Else
            BurninTECTemp_ComboBox.SelectedIndex = 0
            Burnin_SelectedTECTemp = 13
        End If

        ' Index order must match BurninTint_ComboBox_SelectedIndexChanged.
        BurninTint_ComboBox.Items.Insert(0, "10ms")
        BurninTint_ComboBox.Items.Insert(1, "5ms")
        BurninTint_ComboBox.Items.Insert(2, "2ms")
        BurninTint_ComboBox.Items.Insert(3, "1ms")
        BurninTint_ComboBox.Items.Insert(4, "500us")
        BurninTint_ComboBox.Items.Insert(5, "200us")
        BurninTint_ComboBox.Items.Insert(6, "100us")
        BurninTint_ComboBox.Items.Insert(7, "50us")
        BurninTint_ComboBox.Items.Insert(8, "20us")
        BurninTint_ComboBox.Items.Insert(9, "10us")
        Bitmapsethold = TORLEVO.inttime_TrackBar.Value
        ' Integration track bar values map to the upper end of each range, except index 0, whose
        ' code is 3125 although its range starts at 1563; for example 400 lies in 314..625 and
        ' gives index 2 and code 625.
        If (Bitmapsethold >= 1563 And Bitmapsethold <= 65535) Then
            BurninTint_ComboBox.SelectedIndex = 0
            Burnin_SelectedTint = 3125
        ElseIf (Bitmapsethold >= 626 And Bitmapsethold <= 1562) Then
            BurninTint_ComboBox.SelectedIndex = 1
            Burnin_SelectedTint = 1562
        ElseIf (Bitmapsethold >= 314 And Bitmapsethold <= 625) Then
            BurninTint_ComboBox.SelectedIndex = 2
            Burnin_SelectedTint = 625
        ElseIf (Bitmapsethold >= 157 And Bitmapsethold <= 313) Then
            BurninTint_ComboBox.SelectedIndex = 3
            Burnin_SelectedTint = 313
        ElseIf (Bitmapsethold >= 63 And Bitmapsethold <= 156) Then
            BurninTint_ComboBox.SelectedIndex = 4
            Burnin_SelectedTint = 156
        ElseIf (Bitmapsethold >= 32 And Bitmapsethold <= 62) Then
            BurninTint_ComboBox.SelectedIndex = 5
            Burnin_SelectedTint = 62
        ElseIf (Bitmapsethold >= 17 And Bitmapsethold <= 31) Then
            BurninTint_ComboBox.SelectedIndex = 6
            Burnin_SelectedTint = 31
        ElseIf (Bitmapsethold >= 7 And Bitmapsethold <= 16) Then
            BurninTint_ComboBox.SelectedIndex = 7
            Burnin_SelectedTint = 16
        ElseIf (Bitmapsethold >= 4 And Bitmapsethold <= 6) Then
            BurninTint_ComboBox.SelectedIndex = 8
            Burnin_SelectedTint = 6
        ElseIf (Bitmapsethold >= 0 And Bitmapsethold <= 3) Then
            BurninTint_ComboBox.SelectedIndex = 9
            Burnin_SelectedTint = 3
        Else
            BurninTint_ComboBox.SelectedIndex = 9
            Burnin_SelectedTint = 3
        End If

        ' Index order must match BurninBias_ComboBox_SelectedIndexChanged.
        BurninBias_ComboBox.Items.Insert(0, "12.0V")
        BurninBias_ComboBox.Items.Insert(1, "11.5V")
        BurninBias_ComboBox.Items.Insert(2, "11.0V")
        BurninBias_ComboBox.Items.Insert(3, "10.5V")
        BurninBias_ComboBox.Items.Insert(4, "10.0V")
        BurninBias_ComboBox.Items.Insert(5, "9.5V")
        BurninBias_ComboBox.Items.Insert(6, "9.0V")
        BurninBias_ComboBox.Items.Insert(7, "8.5V")
        BurninBias_ComboBox.Items.Insert(8, "8.0V")
        BurninBias_ComboBox.Items.Insert(9, "7.5V")
        BurninBias_ComboBox.Items.Insert(10, "7.0V")
        BurninBias_ComboBox.Items.Insert(11, "6.5V")
        Chargewellhold = TORLEVO.DetBias_TrackBar.Value
        ' Bias codes are the lower end of each range except index 0, which stores 1023; for
        ' example 900 lies in 844..928 and gives index 2 and code 844.
        If (Chargewellhold >= 973 And Chargewellhold <= 1023) Then
            BurninBias_ComboBox.SelectedIndex = 0
            Burnin_SelectedBias = 1023
        ElseIf (Chargewellhold >= 929 And Chargewellhold <= 972) Then
            BurninBias_ComboBox.SelectedIndex = 1
            Burnin_SelectedBias = 929
        ElseIf (Chargewellhold >= 844 And Chargewellhold <= 928) Then
            BurninBias_ComboBox.SelectedIndex = 2
            Burnin_SelectedBias = 844
        ElseIf (Chargewellhold >= 759 And Chargewellhold <= 843) Then
            BurninBias_ComboBox.SelectedIndex = 3
            Burnin_SelectedBias = 759
        ElseIf (Chargewellhold >= 673 And Chargewellhold <= 758) Then
            BurninBias_ComboBox.SelectedIndex = 4
            Burnin_SelectedBias = 673
        ElseIf (Chargewellhold >= 588 And Chargewellhold <= 672) Then
            BurninBias_ComboBox.SelectedIndex = 5
            Burnin_SelectedBias = 588
        ElseIf (Chargewellhold >= 503 And Chargewellhold <= 587) Then
            BurninBias_ComboBox.SelectedIndex = 6
            Burnin_SelectedBias = 503
        ElseIf (Chargewellhold >= 418 And Chargewellhold <= 502) Then
            BurninBias_ComboBox.SelectedIndex = 7
            Burnin_SelectedBias = 418
        ElseIf (Chargewellhold >= 332 And Chargewellhold <= 417) Then
            BurninBias_ComboBox.SelectedIndex = 8
            Burnin_SelectedBias = 332
        ElseIf (Chargewellhold >= 247 And Chargewellhold <= 331) Then
            BurninBias_ComboBox.SelectedIndex = 9
            Burnin_SelectedBias = 247
        ElseIf (Chargewellhold >= 162 And Chargewellhold <= 246) Then
            BurninBias_ComboBox.SelectedIndex = 10
            Burnin_SelectedBias = 162
        ElseIf (Chargewellhold >= 77 And Chargewellhold <= 77) Then
            BurninBias_ComboBox.SelectedIndex = 11
            Burnin_SelectedBias = 77
        Else
            BurninBias_ComboBox.SelectedIndex = 11
            Burnin_SelectedBias = 77
        End If

        autocalinterval_ComboBox.Items.Insert(0, "30 seconds")
        autocalinterval_ComboBox.Items.Insert(1, "1 Minute")
        autocalinterval_ComboBox.Items.Insert(2, "2 Minutes")
        autocalinterval_ComboBox.Items.Insert(3, "5 Minutes")
        autocalinterval_ComboBox.Items.Insert(4, "10 Minutes")
        autocalinterval_ComboBox.Items.Insert(5, "30 Minutes")
        autocalinterval_ComboBox.Items.Insert(6, "1 Hour")
        autocalinterval_ComboBox.Items.Insert(7, "2 Hours")
        autocalinterval_ComboBox.Items.Insert(8, "4 Hours")
        autocalinterval_ComboBox.Items.Insert(9, "6 Hours")
        autocalinterval_ComboBox.Items.Insert(10, "8 Hours")
        autocalinterval_ComboBox.Items.Insert(11, "10 Hours")
        autocalinterval_ComboBox.Items.Insert(12, "12 Hours")
        autocalinterval_ComboBox.Items.Insert(13, "Never")
        autocalinterval_ComboBox.Items.Insert(14, "Auto Interval")
        ' Setting SelectedIndex raises SelectedIndexChanged, so the interval handler has already
        ' started Elapsed_Timer at one hour by this point; the next line stores the same value
        ' again.
        autocalinterval_ComboBox.SelectedIndex = 6  'default to every 1 hour
        Burnin_autocalinterval = 3600000

        datalogginginterval_ComboBox.Items.Insert(0, "30 seconds")
        datalogginginterval_ComboBox.Items.Insert(1, "1 Minute")
        datalogginginterval_ComboBox.Items.Insert(2, "2 Minutes")
        datalogginginterval_ComboBox.Items.Insert(3, "5 Minutes")
        datalogginginterval_ComboBox.Items.Insert(4, "10 Minutes")
        datalogginginterval_ComboBox.Items.Insert(5, "30 Minutes")
        datalogginginterval_ComboBox.Items.Insert(6, "1 Hour")
        datalogginginterval_ComboBox.Items.Insert(7, "2 Hours")
        datalogginginterval_ComboBox.Items.Insert(8, "5 Hours")
        datalogginginterval_ComboBox.Items.Insert(9, "10 Hours")
        datalogginginterval_ComboBox.Items.Insert(10, "24 Hours")
        ' The same event fires here, so the logging handler also sets DataIntervalTime to 60.0
        ' seconds during Load.
        datalogginginterval_ComboBox.SelectedIndex = 1  'default to every minute
        Burnin_dataloginterval = 60000

        ' The loop starts stopped; only the start button sets BurnLoopRunning.
        ElapsedTimeHit = False
        BurnLoopRunning = False
        loopstatus_Label.Text = "Loop is STOPPED"
        loopstatus_Label.ForeColor = Color.Red

        ' Logging starts disarmed with no file names, so the check box handler will refuse to
        ' enable logging until a base file name is chosen.
        DataLoggingTimeHit = False
        CreateLogFile = False
        For i As Integer = 0 To 3
            LogDataFilename(i) = ""
        Next
        enableDataLogging_CheckBox.Checked = False
        datafilename_TextBox.Text = "NOT SET"

        'setup the number of boards array count
        BurnBoards = NumBoards
        ' Board-indexed arrays and the four graphs and indicators only cover four boards, so the
        ' count is capped; every later loop runs to BurnBoards - 1.
        If NumBoards > 4 Then
            BurnBoards = 4
        End If
        ' Zeroing 256 post-correction coefficients per board starts each session with no
        ' carried-over correction.
        For k As Integer = 0 To BurnBoards - 1
            For i As Integer = 0 To 255
                BurninPostCoeff(k, i) = 0
            Next
        Next

        ' Gray means not yet checked; the first TEC check in a correction or in the loop turns
        ' each present board red or green.
        TEC1_PictureBox.BackColor = Color.Gray 'Array0
        TEC2_PictureBox.BackColor = Color.Gray 'Array1
        TEC3_PictureBox.BackColor = Color.Gray ' Array2
        TEC4_PictureBox.BackColor = Color.Gray ' Array3
        TEC1_Label.BackColor = Color.Gray
        TEC2_label.BackColor = Color.Gray
        TEC3_label.BackColor = Color.Gray
        TEC4_label.BackColor = Color.Gray

        ' The graphs must be configured before the Select Case below shows them.
        BurnGraphsInit()

        ' Each graph for an existing board is shown and the board label covering that slot is
        ' hidden; empty slots keep a hidden graph and a visible label, and with no boards all four
        ' labels stay visible.
        Select Case BurnBoards          'this code block displays the detector boards if detected
            Case 0
                GraphBurn1.Hide()
                GraphBurn2.Hide()
                GraphBurn3.Hide()
                GraphBurn4.Hide()
                board0_label.Show()
                board1_label.Show()
                board2_Label.Show()
                board3_Label.Show()

            Case 1
                GraphBurn1.Show()
                GraphBurn2.Hide()
                GraphBurn3.Hide()
                GraphBurn4.Hide()
                board0_label.Hide()
                board1_label.Show()
                board2_Label.Show()
                board3_Label.Show()

            Case 2
                GraphBurn1.Show()
                GraphBurn2.Show()
                GraphBurn3.Hide()
                GraphBurn4.Hide()
                board0_label.Hide()
                board1_label.Hide()
                board2_Label.Show()
                board3_Label.Show()

            Case 3
                GraphBurn1.Show()
                GraphBurn2.Show()
                GraphBurn3.Show()
                GraphBurn4.Hide()
                board0_label.Hide()
                board1_label.Hide()
                board2_Label.Hide()
                board3_Label.Show()
            Case 4
                GraphBurn1.Show()
                GraphBurn2.Show()
                GraphBurn3.Show()
                GraphBurn4.Show()
                board0_label.Hide()
                board1_label.Hide()
                board2_Label.Hide()
                board3_Label.Hide()
        End Select

        ' Pushes the three selections from the snapping code above to every board, so the hardware
        ' matches the combo boxes as soon as the form opens.
        SetDaTECTemp()
        SetDaIntTime()
        SetDaDetBias()
    End Sub
    ''' <summary>
    ''' Sets up the four ProEssentials graphs identically except for the control and its title, each
    ''' as 256 points with pixel index on X and output voltage on Y.
    ''' </summary>
    Private Sub BurnGraphsInit()
        'init burn in graph 1
        GraphBurn1.PeFont.MainTitle.Bold = True
        GraphBurn1.PeFont.SubTitle.Bold = True
        GraphBurn1.PeFont.SizeLegendCntl = 1.2
        GraphBurn1.PeFont.Label.Bold = True
        GraphBurn1.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Large
        GraphBurn1.PeConfigure.TextShadows = CType(1, Gigasoft.ProEssentials.Enums.TextShadows)
        GraphBurn1.PeUserInterface.Allow.FocalRect = False
        GraphBurn1.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.HorzAndVert
        GraphBurn1.PeUserInterface.Allow.ZoomStyle = CType(1, Gigasoft.ProEssentials.Enums.ZoomStyle)
        GraphBurn1.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        GraphBurn1.PeUserInterface.Scrollbar.ScrollingVertZoom = False

        GraphBurn1.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.Both
        GraphBurn1.PeGrid.Style = Gigasoft.ProEssentials.Enums.GridStyle.Dot
        ' A fixed Y scale from -0.2 to 4.3 keeps every board's plot on the same axes so they can
        ' be compared side by side, and stops the scale jumping as data changes.
        GraphBurn1.PeGrid.Configure.ManualScaleControlY = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
        GraphBurn1.PeGrid.Configure.ManualMinY = -0.2
        GraphBurn1.PeGrid.Configure.ManualMaxY = 4.3

        GraphBurn1.PePlot.Option.GradientBars = 8
        GraphBurn1.PePlot.Option.LineShadows = True
        GraphBurn1.PePlot.Allow.Step = True

        GraphBurn1.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
        ' Plotting methods are set by their numeric enum values as given.
        GraphBurn1.PePlot.Method = CType(20, Gigasoft.ProEssentials.Enums.SGraphPlottingMethod)
        GraphBurn1.PePlot.Methods(0) = CType(21, Gigasoft.ProEssentials.Enums.SGraphPlottingMethods)

        ' Setup the data array
        GraphBurn1.PeData.Subsets = 1
        GraphBurn1.PeData.Points = 256
        ' -10000 is the null value for both X and Y, and the fill loop below sets every Y to it,
        ' so an empty graph draws no points until real data is written.
        GraphBurn1.PeData.NullDataValue = -10000
        GraphBurn1.PeData.NullDataValueX = -10000
        GraphBurn1.PeData.X(0, 0) = 0
        GraphBurn1.PeData.X(0, 1) = 0
        GraphBurn1.PeData.X(0, 2) = 0
        GraphBurn1.PeData.X(0, 3) = 0
        GraphBurn1.PeData.Y(0, 0) = 0
        GraphBurn1.PeData.Y(0, 1) = 0
        GraphBurn1.PeData.Y(0, 2) = 0
        GraphBurn1.PeData.Y(0, 3) = 0

        ' Misc item
        GraphBurn1.PeString.MainTitle = "Array Board 0"
        GraphBurn1.PeString.SubTitle = ""

        GraphBurn1.PeString.YAxisLabel = "Pixel Output (V)"
        GraphBurn1.PeString.XAxisLabel = "Pixel"

        GraphBurn1.PeColor.SubsetColors(0) = Color.Red
        GraphBurn1.PeColor.GraphBackground = Color.Azure
        GraphBurn1.PeLegend.Show = False
        GraphBurn1.PeLegend.SubsetLineTypes(0) = CType(9, Gigasoft.ProEssentials.Enums.LineType)
        GraphBurn1.PeLegend.SubsetPointTypes(0) = Gigasoft.ProEssentials.Enums.PointType.DotSolid
        GraphBurn1.PeFont.Fixed = True
        GraphBurn1.PeColor.BitmapGradientMode = True
        GraphBurn1.PeUserInterface.HotSpot.Data = True

        GraphBurn1.PeUserInterface.Cursor.PromptTracking = True
        GraphBurn1.PeUserInterface.Cursor.PromptStyle = Gigasoft.ProEssentials.Enums.CursorPromptStyle.XYValues
        GraphBurn1.PeUserInterface.Cursor.PromptLocation = CType(0, Gigasoft.ProEssentials.Enums.CursorPromptLocation)

        GraphBurn1.PeUserInterface.Allow.Help = False
        GraphBurn1.PeUserInterface.Menu.ViewingStyle = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)
        GraphBurn1.PeUserInterface.Menu.BorderType = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)
        GraphBurn1.PeUserInterface.Menu.ShowLegend = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)

        GraphBurn1.PeConfigure.PrepareImages = True

        GraphBurn1.PeData.ScaleForYData = 0
        GraphBurn1.PeGrid.Option.InvertedXAxis = False


        ' X holds the pixel index 0 to 255, one point per pixel.
        For x As Integer = 0 To 255
            GraphBurn1.PeData.X(0, x) = x
            GraphBurn1.PeData.Y(0, x) = -10000
        Next
        ' ReinitializeResetImage applies the new settings and data before Refresh redraws the
        ' control.
        GraphBurn1.PeFunction.ReinitializeResetImage()
        GraphBurn1.Refresh()

        'init burn in graph 2
        GraphBurn2.PeFont.MainTitle.Bold = True
        GraphBurn2.PeFont.SubTitle.Bold = True
        GraphBurn2.PeFont.SizeLegendCntl = 1.2
        GraphBurn2.PeFont.Label.Bold = True
        GraphBurn2.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Large
        GraphBurn2.PeConfigure.TextShadows = CType(1, Gigasoft.ProEssentials.Enums.TextShadows)
        GraphBurn2.PeUserInterface.Allow.FocalRect = False
        GraphBurn2.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.HorzAndVert
        GraphBurn2.PeUserInterface.Allow.ZoomStyle = CType(1, Gigasoft.ProEssentials.Enums.ZoomStyle)
        GraphBurn2.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        GraphBurn2.PeUserInterface.Scrollbar.ScrollingVertZoom = False

        GraphBurn2.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.Both
        GraphBurn2.PeGrid.Style = Gigasoft.ProEssentials.Enums.GridStyle.Dot
        GraphBurn2.PeGrid.Configure.ManualScaleControlY = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
        GraphBurn2.PeGrid.Configure.ManualMinY = -0.2
        GraphBurn2.PeGrid.Configure.ManualMaxY = 4.3

        GraphBurn2.PePlot.Option.GradientBars = 8
        GraphBurn2.PePlot.Option.LineShadows = True
        GraphBurn2.PePlot.Allow.Step = True

        GraphBurn2.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
        GraphBurn2.PePlot.Method = CType(20, Gigasoft.ProEssentials.Enums.SGraphPlottingMethod)
        GraphBurn2.PePlot.Methods(0) = CType(21, Gigasoft.ProEssentials.Enums.SGraphPlottingMethods)

        ' Setup the data array
        GraphBurn2.PeData.Subsets = 1
        GraphBurn2.PeData.Points = 256
        GraphBurn2.PeData.NullDataValue = -10000
        GraphBurn2.PeData.NullDataValueX = -10000
        GraphBurn2.PeData.X(0, 0) = 0
        GraphBurn2.PeData.X(0, 1) = 0
        GraphBurn2.PeData.X(0, 2) = 0
        GraphBurn2.PeData.X(0, 3) = 0
        GraphBurn2.PeData.Y(0, 0) = 0
        GraphBurn2.PeData.Y(0, 1) = 0
        GraphBurn2.PeData.Y(0, 2) = 0
        GraphBurn2.PeData.Y(0, 3) = 0

        ' Misc items
        GraphBurn2.PeString.MainTitle = "Array Board 1"
        GraphBurn2.PeString.SubTitle = ""

        GraphBurn2.PeString.YAxisLabel = "Pixel Output (V)"
        GraphBurn2.PeString.XAxisLabel = "Pixel"

        GraphBurn2.PeColor.SubsetColors(0) = Color.Red
        GraphBurn2.PeColor.GraphBackground = Color.Azure
        GraphBurn2.PeLegend.Show = False
        GraphBurn2.PeLegend.SubsetLineTypes(0) = CType(9, Gigasoft.ProEssentials.Enums.LineType)
        GraphBurn2.PeLegend.SubsetPointTypes(0) = Gigasoft.ProEssentials.Enums.PointType.DotSolid
        GraphBurn2.PeFont.Fixed = True
        GraphBurn2.PeColor.BitmapGradientMode = True
        GraphBurn2.PeUserInterface.HotSpot.Data = True

        GraphBurn2.PeUserInterface.Cursor.PromptTracking = True
        GraphBurn2.PeUserInterface.Cursor.PromptStyle = Gigasoft.ProEssentials.Enums.CursorPromptStyle.XYValues
        GraphBurn2.PeUserInterface.Cursor.PromptLocation = CType(0, Gigasoft.ProEssentials.Enums.CursorPromptLocation)

        GraphBurn2.PeUserInterface.Allow.Help = False
        GraphBurn2.PeUserInterface.Menu.ViewingStyle = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)
        GraphBurn2.PeUserInterface.Menu.BorderType = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)
        GraphBurn2.PeUserInterface.Menu.ShowLegend = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)

        GraphBurn2.PeConfigure.PrepareImages = True

        GraphBurn2.PeData.ScaleForYData = 0
        GraphBurn2.PeGrid.Option.InvertedXAxis = False

        For x As Integer = 0 To 255
            GraphBurn2.PeData.X(0, x) = x
            GraphBurn2.PeData.Y(0, x) = -10000
        Next
        GraphBurn2.PeFunction.ReinitializeResetImage()
        GraphBurn2.Refresh()

        'init burn in graph 3
        GraphBurn3.PeFont.MainTitle.Bold = True
        GraphBurn3.PeFont.SubTitle.Bold = True
        GraphBurn3.PeFont.SizeLegendCntl = 1.2
        GraphBurn3.PeFont.Label.Bold = True
        GraphBurn3.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Large
        GraphBurn3.PeConfigure.TextShadows = CType(1, Gigasoft.ProEssentials.Enums.TextShadows)
        GraphBurn3.PeUserInterface.Allow.FocalRect = False
        GraphBurn3.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.HorzAndVert
        GraphBurn3.PeUserInterface.Allow.ZoomStyle = CType(1, Gigasoft.ProEssentials.Enums.ZoomStyle)
        GraphBurn3.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        GraphBurn3.PeUserInterface.Scrollbar.ScrollingVertZoom = False

        GraphBurn3.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.Both
        GraphBurn3.PeGrid.Style = Gigasoft.ProEssentials.Enums.GridStyle.Dot
        GraphBurn3.PeGrid.Configure.ManualScaleControlY = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
        GraphBurn3.PeGrid.Configure.ManualMinY = -0.2
        GraphBurn3.PeGrid.Configure.ManualMaxY = 4.3

        GraphBurn3.PePlot.Option.GradientBars = 8
        GraphBurn3.PePlot.Option.LineShadows = True
        GraphBurn3.PePlot.Allow.Step = True

        GraphBurn3.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
        GraphBurn3.PePlot.Method = CType(20, Gigasoft.ProEssentials.Enums.SGraphPlottingMethod)
        GraphBurn3.PePlot.Methods(0) = CType(21, Gigasoft.ProEssentials.Enums.SGraphPlottingMethods)

        ' Setup the data array
        GraphBurn3.PeData.Subsets = 1
        GraphBurn3.PeData.Points = 256
        GraphBurn3.PeData.NullDataValue = -10000
        GraphBurn3.PeData.NullDataValueX = -10000
        GraphBurn3.PeData.X(0, 0) = 0
        GraphBurn3.PeData.X(0, 1) = 0
        GraphBurn3.PeData.X(0, 2) = 0
        GraphBurn3.PeData.X(0, 3) = 0
        GraphBurn3.PeData.Y(0, 0) = 0
        GraphBurn3.PeData.Y(0, 1) = 0
        GraphBurn3.PeData.Y(0, 2) = 0
        GraphBurn3.PeData.Y(0, 3) = 0

        ' Misc item
        GraphBurn3.PeString.MainTitle = "Array Board 2"
        GraphBurn3.PeString.SubTitle = ""

        GraphBurn3.PeString.YAxisLabel = "Pixel Output (V)"
        GraphBurn3.PeString.XAxisLabel = "Pixel"

        GraphBurn3.PeColor.SubsetColors(0) = Color.Red
        GraphBurn3.PeColor.GraphBackground = Color.Azure
        GraphBurn3.PeLegend.Show = False
        GraphBurn3.PeLegend.SubsetLineTypes(0) = CType(9, Gigasoft.ProEssentials.Enums.LineType)
        GraphBurn3.PeLegend.SubsetPointTypes(0) = Gigasoft.ProEssentials.Enums.PointType.DotSolid
        GraphBurn3.PeFont.Fixed = True
        GraphBurn3.PeColor.BitmapGradientMode = True
        GraphBurn3.PeUserInterface.HotSpot.Data = True

        GraphBurn3.PeUserInterface.Cursor.PromptTracking = True
        GraphBurn3.PeUserInterface.Cursor.PromptStyle = Gigasoft.ProEssentials.Enums.CursorPromptStyle.XYValues
        GraphBurn3.PeUserInterface.Cursor.PromptLocation = CType(0, Gigasoft.ProEssentials.Enums.CursorPromptLocation)

        GraphBurn3.PeUserInterface.Allow.Help = False
        GraphBurn3.PeUserInterface.Menu.ViewingStyle = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)
        GraphBurn3.PeUserInterface.Menu.BorderType = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)
        GraphBurn3.PeUserInterface.Menu.ShowLegend = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)

        GraphBurn3.PeConfigure.PrepareImages = True

        GraphBurn3.PeData.ScaleForYData = 0
        GraphBurn3.PeGrid.Option.InvertedXAxis = False

        For x As Integer = 0 To 255
            GraphBurn3.PeData.X(0, x) = x
            GraphBurn3.PeData.Y(0, x) = -10000
        Next
        GraphBurn3.PeFunction.ReinitializeResetImage()
        GraphBurn3.Refresh()

        'init burn in graph 4
        GraphBurn4.PeFont.MainTitle.Bold = True
        GraphBurn4.PeFont.SubTitle.Bold = True
        GraphBurn4.PeFont.SizeLegendCntl = 1.2
        GraphBurn4.PeFont.Label.Bold = True
        GraphBurn4.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Large
        GraphBurn4.PeConfigure.TextShadows = CType(1, Gigasoft.ProEssentials.Enums.TextShadows)
        GraphBurn4.PeUserInterface.Allow.FocalRect = False
        GraphBurn4.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.HorzAndVert
        GraphBurn4.PeUserInterface.Allow.ZoomStyle = CType(1, Gigasoft.ProEssentials.Enums.ZoomStyle)
        GraphBurn4.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
        GraphBurn4.PeUserInterface.Scrollbar.ScrollingVertZoom = False

        GraphBurn4.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.Both
        GraphBurn4.PeGrid.Style = Gigasoft.ProEssentials.Enums.GridStyle.Dot
        GraphBurn4.PeGrid.Configure.ManualScaleControlY = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
        GraphBurn4.PeGrid.Configure.ManualMinY = -0.2
        GraphBurn4.PeGrid.Configure.ManualMaxY = 4.3

        GraphBurn4.PePlot.Option.GradientBars = 8
        GraphBurn4.PePlot.Option.LineShadows = True
        GraphBurn4.PePlot.Allow.Step = True

        GraphBurn4.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
        GraphBurn4.PePlot.Method = CType(20, Gigasoft.ProEssentials.Enums.SGraphPlottingMethod)
        GraphBurn4.PePlot.Methods(0) = CType(21, Gigasoft.ProEssentials.Enums.SGraphPlottingMethods)

        ' Setup the data array
        GraphBurn4.PeData.Subsets = 1
        GraphBurn4.PeData.Points = 256
        GraphBurn4.PeData.NullDataValue = -10000
        GraphBurn4.PeData.NullDataValueX = -10000
        GraphBurn4.PeData.X(0, 0) = 0
        GraphBurn4.PeData.X(0, 1) = 0
        GraphBurn4.PeData.X(0, 2) = 0
        GraphBurn4.PeData.X(0, 3) = 0
        GraphBurn4.PeData.Y(0, 0) = 0
        GraphBurn4.PeData.Y(0, 1) = 0
        GraphBurn4.PeData.Y(0, 2) = 0
        GraphBurn4.PeData.Y(0, 3) = 0

        ' Misc item
        GraphBurn4.PeString.MainTitle = "Array Board 3"
        GraphBurn4.PeString.SubTitle = ""

        GraphBurn4.PeString.YAxisLabel = "Pixel Output (V)"
        GraphBurn4.PeString.XAxisLabel = "Pixel"

        GraphBurn4.PeColor.SubsetColors(0) = Color.Red
        GraphBurn4.PeColor.GraphBackground = Color.Azure
        GraphBurn4.PeLegend.Show = False
        GraphBurn4.PeLegend.SubsetLineTypes(0) = CType(9, Gigasoft.ProEssentials.Enums.LineType)
        GraphBurn4.PeLegend.SubsetPointTypes(0) = Gigasoft.ProEssentials.Enums.PointType.DotSolid
        GraphBurn4.PeFont.Fixed = True
        GraphBurn4.PeColor.BitmapGradientMode = True
        GraphBurn4.PeUserInterface.HotSpot.Data = True

        GraphBurn4.PeUserInterface.Cursor.PromptTracking = True
        GraphBurn4.PeUserInterface.Cursor.PromptStyle = Gigasoft.ProEssentials.Enums.CursorPromptStyle.XYValues
        GraphBurn4.PeUserInterface.Cursor.PromptLocation = CType(0, Gigasoft.ProEssentials.Enums.CursorPromptLocation)

        GraphBurn4.PeUserInterface.Allow.Help = False
        GraphBurn4.PeUserInterface.Menu.ViewingStyle = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)
        GraphBurn4.PeUserInterface.Menu.BorderType = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)
        GraphBurn4.PeUserInterface.Menu.ShowLegend = CType(0, Gigasoft.ProEssentials.Enums.MenuControl)

        GraphBurn4.PeConfigure.PrepareImages = True

        GraphBurn4.PeData.ScaleForYData = 0
        GraphBurn4.PeGrid.Option.InvertedXAxis = False

        For x As Integer = 0 To 255
            GraphBurn4.PeData.X(0, x) = x
            GraphBurn4.PeData.Y(0, x) = -10000
        Next
        GraphBurn4.PeFunction.ReinitializeResetImage()
        GraphBurn4.Refresh()

    End Sub
    ''' <summary>
    ''' Newest messages go to the top of StatusLBox and the list holds at most 50 lines.
    ''' </summary>
    Public Sub UpdateStatusText(ByVal disptext As String)
        Dim num As Integer

        ' At 50 lines the oldest (index 49) is removed before the insert, so the count goes 50,
        ' 49, back to 50.
        If StatusLBox.Items.Count > 49 Then
            StatusLBox.Items.RemoveAt(49)
        End If
        num = 0
        StatusLBox.Items.Insert(num, disptext)
    End Sub
    ''' <summary>
    ''' Only stores the code; nothing reaches the hardware until setTEC_Button is pressed. An index
    ''' of -1, when nothing is selected, leaves the previous code as it was.
    ''' </summary>
    Private Sub TECBurninTemp_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BurninTECTemp_ComboBox.SelectedIndexChanged
        Select Case BurninTECTemp_ComboBox.SelectedIndex
            Case 0
                Burnin_SelectedTECTemp = 13
            Case 1
                Burnin_SelectedTECTemp = 81
            Case 2
                Burnin_SelectedTECTemp = 108
            Case 3
                Burnin_SelectedTECTemp = 138
            Case 4
                Burnin_SelectedTECTemp = 167
            Case 5
                Burnin_SelectedTECTemp = 196
            Case Else
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Sends the current selection to all boards.
    ''' </summary>
    Private Sub setTEC_Button_Click(sender As Object, e As EventArgs) Handles setTEC_Button.Click
        SetDaTECTemp()
    End Sub
    ''' <summary>
    ''' With BurnBoards zero the loop does nothing but the status message is still posted.
    ''' </summary>
    Private Sub SetDaTECTemp()
        Dim i As Integer

        For i = 0 To BurnBoards - 1
            TORLEVO.Burnin_SetTECTemp(i, Burnin_SelectedTECTemp)
        Next i
        UpdateStatusText("TEC Temperature Set")
    End Sub

    ''' <summary>
    ''' Stores the code for the chosen integration time; it is applied only through setTint_Button
    ''' or Load.
    ''' </summary>
    Private Sub BurninTint_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BurninTint_ComboBox.SelectedIndexChanged
        Select Case BurninTint_ComboBox.SelectedIndex
            Case 0
                Burnin_SelectedTint = 3125
            Case 1
                Burnin_SelectedTint = 1562
            Case 2
                Burnin_SelectedTint = 625
            Case 3
                Burnin_SelectedTint = 313
            Case 4
                Burnin_SelectedTint = 156
            Case 5
                Burnin_SelectedTint = 62
            Case 6
                Burnin_SelectedTint = 31
            Case 7
                Burnin_SelectedTint = 16
            Case 8
                Burnin_SelectedTint = 6
            Case 9
                Burnin_SelectedTint = 3
            Case Else
                Return
        End Select
    End Sub

    Private Sub setTint_Button_Click(sender As Object, e As EventArgs) Handles setTint_Button.Click
        SetDaIntTime()
    End Sub
    ''' <summary>
    ''' Every board from 0 to BurnBoards - 1 gets the same integration code.
    ''' </summary>
    Private Sub SetDaIntTime()
        Dim i As Integer

        For i = 0 To BurnBoards - 1
            TORLEVO.Burnin_SetIntegration(i, Burnin_SelectedTint)
        Next i
        UpdateStatusText("Chg Well & Tint set")
    End Sub

    ''' <summary>
    ''' Stores the bias code; setBias_Button or Load applies it.
    ''' </summary>
    Private Sub BurninBias_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles BurninBias_ComboBox.SelectedIndexChanged
        Select Case BurninBias_ComboBox.SelectedIndex
            Case 0
                Burnin_SelectedBias = 1023
            Case 1
                Burnin_SelectedBias = 929
            Case 2
                Burnin_SelectedBias = 844
            Case 3
                Burnin_SelectedBias = 759
            Case 4
                Burnin_SelectedBias = 673
            Case 5
                Burnin_SelectedBias = 588
            Case 6
                Burnin_SelectedBias = 503
            Case 7
                Burnin_SelectedBias = 418
            Case 8
                Burnin_SelectedBias = 332
            Case 9
                Burnin_SelectedBias = 247
            Case 10
                Burnin_SelectedBias = 162
            Case 11
                Burnin_SelectedBias = 77
            Case Else
                Return
        End Select
    End Sub

    Private Sub setBias_Button_Click(sender As Object, e As EventArgs) Handles setBias_Button.Click
        SetDaDetBias()
    End Sub
    ''' <summary>
    ''' Every board gets the same bias code, then one status line is posted.
    ''' </summary>
    Private Sub SetDaDetBias()
        Dim i As Integer

        For i = 0 To BurnBoards - 1
            TORLEVO.Burnin_SetDetBias(i, Burnin_SelectedBias)
        Next
        UpdateStatusText("Bias set")
    End Sub

    ''' <summary>
    ''' Runs a one-off correction on demand, whether or not the loop is running.
    ''' </summary>
    Private Sub Burnin_Correction_Button_Click(sender As Object, e As EventArgs) Handles Burnin_Correction_Button.Click
        OnPlaneCorrectArrays()
    End Sub
    ''' <summary>
    ''' Clears the post coefficients of every board first, then corrects, plots and checks TEC per
    ''' board; unlike the loop, the coefficients are cleared even when post correction is off.
    ''' </summary>
    Private Sub OnPlaneCorrectArrays()
        Dim tempstatus As Integer

        'clear the offset correction buffer for all the different array boards.
        For k As Integer = 0 To BurnBoards - 1
            For i As Integer = 0 To 255
                BurninPostCoeff(k, i) = 0
            Next
        Next

        ' Post offset correction follows the plain offset correction for the same board, and the
        ' plot is taken only after both, so the graph shows the corrected output.
        For k As Integer = 0 To BurnBoards - 1
            TORLEVO.Burnin_OffsetCorrection(k)
            If Burnin_PostCorr_CheckBox.Checked = True Then
                TORLEVO.Burnin_PostOffsetCorrection(k)
            End If
            TORLEVO.Burnin_GetandPlotData(k)
            ' DoEvents after each board lets the graph repaint and the form stay responsive during
            ' a multi-board correction.
            Application.DoEvents()
        Next

        ' The TEC status is read after correction; the value left in TECStability(k) after
        ' Burnin_CheckTEC picks red for zero and green for anything else.
        For k As Integer = 0 To BurnBoards - 1
            TORLEVO.Burnin_CheckTEC(k, TECStability(k))
            tempstatus = TECStability(k)
            If tempstatus = 0 Then
                If (k = 0) Then
                    TEC1_PictureBox.BackColor = Color.Red
                    TEC1_Label.BackColor = Color.Red
                ElseIf k = 1 Then
                    TEC2_PictureBox.BackColor = Color.Red
                    TEC2_label.BackColor = Color.Red
                ElseIf k = 2 Then
                    TEC3_PictureBox.BackColor = Color.Red
                    TEC3_label.BackColor = Color.Red
                ElseIf k = 3 Then
                    TEC4_PictureBox.BackColor = Color.Red
                    TEC4_label.BackColor = Color.Red
                End If
            Else
                If (k = 0) Then
                    TEC1_PictureBox.BackColor = Color.LimeGreen
                    TEC1_Label.BackColor = Color.LimeGreen
                ElseIf k = 1 Then
                    TEC2_PictureBox.BackColor = Color.LimeGreen
                    TEC2_label.BackColor = Color.LimeGreen
                ElseIf k = 2 Then
                    TEC3_PictureBox.BackColor = Color.LimeGreen
                    TEC3_label.BackColor = Color.LimeGreen
                ElseIf k = 3 Then
                    TEC4_PictureBox.BackColor = Color.LimeGreen
                    TEC4_label.BackColor = Color.LimeGreen
                End If
            End If
        Next

        ' Flushes pending paints so the indicator colours appear before the handler returns.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Each choice restarts Elapsed_Timer from zero with the new interval and clears
    ''' ElapsedTimeHit, even while the loop is stopped, so the next timed correction is one full
    ''' interval after the change.
    ''' </summary>
    Private Sub autocalinterval_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles autocalinterval_ComboBox.SelectedIndexChanged
        Select Case autocalinterval_ComboBox.SelectedIndex
            Case 0
                Burnin_autocalinterval = 30000    '30sec
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 1
                Burnin_autocalinterval = 60000    '1min
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 2
                Burnin_autocalinterval = 120000   '2min
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 3
                Burnin_autocalinterval = 300000   '5min
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 4
                Burnin_autocalinterval = 600000   '10min
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 5
                Burnin_autocalinterval = 1800000  '30min
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 6
                Burnin_autocalinterval = 3600000  '1hr
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 7
                Burnin_autocalinterval = 7200000  '2hr
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 8
                Burnin_autocalinterval = 14400000  '4hr
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 9
                Burnin_autocalinterval = 21600000  '6hr
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 10
                Burnin_autocalinterval = 28800000  '8hr
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 11
                Burnin_autocalinterval = 36000000  '10hr
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 12
                Burnin_autocalinterval = 43200000  '12hr
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 13
                ' "Never" keeps the timer running at the largest Integer interval, but the loop
                ' also skips the timed correction whenever the interval equals that value.
                Burnin_autocalinterval = 2147483647    'never
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            Case 14
                ' Auto Interval stops the timer completely; correction is then driven by the mean
                ' check in BurnLoopRun instead of by time.
                Burnin_autocalinterval = 2147483647    'auto interval
                Elapsed_Timer.Enabled = False
                Elapsed_Timer.Stop()
        End Select
    End Sub

    ''' <summary>
    ''' With no boards detected the button does nothing.
    ''' </summary>
    Private Sub Burnin_start_Button_Click(sender As Object, e As EventArgs) Handles Burnin_start_Button.Click
        If NumBoards <> 0 Then
            Dim startdatestring As String
            Dim starttimestring As String

            ' Today and TimeOfDay are Date values turned into strings implicitly, so their format
            ' follows the current culture.
            startdatestring = Today
            starttimestring = TimeOfDay

            ' DateAndTime.Timer returns seconds since midnight; it becomes the reference for
            ' elapsed log time, and CurrentLogTime restarts at zero.
            ReferenceLogTime = DateAndTime.Timer
            CurrentLogTime = 0.0

            ' Starting in Auto Interval mode keeps the timer off and the flag clear so no timed
            ' correction can occur.
            If autocalinterval_ComboBox.SelectedIndex = 14 Then    'auto interval
                Elapsed_Timer.Interval = 2147483647
                Elapsed_Timer.Stop()
                Elapsed_Timer.Enabled = False
                ElapsedTimeHit = False
            Else
                ' Other modes restart the timer at the chosen interval so the first timed
                ' correction comes one full interval after start.
                Elapsed_Timer.Interval = Burnin_autocalinterval
                Elapsed_Timer.Enabled = True
                Elapsed_Timer.Start()
                ElapsedTimeHit = False
            End If
            ' The flag must be set before BurnLoopRun, whose Do ... Loop While tests it only after
            ' each pass.
            BurnLoopRunning = True
            startdate_Label.Text = startdatestring
            starttime_label_Label.Text = starttimestring
            loopstatus_Label.Text = "Loop is RUNNING"
            loopstatus_Label.ForeColor = Color.DarkMagenta

            ' BurnLoopRun does not return until the loop stops, so this click handler stays on the
            ' call stack for the whole burn-in while DoEvents keeps the form working.
            BurnLoopRun()

        End If

    End Sub

    ''' <summary>
    ''' One pass checks each board's TEC, runs a timed or mean-driven offset correction when due,
    ''' then reads and plots every board.
    ''' </summary>
    Private Sub BurnLoopRun()

        Dim tempstatus As Integer
        Dim int_i As Integer

        ' A Do ... Loop While always runs at least one full pass, even if the stop button is
        ' pressed immediately after start.
        Do
            'tec stability picture box
            For k As Integer = 0 To BurnBoards - 1
                TORLEVO.Burnin_CheckTEC(k, TECStability(k))
                tempstatus = TECStability(k)
                If tempstatus = 0 Then
                    If (k = 0) Then
                        TEC1_PictureBox.BackColor = Color.Red
                        TEC1_Label.BackColor = Color.Red
                    ElseIf k = 1 Then
                        TEC2_PictureBox.BackColor = Color.Red
                        TEC2_label.BackColor = Color.Red
                    ElseIf k = 2 Then
                        TEC3_PictureBox.BackColor = Color.Red
                        TEC3_label.BackColor = Color.Red
                    ElseIf k = 3 Then
                        TEC4_PictureBox.BackColor = Color.Red
                        TEC4_label.BackColor = Color.Red
                    End If
                Else
                    If (k = 0) Then
                        TEC1_PictureBox.BackColor = Color.LimeGreen
                        TEC1_Label.BackColor = Color.LimeGreen
                    ElseIf k = 1 Then
                        TEC2_PictureBox.BackColor = Color.LimeGreen
                        TEC2_label.BackColor = Color.LimeGreen
                    ElseIf k = 2 Then
                        TEC3_PictureBox.BackColor = Color.LimeGreen
                        TEC3_label.BackColor = Color.LimeGreen
                    ElseIf k = 3 Then
                        TEC4_PictureBox.BackColor = Color.LimeGreen
                        TEC4_label.BackColor = Color.LimeGreen
                    End If
                End If
            Next

            'OFFSET CORRECTION
            If (Burnin_autocalinterval <> 2147483647) And (ElapsedTimeHit = True) And (autocalinterval_ComboBox.SelectedIndex <> 14) Then
                ElapsedTimeHit = False

                'offset and post offset correction
                For k As Integer = 0 To BurnBoards - 1

                    TORLEVO.Burnin_OffsetCorrection(k)
                    ' Here a board's coefficients are cleared only when post correction will
                    ' recompute them; with post correction off the earlier coefficients are kept.
                    If Burnin_PostCorr_CheckBox.Checked = True Then

                        'clear the offset correction buffer for different array boards.
                        For int_i = 0 To 255
                            BurninPostCoeff(k, int_i) = 0
                        Next int_i

                        TORLEVO.Burnin_PostOffsetCorrection(k)
                    End If
                    Application.DoEvents()
                Next

                UpdateStatusText("Timed Correction Performed")
                Application.DoEvents()
            End If

            'this looks at the mean and determines if correction is needed
            If (autocalinterval_ComboBox.SelectedIndex = 14) Then
                For k As Integer = 0 To BurnBoards - 1
                    int_i = 0
                    ' Means above 65530 are treated as bad reads and retried; after the 11th read
                    ' still above 65530, int_i reaches 11 and the mean is forced to 1.5.
                    Do
                        Burnin_Mean = TORLEVO.Burnin_ArrayMean(k)
                        int_i += 1
                        If int_i > 10 Then
                            Burnin_Mean = 1.5
                            Exit Do
                        End If
                    Loop While Burnin_Mean > 65530

                    ' Correction runs when the mean leaves 16384..49152; for example 50000 or
                    ' 12000 trigger it and 30000 does not. The forced 1.5 above always triggers
                    ' it.
                    If (Burnin_Mean > 49152) Or (Burnin_Mean < 16384) Then
                        TORLEVO.Burnin_OffsetCorrection(k)
                        If Burnin_PostCorr_CheckBox.Checked = True Then
                            For int_i = 0 To 255
                                BurninPostCoeff(k, int_i) = 0
                            Next int_i
                            'perform post offset correction
                            TORLEVO.Burnin_PostOffsetCorrection(k)
                        End If

                        ' Str pads a leading space for non-negative numbers, so board 2 is
                        ' reported as "Board  2" with two spaces.
                        UpdateStatusText("Auto Correction Performed on Board " + Str(k))
                        Application.DoEvents()
                    End If
                Next
            End If

            ' Each board is read and plotted every pass whether or not a correction ran; DoEvents
            ' after each board is where the stop button and timer ticks get handled.
            For k As Integer = 0 To BurnBoards - 1
                TORLEVO.Burnin_GetandPlotData(k)
                Application.DoEvents()
            Next
            If Application.OpenForms("TORLEVO") Is Nothing Then End 'the main form closed during burn-in: end the program here
        Loop While BurnLoopRunning

    End Sub

    ''' <summary>
    ''' Only clears the flag; the running loop finishes its current pass before BurnLoopRun returns.
    ''' </summary>
    Private Sub Burnin_stop_Button_Click(sender As Object, e As EventArgs) Handles Burnin_stop_Button.Click
        If NumBoards <> 0 Then
            BurnLoopRunning = False
            ' In Auto Interval mode the timer is already stopped, so it is left alone.
            If autocalinterval_ComboBox.SelectedIndex <> 14 Then
                Elapsed_Timer.Stop()
                ElapsedTimeHit = False
            End If
            loopstatus_Label.Text = "Loop is STOPPED"
            loopstatus_Label.ForeColor = Color.Red

            'kill the data logging also
            For i As Integer = 0 To 3
                ' Clearing the names stops data logging from using the old files after a stop.
                LogDataFilename(i) = ""
            Next
            datafilename_TextBox.Text = "NOT SET"
            ' Unchecking raises CheckedChanged only if the box was checked, and that handler then
            ' stops DataLogging_Timer and clears CreateLogFile.
            enableDataLogging_CheckBox.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Only raises the flag; the correction itself waits for BurnLoopRun to reach its check, so at
    ''' most one pending tick is remembered.
    ''' </summary>
    Private Sub Elapsed_Timer_Tick(sender As Object, e As EventArgs) Handles Elapsed_Timer.Tick
        ElapsedTimeHit = True
    End Sub

    ''' <summary>
    ''' Sets one log file per board from a chosen base name and then arms logging.
    ''' </summary>
    Private Sub setfilename_Button_Click(sender As Object, e As EventArgs) Handles setfilename_Button.Click
        Dim savefile As New SaveFileDialog
        Dim filelen As Integer
        Dim modfile As String

        'setup to save a data logging file
        savefile.Filter = "Array Board Data files (*.abd)|*.abd|All files (*.*)|*.*"
        savefile.FilterIndex = 1
        savefile.RestoreDirectory = True
        savefile.Title = "Set Base Filename to Store Data To"

        ' If the dialog is cancelled the names keep their earlier values, yet logging is still
        ' armed below.
        If savefile.ShowDialog() = DialogResult.OK Then
            filelen = Len(savefile.FileName)
            ' The extension, if any, is dropped. For example, "run.abd" gives
            ' base "run" and files "run_Board0.abd", "run_Board1.abd" and so on.
            modfile = Strings.Left(savefile.FileName, filelen - Len(Path.GetExtension(savefile.FileName)))

            ' The text box shows the pattern with "_BoardX" and no longer reads "NOT SET", which
            ' the check box handler tests for.
            datafilename_TextBox.Text = modfile + "_BoardX"

            ' Only boards below BurnBoards get a name; with no boards, LogDataFilename(0) stays
            ' empty and the check box handler refuses to enable logging.
            For i1 As Integer = 0 To BurnBoards - 1
                LogDataFilename(i1) = modfile + "_Board" + Trim(Str(i1)) + ".abd"
            Next

        End If

        ' Checking the box raises CheckedChanged only when it was unchecked, so the validation and
        ' timer start in that handler run only then; if it was already checked the logging timer
        ' keeps its old interval.
        enableDataLogging_CheckBox.Checked = True
        CreateLogFile = True

    End Sub

    ''' <summary>
    ''' Keeps the interval twice: milliseconds for DataLogging_Timer and seconds in
    ''' DataIntervalTime; a running logging timer keeps its old interval until logging is enabled
    ''' again.
    ''' </summary>
    Private Sub datalogginginterval_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles datalogginginterval_ComboBox.SelectedIndexChanged
        Select Case datalogginginterval_ComboBox.SelectedIndex

            Case 0
                Burnin_dataloginterval = 30000    '30sec
                DataIntervalTime = 30.0
            Case 1
                Burnin_dataloginterval = 60000    '1min
                DataIntervalTime = 60.0
            Case 2
                Burnin_dataloginterval = 120000   '2min
                DataIntervalTime = 120.0
            Case 3
                Burnin_dataloginterval = 300000   '5min
                DataIntervalTime = 300.0
            Case 4
                Burnin_dataloginterval = 600000   '10min
                DataIntervalTime = 600.0
            Case 5
                Burnin_dataloginterval = 1800000  '30min
                DataIntervalTime = 1800.0
            Case 6
                Burnin_dataloginterval = 3600000  '1hr
                DataIntervalTime = 3600.0
            Case 7
                Burnin_dataloginterval = 7200000  '2hrs
                DataIntervalTime = 7200.0
            Case 8
                Burnin_dataloginterval = 18000000  '5hrs
                DataIntervalTime = 18000.0
            Case 9
                Burnin_dataloginterval = 36000000  '10hrs
                DataIntervalTime = 36000.0
            Case 10
                Burnin_dataloginterval = 86400000  '24hrs
                DataIntervalTime = 86400.0

            ' Any other index, including -1, falls back to ten minutes.
            Case Else
                Burnin_dataloginterval = 600000    ' 10min default
                DataIntervalTime = 600.0
        End Select
    End Sub

    ''' <summary>
    ''' Only raises DataLoggingTimeHit; nothing here writes the log.
    ''' </summary>
    Private Sub DataLogging_Timer_Tick(sender As Object, e As EventArgs) Handles DataLogging_Timer.Tick
        DataLoggingTimeHit = True
    End Sub

    ''' <summary>
    ''' Enabling validates the file names and restarts logging timing from zero; disabling stops the
    ''' timer and clears all names.
    ''' </summary>
    Private Sub enableDataLogging_CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles enableDataLogging_CheckBox.CheckedChanged
        If enableDataLogging_CheckBox.Checked = True Then
            'check to see if filename has been setup
            If (datafilename_TextBox.Text = "NOT SET") Or (LogDataFilename(0) = "") Then
                MsgBox("Data Log Filename NOT SET", MsgBoxStyle.Critical, "Data Log File Name Error")
                DataLoggingTimeHit = False
                ' The interval is set even while the timer is stopped so it holds the current
                ' selection.
                DataLogging_Timer.Interval = Burnin_dataloginterval
                DataLogging_Timer.Stop()
                enableDataLogging_CheckBox.Checked = False
                Exit Sub
            End If
            ' Resets the log time reference, the count and the flag so the first entry comes one
            ' full interval after enabling.
            ReferenceLogTime = DateAndTime.Timer
            CurrentLogTime = 0.0
            DataLoggingTimeHit = False
            DataLogging_Timer.Interval = Burnin_dataloginterval
            LogCount = 0
            DataLogging_Timer.Start()

        Else
            ' Disabling clears the names as well, so a new base file name must be chosen before
            ' logging can be enabled again.
            CreateLogFile = False
            DataLoggingTimeHit = False
            DataLogging_Timer.Interval = Burnin_dataloginterval
            DataLogging_Timer.Stop()
            For i As Integer = 0 To 3
                LogDataFilename(i) = ""
            Next
            datafilename_TextBox.Text = "NOT SET"
        End If
    End Sub

    ''' <summary>
    ''' On/off switching of the TECs is handled entirely by TORLEVO.SetDaTECPower; this form keeps
    ''' no TEC power state.
    ''' </summary>
    Private Sub TECPower_Button_Click(sender As Object, e As EventArgs) Handles Burnin_TECPower_Button.Click
        'TURN ON OR OFF THE TECs
        TORLEVO.SetDaTECPower()
    End Sub
End Class
