' Creates work orders and trouble tickets for the WorkOrderMain data access class, and holds the
' workflow building, workflow repair, single-record load, adjustable update and portal-request
' update that go with it. An insert takes the first order row from the model state's "DataSet"
' entry and fills in its order number and TCO guid. It writes the row through
' DisplayBuilderHelper, then may link a work package, stamps the new work order guid onto one
' related component record, applies the workflow and logs activity. Workflow application picks the
' old field-based builders or the new component-based ones depending on whether the old
' workflow-field table holds any rows, then adds a related billed assignment. A separate region
' maps a component type to its billed-assignment association table and reads the billed assignment
' guid stored for a record.
Option Strict On
Option Explicit On
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.WorkOrders.woDataComponents
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers.Table.WorkOrder
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.WorkOrders

Partial Public Class WorkOrderMain
	Inherits DAOBase

#Region "Bad Billed Assignment Reference in RelatedRecords to BilledAssignment - Bug Fix"
	''' <summary>
	''' In version 4.0.10.21258 a bug was introduced that mucked up the billed assignment guids stored in the data.
	''' Part of the damage was the replacing of the real billed assignment (work order type) with a dummy one created
	''' on the GetSlot.GeneralInfo.aspx page.  The order origin numbers were reused and caused the damage when the page
	''' list information results were not filtered to subset of real billed assignments.  The duplicate for order origin
	''' number and with a dummy record were selected causing the fix to use a dummy instead of the real one.  This fix
	''' restores the real billed assignment guid that should be in the data.  When the bug is fixed who knows what gets saved in the new drops.
	''' </summary>
	Friend Function FixBilledAssignment__GetBilledAssignmentGUID(ByVal componentType As woDataComponents.componentType, ByVal recordGUID As Guid) As Guid

		' Each component type that has a billed-assignment association table goes to the shared
		' lookup with that table's schema object. ESTACareSquadOrderAssoc, Cell_Phone, Set_Device,
		' SetRelocateAssoc and SetReactivateAssoc have no such table and return Guid.Empty
		' directly.
		Select Case componentType
			Case componentType.Account
				Return FixBilledAssignment__GetBilledAssignmentGUID_ByType(recordGUID, New BilledAssignmentBACAssoc)
			Case componentType.ESTACareSquadOrderAssoc
				Return Guid.Empty
			Case componentType.Cell_Phone
				Return Guid.Empty
			Case componentType.Circuit
				Return FixBilledAssignment__GetBilledAssignmentGUID_ByType(recordGUID, New BilledAssignmentCircuitAssoc)
			Case componentType.General
				Return FixBilledAssignment__GetBilledAssignmentGUID_ByType(recordGUID, New BilledAssignmentGeneralTaskAssoc)
			Case componentType.Set_Device
				Return Guid.Empty
			Case componentType.Subscriber
				Return FixBilledAssignment__GetBilledAssignmentGUID_ByType(recordGUID, New BilledAssignmentSubscriberAssoc)
			Case componentType.Land_Radio
				Return FixBilledAssignment__GetBilledAssignmentGUID_ByType(recordGUID, New BilledAssignmentLandRadioAssoc)
			Case componentType.SetRelocateAssoc
				Return Guid.Empty
			Case componentType.SetReactivateAssoc
				Return Guid.Empty
			Case componentType.Hardware
				Return FixBilledAssignment__GetBilledAssignmentGUID_ByType(recordGUID, New BilledAssignmentHardwareAssoc)
			Case componentType.Standard_Set_Device
				Return FixBilledAssignment__GetBilledAssignmentGUID_ByType(recordGUID, New BilledAssignmentStandardSetDeviceAssoc)
			Case componentType.Bulk_Import_Project
				Return FixBilledAssignment__GetBilledAssignmentGUID_ByType(recordGUID, New BilledAssignmentBulkImportProjectAssoc)

			' An unlisted component type fails the assertion in debug builds and returns
			' Guid.Empty otherwise, so callers must already treat Guid.Empty as "no billed
			' assignment".
			Case Else
				Debug.Assert(False)
				Return Guid.Empty
		End Select

	End Function
	''' <summary>
	''' Unpacks a related-records field value into its component type and record guid and defers to
	''' the type-based overload above.
	''' </summary>
	Private Function FixBilledAssignment__GetBilledAssignmentGUID(ByVal relateValue As Helpers.Table.WorkOrder.RelatedRecords.IFieldValueClass) As Guid

		Return FixBilledAssignment__GetBilledAssignmentGUID(relateValue.ComponentType, relateValue.RecordGUID)

	End Function
	''' <summary>
	''' The schema object supplies the association table name, the billed-assignment guid column and
	''' the record guid column, so one scalar query serves every association type. It returns the
	''' billed-assignment column of the row whose record column equals recordGuid.
	''' </summary>
	Private Function FixBilledAssignment__GetBilledAssignmentGUID_ByType(ByVal recordGuid As Guid, ByVal schAssoc As IClsBilledAssignmentAssociationSchema) As System.Guid
		Dim biassigguid = Utilities.GuidHelper.ObjectToGuid(ExecuteScalarByRecord(schAssoc.TableName, schAssoc.BilledAssignmentGUIDFieldName, recordGuid, schAssoc.RecordGuidFieldName, True))
		Return biassigguid

	End Function
#End Region

#Region " DoCustomers' reporting code "
	' Since:  1.429   4/1/08
	Private Sub DoGenerateCustomReportGetData(ByVal p_modelState As Utilities.ModelState)

		' All gathering is delegated to CustomReport.WorkOrder, which is given this DAO instance
		' and the caller's model state.
		Dim gatherData As New CustomReport.WorkOrder(Me, p_modelState)
		gatherData.GatherReportData()						' Gather the working data

	End Sub 'DoGenerateCustomReportGetData

#End Region

#Region " Tiberend WorkOrder Insert "

	''' <summary>
	''' checks which changes need to be made to the ModelState before inserting data into the WorkOrderMain table
	''' this can include creating an order number or retrieving a general order guid from an order number.
	''' </summary>
	''' <param name="p_modelState"></param>
	''' <remarks></remarks>
	Protected Overrides Sub DoInsertBegin(p_modelState As Utilities.ModelState)
		' These base-class hooks only forward to the private implementations, so changes to
		' insert, update or list behaviour belong in the Do_ methods.
		Do_InsertBegin(p_modelState)
	End Sub

	Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
		Do_Insert(p_modelState)
	End Sub

	Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
		Do_Update(p_modelState)
	End Sub

	Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
		Do_List(p_modelState)
	End Sub

	''' <summary>
	''' Trouble-ticket style insert that always generates the order number. The component type
	''' defaults to Trouble_Ticket unless the model state supplies an AutoNumber Component value,
	''' and the optional Prefix and "Bad" entries are passed on to CreateAutomaticOrderNumber.
	''' Unlike Do_Insert it does no empty-dataset check, work package link or activity log. It runs
	''' the workflow inline, without the work-center count check or the billed-assignment step.
	''' </summary>
	Private Sub Do_TTInsert(ByVal p_modelState As Utilities.ModelState)
		Dim schWOM As New Common.Schema.WorkOrderMain
		Dim schWOView As New View.WorkOrderAdjustable
		' WorkFlowGUID is required: a missing entry makes ToString throw, and text that is not a
		' guid makes the Guid constructor throw, before anything is written.
		Dim WorkFlowGUID As New Guid(p_modelState.HashTable("WorkFlowGUID").ToString)

		' Determine if we should generate the automatic order number
		Dim displayHelper As DisplayBuilderHelper = New DisplayBuilderHelper()
		Dim orderDs As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
		' Only the first row of the WorkOrderMain table is used; any further rows are ignored.
		Dim orderDr As DataRow = orderDs.Tables(schWOM.TableName).Rows(0)
		Dim PreFix As String = ""
		Dim number As String
		Dim parseOrder As Boolean = False
		Dim AutoNumberType As Unique.DTO.Table.AutoNumberSchema.Component = Unique.DTO.Table.AutoNumberSchema.Component.Trouble_Ticket

		If p_modelState.HashTable.Contains(Unique.CAIRS.Common.Schema.AutoNumberSchema.Fields.Component.ToString()) Then
			AutoNumberType = CType(p_modelState.HashTable(Unique.CAIRS.Common.Schema.AutoNumberSchema.Fields.Component.ToString()), Unique.DTO.Table.AutoNumberSchema.Component)
		End If
		If p_modelState.HashTable.Contains(Unique.CAIRS.Common.Schema.AutoNumberSchema.Fields.Prefix.ToString()) Then
			PreFix = CType(p_modelState.HashTable(Unique.CAIRS.Common.Schema.AutoNumberSchema.Fields.Prefix.ToString()), String)
		End If
		If p_modelState.HashTable.Contains("Bad") Then
			parseOrder = CType(p_modelState.HashTable("Bad"), Boolean)
		End If
		Dim OrgGUID As Guid = GuidHelper.ObjectToGuid(orderDr(schWOM.Fn(Common.Schema.WorkOrderMain.Fields.OrganizationGUID, False)))
		' The generated number always overwrites whatever Order_Number the caller sent, including
		' a hand-typed one.
		number = CreateAutomaticOrderNumber(AutoNumberType, OrgGUID, PreFix, parseOrder)

		orderDr(schWOM.Fn(Common.Schema.WorkOrderMain.Fields.Order_Number, False)) = number


		' Validate if NPA or NXX has to be obtained from db
		Dim fldServiceNpa As String = Common.Schema.WorkOrderMain.Fields.GeneralTaskNPA.ToString
		Dim webLineOut As String = Common.Schema.WorkOrderMain.Fields.TCOGuid.ToString
		' The guid read from the GeneralTaskNPA column is the key for the TCO lookup below; both
		' values pass through ObjectToGuid before they are compared with Guid.Empty.
		Dim idSubscriberArea As Guid = GuidHelper.ObjectToGuid(orderDr.Item(fldServiceNpa))
		Dim idSubscriberCo As Guid = GuidHelper.ObjectToGuid(orderDr.Item(webLineOut))

		' When a telco guid is supplied, but no noc guid, query the noc guid based on the telco guid
		If (idSubscriberArea <> Guid.Empty) AndAlso (idSubscriberCo = Guid.Empty) Then
			Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
			idSubscriberCo = GuidHelper.ObjectToGuid(ExecuteScalarByRecord(dao, "SubscribersTCOResolved", View.SubscribersTCOResolved.AdditionalFields.TCOGuidResolved.ToString(), idSubscriberArea, "GUID", False))
			If idSubscriberCo <> Guid.Empty Then
				orderDr.Item(webLineOut) = idSubscriberCo
			End If
		End If
		' The row is written with the "WorkOrderMain.InsertUpdate" definition, so all row edits
		' above must happen before this call.
		Dim okReturn As Boolean = displayHelper.InsertDataForDisplay(orderDs, "WorkOrderMain.InsertUpdate")

		' The new order's GUID is read back from the dataset's first row, so that row must hold a
		' Guid in this column by now or the cast throws.
		Dim WorkOrderGUID As Guid = CType(orderDs.Tables(0).Rows(0).Item(schWOM.Fn(Common.Schema.WorkOrderMain.Fields.GUID, False)), Guid)
		' The GeneralTaskGUID column named by the adjustable view must hold a Guid; a DBNull value
		' makes this CType cast throw.
		Dim geoTaskGUID As Guid = CType(orderDs.Tables(0).Rows(0).Item(schWOView.Fn(View.WorkOrderAdjustable.Fields.GeneralTaskGUID)), Guid)

		' Add any component relate records
		If p_modelState.HashTable("WorkOrder_Component") IsNot Nothing Then
			Dim component As WorkOrderComponent = DirectCast(p_modelState.HashTable("WorkOrder_Component"), WorkOrderComponent)
			Do_AddcomponentRelatedRecord(WorkOrderGUID, component)
		End If

		' Same old-versus-new workflow choice as DoWorkFlow, driven by whether the old
		' workflow-field table has any rows at all.
		If CheckWorkFlowFieldRecords() Then

			' Build work order from old style work flow
			Dim dsWorkCenters As DataSet = WorkFlowMain.GetWorkFlowWorkCenters(WorkFlowGUID)
			BuildWorkCenterAssociations(dsWorkCenters, WorkOrderGUID)
			Dim dsWorkFlowFlds As DataSet = WorkFlowMain.GetWorkFlowFields(WorkFlowGUID)
			BuildWorkOrderFields(dsWorkFlowFlds, WorkOrderGUID)
			BuildWorkOrderTables(dsWorkCenters, dsWorkFlowFlds, WorkOrderGUID)
		Else
			Dim dsWorkCenters As DataSet = WorkFlowMain.GetWorkFlowWorkCenters(WorkFlowGUID)
			BuildWorkCenterAssociations(dsWorkCenters, WorkOrderGUID)
			Dim dsWorkFlowFlds As DataSet = WorkFlowMain.GetNewWorkFlowFields(WorkFlowGUID)
			Dim dsWorkFlowComps As DataSet = WorkFlowMain.GetNewWorkFlowComps(WorkFlowGUID)
			NewBuildWorkOrderFields(dsWorkFlowFlds, dsWorkFlowComps, dsWorkCenters, WorkOrderGUID)
			NewBuildWorkOrderTables(dsWorkFlowComps, dsWorkFlowFlds, WorkOrderGUID)
		End If

	End Sub

	''' <summary>
	''' Loads the component record into a fresh model state, adds the work order guid, then saves it
	''' with an UPDATE action on the same DAO instance. The select must run first so the update
	''' works on the loaded record. Only Circuit, Set_Device and Cell_Phone are handled; any other
	''' component type falls through with no change.
	''' </summary>
	Private Sub Do_AddcomponentRelatedRecord(ByVal workOrderGUID As Guid, ByVal component As WorkOrderComponent)
		' gets called when a record must be updated outside of the workOrder template to make use of the workFlow
		Dim tempModelState As New Utilities.ModelState("WorkOrder.SELECT.GETRELATEDRECORDS")
		Select Case component.ComponentType
			Case woDataComponents.componentType.Circuit
				tempModelState.ActionKey = "Circuit.SELECT"
				tempModelState.HashTable.Add("GUID", component.ComponentGUID)
				Dim circuitDao As New Circuit
				circuitDao.DoSelectForWebTicket(tempModelState, Me.m_UserPrivs)

				' The key is added only after the select so that the update sees the work order
				' guid together with the loaded data; the state is new, so Add cannot hit a
				' duplicate key here.
				tempModelState.HashTable.Add("WorkOrderGUID", workOrderGUID)
				' Save the record
				tempModelState.ActionKey = "Circuit.UPDATE"
				circuitDao.DoUpdateForWebTicket(tempModelState, Me.m_UserPrivs)
				circuitDao = Nothing

			Case woDataComponents.componentType.Set_Device
				tempModelState.ActionKey = "SetMain.SELECT"
				tempModelState.HashTable.Add("GUID", component.ComponentGUID)
				Dim aDao As New SetMain
				aDao.ProcessRequest(tempModelState, m_UserPrivs)

				tempModelState.HashTable.Add("WorkOrderGUID", workOrderGUID)
				' Save the record
				tempModelState.ActionKey = "SetMain.UPDATE"
				aDao.ProcessRequest(tempModelState, m_UserPrivs)
				aDao = Nothing

			Case woDataComponents.componentType.Cell_Phone
				tempModelState.ActionKey = "CellPhone.SELECT"
				tempModelState.HashTable.Add("GUID", component.ComponentGUID)
				Dim aDao As New CellPhone
				aDao.ProcessRequest(tempModelState, m_UserPrivs)

				tempModelState.HashTable.Add("WorkOrderGUID", workOrderGUID)
				tempModelState.ActionKey = "CellPhone.UPDATE"
				aDao.ProcessRequest(tempModelState, m_UserPrivs)
				aDao = Nothing
		End Select
	End Sub
	''' <summary>
	''' Main insert path. It resolves an optional parent project, fixes up the order number and TCO
	''' guid, and inserts the row. On success with a project it records a work package, then links a
	''' component, applies the workflow and logs the creation, in that order.
	''' </summary>
	Private Sub Do_Insert(ByVal p_modelState As Utilities.ModelState)
		Dim schWOM As New Common.Schema.WorkOrderMain
		Dim schWOView As New View.WorkOrderAdjustable

		Dim WorkFlowGUID As New Guid(p_modelState.HashTable("WorkFlowGUID").ToString)

		' A non-empty ProjectGUID in the model state loads the parent project, which switches
		' numbering to sub-order numbers of that project's general order number.
		Dim generalOrder As DTO.Table.WorkProject.DTOBasic = LoadGeneralOrderIfFound(p_modelState)

		' Determine if we should generate the automatic order number
		Dim displayHelper As DisplayBuilderHelper = New DisplayBuilderHelper()
		Dim orderDs As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
		' Refuses to continue when no dataset with rows arrived, so the row access below cannot
		' fail on an empty table.
		If Not Utilities.ADOMod.IsDatasetWithRows(orderDs) Then
			Throw New ApplicationException("Expected data to add was not sent to the server.  Unable to create new order/trouble.")
		End If

		Dim orderDr As DataRow = orderDs.Tables(0).Rows(0)
		' Order number and TCO guid must be settled on the row before InsertDataForDisplay writes
		' it.
		DoInsert_ManageOrderNumber(p_modelState, orderDr, schWOM, generalOrder)
		DoInsert_ManageTCOGuid(p_modelState, orderDr, schWOM)
		Dim okReturn As Boolean = displayHelper.InsertDataForDisplay(orderDs, "WorkOrderMain.InsertUpdate")
		Dim WorkOrderGUID As Guid = CType(orderDr(schWOM.Fn(Common.Schema.WorkOrderMain.Fields.GUID, False)), Guid)

		' The work package row links this order to the project. It is added only when the insert
		' reported success and a project was loaded, using a separate connection manager and a
		' freshly generated package GUID.
		If okReturn Then
			If generalOrder IsNot Nothing Then
				' Add the order and project to a work package.
				Using dao As IConnectionManager = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.OpenConnection, Nothing)
					Using wpObjManager As New DAODataCommand.StandardInsert(Of DTO.Table.WorkPackage.DTOBasic)(dao)

						Dim newDto As DTO.Table.WorkPackage.DTOBasic = wpObjManager.NewDTO()
						newDto.GUID = Guid.NewGuid()
						newDto.OrderGUID = New Nullable(Of Guid)(WorkOrderGUID)
						newDto.ProjectGUID = generalOrder.GUID

						wpObjManager.Insert(newDto)
					End Using
				End Using
			End If
		End If

		' Add any component relate records
		If p_modelState.HashTable("WorkOrder_Component") IsNot Nothing Then
			' This step and the ones after it run whether or not the insert reported success.
			Dim component As WorkOrderComponent = DirectCast(p_modelState.HashTable("WorkOrder_Component"), WorkOrderComponent)
			Do_AddcomponentRelatedRecord(WorkOrderGUID, component)
		End If

		' Honor supplied workflow
		DoWorkFlow(WorkOrderGUID, WorkFlowGUID)

		' Logged last, after the workflow has been applied, so the activity entry follows a fully
		' built order.
		Common.Helpers.DAOCore.WorkOrder.Activity.StandardActions.LogWorkOrderActivity(m_UserPrivs, WorkOrderGUID, "Work Order Created")

	End Sub


	''' <summary>
	''' Returns Nothing when ProjectGUID is absent or empty, which callers use to mean "no parent
	''' project"; otherwise the project record is force-loaded by its guid.
	''' </summary>
	Private Function LoadGeneralOrderIfFound(ByVal p_modelState As Utilities.ModelState) As DTO.Table.WorkProject.DTOBasic
		Dim projectGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable(Common.Schema.WorkPackage.Fields.ProjectGUID.ToString()))
		If projectGuid = Guid.Empty Then Return Nothing

		Using dataManager As New DAODataCommand.StandardLoadSingle(Of DTO.Table.WorkProject.DTOBasic)()
			Return dataManager.ForceLoadDataByGuid(projectGuid)
		End Using

	End Function

	''' <summary>
	''' Same TCO lookup as in Do_TTInsert, but the column names come from the schema's Fn mapping
	''' rather than the raw enum names.
	''' </summary>
	Private Sub DoInsert_ManageTCOGuid(ByVal p_modelState As Utilities.ModelState, drWorkOrder As DataRow, schWorkOrder As Common.Schema.WorkOrderMain)
		' Validate if NPA or NXX has to be obtained from db
		Dim fldServiceNpa As String = schWorkOrder.Fn(Common.Schema.WorkOrderMain.Fields.GeneralTaskNPA, False)
		Dim fldSubscriberTco As String = schWorkOrder.Fn(Common.Schema.WorkOrderMain.Fields.TCOGuid, False)

		Dim subscriberGuid As Guid = GuidHelper.ObjectToGuid(drWorkOrder(fldServiceNpa))
		Dim tcoGuid As Guid = GuidHelper.ObjectToGuid(drWorkOrder(fldSubscriberTco))

		' When a telco guid is supplied, but no noc guid, query the noc guid based on the telco guid
		If (subscriberGuid <> Guid.Empty) AndAlso (tcoGuid = Guid.Empty) Then
			Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
			tcoGuid = GuidHelper.ObjectToGuid(ExecuteScalarByRecord(dao, "SubscribersTCOResolved", View.SubscribersTCOResolved.AdditionalFields.TCOGuidResolved.ToString(), subscriberGuid, "GUID", False))
			If tcoGuid <> Guid.Empty Then
				drWorkOrder(fldSubscriberTco) = tcoGuid
			End If
		End If

	End Sub

	''' <summary>
	''' Without a parent project, a number is generated only when Order_Number holds the literal
	''' "Automatic By Setting"; any other value is kept as entered. With a project, a sub-order
	''' number replaces Order_Number unconditionally.
	''' </summary>
	Private Sub DoInsert_ManageOrderNumber(ByVal p_modelState As Utilities.ModelState, drWorkOrder As DataRow, schWorkOrder As Common.Schema.WorkOrderMain, dtoGeneralOrder As DTO.Table.WorkProject.DTOBasic)
		Dim fldOrderNumber As String = schWorkOrder.Fn(Common.Schema.WorkOrderMain.Fields.Order_Number, False)

		' Block checks the field for automatic to possibly generate a number
		If dtoGeneralOrder Is Nothing Then
			Dim parseArgs As New Framework.AutoNumber.Model.ParseArgs()
			' The AutoNumber type comes from the row's IsTroubleTicket flag, so trouble tickets
			' and work orders draw from different sequences.
			parseArgs.AutoNumberType = GetOrderComponentType(drWorkOrder, schWorkOrder)

			If drWorkOrder(fldOrderNumber).ToString() = "Automatic By Setting" Then
				Using generator As New Framework.AutoNumber.Data.Generator()
					' Use the org that was set though the model state...otherwise use the method (possibly misleading)
					If p_modelState.HashTable.Contains("OrgGUID") Then
						Dim pOrgGUID As New Guid(p_modelState.HashTable("OrgGUID").ToString)
						parseArgs.OrgGUID = pOrgGUID
					End If

					' The generated value is written to the row even if it is empty.
					Dim newOrderNumber As String = generator.GenerateNumber(parseArgs)
					drWorkOrder(fldOrderNumber) = newOrderNumber

					If String.IsNullOrEmpty(newOrderNumber) Then
						' possibly set a different type (necessary when there are two order types)
						If (p_modelState.HashTable.Contains(Unique.CAIRS.Common.Schema.AutoNumberSchema.Fields.Component.ToString())) Then
							parseArgs.AutoNumberType = CType(p_modelState.HashTable(Unique.CAIRS.Common.Schema.AutoNumberSchema.Fields.Component.ToString()), Unique.DTO.Table.AutoNumberSchema.Component)
						End If
					End If
				End Using
			End If
		Else

			' Find the next available sub order number (.1, .2, .3, etc. intervals)
			Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
			' The command from FindSubOrderNumbersCommand is passed into CreateSubOrderNumber
			' together with the general order number, and the Using block disposes it once the
			' sub-order number is built.
			Using cmd As System.Data.Common.DbCommand = FindSubOrderNumbersCommand(dtoGeneralOrder.GeneralOrderNumber, dao)
				Dim subordernumber As String = CreateSubOrderNumber(dtoGeneralOrder.GeneralOrderNumber, cmd, dao)
				drWorkOrder(fldOrderNumber) = subordernumber
			End Using

		End If

	End Sub

	''' <summary>
	''' Example: IsTroubleTicket True gives Trouble_Ticket and False gives Work_Order. The column is
	''' read by its raw enum name, and a DBNull value makes CBool throw.
	''' </summary>
	Private Function GetOrderComponentType(drWorkOrder As DataRow, schWorkOrder As Common.Schema.WorkOrderMain) As Unique.DTO.Table.AutoNumberSchema.Component
		' Handle trouble tickets
		If CBool(drWorkOrder(Common.Schema.WorkOrderMain.Fields.IsTroubleTicket.ToString())) Then
			Return DTO.Table.AutoNumberSchema.Component.Trouble_Ticket
		End If

		' Default to order number
		Return DTO.Table.AutoNumberSchema.Component.Work_Order

	End Function
