Imports System.IO
Imports ArrayBoardR6_Lib
Imports ArrayBoard_DLL_Test_VB

''' <summary>The query window's two buttons on the simulated board, which the test fills first.</summary>
Public Class QueryBoardTests
    Implements IDisposable

    ''' <summary>
    ''' GetTempFileName creates a new empty file for each test instance. The constructor deletes it
    ''' so the board starts from its defaults. The board list keeps one board object per file name,
    ''' so every test gets a fresh board.
    ''' </summary>
    Private ReadOnly stateFile As String = Path.GetTempFileName()
    Private ReadOnly form As New ArrayBoardDLL_Test_VB
    Private Const Text As String = "Detector 17, PbSe, calibrated on the bench"

    Public Sub New()
        File.Delete(stateFile)
        Environment.SetEnvironmentVariable("ARRAYBOARD_SIM_FILE", stateFile)
        ' Set again for each test because NoBoardShowsTheMessageAndLeavesTheBoxes sets it to 0.
        Environment.SetEnvironmentVariable("ARRAYBOARD_SIM_BOARDS", "1")
        Dim board As New ArrayBoardR6
        board.Connect_Boards()
        ' The query test expects these serial, firmware and revision numbers back, with the TEC
        ' flag 1 shown as Yes.
        board.WriteBoardInfo(0, "dietcoke", 2468, 315, 7, 1)
        board.SetIntegrationTime(0, 444)
        Dim bytes = System.Text.Encoding.ASCII.GetBytes(Text)
        board.EEPROM_UserData_Write(0, 0, bytes.Length, bytes)
        ' Stores the text length at address 2000 as two bytes, high byte first. For the 42-byte
        ' text this writes {0, 42}. The fixed high byte of 0 holds only for texts under 256 bytes.
        board.EEPROM_UserData_Write(0, 2000, 2, {CByte(0), CByte(bytes.Length)})
        board.Close_Boards()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        File.Delete(stateFile)
    End Sub

    Private Function Find(name As String) As Control
        ' Searches nested containers too; Single throws unless exactly one control has the name.
        Return form.Controls.Find(name, True).Single()
    End Function

    <Fact>
    Public Sub QueryFillsTheBoxesFromTheBoard()
        CType(Find("Query_Board_button"), Button).PerformClick()
        ' The VID and PID are the simulated board's constants &H4D8 and &HF483, shown in hex
        ' without a prefix.
        Assert.Equal({"4D8", "F483", "2468", "315", "7", "Yes"},
                     {Find("vid_textBox").Text, Find("pid_textBox").Text, Find("boardserial_textBox").Text, Find("fwrev_textBox").Text, Find("boardrev_textBox").Text, Find("tecinstalled_textBox").Text})
        Assert.Equal("PELRETOR PbS/PbSe Array Board", Find("descript_textBox").Text)
        Assert.Equal("444", Find("brdsettings_textBox4").Text)
        Assert.Equal(Text, Find("eeprom_textBox").Text)
    End Sub

    <Fact>
    Public Sub ErasedTextLengthIsHeldToTheTextArea()
        Dim board As New ArrayBoardR6
        board.Connect_Boards()
        ' Overwrites the stored length with 65535, which is far past the 2048-byte memory.
        board.EEPROM_UserData_Write(0, 2000, 2, {CByte(255), CByte(255)})
        board.Close_Boards()
        Using answerer As New DialogAnswerer(form)
            CType(Find("Query_Board_button"), Button).PerformClick()
            ' An empty list means the query raised no message box.
            Assert.Empty(answerer.Messages)
        End Using
        Assert.StartsWith(Text, Find("eeprom_textBox").Text)
    End Sub

    <Fact>
    Public Sub ClearEmptiesEveryBox()
        CType(Find("Query_Board_button"), Button).PerformClick()
        CType(Find("ClearQuery_button"), Button).PerformClick()
        ' form.Controls holds only the form's direct children, so text boxes inside containers are
        ' not checked here.
        Assert.All(form.Controls.OfType(Of TextBox)(), Sub(box) Assert.Equal("", box.Text))
    End Sub

    <Fact>
    Public Sub NoBoardShowsTheMessageAndLeavesTheBoxes()
        Find("vid_textBox").Text = "kept"
        ' Makes the device list empty on the next connect.
        Environment.SetEnvironmentVariable("ARRAYBOARD_SIM_BOARDS", "0")
        Using answerer As New DialogAnswerer(form)
            CType(Find("Query_Board_button"), Button).PerformClick()
            Assert.Equal({"NO DEVICES CONNECTED"}, answerer.Messages)
        End Using
        ' The box keeps the text set above, so the failed query left the boxes untouched.
        Assert.Equal("kept", Find("vid_textBox").Text)
    End Sub
End Class
