Option Strict Off
Option Explicit On

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The plot forms are Nothing until assigned, so code that uses them must check for Nothing
    ''' first.
    ''' </summary>
    Public m_frmPlotA As FormPlotInputA
    Public m_frmPlotB As FormPlotInputB
    Public m_frmPlotEquation As FormPlotEquation

    ''' <summary>
    ''' Starts at 0, the same value as TACH_MODE, so until code assigns it, a comparison with
    ''' TACH_MODE is True and one with COUNTER_MODE is False.
    ''' </summary>
    Public m_bytMeterMode As Byte

    ''' <summary>
    ''' Like every enum field, this starts at the underlying value 0 until assigned, whether or not
    ''' TACH_MODELS names a member with that value.
    ''' </summary>
    Public m_enmTachModel As TACH_MODELS

    ''' <summary>
    ''' Each path begins with a backslash, so appending it to a folder path gives a path inside that
    ''' folder. A folder path that already ends in a separator would produce a doubled backslash.
    ''' </summary>
    Public Const CFG_FILENAME As String = "\Torranix.cfg"
    ''' <summary>
    ''' For example, a base folder "C:\Data" joined with &amp; gives "C:\Data\Database Files".
    ''' </summary>
    Public Const DEFAULT_DATABASE_FILES As String = "\Database Files"
    ''' <summary>
    ''' This constant spans two folder levels, so joining it to a base folder gives a path two
    ''' folders below that base, ending in Log Files.
    ''' </summary>
    Public Const DEFAULT_LOG_FILES As String = "\Torranix Tachlink\Log Files"
    '-----------------------------------------------------------------------------------------------------------

    '********************************************************************************
    '* GLOBAL CONSTANT DECLARATIONS 
    '********************************************************************************

#Region "Meter mode values"
    ''' <summary>
    ''' These constants are Byte, the same type as m_bytMeterMode, so comparing the field with them
    ''' needs no conversion.
    ''' </summary>
    Public Const TACH_MODE As Byte = 0
    ''' <summary>
    ''' TACH_MODE and COUNTER_MODE are the only two named values, and a Byte can hold 2 through 255,
    ''' so when a test for one of them fails, the value is not proven to be the other.
    ''' </summary>
    Public Const COUNTER_MODE As Byte = 1
#End Region

#Region "Digital outputs values"
    ''' <summary>
    ''' A Public Const is copied into each caller's code at compile time, so a change to 4 here
    ''' reaches code in other assemblies only after that code is rebuilt.
    ''' </summary>
    Public Const MAX_DIGITAL_OUTPUTS As Integer = 4
#End Region


    ''' <summary>
    ''' Starts False, and a Boolean has no separate unset state, so False can mean either that
    ''' nothing changed or that the field was never assigned.
    ''' </summary>
    Public m_blnSetpointChanged As Boolean

    ''' <summary>
    ''' Both codes are Nothing until assigned. The = operator treats Nothing as an empty string, but
    ''' calling a String member on either one before assignment throws a NullReferenceException.
    ''' </summary>
    Public strSystemSecurityCode As String
    Public strFactorySecurityCode As String

    '****************************************************************
    '* PRIVATE VARIABLES DECLARATIONS
    '****************************************************************

    Private Const SYSTEM_TIMER_TICK As Double = 0.2

    ''' <summary>
    ''' At class level Dim declares Private fields. These three are visible only inside FormMain,
    ''' unlike the Public fields around them.
    ''' </summary>
    Dim m_intMsgTimeoutCtr As Integer
    ''' <summary>
    ''' Starts False like every Boolean field. Its name does not make it True on a first pass; only
    ''' an assignment does.
    ''' </summary>
    Dim m_blnFirstPass As Boolean
    ''' <summary>
    ''' Starts at 0 until assigned, the same as m_intMsgTimeoutCtr above it.
    ''' </summary>
    Dim m_intStatusDisplayTime As Integer

    ''' <summary>
    ''' Public and held per instance, so code outside the form can set it. It starts False.
    ''' </summary>
    Public m_blnIgnoreChanges As Boolean


    ''' <summary>
    ''' Shared fields hold one copy for the whole program, not one per FormMain instance. Every
    ''' instance of the form reads and writes the same setup values.
    ''' </summary>
    Public Shared stDigitalInputSetup As DigitalInputSetup
    ''' <summary>
    ''' Because these fields are Shared, code anywhere can reach each one through the class name,
    ''' such as FormMain.stAnalogOutputSetup, without holding a form instance.
    ''' </summary>
    Public Shared stAnalogOutputSetup As AnalogOutputSetup
    Public Shared stVerifySetup As VerifySetup

    ''' <summary>
    ''' Both flags start False until code sets them.
    ''' </summary>
    Public m_blnVerifyMode As Boolean
    Public m_blnDiagnosticsMode As Boolean

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a different object to one
    ''' of these fields detaches the handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents lblAnalogOutputMaxValue As System.Windows.Forms.Label

''' <summary>
''' Shared and of the form's own type, so it holds at most one FormMain reference for the whole
''' program. It is Nothing until code assigns it.
''' </summary>
Private Shared m_vb6FormDefInstance As FormMain
''' <summary>
''' A Shared Boolean that starts False and holds one value for all instances, like the field above
''' it.
''' </summary>
Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' The EditDouble, EditString, DisplayDouble, DisplayString, ModeComboBox, SwitchLed and
    ''' SwitchPanel fields come from the Standard namespace of an instrumentation control library.
    ''' Friend makes each one reachable from any code in the same assembly, not only from this form.
    ''' </summary>
    Friend WithEvents EditDoubleDigOutputTurnOffDelayTime As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents lblDigOutputTurnOffDelayTime As System.Windows.Forms.Label
    Friend WithEvents lblAnalogOutputRange As System.Windows.Forms.Label
    Friend WithEvents EditDoubleDigOutputTurnOnDelayTime As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents ModeComboBoxDirection As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents DisplayStringInputA As Solvonex.Instrumentation.Standard.DisplayString
    Friend WithEvents DisplayStringInputB As Solvonex.Instrumentation.Standard.DisplayString
    Friend WithEvents lblDigOutputTurnOnDelayTime As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents EditStringEquationUnits As Solvonex.Instrumentation.Standard.EditString
    Friend WithEvents DisplayStringEquation As Solvonex.Instrumentation.Standard.DisplayString
    Friend WithEvents DisplayDoubleEquation As Solvonex.Instrumentation.Standard.DisplayDouble
    Friend WithEvents TabPageVerify As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDiagnostics As System.Windows.Forms.TabPage
    Friend WithEvents lblVerifyInputA As System.Windows.Forms.Label
    Friend WithEvents DisplayDoubleInputB As Solvonex.Instrumentation.Standard.DisplayDouble
    Friend WithEvents EditDoubleVerifyInputA As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents lblVerifyInputB As System.Windows.Forms.Label
    Friend WithEvents EditDoubleVerifyInputB As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents TabPageDigInputSetup As System.Windows.Forms.TabPage
    Friend WithEvents SwitchLedDig1 As Solvonex.Instrumentation.Standard.SwitchLed
    Friend WithEvents SwitchLedDig2 As Solvonex.Instrumentation.Standard.SwitchLed
    Friend WithEvents ModeComboBoxKeyboardLock As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents SwitchLedRelay1 As Solvonex.Instrumentation.Standard.SwitchLed
    Friend WithEvents EditDoubleAvgPeriod As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents SwitchLedRelay2 As Solvonex.Instrumentation.Standard.SwitchLed
    ''' <summary>
    ''' MainMenu and MenuItem are the older Windows Forms menu types. A MenuItem raises Click, which
    ''' a Handles clause on this WithEvents field can bind to.
    ''' </summary>
    Friend WithEvents MenuProgramExit As System.Windows.Forms.MenuItem
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents SwitchPanelDiagnosticsMode As Solvonex.Instrumentation.Standard.SwitchPanel
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents SwitchPanelVerifyMode As Solvonex.Instrumentation.Standard.SwitchPanel
    Friend WithEvents MenuProgramAbout As System.Windows.Forms.MenuItem
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents TabPageAnalogOutputCalibration As System.Windows.Forms.TabPage
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents EditDoubleUncalibratedPosMax As Solvonex.Instrumentation.Standard.EditDouble
    ''' <summary>
    ''' StatusBarPanel belongs to the older StatusBar control, and it shows text only after it is
    ''' added to a StatusBar's Panels collection.
    ''' </summary>
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' A StatusBar draws its Panels only while ShowPanels is True. Otherwise it shows its own Text
    ''' property.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents EditDoubleUncalibratedNegMax As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents EditStringBUnits As Solvonex.Instrumentation.Standard.EditString
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblBMinMax As System.Windows.Forms.Label
    Friend WithEvents EditDoubleBNormalization As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents EditDoubleCalibratedPosMax As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoubleBMinFrequency As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ModeComboBoxInputBType As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxInputB As System.Windows.Forms.GroupBox
    Friend WithEvents lblAMinMax As System.Windows.Forms.Label
    Friend WithEvents EditDoubleAMinFrequency As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents ModeComboBoxInputAType As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents EditDoubleANormalization As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents EditStringAUnits As Solvonex.Instrumentation.Standard.EditString
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxInputA As System.Windows.Forms.GroupBox
    Friend WithEvents EditStringNewSecurityCode As Solvonex.Instrumentation.Standard.EditString
    Friend WithEvents EditDoubleCalibratedNegMax As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents ModeComboBoxAlarmHoldOff As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents lblPosMaxResult As System.Windows.Forms.Label
    Friend WithEvents lblNegMaxResult As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents EditDoubleUncalibratedPosMin As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents lblPosMinResult As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset As System.Windows.Forms.Button
    Friend WithEvents EditDoubleAnalogOutputMaxValue As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoubleCalibratedPosMin As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoubleCalibratedNegMin As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoubleAnalogOutputMinValue As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lblNegMinResult As System.Windows.Forms.Label
    Friend WithEvents EditDoubleUncalibratedNegMin As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents ModeComboBoxAnalogOutputRange As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuProgramCommPort As System.Windows.Forms.MenuItem
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TabPagePlotting As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A CheckBox raises CheckedChanged both when the user clicks it and when code sets Checked.
    ''' Setting Checked from code therefore also runs any handler bound to it.
    ''' </summary>
    Friend WithEvents chkPlotInputA As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlotInputB As System.Windows.Forms.CheckBox
    Friend WithEvents ModeComboBoxAnalogOutputSource As Solvonex.Instrumentation.Standard.ModeComboBox
    ''' <summary>
    ''' The same CheckedChanged rule applies here as to the other plot check boxes.
    ''' </summary>
    Friend WithEvents chkPlotEquation As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageSecurity As System.Windows.Forms.TabPage
    Friend WithEvents lblDigOutputLatchMode As System.Windows.Forms.Label
    Friend WithEvents ModeComboBoxDigOutput As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents EditDoublePlotInputALowLimit As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents ModeComboBoxDigOutputSource As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents ModeComboBoxDigOutputLatchMode As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents EditDoubleDigOutputSetpoint1 As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoubleDigOutputSetpoint2 As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents lblDigOutputSwitching As System.Windows.Forms.Label
    Friend WithEvents ModeComboBoxDigOutputSwitching As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents TabPageDigOutputSetup As System.Windows.Forms.TabPage
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TabPageAnalogOutputSetup As System.Windows.Forms.TabPage
    Friend WithEvents EditDoublePlotInputAHighLimit As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents ModeComboBoxEquation As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents lblAnalogOutputMinValue As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents EditDoublePlotInputBHighLimit As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoublePlotInputBLowLimit As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents EditDoublePlotEquationHighLimit As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents ModeComboBoxAveraging As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents EditDoublePlotEquationLowLimit As Solvonex.Instrumentation.Standard.EditDouble
    ''' <summary>
    ''' The same CheckedChanged rule applies as for the plot check boxes, so restoring this box's
    ''' state from code triggers its handler too.
    ''' </summary>
    Friend WithEvents chkDataLogging As System.Windows.Forms.CheckBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents EditDoubleLogicHighLevel As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents DisplayDoublePlotInputASpan As Solvonex.Instrumentation.Standard.DisplayDouble
    Friend WithEvents DisplayDoublePlotInputBSpan As Solvonex.Instrumentation.Standard.DisplayDouble
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DisplayDoublePlotEquationSpan As Solvonex.Instrumentation.Standard.DisplayDouble
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MenuProgramDatabaseOpen As System.Windows.Forms.MenuItem
    Friend WithEvents EditDoubleLogicLowLevel As Solvonex.Instrumentation.Standard.EditDouble
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DisplayDoubleInputA As Solvonex.Instrumentation.Standard.DisplayDouble
    ''' <summary>
    ''' Unlike the other instrumentation controls, this one comes from the Professional namespace of
    ''' the same library.
    ''' </summary>
    Friend WithEvents MatrixLedsOutputStatus As Solvonex.Instrumentation.Professional.MatrixLeds
    Friend WithEvents LedComm As Solvonex.Instrumentation.Standard.Led
    Friend WithEvents lblInputA As System.Windows.Forms.Label
    Friend WithEvents lblInputB As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the thread that runs the form's message loop. A Tick
    ''' handler can therefore update controls directly, but the UI does not respond while the
    ''' handler runs.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TabPageMain As System.Windows.Forms.TabPage
    ''' <summary>
    ''' This is the same Timer type as Timer1, so its Tick events queue behind other UI messages and
    ''' never run at the same time as Timer1's handler.
    ''' </summary>
    Friend WithEvents RcvMsgTimeoutTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' The TabPage fields above appear only after they are added to a TabControl's TabPages
    ''' collection; declaring them here does not place them on the form.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
#End Region

End Class
