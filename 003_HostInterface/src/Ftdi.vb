Option Strict On
Option Explicit On

Imports System.Text

'Declarations for the USB link (TachComm): the FTDI D2XX driver FTD2XX.DLL and the kernel32 calls its
'receive thread uses. Both are Windows DLLs; handles are 32-bit Integers, so the program runs as x86.
Module Ftdi

#Region " FTDI D2XX "

    'Results of the last D2XX call and of the helpers below
    Public FT_Status As Integer
    Public FT_Handle As Integer
    Public FT_Description As String

    Public Const FT_OK As Integer = 0

    'FT_SetDataCharacteristics
    Public Const FT_BITS_8 As Byte = 8
    Public Const FT_STOP_BITS_1 As Byte = 0
    Public Const FT_PARITY_NONE As Byte = 0

    'FT_SetFlowControl
    Public Const FT_FLOW_NONE As Short = 0

    'FT_SetEventNotification
    Public Const FT_EVENT_RXCHAR As Integer = 1

    'FT_ListDevices flags
    Private Const FT_LIST_BY_INDEX As Integer = &H40000000
    Private Const FT_OPEN_BY_DESCRIPTION As Integer = 2

    Private Const MAX_DESCRIPTION As Integer = 64

    ''' <summary>
    ''' FT_ListDevices with the list-number-only flag (&amp;H80000000): the device count goes into
    ''' lngCount.
    ''' </summary>
    Public Declare Function FT_GetNumberOfDevices Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByRef lngCount As Integer, ByVal strSerialNo As String, ByVal lngFlags As Integer) As Integer
    Private Declare Function FT_ListDeviceByIndex Lib "FTD2XX.DLL" Alias "FT_ListDevices" (ByVal lngIndex As Integer, ByVal bytBuffer() As Byte, ByVal lngFlags As Integer) As Integer
    Private Declare Function FT_Open Lib "FTD2XX.DLL" (ByVal intDeviceNumber As Integer, ByRef lngHandle As Integer) As Integer
    Public Declare Function FT_Close Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Public Declare Function FT_ResetDevice Lib "FTD2XX.DLL" (ByVal lngHandle As Integer) As Integer
    Public Declare Function FT_SetBaudRate Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngBaudRate As Integer) As Integer
    Public Declare Function FT_SetDataCharacteristics Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal byWordLength As Byte, ByVal byStopBits As Byte, ByVal byParity As Byte) As Integer
    Public Declare Function FT_SetFlowControl Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal intFlowControl As Short, ByVal byXonChar As Byte, ByVal byXoffChar As Byte) As Integer
    Public Declare Function FT_SetTimeouts Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngReadTimeout As Integer, ByVal lngWriteTimeout As Integer) As Integer
    Public Declare Function FT_SetLatencyTimer Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal byTimer As Byte) As Integer
    Public Declare Function FT_SetEventNotification Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngEventMask As Integer, ByVal lngEvent As Integer) As Integer
    ''' <summary>
    ''' lngEventStatus bit 0 (FT_EVENT_RXCHAR) is set when received data is waiting.
    ''' </summary>
    Public Declare Function FT_GetStatus Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByRef lngRxBytes As Integer, ByRef lngTxBytes As Integer, ByRef lngEventStatus As Integer) As Integer
    ''' <summary>
    ''' FT_Read into the first byte passed ByRef; pass element 0 of an array to read into the array.
    ''' </summary>
    Public Declare Function FT_Read_Bytes Lib "FTD2XX.DLL" Alias "FT_Read" (ByVal lngHandle As Integer, ByRef lpszBuffer As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesReturned As Integer) As Integer
    Public Declare Function FT_Write_Bytes Lib "FTD2XX.DLL" Alias "FT_Write" (ByVal lngHandle As Integer, ByRef lpszBuffer As Byte, ByVal lngBufferSize As Integer, ByRef lngBytesWritten As Integer) As Integer
    ''' <summary>
    ''' lngMask 1 purges the receive buffer, 2 the transmit buffer.
    ''' </summary>
    Public Declare Function FT_Purge Lib "FTD2XX.DLL" (ByVal lngHandle As Integer, ByVal lngMask As Integer) As Integer

    ''' <summary>
    ''' Reads the description of device intIndex into FT_Description and returns the D2XX status.
    ''' </summary>
    Public Function GetFTDeviceDescription(ByVal intIndex As Integer) As Integer
        Dim bytDescription(MAX_DESCRIPTION - 1) As Byte
        FT_Description = String.Empty
        FT_Status = FT_ListDeviceByIndex(intIndex, bytDescription, FT_LIST_BY_INDEX Or FT_OPEN_BY_DESCRIPTION)
        If FT_Status = FT_OK Then
            Dim intLength As Integer = Array.IndexOf(bytDescription, CByte(0))
            If intLength < 0 Then intLength = MAX_DESCRIPTION
            FT_Description = Encoding.ASCII.GetString(bytDescription, 0, intLength)
        End If
        Return FT_Status
    End Function

    ''' <summary>
    ''' Opens device intIndex, puts its handle into FT_Handle and returns the D2XX status.
    ''' </summary>
    Public Function Open_USB_Device_By_Index(ByVal intIndex As Integer) As Integer
        FT_Status = FT_Open(intIndex, FT_Handle)
        Return FT_Status
    End Function

#End Region

#Region " kernel32 "

    Public Const WAIT_OBJECT_0 As Integer = 0
    Public Const WAIT_TIMEOUT As Integer = &H102

    Public Structure SECURITY_ATTRIBUTES
        Public nLength As Integer
        Public lpSecurityDescriptor As Integer
        Public bInheritHandle As Integer
    End Structure

    Public Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

#End Region

End Module
