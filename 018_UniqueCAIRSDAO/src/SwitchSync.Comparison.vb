' Runs one switch-sync comparison. The argument object is first filled with the user privileges,
' the project's auto-update flag, its comparison type and the advanced parameters from records
' tied to the sync log. It is then dispatched by report type to one routine per data kind. Each
' routine compares the report data against a named table inside a Using block, records major
' progress step 7, and, when auto update is on, stores the results with eligible rows set to
' processing state 1 and runs the matching object's PerformSync. Shared helpers read rows in state
' 1 and mark rows in sync (2) or in error (3), the same states that auto-update setup leaves
' untouched.
Option Strict On
Option Explicit On
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Session
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports System.Data.Common
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.UtilityBase
Imports Unique.DTO.Table.SwitchSyncAdvancedInstance
Imports Unique.DTO.Table.ServiceManagerLogging

Partial Public Class SwitchSync
	Implements IDAOHandler

#Region " Private Methods - Perform Comparison "

	''' <summary>
	''' Must run before Do_PerformComparison, because every comparison routine reads AutoUpdate,
	''' CompType and the advanced settings from args. The flag and the type each come from their own
	''' database query against the project row.
	''' </summary>
	Private Function Do_PerformComparison_InitSwitchSyncArgs(ByVal args As SwitchSyncArgs) As SwitchSyncArgs
		'Initialize the switch sync call args
		args.UserPrivileges = m_UserPrivs
		' A project row that is missing, or an AutoUpdate column that is NULL, gives False, so
		' auto update stays off unless the row turns it on.
		args.AutoUpdate = DoAutomaticUpdate(args.SyncProjectGuid)
		' A missing row or a NULL column falls back to Compare_All.
		args.CompType = GetComparisonType(args.SyncProjectGuid)

		'Set the advanced parameters for this sync from the log record associated with this projects - can only have one project sync at a time
		Using advdo As New DAODataCommand.StandardLoadByRelatedGuid(Of Unique.DTO.Table.SwitchSyncAdvancedInstance.DTOBasic)
			' The advanced instance rows are matched on their SwitchSyncLogGUID column, so the log
			' GUID is the key here, not the project GUID.
			advdo.SearchGuidFieldName = "SwitchSyncLogGUID"
			' Every instance row linked to this log is loaded, and the whole list is handed to
			' SetAdvancedParameters.
			Dim advinsts As List(Of Unique.DTO.Table.SwitchSyncAdvancedInstance.DTOBasic) = advdo.LoadAll(args.SyncLogGuid)
			args.SetAdvancedParameters(advinsts)
		End Using

		' The same instance that was passed in is mutated and returned, so callers may use either
		' reference.
		Return args
	End Function
	''' <summary>
	''' Picks the comparison routine from ReportType alone. It expects args already prepared by
	''' Do_PerformComparison_InitSwitchSyncArgs.
	''' </summary>
	Private Sub Do_PerformComparison(ByVal args As SwitchSyncArgs)

		'Create the sync log record
		Dim log As New SwitchSyncLog
		' The report type is announced before the dispatch, so even an unsupported type shows up
		' in the service messages before the exception.
		UpdateServiceMessage("Compare Report Type: " & args.ReportType.ToString, NotificationLevel.Standard)

		Select Case args.ReportType
			Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Port
				PerformPortSync(args)
			Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Configured_Sets
				PerformConfiguredSetSync(args)
			Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Number_Plan
				PerformNumberPlanSync(args)
			Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Number_Plan_Listing
				PerformNumberPlanListingSync(args)
			Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Hunt_Group_Members
				PerformHuntMemberSync(args)
			Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Feature_Key_Maps
				PerformFeatureKeyMapsSync(args)
			Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Switch_Speed_Dial
				PerformSwitchSpeedDialGroupSync(args)
			Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Switch_Hunt_Group_Members
				PerformSwitchHuntMemberSync(args)
			Case DTO.Table.SwitchSyncProject.SwitchSyncAction.Call_Pick_Up
				PerformCallPickUpGroupSync(args)
			Case Else
				' Any SwitchSyncAction value without a case above ends here, and the message names
				' the value.
				Throw New InvalidOperationException(String.Format("The report type {0} is not implemented", args.ReportType.ToString))
		End Select
	End Sub

	'Comparison and Auto Update Methods
	Private Sub PerformPortSync(ByVal args As SwitchSyncArgs)
		' The Using keeps the comparison object alive through auto update, because SetupAutoUpdate
		' reads its ReportResults and writes them back through it. The order is: compare to fill
		' ReportResults, log step 7, then store the states before the PerformSync call.
		Using compareBase As New ComparisonPortDetail(New Schema.PortDetailDataSync, args, "PortDetail.UPDATE.PerformSync")
			'Run Comparison
			compareBase.DoComparison(args.ReportData, "PortDetail", "", Nothing)
			'Log that this project type supports auto update 
			LogAutoUpdateMajorProgress(args)
			'Perform Auto update
			If args.AutoUpdate Then
				compareBase.UpdateSyncLog("Beginning Auto Update", Nothing)
				' The compared rows, with their processing states, are stored for the project
				' before the business object's sync is invoked.
				SetupAutoUpdate(compareBase, args.SyncProjectGuid)
				Dim modState As New ModelState("PortDetail.UPDATE.PerformSync")
				' "GUID" carries the sync project GUID and "SwitchGUID" carries the switch. The
				' same two keys are used by every routine in this region.
				modState.HashTable.Add("GUID", args.SyncProjectGuid)
				modState.HashTable.Add("SwitchGUID", args.SwitchGuid)
				Dim d As New PortDetail
				' Runs with the privileges held in m_UserPrivs, not the copy in args.
				d.Do_PerformSync(modState, m_UserPrivs)
				compareBase.UpdateSyncLog("Auto Update Complete", Nothing)
			End If
		End Using

	End Sub
	''' <summary>
	''' Both branches write progress step 7 for the same log. Only the message text depends on
	''' AutoUpdate.
	''' </summary>
	Private Sub LogAutoUpdateMajorProgress(ByVal args As SwitchSyncArgs)
		If args.AutoUpdate Then
			CESSwitchSyncHelper.UpdateMajorProgress(args.SyncLogGuid, 7, "Perform automatic update", args.Performance)
		Else
			CESSwitchSyncHelper.UpdateMajorProgress(args.SyncLogGuid, 7, "Automatic update skipped - (not configured)", args.Performance)
		End If
	End Sub
	Private Sub PerformNumberPlanSync(ByVal args As SwitchSyncArgs)
		' Same compare, log and optional update sequence as the port routine, against the
		' NumberPlanMain table.
		Using compareBase As New ComparisonNumberPlanMain(New Schema.NumberPlanDataSync, args, "NumberPlan.UPDATE.PerformSync")
			'Run Comparison
			compareBase.DoComparison(args.ReportData, "NumberPlanMain", "", Nothing)
			'Log that this project type supports auto update 
			LogAutoUpdateMajorProgress(args)
			'Perform Auto update
			If args.AutoUpdate Then
				compareBase.UpdateSyncLog("Beginning Auto Update", Nothing)
				SetupAutoUpdate(compareBase, args.SyncProjectGuid)
				Dim modState As New ModelState("NumberPlan.UPDATE.PerformSync")
				modState.HashTable.Add("GUID", args.SyncProjectGuid)
				modState.HashTable.Add("SwitchGUID", args.SwitchGuid)
				Dim d As New NumberPlan
				d.Do_PerformSync(modState, m_UserPrivs)
				compareBase.UpdateSyncLog("Auto Update Complete", Nothing)
			End If
		End Using

	End Sub

	Private Sub PerformNumberPlanListingSync(ByVal args As SwitchSyncArgs)
		' Same sequence, comparing against the NumberPlanListing table.
		Using compareBase As New ComparisonNumberPlanListing(New Schema.NumberPlanListingDataSync, args, "NumberPlanListing.UPDATE.PerformSync")
			'Run Comparison
			compareBase.DoComparison(args.ReportData, "NumberPlanListing", "", Nothing)
			'Log that this project type supports auto update 
			LogAutoUpdateMajorProgress(args)
			'Perform Auto update
			If args.AutoUpdate Then
				compareBase.UpdateSyncLog("Beginning Auto Update", Nothing)
				SetupAutoUpdate(compareBase, args.SyncProjectGuid)
				Dim modState As New ModelState("NumberPlanListing.UPDATE.PerformSync")
				modState.HashTable.Add("GUID", args.SyncProjectGuid)
				modState.HashTable.Add("SwitchGUID", args.SwitchGuid)
				Dim d As New NumberPlanListing
				d.Do_PerformSync(modState, m_UserPrivs)
				compareBase.UpdateSyncLog("Auto Update Complete", Nothing)
			End If
		End Using

	End Sub
	Private Sub PerformHuntMemberSync(ByVal args As SwitchSyncArgs)
		' Same sequence, comparing against the SwitchHuntGroupMember table.
		Using compareBase As New ComparisonHuntGroupMember(New Schema.HuntGroupMemberDataSync, args, "NumberPlan.UPDATE.PerformSync")
			'Run Comparison
			compareBase.DoComparison(args.ReportData, "SwitchHuntGroupMember", "", Nothing)
			'Log that this project type supports auto update 
			LogAutoUpdateMajorProgress(args)
			'Perform Auto update
			If args.AutoUpdate Then
				compareBase.UpdateSyncLog("Beginning Auto Update", Nothing)
				SetupAutoUpdate(compareBase, args.SyncProjectGuid)

				' The ModelState built here is the one handed to HuntGroupMember.Do_PerformSync.
				Dim modState As New ModelState("HuntGroupMember.UPDATE.PerformSync")
				modState.HashTable.Add("GUID", args.SyncProjectGuid)
				modState.HashTable.Add("SwitchGUID", args.SwitchGuid)
				Dim d As New HuntGroupMember
				d.Do_PerformSync(modState, m_UserPrivs)
				compareBase.UpdateSyncLog("Auto Update Complete", Nothing)
			End If
		End Using

	End Sub
	Private Sub PerformConfiguredSetSync(ByVal args As SwitchSyncArgs)
		' This is the only routine that passes args.DumpRange and m_ServiceLogHelper into
		' DoComparison; the others pass an empty string and Nothing.
		Using compareBase As New ComparisonConfiguredSet(New Schema.ConfiguredSetDataSync, args, "ConfiguredSetButtonDetails.UPDATE.PerformSync")
			'Run Comparison
			compareBase.DoComparison(args.ReportData, "ConfiguredSetButtonDetails", args.DumpRange, m_ServiceLogHelper)
			'Log that this project type supports auto update 
			LogAutoUpdateMajorProgress(args)
			'Perform Auto update
			If args.AutoUpdate Then
				compareBase.UpdateSyncLog("Beginning Auto Update", Nothing)
				SetupAutoUpdate(compareBase, args.SyncProjectGuid)
				Dim modState As New ModelState("ConfiguredSetButtonDetails.UPDATE.PerformSync")
				modState.HashTable.Add("GUID", args.SyncProjectGuid)
				modState.HashTable.Add("SwitchGUID", args.SwitchGuid)
				Dim d As New ConfiguredSetButtonDetails
				' This is the only PerformSync call here with extra arguments: the service log
				' helper and True.
				d.Do_PerformSync(modState, m_UserPrivs, m_ServiceLogHelper, True)
				compareBase.UpdateSyncLog("Auto Update Complete", Nothing)
			End If
		End Using

	End Sub
	Private Sub PerformFeatureKeyMapsSync(ByVal args As SwitchSyncArgs)
		' Same sequence, comparing against the FeatureKeyMapFeatIndex table.
		Using compareBase As New ComparisonFeatureKeyMapFeatureIndex(New Schema.FeatureKeyMapDataSync, args, "FeatureKeyMapFeatureIndex.UPDATE.PERFORMSYNC")
			'Run Comparison
			compareBase.DoComparison(args.ReportData, "FeatureKeyMapFeatIndex", "", Nothing)
			'Log that this project type supports auto update 
			LogAutoUpdateMajorProgress(args)
			'Perform Auto update
			If args.AutoUpdate Then
				compareBase.UpdateSyncLog("Beginning Auto Update", Nothing)
				SetupAutoUpdate(compareBase, args.SyncProjectGuid)
				Dim modState As New ModelState("FeatureKeyMapFeatureIndex.UPDATE.PERFORMSYNC")
				modState.HashTable.Add("GUID", args.SyncProjectGuid)
				modState.HashTable.Add("SwitchGUID", args.SwitchGuid)
				Dim d As New FeatureKeyMapFeatureIndex
				d.Do_PerformSync(modState, m_UserPrivs)
				compareBase.UpdateSyncLog("Auto Update Complete", Nothing)
			End If
		End Using

	End Sub
	Private Sub PerformSwitchSpeedDialGroupSync(ByVal args As SwitchSyncArgs)
		' The comparison table name comes from the schema constant
		' SwitchSpeedDialGroupMember.TblName rather than a literal.
		Using compareBase As New ComparisonSwitchSpeedDialGroup(New Schema.SwitchSpeedDialGroupDataSync, args, "SwitchSpeedDialGroupView.UPDATE.PERFORMSYNC")
			'Run Comparison
			compareBase.DoComparison(args.ReportData, Unique.CAIRS.Common.Schema.SwitchSpeedDialGroupMember.TblName, "", Nothing)
			'Log that this project type supports auto update 
			LogAutoUpdateMajorProgress(args)
			'Perform Auto update
			If args.AutoUpdate Then
				compareBase.UpdateSyncLog("Beginning Auto Update", Nothing)
				SetupAutoUpdate(compareBase, args.SyncProjectGuid)
				Dim modState As New ModelState("SwitchSpeedDialGroupView.UPDATE.PERFORMSYNC")
				modState.HashTable.Add("GUID", args.SyncProjectGuid)
				modState.HashTable.Add("SwitchGUID", args.SwitchGuid)
				Dim d As New SwitchSpeedDialGroupView
				d.Do_PerformSync(modState, m_UserPrivs)
				compareBase.UpdateSyncLog("Auto Update Complete", Nothing)
			End If
		End Using

	End Sub

	Private Sub PerformSwitchHuntMemberSync(ByVal args As SwitchSyncArgs)
		' Same sequence, using the data-sync schema and table name passed on this line and the
		' next.
		Using compareBase As New ComparisonSwitchHuntGroupMember(New SwitchHuntGroupMemberDataSyncHiPath, args, "NumberPlan.UPDATE.PerformSync")
			'Run Comparison
			compareBase.DoComparison(args.ReportData, "SwitchHuntGroupMemberHiPath", "", Nothing)
			'Log that this project type supports auto update 
			LogAutoUpdateMajorProgress(args)
			'Perform Auto update
			If args.AutoUpdate Then
				compareBase.UpdateSyncLog("Beginning Auto Update", Nothing)
				SetupAutoUpdate(compareBase, args.SyncProjectGuid)

				Dim modState As New ModelState("SwitchHuntGroupMember.UPDATE.PerformSync")
				modState.HashTable.Add("GUID", args.SyncProjectGuid)
				modState.HashTable.Add("SwitchGUID", args.SwitchGuid)
				Dim d As New SwitchHuntGroupMember
				d.Do_PerformSync(modState, m_UserPrivs)
				compareBase.UpdateSyncLog("Auto Update Complete", Nothing)
			End If
		End Using

	End Sub
	''' <summary>
	''' Unlike the other routines, this one does not call LogAutoUpdateMajorProgress. It writes step
	''' 7 with the "not available" text whatever AutoUpdate holds, and the update block below still
	''' runs when AutoUpdate is True.
	''' </summary>
	Private Sub PerformCallPickUpGroupSync(ByVal args As SwitchSyncArgs)
		Using compareBase As New ComparisonCallPickUpGroup(New Schema.CallPickUpGroupDataSync, args, "CallPickUpGroupMember.UPDATE.PERFORMSYNC")
			'Run Comparison
			compareBase.DoComparison(args.ReportData, Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName, "", Nothing)
			CESSwitchSyncHelper.UpdateMajorProgress(args.SyncLogGuid, 7, "Automatic update skipped - (not available)", args.Performance)
			'Perform Auto update
			If args.AutoUpdate Then
				compareBase.UpdateSyncLog("Beginning Auto Update", Nothing)
				SetupAutoUpdate(compareBase, args.SyncProjectGuid)
				Dim modState As New ModelState("CallPickUpGroupMember.UPDATE.PERFORMSYNC")
				modState.HashTable.Add("GUID", args.SyncProjectGuid)
				modState.HashTable.Add("SwitchGUID", args.SwitchGuid)
				Dim d As New CallPickUpGroupMember
				d.Do_PerformSync(modState, m_UserPrivs)
				compareBase.UpdateSyncLog("Auto Update Complete", Nothing)
			End If
		End Using

	End Sub

	''' <summary>
	''' Walks every result row. A row keeps its Processing_State when its Record_State equals
	''' Unique, when its Processing_State is already 2 or 3 (the values SetRecordToInSync and
	''' SetRecordToError write), or when its Status contains EXCEPTION in any letter case. Every
	''' other row gets 1, the value GetRecordsToSync selects. For example, a non-unique row with
	''' state 0 and Status "OK" becomes 1, while the same row with Status "Exception raised" stays
	''' 0.
	''' </summary>
	Private Sub SetupAutoUpdate(ByVal compareBase As ComparisonBase, ByVal syncProjectGuid As Guid)
		'Sets the sync type to lowest rating so the projects can be reprocessed for re-comparison
		For Each row As DataRow In compareBase.ReportResults.Rows
			' The empty branches are deliberate: they leave the row as it is. Record_State and
			' Processing_State must hold numbers, because CByte cannot convert DBNull.
			If CByte(row(SwitchSyncCommonFields.Record_State.ToString)) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Unique Then
			ElseIf CByte(row(SwitchSyncCommonFields.Processing_State.ToString)) = 2 Then
			ElseIf CByte(row(SwitchSyncCommonFields.Processing_State.ToString)) = 3 Then
			ElseIf row(SwitchSyncCommonFields.Status.ToString).ToString.ToUpper.Contains("EXCEPTION") Then
			Else
				' State 1 marks the row as pending for the auto-update pass.
				row(SwitchSyncCommonFields.Processing_State.ToString) = 1
			End If
		Next

		' The whole table is written in one call after the loop, so every state change is stored
		' together under the project GUID.
		compareBase.InsertComparedDataTable(syncProjectGuid, compareBase.ReportResults)

	End Sub


	''' <summary>
	''' Appends a space, the current local time from Now.ToString and a CRLF to details. The write
	''' then runs on a new background thread, so the caller does not wait for it.
	''' </summary>
	Private Sub UpdateSyncStatusAsync(ByVal details As String, ByVal syncProjectGuid As Guid, ByVal status As Integer)
		Dim statusDetails As String = details + " " + Now.ToString + vbCrLf

		' statusDetails is built before the thread starts, so the timestamp records when this
		' method was called, not when the write happened. The lambda captures the three values.
		Dim t As System.Threading.Thread = New System.Threading.Thread(New System.Threading.ThreadStart(Sub() DoUpdateSyncStatusAsync(status, syncProjectGuid, statusDetails)))
		' A background thread does not keep the process alive, so a write still pending when the
		' process ends is dropped.
		t.IsBackground = True
		t.Start()
	End Sub
	''' <summary>
	''' Runs on the worker thread started by UpdateSyncStatusAsync and writes the given status.
	''' </summary>
	Private Sub DoUpdateSyncStatusAsync(ByVal status As Integer, ByVal syncProjectGuid As Guid, ByVal details As String)
		' The status code, the project GUID and the details text are passed under the key names
		' SwitchSyncLog.Do_UpdateSyncStatus receives here.
		Dim modState As New ModelState("SwitchSyncLog.UPDATE.SyncStatus")

		modState.HashTable.Add("StatusCode", status)
		modState.HashTable.Add("GUID", syncProjectGuid)
		modState.HashTable.Add("SwitchDataSync.SyncDetails", details)
		Dim d As New SwitchSyncLog
		d.Do_UpdateSyncStatus(modState)
	End Sub
#End Region

#Region " Private Methods "

	''' <summary>
	''' Issues a single scalar query for the project's AutoUpdate column. Nothing (no row) and
	''' DBNull (a NULL column) are both treated as False; any other value goes through CBool.
	''' </summary>
	Private Function DoAutomaticUpdate(ByVal syncProjectGuid As Guid) As Boolean
		Dim MyDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
		Dim DBCommand As New DAOHelper.DAOCommandBuilder(MyDAOHelper)
		' The raw text ends with WHERE, so the parameterised GUID expression added next becomes
		' the condition.
		DBCommand.AddRawSQLText("SELECT " & Common.Schema.SwitchSyncProject.Fields.AutoUpdate.ToString & " FROM SwitchSyncProject WHERE ")
		DBCommand.AddSQLExpression("GUID", "=", syncProjectGuid, DbType.Guid)
		Dim o As Object = MyDAOHelper.DB.ExecuteScalar(DBCommand.BuildDbCommand(True))
		If o Is DBNull.Value OrElse o Is Nothing Then
			Return False
		Else
			Return CBool(o)
		End If
	End Function
	''' <summary>
	''' Reads Comparison_Type for the project in the same way. A missing row or NULL gives
	''' Compare_All.
	''' </summary>
	Private Function GetComparisonType(ByVal syncProjectGuid As Guid) As DTO.Table.SwitchSyncProject.ComparisonType
		Dim MyDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
		Dim DBCommand As New DAOHelper.DAOCommandBuilder(MyDAOHelper)
		DBCommand.AddRawSQLText("SELECT " & Common.Schema.SwitchSyncProject.Fields.Comparison_Type.ToString & " FROM SwitchSyncProject WHERE ")
		DBCommand.AddSQLExpression("GUID", "=", syncProjectGuid, DbType.Guid)
		Dim o As Object = MyDAOHelper.DB.ExecuteScalar(DBCommand.BuildDbCommand(True))
		If o Is DBNull.Value OrElse o Is Nothing Then
			Return DTO.Table.SwitchSyncProject.ComparisonType.Compare_All
		Else
			' The stored value is converted to a byte and then cast to the enum. For example, a
			' stored 2 gives the member whose underlying value is 2. A number with no matching
			' member still casts without error.
			Return CType(CByte(o), DTO.Table.SwitchSyncProject.ComparisonType)
		End If
	End Function

	''' <summary>
	''' Returns the project's rows from tableName whose Processing_State is 1. UniqueRecordsOnly
	''' adds Record_State = Unique, NonUniqueRecordsOnly adds Record_State &lt;&gt; Unique, and
	''' AllRecords adds no extra filter. tableName and sort are placed into the SQL text as given,
	''' so they must be a valid table name and ORDER BY expression; only the compared values are
	''' parameters.
	''' </summary>
	Friend Shared Function GetRecordsToSync(ByVal syncProjectGuid As Guid, ByVal tableName As String, Optional ByVal sort As String = "GUID", Optional ByVal recsToSync As DTO.Table.SwitchSyncProject.RecordsToSync = DTO.Table.SwitchSyncProject.RecordsToSync.AllRecords) As DataTable
		Dim MyDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
		Dim DBCommand As New DAOHelper.DAOCommandBuilder(MyDAOHelper)
		DBCommand.AddRawSQLText("SELECT * FROM " & tableName & " WHERE ")
		DBCommand.AddSQLExpression(SwitchSyncCommonFields.Processing_State.ToString, "=", 1, DbType.Int32)
		DBCommand.AddRawSQLText(" AND ")
		DBCommand.AddSQLExpression(SwitchSyncCommonFields.SyncProjectGUID.ToString, "=", syncProjectGuid, DbType.Guid)

		If recsToSync = DTO.Table.SwitchSyncProject.RecordsToSync.UniqueRecordsOnly Then
			DBCommand.AddRawSQLText(" AND ")
			DBCommand.AddSQLExpression(SwitchSyncCommonFields.Record_State.ToString, "=", DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Unique, DbType.Int32)
		ElseIf recsToSync = DTO.Table.SwitchSyncProject.RecordsToSync.NonUniqueRecordsOnly Then
			DBCommand.AddRawSQLText(" AND ")
			DBCommand.AddSQLExpression(SwitchSyncCommonFields.Record_State.ToString, "<>", DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Unique, DbType.Int32)
		End If

		DBCommand.AddRawSQLText(" ORDER BY " & sort)
		' The DataTable is named after the source table, and Load fills its columns and rows from
		' the reader.
		Dim syncTable As New DataTable(tableName)

		Dim _SQL_COMMAND As DbCommand = DBCommand.BuildDbCommand(True)
		syncTable.Load(MyDAOHelper.DB.ExecuteReader(_SQL_COMMAND))
		Return syncTable
	End Function

	''' <summary>
	''' Sets Processing_State to 2 and Record_State to 0 on the row with the given GUID. From then
	''' on, GetRecordsToSync no longer returns the row and SetupAutoUpdate leaves it alone. A GUID
	''' with no matching row updates nothing.
	''' </summary>
	Friend Shared Sub SetRecordToInSync(ByVal recordGuid As Guid, ByVal tableName As String)
		Dim MyDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
		Dim DBCommand As New DAOHelper.DAOCommandBuilder(MyDAOHelper)
		DBCommand.AddRawSQLText("UPDATE " & tableName & " SET ")
		' Each column name goes in as raw text followed by "=", and its value follows as a
		' parameter.
		DBCommand.AddRawSQLText(SwitchSyncCommonFields.Processing_State.ToString & "=")
		DBCommand.AddSQLParameter(SwitchSyncCommonFields.Processing_State.ToString, 2, DbType.Int32)
		DBCommand.AddRawSQLText(",")
		DBCommand.AddRawSQLText(SwitchSyncCommonFields.Record_State.ToString & "=")
		DBCommand.AddSQLParameter(SwitchSyncCommonFields.Record_State.ToString, 0, DbType.Int32)
		DBCommand.AddRawSQLText(" WHERE ")
		DBCommand.AddSQLExpression("GUID", "=", recordGuid, DbType.Guid)
		MyDAOHelper.DB.ExecuteNonQuery(DBCommand.BuildDbCommand(True))
	End Sub


	''' <summary>
	''' Sets Processing_State to 3 and stores errorMessage in Status. Record_State is not changed.
	''' State 3 keeps the row out of later auto-update marking.
	''' </summary>
	Friend Shared Sub SetRecordToError(ByVal recordGuid As Guid, ByVal tableName As String, ByVal errorMessage As String)
		Dim MyDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
		Dim DBCommand As New DAOHelper.DAOCommandBuilder(MyDAOHelper)
		DBCommand.AddRawSQLText("UPDATE " & tableName & " SET ")
		DBCommand.AddRawSQLText(SwitchSyncCommonFields.Processing_State.ToString & "=")
		DBCommand.AddSQLParameter(SwitchSyncCommonFields.Processing_State.ToString, 3, DbType.Int32)
		DBCommand.AddRawSQLText("," & SwitchSyncCommonFields.Status.ToString & "=")
		DBCommand.AddSQLParameter(SwitchSyncCommonFields.Status.ToString, errorMessage, DbType.String)
		DBCommand.AddRawSQLText(" WHERE ")
		DBCommand.AddSQLExpression("GUID", "=", recordGuid, DbType.Guid)
		MyDAOHelper.DB.ExecuteNonQuery(DBCommand.BuildDbCommand(True))
	End Sub

	''' <summary>
	''' Reads the project GUID from the "GUID" key. The filter is SwitchGUID = that GUID AND
	''' (DataSame = False OR DataSame IS NULL), so rows with no DataSame value count as out of sync.
	''' The dataset is written back under "DataSet", replacing any earlier value.
	''' </summary>
	Private Sub Do_EWSD_LoadPort_OutOfSync(ByVal p_modelState As ModelState)
		Dim _DisplayBuilderHelper As New DisplayBuilderHelper()

		' The CType throws if the "GUID" key is absent or holds something that is not a Guid.
		Dim _syncProjectGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)

		Dim _searchGrp_Root As New Group(SearchOperator.[AND])
		_searchGrp_Root.AddItemToSearch(New Item(SwitchSync_EWSD_Port.Fields.SwitchGUID.ToString(), "=", _syncProjectGUID, DbType.Guid, "", SimpleSqlFunctionType.None))

		' The OR group is nested inside the AND root, which brackets the two DataSame tests
		' together.
		Dim _searchGrp_OutSyncLogic As New Group(SearchOperator.[OR])
		_searchGrp_OutSyncLogic.AddItemToSearch(New Item(SwitchSync_EWSD_Port.Fields.DataSame.ToString(), "=", "False", DbType.Boolean, "", SimpleSqlFunctionType.None))
		_searchGrp_OutSyncLogic.AddItemToSearch(New Item(SwitchSync_EWSD_Port.Fields.DataSame.ToString(), " IS ", DBNull.Value, DbType.Boolean, "", SimpleSqlFunctionType.None))

		_searchGrp_Root.AddGroupToSearch(_searchGrp_OutSyncLogic)

		Dim _OrderBy As String = " ORDER BY " & SwitchSync_EWSD_Port.Fields.Port_Name.ToString()

		Dim _dao As DAOBase = New DAOBase(Nothing)
		' DoList_OrderByClause receives the model state and the Port_Name default, and its result
		' replaces the ORDER BY.
		_OrderBy = _dao.DoList_OrderByClause(p_modelState, _OrderBy)

		' Both port lists use the same list definition and filter rows by the privileges in
		' m_UserPrivs.
		Dim _tempDset As DataSet = _DisplayBuilderHelper.BuildDisplayDataByUserPrivileges("SwitchSync.List.EWSDPORTSYNC", m_UserPrivs, _searchGrp_Root, _OrderBy, Nothing, Nothing, p_modelState, Nothing, Nothing)
		p_modelState.HashTable("DataSet") = _tempDset
	End Sub

	''' <summary>
	''' Filters on DataSame = True only, so rows with a NULL DataSame appear in neither this list
	''' nor a True match and go to the out-of-sync list instead.
	''' </summary>
	Private Sub Do_EWSD_LoadPort_InSync(ByVal p_modelState As ModelState)
		Dim _DisplayBuilderHelper As New DisplayBuilderHelper()

		Dim _syncProjectGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)

		Dim _searchGrp_Root As New Group(SearchOperator.[AND])
		_searchGrp_Root.AddItemToSearch(New Item(SwitchSync_EWSD_Port.Fields.SwitchGUID.ToString(), "=", _syncProjectGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
		_searchGrp_Root.AddItemToSearch(New Item(SwitchSync_EWSD_Port.Fields.DataSame.ToString(), "=", "True", DbType.Boolean, "", SimpleSqlFunctionType.None))

		Dim _OrderBy As String = " ORDER BY " & SwitchSync_EWSD_Port.Fields.Port_Name.ToString()
		Dim _dao As DAOBase = New DAOBase(Nothing)
		_OrderBy = _dao.DoList_OrderByClause(p_modelState, _OrderBy)

		Dim _tempDset As DataSet = _DisplayBuilderHelper.BuildDisplayDataByUserPrivileges("SwitchSync.List.EWSDPORTSYNC", m_UserPrivs, _searchGrp_Root, _OrderBy, Nothing, Nothing, p_modelState, Nothing, Nothing)
		p_modelState.HashTable("DataSet") = _tempDset
	End Sub

	''' <summary>
	''' Stores the caller's privileges in m_UserPrivs before delegating, because later code reads
	''' that field.
	''' </summary>
	Friend Sub Do_EWSD_PerformPortSync(ByVal modState As ModelState, ByVal userPrivileges As Privileges)
		m_UserPrivs = userPrivileges
		Do_EWSD_PerformPortSync(modState)
	End Sub
	''' <summary>
	''' The switch GUID is kept in m_SwitchGUID, because the hash table is cleared before the sync
	''' runs and the key is no longer available there.
	''' </summary>
	Private Sub Do_EWSD_PerformPortSync(ByVal p_modelState As ModelState)
		'Populate Methods
		Me.m_SwitchGUID = CType(p_modelState.HashTable("SwitchGUID"), Guid)
		' After clearing, Do_EWSD_Sync_PerformPortSync receives a model state with no keys.
		p_modelState.HashTable.Clear()
		' The argument is evaluated before Add, so the sync finishes first, and the returned count
		' becomes the only entry under "OutofSyncCount".
		p_modelState.HashTable.Add("OutofSyncCount", Do_EWSD_Sync_PerformPortSync(p_modelState))
	End Sub

#End Region

End Class
