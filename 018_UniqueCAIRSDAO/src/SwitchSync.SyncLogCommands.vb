' Builds the SELECT commands that SwitchSync uses to read set-device rows, import-log rows, EWSD
' sync-log rows and sync-schedule rows. Each builder makes a schema object for the table and
' column names and wraps the caller's DAOHelper in a DAOCommandBuilder. It then appends raw SQL
' fragments interleaved with AddSQLExpression comparisons and returns BuildDbCommand(True); no
' builder runs its command. A few builders read the instance fields m_SwitchGUID, m_SyncType or
' m_RequestID instead of arguments, so those fields must be set before the call. Several WHERE
' clauses mix AND and OR without outer grouping and rely on SQL evaluating AND before OR.
Imports Unique.CAIRS.Common.Schema
Imports System.Data.Common
Partial Public Class SwitchSync
	Implements IDAOHandler

#Region "Builder"

	''' <summary>
	''' Selects the unsent set-device rows of one switch for the MS, EKTS and IBA actions, ordered
	''' by port name then button number so that rows for the same port come out together.
	''' noCairsDeletes decides how Sent is tested: True keeps only Sent = False, while False also
	''' takes rows where Sent IS NULL for each of the three actions.
	''' </summary>
	Private Function GetMultiSwitchSync_EWSD_SetDevice_DAOCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal noCairsDeletes As Boolean) As DbCommand
		Dim schema As New SwitchSync_EWSD_SetDevice
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		' Three AND groups are joined by OR, and SQL evaluates AND first, so each group reads
		' (Action = X AND SwitchGUID = switch AND Sent = False). The switch filter is therefore
		' repeated inside every group rather than applied once; dropping it from one group would
		' let that action match rows on every switch. Example: a row for this switch with Action
		' 'EKTS' and Sent NULL matches none of the groups here and is left out.
		If noCairsDeletes Then
			commandBuilder.AddRawSQLText("SELECT * From " & schema.TableName)
			commandBuilder.AddRawSQLText(" WHERE (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Action, False), "=", "MS", DbType.String)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Sent, False), "=", False, DbType.Boolean)
			commandBuilder.AddRawSQLText(") OR (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Action, False), "=", "EKTS", DbType.String)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Sent, False), "=", False, DbType.Boolean)
			commandBuilder.AddRawSQLText(") OR (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Action, False), "=", "IBA", DbType.String)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Sent, False), "=", False, DbType.Boolean)
			commandBuilder.AddRawSQLText(" )")
			' The ordering is appended after the last group closes, so it sorts the combined
			' result of all three actions, not just the last one.
			commandBuilder.AddRawSQLText(" ORDER BY " & schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Port_Name, False) & "," & schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Button_Number, False))

		Else
			' Six groups instead of three: each action gets one group matching Sent = False and a
			' second matching Sent IS NULL. Example: the EKTS row with Sent NULL that the branch
			' above leaves out matches the fourth group here; a row with Sent = True still matches
			' none.
			commandBuilder.AddRawSQLText("SELECT * From " & schema.TableName)
			commandBuilder.AddRawSQLText(" WHERE (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Action, False), "=", "MS", DbType.String)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Sent, False), "=", False, DbType.Boolean)
			commandBuilder.AddRawSQLText(") OR (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Action, False), "=", "MS", DbType.String)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
			' Sent IS NULL is written as raw text because an equality comparison never matches
			' NULL in SQL. The SwitchGUID group's parenthesis closes first, so the NULL test sits
			' outside it but stays in the same AND chain before the next OR.
			commandBuilder.AddRawSQLText(") AND ")
			commandBuilder.AddRawSQLText(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Sent, False))
			commandBuilder.AddRawSQLText(" IS NULL ")
			commandBuilder.AddRawSQLText(" OR (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Action, False), "=", "EKTS", DbType.String)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Sent, False), "=", False, DbType.Boolean)
			commandBuilder.AddRawSQLText(") OR (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Action, False), "=", "EKTS", DbType.String)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
			commandBuilder.AddRawSQLText(") AND ")
			commandBuilder.AddRawSQLText(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Sent, False))
			commandBuilder.AddRawSQLText(" IS NULL ")
			commandBuilder.AddRawSQLText(" OR (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Action, False), "=", "IBA", DbType.String)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Sent, False), "=", False, DbType.Boolean)
			commandBuilder.AddRawSQLText(") OR (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Action, False), "=", "IBA", DbType.String)
			commandBuilder.AddRawSQLText(") AND (")
			commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
			commandBuilder.AddRawSQLText(") AND ")
			commandBuilder.AddRawSQLText(schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Sent, False))
			' This last NULL test was never opened with a parenthesis, so nothing needs closing
			' and the ORDER BY follows directly.
			commandBuilder.AddRawSQLText(" IS NULL")
			commandBuilder.AddRawSQLText(" ORDER BY " & schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Port_Name, False) & "," & schema.Fn(CAIRS.Common.Schema.SwitchSync_EWSD_SetDevice.Fields.Button_Number, False))
		End If

		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Finds set-device rows on one switch and port with a given status, excluding the first
	''' button. Button_Number must be greater than 1, so button 1 and any lower number are left out.
	''' Status is passed here as a byte, while the directory-number and port-name lookups below pass
	''' it as a string.
	''' </summary>
	Private Function GetSwitchSync_EWSD_SetDevice_SwitchGUID_Port_StatusCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal portName As String, ByVal status As Byte) As DbCommand
		Dim schema As New SwitchSync_EWSD_SetDevice
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name, False), "=", portName, DbType.String)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Status, False), "=", status, DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		' The bound is given as the text "1" but typed as DbType.Byte, so the test is on the
		' button number against one.
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Number, False), ">", "1", DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Looks up set-device rows by SetMainGUID instead of by switch, narrowed to one status value.
	''' No ordering is added, so rows come back in whatever order the database returns them.
	''' </summary>
	Private Function GetSwitchSync_EWSD_SetDevice_SetMain_StatusCommand(ByVal doHelper As DAOHelper, ByVal setMainGUID As Guid, ByVal status As Byte) As DbCommand
		Dim schema As New SwitchSync_EWSD_SetDevice
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.SetMainGUID, False), "=", setMainGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Status, False), "=", status, DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Every test is an exact equality on switch, directory number, button number and status. The
	''' button number and the status arrive as strings and are compared with DbType.String, and the
	''' result is not ordered.
	''' </summary>
	Private Function GetSwitchSync_EWSD_SetDevice_SwitchGUID_DirectoryNumber_ButtonNum_StatusCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal directoryNumber As String, ByVal buttonNumber As String, ByVal status As String) As DbCommand
		Dim schema As New SwitchSync_EWSD_SetDevice
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Directory_Number, False), "=", directoryNumber, DbType.String)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Number, False), "=", buttonNumber, DbType.String)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Status, False), "=", status, DbType.String)
		commandBuilder.AddRawSQLText(" )")
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Identical to the directory-number lookup above except that Port_Name is matched in place of
	''' Directory_Number.
	''' </summary>
	Private Function GetSwitchSync_EWSD_SetDevice_SwitchGUID_PortName_ButtonNum_StatusCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal portName As String, ByVal buttonNumber As String, ByVal status As String) As DbCommand
		Dim schema As New SwitchSync_EWSD_SetDevice
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name, False), "=", portName, DbType.String)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Number, False), "=", buttonNumber, DbType.String)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSync_EWSD_SetDevice.Fields.Status, False), "=", status, DbType.String)
		commandBuilder.AddRawSQLText(" )")
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Selects from the import-log table with Guid.Empty as the key instead of a caller value, so
	''' the only argument it needs is the helper.
	''' </summary>
	Private Function GetBlankSwitchSyncImportLog_DAOCommand(ByVal doHelper As DAOHelper) As DbCommand
		Dim schema As New SwitchSyncImportLog
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * From " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSyncImportLog.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Returns every import-log row for one sync type on one switch, unordered; the SwitchID
	''' argument is matched against the SwitchGUID column.
	''' </summary>
	Private Function GetImportDetailsCommand(ByVal doHelper As DAOHelper, ByVal synctype As Byte, ByVal SwitchID As Guid) As DbCommand
		Dim schema As New SwitchSyncImportLog
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * From " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSyncImportLog.Fields.SyncType, False), "=", synctype, DbType.Byte)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSyncImportLog.Fields.SwitchGUID, False), "=", SwitchID, DbType.Guid)
		commandBuilder.AddRawSQLText(" )")
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Fetches EWSD sync-log rows by their own GUID column, unlike the request lookups below, which
	''' match RequestID.
	''' </summary>
	Private Function GetSwitchSyncLog_EWSD_GUIDCommand(ByVal doHelper As DAOHelper, ByVal switchSyncLogGUID As Guid) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.GUID, False), "=", switchSyncLogGUID, DbType.Guid)
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Takes no switch or type arguments and reads m_SwitchGUID and m_SyncType from this instance
	''' instead, so both must be assigned before the call or the query filters on whatever they
	''' currently hold. GetSwitchSyncLog_EWSDSwitchGUID_SyncTypeCommand further down builds the same
	''' filter from arguments and sorts newest first.
	''' </summary>
	Private Function GetSwitchSyncLog_EWSD_SwitchGUID_SyncTypeCommand(ByVal doHelper As DAOHelper) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID, False), "=", m_SwitchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncType, False), "=", m_SyncType, DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Matches the RequestID column against the given value; GetSwitchSyncLog_EWSDCommand builds
	''' the same filter from m_RequestID instead of an argument.
	''' </summary>
	Private Function GetSwitchSyncLog_EWSD_RequestGUIDCommand(ByVal doHelper As DAOHelper, ByVal requestGUID As Guid) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.RequestID, False), "=", requestGUID, DbType.Guid)
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Collects the sync-log rows still open on any switch, meaning status not yet set, in
	''' progress, or marked for resync. There is no switch or type filter and no ordering.
	''' </summary>
	Private Function GetSyncRequestsSwitchSyncLog_EWSDCommand(ByVal doHelper As DAOHelper) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		' The NULL case is raw text placed ahead of the two equality tests. All three conditions
		' are joined only by OR, so precedence does not change the result here.
		commandBuilder.AddRawSQLText(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncStatus, False))
		commandBuilder.AddRawSQLText(" IS NULL")
		commandBuilder.AddRawSQLText(" or (")
		' The enum members are cast to Byte to match the byte-typed SyncStatus comparison.
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncStatus, False), "=", CType(dsSyncLogResult.Inprogress, Byte), DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" or (")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncStatus, False), "=", CType(dsSyncLogResult.Resync, Byte), DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Depends on m_RequestID having been set on this instance first. With the same value it gives
	''' the same filter as GetSwitchSyncLog_EWSD_RequestGUIDCommand.
	''' </summary>
	Private Function GetSwitchSyncLog_EWSDCommand(ByVal doHelper As DAOHelper) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.RequestID, False), "=", m_RequestID, DbType.Guid)
		Return commandBuilder.BuildDbCommand(True)

	End Function

	''' <summary>
	''' Returns whole rows rather than an aggregate: rows for one switch and sync type that already
	''' have a SyncStatus, newest Date_Time first, so any count is the number of rows read back.
	''' Example: with three rows that have a status and one whose status is NULL, three rows come
	''' back, latest first.
	''' </summary>
	Private Function GetCountSwitchSyncLog_EWSDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal syncType As Byte) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncType, False), "=", syncType, DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddRawSQLText(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncStatus, False))
		commandBuilder.AddRawSQLText(" IS NOT NULL )")
		commandBuilder.AddRawSQLText(" ORDER BY " & schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.Date_Time, False) & " DESC")
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Finds the open entries for one switch and sync type, meaning rows whose SyncStatus is NULL,
	''' Inprogress or Resync. The switch and type tests are repeated in all three OR branches
	''' because AND binds tighter than OR. Leaving them out of a branch would let that status match
	''' on every switch and type.
	''' </summary>
	Private Function GetCurrentRequestFromSwitchSyncLog_EWSD_DAOCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal syncType As Byte) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * From " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncType, False), "=", syncType, DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddRawSQLText(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncStatus, False))
		commandBuilder.AddRawSQLText(" IS NULL) OR ")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncType, False), "=", syncType, DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddRawSQLText(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncStatus, False))
		commandBuilder.AddRawSQLText(" = ")
		' The status values are written into the SQL text with CStr, which in Visual Basic yields
		' the enum's numeric value, so here they are literals.
		' GetSyncRequestsSwitchSyncLog_EWSDCommand instead passes them through AddSQLExpression.
		commandBuilder.AddRawSQLText(CStr(CAIRS.Common.Schema.dsSyncLogResult.Inprogress))
		commandBuilder.AddRawSQLText(") OR ")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncType, False), "=", syncType, DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddRawSQLText(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncStatus, False))
		commandBuilder.AddRawSQLText(" = ")
		commandBuilder.AddRawSQLText(CStr(CAIRS.Common.Schema.dsSyncLogResult.Resync))
		commandBuilder.AddRawSQLText(")")
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Follows the same pattern as the blank import-log builder, keyed on Guid.Empty, but runs
	''' against the EWSD sync-log table.
	''' </summary>
	Private Function GetSwitchSyncLog_EWSDBlankCommand(ByVal doHelper As DAOHelper) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * From " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(CAIRS.Common.Schema.SwitchSyncLog_EWSD.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Selects every sync-log row that has a Date_Time, across all switches. Rows are grouped by
	''' switch and then by sync type, with the newest entry first in each group. Example: for one
	''' switch and type, a later row comes before an earlier one, and both come before that switch's
	''' rows for the next type.
	''' </summary>
	Private Function GetDeleteDate_SwitchSyncLog_EWSDCommand(ByVal doHelper As DAOHelper) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * From " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddRawSQLText(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.Date_Time, False))
		commandBuilder.AddRawSQLText(" IS NOT NULL")
		' The sort columns come from the field enum's ToString, which gives the member name,
		' rather than from schema.Fn as the WHERE clause does. These member names therefore stand
		' as the column names in the ORDER BY.
		commandBuilder.AddRawSQLText(" ORDER BY " & CAIRS.Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID.ToString)
		commandBuilder.AddRawSQLText(", " & CAIRS.Common.Schema.SwitchSyncLog_EWSD.Fields.SyncType.ToString)
		commandBuilder.AddRawSQLText(", " & CAIRS.Common.Schema.SwitchSyncLog_EWSD.Fields.Date_Time.ToString & " DESC")

		Return commandBuilder.BuildDbCommand(True)
	End Function

	''' <summary>
	''' Argument-driven counterpart of the instance-field builder above. It returns all log rows for
	''' one switch and sync type, including rows with no status, newest first.
	''' </summary>
	Private Function GetSwitchSyncLog_EWSDSwitchGUID_SyncTypeCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal syncType As Byte) As DbCommand
		Dim schema As New Common.Schema.SwitchSyncLog_EWSD
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * From " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" AND (")
		commandBuilder.AddSQLExpression(schema.Fn(Common.Schema.SwitchSyncLog_EWSD.Fields.SyncType, False), "=", syncType, DbType.Byte)
		commandBuilder.AddRawSQLText(" )")
		' The sort column is named through ToString, as in
		' GetDeleteDate_SwitchSyncLog_EWSDCommand, not through schema.Fn.
		commandBuilder.AddRawSQLText(" ORDER BY " & CAIRS.Common.Schema.SwitchSyncLog_EWSD.Fields.Date_Time.ToString & " DESC")
		Return commandBuilder.BuildDbCommand(True)
	End Function

#End Region

#Region "SyncSchedule Builder"
	'builds a query to return all Times in the list where a sync needs to run
	Private Function CheckSyncRunTimesCommand(ByVal doHelper As DAOHelper) As DbCommand
		' A schedule counts as due only when NextDateTime is strictly before the current time, so
		' a schedule whose NextDateTime equals that moment is not returned until a later call.
		Dim schema As New SwitchSyncSchedule
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		' Now is evaluated once, when this builder runs, not when the command is later executed.
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSyncSchedule.Fields.NextDateTime, False), "<", Now, DbType.Date)
		Return commandBuilder.BuildDbCommand(True)
	End Function
	'builds a query to return all schedules on a switch, ordered by start time
	Private Function GetMissingSyncScheduleTypesCommand(ByVal doHelper As DAOHelper) As DbCommand
		' Reads the switch from m_SwitchGUID, the same field used by the instance-based sync-log
		' builder, so that field must hold the wanted switch before this is called.
		Dim schema As New SwitchSyncSchedule
		Dim commandBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)

		commandBuilder.AddRawSQLText("SELECT * FROM " & schema.TableName)
		commandBuilder.AddRawSQLText(" WHERE ")
		commandBuilder.AddSQLExpression(schema.Fn(SwitchSyncSchedule.Fields.SwitchGUID, False), "=", m_SwitchGUID, DbType.Guid)
		commandBuilder.AddRawSQLText(" ORDER BY " & schema.Fn(SwitchSyncSchedule.Fields.StartDateTime, False))
		Return commandBuilder.BuildDbCommand(True)
	End Function

#End Region

End Class
