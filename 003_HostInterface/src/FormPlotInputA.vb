''' <summary>
''' Plots Input A readings against time on the main form's Input A chart. The data trace is colored
''' red when a reading is at or beyond either limit, and lime otherwise. The low and high limits are
''' drawn as two more traces. Load seeds the running minimum and maximum and sizes the Y axis. Each
''' update widens those extremes and shows their span on the main form. Closing unchecks the main
''' form's checkbox.
''' </summary>
Public Class FormPlotInputA

    ''' <summary>
    ''' Lowest reading since Load; it starts at 1.0E+99 so the first reading always replaces it.
    ''' </summary>
    Private m_dblMinValue As Double
    Private m_dblMaxValue As Double
    ' Close Form event
    Private Sub FormPlotInputA_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Make sure that we do uncheck the CheckBox so that we 
        ' can restore the form when we want.
        FormMain.DefInstance.chkPlotInputA.Checked = False
    End Sub

    ' Update Channel 1
    Public Sub UpdatePlotInputA(ByVal dblInputValue As Double, ByVal blnAlarmState As Boolean)
        Try
            ' Both comparisons are inclusive, so a reading exactly equal to either limit counts as
            ' an alarm.
            If dblInputValue <= FormMain.DefInstance.EditDoublePlotInputALowLimit.Value.AsDouble Or _
                    dblInputValue >= FormMain.DefInstance.EditDoublePlotInputAHighLimit.Value.AsDouble Then

                FormMain.DefInstance.m_frmPlotA.PlotInputA.Channels(0).Color = Drawing.Color.Red
            Else
                FormMain.DefInstance.m_frmPlotA.PlotInputA.Channels(0).Color = Drawing.Color.Lime
            End If
            ' Plot the Input A data
            FormMain.DefInstance.m_frmPlotA.PlotInputA.Channels(0).AddXY(System.DateTime.Now, dblInputValue)

            ' And plot the alarm levels
            FormMain.DefInstance.m_frmPlotA.PlotInputA.Channels(1).AddXY(System.DateTime.Now, _
                    FormMain.DefInstance.EditDoublePlotInputALowLimit.Value.AsDouble)
            ' All three channels get a point stamped with the current time, so the limits plot as
            ' lines alongside the data.
            FormMain.DefInstance.m_frmPlotA.PlotInputA.Channels(2).AddXY(System.DateTime.Now, _
                    FormMain.DefInstance.EditDoublePlotInputAHighLimit.Value.AsDouble)

            ' update Minimum and Maximum values
            If dblInputValue < m_dblMinValue Then
                m_dblMinValue = dblInputValue
            End If
            If dblInputValue > m_dblMaxValue Then
                m_dblMaxValue = dblInputValue
            End If
            ' Update Span Value
            Dim dblSpan As Double
            dblSpan = m_dblMaxValue - m_dblMinValue
            ' After the first reading the minimum equals the maximum, so the span is 0 and the
            ' display keeps its old value. Readings 3 then 5 give a span of 2.
            If dblSpan > 0 Then
                FormMain.DefInstance.DisplayDoublePlotInputASpan.Value.AsDouble = dblSpan
            End If
        Catch ex As Exception
            ' The exception is reported and not rethrown, so the next update still runs.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Update Plot Input A")
        End Try
    End Sub

    Private Sub FormPlotInputA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_dblMinValue = 1.0E+99
        m_dblMaxValue = -1.0E+99
        ' Ensure that Setpoint fault limits are visible
        FormMain.DefInstance.m_frmPlotA.PlotInputA.YAxes(0).ScaleDisplay.ScaleRange.SetMinMax( _
                FormMain.DefInstance.EditDoublePlotInputALowLimit.Value.AsDouble - _
                    Math.Abs(FormMain.DefInstance.EditDoublePlotInputALowLimit.Value.AsDouble) * 0.2, _
                FormMain.DefInstance.EditDoublePlotInputAHighLimit.Value.AsDouble + _
                    Math.Abs(FormMain.DefInstance.EditDoublePlotInputAHighLimit.Value.AsDouble) * 0.2)

    End Sub

End Class
