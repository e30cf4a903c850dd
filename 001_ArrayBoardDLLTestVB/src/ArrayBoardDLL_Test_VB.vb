''' <summary>
''' A Windows Forms test form that talks to array boards through the ArrayBoardR6 library and shows
''' what the first board reports. The Query click connects, runs a fixed series of reads against
''' board 0 into the form's fields, closes the connection, and then copies some of those fields into
''' text boxes. The Clear click empties the text boxes only, so the fields keep their last values
''' until the next query overwrites them. Each library call is passed a field, and the call fills in
''' that field, as the later display code relies on.
''' </summary>
Public Class ArrayBoardDLL_Test_VB

    Dim BoardComs As New ArrayBoardR6_Lib.ArrayBoardR6         'interface to DLL for boards
    Dim fresult As Integer = 0              'error code returned by functions

    ''' <summary>
    ''' VB array bounds are upper indexes, so this holds 257 elements (0 to 256); the same applies
    ''' to the other arrays here.
    ''' </summary>
    Dim PixelData(256) As Integer
    Dim numboards As Integer = 0
    Dim VID As String = ""
    Dim PID As String = ""
    Dim Descript As String = ""
    Dim Manuf As String = ""
    Dim bserial As Integer = 0
    Dim fwnumb As Integer = 0
    Dim brdrev As Integer = 0
    Dim TECInst As Integer = 0
    ''' <summary>
    ''' This has 23 slots, but the display code shows indexes 0 through 21 only.
    ''' </summary>
    Dim BrdSettings(22) As Integer
    Dim EEbytearray(2000) As Byte
    ''' <summary>
    ''' Only the first two bytes are used, as a high byte and a low byte of the stored text length.
    ''' </summary>
    Dim LenBytes(2) As Byte
    Dim strlength As Integer = 0
    Dim BlockData(10, 256) As Integer
    Dim grabtime As Double = 0
    Dim dacvh As Integer = 0
    Dim dacvl As Integer = 0
    Dim gskim As Integer = 0
    Dim detbias As Integer = 0
    Dim DACCoeff(256) As Byte
    Dim numbad As Integer = 0
    Dim rodir As Integer = 0
    Dim badpixels(16) As Integer
    Dim TECData As Integer = 0
    Dim eepromtext As String = ""

    
    Private Sub Query_Board_button_Click(sender As Object, e As EventArgs) Handles Query_Board_button.Click

        ' The return value is the number of boards found; zero skips every read, and the text
        ' boxes keep whatever they showed before.
        numboards = BoardComs.Connect_Boards()
        If (Not numboards = 0) Then
            Try
            ' Every call in this block passes 0 as its first argument, so only the first connected
            ' board is queried.
            fresult = BoardComs.ReadBoardInfo(0, VID, PID, Descript, Manuf, bserial, fwnumb, brdrev, TECInst)

            fresult = BoardComs.ReadBackSettings(0, BrdSettings)


            fresult = BoardComs.GetData(0, PixelData)

            fresult = BoardComs.GetDataFrames(0, 2, BlockData, grabtime)

            fresult = BoardComs.EEPROM_UserData_Read(0, 2000, 2, LenBytes)

            ' The two bytes read from offset 2000 form a big-endian length; for example, 1 and 44
            ' give 1*256 + 44 = 300 bytes of text to read from offset 0.
            strlength = LenBytes(0) * 256 + LenBytes(1)
            If (strlength > 2000) Then strlength = 2000

            fresult = BoardComs.EEPROM_UserData_Read(0, 0, strlength, EEbytearray)

            ' The whole 2001-byte buffer is decoded first, so the decoded string is always long
            ' enough for the Substring below.
            eepromtext = System.Text.Encoding.ASCII.GetString(EEbytearray)
            ' EEbytearray is a field reused across clicks, so bytes past strlength may be left
            ' from an earlier read; Substring keeps only the stored text. strlength is held to
            ' the 2000-byte text area, as in TORLEVO.
            eepromtext = eepromtext.Substring(0, strlength)
            eeprom_textBox.Text = eepromtext


            fresult = BoardComs.ReadBackPotValues(0, dacvh, dacvl, gskim, detbias)

            fresult = BoardComs.ReadBackDACCoeff(0, DACCoeff)
            fresult = BoardComs.ReadbackBadPixels(0, numbad, rodir, badpixels)
            fresult = BoardComs.TECooler_ReadA2D_Data(0, 4, 4, TECData)
            Finally
            ' Running the close in Finally releases the boards even when a read throws; the
            ' exception then propagates, and the display code below does not run.
            fresult = BoardComs.Close_Boards()
            End Try


            ' The text boxes are filled only after the boards are closed, using the values the
            ' reads left in the fields.
            vid_textBox.Text = VID
            pid_textBox.Text = PID
            descript_textBox.Text = Descript
            manufact_textBox.Text = Manuf
            boardserial_textBox.Text = Convert.ToString(bserial)
            fwrev_textBox.Text = Convert.ToString(fwnumb)
            boardrev_textBox.Text = Convert.ToString(brdrev)
            ' Only a value of exactly 1 shows Yes; any other value shows No.
            If (TECInst = 1) Then
                tecinstalled_textBox.Text = "Yes"
            Else
                tecinstalled_textBox.Text = "No"
            End If
            brdsettings_textBox0.Text = Convert.ToString(BrdSettings(0))
            brdsettings_textBox1.Text = Convert.ToString(BrdSettings(1))
            brdsettings_textBox2.Text = Convert.ToString(BrdSettings(2))
            brdsettings_textBox3.Text = Convert.ToString(BrdSettings(3))
            brdsettings_textBox4.Text = Convert.ToString(BrdSettings(4))
            brdsettings_textBox5.Text = Convert.ToString(BrdSettings(5))
            brdsettings_textBox6.Text = Convert.ToString(BrdSettings(6))
            brdsettings_textBox7.Text = Convert.ToString(BrdSettings(7))
            brdsettings_textBox8.Text = Convert.ToString(BrdSettings(8))
            brdsettings_textBox9.Text = Convert.ToString(BrdSettings(9))
            brdsettings_textBox10.Text = Convert.ToString(BrdSettings(10))
            brdsettings_textBox11.Text = Convert.ToString(BrdSettings(11))
            brdsettings_textBox12.Text = Convert.ToString(BrdSettings(12))
            brdsettings_textBox13.Text = Convert.ToString(BrdSettings(13))
            brdsettings_textBox14.Text = Convert.ToString(BrdSettings(14))
            brdsettings_textBox15.Text = Convert.ToString(BrdSettings(15))
            brdsettings_textBox16.Text = Convert.ToString(BrdSettings(16))
            brdsettings_textBox17.Text = Convert.ToString(BrdSettings(17))
            brdsettings_textBox18.Text = Convert.ToString(BrdSettings(18))
            brdsettings_textBox19.Text = Convert.ToString(BrdSettings(19))
            brdsettings_textBox20.Text = Convert.ToString(BrdSettings(20))
            brdsettings_textBox21.Text = Convert.ToString(BrdSettings(21))

        End If

    End Sub

    ''' <summary>
    ''' Only the display is reset; the EEPROM buffer and the other fields keep their data until the
    ''' next query.
    ''' </summary>
    Private Sub ClearQuery_button_Click(sender As Object, e As EventArgs) Handles ClearQuery_button.Click

        vid_textBox.Text = ""
        pid_textBox.Text = ""
        descript_textBox.Text = ""
        manufact_textBox.Text = ""
        boardserial_textBox.Text = ""
        fwrev_textBox.Text = ""
        boardrev_textBox.Text = ""
        tecinstalled_textBox.Text = ""
        brdsettings_textBox0.Text = ""
        brdsettings_textBox1.Text = ""
        brdsettings_textBox2.Text = ""
        brdsettings_textBox3.Text = ""
        brdsettings_textBox4.Text = ""
        brdsettings_textBox5.Text = ""
        brdsettings_textBox6.Text = ""
        brdsettings_textBox7.Text = ""
        brdsettings_textBox8.Text = ""
        brdsettings_textBox9.Text = ""
        brdsettings_textBox10.Text = ""
        brdsettings_textBox11.Text = ""
        brdsettings_textBox12.Text = ""
        brdsettings_textBox13.Text = ""
        brdsettings_textBox14.Text = ""
        brdsettings_textBox15.Text = ""
        brdsettings_textBox16.Text = ""
        brdsettings_textBox17.Text = ""
        brdsettings_textBox18.Text = ""
        brdsettings_textBox19.Text = ""
        brdsettings_textBox20.Text = ""
        brdsettings_textBox21.Text = ""

        eeprom_textBox.Text = ""
    End Sub
End Class
