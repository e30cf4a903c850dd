Partial Public NotInheritable Class TORLEVOSplashScreen

    '****************************************************************************
    '* Initialization
    '****************************************************************************
    Private Sub TORLEVOSplashScreen1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set up the dialog text at runtime according to the application's assembly information.  

        'Application title
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            'If the application title is missing, use the application name, without the extension
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        'Format the version information using the text set into the Version control at design time as the
        '  formatting string.  This allows for effective localization if desired.
        '  See String.Format() in Help for more information.

        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        ' This overwrites the text formatted just above, so the label shows the main form's
        ' ProductVersion rather than the assembly's Major.Minor. Naming My.Forms.TORLEVO creates that
        ' form's default instance if it does not exist yet.
        Version.Text = "Version: " & My.Forms.TORLEVO.ProductVersion

        'Copyright info
        Copyright.Text = My.Application.Info.Copyright

    End Sub

End Class
