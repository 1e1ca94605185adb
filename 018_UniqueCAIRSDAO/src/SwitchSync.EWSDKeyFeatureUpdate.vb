' Synchronises key-feature data for an EWSD switch into the feature key map tables. For each
' incoming key, button and feature, the code finds or creates rows in this order: switch feature,
' switch feature code, software association, feature key map, then feature-key-map index. Each
' later row stores the GUID of an earlier one, which is why the order matters. One method applies
' a single row from the key-feature list view. Another loops over a switch's pending sync rows,
' flags each one processed and writes one import-log row per item. A third deletes an index row
' and drops its key map once no index rows refer to it. Switch type and market software GUID come
' from the switch row and feed every lookup and insert, and callers exchange values with these
' methods through the ModelState hash table.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Partial Public Class SwitchSync
  Implements IDAOHandler

#Region " EWSD - KEY FEATURE "

  ''' <summary>
  ''' Applies the first row of the key-feature list table and returns True. Edit mode depends on
  ''' whether an index row with that row's fkmFeatureGUID already exists. In edit mode the existing
  ''' index row gets the new feature code link, free and active flags and change type. Otherwise a
  ''' key map is reused by switch and key pressed, or created, and a new index row keyed by
  ''' fkmFeatureGUID is added. The feature code is reused by switch type, category 4 and
  ''' manufacturer item description, or created together with its switch feature and software
  ''' association.
  ''' </summary>
  Private Function Do_EWSD_KeyFeatureUpdateRecord_MultiTablesView(dtCairsKeyFeatureList As DataTable, switchGUID As Guid) As Boolean
    Dim cairsKeyFeatureListScm As New Unique.CAIRS.Common.Schema.View.SwitchSyncKeyFeatureList()
    Dim row As DataRow = dtCairsKeyFeatureList.Rows(0)
    Dim fkmFeatureGUID As Guid = CType(row(cairsKeyFeatureListScm.Fn(Common.Schema.View.SwitchSyncKeyFeatureList.Fields.fkmFeatureGUID)), Guid)

    Dim FeatureGUID As Guid = CType(row(cairsKeyFeatureListScm.Fn(Common.Schema.View.SwitchSyncKeyFeatureList.Fields.FeatureGUID)), Guid)
    Dim KeyPressed As String = CStr(row(cairsKeyFeatureListScm.Fn(Common.Schema.View.SwitchSyncKeyFeatureList.Fields.KeyPressed)))
    Dim ButtonNum As Int16 = CShort(row(cairsKeyFeatureListScm.Fn(Common.Schema.View.SwitchSyncKeyFeatureList.Fields.ButtonNumber)))
    ' FeatureNo names the switch feature when a new one has to be created, while ServiceName, the
    ' manufacturer item description, is what the feature code lookup matches on.
    Dim FeatureNo As String = CStr(row(cairsKeyFeatureListScm.Fn(Common.Schema.View.SwitchSyncKeyFeatureList.Fields.ManufacturerFeatureNumber)))
    Dim ServiceName As String = CStr(row(cairsKeyFeatureListScm.Fn(Common.Schema.View.SwitchSyncKeyFeatureList.Fields.ManufacturerItemDescr)))
    Dim isFreeOfCharge As Boolean = CBool(row(cairsKeyFeatureListScm.Fn(Common.Schema.View.SwitchSyncKeyFeatureList.Fields.IsFreeOfCharge)))
    Dim ServiceActive As Boolean = CBool(row(cairsKeyFeatureListScm.Fn(Common.Schema.View.SwitchSyncKeyFeatureList.Fields.ServiceActive)))
    ' CStr, CBool, CShort and CByte throw on DBNull, so the view must supply non-null values in
    ' every column read here.
    Dim FeatureChangeType As Byte = CByte(row(cairsKeyFeatureListScm.Fn(Common.Schema.View.SwitchSyncKeyFeatureList.Fields.FeatureChangeType)))


    'GET SWITCH DETAILS
    Dim swSchema As New Schema.Switch
    Dim dtSW As DataTable
    Dim switchType As Byte
    ' The switch row is looked up with switchGUID.
    dtSW = GetSwitch_GUID(switchGUID)
    If dtSW.Rows.Count > 0 Then
      Dim swRow As DataRow = dtSW.Rows(0)
      switchType = CType(swRow(swSchema.Fn(Schema.Switch.Fields.Switch_Type, False)), Byte)
    End If
    ' The same category value is used for the feature code lookup and for any feature code row
    ' inserted below, so a code created here is found by the next lookup.
    Dim fkmCategory As Byte = 4

    ' The market software GUID links any newly created feature code to the switch's software
    ' through the association table.
    Dim marketSoftwareGUID As Guid = CType(dtSW.Rows(0)(swSchema.Fn(Schema.Switch.Fields.MarketSoftwareGUID, False)), Guid)

    'get fkm_featureindex_guid records
    Dim dtFKM_FeatIndex As DataTable
    ' Looked up before anything is written, so edit mode reflects the state on entry and not rows
    ' this method adds later.
    dtFKM_FeatIndex = GetFeatureKeyMapFeatIndex_GUID(fkmFeatureGUID)
    Dim isEditMode As Boolean
    '--1. is this update or new? 
    If dtFKM_FeatIndex.Rows.Count > 0 Then
      isEditMode = True
    Else
      isEditMode = False
    End If

    '--2. check if exist on switchfeature table with switch software - swfeaturecode.fkmcategory.Feature
    Dim dtSwFC As DataTable = GetSwitchFeatureCode_SwitchType_Category_ManufacturerFeatureName(switchType, fkmCategory, ServiceName)
    Dim swFCSchema As New Schema.SwitchFeatureCode
    Dim switchFeatureCodeGUID As Guid
    Dim rowSwFC As DataRow

    ' When a feature code exists, its Feature_GUID is what the index row stores in
    ' SwitchFeatureCodeGUID, and no new code or association is written.
    If dtSwFC.Rows.Count > 0 Then '--record.exist = get switchfeaturecodeGUID and featureGUID
      rowSwFC = dtSwFC.Rows(0)
      switchFeatureCodeGUID = CType(rowSwFC(swFCSchema.Fn(Schema.SwitchFeatureCode.Fields.Feature_GUID, False)), Guid)
    Else '--new record
      '--switchfeaturecode GUID
      Dim newSwitchFeatureCodeGUID As Guid = Guid.NewGuid()
      '--check if exist on switchfeature table with featurehirachy = 2 (key feature)
      Dim dtSwFeature As DataTable = GetSwitchFeature_FeatureName(FeatureNo)
      ' The switch feature is found by FeatureNo. If it is missing, a row with a fresh GUID and
      ' that name is added and saved at once, so the row exists before the feature code row refers
      ' to it.
      Dim swFSchema As New Schema.SwitchFeature
      Dim rowSwFeature As DataRow
      '--record.exist = get featureGUID
      If dtSwFeature.Rows.Count > 0 Then
        rowSwFeature = dtSwFeature.Rows(0)
        switchFeatureCodeGUID = CType(rowSwFeature(swFSchema.Fn(Schema.SwitchFeature.Fields.GUID, False)), Guid)
      Else
        '--new record = create then get featureGUID
        switchFeatureCodeGUID = Guid.NewGuid()
        rowSwFeature = dtSwFeature.NewRow()
        rowSwFeature(swFSchema.Fn(Schema.SwitchFeature.Fields.GUID, False)) = switchFeatureCodeGUID
        rowSwFeature(swFSchema.Fn(Schema.SwitchFeature.Fields.Feature_Name, False)) = FeatureNo
        dtSwFeature.Rows.Add(rowSwFeature)
        Me.UpdateSwitchFeatureTable(dtSwFeature)
      End If

      ' through switch - softwareGUID, fetch record
      '   - add to the featureGUID variable of old key feature
      '   - add the record to table switchfeaturecode,  switchtype = Ewsd, FeatureGUID = variable above, fkmcategory = feature
      rowSwFC = dtSwFC.NewRow()
      ' The new code gets its own GUID, newSwitchFeatureCodeGUID, and is saved before the
      ' association row that references that GUID.
      rowSwFC(swFCSchema.Fn(Schema.SwitchFeatureCode.Fields.GUID, False)) = newSwitchFeatureCodeGUID
      rowSwFC(swFCSchema.Fn(Schema.SwitchFeatureCode.Fields.Feature_GUID, False)) = switchFeatureCodeGUID
      rowSwFC(swFCSchema.Fn(Schema.SwitchFeatureCode.Fields.Switch_Type, False)) = switchType
      rowSwFC(swFCSchema.Fn(Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name, False)) = ServiceName
      rowSwFC(swFCSchema.Fn(Schema.SwitchFeatureCode.Fields.Feature_Category, False)) = fkmCategory
      rowSwFC(swFCSchema.Fn(Schema.SwitchFeatureCode.Fields.Permanent, False)) = False
      dtSwFC.Rows.Add(rowSwFC)
      Me.UpdateSwitchFeatureCodeTable(dtSwFC)

      '-- Add to switchfeaturesoftwareassociation
      Dim dtSwitchFSA As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New SwitchFeatureSoftwareAssociation, False, False)
      ' The object array relies on the association schema's column order: market software GUID
      ' first, feature code GUID second.
      dtSwitchFSA.Rows.Add(New Object() {marketSoftwareGUID, newSwitchFeatureCodeGUID})
      Me.UpdateSwitchFeatureSoftwareAssociationTable(dtSwitchFSA)

    End If

    Dim fkmfi_Schema As New Schema.FeatureKeyMapFeatIndex
    Dim dtFKM As DataTable
    Dim rowFeatKmapFeatInd As DataRow

    ' Edit mode overwrites only the feature code link, flags and change type; the key map, button
    ' number and button type of the existing index row keep their values.
    If isEditMode = True Then
      '--record exists
      rowFeatKmapFeatInd = dtFKM_FeatIndex.Rows(0)
      '-- switchfeaturecodeGUID
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.SwitchFeatureCodeGUID, False)) = switchFeatureCodeGUID
      '-- is free of charge
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.IsFree, False)) = isFreeOfCharge
      '-- active
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.ServiceActive, False)) = ServiceActive
      '-- feature change type
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.FeatureChangeType, False)) = FeatureChangeType
    Else
      '--record not exists
      '-- fkmfeature - get record = add fkm index - get fkmGUID to db
      '-- add - create fkmGUID
      ' check if fkmfeature is already exist - si GUID
      dtFKM = GetFeatureKeyMap_switchGUIDandFKMName(switchGUID, KeyPressed)
      ' Key maps are matched by switch and key pressed, so index rows for different buttons or
      ' features can share one key map row.
      Dim fkmSchema As New Schema.FeatureKeyMap
      Dim rowFKM As DataRow

      Dim fkmGUID As Guid
      '--record.exists
      If dtFKM.Rows.Count > 0 Then
        rowFKM = dtFKM.Rows(0)
        fkmGUID = CType(rowFKM(fkmSchema.Fn(Schema.FeatureKeyMap.Fields.GUID, False)), Guid)
      Else
        rowFKM = dtFKM.NewRow()
        '--new record - create GUID
        fkmGUID = Guid.NewGuid()
        '--record the fofkm data and get fkmGUID
        rowFKM(fkmSchema.Fn(Schema.FeatureKeyMap.Fields.GUID, False)) = fkmGUID
        rowFKM(fkmSchema.Fn(Schema.FeatureKeyMap.Fields.RelatedSwitchGUID, False)) = switchGUID
        rowFKM(fkmSchema.Fn(Schema.FeatureKeyMap.Fields.Feature_Key_Map, False)) = KeyPressed
        dtFKM.Rows.Add(rowFKM)
        ' Saved before the index row so that the index row's FkmGUID refers to a stored key map.
        Me.UpdateFeatureKeyMapTable(dtFKM)
      End If

      rowFeatKmapFeatInd = dtFKM_FeatIndex.NewRow()

      ' The index row takes fkmFeatureGUID from the view as its own GUID, so a later call with the
      ' same view row finds it and runs in edit mode.
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.GUID, False)) = fkmFeatureGUID
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID, False)) = fkmGUID
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.Button_Number, False)) = ButtonNum
      '-- button type = hard key = default
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.Button_Type, False)) = 0

      ' need to set featureGUID of Key feature and FeatureKeymap
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.SwitchFeatureCodeGUID, False)) = switchFeatureCodeGUID

      '-- is free of charge
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.IsFree, False)) = isFreeOfCharge
      '-- active
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.ServiceActive, False)) = ServiceActive
      '-- feature change type
      rowFeatKmapFeatInd(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.FeatureChangeType, False)) = FeatureChangeType

      dtFKM_FeatIndex.Rows.Add(rowFeatKmapFeatInd)
    End If

    ' One save covers both branches: the modified row in edit mode and the added row otherwise.
    Me.UpdateFeatureKeyMapFeatIndexTable(dtFKM_FeatIndex)

    ' Every path that reaches this point returns True; failures surface only as exceptions.
    Return True
  End Function

  ''' <summary>
  ''' Reads SwitchGUID from the model state and loads the switch's pending key-feature sync rows.
  ''' Only when there are rows does it save them, set StatusCode to FinishedSuccessful and write a
  ''' data sync log with the row count and schema type 101. With no rows, the model state is left
  ''' unchanged.
  ''' </summary>
  Private Sub Do_EWSD_KeyFeatureUpdateMutipleRecords(ByVal p_modelState As ModelState)

    Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)

    Dim synchSchema As New SwitchSync_EWSD_KeyFeature()
    Dim dtSwitchSync As DataTable = Me.GetMultiSwitchSyncDataKeyFeature_Switch(switchGUID)

    Dim switchSchemaType As Byte = 101

    If dtSwitchSync.Rows.Count > 0 Then
      Me.Save_EWSD_KeyFeatureMultipleRecords(p_modelState, dtSwitchSync, switchGUID)

      p_modelState.HashTable("StatusCode") = DTO.Table.SwitchRequest.ProcessStatus.FinishedSuccessful

      ' Logged after the save, so an exception while saving leaves neither a success status nor a
      ' sync log.
      SaveDataSyncLog(p_modelState, switchGUID, dtSwitchSync.Rows.Count, switchSchemaType)
    End If
  End Sub

  ''' <summary>
  ''' Handles each sync row in turn. It resolves the switch feature GUID by feature name through the
  ''' command and ensures a feature code for switch type, category 4 and the feature name. It then
  ''' resolves a manufacturer feature name, ensures the key map for switch and key pressed, and
  ''' updates or inserts the index row matched by key map, button and feature GUID. Each row is
  ''' flagged processed and gets one import-log row; the sync table and the log are saved once,
  ''' after the loop.
  ''' </summary>
  Private Sub Save_EWSD_KeyFeatureMultipleRecords(ByVal portmodelState As ModelState, ByVal dtSwitchSyncDataKeyFeature As DataTable, ByVal switchGUID As Guid)
    Dim keyFeatureScm As New Schema.SwitchSync_EWSD_KeyFeature()
    Dim FeatureNo As String

    Dim ButtonNumber As Int16
    Dim KeyPressed As String
    Dim isFreeOfCharge As Boolean, IsEditMode As Boolean
    Dim dtSwFC As DataTable

    Dim swfcSchema As New Schema.SwitchFeatureCode()
    Dim rowSwFC As DataRow
    Dim dtSwFT As DataTable


    Dim swfSchema As New Schema.SwitchFeature()
    Dim rowSwFeature As DataRow

    Dim switchFeatureCodeGUID As Guid
    Dim featureGUID As Guid

    Dim dtFKM As DataTable

    Dim fkmSchema As New Schema.FeatureKeyMap()
    Dim rowFKM As DataRow
    Dim fkmGUID As Guid

    Dim dtFKM_Index As DataTable

    Dim fkmfi_Schema As New Schema.FeatureKeyMapFeatIndex()
    Dim rowFKM_Index As DataRow

    Dim syncImportLogScm As New Schema.SwitchSyncImportLog()
    ' This blank table collects one log row per sync row and is saved only after the loop finishes
    ' without an exception.
    Dim dtNewFeatureImportLog As DataTable = GetBlankSwitchSyncImportLog_DAO()

    Dim rowNewFeatureImportLog As DataRow
    Dim p_Descr As String = ""

    Dim userDetails As DTO.Table.UserLookup.DTOBasic

    ' The user name written to every import-log row is fetched once, from the current user's
    ' privileges.
    userDetails = GetUserDetails(m_UserPrivs.UserGUID)
    Dim featureChangeType As Byte
    featureChangeType = 101 'key feature

    'GET SWITCH DETAILS
    Dim swSchema As New Schema.Switch
    Dim dtSW As DataTable
    Dim switchType As Byte

    dtSW = GetSwitch_GUID(switchGUID)
    If dtSW.Rows.Count > 0 Then
      Dim swRow As DataRow = dtSW.Rows(0)
      switchType = CType(swRow(swSchema.Fn(Schema.Switch.Fields.Switch_Type, False)), Byte)
    End If
    Dim fkmCategory As Byte = 4
    ' Read from the first switch row; every row in the loop shares this switch type and market
    ' software GUID.
    Dim marketSoftwareGUID As Guid = CType(dtSW.Rows(0)(swSchema.Fn(Schema.Switch.Fields.MarketSoftwareGUID, False)), Guid)

    Dim fkmManufacturerSchema As New Schema.View.FkmFeatureManufacturer
    Dim fkmManufacturer_FeatureName As String = ""

    ' One command object serves every row, with its parameter properties assigned before each use,
    ' and it is disposed when the loop ends.
    Using swfcCommand As New FeatureKeyMapCommand()
      For Each row As DataRow In dtSwitchSyncDataKeyFeature.Rows
        '--1. get switchfeature
        KeyPressed = CType(row(keyFeatureScm.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.KeyPressed, False)), String)

        '--2. get switchfeaturecode
        ButtonNumber = CType(row(keyFeatureScm.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber, False)), Int16)
        FeatureNo = CType(row(keyFeatureScm.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.Feature_Name, False)), String)
        isFreeOfCharge = CType(row(keyFeatureScm.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.isFreeOfCharge, False)), Boolean)
        ' The ServiceActive column is read into IsEditMode, and that value is written to the index
        ' row's ServiceActive field and to the log.
        IsEditMode = CType(row(keyFeatureScm.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.ServiceActive, False)), Boolean)

        swfcCommand.SwitchFeature.FeatureName = FeatureNo
        ' This feature GUID is used only by the command query below; it is replaced whenever a
        ' feature code row is found or created.
        featureGUID = Unique.Utilities.GuidHelper.ObjectToGuid(swfcCommand.SwitchFeature.ExecuteScalar())

        dtSwFC = GetSwitchFeatureCode_SwitchType_Category_ManufacturerFeatureName(switchType, fkmCategory, FeatureNo)
        ' With no matching code, the command's SwitchFeatureCode query runs with switch type,
        ' category and feature GUID, and its result replaces dtSwFC. If that query also returns no
        ' rows, the insert branch below creates the code.
        If dtSwFC.Rows.Count = 0 Then '--not existing record = insert
          swfcCommand.SwitchFeatureCode.SwitchType = switchType
          swfcCommand.SwitchFeatureCode.FeatureCategory = fkmCategory
          swfcCommand.SwitchFeatureCode.FeatureGUID = featureGUID
          dtSwFC = swfcCommand.SwitchFeatureCode.ExecuteDataTable()
        End If


        'get featurekeymapfeatureindex
        '--3. get fkm record (by switchguid, fkmfeaturename match)
        '--new value
        '--isfreeofcharge
        '--serviceactive

        'get fkm name
        Dim dtFKMFM As DataTable = GetFkmFeatureManufacturerView_SwitchType_ManufacturerFeatureName(switchType, FeatureNo)
        ' Maps the feature name to a manufacturer feature name through the view. Without a match,
        ' FeatureNo is used, so a name with no view row is stored unchanged as both switch feature
        ' name and manufacturer feature name.
        If dtFKMFM.Rows.Count > 0 Then
          Dim fkmfmRow As DataRow = dtFKMFM.Rows(0)
          fkmManufacturer_FeatureName = CType(fkmfmRow(fkmManufacturerSchema.Fn(Schema.View.FkmFeatureManufacturer.Fields.Feature_Name)), String)
        Else
          fkmManufacturer_FeatureName = FeatureNo
        End If


        ' An existing code supplies both its own GUID and the GUID of the switch feature it points
        ' to.
        If dtSwFC.Rows.Count > 0 Then
          rowSwFC = dtSwFC.Rows(0)
          switchFeatureCodeGUID = CType(rowSwFC(swfcSchema.Fn(Schema.SwitchFeatureCode.Fields.GUID, False)), Guid)
          featureGUID = CType(rowSwFC(swfcSchema.Fn(Schema.SwitchFeatureCode.Fields.Feature_GUID, False)), Guid)
        Else

          '--check if exist on switchfeature table with featurehirachy = 2 (key feature)
          switchFeatureCodeGUID = Guid.NewGuid() 'swF feature code GUID
          ' The switch feature is looked up by the resolved manufacturer name, not by FeatureNo,
          ' and is created with that name when absent.
          dtSwFT = GetSwitchFeature_FeatureName(fkmManufacturer_FeatureName)
          If dtSwFT.Rows.Count > 0 Then
            rowSwFeature = dtSwFT.Rows(0)
            featureGUID = CType(rowSwFeature(swfSchema.Fn(Schema.SwitchFeature.Fields.GUID, False)), Guid)
          Else
            featureGUID = Guid.NewGuid()
            rowSwFeature = dtSwFT.NewRow()
            rowSwFeature(swfSchema.Fn(Schema.SwitchFeature.Fields.GUID, False)) = featureGUID
            rowSwFeature(swfSchema.Fn(Schema.SwitchFeature.Fields.Feature_Name, False)) = fkmManufacturer_FeatureName
            dtSwFT.Rows.Add(rowSwFeature)

            Me.UpdateSwitchFeatureTable(dtSwFT)
          End If

          ' dtSwFC has no rows in this branch, so the new row is the only one the save writes.
          rowSwFC = dtSwFC.NewRow
          rowSwFC(swfcSchema.Fn(Schema.SwitchFeatureCode.Fields.GUID, False)) = switchFeatureCodeGUID
          rowSwFC(swfcSchema.Fn(Schema.SwitchFeatureCode.Fields.Feature_GUID, False)) = featureGUID
          rowSwFC(swfcSchema.Fn(Schema.SwitchFeatureCode.Fields.Switch_Type, False)) = switchType
          rowSwFC(swfcSchema.Fn(Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name, False)) = FeatureNo
          rowSwFC(swfcSchema.Fn(Schema.SwitchFeatureCode.Fields.Feature_Category, False)) = fkmCategory
          rowSwFC(swfcSchema.Fn(Schema.SwitchFeatureCode.Fields.Permanent, False)) = False

          dtSwFC.Rows.Add(rowSwFC)
          Me.UpdateSwitchFeatureCodeTable(dtSwFC)

          'Add to switchfeaturesoftwareassociation
          Dim dtSwitchFSA As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New SwitchFeatureSoftwareAssociation, False, False)
          ' Links the new code to the switch's market software, using the same two-column row
          ' layout as the single-record path.
          dtSwitchFSA.Rows.Add(New Object() {marketSoftwareGUID, switchFeatureCodeGUID})
          Me.UpdateSwitchFeatureSoftwareAssociationTable(dtSwitchFSA)
        End If

        ' A key map created here is saved immediately so the index row below can reference its
        ' GUID.
        dtFKM = GetFeatureKeyMap_switchGUIDandFKMName(switchGUID, KeyPressed)
        If dtFKM.Rows.Count > 0 Then
          rowFKM = dtFKM.Rows(0)
          fkmGUID = CType(rowFKM(fkmSchema.Fn(Schema.FeatureKeyMap.Fields.GUID, False)), Guid)
        Else
          rowFKM = dtFKM.NewRow()
          fkmGUID = Guid.NewGuid()
          rowFKM(fkmSchema.Fn(Schema.FeatureKeyMap.Fields.GUID, False)) = fkmGUID
          rowFKM(fkmSchema.Fn(Schema.FeatureKeyMap.Fields.RelatedSwitchGUID, False)) = switchGUID
          rowFKM(fkmSchema.Fn(Schema.FeatureKeyMap.Fields.Feature_Key_Map, False)) = KeyPressed

          dtFKM.Rows.Add(rowFKM)
          Me.UpdateFeatureKeyMapTable(dtFKM)
        End If

        ' Matches on key map, button number and feature GUID, so the same key on another button
        ' gets its own index row.
        dtFKM_Index = GetFeatureKeyMapFeatIndex_FKMGUID_ButtonNum_FeatureGUID(fkmGUID, CShort(ButtonNumber), featureGUID)
        If dtFKM_Index.Rows.Count > 0 Then
          rowFKM_Index = dtFKM_Index.Rows(0)
          ' An existing index row gets SwitchFeatureCodeGUID, IsFree and ServiceActive replaced;
          ' button type, change type and the feedback fields keep their values.
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.SwitchFeatureCodeGUID, False)) = featureGUID
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.IsFree, False)) = isFreeOfCharge
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.ServiceActive, False)) = IsEditMode
          Me.UpdateFeatureKeyMapFeatIndexTable(dtFKM_Index)
        Else
          ' A new index row gets a fresh GUID, button type 0, change type 1 and eNothing for
          ' optical and audio feedback.
          rowFKM_Index = dtFKM_Index.NewRow()
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.GUID, False)) = Guid.NewGuid()
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID, False)) = fkmGUID
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.Button_Number, False)) = ButtonNumber
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.Button_Type, False)) = 0
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.SwitchFeatureCodeGUID, False)) = featureGUID
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.IsFree, False)) = isFreeOfCharge
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.ServiceActive, False)) = IsEditMode
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.FeatureChangeType, False)) = 1
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.OpticalFeedback, False)) = DbFieldDefault.eNothing
          rowFKM_Index(fkmfi_Schema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.AudioFeedback, False)) = DbFieldDefault.eNothing
          dtFKM_Index.Rows.Add(rowFKM_Index)
          Me.UpdateFeatureKeyMapFeatIndexTable(dtFKM_Index)
        End If


        '--CREATE IMPORT LOG
        p_Descr = Schema.View.SwitchSyncKeyFeatureList.Fields.KeyPressed.ToString & " = " & KeyPressed
        ' The log text is a comma-joined list of Name = value pairs, e.g. KeyPressed = x,
        ' ButtonNumber = 3, …, FeatureChangeType = 1. Button type is always logged as Standard and
        ' change type as 1, whether the index row was inserted or updated.
        p_Descr &= ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.ButtonNumber.ToString & " = " & CStr(ButtonNumber)
        p_Descr &= ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.Button_Type.ToString & " = " & (DTO.Table.SetTypeButton.ButtonType.Standard).ToString
        p_Descr &= ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.ManufacturerFeatureNumber.ToString & " = " & fkmManufacturer_FeatureName
        p_Descr &= ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.ManufacturerItemDescr.ToString & " = " & FeatureNo
        p_Descr &= ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.IsFreeOfCharge.ToString & " = " & isFreeOfCharge.ToString
        p_Descr &= ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.ServiceActive.ToString & " = " & IsEditMode.ToString
        p_Descr &= ", " & Schema.View.SwitchSyncKeyFeatureList.Fields.FeatureChangeType.ToString & " = " & CStr(1) 'NEW FEATURE

        rowNewFeatureImportLog = dtNewFeatureImportLog.NewRow()
        rowNewFeatureImportLog(syncImportLogScm.Fn(Schema.SwitchSyncImportLog.Fields.GUID, False)) = Guid.NewGuid()
        rowNewFeatureImportLog(syncImportLogScm.Fn(Schema.SwitchSyncImportLog.Fields.SwitchGUID, False)) = switchGUID
        rowNewFeatureImportLog(syncImportLogScm.Fn(Schema.SwitchSyncImportLog.Fields.SyncType, False)) = featureChangeType
        ' Now is the local time at which this row was processed.
        rowNewFeatureImportLog(syncImportLogScm.Fn(Schema.SwitchSyncImportLog.Fields.Date_Time, False)) = Now
        rowNewFeatureImportLog(syncImportLogScm.Fn(Schema.SwitchSyncImportLog.Fields.User_Name, False)) = userDetails.UserName
        rowNewFeatureImportLog(syncImportLogScm.Fn(Schema.SwitchSyncImportLog.Fields.DataImported, False)) = p_Descr
        dtNewFeatureImportLog.Rows.Add(rowNewFeatureImportLog)

        ' Only the in-memory row is flagged here; the flags reach the database in the single save
        ' after the loop.
        row.Item(keyFeatureScm.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.isProcessed, False)) = True
      Next
    End Using

    ' Saved after the loop, so an exception part way through leaves every row unflagged, even
    ' though the feature data of earlier rows was already written.
    Me.UpdateSwitchSyncKeyFeatureTable(dtSwitchSyncDataKeyFeature)

    'create keysynclog
    Me.SaveSwitchSyncImportLogChanges_DAO(dtNewFeatureImportLog)
  End Sub

  ''' <summary>
  ''' Deletes one key-feature assignment using fkmFeatureGUID, GUID and SwitchGUID from the model
  ''' state. It logs the deletion, removes the index row and then the sync row, and removes the key
  ''' map once no index row refers to it. The index row must exist, because Rows(0) throws on an
  ''' empty result.
  ''' </summary>
  Private Sub Do_EWSD_DeleteKeyFeatureRecords(ByVal p_modelState As ModelState)
    Dim fkmFeatureGUID As Guid = CType(p_modelState.HashTable("fkmFeatureGUID"), Guid)
    Dim GUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
    Dim SwitchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)

    Dim featureKeyMapFeatIndexScm As New Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex()

    Dim dtTemp As DataTable
    Dim rowFKM As DataRow

    dtTemp = GetFeatureKeyMapFeatIndex_GUID(fkmFeatureGUID)
    rowFKM = dtTemp.Rows(0)

    ' The key map GUID is read before the index row is deleted, because it cannot be looked up
    ' from that row afterwards.
    Dim featureKeymapGUID As Guid = CType(rowFKM(featureKeyMapFeatIndexScm.Fn(Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID, False)), Guid)
    Dim switchSchemaType As Byte = 101

    ' Status and the manual request detail are placed in the model state before it is passed to
    ' SaveDataSyncLog; the count of 1 covers the single deleted record.
    p_modelState.HashTable("StatusCode") = DTO.Table.SwitchRequest.ProcessStatus.SwitchUpdated
    p_modelState.HashTable("RequestDetails") = "Manual"

    SaveDataSyncLog(p_modelState, SwitchGUID, 1, switchSchemaType)

    ''-- ADD TO IMPORT LOG
    Dim dtNewFeatureImportLog As DataTable = GetMultiCairsKeyFeatureListData_GUID(fkmFeatureGUID)

    ' HashTable.Add throws when a key already exists, so a model state can go through this method
    ' only once. The list data was read before the deletes, so the log still gets the row's
    ' values.
    Dim switchType As Byte = 1
    p_modelState.HashTable.Add("switchType", switchType)
    p_modelState.HashTable.Add("DELETE", True)
    p_modelState.HashTable.Add("DataTable", dtNewFeatureImportLog)
    Me.Do_AddToImportLog(p_modelState)

    ' The order is index row first, then the sync row, then the key map only if this was its last
    ' index row. For example, a key map with index rows on buttons 1 and 2 survives deleting
    ' button 1's row.
    DeleteFeatureKeyMapFeatIndex_GUID(fkmFeatureGUID)
    DeleteSwitchSync_EWSD_KeyFeature_GUID(GUID)
    dtTemp = GetFeatureKeyMapFeatIndex_FKMGUID(featureKeymapGUID)

    If dtTemp.Rows.Count = 0 Then
      DeleteFeatureKeyMap_GUID(featureKeymapGUID)
    End If
  End Sub

#End Region




End Class
