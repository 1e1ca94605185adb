' Data access for switch expansion modules: rows go through the ExpansionModule schema, and the
' list display class comes from the action class. No insert/update display key is assigned here.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Localization.Localizer

Public Class SwitchExpansionModule : Inherits DAOBase
    ''' <summary>
    ''' Shared across instances and replaced by Settings on each construction.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.SwitchExpansionModule
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.SwitchExpansionModule
        Dim result As New DAOBaseHelper(m_actionClass, "Switch Expansion Module")
        result.SourceSchema = New Schema.ExpansionModule
        result.Displays.ListClass = m_actionClass.DisplayList
        Return result
    End Function

End Class
