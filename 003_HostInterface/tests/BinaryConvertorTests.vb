Imports BinaryConvertor
Imports Xunit

''' <summary>
''' Convertor writes and reads at intIndex and moves it on by the size handled: 4 bytes for a
''' Single, 2 for a Short, so 1 + 4 + 2 + 4 gives 11.
''' </summary>
Public Class BinaryConvertorTests

    <Fact()>
    Public Sub FloatsAndShortsGoOutLeastSignificantByteFirstAndComeBack()
        Dim conv As New Convertor
        Dim bytBuffer(10) As Byte
        Dim intIndex As Integer = 1

        conv.FloatToBytes(1.0F, bytBuffer, intIndex)
        conv.IntToBytes(&H1234S, bytBuffer, intIndex)
        conv.FloatToBytes(-19.8F, bytBuffer, intIndex)
        Assert.Equal(11, intIndex)
        ' Starting at 1 leaves byte 0 zero; 1.0F as an IEEE single is 3F800000, stored as 00 00 80
        ' 3F in bytes 1 to 4, then 34 12 for &H1234.
        Assert.Equal(New Byte() {0, 0, 0, &H80, &H3F, &H34, &H12}, bytBuffer.Take(7).ToArray())

        intIndex = 1
        Assert.Equal(1.0F, conv.BytesToFloat(bytBuffer, intIndex))
        Assert.Equal(&H1234S, conv.BytesToInt(bytBuffer, intIndex))
        Assert.Equal(-19.8F, conv.BytesToFloat(bytBuffer, intIndex))
        Assert.Equal(11, intIndex)
    End Sub

    <Fact()>
    Public Sub ShortsKeepTheirSign()
        Dim conv As New Convertor
        Dim bytBuffer() As Byte = {&HFF, &HFF, &HCF, &H81}
        Dim intIndex As Integer = 0
        Assert.Equal(-1S, conv.BytesToInt(bytBuffer, intIndex))
        ' CF 81 read least significant byte first is &H81CF, 33231 unsigned, so as a signed Short
        ' it is 33231 - 65536 = -32305.
        Assert.Equal(-32305S, conv.BytesToInt(bytBuffer, intIndex))
    End Sub

End Class
