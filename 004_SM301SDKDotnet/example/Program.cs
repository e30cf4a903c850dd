using System;
using SM301SDK_Dotnet;

// Opens the spectrometer, sets an integration time, reads a spectrum with its wavelength table,
// fits a line to the first pixels' wavelengths, prints what it got and closes.
class Program
{
    static int Main()
    {
        var sp = new SPdbUSBABR6();
        if (sp.SetIniVarEx(0) != (short)ErrorCode.SP_NO_ERROR) { Console.WriteLine("No spectrometer."); return 1; }
        sp.SetIntTimeEx(0, 200);
        var pixels = new int[(int)PixelNumber.SP_CCD_PIXEL];
        var wavelengths = new double[(int)PixelNumber.SP_CCD_PIXEL];
        sp.ReadDataEx(0, pixels);
        sp.GetWLTable(0, wavelengths);
        for (int i = 0; i < pixels.Length; i += 32)
            Console.WriteLine("pixel {0,3}  {1,8:F2} nm  {2,6} counts", i, wavelengths[i], pixels[i]);
        double[] x = { 0, 1, 2, 3, 4 }, y = new double[5], coefs = new double[2];
        Array.Copy(wavelengths, y, 5);
        sp.PolyFit(x, y, 5, coefs, 1);
        Console.WriteLine("linear fit of the first 5 wavelengths: {0:F4} + {1:F4} * pixel", coefs[0], coefs[1]);
        sp.CloseEx();
        return 0;
    }
}
