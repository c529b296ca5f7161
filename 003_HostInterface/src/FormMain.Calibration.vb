Option Strict On
Option Explicit On

'The Analog Output Calibration tab; AnalogOutputCalibration runs the procedure.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region " Analog output calibration "

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click
        If Not AnalogOutputCalibration.blnAnalogOutputCalibrationInProgress Then
            AnalogOutputCalibration.StartAnalogOutputCalibration()
        Else
            AnalogOutputCalibration.StopAnalogOutputCalibration(True)
        End If
    End Sub

    ''' <summary>
    ''' A meter reading committed (TAB) in the enabled field moves the procedure on a step. The
    ''' module ignores the fields being cleared.
    ''' </summary>
    Private Sub EditDoubleCalibration_ValueChanged(ByVal sender As Object, ByVal e As Solvonex.Classes.ValueDoubleEventArgs) _
            Handles EditDoubleUncalibratedPosMax.ValueChanged, EditDoubleUncalibratedPosMin.ValueChanged, _
            EditDoubleUncalibratedNegMin.ValueChanged, EditDoubleUncalibratedNegMax.ValueChanged, _
            EditDoubleCalibratedPosMax.ValueChanged, EditDoubleCalibratedPosMin.ValueChanged, _
            EditDoubleCalibratedNegMin.ValueChanged, EditDoubleCalibratedNegMax.ValueChanged
        AnalogOutputCalibration.NextAnalogOutputCalState()
    End Sub

    ''' <summary>
    ''' The tab opens ready to start; leaving it stops a procedure under way, so the unit's output
    ''' is no longer driven by hand.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedTab Is TabPageAnalogOutputCalibration Then
            If Not AnalogOutputCalibration.blnAnalogOutputCalibrationInProgress Then AnalogOutputCalibration.InitAnalogOutputCalibration()
        ElseIf AnalogOutputCalibration.blnAnalogOutputCalibrationInProgress Then
            AnalogOutputCalibration.StopAnalogOutputCalibration(True)
        End If
    End Sub

#End Region

End Class
