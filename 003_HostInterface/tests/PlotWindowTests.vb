Imports System.Drawing
Imports HostInterface
Imports Solvonex.Instrumentation.Plotting
Imports Xunit

''' <summary>
''' The plot windows the Plotting tab opens: the Y range takes in both limits, each reading goes
''' to its window's plot, red on or beyond a limit, and the span of the readings is shown.
''' </summary>
Public Class PlotWindowTests
    Implements IDisposable

    Private ReadOnly m_frmMain As FormMain

    Public Sub New()
        BehindLicenceCheck()
        m_frmMain = FormMain.DefInstance
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_frmMain.chkPlotInputA.Checked = False
        m_frmMain.chkPlotInputB.Checked = False
        m_frmMain.chkPlotEquation.Checked = False
    End Sub

    ''' <summary>
    ''' The colours the plot draws in.
    ''' </summary>
    Private Shared Function Colours(ByVal plot As Plot) As HashSet(Of Integer)
        Dim setColours As New HashSet(Of Integer)
        Using bmpPlot As New Bitmap(plot.Width, plot.Height)
            plot.DrawToBitmap(bmpPlot, New Rectangle(0, 0, plot.Width, plot.Height))
            Dim x, y As Integer
            For y = 0 To bmpPlot.Height - 1
                For x = 0 To bmpPlot.Width - 1
                    setColours.Add(bmpPlot.GetPixel(x, y).ToArgb())
                Next
            Next
        End Using
        Return setColours
    End Function

    <Fact()>
    Public Sub ReadingsReachTheOpenWindowsColouredByTheLimits()
        m_frmMain.EditDoublePlotInputALowLimit.Value.AsDouble = 10
        m_frmMain.EditDoublePlotInputAHighLimit.Value.AsDouble = 50
        m_frmMain.EditDoublePlotInputBLowLimit.Value.AsDouble = 100
        m_frmMain.EditDoublePlotInputBHighLimit.Value.AsDouble = 500
        m_frmMain.EditDoublePlotEquationLowLimit.Value.AsDouble = 1
        m_frmMain.EditDoublePlotEquationHighLimit.Value.AsDouble = 5
        m_frmMain.chkPlotInputA.Checked = True
        m_frmMain.chkPlotInputB.Checked = True
        m_frmMain.chkPlotEquation.Checked = True
        Dim plots() As Plot = {m_frmMain.m_frmPlotA.PlotInputA, m_frmMain.m_frmPlotB.PlotInputB, m_frmMain.m_frmPlotEquation.PlotEquation}

        ' FormPlotInputA sets the range through the scale display, the others through the axis.
        Assert.Equal({8.0, 60.0}, {plots(0).YAxes(0).ScaleRange.Min, plots(0).YAxes(0).ScaleRange.Max})
        Assert.Equal({80.0, 600.0}, {plots(1).YAxes(0).ScaleRange.Min, plots(1).YAxes(0).ScaleRange.Max})
        Assert.Equal({0.8, 6.0}, {plots(2).YAxes(0).ScaleRange.Min, plots(2).YAxes(0).ScaleRange.Max})

        ' Two readings inside the limits, then one on the high limit.
        Dim dblReadings(,) As Double = {{20, 200, 2}, {30, 300, 3}, {50, 500, 5}}
        Dim i As Integer
        For i = 0 To 2
            TachComm.dblInputA = dblReadings(i, 0)
            TachComm.dblInputB = dblReadings(i, 1)
            TachComm.dblEquation = dblReadings(i, 2)
            m_frmMain.PlotAndLogTachStatus()
        Next

        Dim plot As Plot
        For Each plot In plots
            Dim setColours As HashSet(Of Integer) = Colours(plot)
            Assert.Contains(Color.Lime.ToArgb(), setColours)
            Assert.Contains(Color.Red.ToArgb(), setColours)
        Next
        Assert.Equal(30.0, m_frmMain.DisplayDoublePlotInputASpan.Value.AsDouble)
        Assert.Equal(300.0, m_frmMain.DisplayDoublePlotInputBSpan.Value.AsDouble)
        Assert.Equal(3.0, m_frmMain.DisplayDoublePlotEquationSpan.Value.AsDouble)
    End Sub

End Class
