' Shows a designer-built form whose constructor only runs InitializeComponent.
#Region "Option Statements"
Option Explicit On
Option Strict On
Option Infer Off
#End Region

#Region "Imports Statements"
#End Region

Public Class FrmCalculator


#Region "Constructor"
    Public Sub New()
        Me.InitializeComponent()
    End Sub
#End Region

End Class
