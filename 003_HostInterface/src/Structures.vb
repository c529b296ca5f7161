Option Strict On
Option Explicit On

'The setup structures hold the display's database fields between ParseBinaryDatabase and
'CreateBinaryDatabase (DatabaseComm) and the controls of the setup tabs.

''' <summary>
''' Digital inputs and the equation. The Byte fields hold the ModeComboBox values of their tab.
''' </summary>
Public Structure DigitalInputSetup
    Public bytDirection As Byte
    Public bytEquation As Byte
    Public strEquationUnits As String
    Public sngLogicLowLevel As Single
    Public sngLogicHighLevel As Single
    Public bytAveraging As Byte
    Public sngAveragingPeriod As Single

    Public bytInputAType As Byte
    Public sngAMinFrequency As Single
    Public sngANormalization As Single
    Public strAUnits As String

    Public bytInputBType As Byte
    Public sngBMinFrequency As Single
    Public sngBNormalization As Single
    Public strBUnits As String

    Public bytCounterAType As Byte
    Public sngCounterAPreset As Single
    Public bytCounterBType As Byte
    Public sngCounterBPreset As Single
End Structure

''' <summary>
''' One of the four outputs: Dig 1, Dig 2, Relay 1, Relay 2.
''' </summary>
Public Structure DigitalOutputSetup
    Public bytSource As Byte
    Public bytLatchMode As Byte
    Public sngTurnOnDelayTime As Single
    Public sngTurnOffDelayTime As Single
    Public bytOutputSwitching As Byte
    Public sngOutputSetpoint1 As Single
    Public sngOutputSetpoint2 As Single
End Structure

Public Structure AnalogOutputSetup
    Public bytSource As Byte
    Public bytRange As Byte
    Public sngMinValue As Single
    Public sngMaxValue As Single
End Structure

''' <summary>
''' The input values the display simulates in verify mode.
''' </summary>
Public Structure VerifySetup
    Public sngInputAValue As Single
    Public sngInputBValue As Single
End Structure

Partial Module DatabaseComm

    ''' <summary>
    ''' The equation codes of database byte 3, numbered from 0 in this order: PERIOD_A is "A" and
    ''' FREQUENCY_A is "1/A" in ModeComboBoxEquation. As Byte, so Select Case on a Byte needs no
    ''' conversion under Option Strict On.
    ''' </summary>
    Public Enum EQUATIONS As Byte
        PERIOD_A
        FREQUENCY_A
        PERIOD_B
        FREQUENCY_B
        DIFF_PERIOD_A_MINUS_B
        DIFF_PERIOD_B_MINUS_A
        DIFF_FREQUENCY_A_MINUS_B
        DIFF_FREQUENCY_B_MINUS_A
        RATIO_PERIOD_A_TO_B
        RATIO_PERIOD_B_TO_A
        RATIO_FREQUENCY_A_TO_B
        RATIO_FREQUENCY_B_TO_A
        ANGLE_B_WITH_RESPECT_TO_A
    End Enum

End Module
