' Reads and modifies CAIRS tables for switch synchronization. A few subs delete switch requests
' and sync log rows or update sync log entries, and many private functions build SELECT commands
' for the assignment, billed assignment, call pickup, directory line, feature key map and intercom
' tables. Every SELECT builder follows one pattern: a schema object supplies the table and column
' names, and a DAOCommandBuilder appends raw SQL text and typed column comparisons in call order.
' BuildDbCommand(True) then returns the finished DbCommand. The builders only return commands and
' never execute them. The delete and update subs each create a fresh DAOHelper, get their
' statement from a matching *Command function and execute it. The whole file is compiled only when
' the PocketPC symbol is not defined.
#If Not PocketPC Then
Imports System.Data
Imports System.Data.Common
Imports System.Linq
Imports System.Runtime.InteropServices
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.DebugInfo
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.DTO.Table.SwitchRequest
Imports Unique.Meta
Imports Unique.Utilities
Imports UICommon

Partial Public Class SwitchSync
  Implements IDAOHandler


#Region "--- Delete ---"

  ''' <summary>
  ''' Deletes whatever DeleteSwitchRequest_GUIDCommand selects for this GUID. The affected-row count
  ''' goes into iResult and is not returned, so the caller gets no indication of whether any row
  ''' matched.
  ''' </summary>
  Private Sub DeleteSwitchRequest_GUID(ByVal switchRequestGUID As Guid)
    Try
      Dim iResult As Integer
      Dim doHelper As New DAOHelper(Nothing, Nothing, Nothing)
      Dim cnn As DbConnection = doHelper.DB.CreateConnection
      Dim cmd As DbCommand = Me.DeleteSwitchRequest_GUIDCommand(doHelper, switchRequestGUID)
      iResult = doHelper.DB.ExecuteNonQuery(cmd)
    Catch ex As Exception
      ' A failure in either building or executing the command is rethrown as a plain Exception.
      ' Its message carries the GUID and its InnerException holds the original, so callers looking
      ' for a specific database exception type must inspect InnerException.
      Throw New Exception("Error in DeleteSwitchRequest_GUID, " & switchRequestGUID.ToString, ex)
    End Try
  End Sub

  ''' <summary>
  ''' Removes old sync log entries with the statement from
  ''' DeleteSwitchSyncLog_EWSDTable_OldLogCommand. This sub passes no cutoff, so which rows count as
  ''' old is decided entirely inside that command function.
  ''' </summary>
  Private Sub DeleteSwitchSyncLog_EWSDTable_OldLog()
    Try
      Dim iResult As Integer
      Dim doHelper As New DAOHelper(Nothing, Nothing, Nothing)
      Dim cnn As DbConnection = doHelper.DB.CreateConnection
      Dim cmd As DbCommand = Me.DeleteSwitchSyncLog_EWSDTable_OldLogCommand(doHelper)
      iResult = doHelper.DB.ExecuteNonQuery(cmd)
    Catch ex As Exception
      Throw New Exception("Error in DeleteSwitchSyncLogTable_OldLog", ex)
    End Try
  End Sub

  ''' <summary>
  ''' Deletes the sync log rows matched by DeleteSwitchSyncLog_EWSDGUIDCommand for one GUID. Like
  ''' the other deletes, it wraps any failure in an Exception that carries the GUID and the original
  ''' exception.
  ''' </summary>
  Private Sub DeleteSwitchSyncLog_EWSDGUID(ByVal switchSyncLogGUID As Guid)
    Try
      Dim iResult As Integer
      Dim doHelper As New DAOHelper(Nothing, Nothing, Nothing)
      Dim cnn As DbConnection = doHelper.DB.CreateConnection
      Dim cmd As DbCommand = Me.DeleteSwitchSyncLog_EWSDGUIDCommand(doHelper, switchSyncLogGUID)
      iResult = doHelper.DB.ExecuteNonQuery(cmd)
    Catch ex As Exception
      Throw New Exception("Error in DeleteSwitchSyncLog_GUID, " & switchSyncLogGUID.ToString, ex)
    End Try
  End Sub

#End Region '"--- Delete ---"

#Region "--- UPDATE ---"

  ''' <summary>
  ''' Writes syncDetails to the sync log entry for requestGUID through the command function. Unlike
  ''' the delete subs there is no Try block, so database errors reach the caller unwrapped.
  ''' </summary>
  Private Sub UpdateSyncDetails_SyncStatus_SwitchSyncLog(ByVal requestGUID As Guid, ByVal syncDetails As String)
    Dim iResult As Integer
    Dim doHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cnn As DbConnection = doHelper.DB.CreateConnection
    ' The status argument is fixed to ProcessStatus.Completed, so this sub can only record a
    ' completed outcome. Recording any other status needs a separate call to the command function.
    Dim sCmd As DbCommand = UpdateSyncDetails_SyncStatus_SwitchSyncLogCommand(doHelper, requestGUID, syncDetails, DTO.Table.SwitchRequest.ProcessStatus.Completed)
    iResult = doHelper.DB.ExecuteNonQuery(sCmd)
  End Sub

  ''' <summary>
  ''' Runs UpdateSwitchSync_EWSD_SetDevice_GUID_DataSameCommand for one row GUID. The columns it
  ''' changes are decided by that command function, and errors propagate without being wrapped.
  ''' </summary>
  Private Sub UpdateSwitchSync_EWSD_SetDevice_GUID_DataSame(rowGUID As Guid)
    Dim iResult As Integer
    Dim doHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cnn As DbConnection = doHelper.DB.CreateConnection
    Dim sCmd As DbCommand = UpdateSwitchSync_EWSD_SetDevice_GUID_DataSameCommand(doHelper, rowGUID)
    iResult = doHelper.DB.ExecuteNonQuery(sCmd)
  End Sub

#End Region '"--- UPDATE ---"

#Region "--- General ---"


  ''' <summary>
  ''' Builds SELECT * on the Assignment table, comparing the GUID column with Guid.Empty instead of
  ''' a caller value, so it takes no key argument. The other _Blank builders below follow this same
  ''' shape for their own tables.
  ''' </summary>
  Private Function GetAssignment_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.Assignment
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    ' Text and expressions are appended in call order. These calls must stay in this sequence for
    ' the statement to read SELECT * From table WHERE column = value.
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    ' tb.Fn(...) gives the column being compared. The value is handed over with DbType.Guid rather
    ' than being concatenated into the SQL string here.
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Filters on SetGUID rather than the row's own key, so this query does not by itself limit the
  ''' result to a single row.
  ''' </summary>
  Private Function GetAssignment_SetGUIDCommand(ByVal doHelper As DAOHelper, ByVal setGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.Assignment
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.SetGUID), "=", setGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Same blank pattern for BilledAssignment, but the key column compared is BilledAssignmentGUID
  ''' rather than a column named GUID.
  ''' </summary>
  Private Function GetBilledAssignment_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.BilledAssignment
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.BilledAssignmentGUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Finds billed assignments under one parent with one name. For example, a parent GUID with the
  ''' name 1001 matches only rows whose ParentGuid is that GUID and whose Item_Number_or_Name is
  ''' 1001.
  ''' </summary>
  Private Function GetBilledAssignment_ParentGUID_AssignmentNameCommand(ByVal doHelper As DAOHelper, ByVal parentGUID As Guid, ByVal assignmentName As String) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.BilledAssignment
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.ParentGuid), "=", parentGUID, DbType.Guid)
    ' The second comparison is wrapped in " AND (" and " )". Both raw fragments must stay paired,
    ' or the generated SQL has unbalanced parentheses.
    sb.AddRawSQLText(" AND (")
    ' assignmentName is passed as DbType.String, so this is an exact string comparison. Case
    ' handling follows the database collation.
    sb.AddSQLExpression(tb.Fn(tb.Fields.Item_Number_or_Name), "=", assignmentName, DbType.String)
    sb.AddRawSQLText(" )")
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Selects the set-button association rows of one set by SetGUID. The filter is not on the row
  ''' key, so the result is not narrowed to one row.
  ''' </summary>
  Private Function GetBilledAssignmentSetButtonAssoc_SetGUIDCommand(ByVal doHelper As DAOHelper, ByVal setGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.BilledAssignmentSetButtonAssoc
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.SetGUID), "=", setGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Blank pattern for BilledAssignmentSetMainAssoc, comparing BilledAssignmentGUID with
  ''' Guid.Empty.
  ''' </summary>
  Private Function GetBilledAssignmentSetMainAssoc_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.BilledAssignmentSetMainAssoc
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.BilledAssignmentGUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Filters on SetMainGUID, a different column from the BilledAssignmentGUID used by the blank
  ''' variant above.
  ''' </summary>
  Private Function GetBilledAssignmentSetMainAssoc_SetMainGUIDCommand(ByVal doHelper As DAOHelper, ByVal setMainGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.BilledAssignmentSetMainAssoc
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.SetMainGUID), "=", setMainGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Blank pattern for CallPickUpGroup on its GUID column.
  ''' </summary>
  Private Function GetCallPickUpGroup_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.CallPickUpGroup
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Fetches a call pickup group by its own GUID column, the same column the blank variant compares
  ''' with Guid.Empty.
  ''' </summary>
  Private Function GetCallPickUpGroup_CallPickUpGroupGUIDCommand(ByVal doHelper As DAOHelper, ByVal callPickUpGroupGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.CallPickUpGroup
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", callPickUpGroupGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Matches on both switch and name. A group with the same Call_Pickup_Name on another switch is
  ''' not returned, and the name must match exactly.
  ''' </summary>
  Private Function GetCallPickUpGroup_SwitchGUID_GroupNameCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal groupName As String) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.CallPickUpGroup
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
    sb.AddRawSQLText(" AND (")
    sb.AddSQLExpression(tb.Fn(tb.Fields.Call_Pickup_Name), "=", groupName, DbType.String)
    sb.AddRawSQLText(" )")
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Blank pattern for CallPickUpGroupMember on its own GUID column.
  ''' </summary>
  Private Function GetCallPickUpGroupMember_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.CallPickUpGroupMember
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Returns the member rows of one pickup group by joining on the foreign CallPickUpGroupGUID
  ''' column, not the member's own GUID.
  ''' </summary>
  Private Function GetCallPickUpGroupMember_CallPickUpGroupGUIDCommand(ByVal doHelper As DAOHelper, ByVal callPickUpGroupGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.CallPickUpGroupMember
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.CallPickUpGroupGUID), "=", callPickUpGroupGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Looks up pickup group membership from the set button side, filtering members by SetButtonGUID.
  ''' </summary>
  Private Function GetCallPickUpGroupMember_SetButtonGUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.CallPickUpGroupMember
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.SetButtonGUID), "=", setButtonGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Blank pattern for DirectoryLine on its GUID column.
  ''' </summary>
  Private Function GetDirectoryLine_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLine
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Fetches a directory line by its own GUID column.
  ''' </summary>
  Private Function GetDirectoryLine_GUIDCommand(ByVal doHelper As DAOHelper, ByVal directoryLineGuid As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLine
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", directoryLineGuid, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Returns every directory line for one number plan listing, whether or not it references a
  ''' primary listing. The next function narrows this to lines without one.
  ''' </summary>
  Private Function GetDirectoryLine_NumberPlanListingGUIDCommand(ByVal doHelper As DAOHelper, ByVal numberPlanListingGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLine
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.NumberPlanListingGUID), "=", numberPlanListingGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Same listing filter, further limited to rows whose PrimaryDirectoryLineListingGUID is null.
  ''' The two conditions are joined by a bare " AND " without parentheses.
  ''' </summary>
  Private Function GetDirectoryLine_NumberPlanListingGUID_PrimaryListedCommand(ByVal doHelper As DAOHelper, ByVal numberPlanListingGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLine
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.NumberPlanListingGUID), "=", numberPlanListingGUID, DbType.Guid)
    sb.AddRawSQLText(" AND ")
    ' Uses " IS " with DBNull.Value because an SQL comparison with = against NULL never matches.
    ' The null check depends on AddSQLExpression emitting this operator and value as given.
    sb.AddSQLExpression(tb.Fn(tb.Fields.PrimaryDirectoryLineListingGUID), " IS ", DBNull.Value, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Finds directory lines attached to one set button through SetButtonGUID.
  ''' </summary>
  Private Function GetDirectoryLine_SetButtonGUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLine
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.SetButtonGUID), "=", setButtonGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Returns the lines whose PrimaryDirectoryLineListingGUID points at the given value. This is the
  ''' opposite side of the null filter in
  ''' GetDirectoryLine_NumberPlanListingGUID_PrimaryListedCommand.
  ''' </summary>
  Private Function GetDirectoryLine_PrimaryDirectoryLineListingCommand(ByVal doHelper As DAOHelper, ByVal primaryDirectoryLineListingGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLine
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.PrimaryDirectoryLineListingGUID), "=", primaryDirectoryLineListingGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Finds the directory lines that reference one properties row through DirLinePropsGUID.
  ''' </summary>
  Private Function GetDirectoryLine_DirLinePropsGUIDCommand(ByVal doHelper As DAOHelper, ByVal dirLinePropsGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLine
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.DirLinePropsGUID), "=", dirLinePropsGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Blank pattern for DirectoryLineProperties on its GUID column.
  ''' </summary>
  Private Function GetDirectoryLineProperties_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLineProperties
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Fetches a DirectoryLineProperties row by its GUID column. The parameter name GUID shadows
  ''' nothing here, because the column is reached through tb.Fields.GUID.
  ''' </summary>
  Private Function GetDirectoryLineProperties_GUIDCommand(ByVal doHelper As DAOHelper, ByVal GUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLineProperties
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", GUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Filters DirectoryLineProperties on the portGUID field, so it returns every properties row tied
  ''' to one port.
  ''' </summary>
  Private Function GetDirectoryLineProperties_PortGUIDCommand(ByVal doHelper As DAOHelper, ByVal PortGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.DirectoryLineProperties
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.portGUID), "=", PortGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Blank pattern for FeatureKeyMap on its GUID column.
  ''' </summary>
  Private Function GetFeatureKeyMap_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.FeatureKeyMap
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Fetches a feature key map by its own GUID column.
  ''' </summary>
  Private Function GetFeatureKeyMap_FKMGUIDCommand(ByVal doHelper As DAOHelper, ByVal fkmGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.FeatureKeyMap
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", fkmGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Finds a feature key map by switch and name. The switch is compared on RelatedSwitchGUID and
  ''' the name on Feature_Key_Map, with the name comparison wrapped in parentheses.
  ''' </summary>
  Private Function GetFeatureKeyMap_switchGUIDandFKMNameCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal cairsKeyFeatureListFKMName As String) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.FeatureKeyMap
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.RelatedSwitchGUID), "=", switchGUID, DbType.Guid)
    sb.AddRawSQLText(" AND (")
    sb.AddSQLExpression(tb.Fn(tb.Fields.Feature_Key_Map), "=", cairsKeyFeatureListFKMName, DbType.String)
    sb.AddRawSQLText(" )")
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Blank pattern for FeatureKeyMapFeatIndex on its GUID column.
  ''' </summary>
  Private Function GetFeatureKeyMapFeatIndex_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Fetches one feature index row by its own GUID.
  ''' </summary>
  Private Function GetFeatureKeyMapFeatIndex_GUIDCommand(ByVal doHelper As DAOHelper, ByVal fkmFeatGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", fkmFeatGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Returns all feature index rows belonging to one feature key map through FkmGUID.
  ''' </summary>
  Private Function GetFeatureKeyMapFeatIndex_FKMGUIDCommand(ByVal doHelper As DAOHelper, ByVal fkmGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.FkmGUID), "=", fkmGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Requires all three conditions: map, key number and feature. For example, a map GUID, button 3
  ''' and a feature GUID match only the index row for that feature on key 3 of that map.
  ''' </summary>
  Private Function GetFeatureKeyMapFeatIndex_FKMGUID_ButtonNum_FeatureGUIDCommand(ByVal doHelper As DAOHelper, ByVal featureKeyMapGUID As Guid, ByVal switchSyncDataKeyFeatureButtonNumber As Short, ByVal featureGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.FkmGUID), "=", featureKeyMapGUID, DbType.Guid)
    sb.AddRawSQLText(" AND (")
    ' The button number is a Short and is sent as DbType.Int16. The two types have to stay in
    ' agreement if the parameter type changes.
    sb.AddSQLExpression(tb.Fn(tb.Fields.KeyNumDBID), "=", switchSyncDataKeyFeatureButtonNumber, DbType.Int16)
    sb.AddRawSQLText(" )")
    sb.AddRawSQLText(" AND (")
    sb.AddSQLExpression(tb.Fn(tb.Fields.FeatureGUID), "=", featureGUID, DbType.Guid)
    sb.AddRawSQLText(" )")
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Blank pattern for IntercomGroup on its GUID column.
  ''' </summary>
  Private Function GetIntercomGroup_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.IntercomGroup
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Fetches an intercom group by its own GUID column.
  ''' </summary>
  Private Function GetIntercomGroup_IntercomGroupGUIDCommand(ByVal doHelper As DAOHelper, ByVal intercomGroupGUID As Guid) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.IntercomGroup
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", intercomGroupGUID, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Matches intercom groups by switch plus exact Intercom_Name, mirroring the call pickup group
  ''' lookup by switch and name.
  ''' </summary>
  Private Function GetIntercomGroup_SwitchGUID_GroupNameCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal groupName As String) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.IntercomGroup
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
    sb.AddRawSQLText(" AND (")
    sb.AddSQLExpression(tb.Fn(tb.Fields.Intercom_Name), "=", groupName, DbType.String)
    sb.AddRawSQLText(" )")
    Return sb.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Blank pattern for IntercomGroupMember on its own GUID column.
  ''' </summary>
  Private Function GetIntercomGroupMember_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
    Dim tb As New Unique.CAIRS.Common.Schema.IntercomGroupMember
    Dim sb As New DAOHelper.DAOCommandBuilder(doHelper)
    sb.AddRawSQLText("SELECT * From " & tb.TableName)
    sb.AddRawSQLText(" WHERE ")
    sb.AddSQLExpression(tb.Fn(tb.Fields.GUID), "=", Guid.Empty, DbType.Guid)
    Return sb.BuildDbCommand(True)
  End Function

#End Region

End Class
#End If
