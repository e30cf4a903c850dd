Imports System.IO
Imports System.Threading
Imports ArrayBoardR6_Lib
Imports MainForm = TORLEVO.TORLEVO

''' <summary>
''' Starts the TORLEVO main form as the program does (its default instance, on a UI thread of its own
''' with a message loop) on a simulated board with a fresh memory file. Tests run their steps on that
''' thread with Run (and Post, for steps that loop until told to stop).
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Public ReadOnly StateFile As String = Path.Combine(Path.GetTempPath(), "torlevo_tests_" & Guid.NewGuid().ToString("N") & ".bin")
    Public ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "torlevo_tests_" & Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly uiThread As Thread
    Private ReadOnly started As New ManualResetEventSlim
    Public Form As MainForm
    Public Answerer As DialogAnswerer

    Public Sub New()
        Environment.SetEnvironmentVariable("ARRAYBOARD_SIM_FILE", StateFile)
        Environment.SetEnvironmentVariable("ARRAYBOARD_SIM_BOARDS", "1")
        uiThread = New Thread(AddressOf UiLoop) With {.IsBackground = True}
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        If Not started.Wait(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("The program's main window was not shown within 60 s")
    End Sub

    Private Sub UiLoop()
        Form = Global.TORLEVO.My.MyProject.Forms.TORLEVO
        Answerer = New DialogAnswerer(Form)
        AddHandler Form.Shown, Sub() started.Set()
        Application.Run(Form)
    End Sub

    ''' <summary>Runs a step on the UI thread and waits for it; its exception comes back here.</summary>
    Public Sub Run(action As Action)
        Dim failure As Exception = Nothing
        Form.Invoke(New MethodInvoker(Sub()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              failure = ex
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then Throw New Exception("On the UI thread: " & failure.Message, failure)
    End Sub

    Public Function Run(Of T)(fn As Func(Of T)) As T
        Dim result As T
        Run(Sub() result = fn())
        Return result
    End Function

    ''' <summary>Starts a step on the UI thread without waiting (a loop that runs until stopped). It runs from a
    ''' one-shot timer tick, as a click would, rather than inside the invoke that hands it over. The event returned
    ''' is set once the step has returned: a loop still on the UI thread's stack runs the later steps inside its own
    ''' DoEvents, and ends the program when the main window closes.</summary>
    Public Function Post(action As Action) As ManualResetEventSlim
        Dim returned As New ManualResetEventSlim
        Form.BeginInvoke(New MethodInvoker(Sub()
                                               Dim once As New Windows.Forms.Timer With {.Interval = 1}
                                               AddHandler once.Tick, Sub()
                                                                         once.Stop()
                                                                         once.Dispose()
                                                                         Try
                                                                             action()
                                                                         Catch ex As Exception
                                                                             posted = ex
                                                                         End Try
                                                                         returned.Set()
                                                                     End Sub
                                               once.Start()
                                           End Sub))
        Return returned
    End Function

    Private posted As Exception

    ''' <summary>Waits until a condition, read on the UI thread, holds. A posted step's exception is thrown here.</summary>
    Public Sub WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do
            Dim met = Run(condition)
            If posted IsNot Nothing Then
                Dim ex = posted
                posted = Nothing
                Throw New Exception("In a posted step: " & ex.ToString(), ex)
            End If
            If met Then Return
            If DateTime.Now > deadline Then Throw New TimeoutException("Condition not met in time")
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Starts streaming once, runs the step given (if any) once it runs, streams until the condition holds, then stops.</summary>
    Public Sub Stream(until As Func(Of Boolean), Optional whileStreaming As Action = Nothing)
        Dim returned = Post(Sub() Click(Form.dataStart_Button))
        Try
            WaitUntil(Function() GetDataLoopActiveFlag = 1)
            If whileStreaming IsNot Nothing Then Run(whileStreaming)
            WaitUntil(until)
        Finally
            Run(Sub() If GetDataLoopActiveFlag = 1 Then Click(Form.dataStart_Button))
            WaitUntil(Function() returned.IsSet)
        End Try
    End Sub

    ''' <summary>Clicks a button as a user would: its tab pages are brought to the front first.</summary>
    Public Sub Click(button As Button)
        Dim parent = button.Parent
        While parent IsNot Nothing
            Dim page = TryCast(parent, TabPage)
            If page IsNot Nothing Then CType(page.Parent, TabControl).SelectedTab = page
            parent = parent.Parent
        End While
        button.PerformClick()
    End Sub

    ''' <summary>Moves a trackbar as a user would: its value, then its Scroll event.</summary>
    Public Sub Scroll(bar As TrackBar, value As Integer)
        bar.Value = value
        bar.GetType().GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bar, {EventArgs.Empty})
    End Sub

    ''' <summary>Fires a timer's tick now, as its interval running out would.</summary>
    Public Sub Tick(timer As Windows.Forms.Timer)
        timer.GetType().GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(timer, {EventArgs.Empty})
    End Sub

    Public Function Control(Of T As Control)(name As String, Optional owner As Control = Nothing) As T
        Return CType(If(owner, Form).Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>A second connection to the simulated board, to read back what the program set. It runs on the UI
    ''' thread, between the program's own transfers, since the board has one reply pipe for both.</summary>
    Public Function ReadBoard(Of T)(fn As Func(Of ArrayBoardR6, T)) As T
        Return Run(Function()
                       Dim board As New ArrayBoardR6
                       board.SetErrorDialogState(0)
                       board.Connect_Boards()
                       Try
                           Return fn(board)
                       Finally
                           board.Close_Boards()
                       End Try
                   End Function)
    End Function

    Public Function BoardSettings() As Integer()
        Return ReadBoard(Function(b)
                             Dim s(21) As Integer
                             b.ReadBackSettings(0, s)
                             Return s
                         End Function)
    End Function

    Public Function BoardFrame() As Integer()
        Return ReadBoard(Function(b)
                             Dim data(255) As Integer
                             b.GetData(0, data)
                             Return data
                         End Function)
    End Function

    Public Function BoardCoefficients() As Byte()
        Return ReadBoard(Function(b)
                             Dim c(255) As Byte
                             b.ReadBackDACCoeff(0, c)
                             Return c
                         End Function)
    End Function

    ''' <summary>Checks that each file holds an 800 by 600 picture, the size the chart saves. It reads them on the UI
    ''' thread, as all GDI+ work here runs, since libgdiplus is not safe for two threads at once.</summary>
    Public Sub AssertChartImages(ParamArray files As String())
        Run(Sub()
                For Each f In files
                    Using image = Drawing.Image.FromFile(f)
                        Assert.Equal(New Size(800, 600), image.Size)
                    End Using
                Next
            End Sub)
    End Sub

    ''' <summary>Ends the program as a user does, by closing its main window, and waits until its UI thread has
    ''' left its message loop. What the program left is then finalized here, with no other thread in libgdiplus:
    ''' fonts left to the host's exit could make libgdiplus free a font family twice.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub() Form.Close())
        Dim ended = uiThread.Join(TimeSpan.FromSeconds(30))
        Form = Nothing
        Answerer = Nothing
        GC.Collect()
        GC.WaitForPendingFinalizers()
        File.Delete(StateFile)
        Directory.Delete(Folder, True)
        If Not ended Then Throw New TimeoutException("The program's UI thread still ran 30 s after its main window closed")
    End Sub
End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class
