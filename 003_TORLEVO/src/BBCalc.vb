' Computes a Planck blackbody spectrum and the in-band flux between two wavelengths for a dialog
' form, and draws the curve on a ProEssentials chart. Each text box copies its parsed value into a
' form field on every edit. Nothing is recomputed until Enter is pressed in a box, the recalc
' button is clicked or the output type changes, and each of these calls Update_BlackBodyPlot. That
' routine clamps the inputs, samples Planck_W for the curve and calls Flux_W or Flux_P, which
' integrate Planck_W or Planck_P by the trapezoid rule. Wavelengths are in meters inside the
' Planck functions and in microns in the fields and boxes.
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums

Public Class BBCalc

    ' BBCalc.VB  A blackbody calculator for calibration and radiometry work
    '            Computes full blackbody curve and bandpass flux 
    '            in W/cm^2, Watts/cm^2/sr or photons units
    '            Taken directly from TORLEVO with few modifications
    '

    ' variables
    Private wavelen_array(300) As Double
    ''' <summary>
    ''' Update_BlackBodyPlot fills the first 112 entries of these arrays: wavelengths in meters and
    ''' curve values in W/(cm^2-um-sr).
    ''' </summary>
    Private flux_array(300) As Double

    ' Blackbody variables
    Private bbc_Temp As Double
    ''' <summary>
    ''' Band limits for the integrated flux, in microns.
    ''' </summary>
    Private lambda_start As Double
    Private lambda_end As Double
    ''' <summary>
    ''' transmissionfactor scales every plotted and integrated value. srFOV is a solid angle in sr,
    ''' applied only by output types 2 and 3.
    ''' </summary>
    Private transmissionfactor As Single
    Private srFOV As Single

    ' Set up a few constants
    Const planck_C As Double = 299792458      ' Speed of light m/sec planck_C
    ''' <summary>
    ''' SI values. In the exponent they combine as hc/k, about 0.014388 m-K.
    ''' </summary>
    Const planck_H As Double = 6.626176E-34     ' Watts-sec-sec planck_H
    Const planck_K As Double = 1.380662E-23     ' Joules/deg K planck_K
    Const planck_Q As Double = 1.60219E-19    ' Joules/ev (electron volt) planck_Q


    Private Sub BBCalc_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    '-------------------------------------------------------------
    ' DO LOADING
    '-------------------------------------------------------------
    Private Sub BBCalc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Initial Values
        bbc_Temp = 750
        ' Setting each box's Text raises its TextChanged handler, which stores Val of that text
        ' back into the same field.
        bbcTemp_box.Text = Str(bbc_Temp)
        lambda_start = 3.0
        lambdastart_box.Text = Str(lambda_start)
        lambda_end = 5.0
        lambdaend_box.Text = Str(lambda_end)
        transmissionfactor = 1.0
        transmission_box.Text = Str(transmissionfactor)
        srFOV = 3.14159
        srFOV_TextBox.Text = Str(srFOV)

        ' Set up Output Type combobox
        bbcoutput_ComboBox.Items.Insert(0, "W/(cm^2-sr)")
        ' Update_BlackBodyPlot branches on these indexes, so the insertion order fixes which
        ' formula each label gets.
        bbcoutput_ComboBox.Items.Insert(1, "Photons/(sec-cm^2-sr)")
        bbcoutput_ComboBox.Items.Insert(2, "W/cm^2")
        bbcoutput_ComboBox.Items.Insert(3, "Photons/(sec-cm^2)")
        ' Changing SelectedIndex raises SelectedIndexChanged, which runs Update_BlackBodyPlot once
        ' before the chart settings below. The call at the end redraws with them applied.
        bbcoutput_ComboBox.SelectedIndex = 0

        ' Set up plotting
        With bbcgraph
            ' X data are stored in meters. Y is scaled to per-micron in Update_BlackBodyPlot.
            .PeString.XAxisLabel = "Wavelength (m)"
            .PeString.YAxisLabel = "W/(cm^2-um-sr)"
            .PeString.MainTitle = "PLANCK'S BLACKBODY CURVE"
            .PeFont.MainTitle.Bold = True
            .PeFont.SizeTitleCntl = 1
            .PeString.SubTitle = ""
            .PeFont.SubTitle.Bold = True
            .PeFont.SubTitle.Font = "Arial"
            .PeFont.SizeAxisLabelCntl = 1.2
            .PePlot.DataShadows = DataShadows.None
            .PeData.Subsets = 1
            .PeData.Points = 110
            .PeData.NullDataValue = -99999
            .PeData.NullDataValueX = -99999
            .PeData.AutoScaleData = True
            .PeData.ScaleForYData = 0
            .PeUserInterface.Allow.Zooming = AllowZooming.HorzAndVert
            .PeUserInterface.Scrollbar.ScrollingHorzZoom = True
            .PeUserInterface.Scrollbar.ScrollingVertZoom = True
            .PeGrid.LineControl = GridLineControl.Both
            .PeGrid.Style = CType(2, GridStyle)
            .PeGrid.Configure.ManualScaleControlY = ManualScaleControl.None
            .PeAnnotation.Show = True
            .PeAnnotation.Line.XAxisShow = True
            .PeAnnotation.Line.XAxisColor(0) = Color.Red
            .PeAnnotation.Line.XAxisColor(1) = Color.Red
            .PeAnnotation.Line.XAxisType(0) = CType(9, LineAnnotationType)
            .PeAnnotation.Line.XAxisType(1) = CType(9, LineAnnotationType)
            .PePlot.Method = CType(9, SGraphPlottingMethod)
            .PePlot.SubsetLineTypes(0) = CType(9, LineType)
            .PeColor.SubsetColors(0) = Color.Blue
            .PeColor.GraphBackground = Color.LightYellow

            Call Update_BlackBodyPlot()
        End With

    End Sub

    '-------------------------------------------------------------
    '-------------------------------------------------------------

    Private Sub Update_BlackBodyPlot()
        Dim wl_peak As Single
        Dim flux_peak As Single
        Dim wave As Double
        Dim i As Integer

        bbcgraph.PeConfigure.PrepareImages = True
        bbcgraph.PeData.Points = 112
        bbcgraph.PeData.ScaleForYData = 0

        ' The curve starts at 0.5 um and steps 0.05 um, so 112 points reach 0.5 + 111 * 0.05 =
        ' 6.05 um.
        wave = 0.0000005

        ' The clamped temperature is written back, so the box shows the value actually used.
        If bbc_Temp < 40 Then
            bbc_Temp = 40
        ElseIf bbc_Temp > 2000 Then
            bbc_Temp = 2000
        End If

        bbcTemp_box.Text = Str(bbc_Temp)
        wl_peak = 0
        flux_peak = 0

        For i = 0 To 111
            wavelen_array(i) = wave + (0.00000005 * i)
            ' Planck_W gives W/(m^2-m-sr). Dividing by 10000 converts m^2 to cm^2, and dividing by
            ' 1e6 converts per meter to per micron. Example: at 3 um and 750 K the exponent is
            ' 0.014388/(3e-6*750) = 6.39, Planck_W is about 8.2e8, and the plotted value is about
            ' 0.082.
            flux_array(i) = Planck_W(wavelen_array(i), bbc_Temp) / 10000 / 1000000.0 * transmissionfactor
            ' Strict ">" keeps the first of equal maxima. The peak is only as fine as the 0.05 um
            ' sample spacing, and wl_peak is stored in microns.
            If flux_array(i) > flux_peak Then
                flux_peak = flux_array(i)
                wl_peak = wavelen_array(i) * 1000000.0
            End If
            bbcgraph.PeData.X(0, i) = wavelen_array(i)
            bbcgraph.PeData.Y(0, i) = flux_array(i)
        Next i

        ' Each band limit is held to 0.5-6 um.
        If lambda_start < 0.5 Then
            lambda_start = 0.5
        ElseIf lambda_start > 6 Then
            lambda_start = 6
        End If
        lambdastart_box.Text = Str(lambda_start)

        If lambda_end < 0.5 Then
            lambda_end = 0.5
        ElseIf lambda_end > 6 Then
            lambda_end = 6
        End If
        ' The end is forced past the start. For example, start 6 and end 6 give an end of 6.1.
        If lambda_end <= lambda_start Then
            lambda_end = lambda_start + 0.1
        End If
        lambdaend_box.Text = Str(lambda_end)

        ' Types 0 and 1 are per steradian. Types 2 and 3 multiply by srFOV, whose default of about
        ' pi turns Lambertian radiance into exitance. CSng narrows the flux to Single before
        ' scaling.
        If bbcoutput_ComboBox.SelectedIndex = 0 Then
            bpflux_Label.Text = Str(CSng(Flux_W(lambda_start, lambda_end, bbc_Temp)) * transmissionfactor)
        ElseIf bbcoutput_ComboBox.SelectedIndex = 1 Then
            bpflux_Label.Text = Str(CSng(Flux_P(lambda_start, lambda_end, bbc_Temp)) * transmissionfactor)
        ElseIf bbcoutput_ComboBox.SelectedIndex = 2 Then
            bpflux_Label.Text = Str(CSng(Flux_W(lambda_start, lambda_end, bbc_Temp)) * transmissionfactor * srFOV)
        ElseIf bbcoutput_ComboBox.SelectedIndex = 3 Then
            bpflux_Label.Text = Str(CSng(Flux_P(lambda_start, lambda_end, bbc_Temp)) * transmissionfactor * srFOV)
        End If

        ' Int(x * 100) / 100 truncates to two decimals, so 3.8637 displays as 3.86.
        bbcgraph.PeString.SubTitle = "Peak Wavelength @:" + Str(Int(wl_peak * 100) / 100) + "um,  Peak Flux @ " + Str(Int(wl_peak * 100) / 100) + "um =" + Str(flux_peak) + " W/(cm^2-um-sr)"
        ' Chart X is in meters, so the micron limits are scaled by 1e-6.
        bbcgraph.PeAnnotation.Line.XAxis(0) = lambda_start * 0.000001
        bbcgraph.PeAnnotation.Line.XAxis(1) = lambda_end * 0.000001
        ' The chart is reinitialized after the data change so the new points, subtitle and
        ' annotations are redrawn.
        bbcgraph.PeFunction.ReinitializeResetImage()
        bbcgraph.Refresh()

    End Sub
    '=========================================================================================================
    Function Planck_P(ByVal wavelength As Double, ByVal temperature As Double) As Double
        ' Function to return radiance in Photons/(sec-m^2-m-sr) at wavelength specified (in meters)
        Dim temp As Double

        ' Photon radiance is the spectral radiance divided by the photon energy hc/lambda, which
        ' leaves 2c/(lambda^4 (e^x - 1)) with x = hc/(lambda k T).
        temp = (2 * planck_C) / (wavelength ^ 4 * (Math.Exp((planck_C * planck_H) / wavelength / planck_K / temperature) - 1))

        Return temp

    End Function
    '-----------------------------------------------------------------
    Function Planck_W(ByVal wavelength As Double, ByVal temperature As Double) As Double
        ' Function to return radiance in W/(m^2-m-sr) at wavelength specified (in meters)
        Dim temp As Double

        ' 2hc^2/(lambda^5 (e^x - 1)), with the exponent x = hc/(lambda k T) written as chained
        ' divisions.
        temp = (2 * planck_H * planck_C ^ 2) / (wavelength ^ 5 * (Math.Exp((planck_C * planck_H) / wavelength / planck_K / temperature) - 1))

        Return temp

    End Function
    '-----------------------------------------------------------------
    Function Flux_W(ByVal lambdaL As Double, ByVal lambdaH As Double, ByVal temperature As Double) As Double
        ' Function to return flux between wavelength lambdaL and lambdaH (in microns) 
        'integrating the Planck equation between the wavelengths
        Dim lambda1 As Double
        Dim lambda2 As Double
        Dim Deltalambda As Double
        Dim subsetsum As Double
        Dim intsum As Double
        Dim L As Double

        'convert to meters
        lambda1 = lambdaL * 0.000001
        lambda2 = lambdaH * 0.000001
        'determine delta lambda
        Deltalambda = (lambda2 - lambda1) / 10000
        'perform trapezoidal integration
        subsetsum = (Deltalambda / 2) * (Planck_W(lambda1, temperature) + Planck_W(lambda2, temperature))
        intsum = 0.0
        ' Adds step * Planck_W at every sample from lambda1 up to lambda2.
        For L = lambda1 To lambda2 Step Deltalambda
            intsum = intsum + (Deltalambda * Planck_W(L, temperature))
        Next L
        'get the flux in W/cm^2
        Flux_W = (intsum - subsetsum) * 0.0001

    End Function
    '-----------------------------------------------------------------
    Function Flux_P(ByVal lambdaL As Double, ByVal lambdaH As Double, ByVal temperature As Double) As Double
        ' Function to return flux between wavelength lambdaL and lambdaH (in microns) 
        ' integrating the Planck equation between the wavelengths
        Dim lambda1 As Double
        Dim lambda2 As Double
        Dim Deltalambda As Double
        Dim subsetsum As Double
        Dim intsum As Double
        Dim L As Double

        'convert
        lambda1 = lambdaL * 0.000001
        lambda2 = lambdaH * 0.000001
        'determine delta lambda
        Deltalambda = (lambda2 - lambda1) / 10000
        'perform trapezoidal integration
        subsetsum = (Deltalambda / 2) * (Planck_P(lambda1, temperature) + Planck_P(lambda2, temperature))
        intsum = 0.0
        For L = lambda1 To lambda2 Step Deltalambda
            intsum = intsum + (Deltalambda * Planck_P(L, temperature))
        Next L
        'get the flux in photons/second/cm^2
        Flux_P = (intsum - subsetsum) * 0.0001

    End Function
    '=========================================================================================================
    Private Sub bbcTemp_box_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles bbcTemp_box.KeyPress

        ' ChrW(13) is the Enter key. Other keys only edit the text.
        If e.KeyChar = ChrW(13) Then
            Call Update_BlackBodyPlot()
        End If

    End Sub

    Private Sub bbcTemp_box_TextChanged(sender As Object, e As EventArgs) Handles bbcTemp_box.TextChanged
        ' Val reads the leading number and gives 0 for non-numeric text. The next update then
        ' clamps a 0 temperature to 40 K.
        bbc_Temp = Val(bbcTemp_box.Text)
    End Sub

    Private Sub transmission_box_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles transmission_box.KeyPress

        If e.KeyChar = ChrW(13) Then
            Call Update_BlackBodyPlot()
        End If
    End Sub

    Private Sub transmission_box_TextChanged(sender As Object, e As EventArgs) Handles transmission_box.TextChanged
        ' The factor is stored as typed. It takes effect on the next update.
        transmissionfactor = Val(transmission_box.Text)
    End Sub

    Private Sub srFOV_TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles srFOV_TextBox.KeyPress

        If e.KeyChar = ChrW(13) Then
            Call Update_BlackBodyPlot()
        End If
    End Sub

    Private Sub srFOV_TextBox_TextChanged(sender As Object, e As EventArgs) Handles srFOV_TextBox.TextChanged
        ' Used only by output types 2 and 3.
        srFOV = Val(srFOV_TextBox.Text)
    End Sub

    Private Sub bbcoutput_ComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bbcoutput_ComboBox.SelectedIndexChanged
        ' A new output type recomputes immediately, with no Enter needed.
        Call Update_BlackBodyPlot()
    End Sub

    Private Sub lambdastart_box_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lambdastart_box.KeyPress

        If e.KeyChar = ChrW(13) Then
            Call Update_BlackBodyPlot()
        End If
    End Sub

    Private Sub lambdastart_box_TextChanged(sender As Object, e As EventArgs) Handles lambdastart_box.TextChanged
        ' Clamping against 0.5-6 um happens only at the next update.
        lambda_start = Val(lambdastart_box.Text)
    End Sub

    Private Sub lambdaend_box_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lambdaend_box.KeyPress

        If e.KeyChar = ChrW(13) Then
            Call Update_BlackBodyPlot()
        End If
    End Sub

    Private Sub lambdaend_box_TextChanged(sender As Object, e As EventArgs) Handles lambdaend_box.TextChanged
        ' Clamped and forced above lambda_start at the next update.
        lambda_end = Val(lambdaend_box.Text)
    End Sub

    Private Sub bbc_recalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bbc_recalc.Click
        ' Recomputes with whatever values the boxes last stored.
        Call Update_BlackBodyPlot()
    End Sub

End Class
