' Runs an operator-guided, step-by-step calibration of the analog output, using a state machine
' that moves one step for each call to NextAnalogOutputCalState. Each step writes a raw count or a
' target current into public fields and sets m_enmDisplayStatus to pick counts, upload or current
' mode. It then enables one form field and prompts the operator to type the meter reading. After
' the four uncalibrated readings, CalcConstants fits a line for each polarity into the public
' slope, offset and breakpoint fields. The four verification steps that follow mark each reading
' Pass or Fail, and StartAnalogOutputCalibration must run first because it clears the
' m_blnIgnoreChanges gate.
Option Strict Off
Option Explicit On

Imports HostInterface.FormMain
Imports HostInterface.TachComm

Module AnalogOutputCalibration

    'public methods
    'InitAnalogOutputCalibration() - clears display
    'StartAnalogOutputCalibration() - start calibration
    'StopAnalogOutputCalibration(blnZeroControls) - stop calibration, clear display optional
    'NextAnalogOutputCalState - go to next calibration state

    'constants that define analog output test points
    Private Const POS_MAX_COUNTS As Integer = 32240
    ''' <summary>
    ''' Each count test point pairs with the current of the same name below, so the positive span is
    ''' 32240 - 327 = 31913 counts and the negative span is -32241 - (-327) = -31914 counts, which
    ''' are the numerators used in CalcConstants.
    ''' </summary>
    Private Const POS_MIN_COUNTS As Integer = 327
    Private Const NEG_MIN_COUNTS As Integer = -327
    Private Const NEG_MAX_COUNTS As Integer = -32241
    ''' <summary>
    ''' These are the target currents written to sngAnalogOutputCurrent during verification, and
    ''' also the reference values each meter reading is compared against.
    ''' </summary>
    Private Const POS_MAX_CURRENT As Single = +19.8
    Private Const POS_MIN_CURRENT As Single = +0.2
    Private Const NEG_MIN_CURRENT As Single = -0.2
    Private Const NEG_MAX_CURRENT As Single = -19.8
    ''' <summary>
    ''' Absolute tolerance in the same units as the meter readings, inclusive at the edge, so a
    ''' reading of 19.806 passes against 19.8 while 19.807 fails.
    ''' </summary>
    Private Const ANALOG_OUTPUT_CAL_TOLERANCE As Double = +0.006

    'analog output calibration states
    Private Enum ANALOG_OUTPUT_CALIBRATION_STATES
        ''' <summary>
        ''' NextAnalogOutputCalState moves through these values in declared order, one per call, and
        ''' READING_CALIBRATED_NEG_MAX returns to IDLE through StopAnalogOutputCalibration, so
        ''' adding a state means adding a Case that hands off to it.
        ''' </summary>
        IDLE
        READING_UNCALIBRATED_POS_MAX       '1
        READING_UNCALIBRATED_POS_MIN       '2
        READING_UNCALIBRATED_NEG_MIN       '3
        READING_UNCALIBRATED_NEG_MAX       '4
        UPLOADING_CAL_CONSTANTS            '5
        READING_CALIBRATED_POS_MAX         '6
        READING_CALIBRATED_POS_MIN         '7
        READING_CALIBRATED_NEG_MIN         '8
        READING_CALIBRATED_NEG_MAX         '9
    End Enum
    'private veriables
    Private m_enmCalState As ANALOG_OUTPUT_CALIBRATION_STATES = ANALOG_OUTPUT_CALIBRATION_STATES.IDLE
    ''' <summary>
    ''' Starts True, so NextAnalogOutputCalState does nothing until InitAnalogOutputCalibration has
    ''' run to its end and cleared it.
    ''' </summary>
    Private m_blnIgnoreChanges As Boolean = True

    'passed to tach driver
    Public blnAnalogOutputCalibrationInProgress As Boolean = False
    ''' <summary>
    ''' intAnalogOutputCounts is set only in the four uncalibrated steps and sngAnalogOutputCurrent
    ''' only in the verification steps, matching the display status chosen for each phase.
    ''' </summary>
    Public intAnalogOutputCounts As Integer = 0
    Public sngAnalogOutputCurrent As Single = 0.0

    'variables used to calibrate the output
    Public sngAnalogOutputCalPosSlope As Single = 1.0
    ''' <summary>
    ''' Slope 1 and offset 0 are the starting values, which CalcConstants overwrites once the four
    ''' uncalibrated readings are in.
    ''' </summary>
    Public sngAnalogOutputCalPosOffset As Single = 0.0
    Public sngAnalogOutputCalNegSlope As Single = 1.0
    Public sngAnalogOutputCalNegOffset As Single = 0.0
    Public sngAnalogOutputCalBreakpoint As Single = 0.0

    ''' <summary>
    ''' Holds m_blnIgnoreChanges True while every reading is zeroed, disabled and its result label
    ''' hidden, so any NextAnalogOutputCalState call made during the reset returns without advancing
    ''' the state.
    ''' </summary>
    Public Sub InitAnalogOutputCalibration()
        'initialize calibration controls and data

        m_blnIgnoreChanges = True

        DefInstance.EditDoubleUncalibratedPosMax.Value.AsDouble = 0
        DefInstance.EditDoubleUncalibratedPosMin.Value.AsDouble = 0
        DefInstance.EditDoubleUncalibratedNegMin.Value.AsDouble = 0
        DefInstance.EditDoubleUncalibratedNegMax.Value.AsDouble = 0
        DefInstance.EditDoubleCalibratedPosMax.Value.AsDouble = 0
        DefInstance.EditDoubleCalibratedPosMin.Value.AsDouble = 0
        DefInstance.EditDoubleCalibratedNegMin.Value.AsDouble = 0
        DefInstance.EditDoubleCalibratedNegMax.Value.AsDouble = 0

        DefInstance.EditDoubleUncalibratedPosMax.Enabled = False
        DefInstance.EditDoubleUncalibratedPosMin.Enabled = False
        DefInstance.EditDoubleUncalibratedNegMin.Enabled = False
        DefInstance.EditDoubleUncalibratedNegMax.Enabled = False
        DefInstance.EditDoubleCalibratedPosMax.Enabled = False
        DefInstance.EditDoubleCalibratedPosMin.Enabled = False
        DefInstance.EditDoubleCalibratedNegMin.Enabled = False
        DefInstance.EditDoubleCalibratedNegMax.Enabled = False

        DefInstance.lblPosMaxResult.Visible = False
        DefInstance.lblPosMinResult.Visible = False
        DefInstance.lblNegMinResult.Visible = False
        DefInstance.lblNegMaxResult.Visible = False

        ' Only the TACHTROL30 model gets the ready prompt and an enabled Start button; for other
        ' models the button and status text keep whatever they had.
        If (TACH_MODELS.TACHTROL30 = DefInstance.m_enmTachModel) Then 'Tach-Trol-30
            DefInstance.StatusBar2.Panels.Item(0).Text = "Ready - Press START to begin calibration"
            DefInstance.btnStart.Enabled = True
        End If

        m_blnIgnoreChanges = False

    End Sub

    ''' <summary>
    ''' The order matters: Init clears the ignore flag, the state is forced to IDLE, and then one
    ''' NextAnalogOutputCalState call moves to READING_UNCALIBRATED_POS_MAX with 32240 counts before
    ''' the display status is set to manual counts.
    ''' </summary>
    Public Sub StartAnalogOutputCalibration()
        'start the calibration procedure
        InitAnalogOutputCalibration()
        DefInstance.btnStart.Text = "&Stop"
        blnAnalogOutputCalibrationInProgress = True
        m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.IDLE
        NextAnalogOutputCalState()
        m_enmDisplayStatus = DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_COUNTS
    End Sub

    ''' <summary>
    ''' Passing False keeps the entered readings and Pass/Fail labels on screen, which is how the
    ''' final verification step ends; True clears them through InitAnalogOutputCalibration.
    ''' </summary>
    Public Sub StopAnalogOutputCalibration(ByVal blnZeroControls As Boolean)
        'stop the calibration procedure
        'if true, reset analog output controls to zero

        If blnZeroControls = True Then InitAnalogOutputCalibration()
        DefInstance.btnStart.Text = "&Start"
        blnAnalogOutputCalibrationInProgress = False
        m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.IDLE
        m_enmDisplayStatus = DISPLAY_STATUS.IDLE

    End Sub

    ''' <summary>
    ''' Each call performs exactly one transition from the current state, disabling the field just
    ''' filled, enabling and focusing the next one and beeping to prompt the operator.
    ''' </summary>
    Public Sub NextAnalogOutputCalState()
        'go to next calibration state

        If m_blnIgnoreChanges = True Then Exit Sub

        'perform action depending upon present state
        Select Case m_enmCalState

            Case ANALOG_OUTPUT_CALIBRATION_STATES.IDLE
                'set up to read uncalibrated positive maximum
                DefInstance.EditDoubleUncalibratedPosMax.Enabled = True
                DefInstance.EditDoubleUncalibratedPosMax.Focus()
                DefInstance.StatusBar2.Panels.Item(0).Text = "Measuring uncalibrated positive maximum - enter value from meter and press TAB key"
                intAnalogOutputCounts = POS_MAX_COUNTS
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_POS_MAX
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_POS_MAX
                'set up to read uncalibrated positive minimum
                DefInstance.EditDoubleUncalibratedPosMax.Enabled = False
                DefInstance.EditDoubleUncalibratedPosMin.Enabled = True
                DefInstance.EditDoubleUncalibratedPosMin.Focus()
                DefInstance.StatusBar2.Panels.Item(0).Text = "Measuring uncalibrated positive minimum - enter value from meter and press TAB key"
                intAnalogOutputCounts = POS_MIN_COUNTS
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_POS_MIN
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_POS_MIN
                'set up to read uncalibrated negative minimum
                DefInstance.EditDoubleUncalibratedPosMin.Enabled = False
                DefInstance.EditDoubleUncalibratedNegMin.Enabled = True
                DefInstance.EditDoubleUncalibratedNegMin.Focus()
                DefInstance.StatusBar2.Panels.Item(0).Text = "Measuring uncalibrated negative minimum - enter value from meter and press TAB key"
                intAnalogOutputCounts = NEG_MIN_COUNTS
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_NEG_MIN
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_NEG_MIN
                'set up to read uncalibrated negative maximum
                DefInstance.EditDoubleUncalibratedNegMin.Enabled = False
                DefInstance.EditDoubleUncalibratedNegMax.Enabled = True
                DefInstance.EditDoubleUncalibratedNegMax.Focus()
                DefInstance.StatusBar2.Panels.Item(0).Text = "Measuring uncalibrated negative maximum - enter value from meter and press TAB key"
                intAnalogOutputCounts = NEG_MAX_COUNTS
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_NEG_MAX
                Beep()

            ' The four uncalibrated readings feed CalcConstants here, and focus moves to the first
            ' verification field now, but the next call starts verification without beeping or
            ' changing the prompt until then.
            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_UNCALIBRATED_NEG_MAX
                ''compare readings and calculate adjustment values, then upload to the TachTrol-30
                DefInstance.EditDoubleUncalibratedNegMax.Enabled = False
                DefInstance.EditDoubleCalibratedPosMax.Enabled = True
                DefInstance.EditDoubleCalibratedPosMax.Focus()
                CalcConstants()
                m_enmDisplayStatus = DISPLAY_STATUS.ANALOG_OUTPUT_CAL_UPLOAD
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.UPLOADING_CAL_CONSTANTS

            ' The counts output is left behind here; from now on the display status selects the
            ' current value in sngAnalogOutputCurrent.
            Case ANALOG_OUTPUT_CALIBRATION_STATES.UPLOADING_CAL_CONSTANTS
                'start the verification procedure
                DefInstance.StatusBar2.Panels.Item(0).Text = "Verifying calibrated positive maximum - enter value from meter and press TAB key"
                sngAnalogOutputCurrent = POS_MAX_CURRENT
                m_enmDisplayStatus = DISPLAY_STATUS.MANUAL_ANALOG_OUTPUT_CURRENT
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_POS_MAX
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_POS_MAX
                'set up to read calibrated positive range
                DefInstance.EditDoubleCalibratedPosMax.Enabled = False
                ' Math.Abs makes the typed sign irrelevant for the positive points, so entering
                ' 19.8 or -19.8 both compare against +19.8.
                If WithInTolerance(Math.Abs(DefInstance.EditDoubleCalibratedPosMax.Value.AsDouble), POS_MAX_CURRENT) Then
                    DefInstance.lblPosMaxResult.Text = "Pass"
                Else
                    DefInstance.lblPosMaxResult.Text = "Fail"
                End If
                DefInstance.lblPosMaxResult.Visible = True

                DefInstance.EditDoubleCalibratedPosMin.Enabled = True
                DefInstance.EditDoubleCalibratedPosMin.Focus()
                DefInstance.StatusBar2.Panels.Item(0).Text = "Verifying calibrated positive minimum - enter value from meter and press TAB key"
                sngAnalogOutputCurrent = POS_MIN_CURRENT
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_POS_MIN
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_POS_MIN
                'set up to read calibrated negative minimum
                DefInstance.EditDoubleCalibratedPosMin.Enabled = False
                ' At this point the tolerance is large relative to the value: a reading from 0.194
                ' to 0.206 passes against 0.2.
                If WithInTolerance(Math.Abs(DefInstance.EditDoubleCalibratedPosMin.Value.AsDouble), POS_MIN_CURRENT) Then
                    DefInstance.lblPosMinResult.Text = "Pass"
                Else
                    DefInstance.lblPosMinResult.Text = "Fail"
                End If
                DefInstance.lblPosMinResult.Visible = True

                DefInstance.EditDoubleCalibratedNegMin.Enabled = True
                DefInstance.EditDoubleCalibratedNegMin.Focus()
                DefInstance.StatusBar2.Panels.Item(0).Text = "Verifying calibrated negative minimum - enter value from meter and press TAB key"
                sngAnalogOutputCurrent = NEG_MIN_CURRENT
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_NEG_MIN
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_NEG_MIN
                'set up to read calibrated negative maximum
                DefInstance.EditDoubleCalibratedNegMin.Enabled = False
                ' For the negative points the magnitude is negated, so a reading typed as 0.2 or
                ' -0.2 both become -0.2 before the comparison with NEG_MIN_CURRENT.
                If WithInTolerance(- Math.Abs(DefInstance.EditDoubleCalibratedNegMin.Value.AsDouble), NEG_MIN_CURRENT) Then
                    DefInstance.lblNegMinResult.Text = "Pass"
                Else
                    DefInstance.lblNegMinResult.Text = "Fail"
                End If
                DefInstance.lblNegMinResult.Visible = True

                DefInstance.EditDoubleCalibratedNegMax.Enabled = True
                DefInstance.EditDoubleCalibratedNegMax.Focus()
                DefInstance.StatusBar2.Panels.Item(0).Text = "Verifying calibrated negative maximum - enter value from meter and press TAB key"
                sngAnalogOutputCurrent = NEG_MAX_CURRENT
                m_enmCalState = ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_NEG_MAX
                Beep()

            Case ANALOG_OUTPUT_CALIBRATION_STATES.READING_CALIBRATED_NEG_MAX
                'check if pass and end calibration
                DefInstance.EditDoubleCalibratedNegMax.Enabled = False
                ' The last check, where a typed 19.79 becomes -19.79, which is 0.01 from -19.8 and
                ' so fails.
                If WithInTolerance(- Math.Abs(DefInstance.EditDoubleCalibratedNegMax.Value.AsDouble), NEG_MAX_CURRENT) Then
                    DefInstance.lblNegMaxResult.Text = "Pass"
                Else
                    DefInstance.lblNegMaxResult.Text = "Fail"
                End If
                DefInstance.lblNegMaxResult.Visible = True

                DefInstance.StatusBar2.Panels.Item(0).Text = "Calibration Complete"
                ' Stopping with False returns the state to IDLE and the display status to idle
                ' while leaving all four Pass/Fail labels visible.
                StopAnalogOutputCalibration(False)
                Beep()

        End Select

    End Sub

    ''' <summary>
    ''' Fits a straight line from meter reading to counts for each polarity, using the two
    ''' uncalibrated readings of that polarity and the known count span between their test points.
    ''' </summary>
    Private Sub CalcConstants()
        'calculate analog output calibration constants
        'send them to the tach - values should be printed when operator clicks upload

        sngAnalogOutputCalPosSlope = 31913 / (Math.Abs(DefInstance.EditDoubleUncalibratedPosMax.Value.AsDouble) - Math.Abs(DefInstance.EditDoubleUncalibratedPosMin.Value.AsDouble))
        ' Positive side: slope = 31913 / (|posMax| - |posMin|) and offset = 32240 - slope *
        ' |posMax|; for readings 20.0 and 0.2 the slope is 31913 / 19.8 ≈ 1611.77 and the offset
        ' is 32240 - 32235.35 ≈ 4.65.
        sngAnalogOutputCalPosOffset = POS_MAX_COUNTS - sngAnalogOutputCalPosSlope * Math.Abs(DefInstance.EditDoubleUncalibratedPosMax.Value.AsDouble)

        sngAnalogOutputCalNegSlope = -31914 / (-Math.Abs(DefInstance.EditDoubleUncalibratedNegMax.Value.AsDouble) - -Math.Abs(DefInstance.EditDoubleUncalibratedNegMin.Value.AsDouble))
        ' Negative side uses signed magnitudes: for readings -19.9 and -0.1 the divisor is -19.8,
        ' the slope is -31914 / -19.8 ≈ 1611.82, and the offset is -32241 - 1611.82 * -19.9 ≈
        ' -165.82.
        sngAnalogOutputCalNegOffset = NEG_MAX_COUNTS - sngAnalogOutputCalNegSlope * -Math.Abs(DefInstance.EditDoubleUncalibratedNegMax.Value.AsDouble)

        ' The breakpoint is fixed at zero, and the five results exist only in these public Single
        ' fields and the console line below.
        sngAnalogOutputCalBreakpoint = 0

        'only one threshold value since breakpoint = 0
        Console.WriteLine("Pos Slope = " + sngAnalogOutputCalPosSlope.ToString + " Pos Offset = " + sngAnalogOutputCalPosOffset.ToString +
                          " Neg Slope = " + sngAnalogOutputCalNegSlope.ToString + " Neg Offset = " + sngAnalogOutputCalNegOffset.ToString +
                          " Breakpoint = " + sngAnalogOutputCalBreakpoint.ToString)

    End Sub

    ''' <summary>
    ''' Compares the absolute difference with ANALOG_OUTPUT_CAL_TOLERANCE inclusively; the callers,
    ''' not this function, handle the sign of the reading.
    ''' </summary>
    Private Function WithInTolerance(ByVal dblMeasuredValue As Double, ByVal dblReferenceValue As Double) As Boolean
        'returns True if measured value is within tolerance of the reference value

        WithInTolerance = False 'set default
        If (Math.Abs(dblMeasuredValue - dblReferenceValue) <= ANALOG_OUTPUT_CAL_TOLERANCE) Then WithInTolerance = True

    End Function

End Module
