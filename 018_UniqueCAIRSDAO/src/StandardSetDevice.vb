' Handles data access for standard set device records. The constructor registers schema, display
' and change-tracking settings with DAOBase, and ManageCustomActionKey sends each custom action
' key string to a private loader, passing any other key to the base. Select, insert, update and
' delete are overridden to add button loading, pending switch-sync lookups, work-order linking,
' and a choice between an immediate delete and a scheduled one. Device detail loading picks a
' branch from the switch type held in the model state. Each branch builds child ModelState
' objects, runs them through DAOEntry.PerformActionIfAllowed with the current user's privileges
' and appends them to the parent's ModelList, so the order of appends is the order consumers see.
Imports Unique.Framework
Imports Unique.Framework.StandardDirectory
Imports Unique.Framework.StandardDirectory.Data
Imports Unique.Framework.StandardDirectory.Model
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Meta.BaseRule
Imports Unique.Model.OptionSet
Imports Unique.Framework.Logging.Data
Imports Unique.Framework.Logging.Model
Imports CairsSchema = Unique.CAIRS.Common.Schema
Imports CairsDisplay = Unique.CAIRS.Common.Display.Keys

Public Class StandardSetDevice
  Inherits DAOBase

  ''' <summary>
  ''' Shared across all instances, and Settings replaces it each time a new instance is built, so
  ''' every instance refers to the action object created by the most recent construction.
  ''' </summary>
  Private Shared m_actionClass As Unique.CAIRS.Common.Actions.StandardSetDevice

  Public Sub New()
    ' Settings is evaluated before the base constructor runs, so the helper passed up already
    ' carries the schema, action class and display keys.
    MyBase.New(Settings)
  End Sub

  ''' <summary>
  ''' Holds the four table schemas joined by DoOpenNewWorkOrder, so each column and table name in
  ''' that query comes from one schema object.
  ''' </summary>
  Private Class SchemaForNewWorkOrder
    Public PrimaryData As New Unique.CAIRS.Common.Schema.StandardSetDevice
    Public Assignment As New Unique.CAIRS.Common.Schema.Assignment
    Public CrossConnect As New Unique.CAIRS.Common.Schema.CrossConnect
    Public Building As New Unique.CAIRS.Common.Schema.Building
  End Class

  ''' <summary>
  ''' Builds the configuration handed to DAOBase: the source schema with rule loading on, the
  ''' assignment GUID field, the billed-assignment association schema, and the insert/update and
  ''' list displays. Set_Device_Identifier serves three roles: it is the billed-assignment primary
  ''' name, the tracked-changes field and the component name.
  ''' </summary>
  Private Shared Function Settings() As DAOBase.DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.StandardSetDevice()
    Dim myHelper As New DAOBase.DAOBaseHelper(m_actionClass, "Standard Set Device")
    Dim mySchema As New CairsSchema.StandardSetDevice
    myHelper.SourceSchema = mySchema
    myHelper.LoadSchemaRuleSet = True
    myHelper.AssignmentGUIDFieldName = CairsSchema.Assignment.Fields.GUID.ToString

    myHelper.BilledAssignmentAssocSchema = New CairsSchema.BilledAssignmentStandardSetDeviceAssoc
    myHelper.BilledAssignmentPrimaryNameField = mySchema.Fn(CairsSchema.StandardSetDevice.Fields.Set_Device_Identifier, False)

    myHelper.Displays.InsertUpdate = "StandardSetDevice.InsertUpdate"

    myHelper.Displays.ListClass = New CairsDisplay.StandardSetDevice.DisplayList

    ' Given as a literal string rather than through mySchema.Fn, so it has to be kept in step with
    ' the schema field name by hand.
    myHelper.TrackChangesPrimaryField = "Set_Device_Identifier"
    myHelper.ComponentName = mySchema.Fn(CairsSchema.StandardSetDevice.Fields.Set_Device_Identifier, False)

    Return myHelper
  End Function

