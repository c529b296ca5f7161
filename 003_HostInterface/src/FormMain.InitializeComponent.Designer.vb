Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim MatrixLed1 As Solvonex.Classes.MatrixLed = New Solvonex.Classes.MatrixLed
        Dim MatrixLed2 As Solvonex.Classes.MatrixLed = New Solvonex.Classes.MatrixLed
        Dim MatrixLed3 As Solvonex.Classes.MatrixLed = New Solvonex.Classes.MatrixLed
        Dim MatrixLed4 As Solvonex.Classes.MatrixLed = New Solvonex.Classes.MatrixLed
        Dim MatrixLed5 As Solvonex.Classes.MatrixLed = New Solvonex.Classes.MatrixLed
        Dim ModeComboBoxItem1 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem2 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem3 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem4 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem5 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem6 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem7 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem8 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem9 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem10 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem11 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem12 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem13 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem14 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem15 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem16 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem17 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem18 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem19 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem20 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem21 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem22 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem23 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem24 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem25 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem26 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem27 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem28 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem29 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem30 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem31 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem32 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem33 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem34 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem35 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim ModeComboBoxItem36 As Solvonex.Classes.ModeComboBoxItem = New Solvonex.Classes.ModeComboBoxItem
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormMain))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RcvMsgTimeoutTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageMain = New System.Windows.Forms.TabPage
        Me.DisplayStringEquation = New Solvonex.Instrumentation.Standard.DisplayString
        Me.DisplayStringInputB = New Solvonex.Instrumentation.Standard.DisplayString
        Me.DisplayStringInputA = New Solvonex.Instrumentation.Standard.DisplayString
        Me.DisplayDoubleEquation = New Solvonex.Instrumentation.Standard.DisplayDouble
        Me.DisplayDoubleInputB = New Solvonex.Instrumentation.Standard.DisplayDouble
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblInputB = New System.Windows.Forms.Label
        Me.lblInputA = New System.Windows.Forms.Label
        Me.LedComm = New Solvonex.Instrumentation.Standard.Led
        Me.MatrixLedsOutputStatus = New Solvonex.Instrumentation.Professional.MatrixLeds
        Me.DisplayDoubleInputA = New Solvonex.Instrumentation.Standard.DisplayDouble
        Me.TabPageDigInputSetup = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.ModeComboBoxMeterMode = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.EditStringEquationUnits = New Solvonex.Instrumentation.Standard.EditString
        Me.ModeComboBoxDirection = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.EditDoubleAvgPeriod = New Solvonex.Instrumentation.Standard.EditDouble
        Me.GroupBoxInputB = New System.Windows.Forms.GroupBox
        Me.lblInputBType = New System.Windows.Forms.Label
        Me.EditDoubleBMinFrequency = New Solvonex.Instrumentation.Standard.EditDouble
        Me.lblBMinMax = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.EditStringBUnits = New Solvonex.Instrumentation.Standard.EditString
        Me.EditDoubleBNormalization = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label30 = New System.Windows.Forms.Label
        Me.ModeComboBoxInputBType = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.GroupBoxInputA = New System.Windows.Forms.GroupBox
        Me.lblInputAType = New System.Windows.Forms.Label
        Me.EditDoubleAMinFrequency = New Solvonex.Instrumentation.Standard.EditDouble
        Me.lblAMinMax = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.EditStringAUnits = New Solvonex.Instrumentation.Standard.EditString
        Me.EditDoubleANormalization = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label11 = New System.Windows.Forms.Label
        Me.ModeComboBoxInputAType = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.ModeComboBoxEquation = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblAvgPeriod = New System.Windows.Forms.Label
        Me.ModeComboBoxAveraging = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.lblAveraging = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.EditDoubleLogicHighLevel = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label6 = New System.Windows.Forms.Label
        Me.EditDoubleLogicLowLevel = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPageDigOutputSetup = New System.Windows.Forms.TabPage
        Me.lblDigOutputTurnOffDelayTime = New System.Windows.Forms.Label
        Me.EditDoubleDigOutputTurnOffDelayTime = New Solvonex.Instrumentation.Standard.EditDouble
        Me.ModeComboBoxDigOutput = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ModeComboBoxDigOutputSwitching = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.lblDigOutputSwitching = New System.Windows.Forms.Label
        Me.EditDoubleDigOutputSetpoint2 = New Solvonex.Instrumentation.Standard.EditDouble
        Me.EditDoubleDigOutputSetpoint1 = New Solvonex.Instrumentation.Standard.EditDouble
        Me.lblDigOutputTurnOnDelayTime = New System.Windows.Forms.Label
        Me.EditDoubleDigOutputTurnOnDelayTime = New Solvonex.Instrumentation.Standard.EditDouble
        Me.ModeComboBoxDigOutputLatchMode = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.lblDigOutputLatchMode = New System.Windows.Forms.Label
        Me.ModeComboBoxDigOutputSource = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TabPageAnalogOutputSetup = New System.Windows.Forms.TabPage
        Me.lblAnalogOutputMaxValue = New System.Windows.Forms.Label
        Me.lblAnalogOutputMinValue = New System.Windows.Forms.Label
        Me.EditDoubleAnalogOutputMaxValue = New Solvonex.Instrumentation.Standard.EditDouble
        Me.EditDoubleAnalogOutputMinValue = New Solvonex.Instrumentation.Standard.EditDouble
        Me.ModeComboBoxAnalogOutputRange = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.lblAnalogOutputRange = New System.Windows.Forms.Label
        Me.ModeComboBoxAnalogOutputSource = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPageSecurity = New System.Windows.Forms.TabPage
        Me.btnResetCtrB = New System.Windows.Forms.Button
        Me.btnResetCtrA = New System.Windows.Forms.Button
        Me.ModeComboBoxKeyboardLock = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.EditStringNewSecurityCode = New Solvonex.Instrumentation.Standard.EditString
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.ModeComboBoxAlarmHoldOff = New Solvonex.Instrumentation.Standard.ModeComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.btnAlarmReset = New System.Windows.Forms.Button
        Me.TabPageVerify = New System.Windows.Forms.TabPage
        Me.Label24 = New System.Windows.Forms.Label
        Me.SwitchPanelVerifyMode = New Solvonex.Instrumentation.Standard.SwitchPanel
        Me.EditDoubleVerifyInputB = New Solvonex.Instrumentation.Standard.EditDouble
        Me.lblVerifyInputB = New System.Windows.Forms.Label
        Me.EditDoubleVerifyInputA = New Solvonex.Instrumentation.Standard.EditDouble
        Me.lblVerifyInputA = New System.Windows.Forms.Label
        Me.TabPageDiagnostics = New System.Windows.Forms.TabPage
        Me.SwitchPanelDiagnosticsMode = New Solvonex.Instrumentation.Standard.SwitchPanel
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.SwitchLedRelay2 = New Solvonex.Instrumentation.Standard.SwitchLed
        Me.Label18 = New System.Windows.Forms.Label
        Me.SwitchLedRelay1 = New Solvonex.Instrumentation.Standard.SwitchLed
        Me.lblDiagnosticsDig2 = New System.Windows.Forms.Label
        Me.SwitchLedDig2 = New Solvonex.Instrumentation.Standard.SwitchLed
        Me.lblDiagnosticsDig1 = New System.Windows.Forms.Label
        Me.SwitchLedDig1 = New Solvonex.Instrumentation.Standard.SwitchLed
        Me.TabPageAnalogOutputCalibration = New System.Windows.Forms.TabPage
        Me.StatusBar2 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblNegMinResult = New System.Windows.Forms.Label
        Me.EditDoubleCalibratedNegMin = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label35 = New System.Windows.Forms.Label
        Me.lblNegMaxResult = New System.Windows.Forms.Label
        Me.lblPosMinResult = New System.Windows.Forms.Label
        Me.lblPosMaxResult = New System.Windows.Forms.Label
        Me.EditDoubleCalibratedPosMax = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label28 = New System.Windows.Forms.Label
        Me.EditDoubleCalibratedPosMin = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label32 = New System.Windows.Forms.Label
        Me.EditDoubleCalibratedNegMax = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label33 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.EditDoubleUncalibratedNegMin = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label34 = New System.Windows.Forms.Label
        Me.EditDoubleUncalibratedPosMax = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label25 = New System.Windows.Forms.Label
        Me.EditDoubleUncalibratedPosMin = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label26 = New System.Windows.Forms.Label
        Me.EditDoubleUncalibratedNegMax = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label27 = New System.Windows.Forms.Label
        Me.btnStart = New System.Windows.Forms.Button
        Me.TabPagePlotting = New System.Windows.Forms.TabPage
        Me.DisplayStringLogFilePath = New Solvonex.Instrumentation.Standard.DisplayString
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.DisplayDoublePlotEquationSpan = New Solvonex.Instrumentation.Standard.DisplayDouble
        Me.Label44 = New System.Windows.Forms.Label
        Me.DisplayDoublePlotInputBSpan = New Solvonex.Instrumentation.Standard.DisplayDouble
        Me.Label43 = New System.Windows.Forms.Label
        Me.DisplayDoublePlotInputASpan = New Solvonex.Instrumentation.Standard.DisplayDouble
        Me.Label42 = New System.Windows.Forms.Label
        Me.chkDataLogging = New System.Windows.Forms.CheckBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.EditDoublePlotEquationHighLimit = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label41 = New System.Windows.Forms.Label
        Me.EditDoublePlotEquationLowLimit = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label38 = New System.Windows.Forms.Label
        Me.EditDoublePlotInputBHighLimit = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label39 = New System.Windows.Forms.Label
        Me.EditDoublePlotInputBLowLimit = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label37 = New System.Windows.Forms.Label
        Me.EditDoublePlotInputAHighLimit = New Solvonex.Instrumentation.Standard.EditDouble
        Me.Label36 = New System.Windows.Forms.Label
        Me.EditDoublePlotInputALowLimit = New Solvonex.Instrumentation.Standard.EditDouble
        Me.chkPlotEquation = New System.Windows.Forms.CheckBox
        Me.chkPlotInputB = New System.Windows.Forms.CheckBox
        Me.chkPlotInputA = New System.Windows.Forms.CheckBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuProgramDatabaseOpen = New System.Windows.Forms.MenuItem
        Me.MenuProgramDatabaseSave = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuProgramCommPort = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuProgramAbout = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuProgramExit = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.rtbDebugOutput = New System.Windows.Forms.RichTextBox
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.TabControl1.SuspendLayout()
        Me.TabPageMain.SuspendLayout()
        Me.TabPageDigInputSetup.SuspendLayout()
        Me.GroupBoxInputB.SuspendLayout()
        Me.GroupBoxInputA.SuspendLayout()
        Me.TabPageDigOutputSetup.SuspendLayout()
        Me.TabPageAnalogOutputSetup.SuspendLayout()
        Me.TabPageSecurity.SuspendLayout()
        Me.TabPageVerify.SuspendLayout()
        Me.TabPageDiagnostics.SuspendLayout()
        Me.TabPageAnalogOutputCalibration.SuspendLayout()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPagePlotting.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'RcvMsgTimeoutTimer
        '
        Me.RcvMsgTimeoutTimer.Interval = 500
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageMain)
        Me.TabControl1.Controls.Add(Me.TabPageDigInputSetup)
        Me.TabControl1.Controls.Add(Me.TabPageDigOutputSetup)
        Me.TabControl1.Controls.Add(Me.TabPageAnalogOutputSetup)
        Me.TabControl1.Controls.Add(Me.TabPageSecurity)
        Me.TabControl1.Controls.Add(Me.TabPageVerify)
        Me.TabControl1.Controls.Add(Me.TabPageDiagnostics)
        Me.TabControl1.Controls.Add(Me.TabPageAnalogOutputCalibration)
        Me.TabControl1.Controls.Add(Me.TabPagePlotting)
        Me.TabControl1.Location = New System.Drawing.Point(24, 142)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(968, 328)
        Me.TabControl1.TabIndex = 0
        '
        'TabPageMain
        '
        Me.TabPageMain.Controls.Add(Me.DisplayStringEquation)
        Me.TabPageMain.Controls.Add(Me.DisplayStringInputB)
        Me.TabPageMain.Controls.Add(Me.DisplayStringInputA)
        Me.TabPageMain.Controls.Add(Me.DisplayDoubleEquation)
        Me.TabPageMain.Controls.Add(Me.DisplayDoubleInputB)
        Me.TabPageMain.Controls.Add(Me.Label1)
        Me.TabPageMain.Controls.Add(Me.Label3)
        Me.TabPageMain.Controls.Add(Me.lblInputB)
        Me.TabPageMain.Controls.Add(Me.lblInputA)
        Me.TabPageMain.Controls.Add(Me.LedComm)
        Me.TabPageMain.Controls.Add(Me.MatrixLedsOutputStatus)
        Me.TabPageMain.Controls.Add(Me.DisplayDoubleInputA)
        Me.TabPageMain.Location = New System.Drawing.Point(4, 22)
        Me.TabPageMain.Name = "TabPageMain"
        Me.TabPageMain.Size = New System.Drawing.Size(960, 302)
        Me.TabPageMain.TabIndex = 0
        Me.TabPageMain.Text = "Main"
        '
        'DisplayStringEquation
        '
        Me.DisplayStringEquation.LoadingBegin()
        Me.DisplayStringEquation.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayStringEquation.Location = New System.Drawing.Point(271, 199)
        Me.DisplayStringEquation.Name = "DisplayStringEquation"
        Me.DisplayStringEquation.Size = New System.Drawing.Size(345, 35)
        Me.DisplayStringEquation.UpdateFrameRate = 50
        Me.DisplayStringEquation.Value.AsString = "-----"
        Me.DisplayStringEquation.Visible = False
        Me.DisplayStringEquation.LoadingEnd()
        '
        'DisplayStringInputB
        '
        Me.DisplayStringInputB.LoadingBegin()
        Me.DisplayStringInputB.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayStringInputB.Location = New System.Drawing.Point(271, 134)
        Me.DisplayStringInputB.Name = "DisplayStringInputB"
        Me.DisplayStringInputB.Size = New System.Drawing.Size(345, 35)
        Me.DisplayStringInputB.UpdateFrameRate = 50
        Me.DisplayStringInputB.Value.AsString = "LOW"
        Me.DisplayStringInputB.Visible = False
        Me.DisplayStringInputB.LoadingEnd()
        '
        'DisplayStringInputA
        '
        Me.DisplayStringInputA.LoadingBegin()
        Me.DisplayStringInputA.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayStringInputA.Location = New System.Drawing.Point(271, 69)
        Me.DisplayStringInputA.Name = "DisplayStringInputA"
        Me.DisplayStringInputA.Size = New System.Drawing.Size(345, 35)
        Me.DisplayStringInputA.UpdateFrameRate = 50
        Me.DisplayStringInputA.Value.AsString = "LOW"
        Me.DisplayStringInputA.Visible = False
        Me.DisplayStringInputA.LoadingEnd()
        '
        'DisplayDoubleEquation
        '
        Me.DisplayDoubleEquation.LoadingBegin()
        Me.DisplayDoubleEquation.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayDoubleEquation.Location = New System.Drawing.Point(271, 199)
        Me.DisplayDoubleEquation.Name = "DisplayDoubleEquation"
        Me.DisplayDoubleEquation.Size = New System.Drawing.Size(345, 35)
        Me.DisplayDoubleEquation.TextFormatting.Precision = 8
        Me.DisplayDoubleEquation.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.DisplayDoubleEquation.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.NoScientific
        Me.DisplayDoubleEquation.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayDoubleEquation.UpdateFrameRate = 50
        Me.DisplayDoubleEquation.LoadingEnd()
        '
        'DisplayDoubleInputB
        '
        Me.DisplayDoubleInputB.LoadingBegin()
        Me.DisplayDoubleInputB.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayDoubleInputB.Location = New System.Drawing.Point(271, 134)
        Me.DisplayDoubleInputB.Name = "DisplayDoubleInputB"
        Me.DisplayDoubleInputB.Size = New System.Drawing.Size(345, 35)
        Me.DisplayDoubleInputB.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoubleInputB.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayDoubleInputB.UpdateFrameRate = 50
        Me.DisplayDoubleInputB.LoadingEnd()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(107, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 22)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Online"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(175, 205)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 22)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Equation:"
        '
        'lblInputB
        '
        Me.lblInputB.AutoSize = True
        Me.lblInputB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputB.Location = New System.Drawing.Point(175, 140)
        Me.lblInputB.Name = "lblInputB"
        Me.lblInputB.Size = New System.Drawing.Size(65, 22)
        Me.lblInputB.TabIndex = 18
        Me.lblInputB.Text = "Input B:"
        '
        'lblInputA
        '
        Me.lblInputA.AutoSize = True
        Me.lblInputA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputA.Location = New System.Drawing.Point(175, 75)
        Me.lblInputA.Name = "lblInputA"
        Me.lblInputA.Size = New System.Drawing.Size(65, 22)
        Me.lblInputA.TabIndex = 17
        Me.lblInputA.Text = "Input A:"
        '
        'LedComm
        '
        Me.LedComm.LoadingBegin()
        Me.LedComm.Location = New System.Drawing.Point(119, 101)
        Me.LedComm.Name = "LedComm"
        Me.LedComm.UpdateFrameRate = 50
        Me.LedComm.LoadingEnd()
        '
        'MatrixLedsOutputStatus
        '
        Me.MatrixLedsOutputStatus.LoadingBegin()
        MatrixLed1.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed1.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed2.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed2.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed3.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed3.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed4.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed4.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed5.ColorActive = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed5.ColorInactive = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        MatrixLed1.ColorInactiveAuto = False
        MatrixLed2.ColorInactiveAuto = False
        MatrixLed3.ColorInactiveAuto = False
        MatrixLed4.ColorInactiveAuto = False
        MatrixLed5.ColorInactiveAuto = False
        MatrixLed1.Text = "Alarm"
        MatrixLed2.Text = "Dig. 1"
        MatrixLed3.Text = "Dig. 2"
        MatrixLed4.Text = "Relay 1"
        MatrixLed5.Text = "Relay 2"
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed1)
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed2)
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed3)
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed4)
        Me.MatrixLedsOutputStatus.Leds.Add(MatrixLed5)
        Me.MatrixLedsOutputStatus.Location = New System.Drawing.Point(640, 69)
        Me.MatrixLedsOutputStatus.MatrixSettings.ColCount = 1
        Me.MatrixLedsOutputStatus.MatrixSettings.ColWidth = 62
        Me.MatrixLedsOutputStatus.MatrixSettings.RowHeight = 31
        Me.MatrixLedsOutputStatus.Name = "MatrixLedsOutputStatus"
        Me.MatrixLedsOutputStatus.Size = New System.Drawing.Size(62, 163)
        Me.MatrixLedsOutputStatus.UpdateFrameRate = 50
        Me.MatrixLedsOutputStatus.LoadingEnd()
        '
        'DisplayDoubleInputA
        '
        Me.DisplayDoubleInputA.LoadingBegin()
        Me.DisplayDoubleInputA.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayDoubleInputA.Location = New System.Drawing.Point(271, 69)
        Me.DisplayDoubleInputA.Name = "DisplayDoubleInputA"
        Me.DisplayDoubleInputA.Size = New System.Drawing.Size(345, 35)
        Me.DisplayDoubleInputA.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.DisplayDoubleInputA.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayDoubleInputA.UpdateFrameRate = 50
        Me.DisplayDoubleInputA.LoadingEnd()
        '
        'TabPageDigInputSetup
        '
        Me.TabPageDigInputSetup.Controls.Add(Me.Label4)
        Me.TabPageDigInputSetup.Controls.Add(Me.ModeComboBoxMeterMode)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label5)
        Me.TabPageDigInputSetup.Controls.Add(Me.EditStringEquationUnits)
        Me.TabPageDigInputSetup.Controls.Add(Me.ModeComboBoxDirection)
        Me.TabPageDigInputSetup.Controls.Add(Me.EditDoubleAvgPeriod)
        Me.TabPageDigInputSetup.Controls.Add(Me.GroupBoxInputB)
        Me.TabPageDigInputSetup.Controls.Add(Me.GroupBoxInputA)
        Me.TabPageDigInputSetup.Controls.Add(Me.ModeComboBoxEquation)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label10)
        Me.TabPageDigInputSetup.Controls.Add(Me.lblAvgPeriod)
        Me.TabPageDigInputSetup.Controls.Add(Me.ModeComboBoxAveraging)
        Me.TabPageDigInputSetup.Controls.Add(Me.lblAveraging)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label7)
        Me.TabPageDigInputSetup.Controls.Add(Me.EditDoubleLogicHighLevel)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label6)
        Me.TabPageDigInputSetup.Controls.Add(Me.EditDoubleLogicLowLevel)
        Me.TabPageDigInputSetup.Controls.Add(Me.Label2)
        Me.TabPageDigInputSetup.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDigInputSetup.Name = "TabPageDigInputSetup"
        Me.TabPageDigInputSetup.Size = New System.Drawing.Size(960, 302)
        Me.TabPageDigInputSetup.TabIndex = 1
        Me.TabPageDigInputSetup.Text = "Digital Input Setup"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(28, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Meter Mode"
        '
        'ModeComboBoxMeterMode
        '
        Me.ModeComboBoxMeterMode.LoadingBegin()
        ModeComboBoxItem1.Text = "Tachometer"
        ModeComboBoxItem2.Text = "Counter"
        ModeComboBoxItem2.Value = 1
        Me.ModeComboBoxMeterMode.Items.Add(ModeComboBoxItem1)
        Me.ModeComboBoxMeterMode.Items.Add(ModeComboBoxItem2)
        Me.ModeComboBoxMeterMode.Location = New System.Drawing.Point(16, 58)
        Me.ModeComboBoxMeterMode.Name = "ModeComboBoxMeterMode"
        Me.ModeComboBoxMeterMode.Size = New System.Drawing.Size(88, 21)
        Me.ModeComboBoxMeterMode.TabIndex = 30
        Me.ModeComboBoxMeterMode.LoadingEnd()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(128, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 16)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Equation Units:"
        '
        'EditStringEquationUnits
        '
        Me.EditStringEquationUnits.LoadingBegin()
        Me.EditStringEquationUnits.Location = New System.Drawing.Point(224, 94)
        Me.EditStringEquationUnits.MaxLength = 10
        Me.EditStringEquationUnits.Name = "EditStringEquationUnits"
        Me.EditStringEquationUnits.Size = New System.Drawing.Size(112, 20)
        Me.EditStringEquationUnits.TabIndex = 3
        Me.EditStringEquationUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditStringEquationUnits.Value.AsString = ""
        Me.EditStringEquationUnits.LoadingEnd()
        '
        'ModeComboBoxDirection
        '
        Me.ModeComboBoxDirection.LoadingBegin()
        ModeComboBoxItem3.Text = "None"
        ModeComboBoxItem4.Text = "Direction Bit High"
        ModeComboBoxItem4.Value = 1
        ModeComboBoxItem5.Text = "Direction Bit Low"
        ModeComboBoxItem5.Value = 2
        ModeComboBoxItem6.Text = "Quadrature (ALB)"
        ModeComboBoxItem6.Value = 3
        ModeComboBoxItem7.Text = "Quadrature (BLA)"
        ModeComboBoxItem7.Value = 4
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem3)
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem4)
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem5)
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem6)
        Me.ModeComboBoxDirection.Items.Add(ModeComboBoxItem7)
        Me.ModeComboBoxDirection.Location = New System.Drawing.Point(224, 22)
        Me.ModeComboBoxDirection.Name = "ModeComboBoxDirection"
        Me.ModeComboBoxDirection.Size = New System.Drawing.Size(112, 21)
        Me.ModeComboBoxDirection.TabIndex = 1
        Me.ModeComboBoxDirection.LoadingEnd()
        '
        'EditDoubleAvgPeriod
        '
        Me.EditDoubleAvgPeriod.LoadingBegin()
        Me.EditDoubleAvgPeriod.Location = New System.Drawing.Point(224, 235)
        Me.EditDoubleAvgPeriod.Name = "EditDoubleAvgPeriod"
        Me.EditDoubleAvgPeriod.Size = New System.Drawing.Size(112, 20)
        Me.EditDoubleAvgPeriod.TabIndex = 7
        Me.EditDoubleAvgPeriod.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleAvgPeriod.TextFormatting.Precision = 2
        Me.EditDoubleAvgPeriod.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleAvgPeriod.TextFormatting.UnitsText = " seconds"
        Me.EditDoubleAvgPeriod.Value.AsDouble = 0.1
        Me.EditDoubleAvgPeriod.Value.Max = 5
        Me.EditDoubleAvgPeriod.LoadingEnd()
        '
        'GroupBoxInputB
        '
        Me.GroupBoxInputB.Controls.Add(Me.lblInputBType)
        Me.GroupBoxInputB.Controls.Add(Me.EditDoubleBMinFrequency)
        Me.GroupBoxInputB.Controls.Add(Me.lblBMinMax)
        Me.GroupBoxInputB.Controls.Add(Me.Label29)
        Me.GroupBoxInputB.Controls.Add(Me.EditStringBUnits)
        Me.GroupBoxInputB.Controls.Add(Me.EditDoubleBNormalization)
        Me.GroupBoxInputB.Controls.Add(Me.Label30)
        Me.GroupBoxInputB.Controls.Add(Me.ModeComboBoxInputBType)
        Me.GroupBoxInputB.Location = New System.Drawing.Point(688, 22)
        Me.GroupBoxInputB.Name = "GroupBoxInputB"
        Me.GroupBoxInputB.Size = New System.Drawing.Size(248, 208)
        Me.GroupBoxInputB.TabIndex = 9
        Me.GroupBoxInputB.TabStop = False
        Me.GroupBoxInputB.Text = "Input B"
        '
        'lblInputBType
        '
        Me.lblInputBType.Location = New System.Drawing.Point(24, 26)
        Me.lblInputBType.Name = "lblInputBType"
        Me.lblInputBType.Size = New System.Drawing.Size(76, 16)
        Me.lblInputBType.TabIndex = 32
        Me.lblInputBType.Text = "Input Type:"
        Me.lblInputBType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditDoubleBMinFrequency
        '
        Me.EditDoubleBMinFrequency.LoadingBegin()
        Me.EditDoubleBMinFrequency.Location = New System.Drawing.Point(112, 56)
        Me.EditDoubleBMinFrequency.Name = "EditDoubleBMinFrequency"
        Me.EditDoubleBMinFrequency.TabIndex = 1
        Me.EditDoubleBMinFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleBMinFrequency.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleBMinFrequency.TextFormatting.UnitsText = " Hz"
        Me.EditDoubleBMinFrequency.LoadingEnd()
        '
        'lblBMinMax
        '
        Me.lblBMinMax.Location = New System.Drawing.Point(15, 58)
        Me.lblBMinMax.Name = "lblBMinMax"
        Me.lblBMinMax.Size = New System.Drawing.Size(85, 16)
        Me.lblBMinMax.TabIndex = 30
        Me.lblBMinMax.Text = "Min. Frequency:"
        Me.lblBMinMax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(67, 135)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(33, 16)
        Me.Label29.TabIndex = 27
        Me.Label29.Text = "Units:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditStringBUnits
        '
        Me.EditStringBUnits.LoadingBegin()
        Me.EditStringBUnits.Location = New System.Drawing.Point(112, 135)
        Me.EditStringBUnits.MaxLength = 10
        Me.EditStringBUnits.Name = "EditStringBUnits"
        Me.EditStringBUnits.TabIndex = 3
        Me.EditStringBUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditStringBUnits.Value.AsString = ""
        Me.EditStringBUnits.LoadingEnd()
        '
        'EditDoubleBNormalization
        '
        Me.EditDoubleBNormalization.LoadingBegin()
        Me.EditDoubleBNormalization.Location = New System.Drawing.Point(112, 95)
        Me.EditDoubleBNormalization.Name = "EditDoubleBNormalization"
        Me.EditDoubleBNormalization.TabIndex = 2
        Me.EditDoubleBNormalization.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleBNormalization.TextFormatting.Precision = 4
        Me.EditDoubleBNormalization.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleBNormalization.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.NoScientific
        Me.EditDoubleBNormalization.LoadingEnd()
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(23, 95)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(77, 16)
        Me.Label30.TabIndex = 26
        Me.Label30.Text = "Normalization:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ModeComboBoxInputBType
        '
        Me.ModeComboBoxInputBType.LoadingBegin()
        Me.ModeComboBoxInputBType.ItemHeight = 13
        ModeComboBoxItem8.Text = "Period"
        ModeComboBoxItem9.Text = "Frequency"
        ModeComboBoxItem9.Value = 1
        Me.ModeComboBoxInputBType.Items.Add(ModeComboBoxItem8)
        Me.ModeComboBoxInputBType.Items.Add(ModeComboBoxItem9)
        Me.ModeComboBoxInputBType.Location = New System.Drawing.Point(112, 24)
        Me.ModeComboBoxInputBType.Name = "ModeComboBoxInputBType"
        Me.ModeComboBoxInputBType.Size = New System.Drawing.Size(100, 21)
        Me.ModeComboBoxInputBType.TabIndex = 0
        Me.ModeComboBoxInputBType.LoadingEnd()
        '
        'GroupBoxInputA
        '
        Me.GroupBoxInputA.Controls.Add(Me.lblInputAType)
        Me.GroupBoxInputA.Controls.Add(Me.EditDoubleAMinFrequency)
        Me.GroupBoxInputA.Controls.Add(Me.lblAMinMax)
        Me.GroupBoxInputA.Controls.Add(Me.Label13)
        Me.GroupBoxInputA.Controls.Add(Me.EditStringAUnits)
        Me.GroupBoxInputA.Controls.Add(Me.EditDoubleANormalization)
        Me.GroupBoxInputA.Controls.Add(Me.Label11)
        Me.GroupBoxInputA.Controls.Add(Me.ModeComboBoxInputAType)
        Me.GroupBoxInputA.Location = New System.Drawing.Point(392, 22)
        Me.GroupBoxInputA.Name = "GroupBoxInputA"
        Me.GroupBoxInputA.Size = New System.Drawing.Size(248, 208)
        Me.GroupBoxInputA.TabIndex = 8
        Me.GroupBoxInputA.TabStop = False
        Me.GroupBoxInputA.Text = "Input A"
        '
        'lblInputAType
        '
        Me.lblInputAType.Location = New System.Drawing.Point(24, 26)
        Me.lblInputAType.Name = "lblInputAType"
        Me.lblInputAType.Size = New System.Drawing.Size(76, 16)
        Me.lblInputAType.TabIndex = 31
        Me.lblInputAType.Text = "Input Type:"
        Me.lblInputAType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditDoubleAMinFrequency
        '
        Me.EditDoubleAMinFrequency.LoadingBegin()
        Me.EditDoubleAMinFrequency.Location = New System.Drawing.Point(112, 56)
        Me.EditDoubleAMinFrequency.Name = "EditDoubleAMinFrequency"
        Me.EditDoubleAMinFrequency.TabIndex = 1
        Me.EditDoubleAMinFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleAMinFrequency.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleAMinFrequency.TextFormatting.UnitsText = " Hz"
        Me.EditDoubleAMinFrequency.LoadingEnd()
        '
        'lblAMinMax
        '
        Me.lblAMinMax.Location = New System.Drawing.Point(15, 58)
        Me.lblAMinMax.Name = "lblAMinMax"
        Me.lblAMinMax.Size = New System.Drawing.Size(85, 16)
        Me.lblAMinMax.TabIndex = 30
        Me.lblAMinMax.Text = "Min. Frequency:"
        Me.lblAMinMax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(67, 135)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 16)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Units:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EditStringAUnits
        '
        Me.EditStringAUnits.LoadingBegin()
        Me.EditStringAUnits.Location = New System.Drawing.Point(112, 135)
        Me.EditStringAUnits.MaxLength = 10
        Me.EditStringAUnits.Name = "EditStringAUnits"
        Me.EditStringAUnits.TabIndex = 3
        Me.EditStringAUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditStringAUnits.Value.AsString = ""
        Me.EditStringAUnits.LoadingEnd()
        '
        'EditDoubleANormalization
        '
        Me.EditDoubleANormalization.LoadingBegin()
        Me.EditDoubleANormalization.Location = New System.Drawing.Point(112, 95)
        Me.EditDoubleANormalization.Name = "EditDoubleANormalization"
        Me.EditDoubleANormalization.TabIndex = 2
        Me.EditDoubleANormalization.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleANormalization.TextFormatting.Precision = 4
        Me.EditDoubleANormalization.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleANormalization.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.NoScientific
        Me.EditDoubleANormalization.LoadingEnd()
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(23, 95)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 16)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Normalization:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ModeComboBoxInputAType
        '
        Me.ModeComboBoxInputAType.LoadingBegin()
        Me.ModeComboBoxInputAType.ItemHeight = 13
        ModeComboBoxItem10.Text = "Period"
        ModeComboBoxItem11.Text = "Frequency"
        ModeComboBoxItem11.Value = 1
        Me.ModeComboBoxInputAType.Items.Add(ModeComboBoxItem10)
        Me.ModeComboBoxInputAType.Items.Add(ModeComboBoxItem11)
        Me.ModeComboBoxInputAType.Location = New System.Drawing.Point(112, 24)
        Me.ModeComboBoxInputAType.Name = "ModeComboBoxInputAType"
        Me.ModeComboBoxInputAType.Size = New System.Drawing.Size(100, 21)
        Me.ModeComboBoxInputAType.TabIndex = 0
        Me.ModeComboBoxInputAType.LoadingEnd()
        '
        'ModeComboBoxEquation
        '
        Me.ModeComboBoxEquation.LoadingBegin()
        ModeComboBoxItem12.Text = "A"
        ModeComboBoxItem13.Text = "1/A"
        ModeComboBoxItem13.Value = 1
        Me.ModeComboBoxEquation.Items.Add(ModeComboBoxItem12)
        Me.ModeComboBoxEquation.Items.Add(ModeComboBoxItem13)
        Me.ModeComboBoxEquation.Location = New System.Drawing.Point(224, 58)
        Me.ModeComboBoxEquation.Name = "ModeComboBoxEquation"
        Me.ModeComboBoxEquation.Size = New System.Drawing.Size(112, 21)
        Me.ModeComboBoxEquation.TabIndex = 2
        Me.ModeComboBoxEquation.LoadingEnd()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(160, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 16)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Equation:"
        '
        'lblAvgPeriod
        '
        Me.lblAvgPeriod.AutoSize = True
        Me.lblAvgPeriod.Location = New System.Drawing.Point(120, 237)
        Me.lblAvgPeriod.Name = "lblAvgPeriod"
        Me.lblAvgPeriod.Size = New System.Drawing.Size(94, 16)
        Me.lblAvgPeriod.TabIndex = 12
        Me.lblAvgPeriod.Text = "Averaging Period:"
        '
        'ModeComboBoxAveraging
        '
        Me.ModeComboBoxAveraging.LoadingBegin()
        ModeComboBoxItem14.Text = "Off"
        ModeComboBoxItem15.Text = "On"
        ModeComboBoxItem15.Value = 1
        Me.ModeComboBoxAveraging.Items.Add(ModeComboBoxItem14)
        Me.ModeComboBoxAveraging.Items.Add(ModeComboBoxItem15)
        Me.ModeComboBoxAveraging.Location = New System.Drawing.Point(224, 199)
        Me.ModeComboBoxAveraging.Name = "ModeComboBoxAveraging"
        Me.ModeComboBoxAveraging.Size = New System.Drawing.Size(112, 21)
        Me.ModeComboBoxAveraging.TabIndex = 6
        Me.ModeComboBoxAveraging.LoadingEnd()
        '
        'lblAveraging
        '
        Me.lblAveraging.AutoSize = True
        Me.lblAveraging.Location = New System.Drawing.Point(152, 201)
        Me.lblAveraging.Name = "lblAveraging"
        Me.lblAveraging.Size = New System.Drawing.Size(58, 16)
        Me.lblAveraging.TabIndex = 10
        Me.lblAveraging.Text = "Averaging:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(120, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 16)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Logic High Level:"
        '
        'EditDoubleLogicHighLevel
        '
        Me.EditDoubleLogicHighLevel.LoadingBegin()
        Me.EditDoubleLogicHighLevel.Location = New System.Drawing.Point(224, 164)
        Me.EditDoubleLogicHighLevel.Name = "EditDoubleLogicHighLevel"
        Me.EditDoubleLogicHighLevel.Size = New System.Drawing.Size(112, 20)
        Me.EditDoubleLogicHighLevel.TabIndex = 5
        Me.EditDoubleLogicHighLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleLogicHighLevel.TextFormatting.Precision = 2
        Me.EditDoubleLogicHighLevel.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleLogicHighLevel.TextFormatting.UnitsText = " volts"
        Me.EditDoubleLogicHighLevel.Value.AsDouble = 5
        Me.EditDoubleLogicHighLevel.Value.Max = 24
        Me.EditDoubleLogicHighLevel.LoadingEnd()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(120, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Logic Low Level:"
        '
        'EditDoubleLogicLowLevel
        '
        Me.EditDoubleLogicLowLevel.LoadingBegin()
        Me.EditDoubleLogicLowLevel.Location = New System.Drawing.Point(224, 129)
        Me.EditDoubleLogicLowLevel.Name = "EditDoubleLogicLowLevel"
        Me.EditDoubleLogicLowLevel.Size = New System.Drawing.Size(112, 20)
        Me.EditDoubleLogicLowLevel.TabIndex = 4
        Me.EditDoubleLogicLowLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleLogicLowLevel.TextFormatting.Precision = 2
        Me.EditDoubleLogicLowLevel.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleLogicLowLevel.TextFormatting.UnitsText = " volts"
        Me.EditDoubleLogicLowLevel.Value.Max = 24
        Me.EditDoubleLogicLowLevel.LoadingEnd()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(160, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Direction:"
        '
        'TabPageDigOutputSetup
        '
        Me.TabPageDigOutputSetup.Controls.Add(Me.lblDigOutputTurnOffDelayTime)
        Me.TabPageDigOutputSetup.Controls.Add(Me.EditDoubleDigOutputTurnOffDelayTime)
        Me.TabPageDigOutputSetup.Controls.Add(Me.ModeComboBoxDigOutput)
        Me.TabPageDigOutputSetup.Controls.Add(Me.Label12)
        Me.TabPageDigOutputSetup.Controls.Add(Me.ModeComboBoxDigOutputSwitching)
        Me.TabPageDigOutputSetup.Controls.Add(Me.lblDigOutputSwitching)
        Me.TabPageDigOutputSetup.Controls.Add(Me.EditDoubleDigOutputSetpoint2)
        Me.TabPageDigOutputSetup.Controls.Add(Me.EditDoubleDigOutputSetpoint1)
        Me.TabPageDigOutputSetup.Controls.Add(Me.lblDigOutputTurnOnDelayTime)
        Me.TabPageDigOutputSetup.Controls.Add(Me.EditDoubleDigOutputTurnOnDelayTime)
        Me.TabPageDigOutputSetup.Controls.Add(Me.ModeComboBoxDigOutputLatchMode)
        Me.TabPageDigOutputSetup.Controls.Add(Me.lblDigOutputLatchMode)
        Me.TabPageDigOutputSetup.Controls.Add(Me.ModeComboBoxDigOutputSource)
        Me.TabPageDigOutputSetup.Controls.Add(Me.Label15)
        Me.TabPageDigOutputSetup.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDigOutputSetup.Name = "TabPageDigOutputSetup"
        Me.TabPageDigOutputSetup.Size = New System.Drawing.Size(960, 302)
        Me.TabPageDigOutputSetup.TabIndex = 2
        Me.TabPageDigOutputSetup.Text = "Digital Output Setup"
        '
        'lblDigOutputTurnOffDelayTime
        '
        Me.lblDigOutputTurnOffDelayTime.AutoSize = True
        Me.lblDigOutputTurnOffDelayTime.Location = New System.Drawing.Point(63, 178)
        Me.lblDigOutputTurnOffDelayTime.Name = "lblDigOutputTurnOffDelayTime"
        Me.lblDigOutputTurnOffDelayTime.Size = New System.Drawing.Size(54, 16)
        Me.lblDigOutputTurnOffDelayTime.TabIndex = 12
        Me.lblDigOutputTurnOffDelayTime.Text = "Off Delay:"
        '
        'EditDoubleDigOutputTurnOffDelayTime
        '
        Me.EditDoubleDigOutputTurnOffDelayTime.LoadingBegin()
        Me.EditDoubleDigOutputTurnOffDelayTime.Location = New System.Drawing.Point(128, 176)
        Me.EditDoubleDigOutputTurnOffDelayTime.Name = "EditDoubleDigOutputTurnOffDelayTime"
        Me.EditDoubleDigOutputTurnOffDelayTime.TabIndex = 4
        Me.EditDoubleDigOutputTurnOffDelayTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleDigOutputTurnOffDelayTime.TextFormatting.Precision = 2
        Me.EditDoubleDigOutputTurnOffDelayTime.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleDigOutputTurnOffDelayTime.TextFormatting.UnitsText = " seconds"
        Me.EditDoubleDigOutputTurnOffDelayTime.LoadingEnd()
        '
        'ModeComboBoxDigOutput
        '
        Me.ModeComboBoxDigOutput.LoadingBegin()
        Me.ModeComboBoxDigOutput.Location = New System.Drawing.Point(128, 30)
        Me.ModeComboBoxDigOutput.Name = "ModeComboBoxDigOutput"
        Me.ModeComboBoxDigOutput.TabIndex = 0
        Me.ModeComboBoxDigOutput.LoadingEnd()
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(76, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 16)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Output:"
        '
        'ModeComboBoxDigOutputSwitching
        '
        Me.ModeComboBoxDigOutputSwitching.LoadingBegin()
        ModeComboBoxItem16.Text = "Energize Above"
        ModeComboBoxItem17.Text = "Energize Below"
        ModeComboBoxItem17.Value = 1
        ModeComboBoxItem18.Text = "De-energize Above"
        ModeComboBoxItem18.Value = 2
        ModeComboBoxItem19.Text = "De-Energize Below"
        ModeComboBoxItem19.Value = 3
        Me.ModeComboBoxDigOutputSwitching.Items.Add(ModeComboBoxItem16)
        Me.ModeComboBoxDigOutputSwitching.Items.Add(ModeComboBoxItem17)
        Me.ModeComboBoxDigOutputSwitching.Items.Add(ModeComboBoxItem18)
        Me.ModeComboBoxDigOutputSwitching.Items.Add(ModeComboBoxItem19)
        Me.ModeComboBoxDigOutputSwitching.Location = New System.Drawing.Point(128, 216)
        Me.ModeComboBoxDigOutputSwitching.Name = "ModeComboBoxDigOutputSwitching"
        Me.ModeComboBoxDigOutputSwitching.TabIndex = 5
        Me.ModeComboBoxDigOutputSwitching.LoadingEnd()
        '
        'lblDigOutputSwitching
        '
        Me.lblDigOutputSwitching.AutoSize = True
        Me.lblDigOutputSwitching.Location = New System.Drawing.Point(24, 216)
        Me.lblDigOutputSwitching.Name = "lblDigOutputSwitching"
        Me.lblDigOutputSwitching.Size = New System.Drawing.Size(93, 16)
        Me.lblDigOutputSwitching.TabIndex = 8
        Me.lblDigOutputSwitching.Text = "Output Switching:"
        '
        'EditDoubleDigOutputSetpoint2
        '
        Me.EditDoubleDigOutputSetpoint2.LoadingBegin()
        Me.EditDoubleDigOutputSetpoint2.Location = New System.Drawing.Point(584, 32)
        Me.EditDoubleDigOutputSetpoint2.Name = "EditDoubleDigOutputSetpoint2"
        Me.EditDoubleDigOutputSetpoint2.TabIndex = 7
        Me.EditDoubleDigOutputSetpoint2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleDigOutputSetpoint2.TextFormatting.Precision = 4
        Me.EditDoubleDigOutputSetpoint2.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleDigOutputSetpoint2.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.NoScientific
        Me.EditDoubleDigOutputSetpoint2.LoadingEnd()
        '
        'EditDoubleDigOutputSetpoint1
        '
        Me.EditDoubleDigOutputSetpoint1.LoadingBegin()
        Me.EditDoubleDigOutputSetpoint1.Location = New System.Drawing.Point(288, 32)
        Me.EditDoubleDigOutputSetpoint1.Name = "EditDoubleDigOutputSetpoint1"
        Me.EditDoubleDigOutputSetpoint1.TabIndex = 6
        Me.EditDoubleDigOutputSetpoint1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleDigOutputSetpoint1.TextFormatting.Precision = 4
        Me.EditDoubleDigOutputSetpoint1.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleDigOutputSetpoint1.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.NoScientific
        Me.EditDoubleDigOutputSetpoint1.LoadingEnd()
        '
        'lblDigOutputTurnOnDelayTime
        '
        Me.lblDigOutputTurnOnDelayTime.AutoSize = True
        Me.lblDigOutputTurnOnDelayTime.Location = New System.Drawing.Point(63, 140)
        Me.lblDigOutputTurnOnDelayTime.Name = "lblDigOutputTurnOnDelayTime"
        Me.lblDigOutputTurnOnDelayTime.Size = New System.Drawing.Size(54, 16)
        Me.lblDigOutputTurnOnDelayTime.TabIndex = 5
        Me.lblDigOutputTurnOnDelayTime.Text = "On Delay:"
        '
        'EditDoubleDigOutputTurnOnDelayTime
        '
        Me.EditDoubleDigOutputTurnOnDelayTime.LoadingBegin()
        Me.EditDoubleDigOutputTurnOnDelayTime.Location = New System.Drawing.Point(128, 138)
        Me.EditDoubleDigOutputTurnOnDelayTime.Name = "EditDoubleDigOutputTurnOnDelayTime"
        Me.EditDoubleDigOutputTurnOnDelayTime.TabIndex = 3
        Me.EditDoubleDigOutputTurnOnDelayTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleDigOutputTurnOnDelayTime.TextFormatting.Precision = 2
        Me.EditDoubleDigOutputTurnOnDelayTime.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleDigOutputTurnOnDelayTime.TextFormatting.UnitsText = " seconds"
        Me.EditDoubleDigOutputTurnOnDelayTime.LoadingEnd()
        '
        'ModeComboBoxDigOutputLatchMode
        '
        Me.ModeComboBoxDigOutputLatchMode.LoadingBegin()
        ModeComboBoxItem20.Text = "Off"
        ModeComboBoxItem21.Text = "On"
        ModeComboBoxItem21.Value = 1
        Me.ModeComboBoxDigOutputLatchMode.Items.Add(ModeComboBoxItem20)
        Me.ModeComboBoxDigOutputLatchMode.Items.Add(ModeComboBoxItem21)
        Me.ModeComboBoxDigOutputLatchMode.Location = New System.Drawing.Point(128, 102)
        Me.ModeComboBoxDigOutputLatchMode.Name = "ModeComboBoxDigOutputLatchMode"
        Me.ModeComboBoxDigOutputLatchMode.TabIndex = 2
        Me.ModeComboBoxDigOutputLatchMode.LoadingEnd()
        '
        'lblDigOutputLatchMode
        '
        Me.lblDigOutputLatchMode.AutoSize = True
        Me.lblDigOutputLatchMode.Location = New System.Drawing.Point(51, 104)
        Me.lblDigOutputLatchMode.Name = "lblDigOutputLatchMode"
        Me.lblDigOutputLatchMode.Size = New System.Drawing.Size(66, 16)
        Me.lblDigOutputLatchMode.TabIndex = 2
        Me.lblDigOutputLatchMode.Text = "Latch Mode:"
        '
        'ModeComboBoxDigOutputSource
        '
        Me.ModeComboBoxDigOutputSource.LoadingBegin()
        ModeComboBoxItem22.Text = "Off"
        ModeComboBoxItem23.Text = "Input A"
        ModeComboBoxItem23.Value = 1
        ModeComboBoxItem24.Text = "Equation"
        ModeComboBoxItem24.Value = 2
        ModeComboBoxItem25.Text = "Input B"
        ModeComboBoxItem25.Value = 3
        Me.ModeComboBoxDigOutputSource.Items.Add(ModeComboBoxItem22)
        Me.ModeComboBoxDigOutputSource.Items.Add(ModeComboBoxItem23)
        Me.ModeComboBoxDigOutputSource.Items.Add(ModeComboBoxItem24)
        Me.ModeComboBoxDigOutputSource.Items.Add(ModeComboBoxItem25)
        Me.ModeComboBoxDigOutputSource.Location = New System.Drawing.Point(128, 66)
        Me.ModeComboBoxDigOutputSource.Name = "ModeComboBoxDigOutputSource"
        Me.ModeComboBoxDigOutputSource.TabIndex = 1
        Me.ModeComboBoxDigOutputSource.LoadingEnd()
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(74, 68)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Source:"
        '
        'TabPageAnalogOutputSetup
        '
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.lblAnalogOutputMaxValue)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.lblAnalogOutputMinValue)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.EditDoubleAnalogOutputMaxValue)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.EditDoubleAnalogOutputMinValue)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.ModeComboBoxAnalogOutputRange)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.lblAnalogOutputRange)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.ModeComboBoxAnalogOutputSource)
        Me.TabPageAnalogOutputSetup.Controls.Add(Me.Label14)
        Me.TabPageAnalogOutputSetup.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAnalogOutputSetup.Name = "TabPageAnalogOutputSetup"
        Me.TabPageAnalogOutputSetup.Size = New System.Drawing.Size(960, 302)
        Me.TabPageAnalogOutputSetup.TabIndex = 6
        Me.TabPageAnalogOutputSetup.Text = "Analog Output Setup"
        '
        'lblAnalogOutputMaxValue
        '
        Me.lblAnalogOutputMaxValue.AutoSize = True
        Me.lblAnalogOutputMaxValue.Location = New System.Drawing.Point(45, 146)
        Me.lblAnalogOutputMaxValue.Name = "lblAnalogOutputMaxValue"
        Me.lblAnalogOutputMaxValue.Size = New System.Drawing.Size(64, 16)
        Me.lblAnalogOutputMaxValue.TabIndex = 9
        Me.lblAnalogOutputMaxValue.Text = "Max. Value:"
        '
        'lblAnalogOutputMinValue
        '
        Me.lblAnalogOutputMinValue.AutoSize = True
        Me.lblAnalogOutputMinValue.Location = New System.Drawing.Point(48, 108)
        Me.lblAnalogOutputMinValue.Name = "lblAnalogOutputMinValue"
        Me.lblAnalogOutputMinValue.Size = New System.Drawing.Size(61, 16)
        Me.lblAnalogOutputMinValue.TabIndex = 8
        Me.lblAnalogOutputMinValue.Text = "Min. Value:"
        '
        'EditDoubleAnalogOutputMaxValue
        '
        Me.EditDoubleAnalogOutputMaxValue.LoadingBegin()
        Me.EditDoubleAnalogOutputMaxValue.Location = New System.Drawing.Point(120, 144)
        Me.EditDoubleAnalogOutputMaxValue.Name = "EditDoubleAnalogOutputMaxValue"
        Me.EditDoubleAnalogOutputMaxValue.TabIndex = 7
        Me.EditDoubleAnalogOutputMaxValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleAnalogOutputMaxValue.TextFormatting.Precision = 4
        Me.EditDoubleAnalogOutputMaxValue.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleAnalogOutputMaxValue.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.NoScientific
        Me.EditDoubleAnalogOutputMaxValue.LoadingEnd()
        '
        'EditDoubleAnalogOutputMinValue
        '
        Me.EditDoubleAnalogOutputMinValue.LoadingBegin()
        Me.EditDoubleAnalogOutputMinValue.Location = New System.Drawing.Point(120, 106)
        Me.EditDoubleAnalogOutputMinValue.Name = "EditDoubleAnalogOutputMinValue"
        Me.EditDoubleAnalogOutputMinValue.TabIndex = 6
        Me.EditDoubleAnalogOutputMinValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditDoubleAnalogOutputMinValue.TextFormatting.Precision = 4
        Me.EditDoubleAnalogOutputMinValue.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleAnalogOutputMinValue.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.NoScientific
        Me.EditDoubleAnalogOutputMinValue.LoadingEnd()
        '
        'ModeComboBoxAnalogOutputRange
        '
        Me.ModeComboBoxAnalogOutputRange.LoadingBegin()
        ModeComboBoxItem26.Text = "0 To 20 ma"
        ModeComboBoxItem27.Text = "4 To 20 Ma"
        ModeComboBoxItem27.Value = 1
        ModeComboBoxItem28.Text = "-20 To +20 ma"
        ModeComboBoxItem28.Value = 2
        Me.ModeComboBoxAnalogOutputRange.Items.Add(ModeComboBoxItem26)
        Me.ModeComboBoxAnalogOutputRange.Items.Add(ModeComboBoxItem27)
        Me.ModeComboBoxAnalogOutputRange.Items.Add(ModeComboBoxItem28)
        Me.ModeComboBoxAnalogOutputRange.Location = New System.Drawing.Point(120, 68)
        Me.ModeComboBoxAnalogOutputRange.Name = "ModeComboBoxAnalogOutputRange"
        Me.ModeComboBoxAnalogOutputRange.Size = New System.Drawing.Size(100, 21)
        Me.ModeComboBoxAnalogOutputRange.TabIndex = 5
        Me.ModeComboBoxAnalogOutputRange.LoadingEnd()
        '
        'lblAnalogOutputRange
        '
        Me.lblAnalogOutputRange.AutoSize = True
        Me.lblAnalogOutputRange.Location = New System.Drawing.Point(68, 70)
        Me.lblAnalogOutputRange.Name = "lblAnalogOutputRange"
        Me.lblAnalogOutputRange.Size = New System.Drawing.Size(41, 16)
        Me.lblAnalogOutputRange.TabIndex = 4
        Me.lblAnalogOutputRange.Text = "Range:"
        '
        'ModeComboBoxAnalogOutputSource
        '
        Me.ModeComboBoxAnalogOutputSource.LoadingBegin()
        ModeComboBoxItem29.Text = "Off"
        ModeComboBoxItem30.Text = "Input A"
        ModeComboBoxItem30.Value = 1
        ModeComboBoxItem31.Text = "Input B"
        ModeComboBoxItem31.Value = 2
        ModeComboBoxItem32.Text = "Equation"
        ModeComboBoxItem32.Value = 3
        Me.ModeComboBoxAnalogOutputSource.Items.Add(ModeComboBoxItem29)
        Me.ModeComboBoxAnalogOutputSource.Items.Add(ModeComboBoxItem30)
        Me.ModeComboBoxAnalogOutputSource.Items.Add(ModeComboBoxItem31)
        Me.ModeComboBoxAnalogOutputSource.Items.Add(ModeComboBoxItem32)
        Me.ModeComboBoxAnalogOutputSource.Location = New System.Drawing.Point(120, 30)
        Me.ModeComboBoxAnalogOutputSource.Name = "ModeComboBoxAnalogOutputSource"
        Me.ModeComboBoxAnalogOutputSource.Size = New System.Drawing.Size(100, 21)
        Me.ModeComboBoxAnalogOutputSource.TabIndex = 3
        Me.ModeComboBoxAnalogOutputSource.LoadingEnd()
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(66, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 16)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Source:"
        '
        'TabPageSecurity
        '
        Me.TabPageSecurity.Controls.Add(Me.btnResetCtrB)
        Me.TabPageSecurity.Controls.Add(Me.btnResetCtrA)
        Me.TabPageSecurity.Controls.Add(Me.ModeComboBoxKeyboardLock)
        Me.TabPageSecurity.Controls.Add(Me.EditStringNewSecurityCode)
        Me.TabPageSecurity.Controls.Add(Me.Label21)
        Me.TabPageSecurity.Controls.Add(Me.Label20)
        Me.TabPageSecurity.Controls.Add(Me.ModeComboBoxAlarmHoldOff)
        Me.TabPageSecurity.Controls.Add(Me.Label19)
        Me.TabPageSecurity.Controls.Add(Me.btnAlarmReset)
        Me.TabPageSecurity.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSecurity.Name = "TabPageSecurity"
        Me.TabPageSecurity.Size = New System.Drawing.Size(960, 302)
        Me.TabPageSecurity.TabIndex = 7
        Me.TabPageSecurity.Text = "Security"
        '
        'btnResetCtrB
        '
        Me.btnResetCtrB.Location = New System.Drawing.Point(487, 200)
        Me.btnResetCtrB.Name = "btnResetCtrB"
        Me.btnResetCtrB.TabIndex = 7
        Me.btnResetCtrB.Text = "Ctr B Reset"
        Me.btnResetCtrB.Visible = False
        '
        'btnResetCtrA
        '
        Me.btnResetCtrA.Location = New System.Drawing.Point(399, 200)
        Me.btnResetCtrA.Name = "btnResetCtrA"
        Me.btnResetCtrA.TabIndex = 6
        Me.btnResetCtrA.Text = "Ctr A Reset"
        Me.btnResetCtrA.Visible = False
        '
        'ModeComboBoxKeyboardLock
        '
        Me.ModeComboBoxKeyboardLock.LoadingBegin()
        ModeComboBoxItem33.Text = "Unlocked"
        ModeComboBoxItem34.Text = "Locked"
        ModeComboBoxItem34.Value = 1
        Me.ModeComboBoxKeyboardLock.Items.Add(ModeComboBoxItem33)
        Me.ModeComboBoxKeyboardLock.Items.Add(ModeComboBoxItem34)
        Me.ModeComboBoxKeyboardLock.Location = New System.Drawing.Point(128, 64)
        Me.ModeComboBoxKeyboardLock.Name = "ModeComboBoxKeyboardLock"
        Me.ModeComboBoxKeyboardLock.TabIndex = 1
        Me.ModeComboBoxKeyboardLock.LoadingEnd()
        '
        'EditStringNewSecurityCode
        '
        Me.EditStringNewSecurityCode.LoadingBegin()
        Me.EditStringNewSecurityCode.Location = New System.Drawing.Point(128, 104)
        Me.EditStringNewSecurityCode.MaxLength = 8
        Me.EditStringNewSecurityCode.Name = "EditStringNewSecurityCode"
        Me.EditStringNewSecurityCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.EditStringNewSecurityCode.Size = New System.Drawing.Size(121, 20)
        Me.EditStringNewSecurityCode.TabIndex = 2
        Me.EditStringNewSecurityCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditStringNewSecurityCode.Value.AsString = ""
        Me.EditStringNewSecurityCode.LoadingEnd()
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 106)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(104, 16)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "New Security Code:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(37, 65)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 16)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Keyboard Lock:"
        '
        'ModeComboBoxAlarmHoldOff
        '
        Me.ModeComboBoxAlarmHoldOff.LoadingBegin()
        ModeComboBoxItem35.Text = "Off"
        ModeComboBoxItem36.Text = "On"
        ModeComboBoxItem36.Value = 1
        Me.ModeComboBoxAlarmHoldOff.Items.Add(ModeComboBoxItem35)
        Me.ModeComboBoxAlarmHoldOff.Items.Add(ModeComboBoxItem36)
        Me.ModeComboBoxAlarmHoldOff.Location = New System.Drawing.Point(128, 22)
        Me.ModeComboBoxAlarmHoldOff.Name = "ModeComboBoxAlarmHoldOff"
        Me.ModeComboBoxAlarmHoldOff.TabIndex = 0
        Me.ModeComboBoxAlarmHoldOff.LoadingEnd()
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(40, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 16)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Alarm Hold-off:"
        '
        'btnAlarmReset
        '
        Me.btnAlarmReset.Location = New System.Drawing.Point(443, 232)
        Me.btnAlarmReset.Name = "btnAlarmReset"
        Me.btnAlarmReset.TabIndex = 3
        Me.btnAlarmReset.Text = "&Alarm Reset"
        '
        'TabPageVerify
        '
        Me.TabPageVerify.Controls.Add(Me.Label24)
        Me.TabPageVerify.Controls.Add(Me.SwitchPanelVerifyMode)
        Me.TabPageVerify.Controls.Add(Me.EditDoubleVerifyInputB)
        Me.TabPageVerify.Controls.Add(Me.lblVerifyInputB)
        Me.TabPageVerify.Controls.Add(Me.EditDoubleVerifyInputA)
        Me.TabPageVerify.Controls.Add(Me.lblVerifyInputA)
        Me.TabPageVerify.Location = New System.Drawing.Point(4, 22)
        Me.TabPageVerify.Name = "TabPageVerify"
        Me.TabPageVerify.Size = New System.Drawing.Size(960, 302)
        Me.TabPageVerify.TabIndex = 8
        Me.TabPageVerify.Text = "Verify"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(273, 48)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 16)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Verify Mode"
        '
        'SwitchPanelVerifyMode
        '
        Me.SwitchPanelVerifyMode.LoadingBegin()
        Me.SwitchPanelVerifyMode.Location = New System.Drawing.Point(272, 72)
        Me.SwitchPanelVerifyMode.Name = "SwitchPanelVerifyMode"
        Me.SwitchPanelVerifyMode.Panel.PositionCount = 2
        Me.SwitchPanelVerifyMode.Panel.PositionText1 = "Off"
        Me.SwitchPanelVerifyMode.Panel.PositionText2 = "On"
        Me.SwitchPanelVerifyMode.Size = New System.Drawing.Size(66, 84)
        Me.SwitchPanelVerifyMode.TabIndex = 4
        Me.SwitchPanelVerifyMode.UpdateFrameRate = 50
        Me.SwitchPanelVerifyMode.LoadingEnd()
        '
        'EditDoubleVerifyInputB
        '
        Me.EditDoubleVerifyInputB.LoadingBegin()
        Me.EditDoubleVerifyInputB.Location = New System.Drawing.Point(112, 104)
        Me.EditDoubleVerifyInputB.Name = "EditDoubleVerifyInputB"
        Me.EditDoubleVerifyInputB.TabIndex = 3
        Me.EditDoubleVerifyInputB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleVerifyInputB.TextFormatting.Precision = 4
        Me.EditDoubleVerifyInputB.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleVerifyInputB.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.NoScientific
        Me.EditDoubleVerifyInputB.LoadingEnd()
        '
        'lblVerifyInputB
        '
        Me.lblVerifyInputB.AutoSize = True
        Me.lblVerifyInputB.Location = New System.Drawing.Point(24, 106)
        Me.lblVerifyInputB.Name = "lblVerifyInputB"
        Me.lblVerifyInputB.Size = New System.Drawing.Size(75, 16)
        Me.lblVerifyInputB.TabIndex = 2
        Me.lblVerifyInputB.Text = "Input B Value:"
        '
        'EditDoubleVerifyInputA
        '
        Me.EditDoubleVerifyInputA.LoadingBegin()
        Me.EditDoubleVerifyInputA.Location = New System.Drawing.Point(112, 72)
        Me.EditDoubleVerifyInputA.Name = "EditDoubleVerifyInputA"
        Me.EditDoubleVerifyInputA.TabIndex = 1
        Me.EditDoubleVerifyInputA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleVerifyInputA.TextFormatting.Precision = 4
        Me.EditDoubleVerifyInputA.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.EditDoubleVerifyInputA.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.NoScientific
        Me.EditDoubleVerifyInputA.LoadingEnd()
        '
        'lblVerifyInputA
        '
        Me.lblVerifyInputA.AutoSize = True
        Me.lblVerifyInputA.Location = New System.Drawing.Point(24, 74)
        Me.lblVerifyInputA.Name = "lblVerifyInputA"
        Me.lblVerifyInputA.Size = New System.Drawing.Size(75, 16)
        Me.lblVerifyInputA.TabIndex = 0
        Me.lblVerifyInputA.Text = "Input A Value:"
        '
        'TabPageDiagnostics
        '
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchPanelDiagnosticsMode)
        Me.TabPageDiagnostics.Controls.Add(Me.Label23)
        Me.TabPageDiagnostics.Controls.Add(Me.Label22)
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchLedRelay2)
        Me.TabPageDiagnostics.Controls.Add(Me.Label18)
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchLedRelay1)
        Me.TabPageDiagnostics.Controls.Add(Me.lblDiagnosticsDig2)
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchLedDig2)
        Me.TabPageDiagnostics.Controls.Add(Me.lblDiagnosticsDig1)
        Me.TabPageDiagnostics.Controls.Add(Me.SwitchLedDig1)
        Me.TabPageDiagnostics.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDiagnostics.Name = "TabPageDiagnostics"
        Me.TabPageDiagnostics.Size = New System.Drawing.Size(960, 302)
        Me.TabPageDiagnostics.TabIndex = 9
        Me.TabPageDiagnostics.Text = "Diagnostics"
        '
        'SwitchPanelDiagnosticsMode
        '
        Me.SwitchPanelDiagnosticsMode.LoadingBegin()
        Me.SwitchPanelDiagnosticsMode.Location = New System.Drawing.Point(248, 80)
        Me.SwitchPanelDiagnosticsMode.Name = "SwitchPanelDiagnosticsMode"
        Me.SwitchPanelDiagnosticsMode.Panel.PositionCount = 2
        Me.SwitchPanelDiagnosticsMode.Panel.PositionText1 = "Off"
        Me.SwitchPanelDiagnosticsMode.Panel.PositionText2 = "On"
        Me.SwitchPanelDiagnosticsMode.Size = New System.Drawing.Size(66, 84)
        Me.SwitchPanelDiagnosticsMode.TabIndex = 10
        Me.SwitchPanelDiagnosticsMode.UpdateFrameRate = 50
        Me.SwitchPanelDiagnosticsMode.LoadingEnd()
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(231, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Diagnostics Mode"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(24, 216)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 16)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "Relay Output 2"
        '
        'SwitchLedRelay2
        '
        Me.SwitchLedRelay2.LoadingBegin()
        Me.SwitchLedRelay2.Location = New System.Drawing.Point(120, 208)
        Me.SwitchLedRelay2.Name = "SwitchLedRelay2"
        Me.SwitchLedRelay2.TabIndex = 6
        Me.SwitchLedRelay2.Text = "OFF"
        Me.SwitchLedRelay2.UpdateFrameRate = 50
        Me.SwitchLedRelay2.LoadingEnd()
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(24, 160)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Relay Output 1"
        '
        'SwitchLedRelay1
        '
        Me.SwitchLedRelay1.LoadingBegin()
        Me.SwitchLedRelay1.Location = New System.Drawing.Point(120, 152)
        Me.SwitchLedRelay1.Name = "SwitchLedRelay1"
        Me.SwitchLedRelay1.TabIndex = 4
        Me.SwitchLedRelay1.Text = "OFF"
        Me.SwitchLedRelay1.UpdateFrameRate = 50
        Me.SwitchLedRelay1.LoadingEnd()
        '
        'lblDiagnosticsDig2
        '
        Me.lblDiagnosticsDig2.AutoSize = True
        Me.lblDiagnosticsDig2.Location = New System.Drawing.Point(24, 104)
        Me.lblDiagnosticsDig2.Name = "lblDiagnosticsDig2"
        Me.lblDiagnosticsDig2.Size = New System.Drawing.Size(82, 16)
        Me.lblDiagnosticsDig2.TabIndex = 3
        Me.lblDiagnosticsDig2.Text = "Digital Output 2"
        '
        'SwitchLedDig2
        '
        Me.SwitchLedDig2.LoadingBegin()
        Me.SwitchLedDig2.Location = New System.Drawing.Point(120, 96)
        Me.SwitchLedDig2.Name = "SwitchLedDig2"
        Me.SwitchLedDig2.TabIndex = 2
        Me.SwitchLedDig2.Text = "OFF"
        Me.SwitchLedDig2.UpdateFrameRate = 50
        Me.SwitchLedDig2.LoadingEnd()
        '
        'lblDiagnosticsDig1
        '
        Me.lblDiagnosticsDig1.AutoSize = True
        Me.lblDiagnosticsDig1.Location = New System.Drawing.Point(24, 48)
        Me.lblDiagnosticsDig1.Name = "lblDiagnosticsDig1"
        Me.lblDiagnosticsDig1.Size = New System.Drawing.Size(82, 16)
        Me.lblDiagnosticsDig1.TabIndex = 1
        Me.lblDiagnosticsDig1.Text = "Digital Output 1"
        '
        'SwitchLedDig1
        '
        Me.SwitchLedDig1.LoadingBegin()
        Me.SwitchLedDig1.Location = New System.Drawing.Point(120, 40)
        Me.SwitchLedDig1.Name = "SwitchLedDig1"
        Me.SwitchLedDig1.TabIndex = 0
        Me.SwitchLedDig1.Text = "OFF"
        Me.SwitchLedDig1.UpdateFrameRate = 50
        Me.SwitchLedDig1.LoadingEnd()
        '
        'TabPageAnalogOutputCalibration
        '
        Me.TabPageAnalogOutputCalibration.Controls.Add(Me.StatusBar2)
        Me.TabPageAnalogOutputCalibration.Controls.Add(Me.GroupBox2)
        Me.TabPageAnalogOutputCalibration.Controls.Add(Me.GroupBox1)
        Me.TabPageAnalogOutputCalibration.Controls.Add(Me.btnStart)
        Me.TabPageAnalogOutputCalibration.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAnalogOutputCalibration.Name = "TabPageAnalogOutputCalibration"
        Me.TabPageAnalogOutputCalibration.Size = New System.Drawing.Size(960, 302)
        Me.TabPageAnalogOutputCalibration.TabIndex = 10
        Me.TabPageAnalogOutputCalibration.Text = "Analog Output Calibration"
        '
        'StatusBar2
        '
        Me.StatusBar2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar2.Location = New System.Drawing.Point(0, 254)
        Me.StatusBar2.Name = "StatusBar2"
        Me.StatusBar2.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel2})
        Me.StatusBar2.ShowPanels = True
        Me.StatusBar2.Size = New System.Drawing.Size(960, 48)
        Me.StatusBar2.SizingGrip = False
        Me.StatusBar2.TabIndex = 9
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Width = 944
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblNegMinResult)
        Me.GroupBox2.Controls.Add(Me.EditDoubleCalibratedNegMin)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.lblNegMaxResult)
        Me.GroupBox2.Controls.Add(Me.lblPosMinResult)
        Me.GroupBox2.Controls.Add(Me.lblPosMaxResult)
        Me.GroupBox2.Controls.Add(Me.EditDoubleCalibratedPosMax)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.EditDoubleCalibratedPosMin)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.EditDoubleCalibratedNegMax)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Location = New System.Drawing.Point(328, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 208)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Calibrated Values"
        '
        'lblNegMinResult
        '
        Me.lblNegMinResult.AutoSize = True
        Me.lblNegMinResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNegMinResult.Location = New System.Drawing.Point(296, 111)
        Me.lblNegMinResult.Name = "lblNegMinResult"
        Me.lblNegMinResult.Size = New System.Drawing.Size(44, 22)
        Me.lblNegMinResult.TabIndex = 12
        Me.lblNegMinResult.Text = "Pass"
        Me.lblNegMinResult.Visible = False
        '
        'EditDoubleCalibratedNegMin
        '
        Me.EditDoubleCalibratedNegMin.LoadingBegin()
        Me.EditDoubleCalibratedNegMin.Location = New System.Drawing.Point(136, 112)
        Me.EditDoubleCalibratedNegMin.MaxLength = 10
        Me.EditDoubleCalibratedNegMin.Name = "EditDoubleCalibratedNegMin"
        Me.EditDoubleCalibratedNegMin.TabIndex = 2
        Me.EditDoubleCalibratedNegMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleCalibratedNegMin.TextFormatting.Precision = 7
        Me.EditDoubleCalibratedNegMin.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleCalibratedNegMin.TextFormatting.UnitsText = " ma"
        Me.EditDoubleCalibratedNegMin.Value.Max = 100
        Me.EditDoubleCalibratedNegMin.Value.Min = -100
        Me.EditDoubleCalibratedNegMin.LoadingEnd()
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(16, 114)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(101, 16)
        Me.Label35.TabIndex = 11
        Me.Label35.Text = "Negative Minimum:"
        '
        'lblNegMaxResult
        '
        Me.lblNegMaxResult.AutoSize = True
        Me.lblNegMaxResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNegMaxResult.Location = New System.Drawing.Point(296, 151)
        Me.lblNegMaxResult.Name = "lblNegMaxResult"
        Me.lblNegMaxResult.Size = New System.Drawing.Size(44, 22)
        Me.lblNegMaxResult.TabIndex = 9
        Me.lblNegMaxResult.Text = "Pass"
        Me.lblNegMaxResult.Visible = False
        '
        'lblPosMinResult
        '
        Me.lblPosMinResult.AutoSize = True
        Me.lblPosMinResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosMinResult.Location = New System.Drawing.Point(296, 71)
        Me.lblPosMinResult.Name = "lblPosMinResult"
        Me.lblPosMinResult.Size = New System.Drawing.Size(44, 22)
        Me.lblPosMinResult.TabIndex = 8
        Me.lblPosMinResult.Text = "Pass"
        Me.lblPosMinResult.Visible = False
        '
        'lblPosMaxResult
        '
        Me.lblPosMaxResult.AutoSize = True
        Me.lblPosMaxResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosMaxResult.Location = New System.Drawing.Point(296, 31)
        Me.lblPosMaxResult.Name = "lblPosMaxResult"
        Me.lblPosMaxResult.Size = New System.Drawing.Size(44, 22)
        Me.lblPosMaxResult.TabIndex = 7
        Me.lblPosMaxResult.Text = "Pass"
        Me.lblPosMaxResult.Visible = False
        '
        'EditDoubleCalibratedPosMax
        '
        Me.EditDoubleCalibratedPosMax.LoadingBegin()
        Me.EditDoubleCalibratedPosMax.Location = New System.Drawing.Point(136, 32)
        Me.EditDoubleCalibratedPosMax.MaxLength = 10
        Me.EditDoubleCalibratedPosMax.Name = "EditDoubleCalibratedPosMax"
        Me.EditDoubleCalibratedPosMax.TabIndex = 0
        Me.EditDoubleCalibratedPosMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleCalibratedPosMax.TextFormatting.Precision = 7
        Me.EditDoubleCalibratedPosMax.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleCalibratedPosMax.TextFormatting.UnitsText = " ma"
        Me.EditDoubleCalibratedPosMax.Value.Max = 100
        Me.EditDoubleCalibratedPosMax.LoadingEnd()
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(16, 34)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(99, 16)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Positive Maximum:"
        '
        'EditDoubleCalibratedPosMin
        '
        Me.EditDoubleCalibratedPosMin.LoadingBegin()
        Me.EditDoubleCalibratedPosMin.Location = New System.Drawing.Point(136, 72)
        Me.EditDoubleCalibratedPosMin.MaxLength = 10
        Me.EditDoubleCalibratedPosMin.Name = "EditDoubleCalibratedPosMin"
        Me.EditDoubleCalibratedPosMin.TabIndex = 1
        Me.EditDoubleCalibratedPosMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleCalibratedPosMin.TextFormatting.Precision = 7
        Me.EditDoubleCalibratedPosMin.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleCalibratedPosMin.TextFormatting.UnitsText = " ma"
        Me.EditDoubleCalibratedPosMin.Value.Max = 100
        Me.EditDoubleCalibratedPosMin.Value.Min = -100
        Me.EditDoubleCalibratedPosMin.LoadingEnd()
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(16, 74)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 16)
        Me.Label32.TabIndex = 4
        Me.Label32.Text = "Positive Minimum:"
        '
        'EditDoubleCalibratedNegMax
        '
        Me.EditDoubleCalibratedNegMax.LoadingBegin()
        Me.EditDoubleCalibratedNegMax.Location = New System.Drawing.Point(136, 152)
        Me.EditDoubleCalibratedNegMax.MaxLength = 10
        Me.EditDoubleCalibratedNegMax.Name = "EditDoubleCalibratedNegMax"
        Me.EditDoubleCalibratedNegMax.TabIndex = 3
        Me.EditDoubleCalibratedNegMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleCalibratedNegMax.TextFormatting.Precision = 7
        Me.EditDoubleCalibratedNegMax.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleCalibratedNegMax.TextFormatting.UnitsText = " ma"
        Me.EditDoubleCalibratedNegMax.Value.Max = 100
        Me.EditDoubleCalibratedNegMax.Value.Min = -100
        Me.EditDoubleCalibratedNegMax.LoadingEnd()
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(16, 154)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(104, 16)
        Me.Label33.TabIndex = 6
        Me.Label33.Text = "Negative Maximum:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EditDoubleUncalibratedNegMin)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.EditDoubleUncalibratedPosMax)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.EditDoubleUncalibratedPosMin)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.EditDoubleUncalibratedNegMax)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 208)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Uncalibrated Values"
        '
        'EditDoubleUncalibratedNegMin
        '
        Me.EditDoubleUncalibratedNegMin.LoadingBegin()
        Me.EditDoubleUncalibratedNegMin.Location = New System.Drawing.Point(134, 112)
        Me.EditDoubleUncalibratedNegMin.MaxLength = 10
        Me.EditDoubleUncalibratedNegMin.Name = "EditDoubleUncalibratedNegMin"
        Me.EditDoubleUncalibratedNegMin.TabIndex = 2
        Me.EditDoubleUncalibratedNegMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleUncalibratedNegMin.TextFormatting.Precision = 7
        Me.EditDoubleUncalibratedNegMin.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleUncalibratedNegMin.TextFormatting.UnitsText = " ma"
        Me.EditDoubleUncalibratedNegMin.Value.Max = 100
        Me.EditDoubleUncalibratedNegMin.Value.Min = -100
        Me.EditDoubleUncalibratedNegMin.LoadingEnd()
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(14, 114)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(101, 16)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "Negative Minimum:"
        '
        'EditDoubleUncalibratedPosMax
        '
        Me.EditDoubleUncalibratedPosMax.LoadingBegin()
        Me.EditDoubleUncalibratedPosMax.Location = New System.Drawing.Point(136, 32)
        Me.EditDoubleUncalibratedPosMax.MaxLength = 10
        Me.EditDoubleUncalibratedPosMax.Name = "EditDoubleUncalibratedPosMax"
        Me.EditDoubleUncalibratedPosMax.TabIndex = 0
        Me.EditDoubleUncalibratedPosMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleUncalibratedPosMax.TextFormatting.Precision = 7
        Me.EditDoubleUncalibratedPosMax.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleUncalibratedPosMax.TextFormatting.UnitsText = " ma"
        Me.EditDoubleUncalibratedPosMax.Value.Max = 100
        Me.EditDoubleUncalibratedPosMax.LoadingEnd()
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(16, 34)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(99, 16)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Positive Maximum:"
        '
        'EditDoubleUncalibratedPosMin
        '
        Me.EditDoubleUncalibratedPosMin.LoadingBegin()
        Me.EditDoubleUncalibratedPosMin.Location = New System.Drawing.Point(136, 72)
        Me.EditDoubleUncalibratedPosMin.MaxLength = 10
        Me.EditDoubleUncalibratedPosMin.Name = "EditDoubleUncalibratedPosMin"
        Me.EditDoubleUncalibratedPosMin.TabIndex = 1
        Me.EditDoubleUncalibratedPosMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleUncalibratedPosMin.TextFormatting.Precision = 7
        Me.EditDoubleUncalibratedPosMin.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleUncalibratedPosMin.TextFormatting.UnitsText = " ma"
        Me.EditDoubleUncalibratedPosMin.Value.Max = 100
        Me.EditDoubleUncalibratedPosMin.Value.Min = -100
        Me.EditDoubleUncalibratedPosMin.LoadingEnd()
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(19, 74)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 16)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "Positive Minimum:"
        '
        'EditDoubleUncalibratedNegMax
        '
        Me.EditDoubleUncalibratedNegMax.LoadingBegin()
        Me.EditDoubleUncalibratedNegMax.Location = New System.Drawing.Point(136, 152)
        Me.EditDoubleUncalibratedNegMax.MaxLength = 10
        Me.EditDoubleUncalibratedNegMax.Name = "EditDoubleUncalibratedNegMax"
        Me.EditDoubleUncalibratedNegMax.TabIndex = 3
        Me.EditDoubleUncalibratedNegMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoubleUncalibratedNegMax.TextFormatting.Precision = 7
        Me.EditDoubleUncalibratedNegMax.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedDecimalPoints
        Me.EditDoubleUncalibratedNegMax.TextFormatting.UnitsText = " ma"
        Me.EditDoubleUncalibratedNegMax.Value.Max = 100
        Me.EditDoubleUncalibratedNegMax.Value.Min = -100
        Me.EditDoubleUncalibratedNegMax.LoadingEnd()
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(16, 154)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(104, 16)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Negative Maximum:"
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(848, 24)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "&Start"
        '
        'TabPagePlotting
        '
        Me.TabPagePlotting.Controls.Add(Me.DisplayStringLogFilePath)
        Me.TabPagePlotting.Controls.Add(Me.btnBrowse)
        Me.TabPagePlotting.Controls.Add(Me.Label8)
        Me.TabPagePlotting.Controls.Add(Me.DisplayDoublePlotEquationSpan)
        Me.TabPagePlotting.Controls.Add(Me.Label44)
        Me.TabPagePlotting.Controls.Add(Me.DisplayDoublePlotInputBSpan)
        Me.TabPagePlotting.Controls.Add(Me.Label43)
        Me.TabPagePlotting.Controls.Add(Me.DisplayDoublePlotInputASpan)
        Me.TabPagePlotting.Controls.Add(Me.Label42)
        Me.TabPagePlotting.Controls.Add(Me.chkDataLogging)
        Me.TabPagePlotting.Controls.Add(Me.Label40)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotEquationHighLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label41)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotEquationLowLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label38)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotInputBHighLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label39)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotInputBLowLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label37)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotInputAHighLimit)
        Me.TabPagePlotting.Controls.Add(Me.Label36)
        Me.TabPagePlotting.Controls.Add(Me.EditDoublePlotInputALowLimit)
        Me.TabPagePlotting.Controls.Add(Me.chkPlotEquation)
        Me.TabPagePlotting.Controls.Add(Me.chkPlotInputB)
        Me.TabPagePlotting.Controls.Add(Me.chkPlotInputA)
        Me.TabPagePlotting.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePlotting.Name = "TabPagePlotting"
        Me.TabPagePlotting.Size = New System.Drawing.Size(960, 302)
        Me.TabPagePlotting.TabIndex = 11
        Me.TabPagePlotting.Text = "Plotting"
        '
        'DisplayStringLogFilePath
        '
        Me.DisplayStringLogFilePath.LoadingBegin()
        Me.DisplayStringLogFilePath.Location = New System.Drawing.Point(232, 162)
        Me.DisplayStringLogFilePath.Name = "DisplayStringLogFilePath"
        Me.DisplayStringLogFilePath.Size = New System.Drawing.Size(576, 20)
        Me.DisplayStringLogFilePath.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Near
        Me.DisplayStringLogFilePath.UpdateFrameRate = 50
        Me.DisplayStringLogFilePath.Value.AsString = ""
        Me.DisplayStringLogFilePath.LoadingEnd()
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(816, 161)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.TabIndex = 27
        Me.btnBrowse.Text = "Browse"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(144, 164)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 16)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Log File Path:"
        '
        'DisplayDoublePlotEquationSpan
        '
        Me.DisplayDoublePlotEquationSpan.LoadingBegin()
        Me.DisplayDoublePlotEquationSpan.Location = New System.Drawing.Point(624, 120)
        Me.DisplayDoublePlotEquationSpan.Name = "DisplayDoublePlotEquationSpan"
        Me.DisplayDoublePlotEquationSpan.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.DisplayDoublePlotEquationSpan.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Far
        Me.DisplayDoublePlotEquationSpan.UpdateFrameRate = 50
        Me.DisplayDoublePlotEquationSpan.LoadingEnd()
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(584, 122)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(34, 16)
        Me.Label44.TabIndex = 22
        Me.Label44.Text = "Span:"
        '
        'DisplayDoublePlotInputBSpan
        '
        Me.DisplayDoublePlotInputBSpan.LoadingBegin()
        Me.DisplayDoublePlotInputBSpan.Location = New System.Drawing.Point(624, 80)
        Me.DisplayDoublePlotInputBSpan.Name = "DisplayDoublePlotInputBSpan"
        Me.DisplayDoublePlotInputBSpan.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.DisplayDoublePlotInputBSpan.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Far
        Me.DisplayDoublePlotInputBSpan.UpdateFrameRate = 50
        Me.DisplayDoublePlotInputBSpan.LoadingEnd()
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(584, 82)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(34, 16)
        Me.Label43.TabIndex = 19
        Me.Label43.Text = "Span:"
        '
        'DisplayDoublePlotInputASpan
        '
        Me.DisplayDoublePlotInputASpan.LoadingBegin()
        Me.DisplayDoublePlotInputASpan.Location = New System.Drawing.Point(624, 40)
        Me.DisplayDoublePlotInputASpan.Name = "DisplayDoublePlotInputASpan"
        Me.DisplayDoublePlotInputASpan.TextFormatting.PrecisionStyle = Solvonex.Types.PrecisionStyle.SignificantDigits
        Me.DisplayDoublePlotInputASpan.TextLayout.AlignmentHorizontal.Style = System.Drawing.StringAlignment.Far
        Me.DisplayDoublePlotInputASpan.UpdateFrameRate = 50
        Me.DisplayDoublePlotInputASpan.LoadingEnd()
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(584, 42)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(34, 16)
        Me.Label42.TabIndex = 16
        Me.Label42.Text = "Span:"
        '
        'chkDataLogging
        '
        Me.chkDataLogging.Location = New System.Drawing.Point(24, 160)
        Me.chkDataLogging.Name = "chkDataLogging"
        Me.chkDataLogging.TabIndex = 9
        Me.chkDataLogging.Text = "Log To File"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(352, 122)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(84, 16)
        Me.Label40.TabIndex = 14
        Me.Label40.Text = "High Threshold:"
        '
        'EditDoublePlotEquationHighLimit
        '
        Me.EditDoublePlotEquationHighLimit.LoadingBegin()
        Me.EditDoublePlotEquationHighLimit.Location = New System.Drawing.Point(440, 120)
        Me.EditDoublePlotEquationHighLimit.Name = "EditDoublePlotEquationHighLimit"
        Me.EditDoublePlotEquationHighLimit.TabIndex = 8
        Me.EditDoublePlotEquationHighLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotEquationHighLimit.LoadingEnd()
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(144, 122)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(82, 16)
        Me.Label41.TabIndex = 12
        Me.Label41.Text = "Low Threshold:"
        '
        'EditDoublePlotEquationLowLimit
        '
        Me.EditDoublePlotEquationLowLimit.LoadingBegin()
        Me.EditDoublePlotEquationLowLimit.Location = New System.Drawing.Point(232, 120)
        Me.EditDoublePlotEquationLowLimit.Name = "EditDoublePlotEquationLowLimit"
        Me.EditDoublePlotEquationLowLimit.TabIndex = 7
        Me.EditDoublePlotEquationLowLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotEquationLowLimit.LoadingEnd()
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(352, 82)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(84, 16)
        Me.Label38.TabIndex = 10
        Me.Label38.Text = "High Threshold:"
        '
        'EditDoublePlotInputBHighLimit
        '
        Me.EditDoublePlotInputBHighLimit.LoadingBegin()
        Me.EditDoublePlotInputBHighLimit.Location = New System.Drawing.Point(440, 80)
        Me.EditDoublePlotInputBHighLimit.Name = "EditDoublePlotInputBHighLimit"
        Me.EditDoublePlotInputBHighLimit.TabIndex = 5
        Me.EditDoublePlotInputBHighLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotInputBHighLimit.LoadingEnd()
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(144, 82)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(82, 16)
        Me.Label39.TabIndex = 8
        Me.Label39.Text = "Low Threshold:"
        '
        'EditDoublePlotInputBLowLimit
        '
        Me.EditDoublePlotInputBLowLimit.LoadingBegin()
        Me.EditDoublePlotInputBLowLimit.Location = New System.Drawing.Point(232, 80)
        Me.EditDoublePlotInputBLowLimit.Name = "EditDoublePlotInputBLowLimit"
        Me.EditDoublePlotInputBLowLimit.TabIndex = 4
        Me.EditDoublePlotInputBLowLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotInputBLowLimit.LoadingEnd()
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(352, 42)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(84, 16)
        Me.Label37.TabIndex = 6
        Me.Label37.Text = "High Threshold:"
        '
        'EditDoublePlotInputAHighLimit
        '
        Me.EditDoublePlotInputAHighLimit.LoadingBegin()
        Me.EditDoublePlotInputAHighLimit.Location = New System.Drawing.Point(440, 40)
        Me.EditDoublePlotInputAHighLimit.Name = "EditDoublePlotInputAHighLimit"
        Me.EditDoublePlotInputAHighLimit.TabIndex = 2
        Me.EditDoublePlotInputAHighLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotInputAHighLimit.LoadingEnd()
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(144, 42)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(82, 16)
        Me.Label36.TabIndex = 4
        Me.Label36.Text = "Low Threshold:"
        '
        'EditDoublePlotInputALowLimit
        '
        Me.EditDoublePlotInputALowLimit.LoadingBegin()
        Me.EditDoublePlotInputALowLimit.Location = New System.Drawing.Point(232, 40)
        Me.EditDoublePlotInputALowLimit.Name = "EditDoublePlotInputALowLimit"
        Me.EditDoublePlotInputALowLimit.TabIndex = 1
        Me.EditDoublePlotInputALowLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.EditDoublePlotInputALowLimit.LoadingEnd()
        '
        'chkPlotEquation
        '
        Me.chkPlotEquation.Location = New System.Drawing.Point(24, 120)
        Me.chkPlotEquation.Name = "chkPlotEquation"
        Me.chkPlotEquation.TabIndex = 6
        Me.chkPlotEquation.Text = "Plot Equation"
        '
        'chkPlotInputB
        '
        Me.chkPlotInputB.Location = New System.Drawing.Point(24, 80)
        Me.chkPlotInputB.Name = "chkPlotInputB"
        Me.chkPlotInputB.TabIndex = 3
        Me.chkPlotInputB.Text = "Plot Input B"
        '
        'chkPlotInputA
        '
        Me.chkPlotInputA.Location = New System.Drawing.Point(24, 38)
        Me.chkPlotInputA.Name = "chkPlotInputA"
        Me.chkPlotInputA.TabIndex = 0
        Me.chkPlotInputA.Text = "Plot Input A"
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 469)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1016, 48)
        Me.StatusBar1.TabIndex = 2
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "Status:"
        Me.StatusBarPanel1.Width = 1000
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuProgramDatabaseOpen, Me.MenuProgramDatabaseSave, Me.MenuItem6, Me.MenuProgramCommPort, Me.MenuItem4, Me.MenuProgramAbout, Me.MenuItem3, Me.MenuProgramExit})
        Me.MenuItem1.Text = "Program"
        '
        'MenuProgramDatabaseOpen
        '
        Me.MenuProgramDatabaseOpen.Index = 0
        Me.MenuProgramDatabaseOpen.Text = "Database Open..."
        '
        'MenuProgramDatabaseSave
        '
        Me.MenuProgramDatabaseSave.Index = 1
        Me.MenuProgramDatabaseSave.Text = "Database Save..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'MenuProgramCommPort
        '
        Me.MenuProgramCommPort.Index = 3
        Me.MenuProgramCommPort.Text = "Comm. Port..."
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'MenuProgramAbout
        '
        Me.MenuProgramAbout.Index = 5
        Me.MenuProgramAbout.Text = "About..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        '
        'MenuProgramExit
        '
        Me.MenuProgramExit.Index = 7
        Me.MenuProgramExit.Text = "E&xit"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "db"
        Me.OpenFileDialog1.Filter = "Database files (*.db)|*.db|All files (*.*)|*.*"
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Database File Open"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "db"
        Me.SaveFileDialog1.Filter = "Database files (*.db)|*.db|All files (*.*)|*.*"
        Me.SaveFileDialog1.RestoreDirectory = True
        Me.SaveFileDialog1.Title = "Database File Save"
        '
        'rtbDebugOutput
        '
        Me.rtbDebugOutput.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.rtbDebugOutput.Location = New System.Drawing.Point(0, 517)
        Me.rtbDebugOutput.Name = "rtbDebugOutput"
        Me.rtbDebugOutput.Size = New System.Drawing.Size(1016, 96)
        Me.rtbDebugOutput.TabIndex = 32
        Me.rtbDebugOutput.Text = ""
        Me.rtbDebugOutput.Visible = False
        '
        'FormMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1016, 613)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.rtbDebugOutput)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "FormMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "torranix instruments TACHLINK"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageMain.ResumeLayout(False)
        Me.TabPageDigInputSetup.ResumeLayout(False)
        Me.GroupBoxInputB.ResumeLayout(False)
        Me.GroupBoxInputA.ResumeLayout(False)
        Me.TabPageDigOutputSetup.ResumeLayout(False)
        Me.TabPageAnalogOutputSetup.ResumeLayout(False)
        Me.TabPageSecurity.ResumeLayout(False)
        Me.TabPageVerify.ResumeLayout(False)
        Me.TabPageDiagnostics.ResumeLayout(False)
        Me.TabPageAnalogOutputCalibration.ResumeLayout(False)
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPagePlotting.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
