Imports System.IO
Imports System.Windows.Forms
Imports HostInterface
Imports Xunit

''' <summary>
''' The program started as it starts, with the display unit's stand-in at the other end of the
''' line: the setup download on connect, the unlock with the security code, the upload on leaving
''' the setup tabs, and a change of port.
''' </summary>
Public Class ConnectionTests
    Implements IDisposable

    Private Const HOST_PORT As Short = 45
    Private Const UNIT_PORT As Short = 46

    Private ReadOnly m_Unit As UnitStandIn
    Private ReadOnly m_frmMain As FormMain

    Public Sub New()
        BehindLicenceCheck()
        m_Unit = New UnitStandIn(HOST_PORT, UNIT_PORT, "--a 1200 --b 600 --code 1234")
        ' The host is started on the matching port, so on connecting it asks for the unit's
        ' database and downloads it into the setup tabs.
        m_frmMain = StartHost(HOST_PORT)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StopHost()
        m_Unit.Dispose()
    End Sub

    ''' <summary>
    ''' The downloads put into the setup tabs so far: the debug output has a line for each.
    ''' </summary>
    Private Function Downloads() As Integer
        ' Counting the lines, rather than looking for one, lets a test wait for a second download
        ' after the first.
        Return m_frmMain.rtbDebugOutput.Lines.Count(Function(strLine As String) strLine.StartsWith("Received Database"))
    End Function

    ''' <summary>
    ''' Opens the Digital Output tab, answering the security code dialog with strCode and, after a
    ''' refusal, with Cancel. Returns the refusals seen.
    ''' </summary>
    Private Function EnterSetup(ByVal strCode As String) As Integer
        ' The timer answers each dialog as it opens. Any dialog other than FormPassword is taken
        ' as the refusal message, closed and counted. The first password dialog gets strCode and
        ' OK, and a password dialog shown again after a refusal is cancelled so the tab change can
        ' end.
        Dim intRefusals As Integer = 0
        Dim blnTried As Boolean = False
        Using tmrAnswer As Timer = AnswerDialogs(Sub(frmDialog As Form)
                                                     Dim frmPassword As FormPassword = TryCast(frmDialog, FormPassword)
                                                     If frmPassword Is Nothing Then
                                                         frmDialog.Close()
                                                         intRefusals += 1
                                                     ElseIf Not blnTried Then
                                                         blnTried = True
                                                         frmPassword.EditStringSecurityCode.Value.AsString = strCode
                                                         frmPassword.btnOK.PerformClick()
                                                     ElseIf intRefusals > 0 Then
                                                         frmPassword.btnCancel.PerformClick()
                                                     End If
                                                 End Sub)
            ' Selecting the tab opens the dialogs, and the timer answers them while the call is
            ' running. The timer is disposed on leaving the Using block.
            m_frmMain.TabControl1.SelectedTab = m_frmMain.TabPageDigOutputSetup
        End Using
        Return intRefusals
    End Function

    <Fact()>
    Public Sub ConnectingDownloadsTheUnitsSetupIntoTheSetupTabs()
        Assert.True(m_Unit.Printed("<- DATABASE_RELOAD"))
        Assert.True(PumpUntil(Function() Downloads() = 1))
        Assert.Equal("1234", m_frmMain.strSystemSecurityCode)
        Assert.Equal(CInt(EQUATIONS.FREQUENCY_A), m_frmMain.ModeComboBoxEquation.Value.AsInteger)
        Assert.Equal("Hz", m_frmMain.EditStringAUnits.Value.AsString)
        Assert.Equal(1000.0, m_frmMain.EditDoubleDigOutputSetpoint1.Value.AsDouble)
        ' The setup fields stay disabled until the unit grants an unlock.
        Assert.False(m_frmMain.EditDoubleDigOutputSetpoint1.Enabled)

        ' The readings: Input A at 1200 Hz puts Dig 1 (above 1000) in alarm.
        Assert.True(PumpUntil(Function() m_frmMain.DisplayDoubleInputA.Value.AsDouble = 1200.0 AndAlso m_frmMain.MatrixLedsOutputStatus.Leds(1).Value))
        Assert.Equal(600.0, m_frmMain.DisplayDoubleInputB.Value.AsDouble)
        Assert.True(m_frmMain.LedComm.Value.AsBoolean)
    End Sub

    <Fact()>
    Public Sub OnlyTheUnitsCodeUnlocksTheSetup()
        Assert.True(PumpUntil(Function() Downloads() = 1))

        ' A wrong code is refused without asking the unit, giving one refusal followed by Cancel.
        Assert.Equal(1, EnterSetup("4321"))
        m_frmMain.TabControl1.SelectedTab = m_frmMain.TabPageMain
        PumpUntil(Function() False, 500)
        Assert.False(m_Unit.Printed("<- UNLOCK_REQUEST", 0))
        Assert.False(m_frmMain.EditDoubleDigOutputSetpoint1.Enabled)

        ' The right code gives no refusal, the host asks the unit and the unit grants it; the
        ' fields unlock once that answer is back.
        Assert.Equal(0, EnterSetup("1234"))
        Assert.True(m_Unit.Printed("-> UNLOCK_REQUEST_GRANTED"))
        Assert.True(PumpUntil(Function() m_frmMain.EditDoubleDigOutputSetpoint1.Enabled))
    End Sub

    <Fact()>
    Public Sub LeavingTheSetupUploadsTheEditsAndTheUnitWorksFromThem()
        Assert.True(PumpUntil(Function() Downloads() = 1 AndAlso m_frmMain.MatrixLedsOutputStatus.Leds(1).Value))
        Assert.Equal(0, EnterSetup("1234"))
        Assert.True(PumpUntil(Function() m_frmMain.EditDoubleDigOutputSetpoint1.Enabled))

        ' Dig 1 now goes into alarm above 1500 and out below 1300.
        m_frmMain.EditDoubleDigOutputSetpoint1.Value.AsDouble = 1500
        m_frmMain.EditDoubleDigOutputSetpoint2.Value.AsDouble = 1300
        m_frmMain.TabControl1.SelectedTab = m_frmMain.TabPageMain

        Assert.True(m_Unit.Printed("-> setup kept"))
        Assert.True(m_Unit.Printed("setpoints=1500/1300"))
        Assert.True(m_Unit.Printed("<- UNLOCK_CANCEL"))
        Assert.True(PumpUntil(Function() Not m_frmMain.MatrixLedsOutputStatus.Leds(1).Value))
        Assert.False(m_frmMain.EditDoubleDigOutputSetpoint1.Enabled)
    End Sub

    <Fact()>
    Public Sub ChangingThePortDownloadsTheOtherUnitsSetup()
        ' The other unit holds a blank setup (equation PERIOD_A, no units, no setpoints).
        Dim strSetup As String = Path.Combine(Path.GetTempPath(), "blank-" & Guid.NewGuid().ToString("N") & ".db")
        Dim bytFile(181) As Byte
        bytFile(0) = 181
        File.WriteAllBytes(strSetup, bytFile)
        Using unitOther As New UnitStandIn(HOST_PORT + 2S, UNIT_PORT + 2S, "--db " & strSetup & " --code 5678")
            Assert.True(PumpUntil(Function() Downloads() = 1))

            ' The timer answers the port InputBox: it puts the new host port into the dialog's
            ' only TextBox and clicks the accept button.
            Using tmrAnswer As Timer = AnswerDialogs(Sub(frmDialog As Form)
                                                         frmDialog.Controls.OfType(Of TextBox)().Single().Text = (HOST_PORT + 2S).ToString()
                                                         frmDialog.AcceptButton.PerformClick()
                                                     End Sub)
                ' The menu closes the link, goes offline, opens the new port and saves it, so the
                ' new unit is asked for its database just as on connect.
                m_frmMain.MenuProgramCommPort.PerformClick()
            End Using

            Assert.True(unitOther.Printed("<- DATABASE_RELOAD"))
            ' The debug output still holds the first download's line, so a count of two means the
            ' second unit's setup has arrived.
            Assert.True(PumpUntil(Function() Downloads() = 2))
            Assert.Equal("5678", m_frmMain.strSystemSecurityCode)
            Assert.Equal(CInt(EQUATIONS.PERIOD_A), m_frmMain.ModeComboBoxEquation.Value.AsInteger)
            Assert.Equal(String.Empty, m_frmMain.EditStringAUnits.Value.AsString)
            Assert.Equal(0.0, m_frmMain.EditDoubleDigOutputSetpoint1.Value.AsDouble)
        End Using
        File.Delete(strSetup)
    End Sub

End Class
