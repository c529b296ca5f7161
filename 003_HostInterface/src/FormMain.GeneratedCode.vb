Option Strict On
Option Explicit On
Imports BinaryConvertor
Imports Solvonex.Instrumentation

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
