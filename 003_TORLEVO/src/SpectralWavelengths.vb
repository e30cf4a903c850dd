''' <summary>
''' Sets the wavelength range (nm) of the spectrometer X axis and stores it in the board's EEPROM.
''' </summary>
Public Class SpectralWavelengths
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maximum 65535 and the default Minimum of 0 bound both wavelengths to 0 to 65535 nm.
    ''' </summary>
    Friend ReadOnly min_NumericUpDown As New NumericUpDown With {.Location = New Point(140, 15), .Maximum = 65535}
    Friend ReadOnly max_NumericUpDown As New NumericUpDown With {.Location = New Point(140, 45), .Maximum = 65535}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(136, 80), .Size = New Size(64, 29)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(206, 80), .Size = New Size(64, 29)}

    Public Sub New()
        Text = "Spectrometer Wavelength Range"
        ClientSize = New Size(282, 120)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(New Label With {.Text = "First pixel (nm):", .AutoSize = True, .Location = New Point(12, 17)})
        Controls.Add(New Label With {.Text = "Last pixel (nm):", .AutoSize = True, .Location = New Point(12, 47)})
        Controls.AddRange({min_NumericUpDown, max_NumericUpDown, OK_Button, Cancel_Button})
        ' The stored values are clamped first because setting Value outside Minimum to Maximum
        ' throws; e.g. a stored 70000 shows as 65535, and a negative value shows as 0.
        min_NumericUpDown.Value = CDec(Math.Max(0, Math.Min(65535, WavelengthMin)))
        max_NumericUpDown.Value = CDec(Math.Max(0, Math.Min(65535, WavelengthMax)))
    End Sub

    ''' <summary>
    ''' The new range is stored in WavelengthMin and WavelengthMax before the form closes, and only
    ''' then written to the EEPROM, so the write uses the new values.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        WavelengthMin = min_NumericUpDown.Value
        WavelengthMax = max_NumericUpDown.Value
        Close()
        My.Forms.TORLEVO.WriteWavlengths2EE()
    End Sub

    ''' <summary>
    ''' Cancel only closes, so the stored range and the EEPROM stay as they were.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Close()
    End Sub
End Class
