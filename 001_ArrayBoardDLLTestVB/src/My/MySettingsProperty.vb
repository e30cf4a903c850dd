Option Strict On
Option Explicit On

Namespace My

    ''' <summary>My.Settings, which MySettings.Designer.vb saves on shutdown.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        ''' <summary>
        ''' Each call returns the same MySettings.Default object, so changes made through
        ''' My.Settings anywhere are seen everywhere and saved together.
        ''' </summary>
        Friend ReadOnly Property Settings() As Global.ArrayBoard_DLL_Test_VB.My.MySettings
            Get
                Return Global.ArrayBoard_DLL_Test_VB.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
