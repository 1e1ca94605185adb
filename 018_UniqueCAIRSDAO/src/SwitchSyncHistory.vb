' Provides data access for switch sync history and adds one action, which opens the latest history
' record for a sync schedule. Given a schedule GUID, it looks up the schedule's last-runtime row,
' swaps the model state's "GUID" for that row's history GUID, and then runs the standard select.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table.SwitchSyncScheduleLastRuntime
Imports Unique.Framework
Imports Unique.CoreBase.Exceptions

Public Class SwitchSyncHistory
    Inherits DAOBase

    ''' <summary>
    ''' Replaced by Settings each time a new instance is constructed.
    ''' </summary>
    Private Shared m_actionClass As CAIRS.Common.Actions.SwitchSyncHistory

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New CAIRS.Common.Actions.SwitchSyncHistory
        Dim helper = New DAOBaseHelper(m_actionClass, "Switch Sync History")
        Dim schema = New CAIRS.Common.Schema.SwitchSyncHistory()
        helper.SourceSchema = schema
        helper.Displays.InsertUpdate = "SwitchSyncHistory.InsertUpdate"
        helper.Displays.ListClass = New Display.Keys.SwitchSyncHistory.DisplayList

        Return helper
    End Function

#Region "Custom Code"

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

        Select Case p_modelState.ActionKey
            Case "SwitchSyncHistory.SELECT.ForScheduleMain"
                SelectForScheduleMain(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    ''' <summary>
    ''' On entry, "GUID" holds a schedule GUID, not a history GUID.
    ''' </summary>
    Private Sub SelectForScheduleMain(p_modelState As ModelState)
        Dim schedGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        ' The last-runtime row is found by its schedule GUID field, not by its own key.
        Dim lastRuntimeDto = DAODataCommand.CommonQuery(Of DTOBasic).TrySingle(schedGuid, SchemaDef.FdSwitchSyncScheduleGUID)
        If lastRuntimeDto Is Nothing Then Throw New InformationMessageException("There is no sync history for this schedule.")
        ' The model state's "GUID" is overwritten with the history GUID so that DoSelect loads the
        ' history record; after the call, callers see the history GUID there.
        p_modelState.HashTable("GUID") = lastRuntimeDto.SwitchSyncHistoryGUID
        DoSelect(p_modelState)
    End Sub

#End Region

End Class
