Option Strict On
Option Explicit On

Imports System.IO
Imports Solvonex.Instrumentation.Standard

'The setup jobs: the setup from the display, the unlock with the security code, edits on the setup
'tabs and their upload, database files, alarm and counter resets, verify and diagnostics modes.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    ''' <summary>
    ''' Set once the form is loaded. The designer's own values raise ValueChanged too, before every
    ''' control exists, and they are no edits.
    ''' </summary>
    Private m_blnSetupLoaded As Boolean

    ''' <summary>
    ''' One of the setup tabs is selected.
    ''' </summary>
    Private m_blnInSetup As Boolean

    ''' <summary>
    ''' A changed setup is being uploaded on leaving the setup; once the display has it, the unlock
    ''' is cancelled.
    ''' </summary>
    Private m_blnUnlockCancelPending As Boolean

#End Region

#Region " Start "

    ''' <summary>
    ''' The database dialogs start in DEFAULT_DATABASE_FILES beside the program, and the setup
    ''' structures start as the controls show them.
    ''' </summary>
    Private Sub FormMain_LoadSetup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenFileDialog1.InitialDirectory = Application.StartupPath & DEFAULT_DATABASE_FILES
        SaveFileDialog1.InitialDirectory = OpenFileDialog1.InitialDirectory
        GetSetupFromControls()
        m_blnSetupLoaded = True
    End Sub

    ''' <summary>
    ''' When the display comes online the program asks for its setup (DATABASE_RELOAD); the
    ''' download fills the setup tabs. Offline, the unlock is gone.
    ''' </summary>
    Private Sub LedComm_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LedComm.ValueChanged
        If LedComm.Value.AsBoolean Then
            TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.DATABASE_RELOAD
        Else
            m_blnUnlockCancelPending = False
            EnableControls(False)
        End If
    End Sub

#End Region

#Region " Unlock "

    ''' <summary>
    ''' Entering the setup tabs asks for the security code and then for the unlock; the display's
    ''' grant enables the controls. Leaving them ends the unlock.
    ''' </summary>
    Private Sub SetupTabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim tabSetup() As TabPage = {TabPageDigInputSetup, TabPageDigOutputSetup, TabPageAnalogOutputSetup, TabPageSecurity, TabPageVerify, TabPageDiagnostics}
        Dim blnInSetup As Boolean = Array.IndexOf(tabSetup, TabControl1.SelectedTab) >= 0
        If blnInSetup = m_blnInSetup Then Return

        m_blnInSetup = blnInSetup
        If m_blnInSetup Then
            RequestUnlock()
        Else
            EndUnlock()
        End If
    End Sub

    ''' <summary>
    ''' FormPassword takes the display's system code or the factory code.
    ''' </summary>
    Private Sub RequestUnlock()
        If TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.OFFLINE Then Return

        Dim frmPassword As New FormPassword
        If frmPassword.ShowDialog(Me) = DialogResult.OK Then
            m_blnUnlockCancelPending = False
            TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.UNLOCK_REQUEST
        End If
        frmPassword.Dispose()
    End Sub

    ''' <summary>
    ''' Verify and diagnostics modes end with the unlock. A changed setup is uploaded first, and the
    ''' unlock cancelled when the display has it (EndUnlockAfterUpload).
    ''' </summary>
    Private Sub EndUnlock()
        If TachComm.m_enmDisplayStatus <> TachComm.DISPLAY_STATUS.UNLOCK_REQUEST And _
            TachComm.m_enmDisplayStatus <> TachComm.DISPLAY_STATUS.UNLOCKED Then Return

        EnableControls(False)
        SwitchPanelVerifyMode.Value.AsInteger = 0
        SwitchPanelDiagnosticsMode.Value.AsInteger = 0
        If m_blnSetpointChanged Then
            DatabaseComm.CreateBinaryDatabase()
            m_blnSetpointChanged = False
            m_blnUnlockCancelPending = True
            TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.DATABASE_UPLOAD
        Else
            TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.UNLOCK_CANCEL
        End If
    End Sub

    ''' <summary>
    ''' DATABASE_UPLOAD_RECEIVED has set IDLE: now the unlock is cancelled.
    ''' </summary>
    Private Sub EndUnlockAfterUpload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If m_blnUnlockCancelPending And TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.IDLE Then
            m_blnUnlockCancelPending = False
            TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.UNLOCK_CANCEL
        End If
    End Sub

#End Region

