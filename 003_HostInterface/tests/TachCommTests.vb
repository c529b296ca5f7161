Imports BinaryConvertor
Imports Solvonex.Communications
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Frames go in at the unit's end of a socat pseudo-terminal pair and through the program's own
''' receive thread; the replies are read back at the unit's end.
''' </summary>
Public Class TachCommTests
    Implements IDisposable

    Private Const HOST_PORT As Short = 41
    Private Const UNIT_PORT As Short = 42
    Private Const SERIAL_ADDRESS As Byte = 3

    Private ReadOnly m_Pair As PtyPair
    Private ReadOnly m_Unit As New Rs232

    Public Sub New()
        BehindLicenceCheck()
        ' The receive thread hands the form's work (the frame timer) to the form's thread, which
        ' needs the window made.
        Dim hWnd As IntPtr = FormMain.DefInstance.Handle
        m_Pair = New PtyPair(HOST_PORT, UNIT_PORT)
        TachComm.m_enmRcvState = TachComm.RECEIVE_STATE.WAITING_FOR_MSG_START
        TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.OFFLINE
        TachComm.blnTachStatusReady = False
        TachComm.dblInputA = 0

        SerialComm.ComPort = HOST_PORT
        Assert.True(SerialComm.InitSerialCommunications())
        m_Unit.Open(UNIT_PORT, 19200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
        m_Unit.Timeout = 500
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SerialComm.CloseSerialCommunications()
        m_Unit.Close()
        m_Pair.Dispose()
    End Sub

    ''' <summary>
    ''' STX, LEN, ADDR, CODE, payload, CHK, with CHK making LEN..CHK sum to 0 mod 256.
    ''' </summary>
    Private Shared Function Frame(ByVal bytAddress As Byte, ByVal bytCode As Byte, ByVal bytPayload() As Byte) As Byte()
        Dim bytFrame(bytPayload.Length + 4) As Byte
        bytFrame(0) = TachComm.START_OF_MSG
        bytFrame(1) = CByte(bytPayload.Length + 4)
        bytFrame(2) = bytAddress
        bytFrame(3) = bytCode
        bytPayload.CopyTo(bytFrame, 4)
        Dim intSum As Integer = 0
        Dim i As Integer
        For i = 1 To bytFrame.Length - 2
            intSum += bytFrame(i)
        Next
        bytFrame(bytFrame.Length - 1) = CByte((256 - (intSum And &HFF)) And &HFF)
        Return bytFrame
    End Function

    Private Shared Function TachStatus(ByVal bytAddress As Byte, ByVal sngA As Single, ByVal sngB As Single, ByVal sngEquation As Single, ByVal shtStatus As Short) As Byte()
        Dim conv As New Convertor
        Dim bytPayload(13) As Byte
        Dim intIndex As Integer = 0
        conv.FloatToBytes(sngA, bytPayload, intIndex)
        conv.FloatToBytes(sngB, bytPayload, intIndex)
        conv.FloatToBytes(sngEquation, bytPayload, intIndex)
        conv.IntToBytes(shtStatus, bytPayload, intIndex)
        Return Frame(bytAddress, CByte(TachComm.CMD_CODES.TACH_STATUS), bytPayload)
    End Function

    Private Sub Send(ByVal bytFrame() As Byte)
        m_Unit.Write(bytFrame, bytFrame.Length)
    End Sub

    ''' <summary>
    ''' The bytes the host sent, up to the first pause of the unit's timeout.
    ''' </summary>
    Private Function Sent() As Byte()
        Return ReadUntilPause(m_Unit)
    End Function

    <Fact()>
    Public Sub GoodTachStatusIsReadAndAnsweredIdle()
        Send(TachStatus(SERIAL_ADDRESS, 1500.5F, 2.25F, 666.0F, TachComm.INPUTB_OPEN_STATUS Or TachComm.DIG1_STATUS))

        Assert.Equal(New Byte() {2, 4, 3, 2, &HF7}, Sent())
        Assert.True(TachComm.blnTachStatusReady)
        Assert.Equal(1500.5, TachComm.dblInputA)
        Assert.Equal(2.25, TachComm.dblInputB)
        Assert.Equal(666.0, TachComm.dblEquation)
        Assert.Equal(TachComm.INPUTB_OPEN_STATUS Or TachComm.DIG1_STATUS, TachComm.intStatusBits)
        Assert.Equal(TachComm.DISPLAY_STATUS.IDLE, TachComm.m_enmDisplayStatus)
    End Sub

    <Fact()>
    Public Sub BadChecksumIsAnsweredWithMsgError()
        Dim bytFrame() As Byte = TachStatus(SERIAL_ADDRESS, 7.0F, 0, 0, 0)
        bytFrame(bytFrame.Length - 1) = CByte(bytFrame(bytFrame.Length - 1) Xor 1)

        Send(bytFrame)

        Assert.Equal(New Byte() {2, 4, 3, 1, &HF8}, Sent())
        Assert.False(TachComm.blnTachStatusReady)
        Assert.Equal(0.0, TachComm.dblInputA)

        ' A frame of length 0 sums to 0 too, but holds no code: the last frame's is not run again.
        Send(TachStatus(SERIAL_ADDRESS, 7.0F, 0, 0, 0))
        Assert.Equal(5, Sent().Length)
        Send(New Byte() {TachComm.START_OF_MSG, 0, SERIAL_ADDRESS})
        Assert.Equal(New Byte() {2, 4, 3, 1, &HF8}, Sent())
    End Sub

    <Fact()>
    Public Sub FrameForAnotherAddressIsIgnored()
        Send(TachStatus(1, 7.0F, 0, 0, 0))

        Assert.Empty(Sent())
        Assert.False(TachComm.blnTachStatusReady)
        Assert.Equal(TachComm.DISPLAY_STATUS.OFFLINE, TachComm.m_enmDisplayStatus)
    End Sub

    <Fact()>
    Public Sub UnfinishedFrameIsDroppedAfterTheTimeout()
        Dim bytFrame() As Byte = TachStatus(SERIAL_ADDRESS, 7.0F, 0, 0, 0)
        Send(bytFrame.Take(6).ToArray())
        Assert.True(PumpUntil(Function() TachComm.m_enmRcvState = TachComm.RECEIVE_STATE.WAITING_FOR_MSG_END))

        ' The frame timer runs out, and the form's timer drops the frame (CheckTachComm).
        Assert.True(PumpUntil(Function() TachComm.m_enmRcvState = TachComm.RECEIVE_STATE.WAITING_FOR_MSG_START))

        Send(bytFrame)
        Assert.Equal(5, Sent().Length)
        Assert.Equal(7.0, TachComm.dblInputA)
    End Sub

    <Theory()>
    <InlineData(DatabaseComm.EQUATIONS.PERIOD_A, TachComm.INPUTA_OPEN_STATUS, True)>
    <InlineData(DatabaseComm.EQUATIONS.FREQUENCY_A, TachComm.INPUTB_OVERFLOW_STATUS, False)>
    <InlineData(DatabaseComm.EQUATIONS.FREQUENCY_B, TachComm.INPUTB_OVERFLOW_STATUS, True)>
    <InlineData(DatabaseComm.EQUATIONS.RATIO_FREQUENCY_A_TO_B, TachComm.INPUTB_OPEN_STATUS, True)>
    <InlineData(DatabaseComm.EQUATIONS.ANGLE_B_WITH_RESPECT_TO_A, TachComm.DIG1_STATUS Or TachComm.RELAY2_STATUS, False)>
    <InlineData(200, 0, True)>
    Public Sub EquationInvalidFollowsTheInputsItUses(ByVal bytEquation As Byte, ByVal shtStatus As Short, ByVal blnInvalid As Boolean)
        Assert.Equal(blnInvalid, TachComm.EquationInvalid(bytEquation, shtStatus))
    End Sub

End Class
