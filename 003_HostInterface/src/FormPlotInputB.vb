' Plots a live input against low and high limits read from the main form, turning the value trace
' red at or beyond either limit, and shows the spread of values seen. Load must run before
' UpdatePlotInputB because it seeds the extremes and the Y scale.
Imports Solvonex.Classes

Public Class FormPlotInputB

    ''' <summary>
    ''' Running minimum and maximum since the form loaded.
    ''' </summary>
    Private m_dblMinValue As Double
    Private m_dblMaxValue As Double

    Private Sub FormPlotInputB_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        FormMain.DefInstance.chkPlotInputB.Checked = False

    End Sub

    Public Sub UpdatePlotInputB(ByVal dblInputValue As Double, ByVal blnAlarmState As Boolean)

        Dim dblSpanValue As Double
        Try
            ' Limits are inclusive: with low 10 and high 50, a value of 50 turns red.
            If dblInputValue <= FormMain.DefInstance.EditDoublePlotInputBLowLimit.Value.AsDouble Or dblInputValue >= FormMain.DefInstance.EditDoublePlotInputBHighLimit.Value.AsDouble Then
                FormMain.DefInstance.m_frmPlotB.PlotInputB.Channels.Item(0).Color = Color.Red
            Else
                FormMain.DefInstance.m_frmPlotB.PlotInputB.Channels.Item(0).Color = Color.Lime
            End If

            FormMain.DefInstance.m_frmPlotB.PlotInputB.Channels.Item(0).AddXY(DateTime.Now, dblInputValue)
            ' Limits are re-plotted each call, so edited limits show as steps.
            FormMain.DefInstance.m_frmPlotB.PlotInputB.Channels.Item(1).AddXY(DateTime.Now, FormMain.DefInstance.EditDoublePlotInputBLowLimit.Value.AsDouble)
            FormMain.DefInstance.m_frmPlotB.PlotInputB.Channels.Item(2).AddXY(DateTime.Now, FormMain.DefInstance.EditDoublePlotInputBHighLimit.Value.AsDouble)

            If dblInputValue < m_dblMinValue Then m_dblMinValue = dblInputValue
            If dblInputValue > m_dblMaxValue Then m_dblMaxValue = dblInputValue

            dblSpanValue = m_dblMaxValue - m_dblMinValue
            ' The span stays unshown until two different values arrive, since one value gives 0.
            If dblSpanValue > 0.0 Then FormMain.DefInstance.DisplayDoublePlotInputBSpan.Value.AsDouble = dblSpanValue
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Update Plot Input B")
        End Try

    End Sub

    Private Sub FormPlotInputB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Sentinels make the first value replace both extremes.
        m_dblMinValue = 1.0E+99
        m_dblMaxValue = -1.0E+99

        ' Pads each limit by 20% of its magnitude: limits 10 and 50 give a range of 8 to 60.
        FormMain.DefInstance.m_frmPlotB.PlotInputB.YAxes.Item(0).ScaleRange.SetMinMax(FormMain.DefInstance.EditDoublePlotInputBLowLimit.Value.AsDouble - Math.Abs(FormMain.DefInstance.EditDoublePlotInputBLowLimit.Value.AsDouble) * 0.2, FormMain.DefInstance.EditDoublePlotInputBHighLimit.Value.AsDouble + Math.Abs(FormMain.DefInstance.EditDoublePlotInputBHighLimit.Value.AsDouble) * 0.2)

    End Sub
End Class
