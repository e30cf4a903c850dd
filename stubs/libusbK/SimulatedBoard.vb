' Stand-in for the array board itself (a device), behind the libusbK stand-in. It answers the commands
' that ArrayBoardR6.vb sends on pipe &H1 with the replies it reads on &H81, keeps what it is sent and
' computes its frames from that state. Settings (environment variables):
'   ARRAYBOARD_SIM_BOARDS  how many boards are attached (default 1; 0 for none)
'   ARRAYBOARD_SIM_FILE    where board 0 keeps its non-volatile memory (default arrayboard_sim.bin in the
'                          temporary folder); board n uses the same name with "_n" added
Imports System.Diagnostics
Imports System.Threading

Namespace libusbK

    Public Class SimulatedBoard
        Friend Const Vid As Integer = &H4D8
        Friend Const Pid As Integer = &HF483
        Friend Const Description As String = "PELRETOR PbS/PbSe Array Board"
        Friend Const Manufacturer As String = "Simulated Array Board"

        Private Shared ReadOnly boards As New Dictionary(Of String, SimulatedBoard)

        ''' <summary>The boards attached now, one object per non-volatile file, kept while the process runs.</summary>
        Friend Shared Function Attached() As List(Of SimulatedBoard)
            Dim count As Integer = 1
            Integer.TryParse(If(Environment.GetEnvironmentVariable("ARRAYBOARD_SIM_BOARDS"), "1"), count)
            Dim file = Environment.GetEnvironmentVariable("ARRAYBOARD_SIM_FILE")
            If String.IsNullOrEmpty(file) Then file = Path.Combine(Path.GetTempPath(), "arrayboard_sim.bin")
            Dim result As New List(Of SimulatedBoard)
            SyncLock boards
                For n = 0 To count - 1
                    Dim name = If(n = 0, file, Path.ChangeExtension(file, Nothing) & "_" & n & Path.GetExtension(file))
                    If Not boards.ContainsKey(name) Then boards(name) = New SimulatedBoard(name)
                    result.Add(boards(name))
                Next
            End SyncLock
            Return result
        End Function

        ''' <summary>The runtime settings, in the order of the 22 readback values.</summary>
        Private Class Settings
            Public Values(21) As Integer
            Public BadPixels(15) As Byte
            Public Coefficients(255) As Byte
            Public BadDirection As Integer

            Public Function Clone() As Settings
                Dim c = CType(MemberwiseClone(), Settings)
                c.Values = CType(Values.Clone(), Integer())
                c.BadPixels = CType(BadPixels.Clone(), Byte())
                c.Coefficients = CType(Coefficients.Clone(), Byte())
                Return c
            End Function

            Public Sub Write(w As BinaryWriter)
                For Each v In Values
                    w.Write(v)
                Next
                w.Write(BadPixels)
                w.Write(Coefficients)
                w.Write(BadDirection)
            End Sub

            Public Shared Function Read(r As BinaryReader) As Settings
                Dim s As New Settings
                For i = 0 To 21
                    s.Values(i) = r.ReadInt32()
                Next
                s.BadPixels = r.ReadBytes(16)
                s.Coefficients = r.ReadBytes(256)
                s.BadDirection = r.ReadInt32()
                Return s
            End Function
        End Class

        ' Indexes into Settings.Values; two-byte values are those the readback sends in two bytes.
        Private Const LeftAddr = 0, RightAddr = 1, Direction = 2, Well = 3, IntTime = 4, DacVH = 5, DacVL = 6, GSkim = 7, DetBias = 8
        Private Const TrigPolarity = 9, TrigEdge = 10, TrigDelay = 11, TrigDelayMode = 12, HideBad = 13, BadCount = 14
        Private Const ConvRef = 15, GlobalSkim = 16, DacRefVH = 17, DacRefVL = 18, ExtTrigger = 19, FastReadout = 20, OutLevel = 21
        Private Shared ReadOnly TwoByte As Integer() = {IntTime, DacVH, DacVL, GSkim, DetBias, TrigDelay, ConvRef, GlobalSkim, DacRefVH, DacRefVL}
        Private Const AmbientTecCode As Double = 13

        Private ReadOnly file As String
        Private current As Settings
        Private staged(255) As Byte
        Private ReadOnly replies As New Queue(Of Byte())
        Private pendingWriteAddress As Integer = -1, pendingWriteCount As Integer
        Private ReadOnly rnd As New Random(1)
        ' Non-volatile memory.
        Private eeprom(2047) As Byte
        Private stored As Settings
        Private serial As Integer = 1001, firmware As Integer = 310, revision As Integer = 205, tecInstalled As Integer = 1
        Private tecStored As Integer = 13
        ' The cooler: its setpoint code and where its temperature stands, in the same code units.
        Private tecSetpoint As Integer = 13, tecPower As Integer
        Private tecCode As Double = AmbientTecCode
        Private ReadOnly tecClock As Stopwatch = Stopwatch.StartNew()

        Private Sub New(file As String)
            Me.file = file
            current = New Settings
            current.Values(IntTime) = 100
            For Each pot In {DacVH, DacVL, GSkim, DetBias}
                current.Values(pot) = 512
            Next
            current.Values(ConvRef) = 13107
            stored = current.Clone()
            If IO.File.Exists(file) Then Load()
            current = stored.Clone()
            tecSetpoint = tecStored
        End Sub

        Private Sub Load()
            Using r As New BinaryReader(IO.File.OpenRead(file))
                eeprom = r.ReadBytes(2048)
                serial = r.ReadInt32() : firmware = r.ReadInt32() : revision = r.ReadInt32() : tecInstalled = r.ReadInt32()
                tecStored = r.ReadInt32()
                stored = Settings.Read(r)
            End Using
        End Sub

        Private Sub Save()
            Using w As New BinaryWriter(IO.File.Create(file))
                w.Write(eeprom)
                w.Write(serial) : w.Write(firmware) : w.Write(revision) : w.Write(tecInstalled)
                w.Write(tecStored)
                stored.Write(w)
            End Using
        End Sub

        Private Function Word(b As Byte(), i As Integer) As Integer
            Return b(i) * 256 + b(i + 1)
        End Function

        Private Shared Sub PutWord(b As Byte(), i As Integer, v As Integer)
            b(i) = CByte((v >> 8) And 255)
            b(i + 1) = CByte(v And 255)
        End Sub

        ''' <summary>A 64-byte reply with the echo byte, plus any bytes from index 1 on.</summary>
        Private Function Reply(echo As Byte, ParamArray bytes() As Integer) As Byte()
            Dim r(63) As Byte
            r(0) = echo
            For i = 0 To bytes.Length - 1
                r(i + 1) = CByte(bytes(i) And 255)
            Next
            replies.Enqueue(r)
            Return r
        End Function

        ''' <summary>Takes what the host writes on pipe &amp;H1.</summary>
        Friend Sub Receive(buffer As Byte(), length As Integer)
            SyncLock Me
                If pendingWriteAddress >= 0 Then
                    Array.Copy(buffer, 0, eeprom, pendingWriteAddress, pendingWriteCount)
                    pendingWriteAddress = -1
                    Save()
                    Return
                End If
                Dim cmd = buffer(0)
                Dim v = current.Values
                Select Case cmd
                    Case 65 ' one frame
                        replies.Enqueue(FrameBlock(0))
                    Case 97 ' frame grab: header, then the frames bare
                        Dim frames = Word(buffer, 1)
                        Dim header = FrameBlock(0)
                        ReDim Preserve header(63)
                        replies.Enqueue(header)
                        Dim data(frames * 512 - 1) As Byte
                        For f = 0 To frames - 1
                            Array.Copy(FrameBlock(0), 64, data, f * 512, 512)
                        Next
                        replies.Enqueue(data)
                    Case 66 ' settings readback
                        Dim r = Reply(66)
                        Dim pos = 3
                        For i = 0 To 21
                            If Array.IndexOf(TwoByte, i) >= 0 Then
                                PutWord(r, pos, v(i)) : pos += 2
                            Else
                                r(pos) = CByte(v(i) And 255) : pos += 1
                            End If
                        Next
                    Case 67 ' on-plane offset calibration
                        Calibrate(buffer(1))
                        Reply(67)
                    Case 68 ' DAC coefficient readback: acknowledgement, then the table
                        Reply(68)
                        replies.Enqueue(CType(current.Coefficients.Clone(), Byte()))
                    Case 69 ' user EEPROM
                        Dim address = Word(buffer, 2), count = Word(buffer, 4)
                        Reply(69)
                        If buffer(1) = 87 Then
                            pendingWriteAddress = address : pendingWriteCount = Math.Min(count, 2048 - address)
                        Else
                            Dim data(((count + 63) \ 64) * 64 - 1) As Byte
                            Array.Copy(eeprom, address, data, 0, Math.Min(data.Length, 2048 - address))
                            replies.Enqueue(data)
                        End If
                    Case 70 : v(FastReadout) = buffer(1) : Reply(70)
                    Case 71 : v(GlobalSkim) = Word(buffer, 1) : Reply(71)
                    Case 72 : v(HideBad) = buffer(1) : Reply(72)
                    Case 73 : v(IntTime) = Word(buffer, 1) : Reply(73)
                    Case 74 : v(OutLevel) = buffer(1) : Reply(74)
                    Case 77 ' bad pixel map
                        v(BadCount) = buffer(1)
                        current.BadDirection = buffer(2)
                        Array.Copy(buffer, 3, current.BadPixels, 0, 16)
                        Reply(77)
                    Case 79 : Tec(buffer)
                    Case 80 ' bias POTs 0 to 3
                        Dim pot = {DacVH, DacVL, GSkim, DetBias}
                        If buffer(1) < 4 Then v(pot(buffer(1))) = Word(buffer, 2)
                        Reply(80)
                    Case 112
                        Dim r = Reply(112)
                        PutWord(r, 3, v(DacVH)) : PutWord(r, 5, v(DacVL)) : PutWord(r, 7, v(GSkim)) : PutWord(r, 9, v(DetBias))
                    Case 82 : v(LeftAddr) = buffer(1) : v(RightAddr) = buffer(2) : v(Direction) = buffer(3) : Reply(82)
                    Case 83 : current.Coefficients = CType(staged.Clone(), Byte()) : Reply(83)
                    Case 115 : Array.Clear(current.Coefficients, 0, 256) : Array.Clear(staged, 0, 256) : Reply(115)
                    Case 100 ' coefficient packets, sequence 97 to 101
                        Dim first = (buffer(1) - 97) * 62
                        Array.Copy(buffer, 2, staged, first, Math.Min(62, 256 - first))
                        Reply(100)
                    Case 84 : v(TrigPolarity) = buffer(1) : v(TrigEdge) = buffer(2) : Reply(84)
                    Case 116 : v(TrigDelay) = Word(buffer, 1) : v(TrigDelayMode) = buffer(3) : Reply(116)
                    Case 85 : stored = current.Clone() : Save() : Reply(85)
                    Case 86 : current = stored.Clone() : staged = CType(current.Coefficients.Clone(), Byte()) : Reply(86)
                    Case 87 : v(Well) = buffer(1) : Reply(87)
                    Case 88
                        Dim r = Reply(88, 0, 0, v(BadCount), current.BadDirection)
                        Array.Copy(current.BadPixels, 0, r, 5, 16)
                    Case 89
                        If buffer(1) = 67 Then
                            v(ConvRef) = Word(buffer, 2)
                        ElseIf buffer(1) = 68 Then
                            v(DacRefVH) = Word(buffer, 2) : v(DacRefVL) = Word(buffer, 4)
                        ElseIf buffer(1) = 87 AndAlso buffer(2) = 100 AndAlso buffer(3) = 99 Then
                            serial = Word(buffer, 4) : firmware = Word(buffer, 6) : revision = Word(buffer, 8) : tecInstalled = buffer(10)
                            Save()
                        End If
                        Reply(89)
                    Case 90
                        Dim r = Reply(90)
                        PutWord(r, 3, serial) : PutWord(r, 5, firmware) : PutWord(r, 7, revision) : r(9) = CByte(tecInstalled)
                    Case 101 : v(ExtTrigger) = buffer(1) : Reply(101)
                End Select
            End SyncLock
        End Sub

        ''' <summary>Fills what the host reads on pipe &amp;H81 and returns the byte count: the next reply, or
        ''' with the external trigger on and no reply waiting, the frames of the triggers that come.</summary>
        Friend Function Send(buffer As Byte(), length As Integer) As Integer
            SyncLock Me
                If replies.Count > 0 Then
                    Dim r = replies.Dequeue()
                    Dim n = Math.Min(length, r.Length)
                    Array.Copy(r, buffer, n)
                    Return n
                End If
                If current.Values(ExtTrigger) = 0 OrElse length < 576 Then Return 0
                Dim frames = length \ 576
                For f = 0 To frames - 1
                    Dim block = FrameBlock(current.Values(TrigPolarity))
                    Array.Copy(block, 0, buffer, f * 576, 576)
                Next
                Return frames * 576
            End SyncLock
        End Function

        Friend Sub Flush()
            SyncLock Me
                replies.Clear()
            End SyncLock
        End Sub

        ''' <summary>What pixel p reads before noise, bad pixels and the window, with the given on-plane coefficient.</summary>
        Private Function PixelLevel(p As Integer, coefficient As Integer) As Double
            Dim v = current.Values
            Dim offset = 2500 + 2500 * Math.Sin(p * 12.9898) ' fixed pixel-to-pixel offsets, 0 to 5000 counts
            Dim response = 1 + 0.05 * Math.Cos(p * 78.233)
            Dim signal = v(IntTime) * 0.5 * response * (v(DetBias) / 512.0) * 4 / (v(Well) + 1)
            Return 20000 + offset + signal + (v(DacVL) - 512) * 8 - (v(GSkim) - 512) * 6 - v(GlobalSkim) * 10 - coefficient * 40
        End Function

        ''' <summary>One 576-byte block: the "SOD" header (pixel byte count, window, direction, trigger byte) and 256 big-endian pixels.</summary>
        Private Function FrameBlock(triggerByte As Integer) As Byte()
            Dim v = current.Values
            Dim pixels(255) As Double
            For p = 0 To 255
                pixels(p) = PixelLevel(p, current.Coefficients(p)) + rnd.Next(-3, 4)
            Next
            If v(HideBad) = 1 Then
                For i = 0 To Math.Min(v(BadCount), 16) - 1
                    Dim p = current.BadPixels(i)
                    pixels(p) = pixels(If(p = 0, 1, p - 1))
                Next
            End If
            Dim block(575) As Byte
            block(0) = 83 : block(1) = 79 : block(2) = 68
            PutWord(block, 3, 512)
            block(5) = CByte(v(LeftAddr)) : block(6) = CByte(v(RightAddr)) : block(7) = CByte(v(Direction)) : block(8) = CByte(triggerByte)
            For k = 0 To 255
                Dim p = If(v(Direction) = 0, k, 255 - k)
                Dim value = If(p < v(LeftAddr) OrElse p > 255 - v(RightAddr), 0, Math.Max(0, Math.Min(65535, CInt(pixels(p)))))
                PutWord(block, 64 + 2 * k, value)
            Next
            Return block
        End Function

        ''' <summary>Sets each pixel's on-plane coefficient so that the frame comes out flat, with no global skim;
        ''' with global skim (option 1 or 2) it also moves the global skim so that the flat level lands near 8000 counts.</summary>
        Private Sub Calibrate(globalSkimOption As Integer)
            Thread.Sleep(20)
            Dim v = current.Values
            v(GlobalSkim) = 0
            Dim lowest = Double.MaxValue
            For p = 0 To 255
                lowest = Math.Min(lowest, PixelLevel(p, 0))
            Next
            For p = 0 To 255
                current.Coefficients(p) = CByte(Math.Max(0, Math.Min(255, Math.Round((PixelLevel(p, 0) - lowest) / 40))))
            Next
            If globalSkimOption > 0 Then v(GlobalSkim) = CInt(Math.Max(0, Math.Min(1023, (lowest - 8000) / 10)))
            staged = CType(current.Coefficients.Clone(), Byte())
        End Sub

        ''' <summary>Moves the cooler toward its setpoint (when powered) or toward ambient, at so many codes a second.</summary>
        Private Sub UpdateTec()
            Dim seconds = tecClock.Elapsed.TotalSeconds
            tecClock.Restart()
            Dim target = If(tecPower = 1, tecSetpoint, AmbientTecCode)
            Dim stepSize = seconds * If(tecPower = 1, 25, 5)
            If Math.Abs(target - tecCode) <= stepSize Then tecCode = target Else tecCode += Math.Sign(target - tecCode) * stepSize
        End Sub

        ''' <summary>The TEC commands (79): the subcommand is echoed in bytes 1 and 2.</summary>
        Private Sub Tec(buffer As Byte())
            UpdateTec()
            Dim error_ = tecSetpoint - tecCode ' positive while warmer than the setpoint
            Dim status = tecPower Or If(tecPower = 1 AndAlso error_ > 0.5, 4, 0) Or If(tecPower = 1 AndAlso Math.Abs(error_) <= 0.5, 16, 0)
            Dim sb = buffer(1)
            Select Case sb
                Case 80 : tecPower = buffer(2) : Reply(79, sb, sb, tecPower, 1)
                Case 83 : tecSetpoint = Word(buffer, 2) : Reply(79, sb, sb, 1)
                Case 68 : Reply(79, sb, sb, tecSetpoint >> 8, tecSetpoint)
                Case 84 : tecStored = tecSetpoint : Save() : Reply(79, sb, sb, 1)
                Case 76 : tecSetpoint = tecStored : Reply(79, sb, sb, tecSetpoint >> 8, tecSetpoint)
                Case 85, 81 : Reply(79, sb, sb, status)
                Case 69 : Reply(79, sb, 0)
                Case 82 ' A2D channels on a 12-bit, 5 V scale around half of the 2.5 V reference
                    Dim volts As Double
                    Select Case buffer(2)
                        Case 1 : volts = 1.25 + error_ * 0.35 * 1.57 / 1000 ' monitor: the temperature error
                        Case 0 : volts = 1.25 + If(tecPower = 1, Math.Max(-1.5, Math.Min(1.5, error_ * 0.05)), 0) / 4 ' current
                        Case 3 : volts = 1.25 + If(tecPower = 1, Math.Max(-2, Math.Min(2, error_ * 0.08)), 0) / 4.5 ' voltage
                        Case 4 : volts = 2.5
                        Case Else : volts = 0
                    End Select
                    Dim sum As Double = 0
                    Dim samples = Math.Max(1, CInt(buffer(3)))
                    For i = 1 To samples
                        sum += volts * 4095 / 5 + rnd.NextDouble() - 0.5
                    Next
                    Dim reading = CInt(Math.Max(0, Math.Min(4095, sum / samples)))
                    Reply(79, sb, sb, reading >> 8, reading)
            End Select
        End Sub
    End Class

End Namespace
