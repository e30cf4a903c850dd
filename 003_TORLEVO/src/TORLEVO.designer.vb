Partial Class TORLEVO
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PixelStreamDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayDataAcquisitionDialogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadBinaryDataFileHeaderInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertBinaryDataFileToCSVFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveGraphImageToJPGFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveGraphImageToPNGFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TECDataLoggingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayTECDataLoggingDialogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertSavedTECBinaryFileToCSVFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveTECDataGraphImageToJPGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveTECDataGraphImageToPNGFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OnPlaneCalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OffsetCalibrationWithoutGlobalSkimToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OffsetCalibrationWithGlobalSkimToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearOnPlaneOffsetCoefficientsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OffPlanePostProcessingCalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerPixelOffsetCorrectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerPixelGainAndOffsetCalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearCalibrationCoefficientsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetGlobalGainAndOffsetToDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveCalibrationCoefficientsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreCalibrationCoefficientsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoardSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EEPROMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveBoardRuntimeSettingsToEEPROMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreBoardSettingsFromEEPROMToBoardRuntimeMemoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveBoardRuntimeSettingsToPCFileSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreBoardSettingsFromPCFileSystemToBoardRuntimeMemoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PixelModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpectrometerModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetSpectrometerWavelengthRangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupAutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayDetectorResponseUniformityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayDetectorDarkCurrentUniformityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstimateAndDisplayDetectorImpedancesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlackbodyCalculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayDetectorBurnInDialogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoCorrectOFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WriteBoardInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphDisplayOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandalonePixelStreamChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmbeddedPushbroomImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandalonePushbroomeImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PB256X256ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PB512X256ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PB768X256ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PB512X512ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PB1024X512ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TORLEVO_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage_FileOperations = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.savetecchart_png_Button = New System.Windows.Forms.Button()
        Me.savepixelchart_png_Button = New System.Windows.Forms.Button()
        Me.savetecchart_jpg_Button = New System.Windows.Forms.Button()
        Me.savepixelchart_jpg_Button = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.convertTECdatafile_Button = New System.Windows.Forms.Button()
        Me.TECDataLogging2File_Button = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.displayfileops_Button = New System.Windows.Forms.Button()
        Me.readbinaryheader_Button = New System.Windows.Forms.Button()
        Me.convertdatafile_Button = New System.Windows.Forms.Button()
        Me.TabPage_Communication = New System.Windows.Forms.TabPage()
        Me.connectedboards_ListBox = New System.Windows.Forms.ListBox()
        Me.closeboards_Button = New System.Windows.Forms.Button()
        Me.querybrd_ListBox = New System.Windows.Forms.ListBox()
        Me.connect2boards_Button = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.boardcoms_active_ComboBox = New System.Windows.Forms.ComboBox()
        Me.TabPage_BoardSettings = New System.Windows.Forms.TabPage()
        Me.Label_BrdSettings = New System.Windows.Forms.Label()
        Me.debug_writecoeff_Button = New System.Windows.Forms.Button()
        Me.debug_coeff_set_Button = New System.Windows.Forms.Button()
        Me.debug_coeff_ComboBox = New System.Windows.Forms.ComboBox()
        Me.debug_pixel_ComboBox = New System.Windows.Forms.ComboBox()
        Me.debug_Label77 = New System.Windows.Forms.Label()
        Me.debug_Label76 = New System.Windows.Forms.Label()
        Me.debug_readcoeff_Button = New System.Windows.Forms.Button()
        Me.GroupBox_BoardFileSystem = New System.Windows.Forms.GroupBox()
        Me.Settings_Save2HD_Button = New System.Windows.Forms.Button()
        Me.Settings_RestoreFromHD_Button = New System.Windows.Forms.Button()
        Me.GroupBox_BoardEEPROM = New System.Windows.Forms.GroupBox()
        Me.Settings_Save2EEPROM_Button = New System.Windows.Forms.Button()
        Me.Settings_RestoreFromEEPROM_Button = New System.Windows.Forms.Button()
        Me.TabPage_IntegrationControl = New System.Windows.Forms.TabPage()
        Me.inttime_SetVal_Box = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.int_slider_Label = New System.Windows.Forms.Label()
        Me.inttime_TrackBar = New System.Windows.Forms.TrackBar()
        Me.int_min_Button = New System.Windows.Forms.Button()
        Me.int_max_Button = New System.Windows.Forms.Button()
        Me.IntRange_Label = New System.Windows.Forms.Label()
        Me.inttime_TextBox = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.int_200ms_Button = New System.Windows.Forms.Button()
        Me.int_1ms_Button = New System.Windows.Forms.Button()
        Me.int_100ms_Button = New System.Windows.Forms.Button()
        Me.int_50ms_Button = New System.Windows.Forms.Button()
        Me.int_20ms_Button = New System.Windows.Forms.Button()
        Me.int_10ms_Button = New System.Windows.Forms.Button()
        Me.int_5ms_Button = New System.Windows.Forms.Button()
        Me.int_2ms_Button = New System.Windows.Forms.Button()
        Me.int_500us_Button = New System.Windows.Forms.Button()
        Me.int_200us_Button = New System.Windows.Forms.Button()
        Me.int_100us_Button = New System.Windows.Forms.Button()
        Me.int_50us_Button = New System.Windows.Forms.Button()
        Me.int_20us_Button = New System.Windows.Forms.Button()
        Me.int_10us_Button = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chargewell_ComboBox = New System.Windows.Forms.ComboBox()
        Me.TabPage_Biases = New System.Windows.Forms.TabPage()
        Me.DETCOMGroupBox = New System.Windows.Forms.GroupBox()
        Me.DetBias_TrackBar = New System.Windows.Forms.TrackBar()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.DETBIAS_Label = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DETBIAS_count_Label = New System.Windows.Forms.Label()
        Me.GSKIMBiasBox = New System.Windows.Forms.GroupBox()
        Me.GSKIMLabel = New System.Windows.Forms.Label()
        Me.GSKIM_TrackBar = New System.Windows.Forms.TrackBar()
        Me.GSKIM_Label = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GSKAutoLabel = New System.Windows.Forms.Label()
        Me.GSKIM_count_Label = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.biasdisabled_Label = New System.Windows.Forms.Label()
        Me.DACVoltagesGroup = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.DACVH_Label = New System.Windows.Forms.Label()
        Me.DACVL_TrackBar = New System.Windows.Forms.TrackBar()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.DACVH_TrackBar = New System.Windows.Forms.TrackBar()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DACVL_Label = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DACVH_count_Label = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.DACVL_count_Label = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TabPage_PixelUniformity = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.autoOffset_Button = New System.Windows.Forms.Button()
        Me.autocorrect_Button = New System.Windows.Forms.Button()
        Me.AutoPostOffsetCorrect_CheckBox = New System.Windows.Forms.CheckBox()
        Me.restorecoeffdata_Button = New System.Windows.Forms.Button()
        Me.savecoeffdata_Button = New System.Windows.Forms.Button()
        Me.offsetcorrlevel_CheckBox = New System.Windows.Forms.CheckBox()
        Me.global2default_Button = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.setgain2one_Button = New System.Windows.Forms.Button()
        Me.globalgain_Label = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.globalgain_TrackBar = New System.Windows.Forms.TrackBar()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.setoffset2zero_Button = New System.Windows.Forms.Button()
        Me.globaloffset_Label = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.clearuniformity_Button = New System.Windows.Forms.Button()
        Me.globaloffset_TrackBar = New System.Windows.Forms.TrackBar()
        Me.postprocess_gainandoffset_Button = New System.Windows.Forms.Button()
        Me.postprocess_offsetonly_Button = New System.Windows.Forms.Button()
        Me.OnPlaneCorrBox = New System.Windows.Forms.GroupBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.caltime_TextBox = New System.Windows.Forms.TextBox()
        Me.clearROICCoeff_Button = New System.Windows.Forms.Button()
        Me.calibratewithskim_Button = New System.Windows.Forms.Button()
        Me.calibratewithoutskim_Button = New System.Windows.Forms.Button()
        Me.TabPage_BadPixel = New System.Windows.Forms.TabPage()
        Me.Label_BadPixelComms = New System.Windows.Forms.Label()
        Me.GroupBox_BadPixelComms = New System.Windows.Forms.GroupBox()
        Me.ReadBoardBadPixelMap_Button = New System.Windows.Forms.Button()
        Me.SendBoardBadPixelMap_Button = New System.Windows.Forms.Button()
        Me.hidebadpixels_CheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.arrayreaddir_Label = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.badpixel_clear_Button = New System.Windows.Forms.Button()
        Me.badpixel_set_Button = New System.Windows.Forms.Button()
        Me.pixelnumber_ComboBox = New System.Windows.Forms.ComboBox()
        Me.WriteBadPixelMapFile_Button = New System.Windows.Forms.Button()
        Me.ClearBadPixelMap_Button = New System.Windows.Forms.Button()
        Me.ReadBadPixelMapFile_Button = New System.Windows.Forms.Button()
        Me.badpixel_GroupBox = New System.Windows.Forms.GroupBox()
        Me.BP00_label = New System.Windows.Forms.Label()
        Me.BP15_label = New System.Windows.Forms.Label()
        Me.BP04_label = New System.Windows.Forms.Label()
        Me.BP11_label = New System.Windows.Forms.Label()
        Me.BP08_label = New System.Windows.Forms.Label()
        Me.BP07_label = New System.Windows.Forms.Label()
        Me.BP12_label = New System.Windows.Forms.Label()
        Me.BP03_label = New System.Windows.Forms.Label()
        Me.BP01_label = New System.Windows.Forms.Label()
        Me.BP14_label = New System.Windows.Forms.Label()
        Me.BP05_label = New System.Windows.Forms.Label()
        Me.BP10_label = New System.Windows.Forms.Label()
        Me.BP09_label = New System.Windows.Forms.Label()
        Me.BP06_label = New System.Windows.Forms.Label()
        Me.BP13_label = New System.Windows.Forms.Label()
        Me.BP02_label = New System.Windows.Forms.Label()
        Me.TabPage_Readout = New System.Windows.Forms.TabPage()
        Me.Label_Readoutsettings = New System.Windows.Forms.Label()
        Me.ReadoutGroupBox = New System.Windows.Forms.GroupBox()
        Me.readoutorder_CheckBox = New System.Windows.Forms.CheckBox()
        Me.ReadoutStop_TrackBar = New System.Windows.Forms.TrackBar()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ReadoutStart_TrackBar = New System.Windows.Forms.TrackBar()
        Me.ReadoutStart_Label = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.ReadoutStop_label = New System.Windows.Forms.Label()
        Me.RPixel_TextBox = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LPixel_TextBox = New System.Windows.Forms.TextBox()
        Me.WindowSize_Label = New System.Windows.Forms.Label()
        Me.fullframeread_Button = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TabPage_TECControl = New System.Windows.Forms.TabPage()
        Me.TEC_extTrig_Label = New System.Windows.Forms.Label()
        Me.tec_Installed_Label = New System.Windows.Forms.Label()
        Me.TECReadback_GroupBox = New System.Windows.Forms.GroupBox()
        Me.AutoPoll_CheckBox = New System.Windows.Forms.CheckBox()
        Me.interval_2p0_RadioButton = New System.Windows.Forms.RadioButton()
        Me.interval_0p5_RadioButton = New System.Windows.Forms.RadioButton()
        Me.TEC_Polling_CheckBox = New System.Windows.Forms.CheckBox()
        Me.tecStatus_stability_Label = New System.Windows.Forms.Label()
        Me.tecStatus_cooling_Label = New System.Windows.Forms.Label()
        Me.tecStatus_power_Label = New System.Windows.Forms.Label()
        Me.TECMonitor_GroupBox = New System.Windows.Forms.GroupBox()
        Me.UpdateTECStatus_Button = New System.Windows.Forms.Button()
        Me.tecnumAVG_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.tec_pwrdiss_TextBox = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.tec_vtec_TextBox = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.tec_vref_TextBox = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.tec_itec_TextBox = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.tec_stability_TextBox = New System.Windows.Forms.TextBox()
        Me.TECSetPoint_GroupBox = New System.Windows.Forms.GroupBox()
        Me.TEC_RestoreSetPoint_Button = New System.Windows.Forms.Button()
        Me.TEC_StoreSetPoint_Button = New System.Windows.Forms.Button()
        Me.tempM20_Button = New System.Windows.Forms.Button()
        Me.tempM15_Button = New System.Windows.Forms.Button()
        Me.tempM10_Button = New System.Windows.Forms.Button()
        Me.temp0_Button = New System.Windows.Forms.Button()
        Me.temp25_Button = New System.Windows.Forms.Button()
        Me.setpointunits_Label = New System.Windows.Forms.Label()
        Me.tecsetpoint_TextBox = New System.Windows.Forms.TextBox()
        Me.tecsetpoint_TrackBar = New System.Windows.Forms.TrackBar()
        Me.tecpower_PictureBox = New System.Windows.Forms.PictureBox()
        Me.TECPower_Button = New System.Windows.Forms.Button()
        Me.TabPage_ExtTrigger = New System.Windows.Forms.TabPage()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.exttriggerEnabled_CheckBox = New System.Windows.Forms.CheckBox()
        Me.trigdelay_max_Button = New System.Windows.Forms.Button()
        Me.trigdelay_10ms_Button = New System.Windows.Forms.Button()
        Me.trigdelay_5ms_Button = New System.Windows.Forms.Button()
        Me.trigdelay_min_Button = New System.Windows.Forms.Button()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.trigdelay_2ms_Button = New System.Windows.Forms.Button()
        Me.trigdelay_1ms_Button = New System.Windows.Forms.Button()
        Me.trigdelay_500us_Button = New System.Windows.Forms.Button()
        Me.trigdelay_200us_Button = New System.Windows.Forms.Button()
        Me.trigdelay_100us_Button = New System.Windows.Forms.Button()
        Me.triggerdelay_TrackBar = New System.Windows.Forms.TrackBar()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.triggerdelaymode_ComboBox = New System.Windows.Forms.ComboBox()
        Me.triggerdelay_TextBox = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.triggeredgemode_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.triggerpolarity_ComboBox = New System.Windows.Forms.ComboBox()
        Me.TabPage_OutputTrigger = New System.Windows.Forms.TabPage()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.SyncOutputTrigger_ComboBox = New System.Windows.Forms.ComboBox()
        Me.triggerstate_Label = New System.Windows.Forms.Label()
        Me.exttrigger_Button = New System.Windows.Forms.Button()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.TabPage_UserEEPROM = New System.Windows.Forms.TabPage()
        Me.EEPROM_Lockout_Label = New System.Windows.Forms.Label()
        Me.UserEEPROM_GroupBox = New System.Windows.Forms.GroupBox()
        Me.EE_ReadFile_Button = New System.Windows.Forms.Button()
        Me.EE_ClearTextBox_Button = New System.Windows.Forms.Button()
        Me.EE_Read_Button = New System.Windows.Forms.Button()
        Me.EE_storeTextBox_Button = New System.Windows.Forms.Button()
        Me.EE_storeFile_Button = New System.Windows.Forms.Button()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.EE_charcount_label = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.EEPROM_TextBox = New System.Windows.Forms.TextBox()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.boardserial_ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.chgwellsize_ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.inttime_ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel10 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.extTriggerstate_ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.triggerdelaytime_ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel12 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TECPwr_ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel11 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel13 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TECStable_ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel14 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tecStabilityValue_ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel16 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.graphs_TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage_PixelStream = New System.Windows.Forms.TabPage()
        Me.NoPlot_CheckBox = New System.Windows.Forms.CheckBox()
        Me.pixeldatatype_Label = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.undographzoom_Button = New System.Windows.Forms.Button()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Yaxis_min_Trackbar = New System.Windows.Forms.TrackBar()
        Me.Yaxis_max_TrackBar = New System.Windows.Forms.TrackBar()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.samplenumber_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.pixel_stddev_TextBox = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.pixel_mean_TextBox = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.pixel_value_TextBox = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.pixel_Label = New System.Windows.Forms.Label()
        Me.pixel_graph_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ResetXY_Button = New System.Windows.Forms.Button()
        Me.GraphArray = New Gigasoft.ProEssentials.Pesgo()
        Me.TabPage_Pushbroom = New System.Windows.Forms.TabPage()
        Me.PBBot_label = New System.Windows.Forms.Label()
        Me.PBTop_label = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pbReset_Button = New System.Windows.Forms.Button()
        Me.pboffset_TextBox = New System.Windows.Forms.TextBox()
        Me.pbgain_TextBox = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.PBoffset_TrackBar = New System.Windows.Forms.TrackBar()
        Me.PBgain_TrackBar = New System.Windows.Forms.TrackBar()
        Me.SavePBImage_Button = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.diverging_RadioButton = New System.Windows.Forms.RadioButton()
        Me.rainbow_RadioButton = New System.Windows.Forms.RadioButton()
        Me.greyscale_RadioButton = New System.Windows.Forms.RadioButton()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.setpbwidth_ComboBox = New System.Windows.Forms.ComboBox()
        Me.Pushbroom_PictureBox = New System.Windows.Forms.PictureBox()
        Me.TabPage_TECData = New System.Windows.Forms.TabPage()
        Me.TECStripchart = New Gigasoft.ProEssentials.Pesgo()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.grab_Button = New System.Windows.Forms.Button()
        Me.datastreaming_PictureBox = New System.Windows.Forms.PictureBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.dataStart_Button = New System.Windows.Forms.Button()
        Me.TEC_Poll_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Directgrab_Button = New System.Windows.Forms.Button()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.numframes2grab_TextBox = New System.Windows.Forms.TextBox()
        Me.dataPostCorr_RadioButton = New System.Windows.Forms.RadioButton()
        Me.dataRAW_RadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.grabbingframe_Label = New System.Windows.Forms.Label()
        Me.grabspeed_TextBox = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.BlockRead_BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.TEC_Logging_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.DataLogging_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Autocorrect_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.TORLEVO_TabControl.SuspendLayout()
        Me.TabPage_FileOperations.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage_Communication.SuspendLayout()
        Me.TabPage_BoardSettings.SuspendLayout()
        Me.GroupBox_BoardFileSystem.SuspendLayout()
        Me.GroupBox_BoardEEPROM.SuspendLayout()
        Me.TabPage_IntegrationControl.SuspendLayout()
        CType(Me.inttime_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Biases.SuspendLayout()
        Me.DETCOMGroupBox.SuspendLayout()
        CType(Me.DetBias_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GSKIMBiasBox.SuspendLayout()
        CType(Me.GSKIM_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DACVoltagesGroup.SuspendLayout()
        CType(Me.DACVL_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DACVH_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_PixelUniformity.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.globalgain_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.globaloffset_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OnPlaneCorrBox.SuspendLayout()
        Me.TabPage_BadPixel.SuspendLayout()
        Me.GroupBox_BadPixelComms.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.badpixel_GroupBox.SuspendLayout()
        Me.TabPage_Readout.SuspendLayout()
        Me.ReadoutGroupBox.SuspendLayout()
        CType(Me.ReadoutStop_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReadoutStart_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_TECControl.SuspendLayout()
        Me.TECReadback_GroupBox.SuspendLayout()
        Me.TECMonitor_GroupBox.SuspendLayout()
        Me.TECSetPoint_GroupBox.SuspendLayout()
        CType(Me.tecsetpoint_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tecpower_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_ExtTrigger.SuspendLayout()
        CType(Me.triggerdelay_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_OutputTrigger.SuspendLayout()
        Me.TabPage_UserEEPROM.SuspendLayout()
        Me.UserEEPROM_GroupBox.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.graphs_TabControl.SuspendLayout()
        Me.TabPage_PixelStream.SuspendLayout()
        CType(Me.Yaxis_min_Trackbar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Yaxis_max_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Pushbroom.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PBoffset_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBgain_TrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Pushbroom_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_TECData.SuspendLayout()
        CType(Me.datastreaming_PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.CalibrationToolStripMenuItem, Me.BoardSettingsToolStripMenuItem, Me.ModeToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.AutoCorrectOFFToolStripMenuItem, Me.WriteBoardInfoToolStripMenuItem, Me.GraphDisplayOptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PixelStreamDataToolStripMenuItem, Me.TECDataLoggingToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'PixelStreamDataToolStripMenuItem
        '
        Me.PixelStreamDataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayDataAcquisitionDialogToolStripMenuItem, Me.ReadBinaryDataFileHeaderInformationToolStripMenuItem, Me.ConvertBinaryDataFileToCSVFileToolStripMenuItem, Me.SaveGraphImageToJPGFileToolStripMenuItem, Me.SaveGraphImageToPNGFileToolStripMenuItem})
        Me.PixelStreamDataToolStripMenuItem.Name = "PixelStreamDataToolStripMenuItem"
        Me.PixelStreamDataToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.PixelStreamDataToolStripMenuItem.Text = "Pixel Stream Data"
        '
        'DisplayDataAcquisitionDialogToolStripMenuItem
        '
        Me.DisplayDataAcquisitionDialogToolStripMenuItem.Name = "DisplayDataAcquisitionDialogToolStripMenuItem"
        Me.DisplayDataAcquisitionDialogToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.DisplayDataAcquisitionDialogToolStripMenuItem.Text = "Display Data Acquisition Dialog"
        '
        'ReadBinaryDataFileHeaderInformationToolStripMenuItem
        '
        Me.ReadBinaryDataFileHeaderInformationToolStripMenuItem.Name = "ReadBinaryDataFileHeaderInformationToolStripMenuItem"
        Me.ReadBinaryDataFileHeaderInformationToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.ReadBinaryDataFileHeaderInformationToolStripMenuItem.Text = "Read Binary Data File Header Information"
        '
        'ConvertBinaryDataFileToCSVFileToolStripMenuItem
        '
        Me.ConvertBinaryDataFileToCSVFileToolStripMenuItem.Name = "ConvertBinaryDataFileToCSVFileToolStripMenuItem"
        Me.ConvertBinaryDataFileToCSVFileToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.ConvertBinaryDataFileToCSVFileToolStripMenuItem.Text = "Convert Binary Data File to CSV File"
        '
        'SaveGraphImageToJPGFileToolStripMenuItem
        '
        Me.SaveGraphImageToJPGFileToolStripMenuItem.Name = "SaveGraphImageToJPGFileToolStripMenuItem"
        Me.SaveGraphImageToJPGFileToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.SaveGraphImageToJPGFileToolStripMenuItem.Text = "Save Pixel Stream Graph Image to JPG File"
        '
        'SaveGraphImageToPNGFileToolStripMenuItem
        '
        Me.SaveGraphImageToPNGFileToolStripMenuItem.Name = "SaveGraphImageToPNGFileToolStripMenuItem"
        Me.SaveGraphImageToPNGFileToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.SaveGraphImageToPNGFileToolStripMenuItem.Text = "Save Pixel Stream Graph Image to PNG File"
        '
        'TECDataLoggingToolStripMenuItem
        '
        Me.TECDataLoggingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayTECDataLoggingDialogToolStripMenuItem, Me.ConvertSavedTECBinaryFileToCSVFormatToolStripMenuItem, Me.SaveTECDataGraphImageToJPGToolStripMenuItem, Me.SaveTECDataGraphImageToPNGFileToolStripMenuItem})
        Me.TECDataLoggingToolStripMenuItem.Name = "TECDataLoggingToolStripMenuItem"
        Me.TECDataLoggingToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TECDataLoggingToolStripMenuItem.Text = "TEC Data Logging"
        '
        'DisplayTECDataLoggingDialogToolStripMenuItem
        '
        Me.DisplayTECDataLoggingDialogToolStripMenuItem.Name = "DisplayTECDataLoggingDialogToolStripMenuItem"
        Me.DisplayTECDataLoggingDialogToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
        Me.DisplayTECDataLoggingDialogToolStripMenuItem.Text = "Display TEC Data Logging Dialog"
        '
        'ConvertSavedTECBinaryFileToCSVFormatToolStripMenuItem
        '
        Me.ConvertSavedTECBinaryFileToCSVFormatToolStripMenuItem.Name = "ConvertSavedTECBinaryFileToCSVFormatToolStripMenuItem"
        Me.ConvertSavedTECBinaryFileToCSVFormatToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
        Me.ConvertSavedTECBinaryFileToCSVFormatToolStripMenuItem.Text = "Convert Saved TEC Binary File to CSV Format"
        '
        'SaveTECDataGraphImageToJPGToolStripMenuItem
        '
        Me.SaveTECDataGraphImageToJPGToolStripMenuItem.Name = "SaveTECDataGraphImageToJPGToolStripMenuItem"
        Me.SaveTECDataGraphImageToJPGToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
        Me.SaveTECDataGraphImageToJPGToolStripMenuItem.Text = "Save TEC Data Graph Image to JPG File"
        '
        'SaveTECDataGraphImageToPNGFileToolStripMenuItem
        '
        Me.SaveTECDataGraphImageToPNGFileToolStripMenuItem.Name = "SaveTECDataGraphImageToPNGFileToolStripMenuItem"
        Me.SaveTECDataGraphImageToPNGFileToolStripMenuItem.Size = New System.Drawing.Size(309, 22)
        Me.SaveTECDataGraphImageToPNGFileToolStripMenuItem.Text = "Save TEC Data Graph Image to PNG File"
        '
        'CalibrationToolStripMenuItem
        '
        Me.CalibrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OnPlaneCalibrationToolStripMenuItem, Me.OffPlanePostProcessingCalibrationToolStripMenuItem})
        Me.CalibrationToolStripMenuItem.Name = "CalibrationToolStripMenuItem"
        Me.CalibrationToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.CalibrationToolStripMenuItem.Text = "Calibration"
        '
        'OnPlaneCalibrationToolStripMenuItem
        '
        Me.OnPlaneCalibrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OffsetCalibrationWithoutGlobalSkimToolStripMenuItem, Me.OffsetCalibrationWithGlobalSkimToolStripMenuItem, Me.ClearOnPlaneOffsetCoefficientsToolStripMenuItem})
        Me.OnPlaneCalibrationToolStripMenuItem.Name = "OnPlaneCalibrationToolStripMenuItem"
        Me.OnPlaneCalibrationToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.OnPlaneCalibrationToolStripMenuItem.Text = "On Plane Calibration"
        '
        'OffsetCalibrationWithoutGlobalSkimToolStripMenuItem
        '
        Me.OffsetCalibrationWithoutGlobalSkimToolStripMenuItem.Name = "OffsetCalibrationWithoutGlobalSkimToolStripMenuItem"
        Me.OffsetCalibrationWithoutGlobalSkimToolStripMenuItem.Size = New System.Drawing.Size(434, 22)
        Me.OffsetCalibrationWithoutGlobalSkimToolStripMenuItem.Text = "Offset Calibration without Global Skim (Recomended)"
        '
        'OffsetCalibrationWithGlobalSkimToolStripMenuItem
        '
        Me.OffsetCalibrationWithGlobalSkimToolStripMenuItem.Name = "OffsetCalibrationWithGlobalSkimToolStripMenuItem"
        Me.OffsetCalibrationWithGlobalSkimToolStripMenuItem.Size = New System.Drawing.Size(434, 22)
        Me.OffsetCalibrationWithGlobalSkimToolStripMenuItem.Text = "Offset Calibration with Global Skim (Use in large Dark Current Cases)"
        '
        'ClearOnPlaneOffsetCoefficientsToolStripMenuItem
        '
        Me.ClearOnPlaneOffsetCoefficientsToolStripMenuItem.Name = "ClearOnPlaneOffsetCoefficientsToolStripMenuItem"
        Me.ClearOnPlaneOffsetCoefficientsToolStripMenuItem.Size = New System.Drawing.Size(434, 22)
        Me.ClearOnPlaneOffsetCoefficientsToolStripMenuItem.Text = "Clear On Plane Offset Coefficients"
        '
        'OffPlanePostProcessingCalibrationToolStripMenuItem
        '
        Me.OffPlanePostProcessingCalibrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PerPixelOffsetCorrectionToolStripMenuItem, Me.PerPixelGainAndOffsetCalibrationToolStripMenuItem, Me.ClearCalibrationCoefficientsToolStripMenuItem, Me.SetGlobalGainAndOffsetToDefaultToolStripMenuItem, Me.SaveCalibrationCoefficientsToolStripMenuItem, Me.RestoreCalibrationCoefficientsToolStripMenuItem})
        Me.OffPlanePostProcessingCalibrationToolStripMenuItem.Name = "OffPlanePostProcessingCalibrationToolStripMenuItem"
        Me.OffPlanePostProcessingCalibrationToolStripMenuItem.Size = New System.Drawing.Size(270, 22)
        Me.OffPlanePostProcessingCalibrationToolStripMenuItem.Text = "Off Plane Post Processing Calibration"
        '
        'PerPixelOffsetCorrectionToolStripMenuItem
        '
        Me.PerPixelOffsetCorrectionToolStripMenuItem.Name = "PerPixelOffsetCorrectionToolStripMenuItem"
        Me.PerPixelOffsetCorrectionToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.PerPixelOffsetCorrectionToolStripMenuItem.Text = "Per Pixel Offset Calibration"
        '
        'PerPixelGainAndOffsetCalibrationToolStripMenuItem
        '
        Me.PerPixelGainAndOffsetCalibrationToolStripMenuItem.Name = "PerPixelGainAndOffsetCalibrationToolStripMenuItem"
        Me.PerPixelGainAndOffsetCalibrationToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.PerPixelGainAndOffsetCalibrationToolStripMenuItem.Text = "Per Pixel Gain and Offset Calibration"
        '
        'ClearCalibrationCoefficientsToolStripMenuItem
        '
        Me.ClearCalibrationCoefficientsToolStripMenuItem.Name = "ClearCalibrationCoefficientsToolStripMenuItem"
        Me.ClearCalibrationCoefficientsToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.ClearCalibrationCoefficientsToolStripMenuItem.Text = "Clear Calibration Coefficients"
        '
        'SetGlobalGainAndOffsetToDefaultToolStripMenuItem
        '
        Me.SetGlobalGainAndOffsetToDefaultToolStripMenuItem.Name = "SetGlobalGainAndOffsetToDefaultToolStripMenuItem"
        Me.SetGlobalGainAndOffsetToDefaultToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.SetGlobalGainAndOffsetToDefaultToolStripMenuItem.Text = "Set Global Gain and Offset to Default"
        '
        'SaveCalibrationCoefficientsToolStripMenuItem
        '
        Me.SaveCalibrationCoefficientsToolStripMenuItem.Name = "SaveCalibrationCoefficientsToolStripMenuItem"
        Me.SaveCalibrationCoefficientsToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.SaveCalibrationCoefficientsToolStripMenuItem.Text = "Save Calibration Coefficients"
        '
        'RestoreCalibrationCoefficientsToolStripMenuItem
        '
        Me.RestoreCalibrationCoefficientsToolStripMenuItem.Name = "RestoreCalibrationCoefficientsToolStripMenuItem"
        Me.RestoreCalibrationCoefficientsToolStripMenuItem.Size = New System.Drawing.Size(267, 22)
        Me.RestoreCalibrationCoefficientsToolStripMenuItem.Text = "Restore Calibration Coefficients"
        '
        'BoardSettingsToolStripMenuItem
        '
        Me.BoardSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EEPROMToolStripMenuItem, Me.FileSystemToolStripMenuItem})
        Me.BoardSettingsToolStripMenuItem.Name = "BoardSettingsToolStripMenuItem"
        Me.BoardSettingsToolStripMenuItem.Size = New System.Drawing.Size(95, 20)
        Me.BoardSettingsToolStripMenuItem.Text = "Board Settings"
        '
        'EEPROMToolStripMenuItem
        '
        Me.EEPROMToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveBoardRuntimeSettingsToEEPROMToolStripMenuItem, Me.RestoreBoardSettingsFromEEPROMToBoardRuntimeMemoryToolStripMenuItem})
        Me.EEPROMToolStripMenuItem.Name = "EEPROMToolStripMenuItem"
        Me.EEPROMToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.EEPROMToolStripMenuItem.Text = "EEPROM"
        '
        'SaveBoardRuntimeSettingsToEEPROMToolStripMenuItem
        '
        Me.SaveBoardRuntimeSettingsToEEPROMToolStripMenuItem.Name = "SaveBoardRuntimeSettingsToEEPROMToolStripMenuItem"
        Me.SaveBoardRuntimeSettingsToEEPROMToolStripMenuItem.Size = New System.Drawing.Size(448, 22)
        Me.SaveBoardRuntimeSettingsToEEPROMToolStripMenuItem.Text = "Save Board Runtime Settings to Board EEPROM"
        '
        'RestoreBoardSettingsFromEEPROMToBoardRuntimeMemoryToolStripMenuItem
        '
        Me.RestoreBoardSettingsFromEEPROMToBoardRuntimeMemoryToolStripMenuItem.Name = "RestoreBoardSettingsFromEEPROMToBoardRuntimeMemoryToolStripMenuItem"
        Me.RestoreBoardSettingsFromEEPROMToBoardRuntimeMemoryToolStripMenuItem.Size = New System.Drawing.Size(448, 22)
        Me.RestoreBoardSettingsFromEEPROMToBoardRuntimeMemoryToolStripMenuItem.Text = "Restore Board Settings from Board EEPROM to Board Runtime Memory"
        '
        'FileSystemToolStripMenuItem
        '
        Me.FileSystemToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveBoardRuntimeSettingsToPCFileSystemToolStripMenuItem, Me.RestoreBoardSettingsFromPCFileSystemToBoardRuntimeMemoryToolStripMenuItem})
        Me.FileSystemToolStripMenuItem.Name = "FileSystemToolStripMenuItem"
        Me.FileSystemToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.FileSystemToolStripMenuItem.Text = "File System"
        '
        'SaveBoardRuntimeSettingsToPCFileSystemToolStripMenuItem
        '
        Me.SaveBoardRuntimeSettingsToPCFileSystemToolStripMenuItem.Name = "SaveBoardRuntimeSettingsToPCFileSystemToolStripMenuItem"
        Me.SaveBoardRuntimeSettingsToPCFileSystemToolStripMenuItem.Size = New System.Drawing.Size(445, 22)
        Me.SaveBoardRuntimeSettingsToPCFileSystemToolStripMenuItem.Text = "Save Board Runtime Settings to PC File System"
        '
        'RestoreBoardSettingsFromPCFileSystemToBoardRuntimeMemoryToolStripMenuItem
        '
        Me.RestoreBoardSettingsFromPCFileSystemToBoardRuntimeMemoryToolStripMenuItem.Name = "RestoreBoardSettingsFromPCFileSystemToBoardRuntimeMemoryToolStripMenuItem"
        Me.RestoreBoardSettingsFromPCFileSystemToBoardRuntimeMemoryToolStripMenuItem.Size = New System.Drawing.Size(445, 22)
        Me.RestoreBoardSettingsFromPCFileSystemToBoardRuntimeMemoryToolStripMenuItem.Text = "Restore Board Settings from PC File System to Board Runtime Memory"
        '
        'ModeToolStripMenuItem
        '
        Me.ModeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PixelModeToolStripMenuItem, Me.SpectrometerModeToolStripMenuItem, Me.SetSpectrometerWavelengthRangeToolStripMenuItem})
        Me.ModeToolStripMenuItem.Name = "ModeToolStripMenuItem"
        Me.ModeToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.ModeToolStripMenuItem.Text = "Mode"
        '
        'PixelModeToolStripMenuItem
        '
        Me.PixelModeToolStripMenuItem.Name = "PixelModeToolStripMenuItem"
        Me.PixelModeToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.PixelModeToolStripMenuItem.Text = "Pixel Mode"
        '
        'SpectrometerModeToolStripMenuItem
        '
        Me.SpectrometerModeToolStripMenuItem.Name = "SpectrometerModeToolStripMenuItem"
        Me.SpectrometerModeToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.SpectrometerModeToolStripMenuItem.Text = "Spectrometer Mode"
        '
        'SetSpectrometerWavelengthRangeToolStripMenuItem
        '
        Me.SetSpectrometerWavelengthRangeToolStripMenuItem.Name = "SetSpectrometerWavelengthRangeToolStripMenuItem"
        Me.SetSpectrometerWavelengthRangeToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
        Me.SetSpectrometerWavelengthRangeToolStripMenuItem.Text = "Set Spectrometer Wavelength Range"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetupAutoToolStripMenuItem, Me.DisplayDetectorResponseUniformityToolStripMenuItem, Me.DisplayDetectorDarkCurrentUniformityToolStripMenuItem, Me.EstimateAndDisplayDetectorImpedancesToolStripMenuItem, Me.BlackbodyCalculatorToolStripMenuItem, Me.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem, Me.DisplayDetectorBurnInDialogToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'SetupAutoToolStripMenuItem
        '
        Me.SetupAutoToolStripMenuItem.Name = "SetupAutoToolStripMenuItem"
        Me.SetupAutoToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.SetupAutoToolStripMenuItem.Text = "Setup Auto Offset Correction"
        '
        'DisplayDetectorResponseUniformityToolStripMenuItem
        '
        Me.DisplayDetectorResponseUniformityToolStripMenuItem.Name = "DisplayDetectorResponseUniformityToolStripMenuItem"
        Me.DisplayDetectorResponseUniformityToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.DisplayDetectorResponseUniformityToolStripMenuItem.Text = "Display Detector Response Uniformity"
        '
        'DisplayDetectorDarkCurrentUniformityToolStripMenuItem
        '
        Me.DisplayDetectorDarkCurrentUniformityToolStripMenuItem.Name = "DisplayDetectorDarkCurrentUniformityToolStripMenuItem"
        Me.DisplayDetectorDarkCurrentUniformityToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.DisplayDetectorDarkCurrentUniformityToolStripMenuItem.Text = "Display On-Plane Detector Dark Current Coefficients"
        '
        'EstimateAndDisplayDetectorImpedancesToolStripMenuItem
        '
        Me.EstimateAndDisplayDetectorImpedancesToolStripMenuItem.Name = "EstimateAndDisplayDetectorImpedancesToolStripMenuItem"
        Me.EstimateAndDisplayDetectorImpedancesToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.EstimateAndDisplayDetectorImpedancesToolStripMenuItem.Text = "Estimate and Display Detector Impedances"
        '
        'BlackbodyCalculatorToolStripMenuItem
        '
        Me.BlackbodyCalculatorToolStripMenuItem.Name = "BlackbodyCalculatorToolStripMenuItem"
        Me.BlackbodyCalculatorToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.BlackbodyCalculatorToolStripMenuItem.Text = "Blackbody Calculator"
        '
        'SuppressBoardCommunicationsPopupDialogsToolStripMenuItem
        '
        Me.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Name = "SuppressBoardCommunicationsPopupDialogsToolStripMenuItem"
        Me.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.SuppressBoardCommunicationsPopupDialogsToolStripMenuItem.Text = "Suppress Board Communications Error Pop-up Dialogs"
        '
        'DisplayDetectorBurnInDialogToolStripMenuItem
        '
        Me.DisplayDetectorBurnInDialogToolStripMenuItem.Name = "DisplayDetectorBurnInDialogToolStripMenuItem"
        Me.DisplayDetectorBurnInDialogToolStripMenuItem.Size = New System.Drawing.Size(363, 22)
        Me.DisplayDetectorBurnInDialogToolStripMenuItem.Text = "Display Array Burn In Dialog"
        '
        'AutoCorrectOFFToolStripMenuItem
        '
        Me.AutoCorrectOFFToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.AutoCorrectOFFToolStripMenuItem.Name = "AutoCorrectOFFToolStripMenuItem"
        Me.AutoCorrectOFFToolStripMenuItem.Size = New System.Drawing.Size(146, 20)
        Me.AutoCorrectOFFToolStripMenuItem.Text = "Auto Offset Correct OFF"
        '
        'WriteBoardInfoToolStripMenuItem
        '
        Me.WriteBoardInfoToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.WriteBoardInfoToolStripMenuItem.Name = "WriteBoardInfoToolStripMenuItem"
        Me.WriteBoardInfoToolStripMenuItem.Size = New System.Drawing.Size(99, 20)
        Me.WriteBoardInfoToolStripMenuItem.Text = "WriteBoardInfo"
        '
        'GraphDisplayOptionsToolStripMenuItem
        '
        Me.GraphDisplayOptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StandalonePixelStreamChartToolStripMenuItem, Me.ToolStripSeparator1, Me.EmbeddedPushbroomImageToolStripMenuItem, Me.StandalonePushbroomeImageToolStripMenuItem})
        Me.GraphDisplayOptionsToolStripMenuItem.Name = "GraphDisplayOptionsToolStripMenuItem"
        Me.GraphDisplayOptionsToolStripMenuItem.Size = New System.Drawing.Size(137, 20)
        Me.GraphDisplayOptionsToolStripMenuItem.Text = "Graph Display Options"
        '
        'StandalonePixelStreamChartToolStripMenuItem
        '
        Me.StandalonePixelStreamChartToolStripMenuItem.Name = "StandalonePixelStreamChartToolStripMenuItem"
        Me.StandalonePixelStreamChartToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.StandalonePixelStreamChartToolStripMenuItem.Text = "Standalone Pixel Stream Chart"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(237, 6)
        '
        'EmbeddedPushbroomImageToolStripMenuItem
        '
        Me.EmbeddedPushbroomImageToolStripMenuItem.Name = "EmbeddedPushbroomImageToolStripMenuItem"
        Me.EmbeddedPushbroomImageToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.EmbeddedPushbroomImageToolStripMenuItem.Text = "Embedded Pushbroom Image"
        '
        'StandalonePushbroomeImageToolStripMenuItem
        '
        Me.StandalonePushbroomeImageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PB256X256ToolStripMenuItem, Me.PB512X256ToolStripMenuItem, Me.PB768X256ToolStripMenuItem, Me.PB512X512ToolStripMenuItem, Me.PB1024X512ToolStripMenuItem})
        Me.StandalonePushbroomeImageToolStripMenuItem.Name = "StandalonePushbroomeImageToolStripMenuItem"
        Me.StandalonePushbroomeImageToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.StandalonePushbroomeImageToolStripMenuItem.Text = "Standalone Pushbroome Image"
        '
        'PB256X256ToolStripMenuItem
        '
        Me.PB256X256ToolStripMenuItem.Name = "PB256X256ToolStripMenuItem"
        Me.PB256X256ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.PB256X256ToolStripMenuItem.Text = "256 x 256"
        '
        'PB512X256ToolStripMenuItem
        '
        Me.PB512X256ToolStripMenuItem.Name = "PB512X256ToolStripMenuItem"
        Me.PB512X256ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.PB512X256ToolStripMenuItem.Text = "512 x 256"
        '
        'PB768X256ToolStripMenuItem
        '
        Me.PB768X256ToolStripMenuItem.Name = "PB768X256ToolStripMenuItem"
        Me.PB768X256ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.PB768X256ToolStripMenuItem.Text = "768 x 256"
        '
        'PB512X512ToolStripMenuItem
        '
        Me.PB512X512ToolStripMenuItem.Name = "PB512X512ToolStripMenuItem"
        Me.PB512X512ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.PB512X512ToolStripMenuItem.Text = "512 x 512"
        '
        'PB1024X512ToolStripMenuItem
        '
        Me.PB1024X512ToolStripMenuItem.Name = "PB1024X512ToolStripMenuItem"
        Me.PB1024X512ToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.PB1024X512ToolStripMenuItem.Text = "1024 x 512"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'TORLEVO_TabControl
        '
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_FileOperations)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_Communication)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_BoardSettings)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_IntegrationControl)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_Biases)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_PixelUniformity)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_BadPixel)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_Readout)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_TECControl)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_ExtTrigger)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_OutputTrigger)
        Me.TORLEVO_TabControl.Controls.Add(Me.TabPage_UserEEPROM)
        Me.TORLEVO_TabControl.Location = New System.Drawing.Point(0, 524)
        Me.TORLEVO_TabControl.Name = "TORLEVO_TabControl"
        Me.TORLEVO_TabControl.SelectedIndex = 0
        Me.TORLEVO_TabControl.Size = New System.Drawing.Size(1008, 177)
        Me.TORLEVO_TabControl.TabIndex = 3
        '
        'TabPage_FileOperations
        '
        Me.TabPage_FileOperations.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPage_FileOperations.Controls.Add(Me.GroupBox8)
        Me.TabPage_FileOperations.Controls.Add(Me.GroupBox7)
        Me.TabPage_FileOperations.Controls.Add(Me.GroupBox6)
        Me.TabPage_FileOperations.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_FileOperations.Name = "TabPage_FileOperations"
        Me.TabPage_FileOperations.Size = New System.Drawing.Size(1000, 151)
        Me.TabPage_FileOperations.TabIndex = 7
        Me.TabPage_FileOperations.Text = "File Operations"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.savetecchart_png_Button)
        Me.GroupBox8.Controls.Add(Me.savepixelchart_png_Button)
        Me.GroupBox8.Controls.Add(Me.savetecchart_jpg_Button)
        Me.GroupBox8.Controls.Add(Me.savepixelchart_jpg_Button)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(637, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(294, 131)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "SAVE GRAPH TO FILE OPERATIONS"
        '
        'savetecchart_png_Button
        '
        Me.savetecchart_png_Button.Location = New System.Drawing.Point(18, 97)
        Me.savetecchart_png_Button.Name = "savetecchart_png_Button"
        Me.savetecchart_png_Button.Size = New System.Drawing.Size(260, 20)
        Me.savetecchart_png_Button.TabIndex = 5
        Me.savetecchart_png_Button.Text = "Save TEC Graph to PNG"
        Me.savetecchart_png_Button.UseVisualStyleBackColor = True
        '
        'savepixelchart_png_Button
        '
        Me.savepixelchart_png_Button.Location = New System.Drawing.Point(18, 45)
        Me.savepixelchart_png_Button.Name = "savepixelchart_png_Button"
        Me.savepixelchart_png_Button.Size = New System.Drawing.Size(260, 20)
        Me.savepixelchart_png_Button.TabIndex = 4
        Me.savepixelchart_png_Button.Text = "Save Pixel Stream Graph to PNG"
        Me.savepixelchart_png_Button.UseVisualStyleBackColor = True
        '
        'savetecchart_jpg_Button
        '
        Me.savetecchart_jpg_Button.Location = New System.Drawing.Point(18, 71)
        Me.savetecchart_jpg_Button.Name = "savetecchart_jpg_Button"
        Me.savetecchart_jpg_Button.Size = New System.Drawing.Size(260, 20)
        Me.savetecchart_jpg_Button.TabIndex = 3
        Me.savetecchart_jpg_Button.Text = "Save TEC Graph to JPG"
        Me.savetecchart_jpg_Button.UseVisualStyleBackColor = True
        '
        'savepixelchart_jpg_Button
        '
        Me.savepixelchart_jpg_Button.Location = New System.Drawing.Point(18, 19)
        Me.savepixelchart_jpg_Button.Name = "savepixelchart_jpg_Button"
        Me.savepixelchart_jpg_Button.Size = New System.Drawing.Size(260, 20)
        Me.savepixelchart_jpg_Button.TabIndex = 3
        Me.savepixelchart_jpg_Button.Text = "Save Pixel Stream Graph to JPG"
        Me.savepixelchart_jpg_Button.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.convertTECdatafile_Button)
        Me.GroupBox7.Controls.Add(Me.TECDataLogging2File_Button)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(328, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(294, 131)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "TEC DATA FILE OPERATIONS"
        '
        'convertTECdatafile_Button
        '
        Me.convertTECdatafile_Button.Location = New System.Drawing.Point(22, 83)
        Me.convertTECdatafile_Button.Name = "convertTECdatafile_Button"
        Me.convertTECdatafile_Button.Size = New System.Drawing.Size(252, 26)
        Me.convertTECdatafile_Button.TabIndex = 3
        Me.convertTECdatafile_Button.Text = "Convert Saved Binary File to CSV Format"
        Me.convertTECdatafile_Button.UseVisualStyleBackColor = True
        '
        'TECDataLogging2File_Button
        '
        Me.TECDataLogging2File_Button.Location = New System.Drawing.Point(22, 20)
        Me.TECDataLogging2File_Button.Name = "TECDataLogging2File_Button"
        Me.TECDataLogging2File_Button.Size = New System.Drawing.Size(252, 26)
        Me.TECDataLogging2File_Button.TabIndex = 3
        Me.TECDataLogging2File_Button.Text = "Display TEC Data Logging Dialog"
        Me.TECDataLogging2File_Button.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.displayfileops_Button)
        Me.GroupBox6.Controls.Add(Me.readbinaryheader_Button)
        Me.GroupBox6.Controls.Add(Me.convertdatafile_Button)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(17, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(294, 131)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "PIXEL DATA FILE OPERATIONS"
        '
        'displayfileops_Button
        '
        Me.displayfileops_Button.Location = New System.Drawing.Point(20, 19)
        Me.displayfileops_Button.Name = "displayfileops_Button"
        Me.displayfileops_Button.Size = New System.Drawing.Size(252, 26)
        Me.displayfileops_Button.TabIndex = 0
        Me.displayfileops_Button.Text = "Display Data Acquisition Dialog"
        Me.displayfileops_Button.UseVisualStyleBackColor = True
        '
        'readbinaryheader_Button
        '
        Me.readbinaryheader_Button.Location = New System.Drawing.Point(20, 51)
        Me.readbinaryheader_Button.Name = "readbinaryheader_Button"
        Me.readbinaryheader_Button.Size = New System.Drawing.Size(252, 26)
        Me.readbinaryheader_Button.TabIndex = 2
        Me.readbinaryheader_Button.Text = "Display Data File Header Information"
        Me.readbinaryheader_Button.UseVisualStyleBackColor = True
        '
        'convertdatafile_Button
        '
        Me.convertdatafile_Button.Location = New System.Drawing.Point(20, 83)
        Me.convertdatafile_Button.Name = "convertdatafile_Button"
        Me.convertdatafile_Button.Size = New System.Drawing.Size(252, 26)
        Me.convertdatafile_Button.TabIndex = 1
        Me.convertdatafile_Button.Text = "Convert Saved Binary File to CSV Format"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
End Class