#Region " Setup tabs "

    ''' <summary>
    ''' An edit on the Digital Input, Digital Output, Analog Output or Verify tab goes into the setup
    ''' structures and marks the setup changed. The fills from a download or a database file
    ''' (m_blnIgnoreChanges) are no edits.
    ''' </summary>
    Private Sub SetupControls_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        ModeComboBoxMeterMode.ValueChanged, ModeComboBoxDirection.ValueChanged, ModeComboBoxEquation.ValueChanged, _
        EditStringEquationUnits.ValueChanged, EditDoubleLogicLowLevel.ValueChanged, EditDoubleLogicHighLevel.ValueChanged, _
        ModeComboBoxAveraging.ValueChanged, EditDoubleAvgPeriod.ValueChanged, _
        ModeComboBoxInputAType.ValueChanged, EditDoubleAMinFrequency.ValueChanged, EditDoubleANormalization.ValueChanged, EditStringAUnits.ValueChanged, _
        ModeComboBoxInputBType.ValueChanged, EditDoubleBMinFrequency.ValueChanged, EditDoubleBNormalization.ValueChanged, EditStringBUnits.ValueChanged, _
        ModeComboBoxDigOutputSource.ValueChanged, ModeComboBoxDigOutputLatchMode.ValueChanged, _
        EditDoubleDigOutputTurnOnDelayTime.ValueChanged, EditDoubleDigOutputTurnOffDelayTime.ValueChanged, _
        ModeComboBoxDigOutputSwitching.ValueChanged, EditDoubleDigOutputSetpoint1.ValueChanged, EditDoubleDigOutputSetpoint2.ValueChanged, _
        ModeComboBoxAnalogOutputSource.ValueChanged, ModeComboBoxAnalogOutputRange.ValueChanged, _
        EditDoubleAnalogOutputMinValue.ValueChanged, EditDoubleAnalogOutputMaxValue.ValueChanged, _
        EditDoubleVerifyInputA.ValueChanged, EditDoubleVerifyInputB.ValueChanged
        If m_blnIgnoreChanges Or Not m_blnSetupLoaded Then Return

        GetSetupFromControls()
        m_blnSetpointChanged = True
        DisplayControls()
    End Sub

    ''' <summary>
    ''' The controls into the setup structures; the Digital Output tab holds the output chosen in
    ''' ModeComboBoxDigOutput.
    ''' </summary>
    Private Sub GetSetupFromControls()
        m_bytMeterMode = CByte(ModeComboBoxMeterMode.Value.AsInteger)
        stDigitalInputSetup.bytDirection = CByte(ModeComboBoxDirection.Value.AsInteger)
        stDigitalInputSetup.bytEquation = CByte(ModeComboBoxEquation.Value.AsInteger)
        stDigitalInputSetup.strEquationUnits = EditStringEquationUnits.Value.AsString
        stDigitalInputSetup.sngLogicLowLevel = CSng(EditDoubleLogicLowLevel.Value.AsDouble)
        stDigitalInputSetup.sngLogicHighLevel = CSng(EditDoubleLogicHighLevel.Value.AsDouble)
        stDigitalInputSetup.bytAveraging = CByte(ModeComboBoxAveraging.Value.AsInteger)
        stDigitalInputSetup.sngAveragingPeriod = CSng(EditDoubleAvgPeriod.Value.AsDouble)

        stDigitalInputSetup.bytInputAType = CByte(ModeComboBoxInputAType.Value.AsInteger)
        stDigitalInputSetup.sngAMinFrequency = CSng(EditDoubleAMinFrequency.Value.AsDouble)
        stDigitalInputSetup.sngANormalization = CSng(EditDoubleANormalization.Value.AsDouble)
        stDigitalInputSetup.strAUnits = EditStringAUnits.Value.AsString

        stDigitalInputSetup.bytInputBType = CByte(ModeComboBoxInputBType.Value.AsInteger)
        stDigitalInputSetup.sngBMinFrequency = CSng(EditDoubleBMinFrequency.Value.AsDouble)
        stDigitalInputSetup.sngBNormalization = CSng(EditDoubleBNormalization.Value.AsDouble)
        stDigitalInputSetup.strBUnits = EditStringBUnits.Value.AsString

        With stDigitalOutputSetup(ModeComboBoxDigOutput.Value.AsInteger)
            .bytSource = CByte(ModeComboBoxDigOutputSource.Value.AsInteger)
            .bytLatchMode = CByte(ModeComboBoxDigOutputLatchMode.Value.AsInteger)
            .sngTurnOnDelayTime = CSng(EditDoubleDigOutputTurnOnDelayTime.Value.AsDouble)
            .sngTurnOffDelayTime = CSng(EditDoubleDigOutputTurnOffDelayTime.Value.AsDouble)
            .bytOutputSwitching = CByte(ModeComboBoxDigOutputSwitching.Value.AsInteger)
            .sngOutputSetpoint1 = CSng(EditDoubleDigOutputSetpoint1.Value.AsDouble)
            .sngOutputSetpoint2 = CSng(EditDoubleDigOutputSetpoint2.Value.AsDouble)
        End With

        stAnalogOutputSetup.bytSource = CByte(ModeComboBoxAnalogOutputSource.Value.AsInteger)
        stAnalogOutputSetup.bytRange = CByte(ModeComboBoxAnalogOutputRange.Value.AsInteger)
        stAnalogOutputSetup.sngMinValue = CSng(EditDoubleAnalogOutputMinValue.Value.AsDouble)
        stAnalogOutputSetup.sngMaxValue = CSng(EditDoubleAnalogOutputMaxValue.Value.AsDouble)

        stVerifySetup.sngInputAValue = CSng(EditDoubleVerifyInputA.Value.AsDouble)
        stVerifySetup.sngInputBValue = CSng(EditDoubleVerifyInputB.Value.AsDouble)
    End Sub

    ''' <summary>
    ''' The Digital Output tab shows the chosen output's setup.
    ''' </summary>
    Private Sub ModeComboBoxDigOutput_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ModeComboBoxDigOutput.ValueChanged
        If Not m_blnSetupLoaded Then Return

        Dim blnIgnoreChanges As Boolean = m_blnIgnoreChanges
        m_blnIgnoreChanges = True
        PutDigitalOutputSetupIntoControls(ModeComboBoxDigOutput.Value.AsInteger)
        m_blnIgnoreChanges = blnIgnoreChanges
    End Sub

    ''' <summary>
    ''' A new security code replaces the system code; an empty box keeps it.
    ''' </summary>
    Private Sub EditStringNewSecurityCode_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles EditStringNewSecurityCode.ValueChanged
        If m_blnIgnoreChanges Or Not m_blnSetupLoaded Or EditStringNewSecurityCode.Value.AsString = String.Empty Then Return

        strSystemSecurityCode = EditStringNewSecurityCode.Value.AsString
        m_blnSetpointChanged = True
    End Sub

#End Region

#Region " Database files "

    ''' <summary>
    ''' A .db file's setup goes into the structures and the tabs as a download's does. It is
    ''' uploaded when an unlocked setup is left.
    ''' </summary>
    Private Sub MenuProgramDatabaseOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProgramDatabaseOpen.Click
        Dim bytDatabase() As Byte = Nothing
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Return
        If Not DatabaseComm.ReadDatabase(OpenFileDialog1.FileName, bytDatabase) Then Return

        TachComm.ProcessDatabaseDownload(bytDatabase, 0)
        m_blnSetpointChanged = True
    End Sub

    Private Sub MenuProgramDatabaseSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProgramDatabaseSave.Click
        Directory.CreateDirectory(SaveFileDialog1.InitialDirectory)
        If SaveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Return

        DatabaseComm.CreateBinaryDatabase()
        DatabaseComm.WriteDatabase(SaveFileDialog1.FileName, DatabaseComm.bytBinaryDatabase, DatabaseComm.bytBinaryDatabaseSize)
    End Sub

#End Region

#Region " Alarms and counters "

    'SendCurrentStatus sends each request once, before the display status.

    Private Sub btnAlarmReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlarmReset.Click
        TachComm.m_blnAlarmReset = True
    End Sub

    Private Sub btnResetCtrA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetCtrA.Click
        TachComm.m_blnAlarmResetA = True
    End Sub

    Private Sub btnResetCtrB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetCtrB.Click
        TachComm.m_blnAlarmResetB = True
    End Sub

    Private Sub ModeComboBoxAlarmHoldOff_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ModeComboBoxAlarmHoldOff.ValueChanged
        If Not m_blnSetupLoaded Then Return

        TachComm.m_blnAlarmHoldOffSetting = (ModeComboBoxAlarmHoldOff.Value.AsInteger = 1)
        TachComm.m_blnAlarmHoldOffChanged = True
    End Sub

#End Region

#Region " Verify and diagnostics "

    ''' <summary>
    ''' While the display is unlocked and the switch is on, SendCurrentStatus sends stVerifySetup
    ''' (VERIFY_MODE_INFO).
    ''' </summary>
    Private Sub SwitchPanelVerifyMode_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SwitchPanelVerifyMode.ValueChanged
        If Not m_blnSetupLoaded Then Return

        m_blnVerifyMode = (SwitchPanelVerifyMode.Value.AsInteger = 1)
        TachComm.m_blnVerifyModeChanged = True
    End Sub

    ''' <summary>
    ''' While the display is unlocked and the switch is on, SendCurrentStatus sends the four
    ''' switch LEDs (DIAGNOSTICS_MODE_INFO).
    ''' </summary>
    Private Sub SwitchPanelDiagnosticsMode_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SwitchPanelDiagnosticsMode.ValueChanged
        If Not m_blnSetupLoaded Then Return

        m_blnDiagnosticsMode = (SwitchPanelDiagnosticsMode.Value.AsInteger = 1)
        TachComm.m_blnDiagnosticsModeChanged = True
    End Sub

    Private Sub SwitchLedDiagnostics_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        SwitchLedDig1.ValueChanged, SwitchLedDig2.ValueChanged, SwitchLedRelay1.ValueChanged, SwitchLedRelay2.ValueChanged
        Dim slSwitch As SwitchLed = CType(sender, SwitchLed)
        slSwitch.Text = If(slSwitch.Value.AsBoolean, "ON", "OFF")
    End Sub

#End Region

End Class
