' Applies one out-of-sync button record from a configured-set-button view to the stored set that
' owns that button, then saves the set through SetManagement. DoOutOfSync runs the steps in a
' fixed order. It reads the keys from the record, loads the set's DataSet through the SetLoader,
' and updates the SetMain, SetButton and directory line rows in that DataSet. It then rebuilds the
' button features, handles either BFTN rows (Lucent 5ESS) or Avaya cross-connect, jack and
' assignment rows, and adds, updates or deletes the call pickup, intercom and ACD member rows. The
' instance fields carry state between steps: set, button, switch and directory line GUIDs, the
' loaded DataSet and its ModelState. Each step's elapsed time is added to one log message.
Imports Unique.UtilityBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers.Utility
Imports Unique.CAIRS.CORE.Business
Imports Unique.CAIRS.DAO.DataLoader

Friend Class SetSync_OutOfSync
  ''' <summary>
  ''' Supplies the user privileges passed to SetManagement when the changed DataSet is saved.
  ''' </summary>
  Private m_base As DAOBase

  ''' <summary>
  ''' These schema objects are used only for their table names and field-name lookups (Fn), which
  ''' locate tables in the loaded DataSet and columns in the record.
  ''' </summary>
  Private m_schSetMain As New Common.Schema.SetMain
  Private m_schSetButton As New Common.Schema.SetButton
  Private m_schDirLine As New Common.Schema.DirectoryLine
  Private m_schDirLineProps As New Common.Schema.DirectoryLineProperties
  Private m_schFeatures As New View.SetButtonFeaturesDetailed
  Private m_schSetButtonBFTN As New Common.Schema.SetButtonBFTN
  Private m_schCpu As New Common.Schema.CallPickUpGroupMember
  Private m_schIntercom As New Common.Schema.IntercomGroupMember
  Private m_schAcd As New Common.Schema.AutomaticCallDistributionMember
  Private m_schCrossConnAvaya As New CrossConnect
  Private m_schCrossJackAvaya As New CrossJack
  Private m_schAssignmentAvaya As New Common.Schema.Assignment

  ''' <summary>
  ''' Keys read from the current record by GetInitialValues and reused by the later steps; they are
  ''' overwritten for each record processed.
  ''' </summary>
  Private m_portGUID As Guid
  Private m_setTypeGUID As Guid
  Private m_switchGUID As Guid
  Private m_switchType As Integer
  Private m_setGUID As Guid
  Private m_btnGUID As Guid
  ''' <summary>
  ''' Avaya connectivity state. GetInitialValues resets it for each record, PrepAvayaCrossConnects
  ''' fills it, and PrepAvayaCrossJack and DoAvayaAssignment read it.
  ''' </summary>
  Private m_BuildingAvayaGUID As Guid
  Private m_CrossConnAvayaGUID As Guid
  Private m_AssignAvayaGUID As Guid
  Private m_FloorAvaya As String
  Private m_RoomAvaya As String

  ''' <summary>
  ''' Button number treated as the primary button of the set; only when the record's button number
  ''' equals it are SetMain and the primary billed name updated.
  ''' </summary>
  Private m_primaryKey As Integer

  Private m_setManag As SetManagement
  ''' <summary>
  ''' Model state returned by the loader; its HashTable holds the "DataSet" being edited plus the
  ''' values passed to ProcessRequest.
  ''' </summary>
  Private m_setManagMs As ModelState
  Private m_setRecord As DataSet

  Private m_featureType As Integer

  ''' <summary>
  ''' Field map of the ConfiguredSetButtonDetails view. Each entry's TableName, PermName (column in
  ''' the stored table) and NameInView (column in the record) drive every copy loop below.
  ''' </summary>
  Private m_flds As DBFieldCollection

  ''' <summary>
  ''' Set by PrepOrDeleteDirLine and read later by PrepOrDeleteACD, which finds ACD members by
  ''' directory line; that is why the directory line step must run first.
  ''' </summary>
  Private m_dirLineGuid As Guid

  ''' <summary>
  ''' The field map is taken once from a view instance and shared by all copy loops for the life of
  ''' this object.
  ''' </summary>
  Sub New(ByVal p_base As DAOBase)

    m_base = p_base
    m_setManag = New SetManagement

    Dim tmp = New View.ConfiguredSetButtonDetails
    m_flds = tmp.ViewFields

  End Sub

  ''' <summary>
  ''' Steps depend on earlier ones: the loaded DataSet, m_btnGUID and m_dirLineGuid must exist
  ''' before the table steps run, and the SetManagement save runs last so that all row changes go in
  ''' one request. The log text takes the form "Load Initial: 12, Load Set Management: 40, ...",
  ''' with values in milliseconds.
  ''' </summary>
  Friend Sub DoOutOfSync(ByVal SyncSharedProcs As SetSync_SharedProcs,
                         ByVal record As DataRow,
                         ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands,
                         ByVal myCompareAndSyncCommands As ConfiguredSetButtonDetails.CompareAndSyncCommands,
                         ByVal featureList As SwitchFeaturesDetailed.FeatureLookup,
                         ByVal serviceLog As Common.Helpers.DAOCore.Log.ServiceLogHelper,
                         ByVal setLoader As [DataLoader].SetManagement.SetLoader)

    Dim swTime As New Stopwatch
    Dim elapsedMS As Long
    Dim loggingText As String = ""

    swTime.Start()
    ' Also clears m_setManagMs, so FindExistingSetRecord must run before any use of the model
    ' state.
    Me.GetInitialValues(record, mySyncCommands)
    SyncSharedProcs.SetType = m_setTypeGUID
    SyncSharedProcs.SwitchType = m_switchType
    SyncSharedProcs.GetPrimaryKey(mySyncCommands)
    m_primaryKey = SyncSharedProcs.PrimaryKey
    ' For Avaya switches a non-empty SetButton_CAIRS value replaces the primary key from the
    ' shared procs; for example "3" makes button 3 the primary button. An empty value keeps the
    ' shared result.
    Dim rowValue As String = record(Common.Schema.SetMain.Fields.SetButton_CAIRS.ToString).ToString
    If rowValue <> "" AndAlso m_switchType = DTO.Table.Switch.SwitchType.Avaya Then
      m_primaryKey = CType(rowValue, Integer)
    End If
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = "Load Initial: " & elapsedMS

    swTime.Reset()
    swTime.Start()
    FindExistingSetRecord(setLoader)
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = loggingText & ", Load Set Management: " & elapsedMS

    SyncSharedProcs.PortGUID = m_portGUID
    SyncSharedProcs.SwitchGUID = m_switchGUID
    SyncSharedProcs.GetFeatureType(record, mySyncCommands)
    m_featureType = SyncSharedProcs.FeatureType

    ' The action key is set only after loading, because LoadSet replaces the model state object.
    m_setManagMs.ActionKey = "SetManagement.UPDATE"

    Dim setButtonRows() As DataRow
    Dim setButtonRow As DataRow
    ' Assumes the loaded set contains the button; an empty result makes index 0 raise an
    ' exception.
    setButtonRows = m_setRecord.Tables(m_schSetButton.TableName).Select("GUID='" & m_btnGUID.ToString & "'")
    setButtonRow = setButtonRows(0)
    Dim btnNumber As Integer = CInt(setButtonRow(m_schSetButton.Fn(Common.Schema.SetButton.Fields.Button_Number)))

    swTime.Reset()
    swTime.Start()
    Me.PrepSetMain(record, myCompareAndSyncCommands, btnNumber)
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = loggingText & ", Update SetMain: " & elapsedMS

    swTime.Reset()
    swTime.Start()
    Me.PrepSetButton(record, setButtonRow)
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = loggingText & ", Update SetButton: " & elapsedMS

    swTime.Reset()
    swTime.Start()
    Me.PrepOrDeleteDirLine(record)
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = loggingText & ", Update DirLine: " & elapsedMS


    ' Existing features for the button are deleted directly in the database before
    ' AddButtonFeatures adds fresh rows to the DataSet, so the feature list is fully replaced
    ' rather than merged.
    mySyncCommands.DeleteSetButtonFeatures.SetButtonGUID = m_btnGUID
    mySyncCommands.DeleteSetButtonFeatures.ExecuteNonQuery()

    swTime.Reset()
    swTime.Start()
    Me.AddButtonFeatures(m_setRecord.Tables(m_schFeatures.ViewName),
                         record(View.ConfiguredSetButtonDetails.SpecialFields.SetButtonFeatures_CAIRS.ToString).ToString,
                         m_btnGUID, m_switchGUID, m_switchType, m_featureType,
                         featureList)
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = loggingText & ", Update Buttons Features: " & elapsedMS

    ' Only Lucent 5ESS switches maintain BFTN rows and only Avaya switches maintain cross-connect
    ' rows; other switch types skip both.
    If m_switchType = DTO.Table.Switch.SwitchType.Lucent_5ESS Then
      swTime.Reset()
      swTime.Start()
      Me.AddDeleteButtonBFTN(m_setRecord.Tables(m_schSetButtonBFTN.TableName), _
        record(View.ConfiguredSetButtonDetails.SpecialFields.SetButtonBFTN_CAIRS.ToString).ToString, _
        m_btnGUID)
      swTime.Stop()
      elapsedMS = swTime.ElapsedMilliseconds
      loggingText = loggingText & ", Update Buttons BFTN: " & elapsedMS
    ElseIf m_switchType = DTO.Table.Switch.SwitchType.Avaya Then
      swTime.Reset()
      swTime.Start()
      ' Cross connects must be prepared first, because the cross jack step needs the building,
      ' floor, room and cross-connect GUID that this step sets.
      PrepAvayaCrossConnects(record)
      PrepAvayaCrossJack(record)
      ' An assignment row is added only when a cross connect was resolved but no assignment GUID
      ' was found for the set.
      If m_CrossConnAvayaGUID <> Guid.Empty AndAlso m_AssignAvayaGUID = Guid.Empty Then
        DoAvayaAssignment(record)
      End If
      swTime.Stop()
      elapsedMS = swTime.ElapsedMilliseconds
      loggingText = loggingText & ", Update Connectivity (Avaya): " & elapsedMS
    End If

    swTime.Reset()
    swTime.Start()
    Me.PrepOrDeleteCPU(record)
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = loggingText & ", Update CPU: " & elapsedMS

    swTime.Reset()
    swTime.Start()
    Me.PrepOrDeleteIntercom(record)
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = loggingText & ", Update Intercom: " & elapsedMS

    swTime.Reset()
    swTime.Start()
    Me.PrepOrDeleteACD(record)
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = loggingText & ", Update ACD: " & elapsedMS


    ' Non-empty only for the primary button that has a directory listing; any other case stores an
    ' empty string.
    m_setManagMs.HashTable("PrimaryBilledName") = DoOutOfSync_GetPrimaryBilledName(record, mySyncCommands)

    swTime.Reset()
    swTime.Start()
    Me.UpdateTheDataSet()
    swTime.Stop()
    elapsedMS = swTime.ElapsedMilliseconds
    loggingText = loggingText & ", Update DataSet: " & elapsedMS

    serviceLog.UpdateMessage("DoOutOfSync. " & loggingText, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)

  End Sub

  ''' <summary>
  ''' Adds a cross jack row only when there is something to record and the location is complete.
  ''' Either the record or the database must have a jack, and building, cross connect, floor and
  ''' room must all be filled. When the record's jack is empty but one exists in the database,
  ''' "TEMPJACK" is written in its place; for example, existing "A12" with a new value of ""
  ''' produces "TEMPJACK".
  ''' </summary>
  Private Sub PrepAvayaCrossJack(ByVal record As DataRow)

    ' Queries by m_CrossConnAvayaGUID, so this depends on PrepAvayaCrossConnects having run; VB
    ' string equality treats a Nothing result as equal to String.Empty.
    Dim existingCrossJack As String = GetExistingJackRecord()
    Dim newCrossJack As String = record(CrossJack.Fields.CrossJack.ToString).ToString()
    Dim crossJackToAddToDataSet As String = newCrossJack

    If existingCrossJack = String.Empty AndAlso newCrossJack = String.Empty Then
      Return
    End If

    ' m_FloorAvaya and m_RoomAvaya are reset to String.Empty per record, so Trim is applied to
    ' empty strings rather than Nothing when no cross connect was found.
    If Not (m_BuildingAvayaGUID <> Guid.Empty AndAlso m_CrossConnAvayaGUID <> Guid.Empty AndAlso m_FloorAvaya.Trim <> String.Empty) OrElse m_RoomAvaya.Trim = String.Empty Then
      Return
    End If

    If newCrossJack = String.Empty And existingCrossJack <> String.Empty Then
      crossJackToAddToDataSet = "TEMPJACK"
    End If

    'add a record to the cross jack table

    Dim avCrossJackRow As DataRow
    avCrossJackRow = m_setRecord.Tables(m_schCrossJackAvaya.TableName).NewRow

    ' Copies every mapped CrossJack column that exists in both the new row and the record, then
    ' overwrites the location and link columns with the resolved values.
    For i1 As Integer = 0 To m_flds.Count - 1
      With m_flds(i1)
        If .TableName = m_schCrossJackAvaya.TableName Then
          If avCrossJackRow.Table.Columns.Contains(.PermName) AndAlso
          record.Table.Columns.Contains(.NameInView) Then
            avCrossJackRow(.PermName) = record(m_flds(i1).NameInView)
          End If
        End If
      End With
    Next
    avCrossJackRow(m_schCrossJackAvaya.Fn(CrossJack.Fields.Building)) = m_BuildingAvayaGUID
    avCrossJackRow(m_schCrossJackAvaya.Fn(CrossJack.Fields.Floor)) = m_FloorAvaya
    avCrossJackRow(m_schCrossJackAvaya.Fn(CrossJack.Fields.Room)) = m_RoomAvaya
    avCrossJackRow(m_schCrossJackAvaya.Fn(CrossJack.Fields.XconnGUID)) = m_CrossConnAvayaGUID
    avCrossJackRow(m_schCrossJackAvaya.Fn(CrossJack.Fields.CrossJack)) = crossJackToAddToDataSet

    m_setRecord.Tables(m_schCrossJackAvaya.TableName).Rows.Add(avCrossJackRow)
  End Sub

  ''' <summary>
  ''' Links the resolved assignment GUID to the current set in a new Assignment row of the DataSet.
  ''' </summary>
  Private Sub DoAvayaAssignment(ByVal record As DataRow)
    'make assignment record to attach new Avaya cross con record to the set
    Dim assgnRow As DataRow
    Dim assgn As New Common.Schema.Assignment

    assgnRow = m_setRecord.Tables(assgn.TableName).NewRow
    assgnRow(assgn.Fn(Common.Schema.Assignment.Fields.GUID)) = m_AssignAvayaGUID
    assgnRow(assgn.Fn(Common.Schema.Assignment.Fields.SetGUID)) = m_setGUID
    m_setRecord.Tables(assgn.TableName).Rows.Add(assgnRow)
  End Sub

  ''' <summary>
  ''' Nothing is done when the record has no building. Otherwise the Avaya tables are added to the
  ''' DataSet and a cross-connect row is built from the record. That row is added only if a
  ''' cross-connect GUID is resolved. The row gets the assignment and cross-connect GUIDs, and
  ''' IsDedicated and MasterPtr are set to zero.
  ''' </summary>
  Private Sub PrepAvayaCrossConnects(ByVal record As DataRow)
    m_BuildingAvayaGUID = GuidHelper.ObjectToGuid(record(CrossConnect.Fields.Building.ToString))
    If m_BuildingAvayaGUID = Guid.Empty Then
      Return
    End If
    AddAdditionalTablesToSet()
    Dim avCrossConnRow As DataRow
    avCrossConnRow = m_setRecord.Tables(m_schCrossConnAvaya.TableName).NewRow
    For i As Integer = 0 To m_flds.Count - 1
      With m_flds(i)
        If .TableName = m_schCrossConnAvaya.TableName Then
          If avCrossConnRow.Table.Columns.Contains(.PermName) AndAlso
          record.Table.Columns.Contains(.NameInView) Then
            avCrossConnRow(.PermName) = record(m_flds(i).NameInView)
          End If
        End If
      End With
    Next

    ' Sets m_AssignAvayaGUID and m_CrossConnAvayaGUID as side effects; the code after it reads
    ' those fields.
    GetCrossConnForAvaya()
    If m_CrossConnAvayaGUID <> Guid.Empty Then
      ' Floor and room are captured only when a cross connect exists, so PrepAvayaCrossJack
      ' returns early for sets without one.
      m_FloorAvaya = record(CrossConnect.Fields.AvayaFloor.ToString).ToString
      m_RoomAvaya = record(CrossConnect.Fields.AvayaRoom.ToString).ToString
      avCrossConnRow(m_schCrossConnAvaya.Fn(CrossConnect.Fields.Assignment)) = m_AssignAvayaGUID
      avCrossConnRow(m_schCrossConnAvaya.Fn(CrossConnect.Fields.GUID)) = m_CrossConnAvayaGUID
      avCrossConnRow(m_schCrossConnAvaya.Fn(CrossConnect.Fields.IsDedicated)) = 0
      avCrossConnRow(m_schCrossConnAvaya.Fn(CrossConnect.Fields.MasterPtr)) = CByte(0)
      m_setRecord.Tables(m_schCrossConnAvaya.TableName).Rows.Add(avCrossConnRow)
    End If
  End Sub

  ''' <summary>
  ''' The loaded set does not include these tables, and NewRow on the cross connect, cross jack and
  ''' assignment tables needs them present in the DataSet. This must run before any of those rows is
  ''' created.
  ''' </summary>
  Private Sub AddAdditionalTablesToSet()
    'Add additional tables to the set retrieved from the MACD
    m_setRecord.Tables.Add(GetDataTableFromSchema(New CrossConnect, False, False))
    m_setRecord.Tables.Add(GetDataTableFromSchema(New CrossJack, False, False))
    m_setRecord.Tables.Add(GetDataTableFromSchema(New Assignment, False, False))

  End Sub

  ''' <summary>
  ''' Returns the CrossJack value stored against the current cross-connect GUID, read as a scalar
  ''' with its own DAOHelper connection.
  ''' </summary>
  Private Function GetExistingJackRecord() As String
    'Get the existing Avaya Cross Jack record corresponding to CrossConnectGuid for the current SetButton GUID
    Using da As New DAOHelper(Nothing, Nothing, Nothing)
      Dim callJack As New CrossJack
      Dim cmd As New DAOHelper.DAOCommandBuilder(da)

      cmd.AddRawSQLText(String.Format("select {0} from {1} where ",
                callJack.Fn(CrossJack.Fields.CrossJack),
                callJack.TableName))
      cmd.AddSQLExpression(callJack.Fn(CrossJack.Fields.XconnGUID), "=", m_CrossConnAvayaGUID, DbType.Guid)
      Dim existingCrossJack As String = String.Empty
      Using cmdx As Data.Common.DbCommand = cmd.BuildDbCommand(True)
        existingCrossJack = CStr(da.DB.ExecuteScalar(cmdx))
      End Using
      Return existingCrossJack
    End Using
  End Function

  ''' <summary>
  ''' Resolves the cross connect attached to the set's assignment. When no cross connect references
  ''' that assignment, a new GUID is generated so that a fresh cross-connect row can be added. When
  ''' the set has no assignment GUID, m_CrossConnAvayaGUID stays Guid.Empty.
  ''' </summary>
  Private Function GetCrossConnForAvaya() As Guid
    'find the cross connect which should have an empty assignment record.  This is so,
    'because the connectivity has been installed and removed.  Set up the empty
    'assignment record to attach to the existing cross connect record
    GetAssignmentRecord()
    If m_AssignAvayaGUID <> Guid.Empty Then
      Using da As New DAOHelper(Nothing, Nothing, Nothing)
        Dim crossCon As New CrossConnect
        Dim cmd As New DAOHelper.DAOCommandBuilder(da)
        cmd.AddRawSQLText(String.Format("select {0} from {1} where ", crossCon.Fn(CrossConnect.Fields.GUID), crossCon.TableName))
        cmd.AddSQLExpression(crossCon.Fn(CrossConnect.Fields.Assignment), "=", m_AssignAvayaGUID, DbType.Guid)
        Using cmdx As Data.Common.DbCommand = cmd.BuildDbCommand(True)
          m_CrossConnAvayaGUID = GuidHelper.ObjectToGuid(da.DB.ExecuteScalar(cmdx))
        End Using
        If m_CrossConnAvayaGUID = Guid.Empty Then
          m_CrossConnAvayaGUID = Guid.NewGuid
        End If
      End Using
    End If
  End Function

  ''' <summary>
  ''' Reads the set's assignment with select * and copies the first and third columns by position
  ''' into a scratch row. Only that row's GUID is kept, in m_AssignAvayaGUID. Indexing row 0
  ''' requires the set to already have an assignment in the database; with none, an exception is
  ''' raised.
  ''' </summary>
  Private Sub GetAssignmentRecord()
    Using da As New DAOHelper(Nothing, Nothing, Nothing)
      Dim assgn As New Common.Schema.Assignment
      Dim cmd As New DAOHelper.DAOCommandBuilder(da)

      cmd.AddRawSQLText(String.Format("select * from {0} where ", assgn.TableName))
      cmd.AddSQLExpression(assgn.Fn(Common.Schema.Assignment.Fields.SetGUID), "=", m_setGUID, DbType.Guid)
      Dim assignRow As DataRow
      ' The scratch row is created from the Assignment table added by AddAdditionalTablesToSet,
      ' but it is never added to that table.
      assignRow = m_setRecord.Tables(m_schAssignmentAvaya.TableName).NewRow
      Using cmdx As Data.Common.DbCommand = cmd.BuildDbCommand(True)
        Dim dt As DataTable
        dt = da.FillDataTable(cmdx, "assgnDt", False, False)
        assignRow(assgn.Fn(Common.Schema.Assignment.Fields.GUID)) = dt.Rows(0).Item(0)
        assignRow(assgn.Fn(Common.Schema.Assignment.Fields.SetGUID)) = dt.Rows(0).Item(2)
      End Using
      m_AssignAvayaGUID = GuidHelper.ObjectToGuid(assignRow(0))
    End Using
  End Sub

  ''' <summary>
  ''' Looks up the directory number for the record's numbering plan listing, but only when the
  ''' record's CAIRS button number is the primary key. A DBNull button number, a non-primary button
  ''' or an empty listing GUID each give "".
  ''' </summary>
  Private Function DoOutOfSync_GetPrimaryBilledName(ByVal record As DataRow,
                       ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands) As String
    Dim sm As New Common.Schema.SetButton
    Dim dl As New Common.Schema.DirectoryLine

    If record(sm.Fn(Common.Schema.SetButton.Fields.Button_Number) & "_CAIRS") Is DBNull.Value Then
      Return ""
    End If

    Dim btnNumber As Integer = CInt(record(sm.Fn(Common.Schema.SetButton.Fields.Button_Number) & "_CAIRS"))
    If btnNumber = m_primaryKey Then
      Dim dlGUID As Guid
      dlGUID = GuidHelper.ObjectToGuid(record(dl.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)))
      If dlGUID <> Guid.Empty Then
        mySyncCommands.DirectoryNumberFromDirectoryLine.NumberPlanListingGUID = dlGUID
        Return CStr(mySyncCommands.DirectoryNumberFromDirectoryLine.ExecuteScalar)
      Else
        Return ""
      End If
    Else
      Return ""
    End If

  End Function

  ''' <summary>
  ''' Reads the per-record keys and resets the Avaya state, so values from a previously processed
  ''' record do not carry into this one. The switch type comes from a database lookup keyed by the
  ''' switch GUID.
  ''' </summary>
  Private Sub GetInitialValues(ByVal record As DataRow, ByVal mySyncCommands As ConfiguredSetButtonDetails.SyncCommands)
    m_setManagMs = Nothing
    m_portGUID = GuidHelper.ObjectToGuid(record(Common.Schema.SetMain.Fields.Port.ToString))
    m_setTypeGUID = GuidHelper.ObjectToGuid(record(m_schSetMain.Fn(Common.Schema.SetMain.Fields.SetType)))

    m_switchGUID = GuidHelper.ObjectToGuid(record(m_schSetMain.Fn(Common.Schema.SetMain.Fields.Switch)))
    mySyncCommands.SwitchTypeFromSwitch.SwitchGUID = m_switchGUID
    m_switchType = CInt(mySyncCommands.SwitchTypeFromSwitch.ExecuteScalar)
    ' Column names are built from table prefixes, giving "SetMainGUID" and "SetButtonGUID" in the
    ' view.
    m_setGUID = GuidHelper.ObjectToGuid(record("SetMain" & Common.Schema.SetMain.Fields.GUID.ToString))
    m_btnGUID = GuidHelper.ObjectToGuid(record("SetButton" & "GUID"))
    m_AssignAvayaGUID = Guid.Empty
    m_BuildingAvayaGUID = Guid.Empty
    m_CrossConnAvayaGUID = Guid.Empty
    m_RoomAvaya = String.Empty
    m_FloorAvaya = String.Empty
  End Sub

  ''' <summary>
  ''' Loads the existing set by its GUID. If the model state has no "DataSet" entry, an
  ''' InvalidOperationException is raised and the rest of the sync does not run.
  ''' </summary>
  Private Sub FindExistingSetRecord(ByVal setLoader As [DataLoader].SetManagement.SetLoader)

    'create a dataset from the existing Set GUID
    m_setManagMs = setLoader.LoadSet(m_setGUID)

    If m_setManagMs.HashTable.Contains("DataSet") = False Then
      Throw New InvalidOperationException("Unable to locate the set for this button")
    End If

    m_setRecord = DirectCast(m_setManagMs.HashTable("DataSet"), DataSet)

  End Sub

  ''' <summary>
  ''' SetMain is shared by all buttons, so it is updated only from the primary button's record.
  ''' GUID, Comment and SetType are skipped in the generic copy. The set type is handled separately
  ''' afterwards.
  ''' </summary>
  Private Sub PrepSetMain(ByVal record As DataRow,
                          ByVal myCompareAndSyncCommands As ConfiguredSetButtonDetails.CompareAndSyncCommands,
                          ByVal btnNumber As Integer)

    If btnNumber = m_primaryKey Then
      Dim setRow As DataRow
      setRow = m_setRecord.Tables(m_schSetMain.TableName).Rows(0)
      For i As Integer = 0 To m_flds.Count - 1
        With m_flds(i)

          If .TableName = m_schSetMain.TableName Then
            If .PermName = "GUID" Then Continue For
            If .PermName = m_schSetMain.Fn(Common.Schema.SetMain.Fields.Comment) Then Continue For
            If .PermName = m_schSetMain.Fn(Common.Schema.SetMain.Fields.SetType) Then
              Continue For
            End If
            If setRow.Table.Columns.Contains(.PermName) AndAlso
              record.Table.Columns.Contains(.NameInView) Then
              ' Values are compared as trimmed strings and written only when they differ; "Room 5
              ' " against "Room 5" counts as equal, so the row is not marked modified by padding
              ' alone.
              If setRow(.PermName).ToString.Trim <> record(.NameInView).ToString.Trim Then
                setRow(.PermName) = record(.NameInView)
              End If
            End If
          End If
        End With
      Next

      'but wait if the cairs equivalent is a form-equivalent to the 
      'new base set type for update for out of sync
      Dim primaryBaseTypeGUID As Guid
      Dim primaryFormTypeGUID As Guid
      Dim primaryPortTypeTable As DataTable
      ' The record carries two set types: the base type and the CAIRS form type under the "_CAIRS"
      ' suffix.
      primaryBaseTypeGUID = GuidHelper.ObjectToGuid(record(CType(m_schSetMain.Fn(Common.Schema.SetMain.Fields.SetType), String)))
      primaryFormTypeGUID = GuidHelper.ObjectToGuid(record(CType(m_schSetMain.Fn(Common.Schema.SetMain.Fields.SetType), String) & "_CAIRS"))
      With myCompareAndSyncCommands
        .SwitchTypeFromSwitch.BaseSetTypeGUID = primaryBaseTypeGUID
        .SwitchTypeFromSwitch.SwitchGUID = m_switchGUID
        primaryPortTypeTable = .SwitchTypeFromSwitch.ExecuteDataTable

        ' When the CAIRS form type is equivalent to the base type for this switch, the stored set
        ' type is left as is; otherwise it is replaced by the base type GUID.
        If SetType.SetIsEquivalent(primaryPortTypeTable, primaryFormTypeGUID) Then
          'do not update the base type.
        Else
          setRow(CType(m_schSetMain.Fn(Common.Schema.SetMain.Fields.SetType), String)) = primaryBaseTypeGUID
        End If
      End With

    End If

  End Sub

  ''' <summary>
  ''' Copies changed button columns from the record, leaving the button GUID and its port untouched.
  ''' </summary>
  Private Sub PrepSetButton(ByVal record As DataRow, ByVal setButtonRow As DataRow)

    For i As Integer = 0 To m_flds.Count - 1
      With m_flds(i)
        If .TableName = m_schSetButton.TableName Then
          If .PermName = "GUID" Then Continue For
          If .PermName = m_schSetButton.Fn(Common.Schema.SetButton.Fields._Port) Then Continue For
          If setButtonRow.Table.Columns.Contains(.PermName) AndAlso
            record.Table.Columns.Contains(.NameInView) Then
            If setButtonRow(.PermName).ToString.Trim <> record(.NameInView).ToString.Trim Then
              setButtonRow(.PermName) = record(.NameInView)
            End If
          End If
        End If
      End With
    Next

  End Sub

  ''' <summary>
  ''' Handles three cases, keyed on whether the record has a numbering plan listing and whether the
  ''' set already holds this directory line. Listing and line both present: the properties and line
  ''' rows are updated. Listing present, line absent: new properties and line rows are added.
  ''' Listing absent, line present: both rows are deleted.
  ''' </summary>
  Private Sub PrepOrDeleteDirLine(ByVal record As DataRow)

    m_dirLineGuid = GuidHelper.ObjectToGuid(record(m_schDirLine.TableName & "GUID"))
    Dim dlPropGuid As Guid
    dlPropGuid = GuidHelper.ObjectToGuid(record(m_schDirLineProps.TableName & "GUID"))

    Dim dlRows() As DataRow
    Dim dlRow As DataRow

    dlRows = m_setRecord.Tables(m_schDirLine.TableName).Select("GUID='" & m_dirLineGuid.ToString & "'")
    Dim dlpropRows() As DataRow
    Dim dlProp As DataRow
    If record(m_schDirLine.Fn(Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID)) IsNot DBNull.Value Then

      If dlRows.Length > 0 Then
        'This set button has a directory line so update the existing and related records in the module's
        'dataset
        dlRow = dlRows(0)
        ' Assumes the properties row referenced by the record is in the DataSet; an empty result
        ' makes index 0 raise an exception.
        dlpropRows = m_setRecord.Tables(m_schDirLineProps.TableName).Select("GUID='" & dlPropGuid.ToString & "'")
        dlProp = dlpropRows(0)

        'I am not setting the numberplanlisting record here because this was intially set when the listing record was originally
        'created.  I know that only a DN (the DN num and extension) can change in a listing record.  Therefore, to reset the 
        'Listing record here would require a lookup back to the CAIRS DB and I do not want to run out of the existing connection to 
        'the db to make these discovered changes in the tables

        For i As Integer = 0 To m_flds.Count - 1
          With m_flds(i)
            If .TableName = m_schDirLineProps.TableName Then
              If dlProp.Table.Columns.Contains(.PermName) AndAlso
                record.Table.Columns.Contains(.NameInView) Then
                If dlProp(.PermName).ToString.Trim <> record(.NameInView).ToString.Trim Then
                  dlProp(.PermName) = record(.NameInView)
                End If
              End If
            End If
          End With
        Next

        For i As Integer = 0 To m_flds.Count - 1
          With m_flds(i)
            If .TableName = m_schDirLine.TableName Then
              If dlRow.Table.Columns.Contains(.PermName) AndAlso
                record.Table.Columns.Contains(.NameInView) Then
                If dlRow(.PermName).ToString.Trim <> record(.NameInView).ToString.Trim Then
                  dlRow(.PermName) = record(.NameInView)
                End If
              End If
            End If
          End With
        Next

      Else

        'at this point, it is impossible to have a cairs directory line, but not have
        'a corresponding crossconnect (which may be empty or occupied).  It is impossible
        'to have a cairs directory line and a cross connect on the button without
        'having a properties record.  All switches have properties records (numbering plan is
        'always on the properties record EXCEPT Carrier where numbering plan is on the directory line id
        'all other respects.
        dlRow = m_setRecord.Tables(m_schDirLine.TableName).NewRow
        dlProp = m_setRecord.Tables(m_schDirLineProps.TableName).NewRow
        ' but wait, for all switches, the least common denominator is that the fields occur on the 
        'properties record if only one line appearance is needed.
        If IndependentDirectoryLinePropertiesRecord(CType(m_switchType, DTO.Table.Switch.SwitchType)) OrElse
          m_setRecord.Tables(m_schDirLineProps.TableName).Rows.Count = 0 Then
          For i As Integer = 0 To m_flds.Count - 1
            With m_flds(i)
              If .TableName = m_schDirLineProps.TableName Then
                If dlProp.Table.Columns.Contains(.PermName) AndAlso
                  record.Table.Columns.Contains(.NameInView) Then
                  dlProp(.PermName) = record(.NameInView)
                End If
              End If
            End With
          Next
          m_setRecord.Tables(m_schDirLineProps.TableName).Rows.Add(dlProp)
        End If

        For i As Integer = 0 To m_flds.Count - 1
          With m_flds(i)
            If .TableName = m_schDirLine.TableName Then
              If dlRow.Table.Columns.Contains(.PermName) AndAlso
                record.Table.Columns.Contains(.NameInView) Then
                dlRow(.PermName) = record(.NameInView)
              End If
            End If
          End With
        Next
        ' The new line is linked to the properties GUID from the record and to the current button.
        dlRow(m_schDirLine.Fn(Common.Schema.DirectoryLine.Fields.DirLinePropsGUID)) = dlPropGuid
        dlRow(m_schDirLine.Fn(Common.Schema.DirectoryLine.Fields.SetButtonGUID)) = m_btnGUID
        m_setRecord.Tables(m_schDirLine.TableName).Rows.Add(dlRow)

      End If
    Else

      If dlRows.Length > 0 Then
        dlRow = dlRows(0)
        dlpropRows = m_setRecord.Tables(m_schDirLineProps.TableName).Select("GUID='" & dlPropGuid.ToString & "'")
        dlProp = dlpropRows(0)
        ' Delete marks loaded rows for deletion, so ProcessRequest removes them from the database
        ' on save.
        dlRow.Delete()
        dlProp.Delete()
      End If
    End If

  End Sub

  Private Function IndependentDirectoryLinePropertiesRecord(ByVal switchType As DTO.Table.Switch.SwitchType) As Boolean
    Return True
  End Function

  ''' <summary>
  ''' The record's member GUID says whether a call pickup row exists, and CPU_Options says whether
  ''' one is wanted. An existing row with options is updated, an existing row without options is
  ''' deleted, and no row with options gives a new row tied to the button. The existing row is
  ''' assumed to be in the DataSet.
  ''' </summary>
  Private Sub PrepOrDeleteCPU(ByVal record As DataRow)

    If record(m_schCpu.TableName & "GUID") IsNot DBNull.Value Then
      Dim cpGuid As Guid
      cpGuid = GuidHelper.ObjectToGuid(record(m_schCpu.TableName & "GUID"))
      Dim cpRow As DataRow
      cpRow = m_setRecord.Tables(m_schCpu.TableName).Select("GUID='" & cpGuid.ToString & "'")(0)

      If record(m_schCpu.Fn(Common.Schema.CallPickUpGroupMember.Fields.CPU_Options)) IsNot DBNull.Value Then

        For i As Integer = 0 To m_flds.Count - 1
          With m_flds(i)
            If .TableName = m_schCpu.TableName Then
              If cpRow.Table.Columns.Contains(.PermName) AndAlso
                record.Table.Columns.Contains(.NameInView) Then
                If cpRow(.PermName).ToString.Trim <> record(.NameInView).ToString.Trim Then
                  cpRow(.PermName) = record(.NameInView)
                End If
              End If
            End If

          End With
        Next

      Else
        'no more CPFG character present, delete the record
        cpRow.Delete()
      End If
    Else
      If record(m_schCpu.Fn(Common.Schema.CallPickUpGroupMember.Fields.CPU_Options)) IsNot DBNull.Value Then
        Dim cpRow As DataRow
        cpRow = m_setRecord.Tables(m_schCpu.TableName).NewRow

        For i As Integer = 0 To m_flds.Count - 1
          With m_flds(i)
            If .TableName = m_schCpu.TableName Then
              If cpRow.Table.Columns.Contains(.PermName) AndAlso
                record.Table.Columns.Contains(.NameInView) Then
                cpRow(.PermName) = record(.NameInView)
              End If
            End If
          End With
        Next
        cpRow("GUID") = Guid.NewGuid
        cpRow(m_schCpu.Fn(Common.Schema.CallPickUpGroupMember.Fields.SetButtonGUID)) = m_btnGUID
        m_setRecord.Tables(m_schCpu.TableName).Rows.Add(cpRow)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Same pattern as the call pickup member, with IntercomGroupGUID deciding whether the button
  ''' still belongs to an intercom group.
  ''' </summary>
  Private Sub PrepOrDeleteIntercom(ByVal record As DataRow)

    If record(m_schIntercom.TableName & "GUID") IsNot DBNull.Value Then
      Dim icGuid As Guid
      icGuid = GuidHelper.ObjectToGuid(record(m_schIntercom.TableName & "GUID"))
      Dim icRow As DataRow
      icRow = m_setRecord.Tables(m_schIntercom.TableName).Select("GUID='" & icGuid.ToString & "'")(0)

      If record(m_schIntercom.Fn(Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID)) IsNot DBNull.Value Then

        For i As Integer = 0 To m_flds.Count - 1
          With m_flds(i)
            If .TableName = m_schIntercom.TableName Then
              If icRow.Table.Columns.Contains(.PermName) AndAlso
                record.Table.Columns.Contains(.NameInView) Then
                If icRow(.PermName).ToString.Trim <> record(.NameInView).ToString.Trim Then
                  icRow(.PermName) = record(.NameInView)
                End If
              End If
            End If

          End With
        Next

      Else
        'no more IC group no present, delete the record
        icRow.Delete()
      End If
    Else
      If record(m_schIntercom.Fn(Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID)) IsNot DBNull.Value Then
        Dim icRow As DataRow
        icRow = m_setRecord.Tables(m_schIntercom.TableName).NewRow

        For i As Integer = 0 To m_flds.Count - 1
          With m_flds(i)
            If .TableName = m_schIntercom.TableName Then
              If icRow.Table.Columns.Contains(.PermName) AndAlso
                record.Table.Columns.Contains(.NameInView) Then
                icRow(.PermName) = record(.NameInView)
              End If
            End If
          End With
        Next
        icRow("GUID") = Guid.NewGuid
        icRow(m_schIntercom.Fn(Common.Schema.IntercomGroupMember.Fields.SetButtonGUID)) = m_btnGUID
        m_setRecord.Tables(m_schIntercom.TableName).Rows.Add(icRow)
      End If
    End If

  End Sub

  ''' <summary>
  ''' The ACD member is found by directory line rather than by its own GUID, using m_dirLineGuid
  ''' from PrepOrDeleteDirLine. A skill without a row adds one, a skill with a row updates it, and a
  ''' row without a skill is deleted.
  ''' </summary>
  Private Sub PrepOrDeleteACD(ByVal record As DataRow)

    Dim acdRows() As DataRow
    acdRows = m_setRecord.Tables(m_schAcd.TableName).Select(
      m_schAcd.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.DirectoryLine) & "='" &
        m_dirLineGuid.ToString & "'")

    Dim acdRow As DataRow = Nothing
    If acdRows.Length > 0 Then
      acdRow = acdRows(0)
    End If

    If record(m_schAcd.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.ACDSkill)) IsNot DBNull.Value AndAlso
    acdRow Is Nothing Then
      'add the ACD record
      Dim acdRowAddnew As DataRow
      acdRowAddnew = m_setRecord.Tables(m_schAcd.TableName).NewRow

      For i As Integer = 0 To m_flds.Count - 1
        With m_flds(i)
          If .TableName = m_schAcd.TableName Then
            If acdRowAddnew.Table.Columns.Contains(.PermName) AndAlso
              record.Table.Columns.Contains(.NameInView) Then
              acdRowAddnew(.PermName) = record(.NameInView)
            End If
          End If
        End With
      Next
      acdRowAddnew("GUID") = Guid.NewGuid
      acdRowAddnew(m_schAcd.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.DirectoryLine)) = m_dirLineGuid
      ' New ACD members are never marked as the default instrument.
      acdRowAddnew(m_schAcd.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.IsDefaultInstrument)) = False
      m_setRecord.Tables(m_schAcd.TableName).Rows.Add(acdRowAddnew)

    ElseIf record(m_schAcd.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.ACDSkill)) IsNot DBNull.Value AndAlso
      acdRow IsNot Nothing Then

      For i As Integer = 0 To m_flds.Count - 1
        With m_flds(i)
          If .TableName = m_schAcd.TableName Then
            If acdRow.Table.Columns.Contains(.PermName) AndAlso
              record.Table.Columns.Contains(.NameInView) Then
              If acdRow(.PermName).ToString.Trim <> record(.NameInView).ToString.Trim Then
                acdRow(.PermName) = record(.NameInView)
              End If
            End If

          End If
        End With
      Next

    ElseIf acdRow IsNot Nothing Then
      'have to delete the ACD record
      acdRow.Delete()
    End If

  End Sub

  ''' <summary>
  ''' featureText is a comma-separated list of name|value pairs, such as "HOLD|1,FWD|2". A single
  ''' pair with no comma gets one appended so that Split still yields an array, and the empty
  ''' trailing entry is skipped. Each name is resolved for this switch and feature type. Names with
  ''' no match add no row. Each entry is assumed to contain a "|".
  ''' </summary>
  Private Sub AddButtonFeatures(ByVal buttonFeatureTable As DataTable,
                                ByVal featureText As String,
                                ByVal btnGuid As Guid,
                                ByVal switchGuid As Guid,
                                ByVal switchType As Integer,
                                ByVal featureType As Integer,
                                ByVal featureLookup As SwitchFeaturesDetailed.FeatureLookup)

    If featureText.Trim = "" Then
      Return
    End If
    Dim featuretmp As String
    Dim flds() As String

    If featureText.Contains(",") = False Then
      featureText = featureText & ","
    End If
    featuretmp = featureText
    flds = featuretmp.Split(","c)

    Dim fMax As Integer
    fMax = flds.GetUpperBound(0)
    Dim featureTypeGuid As Guid
    Dim featureGuid As Guid
    'find the feature's guid, then find the guid for its feature type (i.e. bridged appearance, etc.)
    Dim fVals() As String
    For i As Integer = 0 To fMax
      featureGuid = Guid.Empty 'new feature is going to be looked up, reset to blank guid
      If String.IsNullOrEmpty(flds(i)) Then Continue For
      fVals = flds(i).Split("|"c)
      featureLookup.GetFeatures(fVals(0), switchGuid, switchType, featureType, featureGuid, featureTypeGuid, Nothing)
      If featureGuid <> Guid.Empty Then
        ' Values are added by position, so their order must match the column order of the features
        ' view table.
        buttonFeatureTable.Rows.Add(Guid.Empty, Guid.NewGuid, featureGuid, btnGuid, "", "", fVals(1), 0, 0, "", "", featureTypeGuid)
      Else
        'attempt to add a feature which is not valid for the switch  (?)
      End If
    Next

  End Sub

  ''' <summary>
  ''' Every row already in the BFTN table is deleted, then one row of button GUID and value is added
  ''' per non-empty comma-separated entry. For example, "A,,B" adds rows for A and B.
  ''' </summary>
  Private Sub AddDeleteButtonBFTN(ByVal dtSetButtonBFTN As DataTable,
                                  ByVal BFTNText As String,
                                  ByVal btnGuid As Guid)
    If dtSetButtonBFTN.Rows.Count > 0 Then
      Dim row As DataRow
      For Each row In dtSetButtonBFTN.Rows
        row.Delete()
      Next
    End If

    Dim flds() As String
    flds = BFTNText.Split(","c)

    Dim fMax As Integer
    fMax = flds.GetUpperBound(0)

    For i As Integer = 0 To fMax
      If String.IsNullOrEmpty(flds(i)) Then Continue For
      dtSetButtonBFTN.Rows.Add(btnGuid, flds(i))
    Next
  End Sub

  ''' <summary>
  ''' Saves every added, modified and deleted row in the set's DataSet with one ProcessRequest call.
  ''' The DoNotAddAssignmentRecord flag is set beforehand and passed in the model state's HashTable.
  ''' </summary>
  Private Sub UpdateTheDataSet()
    'implied in terms of 'inout' is that the datasets for
    'deletes, adds, 
    m_setManagMs.HashTable("DoNotAddAssignmentRecord") = True
    m_setManag.ProcessRequest(m_setManagMs, m_base.UserPrivileges)
  End Sub


End Class
