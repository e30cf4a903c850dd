Option Strict On
Option Explicit On

Namespace My

    ''' <summary>The program's start: the splash screen TORLEVOSplashScreen, then the main form TORLEVO.</summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ''' <summary>Read by the start (Main) before any form is made. Mono clips the text of auto-sized
        ''' 3D-border labels without compatible text rendering, so it is on.</summary>
        Protected Shared Shadows ReadOnly Property UseCompatibleTextRendering As Boolean
            Get
                Return True
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TORLEVO.TORLEVO
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.TORLEVO.TORLEVOSplashScreen
        End Sub
    End Class
End Namespace
