Option Strict On
Option Explicit On

Imports Solvonex.Types
Imports Solvonex.Instrumentation.Standard

'The modules call the Public subs below from the receive threads too; each one then runs itself
'again on the form's own thread.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    'Seconds without any message before the display counts as offline
    Private Const MSG_TIMEOUT As Double = 2.0

    Private Const STATUS_PROMPT As String = "Status: "

    'Shown instead of a reading
    Private Const NO_SIGNAL_TEXT As String = "LOW"
    Private Const NO_READING_TEXT As String = "-----"

#End Region

#Region " Timers "

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TachComm.CheckTachComm()
        CheckCommLink()

        If TachComm.blnTachStatusReady Then
            TachComm.blnTachStatusReady = False
            DisplayTachStatus()
            PlotAndLogTachStatus()
        End If

        If m_intStatusDisplayTime > 0 Then
            m_intStatusDisplayTime -= 1
            If m_intStatusDisplayTime = 0 Then StatusBar1.Panels(0).Text = STATUS_PROMPT
        End If
    End Sub

    ''' <summary>
    ''' A frame not finished within the timer's interval is dropped by CheckTachComm.
    ''' </summary>
    Private Sub RcvMsgTimeoutTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RcvMsgTimeoutTimer.Tick
        RcvMsgTimeoutTimer.Enabled = False
        TachComm.bRcvMsgTimeout = True
    End Sub

    ''' <summary>
    ''' LedComm is on while messages arrive; after MSG_TIMEOUT seconds of silence the display goes
    ''' offline once.
    ''' </summary>
    Private Sub CheckCommLink()
        Dim intTimeoutTicks As Integer = CInt(MSG_TIMEOUT / SYSTEM_TIMER_TICK)
        If TachComm.blnMsgReceived Then
            TachComm.blnMsgReceived = False
            m_intMsgTimeoutCtr = 0
            LedComm.Value.AsBoolean = True
        ElseIf m_intMsgTimeoutCtr < intTimeoutTicks Then
            m_intMsgTimeoutCtr += 1
            If m_intMsgTimeoutCtr = intTimeoutTicks Then TachComm.GoOffline()
        End If
    End Sub

#End Region

#Region " Readout "

    Private Sub DisplayTachStatus()
        Dim shtStatus As Short = TachComm.intStatusBits

        ShowReading(DisplayDoubleInputA, DisplayStringInputA, TachComm.dblInputA, _
            InputStatusText(shtStatus, TachComm.INPUTA_OPEN_STATUS, TachComm.INPUTA_OVERFLOW_STATUS))
        ShowReading(DisplayDoubleInputB, DisplayStringInputB, TachComm.dblInputB, _
            InputStatusText(shtStatus, TachComm.INPUTB_OPEN_STATUS, TachComm.INPUTB_OVERFLOW_STATUS))
        If TachComm.EquationInvalid(stDigitalInputSetup.bytEquation, shtStatus) Then
            ShowReading(DisplayDoubleEquation, DisplayStringEquation, TachComm.dblEquation, NO_READING_TEXT)
        Else
            ShowReading(DisplayDoubleEquation, DisplayStringEquation, TachComm.dblEquation, String.Empty)
        End If

        ' Alarm, Dig. 1, Dig. 2, Relay 1, Relay 2
        MatrixLedsOutputStatus.Leds(0).Value = (shtStatus And TachComm.ALARM_STATUS) <> 0
        MatrixLedsOutputStatus.Leds(1).Value = (shtStatus And TachComm.DIG1_STATUS) <> 0
        MatrixLedsOutputStatus.Leds(2).Value = (shtStatus And TachComm.DIG2_STATUS) <> 0
        MatrixLedsOutputStatus.Leds(3).Value = (shtStatus And TachComm.RELAY1_STATUS) <> 0
        MatrixLedsOutputStatus.Leds(4).Value = (shtStatus And TachComm.RELAY2_STATUS) <> 0
    End Sub

    ''' <summary>
    ''' "LOW" for an open input, "-----" for an overflowed one, otherwise an empty string.
    ''' </summary>
    Private Function InputStatusText(ByVal shtStatus As Short, ByVal shtOpenBit As Short, ByVal shtOverflowBit As Short) As String
        If (shtStatus And shtOpenBit) <> 0 Then Return NO_SIGNAL_TEXT
        If (shtStatus And shtOverflowBit) <> 0 Then Return NO_READING_TEXT
        Return String.Empty
    End Function

    ''' <summary>
    ''' Shows dblValue, or strNoReading in the DisplayString over it when that is not empty.
    ''' </summary>
    Private Sub ShowReading(ByVal ddReading As DisplayDouble, ByVal dsNoReading As DisplayString, ByVal dblValue As Double, ByVal strNoReading As String)
        If strNoReading = String.Empty Then
            SetReadingFormat(ddReading, dblValue)
            ddReading.Value.AsDouble = dblValue
            ddReading.Visible = True
            dsNoReading.Visible = False
        Else
            dsNoReading.Value.AsString = strNoReading
            dsNoReading.Visible = True
            ddReading.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fixed point from MIN_FIXED_POINT_DISPLAY to MAX_FIXED_POINT_DISPLAY, scientific outside. Once
    ''' scientific, a reading goes back to fixed point only between MAX_LOW_SCIENTIFIC_NOTATION_DISPLAY
    ''' and MIN_SCIENTIFIC_NOTATION_DISPLAY, so a reading near a limit does not flicker.
    ''' </summary>
    Private Sub SetReadingFormat(ByVal ddReading As DisplayDouble, ByVal dblValue As Double)
        Dim dblSize As Double = Math.Abs(dblValue)
        If ddReading.TextFormatting.Style = TextFormatDoubleStyle.Scientific Then
            If dblSize >= TachComm.MAX_LOW_SCIENTIFIC_NOTATION_DISPLAY And dblSize <= TachComm.MIN_SCIENTIFIC_NOTATION_DISPLAY Then
                ddReading.TextFormatting.Style = TextFormatDoubleStyle.NoScientific
            End If
        ElseIf dblSize < TachComm.MIN_FIXED_POINT_DISPLAY Or dblSize > TachComm.MAX_FIXED_POINT_DISPLAY Then
            ddReading.TextFormatting.Style = TextFormatDoubleStyle.Scientific
        End If
    End Sub

    ''' <summary>
    ''' Shows strMsg in the status bar for intTime seconds; Timer1 counts the time down.
    ''' </summary>
    Public Sub UpdateStatusBar(ByVal strMsg As String, ByVal intTime As Integer)
        If InvokeRequired Then
            Invoke(New Action(Of String, Integer)(AddressOf UpdateStatusBar), strMsg, intTime)
            Return
        End If
        StatusBar1.Panels(0).Text = STATUS_PROMPT & strMsg
        m_intStatusDisplayTime = CInt(intTime / SYSTEM_TIMER_TICK)
    End Sub

#End Region

#Region " Called from the receive threads "

    ''' <summary>
    ''' ProcessInput starts the timer at a frame's first byte and stops it at its last.
    ''' </summary>
    Public Sub SetRcvMsgTimeoutTimer(ByVal blnEnable As Boolean)
        If InvokeRequired Then
            BeginInvoke(New Action(Of Boolean)(AddressOf SetRcvMsgTimeoutTimer), blnEnable)
            Return
        End If
        RcvMsgTimeoutTimer.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' The display has the calibration constants: AnalogOutputCalibration goes on to the next step.
    ''' </summary>
    Public Sub NextAnalogOutputCalState()
        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf NextAnalogOutputCalState))
            Return
        End If
        AnalogOutputCalibration.NextAnalogOutputCalState()
    End Sub

    Public Sub AddDebugOutput(ByVal strText As String)
        If InvokeRequired Then
            Invoke(New Action(Of String)(AddressOf AddDebugOutput), strText)
            Return
        End If
        rtbDebugOutput.AppendText(strText)
    End Sub

#End Region

#Region " Setup controls "

    ''' <summary>
    ''' Setup can be edited only while the display is unlocked. The output selector stays enabled, so
    ''' every output's setup can be seen.
    ''' </summary>
    Public Sub EnableControls(ByVal blnEnable As Boolean)
        If InvokeRequired Then
            Invoke(New Action(Of Boolean)(AddressOf EnableControls), blnEnable)
            Return
        End If
        Dim tabPage As TabPage
        Dim ctl As Control
        For Each tabPage In New TabPage() {TabPageDigInputSetup, TabPageDigOutputSetup, TabPageAnalogOutputSetup, TabPageVerify, TabPageDiagnostics}
            For Each ctl In tabPage.Controls
                ctl.Enabled = blnEnable
            Next
        Next
        ModeComboBoxDigOutput.Enabled = True
        EditStringNewSecurityCode.Enabled = blnEnable
        ModeComboBoxKeyboardLock.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' The counter resets only in counter mode; the analog output calibration only on a TACHTROL30.
    ''' </summary>
    Public Sub DisplayControls()
        btnResetCtrA.Visible = (m_bytMeterMode = COUNTER_MODE)
        btnResetCtrB.Visible = (m_bytMeterMode = COUNTER_MODE)
        If Not AnalogOutputCalibration.blnAnalogOutputCalibrationInProgress Then
            btnStart.Enabled = (m_enmTachModel = TACH_MODELS.TACHTROL30)
        End If
    End Sub

    Public Sub PutDigitalInputSetupIntoControls()
        ModeComboBoxMeterMode.Value.AsInteger = m_bytMeterMode
        ModeComboBoxDirection.Value.AsInteger = stDigitalInputSetup.bytDirection
        ModeComboBoxEquation.Value.AsInteger = stDigitalInputSetup.bytEquation
        EditStringEquationUnits.Value.AsString = stDigitalInputSetup.strEquationUnits
        EditDoubleLogicLowLevel.Value.AsDouble = stDigitalInputSetup.sngLogicLowLevel
        EditDoubleLogicHighLevel.Value.AsDouble = stDigitalInputSetup.sngLogicHighLevel
        ModeComboBoxAveraging.Value.AsInteger = stDigitalInputSetup.bytAveraging
        EditDoubleAvgPeriod.Value.AsDouble = stDigitalInputSetup.sngAveragingPeriod

        ModeComboBoxInputAType.Value.AsInteger = stDigitalInputSetup.bytInputAType
        EditDoubleAMinFrequency.Value.AsDouble = stDigitalInputSetup.sngAMinFrequency
        EditDoubleANormalization.Value.AsDouble = stDigitalInputSetup.sngANormalization
        EditStringAUnits.Value.AsString = stDigitalInputSetup.strAUnits

        ModeComboBoxInputBType.Value.AsInteger = stDigitalInputSetup.bytInputBType
        EditDoubleBMinFrequency.Value.AsDouble = stDigitalInputSetup.sngBMinFrequency
        EditDoubleBNormalization.Value.AsDouble = stDigitalInputSetup.sngBNormalization
        EditStringBUnits.Value.AsString = stDigitalInputSetup.strBUnits
    End Sub

    Public Sub PutDigitalOutputSetupIntoControls(ByVal intOutput As Integer)
        With stDigitalOutputSetup(intOutput)
            ModeComboBoxDigOutputSource.Value.AsInteger = .bytSource
            ModeComboBoxDigOutputLatchMode.Value.AsInteger = .bytLatchMode
            EditDoubleDigOutputTurnOnDelayTime.Value.AsDouble = .sngTurnOnDelayTime
            EditDoubleDigOutputTurnOffDelayTime.Value.AsDouble = .sngTurnOffDelayTime
            ModeComboBoxDigOutputSwitching.Value.AsInteger = .bytOutputSwitching
            EditDoubleDigOutputSetpoint1.Value.AsDouble = .sngOutputSetpoint1
            EditDoubleDigOutputSetpoint2.Value.AsDouble = .sngOutputSetpoint2
        End With
    End Sub

    Public Sub PutAnalogOutputSetupIntoControls()
        ModeComboBoxAnalogOutputSource.Value.AsInteger = stAnalogOutputSetup.bytSource
        ModeComboBoxAnalogOutputRange.Value.AsInteger = stAnalogOutputSetup.bytRange
        EditDoubleAnalogOutputMinValue.Value.AsDouble = stAnalogOutputSetup.sngMinValue
        EditDoubleAnalogOutputMaxValue.Value.AsDouble = stAnalogOutputSetup.sngMaxValue
    End Sub

    Public Sub PutVerifyModeSetupIntoControls()
        EditDoubleVerifyInputA.Value.AsDouble = stVerifySetup.sngInputAValue
        EditDoubleVerifyInputB.Value.AsDouble = stVerifySetup.sngInputBValue
    End Sub

#End Region

End Class
