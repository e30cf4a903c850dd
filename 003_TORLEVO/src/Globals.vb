''' <summary>
''' Module members are shared, one copy for the whole program, seen by every form. Numbers start at
''' zero and strings at Nothing until assigned.
''' </summary>
Module Globals
    Public comstat As Int32
    Public NumBoards As Int32 'Array board Count

    ''' <summary>
    ''' Array bounds are inclusive, so (255) holds 256 entries and DataByteArray(511) holds 512
    ''' bytes. Each New instance gets its own arrays.
    ''' </summary>
    Public Class TORLEVOData
        Public MuxDataArray(255) As Int32
        Public TrigPolarity_Readback As Int32
        Public DataByteArray(511) As Byte 'Single Data byte array
        Public TECInstalledFlag As Int32
        Public TECstatus_Power As Int32
        Public TECstatus_Cooling As Int32
        Public TECstatus_Stability As Int32
        Public TECSetPoint As Int32
        Public TEC_ITEC As Double
        Public TEC_TMON As Double
        Public TEC_VTEC As Double
        Public TEC_VREF As Double
        Public TEC_PWRDISS As Double
        Public TEC_PowerState As Int32
        Public PixelSkimVal(255) As Byte
    End Class
    ''' <summary>
    ''' Each New instance allocates D_BigDataArray at once: 65536 x 256 Int32 values, 16,777,216 x 4
    ''' bytes, about 64 MB.
    ''' </summary>
    Public Class DirectGrabData
        Public D_activeboard As Int32
        ''' <summary>
        ''' The first index runs 0 to 65535, so one grab holds at most 65536 frames; D_TrigDataArray
        ''' has the same bound.
        ''' </summary>
        Public D_BigDataArray(65535, 255) As Int32
        Public D_TrigDataArray(65535) As Int32
        Public D_frames2grab As Int32
        Public D_triggerenabled As Int32
        Public D_tdelta As Double
        Public D_CompleteFlag As Int32
        Public D_CommsResult As Int32
    End Class

    Public activeboard As Int32
    Public GetDataLoopActiveFlag As Int32
    Public Info_BoardSerial As Int32
    Public Info_FirmwareRev As Int32
    Public Info_BoardVersion As Int32
    Public Info_TECInstalledFlag As Byte
    Public Info_WritePassword As String
    Public EE_TextBoxData As String
    Public integrate_time As Single
    Public inttime_min As Single
    Public inttime_increment As Single
    Public chargewellsize As Double
    Public inttimeoffset As Single
    Public inttimeRangeText As String
    Public pixelindex As Int32
    Public YdatPoint As Single
    Public pixelmean As Single
    Public pixelstddev As Single
    Public statsamples As Int32
    Public globaloffset As Single
    Public globalgain As Single
    Public GainCorrected As Boolean
    ''' <summary>
    ''' This and the other (7)-bounded arrays hold 8 entries, the same count as the first index of
    ''' OffsetCoeff and GainCoeff.
    ''' </summary>
    Public OnPlaneCorrected(7) As Int32
    Public OnPlaneOffsetDone As Int32
    Public autocorrect_UseShutterFlag As Int32
    Public autocorrect_CorrectionType As Int32   'Gain/Offset,offset only, or gain only
    Public autocorrect_enabled As Int32
    Public autocorrect_PerformCorrection As Int32
    Public autocorrect_Interval As Int32
    Public autocorrect_hours As Int32
    Public autocorrect_minutes As Int32
    Public autocorrect_seconds As Int32
    Public autocorrect_shutterlagtime As Int32      'time delay for shutter to open after closing
    Public autocorrect_promptforcoldref As Int32    'interval prior to autocorr timer firing to
    'prompt user to clear the scene for the cold reference acquisition
    Public autocorrect_calcanceled As Int32
    Public autocorrect_waitforpromptfinish As Int32 'used to prevent autocorrection from firing while
    'performing autocorrection prompt.
    'Firmware Version
    Public firmwarenumb As Int32
    Public TECPowerstate As Int32
    'Data grab flags and parameters
    Public PixelCompArray(250) As Single
    Public timstart As Double
    Public timend As Double
    Public timdiff As Double

    ''' <summary>
    ''' 8 x 256 coefficients; the shadow copies hold a single 256-entry row.
    ''' </summary>
    Public OffsetCoeff(7, 255) As Single
    Public OffsetCoeff_Shadowcopy(255) As Single
    Public GainCoeff(7, 255) As Single
    Public GainCoeff_Shadowcopy(255) As Single
    Public coldreferencedata(255) As Single
    Public hotreferencedata(255) As Single
    Public arraymean_cold(7) As Single
    Public arraymean_hot(7) As Single
    Public meanoffset(7) As Single
    ''' <summary>
    ''' MuxDACValues and Spectral are bounded at 256, so they hold 257 entries, one more than the
    ''' 255-bounded pixel arrays.
    ''' </summary>
    Public MuxDACValues(256) As Int64
    Public Spectral(256) As Single

    '*****************************************
    'Dark skim/Analog Offset calibration variables
    Public DACVHSetting As Int32
    Public DACVHValue As Single
    Public DACVLSetting As Int32
    Public DACVLValue As Single
    Public GSKIMSetting As Int32
    Public GSKIMValue As Single
    Public DetBiasSetting As Int32
    Public DetBiasValue As Single
    Public ConversionReference As Int32
    'Instrument parameters
    Public WavelengthMax As Single
    Public WavelengthMin As Single
    Public WavelengthInc As Single
    Public Const Last_Wavelength_Chan As Int32 = 255 'last pixel channel

    Public Ladd As Int32
    Public Radd As Int32
    Public StartPixel As Int32
    Public StopPixel As Int32
    Public WindowSize As Int32
    Public ReadoutDirection As Int32
    Public extTriggerState(7) As Int32
    'Temperature Impedances
    Public DarkSkimValues(255) As Int32   'Values for D/A2 value for offset of
    'approximatley -10 counts for each pixel
    Public DetectorImpedances(255) As Single 'Impedance values computed from dark skim


    Public triggerdelayvalue As Single
    Public triggerdelayMin As Single
    Public triggerdelayInc As Single

    Public triggerEnabled As Int32
    Public TriggerPolarity As Int32
    Public TriggerEdgeMode As Int32
    Public TriggerDelayCount As Int32
    Public TriggerDelayMode As Int32
    Public suppresstrigquestion As Boolean
    Public TEC_PollingWasEnabled As Boolean
    Public HideBadPixelsFlag As Int32  'actively hide the pixels, else just paint Magenta
    ''' <summary>
    ''' Two rows of 256 entries each.
    ''' </summary>
    Public BadPixelMap(1, 255) As Int32
    Public badpixelcount As Int32

    Public pwidth As Int32
    Public pheight As Int32
    Public array_size As Int32
    Public array_shift_size As Int32
    Public PBpixvalue As Int32

    ''' <summary>
    ''' 196608 is 256 * 256 * 3; with the inclusive bound the array holds 196609 bytes.
    ''' </summary>
    Public PBArray(196608) As Byte

    Public ColorScaleType As Int32

    Public PBgain As Single
    Public PBoffset As Int32
    Public PBZoomfactor As Int32
    'Burnin completetion status
    Public BurnBoards As Int32  'flags each board to status of burnin (1 complete

    Public DataLoggingTimeHit As Boolean
    Public DataIntervalTime As Single
    Public CurrentLogTime As Single
    Public ReferenceLogTime As Single
    Public CreateLogFile As Boolean
    Public LogCount As Int32  'used to compare current log count with previous
    'when current log count > prev log count
    'file automargically updates upon each logging
    'interval.
    'zero on stop  
    Public LogDataFilename(3) As String

    'Burnin variables
    Public BurninPostCoeff(3, 255) As Single
    Public Burnin_Mean As Double
    Public ArrayTemperature As Single  'Temperature after acquisition
    Public TintTime As Single
    Public ChgDepth As Single
    Public Vbias1 As Single
    Public Vbias2 As Single
    Public MeanVout1 As Single
    Public MeanVout2 As Single
    Public STDVout1 As Single
    Public STDVout2 As Single
    'TEC TEC_Polling interval
    Public TEC_PollingInterval As Single
    Public TEC_timestart As Double
    Public TEC_timeend As Double
    Public TEC_FastPoll As Single
    Public TEC_SlowPoll As Single
    Public TEC_Logging_ElapsedTimeHit As Boolean
    Public TEC_Polling_ElapsedTimeHit As Boolean
    Public TEC_Poll_AutoSetRate As Boolean
    Public TEC_Poll_AutoRateInterval As Single

    'Data Grabbing and file save Variables
    Public basedatafilename As String
    ''' <summary>
    ''' These file name strings start as Nothing, not empty; joining them with &amp; treats Nothing
    ''' as empty, but calling a member such as Length throws.
    ''' </summary>
    Public basenameprefix As String
    Public save2directory As String
    Public DataFileName As String
    Public DataDescript As String
    Public DatagrabFlag As Int32
    Public grabactiveFlag As Int32
    Public datafileincrement As Int32
    Public grabtime As Single
    Public intervalgrabtime As Single
    Public prior_grabtime As Single
    Public timnow As Double
    Public frames2grab As Int32
    Public framegrabbingcount As Int32
    Public PixelDataType2Save As Int32    '0 = Single
    Public directgrabflag As Int32
    Public Data_Logging_ElapsedTimeHit As Boolean
    'TEC Data logging Variables
    Public TECbasedatafilename As String
    Public TECbasenameprefix As String
    Public TECsave2directory As String
    Public TECDataFileName As String
    Public TECDatagrabFlag As Int32
    Public TECgrabactiveFlag As Int32
    Public TECdatafileincrement As Int32
    Public TECgrabtime As Single
    Public TECtimnow As Double
    ''' <summary>
    ''' Bound 22 gives 23 entries.
    ''' </summary>
    Public BoardSettingsArray(22) As Int32

End Module
