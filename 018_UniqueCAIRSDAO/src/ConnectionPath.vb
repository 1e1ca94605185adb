Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Utilities
Imports Unique.Utilities.Search

''' <summary>
''' Data access for connection paths. Insert, update and delete act on a whole numbered range
''' when the dataset carries the path range view table.
''' </summary>
Public Class ConnectionPath
	Inherits Unique.CAIRS.DAO.DAOBase

#Region "Constructor and Internal Helpers"
	Public Sub New()
		MyBase.New(Settings)
	End Sub

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		Dim baseSettings As New DAOBase.DAOBaseHelper(New CAIRS.Common.Actions.ConnectionPath, "Connection Path")
		' Paths are children of a connection group and list in Path_Number order by default.
		baseSettings.ParentGuidFieldName = Schema.ConnectionPath.Fields.ConnectionGroupGUID.ToString
		baseSettings.PrimarySortField = Schema.ConnectionPath.Fields.Path_Number.ToString
		baseSettings.SourceSchema = New Schema.ConnectionPath

		baseSettings.Displays.InsertUpdate = "ConnectionPath.InsertUpdate"

		Dim listClass As New Keys.ConnectionPath.DisplayList
		baseSettings.Displays.ListClass = listClass
		Return baseSettings
	End Function

#End Region

#Region "Overrides"
	''' <summary>
	''' Keys not handled here fall through to the base class.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
		Select Case p_modelState.ActionKey
			Case "ConnectionPath.SELECT.Range"
				DoSelectRange(p_modelState)

			Case "ConnectionPath.LIST.GetMinPath"
				Do_GetMinPath(p_modelState)

			Case "ConnectionPath.LIST.GetMaxPath"
				Do_GetMaxPath(p_modelState)

			Case "ConnectionPath.INSERT.BEGIN.Import"
				Do_ImportInsertBegin(p_modelState)

			Case "ConnectionPath.INSERT.Import"
				Do_ImportInsert(p_modelState)

			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

#End Region

