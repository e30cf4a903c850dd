' Drives up to eight USB array boards through libusbK. Connect_Boards lists devices, opens each
' one whose vendor and product IDs match, and sets its pipe timeouts; Close_Boards frees them.
' Most other public methods follow one pattern: clamp the board index, put a command code in byte
' 0 of a packet, write it to OUT endpoint &H1, read the reply from IN endpoint &H81, check that
' byte 0 echoes the command and the length is right, then unpack big-endian fields. Frame reads
' instead check for a "SOD" header. Buffers, pipe IDs and transfer counts are instance fields
' shared by all methods, so calls on one instance must not overlap.
Imports System.Runtime.InteropServices
Imports System.Security
Imports ArrayBoardR6_Lib.libusbK

''' <summary>
''' Implements iArrayBoardR6 over libusbK handles. Connect_Boards must succeed before any board
''' command does more than return 0. Board numbers passed in are zero-based and are clamped to the
''' boards actually opened.
''' </summary>
Public Class ArrayBoardR6
    Implements iArrayBoardR6

#Region " Variables"
    ' libary variables
    Private devicecount As Integer
    ''' <summary>
    ''' Running count of matching boards during enumeration. It is also the USBboard index the next
    ''' match is stored under.
    ''' </summary>
    Private boardcount As Integer
    ''' <summary>
    ''' Index of the last opened board, or -1 when none matched. Every board-number clamp uses it as
    ''' the upper bound, so with three boards open an index of 9 becomes 2 and -4 becomes 0.
    ''' </summary>
    Private Founddevices As Integer
    ''' <summary>
    ''' Most methods check this first and return 0 while it is False. Connect_Boards sets it when a
    ''' board opens and Close_Boards clears it.
    ''' </summary>
    Private BoardsConnected As Boolean
    Private result As Integer
    ''' <summary>
    ''' Decides whether communication failures show a message box, and SetErrorDialogState toggles
    ''' it. The frame-count and EEPROM argument boxes ignore it and always appear.
    ''' </summary>
    Private showboardcomerrors As Boolean = True
    'usb variables
    Private lst As LstK
    ''' <summary>
    ''' One slot per device-list entry examined in Connect_Boards, so at most 16 entries are walked.
    ''' ReadBoardInfo later reads the VID, PID, description and manufacturer back from here.
    ''' </summary>
    Private deviceInfo(15) As libusbK.KLST_DEVINFO_HANDLE
    ''' <summary>
    ''' Open libusbK device objects, one per matched board, indexed 0 to Founddevices, with eight
    ''' slots in all.
    ''' </summary>
    Private USBboard(7) As libusbK.UsbK
    ' USB to Board Array
    Private BoardDeviceNumb(7) As Integer
    ' device # for given board
    Private USBReadBuffer(4095) As Byte
    ''' <summary>
    ''' Command packet buffer for the settings, TEC, EEPROM and DAC commands. Only the first
    ''' BytestoWrite bytes go out, so bytes past them keep whatever an earlier command left.
    ''' USBReadBuffer above receives the 64-byte replies and EEPROM data.
    ''' </summary>
    Private USBWriteBuffer(4095) As Byte
    ''' <summary>
    ''' WritePipe and ReadPipe write the transferred count back here. Each method compares it with
    ''' the expected length after its reply read, before a later transfer overwrites it.
    ''' </summary>
    Private BytesTransferred As Integer = 0
    ''' <summary>
    ''' Lengths handed to the next WritePipe and ReadPipe call. They are set just before each
    ''' transfer.
    ''' </summary>
    Private BytestoWrite As Integer = 0
    Private BytestoRead As Integer = 0
    Private TECerrorcode As Integer = 0
    ''' <summary>
    ''' VID and PID compared with each listed device. A device is opened as a board only when both
    ''' match exactly.
    ''' </summary>
    Private vidarg As Integer = &H4D8
    Private pidarg As Integer = &HF483
    Private guid As String = "{6296426f-04c9-4e46-80e3-41018e9410f6}"
    Private board_description As String = "PELRETOR PbS/PbSe Array Board"
    ''' <summary>
    ''' QueryPipe fills this. Only its PipeId is used, as the target of the SetPipePolicy call that
    ''' follows.
    ''' </summary>
    Private pipeInfo As WINUSB_PIPE_INFORMATION
    ''' <summary>
    ''' Endpoint address for the next transfer. &amp;H1 is OUT endpoint 1, and &amp;H81 is IN
    ''' endpoint 1 with the direction bit set.
    ''' </summary>
    Private pipeID As Byte = 0
    ''' <summary>
    ''' A single UInt32 handed to SetPipePolicy with a size of 4 bytes. Its value is the transfer
    ''' timeout in milliseconds, and 0 means transfers never time out.
    ''' </summary>
    Private pipetimouts(0) As UInt32
    ''' <summary>
    ''' Receives single frames and frame headers. Its 1024 bytes hold the 576-byte frame, which is a
    ''' 64-byte header plus 512 pixel bytes.
    ''' </summary>
    Private ReadBuffer(1023) As Byte
    ''' <summary>
    ''' Command buffer for the frame commands, kept apart from USBWriteBuffer.
    ''' </summary>
    Private WriteBuffer(1023) As Byte
    ''' <summary>
    ''' Running position in DataArray or in the grab buffer while frames are unpacked.
    ''' </summary>
    Private count As Integer = 0
    ''' <summary>
    ''' Expected length of the current frame read, compared with BytesTransferred afterwards.
    ''' </summary>
    Private numbytes As Integer = 0
    ''' <summary>
    ''' Pixel payload length from header bytes 3 and 4. GetData and GetData_ExtTrigger unpack
    ''' pixelbytes/2 values from it.
    ''' </summary>
    Private pixelbytes As Integer = 0
    Private ArrayHeader(15) As Integer
    ''' <summary>
    ''' These hold header bytes 5, 6 and 7 of the latest frame whose header passed the SOD check.
    ''' </summary>
    Private leftaddress As Integer = 0
    Private rightaddress As Integer = 0
    Private readoutdir As Integer = 0
    ''' <summary>
    ''' The first three reply bytes as characters, compared with "SOD" to recognise a frame header.
    ''' </summary>
    Private tempstring As String = ""
    ''' <summary>
    ''' Cache of 22 settings for each of eight boards, filled by ReadBackSettings. The row is the
    ''' clamped board number.
    ''' </summary>
    Private BoardSettings(7, 21) As Integer

#End Region

#Region "Library Related Items"

    ''' <summary>
    ''' Only 1 turns the dialogs on; any other value, such as 2 or -1, turns them off. It always
    ''' returns 1 and does not need a connection.
    ''' </summary>
    Public Function SetErrorDialogState(ErrorEnable As Integer) As Integer Implements iArrayBoardR6.SetErrorDialogState
        If ErrorEnable = 1 Then
            showboardcomerrors = True
        Else
            showboardcomerrors = False
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Returns the number of boards opened, 1 to 8. It returns 0 if boards are already open, if no
    ''' USB device is listed, or if none matches the VID and PID. Boards are numbered in device-list
    ''' order, so board 0 is the first matching entry.
    ''' </summary>
    Public Function Connect_Boards() As Integer Implements iArrayBoardR6.Connect_Boards
        ' A second call while connected changes nothing and returns 0, the same code as a failure.
        ' Call Close_Boards first to enumerate again.
        If BoardsConnected = True Then
            Return 0 ' didn't connect because already connected...
        End If

        ' Cleared here so it becomes True only when the loop below opens a board.
        BoardsConnected = False
        ' KLST_FLAG.NONE builds the list of devices libusbK can see. lst stays alive while boards
        ' are open, and Close_Boards frees it.
        lst = New LstK(KLST_FLAG.NONE)
        ' list all connected USB devices
        lst.Count(devicecount)
        '  if no USB devices return 
        If devicecount = 0 Then
            If showboardcomerrors = True Then
                MsgBox("NO DEVICES CONNECTED", MsgBoxStyle.Exclamation, "USB Device Count")
            End If
            ' The list is freed before returning, so a call that finds nothing leaves nothing
            ' open.
            lst.Free()
            Return 0 ' return code if no USB devices detected
        End If

        ' cntr walks the device-list entries and doubles as the deviceInfo slot. boardcount counts
        ' only the matches.
        Dim cntr As Integer = 0
        boardcount = 0
        ' -1 means no match yet. It is tested after the loop to choose the return code.
        Founddevices = -1
        ' MoveNext fills the next deviceInfo slot and returns False when the list runs out.
        While (lst.MoveNext(deviceInfo(cntr))) = True
            ' Both VID and PID must match. And on two Booleans gives the logical result here.
            If deviceInfo(cntr).Common.Vid = vidarg And deviceInfo(cntr).Common.Pid = pidarg Then
                ' Each match gets its own UsbK handle at the next free index. For example, matches
                ' at list entries 2 and 5 become boards 0 and 1.
                USBboard(boardcount) = New UsbK(deviceInfo(cntr))
                ' dedicates board object to board...
                Founddevices = boardcount
                ' set return code based on number of found USB devices
                BoardsConnected = True
                ' Founddevices was set to this board's index just above. Configure_Board_Pipes
                ' clamps its argument to Founddevices, so setting it afterwards would send the
                ' first board's setup to index -1. 250 ms is the default timeout that the long
                ' operations later restore.
                Configure_Board_Pipes(boardcount, 250)
                ' Records which deviceInfo slot belongs to this board, so ReadBoardInfo can find
                ' its descriptors.
                BoardDeviceNumb(boardcount) = cntr
                ' move to next board
                boardcount = boardcount + 1
            End If
            ' break after finding max # of boards for this application
            If cntr >= 15 Then Exit While
            cntr = cntr + 1
            ' The cntr check above stops the walk after deviceInfo slot 15. This check stops it
            ' once the eighth board is stored and boardcount reaches 8, leaving no free USBboard
            ' slot.
            If boardcount > 7 Then Exit While
        End While

        ' Nothing matched, so the list is freed and 0 returned, with BoardsConnected still False.
        If Founddevices = -1 Then
            If showboardcomerrors = True Then
                MsgBox("No Array Boards Found!", MsgBoxStyle.Exclamation, "Array Board Count")
            End If
            lst.Free()
            Return 0 ' return code if no correct USB board detected
        Else
            Return Founddevices + 1 ' baords indexed 0 thru Founddevices, return Founddevices +1 so boards are reported 1 thru ...
        End If
    End Function

    ''' <summary>
    ''' Frees every opened UsbK handle and then the device list. It returns 0 when nothing is open
    ''' and 1 otherwise. Afterwards board commands return 0 until Connect_Boards runs again.
    ''' </summary>
    Public Function Close_Boards() As Integer Implements iArrayBoardR6.Close_Boards
        If BoardsConnected = False Then
            Return 0
        End If
        Dim cntr As Integer
        ' Founddevices still holds the last index, so handles 0 to Founddevices are freed. It is
        ' not reset here; Connect_Boards sets it again.
        For cntr = 0 To Founddevices
            USBboard(cntr).Free()
        Next
        lst.Free()
        BoardsConnected = False
        Return 1
    End Function

    ''' <summary>
    ''' Applies one transfer timeout to the pipes at indices 0 and 1 of alternate setting 0 on a
    ''' single board. Connect_Boards calls it with 250 ms. The board number is clamped to
    ''' Founddevices, so the caller must update Founddevices first.
    ''' </summary>
    Private Sub Configure_Board_Pipes(boardnumber As Integer, timeout As Integer)
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        ' QueryPipe fills pipeInfo with the endpoint at this pipe index. SetPipePolicy then
        ' targets its PipeId, with 4 as the byte size of the UInt32 timeout.
        USBboard(boardnumber).QueryPipe(0, 0, pipeInfo)
        pipetimouts(0) = timeout
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        pipetimouts(0) = timeout
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        USBboard(boardnumber).QueryPipe(0, 0, pipeInfo)
        pipetimouts(0) = timeout
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        pipetimouts(0) = timeout
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
    End Sub

    ''' <summary>
    ''' Discards data waiting on IN endpoint &amp;H81 of one board, such as a frame the board sent
    ''' that no call read. It does not check BoardsConnected or clamp boardnumber, so it needs an
    ''' open board and an index from 0 to Founddevices. It always returns 1.
    ''' </summary>
    Public Function Flush_USB_ReadBuffer(boardnumber As Integer) As Integer Implements iArrayBoardR6.Flush_USB_ReadBuffer
        ' A local pipeID hides the field, so this call leaves the shared pipeID as it was.
        Dim pipeID As Integer = &H81
        USBboard(boardnumber).FlushPipe(pipeID)
        Return 1
    End Function

