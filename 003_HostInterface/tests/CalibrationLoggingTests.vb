Imports System.IO
Imports HostInterface
Imports Xunit

''' <summary>
''' The analog output calibration as the tab drives it, each meter reading committed in its field,
''' and the data log's file and lines.
''' </summary>
Public Class CalibrationLoggingTests
    Implements IDisposable

    ''' <summary>
    ''' This is the first line StartDataLogging writes, and each logged reading follows these
    ''' columns in this order.
    ''' </summary>
    Private Const HEADER As String = "Time,Input A,Input B,Equation,Alarm,Dig 1,Dig 2,Relay 1,Relay 2"

    ''' <summary>
    ''' Each test instance gets a fresh folder under the temp path, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly m_strFolder As String = Path.Combine(Path.GetTempPath(), "logging-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' FormMain.m_strLogFiles is shared, so its value is kept here and put back in Dispose for the
    ''' tests that follow.
    ''' </summary>
    Private ReadOnly m_strLogFiles As String = FormMain.m_strLogFiles
    Private ReadOnly m_frmMain As FormMain

    Public Sub New()
        BehindLicenceCheck()
        m_frmMain = FormMain.DefInstance
        ' TACHTROL30 is the model whose analog output can be calibrated, so the calibration steps
        ' need it set on the default form.
        m_frmMain.m_enmTachModel = FormMain.TACH_MODELS.TACHTROL30
    End Sub

    ''' <summary>
    ''' DefInstance and the module fields outlive each test, so Dispose stops any calibration, marks
    ''' the unit offline and ends logging before the next test uses the same form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        AnalogOutputCalibration.StopAnalogOutputCalibration(True)
        TachComm.m_enmDisplayStatus = TachComm.DISPLAY_STATUS.OFFLINE
        m_frmMain.chkDataLogging.Checked = False
        FormMain.m_strLogFiles = m_strLogFiles
        If Directory.Exists(m_strFolder) Then Directory.Delete(m_strFolder, True)
    End Sub

    ''' <summary>
    ''' Start, the four uncalibrated readings (those the display unit's stand-in gives), and the
    ''' unit's acknowledgement of the constants.
    ''' </summary>
    Private Sub CalibrateUpToTheVerification()
        ' These are the same four readings the test below uses, so the constants come out the
        ' same. After the acknowledgement, the output is set to 19.8 mA and waits for the first
        ' calibrated reading.
        AnalogOutputCalibration.StartAnalogOutputCalibration()
        m_frmMain.EditDoubleUncalibratedPosMax.Value.AsDouble = 19.969
        m_frmMain.EditDoubleUncalibratedPosMin.Value.AsDouble = 0.237
        m_frmMain.EditDoubleUncalibratedNegMin.Value.AsDouble = -0.167
        m_frmMain.EditDoubleUncalibratedNegMax.Value.AsDouble = -19.9
        AnalogOutputCalibration.NextAnalogOutputCalState()
    End Sub

    <Fact()>
    Public Sub ReadingsStepThroughTheCountsTheConstantsAndTheCurrents()
        AnalogOutputCalibration.StartAnalogOutputCalibration()
        Assert.True(AnalogOutputCalibration.blnAnalogOutputCalibrationInProgress)
        Assert.Equal("&Stop", m_frmMain.btnStart.Text)
        Assert.Equal(TachComm.DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_COUNTS, TachComm.m_enmDisplayStatus)
        ' Each committed reading disables its own field, enables the next one and sets the next
        ' count, giving 32240, 327, -327 and -32241.
        Assert.Equal(32240, AnalogOutputCalibration.intAnalogOutputCounts)
        Assert.True(m_frmMain.EditDoubleUncalibratedPosMax.Enabled)

        m_frmMain.EditDoubleUncalibratedPosMax.Value.AsDouble = 19.969
        Assert.False(m_frmMain.EditDoubleUncalibratedPosMax.Enabled)
        Assert.True(m_frmMain.EditDoubleUncalibratedPosMin.Enabled)
        Assert.Equal(327, AnalogOutputCalibration.intAnalogOutputCounts)
        m_frmMain.EditDoubleUncalibratedPosMin.Value.AsDouble = 0.237
        Assert.Equal(-327, AnalogOutputCalibration.intAnalogOutputCounts)
        m_frmMain.EditDoubleUncalibratedNegMin.Value.AsDouble = -0.167
        Assert.Equal(-32241, AnalogOutputCalibration.intAnalogOutputCounts)

        ' The last reading gives the constants (counts per mA and counts), to be uploaded.
        m_frmMain.EditDoubleUncalibratedNegMax.Value.AsDouble = -19.9
        Assert.Equal(TachComm.DISPLAY_STATUS.ANALOG_OUTPUT_CAL_UPLOAD, TachComm.m_enmDisplayStatus)
        ' The expected values are the lines through the readings. The positive slope is (32240 -
        ' 327) / (19.969 - 0.237) = 31913 / 19.732 ≈ 1617.322, and its offset is 327 - 1617.322 ×
        ' 0.237 ≈ -56.305. The negative slope is (-32241 + 327) / (-19.9 + 0.167) ≈ 1617.291, and
        ' its offset is -327 + 1617.291 × 0.167 ≈ -56.912.
        Assert.Equal(1617.322, AnalogOutputCalibration.sngAnalogOutputCalPosSlope, 0.001)
        Assert.Equal(-56.305, AnalogOutputCalibration.sngAnalogOutputCalPosOffset, 0.01)
        Assert.Equal(1617.291, AnalogOutputCalibration.sngAnalogOutputCalNegSlope, 0.001)
        Assert.Equal(-56.912, AnalogOutputCalibration.sngAnalogOutputCalNegOffset, 0.01)
        Assert.Equal(0.0F, AnalogOutputCalibration.sngAnalogOutputCalBreakpoint)

        ' The unit has them: the calibrated currents are checked.
        AnalogOutputCalibration.NextAnalogOutputCalState()
        Assert.Equal(TachComm.DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_CURRENT, TachComm.m_enmDisplayStatus)
        Assert.Equal(19.8F, AnalogOutputCalibration.sngAnalogOutputCurrent)
        ' Each calibrated reading moves the set current on, through 19.8, 0.2, -0.2 and -19.8.
        m_frmMain.EditDoubleCalibratedPosMax.Value.AsDouble = 19.8
        Assert.Equal(0.2F, AnalogOutputCalibration.sngAnalogOutputCurrent)
        m_frmMain.EditDoubleCalibratedPosMin.Value.AsDouble = 0.3
        Assert.Equal(-0.2F, AnalogOutputCalibration.sngAnalogOutputCurrent)
        ' The sign typed for a negative current is ignored.
        m_frmMain.EditDoubleCalibratedNegMin.Value.AsDouble = 0.2
        Assert.Equal(-19.8F, AnalogOutputCalibration.sngAnalogOutputCurrent)
        m_frmMain.EditDoubleCalibratedNegMax.Value.AsDouble = -19.8

        ' Only the 0.3 reading taken for 0.2 misses its target. The others equal their targets,
        ' including the 0.2 typed for -0.2.
        Assert.Equal({"Pass", "Fail", "Pass", "Pass"}, {m_frmMain.lblPosMaxResult.Text, m_frmMain.lblPosMinResult.Text, m_frmMain.lblNegMinResult.Text, m_frmMain.lblNegMaxResult.Text})
        Assert.Equal("Calibration Complete", m_frmMain.StatusBar2.Panels(0).Text)
        Assert.False(AnalogOutputCalibration.blnAnalogOutputCalibrationInProgress)
        Assert.Equal(TachComm.DISPLAY_STATUS.IDLE, TachComm.m_enmDisplayStatus)
        Assert.Equal("&Start", m_frmMain.btnStart.Text)
    End Sub

    ''' <summary>
    ''' The limit is 0.006 mA either way: a reading 5.99 µA off passes and one 6.01 µA off fails, in
    ''' both directions.
    ''' </summary>
    <Theory()>
    <InlineData(0.00599, "Pass")>
    <InlineData(-0.00599, "Pass")>
    <InlineData(0.00601, "Fail")>
    <InlineData(-0.00601, "Fail")>
    Public Sub ACalibratedReadingPassesWithin6MicroAmps(ByVal dblError As Double, ByVal strResult As String)
        ' After this the set current is 19.8, so the reading is 19.8 plus the error.
        CalibrateUpToTheVerification()
        m_frmMain.EditDoubleCalibratedPosMax.Value.AsDouble = 19.8 + dblError
        Assert.Equal(strResult, m_frmMain.lblPosMaxResult.Text)
    End Sub

    <Fact()>
    Public Sub StopClearsTheTabAndEndsTheManualOutput()
        CalibrateUpToTheVerification()
        ' Stopping after the constants were acknowledged must still return the unit to IDLE rather
        ' than leave it in the manual current mode, and it must clear the tab.
        AnalogOutputCalibration.StopAnalogOutputCalibration(True)
        Assert.False(AnalogOutputCalibration.blnAnalogOutputCalibrationInProgress)
        Assert.Equal(TachComm.DISPLAY_STATUS.IDLE, TachComm.m_enmDisplayStatus)
        Assert.Equal(0.0, m_frmMain.EditDoubleUncalibratedPosMax.Value.AsDouble)
        Assert.False(m_frmMain.EditDoubleCalibratedPosMax.Enabled)
        Assert.Equal("Ready - Press START to begin calibration", m_frmMain.StatusBar2.Panels(0).Text)
    End Sub

    ''' <summary>
    ''' The name StartDataLogging gives a log started at tTime.
    ''' </summary>
    Private Shared Function LogFileName(ByVal tTime As DateTime) As String
        ' tTime.ToString follows the current culture, and slashes and colons are replaced because
        ' a file name cannot hold them; for example, a time shown as 10:15:30 becomes 10-15-30.
        Return "DataLog " & tTime.ToString().Replace("/", "-").Replace(":", "-") & ".csv"
    End Function

    <Fact()>
    Public Sub StartingMakesTheFolderAndAFileNamedByTheTimeWithTheHeader()
        ' The "Log Files" folder below the fresh one does not exist yet, so starting the log must
        ' create it.
        FormMain.m_strLogFiles = Path.Combine(m_strFolder, "Log Files")
        ' The clock may pass into the next second between tBefore and tAfter, so either of the two
        ' names is accepted.
        Dim tBefore As DateTime = Now
        Assert.True(DataLogging.StartDataLogging())
        Dim tAfter As DateTime = Now

        Dim strFiles() As String = Directory.GetFiles(FormMain.m_strLogFiles)
        Assert.Single(strFiles)
        Assert.Contains(Path.GetFileName(strFiles(0)), {LogFileName(tBefore), LogFileName(tAfter)})
        Assert.Equal({HEADER}, File.ReadAllLines(strFiles(0)))
    End Sub

    <Fact()>
    Public Sub EachReadingWhileLoggingAddsALineInTheHeadersOrder()
        FormMain.m_strLogFiles = m_strFolder
        ' Ticking the box starts logging into a new file in m_strFolder, and the box staying
        ' ticked shows the start succeeded.
        m_frmMain.chkDataLogging.Checked = True
        Assert.True(m_frmMain.chkDataLogging.Checked)

        TachComm.dblInputA = 1200
        TachComm.dblInputB = 600.5
        TachComm.dblEquation = 1199.5
        ' The status bits for Dig 1 and Relay 2 give 1 in those columns, and in this reading the
        ' Alarm column is 1 as well.
        TachComm.intStatusBits = TachComm.DIG1_STATUS Or TachComm.RELAY2_STATUS
        m_frmMain.PlotAndLogTachStatus()
        TachComm.dblInputA = 1300
        ' Only Input A and the status bits change, so Input B and Equation keep their values in
        ' the next line, and every status column is 0.
        TachComm.intStatusBits = TachComm.INPUTB_OPEN_STATUS
        m_frmMain.PlotAndLogTachStatus()
        m_frmMain.chkDataLogging.Checked = False
        ' With the box unticked this reading adds no line, so the file holds the header and two
        ' readings.
        m_frmMain.PlotAndLogTachStatus()

        Dim strLines() As String = File.ReadAllLines(Directory.GetFiles(m_strFolder)(0))
        Assert.Equal(3, strLines.Length)
        Assert.Equal(HEADER, strLines(0))
        Assert.EndsWith(",1200,600.5,1199.5,1,1,0,0,1", strLines(1))
        Assert.EndsWith(",1300,600.5,1199.5,0,0,0,0,0", strLines(2))
        ' The time comes first.
        DateTime.Parse(strLines(1).Split(","c)(0))
    End Sub

End Class