#Region "Model Procedures"

	''' <summary>
	''' Re-write the basic list to join the assignment table to get assigned observation point
	''' </summary>
	''' <param name="pathGuid"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Friend Function DoSelectPathAssignmentListData(ByVal pathGuid As Guid,
	                                               Optional ByVal includeUnassignedDedicatedPlant As Boolean = True) As DataTable

		'Start - #1713 Gridview population take very long time
		Using helper As New DAOHelper(Nothing, Nothing, Nothing)
			Dim assignmentListData As New Common.Helpers.Facilities.AssignmentListData
			Dim assignmentPath As New Common.Helpers.Facilities.ConnectionPathWithAssignment(New View.ConnectionPathWithAssignment, Nothing)
			assignmentPath.Table = Me.DoSelect_GetConnectionPathWithAssignment(assignmentPath.SchemaRef, pathGuid)

			'Populate Cross Path and Cross Connect data first, gets assignments data next, then build it all into final table  (I'd consider this more efficient for large datasets)
			Dim schCarrierMainAsCrossConnect As New Schema.CrossConnect
			Dim tblCrossPathData As DataTable = DoSelect_GetCrossPathData(helper, schCarrierMainAsCrossConnect, pathGuid)

			Dim CrossPathDict As New Generic.Dictionary(Of Guid, Guid)
			Dim iColCrossGUID As Integer = tblCrossPathData.Columns(schCarrierMainAsCrossConnect.Fn(Schema.CrossConnect.Fields.Guid, False)).Ordinal 'ordinal positions will be the same for all rows
			Dim iColAssGUID As Integer = tblCrossPathData.Columns(schCarrierMainAsCrossConnect.Fn(Schema.CrossConnect.Fields.AssignmentGuid, False)).Ordinal

			For Each drCross As DataRow In tblCrossPathData.Rows
				Dim crossGUID As Guid = DirectCast(drCross(iColCrossGUID), Guid)
				Dim assignmentGUID As Guid = GuidHelper.ObjectToGuid(drCross(iColAssGUID))  'when returned from oracle, this value came back as byte array instead of guid, causing big problems

				' A cross connect with no assignment becomes a "(none)" row only when
				' includeUnassignedDedicatedPlant is set; otherwise it is dropped.
				If assignmentGUID = Guid.Empty Then 'If the cross has no assignment
					If includeUnassignedDedicatedPlant Then 'If this represents an unassigned dedicated plant port
						assignmentGUID = Guid.Empty
						assignmentListData.NewRow()
						assignmentListData.CrossConnectGUID = crossGUID
						assignmentListData.DirectoryNumber = "(none)"
						assignmentListData.AddCurrentRow() 'Add an empty row to represent the unassigned port
					End If
				ElseIf CrossPathDict.ContainsKey(assignmentGUID) Then 'If multiple cross connects exist for the same cross, skip it (this should not happen)
					Continue For
				Else
					CrossPathDict.Add(assignmentGUID, crossGUID)
				End If
			Next

			For Each drPath As DataRow In assignmentPath.Table.Rows 'Use assignment row to get all the data we need
				assignmentPath.CurrentRow = drPath
				Dim assignmentGUID As Guid = assignmentPath.AssignmentGUID
				' Paths without an assignment produce no row.
				If assignmentGUID <> Guid.Empty Then
					assignmentListData.NewRow()

					Dim crossGUID As Guid = Guid.Empty
					' An assigned path with no cross connect leaves CrossConnectGUID unset.
					If CrossPathDict.TryGetValue(assignmentGUID, crossGUID) Then assignmentListData.CrossConnectGUID = crossGUID

					'Get the name of the Assignment
					Dim fnAssGUID As String

					' This runs one query per assigned path to read its assignment row.
					Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(helper)
					Dim schAss As New Schema.Assignment
					cmdBuilder.AddRawSQLText("SELECT * FROM ")
					cmdBuilder.AddRawSQLText(schAss.TableName)

					Dim searchGroup As New Group
					searchGroup.AddItemToSearch(New Search.Item(schAss.Fn(Schema.Assignment.Fields.Guid, False), "=", assignmentGUID, DbType.Guid))
					cmdBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)

					Dim ds As New DataSet
					helper.FillDataset(ds, cmdBuilder.BuildDbCommand(True), schAss.TableName, True)
					Dim tblAss As DataTable = ds.Tables(0)
					If tblAss.Rows.Count > 0 Then
						Dim drAss As DataRow = tblAss.Rows(0)
						' Only the first non-null column after the GUID decides the link type,
						' so the column order of the assignment table matters; that value is
						' converted to Guid.
						For Each col As DataColumn In tblAss.Columns
							If col.ColumnName = schAss.Fn(Schema.Assignment.Fields.Guid, False) Then Continue For
							If Not drAss(col) Is DBNull.Value Then
								Dim value As Guid = drAss(col)

								fnAssGUID = col.ColumnName
								Dim bGetAndAdd As Boolean = False

								Select Case fnAssGUID
									Case schAss.Fn(Schema.Assignment.Fields.SetGUID, False)
										assignmentListData.SetGUID = value

										'use the name from Assignment instead of from Circuit to display the correct name in set path details
										assignmentListData.DirectoryNumber = assignmentPath.AssignmentName
										assignmentListData.Port = assignmentPath.Port

									Case schAss.Fn(Schema.Assignment.Fields.Guid_CarrierGuid, False)
										assignmentListData.CiscoGUID = value

										'use the name from Assignment instead of from Circuit to display the correct name in set path details
										assignmentListData.DirectoryNumber = assignmentPath.AssignmentName
										assignmentListData.Port = assignmentPath.Port

									Case schAss.Fn(Schema.Assignment.Fields.AS5300SetGUID, False)
										assignmentListData.AS5300GUID = value

										'use the name from Assignment instead of from Circuit to display the correct name in set path details
										assignmentListData.DirectoryNumber = assignmentPath.AssignmentName
										assignmentListData.Port = assignmentPath.Port

									Case schAss.Fn(Schema.Assignment.Fields.SegmentGUID, False)
										'get circuit data
										bGetAndAdd = True
										assignmentListData.CircuitName = assignmentPath.AssignmentName
										assignmentListData.SegmentGUID = value
								End Select

								If bGetAndAdd Then
									'Get circuit data from Segment table
									Dim schSegment As New Schema.Segment
									Using segmentHelper As New DAOHelper(Nothing, Nothing, Nothing)
										' Convert.ToString turns a missing circuit ID into an
										' empty string.
										assignmentListData.LocalCircuitID = Convert.ToString(ExecuteScalarByRecord(segmentHelper, schSegment.TableName, schSegment.Fn(Schema.Segment.Fields.Local_Circuit_ID, False), value, "GUID", False))
										assignmentListData.CircuitGUID = ExecuteScalarByRecord(segmentHelper, schSegment.TableName, schSegment.Fn(Schema.Segment.Fields.CircuitGUID, False), value, "GUID", False)
									End Using
								End If
								Exit For
							End If
						Next
					End If

					' The row is added even when the assignment row is missing or no link
					' column matched.
					assignmentListData.AddCurrentRow()
				End If
			Next

			' AcceptChanges leaves the built rows Unchanged instead of Added.
			assignmentListData.Table.AcceptChanges()
			'End - #1713 Gridview population take very long time
			Return assignmentListData.Table
		End Using
	End Function

	Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
		MyBase.DoSelect(p_modelState)

		'Start - #1713 Gridview population take very long time
		Dim dsMain As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
		' DirectCast needs a boxed Guid here and throws on any other form, unlike the
		' GuidHelper conversion used for min and max.
		Dim pathGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)  'gets the connection group guid b/c of how the UI does it

		'AssignmentType is an already taken word so I have removed this.
		If p_modelState.HashTable.Contains("AssignmentType") Then p_modelState.HashTable.Remove("AssignmentType")

		' DataSet.Tables.Add throws DuplicateNameException if a table with this name is
		' already in the dataset.
		dsMain.Tables.Add(DoSelectPathAssignmentListData(pathGUID, True))
		'End - #1713 Gridview population take very long time
	End Sub

	''' <summary>
	''' Returns the GUID and assignment GUID of each cross connect joined through CrossPath to
	''' the given path GUID.
	''' </summary>
	Private Function DoSelect_GetCrossPathData(ByVal dbHelper As DAOHelper,
	                                           ByVal schCrossMain As Schema.CrossConnect,
	                                           ByVal pathGuid As Guid) As DataTable

		Dim schCrossPath As New Schema.CrossPath

		Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
		builder.AddRawSQLText("SELECT ")
		builder.AddRawSQLText(schCrossMain.Fn(Schema.CrossConnect.Fields.Guid, True))
		builder.AddCommaToSQLText()
		builder.AddRawSQLText(schCrossMain.Fn(Schema.CrossConnect.Fields.AssignmentGuid, True))
		builder.AddRawSQLText(" FROM ")
		builder.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(schCrossMain.TableName, schCrossMain.Fn(Schema.CrossConnect.Fields.Guid, False), _
		    schCrossPath.TableName, schCrossPath.Fn(Schema.CrossPath.Fields.CrossConnectGUID, False), _
		    True, Nothing, False))
		builder.AddRawSQLText(" WHERE ")
		builder.AddSQLExpression(schCrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID, False), "=", pathGuid, DbType.Guid)

		Dim cmd As DbCommand = builder.BuildDbCommand(True)
		Dim dt As DataTable = dbHelper.FillDataTable(cmd, schCrossMain.TableName, False, False)

		Return dt

	End Function

	''' <summary>
	''' Get a merged list of connection paths from two tables, like union all
	''' ConnePath and Connection path - v
	''' </summary>
	''' <param name="schPath"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Private Function DoSelect_GetConnectionPathWithAssignment(ByVal schPath As View.ConnectionPathWithAssignment, ByVal pathGuid As Guid) As DataTable
		Dim itemGroup As New Search.Item(schPath.Fn(View.ConnectionPathWithAssignment.Fields.ConnectionGroupGUID, False), "=", pathGuid, DbType.Guid)
		' Rows come back sorted by SeqNo.
		Dim tblPath As DataTable = DoSelectWithoutDisplay(schPath.ViewName, itemGroup, False, " ORDER BY " & schPath.Fn(View.ConnectionPathWithAssignment.Fields.Path_Number, False), 0, "*", Nothing, False)
		Return tblPath
	End Function

#Region "Select Range"
	Private Sub DoSelectRange(ByVal p_ModelState As Unique.Utilities.ModelState)
		Dim dsRange As DataSet = New DataSet()
		' The range view result goes into a new dataset, replacing any dataset the caller put
		' in the model state.
		p_ModelState.HashTable.Item("DataSet") = CType(dsRange, DataSet)

		Dim schViewPathRange As Schema.View.ConnectionGroupPathRange = New Schema.View.ConnectionGroupPathRange()
		MyBase.DoSelectWithoutDisplay(p_ModelState, _
		    schViewPathRange.ViewName, _
		    schViewPathRange.Fn(Schema.View.ConnectionGroupPathRange.Fields.GUID), _
		    False, Nothing, 0, "*", Nothing, False)

	End Sub
#End Region

	Friend Sub Do_GetMinPath(ByVal p_modelState As ModelState)
		Dim schPath As Schema.ConnectionPath = New Schema.ConnectionPath()
		Dim fn_SeqNo As String = schPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False)
		Dim dbHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
		Dim builder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)
		Dim pathGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

		' With no paths in the group MIN returns NULL, and CInt on DBNull throws
		' InvalidCastException.
		builder.AddRawSQLText("SELECT MIN(" & fn_SeqNo & ") FROM ConnectionPath WHERE ")
		builder.AddSQLExpression(schPath.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID, False), "=", pathGuid, DbType.Guid)

		Dim value As Object = dbHelper.DB.ExecuteScalar(builder.BuildDbCommand(True))
		p_modelState.HashTable("Data") = CInt(value)
	End Sub

	Friend Sub Do_GetMaxPath(ByVal p_modelState As ModelState)
		Dim schPath As Schema.ConnectionPath = New Schema.ConnectionPath()
		Dim fn_SeqNo As String = schPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False)
		Dim dbHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
		Dim builder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)
		Dim pathGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

		' With no paths in the group MAX returns NULL, and CInt on DBNull throws
		' InvalidCastException.
		builder.AddRawSQLText("SELECT MAX(" & fn_SeqNo & ") FROM ConnectionPath WHERE ")
		builder.AddSQLExpression(schPath.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID, False), "=", pathGuid, DbType.Guid)

		Dim value As Object = dbHelper.DB.ExecuteScalar(builder.BuildDbCommand(True))
		p_modelState.HashTable("Data") = CInt(value)
	End Sub

	Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
		Dim schViewPathRange As Schema.View.ConnectionGroupPathRange = New Schema.View.ConnectionGroupPathRange()
		Dim dsMain As DataSet = CType(p_ModelState.HashTable.Item("DataSet"), DataSet)

		' A range view table in the dataset means the request covers a numbered range of paths
		' rather than only the rows submitted.
		If dsMain.Tables.Contains(schViewPathRange.ViewName) Then
			DoDelete_ManageUpdateRange(p_ModelState)
		End If

		Try
			MyBase.DoDelete(p_ModelState)
		Catch e As DbException
			' This matches the SQL Server foreign key violation text. Any other message,
			' including one from another provider or in another language, is rethrown as
			' DataException with the original as inner exception.
			If e.Message.Contains("The DELETE statement conflicted with the REFERENCE constraint") Then
				Throw New UniqueException("One or more of the connection paths to be deleted is in use and cannot be deleted.  This may be due to one of the following causes:  " & ControlChars.CrLf & "1) One or more of the connection paths is assigned." & ControlChars.CrLf & "2) One or more of the connection paths is connected as dedicated plant." & ControlChars.CrLf & "3) One or more of the connection paths appears in a building's terminal.")
			Else
				Throw New DataException(e.Message, e)
			End If
		End Try
	End Sub

	Private Sub DoDelete_ManageUpdateRange(ByVal p_modelState As ModelState)
		Dim pathRangeDataSet As DataSet = Me.GetPathRangeToUpdate(p_modelState)

		' Delete all of the data from the temporary ds
		For Each row As DataRow In pathRangeDataSet.Tables(0).Rows
			' Delete marks loaded rows as Deleted without removing them, so the loop stays
			' valid; a row in the Added state would be removed and break the enumeration.
			row.Delete()
		Next

		' DoDelete hands this dataset to the base delete, so every path in the range is
		' removed.
		p_modelState.HashTable.Item("DataSet") = pathRangeDataSet
	End Sub

	Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
		Dim schViewPathRange As Schema.View.ConnectionGroupPathRange = New Schema.View.ConnectionGroupPathRange()
		Dim dsMain As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
		If dsMain.Tables.Contains(schViewPathRange.ViewName) Then
			Me.DoUpdate_ManageUpdateRange(p_modelState)
		End If
		MyBase.DoUpdate(p_modelState)
	End Sub

	Private Sub DoUpdate_ManageUpdateRange(ByVal p_modelState As ModelState)
		Dim disp As Keys.ConnectionPath.DisplayInsertUpdate = New Keys.ConnectionPath.DisplayInsertUpdate()
		Dim schConnectionPath As Schema.ConnectionPath = disp.SchemaRef
		Dim schViewPathRange As Schema.View.ConnectionGroupPathRange = New Schema.View.ConnectionGroupPathRange()
		Dim dsMain As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
		Dim dtMain As DataTable = dsMain.Tables(schConnectionPath.TableName)
		' Only the first row is used, as a template applied to every path in the range; an
		' empty table throws here.
		Dim drMain As DataRow = dtMain.Rows(0)

		Dim pathRangeDataSet As DataSet = Me.GetPathRangeToUpdate(p_modelState)
		For Each pathRangeDataRow As DataRow In pathRangeDataSet.Tables(0).Rows
			For Each column As DataColumn In dtMain.Columns
				' Null template columns leave each path's own value in place, so only
				' filled-in fields are spread across the range; each path keeps its own GUID and number.
				If Not drMain.IsNull(column) AndAlso column.ColumnName <> schConnectionPath.Fn(Schema.ConnectionPath.Fields.Guid, False) AndAlso column.ColumnName <> schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False) Then
					pathRangeDataRow(column.ColumnName) = drMain(column)
				End If
			Next
		Next
		' Swapping in the range dataset makes the base update write every path in the range
		' instead of the single submitted row.
		p_modelState.HashTable.Item("DataSet") = pathRangeDataSet
	End Sub

	Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
		Dim schViewPathRange As Schema.View.ConnectionGroupPathRange = New Schema.View.ConnectionGroupPathRange()
		Dim dsMain As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)

		If dsMain.Tables.Contains(schViewPathRange.ViewName) Then
			Me.DoInsert_ManageUpdateRange(p_modelState)
		End If
		MyBase.DoInsert(p_modelState)
	End Sub

	Private Sub DoInsert_ManageUpdateRange(ByVal p_modelState As ModelState)
		Dim disp As Keys.ConnectionPath.DisplayInsertUpdate = New Keys.ConnectionPath.DisplayInsertUpdate()
		Dim schConnectionPath As Schema.ConnectionPath = disp.SchemaRef
		Dim schViewPathRange As Schema.View.ConnectionGroupPathRange = New Schema.View.ConnectionGroupPathRange()
		Dim dsMain As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
		Dim dtMain As DataTable = dsMain.Tables(schConnectionPath.TableName)
		Dim drMain As DataRow = dtMain.Rows(0)

		Dim pathRangeRow As DataRow = dsMain.Tables(schViewPathRange.ViewName).Rows(0)
		' Group and bounds come from the first row of the range view table.
		Dim connectionGroupGuid As Guid = CType(pathRangeRow.Item(schViewPathRange.Fn(Schema.View.ConnectionGroupPathRange.Fields.GUID)), Guid)
		Dim lowerBound As Integer = CInt(pathRangeRow.Item(schViewPathRange.Fn(Schema.View.ConnectionGroupPathRange.Fields.Start_Path)))
		Dim upperBound As Integer = CInt(pathRangeRow.Item(schViewPathRange.Fn(Schema.View.ConnectionGroupPathRange.Fields.End_Path)))

		Dim pathRangeDataSet As DataSet = Me.GetPathRangeToUpdate(p_modelState)
		Dim pathRangeDataTable As DataTable = pathRangeDataSet.Tables(0)

		'build a hash table of dpeth values still there
		Dim positionHashtable As New Hashtable
		Dim positionOrdinal As Integer = pathRangeDataSet.Tables(0).Columns(schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False)).Ordinal()

		For Each row As DataRow In pathRangeDataTable.Rows
			' Hashtable.Add throws ArgumentException if two existing paths in the range share
			' a SeqNo.
			positionHashtable.Add(CInt(row(positionOrdinal)), Nothing)
		Next
		Dim i As Integer

		' Only missing numbers get new rows, and existing paths in the range keep their
		' values. For a range of 1 to 10 with paths 3 and 4 present, eight rows are added for
		' 1, 2 and 5 to 10. A start above the end adds nothing.
		For i = lowerBound To upperBound
			If Not positionHashtable.Contains(i) Then
				Dim newRow As DataRow = pathRangeDataTable.NewRow()
				newRow((schConnectionPath.Fn(Schema.ConnectionPath.Fields.Guid, False))) = Guid.NewGuid()
				newRow((schConnectionPath.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID, False))) = connectionGroupGuid
				newRow((schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False))) = i
				' Template values are copied after the key columns; the template's own GUID and
				' number are skipped, so each new path keeps the ones set above.
				For Each column As DataColumn In dtMain.Columns
					If Not drMain.IsNull(column) AndAlso column.ColumnName <> schConnectionPath.Fn(Schema.ConnectionPath.Fields.Guid, False) AndAlso column.ColumnName <> schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False) Then
						newRow(column.ColumnName) = drMain(column)
					End If
				Next
				pathRangeDataTable.Rows.Add(newRow)
			End If
		Next
		p_modelState.HashTable.Item("DataSet") = pathRangeDataSet
	End Sub

	Private Function GetPathRangeToUpdate(ByVal p_modelState As ModelState) As DataSet
		Dim masterDataSet As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
		Dim schViewPathRange As Schema.View.ConnectionGroupPathRange = New Schema.View.ConnectionGroupPathRange()
		Dim schConnectionPath As Schema.ConnectionPath = New Schema.ConnectionPath()
		Dim pathRangeRow As DataRow = masterDataSet.Tables(schViewPathRange.ViewName).Rows(0)

		Dim listModelState As New ModelState("ConnectionPath.LIST")
		listModelState.HashTable.Item("GUID") = pathRangeRow(schViewPathRange.Fn(Schema.View.ConnectionGroupPathRange.Fields.GUID))
		listModelState.HashTable.Item("DataSet") = masterDataSet
		' Passing the master dataset on is what limits this list to the range.
		' DoList_WithSearch sees the range view table in it and adds the SeqNo bounds; without
		' it every path in the group would come back.
		DoList(listModelState, m_settings.Displays.InsertUpdate, schConnectionPath.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID, False), Nothing)

		Return CType(listModelState.HashTable.Item("DataSet"), DataSet)
	End Function

	Protected Overrides Function DoList_WithSearch(ByVal p_modelState As ModelState, ByVal searchGroup As Search.Group, ByVal displayKeyList As String, Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal customDropDownSearchGroup As Search.Group = Nothing) As DataSet

		If p_modelState.HashTable.Contains("DataSet") Then
			Dim dsMain As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
			Dim schViewPathRange As Schema.View.ConnectionGroupPathRange = New Schema.View.ConnectionGroupPathRange()
			Dim schConnectionPath As Schema.ConnectionPath = New Schema.ConnectionPath()

			'If the dataset contains the table for the path range, then we will need eo search for the criteria
			If dsMain.Tables.Contains(schViewPathRange.ViewName) Then
				Dim pathRangeRow As DataRow = dsMain.Tables(schViewPathRange.ViewName).Rows(0)
				Dim lowerBound As Integer = CInt(pathRangeRow.Item(schViewPathRange.Fn(Schema.View.ConnectionGroupPathRange.Fields.Start_Path)))
				Dim upperBound As Integer = CInt(pathRangeRow.Item(schViewPathRange.Fn(Schema.View.ConnectionGroupPathRange.Fields.End_Path)))

				' Both bounds are inclusive and are added to the caller's search group, which
				' is changed in place.
				searchGroup.AddItemToSearch(New Search.Item(schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False), ">=", lowerBound, DbType.Int32))
				searchGroup.AddItemToSearch(New Search.Item(schConnectionPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False), "<=", upperBound, DbType.Int32))

			End If
		End If

		Return MyBase.DoList_WithSearch(p_modelState, searchGroup, displayKeyList, sqlOrderByClause, customDropDownSearchGroup)
	End Function

#End Region

#Region "ImportHooks"

	Private Const Range_Start As String = "Range_Start"
	Private Const Range_End As String = "Range_End"

	''' <summary>
	''' This is a prepare method, so it gets called before all of the rows get added.
	''' It basically takes the model state based on the user input and then
	''' reconfigures it so that the insert method (below) model state is correct 
	''' </summary>
	''' <param name="p_modelState"></param>
	''' <remarks></remarks>
	Private Sub Do_ImportInsertBegin(ByVal p_modelState As ModelState)
		DoInsertBegin(p_modelState)
		Dim schPath As New Schema.ConnectionPath
		Dim dS As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
		Dim dT As DataTable = dS.Tables(0)

		' Constraints are cleared first because DataColumnCollection.Remove throws when the
		' column belongs to a constraint, such as a key over SeqNo.
		dT.Constraints.Clear()
		' An import row describes a span of path numbers rather than one path, so SeqNo gives
		' way to inclusive Range_Start and Range_End columns.
		dT.Columns.Remove(schPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False))
		dT.Columns.Add(Range_Start, GetType(Integer))
		dT.Columns.Add(Range_End, GetType(Integer))

	End Sub

	''' <summary>
	''' This method gets called for each row and will iterate through the created model state
	''' until the current row has had all of its data added/
	''' </summary>
	''' <param name="p_modelState"></param>
	''' <remarks></remarks>
	Private Sub Do_ImportInsert(ByVal p_modelState As ModelState)
		Dim insertModelState As New ModelState("ConnectionPath.INSERT")
		Dim schPath As New Schema.ConnectionPath
		Dim dSInsert As New DataSet
		Dim dtInsert As DataTable = Schema.Utility.GetDataTableFromSchema(schPath, False, False)
		dSInsert.Tables.Add(dtInsert)
		insertModelState.HashTable("DataSet") = dSInsert

		Dim dtImport As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(0)

		' Every row in the import table is expanded on each call, and all resulting paths go
		' to the database in a single insert.
		For Each drImportRow As DataRow In dtImport.Rows
			Dim rangeStart As Integer = CInt(drImportRow(Range_Start))
			Dim rangeEnd As Integer = CInt(drImportRow(Range_End))

			' The range is inclusive. Range_Start 5 and Range_End 8 give four paths numbered
			' 5, 6, 7 and 8, and a start above the end gives none.
			For i As Integer = rangeStart To rangeEnd
				Dim drInsert As DataRow = dtInsert.NewRow
				For Each col As DataColumn In dtInsert.Columns
					Dim colName As String = col.ColumnName
					Select Case colName
						Case "GUID"
							drInsert.Item("GUID") = Guid.NewGuid
						Case schPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False)
							drInsert.Item(col) = i
						Case Else
							' Columns the import table lacks are left null on the new row.
							If dtImport.Columns.Contains(colName) Then
								drInsert.Item(col) = drImportRow(colName)
							End If
					End Select
				Next
				dtInsert.Rows.Add(drInsert)
			Next

		Next

		'Handle some error checking and validation here
		Try
			' The insert dataset has no range view table, so DoInsert skips range handling and
			' goes straight to the base insert.
			DoInsert(insertModelState)
		Catch ex As Exception
			' Failures are stored on the model state instead of thrown, so the caller must
			' check Exception to learn that the insert failed.
			p_modelState.Exception = ex
		End Try

	End Sub
#End Region

End Class
