Imports System.IO
Imports Xunit

Public Class SettingsTests
    Implements IDisposable

    Private ReadOnly m_strFile As String = Path.Combine(Path.GetDirectoryName(GetType(HostInterface.FormMain).Assembly.Location), "Torranix.cfg")

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(m_strFile)
        SerialComm.ComPort = 0
    End Sub

    <Fact()>
    Public Sub CommPortIsSavedNextToTheProgramAndReadBack()
        SerialComm.ComPort = 7
        HostInterface.FormMain.SaveSettings()
        Assert.Equal("7", File.ReadAllText(m_strFile).Trim())

        SerialComm.ComPort = 0
        HostInterface.FormMain.ReadSettings()
        Assert.Equal(7S, SerialComm.ComPort)
    End Sub

    <Fact()>
    Public Sub MissingOrUnreadableFileKeepsThePort()
        SerialComm.ComPort = 5
        HostInterface.FormMain.ReadSettings()
        Assert.Equal(5S, SerialComm.ComPort)

        File.WriteAllText(m_strFile, "COM2")
        HostInterface.FormMain.ReadSettings()
        Assert.Equal(5S, SerialComm.ComPort)
    End Sub

End Class
