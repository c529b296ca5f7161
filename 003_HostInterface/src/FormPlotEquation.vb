Public Class FormPlotEquation

    Private m_dblMinValue As Double
    Private m_dblMaxValue As Double

    ' Unticking the box lets the window be opened again.
    Private Sub FormPlotEquation_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FormMain.DefInstance.chkPlotEquation.Checked = False
    End Sub

    ' Channel 0 is the equation, red on or beyond a limit; channels 1 and 2 are the low and high
    ' limits. The span of the readings since the window opened is shown on the Plotting tab.
    Public Sub UpdatePlotEquation(ByVal dblInputValue As Double, ByVal blnAlarmState As Boolean)
        Dim dblLowLimit As Double = FormMain.DefInstance.EditDoublePlotEquationLowLimit.Value.AsDouble
        Dim dblHighLimit As Double = FormMain.DefInstance.EditDoublePlotEquationHighLimit.Value.AsDouble
        Try
            If dblInputValue <= dblLowLimit Or dblInputValue >= dblHighLimit Then
                PlotEquation.Channels(0).Color = Color.Red
            Else
                PlotEquation.Channels(0).Color = Color.Lime
            End If

            PlotEquation.Channels(0).AddXY(DateTime.Now, dblInputValue)
            PlotEquation.Channels(1).AddXY(DateTime.Now, dblLowLimit)
            PlotEquation.Channels(2).AddXY(DateTime.Now, dblHighLimit)

            If dblInputValue < m_dblMinValue Then m_dblMinValue = dblInputValue
            If dblInputValue > m_dblMaxValue Then m_dblMaxValue = dblInputValue
            If m_dblMaxValue - m_dblMinValue > 0 Then FormMain.DefInstance.DisplayDoublePlotEquationSpan.Value.AsDouble = m_dblMaxValue - m_dblMinValue
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Update Plot Equation")
        End Try
    End Sub

    Private Sub FormPlotEquation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first reading replaces both.
        m_dblMinValue = 1.0E+99
        m_dblMaxValue = -1.0E+99
        ' Both limits in view.
        PlotEquation.YAxes(0).ScaleRange.SetMinMax(FormMain.DefInstance.EditDoublePlotEquationLowLimit.Value.AsDouble - _
                    Math.Abs(FormMain.DefInstance.EditDoublePlotEquationLowLimit.Value.AsDouble) * 0.2, _
                FormMain.DefInstance.EditDoublePlotEquationHighLimit.Value.AsDouble + _
                    Math.Abs(FormMain.DefInstance.EditDoublePlotEquationHighLimit.Value.AsDouble) * 0.2)
    End Sub

End Class
