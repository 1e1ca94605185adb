' Handles switch sync request actions: resync, sync or cancel for one record, and schedule
' deletion. Most paths end in ResyncFromSwitch. That method works out a request GUID and a switch
' GUID, first from the model state and then from stored rows, makes sure a request row exists, and
' starts a service process chosen by switch type. Steps share state through the model state's
' HashTable, using the keys "GUID", "SwitchGUID", "SwitchGuidToSync", "SwitchType" and
' "RecordGuid": earlier steps write them and later steps read them. m_UserPrivs must be set before
' a handler runs, because handlers pass its CoreUser on.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.DTO.Table
Imports Unique.CoreBase.Exceptions
Imports System.Runtime.CompilerServices
Imports Unique.CUtil.Message
Imports Unique.Framework.Logging
Imports Unique.CAIRS.Common.Helpers
Imports Unique.Framework.Logging.Data

Public Class SwitchSyncRequest
    Inherits DAOBase

    ''' <summary>
    ''' Replaced by Settings each time a new instance is constructed.
    ''' </summary>
    Private Shared m_actionClass As CAIRS.Common.Actions.SwitchSyncRequest

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New CAIRS.Common.Actions.SwitchSyncRequest
        Dim helper = New DAOBaseHelper(m_actionClass, "Switch Sync Request")
        Dim schema = New CAIRS.Common.Schema.SwitchSyncRequest()
        helper.SourceSchema = schema
        helper.Displays.InsertUpdate = "SwitchSyncRequest.InsertUpdate"
        helper.Displays.ListClass = New Display.Keys.SwitchSyncRequest.DisplayList
        Return helper
    End Function

#Region "Custom Code"

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

        ' "SyncCancelSpecificRecord" and "CancelSchedule" share a handler, so both keys run the
        ' same pending-change cancellation.
        Select Case p_modelState.ActionKey
            Case "SwitchSyncRequest.INSERT.ResyncFromSwitch"
                ResyncFromSwitch(p_modelState)
            Case "SwitchSyncRequest.INSERT.SyncSpecificRecord"
                SyncSpecificRecord(p_modelState)
            Case "SwitchSyncRequest.INSERT.SyncCancelSpecificRecord"
                SyncCancelSpecificRecord(p_modelState)
            Case "SwitchSyncRequest.DELETE.SetSchedule"
                SyncScheduleDelete(p_modelState)
            Case "SwitchSyncRequest.DELETE.CancelSchedule"
                SyncCancelSpecificRecord(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    ''' <summary>
    ''' Lets other code run schedule deletion with privileges it supplies; they are assigned before
    ''' the call because the private overload reads m_UserPrivs.CoreUser.
    ''' </summary>
    Friend Shared Sub SyncScheduleDelete(p_modelState As ModelState, p_userPrivs As Privileges)
        Dim mgrCaller = New SwitchSyncRequest
        mgrCaller.m_UserPrivs = p_userPrivs
        mgrCaller.SyncScheduleDelete(p_modelState)
    End Sub
    Private Sub SyncScheduleDelete(p_modelState As ModelState)

        ' When a service process is already being managed for this model state, the pending-record
        ' cleanup is skipped entirely and control goes straight to the resync.
        If CAIRS.Common.Helpers.DAOCore.CESServiceManager.StartAndMonitorCESProcess.IsManagingCESProcess(p_modelState) Then
            'Ignore the pending record cleanup and the data in the model state since we are now supposed to do a sync now operation.
            ResyncFromSwitch(p_modelState)
        Else

            PendingChangesUpdater.SyncScheduleDelete(p_modelState, m_UserPrivs.CoreUser, Nothing, Nothing, True)


            Dim runSettings = Framework.Logging.Model.PendingRunSettings.GetFromModelState(p_modelState)
            ' The RunFromLORVEBEX flag is written whether or not a sync starts here.
            p_modelState.HashTable("CESMonitor.RunFromLORVEBEX") = runSettings.ShouldSyncNow

            If runSettings.ShouldSyncNow Then
                p_modelState.HashTable("CESMonitor.SubActionName") = "SetProcessToRunNow"
                ' "RecordGuid" keeps a copy of the incoming GUID because ResyncFromSwitch reads
                ' "GUID" as its request reference.
                p_modelState.HashTable("RecordGuid") = p_modelState.HashTable("GUID")
                ResyncFromSwitch(p_modelState)
            End If

        End If

    End Sub

    Private Sub SyncCancelSpecificRecord(p_modelState As ModelState)

        PendingChangesUpdater.SyncCancelSpecificRecord(p_modelState, m_UserPrivs.CoreUser)

    End Sub

    Private Sub SyncSpecificRecord(p_modelState As ModelState)

        ' An empty GUID means no request exists yet, so a new user-initiated request is built
        ' below; any other value is treated as an existing request GUID.
        Dim syncRecordGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        'ModelState cleanup to remove potential conflicts
        If p_modelState.HashTable.ContainsKey("SwitchGUID") AndAlso Not p_modelState.HashTable.ContainsKey("SwitchGuidToSync") Then
            p_modelState.HashTable("SwitchGuidToSync") = p_modelState.HashTable("SwitchGUID")
        End If

        If syncRecordGuid = Guid.Empty Then
            'Need to set our pending change record for user-initiated action.
            SyncCancelSpecificRecord(p_modelState)

            Framework.Logging.Model.PendingChangesModel.SaveFromModelState(p_modelState, m_UserPrivs.CoreUser)

            ' The model state must carry a request wrapper under "SwitchSyncRequest"; another type
            ' there makes DirectCast throw, and a missing entry fails on the .DTO access below.
            Dim syncRequestWrapper = DirectCast(p_modelState.HashTable("SwitchSyncRequest"), DTO.Model.DTOStateWrapper(Of DTO.Table.SwitchSyncRequest.DTOBasic))

            ' An empty DTO GUID marks a request that has not been saved yet, so it is started as
            ' new and stamped with the current time.
            If syncRequestWrapper.DTO.GUID = Guid.Empty Then
                syncRequestWrapper.StartNew(True)
                syncRequestWrapper.DTO.RequestDateandTime = DateTime.Now
            End If

            If syncRequestWrapper.HasAnyChanges Then
                ' The request is saved only when the wrapper reports changes, so an unchanged
                ' existing request is not written again.
                syncRequestWrapper.SaveAndAccept()
            End If
            ' The saved request's GUID is placed in "GUID" so that ResyncFromSwitch uses this
            ' request instead of inserting another.
            p_modelState.HashTable("GUID") = syncRequestWrapper.DTO.GUID

            ' A request that has a schedule time is only saved here, and no sync is started.
            If Not syncRequestWrapper.DTO.ScheduleDateandTime.HasValue Then
                'Switch has already been activated, so we force an immediate sync event.
                ResyncFromSwitch(p_modelState)
            End If


        Else
            ResyncFromSwitch(p_modelState)
        End If

    End Sub

    ''' <summary>
    ''' Fills the request's switch GUID from the row it targets: SyncRecordTable picks the DTO type
    ''' and SyncRecordGUID is the key. A null SyncRecordGUID fails at .Value, and an unlisted table
    ''' name throws with that name in the message.
    ''' </summary>
    Private Sub SyncSpecificRecord_SetSwitchGuid(dtoRequest As DTO.Table.SwitchSyncRequest.DTOBasic)
        Dim syncImpactedGuid = dtoRequest.SyncRecordGUID.Value
        Select Case dtoRequest.SyncRecordTable
            Case "CALTETIXAddress"
                dtoRequest.SwitchGUID = DAODataCommand.CommonQuery(Of DTO.Table.CALTETIXAddress.DTOBasic).Single(syncImpactedGuid).SwitchGUID
            Case "CALTETIXEmergencyGroup"
                dtoRequest.SwitchGUID = DAODataCommand.CommonQuery(Of DTO.Table.CALTETIXEmergencyGroup.DTOBasic).Single(syncImpactedGuid).SwitchGUID
            Case "CALTETIXPickupGroup"
                dtoRequest.SwitchGUID = DAODataCommand.CommonQuery(Of DTO.Table.CALTETIXPickupGroup.DTOBasic).Single(syncImpactedGuid).SwitchGUID
            Case "CALTETIXProfile"
                dtoRequest.SwitchGUID = DAODataCommand.CommonQuery(Of DTO.Table.CALTETIXProfile.DTOBasic).Single(syncImpactedGuid).SwitchGUID
            Case "CALTETIXStation"
                dtoRequest.SwitchGUID = DAODataCommand.CommonQuery(Of DTO.Table.CALTETIXStation.DTOBasic).Single(syncImpactedGuid).SwitchGUID
            Case "CALTETIXTelephonyArea"
                dtoRequest.SwitchGUID = DAODataCommand.CommonQuery(Of DTO.Table.CALTETIXTelephonyArea.DTOBasic).Single(syncImpactedGuid).SwitchGUID
            Case "CALTETIXUser"
                dtoRequest.SwitchGUID = DAODataCommand.CommonQuery(Of DTO.Table.CALTETIXUser.DTOBasic).Single(syncImpactedGuid).SwitchGUID
            Case "CALTETIXZone"
                dtoRequest.SwitchGUID = DAODataCommand.CommonQuery(Of DTO.Table.CALTETIXZone.DTOBasic).Single(syncImpactedGuid).SwitchGUID
            Case "StandardSetDevice"
                dtoRequest.SwitchGUID = DAODataCommand.CommonQuery(Of DTO.Table.StandardSetDevice.DTOBasic).Single(syncImpactedGuid).SwitchGUID
            Case "BulkImportProject"
                ' For a bulk import project, the default row is found by its project GUID field,
                ' not by its own key.
                Dim importProjectDefault = DAODataCommand.CommonQuery(Of DTO.Table.BulkImportProjectStandardSetDefault.DTOBasic).Single(syncImpactedGuid, DTO.Table.BulkImportProjectStandardSetDefault.SchemaDef.FdBulkImportProjectGUID)
                dtoRequest.SwitchGUID = importProjectDefault.SwitchGUID
            Case Else
                Throw New ApplicationException("Sync not supported for data source, " & dtoRequest.SyncRecordTable)
        End Select
    End Sub

    ''' <summary>
    ''' Returns the request GUID from "GUID"; when that is empty, it falls back to the
    ''' pending-changes request and writes that GUID back into "GUID". It returns Guid.Empty when
    ''' neither source has one.
    ''' </summary>
    Private Function ResyncFromSwitch_ResolveRequestGUID(p_modelState As ModelState) As Guid
        Dim p_requestGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        If p_requestGUID = Guid.Empty Then
            Dim requestWrapper = PendingChangesUpdater.GetRequestFromModelState(p_modelState)
            If requestWrapper IsNot Nothing Then
                p_requestGUID = requestWrapper.DTO.GUID
                p_modelState.HashTable("GUID") = p_requestGUID
            End If
        End If
        Return p_requestGUID
    End Function

    ''' <summary>
    ''' Example: "GUID" empty, "SwitchGUID" = S, "SwitchType" = 12 means a new request row for S is
    ''' inserted, "GUID" is set to it, and the first service branch runs.
    ''' </summary>
    Private Sub ResyncFromSwitch(p_modelState As ModelState)

        'p_requestGUID is our reference record used to track all of the profile triggered sync events.
        Dim p_requestGUID As Guid = ResyncFromSwitch_ResolveRequestGUID(p_modelState)
        Dim p_switchGUID As Guid = GetSwitchGuid(p_modelState)

        ' With no switch GUID in the model state, the switch comes from the stored request row and
        ' is cached under "SwitchGUID"; with neither a switch nor a request, the sync fails.
        If p_switchGUID = Guid.Empty Then
            If p_requestGUID <> Guid.Empty Then
                Dim requestDTO = DAODataCommand.CommonQuery(Of DTO.Table.SwitchSyncRequest.DTOBasic).Single(p_requestGUID)
                p_switchGUID = requestDTO.SwitchGUID
                p_modelState.HashTable("SwitchGUID") = p_switchGUID
            Else
                Throw New Exception("No switch or request reference found.  Sync failed.")
            End If
        End If

        ' The permission check runs before the insert below, so it comes before any new request
        ' row is created.
        VerifySwitchPermission(p_switchGUID)

        ' A request row is created only when none was resolved; its new GUID is written back to
        ' "GUID" for later steps.
        If p_requestGUID = Guid.Empty Then
            Dim dtoReq As New DTO.Table.SwitchSyncRequest.DTOBasic
            dtoReq.GUID = Guid.NewGuid
            dtoReq.RequestDateandTime = Date.Now
            dtoReq.SwitchGUID = p_switchGUID
            DAODataCommand.CommonTableQuery(Of DTO.Table.SwitchSyncRequest.DTOBasic).Insert(dtoReq)
            p_modelState.HashTable("GUID") = dtoReq.GUID
        End If

        ' Switch type codes pick the service: 12 CALTETIX, 9 Cisco, 11 AS5300, 5 Avaya. Any other
        ' type throws.
        Select Case GetSwitchType(p_modelState, p_switchGUID)
            Case 12
                ' Each branch passes a display name and a service key to ManageCESProcessBase.
                ManageCESProcessBase(p_modelState, "CALTETIX Switch Sync", "WindowService.CALTETIXSwitchSync")
            Case 9
                ManageCESProcessBase(p_modelState, "Cisco Switch Sync", "WindowService.CiscoSwitchSync")
            Case 11
                ManageCESProcessBase(p_modelState, "AS5300 Switch Sync", "WindowService.AS5300SwitchSync")
            Case 5
                ManageCESProcessBase(p_modelState, "Avaya Data Sync", "WindowService.AvayaDataSync")

            Case Else

                Throw New ApplicationException("Unsupported switch type for VoIP switch sync.  Please use the sync specific to the current switch type.")

        End Select

    End Sub

    ''' <summary>
    ''' Example: "SwitchGUID" yields Guid.Empty and "SwitchGuidToSync" holds G, so the method
    ''' returns G.
    ''' </summary>
    Private Function GetSwitchGuid(p_modelState As ModelState) As Guid
        Dim switchGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("SwitchGUID"))
        If switchGuid = Guid.Empty AndAlso p_modelState.HashTable.ContainsKey("SwitchGuidToSync") Then
            switchGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("SwitchGuidToSync"))
        End If
        Return switchGuid
    End Function

    ''' <summary>
    ''' The switch type is cached in the model state, so a value already under "SwitchType" (for
    ''' example 12) is returned without a query; otherwise the switch row is loaded once and its
    ''' type is stored.
    ''' </summary>
    Private Function GetSwitchType(p_modelState As ModelState, switchGuid As Guid) As Byte
        Dim switchType = ConvHelper.TryByte(p_modelState.HashTable("SwitchType"))
        If Not switchType.HasValue Then
            Dim switchInfodto = DAODataCommand.CommonQuery(Of DTO.Table.Switch.DTOBasic).Single(switchGuid)
            switchType = switchInfodto.SwitchType
            p_modelState.HashTable("SwitchType") = switchType.Value
        End If
        Return switchType.Value
    End Function

#End Region

End Class
