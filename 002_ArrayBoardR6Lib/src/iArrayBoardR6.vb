''' <summary>
''' The calls that programs make on the array boards. ArrayBoardR6 implements them over libusbK.
''' </summary>
Public Interface iArrayBoardR6
    ''' <summary>
    ''' Every member returns an Integer status, which TORLEVO stores in comstat after each call;
    ''' board calls take the board number first, and TORLEVO passes the selected index of its active
    ''' board combo.
    ''' </summary>
    Function SetErrorDialogState(ErrorEnable As Integer) As Integer
    Function Connect_Boards() As Integer
    Function Close_Boards() As Integer
    Function Flush_USB_ReadBuffer(boardnumber As Integer) As Integer
    ''' <summary>
    ''' DataArray, BigDataArray and the other array parameters are ByRef, so the implementation can
    ''' replace or resize the caller's array, not just fill it.
    ''' </summary>
    Function GetData(boardnumber As Integer, ByRef DataArray() As Integer) As Integer
    Function GetData_ExtTrigger(boardnumber As Integer, ByRef DataArray() As Integer, ByRef triggerpolarity As Integer) As Integer
    Function GetDataFrames(boardnumber As Integer, frames2grab As Integer, ByRef BigDataArray(,) As Integer, ByRef grabtime As Double) As Integer
    Function GetDataFrames_ExtTrigger(boardnumber As Integer, frames2grab As Integer, ByRef BigDataArray(,) As Integer, ByRef grabtime As Double, ByRef TrigDataArray() As Integer) As Integer
    Function SetExternalTriggerMode(boardnumber As Integer, ExtTriggerState As Integer) As Integer
    Function ReadBackSettings(boardnumber As Integer, ByRef SettingsArray() As Integer) As Integer
    Function CalibrateArray(boardnumber As Integer, gskim_option As Integer, ByRef CalTime As Double) As Integer
    Function EEPROM_UserData_Write(boardnumber As Integer, startaddress As Integer, numbytes As Integer, ByRef bytearray() As Byte) As Integer
    Function EEPROM_UserData_Read(boardnumber As Integer, startaddress As Integer, numbytes As Integer, ByRef bytearray() As Byte) As Integer
    Function SetFastReadoutFlag(boardnumber As Integer, fastreadflag As Integer) As Integer
    Function SetGlobalSkimVal(boardnumber As Integer, globalskimval As Integer) As Integer
    Function HideBadPixels(boardnumber As Integer, hideflag As Integer) As Integer
    Function SetOutputTriggerLevel(boardnumber As Integer, tlevel As Integer, synctrig2int As Integer) As Integer
    ''' <summary>
    ''' TORLEVO passes the raw trackbar count here, not a time, and for the board type with firmware
    ''' above 900 it raises the count to at least 12 first.
    ''' </summary>
    Function SetIntegrationTime(boardnumber As Integer, integrationtime As Integer) As Integer
    Function MarkBadPixels(boardnumber As Integer, numbBadPix As Integer, readoutdir As Integer, ByRef badpixarray() As Integer) As Integer
    Function TECooler_Power(boardnumber As Integer, TEPowerState As Integer) As Integer
    Function TECooler_ReadA2D_Data(boardnumber As Integer, data2Read As Integer, numavgs As Integer, ByRef readbackdata As Integer) As Integer
    Function TECooler_Read_Errorcode(boardnumber As Integer, ByRef errorcode As Integer) As Integer
    Function TECooler_Set_TEC_Setpoint(boardnumber As Integer, TECSetpoint As Integer) As Integer
    ''' <summary>
    ''' TORLEVO reads the TEC setpoint only when ReadBoardInfo has returned TECInstalled equal to 1.
    ''' </summary>
    Function TECooler_Read_TEC_Setpoint(boardnumber As Integer, ByRef TECSetpoint As Integer) As Integer
    Function TECooler_Store_TEC_Setpoint(boardnumber As Integer) As Integer
    Function TECooler_Restore_TEC_Setpoint(boardnumber As Integer, ByRef TECSetpoint As Integer) As Integer
    Function TECooler_Read_TEC_Status(boardnumber As Integer, ByRef TEC_PowerState As Integer, ByRef TEC_CoolingState As Integer, ByRef TEC_StabilityState As Integer) As Integer
    Function TECooler_Query(boardnumber As Integer) As Integer
    ''' <summary>
    ''' TORLEVO copies what ReadBackPotValues returns straight into its four pot trackbars, so
    ''' returned values must lie within those trackbars' ranges.
    ''' </summary>
    Function SetPOTValue(boardnumber As Integer, POT2set As Integer, potval As Integer) As Integer
    Function ReadBackPotValues(boardnumber As Integer, ByRef DACVH_val As Integer, ByRef DACVL_val As Integer, ByRef GSKIM_val As Integer, ByRef DETBIAS_val As Integer) As Integer
    ''' <summary>
    ''' leftaddr and rightaddr are counts of pixels cut from each end of the 256-pixel row, not
    ''' addresses; e.g. TORLEVO sends Ladd 10 and Radd 27 for pixels 10 to 228, and readoutdir as 0
    ''' or 1.
    ''' </summary>
    Function Set_ROIC_Readout_Window(boardnumber As Integer, leftaddr As Integer, rightaddr As Integer, readoutdir As Integer) As Integer
    ''' <summary>
    ''' UpdateDACCoeff alone takes the board number as a Byte, so an Integer board number is
    ''' narrowed when passed.
    ''' </summary>
    Function UpdateDACCoeff(boardnumber As Byte) As Integer
    Function ZeroDACCoeff(boardnumber As Integer) As Integer
    Function ReadBackDACCoeff(boardnumber As Integer, ByRef DACCoeff() As Byte) As Integer
    Function WriteDACCoeff(boardnumber As Integer, ByRef DACCoeff() As Byte) As Integer
    Function Configure_Trigger(boardnumber As Integer, triggerpolarity As Integer, triggeredgemode As Integer) As Integer
    Function ConfigureTriggerDelay(boardnumber As Integer, triggerdelay As Integer, triggerdelaymode As Integer) As Integer
    Function StoreToEEPROM(boardnumber As Integer) As Integer
    Function RestoreFromEEPROM(boardnumber As Integer) As Integer
    ''' <summary>
    ''' TORLEVO sends the well combo index, 0 to 7, and the capacitance that index stands for
    ''' depends on the board type.
    ''' </summary>
    Function SetWellDepth(boardnumber As Integer, welldepth As Integer) As Integer
    Function ReadbackBadPixels(boardnumber As Integer, ByRef numbad As Integer, ByRef readoutdir As Integer, ByRef badpixelarray() As Integer) As Integer
    Function SetConversionRef(boardnumber As Integer, convfact As Integer) As Integer
    Function WriteBoardInfo(boardnumber As Integer, passwrd As String, boardserial As Integer, firmwarechksum As Integer, boardrev As Integer, TECInstalled As Integer) As Integer
    ''' <summary>
    ''' TORLEVO receives firmwarechecksum into firmwarenumb, picks the other board type when it is
    ''' above 900, and shows it and boardrev dotted from their last two digits.
    ''' </summary>
    Function ReadBoardInfo(BoardNumber As Integer, ByRef VID As String, ByRef PID As String, ByRef DeviceDescription As String, ByRef Manufacturer As String, ByRef boardserial As Integer, ByRef firmwarechecksum As Integer, ByRef boardrev As Integer, ByRef TECInstalled As Integer) As Integer
End Interface