#End Region

#Region "Get Data Functions"

    ''' <summary>
    ''' Requests one frame and unpacks its pixels into DataArray as 16-bit values. It returns 1 on
    ''' success and 0 when not connected, when the reply lacks the "SOD" marker, or when anything
    ''' other than 576 bytes arrived. DataArray needs pixelbytes/2 elements, which is 256 for a full
    ''' 512-byte payload.
    ''' </summary>
    Public Function GetData(boardnumber As Integer, ByRef DataArray() As Integer) As Integer Implements iArrayBoardR6.GetData
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices

        ' Command byte 65 on its own asks the board for one frame.
        WriteBuffer(0) = 65

        pipeID = &H1
        BytestoWrite = 1
        ' This write's transfer count is overwritten by the read below, so only the read's count
        ' is checked.
        USBboard(boardnumber).WritePipe(pipeID, WriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        ' A frame is 576 bytes: a 64-byte header followed by the pixel bytes.
        numbytes = 576
        pipeID = &H81
        BytestoRead = numbytes
        USBboard(boardnumber).ReadPipe(pipeID, ReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        ' Chr of each of the first three bytes rebuilds the marker. Any other start means the
        ' reply is not a frame header.
        tempstring = Chr(ReadBuffer(0)) & Chr(ReadBuffer(1)) & Chr(ReadBuffer(2))
        If Not (tempstring = "SOD") Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in GetData", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        ' The payload length is big-endian, so bytes 3=2 and 4=0 give 512, which is 256 pixels.
        pixelbytes = (ReadBuffer(3) * 256) + ReadBuffer(4)
        ' These header fields are stored before the length check below, so they change even when
        ' the call then returns 0.
        leftaddress = ReadBuffer(5)
        rightaddress = ReadBuffer(6)
        readoutdir = ReadBuffer(7)
        ' The length is checked after the marker, so a short reply that still starts with SOD
        ' fails here.
        If Not (BytesTransferred = numbytes) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in GetData", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        count = 0
        ' Pixels start at offset 64, high byte first. With pixelbytes 512, i runs 0, 2 … 510 and
        ' reads bytes 64 to 575 into DataArray(0 to 255). Bytes 0x01 and 0x2C become 300.
        For i = 0 To pixelbytes - 1 Step 2
            DataArray(count) = (ReadBuffer(i + 64) * 256) + ReadBuffer(i + 65)
            count = count + 1
        Next
        Return 1
    End Function

    ''' <summary>
    ''' Reads one frame the board sends without a command, for use with external triggering (see
    ''' SetExternalTriggerMode). It applies the same header checks and unpacking as GetData, and
    ''' also passes back header byte 8 as triggerpolarity. Since nothing is written, the board must
    ''' already be sending.
    ''' </summary>
    Public Function GetData_ExtTrigger(boardnumber As Integer, ByRef DataArray() As Integer, ByRef triggerpolarity As Integer) As Integer Implements iArrayBoardR6.GetData_ExtTrigger
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        tempstring = ""
        numbytes = 576
        pipeID = &H81
        BytestoRead = numbytes
        ' The read waits at most the transfer timeout set on the pipes, 250 ms after
        ' Connect_Boards.
        USBboard(boardnumber).ReadPipe(pipeID, ReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        tempstring = Chr(ReadBuffer(0)) & Chr(ReadBuffer(1)) & Chr(ReadBuffer(2))
        If Not (tempstring = "SOD") Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in GetData_ExtTrigger", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        pixelbytes = (ReadBuffer(3) * 256) + ReadBuffer(4)
        leftaddress = ReadBuffer(5)
        rightaddress = ReadBuffer(6)
        readoutdir = ReadBuffer(7)
        ' Header byte 8 holds the trigger polarity. It is copied before the length check, so the
        ' ByRef argument changes even when the call returns 0.
        triggerpolarity = ReadBuffer(8)
        If Not (BytesTransferred = numbytes) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in GetData_ExtTrigger", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        count = 0
        For i = 0 To pixelbytes - 1 Step 2
            DataArray(count) = (ReadBuffer(i + 64) * 256) + ReadBuffer(i + 65)
            count = count + 1
        Next
        Return 1
    End Function

    ''' <summary>
    ''' Grabs frames2grab frames with one command and one bulk read, unpacking each into a row of
    ''' BigDataArray with 256 values per frame. grabtime is the elapsed Timer seconds from before
    ''' the command to the end of the bulk read, not counting unpacking. It returns 1 on success and
    ''' 0 on any failure. BigDataArray must be at least frames2grab by 256.
    ''' </summary>
    Public Function GetDataFrames(boardnumber As Integer, frames2grab As Integer, ByRef BigDataArray(,) As Integer, ByRef grabtime As Double) As Integer Implements iArrayBoardR6.GetDataFrames
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        ' The count travels as two bytes, so more than 65535 frames cannot be sent. This box
        ' appears even when error dialogs are off. Zero or negative counts become 1.
        If frames2grab > 65535 Then
            MsgBox("Greater than 65,535 frames not supported", MsgBoxStyle.Critical, "Frames to Grab too Large")
            Return 0
        End If
        If frames2grab < 1 Then frames2grab = 1
        Dim starttime As Double
        Dim stoptime As Double
        Dim highbyte As Byte
        Dim lowbyte As Byte
        ' Allocated on each call. Its 34000001 bytes exceed the 65535 × 512 = 33553920 bytes the
        ' largest grab needs.
        Dim GrabBuffer(34000000) As Byte
        ' The count is split big-endian: 1000 gives low 232 and high (1000 - 232) / 256 = 3. The
        ' division is exact, so converting to Byte does not round.
        lowbyte = frames2grab Mod 256
        highbyte = (frames2grab - lowbyte) / 256
        ' Command 97 is followed by the count's high byte, then its low byte.
        WriteBuffer(0) = 97
        WriteBuffer(1) = highbyte
        WriteBuffer(2) = lowbyte
        ' Timer counts seconds since midnight, so a grab that spans midnight gives a negative
        ' grabtime.
        starttime = Timer
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, WriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        ' The board first answers with a 64-byte header alone. It carries the SOD marker and the
        ' same fields as a single frame's header.
        numbytes = 64
        pipeID = &H81
        BytestoRead = numbytes
        USBboard(boardnumber).ReadPipe(pipeID, ReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        tempstring = Chr(ReadBuffer(0)) & Chr(ReadBuffer(1)) & Chr(ReadBuffer(2))
        If Not (tempstring = "SOD") Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in GetDataFrames", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        pixelbytes = (ReadBuffer(3) * 256) + ReadBuffer(4)
        leftaddress = ReadBuffer(5)
        rightaddress = ReadBuffer(6)
        readoutdir = ReadBuffer(7)
        If Not (BytesTransferred = numbytes) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in GetDataFrames", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        ' increase read timeout for read of frames
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        ' The whole burst arrives in one ReadPipe that can last far longer than 250 ms. The
        ' timeout on pipe index 1 is therefore raised to 130000 ms (130 s) first.
        pipetimouts(0) = 130000
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        ' Burst frames are bare 512-byte pixel blocks with no header each, so 1000 frames means
        ' 512000 bytes.
        numbytes = frames2grab * 512
        pipeID = &H81
        BytestoRead = numbytes
        ' The burst goes into the local GrabBuffer; ReadBuffer's 1024 bytes hold only one frame.
        USBboard(boardnumber).ReadPipe(pipeID, GrabBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        ' A short burst fails the call. The 250 ms timeout is restored first, so later commands do
        ' not inherit the 130 s wait.
        If Not (BytesTransferred = numbytes) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in GetDataFrames", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
            pipetimouts(0) = 250
            USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
            Return 0
        End If
        stoptime = Timer
        Dim sttime As Double = Timer
        count = 0
        ' count moves two bytes per pixel, and frame x starts at x*512. Frame 2, pixel 0 is bytes
        ' 1024 and 1025.
        For x = 0 To frames2grab - 1
            For i = 0 To 255
                BigDataArray(x, i) = (GrabBuffer(count) * 256) + GrabBuffer(count + 1)
                count = count + 2
            Next
        Next
        Dim spetime As Double = Timer
        ' grabtime is a Double in seconds. stoptime was taken before unpacking, so the loop above
        ' is excluded.
        grabtime = stoptime - starttime
        ' reset read timeout to default value
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        ' Restored to the 250 ms that Connect_Boards set.
        pipetimouts(0) = 250
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        Return 1
    End Function

    ''' <summary>
    ''' Collects frames2grab externally triggered frames in one bulk read, without sending any
    ''' command. Unlike GetDataFrames, each 576-byte frame keeps its 64-byte header, and header byte
    ''' 8 goes to TrigDataArray(x). Only the total length is checked, not each frame's marker.
    ''' TrigDataArray needs frames2grab elements and BigDataArray frames2grab by 256.
    ''' </summary>
    Public Function GetDataFrames_ExtTrigger(boardnumber As Integer, frames2grab As Integer, ByRef BigDataArray(,) As Integer, ByRef grabtime As Double, ByRef TrigDataArray() As Integer) As Integer Implements iArrayBoardR6.GetDataFrames_ExtTrigger
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If frames2grab > 65535 Then
            MsgBox("Greater than 65,535 frames not supported", MsgBoxStyle.Critical, "Frames to Grab too Large")
            Return 0
        End If
        If frames2grab < 1 Then frames2grab = 1
        Dim starttime As Double
        Dim stoptime As Double
        Dim highbyte As Byte
        Dim lowbyte As Byte
        ' 38000001 bytes cover the largest grab, 65535 × 576 = 37748160 bytes.
        Dim GrabBuffer(38000000) As Byte
        lowbyte = frames2grab Mod 256
        highbyte = (frames2grab - lowbyte) / 256
        ' Timing starts before the read, so grabtime includes the wait for every trigger.
        starttime = Timer
        ' increase read timeout for read of frames
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        ' The 130 s timeout must cover waiting for all triggers as well as the transfer. The 250
        ' ms default is restored on both the failure and the success path.
        pipetimouts(0) = 130000
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        ' 1000 frames means 576000 bytes.
        numbytes = frames2grab * 576
        pipeID = &H81
        BytestoRead = numbytes
        USBboard(boardnumber).ReadPipe(pipeID, GrabBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (BytesTransferred = numbytes) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in GetDataFrames_ExtTrigger", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
            pipetimouts(0) = 250
            USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
            Return 0
        End If
        stoptime = Timer
        Dim sttime As Double = Timer
        count = 0
        ' Frame x begins at x*576. Its trigger byte is at x*576+8, then count skips the 64-byte
        ' header so its pixels run from x*576+64. For frame 2 that is byte 1160, with pixels in
        ' bytes 1216 to 1727.
        For x = 0 To frames2grab - 1
            TrigDataArray(x) = GrabBuffer(count + 8)
            count = count + 64
            For i = 0 To 255
                BigDataArray(x, i) = (GrabBuffer(count) * 256) + GrabBuffer(count + 1)
                count = count + 2
            Next
        Next
        Dim spetime As Double = Timer
        grabtime = stoptime - starttime
        ' reset read timeout to default value
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        pipetimouts(0) = 250
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        Return 1
    End Function

#End Region

#Region "Set Board Settings"

    ''' <summary>
    ''' Sends command 101 with the trigger state. Values other than 0 and 1 become 0, so 2 turns
    ''' external triggering off rather than on. Success needs a 64-byte reply whose byte 0 is 101.
    ''' </summary>
    Public Function SetExternalTriggerMode(boardnumber As Integer, ExtTriggerState As Integer) As Integer Implements iArrayBoardR6.SetExternalTriggerMode
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If ExtTriggerState > 1 Then ExtTriggerState = 0
        If ExtTriggerState < 0 Then ExtTriggerState = 0
        ' The third byte is padded with 0, so the packet is always 3 bytes.
        USBWriteBuffer(0) = 101
        USBWriteBuffer(1) = ExtTriggerState
        USBWriteBuffer(2) = 0

        pipeID = &H1
        BytestoWrite = 3
        ' The write's own transfer count is not examined. The reply read below overwrites it, and
        ' the reply is what confirms the command.
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        ' The settings commands all check replies this way. Byte 0 must echo the command code,
        ' then BytesTransferred must be 64. Either failure returns 0 and shows a box only when
        ' showboardcomerrors is True.
        If Not (USBReadBuffer(0) = 101) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in SetExternalTriggerMode", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in SetExternalTriggerMode", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Asks the board for its current settings (command 66) and unpacks 22 values from reply bytes
    ''' 3 to 34. They go into both the BoardSettings cache for that board and SettingsArray, which
    ''' needs at least 22 elements. One-byte settings range 0 to 255, and two-byte ones are
    ''' big-endian, 0 to 65535.
    ''' </summary>
    Public Function ReadBackSettings(boardnumber As Integer, ByRef SettingsArray() As Integer) As Integer Implements iArrayBoardR6.ReadBackSettings
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 66
        pipeID = &H1
        BytestoWrite = 1
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 66) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in ReadBackSettings", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in ReadBackSettings", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        ' Settings start at reply byte 3; bytes 1 and 2 are not read.
        BoardSettings(boardnumber, 0) = USBReadBuffer(3)
        BoardSettings(boardnumber, 1) = USBReadBuffer(4)
        BoardSettings(boardnumber, 2) = USBReadBuffer(5)
        BoardSettings(boardnumber, 3) = USBReadBuffer(6)
        ' Index 4 combines bytes 7 and 8 big-endian, so 0x01 and 0xF4 give 500. The other two-byte
        ' settings below follow the same rule.
        BoardSettings(boardnumber, 4) = (USBReadBuffer(7) * 256) + USBReadBuffer(8)
        BoardSettings(boardnumber, 5) = (USBReadBuffer(9) * 256) + USBReadBuffer(10)
        BoardSettings(boardnumber, 6) = (USBReadBuffer(11) * 256) + USBReadBuffer(12)
        BoardSettings(boardnumber, 7) = (USBReadBuffer(13) * 256) + USBReadBuffer(14)
        BoardSettings(boardnumber, 8) = (USBReadBuffer(15) * 256) + USBReadBuffer(16)
        BoardSettings(boardnumber, 9) = USBReadBuffer(17)
        BoardSettings(boardnumber, 10) = USBReadBuffer(18)
        BoardSettings(boardnumber, 11) = (USBReadBuffer(19) * 256) + USBReadBuffer(20)
        BoardSettings(boardnumber, 12) = USBReadBuffer(21)
        BoardSettings(boardnumber, 13) = USBReadBuffer(22)
        BoardSettings(boardnumber, 14) = USBReadBuffer(23)
        BoardSettings(boardnumber, 15) = (USBReadBuffer(24) * 256) + USBReadBuffer(25)
        BoardSettings(boardnumber, 16) = (USBReadBuffer(26) * 256) + USBReadBuffer(27)
        BoardSettings(boardnumber, 17) = (USBReadBuffer(28) * 256) + USBReadBuffer(29)
        BoardSettings(boardnumber, 18) = (USBReadBuffer(30) * 256) + USBReadBuffer(31)
        BoardSettings(boardnumber, 19) = USBReadBuffer(32)
        BoardSettings(boardnumber, 20) = USBReadBuffer(33)
        BoardSettings(boardnumber, 21) = USBReadBuffer(34)
        ' Copies the row just filled, so the caller and the cache hold the same values.
        For x = 0 To 21
            SettingsArray(x) = BoardSettings(boardnumber, x)
        Next
        Return 1
    End Function

    ''' <summary>
    ''' Starts calibration with command 67 and an option clamped to 0 to 2. It then waits, with no
    ''' timeout, for the board's 64-byte reply and times the wait, passing back CalTime in
    ''' milliseconds. It returns 1 when the reply echoes 67 and 0 otherwise; the reply length is not
    ''' checked.
    ''' </summary>
    Public Function CalibrateArray(boardnumber As Integer, gskim_option As Integer, ByRef CalTime As Double) As Integer Implements iArrayBoardR6.CalibrateArray
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If gskim_option < 0 Then gskim_option = 0
        If gskim_option > 2 Then gskim_option = 2
        USBWriteBuffer(0) = 67
        USBWriteBuffer(1) = gskim_option
        pipeID = &H1
        BytestoWrite = 2
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        ' increase read timeout for read of frames
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        ' A timeout of 0 means the reply read never times out, so the wait lasts as long as
        ' calibration does. It is set back to 250 ms before the echo check.
        pipetimouts(0) = 00
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        pipeID = &H81
        ' Creates an overlapped pool of 2 on this board's handle. Acquire hands out LibOvl, so
        ' ReadPipe returns at once and completion is polled below.
        Dim LibOvl As KOVL_HANDLE = Nothing
        Dim ComOvl As New OvlK(USBboard(boardnumber).Handle, 2, KOVL_POOL_FLAG.NONE)
        ComOvl.Acquire(LibOvl)
        Dim bComplete As Boolean
        Dim starttime As Double = Timer
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, LibOvl)
        ' Busy-waits on IsComplete, which keeps a CPU core busy and blocks the caller until the
        ' board replies. With no timeout set, a board that never replies keeps this loop running.
        Do While bComplete = False
            bComplete = ComOvl.IsComplete(LibOvl)
        Loop
        ' Elapsed seconds from just before the read until it completed.
        Dim stoptime As Double = Timer - starttime
        ' The pool is freed only after the read has completed, so USBReadBuffer already holds the
        ' reply.
        ComOvl.Free()
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        pipetimouts(0) = 250
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        If Not (USBReadBuffer(0) = 67) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in CalibrateArray", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        ' Converts seconds to milliseconds, so 1.25 s gives 1250.
        CalTime = stoptime * 1000
        Return 1
    End Function

    ''' <summary>
    ''' Writes numbytes from bytearray into the board's 2048-byte user EEPROM area, starting at
    ''' startaddress. It works in 512-byte chunks through EEPROM_Internal_Write. It returns 0 on a
    ''' bad argument or at the first failed chunk, leaving earlier chunks written, and 1 when every
    ''' chunk succeeds.
    ''' </summary>
    Public Function EEPROM_UserData_Write(boardnumber As Integer, startaddress As Integer, numbytes As Integer, ByRef bytearray() As Byte) As Integer Implements iArrayBoardR6.EEPROM_UserData_Write
        Dim xx(2047) As Byte
        If BoardsConnected = False Then Return 0
        ' Out-of-range arguments are rejected with a box that shows even when error dialogs are
        ' off.
        If (startaddress < 0) Or (startaddress > 2047) Then
            MsgBox("start address to write must be 0 to 2047", MsgBoxStyle.Exclamation, "EEPROM_UserData_Write Error")
            Return 0
        End If
        If (numbytes < 1) Or (numbytes > 2048) Then
            MsgBox("number of bytes to write must be 1 to 2048", MsgBoxStyle.Exclamation, "EEPROM_UserData_Write Error")
            Return 0
        End If
        If bytearray.Length < numbytes Then
            MsgBox("byte array passed to function smaller than number of bytes to write", MsgBoxStyle.Exclamation, "EEPROM_UserData_Write Error")
            Return 0
        End If
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If startaddress > 2047 Then startaddress = 2047
        If startaddress < 0 Then startaddress = 0
        If numbytes > 2048 Then numbytes = 2048
        If numbytes < 1 Then numbytes = 1
        ' A range that runs past the end is shortened, not rejected. A start of 1800 with 500
        ' bytes writes 248, and an information box reports it.
        If (startaddress + numbytes) > 2048 Then
            numbytes = 2048 - startaddress
            MsgBox("Number of bytes to write truncated to: " & Str(numbytes), MsgBoxStyle.Information, "EEPROM_UserData_Write Warning")
        End If
        ' Int rounds the division down, so 1300 bytes give 2 chunks of 512 and a last chunk of
        ' 276.
        Dim howmanychunks As Integer = Int(numbytes / 512)
        Dim numbytesinlastchunk As Integer = numbytes - (howmanychunks * 512)
        Dim ptr As Integer = 0
        For cnt = 1 To howmanychunks
            For i = 0 To 511
                ' Each chunk is copied to the front of xx, because EEPROM_Internal_Write sends
                ' from index 0.
                xx(i) = bytearray(i + ptr)
            Next
            ' Chunk addresses advance by 512, so a start of 100 writes at 100, then 612, then
            ' 1124.
            If EEPROM_Internal_Write(boardnumber, startaddress + ptr, 512, xx) = 0 Then Return 0
            ptr = ptr + 512
        Next
        ' Skipped when numbytes is a multiple of 512.
        If numbytesinlastchunk > 0 Then
            For i = 0 To numbytesinlastchunk - 1
                xx(i) = bytearray(i + ptr)
            Next
            If EEPROM_Internal_Write(boardnumber, startaddress + ptr, numbytesinlastchunk, xx) = 0 Then Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Writes up to 2048 bytes in two steps. First a 64-byte header packet goes out (command 69,
    ''' second byte 87, big-endian address and count), and the board must echo it. Then the data,
    ''' rounded up to whole 64-byte packets, goes out in one overlapped write with no timeout. It
    ''' repeats the public method's range checks and truncation.
    ''' </summary>
    Private Function EEPROM_Internal_Write(boardnumber As Integer, startaddress As Integer, numbytes As Integer, ByRef bytearray() As Byte) As Integer
        Dim low As Byte
        Dim high As Byte
        Dim numlow As Byte
        Dim numhigh As Byte
        If BoardsConnected = False Then Return 0
        If (startaddress < 0) Or (startaddress > 2047) Then
            MsgBox("start address to write must be 0 to 2047", MsgBoxStyle.Exclamation, "EEPROM_Internal_Write Error")
            Return 0
        End If
        If (numbytes < 1) Or (numbytes > 2048) Then
            MsgBox("number of bytes to write must be 1 to 2048", MsgBoxStyle.Exclamation, "EEPROM_Internal_Write Error")
            Return 0
        End If
        If bytearray.Length < numbytes Then
            MsgBox("byte array passed to function smaller than number of bytes to write", MsgBoxStyle.Exclamation, "EEPROM_Internal_Write Error")
            Return 0
        End If
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If startaddress > 2047 Then startaddress = 2047
        If startaddress < 0 Then startaddress = 0
        If numbytes > 2048 Then numbytes = 2048
        If numbytes < 1 Then numbytes = 1
        If (startaddress + numbytes) > 2048 Then
            numbytes = 2048 - startaddress
            MsgBox("Number of bytes to write truncated to: " & Str(numbytes), MsgBoxStyle.Information, "EEPROM_Internal_Write Warning")
        End If
        ' Address 612 becomes high 2, low 100, and a count of 276 becomes high 1, low 20.
        low = startaddress Mod 256
        high = (startaddress - low) / 256
        numlow = numbytes Mod 256
        numhigh = (numbytes - numlow) / 256
        USBWriteBuffer(0) = 69
        USBWriteBuffer(1) = 87
        USBWriteBuffer(2) = high
        USBWriteBuffer(3) = low
        USBWriteBuffer(4) = numhigh
        USBWriteBuffer(5) = numlow
        pipeID = &H1
        ' The header goes out as a full 64-byte packet, so bytes 6 to 63 carry whatever
        ' USBWriteBuffer last held.
        BytestoWrite = 64
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 69) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in EEPROM_Internal_Write", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in EEPROM_Internal_Write", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If

        ' Timeout 0 on pipe index 1 lets the data transfer wait without limit. It is set back to
        ' 250 ms at the end.
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        pipetimouts(0) = 00
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        ' The data overwrites USBWriteBuffer from index 0; the header there has already been sent.
        Array.Copy(bytearray, USBWriteBuffer, numbytes)
        ' Rounds up to whole 64-byte packets. 276 bytes are 4 full packets plus 20 left over, so 5
        ' packets and 320 bytes are sent, the last 44 being leftover buffer contents.
        Dim nummultchunks As Integer = Int(numbytes / 64)
        If numbytes - (nummultchunks * 64) > 0 Then nummultchunks = nummultchunks + 1
        Dim LibOvl As KOVL_HANDLE = Nothing
        Dim ComOvl As New OvlK(USBboard(boardnumber).Handle, 2, KOVL_POOL_FLAG.NONE)
        ComOvl.Acquire(LibOvl)
        Dim bComplete As Boolean
        Dim starttime As Double = Timer
        pipeID = &H1
        BytestoWrite = nummultchunks * 64
        ' An overlapped write, polled to completion below. The function returns 1 once it
        ' completes.
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, LibOvl)
        Do While bComplete = False
            bComplete = ComOvl.IsComplete(LibOvl)
        Loop
        Dim stoptime As Double = Timer
        ComOvl.Free()
        ' reset timeout to default value
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        pipetimouts(0) = 250
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)
        Return 1
    End Function

    ''' <summary>
    ''' Reads numbytes from the user EEPROM, starting at startaddress, into bytearray chunk by chunk
    ''' through EEPROM_Internal_Read. It uses the same checks, truncation and 512-byte chunking as
    ''' EEPROM_UserData_Write. When a chunk fails it returns 0, with earlier chunks already copied
    ''' into bytearray.
    ''' </summary>
    Public Function EEPROM_UserData_Read(boardnumber As Integer, startaddress As Integer, numbytes As Integer, ByRef bytearray() As Byte) As Integer Implements iArrayBoardR6.EEPROM_UserData_Read
        Dim xx(2047) As Byte
        If BoardsConnected = False Then Return 0
        If (startaddress < 0) Or (startaddress > 2047) Then
            MsgBox("start address to read must be 0 to 2047", MsgBoxStyle.Exclamation, "EEPROM_UserData_Read Error")
            Return 0
        End If
        If (numbytes < 1) Or (numbytes > 2048) Then
            MsgBox("number of bytes to read must be 1 to 2048", MsgBoxStyle.Exclamation, "EEPROM_UserData_Read Error")
            Return 0
        End If
        If bytearray.Length < numbytes Then
            MsgBox("byte array passed to function smaller than number of bytes to read", MsgBoxStyle.Exclamation, "EEPROM_UserData_Read Error")
            Return 0
        End If
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If startaddress > 2047 Then startaddress = 2047
        If startaddress < 0 Then startaddress = 0
        If numbytes > 2048 Then numbytes = 2048
        If numbytes < 1 Then numbytes = 1
        ' A start of 2000 with 100 bytes is cut to 48, the bytes left before address 2048.
        If (startaddress + numbytes) > 2048 Then
            numbytes = 2048 - startaddress
            MsgBox("Number of bytes to read truncated to: " & Str(numbytes), MsgBoxStyle.Information, "EEPROM_UserData_Read Warning")
        End If
        Dim howmanychunks As Integer = Int(numbytes / 512)
        Dim numbytesinlastchunk As Integer = numbytes - (howmanychunks * 512)
        Dim ptr As Integer = 0
        For cnt = 1 To howmanychunks
            ' Each chunk lands at the front of xx and is copied to bytearray at ptr. Positions in
            ' bytearray therefore match the EEPROM offsets from startaddress.
            If EEPROM_Internal_Read(boardnumber, startaddress + ptr, 512, xx) = 0 Then Return 0
            For i = 0 To 511
                bytearray(i + ptr) = xx(i)
            Next
            ptr = ptr + 512
        Next
        If numbytesinlastchunk > 0 Then
            If EEPROM_Internal_Read(boardnumber, startaddress + ptr, numbytesinlastchunk, xx) = 0 Then Return 0
            For i = 0 To numbytesinlastchunk - 1
                bytearray(i + ptr) = xx(i)
            Next
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sends a 64-byte request (command 69, second byte 82, big-endian address and count) and
    ''' checks its echo and length. It then reads the data as whole 64-byte packets in one
    ''' overlapped read with no timeout, and copies the first numbytes bytes into bytearray.
    ''' </summary>
    Private Function EEPROM_Internal_Read(boardnumber As Integer, startaddress As Integer, numbytes As Integer, ByRef bytearray() As Byte) As Integer
        Dim low As Byte
        Dim high As Byte
        Dim numlow As Byte
        Dim numhigh As Byte
        If BoardsConnected = False Then Return 0
        If (startaddress < 0) Or (startaddress > 2047) Then
            MsgBox("start address to read must be 0 to 2047", MsgBoxStyle.Exclamation, "EEPROM_Internal_Read Error")
            Return 0
        End If
        If (numbytes < 1) Or (numbytes > 2048) Then
            MsgBox("number of bytes to read must be 1 to 2048", MsgBoxStyle.Exclamation, "EEPROM_Internal_Read Error")
            Return 0
        End If
        If bytearray.Length < numbytes Then
            MsgBox("byte array passed to function smaller than number of bytes to read", MsgBoxStyle.Exclamation, "EEPROM_Internal_Read Error")
            Return 0
        End If
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If startaddress > 2047 Then startaddress = 2047
        If startaddress < 0 Then startaddress = 0
        If numbytes > 2048 Then numbytes = 2048
        If numbytes < 1 Then numbytes = 1
        If (startaddress + numbytes) > 2048 Then
            numbytes = 2048 - startaddress
            MsgBox("Number of bytes to read truncated to: " & Str(numbytes), MsgBoxStyle.Information, "EEPROM_Internal_Read Warning")
        End If
        low = startaddress Mod 256
        high = (startaddress - low) / 256
        numlow = numbytes Mod 256
        numhigh = (numbytes - numlow) / 256
        USBWriteBuffer(0) = 69
        USBWriteBuffer(1) = 82
        USBWriteBuffer(2) = high
        USBWriteBuffer(3) = low
        USBWriteBuffer(4) = numhigh
        USBWriteBuffer(5) = numlow
        pipeID = &H1
        BytestoWrite = 64
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 69) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in EEPROM_Internal_Read", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in EEPROM_Internal_Read", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If

        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        pipetimouts(0) = 00
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)

        Dim nummultchunks As Integer = Int(numbytes / 64)
        If numbytes - (nummultchunks * 64) > 0 Then nummultchunks = nummultchunks + 1
        Dim LibOvl As KOVL_HANDLE = Nothing
        Dim ComOvl As New OvlK(USBboard(boardnumber).Handle, 2, KOVL_POOL_FLAG.NONE)
        ComOvl.Acquire(LibOvl)
        Dim bComplete As Boolean
        Dim starttime As Double = Timer

        pipeID = &H81
        ' A 20-byte request reads one 64-byte packet, and the 44 extra bytes stay in
        ' USBReadBuffer. The 2048-byte maximum fits easily in the 4096-byte buffer.
        BytestoRead = nummultchunks * 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, LibOvl)
        Do While bComplete = False
            bComplete = ComOvl.IsComplete(LibOvl)
        Loop

        Dim stoptime As Double = Timer
        ComOvl.Free()
        ' reset timeout to default value
        USBboard(boardnumber).QueryPipe(0, 1, pipeInfo)
        pipetimouts(0) = 250
        USBboard(boardnumber).SetPipePolicy(pipeInfo.PipeId, PIPE_POLICY.PIPE_TRANSFER_TIMEOUT, 4, pipetimouts)

        ' Only the first numbytes received bytes are copied, and only after completion and the
        ' timeout reset.
        Array.Copy(USBReadBuffer, bytearray, numbytes)
        Return 1
    End Function

#End Region

#Region "Set Board Settings"

    ''' <summary>
    ''' Sends command 70 with the flag as given. Unlike its neighbours it has no clamp, so a value
    ''' outside 0 to 255 raises an OverflowException when stored in the Byte buffer under VB's
    ''' default overflow checking.
    ''' </summary>
    Public Function SetFastReadoutFlag(boardnumber As Integer, fastreadflag As Integer) As Integer Implements iArrayBoardR6.SetFastReadoutFlag
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 70
        USBWriteBuffer(1) = fastreadflag
        pipeID = &H1
        BytestoWrite = 2
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 70) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in SetFastReadoutFlag", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in SetFastReadoutFlag", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 71 with a 10-bit value clamped to 0 to 1023, high byte first, so 700 goes out
    ''' as 2 and 188.
    ''' </summary>
    Public Function SetGlobalSkimVal(boardnumber As Integer, globalskimval As Integer) As Integer Implements iArrayBoardR6.SetGlobalSkimVal
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If globalskimval > 1023 Then globalskimval = 1023
        If globalskimval < 0 Then globalskimval = 0
        Dim lowbyte As Byte = globalskimval Mod 256
        Dim highbyte As Byte = (globalskimval - lowbyte) / 256
        USBWriteBuffer(0) = 71
        USBWriteBuffer(1) = highbyte
        USBWriteBuffer(2) = lowbyte
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 71) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in SetGlobalSkimVal", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in SetGlobalSkimVal", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 72. hideflag is clamped to 0 or 1, so 5 turns hiding on.
    ''' </summary>
    Public Function HideBadPixels(boardnumber As Integer, hideflag As Integer) As Integer Implements iArrayBoardR6.HideBadPixels
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If hideflag > 1 Then hideflag = 1
        If hideflag < 0 Then hideflag = 0
        USBWriteBuffer(0) = 72
        USBWriteBuffer(1) = hideflag
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 72) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in HideBadPixels", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in HideBadPixels", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 74 with the level and the synctrig2int flag, each clamped to 0 or 1.
    ''' </summary>
    Public Function SetOutputTriggerLevel(boardnumber As Integer, tlevel As Integer, synctrig2int As Integer) As Integer Implements iArrayBoardR6.SetOutputTriggerLevel
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If tlevel > 1 Then tlevel = 1
        If tlevel < 0 Then tlevel = 0
        If synctrig2int > 1 Then synctrig2int = 1
        If synctrig2int < 0 Then synctrig2int = 0
        USBWriteBuffer(0) = 74
        USBWriteBuffer(1) = tlevel
        USBWriteBuffer(2) = synctrig2int
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 74) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in SetOutputTriggerLevel", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in SetOutputTriggerLevel", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 73 with the time clamped to 1 to 65535, so 0 becomes 1. 1000 goes out as 3 and
    ''' 232.
    ''' </summary>
    Public Function SetIntegrationTime(boardnumber As Integer, integrationtime As Integer) As Integer Implements iArrayBoardR6.SetIntegrationTime
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If integrationtime > 65535 Then integrationtime = 65535
        If integrationtime < 1 Then integrationtime = 1
        Dim lowbyte As Byte = integrationtime Mod 256
        Dim highbyte As Byte = (integrationtime - lowbyte) / 256
        USBWriteBuffer(0) = 73
        USBWriteBuffer(1) = highbyte
        USBWriteBuffer(2) = lowbyte
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 73) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in SetIntegrationTime", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in SetIntegrationTime", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 77 with the count (0 to 16), the direction (0 or 1) and always 16 pixel
    ''' entries, 19 bytes in all. badpixarray must have at least 16 elements, each 0 to 255 to fit a
    ''' Byte, whatever the count. Entries past numbBadPix are sent too.
    ''' </summary>
    Public Function MarkBadPixels(boardnumber As Integer, numbBadPix As Integer, readoutdir As Integer, ByRef badpixarray() As Integer) As Integer Implements iArrayBoardR6.MarkBadPixels
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        ' The readoutdir parameter hides the field of the same name, and only this argument is
        ' sent.
        If readoutdir > 1 Then readoutdir = 1
        If readoutdir < 0 Then readoutdir = 0
        If numbBadPix > 16 Then numbBadPix = 16
        If numbBadPix < 0 Then numbBadPix = 0
        USBWriteBuffer(0) = 77
        USBWriteBuffer(1) = numbBadPix
        USBWriteBuffer(2) = readoutdir
        USBWriteBuffer(3) = badpixarray(0)
        USBWriteBuffer(4) = badpixarray(1)
        USBWriteBuffer(5) = badpixarray(2)
        USBWriteBuffer(6) = badpixarray(3)
        USBWriteBuffer(7) = badpixarray(4)
        USBWriteBuffer(8) = badpixarray(5)
        USBWriteBuffer(9) = badpixarray(6)
        USBWriteBuffer(10) = badpixarray(7)
        USBWriteBuffer(11) = badpixarray(8)
        USBWriteBuffer(12) = badpixarray(9)
        USBWriteBuffer(13) = badpixarray(10)
        USBWriteBuffer(14) = badpixarray(11)
        USBWriteBuffer(15) = badpixarray(12)
        USBWriteBuffer(16) = badpixarray(13)
        USBWriteBuffer(17) = badpixarray(14)
        USBWriteBuffer(18) = badpixarray(15)
        pipeID = &H1
        BytestoWrite = 19
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 77) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in MarkBadPixels", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in MarkBadPixels", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function


#End Region

#Region "TECooler Command Functions"

    ''' <summary>
    ''' Sends TEC power state 0 or 1 with command 79, second byte 80. TEC methods return distinct
    ''' codes: 0 not connected, 2 wrong echo, 3 not acknowledged, 4 wrong reply length, 1 success.
    ''' </summary>
    Public Function TECooler_Power(boardnumber As Integer, TEPowerState As Integer) As Integer Implements iArrayBoardR6.TECooler_Power
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If TEPowerState > 1 Then TEPowerState = 1
        If TEPowerState < 0 Then TEPowerState = 0
        USBWriteBuffer(0) = 79
        USBWriteBuffer(1) = 80
        USBWriteBuffer(2) = TEPowerState
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        ' TEC replies echo 79 in byte 0 and the sub-command in byte 2; byte 1 is not checked.
        If (Not (USBReadBuffer(0) = 79)) Or (Not (USBReadBuffer(2) = 80)) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error  in TECooler_Power", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 2
        End If
        ' For this command the acknowledgement is in byte 4 and must be 1. The other TEC setters
        ' check byte 3.
        If USBReadBuffer(4) <> 1 Then
            If showboardcomerrors = True Then
                MsgBox("TEC Command NACK error in  TECooler_Power", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 3
        End If
        ' The length is checked last, so a short reply with a good echo and acknowledgement still
        ' returns 4.
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error  in TECooler_Power", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 4
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Reads one 16-bit value chosen by data2Read (0 to 4), with numavgs (0 to 15) sent alongside.
    ''' The result comes back big-endian in reply bytes 3 and 4. Only the echo and length are
    ''' checked, with no acknowledgement byte.
    ''' </summary>
    Public Function TECooler_ReadA2D_Data(boardnumber As Integer, data2Read As Integer, numavgs As Integer, ByRef readbackdata As Integer) As Integer Implements iArrayBoardR6.TECooler_ReadA2D_Data
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If data2Read > 4 Then data2Read = 4
        If data2Read < 0 Then data2Read = 0
        If numavgs > 15 Then numavgs = 15
        If numavgs < 0 Then numavgs = 0
        USBWriteBuffer(0) = 79
        USBWriteBuffer(1) = 82
        USBWriteBuffer(2) = data2Read
        USBWriteBuffer(3) = numavgs
        pipeID = &H1
        BytestoWrite = 4
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If (Not (USBReadBuffer(0) = 79)) Or (Not (USBReadBuffer(2) = 82)) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error  in TECooler_ReadA2D_Data", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 2
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error  in TECooler_ReadA2D_Data", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 4
        End If
        ' Big-endian, so 0x0F and 0xA0 give 4000. readbackdata is left unchanged on any failure.
        readbackdata = (USBReadBuffer(3) * 256) + USBReadBuffer(4)
        Return 1
    End Function

    ''' <summary>
    ''' Command 79 with second byte 69. Unlike the other TEC commands, the reply carries the
    ''' sub-command in byte 1 and the error code in byte 2.
    ''' </summary>
    Public Function TECooler_Read_Errorcode(boardnumber As Integer, ByRef errorcode As Integer) As Integer Implements iArrayBoardR6.TECooler_Read_Errorcode
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 79
        USBWriteBuffer(1) = 69
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If (Not (USBReadBuffer(0) = 79)) Or (Not (USBReadBuffer(1) = 69)) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in TECooler_Read_Errorcode", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 2
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in TECooler_Read_Errorcode", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 4
        End If
        ' The error code is a single byte, 0 to 255.
        errorcode = USBReadBuffer(2)
        Return 1
    End Function

    ''' <summary>
    ''' The setpoint is clamped to 0 to 255, so the high byte sent is always 0, though the packet
    ''' still carries two bytes.
    ''' </summary>
    Public Function TECooler_Set_TEC_Setpoint(boardnumber As Integer, TECSetpoint As Integer) As Integer Implements iArrayBoardR6.TECooler_Set_TEC_Setpoint
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If TECSetpoint > 255 Then TECSetpoint = 255
        If TECSetpoint < 0 Then TECSetpoint = 0
        Dim lowbyte As Byte = TECSetpoint Mod 256
        Dim highbyte As Byte = (TECSetpoint - lowbyte) / 256
        USBWriteBuffer(0) = 79
        USBWriteBuffer(1) = 83
        USBWriteBuffer(2) = highbyte
        USBWriteBuffer(3) = lowbyte
        ' Clearing the reply header first means an earlier reply still in USBReadBuffer cannot
        ' pass the echo and acknowledgement checks if this read delivers nothing.
        USBReadBuffer(0) = 0
        USBReadBuffer(1) = 0
        USBReadBuffer(2) = 0
        USBReadBuffer(3) = 0
        USBReadBuffer(4) = 0
        USBReadBuffer(5) = 0
        pipeID = &H1
        BytestoWrite = 4
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If (Not (USBReadBuffer(0) = 79)) Or (Not (USBReadBuffer(2) = 83)) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error  in TECooler_Set_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 2
        End If
        ' Byte 3 must be 1 for an acknowledged setpoint; any other value returns 3.
        If Not (USBReadBuffer(3) = 1) Then
            If showboardcomerrors = True Then
                MsgBox("TEC Command NACK error  in TECooler_Set_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 3
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error  in TECooler_Set_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 4
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Returns the stored setpoint, big-endian in reply bytes 3 and 4, with no acknowledgement
    ''' check. Bytes 0 and 200 give 200.
    ''' </summary>
    Public Function TECooler_Read_TEC_Setpoint(boardnumber As Integer, ByRef TECSetpoint As Integer) As Integer Implements iArrayBoardR6.TECooler_Read_TEC_Setpoint
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 79
        USBWriteBuffer(1) = 68
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If (Not (USBReadBuffer(0) = 79)) Or (Not (USBReadBuffer(2) = 68)) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error  in TECooler_Read_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 2
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error  in TECooler_Read_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 4
        End If
        TECSetpoint = (USBReadBuffer(3) * 256) + USBReadBuffer(4)
        Return 1
    End Function

    ''' <summary>
    ''' Second byte 84 asks the board to keep the current setpoint. The acknowledgement is in byte
    ''' 3, as for the setpoint write.
    ''' </summary>
    Public Function TECooler_Store_TEC_Setpoint(boardnumber As Integer) As Integer Implements iArrayBoardR6.TECooler_Store_TEC_Setpoint
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 79
        USBWriteBuffer(1) = 84
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If (Not (USBReadBuffer(0) = 79)) Or (Not (USBReadBuffer(2) = 84)) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error  in TECooler_Store_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 2
        End If
        If Not (USBReadBuffer(3) = 1) Then
            If showboardcomerrors = True Then
                MsgBox("TEC Command NACK error  in TECooler_Store_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 3
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error  in TECooler_Store_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 4
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Second byte 76. The setpoint in bytes 3 and 4 is passed back through TECSetpoint without an
    ''' acknowledgement check.
    ''' </summary>
    Public Function TECooler_Restore_TEC_Setpoint(boardnumber As Integer, ByRef TECSetpoint As Integer) As Integer Implements iArrayBoardR6.TECooler_Restore_TEC_Setpoint
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 79
        USBWriteBuffer(1) = 76
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If (Not (USBReadBuffer(0) = 79)) Or (Not (USBReadBuffer(2) = 76)) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error  in TECooler_Restore_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 2
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error  in TECooler_Restore_TEC_Setpoint", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 4
        End If
        TECSetpoint = (USBReadBuffer(3) * 256) + USBReadBuffer(4)
        Return 1
    End Function

    ''' <summary>
    ''' Decodes three flags from status byte 3: bit 0 power, bit 2 cooling and bit 4 stability. A
    ''' byte of &amp;H15 (21) sets all three to 1, while &amp;H05 sets power and cooling and leaves
    ''' stability 0.
    ''' </summary>
    Public Function TECooler_Read_TEC_Status(boardnumber As Integer, ByRef TEC_PowerState As Integer, ByRef TEC_CoolingState As Integer, ByRef TEC_StabilityState As Integer) As Integer Implements iArrayBoardR6.TECooler_Read_TEC_Status
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 79
        USBWriteBuffer(1) = 85
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If (Not (USBReadBuffer(0) = 79)) Or (Not (USBReadBuffer(2) = 85)) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error  in TECooler_Read_TEC_Status", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 2
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error  in TECooler_Read_TEC_Status", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 4
        End If
        ' The other bits of this byte are ignored.
        Dim value As Byte = USBReadBuffer(3)
        If (value And &H1) = &H1 Then
            TEC_PowerState = 1
        Else
            TEC_PowerState = 0
        End If
        If (value And &H4) = &H4 Then
            TEC_CoolingState = 1
        Else
            TEC_CoolingState = 0
        End If
        If (value And &H10) = &H10 Then
            TEC_StabilityState = 1
        Else
            TEC_StabilityState = 0
        End If

        Return 1
    End Function

    ''' <summary>
    ''' On success the reply's byte 3 is itself the return value, 0 to 255. That range includes the
    ''' 0, 2 and 4 codes this method returns for failures.
    ''' </summary>
    Public Function TECooler_Query(boardnumber As Integer) As Integer Implements iArrayBoardR6.TECooler_Query
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 79
        USBWriteBuffer(1) = 81
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If (Not (USBReadBuffer(0) = 79)) Or (Not (USBReadBuffer(2) = 81)) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error  in TECooler_Query", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 2
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error  in TECooler_Query", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 4
        End If

        Return USBReadBuffer(3)
    End Function

#End Region

#Region "POT and Operating Settings"

    ''' <summary>
    ''' Sends command 80. POT2set picks the pot and is sent unclamped as one byte, with the value
    ''' clamped to 0 to 1023 and sent high byte first, so 1023 goes out as 3 and 255.
    ''' </summary>
    Public Function SetPOTValue(boardnumber As Integer, POT2set As Integer, potval As Integer) As Integer Implements iArrayBoardR6.SetPOTValue
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If potval > 1023 Then potval = 1023
        If potval < 0 Then potval = 0
        Dim lowbyte As Byte = potval Mod 256
        Dim highbyte As Byte = (potval - lowbyte) / 256
        USBWriteBuffer(0) = 80
        USBWriteBuffer(1) = POT2set
        USBWriteBuffer(2) = highbyte
        USBWriteBuffer(3) = lowbyte
        pipeID = &H1
        BytestoWrite = 4
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 80) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in SetPOTValue", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in SetPOTValue", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 112. Four big-endian 16-bit values come back in reply bytes 3-4, 5-6, 7-8 and
    ''' 9-10, in the order of the ByRef arguments. The outputs are left unchanged on failure.
    ''' </summary>
    Public Function ReadBackPotValues(boardnumber As Integer, ByRef DACVH_val As Integer, ByRef DACVL_val As Integer, ByRef GSKIM_val As Integer, ByRef DETBIAS_val As Integer) As Integer Implements iArrayBoardR6.ReadBackPotValues
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 112
        pipeID = &H1
        BytestoWrite = 1
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 112) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in ReadBackPotValues", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in ReadBackPotValues", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        DACVH_val = (USBReadBuffer(3) * 256) + USBReadBuffer(4)
        DACVL_val = (USBReadBuffer(5) * 256) + USBReadBuffer(6)
        GSKIM_val = (USBReadBuffer(7) * 256) + USBReadBuffer(8)
        DETBIAS_val = (USBReadBuffer(9) * 256) + USBReadBuffer(10)
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 82 with the left and right addresses each clamped to 0 to 127 and a direction
    ''' of 0 or 1. The two addresses are not compared with each other, so they are sent in the order
    ''' given.
    ''' </summary>
    Public Function Set_ROIC_Readout_Window(boardnumber As Integer, leftaddr As Integer, rightaddr As Integer, readoutdir As Integer) As Integer Implements iArrayBoardR6.Set_ROIC_Readout_Window
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If leftaddr > 127 Then leftaddr = 127
        If leftaddr < 0 Then leftaddr = 0
        If rightaddr > 127 Then rightaddr = 127
        If rightaddr < 0 Then rightaddr = 0
        If readoutdir > 1 Then readoutdir = 1
        If readoutdir < 0 Then readoutdir = 0
        USBWriteBuffer(0) = 82
        USBWriteBuffer(1) = leftaddr
        USBWriteBuffer(2) = rightaddr
        USBWriteBuffer(3) = readoutdir
        pipeID = &H1
        BytestoWrite = 4
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 82) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in Set_ROIC_Readout_Window", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in Set_ROIC_Readout_Window", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

#End Region

#Region "DAC Performance Related Functions"

    ''' <summary>
    ''' Sends command 83 padded to three bytes. boardnumber is typed Byte here, while the other
    ''' methods take Integer.
    ''' </summary>
    Public Function UpdateDACCoeff(boardnumber As Byte) As Integer Implements iArrayBoardR6.UpdateDACCoeff
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 83
        USBWriteBuffer(1) = 0
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 83) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in UpdateDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in UpdateDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1

    End Function

    ''' <summary>
    ''' Sends command 115 with the same three-byte packet and echo check as UpdateDACCoeff.
    ''' </summary>
    Public Function ZeroDACCoeff(boardnumber As Integer) As Integer Implements iArrayBoardR6.ZeroDACCoeff
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 115
        USBWriteBuffer(1) = 0
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 115) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in UpdateDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in UpdateDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1

    End Function

    ''' <summary>
    ''' Two reads follow command 68: a 64-byte acknowledgement, then a 256-byte block of
    ''' coefficients. DACCoeff must have at least 256 elements, and it is filled only when both
    ''' reads have the right length.
    ''' </summary>
    Public Function ReadBackDACCoeff(boardnumber As Integer, ByRef DACCoeff() As Byte) As Integer Implements iArrayBoardR6.ReadBackDACCoeff
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 68
        USBWriteBuffer(1) = 0
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 68) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in ReadBackDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in ReadBackDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        ' The second read overwrites USBReadBuffer from index 0, so coefficient n is buffer byte
        ' n.
        pipeID = &H81
        BytestoRead = 256
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (BytesTransferred = 256) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in ReadBackDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        For cnt = 0 To 255
            DACCoeff(cnt) = USBReadBuffer(cnt)
        Next
        Return 1
    End Function

    ''' <summary>
    ''' Sends 256 coefficient bytes as five packets, each command 100 plus a sequence byte from 97
    ''' to 101. Four packets carry 62 bytes (0-61, 62-123, 124-185, 186-247) and the last carries 8
    ''' (248-255), so 4 × 62 + 8 = 256. Each packet must be acknowledged before the next goes out,
    ''' and a failure returns 0 with earlier packets already sent.
    ''' </summary>
    Public Function WriteDACCoeff(boardnumber As Integer, ByRef DACCoeff() As Byte) As Integer Implements iArrayBoardR6.WriteDACCoeff
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 100
        USBWriteBuffer(1) = 97
        ' Packet bytes 2 to 63 take coefficients 0 to 61, filling all 64 bytes.
        For cnt = 0 To 61
            USBWriteBuffer(cnt + 2) = DACCoeff(cnt)
        Next
        pipeID = &H1
        BytestoWrite = 64
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 100) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        ' The command and sequence bytes are written again for each packet, because the loop only
        ' fills bytes 2 onward.
        USBWriteBuffer(0) = 100
        USBWriteBuffer(1) = 98
        For cnt = 0 To 61
            USBWriteBuffer(cnt + 2) = DACCoeff(cnt + 62)
        Next
        pipeID = &H1
        BytestoWrite = 64
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 100) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        USBWriteBuffer(0) = 100
        USBWriteBuffer(1) = 99
        For cnt = 0 To 61
            USBWriteBuffer(cnt + 2) = DACCoeff(cnt + 124)
        Next
        pipeID = &H1
        BytestoWrite = 64
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 100) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        USBWriteBuffer(0) = 100
        USBWriteBuffer(1) = 100
        For cnt = 0 To 61
            USBWriteBuffer(cnt + 2) = DACCoeff(cnt + 186)
        Next
        pipeID = &H1
        BytestoWrite = 64
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 100) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        USBWriteBuffer(0) = 100
        USBWriteBuffer(1) = 101
        ' Only 8 coefficients remain, so this packet is 10 bytes long.
        For cnt = 0 To 7
            USBWriteBuffer(cnt + 2) = DACCoeff(cnt + 248)
        Next
        pipeID = &H1
        BytestoWrite = 10
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 100) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in WriteDACCoeff", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

