''' <summary>
''' A form for TEC data logging: the user picks a base filename and a sampling interval, then starts
''' or stops logging done by TORLEVO.TEC_Logging_Timer. Choosing a file stores the directory, the
''' name prefix and the full base path, and resets the file counter to 1. Each Start builds the next
''' numbered .tec name, advances the counter, sets TECDatagrabFlag to 1 and enables the timer at
''' TECgrabtime. Cancel disables the timer and clears both flags. This state is not declared in the
''' class, and Load reads it back into the labels.
''' </summary>
Public Class TECDataLogging
    Dim TECDataFileSave As New SaveFileDialog

    Private Sub fileops_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'we will set up the date sampling.

        TECdatainterval_ComboBox.Items.Insert(0, "0.5 Seconds")
        TECdatainterval_ComboBox.Items.Insert(1, "1 Second")
        TECdatainterval_ComboBox.Items.Insert(2, "5 Seconds")
        TECdatainterval_ComboBox.Items.Insert(3, "10 Seconds")
        TECdatainterval_ComboBox.Items.Insert(4, "30 Seconds")
        TECdatainterval_ComboBox.Items.Insert(5, "1 Minute")
        TECdatainterval_ComboBox.Items.Insert(6, "2 Minutes")
        TECdatainterval_ComboBox.Items.Insert(7, "5 Minutes")
        TECdatainterval_ComboBox.Items.Insert(8, "10 Minutes")
        TECdatainterval_ComboBox.Items.Insert(9, "15 Minutes")
        TECdatainterval_ComboBox.Items.Insert(10, "30 Minutes")
        TECdatainterval_ComboBox.Items.Insert(11, "1 Hour")

        ' Setting SelectedIndex raises SelectedIndexChanged, so each Load resets TECgrabtime and
        ' the timer interval to 60000 ms, which is one minute.
        TECdatainterval_ComboBox.SelectedIndex = 5

        TECCanceldata_Button.Enabled = False
        TECdatainterval_ComboBox.Enabled = True

        TECbasename_Label.Text = TECbasenameprefix
        TECsavetodir_Label.Text = TECsave2directory

        ' "Not Set" is the prefix value that blocks Start until a file has been chosen.
        If TECbasenameprefix = "Not Set" Then
            TECgrabdata_Button.Enabled = False
        Else
            TECgrabdata_Button.Enabled = True
        End If

    End Sub

    Private Sub TECsetfile_Click(sender As Object, e As EventArgs) Handles TECsetfile_Button.Click
        Dim len2 As Integer
        ' The declared size does not matter, because Split replaces the array with one sized to
        ' the path.
        Dim stringarrayfilename(30) As String

        TECDataFileSave.Filter = "Array Board TEC Log Data files (*.tec)|*.tec|All files (*.*)|*.*"
        TECDataFileSave.FilterIndex = 1
        TECDataFileSave.RestoreDirectory = True
        TECDataFileSave.Title = "Set Base Filename to Store Data To"

        If TECDataFileSave.ShowDialog() = DialogResult.OK Then

            'we selected one hurray.
            TECdatafileincrement = 1   'always starts at one when we set a new file name.
            len2 = Len(TECDataFileSave.FileName)
            ' This drops the extension, if there is one. For
            ' example, "C:\data\run.tec" becomes "C:\data\run".
            TECbasedatafilename = Microsoft.VisualBasic.Left(TECDataFileSave.FileName, len2 - Len(System.IO.Path.GetExtension(TECDataFileSave.FileName)))

            'We need to parse the filename in order to have the directory and base file name. 

            stringarrayfilename = Split(TECDataFileSave.FileName, "\")
            TECsave2directory = ""

            ' This joins every segment except the last and adds a trailing backslash after each.
            ' For example, "C:\data\run.tec" gives "C:\data\".
            For i = 0 To stringarrayfilename.Length - 2
                TECsave2directory = TECsave2directory + stringarrayfilename(i) + "\"
            Next i

            Dim j As Integer
            j = stringarrayfilename.Length

            ' The last segment is the bare filename. The next line strips its extension, so
            ' "run.tec" becomes "run".
            TECbasenameprefix = stringarrayfilename(j - 1)
            TECbasenameprefix = Microsoft.VisualBasic.Left(TECbasenameprefix, TECbasenameprefix.Length - Len(System.IO.Path.GetExtension(TECbasenameprefix)))

            TECsavetodir_Label.Text = TECsave2directory
            TECbasename_Label.Text = TECbasenameprefix
            ' Start is enabled here because a base name now exists.
            TECgrabdata_Button.Enabled = True

        End If
    End Sub

    Private Sub TECgrabdata_Button_Click(sender As Object, e As EventArgs) Handles TECgrabdata_Button.Click

        ' Start does nothing until a file has been chosen in this session or an earlier one,
        ' because TECbasedatafilename is set only in TECsetfile_Click.
        If TECbasedatafilename <> "" Then
            ' While logging runs, the file and Start buttons stay disabled until Cancel turns them
            ' back on.
            TECsetfile_Button.Enabled = False
            TECCanceldata_Button.Enabled = True
            TECgrabdata_Button.Enabled = False

            TECDatagrabFlag = 1

            If TECdatafileincrement < 10 Then
                ' Str gives a positive number a leading space, so Right keeps only the digits. For
                ' example, 7 becomes "run007.tec" and 42 becomes "run042.tec". From 1000 on, all
                ' digits are kept, so 1234 gives "run1234.tec".
                TECDataFileName = TECbasedatafilename & "00" & Microsoft.VisualBasic.Right(Str(TECdatafileincrement), 1) & ".tec"
            ElseIf TECdatafileincrement < 100 And TECdatafileincrement > 9 Then
                TECDataFileName = TECbasedatafilename & "0" & Microsoft.VisualBasic.Right(Str(TECdatafileincrement), 2) & ".tec"
            Else
                TECDataFileName = TECbasedatafilename & Trim(Str(TECdatafileincrement)) & ".tec"
            End If

            ' The counter advances after the name is built, so repeated Starts without a new file
            ' write run001.tec, then run002.tec, and so on.
            TECdatafileincrement = TECdatafileincrement + 1

            ' The interval is assigned before the timer is enabled, so the first tick uses the
            ' current selection.
            TORLEVO.TEC_Logging_Timer.Interval = TECgrabtime
            TORLEVO.TEC_Logging_Timer.Enabled = True

        End If

    End Sub

    Private Sub TECdatainterval_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TECdatainterval_ComboBox.SelectedIndexChanged

        ' The millisecond values match the labels. For example, index 7 is 5 × 60 × 1000 = 300000.
        Select Case TECdatainterval_ComboBox.SelectedIndex
            Case 0  '"0.5 Seconds"
                TECgrabtime = 500
            Case 1  '"1 Second"
                TECgrabtime = 1000
            Case 2  '"5 Seconds"
                TECgrabtime = 5000
            Case 3  '"10 Seconds"
                TECgrabtime = 10000
            Case 4  '"30 Seconds"
                TECgrabtime = 30000
            Case 5  '"1 Minute"
                TECgrabtime = 60000
            Case 6  '"2 Minutes"
                TECgrabtime = 120000
            Case 7  '"5 Minutes"
                TECgrabtime = 300000
            Case 8  '"10 Minutes"
                TECgrabtime = 600000
            Case 9  '"15 Minutes"
                TECgrabtime = 900000
            Case 10  '"30 Minutes"
                TECgrabtime = 1800000
            Case 11  '"1 Hour"
                TECgrabtime = 3600000
            Case Else
                ' This covers any index outside 0 to 11, such as -1 when nothing is selected, and
                ' falls back to one minute.
                TECgrabtime = 60000
        End Select

        ' The timer is updated even while it is enabled, so changing the selection during logging
        ' changes the sampling rate.
        TORLEVO.TEC_Logging_Timer.Interval = TECgrabtime

    End Sub

    Private Sub TECCanceldata_Button_Click(sender As Object, e As EventArgs) Handles TECCanceldata_Button.Click

        ' Cancel leaves TECdatafileincrement unchanged, so the next Start continues with the
        ' following number.
        TORLEVO.TEC_Logging_Timer.Enabled = False
        TECDatagrabFlag = 0
        TECgrabactiveFlag = 0
        tecloggingstatus_Label.Text = "Not Logging"
        TECCanceldata_Button.Enabled = False
        TECgrabdata_Button.Enabled = True
        TECsetfile_Button.Enabled = True

    End Sub
End Class
