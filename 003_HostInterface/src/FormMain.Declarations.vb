#Region " Imports "

Imports System.Drawing.Printing
Imports System.Math
Imports BinaryConvertor

Imports Solvonex.Instrumentation.Standard
Imports Solvonex.Instrumentation.Professional
Imports Solvonex.Instrumentation.Plotting

Imports Common.Constants
Imports Common.Structures
Imports Common.FunctionStrings
Imports Common.XmlFileIO
Imports Common.ApplicationDiagnostics.SystemLogging
Imports Common.FileOps
Imports Common.ApplicationConstants
Imports Common.Formulas

#End Region

Partial Public Class FormMain
	Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

End Class
