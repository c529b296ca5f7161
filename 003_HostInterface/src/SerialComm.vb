Imports Solvonex.Communications

Imports Timer = System.Timers.Timer
Imports System.Threading
Imports BinaryConvertor.Convert

Module SerialComm

    Public WithEvents CommPort As New Rs232

    Public Const USB As Short = 0

    ''' <summary>
    ''' Held as Short, so rates above 32767 cannot be stored.
    ''' </summary>
    Private intBaudRate As Short = 19200
    Private intComPort As Short

    '------------------------------------------------------------------------------------
    'Name       : ComPort
    'Purpose    : user-selectable serial COM port
    'Remarks    : 
    'Inputs     : none
    'Outputs    : none 
    '------------------------------------------------------------------------------------
    Public Property ComPort() As Short
        Get
            Return intComPort
        End Get
        Set(ByVal Value As Short)
            intComPort = Value
        End Set
    End Property

    '------------------------------------------------------------------------------------
    'Name       : BaudRate
    'Purpose    : user-selectable serial transmission rate
    'Remarks    : 
    'Inputs     : none
    'Outputs    : none 
    '------------------------------------------------------------------------------------
    Public Property BaudRate() As Short
        Get
            Return intBaudRate
        End Get
        Set(ByVal Value As Short)
            intBaudRate = Value
        End Set
    End Property

    '------------------------------------------------------------------------------------
    'Name       : InitSerialCommunications
    'Purpose    : Initializes the serial communications port
    'Remarks    : Sets up the thread to receive replies.
    'Inputs     : none
    'Outputs    : none 
    '------------------------------------------------------------------------------------
    Public Function InitSerialCommunications() As Boolean
        If COMAvailable(intComPort) Then
            ' 8 data bits, no parity, 1 stop bit, with a 4096-byte buffer.
            CommPort.Open(intComPort, intBaudRate, 8, Rs232.DataParity.Parity_None, Rs232.DataStopBit.StopBit_1, 4096)

            m_blnCommEnabled = CommPort.IsOpen

            If m_blnCommEnabled Then
                'Start the thread to receive replies
                m_RcvThread = New Thread(New ThreadStart(AddressOf RcvThread))
                ' Highest priority so incoming bytes are drained promptly.
                m_RcvThread.Priority = System.Threading.ThreadPriority.Highest
                m_RcvThread.Start()
            End If

            ' True only reports that the port was found; whether it opened is held in
            ' m_blnCommEnabled.
            Return True
        Else
            MsgBox("COM port from configuration file is not available" & vbCrLf & "Select new COM port using Program menu", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
            Return False
        End If

    End Function

    '------------------------------------------------------------------------------------
    'Name       : CloseSerialCommunications
    'Purpose    : Closes the serial port
    'Remarks    :
    'Inputs     : none
    'Outputs    : none 
    '------------------------------------------------------------------------------------
    Public Sub CloseSerialCommunications()
        ' Cleared before the abort so the receive loop cannot start another pass.
        m_blnCommEnabled = False

        If Not IsNothing(m_RcvThread) Then m_RcvThread.Abort()

        'Close the serial port
        CommPort.Close()
    End Sub

    '------------------------------------------------------------------------------------
    'Name       : RcvThread
    'Purpose    : Reads serial data and sends it for processing.
    '             This subroutine is run on a thread.
    'Remarks    :
    'Inputs     : none
    'Outputs    : none 
    '------------------------------------------------------------------------------------
    Private m_RcvThread As System.Threading.Thread

    Private Sub RcvThread()
        ' A read blocks at most 100 ms, so the outer loop rechecks m_blnCommEnabled at least that
        ' often; each timeout arrives as the exception filtered below.
        CommPort.Timeout = 100

        'Continue while m_blnCommEnabled is true
        Do While m_blnCommEnabled
            Try
                'Get any serial characters in the queue
                Do While CommPort.Read(1) <> -1
                    'Send the data
                    ProcessInput(CommPort.InputStream(0))
                    ' The state is checked after every byte, so a finished message is handled
                    ' before any byte of the next one is read.
                    If m_enmRcvState = RECEIVE_STATE.MSG_RECEIVED Then
                        ProcessRcvMsg(m_bytRcvBuffer)
                        ' Reset only after ProcessRcvMsg has used m_bytRcvBuffer, so the next
                        ' start byte begins a fresh message.
                        m_enmRcvState = RECEIVE_STATE.WAITING_FOR_MSG_START
                        blnMsgReceived = True
                        Exit Do
                    End If
                Loop
            Catch ex As Exception
                'Print the error message except for timeouts and thread abort errors which both happen every time you close the port
                If ex.Message = "Read Error: Timeout error" Or ex.Message.EndsWith("Thread was being aborted.") Then
                    'do nothing
                Else
                    ' Any other error is shown, and the loop keeps reading while enabled.
                    MsgBox(ex.Message)
                End If

            End Try
        Loop

    End Sub

End Module
