' Data-access classes built on DAOBase, each configured by a shared Settings function that pairs
' an action class with a source schema and two display keys. ConfiguredSetDevice edits a set
' through a view: insert and update copy the view row's SetMain fields into a SetMain request,
' then hand the same DataSet to ConfiguredSetButton, and work-order records follow when
' "WorkOrderGUID" is in the model state. On select and insert-begin it also builds a
' "DisplayDeviceProperties" table. It does this by merging the custom display for every switch
' type, set category and configuration value into one instance table guarded by a lock. Requests
' talk to SetMain and other DAOs only through ModelState hash keys and action keys.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.SetMain.Fields
Imports Unique.CoreBase
Imports Unique.Meta
Imports Unique.CAIRS.WorkOrder.ModelStateInfo

''' <summary>
''' Settings runs on every construction and replaces the shared action instance before the helper is
''' handed to DAOBase.
''' </summary>
Public Class NewDirectoryLine
  Inherits DAOBase
  Private Shared m_actionClass As Common.Actions.DirectoryLine

  Public Sub New()
    MyBase.New(Settings)
  End Sub
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.DirectoryLine
    Dim x As New DAOBaseHelper(m_actionClass, "UserDescription")
    x.SourceSchema = New Common.Schema.DirectoryLine
    x.Displays.InsertUpdate = "DirectoryLine.InsertUpdate"
    x.Displays.List = "DirectoryLine.List"

    Return x
  End Function
  ''' <summary>
  ''' Passes True for allowAnyChange whatever the caller sent, so updates through this class always
  ''' take the base class's unrestricted path.
  ''' </summary>
  Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As ModelState, ByVal allowAnyChange As Boolean)
    MyBase.DoUpdate_UpdateData(p_modelState, True)
  End Sub
End Class

Public Class NewDirectoryLineProperties
  Inherits DAOBase
  Private Shared m_actionClass As Common.Actions.DirectoryLineProperties

  Public Sub New()
    MyBase.New(Settings)
  End Sub
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.DirectoryLineProperties
    Dim x As New DAOBaseHelper(m_actionClass, "UserDescription")
    x.SourceSchema = New Common.Schema.DirectoryLineProperties
    x.Displays.InsertUpdate = "DirectoryLineProperties.InsertUpdate"
    x.Displays.List = "DirectoryLineProperties.List"

    Return x
  End Function
  ''' <summary>
  ''' Same override as in NewDirectoryLine: allowAnyChange is always forced to True.
  ''' </summary>
  Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As ModelState, ByVal allowAnyChange As Boolean)
    MyBase.DoUpdate_UpdateData(p_modelState, True)
  End Sub
End Class

Public Class NewSetButton
  Inherits DAOBase
  Private Shared m_actionClass As Common.Actions.SetButton

  Public Sub New()
    MyBase.New(Settings)
  End Sub
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.SetButton
    Dim x As New DAOBaseHelper(m_actionClass, "UserDescription")
    x.SourceSchema = New Common.Schema.SetButton
    x.Displays.InsertUpdate = "SetButton.InsertUpdate"
    x.Displays.List = "SetButton.List"

    Return x
  End Function
  ''' <summary>
  ''' Same override again: the base update always runs with allowAnyChange set to True.
  ''' </summary>
  Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As ModelState, ByVal allowAnyChange As Boolean)
    MyBase.DoUpdate_UpdateData(p_modelState, True)
  End Sub
End Class

