' Handles sync log records and starts the "Data Sync" service when a sync needs to run.
' ManageCustomActionKey matches action-key strings exactly and sends each one to a handler,
' falling back to the base class for any other key. The service is flagged to run now on every
' insert, when a status update sets code 10, and when GetLastSyncStatusDetail finds a request in
' status 0 or 2 that should continue. Callers pass values and read results through
' ModelState.HashTable keys such as "GUID", "SwitchGUID", "StatusCode", "ReturnValue", "DataSet"
' and "DTOList".
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table.SwitchSyncLog
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.Utilities.Search
Imports Unique.Utilities.Search.Search
Imports System.Data.Common
Imports System.Data
Imports Unique.CAIRS.Common.Schema.StoredProcedure
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports System.Collections.Generic

Public Class SwitchSyncLog
	Inherits DAOBase

	Public Sub New()
		MyBase.New(Settings)
	End Sub

	''' <summary>
	''' The primary key is the log's GUID field, used as the key by the base class.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		Dim baseSettings As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchSyncLog, "SwitchSyncLog")
		With baseSettings
			.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchSyncLog
			.PrimaryKeyName = Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.GUID.ToString
			.Displays.InsertUpdate = "SwitchSyncLog.InsertUpdate"
			.Displays.List = "SwitchSyncLog.List"
		End With
		Return baseSettings
	End Function

	''' <summary>
	''' The key "SwitchSyncLog.DELETE.GetSyncStatusFromLog" goes to Do_ClearSyncLog, which deletes
	''' every log row of a project.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

		Select Case p_modelState.ActionKey
			Case "SwitchSyncLog.UPDATE.SyncStatus"
				Do_UpdateSyncStatus(p_modelState)
			Case "SwitchSyncLog.UPDATE.UpdateDateCompleted"
				Do_UpdateSyncDate(p_modelState)
			Case "SwitchSyncLog.SELECT.GetLastSyncLogDTO"
				GetLastSyncLogDTO(p_modelState)
			Case "SwitchSyncLog.DELETE.GetSyncStatusFromLog"
				Do_ClearSyncLog(p_modelState)
			Case "SwitchSyncLog.LIST.Details"
				Do_ListDetails(p_modelState)
			Case "SwitchSyncLog.SELECT.GetLastSyncStatusDetail"
				GetLastSyncStatusDetail(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select

	End Sub

	''' <summary>
	''' The loaded log is stored under "SwitchSyncLog" before any status check. Only a log whose
	''' RequestID has a value is considered, and only statuses 0 and 2 can start the service, each
	''' time only when UpdateLogAndShouldContinue returns True.
	''' </summary>
	Private Sub GetLastSyncStatusDetail(ByVal p_modelState As ModelState)
		Dim guid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
		Dim dm As IDAOManager = DAOFactory.CreateGeneralDAOManager()

		Dim SwitchSyncLogDTO = dm.ExecutionManager.TryLoadByGUID(Of Unique.DTO.Table.SwitchSyncLog.DTOBasic)(guid)
		p_modelState.HashTable.Item("SwitchSyncLog") = SwitchSyncLogDTO

		'check to see if the cess service should be set to run now
		If SwitchSyncLogDTO.RequestID.HasValue Then
			Select Case SwitchSyncLogDTO.SyncStatus
				Case 0		 '(initial create of sync request)
					'yes, this will also update the db
					If CESSwitchSyncHelper.UpdateLogAndShouldContinue(SwitchSyncLogDTO) Then
						Unique.CAIRS.Common.Helpers.DAOCore.CESServiceManager.StandardActions.SetServiceRecordToRunNow("Data Sync")
					End If

				Case 2 '(waiting to continue with data sync)
					'updated log status in CESSwitchSyncHelper
					If CESSwitchSyncHelper.UpdateLogAndShouldContinue(SwitchSyncLogDTO) Then

						Unique.CAIRS.Common.Helpers.DAOCore.CESServiceManager.StandardActions.SetServiceRecordToRunNow("Data Sync")
					End If
				' Any other status leaves both the log and the service untouched.
				Case Else

			End Select

		End If

	End Sub
	''' <summary>
	''' Lists show the newest log first, sorted by Date_Time descending.
	''' </summary>
	Protected Overrides Function DoList_OrderByClause() As String
		Return " ORDER BY " & CType(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.Date_Time, Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields).ToString & " DESC "
	End Function
	''' <summary>
	''' Runs after the base step and needs a "DataSet" that holds a "SwitchSyncLog" table with a
	''' SyncStatus column. New rows that carry no status start at 0, the value
	''' GetLastSyncStatusDetail treats as a newly created request.
	''' </summary>
	Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)
		MyBase.DoInsertBegin(p_modelState)

		Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
		ds.Tables("SwitchSyncLog").Columns(CType(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.SyncStatus, Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields).ToString).DefaultValue = 0
	End Sub

	''' <summary>
	''' The log row is written first, then the optional advanced-instance DTOs one at a time, and
	''' then the service is flagged to run.
	''' </summary>
	Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
		MyBase.DoInsert(p_modelState)

		If p_modelState.HashTable.Contains("DTOList") Then

			Dim dtoList As List(Of Unique.DTO.Table.SwitchSyncAdvancedInstance.DTOBasic) = CType(p_modelState.HashTable("DTOList"), List(Of Unique.DTO.Table.SwitchSyncAdvancedInstance.DTOBasic))

			' The Using block disposes the insert command after the loop. An empty list inserts
			' nothing.
			Using insertCommand As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Unique.DTO.Table.SwitchSyncAdvancedInstance.DTOBasic)
				For Each dto As Unique.DTO.Table.SwitchSyncAdvancedInstance.DTOBasic In dtoList
					insertCommand.Insert(dto)
				Next
			End Using
		End If

		' This runs whether or not "DTOList" was supplied.
		Unique.CAIRS.Common.Helpers.DAOCore.CESServiceManager.StandardActions.SetServiceRecordToRunNow("Data Sync")

	End Sub
	Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
		Try
			' Only DBNull is rejected here. Any other value must be a Guid for the cast below to
			' succeed.
			If p_modelState.HashTable("SwitchGUID") Is DBNull.Value Then Throw New UniqueException("Data Sync not set up properly, finish setup before accessing this item.")

			Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
			Dim switchType As Integer = Switch.DoGetSwitchType(switchGUID)
			' Setting the value when the key exists, and adding it otherwise, lets the call
			' succeed whether or not "SwitchType" is already present.
			If p_modelState.HashTable.Contains("SwitchType") Then
				p_modelState.HashTable.Item("SwitchType") = switchType
			Else
				p_modelState.HashTable.Add("SwitchType", switchType)
			End If

			'call base list (with default searches etc)
			Dim SearchGroup As New Group(SearchOperator.[AND])

			' Lists only the log whose GUID equals the GUID item.
			SearchGroup.AddItemToSearch(New Item( _
			 Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.GUID.ToString, _
			 "=", _
			 p_modelState.HashTable("GUID"), _
			System.Data.DbType.Guid))


			Dim list As DataSet = MyBase.DoList_WithSearch(p_modelState, SearchGroup)
			p_modelState.HashTable.Add("DataSet", list)

		Finally

		End Try
	End Sub
	''' <summary>
	''' Looks up the switch type the same way as DoList before the base select, so "SwitchGUID" must
	''' hold a Guid.
	''' </summary>
	Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
		Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
		Dim switchType As Integer = Switch.DoGetSwitchType(switchGUID)
		If p_modelState.HashTable.Contains("SwitchType") Then
			p_modelState.HashTable.Item("SwitchType") = switchType
		Else
			p_modelState.HashTable.Add("SwitchType", switchType)
		End If
		MyBase.DoSelect(p_modelState)
	End Sub

	''' <summary>
	''' Requires "StatusCode" and "GUID". "ReturnValue" is set to False first and then to whether
	''' any row was updated. The SQL built is UPDATE ... SET SyncStatus = p, plus SyncDetails =
	''' SyncDetails + p when details are given, then WHERE GUID = p.
	''' </summary>
	Friend Sub Do_UpdateSyncStatus(ByVal p_modelState As ModelState)
		If p_modelState.HashTable("StatusCode") Is Nothing Then Throw New NullReferenceException("The value 'Nothing' was found in the StatusCode StateItem.")
		If p_modelState.HashTable("GUID") Is Nothing Then Throw New NullReferenceException("The value 'Nothing' was found in the GUID StateItem.")

		p_modelState.HashTable.Add("ReturnValue", False)

		Dim SyncLogSchema As New Unique.CAIRS.Common.Schema.SwitchSyncLog()

		Dim statusCode As Integer = CType(p_modelState.HashTable("StatusCode"), Integer)
		Dim syncLogGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
		Dim dao As New DAOHelper()
		Dim cmdBldr As New DAOHelper.DAOCommandBuilder(dao)

		cmdBldr.AddRawSQLText(String.Format("UPDATE {0} SET {1}=", SyncLogSchema.TableName, SyncLogSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.SyncStatus)))
		cmdBldr.AddSQLParameter(SyncLogSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.SyncStatus), statusCode, DbType.Int32)
		If p_modelState.HashTable.Contains("SwitchDataSync.SyncDetails") AndAlso p_modelState.HashTable("SwitchDataSync.SyncDetails") IsNot Nothing Then
			' New details are appended to the stored text instead of replacing it. For example,
			' stored "A" with new "B" becomes "AB".
			cmdBldr.AddRawSQLText(String.Format(", {0} = " & SyncLogSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.SyncDetails) & " + ", SyncLogSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.SyncDetails)))
			cmdBldr.AddSQLParameter(SyncLogSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.SyncDetails), p_modelState.HashTable("SwitchDataSync.SyncDetails"), DbType.String)
		End If

		cmdBldr.AddRawSQLText(String.Format(" WHERE {0}=", SyncLogSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.GUID)))
		cmdBldr.AddSQLParameter(SyncLogSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.GUID), syncLogGUID, DbType.Guid)

		Dim rowsAffected As Integer = dao.DB.ExecuteNonQuery(cmdBldr.BuildDbCommand)
		Dim retVal As Boolean = rowsAffected > 0

		p_modelState.HashTable("ReturnValue") = retVal

		If statusCode = 10 Then
			'if the request has been cancelled, then we still want the sync log entry 
			'but the actual service should be run now to handle the unlocking of the switch data sync screen      
			Unique.CAIRS.Common.Helpers.DAOCore.CESServiceManager.StandardActions.SetServiceRecordToRunNow("Data Sync")
		Else

			'the cess will already be running in this situation so we don't need to do anything here

		End If
	End Sub

	''' <summary>
	''' The timestamp is set by the stored procedure that UpdateDateTimeFieldToNow names. It
	''' receives the log GUID as a string, the table name and the Date_Time column name.
	''' "ReturnValue" becomes True when at least one row is affected.
	''' </summary>
	Friend Sub Do_UpdateSyncDate(ByVal p_modelState As ModelState)

		If p_modelState.HashTable("GUID") Is Nothing Then Throw New NullReferenceException("The value 'Nothing' was found in the GUID StateItem.")

		p_modelState.HashTable.Add("ReturnValue", False)

		Dim SyncRequestSchema As New Unique.CAIRS.Common.Schema.SwitchSyncLog()
		Dim syncLogGUID As String = p_modelState.HashTable("GUID").ToString
		Dim dao As New DAOHelper()
		Dim cmdBldr As New DAOHelper.DAOCommandBuilder(dao)
		Dim updateTimeStampCommand As New UpdateDateTimeFieldToNow()
		cmdBldr.AddRawSQLText(updateTimeStampCommand.ProcedureName & " ")
		Dim callSP As DbCommand = cmdBldr.BuildDbCommand
		' The command type is changed after BuildDbCommand because the builder creates the
		' command, and the parameters are added directly to that command.
		callSP.CommandType = CommandType.StoredProcedure

		dao.DB.AddInParameter(callSP, "@guid", DbType.String, syncLogGUID)
		dao.DB.AddInParameter(callSP, "@tableName", DbType.String, SyncRequestSchema.TableName)
		dao.DB.AddInParameter(callSP, "@columnName", DbType.String, SyncRequestSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.Date_Time))

		Dim rowsAffected As Integer = dao.DB.ExecuteNonQuery(callSP)
		Dim retVal As Boolean = rowsAffected > 0

		p_modelState.HashTable("ReturnValue") = retVal
	End Sub

	''' <summary>
	''' Loads the latest log of a project: sorted by Date_Time descending, page size 1, page 1.
	''' "DTOList" receives a list with at most one DTO, which is empty when the project has no log.
	''' The field names here are plain strings, not schema values.
	''' </summary>
	Private Sub GetLastSyncLogDTO(ByVal p_modelState As ModelState)
		Dim SyncProjectGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
		Dim pageArgs As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
		pageArgs.OrderByDefaultList.Add(New SortItem("Date_Time", SortItem.SortDirection.Descending))
		pageArgs.SearchGroup.AddItemToSearch(New Item("SyncProjectGUID", "=", SyncProjectGUID, DbType.Guid))

		Using pageQuery As New StandardPagedQuery(Of DTOBasic)(pageArgs)
			pageQuery.PageSize = 1
			Dim dtoList As List(Of DTOBasic) = pageQuery.LoadPagedData(1)
			p_modelState.HashTable("DTOList") = dtoList

		End Using

	End Sub

	Private Sub Do_ClearSyncLog(ByVal modState As ModelState)
		If Not modState.HashTable.Contains("SwitchDataSync.SyncProjectGuid") Then Throw New ArgumentNullException("SyncProjectGuid is required to Clear Sync Log")
		' The value goes through ToString and then New Guid, so both a Guid and its string form
		' are accepted. A malformed string throws.
		Dim SbySyncProjectGUID As Guid = New Guid(modState.HashTable("SwitchDataSync.SyncProjectGuid").ToString)
		Dim dao As New DAOHelper
		Dim cmdBldr As New DAOHelper.DAOCommandBuilder(dao)

		cmdBldr.AddRawSQLText("DELETE FROM SwitchSyncLog WHERE ")
		' Every log row of the project is removed.
		cmdBldr.AddSQLExpression(Unique.CAIRS.Common.Schema.SwitchSyncLog.Fields.SyncProjectGUID.ToString, "=", SbySyncProjectGUID, DbType.Guid)
		dao.DB.ExecuteNonQuery(cmdBldr.BuildDbCommand)
	End Sub

	Private Sub Do_ListDetails(ByVal p_modelState As ModelState)
		Dim logDetailSchema As New Unique.CAIRS.Common.Schema.SwitchSyncLogDetails

		' Detail rows come newest first by Time_of_Message and are filtered on their
		' SwitchSyncLogGUID.
		MyBase.DoList(p_modelState,
		 "SwitchSyncLog.List.Details",
		 logDetailSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLogDetails.Fields.SwitchSyncLogGUID),
		 " ORDER BY " & logDetailSchema.Fn(Unique.CAIRS.Common.Schema.SwitchSyncLogDetails.Fields.Time_of_Message) & " DESC ")
	End Sub

	''' <summary>
	''' Writes nothing in this class; the detail record is inserted by
	''' CESSwitchSyncHelper.InsertSyncDetailRecord. The performance argument is optional and is
	''' passed through unchanged.
	''' </summary>
	Friend Sub UpdateSyncDetails(ByVal syncLogGuid As Guid, ByVal updateText As String, Optional ByVal performance As PerformanceWatch = Nothing)
		CESSwitchSyncHelper.InsertSyncDetailRecord(syncLogGuid, updateText, performance)
	End Sub


End Class
