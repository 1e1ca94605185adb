' Stores time windows for monitoring UCE collection and checks them. Updates always run with
' allowAnyChange set to True, and the parent filter is typed as a Guid. CheckCollectionStatus
' lists every UCE state and, for each switch, lists its monitor rules through this same object.
' Where the current time is inside a rule's window and DateLastError is more than the rule's
' minute frequency in the past, it turns an OK status into Running_With_Error and saves an error
' event through UCEEvent. Finally it writes the state data set back with UCEState.UPDATE.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase

Public Class UCECollectionMonitor : Inherits DAOBase


#Region " Settings "

	''' <summary>
	''' Shared and replaced on each construction; Settings and CheckCollectionStatus both read the
	''' parent-GUID field name and display list from it.
	''' </summary>
	Shared m_actionClass As Common.Actions.UCECollectionMonitor

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.UCECollectionMonitor
		Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Settings for monitoring UCE collection frequency")
		helper.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
		helper.SourceSchema = New Common.Schema.UCECollectionMonitor
		helper.Displays.InsertUpdate = Common.Display.Keys.UCECollectionMonitor.InsertUpdate
		helper.Displays.ListClass = m_actionClass.DisplayList
		Return helper
	End Function

#End Region

	Public Sub New()
		MyBase.New(Settings)
	End Sub
	Protected Overrides Sub DoUpdate_UpdateData(p_modelState As Utilities.ModelState, allowAnyChange As Boolean)
		' The caller's allowAnyChange value is ignored and True is always passed on.
		MyBase.DoUpdate_UpdateData(p_modelState, True)
	End Sub
	Friend Overrides Function DoList_GetParentGuidSearchItem(p_modelState As Utilities.ModelState, parentGuidFieldName As String) As Utilities.Search.Item
		' Reads the parent GUID from the model state under the field's own name, which is where
		' CheckCollectionStatus puts each switch GUID.
		Return New Utilities.Search.Item(parentGuidFieldName, "=", p_modelState.HashTable(parentGuidFieldName), DbType.Guid)
	End Function
	Friend Sub CheckCollectionStatus(ByVal userPrivs As Common.Privileges)
		Dim stateSchema As New Unique.CAIRS.Common.Schema.UCEState

		' Settings set SourceSchema to the UCECollectionMonitor schema, so this cast matches it.
		Dim schema = DirectCast(Me.m_settings.SourceSchema, Unique.CAIRS.Common.Schema.UCECollectionMonitor)
		Dim state As New UCEState
		' This model state holds the state data set that the loop changes in place, and it is
		' reused for the write-back at the end.
		Dim ms As New Utilities.ModelState("UCEState.LIST")
		state.ProcessRequest(ms, userPrivs)

		Dim ds = DirectCast(ms.HashTable("DataSet"), DataSet)
		Dim stateTable As DataTable = ds.Tables(stateSchema.TableName)
		Dim curDate As DateTime = DateTime.Now()
		' Keeps only the hour and minute of now, so 14:07:45 becomes 14:07; curDate keeps the full
		' time for the interval check.
		Dim curTime As DateTime = $"{curDate.Hour}:{curDate.Minute}"


		For Each stateDR As DataRow In stateTable.Rows
			' The switch GUID of each state row becomes the parent filter for that switch's
			' monitor rules.
			Dim stateGuid = stateDR(stateSchema.Fn(Common.Schema.UCEState.Fields.SwitchGUID))
			'iterate through the collection monitor rules and check "start time" and "end time" to see if the current time is within the time frame
			'if within the time frame, check the last client ping and throw an event if the time since the last client ping is greater than the interval specified in the monitor
			Dim ms2 As New Utilities.ModelState("UCECollectionMonitor.LIST")
			ms2.HashTable.Add(m_actionClass.DisplayList.ParentGUIDFieldName, stateGuid)
			' Calls back into this object's own list handling, which builds its filter with
			' DoList_GetParentGuidSearchItem above.
			ProcessRequest(ms2, userPrivs)

			Dim ds2 As DataSet = DirectCast(ms2.HashTable("DataSet"), DataSet)
			Dim collectionMonitorTable As DataTable = ds2.Tables(schema.TableName)

			If collectionMonitorTable.Rows.Count > 0 Then
				For Each monitorDR As DataRow In collectionMonitorTable.Rows
					Dim startTime As DateTime = CType(monitorDR(schema.Fn(Common.Schema.UCECollectionMonitor.Fields.Start_Time)), DateTime)
					Dim endTime As DateTime = CType(monitorDR(schema.Fn(Common.Schema.UCECollectionMonitor.Fields.End_Time)), DateTime)

					' Both ends are inclusive: a 08:00 to 17:00 rule matches from 08:00 through
					' 17:00. A window whose start is later than its end can never match.
					If curTime >= startTime AndAlso curTime <= endTime Then
						Dim interval As Integer = monitorDR(schema.Fn(Common.Schema.UCECollectionMonitor.Fields.Minutes_Frequency))
						Dim lastPing As DateTime
						' When DateLastError is DBNull, lastPing keeps its default of
						' DateTime.MinValue, so the minute difference is huge and the check below
						' always passes.
						If Not stateDR(stateSchema.Fn(Common.Schema.UCEState.Fields.DateLastError)) Is DBNull.Value Then
							lastPing = stateDR(stateSchema.Fn(Common.Schema.UCEState.Fields.DateLastError))
						End If
						' Example: a 15-minute frequency with DateLastError at 10:00 and now at
						' 10:20 gives 20, which is more than 15, so an event is raised; exactly 15
						' raises nothing.
						If DateDiff(DateInterval.Minute, lastPing, curDate) > interval Then
							Dim stateVal As Unique.DTO.Table.UCEState.UCEStatus = CType(stateDR(stateSchema.Fn(Common.Schema.UCEState.Fields.Current_Status)), Unique.DTO.Table.UCEState.UCEStatus)
							' Only OK is changed to Running_With_Error; other statuses stay as
							' they are, but the event below is still sent.
							If stateVal = Unique.DTO.Table.UCEState.UCEStatus.OK Then stateDR(stateSchema.Fn(Common.Schema.UCEState.Fields.Current_Status)) = Unique.DTO.Table.UCEState.UCEStatus.Running_With_Error
							'send event
							Dim ms3 As New Utilities.ModelState("UCEEvent.UPDATE")
							Dim ds3 As New DataSet
							Dim eventSchema As New Common.Schema.UCEEvent
							ds3.Tables.Add(Common.Schema.Helpers.Utility.GetDataTableFromSchema(eventSchema, True, False))
							Dim newRow As DataRow = ds3.Tables(eventSchema.TableName).NewRow
							With newRow
								.Item(eventSchema.Fn(Common.Schema.UCEEvent.Fields.GUID)) = System.Guid.NewGuid
								.Item(eventSchema.Fn(Common.Schema.UCEEvent.Fields.Message)) = "Call has not been collected within time constraints"
								.Item(eventSchema.Fn(Common.Schema.UCEEvent.Fields.Message_Date_Time)) = System.DateTime.Now()
								.Item(eventSchema.Fn(Common.Schema.UCEEvent.Fields.Message_Type)) =
								  Unique.CAIRS.Common.Schema.UCEEvent.EventType.Error_Encountered
								.Item(eventSchema.Fn(Common.Schema.UCEEvent.Fields.UCEStateGUID)) =
								  stateGuid
								.Item(eventSchema.Fn(Common.Schema.UCEEvent.Fields.NotificationSent)) = False
								.Item(eventSchema.Fn(Common.Schema.UCEEvent.Fields.NotificationError)) =
								  String.Empty
							End With
							ds3.Tables(eventSchema.TableName).Rows.Add(newRow)
							ms3.HashTable.Add("DataSet", ds3)
							Dim eventDao As New UCEEvent
							eventDao.ProcessRequest(ms3, userPrivs)

						End If

					End If

				Next
			End If
		Next
		' The same data set, now holding any status changes, is saved by switching the action key
		' to UPDATE; this runs even when no row changed.
		ms.ActionKey = "UCEState.UPDATE"
		state.ProcessRequest(ms, userPrivs)
	End Sub

End Class