#Region " Action Mapping (GUID To function) "

  ''' <summary>
  ''' Matches the action key as a whole string. Any key not listed here falls through to the base
  ''' implementation, so adding a custom action means adding a Case here.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "StandardSetDevice.SELECT.LoadDeviceDetail" : DoLoadDeviceDetail(p_modelState)
      Case "StandardSetDevice.SELECT.LoadPendingChanges" : DoLoadPendingChanges(p_modelState)
      Case "StandardSetDevice.SELECT.LoadSetTypeData" : DoLoadSetTypeData(p_modelState)
      Case "StandardSetDevice.SELECT.LoadSetImage" : DoLoadSetImage(p_modelState)
      Case "StandardSetDevice.SELECT.LoadDirectoryForButton" : DoLoadStandardDirectoryForButton(p_modelState)
      Case "StandardSetDevice.SELECT.LoadSubscriberForButton" : DoLoadSubscriberForButton(p_modelState)
      Case "StandardSetDevice.LIST.LoadFeatureList" : DoLoadFeatureList(p_modelState)
      Case "StandardSetDevice.SELECT.LoadTemplate" : DoLoadTemplate(p_modelState)
      Case "StandardSetDevice.LIST.SelectForWorkOrder" : DoSelectForWorkOrder(p_modelState)
      ' Despite the LIST prefix, this key returns a single-row DataSet built by DoOpenNewWorkOrder
      ' rather than a grid display.
      Case "StandardSetDevice.LIST.ListForNewWorkOrder" : Me.DoOpenNewWorkOrder(p_modelState)
      Case "StandardSetDevice.LIST.LoadPendingSyncRuntime" : Me.DoLoadPendingSyncRuntime(p_modelState)
      Case "StandardSetDevice.UPDATE.SyncPendingChanges" : Me.DoSyncPendingChanges(p_modelState)
      Case "StandardSetDevice.SELECT.LoadSyncFailures" : Me.DoLoadSyncFailures(p_modelState)
      Case Else : MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  Private Sub DoLoadSyncFailures(p_modelState As ModelState)
    QuerySetSyncFailureMessage.Load(p_modelState)
  End Sub

  Private Sub DoSyncPendingChanges(p_modelState As ModelState)
    ' Passes the current core user along with the model state; reading and saving the pending
    ' changes happens inside PendingChangesModel.
    PendingChangesModel.SaveFromModelState(p_modelState, m_UserPrivs.CoreUser)
  End Sub

  Private Sub DoLoadPendingSyncRuntime(p_modelState As ModelState)
    PendingRunSettings.LoadIntoModelState(p_modelState)
  End Sub

  ''' <summary>
  ''' Runs the base list logic with the work-order selection grid display instead of the DisplayList
  ''' configured in Settings.
  ''' </summary>
  Private Sub DoSelectForWorkOrder(p_modelState As ModelState)
    Dim gridDisplay As New CairsDisplay.StandardSetDevice.DisplaySelectForWorkOrder

    DoList(p_modelState, gridDisplay, True)
  End Sub

  ''' <summary>
  ''' Returns one row for the device named by HashTable("GUID"): its GUID, identifier and set name,
  ''' plus the building name and cross-connect identifier reached through assignment, cross-connect
  ''' and building. Left outer joins keep the device row when any of those links is absent, leaving
  ''' the related columns null. The result is stored in HashTable("DataSet").
  ''' </summary>
  Private Sub DoOpenNewWorkOrder(p_modelState As ModelState)
    Dim myDAOManager As IDAOManager
    Dim myCMD As ICommandBuilder
    Dim mySchema As New SchemaForNewWorkOrder

    myDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
    myCMD = myDAOManager.CreateCommandBuilder

    ' The text stops at FROM so the join calls below can supply the table list. TOP (1) with no
    ' ORDER BY means that if the assignment has several cross-connects, any one of them may be
    ' returned.
    myCMD.AddRawSQLText(String.Format("SELECT TOP (1) 
                {0}, 
                {1}, 
                {2}, 
                {3}, 
                {4} FROM ", mySchema.PrimaryData.Fn(CairsSchema.StandardSetDevice.Fields.GUID, True), mySchema.PrimaryData.Fn(CairsSchema.StandardSetDevice.Fields.Set_Device_Identifier, True), mySchema.Building.Fn(CairsSchema.Building.Fields.Building_Name, True), mySchema.PrimaryData.Fn(CairsSchema.StandardSetDevice.Fields.SetName, True), mySchema.CrossConnect.Fn(CairsSchema.CrossConnect.Fields.CrossConnectIdentifier, True)))

    ' The device GUID is matched to the assignment's own GUID column, so an assignment row is
    ' found only when it shares the device's key.
    myCMD.AddLeftOuterJoin(mySchema.PrimaryData.TableName, mySchema.PrimaryData.Fn(CairsSchema.StandardSetDevice.Fields.GUID, False), mySchema.Assignment.TableName, mySchema.Assignment.Fn(CairsSchema.Assignment.Fields.GUID, False), True, Nothing, False)
    ' The joins chain: assignment to cross-connect by AssignmentGUID, then cross-connect to
    ' building by BuildingGUID. Each join refers to the table added before it, so keep this order.
    myCMD.AddLeftOuterJoin(mySchema.Assignment.TableName, mySchema.Assignment.Fn(CairsSchema.Assignment.Fields.GUID, False), mySchema.CrossConnect.TableName, mySchema.CrossConnect.Fn(CairsSchema.CrossConnect.Fields.AssignmentGUID, False), False, Nothing, False)
    myCMD.AddLeftOuterJoin(mySchema.CrossConnect.TableName, mySchema.CrossConnect.Fn(CairsSchema.CrossConnect.Fields.BuildingGUID, False), mySchema.Building.TableName, mySchema.Building.Fn(CairsSchema.Building.Fields.GUID, False), False, Nothing, False)

    myCMD.AddWhereClause()
    myCMD.AddSQLExpression(mySchema.PrimaryData.Fn(CairsSchema.StandardSetDevice.Fields.GUID, True), "=", p_modelState.HashTable("GUID"), DbType.Guid)
    ' Using disposes the command once the fill is done; the filled DataSet holds its rows in
    ' memory and stays usable afterwards.
    Using dbCommand As System.Data.Common.DbCommand = myCMD.BuildDbCommand(True)
      Dim myDataSet As System.Data.DataSet = myDAOManager.FillManager.FillDataSet(dbCommand, mySchema.PrimaryData.TableName, False, False)

      p_modelState.HashTable("DataSet") = myDataSet
    End Using

  End Sub

  ''' <summary>
  ''' Runs in this order: the base select, then the button data from StandardSetButtonLoader, then
  ''' any unfinished switch-sync request for the same GUID.
  ''' </summary>
  Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
    MyBase.DoSelect(p_modelState)
    StandardSetButtonLoader.Load(p_modelState)
    DoSelect_GetPendingSwitchRequest(p_modelState)
  End Sub

  ''' <summary>
  ''' Looks up SwitchSyncRequest rows whose SyncRecordGUID equals the device GUID and whose
  ''' SwitchSyncHistoryGUID is null, which are requests with no history record yet. If at least one
  ''' exists, a SyncScheduleModel marked as scheduled is stored in HashTable("SwitchSyncRequest").
  ''' If none exists, that key is not set at all.
  ''' </summary>
  Private Sub DoSelect_GetPendingSwitchRequest(p_modelState As ModelState)
    Dim mySchema As New DTO.Table.SwitchSyncRequest.SchemaName
    Dim setGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
    Dim myGroup As New Search.Group(Search.SearchOperator.And)
    Dim myList As List(Of DTO.Table.SwitchSyncRequest.DTOBasic)
    Dim myModel As SyncScheduleModel
    myGroup.Items.Add(New Search.Item(mySchema.FnSyncRecordGUID(False), "=", setGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
    'Add this item for performance in searching, will save CPU time.
    myGroup.Items.Add(Search.Item.NewIsNullSearch(mySchema.FnSwitchSyncHistoryGUID(False), True))

    myList = DAODataCommand.CommonQuery(Of DTO.Table.SwitchSyncRequest.DTOBasic).List(myGroup, False)

    If myList.Count > 0 Then
      myModel = New SyncScheduleModel()
      myModel.IsScheduled = True
      myModel.SetDTOsFromList(myList)
      ' Runs after SetDTOsFromList so the text is built from the requests just loaded.
      myModel.UpdateText()
      p_modelState.HashTable("SwitchSyncRequest") = myModel
    End If

  End Sub

  ''' <summary>
  ''' SaveFromModel performs the save from the model state and returns the saved model. Its DTO GUID
  ''' then feeds DoInsert_ManageWorkOrderGUID, which links the device to any work order in the
  ''' request.
  ''' </summary>
  Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
    Dim myModel As StandardSetModel
    myModel = StandardSetModel.SaveFromModel(p_modelState, m_UserPrivs.CoreUser)

    DoInsert_ManageWorkOrderGUID(p_modelState, myModel.DTO.GUID)
    'standard set device insert update
  End Sub

  ''' <summary>
  ''' Update takes the same path as insert: SaveFromModel handles both cases, and the work-order
  ''' step runs with the saved GUID here too.
  ''' </summary>
  Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
    Dim myModel As StandardSetModel
    myModel = StandardSetModel.SaveFromModel(p_modelState, m_UserPrivs.CoreUser)

    DoInsert_ManageWorkOrderGUID(p_modelState, myModel.DTO.GUID)
    'standard set device insert update
  End Sub

  ''' <summary>
  ''' Only a model state whose pending change status is Delete performs an immediate delete. With no
  ''' status, or any other status, the request goes to SwitchSyncRequest.SyncScheduleDelete instead.
  ''' In the immediate branch, change tracking runs before the record is removed, and the DTO
  ''' returned by the delete supplies the GUID for the work-order cleanup.
  ''' </summary>
  Protected Overrides Sub DoDelete(p_ModelState As ModelState)
    Dim chgStatus As Nullable(Of DTO.Table.SystemDataChange.ChangeStatus)

    chgStatus = PendingChangesLoader.GetChangeStatusFromModel(p_ModelState)

    If chgStatus.HasValue AndAlso chgStatus.Value = DTO.Table.SystemDataChange.ChangeStatus.Delete Then
      'just go through the normal delete process.
      TrackChangesIfNeeded(p_ModelState)
      ' Using disposes the delete manager even if Delete or the work-order cleanup throws.
      Using mgr As New StandardSetDeleteManager
        Dim setDTO As DTO.Table.StandardSetDevice.DTOBasic

        setDTO = mgr.Delete(p_ModelState, m_UserPrivs.CoreUser)

        DoDelete_ManageWorkOrderRelatedRecords(p_ModelState, setDTO.GUID, Nothing, Nothing)
      End Using
    Else
      SwitchSyncRequest.SyncScheduleDelete(p_ModelState, m_UserPrivs)
    End If

  End Sub

