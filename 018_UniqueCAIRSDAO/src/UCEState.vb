' Maintains the stored state of each UCE switch and derives alerts from it. A custom select key
' narrows the states whose status is not OK to those with at least one event at or above the
' user's notification level. A periodic check marks states as not responding after fifteen minutes
' without an update, or restores them when they report again. It logs a UCEEvent for each such
' transition, then saves the edited rows through the update path, which writes only rows whose
' status actually changed.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase
Imports System.Data.Common
Imports Unique.Cairs
Imports System.DirectoryServices


Public Class UCEState
  Inherits DAOBase

  ''' <summary>
  ''' Shared, so each construction through Settings replaces it; it supplies the list display class
  ''' that DoList reads later.
  ''' </summary>
  Private Shared m_actionClass As Common.Actions.UCEState

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  ''' <summary>
  ''' Shared because it runs as the argument to MyBase.New, before the instance exists; the helper
  ''' it returns becomes m_settings, whose SourceSchema and ListClass the later methods read.
  ''' </summary>
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.UCEState
    Dim result As New DAOBaseHelper(m_actionClass, "Stores the current state of UCE for a specified switch")

    result.SourceSchema = New Common.Schema.UCEState()
    result.Displays.InsertUpdate = "UCEState.InsertUpdate"
    result.Displays.ListClass = m_actionClass.DisplayList
    Return result
  End Function

  ''' <summary>
  ''' Only the UceHasErrors select key is handled here; any other key passes to the base class
  ''' unchanged.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "UCEState.SELECT.UceHasErrors"
        Do_UceHasErrors(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Results go back in p_modelState: ReturnValue is True when any filtered row remains, and
  ''' DataSet holds the filtered table.
  ''' </summary>
  Private Sub Do_UceHasErrors(p_modelState As ModelState)
    Dim t_stateSchema As CAIRS.Common.Schema.UCEState = New CAIRS.Common.Schema.UCEState

    Dim t_Group As Search.Group
    ' A caller's search group is reused and extended, so its own filters still apply alongside the
    ' status condition added below; that group object is changed in place.
    If p_modelState.HashTable.ContainsKey("SearchController_SearchGroup") Then
      t_Group = CType(p_modelState.HashTable("SearchController_SearchGroup"), Search.Group)
    Else
      t_Group = New Search.Group(SearchOperator.[AND])
    End If

    t_Group.AddItemToSearch(New Item(t_stateSchema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False), "<>", Unique.DTO.Table.UCEState.UCEStatus.OK, DbType.Byte, "", SimpleSqlFunctionType.None))

    ' A fresh ModelState keeps the LIST results from overwriting the caller's hash table entries
    ' until the end.
    Dim t_ModelState As New ModelState("UCEState.LIST")
    t_ModelState.HashTable("SearchController_SearchGroup") = t_Group
    DoList(t_ModelState, m_settings.Displays.ListClass, False)


    Dim t_dataSet As DataSet = CType(t_ModelState.HashTable("DataSet"), DataSet)
    Dim t_dataTable As DataTable = t_dataSet.Tables(t_stateSchema.TableName)

    Dim tEvent As CAIRS.Common.Schema.UCEEvent = New CAIRS.Common.Schema.UCEEvent
    Dim tDao As DAO.UCEEvent = New DAO.UCEEvent
    ' Threshold for keeping a row: a state survives only if one of its events has a Message_Type
    ' at or above this level.
    Dim displayLevel As Integer = m_UserPrivs.GetUCEMinimumNotificationLevel
    Dim t_DataRow As DataRow
    ' Walks backwards because removing a row shifts the later ones down; with three rows, removing
    ' index 2 leaves indices 1 and 0 unchanged for the next passes.
    For i As Integer = t_dataTable.Rows.Count - 1 To 0 Step -1
      t_DataRow = t_dataTable.Rows(i)

      Dim tModelState As New ModelState("UCEEvent.LIST")
      tModelState.HashTable.Add(tEvent.Fn(CAIRS.Common.Schema.UCEEvent.Fields.SwitchGUID, False), t_DataRow(t_stateSchema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)))
      tDao.ProcessRequest(tModelState, m_UserPrivs)

      ' Starts True and is cleared by the first qualifying event, so a state with no events at all
      ' is removed.
      Dim DisplayError As Boolean = True
      Dim t_DataSet1 As DataSet = CType(tModelState.HashTable("DataSet"), DataSet)
      Dim t_DataTable1 As DataTable = t_DataSet1.Tables(tEvent.TableName)
      For Each t_DataRow1 As DataRow In t_DataTable1.Rows
        If ConvHelper.TryInteger(t_DataRow1(tEvent.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message_Type, False)), 0) >= displayLevel Then
          DisplayError = False
          Exit For
        End If
      Next

      If DisplayError = True Then
        t_dataTable.Rows.Remove(t_DataRow)
      End If
    Next

    ' Counts what is left after removals: two non-OK states of which one has a qualifying event
    ' give one row and True.
    p_modelState.HashTable("ReturnValue") = t_dataSet.Tables(t_stateSchema.TableName).Rows.Count > 0
    p_modelState.HashTable("DataSet") = t_dataSet
  End Sub

  ''' <summary>
  ''' Listing with no search group returns every stored state; the loop edits its rows in place so
  ''' the same DataSet can be saved at the end.
  ''' </summary>
  Friend Sub CheckForUceThatHasntCheckedIn(userPrivs As Privileges)
    Dim listState As New ModelState("UCEState.LIST")
    ProcessRequest(listState, userPrivs)

    Dim t_dataSet As DataSet = CType(listState.HashTable("DataSet"), DataSet)

    Dim t_currentTime As Date = Date.Now
    Dim t_schema As CAIRS.Common.Schema.UCEState = CType(m_settings.SourceSchema, CAIRS.Common.Schema.UCEState)
    For Each t_row As DataRow In t_dataSet.Tables(t_schema.TableName).Rows
      Dim t_lastChanged As Date = CType(t_row(t_schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Last_Updated, False)), Date)
      ' DateDiff counts minute boundaries crossed, so an update at 10:00 is stale at 10:16 (16 >
      ' 15) but not at 10:15.
      If DateDiff(DateInterval.Minute, t_lastChanged, t_currentTime) > 15L Then
        ' Skipping rows already marked Not_Responding means the error event is written once per
        ' outage rather than on every check.
        If CType(t_row(t_schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)), Byte) <> Unique.DTO.Table.UCEState.UCEStatus.Not_Responding Then
          t_row(t_schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)) = Unique.DTO.Table.UCEState.UCEStatus.Not_Responding

          Dim updateEvent As New ModelState("UCEEvent.UPDATE")
          Dim t_DataSet1 As New DataSet
          Dim t_eventSchema As New CAIRS.Common.Schema.UCEEvent
          ' Builds an empty table shaped like the event schema so a single new event row can be
          ' passed to the event DAO.
          t_DataSet1.Tables.Add(Common.Schema.Helpers.Utility.GetDataTableFromSchema(t_eventSchema, True, False))
          Dim t_DataRow As DataRow = t_DataSet1.Tables(t_eventSchema.TableName).NewRow

          With t_DataRow
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.GUID, False)) = Guid.NewGuid
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message, False)) = "UCE has been unresponsive for longer than 15 minutes"
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message_Date_Time, False)) = Date.Now
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message_Type, False)) = CAIRS.Common.Schema.UCEEvent.EventType.Error_Encountered
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.SwitchGUID, False)) = t_row(t_schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False))
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.eventLevel, False)) = False
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message, False)) = String.Empty
          End With

          t_DataSet1.Tables(t_eventSchema.TableName).Rows.Add(t_DataRow)
          updateEvent.HashTable.Add("DataSet", t_DataSet1)

          Dim t_eventDao As New CAIRS.DAO.UCEEvent
          t_eventDao.ProcessRequest(updateEvent, userPrivs)
        End If
      Else
        ' A recent update on a row still marked Not_Responding means the UCE has come back; its
        ' new status depends on pending events.
        If CType(t_row(t_schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)), Byte) = Unique.DTO.Table.UCEState.UCEStatus.Not_Responding Then
          Dim t_eventSchema As New CAIRS.Common.Schema.UCEEvent
          Dim t_eventDao As New CAIRS.DAO.UCEEvent
          Dim t_EventsListState As New ModelState("UCEEvent.LIST")

          ' Matches events for this switch whose type is Software or Usage: an AND group holding
          ' the switch test and a nested OR group of the two types.
          Dim t_eventSearchGroup As New Search.Group(SearchOperator.[AND])
          t_eventSearchGroup.AddItemToSearch(New Search.Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.SwitchGUID, False), "=", t_row(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.SwitchGUID, False)), DbType.Guid, "", SimpleSqlFunctionType.None))
          Dim t_subGroupTypeSearch As Search.Group = New Search.Group(SearchOperator.[OR])
          t_subGroupTypeSearch.AddItemToSearch(New Search.Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message_Type, False), "=", CAIRS.Common.Schema.UCEEvent.EventType.Software, DbType.Byte, "", SimpleSqlFunctionType.None))
          t_subGroupTypeSearch.AddItemToSearch(New Search.Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message_Type, False), "=", CAIRS.Common.Schema.UCEEvent.EventType.Usage, DbType.Byte, "", SimpleSqlFunctionType.None))
          t_eventSearchGroup.AddGroupToSearch(t_subGroupTypeSearch)

          t_EventsListState.HashTable("SearchController_SearchGroup") = t_eventSearchGroup
          t_eventDao.ProcessRequest(t_EventsListState, userPrivs)
          Dim t_dataSet1 As DataSet = CType(t_EventsListState.HashTable("DataSet"), DataSet)

          ' Any matching event leaves the state Running_With_Error; none restores OK.
          If t_dataSet1.Tables(t_eventSchema.TableName).Rows.Count > 0 Then
            t_row(t_schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)) = Unique.DTO.Table.UCEState.UCEStatus.Running_With_Error 'there is a parent warning
          Else
            t_row(t_schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)) = Unique.DTO.Table.UCEState.UCEStatus.OK
          End If

          ' Logs the recovery as an Error_Corrected event, mirroring the error event written when
          ' the UCE went stale.
          Dim updateEvent As New ModelState("UCEEvent.UPDATE")
          Dim t_DataSet2 As New DataSet
          t_DataSet2.Tables.Add(Common.Schema.Helpers.Utility.GetDataTableFromSchema(t_eventSchema, True, False))
          Dim t_DataRow As DataRow = t_DataSet2.Tables(t_eventSchema.TableName).NewRow

          With t_DataRow
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.GUID, False)) = Guid.NewGuid
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message, False)) = "UCE has been discovered after previously being reported as not responding"
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message_Date_Time, False)) = Date.Now
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message_Type, False)) = CAIRS.Common.Schema.UCEEvent.EventType.Error_Corrected
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.SwitchGUID, False)) = t_row(t_schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False))
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.eventLevel, False)) = True
            .Item(t_eventSchema.Fn(CAIRS.Common.Schema.UCEEvent.Fields.Message, False)) = " "
          End With

          t_DataSet2.Tables(t_eventSchema.TableName).Rows.Add(t_DataRow)
          updateEvent.HashTable.Add("DataSet", t_DataSet2)

          t_eventDao.ProcessRequest(updateEvent, userPrivs)
        End If
      End If
    Next

    ' Reuses the listed DataSet, now carrying the status edits, and resubmits it under the update
    ' key so the changes reach storage.
    listState.ActionKey = "UCEState.UPDATE"
    ProcessRequest(listState, userPrivs)
  End Sub

  ''' <summary>
  ''' Only the status column is persisted, and only for modified rows where it differs from the
  ''' original value; a row whose Last_Updated alone changed issues no command.
  ''' </summary>
  Protected Overrides Sub DoUpdate(p_modelState As ModelState)
    Dim t_Schema As CAIRS.Common.Schema.UCEState = New CAIRS.Common.Schema.UCEState()
    Dim t_DataSet As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
    Dim t_dataTable As DataTable = t_DataSet.Tables(t_Schema.TableName)

    ' Guards the whole pass so no DAOHelper is created when the DataSet holds no changes.
    If t_DataSet.HasChanges Then
      Using t_dao As New DAOHelper(Nothing, Nothing, Nothing)
        ' GetChanges yields a copy holding just the modified rows, whose Original version is still
        ' available for the comparison below.
        For Each t_DataRow As DataRow In t_dataTable.GetChanges(DataRowState.Modified).Rows

          If CByte(t_DataRow(t_Schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False))) <> CByte(t_DataRow(t_Schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False), DataRowVersion.Original)) Then
            Dim builder As New DAOHelper.DAOCommandBuilder(t_dao)
            ' Table and column names come from the schema and are formatted into the text; the
            ' values go in as typed parameters.
            builder.AddRawSQLText(String.Format("update {0} set {1} = ", t_Schema.TableName, t_Schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)))
            builder.AddSQLParameter(t_Schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False), t_DataRow(t_Schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)), DbType.Byte)
            builder.AddRawSQLText(String.Format(" where {0} = ", t_Schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)))
            builder.AddSQLParameter(t_Schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False), t_DataRow(t_Schema.Fn(CAIRS.Common.Schema.UCEState.Fields.Current_Status, False)), DbType.Guid)

            ' Each command is disposed after it runs; the DAOHelper around the loop is disposed
            ' once all rows are written.
            Using t_DbCommand As DbCommand = builder.BuildDbCommand(True)
              t_dao.DB.ExecuteNonQuery(t_DbCommand)
            End Using
          End If
        Next
      End Using
    End If
  End Sub
End Class