Partial Public Class ConfiguredSetDevice
  Inherits DAOBase
  ''' <summary>
  ''' Filled by LoadSwitchTypeList and read by AddDeviceDisplaysToDataset, so both loads must run
  ''' before the displays are built.
  ''' </summary>
  Private _switchTypeList As Integer()
  Private _setTypeList As Integer()
  ''' <summary>
  ''' Accumulates merged display rows for one AddDeviceDisplaysToDataset call; it is reset to
  ''' Nothing at the start of each call.
  ''' </summary>
  Private _deviceDisplayTable As DataTable
  Private _deviceDisplaySyncLock As Object = New Object()

  Public Sub New()
    MyBase.New(Settings)
  End Sub
  Private Shared Function Settings() As DAOBaseHelper
    Dim x As New DAOBaseHelper(New Common.Actions.ConfiguredSetDevice, "ConfiguredSetDevice")
    x.SourceSchema = New Schema.View.ConfiguredSetDevice
    x.Displays.InsertUpdate = "ConfiguredSetDevice.InsertUpdate"
    x.Displays.List = "ConfiguredSetDevice.List"
    ' The assignment GUID field and billed-assignment association schema tell the base class how
    ' to link the set to assignments; that association is used only when deleting.
    x.AssignmentGUIDFieldName = Schema.Assignment.Fields.GUID.ToString
    x.BilledAssignmentAssocSchema = New Schema.BilledAssignmentSetMainAssoc
    x.UseBilledAssignmentSchemaForDeleteOnly = True

    Return x
  End Function
  ''' <summary>
  ''' Only the work-order component action key is handled here; every other key falls through to
  ''' DAOBase.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "ConfiguredSetDevice.INSERT.InsertWOComponentRec"
        InsertWOComponentRec(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select

  End Sub

  ''' <summary>
  ''' When a request names a display key to save but none to fill, the save key is reused as the
  ''' fill key; an existing fill key is never overwritten.
  ''' </summary>
  Protected Overrides Sub AfterProcessRequest(ByVal modState As ModelState)
    If modState.HashTable.ContainsKey("LoadOnDemand_DisplayKeyForSave") AndAlso Not modState.HashTable.ContainsKey("LoadOnDemand_DisplayKeyForDataFill") Then
      modState.HashTable.Add("LoadOnDemand_DisplayKeyForDataFill", modState.HashTable("LoadOnDemand_DisplayKeyForSave"))
    End If
  End Sub

  Private Sub LoadSwitchTypeList()
    Dim mySwitch As New Switch
    Using helper As New DAOHelper(Nothing, Nothing)
      Using comm As DbCommand = mySwitch.getSwitchTypeListCommand(helper, True)
        Using ds As DataSet = helper.DB.ExecuteDataSet(comm)
          ' A VB array bound is its upper index, so this holds one slot more than there are rows.
          ' Rows fill slots 1 onward and slot 0 keeps 0; for example, three rows give {0, a, b,
          ' c}, and the 0 is also looped over as a switch type.
          Dim switchList As Int32() = New Int32(ds.Tables(0).Rows.Count) {}
          For i As Int32 = 0 To ds.Tables(0).Rows.Count - 1
            Dim row = ds.Tables(0).Rows(i)
            switchList(i + 1) = CInt(row(0))
          Next
          _switchTypeList = switchList
        End Using
      End Using
    End Using
  End Sub

  ''' <summary>
  ''' Collects the distinct Set_Category values of set types linked through SetTypeBySwitchType to a
  ''' switch type that some Switch row uses.
  ''' </summary>
  Private Sub LoadSetTypeList()
    Dim setTypeSchema As New Common.Schema.SetType
    Dim switchSchema As New Common.Schema.Switch
    Dim typeBySwitch As New Common.Schema.SetTypeBySwitchType

    Using helper As New DAOHelper(Nothing, Nothing)
      Dim builder = New DAOHelper.DAOCommandBuilder(helper)
      builder.AddRawSQLText(String.Format("select distinct {0} from {1} join {2} on {3} = {4} join {5} on {6} = {7}",
      setTypeSchema.Fn(Common.Schema.SetType.Fields.Set_Category, True),
      setTypeSchema.TableName,
      typeBySwitch.TableName,
      setTypeSchema.Fn(Common.Schema.SetType.Fields.GUID, True),
      typeBySwitch.Fn(Common.Schema.SetTypeBySwitchType.Fields.SetTypeGuid, True),
      switchSchema.TableName,
      switchSchema.Fn(Common.Schema.Switch.Fields.Switch_Type, True),
      typeBySwitch.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, True)))
      Using comm As DbCommand = builder.BuildDbCommand(True)
        Using ds As DataSet = helper.DB.ExecuteDataSet(comm)
          ' Sized exactly to the row count, so no categories gives an empty array and the display
          ' loops in AddDeviceDisplaysToDataset run zero times.
          Dim setList As Int32() = New Int32(ds.Tables(0).Rows.Count - 1) {}
          For i As Int32 = 0 To ds.Tables(0).Rows.Count - 1
            Dim row = ds.Tables(0).Rows(i)
            setList(i) = CInt(row(0))
          Next
          _setTypeList = setList
        End Using
      End Using
    End Using
  End Sub

  ''' <summary>
  ''' Adds one display key's custom-only display table to _deviceDisplayTable under the lock. The
  ''' first table is adopted as it is, and later tables have their rows appended.
  ''' </summary>
  Private Sub MergeDisplayTables(displaySet As DisplayBuilderHelper, displayKey As String)
    Dim displayBuilder As DisplayBuilder = displaySet.GetDisplayBuilderByUserPrivileges(displayKey, m_UserPrivs)
    Dim displaySchema As Common.Display.Defaults.DisplaySchemaData = displayBuilder.GetDisplay(m_UserPrivs, DisplayBuilder.DisplayType.CustomOnly)
    SyncLock _deviceDisplaySyncLock
      If _deviceDisplayTable Is Nothing Then
        _deviceDisplayTable = displaySchema.DisplayTable
      Else
        ' Tables merged later may carry columns the first lacked; these two are added so the row
        ' copy below can write them.
        If displaySchema.DisplayTable.Columns.Contains("VisibleToUser") AndAlso
         Not _deviceDisplayTable.Columns.Contains("VisibleToUser") Then
          _deviceDisplayTable.Columns.Add("VisibleToUser", GetType(Boolean))
        End If
        If displaySchema.DisplayTable.Columns.Contains(Common.Schema.ProfileDisplayField.AdditionalFields.ProfileGUID.ToString) AndAlso
        Not _deviceDisplayTable.Columns.Contains(Common.Schema.ProfileDisplayField.AdditionalFields.ProfileGUID.ToString) Then
          _deviceDisplayTable.Columns.Add(Common.Schema.ProfileDisplayField.AdditionalFields.ProfileGUID.ToString, GetType(Guid))
          ' Rows already merged get the user's default profile GUID, so the new column is not left
          ' empty for them.
          For Each row As DataRow In _deviceDisplayTable.Rows
            row(Common.Schema.ProfileDisplayField.AdditionalFields.ProfileGUID.ToString) = m_UserPrivs.DefaultProfileGuid
          Next
        End If
        For Each row As DataRow In displaySchema.DisplayTable.Rows
          Dim newRow = _deviceDisplayTable.NewRow
          ' Copies by column name, so every column of the incoming table must already exist in the
          ' accumulated one. The two columns added above are the only ones this method creates.
          For Each col As DataColumn In displaySchema.DisplayTable.Columns
            newRow(col.ColumnName) = row(col.ColumnName)
          Next
          _deviceDisplayTable.Rows.Add(newRow)
        Next
      End If
    End SyncLock
  End Sub

  ''' <summary>
  ''' Builds the combined device-property display table and puts a copy of it into ds, replacing any
  ''' table of the same name.
  ''' </summary>
  Private Sub AddDeviceDisplaysToDataset(ds As DataSet)
    Dim helper As New DAOHelper(Nothing, Nothing)
    SyncLock _deviceDisplaySyncLock
      _deviceDisplayTable = Nothing
    End SyncLock
    Dim displaySet As New DisplayBuilderHelper
    Dim configType As Type = GetType(Schema.SetManagementDerived.ConfigurationType)
    Dim configVals = [Enum].GetValues(configType)
    Dim deviceProps As New Schema.SetManagementDerived.DeviceProperties
    Dim callList As New List(Of IAsyncResult)
    ' The delegate is invoked synchronously, so each merge finishes before the next key is tried
    ' and the merge order follows the loop order.
    Dim mergeDelegate As New MergeDisplayTablesCaller(AddressOf MergeDisplayTables)
    ' One display key per switch type × category × configuration value; for example, 3 switch
    ' slots, 2 categories and 4 configuration values give 24 merges.
    For Each s In _switchTypeList
      Dim switchType As DTO.Table.Switch.SwitchType = CType(s, DTO.Table.Switch.SwitchType)
      For Each c In _setTypeList
        Dim categoryType As Schema.SetType.CategoryType = CType(c, Schema.SetType.CategoryType)
        For Each o In configVals
          Dim configType1 As Schema.SetManagementDerived.ConfigurationType = CType(o, Schema.SetManagementDerived.ConfigurationType)
          mergeDelegate.Invoke(displaySet, deviceProps.DisplayKeyName(switchType, categoryType, configType1))
        Next
      Next
    Next
    'use default
    If _deviceDisplayTable Is Nothing Then mergeDelegate.Invoke(displaySet, deviceProps.DisplayKeyName(Nothing, Nothing, Nothing))

    ' If no combination produced a table, the default key built from Nothing values was merged
    ' above. The code below expects that call to have set the table.
    _deviceDisplayTable.TableName = "DisplayDeviceProperties"
    If ds.Tables.Contains(_deviceDisplayTable.TableName) Then ds.Tables.Remove(_deviceDisplayTable.TableName)
    ' A copy is added because a DataTable can belong to only one DataSet; the field's table stays
    ' detached and the next call can reset it.
    ds.Tables.Add(_deviceDisplayTable.Copy)
  End Sub

  Public Delegate Sub MergeDisplayTablesCaller(displaySet As DisplayBuilderHelper, displayKey As String)

  ''' <summary>
  ''' Returns the SwitchGuid column of the SetMain row with the given GUID, or Guid.Empty when there
  ''' is no such row or the column is NULL.
  ''' </summary>
  Public Shared Function GetSwitchGuid(ByVal setGuid As System.Guid) As System.Guid
    Using helper As New DAOHelper(Nothing, Nothing)
      Dim builder = New DAOHelper.DAOCommandBuilder(helper)
      builder.AddRawSQLText("SELECT " & Schema.SetMain.Fields.SwitchGuid.ToString & " FROM SetMain WHERE ")
      builder.AddSQLExpression(Schema.SetMain.Fields.GUID.ToString, "=", setGuid, DbType.Guid)
      Using conn As DbConnection = helper.DB.CreateConnection()
        Using comm As DbCommand = builder.BuildDbCommand(True)
          Dim res As Object = helper.DB.ExecuteScalar(comm)
          If Not (res Is Nothing OrElse res Is DBNull.Value) Then
            Return CType(res, Guid)
          End If
        End Using
      End Using
    End Using
    Return System.Guid.Empty
  End Function

  Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
    ' These hash values must be set before MyBase.DoSelect, which runs with them.
    p_modelState.HashTable("RecordLocking_UseRecordLocking") = True

    Dim sw As Stopwatch = New Stopwatch
    sw.Start()

    Dim setGuid = CType(p_modelState.HashTable("GUID"), Guid)

    '--- get setmain record
    Dim mySwitchGuid As System.Guid
    ' The switch GUID arrives under "Ambiguous_GUID". When it is missing, the GUID stays Empty, no
    ' lookup runs and "SwitchType" is stored as 0.
    If p_modelState.HashTable.ContainsKey("Ambiguous_GUID") Then
      mySwitchGuid = CType(p_modelState.HashTable("Ambiguous_GUID"), Guid)
    End If

    Dim mySwitchtype As Integer
    If (mySwitchGuid <> System.Guid.Empty) Then
      Dim eSwitch As New Switch
      mySwitchtype = eSwitch.GetMySwitchType(mySwitchGuid)
    End If
    p_modelState.HashTable("SwitchType") = mySwitchtype
    p_modelState.HashTable("GetPrimTblFromViewSch") = True
    MyBase.DoSelect(p_modelState)
    ' Added after the base select, using the set GUID taken from the request.
    p_modelState.HashTable.Add("PrimaryBilledName", SetMain.GetPrimaryBilledName(setGuid))

    Dim setRecord = CType(p_modelState.HashTable("DataSet"), DataSet)

    ' Displays are built unless the caller sets "DoDisplay" to False; a missing key counts as
    ' True.
    Dim doDisplay = (Not p_modelState.HashTable.ContainsKey("DoDisplay")) OrElse
                    p_modelState.GetValueFromHash(Of Boolean)("DoDisplay")
    If doDisplay Then DoDisplayStuff(setRecord)
    p_modelState.HashTable.Add("UseWopr", SystemSettings.Use_Wopr())

    sw.Stop()
    ' Timing goes only to Debug output and has no effect on the request.
    Debug.WriteLine("Configured Set Device Full Load Milliseconds: " & Convert.ToString(sw.ElapsedMilliseconds))
  End Sub

  Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)
    MyBase.DoInsertBegin(p_modelState)
    ' Insert-begin gets the same device display table as select, built into the DataSet the base
    ' class prepared.
    DoDisplayStuff(p_modelState.GetValueFromHash(Of DataSet)("DataSet"))
    p_modelState.HashTable.Add("UseWopr", SystemSettings.Use_Wopr())
  End Sub

  ''' <summary>
  ''' Load order matters: both type lists must be filled before AddDeviceDisplaysToDataset loops
  ''' over them.
  ''' </summary>
  Private Sub DoDisplayStuff(setRecord As DataSet)
    Dim sw As Stopwatch = New Stopwatch
    sw.Start()
    LoadSetTypeList()
    LoadSwitchTypeList()
    AddDeviceDisplaysToDataset(setRecord)
    sw.Stop()
    Debug.WriteLine("Configured Set Device Display Load Milliseconds: " & Convert.ToString(sw.ElapsedMilliseconds))

  End Sub

  ''' <summary>
  ''' Copies into setRow every field of the device view that belongs to the SetMain table, matched
  ''' by PermName. Both rows must have those columns.
  ''' </summary>
  Private Sub SetMainInsertUpdate(dev As DataRow, setRow As DataRow)
    Dim device As New Schema.View.ConfiguredSetDevice
    Dim setMainSchema As New Schema.SetMain
    Dim flds = (From f In device.ViewFields
               Where f.TableName = setMainSchema.TableName
               Select f)
    For Each f In flds
      setRow(f.PermName) = dev(f.PermName)
    Next

  End Sub

  Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
    Dim setMainSchema As New Schema.SetMain
    Dim device As New Schema.View.ConfiguredSetDevice
    Dim newSetOwner As New Schema.View.ConfiguredSetButton

    Dim setDS As DataSet = p_modelState.GetValueFromHash(Of DataSet)("DataSet")

    Dim eSetMain As New SetMain()
    ' The INSERT.BEGIN request returns an empty SetMain DataSet with the right schema; the new row
    ' is built from that table so its columns match.
    Dim msBegin As New ModelState("SetMain.INSERT.BEGIN")
    eSetMain.ProcessRequest(msBegin, m_UserPrivs)

    Dim dsBegin = msBegin.GetValueFromHash(Of DataSet)("DataSet")
    Dim newSetRow As DataRow = dsBegin.Tables(setMainSchema.TableName).NewRow()
    ' Only the first row of the device view is used; the request's DataSet must hold it.
    Dim devRow As DataRow = setDS.Tables(device.ViewName).Rows(0)

    SetMainInsertUpdate(devRow, newSetRow)

    'insert new record into dataset
    dsBegin.Tables(setMainSchema.TableName).Rows.Add(newSetRow)

    ' The same ModelState is reused and switched to the real insert, so SetMain sees the prepared
    ' DataSet together with the billed name and billed assignment copied from the caller.
    msBegin.ActionKey = "SetMain.INSERT"
    msBegin.HashTable("PrimaryBilledName") = p_modelState.HashTable("PrimaryBilledName")
    msBegin.HashTable("BilledAssignment_GUID") = p_modelState.HashTable("BilledAssignment_GUID")
    eSetMain.ProcessRequest(msBegin, m_UserPrivs)
    ' The new set's assignment, the record the set lists and its connectivity hang on, unless the caller asks for none.
    If Not ConvHelper.TryBoolean(p_modelState.HashTable("DoNotAddAssignmentRecord"), False) Then AddSetAssignment(p_modelState, CType(devRow("GUID"), System.Guid))


    Dim eSetButton As New ConfiguredSetButton
    ' Buttons are inserted only after SetMain and the assignment, from the same device DataSet.
    eSetButton.Insert(p_modelState, m_UserPrivs, setDS)

    'Insert WorkOrder record if WorkOrderGUID exist

    If (p_modelState.HashTable.ContainsKey("WorkOrderGUID")) Then
      ' Only flags the work-order step here; the component record itself is written by
      ' InsertWOComponentRec.
      p_modelState.HashTable("AddNewComponentOnWO") = True
    End If

  End Sub

  ''' <summary>
  ''' Adds the set's Assignment row ("AssignmentGUID" when the caller chose it) unless the set has one; in tran when given.
  ''' </summary>
  Friend Shared Sub AddSetAssignment(ByVal p_modelState As ModelState, ByVal setGuid As System.Guid, Optional ByVal tran As DbTransaction = Nothing)
    ' The count and the insert run on the given transaction when there is one, so the existence
    ' check sees the same uncommitted data as the insert.
    Dim helper As New DAOHelper(Nothing, Nothing)
    Dim count As New DAOHelper.DAOCommandBuilder(helper)
    count.AddRawSQLText("SELECT COUNT(*) FROM Assignment WHERE ")
    count.AddSQLExpression(Schema.Assignment.Fields.SetGUID.ToString, "=", setGuid, DbType.Guid)
    Using comm As DbCommand = count.BuildDbCommand(True)
      ' If any Assignment row already points at this set, nothing is inserted and "AssignmentGUID"
      ' in the hash is left unchanged.
      If Convert.ToInt32(If(tran Is Nothing, helper.DB.ExecuteScalar(comm), helper.DB.ExecuteScalar(comm, tran))) > 0 Then Return
    End Using
    Dim assignmentGuid As System.Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("AssignmentGUID"))
    ' A missing or empty "AssignmentGUID" gets a fresh GUID.
    If assignmentGuid = System.Guid.Empty Then assignmentGuid = System.Guid.NewGuid
    Dim insert As New DAOHelper.DAOCommandBuilder(helper)
    insert.AddRawSQLText("INSERT INTO Assignment (GUID, SetGUID) VALUES (")
    insert.AddSQLParameter(Schema.Assignment.Fields.GUID.ToString, assignmentGuid, DbType.Guid)
    insert.AddRawSQLText(", ")
    insert.AddSQLParameter(Schema.Assignment.Fields.SetGUID.ToString, setGuid, DbType.Guid)
    insert.AddRawSQLText(")")
    Using comm As DbCommand = insert.BuildDbCommand(True)
      If tran Is Nothing Then helper.DB.ExecuteNonQuery(comm) Else helper.DB.ExecuteNonQuery(comm, tran)
    End Using
    ' The GUID actually used is written back, so later steps on the same ModelState see the new
    ' assignment.
    p_modelState.HashTable("AssignmentGUID") = assignmentGuid
  End Sub

  ''' <summary>
  ''' Links the new set to the work order named by "WorkOrderGUID", which must be present as a Guid.
  ''' It adds the set to the work package with its billed assignment, then any missing packages,
  ''' then the work-order record.
  ''' </summary>
  Protected Sub InsertWOComponentRec(ByVal p_modelState As ModelState)
    Dim Device As New Schema.View.ConfiguredSetDevice
    Dim eConfiguredSetDevice As New ConfiguredSetDevice
    Dim eSetMain As New SetMain()

    Dim resDS = p_modelState.GetValueFromHash(Of DataSet)("DataSet")
    Dim newDevRow As DataRow = resDS.Tables(Device.ViewName).Rows(0)
    Dim newRecGuid As Guid = CType(newDevRow("GUID"), Guid)

    Dim eWorkOrderProjectPackage As New WorkOrderProjectPackage
    ' The billed assignment GUID comes from the device row and must be non-null for the cast to
    ' succeed.
    Dim BilledAssgnGuid As Guid = CType(newDevRow(Device.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.BilledAssgn_GUID, False)), Guid)
    eWorkOrderProjectPackage.AddSetMainToWorkPackage(CType(p_modelState.HashTable("WorkOrderGUID"), Guid), newRecGuid, BilledAssgnGuid)
    eWorkOrderProjectPackage.AddMissingPackagesToAssignment(p_modelState, m_UserPrivs, BilledAssgnGuid, Nothing, Nothing)

    Do_WorkOrderRecord(CType(p_modelState.HashTable("WorkOrderGUID"), Guid), newRecGuid, p_modelState)
  End Sub

  Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
    Dim setMainSchema As New Schema.SetMain
    Dim device As New Schema.View.ConfiguredSetDevice
    Dim newSetOwner As New Schema.View.ConfiguredSetButton

    Dim dsSetDevice As DataSet = p_modelState.GetValueFromHash(Of DataSet)("DataSet")

    Dim devRec As DataRow = dsSetDevice.Tables(device.ViewName).Rows(0)
    Dim diag = Diagnostic.Manager.StartDiagnostic(p_modelState, "Update Set Main")
    'update SetMain record
    Dim eSetMain As New SetMain
    ' The current SetMain row is loaded first so the view's fields overwrite it in place.
    ' "NoDropDown" is set on this select request.
    Dim setMS As New ModelState("SetMain.SELECT")
    setMS.HashTable.Add("NoDropDown", True)
    setMS.HashTable.Add("GUID", devRec(device.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.GUID)))
    eSetMain.ProcessRequest(setMS, m_UserPrivs)
    Dim dsSetMain As DataSet = setMS.GetValueFromHash(Of DataSet)("DataSet")

    Dim RowSetMain As DataRow = dsSetMain.Tables(setMainSchema.TableName).Rows(0)
    SetMainInsertUpdate(devRec, RowSetMain)

    ' The loaded ModelState is reused for the update and carries the caller's billed name, billed
    ' assignment and assignment GUID.
    setMS.ActionKey = "SetMain.UPDATE"
    setMS.HashTable("PrimaryBilledName") = p_modelState.HashTable("PrimaryBilledName")
    setMS.HashTable("BilledAssignment_GUID") = p_modelState.HashTable("BilledAssignment_GUID")
    setMS.HashTable("AssignmentGUID") = p_modelState.HashTable("AssignmentGUID")
    eSetMain.ProcessRequest(setMS, m_UserPrivs)

    ' Each phase runs inside its own diagnostic span, and the SetMain request's state is attached
    ' to the caller's diagnostics.
    Diagnostic.Manager.AppendDiagnosticInfo(p_modelState) = setMS
    Diagnostic.Manager.StopDiagnostic(p_modelState, diag)

    diag = Diagnostic.Manager.StartDiagnostic(p_modelState, "Update Set Buttons")
    Dim eSetButton As New ConfiguredSetButton
    eSetButton.Update(p_modelState, m_UserPrivs, dsSetDevice)
    Diagnostic.Manager.StopDiagnostic(p_modelState, diag)
    ' The work-order record uses the GUID of the SetMain row that was just updated.
    Dim setMainId As Guid = CType(RowSetMain("GUID"), Guid)

    diag = Diagnostic.Manager.StartDiagnostic(p_modelState, "Update Work Order Information")
    If p_modelState.HashTable.Contains("WorkOrderGUID") Then Do_WorkOrderRecord(CType(p_modelState.HashTable("WorkOrderGUID"), Guid), setMainId, p_modelState)
    Diagnostic.Manager.StopDiagnostic(p_modelState, diag)

  End Sub

  Protected Overrides Function BuildFreshModelState(ByVal recGUID As Guid, ByVal workOrderGUID As Guid, Optional ByVal p_conn As DbConnection = Nothing,
                                      Optional ByVal p_trans As DbTransaction = Nothing, Optional ByVal isDiagnosticMode As Boolean = False) As ModelState

    ' Keeps everything the base state builds and changes only the action key to the set-management
    ' work-order select.
    Dim ms = MyBase.BuildFreshModelState(recGUID, workOrderGUID, p_conn, p_trans, isDiagnosticMode)
    ms.ActionKey = "SetManagement.SELECT.WorkOrder"
    Return ms
  End Function

  Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)

    'SR#40419 - Delete whole SetMain just like DeleteButton with work order check

    If (p_ModelState.HashTable.Contains("WorkOrderGUID")) Then

      ' With a work order, the related work-order records are handled on a fresh state under the
      ' delete key, and the deletion is logged by the set's primary billed name.
      Dim WOGUID As Guid = CType(p_ModelState.HashTable("WorkOrderGUID"), Guid)
      Dim RecGUID As Guid = New Guid(p_ModelState.HashTable("GUID").ToString)
      Dim ms As ModelState = GetFreshModelState(RecGUID, WOGUID, Nothing, Nothing, False)
      ms.ActionKey = "ConfiguredSetDevice.DELETE"
      DoDelete_ManageWorkOrderRelatedRecords(ms, RecGUID, Nothing, Nothing)
      DoWorkOrderLogbyName(ms.ActionKey, ms, WOGUID, "Number", p_ModelState.HashTable("PrimaryBilledName"))

    End If
    Dim setMainSchema As New Schema.SetMain
    Dim device As New Schema.View.ConfiguredSetDevice
    Dim newSetOwner As New Schema.View.ConfiguredSetButton

    Dim setDS As DataSet = p_ModelState.GetValueFromHash(Of DataSet)("DataSet")

    'Note: Since the delete is called from a linked action you have to delete it differently
    Dim eSetButton As New ConfiguredSetButton
    ' Buttons are deleted through ConfiguredSetButton before the SetMain row is deleted by the
    ' device row's GUID.
    eSetButton.Delete(p_ModelState, m_UserPrivs, setDS)

    Dim msDelete As New ModelState("SetMain.DELETE")
    msDelete.HashTable.Add("GUID", setDS.Tables(device.ViewName).Rows(0)("GUID"))
    Dim eSetMain As New SetMain()
    eSetMain.ProcessRequest(msDelete, m_UserPrivs)

  End Sub
End Class
