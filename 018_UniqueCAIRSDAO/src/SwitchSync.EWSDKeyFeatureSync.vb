Imports Unique.Utilities
Imports Unique.Utilities.Database
Imports Unique.Utilities.Search
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.SystemServices
Imports Unique.Utilities.Validate

Partial Public Class SwitchSync
  Implements IDAOHandler


#Region "Variable Declaration"
#End Region


#Region "EWSD"

  Private Sub Do_EWSD_PortDeleteRecords(ByVal p_modelState As ModelState)

    Dim portGUID As Guid = CType(p_modelState.HashTable.Item("portGUID"), Guid)
    Dim guid As Guid = CType(p_modelState.HashTable.Item("GUID"), Guid)
    Dim switchGUID As Guid = CType(p_modelState.HashTable.Item("SwitchGUID"), Guid)
    Dim portName As String = CStr(p_modelState.HashTable.Item("PortName"))

    'One last check. Make sure that this port isn't assigned to an app
    'conduit.

    Dim dtTmpSet As DataTable = GetSetMain_PortGUID(portGUID)

    ' Deletion is refused while any set still references the port. The throw comes before any
    ' log entry or delete, so nothing is changed.
    If dtTmpSet.Rows.Count > 0 Then

      Dim oSetMain As New Common.Schema.SetMain
      Dim drTmpSet As DataRow = dtTmpSet.Rows(0)

      Dim setGUID As Guid = CType(drTmpSet(oSetMain.Fn(Common.Schema.SetMain.Fields.GUID)), Guid)

      'We need to get the CAIRS Directory to see this is assigned to
      'First, get the SwitchSyncNSetDeviceList with set guid

      Dim oSwitchSyncNSetList As New Common.Schema.View.SwitchSyncNSetDeviceList
      Dim dtSwitchSyncNsetList As DataTable = GetSwitchSyncNSetDeviceList_SetGUID(setGUID)

      Dim drSwitchSyncNSetList As DataRow = dtSwitchSyncNsetList.Rows(0)

      Dim cairsDirID As String = CStr(drSwitchSyncNSetList(oSwitchSyncNSetList.Fn(Common.Schema.View.SwitchSyncNSetDeviceList.Fields.CAIRSDirectoryID)))

      'It should not happen, but if it does
      Throw New UniqueException(portName & ", port to be deleted is still assigned for this switch on CAIRS directory: " & cairsDirID & ". Port cannot be deleted until assignment is removed.")

    End If

    'Get the port GUID to delete
    Dim oPortDetail As New Common.Schema.PortDetail
    Dim dtPortDetail As DataTable = GetPortDetail_PortGUID(portGUID)

    ' A port missing from PortDetail also stops the delete before anything is logged.
    If dtPortDetail.Rows.Count = 0 Then
      Throw New UniqueException(portName & ", port to be deleted can no longer be found in the database. " & portGUID.ToString & ", GUID does not exist in PortDetail.")
    End If

    ' The port group is read now because the port row is deleted below.
    Dim portGroupGUID As Guid = CType(dtPortDetail.Rows(0)(oPortDetail.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID)), Guid)

    'Delete

    Dim reportStatusCode As Byte = DTO.Table.SwitchRequest.ProcessStatus.SwitchUpdated

    p_modelState.HashTable.Item("StatusCode") = DTO.Table.SwitchRequest.ProcessStatus.SwitchUpdated
    p_modelState.HashTable.Item("RequestDetails") = "Manual"
    ' The sync log entry is saved before any row is deleted, with status SwitchUpdated and
    ' request details Manual.
    SaveDataSyncLog(p_modelState, switchGUID, DTO.Table.SwitchRequest.ProcessStatus.SwitchUpdated, reportStatusCode)

    Dim iSwitchType As Byte = DTO.Table.Switch.SwitchType.EWSD
    p_modelState.HashTable.Add("switchType", iSwitchType)
    p_modelState.HashTable.Add("DELETE", True)
    ' The port detail rows are passed to the import log while they still exist, so the log holds
    ' the values being deleted.
    p_modelState.HashTable.Add("DataTable", dtPortDetail)

    Do_AddToImportLog(p_modelState)

    ' The PortDetail row is deleted first, then the EWSD port sync row named by GUID.
    DeletePortDetail_GUID(portGUID)

    DeleteSwitchSync_EWSD_Port_GUID(guid)

    'Do we delete the port group? There shouldn't be any more ports assigned
    'to this.

    dtPortDetail = GetPortMultipleRecords_GetPortDetail_PortGroup(portGroupGUID)

    ' The group is deleted only when no port rows remain in it. This check runs after the port
    ' delete, so the deleted port is not counted.
    If dtPortDetail.Rows.Count = 0 Then
      DeletePortGroup_GUID(portGroupGUID)
    End If
  End Sub
  Private Sub Do_EWSD_LoadKeyFeature_OutOfSync(ByVal p_modelState As Utilities.ModelState)
    Dim bldDisplay As New DisplayBuilderHelper

    Dim guid As Guid = CType(p_modelState.HashTable.Item("GUID"), Guid)

    Dim sqlOrderBy As String

    Dim completeACLGroup As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(SearchOperator.And)
    completeACLGroup.AddItemToSearch(New Item(Schema.SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID.ToString, "=", guid, DbType.Guid, "", SimpleSqlFunctionType.None))
    ' Out-of-sync means InSync is False or NULL. Either condition is enough, and it is combined
    ' with the switch filter by And.
    Dim inSync As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(SearchOperator.Or)
    inSync.AddItemToSearch(New Item(Schema.SwitchSync_EWSD_Port.Fields.DataSame.ToString, "=", "False", DbType.Boolean, "", SimpleSqlFunctionType.None))
    inSync.AddItemToSearch(New Item(Schema.SwitchSync_EWSD_Port.Fields.DataSame.ToString, " IS ", DBNull.Value, DbType.Boolean, "", SimpleSqlFunctionType.None))
    completeACLGroup.AddGroupToSearch(inSync)

    ' The default order is key map, then button number. DoList_OrderByClause receives it along
    ' with the model state.
    sqlOrderBy = " ORDER BY " & Schema.SwitchSync_EWSD_KeyFeature.Fields.FKMName.ToString
    sqlOrderBy &= ", " & Schema.SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber.ToString

    Dim dao As New DAOBase(Nothing)
    sqlOrderBy = dao.DoList_OrderByClause(p_modelState, sqlOrderBy)

    ' The in-sync and out-of-sync lists use the same display key and differ only in the InSync
    ' filter.
    Dim dsResults As DataSet = bldDisplay.BuildDisplayDataByUserPrivileges("SwitchSync.List.EWSDKEYFEATURESYNC", m_UserPrivs, completeACLGroup, sqlOrderBy, Nothing, Nothing, p_modelState, Nothing, Nothing)

    p_modelState.HashTable.Item("DataSet") = dsResults
  End Sub

  Private Sub Do_EWSD_LoadKeyFeature_InSync(ByVal p_modelState As Utilities.ModelState)
    Dim bldDisplay As New DisplayBuilderHelper

    Dim guid As Guid = CType(p_modelState.HashTable.Item("GUID"), Guid)

    Dim sqlOrderBy As String

    Dim completeACLGroup As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(SearchOperator.And)
    completeACLGroup.AddItemToSearch(New Item(Schema.SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID.ToString, "=", guid, DbType.Guid, "", SimpleSqlFunctionType.None))
    ' Only rows explicitly True are listed. NULL rows appear only in the out-of-sync list.
    completeACLGroup.AddItemToSearch(New Item(Schema.SwitchSync_EWSD_KeyFeature.Fields.DataSame.ToString, "=", "True", DbType.Boolean, "", SimpleSqlFunctionType.None))

    sqlOrderBy = " ORDER BY " & Schema.SwitchSync_EWSD_KeyFeature.Fields.FKMName.ToString
    sqlOrderBy &= ", " & Schema.SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber.ToString

    Dim dao As New DAOBase(Nothing)
    sqlOrderBy = dao.DoList_OrderByClause(p_modelState, sqlOrderBy)

    Dim dsResults As DataSet = bldDisplay.BuildDisplayDataByUserPrivileges("SwitchSync.List.EWSDKEYFEATURESYNC", m_UserPrivs, completeACLGroup, sqlOrderBy, Nothing, Nothing, p_modelState, Nothing, Nothing)

    p_modelState.HashTable.Item("DataSet") = dsResults
  End Sub

  Friend Sub Do_EWSD_PerformKeyFeatureSync(ByVal modState As ModelState, ByVal userPrivileges As Common.Privileges)
    ' The privileges are kept in the field because the key feature list loaders build their
    ' display from m_UserPrivs.
    m_UserPrivs = userPrivileges
    Do_EWSD_PerformKeyFeatureSync(modState)
  End Sub

  ''' <summary>
  ''' This function list the out of sync data from GPIP to syncselect table
  ''' </summary>
  ''' <param name="p_modelState"></param>
  ''' <remarks>
  ''' </remarks>
  Private Sub Do_EWSD_PerformKeyFeatureSync(ByVal p_modelState As ModelState)


    ' SwitchGUID is read before the hash table is cleared. After the clear, the caller gets back
    ' only the out-of-sync count.
    m_SwitchGUID = CType(p_modelState.HashTable.Item("SwitchGUID"), Guid)

    p_modelState.HashTable.Clear()
    p_modelState.HashTable.Add("OutofSyncCount", Do_EWSD_Sync_PerformKeyFeatureSync(p_modelState))

  End Sub

  ''' <summary>
  ''' This Function is used to query Latest GPIP Data and CairsLatest Data and Load them in the DB table called "switchsyncKeyFeature"
  ''' </summary>
  ''' <param name="p_modelState"></param>
  ''' <returns>It returns the out of Sync Data Count</returns>
  ''' <remarks></remarks>
  Private Function Do_EWSD_Sync_PerformKeyFeatureSync(ByVal p_modelState As ModelState) As Long
    Try

      Dim oSwitch As New Common.Schema.Switch
      Dim dtSwitch As DataTable = GetSwitch_GUID(m_SwitchGUID)
      Dim iSwitchTypeID As Byte

      'Get the Switch Datatype
      If dtSwitch.Rows.Count > 0 Then
        Dim drSwitch As DataRow = dtSwitch.Rows(0)
        iSwitchTypeID = CByte(drSwitch(oSwitch.Fn(Common.Schema.Switch.Fields.Switch_Type)))
      Else
        p_modelState.HashTable.Add("ErrorMsg", "Switch not found.")
        Throw New UniqueException("Switch not Found.")
      End If

      'Get the latest dump data from GPIP
      Dim iSyncTypeID As Byte = Schema.DataSync.EWSDSyncType.FKM_Sync
      Dim dtGPIPData As DataTable = GetSwitchDumpData(m_SwitchGUID, iSwitchTypeID, iSyncTypeID)
      'This fucntion bring the List of Key Feature available for a switch
      Dim dtCairsLatestData As DataTable = GetCairsKeyFeature_Switch()
      Dim Key As New View.SwitchSyncKeyFeatureList
      'Delete all the existing Key Feature and Feature Key Map for a switch in Cairs Database
      DeleteAllSwitchSync_EWSD_KeyFeature_SwitchGUID()
      Dim RecCount As Long
      If dtGPIPData Is Nothing Then
        ' Nothing converts to 0 for a Long, so a missing dump reports zero out-of-sync records.
        Return Nothing
      Else
        'Get the Blank Filled Switch Sync Key Feature Table
        Dim dtSS As DataTable = (GetSwitchSyncDataKeyFeature_Blank())
        Dim drSS As DataRow
        'Create A new Switch Sync Key Feature Record.
        Dim oSWSyncKeyFeature As New SwitchSync_EWSD_KeyFeature
        Dim Guid As Guid
        Dim FeatureKeyMap As String = ""
        Dim FeatureName As String = ""
        Dim OutOFSync As Boolean
        Dim InSync As Boolean
        'Check if there is Key Feature data in Cairs Table but not in GPIP
        If dtCairsLatestData.Rows.Count > 0 Then
          For Each drCairsData As DataRow In dtCairsLatestData.Rows
            Dim cairsFeatureKeyMap As String = CStr(drCairsData(Key.Fn(View.SwitchSyncKeyFeatureList.Fields.FKMName)))
            Dim cairsButtonNumber As Byte = CByte(drCairsData(Key.Fn(View.SwitchSyncKeyFeatureList.Fields.ButtonNumber)))
            FeatureKeyMap = CStr(drCairsData(Key.Fn(View.SwitchSyncKeyFeatureList.Fields.FKMName)))
            FeatureName = CStr(drCairsData(Key.Fn(View.SwitchSyncKeyFeatureList.Fields.KeyFeatureName)))
            OutOFSync = CBool(drCairsData(Key.Fn(View.SwitchSyncKeyFeatureList.Fields.OutOfSync)))
            InSync = CBool(drCairsData(Key.Fn(View.SwitchSyncKeyFeatureList.Fields.Insync)))
            'Check If the Record already Exists in GPIP Data
            If dtGPIPData.Rows.Count > 0 Then
              Dim isPresentInGPIP As Boolean = False
              ' Single quotes are doubled so the value stays one literal in the DataTable.Select
              ' expression, e.g. A'B becomes 'A''B'. A row matches only on all three of key map,
              ' button number and feature name.
              Dim findSelectSwitchSyncKeyFeatureQuery As String = "[" & SwitchReportParser.EWSD.FKM.FinalOutputFields.FeatureKeyMap.ToString & "]= '" & cairsFeatureKeyMap.ToString.Replace("'", "''") & "'"
              findSelectSwitchSyncKeyFeatureQuery &= " and [" & SwitchReportParser.EWSD.FKM.FinalOutputFields.ButtonNumber.ToString & "]= '" & cairsButtonNumber.ToString & "'"
              findSelectSwitchSyncKeyFeatureQuery &= " and [" & SwitchReportParser.EWSD.FKM.FinalOutputFields.FeatureName.ToString & "]= '" & FeatureName.ToString.Replace("'", "''") & "'"
              Dim drArray() As DataRow = dtGPIPData.Select(findSelectSwitchSyncKeyFeatureQuery)
              If drArray.Length > 0 Then
                isPresentInGPIP = True
              End If
              ' Only CAIRS rows absent from the dump are written here. Matched rows are written
              ' once, in the dump pass below, so they are not duplicated.
              If isPresentInGPIP = False Then
                'If the Record Not own the chart is mean for to Add
                Guid = System.Guid.NewGuid
                drSS = dtSS.NewRow
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.GUID)) = Guid
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID)) = m_SwitchGUID
                ' InSync stays NULL for rows found only in CAIRS. The out-of-sync list filters
                ' on False or NULL so that these still show.
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = DBNull.Value
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = cairsFeatureKeyMap
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber)) = cairsButtonNumber
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = FeatureKeyMap
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.OutOfSync)) = OutOFSync
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = InSync
                dtSS.Rows.Add(drSS)
                RecCount = RecCount + 1
              End If
            Else
              'Add the Record to perform syncronisation
              Guid = System.Guid.NewGuid
              drSS = dtSS.NewRow
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.GUID)) = Guid
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID)) = m_SwitchGUID
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = DBNull.Value
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = cairsFeatureKeyMap
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber)) = cairsButtonNumber
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = FeatureKeyMap
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.OutOfSync)) = OutOFSync
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = InSync
              dtSS.Rows.Add(drSS)
              RecCount = RecCount + 1
            End If
          Next
        End If
        'Check if there is new Key Feature Data at GPIP Table but not in Cairs Table
        If dtGPIPData.Rows.Count > 0 Then
          For Each drGPIP As DataRow In dtGPIPData.Rows
            ' Dump rows are read by position: 0 key map, 1 feature name, 2 button number, 3
            ' out-of-sync flag, 4 in-sync flag. The dump table's column order must stay in this
            ' layout.
            Dim gpipFeatureKeyMap As String = CStr(drGPIP(0))
            Dim gpipButtonNumber As Byte = CByte(drGPIP(2))
            Dim gpipFeatureName As String = CStr(drGPIP(1))
            Dim gpipOutOfSync As Boolean
            Dim gpipInSync As Boolean
            ' A NULL flag in the dump is treated as False, so it matches a CAIRS flag of False.
            If drGPIP(3) Is DBNull.Value Then gpipOutOfSync = False Else gpipOutOfSync = CBool(drGPIP(3))
            If drGPIP(4) Is DBNull.Value Then gpipInSync = False Else gpipInSync = CBool(drGPIP(4))
            ' With no CAIRS rows, every dump row is added with InSync False and counted.
            If dtCairsLatestData.Rows.Count > 0 Then
              Dim IsPresentInCairs As Boolean = False
              Dim IsupdatedInCairs As Boolean = False
              Dim findSelectSwitchSyncKeyFeatureQuery As String = "[" & View.SwitchSyncKeyFeatureList.Fields.FKMName.ToString & "]= '" & gpipFeatureKeyMap.ToString.Replace("'", "''") & "'"
              findSelectSwitchSyncKeyFeatureQuery &= " and [" & View.SwitchSyncKeyFeatureList.Fields.ButtonNumber.ToString & "]= '" & gpipButtonNumber.ToString & "'"
              findSelectSwitchSyncKeyFeatureQuery &= " and [" & View.SwitchSyncKeyFeatureList.Fields.KeyFeatureName.ToString & "]= '" & gpipFeatureName.ToString.Replace("'", "''") & "'"
              Dim drArray() As DataRow = dtCairsLatestData.Select(findSelectSwitchSyncKeyFeatureQuery)
              If drArray.Length > 0 Then
                IsPresentInCairs = True
                Dim cairsOutofSync As Boolean = CBool(drArray(0)(Key.Fn(View.SwitchSyncKeyFeatureList.Fields.OutOfSync)))
                Dim cairsInsync As Boolean = CBool(drArray(0)(Key.Fn(View.SwitchSyncKeyFeatureList.Fields.Insync)))
                ' InSync is True only when both flags from the dump match the CAIRS row. A row
                ' that matches on key map, button and name but differs in either flag is still
                ' written, with InSync False, and counted.
                If cairsOutofSync = gpipOutOfSync And cairsInsync = gpipInSync Then
                  IsupdatedInCairs = True
                End If
              End If
              If IsPresentInCairs Then
                'The Record is Present in  CAirs But Updated Check it was updated properly now
                Guid = System.Guid.NewGuid
                drSS = dtSS.NewRow
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.GUID)) = Guid
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID)) = m_SwitchGUID
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = IsupdatedInCairs
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = gpipFeatureKeyMap
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber)) = gpipButtonNumber
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = gpipFeatureName
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.OutOfSync)) = gpipOutOfSync
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = gpipInSync
                dtSS.Rows.Add(drSS)
                If IsupdatedInCairs = False Then
                  RecCount = RecCount + 1
                End If
              Else
                'The Record is Missing in Cairs Table So Add it to th Sync Table
                Guid = System.Guid.NewGuid
                drSS = dtSS.NewRow
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.GUID)) = Guid
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID)) = m_SwitchGUID
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = False
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = gpipFeatureKeyMap
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber)) = gpipButtonNumber
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = gpipFeatureName
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.OutOfSync)) = gpipOutOfSync
                drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = gpipInSync
                dtSS.Rows.Add(drSS)
                RecCount = RecCount + 1
              End If
            Else
              'No Records Exists in the Cairs Database so Add All
              Guid = System.Guid.NewGuid
              drSS = dtSS.NewRow
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.GUID)) = Guid
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID)) = m_SwitchGUID
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = False
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = gpipFeatureKeyMap
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber)) = gpipButtonNumber
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.FKMName)) = gpipFeatureName
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.OutOfSync)) = gpipOutOfSync
              drSS(oSWSyncKeyFeature.Fn(SwitchSync_EWSD_KeyFeature.Fields.DataSame)) = gpipInSync
              dtSS.Rows.Add(drSS)
              RecCount = RecCount + 1
            End If
          Next
        End If
        'Update The Latest Data to the Database Table Called SwitchsyncKeyFeature used for FrontEnd
        UpdateSwitchSyncKeyFeatureTable(dtSS)
      End If
      ' Matched rows whose flags agree are written but not counted. For example, with 3 CAIRS
      ' rows and 4 dump rows, 2 of them matching with equal flags, 5 rows are written and 3 are
      ' counted.
      Return RecCount
    Catch ex1 As UniqueException
      p_modelState.HashTable.Add("ErrorMsg", ex1.Message)
      Throw New UniqueException("Error in Do_Sync_PerformSetDeviceSync, throwing error to WinServiceController", ex1)
    Catch ex As Exception
      p_modelState.HashTable.Add("ErrorMsg", ex.Message)
      Throw New Exception("Error in Do_Sync_PerformKeyFeatureSync, throwing error to WinServiceController", ex)
    End Try
  End Function

  ''' <summary>
  ''' This function updates the local db record with any mask changes by user updates with bring in sync option.
  ''' </summary>
  ''' <param name="p_modelState">contains the guids for records to process</param>
  ''' <remarks>
  ''' a.this function separates the data changes for each records of data retrieved and require updates 
  ''' c.for each switch in sync update, the function updates the switch sync table with date last update source and date last updated then save the information to switchsynclog table
  ''' </remarks>
  Private Sub Do_EWSD_KeyFeatureUpdateRecord(ByVal p_modelState As ModelState)


    Dim dsSync As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
    Dim oSWSyncKeyFeatureList As New View.SwitchSyncKeyFeatureList
    Dim dtKeyFeatureSS As DataTable = dsSync.Tables(oSWSyncKeyFeatureList.ViewName)

    Dim oSWSyncKeyFeature As New Common.Schema.SwitchSync_EWSD_KeyFeature
    Dim dtSWSyncKeyFeature As DataTable = dsSync.Tables(oSWSyncKeyFeature.TableName)

    ' The first row's switch is used for the whole update and for the logs, so every row in the
    ' table must belong to one switch.
    Dim drSWSyncKeyFeature As DataRow = dtSWSyncKeyFeature.Rows(0)
    Dim switchGUID As Guid = CType(drSWSyncKeyFeature(oSWSyncKeyFeature.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID)), Guid)

    Dim iSyncTypeID As Byte = CByte(Schema.DataSync.EWSDSyncType.FKM_Sync)

    'We know the sync type here, so put it in the hash table.
    Dim iSwitchType As Byte = DTO.Table.Switch.SwitchType.EWSD
    p_modelState.HashTable.Add("switchType", iSwitchType)

    'Handle multiple table instance create, update, changed, or not in GPIP anymore.
    Do_EWSD_KeyFeatureUpdateRecord_MultiTablesView(dtKeyFeatureSS, switchGUID)

    UpdateSwitchSyncKeyFeatureTable(dtSWSyncKeyFeature)

    p_modelState.HashTable.Add("SyncType", iSyncTypeID)
    p_modelState.HashTable.Add("SwitchGUID", switchGUID)
    p_modelState.HashTable.Add("DataTable", dtKeyFeatureSS)
    Do_AddToImportLog(p_modelState)

    ' The out-of-sync count is read after the updates, so it reflects this run's changes.
    Dim iOutofSyncCount As Integer = GetOutOfSyncCount(switchGUID, CInt(iSyncTypeID))
    p_modelState.HashTable.Add("OutofSyncCount", iOutofSyncCount - 1)
    p_modelState.HashTable.Add("StatusCode", DTO.Table.SwitchRequest.ProcessStatus.SwitchReSynced)

    ' Each resync log entry gets its own new request id.
    p_modelState.HashTable.Add("RequestId", Guid.NewGuid)
    Do_SaveDumpInfoToSwitchSyncLog_EWSD(p_modelState)
  End Sub


#End Region

End Class