#End Region

	''' <summary>
	''' Model-state entry point for applying a workflow to an existing order; both WorkOrderGUID and
	''' WorkFlowGUID must be stored as Guid values, not strings, for DirectCast to succeed.
	''' </summary>
	Private Sub Do_WorkFlow(ByVal ms As Utilities.ModelState)
		Dim WorkOrderGUID As Guid = DirectCast(ms.HashTable("WorkOrderGUID"), Guid)
		Dim WorkFlowGUID As Guid = DirectCast(ms.HashTable("WorkFlowGUID"), Guid)
		DoWorkFlow(WorkOrderGUID, WorkFlowGUID)
	End Sub
	''' <summary>
	''' If the old workflow-field table has any rows, the old builders run; otherwise the new
	''' builders run from the workflow's fields and components. Either way, work-center associations
	''' are built first and a related billed assignment is added at the end.
	''' </summary>
	Private Sub DoWorkFlow(ByVal workOrderGuid As Guid, ByVal workFlowGuid As Guid)
		If CheckWorkFlowFieldRecords() Then

			' Build work order from old style work flow
			Dim dsWorkCenters As DataSet = WorkFlowMain.GetWorkFlowWorkCenters(workFlowGuid)
			BuildWorkCenterAssociations(dsWorkCenters, workOrderGuid)
			Dim dsWorkFlowFlds As DataSet = WorkFlowMain.GetWorkFlowFields(workFlowGuid)
			BuildWorkOrderFields(dsWorkFlowFlds, workOrderGuid)
			BuildWorkOrderTables(dsWorkCenters, dsWorkFlowFlds, workOrderGuid)
		Else
			Dim dsWorkCenters As DataSet = WorkFlowMain.GetWorkFlowWorkCenters(workFlowGuid)

			' In the new path a workflow with no work centers is rejected before anything is
			' written for the order; the old path has no such check.
			If dsWorkCenters.Tables(0).Rows.Count = 0 Then
				Throw New UniqueException("Work Flow is invalid. This Work Flow does not have any work centers. Please contact your system administrator with this error.")
			End If

			BuildWorkCenterAssociations(dsWorkCenters, workOrderGuid)
			Dim dsWorkFlowFlds As DataSet = WorkFlowMain.GetNewWorkFlowFields(workFlowGuid)
			Dim dsWorkFlowComps As DataSet = WorkFlowMain.GetNewWorkFlowComps(workFlowGuid)
			NewBuildWorkOrderFields(dsWorkFlowFlds, dsWorkFlowComps, dsWorkCenters, workOrderGuid)
			NewBuildWorkOrderTables(dsWorkFlowComps, dsWorkFlowFlds, workOrderGuid)

		End If

		' Runs after both branches, so every order built through this method gets the
		' billed-assignment step.
		Unique.Framework.Orders.Data.StandardActions.AddRelatedBilledAssignment(workOrderGuid)
	End Sub

	''' <summary>
	''' Counts all rows in the old workflow-field table without filtering by workflow, so a single
	''' row anywhere sends every order down the old-style path.
	''' </summary>
	Private Function CheckWorkFlowFieldRecords() As Boolean
		Dim schWorkFlowFields As New Common.Schema.WorkFlowFieldOld() ' get my work flow fields

		Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
		Dim befbuilder As New DAOHelper.DAOCommandBuilder(dao)
		befbuilder.AddRawSQLText("SELECT COUNT(*) FROM " & schWorkFlowFields.TableName)
		Dim befcmd As System.Data.Common.DbCommand = befbuilder.BuildDbCommand(True)
		Dim befrecCnt As Integer = CInt(dao.DB.ExecuteScalar(befcmd))
		If befrecCnt > 0 Then
			Return True
		End If

		Return False

	End Function


	''' <summary>
	''' Repairs the workflow of the one order named by WorkOrderGUID and reports the repair's
	''' Boolean result to the caller through the RecordUpdated entry.
	''' </summary>
	Private Sub Do_UpdateWorkFlow_Single(ByVal p_modelState As Utilities.ModelState)
		Dim OrderGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("WorkOrderGUID"))
		Dim oneWFWOTT As Boolean

		Using WorkFlowUpdate As New Framework.WorkFlow.Data.WorkFlowRepair()
			oneWFWOTT = WorkFlowUpdate.repairWorkFlow(OrderGUID)
		End Using

		p_modelState.HashTable("RecordUpdated") = oneWFWOTT

	End Sub

	''' <summary>
	''' Runs getOpenWOTT from the workflow repair component and reports its Boolean result through
	''' RecordUpdated, the same key the single-order repair uses.
	''' </summary>
	Private Sub Do_UpdateWorkFlow_Multiple(ByVal p_modelState As Utilities.ModelState)

		Dim allWFWOTT As Boolean

		Using WorkFlowUpdate As New Framework.WorkFlow.Data.WorkFlowRepair()
			allWFWOTT = WorkFlowUpdate.getOpenWOTT()
		End Using
		p_modelState.HashTable("RecordUpdated") = allWFWOTT

	End Sub

	''' <summary>
	''' Loads every column of the WorkOrderMain row whose GUID equals the model state's GUID entry
	''' and returns it in the "DataSet" entry; a guid with no match yields an empty table.
	''' </summary>
	Private Sub Do_GetOneWorkOrderRecord(ByVal p_modelState As Utilities.ModelState)
		Dim schWOM As New Common.Schema.WorkOrderMain
		Dim OrderGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
		Dim sf As Search.Item = Nothing
		sf = New Search.Item(schWOM.Fn(Common.Schema.WorkOrderMain.Fields.GUID, False), "=", OrderGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None)

		Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
		Dim cmd As System.Data.Common.DbCommand

		Dim builder As New DAOHelper.DAOCommandBuilder(dao)
		builder.AddRawSQLText("SELECT * ")
		builder.AddFromClause()
		builder.AddRawSQLText(schWOM.TableName)

		builder.AddWhereClause()
		builder.AddSQLExpression(sf)

		cmd = builder.BuildDbCommand(True)
		Dim ds As DataSet = dao.DB.ExecuteDataSet(cmd)

		p_modelState.HashTable("DataSet") = ds

	End Sub

	''' <summary>
	''' Force-loads the stored order record by guid; used as the starting point for the adjustable
	''' update.
	''' </summary>
	Private Function LoadOrderDto(woGuid As Guid) As DTO.Table.WorkOrderMain.DTOBasic

		Using objManager As New DAODataCommand.StandardLoadSingle(Of DTO.Table.WorkOrderMain.DTOBasic)()
			Return objManager.ForceLoadDataByGuid(woGuid)
		End Using

	End Function

	''' <summary>
	''' Starts from the stored order, copies the first row of the incoming dataset onto that record,
	''' and saves it through StandardUpdate. It then updates the customer code association from the
	''' saved record, so that step sees the new values.
	''' </summary>
	Private Sub Do_UpdateAdjustable(ByVal p_modelState As Utilities.ModelState)

		Dim workOrderGuid As Guid = CType(p_modelState.HashTable("WorkOrderGUID"), Guid)
		Dim sourceDs As New DataSet
		Dim sourceDT As DataTable

		sourceDs = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
		sourceDT = sourceDs.Tables(0)

		Dim orderDto As DTO.Table.WorkOrderMain.DTOBasic = LoadOrderDto(workOrderGuid)

		Global.Unique.CoreBase.DTO.Transfer.From.DataRow(sourceDT.Rows(0), orderDto)

		Using dao As DAODataCommand.StandardUpdate(Of DTO.Table.WorkOrderMain.DTOBasic) = New DAODataCommand.StandardUpdate(Of DTO.Table.WorkOrderMain.DTOBasic)
			' The update is issued only after the incoming row has been copied onto the loaded
			' record.
			dao.Update(orderDto)
		End Using

		' Add customer code change from DSP
		'Inserted here because lack of listeners for events  for this strategy
		Framework.Billing.Dynamic.WorkOrder.CustomerCodeOrderUpdate.UpdateAssociation(orderDto)

	End Sub

	''' <summary>
	''' Updates the portal request field only
	''' </summary>
	''' <param name="p_modelState">Provides parameters to query the database</param>
	''' <remarks></remarks>
	Public Sub UpdatePortalRequestOnly(ByVal p_modelState As Utilities.ModelState)
		' Changes only the Portal_Request column of one order with a single UPDATE statement.
		' DataDescription is required, because ToString on a missing entry throws.
		Dim schWOM As New Common.Schema.WorkOrderMain

		Dim guidWorkOrder As Guid = Guid.Empty
		guidWorkOrder = GuidHelper.ObjectToGuid(p_modelState.HashTable("WorkOrderGUID"))

		Dim portalRequest As String = p_modelState.HashTable("DataDescription").ToString()

		Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
		Dim cmd As System.Data.Common.DbCommand
		Dim builder As New DAOHelper.DAOCommandBuilder(dao)
		' The statement is assembled as UPDATE table SET Portal_Request = value WHERE GUID = order
		' guid, so exactly the matching order row is targeted.
		builder.AddRawSQLText("UPDATE ")
		builder.AddRawSQLText(schWOM.TableName)
		builder.AddRawSQLText(" SET ")
		builder.AddSQLExpression(schWOM.Fn(Common.Schema.WorkOrderMain.Fields.Portal_Request, False), "=", portalRequest, DbType.String)
		builder.AddRawSQLText(" WHERE ")
		builder.AddSQLExpression(schWOM.Fn(Common.Schema.WorkOrderMain.Fields.GUID, False), "=", guidWorkOrder, DbType.Guid)
		cmd = builder.BuildDbCommand(True)
		' The update is run through ExecuteScalar and its result is ignored, so a guid matching no
		' order changes nothing and raises no error.
		dao.DB.ExecuteScalar(cmd)

	End Sub

End Class 'WorkOrderMain
