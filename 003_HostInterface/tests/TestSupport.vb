Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports HostInterface
Imports Solvonex.Communications

''' <summary>
''' What the host tests share: the licence the tests begin behind, the socat pseudo-terminal pair,
''' the display unit's stand-in, the program's start, and the message loop that answers its dialogs.
''' </summary>
Friend Module TestSupport

#Region " Licence "

    ''' <summary>
    ''' The tests' own licence provider: it answers with a licence. Only the tests put it in place.
    ''' </summary>
    Private NotInheritable Class TestLicenseProvider
        Inherits LicenseProvider

        Public Overrides Function GetLicense(ByVal context As LicenseContext, ByVal type As Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As License
            Return New TestLicense
        End Function
    End Class

    Private NotInheritable Class TestLicense
        Inherits License

        Public Overrides ReadOnly Property LicenseKey() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' The tests begin behind the licence check: every type of the two libraries that carries a
    ''' LicenseProviderAttribute gets the tests' provider in LicenseManager's provider cache. Run
    ''' before the first FormMain.DefInstance.
    ''' </summary>
    Public Sub BehindLicenceCheck()
        Dim miCacheProvider As MethodInfo = GetType(LicenseManager).GetMethod("CacheProvider", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim asmLibrary As Assembly
        For Each asmLibrary In {GetType(Solvonex.Classes.ControlBase).Assembly, GetType(Solvonex.Instrumentation.Standard.Led).Assembly}
            Dim tType As Type
            For Each tType In asmLibrary.GetTypes()
                If Attribute.IsDefined(tType, GetType(LicenseProviderAttribute), False) Then
                    miCacheProvider.Invoke(Nothing, New Object() {tType, New TestLicenseProvider})
                End If
            Next
        Next
    End Sub

#End Region

#Region " Message loop "

    ''' <summary>
    ''' Runs the message loop (the form's timers and the work the receive thread hands the form)
    ''' until done or the time is up.
    ''' </summary>
    Public Function PumpUntil(ByVal done As Func(Of Boolean), Optional ByVal intMilliseconds As Integer = 5000) As Boolean
        Dim dtmEnd As DateTime = DateTime.Now.AddMilliseconds(intMilliseconds)
        Do Until done() OrElse DateTime.Now > dtmEnd
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return done()
    End Function

    ''' <summary>
    ''' Until the timer is disposed, hands answer every open form but FormMain: the dialogs the
    ''' program shows (FormPassword, message boxes, input boxes) run loops of their own, and the
    ''' timer ticks in them. The answer is posted, so a dialog it opens is answered in turn.
    ''' </summary>
    Public Function AnswerDialogs(ByVal answer As Action(Of Form)) As System.Windows.Forms.Timer
        Dim tmrAnswer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick, Sub(sender As Object, e As EventArgs)
                                       Dim frmOpen As Form
                                       For Each frmOpen In Application.OpenForms.Cast(Of Form)().ToArray()
                                           If Not TypeOf frmOpen Is FormMain AndAlso frmOpen.Visible Then frmOpen.BeginInvoke(answer, frmOpen)
                                       Next
                                   End Sub
        tmrAnswer.Start()
        Return tmrAnswer
    End Function

#End Region

#Region " Serial line "

    ''' <summary>
    ''' The bytes that reach rsUnit up to the first pause of its timeout.
    ''' </summary>
    Public Function ReadUntilPause(ByVal rsUnit As Rs232) As Byte()
        Dim lstBytes As New List(Of Byte)
        Try
            Do While rsUnit.Read(1) = 1
                lstBytes.Add(rsUnit.InputStream(0))
            Loop
        Catch ex As IOException
        End Try
        Return lstBytes.ToArray()
    End Function

#End Region

#Region " Program start "

    Private ReadOnly Property SettingsFile() As String
        Get
            Return Path.Combine(Path.GetDirectoryName(GetType(FormMain).Assembly.Location), "Torranix.cfg")
        End Get
    End Property

    ''' <summary>
    ''' A new FormMain started as the program starts it, its settings file naming the port: Load
    ''' opens the link.
    ''' </summary>
    Public Function StartHost(ByVal shtPort As Short) As FormMain
        CloseHost()
        File.WriteAllText(SettingsFile, shtPort.ToString())
        Dim frmMain As FormMain = FormMain.DefInstance
        frmMain.Show()
        Return frmMain
    End Function

    Public Sub StopHost()
        CloseHost()
        File.Delete(SettingsFile)
        TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.OFFLINE
    End Sub

    ''' <summary>
    ''' Closes the program's window, which closes the link. The window does not dispose its timer,
    ''' which is stopped here, so the next window has the readings to itself.
    ''' </summary>
    Private Sub CloseHost()
        Dim frmMain As FormMain = FormMain.DefInstance
        frmMain.Timer1.Dispose()
        frmMain.Close()
        frmMain.Dispose()
    End Sub

#End Region

End Module

''' <summary>
''' A socat pseudo-terminal pair in a folder of its own. The environment variables COM&lt;port&gt;
''' name its ends, so Rs232.Open opens them by port number.
''' </summary>
Friend NotInheritable Class PtyPair
    Implements IDisposable

    Private ReadOnly m_strFolder As String = Path.Combine(Path.GetTempPath(), "pty-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Socat As Process
    Public ReadOnly UnitPath As String = Path.Combine(m_strFolder, "unit")

    Public Sub New(ByVal shtHostPort As Short, ByVal shtUnitPort As Short)
        Directory.CreateDirectory(m_strFolder)
        Dim strHost As String = Path.Combine(m_strFolder, "host")
        m_Socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & strHost & " pty,raw,echo=0,link=" & UnitPath) With {.UseShellExecute = False})
        Dim i As Integer
        For i = 1 To 50
            If File.Exists(strHost) AndAlso File.Exists(UnitPath) Then Exit For
            Thread.Sleep(100)
        Next
        Environment.SetEnvironmentVariable("COM" & shtHostPort, strHost)
        Environment.SetEnvironmentVariable("COM" & shtUnitPort, UnitPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Socat.Kill()
        m_Socat.WaitForExit()
        Directory.Delete(m_strFolder, True)
    End Sub

End Class

''' <summary>
''' The display unit's stand-in (stubs/TachUnit) on the unit's end of a pair of its own, the lines
''' it prints kept for the test.
''' </summary>
Friend NotInheritable Class UnitStandIn
    Implements IDisposable

    Private ReadOnly m_Pair As PtyPair
    Private ReadOnly m_Unit As Process
    Private ReadOnly m_lstLines As New List(Of String)

    ''' <summary>
    ''' strOptions are the stand-in's own (--a 1200 --code 1234 ...).
    ''' </summary>
    Public Sub New(ByVal shtHostPort As Short, ByVal shtUnitPort As Short, ByVal strOptions As String)
        m_Pair = New PtyPair(shtHostPort, shtUnitPort)
        Dim strUnit As String = Path.Combine(Path.GetDirectoryName(GetType(UnitStandIn).Assembly.Location), "TachUnit.exe")
        m_Unit = Process.Start(New ProcessStartInfo("mono", strUnit & " " & m_Pair.UnitPath & " --period 50 " & strOptions) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        AddHandler m_Unit.OutputDataReceived, Sub(sender As Object, e As DataReceivedEventArgs)
                                                  SyncLock m_lstLines
                                                      If e.Data IsNot Nothing Then m_lstLines.Add(e.Data)
                                                  End SyncLock
                                              End Sub
        m_Unit.BeginOutputReadLine()
    End Sub

    ''' <summary>
    ''' A command typed at the stand-in (show, busy on, ...).
    ''' </summary>
    Public Sub Command(ByVal strCommand As String)
        m_Unit.StandardInput.WriteLine(strCommand)
    End Sub

    ''' <summary>
    ''' True once the stand-in has printed a line holding strText, the message loop running meanwhile.
    ''' </summary>
    Public Function Printed(ByVal strText As String, Optional ByVal intMilliseconds As Integer = 5000) As Boolean
        Return PumpUntil(Function()
                             SyncLock m_lstLines
                                 Return m_lstLines.Exists(Function(strLine As String) strLine.Contains(strText))
                             End SyncLock
                         End Function, intMilliseconds)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Unit.Kill()
        m_Unit.WaitForExit()
        m_Pair.Dispose()
    End Sub

End Class
