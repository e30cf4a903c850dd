' Sets up a form for saving data: the user picks a base file name, chooses whether a grab runs for
' a length of time, a number of frames or at an interval, and the choices are written into shared
' state kept outside this form. The save dialog fills in the base path, directory and prefix. A
' grab can start only after that base is set. Each grab builds the next numbered ".abd" file name
' and raises DatagrabFlag. Cancel clears grabactiveFlag and unlocks the controls that the grab
' locked.
Option Explicit On
Option Strict On
Public Class fileops

    Dim DataFileSave As New SaveFileDialog()

    Private Sub fileops_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The item positions must match the Case numbers in
        ' datatime_ComboBox_SelectedIndexChanged, because that handler turns the selected index
        ' into seconds.
        datatime_ComboBox.Items.Insert(0, "5 Seconds")
        datatime_ComboBox.Items.Insert(1, "10 Seconds")
        datatime_ComboBox.Items.Insert(2, "15 Seconds")
        datatime_ComboBox.Items.Insert(3, "20 Seconds")
        datatime_ComboBox.Items.Insert(4, "25 Seconds")
        datatime_ComboBox.Items.Insert(5, "30 Seconds")
        datatime_ComboBox.Items.Insert(6, "1 Minute")
        datatime_ComboBox.Items.Insert(7, "1.5 Minutes")
        datatime_ComboBox.Items.Insert(8, "2 Minutes")
        datatime_ComboBox.Items.Insert(9, "2.5 Minutes")
        datatime_ComboBox.Items.Insert(10, "3 Minutes")
        datatime_ComboBox.Items.Insert(11, "3.5 Minutes")
        datatime_ComboBox.Items.Insert(12, "4 Minutes")
        datatime_ComboBox.Items.Insert(13, "4.5 Minutes")
        datatime_ComboBox.Items.Insert(14, "5 Minutes")
        datatime_ComboBox.Items.Insert(15, "24 Hours")
        ' Setting SelectedIndex fires SelectedIndexChanged, so Globals.grabtime starts at 5
        ' seconds with no further code.
        datatime_ComboBox.SelectedIndex = 0

        intervaltime_ComboBox.Items.Insert(0, "0.5 Seconds")
        intervaltime_ComboBox.Items.Insert(1, "1 Second")
        intervaltime_ComboBox.Items.Insert(2, "2 Seconds")
        intervaltime_ComboBox.Items.Insert(3, "5 Seconds")
        intervaltime_ComboBox.Items.Insert(4, "10 Seconds")
        intervaltime_ComboBox.Items.Insert(5, "15 Seconds")
        intervaltime_ComboBox.Items.Insert(6, "20 Seconds")
        intervaltime_ComboBox.Items.Insert(7, "25 Seconds")
        intervaltime_ComboBox.Items.Insert(8, "30 Seconds")
        intervaltime_ComboBox.Items.Insert(9, "1 Minute")
        intervaltime_ComboBox.Items.Insert(10, "1.5 Minutes")
        intervaltime_ComboBox.Items.Insert(11, "2 Minutes")
        intervaltime_ComboBox.Items.Insert(12, "2.5 Minutes")
        intervaltime_ComboBox.Items.Insert(13, "3 Minutes")
        intervaltime_ComboBox.Items.Insert(14, "3.5 Minutes")
        intervaltime_ComboBox.Items.Insert(15, "4 Minutes")
        intervaltime_ComboBox.Items.Insert(16, "4.5 Minutes")
        intervaltime_ComboBox.Items.Insert(17, "5 Minutes")
        intervaltime_ComboBox.Items.Insert(18, "24 Hours")
        ' This fires intervaltime_ComboBox_SelectedIndexChanged too, so Globals.intervalgrabtime
        ' starts at 0.5 seconds.
        intervaltime_ComboBox.SelectedIndex = 0

        savedatatype_ComboBox.Items.Insert(0, "Raw Data from Array")
        savedatatype_ComboBox.Items.Insert(1, "Post Process Corrected Data")
        ' The saved value is used as the index as it stands, so it must be 0, 1 or -1. Any other
        ' value makes the combo box throw an ArgumentOutOfRangeException.
        savedatatype_ComboBox.SelectedIndex = PixelDataType2Save

        Canceldata_Button.Enabled = False
        ' Checking this fires savebytime_RadioButton_CheckedChanged, which applies the same
        ' colours and enabled states that are set again below.
        savebytime_RadioButton.Checked = True
        savebyframes_RadioButton.Checked = False
        savebyinterval_RadioButton.Checked = False
        datatime_ComboBox.Enabled = True
        countdown_label.Enabled = True
        frames2grab_TextBox.Enabled = False
        framecount_Label.Enabled = False
        frames2grab = 1
        ' Setting Text fires frames2grab_TextBox_TextChanged, which writes " 1" with a leading
        ' space from Str. The next line then replaces it with "1".
        frames2grab_TextBox.Text = "1"
        framecount_Label.Text = "1"
        intervaltime_ComboBox.Enabled = False

        elapsedtime_GroupBox.BackColor = Color.LemonChiffon
        frame_GroupBox.BackColor = Color.LightGray
        interval_GroupBox.BackColor = Color.LightGray
        interval_PictureBox.BackColor = Color.Red
        basename_Label.Text = Globals.basenameprefix
        savetodir_Label.Text = Globals.save2directory
        ' A grab can start only once a base file has been chosen, because setfile_Click replaces
        ' the "Not Set" prefix.
        If Globals.basenameprefix = "Not Set" Then
            grabdata_Button.Enabled = False
        Else
            grabdata_Button.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Splits the chosen path into the pieces later used to name files. For "C:\data\run.abd",
    ''' basedatafilename becomes "C:\data\run", save2directory becomes "C:\data\" and basenameprefix
    ''' becomes "run".
    ''' </summary>
    Private Sub setfile_Click(sender As Object, e As EventArgs) Handles setfile_Button.Click

        Dim Len2Strip As Integer
        ' Split replaces this array, so the declared size of 30 has no effect on how many path
        ' parts can be held.
        Dim FilePath(30) As String
        Dim Index As Integer

        DataFileSave.Filter = "Array Board Data files (*.abd)|*.abd|All files (*.*)|*.*"
        DataFileSave.FilterIndex = 1
        DataFileSave.RestoreDirectory = True
        DataFileSave.Title = "Set Base Filename to Store Data To"
        If (DataFileSave.ShowDialog() = DialogResult.OK) Then
            ' Each new base file starts its numbering again, so its first grab writes a name
            ' ending in "001.abd".
            datafileincrement = 1
            Len2Strip = Len(DataFileSave.FileName)
            ' Drops the extension, if there is one, such as ".abd". For example, "C:\data\run.abd"
            ' gives "C:\data\run", the base that numbered file names are built on.
            basedatafilename = Microsoft.VisualBasic.Left(DataFileSave.FileName, Len2Strip - Len(System.IO.Path.GetExtension(DataFileSave.FileName)))
            FilePath = Split(DataFileSave.FileName, "\")
            save2directory = ""
            ' Joins every part except the last one, the file name, and keeps a trailing backslash
            ' after each part.
            For Index = 0 To FilePath.Length - 2
                save2directory = save2directory + FilePath(Index) + "\"
            Next
            Index = FilePath.Length
            basenameprefix = FilePath(Index - 1)
            ' Strips the extension from the file name alone, in the same way as basedatafilename.
            basenameprefix = Microsoft.VisualBasic.Left(basenameprefix, basenameprefix.Length - Len(System.IO.Path.GetExtension(basenameprefix)))
            savetodir_Label.Text = save2directory
            basename_Label.Text = basenameprefix
            ' Show opens the description dialog without blocking, so this handler returns at once.
            datadescriptdialog.Show()
        End If

    End Sub

    ''' <summary>
    ''' Does nothing when no base file name has been set. Otherwise it locks the mode and file
    ''' controls and builds the next numbered file name.
    ''' </summary>
    Private Sub grabdata_Button_Click(sender As Object, e As EventArgs) Handles grabdata_Button.Click

        If Globals.basedatafilename <> "" Then
            grabdata_Button.Enabled = False
            setfile_Button.Enabled = False
            savebytime_RadioButton.Enabled = False
            savebyframes_RadioButton.Enabled = False
            savebyinterval_RadioButton.Enabled = False
            Canceldata_Button.Enabled = True
            DatagrabFlag = 1
            ' Builds a three-digit, zero-padded suffix. Str puts a leading space before positive
            ' numbers, so Right keeps only the digits: 7 gives "007", 42 gives "042" and 123 gives
            ' "123". From 1000 on, all digits are kept, so 1001 gives "1001".
            If datafileincrement < 10 Then
                DataFileName = basedatafilename + "00" + Microsoft.VisualBasic.Right(Str(datafileincrement), 1) + ".abd"
            Else
                If datafileincrement < 100 And datafileincrement > 9 Then
                    DataFileName = basedatafilename + "0" + Microsoft.VisualBasic.Right(Str(datafileincrement), 2) + ".abd"
                Else
                    ' Trim removes the leading space that Str adds, so 100 gives "100".
                    DataFileName = basedatafilename + Trim(Str(datafileincrement)) + ".abd"
                End If
            End If
            ' Moves the counter on after use, so the next grab writes the next number and does not
            ' overwrite this file.
            datafileincrement = datafileincrement + 1
            ' Copies the frame count entered on the form into the count used for this grab.
            framegrabbingcount = Globals.frames2grab
        End If

    End Sub

    ''' <summary>
    ''' Turns the selected list position into Globals.grabtime in seconds. For example, index 7,
    ''' "1.5 Minutes", gives 90, and index 15, "24 Hours", gives 86400.
    ''' </summary>
    Private Sub datatime_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles datatime_ComboBox.SelectedIndexChanged

        Select Case datatime_ComboBox.SelectedIndex
            Case 0
                Globals.grabtime = 5
            Case 1
                Globals.grabtime = 10
            Case 2
                Globals.grabtime = 15
            Case 3
                Globals.grabtime = 20
            Case 4
                Globals.grabtime = 25
            Case 5
                Globals.grabtime = 30
            Case 6
                Globals.grabtime = 60
            Case 7
                Globals.grabtime = 90
            Case 8
                Globals.grabtime = 120
            Case 9
                Globals.grabtime = 150
            Case 10
                Globals.grabtime = 180
            Case 11
                Globals.grabtime = 210
            Case 12
                Globals.grabtime = 240
            Case 13
                Globals.grabtime = 270
            Case 14
                Globals.grabtime = 300
            Case 15
                Globals.grabtime = 86400
            ' Covers index -1, when nothing is selected, by falling back to the first entry's 5
            ' seconds.
            Case Else
                Globals.grabtime = 5
        End Select

    End Sub

    ''' <summary>
    ''' Turns the selected list position into Globals.intervalgrabtime in seconds. Index 0 gives the
    ''' fraction 0.5, and index 18 gives 86400 for 24 hours.
    ''' </summary>
    Private Sub intervaltime_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles intervaltime_ComboBox.SelectedIndexChanged

        Select Case intervaltime_ComboBox.SelectedIndex
            Case 0
                Globals.intervalgrabtime = 0.5
            Case 1
                Globals.intervalgrabtime = 1
            Case 2
                Globals.intervalgrabtime = 2
            Case 3
                Globals.intervalgrabtime = 5
            Case 4
                Globals.intervalgrabtime = 10
            Case 5
                Globals.intervalgrabtime = 15
            Case 6
                Globals.intervalgrabtime = 20
            Case 7
                Globals.intervalgrabtime = 25
            Case 8
                Globals.intervalgrabtime = 30
            Case 9
                Globals.intervalgrabtime = 60
            Case 10
                Globals.intervalgrabtime = 90
            Case 11
                Globals.intervalgrabtime = 120
            Case 12
                Globals.intervalgrabtime = 150
            Case 13
                Globals.intervalgrabtime = 180
            Case 14
                Globals.intervalgrabtime = 210
            Case 15
                Globals.intervalgrabtime = 240
            Case 16
                Globals.intervalgrabtime = 270
            Case 17
                Globals.intervalgrabtime = 300
            Case 18
                Globals.intervalgrabtime = 86400
            ' Index -1 gives 5 seconds here, not the 0.5 seconds of the first entry.
            Case Else
                Globals.intervalgrabtime = 5
        End Select

    End Sub

    ''' <summary>
    ''' Puts back every control that grabdata_Button_Click disabled and turns itself off again. It
    ''' also resets prior_grabtime to zero.
    ''' </summary>
    Private Sub Canceldata_Button_Click(sender As Object, e As EventArgs) Handles Canceldata_Button.Click

        grabactiveFlag = 0
        setfile_Button.Enabled = True
        grabdata_Button.Enabled = True
        savebytime_RadioButton.Enabled = True
        savebyframes_RadioButton.Enabled = True
        savebyinterval_RadioButton.Enabled = True
        Canceldata_Button.Enabled = False
        prior_grabtime = 0.0F

    End Sub

    ''' <summary>
    ''' Each mode handler does its work only when its own button becomes checked. The same event on
    ''' the button being unchecked falls through, so each switch applies one set of changes.
    ''' </summary>
    Private Sub savebytime_RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles savebytime_RadioButton.CheckedChanged

        If savebytime_RadioButton.Checked = True Then
            elapsedtime_GroupBox.BackColor = Color.LemonChiffon
            frame_GroupBox.BackColor = Color.LightGray
            interval_GroupBox.BackColor = Color.LightGray
            datatime_ComboBox.Enabled = True
            countdown_label.Enabled = True
            ' Controls for the other modes are only disabled. Their values stay in Globals.
            frames2grab_TextBox.Enabled = False
            framecount_Label.Enabled = False
            intervaltime_ComboBox.Enabled = False
        End If

    End Sub

    Private Sub savebyframes_RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles savebyframes_RadioButton.CheckedChanged

        If savebyframes_RadioButton.Checked = True Then
            elapsedtime_GroupBox.BackColor = Color.LightGray
            frame_GroupBox.BackColor = Color.LemonChiffon
            interval_GroupBox.BackColor = Color.LightGray
            datatime_ComboBox.Enabled = False
            countdown_label.Enabled = False
            frames2grab_TextBox.Enabled = True
            framecount_Label.Enabled = True
            intervaltime_ComboBox.Enabled = False
        End If

    End Sub

    Private Sub savebyinterval_RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles savebyinterval_RadioButton.CheckedChanged

        If savebyinterval_RadioButton.Checked = True Then
            elapsedtime_GroupBox.BackColor = Color.LightGray
            frame_GroupBox.BackColor = Color.LightGray
            interval_GroupBox.BackColor = Color.LemonChiffon
            intervaltime_ComboBox.Enabled = True
            datatime_ComboBox.Enabled = False
            countdown_label.Enabled = False
            frames2grab_TextBox.Enabled = False
            framecount_Label.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Enter re-applies the same parsing as TextChanged and then lets the label repaint at once.
    ''' </summary>
    Private Sub frames2grab_TextBox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles frames2grab_TextBox.KeyPress

        If e.KeyChar = Chr(13) Then
            ' Val reads the leading number, so "12abc" gives 12 and "" gives 0. Int drops any
            ' fraction, and the result is clamped to the range 1 to Integer.MaxValue.
            Globals.frames2grab = CInt(Math.Max(1, Math.Min(Int(Val(frames2grab_TextBox.Text)), Integer.MaxValue)))
            If Globals.frames2grab < 1 Then Globals.frames2grab = 1
            ' Str adds a leading space to positive numbers, so the label shows " 12" for 12.
            framecount_Label.Text = Str(Globals.frames2grab)
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Runs on every edit, so Globals.frames2grab always follows the text even if Enter is never
    ''' pressed.
    ''' </summary>
    Private Sub frames2grab_TextBox_TextChanged(sender As Object, e As EventArgs) Handles frames2grab_TextBox.TextChanged

        Globals.frames2grab = CInt(Math.Max(1, Math.Min(Int(Val(frames2grab_TextBox.Text)), Integer.MaxValue)))
        If Globals.frames2grab < 1 Then Globals.frames2grab = 1
        framecount_Label.Text = Str(Globals.frames2grab)
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Stores the list position directly. 0 stands for the raw array item and 1 for the
    ''' post-processed item, so the item order in fileops_Load sets the meaning.
    ''' </summary>
    Private Sub savedatatype_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles savedatatype_ComboBox.SelectedIndexChanged

        Globals.PixelDataType2Save = savedatatype_ComboBox.SelectedIndex

    End Sub

End Class
