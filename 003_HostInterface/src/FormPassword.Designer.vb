Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FormPassword
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents EditStringSecurityCode As Solvonex.Instrumentation.Standard.EditString
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.EditStringSecurityCode = New Solvonex.Instrumentation.Standard.EditString
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Security Code:"
        '
        'EditStringSecurityCode
        '
        Me.EditStringSecurityCode.LoadingBegin()
        Me.EditStringSecurityCode.Location = New System.Drawing.Point(128, 104)
        Me.EditStringSecurityCode.MaxLength = 8
        Me.EditStringSecurityCode.Name = "EditStringSecurityCode"
        Me.EditStringSecurityCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.EditStringSecurityCode.TabIndex = 1
        Me.EditStringSecurityCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.EditStringSecurityCode.Value.AsString = ""
        Me.EditStringSecurityCode.LoadingEnd()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(61, 168)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(157, 168)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'FormPassword
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 273)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.EditStringSecurityCode)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FormPassword"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Security Code Required"
        Me.ResumeLayout(False)

    End Sub

End Class
