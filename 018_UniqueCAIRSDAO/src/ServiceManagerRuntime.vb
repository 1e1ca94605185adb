' Data access for service manager run records, with custom actions to list all processes, start
' and monitor a named process, and cancel one manager's processes. ManageCustomActionKey matches
' literal action-key strings. Starting is handed to StartAndMonitorCESProcess, while cancelling
' deletes run rows and records a cancellation row for the manager.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Helpers.DAOCore.CESServiceManager
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Public Class ServiceManagerRuntime : Inherits DAOBase

#Region "  data  "

    Private Shared m_actionClass As Common.Actions.ServiceManagerRuntime
#End Region

#Region "  Create "

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.ServiceManagerRuntime
        Dim helper As DAOBase.DAOBaseHelper
        helper = New DAOBase.DAOBaseHelper(m_actionClass, "Service Manager Runtime")
        ' Run rows are tied to a parent through the field name that the single-run list display
        ' declares, and that display is also the default list class.
        helper.ParentGuidFieldName = m_actionClass.DisplayRunSingleList.ParentGUIDFieldName
        helper.SourceSchema = New Common.Schema.ServiceManagerRunTime
        helper.Displays.ListClass = m_actionClass.DisplayRunSingleList
        Return helper
    End Function

#End Region

#Region "  Relationship Code Above This Point   "

#Region "  Manage   "
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)

        Select Case p_modelState.ActionKey
            ' The all-process list uses a separate display from the single-run default.
            Case "ServiceManagerRuntime.LIST.AllProcess"
                MyBase.DoList(p_modelState, m_actionClass.DisplayRunAllList, True)
            Case "ServiceManagerRuntime.UPDATE.ManageCESProcess"
                ' The process name must be present in the model state; calling ToString on an
                ' absent entry throws.
                Dim processName As String = p_modelState.HashTable("ServiceManagerProcessesName").ToString
                Dim cesStart As New StartAndMonitorCESProcess(processName, p_modelState)
                cesStart.ManageService()
            Case "ServiceManagerRuntime.DELETE.CancelCESProcess"
                DoCancelCESProcess(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    Private Sub DoCancelCESProcess(ByVal p_modelState As Utilities.ModelState)

        Dim managerGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))


        ' Selects every run row whose ServiceManagerGUID equals the request's "GUID" and deletes
        ' those rows one at a time.
        Dim selectStartCesProcessesList As List(Of DTO.Table.ServiceManagerRunTime.DTOBasic) = DAODataCommand.CommonQuery(Of DTO.Table.ServiceManagerRunTime.DTOBasic).List(managerGUID, "ServiceManagerGUID")

        For Each itm As DTO.Table.ServiceManagerRunTime.DTOBasic In selectStartCesProcessesList
            DAODataCommand.CommonTableQuery(Of DTO.Table.ServiceManagerRunTime.DTOBasic).Delete(itm)
        Next

        ' A cancellation row is inserted only when none exists for this manager, so repeating the
        ' cancel adds no second row.
        Dim fromInsert As DTO.Table.ServiceManagerCancellation.DTOBasic = DAODataCommand.CommonQuery(Of DTO.Table.ServiceManagerCancellation.DTOBasic).TrySingle(managerGUID, "ServiceManagerGUID")
        If fromInsert Is Nothing Then
            fromInsert = New DTO.Table.ServiceManagerCancellation.DTOBasic
            fromInsert.ServiceManagerGUID = managerGUID
            DAODataCommand.CommonTableQuery(Of DTO.Table.ServiceManagerCancellation.DTOBasic).Insert(fromInsert)
        End If

    End Sub

#End Region
#End Region
End Class
