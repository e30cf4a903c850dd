' Stand-in for the libusbK .NET wrapper: only the members that ArrayBoardR6.vb calls. The device list
' holds the simulated array boards (SimulatedBoard.vb), and UsbK hands each pipe transfer to its board.
' Transfers complete at once, so an overlapped transfer is complete when its call returns.
Namespace libusbK

    Public Enum KLST_FLAG
        NONE = 0
    End Enum

    Public Enum KOVL_POOL_FLAG
        NONE = 0
    End Enum

    Public Enum PIPE_POLICY
        PIPE_TRANSFER_TIMEOUT = 3
    End Enum

    Public Structure WINUSB_PIPE_INFORMATION
        Public PipeId As Byte
    End Structure

    Public Structure KLST_DEV_COMMON_INFO
        Public Vid As Integer
        Public Pid As Integer
    End Structure

    ''' <summary>One entry of the device list.</summary>
    Public Class KLST_DEVINFO_HANDLE
        Public Common As KLST_DEV_COMMON_INFO
        Public DeviceDesc As String
        Public Mfg As String
        Friend Board As SimulatedBoard
    End Class

    ''' <summary>An overlapped transfer handle; Complete is set when its transfer is done.</summary>
    Public Class KOVL_HANDLE
        Friend Complete As Boolean
    End Class

    ''' <summary>The list of attached USB devices.</summary>
    Public Class LstK
        Private ReadOnly devices As New List(Of KLST_DEVINFO_HANDLE)
        Private position As Integer = -1

        Public Sub New(flags As KLST_FLAG)
            For Each board In SimulatedBoard.Attached()
                devices.Add(New KLST_DEVINFO_HANDLE With {
                    .Common = New KLST_DEV_COMMON_INFO With {.Vid = SimulatedBoard.Vid, .Pid = SimulatedBoard.Pid},
                    .DeviceDesc = SimulatedBoard.Description, .Mfg = SimulatedBoard.Manufacturer, .Board = board})
            Next
        End Sub

        Public Function Count(ByRef deviceCount As Integer) As Boolean
            deviceCount = devices.Count
            Return True
        End Function

        Public Function MoveNext(ByRef deviceInfo As KLST_DEVINFO_HANDLE) As Boolean
            If position + 1 >= devices.Count Then Return False
            position += 1
            deviceInfo = devices(position)
            Return True
        End Function

        Public Sub Free()
            devices.Clear()
        End Sub
    End Class

    ''' <summary>An open device. Pipe &amp;H1 carries commands to the board, &amp;H81 its replies.</summary>
    Public Class UsbK
        Private board As SimulatedBoard

        Public Sub New(deviceInfo As KLST_DEVINFO_HANDLE)
            board = deviceInfo.Board
        End Sub

        ''' <summary>
        ''' Gives a hash code of the simulated board rather than the device handle that libusbK
        ''' returns.
        ''' </summary>
        Public ReadOnly Property Handle As IntPtr
            Get
                Return New IntPtr(board.GetHashCode())
            End Get
        End Property

        Public Function QueryPipe(altSettingNumber As Byte, pipeIndex As Byte, ByRef pipeInformation As WINUSB_PIPE_INFORMATION) As Boolean
            If pipeIndex > 1 Then Return False
            pipeInformation.PipeId = If(pipeIndex = 0, CByte(&H1), CByte(&H81))
            Return True
        End Function

        ''' <summary>
        ''' Ignores the pipe, policy type, length and value, so no transfer timeout takes effect,
        ''' and returns False only after Free; libusbK applies the policy to the pipe.
        ''' </summary>
        Public Function SetPipePolicy(pipeID As Byte, policyType As PIPE_POLICY, valueLength As Integer, value As UInteger()) As Boolean
            Return board IsNot Nothing
        End Function

        Public Function WritePipe(pipeID As Byte, buffer As Byte(), bufferLength As Integer, ByRef lengthTransferred As Integer, overlapped As IntPtr) As Boolean
            If board Is Nothing OrElse pipeID <> &H1 Then Return False
            board.Receive(buffer, bufferLength)
            lengthTransferred = bufferLength
            Return True
        End Function

        Public Function WritePipe(pipeID As Byte, buffer As Byte(), bufferLength As Integer, ByRef lengthTransferred As Integer, overlapped As KOVL_HANDLE) As Boolean
            Dim result = WritePipe(pipeID, buffer, bufferLength, lengthTransferred, IntPtr.Zero)
            overlapped.Complete = True
            Return result
        End Function

        Public Function ReadPipe(pipeID As Byte, buffer As Byte(), bufferLength As Integer, ByRef lengthTransferred As Integer, overlapped As IntPtr) As Boolean
            If board Is Nothing OrElse pipeID <> &H81 Then Return False
            lengthTransferred = board.Send(buffer, bufferLength)
            Return lengthTransferred > 0
        End Function

        Public Function ReadPipe(pipeID As Byte, buffer As Byte(), bufferLength As Integer, ByRef lengthTransferred As Integer, overlapped As KOVL_HANDLE) As Boolean
            Dim result = ReadPipe(pipeID, buffer, bufferLength, lengthTransferred, IntPtr.Zero)
            overlapped.Complete = True
            Return result
        End Function

        Public Function FlushPipe(pipeID As Byte) As Boolean
            If pipeID = &H81 Then board.Flush()
            Return True
        End Function

        Public Sub Free()
            board = Nothing
        End Sub
    End Class

    ''' <summary>A pool of overlapped handles.</summary>
    Public Class OvlK
        Public Sub New(usbHandle As IntPtr, maxPoolCount As Integer, flags As KOVL_POOL_FLAG)
        End Sub

        ''' <summary>
        ''' Always succeeds with a new handle, whatever maxPoolCount the constructor was given;
        ''' libusbK hands out handles from a pool of that size.
        ''' </summary>
        Public Function Acquire(ByRef overlapped As KOVL_HANDLE) As Boolean
            overlapped = New KOVL_HANDLE
            Return True
        End Function

        Public Function IsComplete(overlapped As KOVL_HANDLE) As Boolean
            Return overlapped.Complete
        End Function

        Public Sub Free()
        End Sub
    End Class

End Namespace
