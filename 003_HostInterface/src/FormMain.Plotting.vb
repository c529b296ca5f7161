Option Strict On
Option Explicit On

Imports System.Globalization

'The Plotting tab: the plot windows and the data log.
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    'True from a successful StartDataLogging until the box is unticked
    Private m_blnDataLogging As Boolean

#End Region

#Region " Plot windows "

    'Each window's Load reads its field, so the field is set before the window is shown. A window
    'the user closes unticks its box itself.
    Private Sub chkPlotInputA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPlotInputA.CheckedChanged
        If chkPlotInputA.Checked Then
            m_frmPlotA = New FormPlotInputA
            m_frmPlotA.Show()
        Else
            ClosePlotWindow(m_frmPlotA)
            m_frmPlotA = Nothing
        End If
    End Sub

    Private Sub chkPlotInputB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPlotInputB.CheckedChanged
        If chkPlotInputB.Checked Then
            m_frmPlotB = New FormPlotInputB
            m_frmPlotB.Show()
        Else
            ClosePlotWindow(m_frmPlotB)
            m_frmPlotB = Nothing
        End If
    End Sub

    Private Sub chkPlotEquation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPlotEquation.CheckedChanged
        If chkPlotEquation.Checked Then
            m_frmPlotEquation = New FormPlotEquation
            m_frmPlotEquation.Show()
        Else
            ClosePlotWindow(m_frmPlotEquation)
            m_frmPlotEquation = Nothing
        End If
    End Sub

    Private Shared Sub ClosePlotWindow(ByVal frmPlot As Form)
        If frmPlot IsNot Nothing AndAlso Not frmPlot.IsDisposed Then frmPlot.Close()
    End Sub

#End Region

#Region " Data log "

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        FolderBrowserDialog1.SelectedPath = m_strLogFiles
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            m_strLogFiles = FolderBrowserDialog1.SelectedPath
            DisplayStringLogFilePath.Value.AsString = m_strLogFiles
        End If
    End Sub

    ''' <summary>
    ''' Ticking starts a new log file; a file that cannot be made unticks the box again.
    ''' </summary>
    Private Sub chkDataLogging_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDataLogging.CheckedChanged
        m_blnDataLogging = False
        If chkDataLogging.Checked Then
            m_blnDataLogging = DataLogging.StartDataLogging()
            If Not m_blnDataLogging Then chkDataLogging.Checked = False
        End If
    End Sub

#End Region

#Region " Readings "

    ''' <summary>
    ''' Each reading from the unit goes to the open plot windows and, while logging, into the log
    ''' file as one line in the order of its header: Input A, Input B, Equation, then 1 or 0 for
    ''' Alarm, Dig 1, Dig 2, Relay 1 and Relay 2.
    ''' </summary>
    Friend Sub PlotAndLogTachStatus()
        Dim shtStatus As Short = TachComm.intStatusBits
        Dim blnAlarm As Boolean = (shtStatus And TachComm.ALARM_STATUS) <> 0

        If m_frmPlotA IsNot Nothing Then m_frmPlotA.UpdatePlotInputA(TachComm.dblInputA, blnAlarm)
        If m_frmPlotB IsNot Nothing Then m_frmPlotB.UpdatePlotInputB(TachComm.dblInputB, blnAlarm)
        If m_frmPlotEquation IsNot Nothing Then m_frmPlotEquation.UpdatePlotEquation(TachComm.dblEquation, blnAlarm)

        If m_blnDataLogging Then
            Dim strLine As String = String.Join(",", TachComm.dblInputA.ToString(CultureInfo.InvariantCulture), _
                TachComm.dblInputB.ToString(CultureInfo.InvariantCulture), TachComm.dblEquation.ToString(CultureInfo.InvariantCulture))
            Dim shtBit As Short
            For Each shtBit In New Short() {TachComm.ALARM_STATUS, TachComm.DIG1_STATUS, TachComm.DIG2_STATUS, TachComm.RELAY1_STATUS, TachComm.RELAY2_STATUS}
                strLine &= If((shtStatus And shtBit) <> 0, ",1", ",0")
            Next
            If Not DataLogging.UpdateDataLog(strLine) Then chkDataLogging.Checked = False
        End If
    End Sub

#End Region

End Class
