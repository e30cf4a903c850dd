' Holds the state and control references for a Windows Forms window class named TORLEVO. Private
' numeric fields keep values between event calls. Friend WithEvents fields hold the menu items,
' timers, labels, group boxes, buttons, text box, radio buttons, check box and two ProEssentials
' charts. Because these fields are WithEvents, any method with a Handles clause on them receives
' their events, and that binding follows whichever object is currently assigned to the field.
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports System.ComponentModel
Imports ArrayBoardR6_Lib
Imports Gigasoft.ProEssentials.Enums

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TORLEVO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' None of these numeric fields has an initialiser, so each starts at zero, the VB default,
    ''' until a method assigns it, and keeps its value for the life of the form instance.
    ''' </summary>
    Private TETempData As Single
    Private counttime As Single
    Private TECcounttime As Single
    Private exttrigrepeat As Integer
    Private maxYval As Single
    Private minYval As Single
    Private TECsamplenumber As Single
    Private timemeas As Double
    Private TECcalcval As Integer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are Friend rather than Private, so other code in the same assembly can reach these
    ''' controls directly.
    ''' </summary>
    Friend WithEvents DisplayDetectorDarkCurrentUniformityToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EstimateAndDisplayDetectorImpedancesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DisplayDetectorBurnInDialogToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread. A Tick handler can therefore
    ''' update these labels and charts without Invoke, but a slow handler freezes the window.
    ''' </summary>
    Friend WithEvents TEC_Logging_Timer As System.Windows.Forms.Timer
    Friend WithEvents DataLogging_Timer As System.Windows.Forms.Timer
    Friend WithEvents EEPROM_Lockout_Label As Label
    Friend WithEvents UserEEPROM_GroupBox As GroupBox
    Friend WithEvents biasdisabled_Label As Label
    Friend WithEvents int_slider_Label As Label
    Friend WithEvents TEC_extTrig_Label As Label
    Friend WithEvents autocorrect_Button As Button
    Friend WithEvents SetupAutoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AutoCorrectOFFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Autocorrect_Timer As System.Windows.Forms.Timer
    Friend WithEvents interval_2p0_RadioButton As RadioButton
    Friend WithEvents interval_0p5_RadioButton As RadioButton
    Friend WithEvents AutoPoll_CheckBox As CheckBox
    Friend WithEvents ReadoutGroupBox As GroupBox
    Friend WithEvents GSKIMBiasBox As GroupBox
    Friend WithEvents DACVoltagesGroup As GroupBox
    Friend WithEvents DETCOMGroupBox As GroupBox
    Friend WithEvents Label48 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents GraphDisplayOptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StandalonePixelStreamChartToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EmbeddedPushbroomImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StandalonePushbroomeImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PB256X256ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PB512X256ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PB768X256ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PB512X512ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PB1024X512ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents inttime_SetVal_Box As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents autoOffset_Button As Button
    ''' <summary>
    ''' Pesgo is the ProEssentials scientific graph control, from the same library whose Enums
    ''' namespace is imported above.
    ''' </summary>
    Friend WithEvents GraphArray As Gigasoft.ProEssentials.Pesgo
    Friend WithEvents TECStripchart As Gigasoft.ProEssentials.Pesgo
End Class
