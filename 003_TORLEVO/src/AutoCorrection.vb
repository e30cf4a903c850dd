''' <summary>
''' A settings dialog for automatic correction. It loads shared autocorrect_* values into its
''' controls and writes each control change straight back to those values, with no OK or Cancel
''' step. The interval is held in milliseconds and shown as hours, minutes and seconds.
''' Find_Autocorrect_Time splits the interval into those parts, and each time-combo handler rebuilds
''' the interval from them and pushes it to TORLEVO.Autocorrect_Timer. Closing the window only hides
''' it, so the same instance and its control states are reused on every showing.
''' </summary>
Public Class AutoCorrection

    Private Sub AutoCorrection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setting Checked here raises the CheckedChanged handler when the state changes, which
        ' also enables or disables the shutter lag and cold reference controls.
        If autocorrect_UseShutterFlag = 0 Then
            outputtriggercontrol_CheckBox.Checked = False
        Else
            outputtriggercontrol_CheckBox.Checked = True
        End If

        'Fill shutterlag Combo Box
        For i = 0 To 500
            ' Item i is the text of i, so a selected index equals the lag value itself, from 0 to
            ' 500.
            shutterlag_ComboBox.Items.Insert(i, Str(i))
        Next

        ' The items must be filled first, because selecting an index past the item count throws.
        shutterlag_ComboBox.SelectedIndex = autocorrect_shutterlagtime

        Select Case autocorrect_CorrectionType
            Case 0
                auto_onplaneOnly_RadioButton.Checked = True
            Case 1
                auto_offplaneOnly_RadioButton.Checked = True
            Case 2
                auto_onAndoffplane_RadioButton.Checked = True
        End Select

        'Fill up Comboboxes with numbers - hours = 0-11, minutes 0-59, seconds 0 to 59

        For i = 0 To 11
            auto_hours_ComboBox.Items.Insert(i, Str(i))
        Next

        For i = 0 To 59
            auto_min_ComboBox.Items.Insert(i, Str(i))
        Next

        For i = 0 To 59
            auto_sec_ComboBox.Items.Insert(i, Str(i))
        Next

        ' This runs last because it selects indices in the three time combos, which must already
        ' hold their items.
        Find_Autocorrect_Time(autocorrect_Interval)
    End Sub


    Private Sub auto_hours_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles auto_hours_ComboBox.SelectedIndexChanged
        ' This keeps hours and minutes from both being zero. Changing the minutes index here
        ' raises the minutes handler, so the interval is at least one minute.
        If auto_hours_ComboBox.SelectedIndex = 0 And auto_min_ComboBox.SelectedIndex = 0 Then auto_min_ComboBox.SelectedIndex = 1
        autocorrect_hours = auto_hours_ComboBox.SelectedIndex
        ' For example, 2 h 15 min 0 s gives 7,200,000 + 900,000 = 8,100,000 ms. The largest value,
        ' 11 h 59 min 59 s, is 43,199,000 ms, which fits in an Integer.
        autocorrect_Interval = autocorrect_hours * 3600000 + autocorrect_minutes * 60000 + autocorrect_seconds * 1000
        TORLEVO.Autocorrect_Timer.Interval = autocorrect_Interval
        intervalms_TextBox.Text = Str(autocorrect_Interval)
        Application.DoEvents()
    End Sub

    Private Sub auto_min_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles auto_min_ComboBox.SelectedIndexChanged
        ' This uses the same guard as the hours handler. Setting the index here re-enters this
        ' handler, and the second pass stores the forced minute.
        If auto_hours_ComboBox.SelectedIndex = 0 And auto_min_ComboBox.SelectedIndex = 0 Then auto_min_ComboBox.SelectedIndex = 1 'If hours and minutes are both 0 then set to 1 minute
        autocorrect_minutes = auto_min_ComboBox.SelectedIndex
        autocorrect_Interval = autocorrect_hours * 3600000 + autocorrect_minutes * 60000 + autocorrect_seconds * 1000
        TORLEVO.Autocorrect_Timer.Interval = autocorrect_Interval
        intervalms_TextBox.Text = Str(autocorrect_Interval)
        Application.DoEvents()
    End Sub

    Private Sub auto_sec_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles auto_sec_ComboBox.SelectedIndexChanged
        autocorrect_seconds = auto_sec_ComboBox.SelectedIndex
        autocorrect_Interval = autocorrect_hours * 3600000 + autocorrect_minutes * 60000 + autocorrect_seconds * 1000
        TORLEVO.Autocorrect_Timer.Interval = autocorrect_Interval
        intervalms_TextBox.Text = Str(autocorrect_Interval)
        Application.DoEvents()
    End Sub

    Private Sub Find_Autocorrect_Time(ByVal auto_interval As Integer)
        ' The interval is clamped to the range the combos can show, from one minute to 11 h 59 min
        ' 59 s.
        If autocorrect_Interval < 60000 Then autocorrect_Interval = 60000
        If autocorrect_Interval > 43199000 Then autocorrect_Interval = 43199000

        ' For example, 5,430,000 ms gives Int(1.508) = 1 hour, then Int(1,830,000 / 60000) = 30
        ' minutes, then 30,000 / 1000 = 30 seconds.
        autocorrect_hours = Int(autocorrect_Interval / 3600000)                                                   'convert ms to hours (limited to 12 hours)
        autocorrect_minutes = Int((autocorrect_Interval - autocorrect_hours * 3600000) / 60000)                   'convert to minutes (< 60 minutes)
        autocorrect_seconds = Int((autocorrect_Interval - (autocorrect_hours * 3600000) - (autocorrect_minutes * 60000)) / 1000)

        ' All three parts are stored before any index is set. Each handler that fires therefore
        ' rebuilds the whole interval from values that already agree.
        auto_hours_ComboBox.SelectedIndex = autocorrect_hours
        auto_min_ComboBox.SelectedIndex = autocorrect_minutes
        auto_sec_ComboBox.SelectedIndex = autocorrect_seconds

    End Sub

    Private Sub outputtriggercontrol_CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outputtriggercontrol_CheckBox.CheckedChanged

        Select Case outputtriggercontrol_CheckBox.Checked
            Case False
                autocorrect_UseShutterFlag = 0 'don't trigger output
                shutterlag_ComboBox.Enabled = False
                coldrefprompt_CheckBox.Enabled = True
            Case True
                autocorrect_UseShutterFlag = 1  'trigger output
                shutterlag_ComboBox.Enabled = True
                ' Unchecking the prompt raises its handler, which sets
                ' autocorrect_promptforcoldref to 0. Output triggering and the cold reference
                ' prompt are never both on.
                coldrefprompt_CheckBox.Checked = False
                coldrefprompt_CheckBox.Enabled = False
        End Select

        Application.DoEvents()

    End Sub


    Private Sub coldrefprompt_CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles coldrefprompt_CheckBox.CheckedChanged
        If coldrefprompt_CheckBox.Checked = False Then
            ' The flag is stored as 0 or 1, not as a Boolean.
            autocorrect_promptforcoldref = 0
        Else
            autocorrect_promptforcoldref = 1
        End If
    End Sub


    Private Sub restoreGainCoeff_CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles restoreGainCoeff_CheckBox.CheckedChanged
        If restoreGainCoeff_CheckBox.Checked Then
            ' The colour and text show which choice is active. Red flags that the gains will be
            ' reset to 1 instead of restored.
            restoreGainCoeff_CheckBox.ForeColor = Color.Navy
            restoreGainCoeff_CheckBox.Text = "Restore Gain Correction Coefficients"
        Else
            restoreGainCoeff_CheckBox.ForeColor = Color.Red
            restoreGainCoeff_CheckBox.Text = "Set all Gain Correction Coefficients = 1"
        End If
    End Sub             'Toggle for Gain correction factors

    ''' <summary>
    ''' One handler serves all three buttons. It fires for the button being unchecked as well as the
    ''' one being checked, so it reads whichever button is checked now.
    ''' </summary>
    Private Sub CorrectionType_RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles auto_onplaneOnly_RadioButton.CheckedChanged, auto_offplaneOnly_RadioButton.CheckedChanged, auto_onAndoffplane_RadioButton.CheckedChanged
        If auto_onplaneOnly_RadioButton.Checked Then autocorrect_CorrectionType = 0
        If auto_offplaneOnly_RadioButton.Checked Then autocorrect_CorrectionType = 1
        If auto_onAndoffplane_RadioButton.Checked Then autocorrect_CorrectionType = 2
    End Sub

    Private Sub shutterlag_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shutterlag_ComboBox.SelectedIndexChanged
        ' The index is the lag value, because item i is the number i.
        autocorrect_shutterlagtime = shutterlag_ComboBox.SelectedIndex
    End Sub

    ''' <summary>
    ''' Closing only hides the dialog, so the choices it holds (restore gains among them) last for
    ''' the next correction and the next showing.
    ''' </summary>
    Private Sub AutoCorrection_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closes for other reasons, such as application shutdown, are not cancelled and go ahead.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
