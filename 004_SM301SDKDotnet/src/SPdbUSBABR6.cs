using System.Runtime.InteropServices;

//==============================================
//   매    크    로  (Macro)

namespace SM301SDK_Dotnet
{
    public enum ErrorCode
    {
        /// <summary>
        /// Success is 1, not 0, so a zero result from any wrapper does not mean the call worked.
        /// </summary>
        SP_NO_ERROR = 1,
        /// <summary>
        /// A read that returns this value has armed the external trigger and has no data yet. Only
        /// this case calls for polling again.
        /// </summary>
        SP_EXT_TRG_WAITING = -99
    };

    public enum TECoolerControl
    {
        SP_TECOOLER_OFF = 0,
        SP_TECOOLER_ON = 1,
    };

    public enum ExtTrgControl
    {
        SP_EXTTRG_OFF = 0,
        SP_EXTTRG_ON = 1,
    };

    public enum PixelNumber
    {
        /// <summary>
        /// The pixel count of one spectrum. Arrays passed to the read calls and to GetWLTable
        /// should have at least this many elements, because the driver writes through the pointer
        /// without knowing the array length.
        /// </summary>
        SP_CCD_PIXEL = 256
    };

    public enum BalanceOption
    {
        SP_WITHOUT_GLOBALSKIM = 0,
        /// <summary>
        /// With no explicit value this member is 1, one more than the member before it. Reordering
        /// these members changes the value sent to BalanceEx.
        /// </summary>
        SP_AUTO_GLOBALSKIM,
        SP_WITH_GLOBALSKIM,
    };

    public enum TECReadToDig
    {
        SP_TECREADA2D_ITEC = 0,
        SP_TECREADA2D_TMON = 1,
        /// <summary>
        /// The numbering skips 2. These values are passed to the driver as they stand, so they must
        /// not be renumbered into a continuous sequence.
        /// </summary>
        SP_TECREADA2D_VTEC = 3,
        SP_TECREADA2D_VREF = 4
    };

    public enum PotValue
    {
        SP_SETPOTVAL_DACVH = 0,
        SP_SETPOTVAL_DACVL = 1,
        /// <summary>
        /// The numbering skips 2 here as well, so these values must stay exactly as written.
        /// </summary>
        SP_SETPOTVAL_GSKIM = 3,
        SP_SETPOTVAL_DETBIAS = 4
    };

    /// <summary>
    /// Every entry point is an instance wrapper over a static P/Invoke into SPdbUSBABR6.dll. Any
    /// instance reaches the same native driver state, so two instances do not give separate
    /// devices.
    /// </summary>
    public class SPdbUSBABR6
    {
        //==============================================
        //   함수 import 선언 (DLL)
        //short WINAPI spCloseEx(void);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spCloseEx();

        //short WINAPI spSetIniVarEx(int lChannel);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spSetIniVarEx(int lChannel);

        //short WINAPI spPolyFit(double *x, double *y, short numPts, double *coefs, short order);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spPolyFit(double[] x,
                            double[] y,
                            short numPts,
                            double[] coefs,
                            short order);

