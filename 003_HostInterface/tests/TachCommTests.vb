Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports BinaryConvertor
Imports Solvonex.Communications
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Frames go in through ProcessInput and ProcessRcvMsg; the replies go out on SerialComm.CommPort,
''' one end of a socat pseudo-terminal pair, and are read back at the other end.
''' </summary>
Public Class TachCommTests
    Implements IDisposable

    Private Const HOST_PORT As Short = 41
    Private Const UNIT_PORT As Short = 42
    Private Const SERIAL_ADDRESS As Byte = 3

    Private ReadOnly m_strFolder As String = Path.Combine(Path.GetTempPath(), "tachcomm-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Socat As Process
    Private ReadOnly m_Unit As New Rs232

    Public Sub New()
        Directory.CreateDirectory(m_strFolder)
        Dim strHost As String = Path.Combine(m_strFolder, "host")
        Dim strUnit As String = Path.Combine(m_strFolder, "unit")
        m_Socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & strHost & " pty,raw,echo=0,link=" & strUnit) With {.UseShellExecute = False})
        Dim i As Integer
        For i = 1 To 50
            If File.Exists(strHost) AndAlso File.Exists(strUnit) Then Exit For
            Thread.Sleep(100)
        Next
        Environment.SetEnvironmentVariable("COM" & HOST_PORT, strHost)
        Environment.SetEnvironmentVariable("COM" & UNIT_PORT, strUnit)

        SerialComm.ComPort = HOST_PORT
        SerialComm.CommPort.Open(HOST_PORT, 19200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
        m_Unit.Open(UNIT_PORT, 19200, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)
        m_Unit.Timeout = 500

        TachComm.m_enmRcvState = TachComm.RECEIVE_STATE.WAITING_FOR_MSG_START
        TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.OFFLINE
        TachComm.blnTachStatusReady = False
        TachComm.dblInputA = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SerialComm.CommPort.Close()
        m_Unit.Close()
        m_Socat.Kill()
        m_Socat.WaitForExit()
        Directory.Delete(m_strFolder, True)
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

    ''' <summary>
    ''' Feeds the bytes as the receive threads do; True when they completed a frame, which is then
    ''' processed.
    ''' </summary>
    Private Shared Function Receive(ByVal bytFrame() As Byte) As Boolean
        Dim bytByte As Byte
        For Each bytByte In bytFrame
            TachComm.ProcessInput(bytByte)
        Next
        If TachComm.m_enmRcvState <> TachComm.RECEIVE_STATE.MSG_RECEIVED Then Return False
        TachComm.ProcessRcvMsg(TachComm.m_bytRcvBuffer)
        TachComm.m_enmRcvState = TachComm.RECEIVE_STATE.WAITING_FOR_MSG_START
        Return True
    End Function

    ''' <summary>
    ''' The bytes the host sent, up to the first pause of the unit's timeout.
    ''' </summary>
    Private Function Sent() As Byte()
        Dim lstBytes As New List(Of Byte)
        Try
            Do While m_Unit.Read(1) = 1
                lstBytes.Add(m_Unit.InputStream(0))
            Loop
        Catch ex As IOException
        End Try
        Return lstBytes.ToArray()
    End Function

    <Fact()>
    Public Sub GoodTachStatusIsReadAndAnsweredIdle()
        Assert.True(Receive(TachStatus(SERIAL_ADDRESS, 1500.5F, 2.25F, 666.0F, TachComm.INPUTB_OPEN_STATUS Or TachComm.DIG1_STATUS)))

        Assert.True(TachComm.blnTachStatusReady)
        Assert.Equal(1500.5, TachComm.dblInputA)
        Assert.Equal(2.25, TachComm.dblInputB)
        Assert.Equal(666.0, TachComm.dblEquation)
        Assert.Equal(TachComm.INPUTB_OPEN_STATUS Or TachComm.DIG1_STATUS, TachComm.intStatusBits)
        Assert.Equal(TachComm.DISPLAY_STATUS.IDLE, TachComm.m_enmDisplayStatus)
        Assert.Equal(New Byte() {2, 4, 3, 2, &HF7}, Sent())
    End Sub

    <Fact()>
    Public Sub BadChecksumIsAnsweredWithMsgError()
        Dim bytFrame() As Byte = TachStatus(SERIAL_ADDRESS, 7.0F, 0, 0, 0)
        bytFrame(bytFrame.Length - 1) = CByte(bytFrame(bytFrame.Length - 1) Xor 1)

        Assert.True(Receive(bytFrame))

        Assert.False(TachComm.blnTachStatusReady)
        Assert.Equal(0.0, TachComm.dblInputA)
        Assert.Equal(New Byte() {2, 4, 3, 1, &HF8}, Sent())
    End Sub

    <Fact()>
    Public Sub FrameForAnotherAddressIsIgnored()
        Assert.True(Receive(TachStatus(1, 7.0F, 0, 0, 0)))

        Assert.False(TachComm.blnTachStatusReady)
        Assert.Equal(TachComm.DISPLAY_STATUS.OFFLINE, TachComm.m_enmDisplayStatus)
        Assert.Empty(Sent())
    End Sub

    <Fact()>
    Public Sub UnfinishedFrameIsDroppedAfterTheTimeout()
        Dim bytFrame() As Byte = TachStatus(SERIAL_ADDRESS, 7.0F, 0, 0, 0)
        Assert.False(Receive(bytFrame.Take(6).ToArray()))
        Assert.Equal(TachComm.RECEIVE_STATE.WAITING_FOR_MSG_END, TachComm.m_enmRcvState)

        ' RcvMsgTimeoutTimer runs on this thread, where the form was made.
        Dim dtmEnd As DateTime = DateTime.Now.AddSeconds(3)
        Do Until TachComm.bRcvMsgTimeout OrElse DateTime.Now > dtmEnd
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.True(TachComm.bRcvMsgTimeout)

        TachComm.m_blnCommEnabled = True
        TachComm.CheckTachComm()
        TachComm.m_blnCommEnabled = False
        Assert.Equal(TachComm.RECEIVE_STATE.WAITING_FOR_MSG_START, TachComm.m_enmRcvState)

        Assert.True(Receive(bytFrame))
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
