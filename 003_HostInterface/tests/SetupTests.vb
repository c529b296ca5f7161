Imports System.IO
Imports BinaryConvertor
Imports HostInterface
Imports Solvonex.Communications
Imports Xunit

''' <summary>
''' The setup jobs: the database layout both ways and in files, the one-shot requests and modes
''' SendCurrentStatus sends (read back at the other end of a socat pseudo-terminal pair).
''' </summary>
Public Class SetupTests
    Implements IDisposable

    Private Const HOST_PORT As Short = 43
    Private Const UNIT_PORT As Short = 44

    Private ReadOnly m_Pair As PtyPair
    Private ReadOnly m_Unit As New Rs232

    Public Sub New()
        BehindLicenceCheck()
        m_Pair = New PtyPair(HOST_PORT, UNIT_PORT)
        SerialComm.ComPort = HOST_PORT
        SerialComm.CommPort.Open(HOST_PORT, 19200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
        m_Unit.Open(UNIT_PORT, 19200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
        m_Unit.Timeout = 200
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SerialComm.CommPort.Close()
        m_Unit.Close()
        m_Pair.Dispose()
        TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.OFFLINE
    End Sub

    ''' <summary>
    ''' A setup with a different value in every field, the text fields at their longest.
    ''' </summary>
    Private Shared Sub FillSetup()
        Dim frmMain As FormMain = FormMain.DefInstance
        frmMain.m_bytMeterMode = FormMain.COUNTER_MODE
        frmMain.m_enmTachModel = CType(7, FormMain.TACH_MODELS)
        frmMain.strSystemSecurityCode = "ABCDEFGH"
        With FormMain.stDigitalInputSetup
            .bytDirection = 3
            .bytEquation = 12
            .strEquationUnits = "0123456789"
            .sngLogicLowLevel = 1.25F
            .sngLogicHighLevel = 3.5F
            .bytAveraging = 1
            .sngAveragingPeriod = 2.5F
            .bytInputAType = 1
            .sngAMinFrequency = 0.5F
            .sngANormalization = 60.0F
            .strAUnits = "RPM"
            .bytInputBType = 0
            .sngBMinFrequency = 3.0F
            .sngBNormalization = -0.125F
            .strBUnits = "abcdefghij"
            .bytCounterAType = 2
            .sngCounterAPreset = 1000.0F
            .bytCounterBType = 3
            .sngCounterBPreset = -42.0F
        End With
        Dim i As Integer
        For i = 0 To FormMain.MAX_DIGITAL_OUTPUTS - 1
            With FormMain.stDigitalOutputSetup(i)
                .bytSource = CByte(i)
                .bytLatchMode = CByte(i Mod 2)
                .sngTurnOnDelayTime = i + 0.5F
                .sngTurnOffDelayTime = i + 0.75F
                .bytOutputSwitching = CByte(3 - i)
                .sngOutputSetpoint1 = 100.0F * i + 1
                .sngOutputSetpoint2 = -100.0F * i - 2
            End With
        Next
        FormMain.stAnalogOutputSetup.bytSource = 3
        FormMain.stAnalogOutputSetup.bytRange = 2
        FormMain.stAnalogOutputSetup.sngMinValue = -100.0F
        FormMain.stAnalogOutputSetup.sngMaxValue = 2000.0F
        FormMain.stVerifySetup.sngInputAValue = 123.5F
        FormMain.stVerifySetup.sngInputBValue = 45.25F
    End Sub

    Private Shared Sub ClearSetup()
        FormMain.DefInstance.m_bytMeterMode = 0
        FormMain.DefInstance.m_enmTachModel = FormMain.TACH_MODELS.TACHTROL30
        FormMain.DefInstance.strSystemSecurityCode = String.Empty
        FormMain.stDigitalInputSetup = New DigitalInputSetup
        FormMain.stDigitalOutputSetup = New DigitalOutputSetup(FormMain.MAX_DIGITAL_OUTPUTS - 1) {}
        FormMain.stAnalogOutputSetup = New AnalogOutputSetup
        FormMain.stVerifySetup = New VerifySetup
    End Sub

    ''' <summary>
    ''' Parses bytDatabase from intStart after clearing the setup; the setup must come back as
    ''' FillSetup made it.
    ''' </summary>
    Private Shared Sub AssertParsedBack(ByVal bytDatabase() As Byte, ByVal intStart As Integer)
        FillSetup()
        Dim stInput As DigitalInputSetup = FormMain.stDigitalInputSetup
        Dim stOutputs() As DigitalOutputSetup = CType(FormMain.stDigitalOutputSetup.Clone(), DigitalOutputSetup())
        Dim stAnalog As AnalogOutputSetup = FormMain.stAnalogOutputSetup
        Dim stVerify As VerifySetup = FormMain.stVerifySetup
        ClearSetup()

        DatabaseComm.ParseBinaryDatabase(bytDatabase, intStart)

        Assert.Equal(FormMain.COUNTER_MODE, FormMain.DefInstance.m_bytMeterMode)
        Assert.Equal(7, CInt(FormMain.DefInstance.m_enmTachModel))
        Assert.Equal("ABCDEFGH", FormMain.DefInstance.strSystemSecurityCode)
        Assert.Equal(stInput, FormMain.stDigitalInputSetup)
        Assert.Equal(stOutputs, FormMain.stDigitalOutputSetup)
        Assert.Equal(stAnalog, FormMain.stAnalogOutputSetup)
        Assert.Equal(stVerify, FormMain.stVerifySetup)
    End Sub

    <Fact()>
    Public Sub DatabaseParsesBackIntoEveryField()
        FillSetup()
        DatabaseComm.CreateBinaryDatabase()
        Assert.Equal(181, CInt(DatabaseComm.bytBinaryDatabaseSize))

        AssertParsedBack(CType(DatabaseComm.bytBinaryDatabase.Clone(), Byte()), 0)

        ' A download holds the database after the frame's length, address and code.
        Dim bytFrame(255) As Byte
        Array.Copy(DatabaseComm.bytBinaryDatabase, 0, bytFrame, 3, 181)
        AssertParsedBack(bytFrame, 3)

        ' A database file is the size byte and the database.
        Dim strFile As String = Path.GetTempFileName()
        Assert.True(DatabaseComm.WriteDatabase(strFile, DatabaseComm.bytBinaryDatabase, DatabaseComm.bytBinaryDatabaseSize))
        Dim bytRead() As Byte = Nothing
        DatabaseComm.bytBinaryDatabaseSize = 0
        Assert.True(DatabaseComm.ReadDatabase(strFile, bytRead))
        File.Delete(strFile)
        Assert.Equal(181, CInt(DatabaseComm.bytBinaryDatabaseSize))
        AssertParsedBack(bytRead, 0)

        ' An empty file is refused and let go, so it can be saved over.
        File.WriteAllBytes(strFile, New Byte() {})
        Using tmrAnswer As System.Windows.Forms.Timer = AnswerDialogs(Sub(frmDialog As System.Windows.Forms.Form) frmDialog.Close())
            Assert.False(DatabaseComm.ReadDatabase(strFile, bytRead))
            Assert.True(DatabaseComm.WriteDatabase(strFile, DatabaseComm.bytBinaryDatabase, DatabaseComm.bytBinaryDatabaseSize))
        End Using
        File.Delete(strFile)
    End Sub

    <Fact()>
    Public Sub DatabaseFieldsHaveFixedWidths()
        FillSetup()
        FormMain.stDigitalInputSetup.strAUnits = "R"
        FormMain.DefInstance.strSystemSecurityCode = "12"
        DatabaseComm.CreateBinaryDatabase()
        Dim bytDb() As Byte = DatabaseComm.bytBinaryDatabase
        Dim conv As New Convertor
        Dim FloatAt As Func(Of Integer, Single) = Function(intIndex As Integer) conv.BytesToFloat(bytDb, intIndex)
        Dim TextAt As Func(Of Integer, Integer, String) = Function(intIndex As Integer, intWidth As Integer) System.Text.Encoding.ASCII.GetString(bytDb, intIndex, intWidth)

        Assert.Equal(New Byte() {1, 7, 3, 12}, bytDb.Take(4).ToArray())
        Assert.Equal("0123456789" & vbNullChar, TextAt(4, 11))
        Assert.Equal(1.25F, FloatAt(15))
        Assert.Equal(3.5F, FloatAt(19))
        Assert.Equal(1, bytDb(23))
        Assert.Equal(2.5F, FloatAt(24))
        Assert.Equal(1, bytDb(28))
        Assert.Equal(0.5F, FloatAt(29))
        Assert.Equal(60.0F, FloatAt(33))
        ' A short text leaves the rest of its field zero.
        Assert.Equal("R" & New String(vbNullChar(0), 10), TextAt(37, 11))
        Assert.Equal(0, bytDb(48))
        Assert.Equal(3.0F, FloatAt(49))
        Assert.Equal(-0.125F, FloatAt(53))
        Assert.Equal("abcdefghij" & vbNullChar, TextAt(57, 11))
        Assert.Equal(2, bytDb(68))
        Assert.Equal(1000.0F, FloatAt(69))
        Assert.Equal(3, bytDb(73))
        Assert.Equal(-42.0F, FloatAt(74))
        Dim i As Integer
        For i = 0 To 3
            Dim intOutput As Integer = 78 + 19 * i
            Assert.Equal(New Byte() {CByte(i), CByte(i Mod 2)}, bytDb.Skip(intOutput).Take(2).ToArray())
            Assert.Equal(i + 0.5F, FloatAt(intOutput + 2))
            Assert.Equal(i + 0.75F, FloatAt(intOutput + 6))
            Assert.Equal(3 - i, bytDb(intOutput + 10))
            Assert.Equal(100.0F * i + 1, FloatAt(intOutput + 11))
            Assert.Equal(-100.0F * i - 2, FloatAt(intOutput + 15))
        Next
        Assert.Equal(New Byte() {3, 2}, bytDb.Skip(154).Take(2).ToArray())
        Assert.Equal(-100.0F, FloatAt(156))
        Assert.Equal(2000.0F, FloatAt(160))
        Assert.Equal("12" & New String(vbNullChar(0), 7), TextAt(164, 9))
        Assert.Equal(123.5F, FloatAt(173))
        Assert.Equal(45.25F, FloatAt(177))
    End Sub

    ''' <summary>
    ''' The codes of the frames SendCurrentStatus sends on intCalls calls, each read at the unit's end.
    ''' </summary>
    Private Function SentCodes(ByVal intCalls As Integer) As List(Of Byte())
        Dim lstFrames As New List(Of Byte())
        Dim i As Integer
        For i = 1 To intCalls
            TachComm.SendCurrentStatus()
            lstFrames.Add(ReadUntilPause(m_Unit))
        Next
        Return lstFrames
    End Function

    <Fact()>
    Public Sub OneShotRequestsGoFirstInTheirOrder()
        TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.IDLE
        TachComm.m_blnAlarmReset = True
        TachComm.m_blnAlarmResetA = True
        TachComm.m_blnAlarmResetB = True
        TachComm.m_blnAlarmHoldOffSetting = True
        TachComm.m_blnAlarmHoldOffChanged = True
        TachComm.m_blnVerifyModeChanged = True
        TachComm.m_blnDiagnosticsModeChanged = True
        FormMain.DefInstance.SwitchPanelVerifyMode.Value.AsInteger = 1
        FormMain.DefInstance.SwitchPanelDiagnosticsMode.Value.AsInteger = 0

        Dim lstFrames As List(Of Byte()) = SentCodes(7)

        Assert.Equal(New Byte() {8, 9, 10, 11, 13, 17, 2}, lstFrames.Select(Function(bytFrame As Byte()) bytFrame(3)).ToArray())
        Assert.All(lstFrames, Sub(bytFrame As Byte()) Assert.Equal(5, bytFrame.Length))
        FormMain.DefInstance.SwitchPanelVerifyMode.Value.AsInteger = 0
    End Sub

    <Fact()>
    Public Sub UnlockedSendsVerifyThenDiagnosticsInfo()
        Dim conv As New Convertor
        Dim frmMain As FormMain = FormMain.DefInstance
        TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.UNLOCKED
        FormMain.stVerifySetup.sngInputAValue = 1500.5F
        FormMain.stVerifySetup.sngInputBValue = -2.0F
        frmMain.SwitchPanelVerifyMode.Value.AsInteger = 1
        frmMain.SwitchPanelDiagnosticsMode.Value.AsInteger = 1
        frmMain.SwitchLedDig1.Value.AsBoolean = True
        frmMain.SwitchLedDig2.Value.AsBoolean = False
        frmMain.SwitchLedRelay1.Value.AsBoolean = False
        frmMain.SwitchLedRelay2.Value.AsBoolean = True

        Dim bytVerify() As Byte = SentCodes(1)(0)
        frmMain.SwitchPanelVerifyMode.Value.AsInteger = 0
        Dim bytDiagnostics() As Byte = SentCodes(1)(0)
        frmMain.SwitchPanelDiagnosticsMode.Value.AsInteger = 0
        Dim bytUnlocked() As Byte = SentCodes(1)(0)

        Assert.Equal(New Byte() {2, 12, 3, 15}, bytVerify.Take(4).ToArray())
        Assert.Equal(1500.5F, conv.BytesToFloat(bytVerify, 4))
        Assert.Equal(-2.0F, conv.BytesToFloat(bytVerify, 8))
        Assert.Equal(New Byte() {2, 5, 3, 18, 9}, bytDiagnostics.Take(5).ToArray())
        Assert.Equal(New Byte() {2, 4, 3, 4}, bytUnlocked.Take(4).ToArray())
    End Sub

    ' Each switch is on in a different set of the two rows, so two swapped bits show.
    <Theory()>
    <InlineData(True, False, False, True, 9)>
    <InlineData(True, True, False, False, 3)>
    Public Sub DiagnosticsBitsFollowTheSwitchLeds(ByVal blnDig1 As Boolean, ByVal blnDig2 As Boolean, ByVal blnRelay1 As Boolean, ByVal blnRelay2 As Boolean, ByVal bytBits As Byte)
        Dim frmMain As FormMain = FormMain.DefInstance
        frmMain.SwitchLedDig1.Value.AsBoolean = blnDig1
        frmMain.SwitchLedDig2.Value.AsBoolean = blnDig2
        frmMain.SwitchLedRelay1.Value.AsBoolean = blnRelay1
        frmMain.SwitchLedRelay2.Value.AsBoolean = blnRelay2

        Assert.Equal(bytBits, DatabaseComm.GetDiagnosticsModeInfo())
        Assert.Equal(If(blnRelay2, "ON", "OFF"), frmMain.SwitchLedRelay2.Text)
    End Sub

End Class
