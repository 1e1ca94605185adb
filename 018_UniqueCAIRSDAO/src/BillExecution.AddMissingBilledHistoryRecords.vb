' Finds records (circuits, standard set devices, segments, organizations and work orders) that
' have no billed-assignment association, and creates one billed assignment and one association row
' for each. It also runs a fixed sequence of site checks over existing billed assignments. Each
' _Add method builds a SELECT that LEFT OUTER JOINs the record table to its association table and
' keeps rows whose billed-assignment GUID is null. It fills a DataTable and passes column ordinals
' to AddMissingBilledHistoryRecords_AddMissingRecords, which saves each row through _AddRecord.
' Results are reported by appending messages to the shared ModelState, whose HashTable must hold
' an "Install_Date" value.
Imports System.Data.Common
Imports Unique.CoreBase.Root
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Partial Friend Class BillExecution
	Inherits DAOBase


#Region "Additional Methods to Correct Bad Transfers from Billing"

	''' <summary>
	''' Selects every circuit lacking a circuit association and creates billed history for it, using
	''' the circuit name as the billed name and the circuit's site.
	''' </summary>
	Private Sub AddMissingBilledHistoryRecords_AddCircuits(
ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)

		Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(helperDAO)
		Dim schAssoc As New Schema.BilledAssignmentCircuitAssoc
		Dim schCircuit As New Schema.Circuit

		' Columns are written with Fn(..., True), while the DataTable columns are later looked up
		' with Fn(..., False), so the bare name must match the column name the fill produces.
		cmdBuilder.AddRawSQLText("SELECT ")

		cmdBuilder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.GUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.Circuit_Name, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID, True))

		cmdBuilder.AddRawSQLText(" FROM ")
		' The outer join keeps circuits with no association row; for those, the association
		' columns come back NULL, which the WHERE below relies on.
		cmdBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(schCircuit.TableName, schCircuit.Fn(Schema.Circuit.Fields.GUID, False), schAssoc.TableName, schAssoc.RecordGuidFieldName, True, Nothing))
		cmdBuilder.AddRawSQLText(" WHERE ")
		' Passing DBNull with " IS " yields an IS NULL test, because "= NULL" would never match in
		' SQL.
		cmdBuilder.AddSQLExpression(schAssoc.BilledAssignmentGUIDFieldName, " IS ", DBNull.Value, DbType.Guid)

		Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
			Dim dtMissing As DataTable = helperDAO.FillDataTable(cmd, schAssoc.TableName, False, False)
			' Circuits have no parent billed assignment, so the last slot is -1 and _AddRecord
			' leaves ParentGUID unset.
			AddMissingBilledHistoryRecords_AddMissingRecords(p_modelState, dtMissing, schAssoc, dtMissing.Columns.Item(schCircuit.Fn(Schema.Circuit.Fields.Circuit_Name, False)).Ordinal, dtMissing.Columns.Item(schCircuit.Fn(Schema.Circuit.Fields.GUID, False)).Ordinal, dtMissing.Columns.Item(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID, False)).Ordinal, -1)
		End Using
	End Sub

	''' <summary>
	''' Selects standard set devices lacking an association, plus one building name per device taken
	''' from a correlated OUTER APPLY subquery.
	''' </summary>
	Private Sub AddMissingBilledHistoryRecords_AddStandardSet(
ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)

		' This builder supplies the OUTER APPLY, FROM, WHERE and ORDER BY clause helpers used
		' below.
		Dim daoMgr As CoreBase.Root.DAOCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
		Dim cmdBuilder As CoreBase.Root.DAOCore.ICommandBuilder = daoMgr.CreateCommandBuilder

		Dim schAssoc As New Schema.BilledAssignmentStandardSetDeviceAssoc
		Dim schSetDevice As New Schema.StandardSetDevice
		Dim schBuilding As New Schema.Building
		Dim schCrossConnect As New Schema.CrossConnect
		Dim schAssignment As New Schema.Assignment

		cmdBuilder.AddRawSQLText("SELECT ")

		cmdBuilder.AddRawSQLText(schSetDevice.Fn(Schema.StandardSetDevice.Fields.GUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schSetDevice.Fn(Schema.StandardSetDevice.Fields.Set_Device_Identifier, True))
		cmdBuilder.AddCommaToSQLText()
		' "OUTERCROSS" is the alias given to the OUTER APPLY derived table at the end of the
		' subquery, so the building name is selected through that alias with its unqualified name.
		cmdBuilder.Append("OUTERCROSS", New Object() {})
		cmdBuilder.Append(".", New Object() {})
		cmdBuilder.AddRawSQLText(schBuilding.Fn(Schema.Building.Fields.Building_Name, False))
		cmdBuilder.AddRawSQLText(" FROM ")
		cmdBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(schSetDevice.TableName, schSetDevice.Fn(Schema.StandardSetDevice.Fields.GUID, False), schAssoc.TableName, schAssoc.RecordGuidFieldName, True, Nothing))
		' OUTER APPLY, unlike CROSS APPLY, keeps a set device even when the subquery returns no
		' row; the building column is then NULL.
		cmdBuilder.AddOuterApplyClause()
		cmdBuilder.Append(" (SELECT TOP (1) ", New Object() {})
		cmdBuilder.Append(schBuilding.Fn(Schema.Building.Fields.Building_Name, True), New Object() {})
		cmdBuilder.AddFromClause()
		' The first join introduces the assignment table as the subquery source, and the second
		' chains the building onto the cross-connect row.
		cmdBuilder.AddLeftOuterJoin(schAssignment.TableName, schAssignment.Fn(Schema.Assignment.Fields.GUID, False), schCrossConnect.TableName, schCrossConnect.Fn(Schema.CrossConnect.Fields.SetDevice, False), True, Nothing, False)
		cmdBuilder.AddLeftOuterJoin(schCrossConnect.TableName, schCrossConnect.Fn(Schema.CrossConnect.Fields.SetBldgGUIDS, False), schBuilding.TableName, schBuilding.Fn(Schema.Building.Fields.GUID, False), False, Nothing, False)

		cmdBuilder.AddWhereClause()
		' Correlates the subquery to the current outer set device, so it runs once per device.
		cmdBuilder.AddCompareFieldExpression(schAssignment.Fn(Schema.Assignment.Fields.StandardSetGUID, True), "=", schSetDevice.Fn(Schema.StandardSetDevice.Fields.GUID, True))
		' No direction is appended, so SQL sorts ascending and TOP (1) takes the assignment with
		' the earliest install date.
		cmdBuilder.AddOrderByClause()
		cmdBuilder.Append(schAssignment.Fn(Schema.Assignment.Fields.Install_Date, True), New Object() {})
		cmdBuilder.Append(") AS ", New Object() {})
		cmdBuilder.Append("OUTERCROSS", New Object() {})

		' This WHERE belongs to the outer query, because the subquery was closed by ") AS
		' OUTERCROSS".
		cmdBuilder.AddRawSQLText(" WHERE ")
		cmdBuilder.AddSQLExpression(schAssoc.BilledAssignmentGUIDFieldName, " IS ", DBNull.Value, DbType.Guid)

		Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
			Dim dtMissing As DataTable = helperDAO.FillDataTable(cmd, schAssoc.TableName, False, False)
			' The OUTER APPLY building-name column fills the third slot, so a device with no
			' assignment passes DBNull there.
			AddMissingBilledHistoryRecords_AddMissingRecords(p_modelState, dtMissing, schAssoc, dtMissing.Columns.Item(schSetDevice.Fn(Schema.StandardSetDevice.Fields.Set_Device_Identifier, False)).Ordinal, dtMissing.Columns.Item(schSetDevice.Fn(Schema.StandardSetDevice.Fields.GUID, False)).Ordinal, dtMissing.Columns.Item(schBuilding.Fn(Schema.Building.Fields.Building_Name, False)).Ordinal, -1)
		End Using
	End Sub

	''' <summary>
	''' Selects segments lacking a segment association whose circuit already has a billed
	''' assignment, and links the new record under that circuit's billed assignment.
	''' </summary>
	Private Sub AddMissingBilledHistoryRecords_AddSegments(
ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)


		Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(helperDAO)
		Dim schAssoc As New Schema.BilledAssignmentSegmentAssoc
		Dim schSegment As New Schema.Segment

		Dim schCircuit As New Schema.Circuit
		Dim schCircuitAssoc As New Schema.BilledAssignmentCircuitAssoc

		cmdBuilder.AddRawSQLText("SELECT ")

		cmdBuilder.AddRawSQLText(schSegment.Fn(Schema.Segment.Fields.GUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.Circuit_Name, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID, True))
		cmdBuilder.AddCommaToSQLText()
		' The circuit's billed-assignment GUID is carried along to become the new record's
		' ParentGUID.
		cmdBuilder.AddRawSQLText(schCircuitAssoc.Fn(Schema.BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID, True))

		cmdBuilder.AddRawSQLText(" FROM ")
		cmdBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(schSegment.TableName, schSegment.Fn(Schema.Segment.Fields.GUID, False), schAssoc.TableName, schAssoc.RecordGuidFieldName, True, Nothing))
		' These are inner joins, so a segment whose circuit has no circuit association is skipped
		' until that circuit has one.
		cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schSegment.TableName, schSegment.Fn(Schema.Segment.Fields.CircuitGUID, False), schCircuit.TableName, schCircuit.Fn(Schema.Circuit.Fields.GUID, False), False, Nothing, False))
		cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schCircuit.TableName, schCircuit.Fn(Schema.Circuit.Fields.GUID, False), schCircuitAssoc.TableName, schCircuitAssoc.Fn(Schema.BilledAssignmentCircuitAssoc.Fields.CircuitGUID, False), False, Nothing, False))

		cmdBuilder.AddRawSQLText(" WHERE ")
		' Qualified with the segment association table, because the circuit association joined
		' above also exposes a billed-assignment GUID column.
		cmdBuilder.AddSQLExpression(schAssoc.Fn(Schema.BilledAssignmentSegmentAssoc.Fields.BilledAssignmentGUID, True), " IS ", DBNull.Value, DbType.Guid)

		Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
			Dim dtMissing As DataTable = helperDAO.FillDataTable(cmd, schAssoc.TableName, False, False)
			' The circuit name becomes the segment's billed name, and the circuit's site and
			' billed GUID fill the site and parent slots.
			AddMissingBilledHistoryRecords_AddMissingRecords(p_modelState, dtMissing, schAssoc, dtMissing.Columns.Item(schCircuit.Fn(Schema.Circuit.Fields.Circuit_Name, False)).Ordinal, dtMissing.Columns.Item(schSegment.Fn(Schema.Segment.Fields.GUID, False)).Ordinal, dtMissing.Columns.Item(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID, False)).Ordinal, dtMissing.Columns.Item(schCircuitAssoc.Fn(Schema.BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID, False)).Ordinal)
		End Using

	End Sub

	''' <summary>
	''' Selects organizations lacking an association; organizations carry no site here, so both
	''' optional slots are -1.
	''' </summary>
	Private Sub AddMissingBilledHistoryRecords_AddOrganizations(
ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)

		Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(helperDAO)
		Dim schAssoc As New Schema.BilledAssignmentOrgAssoc
		Dim schOrg As New Schema.OrgData

		cmdBuilder.AddRawSQLText("SELECT ")

		cmdBuilder.AddRawSQLText(schOrg.Fn(Schema.OrgData.Fields.GUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schOrg.Fn(Schema.OrgData.Fields.Organization_Name, True))

		cmdBuilder.AddRawSQLText(" FROM ")
		cmdBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(schOrg.TableName, schOrg.Fn(Schema.OrgData.Fields.GUID, False), schAssoc.TableName, schAssoc.RecordGuidFieldName, True, Nothing))
		cmdBuilder.AddRawSQLText(" WHERE ")
		cmdBuilder.AddSQLExpression(schAssoc.BilledAssignmentGUIDFieldName, " IS ", DBNull.Value, DbType.Guid)

		Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
			Dim dtMissing As DataTable = helperDAO.FillDataTable(cmd, schAssoc.TableName, False, False)
			AddMissingBilledHistoryRecords_AddMissingRecords(p_modelState, dtMissing, schAssoc, dtMissing.Columns.Item(schOrg.Fn(Schema.OrgData.Fields.Organization_Name, False)).Ordinal, dtMissing.Columns.Item(schOrg.Fn(Schema.OrgData.Fields.GUID, False)).Ordinal, -1, -1)
		End Using
	End Sub

	''' <summary>
	''' Adds the billed assignment records that are missing for work orders.
	''' </summary>
	Private Sub AddMissingBilledHistoryRecords_AddWorkOrders(
ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)

		' Same pattern as the other _Add methods, keyed on the order number.
		Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(helperDAO)
		Dim schAssoc As New Schema.BilledAssignmentOrderAssoc
		Dim schWorkOrder As New Schema.WorkOrderMain

		cmdBuilder.AddRawSQLText("SELECT ")

		cmdBuilder.AddRawSQLText(schWorkOrder.Fn(Schema.WorkOrderMain.Fields.GUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schWorkOrder.Fn(Schema.WorkOrderMain.Fields.Order_Number, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schWorkOrder.Fn(Schema.WorkOrderMain.Fields.ClrGUID, True))

		cmdBuilder.AddRawSQLText(" FROM ")
		cmdBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(schWorkOrder.TableName, schWorkOrder.Fn(Schema.WorkOrderMain.Fields.GUID, False), schAssoc.TableName, schAssoc.RecordGuidFieldName, True, Nothing))
		cmdBuilder.AddRawSQLText(" WHERE ")
		cmdBuilder.AddSQLExpression(schAssoc.BilledAssignmentGUIDFieldName, " IS ", DBNull.Value, DbType.Guid)

		Dim dtMissing As DataTable = helperDAO.FillDataTable(cmdBuilder.BuildDbCommand(True), schAssoc.TableName, False, False)
		' The ClrGUID column fills the site slot, so _AddRecord copies its value into the billed
		' assignment's SiteGUID.
		AddMissingBilledHistoryRecords_AddMissingRecords(p_modelState, dtMissing, schAssoc, dtMissing.Columns.Item(schWorkOrder.Fn(Schema.WorkOrderMain.Fields.Order_Number, False)).Ordinal, dtMissing.Columns.Item(schWorkOrder.Fn(Schema.WorkOrderMain.Fields.GUID, False)).Ordinal, dtMissing.Columns.Item(schWorkOrder.Fn(Schema.WorkOrderMain.Fields.ClrGUID, False)).Ordinal, -1)
	End Sub

	''' <summary>
	''' Shared driver that turns each row of dtMissing into a billed assignment plus association.
	''' The pos arguments are column ordinals within dtMissing, and -1 means "no such column".
	''' </summary>
	Private Sub AddMissingBilledHistoryRecords_AddMissingRecords(
ByVal p_modelState As ModelState,
ByVal dtMissing As DataTable,
ByVal schAssoc As Schema.IClsBilledAssignmentAssociationSchema,
ByVal posAssignmentName As Integer,
ByVal posGuid As Integer,
Optional ByVal posSiteGuid As Integer = -1,
Optional ByVal posParentBASGuid As Integer = -1)

		' With no rows, only a "no records" message is appended and nothing is written.
		If Not ADOMod.IsDataTableWithRows(dtMissing) Then
			AddMissingBilledHistoryRecords_UpdateReturnMessage(p_modelState, "There were no records to correct for " + schAssoc.AssignmentType.ToString)
			Exit Sub
		End If

		Dim iInvalidRefs As Integer
		' Read once and reused for every row; CDate throws if the stored value cannot be converted
		' to a date.
		Dim dateInstall As Date = CDate(p_modelState.HashTable("Install_Date"))
		Dim schBilledAssignment As New Schema.BilledAssignment

		' Empty tables shaped by the schemas serve only as templates that _AddRecord clones for
		' each row.
		Dim dtNewBilledAssignment As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(schBilledAssignment, False, False)
		Dim dtNewAssoc As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(schAssoc.SchemaDefinition, False, False)

		For Each drMissing As DataRow In dtMissing.Rows
			' iInvalidRefs goes in by value as the failure count so far, which lets _AddRecord
			' stop logging individual duplicates after five.
			If Not AddMissingBilledHistoryRecords_AddMissingRecords_AddRecord(p_modelState, iInvalidRefs, dtNewBilledAssignment, schBilledAssignment, drMissing, schAssoc, dtNewAssoc, dateInstall, posAssignmentName, posGuid, posSiteGuid, posParentBASGuid) Then
				iInvalidRefs += 1
			End If
		Next

		dtNewAssoc.Dispose()
		dtNewBilledAssignment.Dispose()

		' The added count is rows minus failures; for example, 10 rows with 2 duplicates report "8
		' billed assignment records were added for …" followed by "2 duplicate references failed
		' to import."
		AddMissingBilledHistoryRecords_UpdateReturnMessage(p_modelState, (dtMissing.Rows.Count - iInvalidRefs).ToString + " billed assignment records were added for " + schAssoc.AssignmentType.ToString + (If(iInvalidRefs > 0, ".  " + iInvalidRefs.ToString + " duplicate references failed to import.", ".")))
	End Sub

	''' <summary>
	''' Saves one billed assignment and then its association, returning False only when the
	''' association hits a duplicate key. Any other failure is thrown.
	''' </summary>
	Private Function AddMissingBilledHistoryRecords_AddMissingRecords_AddRecord(
ByVal p_modelState As ModelState,
ByVal failedCount As Integer,
ByVal dtNewBilledAssignment As DataTable,
ByVal schBilledAssignment As Schema.BilledAssignment,
ByVal drMissing As DataRow,
ByVal schAssoc As Schema.IClsBilledAssignmentAssociationSchema,
ByVal dtNewAssoc As DataTable,
ByVal installDate As Date,
ByVal posAssignmentName As Integer,
ByVal posGuid As Integer,
Optional ByVal posSiteGuid As Integer = -1,
Optional ByVal posParentBASGuid As Integer = -1) As Boolean

		' A fresh clone per row keeps each save down to this single new row.
		Dim dtTempBilled As DataTable = dtNewBilledAssignment.Clone
		Dim objAssignName As Object = drMissing.Item(posAssignmentName)

		'create a new billed assignment so we won't have to go further up the chain to gather other foreign keys	
		Dim drNewBilled As DataRow = dtTempBilled.NewRow()
		' The new GUID is kept so that the association row below can point at the billed record.
		Dim billedGuid As Guid = Guid.NewGuid
		drNewBilled.Item(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, False)) = billedGuid
		drNewBilled.Item(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name, False)) = objAssignName
		' The assignment type enum is stored as its Byte value.
		drNewBilled.Item(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Type, False)) = CByte(schAssoc.AssignmentType)
		' The date is written as a short date string, so its format follows the current culture.
		drNewBilled.Item(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.Install_Date, False)) = installDate.ToShortDateString

		' The site and parent are copied only when the caller supplied their columns; otherwise
		' they keep the template's default.
		If posSiteGuid > -1 Then drNewBilled.Item(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.SiteGUID, False)) = drMissing.Item(posSiteGuid)
		If posParentBASGuid > -1 Then drNewBilled.Item(schBilledAssignment.Fn(Schema.BilledAssignment.Fields.ParentGUID, False)) = drMissing.Item(posParentBASGuid)

		dtTempBilled.Rows.Add(drNewBilled)
		' The billed row is saved before the association is attempted. This is why a failed
		' association needs the explicit delete in the Catch block.
		MyBase.DoUpdateWithoutDisplay(dtTempBilled, Nothing)
		dtTempBilled.Dispose()

		'create billed assignment assoc record
		Dim dtTempAssoc As DataTable = dtNewAssoc.Clone

		Dim drNewAssoc As DataRow = dtTempAssoc.NewRow()
		drNewAssoc.Item(schAssoc.BilledAssignmentGUIDFieldName) = billedGuid
		' posGuid points at the source record's own GUID column, which the association links to
		' the new billed record.
		drNewAssoc.Item(schAssoc.RecordGuidFieldName) = drMissing.Item(posGuid)

		dtTempAssoc.Rows.Add(drNewAssoc)
		Try
			MyBase.DoUpdateWithoutDisplay(dtTempAssoc, Nothing)

		Catch ex As Exception
			' The billed row saved above has no association now: it is removed again.
			drNewBilled.Delete()
			MyBase.DoUpdateWithoutDisplay(drNewBilled.Table, Nothing)
			' Matches the SQL Server duplicate-key message text, so only a duplicate association
			' counts as a recoverable failure.
			If ex.Message.Contains("Cannot insert duplicate key in object") Then
				' failedCount values 0 to 4 log each duplicate by name, 5 logs a single "too many"
				' note, and higher counts log nothing.
				If failedCount < 5 Then
					AddMissingBilledHistoryRecords_UpdateReturnMessage(p_modelState,
															 "The following record has a duplicate reference:  " + objAssignName.ToString + ".  Assignment type: " + schAssoc.AssignmentType.ToString)

				ElseIf failedCount = 5 Then
					AddMissingBilledHistoryRecords_UpdateReturnMessage(p_modelState,
															 "(too many duplicate records to log for type, " + schAssoc.AssignmentType.ToString)
				End If
			Else
				' Other errors are wrapped and rethrown, which stops the caller's loop; rows saved
				' earlier stay saved.
				Throw New Exception("Failed to create related billed assignment records for some records in the system.", ex)
			End If

			' The Finally block still disposes the association table before this value is
			' returned.
			Return False
		Finally
			dtTempAssoc.Dispose()
		End Try

		Return True
	End Function

	''' <summary>
	''' Runs the site checks in a fixed order, all sharing one DAOHelper.
	''' </summary>
	Private Sub UpdateSiteInBilledHistoryRecords(ByVal p_modelState As ModelState)
		Dim helperDAO As New DAOHelper(Nothing, Nothing, Nothing)

		UpdateSiteInBilledHistoryRecords_UpdateSets(p_modelState, helperDAO)
		UpdateSiteInBilledHistoryRecords_UpdateAccounts(p_modelState, helperDAO)
		UpdateSiteInBilledHistoryRecords_UpdateCircuits(p_modelState, helperDAO)
		UpdateSiteInBilledHistoryRecords_UpdateSegments(p_modelState, helperDAO)
		UpdateSiteInBilledHistoryRecords_UpdateOrganizations(p_modelState, helperDAO)
		UpdateSiteInBilledHistoryRecords_UpdateWorkOrders(p_modelState, helperDAO)
	End Sub

	''' <summary>
	''' Selects sets whose billed assignment has no site or a site different from the set's own. The
	''' site from the PrimaryNumberOnSet view is also carried along.
	''' </summary>
	Private Sub UpdateSiteInBilledHistoryRecords_UpdateSets(ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)
		Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(helperDAO)
		Dim schAssoc As New Schema.BilledAssignmentSetMainAssoc
		Dim schPrimaryView As New View.PrimaryNumberOnSet
		Dim schSetMain As New Schema.SetMain
		Dim schBilled As New Schema.BilledAssignment

		cmdBuilder.AddRawSQLText("SELECT ")

		cmdBuilder.AddRawSQLText(schSetMain.Fn(Schema.SetMain.Fields.GUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schPrimaryView.Fn(View.PrimaryNumberOnSet.Fields.SiteGUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schSetMain.Fn(Schema.SetMain.Fields.SiteGUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schAssoc.Fn(Schema.BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, True))

		cmdBuilder.AddRawSQLText(" FROM ")
		' All inner joins, so only sets that already have both an association and a billed row are
		' considered.
		cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schSetMain.TableName, schSetMain.Fn(Schema.SetMain.Fields.GUID, False), schAssoc.TableName, schAssoc.RecordGuidFieldName, True, Nothing, False))
		cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schSetMain.TableName, schSetMain.Fn(Schema.SetMain.Fields.GUID, False), schPrimaryView.ViewName, schPrimaryView.Fn(View.PrimaryNumberOnSet.Fields.GUID), False, Nothing, False))
		cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schAssoc.TableName, schAssoc.Fn(Schema.BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, False), schBilled.TableName, schBilled.Fn(Schema.BilledAssignment.Fields.GUID, False), False, Nothing, False))

		cmdBuilder.AddRawSQLText(" WHERE ")
		cmdBuilder.AddRawSQLText(schSetMain.Fn(Schema.SetMain.Fields.SiteGUID, True))
		' When the billed site is NULL this comparison is unknown rather than true, so the IS NULL
		' test is ORed in to catch those rows.
		cmdBuilder.AddRawSQLText("<>")
		cmdBuilder.AddRawSQLText(schBilled.Fn(Schema.BilledAssignment.Fields.SiteGUID, True))
		cmdBuilder.AddRawSQLText(" OR ")
		cmdBuilder.AddSQLExpression(schBilled.Fn(Schema.BilledAssignment.Fields.SiteGUID, True), " IS ", DBNull.Value, DbType.Guid)

		Dim cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
		' Uses DisplayBuilder's timeout for this query.
		cmd.CommandTimeout = DisplayBuilder.CommandTimeout
		Dim dtMissing As DataTable = helperDAO.FillDataTable(cmd, schPrimaryView.ViewName, False, False)
		' Here the view's site column fills the first ordinal slot, where the circuit version
		' passes the circuit name.
		UpdateSiteInBilledHistoryRecords__UpdateRecord(p_modelState, dtMissing, schAssoc, dtMissing.Columns.Item(schPrimaryView.Fn(View.PrimaryNumberOnSet.Fields.SiteGUID)).Ordinal, dtMissing.Columns.Item(schSetMain.Fn(Schema.SetMain.Fields.GUID, False)).Ordinal, dtMissing.Columns.Item(schSetMain.Fn(Schema.SetMain.Fields.SiteGUID, False)).Ordinal, -1)
	End Sub

	''' <summary>
	''' Makes no database change and only records why accounts are skipped.
	''' </summary>
	Private Sub UpdateSiteInBilledHistoryRecords_UpdateAccounts(ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)
		AddMissingBilledHistoryRecords_UpdateReturnMessage(p_modelState, "Account records do not have a primary site.  No data was updated.")
	End Sub

	''' <summary>
	''' Same site check as for sets, comparing the circuit's site with its billed assignment's site.
	''' </summary>
	Private Sub UpdateSiteInBilledHistoryRecords_UpdateCircuits(ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)
		Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(helperDAO)
		Dim schAssoc As New Schema.BilledAssignmentCircuitAssoc
		Dim schCircuit As New Schema.Circuit
		Dim schBilled As New Schema.BilledAssignment

		cmdBuilder.AddRawSQLText("SELECT ")

		cmdBuilder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.GUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.Circuit_Name, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID, True))
		cmdBuilder.AddCommaToSQLText()
		cmdBuilder.AddRawSQLText(schAssoc.Fn(Schema.BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID, True))

		cmdBuilder.AddRawSQLText(" FROM ")
		cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schCircuit.TableName, schCircuit.Fn(Schema.Circuit.Fields.GUID, False), schAssoc.TableName, schAssoc.RecordGuidFieldName, True, Nothing, False))
		' Joins through the association's billed GUID to reach the billed row whose SiteGUID is
		' compared below.
		cmdBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(schAssoc.TableName, schAssoc.BilledAssignmentGUIDFieldName, schBilled.TableName, schBilled.Fn(Schema.BilledAssignment.Fields.GUID, False), False, Nothing, False))

		cmdBuilder.AddRawSQLText(" WHERE ")
		cmdBuilder.AddRawSQLText(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID, True))
		cmdBuilder.AddRawSQLText("<>")
		cmdBuilder.AddRawSQLText(schBilled.Fn(Schema.BilledAssignment.Fields.SiteGUID, True))
		cmdBuilder.AddRawSQLText(" OR ")
		cmdBuilder.AddSQLExpression(schBilled.Fn(Schema.BilledAssignment.Fields.SiteGUID, True), " IS ", DBNull.Value, DbType.Guid)

		Dim cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
		cmd.CommandTimeout = DisplayBuilder.CommandTimeout
		Dim dtMissing As DataTable = helperDAO.FillDataTable(cmd, schAssoc.TableName, False, False)
		' Passes the name, GUID and circuit site ordinals, with -1 in the last slot.
		UpdateSiteInBilledHistoryRecords__UpdateRecord(p_modelState, dtMissing, schAssoc, dtMissing.Columns.Item(schCircuit.Fn(Schema.Circuit.Fields.Circuit_Name, False)).Ordinal, dtMissing.Columns.Item(schCircuit.Fn(Schema.Circuit.Fields.GUID, False)).Ordinal, dtMissing.Columns.Item(schCircuit.Fn(Schema.Circuit.Fields.SiteGUID, False)).Ordinal, -1)
	End Sub

#End Region


End Class
