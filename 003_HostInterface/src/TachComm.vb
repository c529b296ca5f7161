' Runs the host side of a framed byte protocol with a tachometer display, over an FTDI USB device
' or a serial port. Each Send routine builds a frame in the caller's buffer: start byte, length,
' display address, status code, optional payload, then a negated checksum. SendMsg picks the link
' from SerialComm.ComPort. On USB, a receive thread feeds bytes through the ProcessInput state
' machine into m_bytRcvBuffer, and each complete frame goes to ProcessRcvMsg. ProcessRcvMsg checks
' the address and checksum, updates m_enmDisplayStatus and the parsed tach values, and answers
' through SendCurrentStatus. That reply is shaped by one-shot request flags that the form sets.
' InitUSBComm must succeed before USB traffic flows, and CloseUSBComm tears it down.
Option Strict On
Option Explicit On

Imports System.Threading
Imports Solvonex
Imports BinaryConvertor

Module TachComm

    ''' <summary>
    ''' Both the outgoing address byte and the filter on incoming frames use this value or the
    ''' serial one, chosen by GetAddress.
    ''' </summary>
    Private Const DISPLAY_ADDRESS_USB As Byte = 1         'Address of display for this version of host software (USB)
    Private Const DISPLAY_ADDRESS_SERIAL As Byte = 3      'Address of display for this version of host software (Serial)
    ''' <summary>
    ''' Frame marker. The receiver does not store it, so a received frame starts at the length byte
    ''' in m_bytRcvBuffer(0).
    ''' </summary>
    Public Const START_OF_MSG As Byte = 2
    Private Const MAX_RETRIES As Integer = 10             'Max number of times to retry displays
    Private Const DEVICE_DESCRIPTION As String = "Torranix Tachtrol Plus"
    Private Const RCV_BUFFER_SIZE As Integer = 256        'Receive buffer size
    Private Const XMIT_BUFFER_SIZE As Integer = 256       'Transmit buffer size

    'Tach Status Bits
    Public Const DIG1_STATUS As Short = 1
    Public Const DIG2_STATUS As Short = 2
    Public Const RELAY1_STATUS As Short = 4
    Public Const RELAY2_STATUS As Short = 8
    Public Const INPUTA_OPEN_STATUS As Short = 16
    Public Const INPUTB_OPEN_STATUS As Short = 32
    Public Const INPUTA_OVERFLOW_STATUS As Short = 64
    Public Const INPUTB_OVERFLOW_STATUS As Short = 128
    Public Const VERIFY_MODE_STATUS As Short = 256
    Public Const DIAGNOSTICS_MODE_STATUS As Short = 512
    Public Const ALARM_HOLDOFF_STATUS As Short = 1024
    ''' <summary>
    ''' Equals DIG1_STATUS Or DIG2_STATUS Or RELAY1_STATUS Or RELAY2_STATUS (1+2+4+8), so ANDing it
    ''' with the status word is non-zero when any of those four bits is set.
    ''' </summary>
    Public Const ALARM_STATUS As Short = 15 'Mask for bits DIG1_STATUS through RELAY2_STATUS

    ''' <summary>
    ''' The low pair (1.0 and 1.3) and the high pair (70000 and 100000) each overlap rather than
    ''' meeting at a single boundary.
    ''' </summary>
    Public Const MIN_FIXED_POINT_DISPLAY As Double = 1.0#
    Public Const MAX_LOW_SCIENTIFIC_NOTATION_DISPLAY As Double = 1.3
    Public Const MAX_FIXED_POINT_DISPLAY As Double = 100000.0#
    Public Const MIN_SCIENTIFIC_NOTATION_DISPLAY As Double = 70000.0#

    Public Const PERIOD_INPUT As Integer = 0
    Public Const FREQUENCY_INPUT As Integer = 1

    ''' <summary>
    ''' Set to -1 while no device is open. CloseUSBComm checks for -1 to decide whether there is
    ''' anything to close.
    ''' </summary>
    Private m_intUSBHandle As Integer                   'Handle for USB device
    Private m_inthRcvEvent As Integer                   'Event to signal the end of FT_GetQueueStatus
    Private m_RcvThread As Thread                       'Thread to receive USB data
    ''' <summary>
    ''' After a frame completes it holds the length byte at index 0, then the address, command,
    ''' payload and checksum. Each index is one less than the byte's position in the transmitted
    ''' frame.
    ''' </summary>
    Public m_bytRcvBuffer(RCV_BUFFER_SIZE - 1) As Byte  'USB receive buffer
    Private m_bytXmitBuffer(XMIT_BUFFER_SIZE - 1) As Byte 'Buffer for msgs to send
    ''' <summary>
    ''' Public so that GoOffline, CheckTachComm and the receive thread can force it back to
    ''' WAITING_FOR_MSG_START and drop a partial frame.
    ''' </summary>
    Public m_enmRcvState As RECEIVE_STATE = RECEIVE_STATE.WAITING_FOR_MSG_START 'Receive state
    ''' <summary>
    ''' Counts the bytes stored so far, starting with the length byte. A frame is complete when this
    ''' reaches m_intRcvByteCtr.
    ''' </summary>
    Private m_intRcvBufferIndex As Integer              'Indicates next empty position in rcv buffer
    ''' <summary>
    ''' Holds the frame's own length byte, which is also the number of bytes that will be stored in
    ''' m_bytRcvBuffer.
    ''' </summary>
    Private m_intRcvByteCtr As Integer                  'Keep track of number of bytes received
    ''' <summary>
    ''' Also the loop condition of the USB receive thread: clearing it makes the thread leave its
    ''' loop within one 2-second wait.
    ''' </summary>
    Public m_blnCommEnabled As Boolean = False          'Used to enable/disable communications.
    Public m_enmDisplayStatus As DISPLAY_STATUS = DISPLAY_STATUS.OFFLINE 'Display status
    Public m_blnAlarmReset As Boolean = False
    Public m_blnAlarmResetA As Boolean = False
    Public m_blnAlarmResetB As Boolean = False
    Public m_blnAlarmHoldOffChanged As Boolean = False
    Public m_blnAlarmHoldOffSetting As Boolean = False
    Public m_blnAlarmHoldOff As Boolean = False
    Public m_blnVerifyModeChanged As Boolean = False
    Public m_blnDiagnosticsModeChanged As Boolean = False

    Public dblInputA As Double = 0.0#
    Public dblInputB As Double = 0.0#
    Public dblEquation As Double = 0.0#
    Public intStatusBits As Short = 0
    ''' <summary>
    ''' When set, CheckTachComm abandons the frame being assembled and clears the flag again.
    ''' </summary>
    Public bRcvMsgTimeout As Boolean = False            'Used for timeout in MSGRCV state
    Public blnTachStatusReady As Boolean = False        'To indicate a Tach Status message has been received
    Public blnMsgReceived As Boolean = False            'To indicate a message has been received

    ''' <summary>
    ''' States advance in the order listed as bytes arrive. MSG_RECEIVED is held until the completed
    ''' frame has been handled and the state is reset.
    ''' </summary>
    Public Enum RECEIVE_STATE
        WAITING_FOR_MSG_START       '0
        WAITING_FOR_MSG_LENGTH      '1
        WAITING_FOR_MSG_END         '2
        MSG_RECEIVED                '3
    End Enum

    Public Enum CMD_CODES
        DISPLAY_QUERY = 1
        TACH_STATUS
        DATABASE_DOWNLOAD
        UNLOCK_REQUEST_DENIED
        UNLOCK_REQUEST_GRANTED
        DATABASE_UPLOAD_RECEIVED
        UNLOCK_CANCEL_RECEIVED
        ANALOG_OUTPUT_CAL_RECEIVED
    End Enum

    Public Enum DISPLAY_STATUS
        OFFLINE = 0
        MSG_ERROR = 1
        IDLE = 2
        UNLOCK_REQUEST = 3
        UNLOCKED = 4
        DATABASE_UPLOAD = 5
        DATABASE_RELOAD = 6
        UNLOCK_CANCEL = 7
        ALARM_RESET = 8
        ALARM_RESET_INPUT_A = 9
        ALARM_RESET_INPUT_B = 10
        ALARM_HOLDOFF_ON = 11
        ALARM_HOLDOFF_OFF = 12
        VERIFY_MODE_ON = 13
        VERIFY_MODE_OFF = 14
        VERIFY_MODE_INFO = 15
        DIAGNOSTICS_MODE_ON = 16
        DIAGNOSTICS_MODE_OFF = 17
        DIAGNOSTICS_MODE_INFO = 18
        MANUAL_ANALOG_OUTPUT_COUNTS = 19
        MANUAL_ANALOG_OUTPUT_CURRENT = 20
        ANALOG_OUTPUT_CAL_UPLOAD = 21
    End Enum

    Public Class Msg
        Public m_intPortNo As Integer                       'Comm port
        Public m_strMsgData As String                       'Message to send
        Public m_intTimeout As Integer                      'Timeout waiting for response
        Public Sub New(ByVal intPortNo As Integer, ByVal intCtlrNo As Integer, ByVal strMsgData As String, ByVal intTimeout As Integer)  'Message constructor
            m_intPortNo = intPortNo
            m_strMsgData = strMsgData
            m_intTimeout = intTimeout
        End Sub
    End Class

    ''' <summary>
    ''' Win32 CreateEvent. RcvThread waits on the handle this returns, and the FTDI driver signals
    ''' it when characters arrive.
    ''' </summary>
    Public Declare Function CreateEvent Lib "kernel32" Alias "CreateEventA" (ByRef lpEventAttributes As SECURITY_ATTRIBUTES, ByVal bManualReset As Integer, ByVal bInitialState As Integer, ByVal lpName As String) As Integer

    'Initialize USB communications
    Public Function InitUSBComm() As Boolean
        ' The function result starts False and becomes True only at the end of the full chain of
        ' device setup calls plus the receive thread start.
        InitUSBComm = False
        ' Closes any device left open by an earlier call before searching again.
        If m_intUSBHandle <> -1 Then
            CloseUSBComm()
        End If
        m_intUSBHandle = -1
        m_blnCommEnabled = False

        Dim lngDevCount, i As Integer
        Dim strSerialNo As String
        strSerialNo = Chr(0)
        ' On a failure the message box is shown but execution continues, and the loop below uses
        ' whatever count was returned.
        FT_Status = FT_GetNumberOfDevices(lngDevCount, strSerialNo, &H80000000)
        If FT_Status <> FT_OK Then
            MsgBox("Get No. of devices failed")
        End If

        'Search for the display
        For i = 0 To lngDevCount - 1
            FT_Status = GetFTDeviceDescription(i)
            If FT_Status <> FT_OK Then
                MsgBox("Get Device Description failed")
            Else
                If FT_Description = DEVICE_DESCRIPTION Then
                    Exit For
                End If
            End If
        Next
        ' A VB For loop that runs to the end leaves i equal to lngDevCount, so this test means no
        ' description matched. A count of 0 also lands here.
        If i = lngDevCount Then
            MsgBox("No Torranix Tachometer Device Found", MsgBoxStyle.Critical, "Communications Error")
        Else
            'Open Tach Device by index
            FT_Status = Open_USB_Device_By_Index(i)
            If FT_Status <> FT_OK Then
                MsgBox("Device open failed")
            Else
                ' The module keeps its own copy of the handle for the receive thread and the send
                ' and close routines.
                m_intUSBHandle = FT_Handle

                'Reset Device
                FT_Status = FT_ResetDevice(FT_Handle)
                If FT_Status <> FT_OK Then
                    MsgBox("Reset device failed")
                Else
                    'Set Baud Rate
                    FT_Status = FT_SetBaudRate(FT_Handle, 19200)
                    If FT_Status <> FT_OK Then
                        MsgBox("Set baudrate failed")
                    Else
                        'Set Data Characteristics - 8 Data Bits, 1 Stop Bit, No Parity
                        FT_Status = FT_SetDataCharacteristics(FT_Handle, FT_BITS_8, FT_STOP_BITS_1, FT_PARITY_NONE)
                        If FT_Status <> FT_OK Then
                            MsgBox("Set data characteristics failed")
                        Else
                            'Set Flow Control - No Flow Control
                            FT_Status = FT_SetFlowControl(FT_Handle, FT_FLOW_NONE, 0, 0)
                            If FT_Status <> FT_OK Then
                                MsgBox("Set flow control failed")
                            Else
                                'Set Timeouts
                                FT_Status = FT_SetTimeouts(FT_Handle, 500, 500)
                                If FT_Status <> FT_OK Then
                                    MsgBox("Set timeouts failed")
                                Else
                                    'Set up Latency Timer for 1 ms
                                    FT_Status = FT_SetLatencyTimer(FT_Handle, 1)
                                    If FT_Status <> FT_OK Then
                                        MsgBox("Set latency timer failed")
                                    Else
                                        ' Must be True before the receive thread starts, because
                                        ' RcvThread loops only while this flag is set and would
                                        ' otherwise exit at once.
                                        m_blnCommEnabled = True       'Enable the communications

                                        'Start up the USB receive process
                                        If StartUSBReceiveProcess() Then InitUSBComm = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The flag ends up True only if every setup step and the receive thread start succeeded,
        ' so a partial setup leaves communications disabled.
        m_blnCommEnabled = InitUSBComm
        ' Set even when setup failed, so GetAddress returns the USB address and SendMsg takes the
        ' USB path afterwards.
        SerialComm.ComPort = SerialComm.USB
    End Function

    ''' <summary>
    ''' Background loop for USB input. It runs on the thread created by StartUSBReceiveProcess and
    ''' handles each complete frame on this thread, including the replies ProcessRcvMsg sends.
    ''' </summary>
    Private Sub RcvThread()
        Dim bytNewByte As Byte
        Dim intStatusCurrent As Integer
        Dim intResult As Integer
        Dim intNumBytesInQueue As Integer
        Dim intNumBytesToSend As Integer
        Dim intNumBytesRcvd As Integer
        Dim i As Integer
        ' Rechecked at least every 2 seconds because of the wait timeout, so CloseUSBComm's
        ' clearing of the flag stops the loop.
        While m_blnCommEnabled
            ' The event is auto-reset (bManualReset = 0), so one wake-up consumes the signal. The
            ' bytes queued by then are read in the loop below.
            intResult = WaitForSingleObject(m_inthRcvEvent, 2000)
            Select Case intResult
                Case WAIT_OBJECT_0      'Event 0 signalled
                    ' Fills in the receive queue length and the event status. Bytes are read only
                    ' when the RXCHAR bit is set.
                    FT_GetStatus(m_intUSBHandle, intNumBytesInQueue, intNumBytesToSend, intStatusCurrent)
                    If (intStatusCurrent And FT_EVENT_RXCHAR) <> 0 Then 'Data has been received
                        ' Reads one byte per call so that every byte passes through ProcessInput.
                        ' The loop stops early if a read returns nothing.
                        For i = 1 To intNumBytesInQueue
                            FT_Status = FT_Read_Bytes(m_intUSBHandle, bytNewByte, 1, intNumBytesRcvd) 'Read a byte from the bus
                            If 0 = intNumBytesRcvd Then  'Exit if no data was read
                                Exit For
                            Else
                                ProcessInput(bytNewByte)
                                ' The frame is handled before the next queued byte is read, so
                                ' m_bytRcvBuffer is not overwritten while ProcessRcvMsg uses it.
                                If m_enmRcvState = TachComm.RECEIVE_STATE.MSG_RECEIVED Then    'If a full message has been received
                                    ProcessRcvMsg(m_bytRcvBuffer)
                                    ' Reset here rather than in ProcessInput, which ignores bytes
                                    ' while in MSG_RECEIVED.
                                    m_enmRcvState = TachComm.RECEIVE_STATE.WAITING_FOR_MSG_START
                                    blnMsgReceived = True
                                End If
                            End If
                        Next
                    End If
                ' Timeouts and other wait results only lead back to the loop test, which is what
                ' lets a disabled flag end the thread.
                Case WAIT_TIMEOUT 'No data has been received in 2 seconds
                    'Just let it wait. Check for other conditions.
                Case Else         'Error
                    'Missed event or error condition. Do whatever necessary to handle this.
            End Select
        End While
    End Sub

    ''' <summary>
    ''' Creates an auto-reset, initially unsignalled event and registers it with the driver for
    ''' received characters. Then it starts RcvThread at highest priority. If the event or the
    ''' registration fails it returns False before any thread is started, and the event handle is
    ''' closed if registration failed.
    ''' </summary>
    Public Function StartUSBReceiveProcess() As Boolean
        Dim security As New SECURITY_ATTRIBUTES
        'Create an event so that we can terminate the
        'WaitForSingleObject call within the FT_GetQueueStatus call
        m_inthRcvEvent = CreateEvent(security, 0, 0, Nothing)
        ' CreateEvent returns 0 on failure, and EndUSBReceiveProcess also uses 0 to mean no event
        ' is held.
        If m_inthRcvEvent = 0 Then
            MsgBox("Create receive event failed")
            StartUSBReceiveProcess = False
            Exit Function
        End If

        'Set the event notification
        FT_Status = FT_SetEventNotification(FT_Handle, FT_EVENT_RXCHAR, m_inthRcvEvent)
        If FT_Status <> FT_OK Then
            MsgBox("Set Event Notification failed")
            CloseHandle(m_inthRcvEvent)
            StartUSBReceiveProcess = False
            Exit Function
        End If

        'Create new thread for receive processing
        m_RcvThread = New Thread(AddressOf RcvThread)
        ' Highest priority keeps byte reading and frame replies responsive while the UI thread is
        ' busy.
        m_RcvThread.Priority = ThreadPriority.Highest
        m_RcvThread.Start()
        StartUSBReceiveProcess = True
    End Function

    ''' <summary>
    ''' Closes the event and resets the stored handle to 0 so a second call does not close it again.
    ''' It then aborts the receive thread if one was ever created.
    ''' </summary>
    Public Sub EndUSBReceiveProcess()
        If m_inthRcvEvent <> 0 Then   'Close the event handle
            CloseHandle(m_inthRcvEvent)
            m_inthRcvEvent = 0
        End If
        If Not IsNothing(m_RcvThread) Then
            m_RcvThread.Abort()       'Stop the receive thread
        End If
    End Sub

    ''' <summary>
    ''' The order matters: the enable flag is cleared first so the receive loop stops sending, then
    ''' the device is closed and the handle reset to -1, and only then is the event closed and the
    ''' thread aborted.
    ''' </summary>
    Public Sub CloseUSBComm()
        If m_intUSBHandle = -1 Then
            Exit Sub
        End If

        m_blnCommEnabled = False
        FT_Close(m_intUSBHandle)
        m_intUSBHandle = -1
        EndUSBReceiveProcess()
    End Sub

    ''' <summary>
    ''' USB gives address 1 and any other port gives 3. ProcessRcvMsg compares the incoming address
    ''' byte with this same value, so frames for the other link are dropped.
    ''' </summary>
    Public Function GetAddress() As Byte
        If SerialComm.ComPort = SerialComm.USB Then
            Return DISPLAY_ADDRESS_USB
        Else
            Return DISPLAY_ADDRESS_SERIAL
        End If
    End Function

    ''' <summary>
    ''' Builds the shortest frame: start, length, address, status, checksum. For status IDLE (2)
    ''' over USB the bytes are 2, 4, 1, 2, then a checksum of -(4+1+2) And &amp;HFF = 249. Five
    ''' bytes are sent.
    ''' </summary>
    Public Sub SendStatusMsg(ByRef bytMsgBuffer() As Byte, ByVal bytStatus As Byte)
        'Send status change to display

        Dim intIndex As Integer
        intIndex = 0

        ' Index 1 is skipped here and filled with the length once the body size is known.
        bytMsgBuffer(intIndex) = START_OF_MSG    '0
        intIndex += 2
        bytMsgBuffer(intIndex) = GetAddress()    '2
        intIndex += 1
        bytMsgBuffer(intIndex) = bytStatus       '3
        intIndex += 1

        ' The length counts the bytes from the start byte through the last body byte, excluding
        ' the checksum. The receiver uses it as the number of bytes to store after the start byte.
        bytMsgBuffer(1) = CByte(intIndex)        '1

        Dim shtChecksum As Short
        ' The sum covers indexes 1 to intIndex-1: the length, address and body, but not the start
        ' byte.
        shtChecksum = CalcChecksum(bytMsgBuffer, 1, intIndex - 1)
        ' The negated low byte makes the receiver's sum over length through checksum equal 0 mod
        ' 256. For example, 4+1+2+249 = 256.
        bytMsgBuffer(intIndex) = CByte((-shtChecksum) And &HFF)
        SendMsg(bytMsgBuffer, intIndex + 1)
    End Sub

    ''' <summary>
    ''' Copies bytSize database bytes after the DATABASE_UPLOAD code. The length byte is 4 +
    ''' bytSize. For bytSize 10 that is length 14, the checksum at index 14, and 15 bytes sent.
    ''' </summary>
    Public Sub SendDatabaseToTach(ByRef bytMsgBuffer() As Byte, ByRef bytDatabase() As Byte, ByVal bytSize As Byte)
        Dim intIndex As Integer
        intIndex = 0

        bytMsgBuffer(intIndex) = START_OF_MSG    '0
        intIndex += 2
        bytMsgBuffer(intIndex) = GetAddress()    '2
        intIndex += 1
        bytMsgBuffer(intIndex) = CByte(DISPLAY_STATUS.DATABASE_UPLOAD) '3 - Database
        intIndex += 1

        'Copy bytSize bytes into bytMsgBuffer
        Dim i As Integer
        ' bytSize - 1 is evaluated as Integer, so a size of 0 gives an upper bound of -1 and the
        ' loop copies nothing.
        For i = 0 To bytSize - 1
            bytMsgBuffer(intIndex) = bytDatabase(i)  '4 to bytSize + 3
            intIndex += 1
        Next

        ' CByte throws OverflowException above 255, so the payload must be 251 bytes or fewer.
        ' That also keeps the checksum inside a 256-byte buffer.
        bytMsgBuffer(1) = CByte(intIndex)        '1

        Dim shtChecksum As Short
        shtChecksum = CalcChecksum(bytMsgBuffer, 1, intIndex - 1)
        bytMsgBuffer(intIndex) = CByte((-shtChecksum) And &HFF)
        SendMsg(bytMsgBuffer, intIndex + 1)
    End Sub

    ''' <summary>
    ''' Same frame layout and size limit as SendDatabaseToTach, with the VERIFY_MODE_INFO code and
    ''' the verify-mode bytes as payload.
    ''' </summary>
    Public Sub SendVerifyModeInfo(ByRef bytMsgBuffer() As Byte, ByRef bytDatabase() As Byte, ByVal bytSize As Byte)
        Dim intIndex As Integer
        intIndex = 0

        bytMsgBuffer(intIndex) = START_OF_MSG    '0
        intIndex += 2
        bytMsgBuffer(intIndex) = GetAddress()    '2
        intIndex += 1
        bytMsgBuffer(intIndex) = CByte(DISPLAY_STATUS.VERIFY_MODE_INFO) '3 - Verify Mode Info
        intIndex += 1

        'Copy bytSize bytes into bytMsgBuffer
        Dim i As Integer
        For i = 0 To bytSize - 1
            bytMsgBuffer(intIndex) = bytDatabase(i)  '4 to bytSize + 3
            intIndex += 1
        Next

        bytMsgBuffer(1) = CByte(intIndex)        '1

        Dim shtChecksum As Short
        shtChecksum = CalcChecksum(bytMsgBuffer, 1, intIndex - 1)
        bytMsgBuffer(intIndex) = CByte((-shtChecksum) And &HFF)
        SendMsg(bytMsgBuffer, intIndex + 1)
    End Sub

    ''' <summary>
    ''' Sends one payload byte of output states, giving a length of 5 and 6 bytes on the wire.
    ''' </summary>
    Public Sub SendDiagnosticsModeInfo(ByRef bytMsgBuffer() As Byte, ByVal bytOutputStates As Byte)
        Dim intIndex As Integer
        intIndex = 0

        bytMsgBuffer(intIndex) = START_OF_MSG    '0
        intIndex += 2
        ' Makes the same USB-or-serial address choice as GetAddress.
        If SerialComm.ComPort = SerialComm.USB Then
            bytMsgBuffer(intIndex) = DISPLAY_ADDRESS_USB ' 2
        Else
            bytMsgBuffer(intIndex) = DISPLAY_ADDRESS_SERIAL ' 2
        End If
        intIndex += 1
        bytMsgBuffer(intIndex) = CByte(DISPLAY_STATUS.DIAGNOSTICS_MODE_INFO) '3 - Diagnostics Mode Info
        intIndex += 1
        bytMsgBuffer(intIndex) = bytOutputStates  '4
        intIndex += 1

        bytMsgBuffer(1) = CByte(intIndex)        '1

        Dim shtChecksum As Short
        shtChecksum = CalcChecksum(bytMsgBuffer, 1, intIndex - 1)
        bytMsgBuffer(intIndex) = CByte((-shtChecksum) And &HFF)
        SendMsg(bytMsgBuffer, intIndex + 1)
    End Sub

    ''' <summary>
    ''' The count is narrowed to Short with CShort, which throws for values outside -32768 to 32767,
    ''' and written as two bytes by Convertor.
    ''' </summary>
    Public Sub SendAnalogOutputCounts(ByRef bytMsgBuffer() As Byte, ByVal intOutputCounts As Integer)
        'Send analog output count change to display

        Dim intIndex As Integer
        intIndex = 0

        bytMsgBuffer(intIndex) = START_OF_MSG ' 0
        intIndex += 2
        bytMsgBuffer(intIndex) = GetAddress() ' 2
        intIndex += 1
        bytMsgBuffer(intIndex) = CByte(DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_COUNTS) '3 - Analog Output
        intIndex += 1

        'Copy 2 bytes out of Integer
        Dim conv As New Convertor
        ' The length and checksum position are taken from intIndex after this call, so they depend
        ' on the conversion moving intIndex past the bytes it wrote.
        conv.IntToBytes(CShort(intOutputCounts), bytMsgBuffer, intIndex)

        ' With a two-byte count this is 6, as long as the conversion advanced the index by 2.
        bytMsgBuffer(1) = CByte(intIndex) '1

        Dim shtChecksum As Short
        shtChecksum = CalcChecksum(bytMsgBuffer, 1, intIndex - 1)
        bytMsgBuffer(intIndex) = CByte((-shtChecksum) And &HFF)
        SendMsg(bytMsgBuffer, intIndex + 1)
    End Sub

    ''' <summary>
    ''' Same layout as SendAnalogOutputCounts, but the payload is the Single current written by
    ''' FloatToBytes. The length byte is taken from the index after that write.
    ''' </summary>
    Public Sub SendAnalogOutputCurrent(ByRef bytMsgBuffer() As Byte, ByVal sngOutputCurrent As Single)
        'Send analog output current change to display

        Dim intIndex As Integer
        intIndex = 0

        bytMsgBuffer(intIndex) = START_OF_MSG ' 0
        intIndex += 2
        bytMsgBuffer(intIndex) = GetAddress() ' 2
        intIndex += 1
        bytMsgBuffer(intIndex) = CByte(DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_CURRENT) '3 - Analog Output
        intIndex += 1

        'Copy 4 bytes out of Single
        Dim conv As New Convertor
        conv.FloatToBytes(sngOutputCurrent, bytMsgBuffer, intIndex)

        bytMsgBuffer(1) = CByte(intIndex) '1

        Dim shtChecksum As Short
        shtChecksum = CalcChecksum(bytMsgBuffer, 1, intIndex - 1)
        bytMsgBuffer(intIndex) = CByte((-shtChecksum) And &HFF)
        SendMsg(bytMsgBuffer, intIndex + 1)
    End Sub

    ''' <summary>
    ''' Same layout and 251-byte payload limit as SendDatabaseToTach, with the
    ''' ANALOG_OUTPUT_CAL_UPLOAD code.
    ''' </summary>
    Public Sub SendAnalogOutputCalInfo(ByRef bytMsgBuffer() As Byte, ByRef bytCalInfo() As Byte, ByVal bytSize As Byte)
        Dim intIndex As Integer
        intIndex = 0

        bytMsgBuffer(intIndex) = START_OF_MSG ' 0
        intIndex += 2
        bytMsgBuffer(intIndex) = GetAddress() ' 2
        intIndex += 1
        bytMsgBuffer(intIndex) = CByte(DISPLAY_STATUS.ANALOG_OUTPUT_CAL_UPLOAD) '3 - Analog Output Calibration
        intIndex += 1

        'Copy bytSize bytes into bytMsgBuffer
        Dim i As Integer
        For i = 0 To bytSize - 1
            bytMsgBuffer(intIndex) = bytCalInfo(i)  '4 to bytSize + 3
            intIndex += 1
        Next

        bytMsgBuffer(1) = CByte(intIndex) '1

        Dim shtChecksum As Short
        shtChecksum = CalcChecksum(bytMsgBuffer, 1, intIndex - 1)
        bytMsgBuffer(intIndex) = CByte((-shtChecksum) And &HFF)
        SendMsg(bytMsgBuffer, intIndex + 1)
    End Sub

    ''' <summary>
    ''' Sends at most one frame per call, always from m_bytXmitBuffer. Pending one-shot requests go
    ''' first in the order below, each cleared as it is sent, so several requests set together go
    ''' out over successive calls. Only when none is pending does the persistent m_enmDisplayStatus
    ''' choose the frame.
    ''' </summary>
    Public Sub SendCurrentStatus()
        ' Each flag is cleared before the send, so one request produces one frame.
        If m_blnAlarmReset Then
            m_blnAlarmReset = False
            SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.ALARM_RESET))
        ElseIf m_blnAlarmResetA Then
            m_blnAlarmResetA = False
            SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.ALARM_RESET_INPUT_A))
        ElseIf m_blnAlarmResetB Then
            m_blnAlarmResetB = False
            SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.ALARM_RESET_INPUT_B))
        ElseIf m_blnAlarmHoldOffChanged Then
            m_blnAlarmHoldOffChanged = False
            If m_blnAlarmHoldOffSetting Then
                SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.ALARM_HOLDOFF_ON))
            Else
                SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.ALARM_HOLDOFF_OFF))
            End If
        ElseIf m_blnVerifyModeChanged Then
            m_blnVerifyModeChanged = False
            If FormMain.DefInstance.SwitchPanelVerifyMode.Value.AsInteger = 1 Then
                SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.VERIFY_MODE_ON))
            Else
                SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.VERIFY_MODE_OFF))
            End If
        ElseIf m_blnDiagnosticsModeChanged Then
            m_blnDiagnosticsModeChanged = False
            If FormMain.DefInstance.SwitchPanelDiagnosticsMode.Value.AsInteger = 1 Then
                SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.DIAGNOSTICS_MODE_ON))
            Else
                SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.DIAGNOSTICS_MODE_OFF))
            End If
        Else
            ' OFFLINE, MSG_ERROR and the alarm, verify and diagnostics status values have no case
            ' here, so in those states no frame is sent.
            Select Case m_enmDisplayStatus
                Case DISPLAY_STATUS.IDLE
                    SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.IDLE))
                Case DISPLAY_STATUS.UNLOCK_REQUEST
                    SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.UNLOCK_REQUEST))
                Case DISPLAY_STATUS.UNLOCKED
                    ' While unlocked, verify mode takes precedence over diagnostics mode. A plain
                    ' UNLOCKED status is sent only when both switches are off.
                    If FormMain.DefInstance.SwitchPanelVerifyMode.Value.AsInteger = 1 Then
                        DatabaseComm.CreateBinaryVerifyModeInfo()
                        SendVerifyModeInfo(m_bytXmitBuffer, DatabaseComm.bytBinaryVerifyModeInfo, DatabaseComm.bytBinaryVerifyModeSize)
                    ElseIf FormMain.DefInstance.SwitchPanelDiagnosticsMode.Value.AsInteger = 1 Then
                        SendDiagnosticsModeInfo(m_bytXmitBuffer, DatabaseComm.GetDiagnosticsModeInfo()) 'Send current switch panel data
                    Else
                        SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.UNLOCKED))
                    End If
                ' The database upload is re-sent on every call until a DATABASE_UPLOAD_RECEIVED
                ' reply sets the status back to IDLE.
                Case DISPLAY_STATUS.DATABASE_UPLOAD
                    SendDatabaseToTach(m_bytXmitBuffer, DatabaseComm.bytBinaryDatabase, DatabaseComm.bytBinaryDatabaseSize)
                    Console.WriteLine("Sending Database")
                Case DISPLAY_STATUS.DATABASE_RELOAD
                    SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.DATABASE_RELOAD))
                Case DISPLAY_STATUS.UNLOCK_CANCEL
                    SendStatusMsg(m_bytXmitBuffer, CByte(TachComm.DISPLAY_STATUS.UNLOCK_CANCEL))
                Case DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_COUNTS
                    SendAnalogOutputCounts(m_bytXmitBuffer, AnalogOutputCalibration.intAnalogOutputCounts)
                    Console.WriteLine("Sending Analog Output Counts: " & AnalogOutputCalibration.intAnalogOutputCounts.ToString)
                Case DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_CURRENT
                    SendAnalogOutputCurrent(m_bytXmitBuffer, AnalogOutputCalibration.sngAnalogOutputCurrent)
                    Console.WriteLine("Sending Analog Output Current: " & AnalogOutputCalibration.sngAnalogOutputCurrent.ToString)
                Case DISPLAY_STATUS.ANALOG_OUTPUT_CAL_UPLOAD
                    DatabaseComm.CreateBinaryAnalogOutputCalInfo()
                    SendAnalogOutputCalInfo(m_bytXmitBuffer, DatabaseComm.bytBinaryAnalogOutputCalInfo, DatabaseComm.bytBinaryAnalogOutputCalSize)
                    Console.WriteLine("Sending Analog Output Calibration")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets the status to IDLE and replies. Any pending one-shot request still goes out first,
    ''' because SendCurrentStatus checks those flags before the status.
    ''' </summary>
    Public Sub ProcessDisplayQuery(ByRef bytMsg() As Byte)
        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
        SendCurrentStatus()
    End Sub

    ''' <summary>
    ''' Returns True when the status word flags an open or overflowed input that the chosen equation
    ''' uses. For example, PERIOD_A with status 16 (input A open) is invalid, but with status 32
    ''' (input B open) it is valid. Equations using both inputs check all four bits.
    ''' </summary>
    Public Function EquationInvalid(ByVal bytEquation As Byte, ByVal intStatusBits As Short) As Boolean
        Select Case bytEquation
            Case DatabaseComm.EQUATIONS.PERIOD_A, _
                DatabaseComm.EQUATIONS.FREQUENCY_A
                Return (intStatusBits And (INPUTA_OVERFLOW_STATUS Or INPUTA_OPEN_STATUS)) <> 0
            Case DatabaseComm.EQUATIONS.PERIOD_B, _
                DatabaseComm.EQUATIONS.FREQUENCY_B
                Return (intStatusBits And (INPUTB_OVERFLOW_STATUS Or INPUTB_OPEN_STATUS)) <> 0
            Case DatabaseComm.EQUATIONS.DIFF_PERIOD_A_MINUS_B, _
                DatabaseComm.EQUATIONS.DIFF_PERIOD_B_MINUS_A, _
                DatabaseComm.EQUATIONS.DIFF_FREQUENCY_A_MINUS_B, _
                DatabaseComm.EQUATIONS.DIFF_FREQUENCY_B_MINUS_A, _
                DatabaseComm.EQUATIONS.RATIO_PERIOD_A_TO_B, _
                DatabaseComm.EQUATIONS.RATIO_PERIOD_B_TO_A, _
                DatabaseComm.EQUATIONS.RATIO_FREQUENCY_A_TO_B, _
                DatabaseComm.EQUATIONS.RATIO_FREQUENCY_B_TO_A, _
                DatabaseComm.EQUATIONS.ANGLE_B_WITH_RESPECT_TO_A
                Return (intStatusBits And (INPUTA_OVERFLOW_STATUS Or INPUTA_OPEN_STATUS Or _
                    INPUTB_OVERFLOW_STATUS Or INPUTB_OPEN_STATUS)) <> 0
            ' Any equation code not listed counts as invalid.
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Moves the display from OFFLINE to IDLE on the first status frame and leaves other states
    ''' alone, so an unlock or upload already in progress continues.
    ''' </summary>
    Public Sub ProcessTachStatus(ByRef bytMsg() As Byte)
        Dim intIndex As Integer
        Dim conv As New Convertor
        ' Index 3 is the first payload byte in the receive buffer, after the length, address and
        ' command bytes.
        intIndex = 3

        If m_enmDisplayStatus = DISPLAY_STATUS.OFFLINE Then
            m_enmDisplayStatus = DISPLAY_STATUS.IDLE
        End If

        'Parse tach status
        dblInputA = conv.BytesToFloat(bytMsg, intIndex)
        ' The same index variable is passed to each read, in the fixed order input A, input B,
        ' equation, status word.
        dblInputB = conv.BytesToFloat(bytMsg, intIndex)
        dblEquation = conv.BytesToFloat(bytMsg, intIndex)
        intStatusBits = conv.BytesToInt(bytMsg, intIndex)

        ' Set only after all four values are stored.
        blnTachStatusReady = True
    End Sub

    ''' <summary>
    ''' Parses the database starting at intStartingIndex and then refills the form. Invoke runs the
    ''' refill on the form's UI thread and waits for it, since this can be called from the receive
    ''' thread.
    ''' </summary>
    Public Sub ProcessDatabaseDownload(ByRef bytDatabase() As Byte, ByVal intStartingIndex As Integer)
        DatabaseComm.ParseBinaryDatabase(bytDatabase, intStartingIndex)

        FormMain.DefInstance.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf PutDatabaseIntoControls))
    End Sub

    ''' <summary>
    ''' Runs on the UI thread by way of Invoke. m_blnIgnoreChanges is True only while the setup
    ''' values are being written into the form's controls.
    ''' </summary>
    Private Sub PutDatabaseIntoControls()
        FormMain.DefInstance.m_blnIgnoreChanges = True
        FormMain.DefInstance.PutDigitalInputSetupIntoControls()
        FormMain.DefInstance.PutDigitalOutputSetupIntoControls(FormMain.DefInstance.ModeComboBoxDigOutput.Value.AsInteger)
        FormMain.DefInstance.PutAnalogOutputSetupIntoControls()
        FormMain.DefInstance.PutVerifyModeSetupIntoControls()
        FormMain.DefInstance.DisplayControls()
        FormMain.DefInstance.m_blnIgnoreChanges = False
        FormMain.DefInstance.AddDebugOutput("Received Database at " & Date.Now.ToString & vbCrLf)
    End Sub

    ''' <summary>
    ''' Returns the low byte of the plain sum of intLength bytes starting at intChecksumStart.
    ''' Senders negate it, and ValidMsg expects a zero result over a whole received frame.
    ''' </summary>
    Public Function CalcChecksum(ByRef bytMsg() As Byte, ByVal intChecksumStart As Integer, ByVal intLength As Integer) As Byte
        'Calculates the checksum for a message
        'The checksum is simply the two's complement for the sum of all the bytes

        Dim lngChecksum As Long
        Dim i As Integer

        ' The sum is kept in a Long so it cannot overflow before masking. Only the low 8 bits are
        ' returned.
        lngChecksum = 0
        For i = 0 To intLength - 1
            lngChecksum += bytMsg(i + intChecksumStart)
        Next
        Return CByte(lngChecksum And &HFF)
    End Function

    ''' <summary>
    ''' Accepts a frame whose length byte is above 2 and whose bytes from the length through the
    ''' checksum sum to 0 mod 256. For example, 4, 1, 2, 249 sums to 256 and passes, while a length
    ''' of 0 to 2 is rejected before the sum is checked.
    ''' </summary>
    Public Function ValidMsg(ByRef bytMsg() As Byte) As Boolean
        'Calculate checksum of msg
        Return (bytMsg(0) > 2 AndAlso 0 = CalcChecksum(bytMsg, 0, bytMsg(0))) 'Return true if the frame holds a command byte and checksum is valid
    End Function

    ''' <summary>
    ''' The address check comes first: frames for another address are dropped without any reply. A
    ''' frame for this address with a bad checksum gets a MSG_ERROR status frame, and a valid one is
    ''' dispatched on its command byte at index 2. Command codes not listed are ignored.
    ''' </summary>
    Public Sub ProcessRcvMsg(ByRef bytMsg() As Byte)
        'Parse message

        'Ignore messages that are not addressed to this laptop.
        If (bytMsg(1) = GetAddress()) Then
            'Verify checksum
            If Not ValidMsg(bytMsg) Then
                'Message has invalid checksum. Inform the display.
                SendStatusMsg(m_bytXmitBuffer, CByte(DISPLAY_STATUS.MSG_ERROR))
            Else
                'Find out what the message is so we know how to parse it.
                Select Case CType(bytMsg(2), CMD_CODES)
                    ' ProcessDisplayQuery sends its own reply, so no SendCurrentStatus call is
                    ' needed here.
                    Case CMD_CODES.DISPLAY_QUERY 'Display Query
                        ProcessDisplayQuery(bytMsg)
                        Console.WriteLine("Received Display Query")
                    ' The reply goes out only after the status values are stored.
                    Case CMD_CODES.TACH_STATUS ' Received Tach Status
                        ProcessTachStatus(bytMsg)
                        SendCurrentStatus()
                    ' The display status is set to IDLE and the reply sent before the parse and
                    ' the form refill, which wait for the UI thread.
                    Case CMD_CODES.DATABASE_DOWNLOAD ' Database Download
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        ' Index 3 is where the payload starts after the length, address and
                        ' command bytes.
                        ProcessDatabaseDownload(bytMsg, 3)
                        FormMain.DefInstance.m_blnSetpointChanged = False
                        Console.WriteLine("Received Database")
                    ' Returning to IDLE ends the unlock request, and the controls are disabled so
                    ' no edits are made while another terminal holds the lock.
                    Case CMD_CODES.UNLOCK_REQUEST_DENIED ' Unlock Request Denied
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        ' This form call and the ones below run on the thread that delivered the
                        ' frame, which on USB is the receive thread.
                        FormMain.DefInstance.EnableControls(False) 'Don't allow changes to setpoints unless unlocked
                        FormMain.DefInstance.UpdateStatusBar("System is being accessed from another terminal. Changes cannot be made from this terminal at this time.", 3)
                        Console.WriteLine("Received Unlock Denied")
                    ' Entering UNLOCKED makes later SendCurrentStatus calls send verify or
                    ' diagnostics data, or the plain UNLOCKED code, depending on the switch panel.
                    Case CMD_CODES.UNLOCK_REQUEST_GRANTED ' Unlock Request Granted
                        m_enmDisplayStatus = DISPLAY_STATUS.UNLOCKED
                        SendCurrentStatus()
                        FormMain.DefInstance.EnableControls(True)
                        Console.WriteLine("Received Unlock Granted")
                    ' Returning to IDLE stops SendCurrentStatus from re-sending the database.
                    Case CMD_CODES.DATABASE_UPLOAD_RECEIVED ' Database Upload Accepted
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        Console.WriteLine("Received Database Accepted")
                    Case CMD_CODES.UNLOCK_CANCEL_RECEIVED ' Unlock Cancel Received
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        Console.WriteLine("Received Unlock Cancel")
                    ' Returning to IDLE stops the calibration upload from repeating. The form is
                    ' then told to move to its next calibration step.
                    Case CMD_CODES.ANALOG_OUTPUT_CAL_RECEIVED ' Analog Output Cal Accepted
                        m_enmDisplayStatus = DISPLAY_STATUS.IDLE
                        SendCurrentStatus()
                        Console.WriteLine("Received Analog Cal Accepted")
                        FormMain.DefInstance.NextAnalogOutputCalState()
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Frame assembler fed one byte at a time. Bytes are ignored until START_OF_MSG. The next byte
    ''' is the length, and bytes are stored from the length on until the stored count reaches that
    ''' length, which sets MSG_RECEIVED. For a length of 4 it stores exactly 4 bytes: the length,
    ''' address, command and checksum.
    ''' </summary>
    Public Sub ProcessInput(ByVal bytNewByte As Byte)
        Select Case m_enmRcvState
            Case RECEIVE_STATE.WAITING_FOR_MSG_START 'See if this is the start of a message.
                ' The receive timeout timer runs from the start byte until the frame completes.
                If START_OF_MSG = bytNewByte Then
                    m_intRcvBufferIndex = 0
                    bRcvMsgTimeout = False
                    FormMain.DefInstance.SetRcvMsgTimeoutTimer(True)
                    m_enmRcvState = TachComm.RECEIVE_STATE.WAITING_FOR_MSG_LENGTH
                End If
            Case RECEIVE_STATE.WAITING_FOR_MSG_LENGTH 'Next byte will be the message length. Use that to calculate the number of bytes we are going to receive.
                ' A length of 0 or 1 still takes one more byte, since completion is only tested
                ' after a byte is stored in the next state. The result then fails ValidMsg.
                m_intRcvByteCtr = bytNewByte
                m_bytRcvBuffer(m_intRcvBufferIndex) = bytNewByte
                m_intRcvBufferIndex = m_intRcvBufferIndex + 1
                m_enmRcvState = TachComm.RECEIVE_STATE.WAITING_FOR_MSG_END
            ' Despite its name, this state collects every byte after the length, not just the
            ' final one.
            Case RECEIVE_STATE.WAITING_FOR_MSG_END 'This is end of message. Put the last byte into the rcv buffer.
                m_bytRcvBuffer(m_intRcvBufferIndex) = bytNewByte
                m_intRcvBufferIndex = m_intRcvBufferIndex + 1
                ' Completing a frame stops the timeout timer.
                If m_intRcvBufferIndex >= m_intRcvByteCtr Then
                    FormMain.DefInstance.SetRcvMsgTimeoutTimer(False)
                    m_enmRcvState = TachComm.RECEIVE_STATE.MSG_RECEIVED
                Else ' End of message not received yet
                    'Just Collect more Data
                    If m_intRcvBufferIndex >= RCV_BUFFER_SIZE Then ' Buffer full. Message is too long. Throw it out.
                        ' A length byte is at most 255, so a frame completes before the index
                        ' reaches the 256-byte buffer size.
                        m_intRcvBufferIndex = 0
                    End If
                End If
            ' Bytes that arrive in this state are dropped.
            Case RECEIVE_STATE.MSG_RECEIVED
                'Do nothing. Just wait until the message has been processed
        End Select
    End Sub

    ''' <summary>
    ''' Returns False if the driver reports a non-zero status or writes fewer bytes than requested.
    ''' bytMsg(0) is passed ByRef as the start of the data to write.
    ''' </summary>
    Public Function SendMsgUSB(ByRef bytMsg() As Byte, ByVal intMsgLength As Integer) As Boolean
        Dim BytesWritten As Integer
        BytesWritten = 0

        ' Runs before every write.
        FT_Purge(m_intUSBHandle, 1)
        Dim ftStatus As Integer
        ftStatus = FT_Write_Bytes(m_intUSBHandle, bytMsg(0), intMsgLength, BytesWritten)
        ' A short write counts as a failure even when the status is OK.
        If 0 <> ftStatus Or BytesWritten <> intMsgLength Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True whatever the write does, so callers cannot tell whether a serial send
    ''' succeeded.
    ''' </summary>
    Public Function SendMsgSerial(ByRef bytMsg() As Byte, ByVal intMsgLength As Integer) As Boolean
        SerialComm.CommPort.Write(bytMsg, intMsgLength)
        Return True
    End Function

    ''' <summary>
    ''' Routes by SerialComm.ComPort, the same value that GetAddress reads, so the address stamped
    ''' in a frame always matches the link it goes out on.
    ''' </summary>
    Public Function SendMsg(ByRef bytMsg() As Byte, ByVal intMsgLength As Integer) As Boolean
        If SerialComm.ComPort = SerialComm.USB Then
            Return SendMsgUSB(bytMsg, intMsgLength)
        Else
            Return SendMsgSerial(bytMsg, intMsgLength)
        End If

    End Function

    ''' <summary>
    ''' Resets the assembler and marks the display OFFLINE. In that state SendCurrentStatus sends
    ''' nothing until a received frame changes the status, for example a tach status frame moving it
    ''' to IDLE.
    ''' </summary>
    Public Sub GoOffline()
        FormMain.DefInstance.LedComm.Value.AsBoolean = False 'Indicate Display Is Offline
        m_enmRcvState = RECEIVE_STATE.WAITING_FOR_MSG_START
        m_enmDisplayStatus = DISPLAY_STATUS.OFFLINE
    End Sub

    ''' <summary>
    ''' Does nothing while communications are disabled.
    ''' </summary>
    Public Sub CheckTachComm()
        If m_blnCommEnabled Then
            ' Drops a partly received frame after a timeout, so the next START_OF_MSG byte starts
            ' a new one. The flag is cleared so this happens once per timeout.
            If bRcvMsgTimeout Then
                bRcvMsgTimeout = False
                m_enmRcvState = RECEIVE_STATE.WAITING_FOR_MSG_START
            End If
        End If
    End Sub
End Module
