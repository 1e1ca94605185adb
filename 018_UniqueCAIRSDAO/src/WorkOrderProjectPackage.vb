' Data access for project work packages: it reads and writes the WorkPackage table through the
' shared DAOBase pipeline and adds custom action keys for detail lists, inventory lists and
' cancel-date updates. Settings gives the base class its schema, parent field, sort field and
' display keys at construction, and ManageCustomActionKey sends the extra keys to private methods.
' Methods pass data through the ModelState hash table, reading keys such as GUID and
' SearchController_SearchGroup and leaving results under DataSet or ReturnValue. Inserting
' packages also starts order creation for approved packages, and Friend helpers let other DAOs
' update package links or add missing assignment items inside their own connection and
' transaction.
Option Strict On
Option Explicit On
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table

''' <summary>
''' Behaviour that is not overridden or routed here falls through to DAOBase.
''' </summary>
Public Class WorkOrderProjectPackage
	Inherits DAOBase

	Public Sub New()
		' Settings is evaluated before the base constructor runs, so it has to be Shared and
		' cannot use instance state.
		MyBase.New(Settings)
	End Sub

	' Put category in dao to prevent multiple DAO definitions for the same table.
	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		Dim p_settings As DAOBaseHelper
		Dim p_workPackage As Schema.WorkPackage

		p_settings = New DAOBaseHelper(New Actions.WorkOrderProjectPackage, "Project Package")
		p_workPackage = New Schema.WorkPackage

		p_settings.SourceSchema = p_workPackage
		' By default lists are filtered on the ProjectGUID column; DoList switches this to
		' OrderGUID when the caller supplies an order id.
		p_settings.ParentGuidFieldName = p_workPackage.Fn(Schema.WorkPackage.Fields.ProjectGUID, False)
		' The sort field is named from the WorkPackageList view, not from the WorkPackage schema
		' used as SourceSchema.
		p_settings.PrimarySortField = View.WorkPackageList.Fields.DateEntered.ToString

		p_settings.Displays.InsertUpdate = "WorkOrderProjectPackage.InsertUpdate"
		p_settings.Displays.List = "WorkOrderProjectPackage.ListSelection"

		Return p_settings
	End Function
	''' <summary>
	''' Four action keys are handled here; any other key goes to the base, so the standard actions
	''' keep working.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
		Select Case p_modelState.ActionKey
			Case "WorkOrderProjectPackage.LIST.Details"
				Me.ListDetails(p_modelState)
			Case "WorkOrderProjectPackage.LIST.WithInventory"
				Me.Do_ListWithInventory(p_modelState)
			Case "WorkOrderProjectPackage.UPDATE.CancelDate"
				Me.UpdateWorkPackageListWithCancelDate(p_modelState)
			Case "WorkOrderProjectPackage.UPDATE.WOPortalRequestCancelDate"
				Me.UpdateWorkOrderPortalReqWithCancelDate(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub
	''' <summary>
	''' When OrderGUID is present, the list is filtered by work order instead of project: the parent
	''' field is switched and the order id is copied into GUID for the base list. The change to
	''' m_settings is never reset, so later DoList calls on the same instance also filter by
	''' OrderGUID.
	''' </summary>
	Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
		Dim field_OrderGuid As String

		field_OrderGuid = Schema.WorkPackage.Fields.OrderGUID.ToString

		If p_modelState.HashTable.Contains(field_OrderGuid) Then
			Dim workOrderGuid As Guid

			workOrderGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable(field_OrderGuid))
			Me.m_settings.ParentGuidFieldName = field_OrderGuid ' Note.  This is hack to be implemented in Actions but not now.  Actions expects Schema.WorkPackage.
			p_modelState.HashTable("GUID") = workOrderGuid
		End If
		MyBase.DoList(p_modelState)
	End Sub

	''' <summary>
	''' With a search group from the search controller, the details display is queried with that
	''' filter and the result is stored under DataSet; otherwise the base list runs with the Guid
	''' display key, ordered by Name.
	''' </summary>
	Private Sub ListDetails(p_modelState As Utilities.ModelState)
		Dim p_DisplayKey As String = View.PackageItemDetailList.Fields.Guid.ToString
		Dim field_GroupBySelection As String = "PackageOrderSelection.List.Details"
		Dim field_OrderBy As String = $"ORDER BY {View.PackageItemDetailList.Fields.Name.ToString}"

		If p_modelState.HashTable.Contains("SearchController_SearchGroup") Then
			Dim p_searchGroup As Utilities.Search.Group
			Dim ds As DataSet

			p_searchGroup = CType(p_modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)
			ds = Me.DoList_WithSearch(p_modelState, p_searchGroup, field_GroupBySelection)
			' Add, unlike the indexer, fails if DataSet is already present, so the model state
			' passed in must not hold one yet.
			p_modelState.HashTable.Add("DataSet", ds)
		Else
			MyBase.DoList(p_modelState, field_GroupBySelection, p_DisplayKey, field_OrderBy)
		End If
	End Sub
	''' <summary>
	''' Expects GUID to hold the work order id. It lists the order's packages, then the item details
	''' of those packages, and merges both into one DataSet joined by a relation.
	''' </summary>
	Private Sub Do_ListWithInventory(p_modelState As Utilities.ModelState)
		Dim workorderGuid As Guid
		Dim searchSimple As Utilities.Search.Group
		Dim ds As DataSet
		Dim dtPackages As DataTable
		Dim packageGuidList As List(Of Guid)
		Dim packageGuid As Guid

		workorderGuid = CType(p_modelState.HashTable("GUID"), Guid)
		' An AND group: the order filter always applies, and any user search is nested inside it,
		' so it can only narrow the result.
		searchSimple = New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
		searchSimple.AddItemToSearch(New Utilities.Search.Item(View.WorkPackageList.Fields.OrderGUID.ToString, "=", workorderGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
		If p_modelState.HashTable.Contains("SearchController_SearchGroup") Then
			searchSimple.AddGroupToSearch(CType(p_modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group))
		End If
		ds = Me.DoList_WithSearch(p_modelState, searchSimple, "WorkOrderProjectPackage.List")
		p_modelState.HashTable.Add("DataSet", ds)

		' Get just the packages from the search.
		packageGuidList = New List(Of Guid)
		dtPackages = ds.Tables("WorkPackageList")
		' Collects distinct package ids; for example, rows with packages A, A, B give the list [A,
		' B].
		For Each dr As DataRow In dtPackages.Rows
			packageGuid = IsItDBNull.GetGuid(dr(View.WorkPackageList.Fields.PackageGUID.ToString))
			If packageGuidList.Contains(packageGuid) = False Then
				packageGuidList.Add(packageGuid)
			End If
		Next

		' Second,  Do List of details for the packages.
		Dim searchDetails As New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])

		' Each package adds one GUID = item to the OR group, so the detail query returns items
		' that belong to any listed package.
		For Each eachPacakgeGuid As Guid In packageGuidList
			searchDetails.AddItemToSearch(New Utilities.Search.Item("GUID", "=", eachPacakgeGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
		Next
		' A separate model state keeps the details DataSet from colliding with the DataSet already
		' added to p_modelState.
		Dim newModelState As New Utilities.ModelState("WorkOrderProjectPackage.LIST.Details")
		newModelState.HashTable.Add("SearchController_SearchGroup", searchDetails)
		ListDetails(newModelState)
		' ds was already stored under DataSet above, so merging into it here changes what the
		' caller receives.
		Dim detailDS As DataSet = CType(newModelState.HashTable("DataSet"), DataSet)

		' Third, Merge the two datasets.
		ds.Merge(detailDS)

		' The relation links each package row to its detail rows (PackageGUID to GUID) without
		' creating constraints, because the last argument is False. It is added only when detail
		' rows exist; an ArgumentException from adding it is ignored, and the merged data comes
		' back without the relation.
		Try
			Dim dtDetails As DataTable = ds.Tables("PackageItemDetailList")
			Dim dtwPackages As DataTable = ds.Tables("WorkPackageList")
			If dtDetails.Rows.Count > 0 Then
				ds.Relations.Add("PackageToItems", dtwPackages.Columns(View.WorkPackageList.Fields.PackageGUID.ToString), dtDetails.Columns("GUID"), False)
			End If

		Catch exp As ArgumentException
			' ignore.
		End Try

	End Sub


	''' <summary>
	''' Replaces the DataSet from the base insert-begin with the package selection list, ordered by
	''' package name and then action, and appends the base's first table (the empty package) to it.
	''' The base DataSet is removed first so DoList can store its own under the same key.
	''' </summary>
	Protected Overrides Sub DoInsertBegin(p_modelState As Utilities.ModelState)
		Dim ds As DataSet
		MyBase.DoInsertBegin(p_modelState)

		' We will not return the datsset to the caller.  We markup the 
		' structure with extra fields later.
		ds = CType(p_modelState.HashTable("DataSet"), DataSet)
		p_modelState.HashTable.Remove("DataSet")
		Dim dtPackages As DataTable = ds.Tables(0)  ' Keep the empty package.
		' A DataTable can belong to only one DataSet, so it is detached here before Tables.Add
		' puts it in the new one.
		ds.Tables.RemoveAt(0)
		MyBase.DoList(p_modelState, "PackageOrderSelection.List", Nothing, "ORDER BY " & View.PackageOrderSelectionList.Fields.Package_Name.ToString & "," & View.PackageOrderSelectionList.Fields.Package_Action.ToString)
		ds = CType(p_modelState.HashTable("DataSet"), DataSet)
		ds.Tables.Add(dtPackages)	' add the package table back to the list.
	End Sub
	''' <summary>
	''' Reads the package Guid and cancel date from hash-table keys named by the view's Fn field
	''' names, builds a parameterised UPDATE against the view, and stores the affected row count
	''' under ReturnValue.
	''' </summary>
	Private Sub UpdateWorkPackageListWithCancelDate(p_modelState As Utilities.ModelState)
		Dim workPackageListStruct As New View.WorkPackageList
		Dim workPackageGuid As Guid
		Dim workOrderGuid As Guid
		Dim cancelDate As Date
		Dim dh As DAOHelper
		Dim dCommand As DAOHelper.DAOCommandBuilder
		Dim cmd As System.Data.Common.DbCommand

		workPackageGuid = CType(p_modelState.HashTable(workPackageListStruct.Fn(View.WorkPackageList.Fields.Guid, False)), Guid)
		workOrderGuid = CType(p_modelState.HashTable(workPackageListStruct.Fn(View.WorkPackageList.Fields.OrderGUID, False)), Guid)
		cancelDate = CDate(p_modelState.HashTable(workPackageListStruct.Fn(View.WorkPackageList.Fields.Cancel_Package_Date, False)))

		' Unlike the delete path, this helper gets no transaction or connection.
		dh = New DAOHelper(Nothing, Nothing, Nothing)
		dCommand = New DAOHelper.DAOCommandBuilder(dh)

		dCommand.AddRawSQLText("UPDATE ")
		dCommand.AddRawSQLText(workPackageListStruct.ViewName)
		dCommand.AddRawSQLText(" SET ")
		dCommand.AddSQLExpression(workPackageListStruct.Fn(View.WorkPackageList.Fields.Cancel_Package_Date, False), "=", cancelDate, DbType.Date)
		dCommand.AddRawSQLText(" WHERE ")
		dCommand.AddSQLExpression(workPackageListStruct.Fn(View.WorkPackageList.Fields.Guid, False), "=", workPackageGuid, DbType.Guid)
		cmd = dCommand.BuildDbCommand(True)

		Try
			' A failure is rethrown wrapped, with the original exception kept as the inner
			' exception.
			p_modelState.HashTable("ReturnValue") = dh.DB.ExecuteNonQuery(cmd)
		Catch e As Exception
			Throw New Exception(e.Message, e)
		End Try
	End Sub

	''' <summary>
	''' Puts a cancellation line in front of the work order description. For example, if the
	''' existing description is "Old text", the new one is "Work Package cancelled on: " plus the
	''' date, a line break, then "Old text". Here the cancel date key is the field enum name, not
	''' the Fn name used by the package update.
	''' </summary>
	Private Sub UpdateWorkOrderPortalReqWithCancelDate(p_modelState As Utilities.ModelState)
		Dim workOrderHeaderStruct As New View.WorkOrderHeader
		Dim workOrderGuid As Guid
		Dim cancelDate As Date
		Dim wopDescription As String
		Dim dt As DataTable

		workOrderGuid = CType(p_modelState.HashTable("GUID"), Guid)
		cancelDate = CDate(p_modelState.HashTable(View.WorkPackageList.Fields.Cancel_Package_Date.ToString))
		wopDescription = String.Empty

		dt = WorkOrder.GetWorkOrderHeader(workOrderGuid)
		wopDescription = "Work Package cancelled on: " & cancelDate.ToString & vbCrLf
		' Rows(0) requires the header query to have returned a row for the order.
		wopDescription &= IsItDBNull.GetString(dt.Rows(0)(workOrderHeaderStruct.Fn(View.WorkOrderHeader.Fields.Description)), False)
		WorkOrder.DoUpdate_WODesc(workOrderGuid, String.Empty, wopDescription)
	End Sub
	''' <summary>
	''' Runs the base insert and then order creation. On any failure ReturnValue is removed, so the
	''' caller cannot read a result from a partial insert, and the error is rethrown as "Failed to
	''' insert packages" with the cause inside.
	''' </summary>
	Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
		Dim ds As DataSet
		Dim workpackageGuid As Guid

		ds = CType(p_modelState.HashTable("DataSet"), DataSet)
		' Requires at least one row in the first table; this read is outside the Try, so an error
		' here is not wrapped.
		workpackageGuid = GuidHelper.ObjectToGuid(ds.Tables(0).Rows(0)(Schema.WorkPackage.Fields.ProjectGUID.ToString))
		Try
			Try
				MyBase.DoInsert(p_modelState)
				Me.DoInsert_ManageOrderCreation(p_modelState)
			Catch e As Exception
				Throw New Exception(e.Message, e)
			Finally
			End Try
		Catch exp As Exception
			If p_modelState.HashTable.Contains("ReturnValue") Then
				p_modelState.HashTable.Remove("ReturnValue")
			End If
			Throw New Exception("Failed to insert packages", exp)
		End Try

	End Sub

	' This method should be placed in the Workorder or WorkorderITem class.
	Private Sub DoInsert_ManageOrderCreation(p_modelState As Utilities.ModelState)
		' Runs after the packages are inserted. It lists every package of the project, keeps the
		' approved ones and, if any remain, asks PortalRequest and WorkOrderMain to create orders
		' from them. It stops early when the inserted table is empty or nothing is approved.
		Dim ds As DataSet
		Dim dtSelection As DataTable
		Dim projectGuid As Guid
		Dim msProject As Utilities.ModelState
		Dim wpsDataTable As DataTable
		Dim wpsDataTableApproved As DataTable
		Dim orderDS As DataSet
		Dim dh As DAOHelper
		Dim rootWorkProject As Guid

		ds = CType(p_modelState.HashTable("DataSet"), DataSet)
		dtSelection = ds.Tables(0)
		If dtSelection.Rows.Count = 0 Then
			Exit Sub
		End If

		projectGuid = CType(dtSelection.Rows(0)(Schema.WorkPackage.Fields.ProjectGUID.ToString), Guid)
		msProject = New Utilities.ModelState(String.Empty)
		msProject.HashTable("GUID") = projectGuid
		' This is the class's own DoList override; msProject has no OrderGUID key, so the list is
		' filtered by the project parent field.
		DoList(msProject)
		wpsDataTable = CType(msProject.HashTable("DataSet"), DataSet).Tables(0)
		' Clone copies only the schema, so the approved table starts empty with matching columns
		' and ImportRow can copy rows into it.
		wpsDataTableApproved = wpsDataTable.Clone
		orderDS = New DataSet
		orderDS.Tables.Add(wpsDataTableApproved)
		' The full, unfiltered package list goes back to the caller under DataTable.
		p_modelState.HashTable("DataTable") = wpsDataTable
		dh = New DAOHelper(Nothing, Nothing, Nothing)
		rootWorkProject = GuidHelper.ObjectToGuid(Me.ExecuteScalarByRecord(dh, "WorkProject", Schema.WorkProject.Fields.OrderGUID.ToString, projectGuid, "GUID", False))
		For Each dr As DataRow In wpsDataTable.Rows
			' Whether a package counts as approved is decided by
			' WorkPackageList.IsPackageApproved.
			If Schema.View.WorkPackageList.IsPackageApproved(dr) Then
				wpsDataTableApproved.ImportRow(dr)
			End If
		Next
		If wpsDataTableApproved.Rows.Count = 0 Then
			Exit Sub
		End If
		Dim msCreateWorkorder As Utilities.ModelState = New Utilities.ModelState(String.Empty)
		' orderDS carries only approved packages. The same model state goes through
		' DoSelectProject and then CreateOrdersFromProject, so whatever the first call adds is
		' visible to the second.
		msCreateWorkorder.HashTable("SecondaryDataset") = orderDS
		msCreateWorkorder.HashTable("GUID") = projectGuid
		Dim portalReq As New PortalRequest
		portalReq.DoSelectProject(msCreateWorkorder, Me.m_UserPrivs)

		Dim workorderMAin As New WorkOrderMain
		workorderMAin.CreateOrdersFromProject(msCreateWorkorder, Me.m_UserPrivs)
		' Copied back only when order creation produced a selection list.
		If msCreateWorkorder.HashTable.Contains("WorkPackageSelectionList") Then
			p_modelState.HashTable("WorkPackageSelectionList") = msCreateWorkorder.HashTable("WorkPackageSelectionList")
		End If

	End Sub
	Private Function IsApproved(rmStatus As Schema.WorkProjectRMApproval.ApprovalStatus) As Boolean
		' Undefined is treated as approved, the same as Approved; any other status returns False.
		If rmStatus = Schema.WorkProjectRMApproval.ApprovalStatus.Approved OrElse rmStatus = Schema.WorkProjectRMApproval.ApprovalStatus.Undefined Then
			Return True
		End If
		Return False
	End Function
	Protected Overrides Sub DoDelete(p_ModelState As Utilities.ModelState)
		Dim ds As DataSet

		ds = CType(p_ModelState.HashTable("DataSet"), DataSet)
		MyBase.DoDelete(p_ModelState)
	End Sub

	''' <summary>
	''' Deletes each row of the first table by its original GUID, using one parameterised command
	''' reused for every row on this DAO's connection and transaction. The Original version is read
	''' because rows marked Deleted no longer expose current values.
	''' </summary>
	Protected Overrides Function DoDelete_FromDataset_Execute(p_ModelState As Utilities.ModelState, displayHelper As DisplayBuilderHelper, dsDataToDelete As DataSet, displayKey As String) As Boolean
		Dim daohelp As DAOHelper
		Dim deletecommand As DAOHelper.DAOCommandBuilder
		Dim dscWorkPackage As Schema.WorkPackage
		Dim resultCount As Integer

		daohelp = New DAOHelper(Nothing, Transaction, Connection)
		deletecommand = New DAOHelper.DAOCommandBuilder(daohelp)

		dscWorkPackage = New Schema.WorkPackage
		deletecommand.AddRawSQLText("DELETE FROM ")
		deletecommand.AddRawSQLText(dscWorkPackage.TableName)
		deletecommand.AddRawSQLText(" WHERE ")
		' The command's single parameter is set from each row below before the command runs.
		deletecommand.AddSQLExpression(dscWorkPackage.Fn(Schema.WorkPackage.Fields.Guid, False), "=", Guid.NewGuid, DbType.Guid)

		Using cmd As System.Data.Common.DbCommand = deletecommand.BuildDbCommand(True)
			cmd.Connection = Me.Connection
			cmd.Transaction = Me.Transaction
			For Each dr As DataRow In dsDataToDelete.Tables(0).Rows
				cmd.Parameters(0).Value = dr("GUID", DataRowVersion.Original)
				resultCount = cmd.ExecuteNonQuery
			Next
		End Using

		' Returns True whatever number of rows each DELETE affected.
		Return True

	End Function

	''' <summary>
	''' Links a package to an order by setting its OrderGUID through the caller's DAOHelper, and
	''' returns the affected row count, which is 0 when no package has that Guid.
	''' </summary>
	Friend Function UpdateOrderGuidInPackage(ByVal p_daoHelper As DAOHelper, workPackageGUID As Guid, ByVal orderGuid As Guid) As Integer
		Dim dcommand As DAOHelper.DAOCommandBuilder
		Dim _cmd As System.Data.Common.DbCommand
		Dim result As Integer

		dcommand = New DAOHelper.DAOCommandBuilder(p_daoHelper)
		dcommand.AddRawSQLText("UPDATE ")
		dcommand.AddRawSQLText("WorkPackage")
		dcommand.AddRawSQLText(" SET ")
		dcommand.AddSQLExpression(Schema.WorkPackage.Fields.OrderGUID.ToString, "=", orderGuid, DbType.Guid)
		dcommand.AddRawSQLText(" WHERE ")
		dcommand.AddSQLExpression(Schema.WorkPackage.Fields.Guid.ToString, "=", workPackageGUID, DbType.Guid)
		_cmd = dcommand.BuildDbCommand(True)
		result = p_daoHelper.DB.ExecuteNonQuery(_cmd)

		Return result
	End Function
	''' <summary>
	''' Sets the package column named by recordField to recordGuid; for example, OrderGUID gives
	''' "UPDATE WorkPackage SET OrderGUID = value WHERE Guid = package". It runs on the supplied
	''' connection and transaction, so it joins the caller's unit of work.
	''' </summary>
	Friend Function UpdateAssignmentAssocInPackage(workPackageGuid As Guid, recordGuid As Guid, recordField As Schema.WorkPackage.Fields, p_daoHelper As DAOHelper, p_connection As System.Data.Common.DbConnection, p_transaction As System.Data.Common.DbTransaction) As Integer
		Dim dcommand As DAOHelper.DAOCommandBuilder
		Dim _cmd As System.Data.Common.DbCommand
		Dim result As Integer

		dcommand = New DAOHelper.DAOCommandBuilder(p_daoHelper)
		dcommand.AddRawSQLText("UPDATE ")
		dcommand.AddRawSQLText("WorkPackage")
		dcommand.AddRawSQLText(" SET ")

		dcommand.AddSQLExpression(recordField.ToString, "=", recordGuid, DbType.Guid)
		dcommand.AddRawSQLText(" WHERE ")
		dcommand.AddSQLExpression(Schema.WorkPackage.Fields.Guid.ToString, "=", workPackageGuid, DbType.Guid)
		_cmd = dcommand.BuildDbCommand(True)
		_cmd.Connection = p_connection
		_cmd.Transaction = p_transaction

		result = _cmd.ExecuteNonQuery()

		Return result
	End Function

	''' <summary>
	''' Loads the package linked to the work order through Dtos and sets its SetMainGUID. Returns
	''' False only when the update throws; when no package is linked it returns True without
	''' writing.
	''' </summary>
	Friend Function AddSetMainToWorkPackage(workOrderId As Guid, setMainGuid As Guid, siteId As Guid) As Boolean
		Dim packageDtos = New Dtos(workOrderId)
		If packageDtos.Package IsNot Nothing Then
			packageDtos.Package.SetMainGUID = setMainGuid
			Try
				packageDtos.UpdatePackage()
			Catch exp As Exception
				Return False
			End Try
		End If
		Return True
	End Function

	' PWY-1060  Allow the system to ensure that assigned possible equipment or services will populate when a resupply service task is added. 
	' Refactored to run from a server action.
	Friend Sub AddMissingPackagesToAssignment(p_modelState As Utilities.ModelState, p_userPrivs As CAIRS.Common.Privileges, siteGuid As Guid, p_cnx As System.Data.Common.DbConnection, p_trans As System.Data.Common.DbTransaction)
		' Creates an assigned equipment or service row for each item of the package's
		' configuration package. It does nothing when the package Guid is empty or the package
		' already has assigned items. The DAO uses the caller's connection and transaction until
		' Finally clears them.
		Try
			Dim assignmentGUID As Guid
			Dim packageGuid As Guid
			Dim dh As DAOHelper
			Dim esiAssignedListView As View.EquipmentServiceItemAssignedList
			Dim msPackage As Utilities.ModelState
			Dim dtPackage As DataTable
			Dim packageOrderGUID As Guid
			Dim packageOrderValue As Object
			Dim modelState As Utilities.ModelState
			Dim cpItems As ConfigurationPackageItems
			Dim cpItemsModelState As Utilities.ModelState
			Dim daoEsi As EquipmentServiceAssignedItem
			Dim esiTable As DataTable
			Dim cpTable As DataTable

			' Set first, because every DAO call below is given these privileges.
			Me.m_UserPrivs = p_userPrivs
			assignmentGUID = CType(p_modelState.HashTable("BilledAssignment_GUID"), Guid)
			packageGuid = CType(p_modelState.HashTable("WorkOrder_PackageGUID"), Guid)
			If packageGuid = Guid.Empty Then
				Exit Sub
			End If
			Connection = p_cnx
			Transaction = p_trans
			dh = New DAOHelper(Nothing, Nothing, Nothing)
			esiAssignedListView = New View.EquipmentServiceItemAssignedList
			' Stops when any assigned item already points at this package, so running the action
			' again adds no duplicates.
			If (Me.RecordInUse(dh, packageGuid, esiAssignedListView.ViewName, esiAssignedListView.Fn(Schema.EquipmentServiceAssignedItem.Fields.WorkPackageGUID, False))) = True Then
				Exit Sub
			End If
			msPackage = New Utilities.ModelState(String.Empty)
			msPackage.HashTable("GUID") = packageGuid
			Me.DoSelect(msPackage)
			dtPackage = CType(msPackage.HashTable("DataSet"), DataSet).Tables(0)
			' Rows(0) requires the package to exist; its ConfigPackageGUID picks the configuration
			' items to copy, and its OrderGUID is copied onto each new row.
			packageOrderGUID = CType(dtPackage.Rows(0)(Schema.WorkPackage.Fields.ConfigPackageGUID.ToString), Guid)
			packageOrderValue = dtPackage.Rows(0)(Schema.WorkPackage.Fields.OrderGUID.ToString)
			modelState = New Utilities.ModelState(String.Empty)
			modelState.HashTable("GUID") = packageOrderGUID
			cpItems = New ConfigurationPackageItems
			cpItems.DoListForServerAction(modelState, Me.m_UserPrivs, p_cnx, p_trans)
			cpItemsModelState = New Utilities.ModelState(String.Empty)
			cpItemsModelState.HashTable("GUID") = Guid.Empty
			daoEsi = New EquipmentServiceAssignedItem
			' Listing with Guid.Empty supplies the assigned-list table structure that new rows are
			' added to; the same model state is later passed to DoInsertFromServer.
			daoEsi.DoListForServerAction(cpItemsModelState, Me.m_UserPrivs, p_cnx, p_trans)
			esiTable = CType(cpItemsModelState.HashTable("DataSet"), DataSet).Tables(0)
			cpTable = CType(modelState.HashTable("DataSet"), DataSet).Tables(0)
			For Each drConfigPackageItem As DataRow In cpTable.Rows
				Dim drNewEsi As DataRow = esiTable.NewRow
				Dim equipOrService_Item_GUID As Object = drConfigPackageItem(Schema.ConfigurationPackageItems.Fields.EquipmentServiceItemGUID.ToString)
				' The configuration item's PackageGUID serves as both the contract line and the
				' config line Guid on the new row.
				Dim contract_LineGUID As Guid = CType(drConfigPackageItem(Schema.ConfigurationPackageItems.Fields.PackageGUID.ToString), Guid)
				Dim requestedQty As Object = drConfigPackageItem(Schema.ConfigurationPackageItems.Fields.Quantity_Needed.ToString)

				' Populate Data Set With Values From Work Package
				drNewEsi(esiAssignedListView.Fn(Schema.EquipmentServiceAssignedItem.Fields.Guid, False)) = Guid.NewGuid
				drNewEsi(esiAssignedListView.Fn(Schema.EquipmentServiceAssignedItem.Fields.WorkOrderGUID, False)) = assignmentGUID
				drNewEsi(esiAssignedListView.Fn(Schema.EquipmentServiceAssignedItem.Fields.WorkPackageGUID, False)) = packageGuid
				drNewEsi(esiAssignedListView.Fn(Schema.EquipmentServiceAssignedItem.Fields.PackageOrder, False)) = packageOrderValue
				drNewEsi(esiAssignedListView.Fn(Schema.EquipmentServiceAssignedItem.Fields.Quantity, False)) = requestedQty
				' PWY-1370 - misc equip does not get assigned here properly because item is empty.
				drNewEsi(esiAssignedListView.Fn(Schema.EquipmentServiceAssignedItem.Fields.DateRequested, False)) = Date.Now.Date
				drNewEsi(esiAssignedListView.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.SystemAssignmentType)) = Guid.Empty
				drNewEsi(esiAssignedListView.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.ContractLineGuid)) = contract_LineGUID
				drNewEsi(esiAssignedListView.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.ConfigLineGuid)) = contract_LineGUID
				drNewEsi(esiAssignedListView.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.SiteGUID)) = siteGuid
				drNewEsi(esiAssignedListView.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.sampleContractLineItem)) = True
				drNewEsi(esiAssignedListView.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.ItemSelected)) = False
				drNewEsi(esiAssignedListView.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.cmbItemSelected)) = 0
				drNewEsi(esiAssignedListView.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.InvPolicy_Item)) = daoEsi.GetInventoryPolicyForEquipment(dh, contract_LineGUID, Guid.Empty)
				' When the configuration item names no equipment or service, the first entry of
				' the site's dropdown for that contract line is used instead.
				If GuidHelper.IsGuidValueEmpty(equipOrService_Item_GUID) Then
					Dim esiItemModelState As Utilities.ModelState
					Dim valueField As String
					Dim itemsDt As DataTable

					' Get Equipment or Service from Contract_Line
					esiItemModelState = New Utilities.ModelState(String.Empty)
					valueField = View.EquipmentServiceItemAssignedList.AdditionalFields.ContractLineGuid.ToString
					esiItemModelState.HashTable(valueField) = contract_LineGUID
					esiItemModelState.HashTable(View.EquipmentServiceItemAssignedList.AdditionalFields.SiteGUID.ToString) = siteGuid
					daoEsi.GetDropdown_ForServerAction(esiItemModelState, Me.m_UserPrivs)
					itemsDt = CType(esiItemModelState.HashTable("DataSet"), DataSet).Tables(0)
					If itemsDt.Rows.Count > 0 Then
						equipOrService_Item_GUID = itemsDt.Rows(0).Item("ValueKEY")
					End If
				End If
				' If the item is still empty, a warning is recorded and the row is skipped; NewRow
				' alone does not put a row in the table.
				If GuidHelper.IsGuidValueEmpty(equipOrService_Item_GUID) Then
					Me.AddWarningToModelState(p_modelState, "Failed to add an equipment or service because no items were available.")
					Continue For
				End If
				drNewEsi(esiAssignedListView.Fn(Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, False)) = equipOrService_Item_GUID

				esiTable.Rows.Add(drNewEsi)
			Next
			' Inserts only when at least one row was added.
			If esiTable.Rows.Count > 0 Then
				daoEsi.DoInsertFromServer(cpItemsModelState, Me.m_UserPrivs, p_cnx, p_trans) 'PWY-1060
			End If
		Catch exp As Exception
			' Rethrown wrapped with the original as the inner exception; Finally still clears
			' Connection and Transaction.
			Throw New Exception(exp.Message, exp)
		Finally
			Connection = Nothing
			Transaction = Nothing
		End Try
	End Sub

	''' <summary>
	''' Lazily loads and caches the work order and its package by order id. Each property queries
	''' only while its cached value is Nothing, so a lookup that found nothing is tried again on the
	''' next access.
	''' </summary>
	Public Class Dtos
		Private _orderID As Guid
		Private _workOrder As DTO.Table.WorkOrderMain.DTOBasic
		Private _package As DTO.Table.WorkPackage.DTOBasic

		Public Sub New(workOrderId As Guid)
			_orderID = workOrderId
		End Sub
		Public ReadOnly Property WorkOrder As DTO.Table.WorkOrderMain.DTOBasic
			Get
				If _workOrder Is Nothing Then
					Using cmd As StandardLoadSingle(Of DTO.Table.WorkOrderMain.DTOBasic) = New StandardLoadSingle(Of DTO.Table.WorkOrderMain.DTOBasic)
						_workOrder = cmd.TryLoadDataByGuid(_orderID)
					End Using
				End If
				Return _workOrder
			End Get
		End Property
		Public ReadOnly Property Package As DTO.Table.WorkPackage.DTOBasic
			Get
				If _package Is Nothing Then
					Dim search As ArgsBaseQueryInfo
					search = ArgsBaseQueryInfo.NewWithLists
					' Matches packages on OrderGUID; TryLoadFirst keeps only the first match when
					' an order has several.
					search.SearchGroup.AddItemToSearch(New Utilities.Search.Item("OrderGUID", "=", _orderID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
					Using cmd As StandardLoadByCriteria(Of DTO.Table.WorkPackage.DTOBasic) = New StandardLoadByCriteria(Of DTO.Table.WorkPackage.DTOBasic)(search)
						_package = cmd.TryLoadFirst
					End Using
				End If
				Return _package
			End Get
		End Property
		''' <summary>
		''' Updates the cached package; if Package has not been read yet, the property loads it
		''' first.
		''' </summary>
		Public Sub UpdatePackage()
			Using cmd As StandardUpdate(Of DTO.Table.WorkPackage.DTOBasic) = New StandardUpdate(Of DTO.Table.WorkPackage.DTOBasic)
				cmd.Update(Me.Package)
			End Using
		End Sub
	End Class

End Class
