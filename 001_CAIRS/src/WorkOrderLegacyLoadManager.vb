' Loads work-order data through the controller and keeps per-instance caches of it: related
' records, component records by GUID, user lists by work center within one site, and empty
' component display schemas by type. InInitialLoad governs caching. Outside the initial load
' caching is off for related records and component records, and user lists and schemas are looked
' up in the cache but no longer added to it. During the initial load, the action seeker's
' DisableOrderCache flag decides. Controller failures are rethrown with a message naming what
' failed to load.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.ClientFacade
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities

Public Class WorkOrderLegacyLoadManager
  Public Property InInitialLoad As Boolean
  ''' <summary>
  ''' True outside the initial load; during it, follows FrmActionSeeker.DisableOrderCache.
  ''' </summary>
  Private ReadOnly Property DisableCache As Boolean
    Get
      If Not InInitialLoad Then Return True
      Return FrmActionSeeker.DisableOrderCache
    End Get
  End Property
  ''' <summary>
  ''' A single cached table, not keyed by work order; while cached it is returned for any GUID
  ''' passed in.
  ''' </summary>
  Private m_dtRelatedRecords As DataTable
  Public Function GetRelatedRecords(workOrderGuid As Guid) As DataTable
    If m_dtRelatedRecords Is Nothing OrElse DisableCache Then
      Dim model As New ModelState("WorkOrder.SELECT.GETRELATEDRECORDS")
      model.HashTable.Add("WorkOrderGUID", workOrderGuid)
      Try
        WinController.TransferControl(model)
      Catch ex As Exception
        Throw New Exception("Can't update related records.  Call administrator", ex)
      End Try
      Dim ds As DataSet = DirectCast(model.HashTable("DataSet"), DataSet)
      ' Takes the table named after WorkOrderCompLastActionView from the returned DataSet.
      m_dtRelatedRecords = ds.Tables(NameOf(Unique.CAIRS.Common.Schema.View.WorkOrderCompLastActionView).ToString)
    End If
    Return m_dtRelatedRecords
  End Function
  Public Sub ResetRelatedRecords()
    ' Ignored during the initial load, so the cached table persists through it.
    If InInitialLoad Then Exit Sub
    m_dtRelatedRecords = Nothing
  End Sub
  Private ReadOnly DictComponentRecord As New Dictionary(Of Guid, ModelState)
  Public Function LoadComponentRecord(actionKeySelect As String, recordGuid As Guid, componentString As String) As ModelState
    Dim result As ModelState = Nothing
    ' The dictionary is consulted only when caching is on; AndAlso skips the lookup otherwise.
    Dim blnLoadFromCache As Boolean = Not DisableCache AndAlso DictComponentRecord.TryGetValue(recordGuid, result)
    If Not blnLoadFromCache Then
      result = New ModelState(actionKeySelect)
      result.HashTable.Add("GUID", recordGuid)
      Try
        WinController.TransferControl(result)
      Catch ex As Exception
        Throw ComponentDisplayNotLoadedException(componentString, ex)
      End Try
      If Not DisableCache Then
        ' Stores the whole ModelState, so later callers with the same GUID get this same instance.
        DictComponentRecord(recordGuid) = result
      End If
    End If
    Return result
  End Function
  Private m_siteGuid As Guid
  Private ReadOnly DictUserList As New Dictionary(Of Guid, List(Of Unique.Framework.Security.Model.ModelUserDisplay))
  Public Function LoadUserList(workCenterInfo As clsWorkCenter) As List(Of Unique.Framework.Security.Model.ModelUserDisplay)
    Dim siteGuid As Guid = workCenterInfo.WorkOrder.WorkOrderInfo.SiteGUID
    ' Switching site empties all cached user lists, since each list is loaded for a site as well
    ' as a work center.
    If m_siteGuid <> siteGuid Then
      DictUserList.Clear()
      m_siteGuid = siteGuid
    End If
    Dim result As List(Of Unique.Framework.Security.Model.ModelUserDisplay) = Nothing
    ' The lookup runs even when caching is off; entries are added only when it is on.
    Dim blnLoadFromCache As Boolean = DictUserList.TryGetValue(workCenterInfo.WorkCenterGUID, result)
    If Not blnLoadFromCache Then
      Dim modelsUsers As New ModelState("WorkCenter.LIST.Users")
      modelsUsers.HashTable.Add("WorkCenterGUID", workCenterInfo.WorkCenterGUID)
      modelsUsers.HashTable.Add("Site_GUID", siteGuid)
      Try
        WinController.TransferControl(modelsUsers)
      Catch ex As Exception
        Throw New Exception("Can't get email list, notify system administrator please." & ex.ToString)
      End Try
      result = DirectCast(modelsUsers.HashTable("BTO"), List(Of Unique.Framework.Security.Model.ModelUserDisplay))
      If Not DisableCache Then
        DictUserList(workCenterInfo.WorkCenterGUID) = result
      End If
    End If
    ' ToList hands each caller a new list, so changes to it don't reach the cached one.
    Return result.ToList
  End Function
  Private ReadOnly DictComponentSchema As New Dictionary(Of String, ModelState)
  Public Function LoadComponentDisplaySchema(componentType As String) As ModelState
    Dim modelSchema As ModelState = Nothing
    ' Read from the cache regardless of DisableCache; stored only when caching is on.
    Dim blnLoadFromCache As Boolean = DictComponentSchema.TryGetValue(componentType, modelSchema)
    If Not blnLoadFromCache Then
      modelSchema = New ModelState("WorkOrder.SELECT.EMPTYRECORD")
      modelSchema.HashTable.Add("Component", componentType)
      Try
        WinController.TransferControl(modelSchema)
        Dim dsCont As DataSet = DirectCast(modelSchema.HashTable("DataSet"), DataSet)
        Dim dtDisplayData As DataTable = dsCont.Tables(0)
        ' The two display columns go in at ordinals 0 and 1 before caching, so cached schemas
        ' already hold them.
        AddExtraColumnsNoData(dtDisplayData)
        dsCont.EnforceConstraints = False
      Catch ex As Exception
        Throw ComponentDisplayNotLoadedException(componentType, ex)
      End Try
      If Not DisableCache Then
        DictComponentSchema(componentType) = modelSchema
      End If
    End If
    ' Each call gets a fresh ModelState with DataSets deep-copied, so one caller's edits don't
    ' reach the cached schema; other entries are assigned as they are.
    Dim result As New ModelState(modelSchema.ActionKey)
    For Each entry As DictionaryEntry In modelSchema.HashTable
      If TypeOf entry.Value Is DataSet Then
        result.HashTable(entry.Key) = DirectCast(entry.Value, DataSet).Copy
      Else
        result.HashTable(entry.Key) = entry.Value
      End If
    Next
    Return result
  End Function
  Private Sub AddExtraColumnsNoData(ByRef p_dtDisplayData As DataTable)
    p_dtDisplayData.Columns.Add("Deleted", GetType(String)).SetOrdinal(0)
    p_dtDisplayData.Columns.Add("Name or Number", GetType(String)).SetOrdinal(1)
  End Sub
  ''' <summary>
  ''' Shared message for component load failures, wrapping the controller's exception as
  ''' InnerException.
  ''' </summary>
  Friend Function ComponentDisplayNotLoadedException(component As String, innerEx As Exception) As ApplicationException
    Return New ApplicationException("display information not loaded for component type, '" & component & "'", innerEx)
  End Function
End Class
