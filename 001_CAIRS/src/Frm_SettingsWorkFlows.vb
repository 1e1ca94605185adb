' Provides a menu form whose overrides do nothing: DoAction ignores every key, GetUltraGrid
' returns Nothing and SetViews returns False whatever testOnly is.
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports CAIRS.DAO

Public Class Frm_SettingsWorkFlows
    Inherits CAIRSMenuForm

    Public Overrides Sub DoAction(ByVal actionKey As String)

    End Sub

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Base construction runs before InitializeComponent, with the menu arguments passed
        ' straight through.
        MyBase.New(e)
        InitializeComponent()
    End Sub

    Public Overrides Function GetUltraGrid() As UltraGrid
        Return Nothing
    End Function

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        Return False
    End Function
End Class
