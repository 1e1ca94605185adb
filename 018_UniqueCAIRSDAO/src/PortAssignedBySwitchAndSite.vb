' Configures a data-access object over the view of ports assigned by switch and site and adds no
' behaviour of its own. The constructor hands the base class the settings that Settings builds.
' Rows sort on Label and hang under a parent through CrossConnectGUID. Each standard action
' (select, insert, update, delete, list, insert-begin) and each display is bound to a key prefixed
' with the view name.
Imports Unique.Utilities.Search
Imports Unique.UtilityBase
Imports Unique.UtilityBase.Model
Imports Unique.Utilities
Imports System.Linq
Imports System.Data.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.Base
Imports Unique.CAIRS.Common
Imports Unique.CUtil


Imports ViewSchema = Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema

Public Class PortAssignedBySwitchAndSite
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim modState As New DAOBase.DAOBaseHelper("Port Assigned", DAOBase.DAOBaseHelper.Options.None)
        modState.PrimarySortField = ViewSchema.PortAssignedBySwitchAndSite.Fields.Label.ToString
        modState.SourceSchema = New ViewSchema.PortAssignedBySwitchAndSite
        modState.ParentGuidFieldName = ViewSchema.PortAssignedBySwitchAndSite.Fields.CrossConnectGUID.ToString

        modState.Actions.SelectKey = "PortAssignedBySwitchAndSite.SELECT"
        modState.Actions.InsertKey = "PortAssignedBySwitchAndSite.INSERT"
        modState.Actions.DeleteKey = "PortAssignedBySwitchAndSite.DELETE"
        modState.Actions.UpdateKey = "PortAssignedBySwitchAndSite.UPDATE"
        modState.Actions.ListKey = "PortAssignedBySwitchAndSite.LIST"
        modState.Actions.InsertBeginKey = "PortAssignedBySwitchAndSite.INSERT.BEGIN"

        modState.Displays.InsertUpdate = "PortAssignedBySwitchAndSite.InsertUpdate"
        modState.Displays.List = "PortAssignedBySwitchAndSite.List"

        Return modState
    End Function

End Class
