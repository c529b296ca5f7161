Option Strict On
Option Explicit On

Namespace Global.BinaryConvertor

    ''' <summary>
    ''' Copies numbers into and out of the byte buffers of the display's messages and database.
    ''' Every value is stored least significant byte first, a Single as its 4 IEEE-754 bytes and a
    ''' Short as 2 bytes; the same order is used both ways. Each call moves intIndex past the bytes
    ''' it read or wrote, so consecutive calls walk through the buffer.
    ''' </summary>
    Public Class Convertor

        Public Function BytesToFloat(ByVal bytBuffer() As Byte, ByRef intIndex As Integer) As Single
            Dim bytValue() As Byte = TakeBytes(bytBuffer, intIndex, 4)
            Return BitConverter.ToSingle(bytValue, 0)
        End Function

        Public Function BytesToInt(ByVal bytBuffer() As Byte, ByRef intIndex As Integer) As Short
            Dim bytValue() As Byte = TakeBytes(bytBuffer, intIndex, 2)
            Return BitConverter.ToInt16(bytValue, 0)
        End Function

        Public Sub FloatToBytes(ByVal sngValue As Single, ByVal bytBuffer() As Byte, ByRef intIndex As Integer)
            PutBytes(BitConverter.GetBytes(sngValue), bytBuffer, intIndex)
        End Sub

        Public Sub IntToBytes(ByVal shtValue As Short, ByVal bytBuffer() As Byte, ByRef intIndex As Integer)
            PutBytes(BitConverter.GetBytes(shtValue), bytBuffer, intIndex)
        End Sub

        'BitConverter works in the machine's order; these two turn that into the stored order.
        Private Function TakeBytes(ByVal bytBuffer() As Byte, ByRef intIndex As Integer, ByVal intCount As Integer) As Byte()
            Dim bytValue(intCount - 1) As Byte
            Array.Copy(bytBuffer, intIndex, bytValue, 0, intCount)
            If Not BitConverter.IsLittleEndian Then Array.Reverse(bytValue)
            intIndex += intCount
            Return bytValue
        End Function

        Private Sub PutBytes(ByVal bytValue() As Byte, ByVal bytBuffer() As Byte, ByRef intIndex As Integer)
            If Not BitConverter.IsLittleEndian Then Array.Reverse(bytValue)
            Array.Copy(bytValue, 0, bytBuffer, intIndex, bytValue.Length)
            intIndex += bytValue.Length
        End Sub

    End Class

End Namespace