        //short WINAPI spPolyCalc(double *coefs, short order, double x, double *y);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spPolyCalc(double[] coefs,
                            short order,
                            double x,
                            double[] y);

        //short WINAPI spSetIntTimeEx(int lChannel, int lIntegTime);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spSetIntTimeEx(int lChannel, int lIntegTime);

        //short WINAPI spReadDataEx(int lChannel, int *plPixArray);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spReadDataEx(int lChannel, int[] plPixArray);

        //short WINAPI spTestBoard(void);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spTestBoard();
        
        //short WINAPI spReadStatusTE(int lChannel, int lNumAvg, int *lStatusTE, double *dTeVal);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spReadStatusTE(int lChannel, int lNumAvg, int[] lStatusTE, double[] dTeVal);

        //short WINAPI spSetWellDepth(int lChannel, int lWellDepth);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spSetWellDepth(int lChannel, int lWellDepth);

        //short WINAPI spStoreAllEx(int lChannel);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spStoreAllEx(int lChannel);

        //short WINAPI spTECoolerPWR(int lChannel, int lTEPowerState);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spTECoolerPWR(int lChannel, int lTEPowerState);

        //short WINAPI spSetTECoolerEx(int lChannel, double dTECTemp);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spSetTECoolerEx(int lChannel, double dTECTemp);

        //short WINAPI spTECoolerReadTECPT(int lChannel, int *lTECSetpoint);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spTECoolerReadTECPT(int lChannel, int[] lTECSetpoint);

        //short WINAPI spSetShutterPos(int lChannel, int lShutterPos);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spSetShutterPos(int lChannel, int lShutterPos);

        //short WINAPI spBalanceEx(int lChannel, int lGlobalSkimOption);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spBalanceEx(int lChannel, int lGlobalSkimOption);

        //short WINAPI spConfgTrigger(int lChannel, int lTriggerPolarity);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spConfgTrigger(int lChannel, int lTriggerPolarity);

        //short WINAPI spConfgTriggerDelay(int lChannel, int lTrigDelayValue, int lTrigDelayMode);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spConfgTriggerDelay(int lChannel, int lTrigDelayValue, int lTrigDelayMode);

        //short WINAPI spSetExtTrgMode(int lChannel, int lExtTrgState);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spSetExtTrgMode(int lChannel, int lExtTrgState);

        //short WINAPI spTECPT_DigToAnal(int lDTempDig, double *dTECPointAnal);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spTECPT_DigToAnal(int lDTempDig, double[] dTECPointAnal);

        //short WINAPI spReadDataEx_Raw(int lChannel, int *plPixArray); [Add on 8/10/2021]
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spReadDataEx_Raw(int lChannel, int[] plPixArray);

        //short WINAPI spReadDataEx_Adv(int lChannel, double dGainValue, int iOffsetValue, int *plPixArray);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spReadDataEx_Adv(int lChannel, double dGainValue, int iOffsetValue, int[] plPixArray);

        //short WINAPI spGetWLTable(int lChannel, double *pdWLTable);
        [DllImport("SPdbUSBABR6.dll", SetLastError = true)]
        public static extern int spGetWLTable(int lChannel, double[] pdWLTable);




        //==============================================
        //   함수 래핑 선언 (Converter C# <- C)
        //MYFUNCTIONMAKER(short, WINAPI, spCloseEx, (void), "")
        public short CloseEx()
        {
            // The driver returns a 16-bit status, so casting the marshalled int back to short
            // loses nothing. Each wrapper below passes arguments through unchanged and returns
            // that status as is, leaving the caller to compare it with ErrorCode.
            return (short)spCloseEx();
        }

        //MYFUNCTIONMAKER(short, WINAPI, spSetIniVarEx, (int lChannel), "")
        public short SetIniVarEx(int lChannel)
        {
            // lChannel selects the device. Use the same channel number in every later call for
            // that device.
            return (short)spSetIniVarEx(lChannel);
        }
        //MYFUNCTIONMAKER(short, WINAPI, spPolyFit, (double* x, double* y, short numPts, double* coefs, short order), "")
        public short PolyFit(
            double[] x, 
            double[] y, 
            short numPts, 
            double[] coefs, 
            short order
            )
        {
            // numPts tells the driver how many points to read from x and y, so both arrays need at
            // least numPts elements. coefs receives the fitted terms, and its required size
            // depends on order.
            return (short)spPolyFit(x, y, numPts, coefs, order);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spPolyCalc, (double* coefs, short order, double x, double* y), "")
        public short PolyCalc(
            double[] coefs, 
            short order, 
            double x, 
            double[] y
            )
        {
            // The result is written to y[0], because a one-element array stands in for the C
            // double pointer.
            return (short)spPolyCalc(coefs, order, x, y);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spSetIntTimeEx, (int lChannel, int lIntegTime), "")
        public short SetIntTimeEx(int lChannel, int lIntegTime)
        {
            // lIntegTime goes to the driver without a range check. The driver rejects out-of-range
            // values only through its return code.
            return (short)spSetIntTimeEx(lChannel, lIntegTime);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spReadDataEx, (int lChannel, int* plPixArray), "")
        public short ReadDataEx(int lChannel, int[] plPixArray)
        {
            // The driver fills plPixArray in place. Keeping one reused array avoids reallocating
            // it on every read.
            return (short)spReadDataEx(lChannel, plPixArray);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spTestBoard, (void), "")
        public short TestBoard()
        {
            return (short)spTestBoard();
        }

        //MYFUNCTIONMAKER(short, WINAPI, spReadStatusTE, (int lChannel, int lNumAvg, int* lStatusTE, double* dTeVal), "")
        public short ReadStatusTE(int lChannel, int lNumAvg, int[] lStatusTE, double[] dTeVal)
        {
            // lStatusTE and dTeVal are output buffers, and the driver writes its results into
            // their first elements.
            return (short)spReadStatusTE(lChannel, lNumAvg, lStatusTE, dTeVal);
        }
        
        //MYFUNCTIONMAKER(short, WINAPI, spSetWellDepth, (int lChannel, int lWellDepth), "")
        public short SetWellDepth(int lChannel, int lWellDepth)
        {
            return (short)spSetWellDepth(lChannel, lWellDepth);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spStoreAllEx, (int lChannel), "")
        public short StoreAllEx(int lChannel)
        {
            return (short)spStoreAllEx(lChannel);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spTECoolerPWR, (int lChannel, int lTEPowerState), "")
        public short TECoolerPWR(int lChannel, int lTEPowerState)
        {
            return (short)spTECoolerPWR(lChannel, lTEPowerState);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spSetTECoolerEx, (int lChannel, double dTECTemp), "")
        public short SetTECoolerEx(int lChannel, double dTECTemp)
        {
            return (short)spSetTECoolerEx(lChannel, dTECTemp);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spTECoolerReadTECPT, (int lChannel, int* lTECSetpoint), "")
        public short TECoolerReadTECPT(int lChannel, int[] lTECSetpoint)
        {
            // The setpoint comes back in digital form. TECPT_DigToAnal converts it to the analog
            // value.
            return (short)spTECoolerReadTECPT(lChannel, lTECSetpoint);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spSetShutterPos, (int lChannel, int lShutterPos), "")
        public short SetShutterPos(int lChannel, int lShutterPos)
        {
            return (short)spSetShutterPos(lChannel, lShutterPos);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spBalanceEx, (int lChannel, int lGlobalSkimOption), "")
        public short BalanceEx(int lChannel, int lGlobalSkimOption)
        {
            return (short)spBalanceEx(lChannel, lGlobalSkimOption);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spConfgTrigger, (int lChannel, int lTriggerPolarity), "")
        public short ConfgTrigger(int lChannel, int lTriggerPolarity)
        {
            return (short)spConfgTrigger(lChannel, lTriggerPolarity);
        }
        
        //MYFUNCTIONMAKER(short, WINAPI, spConfgTriggerDelay, (int lChannel, int lTrigDelayValue, int lTrigDelayMode), "")
        public short ConfgTriggerDelay(int lChannel, int lTrigDelayValue, int lTrigDelayMode)
        {
            return (short)spConfgTriggerDelay(lChannel, lTrigDelayValue, lTrigDelayMode);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spSetExtTrgMode, (int lChannel, int lExtTrgState), "")
        public short SetExtTrgMode(int lChannel, int lExtTrgState)
        {
            return (short)spSetExtTrgMode(lChannel, lExtTrgState);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spTECPT_DigToAnal, (int lDTempDig, double* dTECPointAnal), "")
        public short TECPT_DigToAnal(int lDTempDig, double[] dTECPointAnal)
        {
            // The converted value is written to dTECPointAnal[0].
            return (short)spTECPT_DigToAnal(lDTempDig, dTECPointAnal);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spReadDataEx_Raw, (int lChannel, int* plPixArray), "")  [Add on 8/10/2021]
        public short ReadDataEx_Raw(int lChannel, int[] plPixArray)
        {
            // This read fills the same kind of pixel buffer as ReadDataEx, so size the array the
            // same way.
            return (short)spReadDataEx_Raw(lChannel, plPixArray);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spReadDataEx_Adv, (int lChannel, double dGainValue, int iOffsetValue, int* plPixArray), "")  [Add on 7/16/2020]
        public short ReadDataEx_Adv(int lChannel, double dGainValue, int iOffsetValue, int[] plPixArray)
        {
            // The gain and offset are passed to the driver with the read. The caller's values are
            // not kept.
            return (short)spReadDataEx_Adv(lChannel, dGainValue, iOffsetValue, plPixArray);
        }

        //MYFUNCTIONMAKER(short, WINAPI, spGetWLTable, (int lChannel, double* pdWLTable), "")
        public short GetWLTable(int lChannel, double[] pdWLTable)
        {
            // The driver writes one wavelength per pixel, so pdWLTable should be sized to the
            // pixel count.
            return (short)spGetWLTable(lChannel, pdWLTable);
        }
    }
}
