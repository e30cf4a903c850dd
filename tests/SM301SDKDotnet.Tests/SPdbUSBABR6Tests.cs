/*
 * xUnit tests that drive one spectrometer, device 0, through its wrapper and check results against
 * status codes and measured data. xUnit builds a new instance for each test, so the constructor
 * opens the device before every test and Dispose closes it afterwards. Most tests read spectra
 * through the Read helper, which also asserts that each read succeeds. Tests that change the
 * trigger, cooler or shutter set them back at the end.
 */
using System;
using System.Linq;
using SM301SDK_Dotnet;
using Xunit;

// The driver keeps one state for the whole process, so every test lives in this one class and runs in turn.
public class SPdbUSBABR6Tests : IDisposable
{
    /// <summary>
    /// Held as short because every driver call returns a short status code.
    /// </summary>
    const short Ok = (short)ErrorCode.SP_NO_ERROR;
    readonly SPdbUSBABR6 sp = new SPdbUSBABR6();

    /// <summary>
    /// If opening fails, the test fails here before its body runs.
    /// </summary>
    public SPdbUSBABR6Tests() { Assert.Equal(Ok, sp.SetIniVarEx(0)); }
    /// <summary>
    /// Turns the external trigger off before closing, so a trigger armed by a test does not make
    /// later reads wait.
    /// </summary>
    public void Dispose() { sp.SetExtTrgMode(0, (int)ExtTrgControl.SP_EXTTRG_OFF); sp.CloseEx(); }

    /// <summary>
    /// Allocates a buffer for the full CCD and passes it to the given read call.
    /// </summary>
    int[] Read(Func<int[], short> read)
    {
        var pix = new int[(int)PixelNumber.SP_CCD_PIXEL];
        Assert.Equal(Ok, read(pix));
        return pix;
    }

    [Fact]
    public void OpenTestAndClose()
    {
        Assert.Equal(Ok, sp.TestBoard());
        Assert.Equal(Ok, sp.CloseEx());
        Assert.NotEqual(Ok, sp.TestBoard());
    }

    [Fact]
    public void ReadBeforeOpenFails()
    {
        sp.CloseEx();
        Assert.NotEqual(Ok, sp.ReadDataEx(0, new int[256]));
    }

    [Fact]
    public void SpectrumFollowsIntegrationTimeAndAdvAppliesGainAndOffset()
    {
        sp.SetIntTimeEx(0, 100);
        int short_ = Read(p => sp.ReadDataEx_Raw(0, p)).Sum();
        Assert.Equal(Ok, sp.SetIntTimeEx(0, 1000));
        int[] raw = Read(p => sp.ReadDataEx_Raw(0, p));
        // Going from 100 to 1000 must add more than 500 counts per pixel on average, summed over
        // 256 pixels.
        Assert.True(raw.Sum() > short_ + 256 * 500);
        int[] plain = Read(p => sp.ReadDataEx(0, p));
        int[] adv = Read(p => sp.ReadDataEx_Adv(0, 2.0, 100, p));
        // Expects adv = plain * 2 + 100 within 14 counts, so plain 1000 must give 2086 to 2114.
        for (int i = 0; i < 256; i++)
            Assert.InRange(adv[i], plain[i] * 2 + 100 - 14, plain[i] * 2 + 100 + 14);
    }

    [Fact]
    public void WavelengthTableHasOneRisingWavelengthPerPixel()
    {
        var wl = new double[256];
        Assert.Equal(Ok, sp.GetWLTable(0, wl));
        Assert.All(Enumerable.Range(1, 255), i => Assert.True(wl[i] > wl[i - 1]));
    }

    [Fact]
    public void PolyFitAndPolyCalcComputeFromTheCallersPoints()
    {
        double[] x = { -1, 0, 1, 2, 3 };
        // The fit should recover 2, -3 and 0.5, constant term first in coefs.
        double[] y = x.Select(v => 2 - 3 * v + 0.5 * v * v).ToArray();
        var coefs = new double[3];
        Assert.Equal(Ok, sp.PolyFit(x, y, 5, coefs, 2));
        Assert.Equal(2, coefs[0], 6);
        Assert.Equal(-3, coefs[1], 6);
        Assert.Equal(0.5, coefs[2], 6);
        var r = new double[1];
        Assert.Equal(Ok, sp.PolyCalc(coefs, 2, 4, r));
        // At x = 4 this is 2 - 12 + 8 = -2.
        Assert.Equal(2 - 12 + 8, r[0], 6);
        // Two points cannot set three coefficients, so an error code is expected.
        Assert.NotEqual(Ok, sp.PolyFit(x, y, 2, coefs, 2));
    }

    [Fact]
    public void TECoolerSetpointReadsBackAndPowersOn()
    {
        Assert.Equal(Ok, sp.SetTECoolerEx(0, -12.5));
        var dig = new int[1];
        var anal = new double[1];
        Assert.Equal(Ok, sp.TECoolerReadTECPT(0, dig));
        Assert.Equal(Ok, sp.TECPT_DigToAnal(dig[0], anal));
        // The set point must read back as -12.5 after conversion from the digital value.
        Assert.Equal(-12.5, anal[0], 6);
        Assert.Equal(Ok, sp.TECoolerPWR(0, (int)TECoolerControl.SP_TECOOLER_ON));
        var status = new int[1];
        var te = new double[1];
        Assert.Equal(Ok, sp.ReadStatusTE(0, 1, status, te));
        // Bit 0 of the status reports the cooler as powered.
        Assert.Equal(1, status[0] & 1);
        sp.TECoolerPWR(0, (int)TECoolerControl.SP_TECOOLER_OFF);
    }

    [Fact]
    public void ArmedTriggerWaitsThenDelivers()
    {
        Assert.Equal(Ok, sp.ConfgTrigger(0, 1));
        Assert.Equal(Ok, sp.ConfgTriggerDelay(0, 1000, 0));
        Assert.Equal(Ok, sp.SetExtTrgMode(0, (int)ExtTrgControl.SP_EXTTRG_ON));
        var pix = new int[256];
        // The first read returns a waiting code instead of blocking, and the loop then polls every
        // 5 ms.
        Assert.Equal((short)ErrorCode.SP_EXT_TRG_WAITING, sp.ReadDataEx(0, pix));
        short r;
        while ((r = sp.ReadDataEx(0, pix)) == (short)ErrorCode.SP_EXT_TRG_WAITING) System.Threading.Thread.Sleep(5);
        Assert.Equal(Ok, r);
        Assert.True(pix.Sum() > 0);
    }

    [Fact]
    public void DetectorSetupBalancesShuttersAndStores()
    {
        sp.SetIntTimeEx(0, 500);
        Assert.Equal(Ok, sp.SetWellDepth(0, 0));
        int deep = Read(p => sp.ReadDataEx_Raw(0, p)).Sum();
        Assert.Equal(Ok, sp.SetWellDepth(0, 3));
        Assert.True(Read(p => sp.ReadDataEx_Raw(0, p)).Sum() < deep);
        Assert.Equal(Ok, sp.SetShutterPos(0, 1));
        Assert.Equal(Ok, sp.BalanceEx(0, (int)BalanceOption.SP_AUTO_GLOBALSKIM));
        Assert.All(Read(p => sp.ReadDataEx(0, p)), v => Assert.InRange(v, 0, 10));
        // Balance option 3 must be rejected.
        Assert.NotEqual(Ok, sp.BalanceEx(0, 3));
        Assert.Equal(Ok, sp.StoreAllEx(0));
        sp.SetShutterPos(0, 0);
    }
}
