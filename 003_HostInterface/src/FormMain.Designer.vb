Partial Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuProgramDatabaseSave As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblInputAType As System.Windows.Forms.Label
    Friend WithEvents lblAvgPeriod As System.Windows.Forms.Label
    Friend WithEvents lblAveraging As System.Windows.Forms.Label
    Friend WithEvents lblInputBType As System.Windows.Forms.Label
    Friend WithEvents ModeComboBoxMeterMode As Solvonex.Instrumentation.Standard.ModeComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnResetCtrA As System.Windows.Forms.Button
    Friend WithEvents btnResetCtrB As System.Windows.Forms.Button
    Friend WithEvents rtbDebugOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents DisplayStringLogFilePath As Solvonex.Instrumentation.Standard.DisplayString
    Friend WithEvents lblDiagnosticsDig2 As System.Windows.Forms.Label
    Friend WithEvents lblDiagnosticsDig1 As System.Windows.Forms.Label
End Class
