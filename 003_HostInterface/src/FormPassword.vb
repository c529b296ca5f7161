' Dialog that accepts the typed code if it equals either the system or the factory security code
' held by the main form; otherwise it warns, refocuses the field and stays open.
Option Strict Off
Option Explicit On


Public Class FormPassword

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Check for valid security code
        If (EditStringSecurityCode.Value.AsString <> FormMain.DefInstance.strSystemSecurityCode) And (EditStringSecurityCode.Value.AsString <> FormMain.DefInstance.strFactorySecurityCode) Then
            MsgBox("Invalid Security Code", MsgBoxStyle.Exclamation, "Security Code Error")
            EditStringSecurityCode.Focus()
            Return
        End If
        ' OK tells a ShowDialog caller the code was accepted.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