#End Region

#Region "Digital Trigger Command Functions"

    ''' <summary>
    ''' Sends command 84 with polarity and edge mode, each 0 or 1. If a frame is already on its way,
    ''' the first 64 bytes read are that frame's header, and the acknowledgement comes after the
    ''' frame.
    ''' </summary>
    Public Function Configure_Trigger(boardnumber As Integer, triggerpolarity As Integer, triggeredgemode As Integer) As Integer Implements iArrayBoardR6.Configure_Trigger
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If triggerpolarity > 1 Then triggerpolarity = 1
        If triggerpolarity < 0 Then triggerpolarity = 0
        If triggeredgemode > 1 Then triggeredgemode = 1
        If triggeredgemode < 0 Then triggeredgemode = 0

        USBWriteBuffer(0) = 84
        USBWriteBuffer(1) = triggerpolarity
        USBWriteBuffer(2) = triggeredgemode
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        tempstring = Chr(USBReadBuffer(0)) & Chr(USBReadBuffer(1)) & Chr(USBReadBuffer(2))
        ' SOD means a frame header arrived first. The 576-byte read that follows holds the rest of
        ' that frame, its 512 pixel bytes, and then the 64-byte reply, so the echo sits at offset
        ' 512.
        If (tempstring = "SOD") Then
            pipeID = &H81
            BytestoRead = 576
            USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
            If Not (USBReadBuffer(512) = 84) Then
                If showboardcomerrors = True Then
                    MsgBox("USB Command Readback error in Configure_Trigger", MsgBoxStyle.Exclamation, "USB Communication Error")
                End If
                Return 0
            End If
            If Not (BytesTransferred = 576) Then
                If showboardcomerrors = True Then
                    MsgBox("USB wrong # bytes Readback error in Configure_Trigger", MsgBoxStyle.Exclamation, "USB Communication Error")
                End If
                Return 0
            End If
        Else
            ' Otherwise the first read was the reply itself and is checked in the usual way.
            If Not (USBReadBuffer(0) = 84) Then
                If showboardcomerrors = True Then
                    MsgBox("USB Command Readback error in Configure_Trigger", MsgBoxStyle.Exclamation, "USB Communication Error")
                End If
                Return 0
            End If
            If Not (BytesTransferred = 64) Then
                If showboardcomerrors = True Then
                    MsgBox("USB wrong # bytes Readback error in Configure_Trigger", MsgBoxStyle.Exclamation, "USB Communication Error")
                End If
                Return 0
            End If
        End If
        Return 1
    End Function


    ''' <summary>
    ''' Sends command 116 with a delay clamped to 0 to 65535, big-endian so 1000 goes out as 3 and
    ''' 232, and a mode of 0 or 1. The reply is handled like Configure_Trigger's, including a frame
    ''' that arrives ahead of it.
    ''' </summary>
    Public Function ConfigureTriggerDelay(boardnumber As Integer, triggerdelay As Integer, triggerdelaymode As Integer) As Integer Implements iArrayBoardR6.ConfigureTriggerDelay
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If triggerdelay > 65535 Then triggerdelay = 65535
        If triggerdelay < 0 Then triggerdelay = 0
        If triggerdelaymode > 1 Then triggerdelaymode = 1
        If triggerdelaymode < 0 Then triggerdelaymode = 0
        Dim lowbyte As Integer = triggerdelay Mod 256
        Dim highbyte As Integer = (triggerdelay - lowbyte) / 256
        USBWriteBuffer(0) = 116
        USBWriteBuffer(1) = highbyte
        USBWriteBuffer(2) = lowbyte
        USBWriteBuffer(3) = triggerdelaymode
        pipeID = &H1
        BytestoWrite = 4
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        tempstring = Chr(USBReadBuffer(0)) & Chr(USBReadBuffer(1)) & Chr(USBReadBuffer(2))
        If (tempstring = "SOD") Then
            pipeID = &H81
            BytestoRead = 576
            USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
            If Not (USBReadBuffer(512) = 116) Then
                If showboardcomerrors = True Then
                    MsgBox("USB Command Readback error in ConfigureTriggerDelay", MsgBoxStyle.Exclamation, "USB Communication Error")
                End If
                Return 0
            End If
            If Not (BytesTransferred = 576) Then
                If showboardcomerrors = True Then
                    MsgBox("USB wrong # bytes Readback error in ConfigureTriggerDelay", MsgBoxStyle.Exclamation, "USB Communication Error")
                End If
                Return 0
            End If
        Else
            If Not (USBReadBuffer(0) = 116) Then
                If showboardcomerrors = True Then
                    MsgBox("USB Command Readback error in ConfigureTriggerDelay", MsgBoxStyle.Exclamation, "USB Communication Error")
                End If
                Return 0
            End If
            If Not (BytesTransferred = 64) Then
                If showboardcomerrors = True Then
                    MsgBox("USB wrong # bytes Readback error in ConfigureTriggerDelay", MsgBoxStyle.Exclamation, "USB Communication Error")
                End If
                Return 0
            End If
        End If
        Return 1
    End Function

