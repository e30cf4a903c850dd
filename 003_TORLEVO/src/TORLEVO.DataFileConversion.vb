' Converts a binary array-board data file chosen by the user into a CSV file of the same name; a
' second handler opens the file operations window. The conversion reads the binary header field by
' field in a fixed order, turns setting codes into readable values and writes them as labelled
' rows. It then works out how many fixed-size frames follow and writes one CSV row per frame. All
' fields come from one BinaryReader in sequence, so every read, even of a discarded value, must
' match the file layout or later values are misread. The local datamode is reused for several
' header fields, and its last assignment, the saved data type, decides how frame pixels are
' decoded.
Imports System
Imports System.IO
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports ArrayBoardR6_Lib.ArrayBoardR6
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Math
Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    Private Sub DisplayDataAcquisitionDialogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles displayfileops_Button.Click, DisplayDataAcquisitionDialogToolStripMenuItem.Click
        ' Show is modeless, so the window stays open alongside the main form.
        fileops.Show()
    End Sub


    '******************************************************************************
    '*** This Sub converts the binary ABD format to CSV files for Supervisor
    '*** analysis.
    '******************************************************************************
    Private Sub ConvertBinaryDataFileToCSVFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConvertBinaryDataFileToCSVFileToolStripMenuItem.Click, convertdatafile_Button.Click
        ' r6flag is set only when the first string names a known array type; it then decides which
        ' optional header fields exist and which translation tables apply.
        Dim r6flag As Boolean = False
        Dim arraytype As String = ""
        Dim arraydescription As String = ""
        Dim datamode As Integer
        Dim grabbedtype As Integer
        Dim GrabInterval As Single
        Dim wavelengthmode As Integer
        Dim numpoints As Long, counter As Long
        Dim pixelcounter As Integer
        Dim pixelcounter2 As Integer
        Dim exttriggerflag As Integer
        Dim triggervoltage As Integer
        Dim conversionfactor As Integer
        Dim firstcoefficient As Single
        Dim secondcoefficient As Single
        Dim stepsize As Single
        Dim wl(256) As Single
        Dim slicepoint As Long
        Dim filenamelength As Integer
        Dim filename As String = ""
        Dim OpenFD As New OpenFileDialog 'declare openfiledialog method

        'Set the dialog box properties
        OpenFD.Filter = "Array Board Data files (*.abd)|*.abd|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so the .abd filter is preselected.
        OpenFD.FilterIndex = 1
        OpenFD.RestoreDirectory = True
        OpenFD.Title = "Select Filename to Convert To CSV"
        'Open the file and exit if necessary
        If OpenFD.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' Wait cursors are set before the Try so the Finally block restores all three whether the
        ' conversion finishes or throws.
        Cursor = Cursors.WaitCursor
        GraphArray.Cursor = Cursors.WaitCursor
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.WaitCursor

        'Create the CSV File
        filenamelength = Len(OpenFD.FileName)
        ' The extension is replaced, so "run.abd" becomes "run.csv".
        filename = Strings.Left(OpenFD.FileName, filenamelength - Len(Path.GetExtension(OpenFD.FileName)))
        filename = filename & ".csv"
        ' There is no Catch: a truncated or malformed file makes a read throw, the exception
        ' reaches the caller, and the rows already written stay in the CSV when the writer is
        ' disposed.
        Try
        Using br As New BinaryReader(File.OpenRead(OpenFD.FileName))
        ' StreamWriter given a path overwrites any existing CSV of that name.
        Using sw As New StreamWriter(filename)
            'Read and Write information
            tempstring = br.ReadString()
            ' A file that begins with one of these two array names carries a type and then a
            ' description; any other first string is taken as the description itself, so the next
            ' read is the date.
            If tempstring = "InGaAs" Or tempstring = "PbS/PbSe" Then
                r6flag = True
                arraytype = tempstring
                sw.WriteLine("Array Type:," + arraytype)
                arraydescription = br.ReadString()
                sw.WriteLine("Description:," + arraydescription)
            Else
                r6flag = False
                arraydescription = tempstring
                sw.WriteLine("Description:," + arraydescription)
            End If

            tempstring = br.ReadString()
            sw.WriteLine("Date:," + tempstring)
            tempstring = br.ReadString()
            sw.WriteLine("Time:," + tempstring)

            ' grabbedtype decides how the next 4 bytes are read: 0 as total time (Single), 1 as a
            ' frame count (Int32), any other value as an interval (Single). It also decides the
            ' per-frame time column later.
            grabbedtype = br.ReadInt32()
            If grabbedtype = 0 Then
                tempstring = Str(br.ReadSingle())
                sw.WriteLine("Total Grab Time (sec):," + tempstring)
            ElseIf grabbedtype = 1 Then
                tempstring = Str(br.ReadInt32())
                sw.WriteLine("Frames Grabbed:," + tempstring)
            Else
                tempstring = Str(br.ReadSingle())
                sw.WriteLine("Grab Interval (sec):," + tempstring)
            End If

            tempstring = "***Start of Array Board Configuration***"
            sw.WriteLine(tempstring)

            tempstring = Str(br.ReadInt32())
            sw.WriteLine("Left Readout Address:," + tempstring)

            ' The right address is stored as its distance from 255, so a stored 0 is written as
            ' 255 and a stored 10 as 245.
            tempstring = Str(255 - br.ReadInt32())
            sw.WriteLine("Right Readout Address:," + tempstring)

            datamode = br.ReadInt32()
            If datamode = 0 Then
                sw.WriteLine("Readout Direction:,L->R")
            Else
                sw.WriteLine("Readout Direction:,R->L")
            End If

            ' The code 0–7 indexes a capacitance table: InGaAs arrays use the doubling series
            ' 0.125–16 pF, while other arrays and files without a type use the 1–20 pF series. A
            ' code outside 0–7 writes no row, but its 4 bytes have still been read.
            datamode = br.ReadInt32()
            If r6flag Then
                If arraytype = "InGaAs" Then
                    Select Case datamode
                        Case 0
                            sw.WriteLine("ChargeWell Size (pF):, 0.125")
                        Case 1
                            sw.WriteLine("ChargeWell Size (pF):, 0.25")
                        Case 2
                            sw.WriteLine("ChargeWell Size (pF):, 0.5")
                        Case 3
                            sw.WriteLine("ChargeWell Size (pF):, 1")
                        Case 4
                            sw.WriteLine("ChargeWell Size (pF):, 2")
                        Case 5
                            sw.WriteLine("ChargeWell Size (pF):, 4")
                        Case 6
                            sw.WriteLine("ChargeWell Size (pF):, 8")
                        Case 7
                            sw.WriteLine("ChargeWell Size (pF):, 16")
                    End Select
                Else
                    Select Case datamode
                        Case 0
                            sw.WriteLine("ChargeWell Size (pF):, 1")
                        Case 1
                            sw.WriteLine("ChargeWell Size (pF):, 4")
                        Case 2
                            sw.WriteLine("ChargeWell Size (pF):, 7")
                        Case 3
                            sw.WriteLine("ChargeWell Size (pF):, 10")
                        Case 4
                            sw.WriteLine("ChargeWell Size (pF):, 11")
                        Case 5
                            sw.WriteLine("ChargeWell Size (pF):, 14")
                        Case 6
                            sw.WriteLine("ChargeWell Size (pF):, 17")
                        Case 7
                            sw.WriteLine("ChargeWell Size (pF):, 20")
                    End Select
                End If
            Else
                Select Case datamode
                    Case 0
                        sw.WriteLine("ChargeWell Size (pF):, 1")
                    Case 1
                        sw.WriteLine("ChargeWell Size (pF):, 4")
                    Case 2
                        sw.WriteLine("ChargeWell Size (pF):, 7")
                    Case 3
                        sw.WriteLine("ChargeWell Size (pF):, 10")
                    Case 4
                        sw.WriteLine("ChargeWell Size (pF):, 11")
                    Case 5
                        sw.WriteLine("ChargeWell Size (pF):, 14")
                    Case 6
                        sw.WriteLine("ChargeWell Size (pF):, 17")
                    Case 7
                        sw.WriteLine("ChargeWell Size (pF):, 20")
                End Select
            End If

            ' The stored code is a 1-based step count: code 1 gives inttime_min and code 3 gives
            ' inttime_min + 2 × inttime_increment. Multiplying by 1e9, truncating with Int and
            ' dividing back keeps at most nine decimal places.
            datamode = br.ReadInt32()
            If r6flag Then
                If arraytype = "InGaAs" Then
                    GrabInterval = Int(((inttime_min + ((datamode - 1) * inttime_increment) - 0.0000105) * 1000000000)) / 1000000000 'Correct for R6 discrepancy...shift value down by 10.5 us
                Else
                    GrabInterval = Int(((inttime_min + ((datamode - 1) * inttime_increment)) * 1000000000)) / 1000000000
                End If
            Else
                GrabInterval = Int(((inttime_min + ((datamode - 1) * inttime_increment)) * 1000000000)) / 1000000000
            End If
            tempstring = Str(GrabInterval)
            sw.WriteLine("Integration Time (sec):," + tempstring)

            ' These two values are read only to advance the stream and are not written.
            tempstring = Str(br.ReadInt32())
            tempstring = Str(br.ReadInt32())
            ' The offset field is always read but written only for InGaAs. Codes 0..1023 map
            ' linearly onto 0.4167..2.5 V; for example, code 1023 gives 2.0833 + 0.4167 = 2.5.
            datamode = br.ReadInt32()
            If r6flag Then
                If arraytype = "InGaAs" Then
                    tempstring = Str(((2.0833 * datamode) / 1023) + 0.4167)
                    sw.WriteLine("Output Offset (Volts):," + tempstring)
                End If
            End If

            ' Bias is written for non-InGaAs R6 arrays and for files without a type. Code 0 gives
            ' 6.053 V and code 1023 gives 12.053 V, truncated to three decimals.
            datamode = br.ReadInt32()
            If r6flag Then
                If arraytype <> "InGaAs" Then
                    tempstring = Str(Int((((datamode * 6) / 1023) + 6.053) * 1000) / 1000)
                    sw.WriteLine("Detector Bias Value (Volts):," + tempstring)
                End If
            Else
                tempstring = Str(Int((((datamode * 6) / 1023) + 6.053) * 1000) / 1000)
                sw.WriteLine("Detector Bias Value (Volts):," + tempstring)
            End If

            ' exttriggerflag is kept because it also decides whether the trigger column is filled
            ' in each data row.
            exttriggerflag = br.ReadInt32()
            If (exttriggerflag = 1) Then
                tempstring = "Yes"
            Else
                tempstring = "No"
            End If
            sw.WriteLine("Ext Trigger Enabled:," + tempstring)

            datamode = br.ReadInt32()
            If (datamode = 1) Then
                tempstring = "Rising"
            Else
                tempstring = "Falling"
            End If
            sw.WriteLine("Trigger Polarity:," + tempstring)

            datamode = br.ReadInt32()
            If (datamode = 1) Then
                tempstring = "Dual"
            Else
                tempstring = "Single"
            End If
            sw.WriteLine("Trigger Edge Mode:," + tempstring)

            ' Code 0 means a fixed 1.02 microseconds. Other codes are 1-based like the integration
            ' time, so code 1 gives triggerdelayMin.
            datamode = br.ReadInt32()
            If (datamode = 0) Then
                tempstring = Str(0.00000102)
            Else
                tempstring = Str(triggerdelayMin + (datamode - 1) * triggerdelayInc)
            End If
            sw.WriteLine("Trigger Delay Time (sec):," + tempstring)

            datamode = br.ReadInt32()
            If (datamode = 1) Then
                tempstring = "Enabled"
            Else
                tempstring = "Not Enabled"
            End If
            sw.WriteLine("Trigger Delay Mode:," + tempstring)

            tempstring = Str(br.ReadInt32())
            sw.WriteLine("Hide Bad Pixels Flag (0 = Show; 1 = Hide):," + tempstring)

            tempstring = Str(br.ReadInt32())
            sw.WriteLine("Number of Bad Pixels:," + tempstring)

            ' conversionfactor turns stored counts into volts and is reused for the offset
            ' coefficients, the cold and hot references and raw frame data.
            conversionfactor = br.ReadInt32()
            tempstring = Str(conversionfactor)
            sw.WriteLine("Conversion Factor (Counts/Volt):," + tempstring)

            ' Six configuration values are skipped without output to keep the reader aligned.
            tempstring = Str(br.ReadInt32())
            tempstring = Str(br.ReadInt32())
            tempstring = Str(br.ReadInt32())
            tempstring = Str(br.ReadInt32())
            tempstring = Str(br.ReadInt32())
            tempstring = Str(br.ReadInt32())

            ' The three TEC fields exist only in files with an array type, so they are read only
            ' when r6flag is set.
            If r6flag Then
                datamode = br.ReadInt32()
                If arraytype = "InGaAs" Then
                    ' The set point is truncated to two decimals, and the number is implicitly
                    ' converted to a string when assigned to tempstring.
                    tempstring = Int(ComputeTECSetPointTempV2(datamode, 1, True) * 100) / 100
                Else
                    tempstring = Int(ComputeTECSetPointTempV2(datamode, 1, False) * 100) / 100
                End If
                sw.WriteLine("TEC Set Point (deg C):," + tempstring)
                Dim temp1 As Integer
                temp1 = br.ReadInt32()
                If temp1 = 0 Then
                    tempstring = "Off"
                Else
                    tempstring = "On"
                End If
                sw.WriteLine("TEC Power:," + tempstring)

                datamode = br.ReadInt32()
                ' Stability is reported only when power is exactly 1; with power off, the stored
                ' flag is still read but written as N/A.
                If temp1 = 1 Then
                    If datamode = 0 Then
                        tempstring = "Not Stable"
                    Else
                        tempstring = "Stable"
                    End If
                Else
                    tempstring = "N/A"
                End If
                sw.WriteLine("TEC Stability:," + tempstring)
            End If

            tempstring = "***End of Array Board Configuration***"
            sw.WriteLine(tempstring)

            ' From here on, datamode holds the saved data type (1 = corrected) and is not
            ' reassigned, so it later chooses between Int32 counts and Single volts for each
            ' frame.
            datamode = br.ReadInt32()
            wavelengthmode = br.ReadInt32()

            firstcoefficient = br.ReadSingle()
            secondcoefficient = br.ReadSingle()
            ' Wavelengths run linearly between the two stored endpoints over 255 steps and are
            ' truncated to 0.1 nm. For example, endpoints 900 and 1700 give a step of about 3.137,
            ' so pixel 1 is 903.1 and pixel 255 is 1700.
            stepsize = (secondcoefficient - firstcoefficient) / 255
            For pixelcounter = 0 To 255
                wl(pixelcounter) = Int((firstcoefficient + stepsize * pixelcounter) * 10) / 10
            Next
            wl(256) = secondcoefficient + stepsize

            tempstring = "***Start of Bad Pixel Map (0 = Good / 1 = Bad)***"
            sw.WriteLine(tempstring)
            For pixelcounter = 0 To 255
                tempstring = Str(br.ReadInt32())
                ' A nonzero wavelengthmode adds the pixel's wavelength to each label.
                If wavelengthmode = 0 Then
                    sw.WriteLine("Pixel" + Str(pixelcounter) + "," + tempstring)
                Else
                    sw.WriteLine("Pixel" + Str(pixelcounter) + " (" + Trim(Str(wl(pixelcounter))) + " nm)," + tempstring)
                End If
            Next
            tempstring = "***End of Bad Pixel Map***"
            sw.WriteLine(tempstring)

            tempstring = "***Start of Per Pixel Post Process Offset Coefficients (Volts)***"
            sw.WriteLine(tempstring)

            For pixelcounter = 0 To 255
                ' Offsets are stored in counts and divided by conversionfactor to give volts; the
                ' gains below are written unscaled.
                tempstring = Str(br.ReadSingle() / conversionfactor)
                If wavelengthmode = 0 Then
                    sw.WriteLine("Pixel" + Str(pixelcounter) + "," + tempstring)
                Else
                    sw.WriteLine("Pixel" + Str(pixelcounter) + " (" + Trim(Str(wl(pixelcounter))) + " nm)," + tempstring)
                End If
            Next
            If arraytype <> "InGaAs" Then
                tempstring = "***End of Per Pixel Post Process Offset Coefficients***"
                sw.WriteLine(tempstring)
            End If

            tempstring = "***Start of Per Pixel Post Process Gain Coefficients (Volts/Volts)***"
            sw.WriteLine(tempstring)

            For pixelcounter = 0 To 255
                tempstring = Str(br.ReadSingle())
                If wavelengthmode = 0 Then
                    sw.WriteLine("Pixel" + Str(pixelcounter) + "," + tempstring)
                Else
                    sw.WriteLine("Pixel" + Str(pixelcounter) + " (" + Trim(Str(wl(pixelcounter))) + " nm)," + tempstring)
                End If
            Next
            tempstring = "***End of Per Pixel Post Process Gain Coefficients***"
            sw.WriteLine(tempstring)

            tempstring = Str(br.ReadSingle())
            sw.WriteLine("Global Offset(V):," + tempstring)

            tempstring = Str(br.ReadSingle())
            sw.WriteLine("Global Gain(V/V):," + tempstring)

            tempstring = Str(br.ReadSingle() / conversionfactor)
            sw.WriteLine("Array Mean Cold Reference (Volts):," + tempstring)

            tempstring = Str(br.ReadSingle() / conversionfactor)
            sw.WriteLine("Array Mean Hot Reference (Volts):," + tempstring)

            ' A final Single and string end the header and are read only to reach the start of the
            ' frame data.
            tempstring = Str(br.ReadSingle())
            tempstring = br.ReadString()
            sw.WriteLine("***End of Header***")
            sw.WriteLine("")
            If datamode = 1 Then
                tempstring = "Saved Data Type:, Post Process Corrected"
                sw.WriteLine(tempstring)
            Else
                tempstring = "Saved Data Type:, Raw Array Output"
                sw.WriteLine(tempstring)
            End If
            sw.WriteLine("")
            sw.WriteLine("Start of Data from Array Board (Volts)")
            ' slicepoint marks where frame data begins, so numpoints counts only frame bytes.
            slicepoint = br.BaseStream.Position
            ' Each frame is 8 bytes of time and trigger fields plus 256 four-byte pixels, 1032
            ' bytes in all. Integer division drops a trailing partial frame; for example, 10400
            ' remaining bytes give 10 frames.
            numpoints = (br.BaseStream.Length - slicepoint) \ (256 * 4 + 8)

            ' The three leading columns are time, trigger edge and frame number. A column that
            ' does not apply keeps its slot empty, so pixel columns line up in every mode.
            If exttriggerflag = 1 Then
                If grabbedtype = 0 Or grabbedtype = 2 Then
                    sw.Write("GrabTime(sec), Trig Edge (R=1, F=0), Frame#,")
                Else
                    sw.Write(", Trig Edge (R=1/F=0), Frame#,")
                End If
            Else
                If grabbedtype = 0 Or grabbedtype = 2 Then
                    sw.Write("GrabTime(sec), , Frame#,")
                Else
                    sw.Write(", , Frame#,")
                End If
            End If

            If wavelengthmode = 0 Then
                For pixelcounter = 0 To 255
                    sw.Write("Pixel" + Trim(Str(pixelcounter)) + ",")
                Next
                sw.WriteLine("")
            Else
                For pixelcounter = 0 To 255
                    sw.Write("Pixel" + Trim(Str(pixelcounter)) + ",")
                Next
                sw.WriteLine("")
                ' The wavelength header row starts with three empty cells so each value sits under
                ' its pixel label.
                sw.Write(", , , ")
                For pixelcounter = 0 To 255
                    sw.Write(Trim(Str(wl(pixelcounter))) + "nm,")
                Next
            End If
            sw.WriteLine("")

            ' counter is written as a 1-based frame number and is not read from the file.
            For counter = 1 To numpoints
                If exttriggerflag = 1 Then
                    ' The first 4-byte field is read as a Single time when grabbedtype is 0 or 2.
                    ' Otherwise it is read as an Int32 and dropped, leaving the time cell empty.
                    ' The trigger Int32 is read in every case but written only when external
                    ' triggering was enabled.
                    If grabbedtype = 0 Or grabbedtype = 2 Then
                        tempstring = Str(br.ReadSingle())
                        triggervoltage = br.ReadInt32()
                        sw.Write(tempstring + "," + Str(triggervoltage) + "," + Str(counter) + ",")
                    Else
                        tempstring = Str(br.ReadInt32())
                        triggervoltage = br.ReadInt32()
                        sw.Write("," + Str(triggervoltage) + "," + Str(counter) + ",")
                    End If
                Else
                    If grabbedtype = 0 Or grabbedtype = 2 Then
                        tempstring = Str(br.ReadSingle())
                        triggervoltage = br.ReadInt32()
                        sw.Write(tempstring + ",," + Str(counter) + ",")
                    Else
                        tempstring = Str(br.ReadInt32())
                        triggervoltage = br.ReadInt32()
                        sw.Write(",," + Str(counter) + ",")
                    End If
                End If
                ' Raw frames (datamode 0) hold Int32 counts that are converted to volts; corrected
                ' frames hold Singles already in volts. Str writes a period as the decimal point,
                ' so values do not clash with the comma separators, and positive values get a
                ' leading space.
                If datamode = 0 Then
                    For pixelcounter2 = 1 To 256
                        tempstring = Str(br.ReadInt32() / conversionfactor)
                        sw.Write(tempstring + ",")
                    Next
                Else
                    For pixelcounter2 = 1 To 256
                        tempstring = Str(br.ReadSingle())
                        sw.Write(tempstring + ",")
                    Next
                End If
                sw.WriteLine("")

            Next
            sw.WriteLine("***End of Data***")
            sw.Close()

        End Using

        br.Close()
        End Using
        Finally
        Cursor = Cursors.Default
        GraphArray.Cursor = Cursors.Default
        DisplayPixelStream.Graph_Pixel_Array.Cursor = Cursors.Default
        End Try

    End Sub

End Class
