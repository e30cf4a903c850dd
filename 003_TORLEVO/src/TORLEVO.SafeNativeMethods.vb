' Exposes the native Windows Sleep function to the form, letting its code block the calling thread
' for a given number of milliseconds.
Option Explicit On

Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    <Global.System.Security.SuppressUnmanagedCodeSecurity()>
    Friend NotInheritable Class SafeNativeMethods

        ''' <summary>
        ''' The private constructor prevents instances; the class is used only through its shared
        ''' declaration.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' DllImport binds this empty-bodied declaration to kernel32's Sleep, so a call on the UI
        ''' thread blocks the form until it returns.
        ''' </summary>
        <Global.System.Runtime.InteropServices.DllImport("kernel32.dll", EntryPoint:="Sleep", ExactSpelling:=True, CharSet:=Global.System.Runtime.InteropServices.CharSet.Auto)> _
        Friend Shared Sub Sleep(ByVal dwMilliseconds As Integer)
        End Sub
    End Class
End Class
