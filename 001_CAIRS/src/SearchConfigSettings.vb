' Plain holder of four String and two Boolean auto-properties with no logic; unset, each String is
' Nothing and each Boolean False.
Imports System.Drawing.Design
Imports System.IO
Imports GN_WizardFramework
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows

Public Class SearchConfigSettings
    Public Property Server As String
    Public Property Database As String
    Public Property User As String
    Public Property JTDC As Boolean
    Public Property IntegratedSecurity As Boolean
    ''' <summary>
    ''' Inside this class, unqualified Path means this property, so System.IO.Path members need
    ''' qualifying.
    ''' </summary>
    Public Property Path As String
End Class
'END CLASS DEFINITION SearchConfigSettings