#End Region

#Region " LoadTemplate "

  ''' <summary>
  ''' TemplateManager reads from and writes to the model state directly; no keys are set here.
  ''' </summary>
  Private Sub DoLoadTemplate(p_modelState As ModelState)
    TemplateManager.LoadFromModelState(p_modelState)
  End Sub

#End Region

#Region " LoadFeatureList "

  ''' <summary>
  ''' Resolves the switch type from the model state and stores, under HashTable("CustomDropDown"),
  ''' the feature pick list that FeaturePickListModel.LoadAll returns for that type.
  ''' </summary>
  Private Sub DoLoadFeatureList(p_modelState As ModelState)
    Dim deviceSwitchType As DTO.Table.Switch.SwitchType

    deviceSwitchType = GetSwitchTypeFromModel(p_modelState)

    p_modelState.HashTable("CustomDropDown") = FeaturePickListModel.LoadAll(deviceSwitchType)

  End Sub

#End Region

#Region " LoadSetImage "

  ''' <summary>
  ''' HashTable("GUID") holds a set type GUID here, not a device GUID. If the GUID is Guid.Empty, a
  ''' UniqueException is thrown before any query runs.
  ''' </summary>
  Private Sub DoLoadSetImage(p_modelState As ModelState)
    Dim setTypeGUID As Guid
    Dim imageDTO As DTO.Table.SetTypeImage.DTOBasic

    setTypeGUID = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

    If setTypeGUID = Guid.Empty Then
      Throw New UniqueException("Set type reference not provided.  Unable to load image.")
    End If

    ' The image row is located by its SetTypeGUID column rather than by its own key.
    imageDTO = DAODataCommand.CommonQuery(Of DTO.Table.SetTypeImage.DTOBasic).Single(setTypeGUID, "SetTypeGUID")
    p_modelState.HashTable("SetTypeImage") = imageDTO

  End Sub

#End Region

#Region " DoLoadStandardDirectoryForButton "

  ''' <summary>
  ''' A new StandardButton instance does the work with this instance's user privileges, and its
  ''' results land in the same model state.
  ''' </summary>
  Private Sub DoLoadStandardDirectoryForButton(p_modelState As ModelState)
    Dim button As New CAIRS.DAO.StandardButton

    button.LoadRelatedDirectory(p_modelState, Me.m_UserPrivs)
  End Sub

#End Region

#Region " DoLoadSubscriberForButton "

  ''' <summary>
  ''' Follows the same pattern as the directory loader, but asks StandardButton for a new subscriber
  ''' instead.
  ''' </summary>
  Private Sub DoLoadSubscriberForButton(p_modelState As ModelState)
    Dim button As New CAIRS.DAO.StandardButton

    button.LoadNewSubscriber(p_modelState, Me.m_UserPrivs)
  End Sub

#End Region

#Region " GetSwitchTypeFromModel "

  ''' <summary>
  ''' Resolves the switch type through SwitchModel. Both the feature list and the device detail
  ''' loaders use this, so they see the same type.
  ''' </summary>
  Private Function GetSwitchTypeFromModel(p_modelState As ModelState) As DTO.Table.Switch.SwitchType
    Dim result As DTO.Table.Switch.SwitchType

    result = SwitchModel.GetSwitchType(p_modelState, True)

    Return result
  End Function

#End Region

#Region " GetSwitchFromModel "

  ''' <summary>
  ''' Returns the full switch DTO from SwitchModel, where GetSwitchTypeFromModel returns only its
  ''' type.
  ''' </summary>
  Private Function GetSwitchFromModel(p_modelState As ModelState) As DTO.Table.Switch.DTOBasic
    Dim result As DTO.Table.Switch.DTOBasic

    result = SwitchModel.GetSwitchDTO(p_modelState, True)

    Return result
  End Function

#End Region

#Region " GetMainDTOFromModel "
  ''' <summary>
  ''' Resolves the device DTO from the model state. DoLoadDeviceDetail passes it to the switch
  ''' branches and uses its GUID for the feature and pending-change lookups.
  ''' </summary>
  Private Function GetMainDTOFromModel(p_modelState As ModelState) As DTO.Table.StandardSetDevice.DTOBasic
    Dim result As DTO.Table.StandardSetDevice.DTOBasic

    result = StandardSetModel.GetSetDTO(p_modelState)
    Return result
  End Function

#End Region

#Region " LoadDeviceDetail "

  ''' <summary>
  ''' Builds the full device view in three steps: first the switch-specific child models, then the
  ''' feature set under StandardFeature, then the pending changes.
  ''' </summary>
  Private Sub DoLoadDeviceDetail(p_modelState As ModelState)
    Dim mainDTO As DTO.Table.StandardSetDevice.DTOBasic
    Dim deviceSwitchType As DTO.Table.Switch.SwitchType
    Dim featureModel As FeatureSetDataModel
    Dim feature As String

    mainDTO = GetMainDTOFromModel(p_modelState)
    deviceSwitchType = GetSwitchTypeFromModel(p_modelState)

    ' Only CALTETIX, Cisco and Avaya are handled. Any other switch type throws before features or
    ' pending changes are loaded.
    If deviceSwitchType = DTO.Table.Switch.SwitchType.CALTETIX_3C Then
      DoLoadDeviceDetail_CALTETIX(p_modelState, mainDTO)
    ElseIf deviceSwitchType = DTO.Table.Switch.SwitchType.Unified_Communications_Manager Then
      DoLoadDeviceDetail_Cisco(p_modelState, mainDTO)
    ElseIf deviceSwitchType = DTO.Table.Switch.SwitchType.Avaya Then
      DoLoadDeviceDetail_Avaya(p_modelState, mainDTO)
    Else
      ThrowSwitchTypeNotSupportedException(deviceSwitchType)
    End If

    ' Guid.Empty goes in the first argument and the device GUID in the second. The model is
    ' serialised with Json.NET, so StandardFeature holds a JSON string rather than the object.
    featureModel = FeatureSetDataModel.Load(Guid.Empty, mainDTO.GUID, deviceSwitchType)
    feature = Newtonsoft.Json.JsonConvert.SerializeObject(featureModel)
    p_modelState.HashTable("StandardFeature") = feature

    ' Uses the entity name "StandardSetDevice", the same name DoLoadPendingChanges uses, so both
    ' loaders read the same pending changes.
    PendingChangesModel.LoadIntoModel(mainDTO.GUID, "StandardSetDevice", p_modelState)
  End Sub

#End Region

#Region " LoadPendingChanges "

  ''' <summary>
  ''' Loads only the pending changes for the GUID in the hash table, without the switch-specific
  ''' detail or features that DoLoadDeviceDetail adds.
  ''' </summary>
  Private Sub DoLoadPendingChanges(p_modelState As ModelState)
    Dim setGUID As Guid

    setGUID = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

    PendingChangesModel.LoadIntoModel(setGUID, "StandardSetDevice", p_modelState)

  End Sub

#End Region

  ''' <summary>
  ''' Friend Shared, so other classes in the assembly can raise the same message. The message shows
  ''' both the enum name and its value cast to Byte; for example, a member X with underlying value 7
  ''' appears as "X (7)".
  ''' </summary>
  Friend Shared Sub ThrowSwitchTypeNotSupportedException(unsupportedSwitchType As DTO.Table.Switch.SwitchType)
    Throw New ApplicationException(String.Format("{0}, {1} ({2}). This support may be added in a future cairs.net release.", "Standard Set Device currently does not currently support switch type", unsupportedSwitchType.ToString, CType(unsupportedSwitchType, Byte)))
  End Sub

  ''' <summary>
  ''' Chooses what the phone section shows from two inputs: CairsRelatedField and whether an
  ''' association row exists for the device. With neither, a chooser option set is queued. With a
  ''' related field but no association, the chosen type opens a new record. With an association, its
  ''' CiscoPhoneGuid or CiscoCtiGuid picks the existing record, and the phone wins when both are
  ''' set.
  ''' </summary>
  Private Sub DoLoadDeviceDetail_Cisco(p_modelState As ModelState, mainDTO As DTO.Table.StandardSetDevice.DTOBasic)
    Dim relatedField As String
    Dim dtoAssoc As DTO.Table.StandardSetCiscoPhoneAssoc.DTOBasic

    'With Cisco, we determine qty of cisco phone records as well as their types through the StandardSetCiscoPhoneAssoc record
    relatedField = StringManip.ObjectToString(p_modelState.HashTable("CairsRelatedField"))
    'if this related field is set, then we look for the assoc record and NOT any of the phones, just the assoc record.

    dtoAssoc = DAODataCommand.CommonQuery(Of DTO.Table.StandardSetCiscoPhoneAssoc.DTOBasic).TrySingle(mainDTO.GUID, "StandardSetDeviceGUID")
    ' Stored even when the lookup finds nothing, in which case the entry is Nothing.
    p_modelState.HashTable("StandardSetCiscoPhoneAssoc") = dtoAssoc

    'If we aren't loading because of a link to a related field and we cannot determine the type
    'then we use option set search to determine what type of record to create (phone or none at this time)
    If String.IsNullOrEmpty(relatedField) AndAlso dtoAssoc Is Nothing Then
      'if there is no association record, and this is a request for the current device, then we need to start
      'by getting the type of device to add.
      Dim modelState2 As ModelState
      Dim optionSetList As OptionSetList

      ' The chooser child reuses the parent's action key. It carries the option set in Data and
      ' LoadOptionSet as its custom control key.
      modelState2 = New ModelState(p_modelState.ActionKey)
      modelState2.HashTable("Table_Name") = "StandardSetCiscoPhoneAssoc"
      modelState2.HashTable("Metadata_DataCaption") = "Cisco Installation Type"
      modelState2.HashTable("Metadata_CustomControlKey") = "LoadOptionSet"

      optionSetList = New OptionSetList
      optionSetList.Caption = "Installation Options"
      ' These option captions must match the strings compared against CairsRelatedField below,
      ' because the user's choice comes back through that field.
      optionSetList.Options.Add(New OptionSetItem("Phone"))
      optionSetList.Options.Add(New OptionSetItem("CTI Route Point"))
      optionSetList.HelpText = "Please choose one of the installation options above to determine the type of element to add to the CUCM."

      modelState2.HashTable("Data") = optionSetList

      p_modelState.ModelList.Add(modelState2)
    Else

      If dtoAssoc Is Nothing Then

        ' A new phone is opened without extension mobility unless the related field is "Extension
        ' Mobility Profile".
        If relatedField = "Phone" Then
          DoLoadDeviceDetail_Cisco_Phone(p_modelState, dtoAssoc, False)

        ElseIf relatedField = "CTI Route Point" Then
          DoLoadDeviceDetail_Cisco_CtiDevice(p_modelState, dtoAssoc)

        ElseIf relatedField = "Extension Mobility Profile" Then
          DoLoadDeviceDetail_Cisco_Phone(p_modelState, dtoAssoc, True)

        Else
          ' Any other non-empty related field with no association ends the load with this
          ' exception.
          Throw New ApplicationException("Unhandled installation type for new set association.")

        End If

      Else
        ' An existing phone association always includes the extension mobility models.
        If dtoAssoc.CiscoPhoneGuid.HasValue Then
          DoLoadDeviceDetail_Cisco_Phone(p_modelState, dtoAssoc, True)

        ElseIf dtoAssoc.CiscoCtiGuid.HasValue Then
          DoLoadDeviceDetail_Cisco_CtiDevice(p_modelState, dtoAssoc)

        Else
          Throw New ApplicationException("Unhandled installation type for existing set association.")

        End If


      End If

    End If

  End Sub

  ''' <summary>
  ''' If there is no association, or the association has no CTI GUID, the key switches to
  ''' INSERT.BEGIN and no GUID goes into the hash table. Otherwise the SELECT key loads that GUID.
  ''' Whatever PerformActionIfAllowed returns is appended to the parent list.
  ''' </summary>
  Private Sub DoLoadDeviceDetail_Cisco_CtiDevice(p_modelState As ModelState, dtoAssoc As DTO.Table.StandardSetCiscoPhoneAssoc.DTOBasic)
    Dim ctiGUID As Guid
    Dim ctiModelState As ModelState

    ' ?. yields Nothing when dtoAssoc is Nothing, and GetValueOrDefault turns that into
    ' Guid.Empty, so a missing association and a missing CTI GUID are handled the same way.
    ctiGUID = (dtoAssoc?.CiscoCtiGuid).GetValueOrDefault

    ctiModelState = New ModelState("CiscoCtiPhone.SELECT")
    ctiModelState.HashTable("Metadata_DataCaption") = "Cisco CTI Phone"
    ctiModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CiscoCtiRoutePoint")

    If ctiGUID = Guid.Empty Then
      ctiModelState.ActionKey = "CiscoCtiPhone.INSERT.BEGIN"
      ctiGUID = Guid.NewGuid
    Else
      ctiModelState.HashTable("GUID") = ctiGUID
    End If

    p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(ctiModelState, m_UserPrivs))
  End Sub

  ''' <summary>
  ''' Appends models in this order: the phone header; for an existing phone, the gateway endpoint
  ''' group; the optional extension mobility container; then five information groups. hasPhoneRecord
  ''' doubles as the row filter. For an existing phone, any group that returns no rows is dropped.
  ''' For a new phone, every group is added with the fresh GUID, even though it returns no rows.
  ''' </summary>
  Private Sub DoLoadDeviceDetail_Cisco_Phone(p_modelState As ModelState, dtoAssoc As DTO.Table.StandardSetCiscoPhoneAssoc.DTOBasic, includeExtensionMobility As Boolean)
    Dim phoneGUID As Guid
    Dim phoneModelState As ModelState
    Dim hasPhoneRecord As Boolean

    '###################################
    '## Cisco Phone Header Information
    '###################################

    phoneGUID = (dtoAssoc?.CiscoPhoneGuid).GetValueOrDefault

    phoneModelState = New ModelState("CiscoPhone.SELECT")
    phoneModelState.HashTable("Metadata_DataCaption") = "Cisco Phone"
    phoneModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CiscoPhone")


    hasPhoneRecord = False

    If phoneGUID = Guid.Empty Then
      phoneModelState.ActionKey = "CiscoPhone.INSERT.BEGIN"
      phoneGUID = Guid.NewGuid
    Else
      hasPhoneRecord = True
      phoneModelState.HashTable("GUID") = phoneGUID
    End If

    ' The header is added before any sub-model, so it always comes first in the parent's list.
    p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(phoneModelState, m_UserPrivs))

    If hasPhoneRecord Then
      'the sub model - no data variation based on source data will load the record.
      Dim subModelState As ModelState

      subModelState = New ModelState("CiscoDeviceProfileInformationGroup.LIST.CiscoGatewayEndpointAndDomain")
      subModelState.HashTable("Metadata_DataCaption") = "Gateway Endpoint and Domain"
      subModelState.HashTable("GUID") = phoneGUID

      PerformActionAndAddSubModel(p_modelState, subModelState, hasPhoneRecord)

    End If

    'Extension mobility is an optional component of the cisco phone, (or standard set device).
    If includeExtensionMobility Then
      Dim mobilityModelState As ModelState
      Dim mobilitySubModelState As ModelState

      ' The three mobility lists are collected under a PerformMultipleActions container. The
      ' container is added to the parent only if at least one child survived the row filter. For a
      ' new phone all three children are kept, so the container always appears.
      mobilityModelState = New ModelState("Maintenance.PerformMultipleActions")
      mobilityModelState.HashTable("Metadata_DataCaption") = "Extension Mobility"

      mobilitySubModelState = New ModelState("CiscoDeviceProfileInformationGroup.LIST.CiscoExtensionMobilityLoginInformationByProfile")
      mobilitySubModelState.HashTable("Metadata_DataCaption") = "Extension Mobility Login (Profile)"
      mobilitySubModelState.HashTable("GUID") = phoneGUID

      PerformActionAndAddSubModel(mobilityModelState, mobilitySubModelState, hasPhoneRecord)

      mobilitySubModelState = New ModelState("CiscoDeviceProfileInformationGroup.LIST.CiscoExtensionMobilityLoginInformationBySet")
      mobilitySubModelState.HashTable("Metadata_DataCaption") = "Extension Mobility Login (Set)"
      mobilitySubModelState.HashTable("GUID") = phoneGUID

      PerformActionAndAddSubModel(mobilityModelState, mobilitySubModelState, hasPhoneRecord)

      mobilitySubModelState = New ModelState("CiscoDeviceProfileInformationGroup.LIST")
      mobilitySubModelState.HashTable("Metadata_DataCaption") = "Device Profile Information Group"
      mobilitySubModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CiscoDeviceProfileInformationGroup")
      mobilitySubModelState.HashTable("GUID") = phoneGUID

      PerformActionAndAddSubModel(mobilityModelState, mobilitySubModelState, hasPhoneRecord)

      ' For an existing phone whose three mobility lists all return no rows, the count is 0 and
      ' the container is left out.
      If mobilityModelState.ModelList.Count > 0 Then
        p_modelState.ModelList.Add(mobilityModelState)
      End If

    End If

    '###################################
    '## Cisco Phone Sub Models
    '###################################
    Dim groupModelState As ModelState

    'Cisco Device Information Group
    groupModelState = New ModelState("CiscoDeviceInformationGroup.LIST")
    groupModelState.HashTable("Metadata_DataCaption") = "Device Information"
    groupModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CiscoDeviceInformationGroup")
    groupModelState.HashTable("GUID") = phoneGUID

    PerformActionAndAddSubModel(p_modelState, groupModelState, hasPhoneRecord)

    'Cisco Protocol Specific Information Group
    groupModelState = New ModelState("CiscoProtocolSpecificInformationGroup.LIST")
    groupModelState.HashTable("Metadata_DataCaption") = "Protocol Specific Information"
    groupModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CiscoProtocolSpecificInformationGroup")
    groupModelState.HashTable("GUID") = phoneGUID

    PerformActionAndAddSubModel(p_modelState, groupModelState, hasPhoneRecord)

    'Cisco Mlpp And Confidential Access Level Information Group
    groupModelState = New ModelState("CiscoMlppAndConfidentialAccessLevelInformationGroup.LIST")
    groupModelState.HashTable("Metadata_DataCaption") = "MLPP and Confidential Access"
    groupModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("Cisco_Mlpp_and_Confidential_Access_Level_Information_Group")
    groupModelState.HashTable("GUID") = phoneGUID

    PerformActionAndAddSubModel(p_modelState, groupModelState, hasPhoneRecord)

    'Cisco Certification Authority Proxy Function Information Group
    groupModelState = New ModelState("CiscoCertificationAuthorityProxyFunctionInformationGroup.LIST")
    groupModelState.HashTable("Metadata_DataCaption") = "Certification Authority Proxy"
    groupModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CiscoCertificationAuthorityProxyFunctionInformationGroup")
    groupModelState.HashTable("GUID") = phoneGUID

    PerformActionAndAddSubModel(p_modelState, groupModelState, hasPhoneRecord)

    'Cisco Do Not Disturb Group
    groupModelState = New ModelState("CiscoDoNotDisturbGroup.LIST")
    groupModelState.HashTable("Metadata_DataCaption") = "Do Not Disturb"
    groupModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CiscoDoNotDisturbGroup")
    groupModelState.HashTable("GUID") = phoneGUID

    PerformActionAndAddSubModel(p_modelState, groupModelState, hasPhoneRecord)

  End Sub

  ''' <summary>
  ''' Runs the sub-model's action and then, when filtering is on, reads its DataTable back through
  ''' ModelStateUtil. A missing or row-less table means the sub-model is not added. With filtering
  ''' off, the sub-model is added whatever the action produced.
  ''' </summary>
  Private Sub PerformActionAndAddSubModel(p_modelState As ModelState, subModel As ModelState, onlyAddIfRecordsFound As Boolean)
    Dim dt As DataTable

    DAOEntry.PerformActionIfAllowed(subModel, m_UserPrivs)

    If onlyAddIfRecordsFound Then
      dt = ModelStateUtil.GetDataTableFromModelState(subModel)
      If Not ADOMod.IsDataTableWithRows(dt) Then
        Exit Sub
      End If
    End If

    p_modelState.ModelList.Add(subModel)
  End Sub

  ''' <summary>
  ''' Finds the phone record by its StandardSetGuid column. If none is found, a single phone model
  ''' in insert mode is added. If one is found, the phone is selected by its own GUID and followed
  ''' by a registration list keyed by that same phone GUID, so the registration model appears only
  ''' for an existing phone.
  ''' </summary>
  Private Sub DoLoadDeviceDetail_Avaya(p_modelState As ModelState, mainDTO As DTO.Table.StandardSetDevice.DTOBasic)
    Dim avayaPhoneDTO As DTO.Table.AvayaPhone.DTOBasic

    avayaPhoneDTO = DAODataCommand.CommonQuery(Of DTO.Table.AvayaPhone.DTOBasic).TrySingle(mainDTO.GUID, "StandardSetGuid")

    Dim phoneModelState As New ModelState("AvayaPhone.SELECT")
    phoneModelState.HashTable("Metadata_DataCaption") = "Avaya Phone"
    phoneModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("AvayaPhone")


    If avayaPhoneDTO Is Nothing Then
      phoneModelState.ActionKey = "AvayaPhone.INSERT.BEGIN"
      p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(phoneModelState, m_UserPrivs))
    Else
      phoneModelState.HashTable("GUID") = avayaPhoneDTO.GUID
      p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(phoneModelState, m_UserPrivs))

      Dim schema As New CairsSchema.AvayaRegistration
      Dim modelState2 As New ModelState("AvayaRegistration.LIST")
      modelState2.HashTable("Metadata_DataCaption") = "Avaya Registration"
      modelState2.HashTable("GUID") = avayaPhoneDTO.GUID
      p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(modelState2, m_UserPrivs))
    End If

  End Sub

  ''' <summary>
  ''' Loads the station association for the device and publishes it in the hash table, then prepares
  ''' four child models. When an association exists, the station is selected first, because its row
  ''' supplies the CALTETIXDeviceGUID needed to select the device. If the station row is missing,
  ''' the same exception is set on both the station and device models and the device select is
  ''' skipped. All four models are still appended either way.
  ''' </summary>
  Private Sub DoLoadDeviceDetail_CALTETIX(p_modelState As ModelState, mainDTO As DTO.Table.StandardSetDevice.DTOBasic)
    Dim caltetixAssoc As DTO.Table.StandardSetCALTETIXStationAssoc.DTOBasic

    caltetixAssoc = DAODataCommand.CommonQuery(Of DTO.Table.StandardSetCALTETIXStationAssoc.DTOBasic).TrySingle(mainDTO.GUID, "StandardSetDeviceGUID")
    p_modelState.HashTable("StandardSetCALTETIXStationAssoc") = caltetixAssoc

    Dim modelStateDevice As New ModelState("CALTETIXDevice.SELECT")
    modelStateDevice.HashTable("Metadata_DataCaption") = "3C Device"
    modelStateDevice.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CALTETIXDevice")

    Dim modelStateStation As New ModelState("CALTETIXStation.SELECT")
    modelStateStation.HashTable("Metadata_DataCaption") = "3C Station"
    modelStateStation.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CALTETIXStation")

    Dim modelStateAuth As New ModelState("CALTETIXStationAuthorization.LIST")
    modelStateAuth.HashTable("Metadata_DataCaption") = "3C Authorization"
    modelStateAuth.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CALTETIXStationAuthorization")

    Dim modelStateLineParam As New ModelState("CALTETIXStationLineParameter.LIST")
    modelStateLineParam.HashTable("Metadata_DataCaption") = "3C Line Parameter"
    modelStateLineParam.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("CALTETIXStationLineParameter")

    ' With no association every CALTETIX model opens in insert mode. In both branches the list order
    ' is device, station, authorization, line parameter.
    If caltetixAssoc Is Nothing Then
      modelStateStation.ActionKey = "CALTETIXStation.INSERT.BEGIN"
      modelStateDevice.ActionKey = "CALTETIXDevice.INSERT.BEGIN"
      modelStateAuth.ActionKey = "CALTETIXStationAuthorization.INSERT.BEGIN"
      modelStateLineParam.ActionKey = "CALTETIXStationLineParameter.INSERT.BEGIN"

      p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(modelStateDevice, m_UserPrivs))
      p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(modelStateStation, m_UserPrivs))
      p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(modelStateAuth, m_UserPrivs))
      p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(modelStateLineParam, m_UserPrivs))
    Else
      Dim dataSetStation As DataSet
      Dim stationDTO As DTO.Table.CALTETIXStation.DTOBasic

      '! If an caltetix assoc exists, then we need to get a reference to the device id for associated station.
      modelStateStation.HashTable("GUID") = caltetixAssoc.CALTETIXStationGUID

      ' This overload takes a new CALTETIXStation instance as the handler. The result is read back
      ' from modelStateStation rather than from a return value.
      DAOEntry.PerformActionIfAllowed(modelStateStation, New CALTETIXStation, m_UserPrivs)

      'we are going to look at the resulting dataset from the select station.  if there is no record, then we are going to 
      dataSetStation = CType(modelStateStation.HashTable("DataSet"), DataSet)

      ' FirstOrDefault yields Nothing when the DataSet has no rows. The ?. and GetValueOrDefault
      ' below turn that into Guid.Empty, which triggers the exception.
      stationDTO = Transfer.From.DataSet(Of DTO.Table.CALTETIXStation.DTOBasic)(dataSetStation).FirstOrDefault

      If (stationDTO?.GUID).GetValueOrDefault = Guid.Empty Then
        Dim uex As New UniqueException("The switch record for the current standard set device no longer exists, and was either deleted from cairs.net and/or deleted from the switch.")
        modelStateStation.Exception = uex
        modelStateDevice.Exception = uex
      End If

      ' The device model's Exception is set only in the missing-station case above, so inside this
      ' block stationDTO is known not to be Nothing.
      If modelStateDevice.Exception Is Nothing Then
        modelStateDevice.HashTable("GUID") = stationDTO.CALTETIXDeviceGUID
        DAOEntry.PerformActionIfAllowed(modelStateDevice, New CALTETIXDevice, m_UserPrivs)
      End If

      '! If an caltetix assoc exists, then we need to load the reference.
      p_modelState.ModelList.Add(modelStateDevice)
      p_modelState.ModelList.Add(modelStateStation)

      ' The authorization and line parameter lists are keyed by the station GUID from the
      ' association, and they load even when the station record itself is missing.
      modelStateAuth.HashTable("GUID") = caltetixAssoc.CALTETIXStationGUID
      p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(modelStateAuth, New CALTETIXStationAuthorization, m_UserPrivs))

      modelStateLineParam.HashTable("GUID") = caltetixAssoc.CALTETIXStationGUID
      p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(modelStateLineParam, New CALTETIXStationLineParameter, m_UserPrivs))
    End If

  End Sub

#Region " DoLoadSetTypeData "

  ''' <summary>
  ''' Handles the LoadSetTypeData key; all reading and writing of the model state happens inside
  ''' SetTypeDataModel.Load.
  ''' </summary>
  Private Sub DoLoadSetTypeData(p_modelState As ModelState)
    SetTypeDataModel.Load(p_modelState)
  End Sub

#End Region

End Class
