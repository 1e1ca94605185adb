' Provides a list-only data-access object over the pending scripts sets view, with newest-updated
' rows first.
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.ActionBase
Imports Unique.Framework
Imports Unique.Utilities

Public Class PendingScriptsSets
    Inherits DAOBase

#Region "Constructors"

    Public Sub New()
        MyBase.New(Settings())

    End Sub

#End Region

#Region "Shared Methods"

    Private Shared Function Settings() As DAOBaseHelper
        ' No shared action field is kept; the action instance is created inline and held only by
        ' the helper.
        Dim helper = New DAOBaseHelper(New CAIRS.Common.Actions.PendingScriptsSets(), "PendingScriptsSets")
        ' Produces "LastUpdatedActualDate DESC", since ToString on the enum member gives its name;
        ' the most recently updated rows come first.
        helper.PrimarySortField = CAIRS.Common.Schema.View.PendingScriptsSets.Fields.LastUpdatedActualDate.ToString + " DESC"
        helper.SourceSchema = New CAIRS.Common.Schema.View.PendingScriptsSets
        helper.Displays.List = "PendingScriptsSets.List"
        Return helper
    End Function

#End Region

End Class
