' Closes the work orders behind a selection of packages, builds the work-order summary and history
' lists, runs report summaries, and back-fills billed-assignment references on related records.
' The model state's hash table is the shared channel between these methods and the base class.
' When closing, ProjectGetOrderGuidList turns the "DataSet" rows into a map of order GUID to order
' number. DoProjectCloseOrders then checks, updates, logs and saves each order on its own, and
' turns failures into warnings. Every list method stores a search group under
' "SearchController_SearchGroup" before calling the base DoSummaryList, then reads "DataSet" back
' afterwards to build drop-downs.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities
Imports Unique.Utilities.Search

Partial Public Class WorkOrderMain
    Inherits DAOBase

    ''' <summary>
    ''' Each order is handled inside its own Try, so a failure on one order leaves the others to be
    ''' processed. The method throws only when no order at all was closed; partial success returns
    ''' normally, with one warning per failed order.
    ''' </summary>
    Private Sub DoProjectCloseOrders(ByVal p_modelState As ModelState)
        ' ProjectGetOrderGuidList throws when no row carries an order GUID, so this map always
        ' holds at least one entry when the loop starts.
        Dim lstOrders As Dictionary(Of Guid, String) = ProjectGetOrderGuidList(p_modelState)
        Dim logMessage As String = "Work Order Complete."
        Dim blnSuccessInAtLeastOneInstance As Boolean
        ' Only the most recent failure is kept, for use as the inner exception at the end; earlier
        ' failures survive only as warnings.
        Dim expOnFailure As Exception = Nothing

        ' Both loader commands are created once, reused for every order in the loop, and disposed
        ' after the last one.
        Using cmdLoadOrder As CoreBase.Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Common.Schema.WorkOrderMain) = CreateCommandLoadSingleOrderByGuid()
            Using cmdLoadOrderWorkCenterAssoc As CoreBase.Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Common.Schema.WorkOrderWorkCenterAssoc) = CreateCommandLoadOrderWorkCenterList()

                For Each kvpOrder As KeyValuePair(Of Guid, String) In lstOrders
                    Try
                        'bugz 9747 Check if all of the Work Centers have been closed
                        Dim wcTbl As DataTable = cmdLoadOrderWorkCenterAssoc.LoadTable(kvpOrder.Key)
                        Dim wcHelper As New Common.Helpers.Table.WorkOrder.WorkCenterAssoc(cmdLoadOrderWorkCenterAssoc.Sch, wcTbl)

                        ' Any work center whose status is neither Closed nor Invoiced aborts this
                        ' order before anything is changed. For example, work centers with
                        ' statuses Closed and Open throw on the Open one. An order with no work
                        ' center rows passes this check.
                        For Each vals In wcHelper.GetAllRowValues
                            If vals.CurrentStatus <> Common.Schema.WorkOrderMain.CurrentStatus.Closed AndAlso _
                                vals.CurrentStatus <> Common.Schema.WorkOrderMain.CurrentStatus.Invoiced Then
                                Throw New UniqueException("One or more work centers in the current order have not been closed.")
                            End If
                        Next

                        ' The order row is loaded fresh for each order through the shared command,
                        ' and the helper is positioned on its first row.
                        Dim objOrderHelper As Common.Helpers.Table.WorkOrder.Main = ForceLoadSingleOrderByGuid(kvpOrder.Key, cmdLoadOrder)
                        ' Orders that are already Closed, Invoiced or Cancelled throw here, before
                        ' any field is changed.
                        ThrowErrorIfOrderAlreadyClosedOrCancelled(objOrderHelper.Values)

                        objOrderHelper.Values.CurrentStatus = Common.Schema.WorkOrderMain.CurrentStatus.Closed
                        ' SystemCloseDate is always stamped with the current time. CloseDate is
                        ' filled only when it is empty, so a close date already entered on the
                        ' order is kept.
                        objOrderHelper.Values.SystemCloseDate = Now
                        If Not objOrderHelper.Values.CloseDate.HasValue Then
                            objOrderHelper.Values.CloseDate = objOrderHelper.Values.SystemCloseDate
                        End If
                        ' The log entry, package closing and subscriber email all run before the
                        ' row is saved at the update below. If that save throws, these steps have
                        ' already happened and the order is still reported as a failure.
                        CreateLogEntryForSingleOrder(objOrderHelper.Values, logMessage, DTO.Table.WorkOrderActivity.LogSource.User)
                        SingleOrderCloseRelatedPackages(objOrderHelper.Values.GUID)
                        SendStatusUpdateEmailToSubscriber(objOrderHelper.Values.GUID, Common.Schema.WorkOrderMain.CurrentStatus.Closed)
                        MyBase.DoUpdateWithoutDisplay(objOrderHelper.Table, Nothing)

                        ' This is set only after every step for this order has completed without
                        ' throwing.
                        blnSuccessInAtLeastOneInstance = True
                    Catch ex As Exception
                        expOnFailure = ex
                        ' The warning names the order by the number taken from the selection rows,
                        ' not from the loaded order.
                        AddWarningToModelState(p_modelState, "An error occurred while closing order, " & kvpOrder.Value & _
                            ", due to the following error:  " & ex.Message)
                    End Try
                Next
            End Using
        End Using 'Project - Load single order by guid

        'Throw new exception if did not successfully close any orders
        If blnSuccessInAtLeastOneInstance = False Then
            ' This is reached only when every order failed. The last captured failure is attached
            ' as the inner exception.
            Throw New ApplicationException("None of the selected orders could be closed successfully.", expOnFailure)
        End If
    End Sub

    ''' <summary>
    ''' Closing the packages is delegated as a separate request: a new model state carries the
    ''' action key and the order GUID, and it runs with the current user's privileges.
    ''' </summary>
    Private Sub SingleOrderCloseRelatedPackages(ByVal workOrderGuid As Guid)
        Dim modelState As New ModelState("WorkProjectPackageFields.UPDATE.CLOSEPACKAGE")
        modelState.HashTable.Item("WorkOrderGUID") = workOrderGuid
        Dim objWorkProjectPackageFields As New WorkProjectPackageFields
        objWorkProjectPackageFields.ProcessRequest(modelState, m_UserPrivs)
    End Sub

    ''' <summary>
    ''' Invoiced is treated the same as Closed here, so both produce the "already closed" message,
    ''' while Cancelled has its own message.
    ''' </summary>
    Private Sub ThrowErrorIfOrderAlreadyClosedOrCancelled(ByVal objOrder As Common.Helpers.Table.WorkOrder.Main.FieldValueClass)
        Select Case objOrder.CurrentStatus
            Case Common.Schema.WorkOrderMain.CurrentStatus.Invoiced, Common.Schema.WorkOrderMain.CurrentStatus.Closed
                Throw New ApplicationException("The order, " & objOrder.OrderNumber & ", is already closed and cannot be updated.")
            Case DTO.Table.WorkOrderMain.CurrentStatus.Cancelled
                Throw New ApplicationException("The order, " & objOrder.OrderNumber & ", is already cancelled and cannot be updated.")
        End Select
    End Sub

    ''' <summary>
    ''' Only rows whose order GUID converts to a non-empty GUID are added; the other rows are
    ''' skipped and flagged so a warning can be raised. Dictionary.Add throws if two rows carry the
    ''' same order GUID.
    ''' </summary>
    Private Function ProjectGetOrderGuidList(ByVal p_modelState As ModelState) As Dictionary(Of Guid, String)
        'Select distinct orders from the dataset
        Dim theDataSet As DataSet = p_modelState.HashTable.Item("DataSet")
        ' Only the first table of the dataset in the model state is read.
        Dim theDataTable As DataTable = theDataSet.Tables(0)

        'Return dictionary of orders and order numbers
        Dim objDictionary As New Dictionary(Of Guid, String)
        Dim schView As New View.WorkPackageSelectionList
        Dim blnOrderGuidNotFound As Boolean

        For Each dr As DataRow In theDataTable.Rows
            Dim orderGUID As Guid
            orderGUID = GuidHelper.ObjectToGuid(dr(schView.Fn(View.WorkPackageList.Fields.OrderGUID)))

            If orderGUID = Guid.Empty Then
                blnOrderGuidNotFound = True
            Else
                Dim orderNumber As String
                orderNumber = StringManip.ObjectToString(dr(schView.Fn(View.WorkPackageList.Fields.Order_Number)))

                objDictionary.Add(orderGUID, orderNumber)
            End If
        Next

        'Throw error if Dictionary is empty
        ThrowErrorIfNoOrders(objDictionary, p_modelState)

        'Add warning if some packages are not shown
        If blnOrderGuidNotFound Then
            ' This warning is added only after the empty check has passed. When every row lacks an
            ' order, the exception below is raised instead and no warning is added.
            AddWarningToModelState(p_modelState, "Some of the selected packages did not yet have a work order.  This action has skipped those packages.")
        End If

        Return objDictionary
    End Function

    Private Sub ThrowErrorIfNoOrders(ByVal lstOrders As Dictionary(Of Guid, String), ByVal p_modelState As ModelState)
        'Throw error if lstOrders is empty
        If lstOrders.Any = False Then
            ' Raising this exception stops the whole close action before any order is touched.
            Throw New Utilities.UniqueException("None of the sub-order packages are valid for this action. All selected packages do not yet have a work order.  This action has skipped those packages.")
        End If
    End Sub

    ''' <summary>
    ''' This overload creates and disposes its own loader command. The two-argument overload lets a
    ''' caller reuse one command across many loads.
    ''' </summary>
    Private Function ForceLoadSingleOrderByGuid(ByVal orderGuid As Guid) As Common.Helpers.Table.WorkOrder.Main
        Using cmdLoadOrder As CoreBase.Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Common.Schema.WorkOrderMain) = CreateCommandLoadSingleOrderByGuid()
            Return ForceLoadSingleOrderByGuid(orderGuid, cmdLoadOrder)
        End Using
    End Function

    Private Function ForceLoadSingleOrderByGuid(ByVal orderGuid As Guid, ByVal cmdLoadOrder As CoreBase.Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Common.Schema.WorkOrderMain)) As Common.Helpers.Table.WorkOrder.Main
        Dim tblOrder As DataTable = cmdLoadOrder.LoadTable(orderGuid)
        Dim objOrderHelper As New Common.Helpers.Table.WorkOrder.Main(cmdLoadOrder.Sch, tblOrder)
        ' Positions the helper on the first loaded row, so that Values refers to the order's
        ' fields.
        objOrderHelper.SetCurrentRowToFirstRow(True)
        Return objOrderHelper
    End Function

    Private Function CreateCommandLoadSingleOrderByGuid() As CoreBase.Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Common.Schema.WorkOrderMain)
        Return New CoreBase.Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Common.Schema.WorkOrderMain)
    End Function

    Private Sub SendStatusUpdateEmailToSubscriber(ByVal workOrderGuid As Guid, ByVal newOrderStatus As Common.Schema.WorkOrderMain.CurrentStatus)
        Dim emailWorkOrder As New EmailWorkOrder
        ' The new status is passed to the email sender as its integer value.
        emailWorkOrder.SendSubscriberWorkOrderStatusUpdate(workOrderGuid, CInt(newOrderStatus))
    End Sub

    Private Function CreateCommandLoadOrderWorkCenterList() As CoreBase.Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Common.Schema.WorkOrderWorkCenterAssoc)
        ' Returns the work-center association list command, exposed through the generic GUID
        ' loader type so it can be used like the order loader.
        Return New CmdLoadOrderWorkCenterAssocList
    End Function

    Friend Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState, ByVal displayKeyList As String, Optional ByVal parentGuidFieldName As String = Nothing, Optional ByVal sqlOrderByClause As String = Nothing)
        MyBase.DoList(p_modelState, displayKeyList, parentGuidFieldName, sqlOrderByClause)
    End Sub

    ''' <summary>
    ''' Lists trouble tickets that are neither Closed nor Cancelled: the three items are ANDed
    ''' together. For example, an Open trouble ticket is listed, while a Closed one or a non-trouble
    ''' order is not.
    ''' </summary>
    Private Sub DoTroubleSummaryList(ByVal p_modelState As ModelState)
        Dim searchGroup As New Utilities.Search.Group(SearchOperator.[AND])
        Dim vwWorkOrder As New View.WorkOrderListView
        Dim boolIsTrouble As Boolean = True

        ' The display key is written to the shared settings before the base call, and the same
        ' value is passed to the base call.
        m_settings.Displays.List = "WorkOrderMain.List"
        searchGroup.AddItemToSearch(New Utilities.Search.Item(vwWorkOrder.Fn(View.WorkOrderListView.Fields.Current_Status), "<>", Common.Schema.WorkOrderMain.CurrentStatus.Closed, DbType.Int32, "", SimpleSqlFunctionType.None))
        searchGroup.AddItemToSearch(New Utilities.Search.Item(vwWorkOrder.Fn(View.WorkOrderListView.Fields.Current_Status), "<>", DTO.Table.WorkOrderMain.CurrentStatus.Cancelled, DbType.Int32, "", SimpleSqlFunctionType.None))
        searchGroup.AddItemToSearch(New Utilities.Search.Item(vwWorkOrder.Fn(View.WorkOrderListView.Fields.IsTroubleTicket), "=", boolIsTrouble, DbType.Boolean, "", SimpleSqlFunctionType.None))

        ' The base summary list receives its filter through this model-state key, so the group
        ' must be stored before the call.
        p_modelState.HashTable.Item("SearchController_SearchGroup") = searchGroup

        MyBase.DoSummaryList(p_modelState, m_settings.Displays.List)

        ' The base call leaves its result in the model state under "DataSet", which is read back
        ' here.
        Dim theDataSet As DataSet = p_modelState.HashTable.Item("DataSet")
        Dim theDataTable As DataTable = theDataSet.Tables(0)

        ' Drop-downs are built only when the result contains the Current_Status column.
        If theDataTable.Columns.Contains(vwWorkOrder.Fn(View.WorkOrderListView.Fields.Current_Status)) Then
            Dim objDropDowns As New DropDowns(theDataSet, theDataTable, m_UserPrivs, p_modelState)
            objDropDowns.BuildDropDown(String.Empty, vwWorkOrder, Nothing, Nothing, p_modelState, Nothing, False)
        End If
    End Sub

    'Note: ideally, this method would have been refactored into two methods 
    Private Sub Do_MyWorkCenterOrdersOrTroublesSummary(ByVal p_modelState As ModelState, ByVal isTrouble As Boolean)
        ' Combines any search group already in the model state with the current user's work-center
        ' restriction and an Open-status filter, all ANDed together. It then replaces the stored
        ' group with this combined one.
        Dim vwWo As New View.WorkOrderListViewExpanded
        Dim displayKey As String = "WorkOrderMain.List.ByWorkCenter"

        Dim grpSearch As New Search.Group(SearchOperator.[AND])
        If p_modelState.HashTable.Contains("SearchController_SearchGroup") Then
            ' The existing criteria are nested as a subgroup, so they still apply alongside the
            ' restrictions added below.
            grpSearch.AddGroupToSearch(p_modelState.HashTable.Item("SearchController_SearchGroup"))
        End If
        grpSearch.AddGroupToSearch(m_UserPrivs.BuildWorkCenterSearch(vwWo.Fn(View.WorkOrderListViewExpanded.Fields.WorkCenterGUID)))
        grpSearch.AddItemToSearch(New Search.Item(WorkOrderListViewExpanded.Fields.Current_Status.ToString(), "=", Common.Schema.WorkOrderMain.CurrentStatus.Open, DbType.Byte, "", SimpleSqlFunctionType.None))
        p_modelState.HashTable.Item("SearchController_SearchGroup") = grpSearch
        MyBase.DoSummaryList(p_modelState, displayKey)

        HandleWorkOrderSummaryByStatus(p_modelState)
    End Sub

    'Note: ideally, this method would have been refactored into two methods

    Private Sub Do_MyCreatedOrdersOrTroublesSummary(ByVal p_modelState As ModelState, ByVal isTrouble As Boolean)
        ' Lists Open orders created by the current user whose trouble flag equals isTrouble. Any
        ' search group already in the model state is overwritten rather than combined.
        Dim grpSearch As New Search.Group(SearchOperator.[AND])
        Dim vwWO As New View.WorkOrderListView
        Dim displayKey As String = "WorkOrderMain.List.ByWorkCenter"

        '-- Bugz 6146: Order does not appear in Created by Me folder 
        grpSearch.AddItemToSearch(New Search.Item(vwWO.Fn(View.WorkOrderListView.Fields.Current_Status), "=", Common.Schema.WorkOrderMain.CurrentStatus.Open, DbType.Int32, "", SimpleSqlFunctionType.None))
        grpSearch.AddItemToSearch(New Search.Item(vwWO.Fn(View.WorkOrderListView.Fields.IsTroubleTicket), "=", isTrouble, DbType.Boolean, "", SimpleSqlFunctionType.None))
        grpSearch.AddItemToSearch(New Search.Item(vwWO.Fn(View.WorkOrderListView.Fields.Created_by_User_GUID), "=", m_UserPrivs.UserGUID, DbType.Guid, "", SimpleSqlFunctionType.None))

        p_modelState.HashTable.Item("SearchController_SearchGroup") = grpSearch
        MyBase.DoSummaryList(p_modelState, displayKey)

        HandleWorkOrderSummaryByStatus(p_modelState)

    End Sub

    'Note: ideally, this method would be refactored into DoPMSfolder method, DoMyOpenOrderList, etc.
    Private Sub Do_MyOrdersOrTroublesSummary(ByVal p_modelState As ModelState, ByVal isTrouble As Boolean)
        Dim displayKey As String = "WorkOrderMain.List.ByWorkCenter"

        ' The "SearchGroup" entry is removed; this is a different key from the
        ' "SearchController_SearchGroup" key set below.
        If p_modelState.HashTable.Contains("SearchGroup") Then
            p_modelState.HashTable.Remove("SearchGroup")
        End If

        Dim vwWO As New View.WorkOrderListView
        ' The group returned here becomes the entire search passed to the base list, replacing any
        ' earlier stored group.
        Dim grpExcludedStatuses As Utilities.Search.Group = DoMyOrderTroubleList_GetStandardSearch(vwWO, isTrouble)

        p_modelState.HashTable.Item("SearchController_SearchGroup") = grpExcludedStatuses
        MyBase.DoSummaryList(p_modelState, displayKey)

        HandleWorkOrderSummaryByStatus(p_modelState)

    End Sub

    ''' <summary>
    ''' Lists OnHold orders whose trouble flag equals isTrouble. Unlike the other summaries, it
    ''' calls the base overload that takes no display key.
    ''' </summary>
    Private Sub Do_HoldListSummary(ByVal p_modelState As ModelState, ByVal isTrouble As Boolean)
        Dim grpSearch As New Search.Group(SearchOperator.[AND])
        Dim vwWO As New View.WorkOrderListView


        grpSearch.AddItemToSearch(New Search.Item(vwWO.Fn(View.WorkOrderListView.Fields.Current_Status), "=", DTO.Table.WorkOrderMain.CurrentStatus.OnHold, DbType.Int32, "", SimpleSqlFunctionType.None))
        grpSearch.AddItemToSearch(New Search.Item(vwWO.Fn(View.WorkOrderListView.Fields.IsTroubleTicket), "=", isTrouble, DbType.Boolean, "", SimpleSqlFunctionType.None))
        p_modelState.HashTable.Item("SearchController_SearchGroup") = grpSearch
        MyBase.DoSummaryList(p_modelState)

        HandleWorkOrderSummaryByStatus(p_modelState)

    End Sub


    ''' <summary>
    ''' Shared final step of the My- and hold summaries: it reads the dataset the base call left in
    ''' the model state and builds drop-downs only when Current_Status is among its columns.
    ''' </summary>
    Private Sub HandleWorkOrderSummaryByStatus(ByVal p_modelState As ModelState)
        Dim vwWO As New View.WorkOrderListView
        Dim theDataSet As DataSet = p_modelState.HashTable.Item("DataSet")
        Dim theDataTable As DataTable = theDataSet.Tables(0)

        If theDataTable.Columns.Contains(vwWO.Fn(View.WorkOrderListView.Fields.Current_Status)) Then


            Dim objDropDowns As New DropDowns(theDataSet, theDataTable, m_UserPrivs, p_modelState)
            objDropDowns.BuildDropDown(String.Empty, vwWO, Nothing, Nothing, p_modelState, Nothing, False)

        End If


    End Sub

    ''' <summary>
    ''' Default summary: non-trouble orders whose status is neither Closed nor Cancelled, so Open,
    ''' on-hold and other active statuses remain. It sets the same display key as the trouble
    ''' summary, and the two differ only in the trouble flag.
    ''' </summary>
    Protected Overrides Sub DoSummaryList(ByVal p_modelState As ModelState)
        'bug 5842 . only show open , in prog , new , onhold
        Dim grpOpenStatuses As New Utilities.Search.Group(SearchOperator.[AND])
        Dim vwWorkOrder As New View.WorkOrderListView
        Dim boolIsTrouble As Boolean = False

        m_settings.Displays.List = "WorkOrderMain.List"
        grpOpenStatuses.AddItemToSearch(New Utilities.Search.Item(vwWorkOrder.Fn(View.WorkOrderListView.Fields.Current_Status), "<>", Common.Schema.WorkOrderMain.CurrentStatus.Closed, DbType.Int32, "", SimpleSqlFunctionType.None))
        grpOpenStatuses.AddItemToSearch(New Utilities.Search.Item(vwWorkOrder.Fn(View.WorkOrderListView.Fields.Current_Status), "<>", DTO.Table.WorkOrderMain.CurrentStatus.Cancelled, DbType.Int32, "", SimpleSqlFunctionType.None))
        grpOpenStatuses.AddItemToSearch(New Utilities.Search.Item(vwWorkOrder.Fn(View.WorkOrderListView.Fields.IsTroubleTicket), "=", boolIsTrouble, DbType.Boolean, "", SimpleSqlFunctionType.None))

        p_modelState.HashTable.Item("SearchController_SearchGroup") = grpOpenStatuses
        MyBase.DoSummaryList(p_modelState, m_settings.Displays.List)

        Dim theDataSet As DataSet = p_modelState.HashTable.Item("DataSet")
        Dim theDataTable As DataTable = theDataSet.Tables(0)

        If theDataTable.Columns.Contains(vwWorkOrder.Fn(View.WorkOrderListView.Fields.Current_Status)) Then
            Dim objDropDowns As New DropDowns(theDataSet, theDataTable, m_UserPrivs, p_modelState)
            objDropDowns.BuildDropDown(String.Empty, vwWorkOrder, Nothing, Nothing, p_modelState, Nothing, False)
        End If
    End Sub

    Private Sub DoSummaryHistoryList(ByVal p_modelState As ModelState, Optional ByVal isTrouble As Boolean = False)
        ' An OR group of Closed and Cancelled is nested inside an AND group with the trouble flag.
        ' The result is IsTroubleTicket = isTrouble AND (Closed OR Cancelled). For example, with
        ' the default False, a Cancelled non-trouble order is listed, while a Cancelled trouble
        ' ticket is not.
        Dim grpClosedStatuses As New Utilities.Search.Group(SearchOperator.[OR])
        Dim grpClosedStatusesAndTroubles As New Utilities.Search.Group(SearchOperator.[AND])
        Dim vwWO As New View.WorkOrderListView

        m_settings.Displays.List = "WorkOrderMain.List.History"

        grpClosedStatuses.AddItemToSearch(New Utilities.Search.Item(vwWO.Fn(View.WorkOrderListView.Fields.Current_Status), "=", Common.Schema.WorkOrderMain.CurrentStatus.Closed, DbType.Int32, "", SimpleSqlFunctionType.None))
        grpClosedStatuses.AddItemToSearch(New Utilities.Search.Item(vwWO.Fn(View.WorkOrderListView.Fields.Current_Status), "=", DTO.Table.WorkOrderMain.CurrentStatus.Cancelled, DbType.Int32, "", SimpleSqlFunctionType.None))

        grpClosedStatusesAndTroubles.AddItemToSearch(New Utilities.Search.Item(vwWO.Fn(View.WorkOrderListView.Fields.IsTroubleTicket), "=", isTrouble, DbType.Boolean, "", SimpleSqlFunctionType.None))
        grpClosedStatusesAndTroubles.AddGroupToSearch(grpClosedStatuses)

        p_modelState.HashTable.Item("SearchController_SearchGroup") = grpClosedStatusesAndTroubles
        MyBase.DoSummaryList(p_modelState, m_settings.Displays.List)

        Dim theDataSet As DataSet = p_modelState.HashTable.Item("DataSet")
        Dim theDataTable As DataTable = theDataSet.Tables(0)
        If theDataTable.Columns.Contains(vwWO.Fn(View.WorkOrderListView.Fields.Current_Status)) Then
            Dim objDropDowns As New DropDowns(theDataSet, theDataTable, m_UserPrivs, p_modelState)
            objDropDowns.BuildDropDown(String.Empty, vwWO, Nothing, Nothing, p_modelState, Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Loads every activity row whose OrderGUID matches the GUID in the model state. The typed list
    ''' is stored under "DTOList" instead of a dataset.
    ''' </summary>
    Private Sub DoListActivityForOrderPrintout(ByVal p_modelState As ModelState)
        Dim objOrderGUID As Guid
        Dim objWOA As List(Of Unique.DTO.View.WorkOrderActivityView.DTOBasic)

        'Get order guid
        objOrderGUID = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))

        'Build the DTO with the order's work order activity
        Using cmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of Unique.DTO.View.WorkOrderActivityView.DTOBasic)
            cmd.SearchGuidFieldName = "OrderGUID"
            objWOA = cmd.LoadAll(objOrderGUID)
            p_modelState.HashTable.Item("DTOList") = objWOA
        End Using
    End Sub

    'Pass the display key to the data dictionary
    Private Sub DoReport(ByVal p_modelState As ModelState)
        ' The report's display item is looked up from the display key in the model state, and the
        ' list is then run against that display.
        Dim displayKey As String = StringManip.ObjectToCStr(p_modelState.HashTable.Item("Core.DisplayKey"))
        Dim objReportDef As New Common.Display.Keys.WorkOrderReport
        Dim objDisplay As Common.Display.Interfaces.DisplayItemBase = objReportDef.GetDisplayItemClass(displayKey)
        DoList(p_modelState, objDisplay, True)
    End Sub

    Private Sub DoReportSummary(ByVal p_modelState As ModelState)
        Dim displayKey As String = StringManip.ObjectToCStr(p_modelState.HashTable.Item("Core.DisplayKey"))
        Dim objReportDef As New Common.Display.Keys.WorkOrderReport
        Dim objDisplay As Common.Display.Interfaces.DisplayItemBase = objReportDef.GetDisplayItemClass(displayKey)


        ' The group-by fields are computed first because both the select list and the order-by
        ' clause are derived from them.
        Dim groupByFields As String = DoReportSummary_GroupByFields(p_modelState, displayKey)
        Dim selectClauseFields As String = DoReportSummary_SelectClauseFields(p_modelState, groupByFields, displayKey)
        Dim orderByFields As String = MyBase.DoSummaryList_OrderByClause(p_modelState, groupByFields, displayKey)

        DoSummaryList(p_modelState, displayKey, groupByFields, selectClauseFields, orderByFields)

        'If dataset has rows, build list/dropdown objects associated with that dataset
        Dim theDataSet As DataSet = p_modelState.HashTable.Item("DataSet")
        ' Drop-downs are built only when the dataset has rows, using the schema of the resolved
        ' display rather than a fixed view.
        If Utilities.ADOMod.IsDatasetWithRows(theDataSet) Then
            Dim objDropDowns As New DropDowns(theDataSet, theDataSet.Tables(0), m_UserPrivs, p_modelState)
            objDropDowns.BuildDropDown(displayKey, objDisplay.GetSchema, Nothing, Nothing, p_modelState, Nothing, False)
        End If

    End Sub

    Private Function DoReportSummary_GroupByFields(ByVal p_modelState As ModelState, ByVal displayKey As String) As String
        Dim groupByClause As String = MyBase.DoSummaryList_GroupByFields(p_modelState, displayKey)
        Return groupByClause
    End Function

    Private Function DoReportSummary_SelectClauseFields(ByVal p_modelState As ModelState, ByVal groupByFields As String, ByVal displayKey As String) As String
        ' Appends two aggregate columns to the base select fields. A base result of X becomes "X,
        ' AVG(Total_Hours_Open) as Average_Hours_Open, AVG(Total_Hours_Past_Due) as
        ' Average_Hours_Past_Due", using the enum member names as column names.
        Dim selectClauseFields As String = MyBase.DoSummaryList_SelectClauseOverrideFields(p_modelState, groupByFields, displayKey) _
         & ", AVG(" & View.WorkOrderListView.Fields.Total_Hours_Open.ToString() & ") as Average_Hours_Open" _
         & ", AVG(" & View.WorkOrderListView.Fields.Total_Hours_Past_Due.ToString & ") as Average_Hours_Past_Due"
        Return selectClauseFields
    End Function

    ''' <summary>
    ''' Streams every row of the related-records table. For each row whose BilledAssignmentGUID is
    ''' empty, it derives a value and writes it back with one update per row. The number of rows
    ''' written is reported as a warning.
    ''' </summary>
    Private Sub FixBilledAssignmentReferenceInRelatedRecords(ByVal p_modelState As ModelState)
        Dim ccDAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sch As New Common.Schema.WorkOrderRelatedRecords()
        Dim totalRecordCount As Integer = 0

        Using cmdUpdate As New FixBilledAssignmentRelatedRecordUpdateCommand(sch, ccDAO)
            ' The load selects '*' from the related-records table by name, and a connection is
            ' opened explicitly for the reader.
            Using cmdLoad As DbCommand = BuildCommandWithoutDisplay(ccDAO, sch.TableName, Nothing, 0, "*", Nothing, False)
                Using conn As DbConnection = ccDAO.DB.CreateConnection()
                    conn.Open()
                    cmdLoad.Connection = conn

                    Using dr As DbDataReader = cmdLoad.ExecuteReader()
                        ' Field positions are resolved once from the reader's columns. The value
                        ' object is created once before the loop and read after each Read, so its
                        ' properties reflect the current row.
                        Dim fp As Common.Helpers.Table.WorkOrder.RelatedRecords.FieldPositionClass = Common.Helpers.Table.WorkOrder.RelatedRecords.FieldPositionClass.CreateForDataReader(dr)
                        Dim vals As Common.Helpers.Table.WorkOrder.RelatedRecords.ReaderFieldValueClass = New Common.Helpers.Table.WorkOrder.RelatedRecords.ReaderFieldValueClass(fp, dr)

                        While dr.Read
                            ' Rows that already hold a billed assignment are left untouched and
                            ' not counted.
                            If vals.BilledAssignmentGUID <> Guid.Empty Then
                                Continue While
                            End If

                            Dim billedAssignmentGuid As Guid = FixBilledAssignment__GetBilledAssignmentGUID(vals)

                            ' A derived value of Guid.Empty means nothing is written for this row,
                            ' and it is not counted.
                            If billedAssignmentGuid <> Guid.Empty Then
                                cmdUpdate.SetGuidParameter(vals.GUID)
                                cmdUpdate.SetBilledAssignmentGuidParameter(billedAssignmentGuid)
                                ccDAO.DB.ExecuteNonQuery(cmdUpdate.UpdateCommand)
                                totalRecordCount += 1
                            End If
                        End While
                    End Using
                End Using
            End Using
        End Using

        ' The count is reported even when it is zero.
        AddWarningToModelState(p_modelState, "Total records updated = " + totalRecordCount.ToString())

    End Sub

End Class
