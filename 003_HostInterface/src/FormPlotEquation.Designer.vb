<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPlotEquation
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PlotEquation As Solvonex.Instrumentation.Plotting.Plot

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PlotToolBarStandard1 As Solvonex.Instrumentation.Plotting.PlotToolBarStandard
    Friend WithEvents PlotToolBarButton1 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton2 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton3 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton4 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton5 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton6 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton7 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton8 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton9 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton10 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton11 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton12 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton13 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton14 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton15 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton16 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton17 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton18 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton19 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton20 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents PlotToolBarButton21 As Solvonex.Classes.PlotToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim PlotChannelTrace1 As Solvonex.Classes.PlotChannelTrace = New Solvonex.Classes.PlotChannelTrace
        Dim PlotChannelTrace2 As Solvonex.Classes.PlotChannelTrace = New Solvonex.Classes.PlotChannelTrace
        Dim PlotChannelTrace3 As Solvonex.Classes.PlotChannelTrace = New Solvonex.Classes.PlotChannelTrace
        Dim PlotDataCursorXY1 As Solvonex.Classes.PlotDataCursorXY = New Solvonex.Classes.PlotDataCursorXY
        Dim PlotDataView1 As Solvonex.Classes.PlotDataView = New Solvonex.Classes.PlotDataView
        Dim PlotLabelBasic1 As Solvonex.Classes.PlotLabelBasic = New Solvonex.Classes.PlotLabelBasic
        Dim PlotLegendBasic1 As Solvonex.Classes.PlotLegendBasic = New Solvonex.Classes.PlotLegendBasic
        Dim PlotXAxis1 As Solvonex.Classes.PlotXAxis = New Solvonex.Classes.PlotXAxis
        Dim PlotYAxis1 As Solvonex.Classes.PlotYAxis = New Solvonex.Classes.PlotYAxis
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormPlotEquation))
        Me.PlotEquation = New Solvonex.Instrumentation.Plotting.Plot
        Me.PlotToolBarStandard1 = New Solvonex.Instrumentation.Plotting.PlotToolBarStandard
        Me.PlotToolBarButton1 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton2 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton3 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton4 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton5 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton6 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton7 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton8 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton9 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton10 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton11 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton12 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton13 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton14 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton15 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton16 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton17 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton18 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton19 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton20 = New Solvonex.Classes.PlotToolBarButton
        Me.PlotToolBarButton21 = New Solvonex.Classes.PlotToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'PlotEquation
        '
        Me.PlotEquation.LoadingBegin()
        PlotChannelTrace1.Color = System.Drawing.Color.Lime
        PlotChannelTrace1.Name = "Channel 1"
        PlotChannelTrace1.TitleText = "Equation"
        PlotChannelTrace2.Color = System.Drawing.Color.Blue
        PlotChannelTrace2.Name = "Channel 2"
        PlotChannelTrace2.TitleText = "Low Threshold"
        PlotChannelTrace3.Color = System.Drawing.Color.Yellow
        PlotChannelTrace3.Name = "Channel 3"
        PlotChannelTrace3.TitleText = "High Threshold"
        Me.PlotEquation.Channels.Add(PlotChannelTrace1)
        Me.PlotEquation.Channels.Add(PlotChannelTrace2)
        Me.PlotEquation.Channels.Add(PlotChannelTrace3)
        PlotDataCursorXY1.Hint.Fill.Pen.Color = System.Drawing.SystemColors.InfoText
        PlotDataCursorXY1.Name = "Data-Cursor 1"
        PlotDataCursorXY1.TitleText = "Data-Cursor 1"
        Me.PlotEquation.DataCursors.Add(PlotDataCursorXY1)
        PlotDataView1.DockOrder = 0
        PlotDataView1.Name = "Data-View 1"
        PlotDataView1.TitleText = "Data-View 1"
        Me.PlotEquation.DataViews.Add(PlotDataView1)
        Me.PlotEquation.Dock = System.Windows.Forms.DockStyle.Fill
        PlotLabelBasic1.DockDataViewName = ""
        PlotLabelBasic1.DockOrder = 0
        PlotLabelBasic1.Name = "Label 1"
        PlotLabelBasic1.TitleText = "Label 1"
        Me.PlotEquation.Labels.Add(PlotLabelBasic1)
        PlotLegendBasic1.DockOrder = 0
        PlotLegendBasic1.Name = "Legend 1"
        PlotLegendBasic1.TitleText = "Legend 1"
        Me.PlotEquation.Legends.Add(PlotLegendBasic1)
        Me.PlotEquation.Location = New System.Drawing.Point(0, 0)
        Me.PlotEquation.Name = "PlotEquation"
        Me.PlotEquation.Size = New System.Drawing.Size(824, 517)
        Me.PlotEquation.TabIndex = 0
        PlotXAxis1.Color = System.Drawing.Color.White
        PlotXAxis1.DockOrder = 0
        PlotXAxis1.Name = "X-Axis 1"
        PlotXAxis1.ScaleDisplay.TextFormatting.Style = Solvonex.Types.TextFormatDoubleStyle.Time
        PlotXAxis1.ScaleRange.Span = 0.0069444444452528794
        PlotXAxis1.Title.Text = ""
        PlotXAxis1.Title.Visible = True
        Me.PlotEquation.XAxes.Add(PlotXAxis1)
        PlotYAxis1.Color = System.Drawing.Color.White
        PlotYAxis1.DockOrder = 0
        PlotYAxis1.Name = "Y-Axis 1"
        PlotYAxis1.ScaleDisplay.TextFormatting.DateTimeFormat = ""
        CType(PlotYAxis1.ScaleDisplay.TextFormatting, Solvonex.Classes.TextFormatDouble).PrecisionStyle = Solvonex.Types.PrecisionStyle.FixedPlaces
        PlotYAxis1.ScaleRange.Span = 10
        PlotYAxis1.Title.Text = "Y-Axis 1"
        Me.PlotEquation.YAxes.Add(PlotYAxis1)
        Me.PlotEquation.LoadingEnd()
        '
        'PlotToolBarStandard1
        '
        Me.PlotToolBarStandard1.LoadingBegin()
        Me.PlotToolBarStandard1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.PlotToolBarStandard1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.PlotToolBarButton1, Me.PlotToolBarButton2, Me.PlotToolBarButton3, Me.PlotToolBarButton4, Me.PlotToolBarButton5, Me.PlotToolBarButton6, Me.PlotToolBarButton7, Me.PlotToolBarButton8, Me.PlotToolBarButton9, Me.PlotToolBarButton10, Me.PlotToolBarButton11, Me.PlotToolBarButton12, Me.PlotToolBarButton13, Me.PlotToolBarButton14, Me.PlotToolBarButton15, Me.PlotToolBarButton16, Me.PlotToolBarButton17, Me.PlotToolBarButton18, Me.PlotToolBarButton19, Me.PlotToolBarButton20, Me.PlotToolBarButton21})
        Me.PlotToolBarStandard1.DropDownArrows = True
        Me.PlotToolBarStandard1.ImageList = Me.ImageList1
        Me.PlotToolBarStandard1.Location = New System.Drawing.Point(0, 0)
        Me.PlotToolBarStandard1.Name = "PlotToolBarStandard1"
        Me.PlotToolBarStandard1.Plot = Me.PlotEquation
        Me.PlotToolBarStandard1.ShowToolTips = True
        Me.PlotToolBarStandard1.Size = New System.Drawing.Size(824, 28)
        Me.PlotToolBarStandard1.TabIndex = 1
        Me.PlotToolBarStandard1.LoadingEnd()
        '
        'PlotToolBarButton1
        '
        Me.PlotToolBarButton1.LoadingBegin()
        Me.PlotToolBarButton1.Enabled = False
        Me.PlotToolBarButton1.ImageIndex = 0
        Me.PlotToolBarButton1.ToolTipText = "Tracking Resume"
        Me.PlotToolBarButton1.LoadingEnd()
        '
        'PlotToolBarButton2
        '
        Me.PlotToolBarButton2.LoadingBegin()
        Me.PlotToolBarButton2.Command = Solvonex.Types.PlotToolBarCommandStyle.TrackingPause
        Me.PlotToolBarButton2.ImageIndex = 1
        Me.PlotToolBarButton2.ToolTipText = "Tracking Pause"
        Me.PlotToolBarButton2.LoadingEnd()
        '
        'PlotToolBarButton3
        '
        Me.PlotToolBarButton3.LoadingBegin()
        Me.PlotToolBarButton3.Command = Solvonex.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton3.Enabled = False
        Me.PlotToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton3.LoadingEnd()
        '
        'PlotToolBarButton4
        '
        Me.PlotToolBarButton4.LoadingBegin()
        Me.PlotToolBarButton4.Command = Solvonex.Types.PlotToolBarCommandStyle.AxesScroll
        Me.PlotToolBarButton4.ImageIndex = 2
        Me.PlotToolBarButton4.Pushed = True
        Me.PlotToolBarButton4.ToolTipText = "Axes Scroll"
        Me.PlotToolBarButton4.LoadingEnd()
        '
        'PlotToolBarButton5
        '
        Me.PlotToolBarButton5.LoadingBegin()
        Me.PlotToolBarButton5.Command = Solvonex.Types.PlotToolBarCommandStyle.AxesZoom
        Me.PlotToolBarButton5.ImageIndex = 3
        Me.PlotToolBarButton5.ToolTipText = "Axes Zoom"
        Me.PlotToolBarButton5.LoadingEnd()
        '
        'PlotToolBarButton6
        '
        Me.PlotToolBarButton6.LoadingBegin()
        Me.PlotToolBarButton6.Command = Solvonex.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton6.Enabled = False
        Me.PlotToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton6.LoadingEnd()
        '
        'PlotToolBarButton7
        '
        Me.PlotToolBarButton7.LoadingBegin()
        Me.PlotToolBarButton7.Command = Solvonex.Types.PlotToolBarCommandStyle.ZoomOut
        Me.PlotToolBarButton7.ImageIndex = 4
        Me.PlotToolBarButton7.ToolTipText = "Zoom-Out"
        Me.PlotToolBarButton7.LoadingEnd()
        '
        'PlotToolBarButton8
        '
        Me.PlotToolBarButton8.LoadingBegin()
        Me.PlotToolBarButton8.Command = Solvonex.Types.PlotToolBarCommandStyle.ZoomIn
        Me.PlotToolBarButton8.ImageIndex = 5
        Me.PlotToolBarButton8.ToolTipText = "Zoom-In"
        Me.PlotToolBarButton8.LoadingEnd()
        '
        'PlotToolBarButton9
        '
        Me.PlotToolBarButton9.LoadingBegin()
        Me.PlotToolBarButton9.Command = Solvonex.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton9.Enabled = False
        Me.PlotToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton9.LoadingEnd()
        '
        'PlotToolBarButton10
        '
        Me.PlotToolBarButton10.LoadingBegin()
        Me.PlotToolBarButton10.Command = Solvonex.Types.PlotToolBarCommandStyle.PointerSelect
        Me.PlotToolBarButton10.ImageIndex = 6
        Me.PlotToolBarButton10.Pushed = True
        Me.PlotToolBarButton10.ToolTipText = "Select"
        Me.PlotToolBarButton10.LoadingEnd()
        '
        'PlotToolBarButton11
        '
        Me.PlotToolBarButton11.LoadingBegin()
        Me.PlotToolBarButton11.Command = Solvonex.Types.PlotToolBarCommandStyle.PointerZoom
        Me.PlotToolBarButton11.ImageIndex = 7
        Me.PlotToolBarButton11.ToolTipText = "Zoom-Box"
        Me.PlotToolBarButton11.LoadingEnd()
        '
        'PlotToolBarButton12
        '
        Me.PlotToolBarButton12.LoadingBegin()
        Me.PlotToolBarButton12.Command = Solvonex.Types.PlotToolBarCommandStyle.PointerDataCursors
        Me.PlotToolBarButton12.ImageIndex = 8
        Me.PlotToolBarButton12.ToolTipText = "Data-Cursor"
        Me.PlotToolBarButton12.LoadingEnd()
        '
        'PlotToolBarButton13
        '
        Me.PlotToolBarButton13.LoadingBegin()
        Me.PlotToolBarButton13.Command = Solvonex.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton13.Enabled = False
        Me.PlotToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton13.LoadingEnd()
        '
        'PlotToolBarButton14
        '
        Me.PlotToolBarButton14.LoadingBegin()
        Me.PlotToolBarButton14.Command = Solvonex.Types.PlotToolBarCommandStyle.EditMode
        Me.PlotToolBarButton14.ImageIndex = 9
        Me.PlotToolBarButton14.ToolTipText = "Edit"
        Me.PlotToolBarButton14.LoadingEnd()
        '
        'PlotToolBarButton15
        '
        Me.PlotToolBarButton15.LoadingBegin()
        Me.PlotToolBarButton15.Command = Solvonex.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton15.Enabled = False
        Me.PlotToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton15.LoadingEnd()
        '
        'PlotToolBarButton16
        '
        Me.PlotToolBarButton16.LoadingBegin()
        Me.PlotToolBarButton16.Command = Solvonex.Types.PlotToolBarCommandStyle.CopyToClipboard
        Me.PlotToolBarButton16.ImageIndex = 10
        Me.PlotToolBarButton16.ToolTipText = "Copy to Clipboard"
        Me.PlotToolBarButton16.LoadingEnd()
        '
        'PlotToolBarButton17
        '
        Me.PlotToolBarButton17.LoadingBegin()
        Me.PlotToolBarButton17.Command = Solvonex.Types.PlotToolBarCommandStyle.Save
        Me.PlotToolBarButton17.ImageIndex = 11
        Me.PlotToolBarButton17.ToolTipText = "Save"
        Me.PlotToolBarButton17.LoadingEnd()
        '
        'PlotToolBarButton18
        '
        Me.PlotToolBarButton18.LoadingBegin()
        Me.PlotToolBarButton18.Command = Solvonex.Types.PlotToolBarCommandStyle.None
        Me.PlotToolBarButton18.Enabled = False
        Me.PlotToolBarButton18.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.PlotToolBarButton18.LoadingEnd()
        '
        'PlotToolBarButton19
        '
        Me.PlotToolBarButton19.LoadingBegin()
        Me.PlotToolBarButton19.Command = Solvonex.Types.PlotToolBarCommandStyle.Print
        Me.PlotToolBarButton19.ImageIndex = 12
        Me.PlotToolBarButton19.ToolTipText = "Print"
        Me.PlotToolBarButton19.LoadingEnd()
        '
        'PlotToolBarButton20
        '
        Me.PlotToolBarButton20.LoadingBegin()
        Me.PlotToolBarButton20.Command = Solvonex.Types.PlotToolBarCommandStyle.PrintPreview
        Me.PlotToolBarButton20.ImageIndex = 13
        Me.PlotToolBarButton20.ToolTipText = "Preview"
        Me.PlotToolBarButton20.LoadingEnd()
        '
        'PlotToolBarButton21
        '
        Me.PlotToolBarButton21.LoadingBegin()
        Me.PlotToolBarButton21.Command = Solvonex.Types.PlotToolBarCommandStyle.PrintPageSetup
        Me.PlotToolBarButton21.ImageIndex = 14
        Me.PlotToolBarButton21.ToolTipText = "Page Setup"
        Me.PlotToolBarButton21.LoadingEnd()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'FormPlotEquation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(824, 517)
        Me.Controls.Add(Me.PlotToolBarStandard1)
        Me.Controls.Add(Me.PlotEquation)
        Me.Name = "FormPlotEquation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plot Equation"
        Me.ResumeLayout(False)

    End Sub

End Class
