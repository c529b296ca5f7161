Option Strict On
Option Explicit On

Imports System.IO

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    ''' <summary>
    ''' Models of display unit, stored in database byte 1. Only the TACHTROL30 has an analog output
    ''' that can be calibrated.
    ''' </summary>
    Public Enum TACH_MODELS As Byte
        TACHTROL30
    End Enum

    ''' <summary>
    ''' Dig 1, Dig 2, Relay 1 and Relay 2, in database order. ModeComboBoxDigOutput's value is the
    ''' index.
    ''' </summary>
    Public Shared stDigitalOutputSetup(MAX_DIGITAL_OUTPUTS - 1) As DigitalOutputSetup

    ''' <summary>
    ''' Folder of the data log files (DataLogging).
    ''' </summary>
    Public Shared m_strLogFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & DEFAULT_LOG_FILES

#End Region

#Region " Start "

    Public Sub New()
        MyBase.New()
        ' The first form made, or the one DefInstance makes, becomes the default instance, so the
        ' modules update the form on the screen.
        If m_InitializingDefInstance OrElse m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
            m_vb6FormDefInstance = Me
        End If
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The form the modules and the other forms work on. Read from the receive threads too.
    ''' </summary>
    Public Shared Property DefInstance() As FormMain
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New FormMain
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal Value As FormMain)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    <STAThread()> Public Shared Sub Main()
        Application.Run(DefInstance)
    End Sub

    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strOutputs() As String = {"Digital Output 1", "Digital Output 2", "Relay Output 1", "Relay Output 2"}
        Dim i As Integer
        For i = 0 To MAX_DIGITAL_OUTPUTS - 1
            Dim item As New Solvonex.Classes.ModeComboBoxItem
            item.Text = strOutputs(i)
            item.Value = i
            ModeComboBoxDigOutput.Items.Add(item)
        Next
        ModeComboBoxDigOutput.Value.AsInteger = 0

        ' The designer lists the equations "A" and "1/A"; the others follow in DatabaseComm.EQUATIONS order.
        Dim strEquations() As String = {"B", "1/B", "A-B", "B-A", "1/A-1/B", "1/B-1/A", "A/B", "B/A", "(1/A)/(1/B)", "(1/B)/(1/A)", "Angle B to A"}
        For i = 0 To strEquations.Length - 1
            Dim item As New Solvonex.Classes.ModeComboBoxItem
            item.Text = strEquations(i)
            item.Value = DatabaseComm.EQUATIONS.PERIOD_B + i
            ModeComboBoxEquation.Items.Add(item)
        Next

        strSystemSecurityCode = String.Empty
        DisplayStringLogFilePath.Value.AsString = m_strLogFiles

        EnableControls(False)
        DisplayControls()
        AnalogOutputCalibration.InitAnalogOutputCalibration()

        ReadSettings()
        OpenCommLink()
    End Sub

    ''' <summary>
    ''' Ends the link and its receive thread.
    ''' </summary>
    Private Sub FormMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        CloseCommLink()
    End Sub

#End Region

#Region " Comm link "

    ''' <summary>
    ''' ComPort 0 is the USB link, any other number a serial port.
    ''' </summary>
    Private Sub OpenCommLink()
        Try
            If SerialComm.ComPort = SerialComm.USB Then
                TachComm.InitUSBComm()
            Else
                SerialComm.InitSerialCommunications()
            End If
        Catch ex As Exception
            ' For example no USB driver, or a serial port that is in use.
            MsgBox(ex.Message & vbCrLf & "Select a COM port using Program menu", MsgBoxStyle.Critical, "Communications Error")
        End Try
    End Sub

    Private Sub CloseCommLink()
        Try
            If SerialComm.ComPort = SerialComm.USB Then
                TachComm.CloseUSBComm()
            Else
                SerialComm.CloseSerialCommunications()
            End If
        Catch ex As DllNotFoundException
            ' Without the USB driver no device was opened, so there is nothing to close.
        End Try
    End Sub

    Private Sub MenuProgramCommPort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProgramCommPort.Click
        Dim strPort As String = InputBox("COM port number (0 = USB):", "Comm. Port", SerialComm.ComPort.ToString)
        Dim shtPort As Short
        ' Cancel returns an empty string.
        If Not Short.TryParse(strPort, shtPort) OrElse shtPort < 0 Then Exit Sub

        ' Offline as a lost link is, so the unit on the new port gets its setup asked for.
        CloseCommLink()
        TachComm.GoOffline()
        SerialComm.ComPort = shtPort
        OpenCommLink()
        SaveSettings()
    End Sub

#End Region

#Region " Settings file "

    ''' <summary>
    ''' CFG_FILENAME next to the program. It holds the comm port number.
    ''' </summary>
    Private Shared ReadOnly Property SettingsFile() As String
        Get
            Return Path.GetDirectoryName(GetType(FormMain).Assembly.Location) & CFG_FILENAME
        End Get
    End Property

    ''' <summary>
    ''' Sets SerialComm.ComPort from the settings file. A missing or unreadable file leaves it as it is.
    ''' </summary>
    Public Shared Sub ReadSettings()
        Dim shtPort As Short
        Try
            If File.Exists(SettingsFile) AndAlso Short.TryParse(File.ReadAllText(SettingsFile).Trim, shtPort) Then
                SerialComm.ComPort = shtPort
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Read Settings")
        End Try
    End Sub

    Public Shared Sub SaveSettings()
        Try
            File.WriteAllText(SettingsFile, SerialComm.ComPort.ToString & vbCrLf)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Save Settings")
        End Try
    End Sub

#End Region

#Region " Menu "

    Private Sub MenuProgramAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProgramAbout.Click
        MsgBox(Application.ProductName & vbCrLf & "Version " & Application.ProductVersion, MsgBoxStyle.Information, "About " & Application.ProductName)
    End Sub

    Private Sub MenuProgramExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuProgramExit.Click
        Me.Close()
    End Sub

#End Region

End Class