#End Region

#Region "Store and Restore Functions"

    ''' <summary>
    ''' Sends command 85. After an acknowledged reply it blocks the calling thread for 150 ms
    ''' through kernel32 Sleep before returning 1.
    ''' </summary>
    Public Function StoreToEEPROM(boardnumber As Integer) As Integer Implements iArrayBoardR6.StoreToEEPROM
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 85
        USBWriteBuffer(1) = 0
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 85) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in StoreToEEPROM", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in StoreToEEPROM", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        SafeNativeMethods.Sleep(150)
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 86 with the usual echo and length checks; nothing else is read from the reply.
    ''' </summary>
    Public Function RestoreFromEEPROM(boardnumber As Integer) As Integer Implements iArrayBoardR6.RestoreFromEEPROM
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 86
        USBWriteBuffer(1) = 0
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 86) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in RestoreFromEEPROM", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in RestoreFromEEPROM", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

#End Region

#Region "Miscelaneous Functions"

    ''' <summary>
    ''' Sends command 87 with welldepth clamped to 0 to 7.
    ''' </summary>
    Public Function SetWellDepth(boardnumber As Integer, welldepth As Integer) As Integer Implements iArrayBoardR6.SetWellDepth
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If welldepth > 7 Then welldepth = 7
        If welldepth < 0 Then welldepth = 0
        USBWriteBuffer(0) = 87
        USBWriteBuffer(1) = welldepth
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 87) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in RestoreFromEEPROM", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in RestoreFromEEPROM", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 88. The reply gives the count in byte 3, the direction in byte 4 and always 16
    ''' pixel entries in bytes 5 to 20. badpixelarray therefore needs 16 elements even when numbad
    ''' is smaller. It reads back what MarkBadPixels sets.
    ''' </summary>
    Public Function ReadbackBadPixels(boardnumber As Integer, ByRef numbad As Integer, ByRef readoutdir As Integer, ByRef badpixelarray() As Integer) As Integer Implements iArrayBoardR6.ReadbackBadPixels
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        USBWriteBuffer(0) = 88
        USBWriteBuffer(1) = 0
        USBWriteBuffer(2) = 0
        pipeID = &H1
        BytestoWrite = 3
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 88) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in ReadbackBadPixels", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in ReadbackBadPixels", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        numbad = USBReadBuffer(3)
        readoutdir = USBReadBuffer(4)
        For cntr = 0 To 15
            badpixelarray(cntr) = USBReadBuffer(5 + cntr)
        Next
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 89, second byte 67, and a value clamped to 0 to 65535, sent big-endian.
    ''' SetDacReferences and WriteBoardInfo also start with 89, with other second bytes, and the
    ''' reply check here looks only at byte 0.
    ''' </summary>
    Public Function SetConversionRef(boardnumber As Integer, convfact As Integer) As Integer Implements iArrayBoardR6.SetConversionRef
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If convfact > 65535 Then convfact = 65535
        If convfact < 0 Then convfact = 0
        Dim lowbyte As Byte = convfact Mod 256
        Dim highbyte As Byte = (convfact - lowbyte) / 256
        USBWriteBuffer(0) = 89
        USBWriteBuffer(1) = 67
        USBWriteBuffer(2) = highbyte
        USBWriteBuffer(3) = lowbyte
        pipeID = &H1
        BytestoWrite = 4
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 89) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in SetConversionRef", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in SetConversionRef", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Sends command 89, second byte 68, and two 10-bit values (0 to 1023), each high byte then low
    ''' byte, six bytes in all.
    ''' </summary>
    Private Function SetDacReferences(boardnumber As Integer, dacVhUseVal As Integer, dacVlUseVal As Integer) As Integer
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If dacVhUseVal > 1023 Then dacVhUseVal = 1023
        If dacVhUseVal < 0 Then dacVhUseVal = 0
        If dacVlUseVal > 1023 Then dacVlUseVal = 1023
        If dacVlUseVal < 0 Then dacVlUseVal = 0
        Dim lowbyte1 As Byte = dacVhUseVal Mod 256
        Dim highbyte1 As Byte = (dacVhUseVal - lowbyte1) / 256
        Dim lowbyte2 As Byte = dacVlUseVal Mod 256
        Dim highbyte2 As Byte = (dacVlUseVal - lowbyte2) / 256
        USBWriteBuffer(0) = 89
        USBWriteBuffer(1) = 68
        USBWriteBuffer(2) = highbyte1
        USBWriteBuffer(3) = lowbyte1
        USBWriteBuffer(4) = highbyte2
        USBWriteBuffer(5) = lowbyte2
        pipeID = &H1
        BytestoWrite = 6
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 89) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in SetDacReferences", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in SetDacReferences", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Returns 0 without contacting the board unless passwrd equals a fixed string. Otherwise it
    ''' writes the serial, firmware checksum and board revision as big-endian 16-bit values, plus
    ''' the TEC flag, in an 11-byte packet headed by 89, 87, 100, 99.
    ''' </summary>
    Public Function WriteBoardInfo(boardnumber As Integer, passwrd As String, boardserial As Integer, firmwarechksum As Integer, boardrev As Integer, TECInstalled As Integer) As Integer Implements iArrayBoardR6.WriteBoardInfo
        If passwrd <> "dietcoke" Then
            Return 0
        End If
        If BoardsConnected = False Then Return 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices
        If boardserial > 65535 Then boardserial = 65535
        If boardserial < 0 Then boardserial = 0
        If firmwarechksum > 65535 Then firmwarechksum = 65535
        If firmwarechksum < 0 Then firmwarechksum = 0
        ' Values above 1 become 0, not 1.
        If TECInstalled > 1 Then TECInstalled = 0
        If TECInstalled < 0 Then TECInstalled = 0
        If boardnumber < 0 Then boardnumber = 0
        If boardnumber > Founddevices Then boardnumber = Founddevices

        Dim lowbyte1 As Byte = boardserial Mod 256
        Dim highbyte1 As Byte = (boardserial - lowbyte1) / 256
        Dim lowbyte2 As Byte = firmwarechksum Mod 256
        Dim highbyte2 As Byte = (firmwarechksum - lowbyte2) / 256
        ' boardrev has no clamp. Above 65535 its high byte overflows the Byte conversion, and a
        ' negative value fails the same way through a negative Mod result.
        Dim lowbyte3 As Byte = boardrev Mod 256
        Dim highbyte3 As Byte = (boardrev - lowbyte3) / 256
        USBWriteBuffer(0) = 89
        USBWriteBuffer(1) = 87
        USBWriteBuffer(2) = 100
        USBWriteBuffer(3) = 99
        USBWriteBuffer(4) = highbyte1
        USBWriteBuffer(5) = lowbyte1
        USBWriteBuffer(6) = highbyte2
        USBWriteBuffer(7) = lowbyte2
        USBWriteBuffer(8) = highbyte3
        USBWriteBuffer(9) = lowbyte3
        USBWriteBuffer(10) = TECInstalled
        pipeID = &H1
        BytestoWrite = 11
        USBboard(boardnumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(boardnumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 89) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in WriteBoardInfo", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in WriteBoardInfo", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        Return 1
    End Function

    ''' <summary>
    ''' Combines USB descriptors captured during enumeration with data read from the board by
    ''' command 90. The descriptors are VID and PID as hex text without leading zeros, the
    ''' description and the manufacturer. The board data is serial, checksum, revision and TEC flag.
    ''' When not connected, VID through boardrev are blanked and 0 is returned.
    ''' </summary>
    Public Function ReadBoardInfo(BoardNumber As Integer, ByRef VID As String, ByRef PID As String, ByRef DeviceDescription As String, ByRef Manufacturer As String, ByRef boardserial As Integer, ByRef firmwarechecksum As Integer, ByRef boardrev As Integer, ByRef TECInstalled As Integer) As Integer Implements iArrayBoardR6.ReadBoardInfo
        If BoardsConnected = False Then
            VID = ""
            PID = ""
            DeviceDescription = ""
            Manufacturer = ""
            boardserial = 0
            firmwarechecksum = 0
            boardrev = 0
            Return 0
        End If
        If BoardNumber < 0 Then BoardNumber = 0
        If BoardNumber > Founddevices Then BoardNumber = Founddevices
        ' BoardDeviceNumb maps the board index to its device-list slot. Hex drops leading zeros,
        ' so a Vid of 255 gives "FF".
        VID = Hex(deviceInfo(BoardDeviceNumb(BoardNumber)).Common.Vid)
        PID = Hex(deviceInfo(BoardDeviceNumb(BoardNumber)).Common.Pid)
        ' The descriptor outputs are filled before the command, so they are set even if the
        ' command below fails.
        DeviceDescription = deviceInfo(BoardDeviceNumb(BoardNumber)).DeviceDesc
        Manufacturer = deviceInfo(BoardDeviceNumb(BoardNumber)).Mfg

        USBWriteBuffer(0) = 90
        pipeID = &H1
        BytestoWrite = 1
        USBboard(BoardNumber).WritePipe(pipeID, USBWriteBuffer, BytestoWrite, BytesTransferred, IntPtr.Zero)
        pipeID = &H81
        BytestoRead = 64
        USBboard(BoardNumber).ReadPipe(pipeID, USBReadBuffer, BytestoRead, BytesTransferred, IntPtr.Zero)
        If Not (USBReadBuffer(0) = 90) Then
            If showboardcomerrors = True Then
                MsgBox("USB Command Readback error in ReadBoardInfo", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        If Not (BytesTransferred = 64) Then
            If showboardcomerrors = True Then
                MsgBox("USB wrong # bytes Readback error in ReadBoardInfo", MsgBoxStyle.Exclamation, "USB Communication Error")
            End If
            Return 0
        End If
        ' Reply bytes 3 to 8 are three big-endian 16-bit values, and byte 9 is the TEC flag.
        boardserial = (USBReadBuffer(3) * 256) + USBReadBuffer(4)
        firmwarechecksum = (USBReadBuffer(5) * 256) + USBReadBuffer(6)
        boardrev = (USBReadBuffer(7) * 256) + USBReadBuffer(8)
        TECInstalled = USBReadBuffer(9)
        Return 1
    End Function

#End Region

    ''' <summary>
    ''' SuppressUnmanagedCodeSecurity skips the runtime's security stack walk on each call into the
    ''' native Sleep.
    ''' </summary>
    <SuppressUnmanagedCodeSecurity>
    Friend NotInheritable Class SafeNativeMethods
        ''' <summary>
        ''' Blocks the calling thread for the given number of milliseconds; StoreToEEPROM uses it.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="Sleep", ExactSpelling:=True, CharSet:=CharSet.Auto)>
        Friend Shared Sub Sleep(dwMilliseconds As Integer)
        End Sub

        ''' <summary>
        ''' The private constructor keeps the class from being created; it only holds the shared
        ''' import.
        ''' </summary>
        Private Sub New()
        End Sub
    End Class

End Class
