' Data access object for work-order records. The constructor sets up the base class from
' GetSettings, and ManageCustomActionKey turns each action key into a call to a handler, passing
' anything it doesn't match to the base class. The project bulk actions (hold, release, cancel)
' share one pattern. They read the selected orders from the model state and reuse one loader
' command for every order. Each order is checked, its status changed and its record written. A
' failing order only adds a warning, and the action throws only when no order was updated.
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.Cairs.DataAccessLayer
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Core.Business

Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Security

Imports Unique.CAIRS.Common.Extension
Imports Unique.Framework.Alarms
Imports Unique.Framework.Messages
Imports Unique.Framework.Entities
Imports Newtonsoft.Json
Imports Unique.Remedy
Imports Unique.CAIRS.Common.Actions

Imports Unique.Framework.Forecasting
Imports Unique.Framework.Orders.Data
Imports Unique.Framework.Orders.Data.Interfaces


Partial Public Class WorkOrderMain
    Inherits DAOBase

#Region " Constructors "

    ''' <summary>
    ''' GetSettings must be Shared because a constructor's arguments to MyBase.New cannot use
    ''' instance members before the base class exists.
    ''' </summary>
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    ''' <summary>
    ''' Builds the helper that tells the base class which action object, sort fields, display keys
    ''' and billed-assignment association to use for this table.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBase.DAOBaseHelper
        Dim helper As DAOBase.DAOBaseHelper = New DAOBase.DAOBaseHelper(New Actions.WorkOrderMain, "Work Order Main")
        ' Rows sort by current status first, and rows with the same status are ordered by order
        ' number.
        helper.PrimarySortField = Schema.WorkOrderMain.Fields.Current_Status.ToString
        helper.SecondarySortField = Schema.WorkOrderMain.Fields.Order_Number.ToString
        helper.Displays.List = "WorkOrderMain.List"
        helper.Displays.InsertUpdate = "WorkOrderMain.InsertUpdate"

        ' The billed-assignment association uses its own schema object, and orders in it are named
        ' by their Order_Number value.
        helper.BilledAssignmentAssocSchema = New Schema.BilledAssignmentOrderAssoc
        helper.BilledAssignmentPrimaryNameField = Schema.WorkOrderMain.Fields.Order_Number.ToString

        Return helper
    End Function

#End Region ''region " Constructor "

#Region " ManageCustomActionKey "
    ''' <summary>
    ''' Matches the whole action key string. Several keys share one handler and differ only in the
    ''' Boolean flag: LIST and HISTORYLIST both call Do_AllLists with False, while TROUBLESHISTORY
    ''' calls it with True.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            ' List and summary keys come in order and trouble pairs. The trouble form passes True
            ' to the shared handler, or calls a separate Do_ method.
            Case "WorkOrderMain.LIST.GETONEWORKORDERRECORD"
                Do_GetOneWorkOrderRecord(p_modelState)
            Case "WorkOrderMain.LIST"
                Do_AllLists(p_modelState, False)
            Case "WorkOrderMain.LIST.TROUBLES"
                Do_TTList(p_modelState)
            Case "WorkOrderMain.LIST.HOLDLIST"
                Do_HoldList(p_modelState)
            Case "WorkOrderMain.LIST.HoldListSummary"
                Do_HoldListSummary(p_modelState, False)
            Case "WorkOrderMain.LIST.HOLDTROUBLESSummary"
                Do_HoldListSummary(p_modelState, True)
            Case "WorkOrderMain.LIST.HOLDTROUBLES"
                Do_TroubleOnHold(p_modelState)
            Case "WorkOrderMain.LIST.HISTORYLIST"
                Do_AllLists(p_modelState, False)
            Case "WorkOrderMain.LIST.Summary"
                DoSummaryList(p_modelState)
            Case "WorkOrderMain.LIST.HistoryListSummary"
                DoSummaryHistoryList(p_modelState, False)
            Case "WorkOrderMain.LIST.TroubleListSummary"
                DoTroubleSummaryList(p_modelState)
            Case "WorkOrderMain.LIST.TroubleHistoryListSummary"
                DoSummaryHistoryList(p_modelState, True)
            Case "WorkOrderMain.LIST.TROUBLESHISTORY"
                Do_AllLists(p_modelState, True)
                ' The caption change runs after the list handler on its trouble keys. Not every
                ' trouble key makes this call; MYCREATEDTROUBLESSummary and HOLDTROUBLESSummary do
                ' not.
                ChangeCaptionOrderToTrouble(p_modelState)
            Case "WorkOrderMain.LIST.MYWORKORDERS"
                Do_MyWorkOrderList(p_modelState, False)
            Case "WorkOrderMain.LIST.MYWORKORDERSSUMMARY"
                Do_MyOrdersOrTroublesSummary(p_modelState, False)
            Case "WorkOrderMain.LIST.MYTROUBLESSummary"
                Do_MyOrdersOrTroublesSummary(p_modelState, True)
                ChangeCaptionOrderToTrouble(p_modelState)
            Case "WorkOrderMain.LIST.MYTROUBLES"
                Do_MyWorkOrderList(p_modelState, True)
                ChangeCaptionOrderToTrouble(p_modelState)
            Case "WorkOrderMain.LIST.MYCREATEDWORKORDERS"
                Do_MyCreatedOrdersTroublesList(p_modelState, False)
            Case "WorkOrderMain.LIST.MYCREATEDWORKORDERSSummary"
                Do_MyCreatedOrdersOrTroublesSummary(p_modelState, False)
            Case "WorkOrderMain.LIST.MYCREATEDTROUBLESSummary"
                Do_MyCreatedOrdersOrTroublesSummary(p_modelState, True)
            Case "WorkOrderMain.LIST.MYCREATEDTROUBLES"
                Do_MyCreatedOrdersTroublesList(p_modelState, True)
                ChangeCaptionOrderToTrouble(p_modelState)
            Case "WorkOrderMain.LIST.MYWORKCENTERORDERS"
                Do_MyWorkCenterOrdersList(p_modelState, False)
            Case "WorkOrderMain.LIST.MYWORKCENTERORDERSSummary"
                Do_MyWorkCenterOrdersOrTroublesSummary(p_modelState, False)
            Case "WorkOrderMain.LIST.MYWORKCENTERTROUBLESSummary"
                Do_MyWorkCenterOrdersOrTroublesSummary(p_modelState, True)
                ChangeCaptionOrderToTrouble(p_modelState)
            Case "WorkOrderMain.LIST.MYWORKCENTERTROUBLES"
                Do_MyWorkCenterOrdersList(p_modelState, True)
                ChangeCaptionOrderToTrouble(p_modelState)


            ' The keys from here on cover inserts, partial updates, counts, reports and the
            ' project bulk actions rather than plain lists.
            Case "WorkOrderMain.INSERT.TROUBLETICKET"
                Do_TTInsert(p_modelState)
            Case "WorkOrderMain.UPDATE.HEADERONLY"
                Do_UpdateHeader(p_modelState)
            Case "WorkOrderMain.UPDATE.PORTALREQUESTONLY"
                UpdatePortalRequestOnly(p_modelState)
            Case "WorkOrderMain.UPDATE.ADJUSTABLEONLY"
                Do_UpdateAdjustable(p_modelState)
            Case "WorkOrderMain.LIST.CountMyOrders"
                DoGetOrderCount(p_modelState)
            Case "WorkOrderMain.LIST.CountMyTroubles"
                DoGetTroubleCount(p_modelState)
            Case "WorkOrderMain.SELECT.GenerateCustomReportGetData"
                DoGenerateCustomReportGetData(p_modelState)
            Case "WorkOrderMain.FixBilledAssignmentReferenceInRelatedRecords"
                FixBilledAssignmentReferenceInRelatedRecords(p_modelState)
            Case "WorkOrderMain.LIST.Report"
                DoReport(p_modelState)
            Case "WorkOrderMain.LIST.Report.Summary"
                DoReportSummary(p_modelState)
            Case "WorkOrderMain.LIST.ActivityForOrderPrintout"
                DoListActivityForOrderPrintout(p_modelState)
            ' Each project action key maps to its own DoProject method. Hold, release and cancel
            ' are defined in the bulk-actions region of this file.
            Case "WorkOrderMain.UPDATE.HoldProjectOrders"
                DoProjectHoldOrders(p_modelState)
            Case "WorkOrderMain.UPDATE.ReleaseProjectOrders"
                DoProjectReleaseOrders(p_modelState)
            Case "WorkOrderMain.UPDATE.CancelProjectOrders"
                DoProjectCancelOrders(p_modelState)
            Case "WorkOrderMain.UPDATE.CloseProjectOrders"
                DoProjectCloseOrders(p_modelState)

            Case "WorkOrderMain.UPDATE.SpCreateWorkFlow"
                Do_WorkFlow(p_modelState)

            ' Import and custom BO orders use a two-key insert: a BEGIN key, followed by the
            ' matching insert key.
            Case "WorkOrderMain.INSERT.BEGIN.Import"
                Do_ImportInsertBegin(p_modelState)
            Case "WorkOrderMain.INSERT.Import"
                Do_ImportInsert(p_modelState)
            Case "WorkOrderMain.LIST.CustomBOLoadWorkFlow"
                CustomBOLoadWorkFlow(p_modelState)
            Case "WorkOrderMain.LIST.CustomBOSaveWorkFlow"
                CustomBOSaveWorkFlow(p_modelState)
            Case "WorkOrderMain.LIST.CustomBOLoadAsyncData"
                CustomBOLoadAsyncData(p_modelState)
            Case "WorkOrderMain.LIST.CustomBOLoadComponents"
                CustomBOLoadComponents(p_modelState)
            Case "WorkOrderMain.SELECT.CustomBOOrder"
                CustomBOSelect(p_modelState)
            Case "WorkOrderMain.UPDATE.CustomBOOrder"
                CustomBOUpdate(p_modelState)
            Case "WorkOrderMain.INSERT.BEGIN.CustomBOOrder"
                CustomBOInsertBegin(p_modelState)
            Case "WorkOrderMain.INSERT.CustomBOOrder"
                CustomBOInsert(p_modelState)
            Case "WorkOrderMain.LIST.CustomBOLoadNewWorkFlow"
                CustomBOLoadNewWorkFlow(p_modelState)
            Case "WorkOrderMain.INSERT.FromAPI"
                DoInsertFromAPI(p_modelState)
            Case "WorkOrderMain.UPDATE.UPDATEWORKFLOWSINGLE"
                Do_UpdateWorkFlow_Single(p_modelState)
            Case "WorkOrderMain.UPDATE.UPDATEWORKFLOWMULTIPLE"
                Do_UpdateWorkFlow_Multiple(p_modelState)
            ' Keys not matched here fall through to the base class, so a new key must be added
            ' above or the base class must know it.
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Passes the whole model state and the core user taken from m_UserPrivs to the shared
    ''' AddOrderFromAPI action.
    ''' </summary>
    Private Sub DoInsertFromAPI(ByVal p_modelState As ModelState)
        Unique.Framework.Orders.Data.StandardActions.AddOrderFromAPI(p_modelState, m_UserPrivs.CoreUser)
    End Sub

#End Region ''region " ManageCustomActionKey "

#Region " ListWorkOrderCustomFields "
    ''' <summary>
    ''' Lists the custom fields through DoList with the report's custom-field display key, passing
    ''' True like the other list wrappers in this file.
    ''' </summary>
    Private Sub DoListWorkOrderCustomFields(ByVal p_modelState As ModelState)
        DoList(p_modelState, New Keys.WorkOrderReport.DisplayListCustomFields, True)
    End Sub
#End Region ''region " ListWorkOrderCustomFields "

#Region " ListWorkOrderNotes"
    ''' <summary>
    ''' Lists the notes the same way as the custom-field wrapper, using the note menu-list display
    ''' key.
    ''' </summary>
    Private Sub DoListWorkOrderNotes(ByVal p_modelState As ModelState)
        DoList(p_modelState, New Keys.WorkOrderNote.DisplayMenuList(), True)
    End Sub
#End Region ''region " ListWorkOrderNotes"

#Region " ListOrderEquipmentServiceView"
    ''' <summary>
    ''' Uses the same DoList wrapper pattern as the two above, with the equipment-service view
    ''' display key.
    ''' </summary>
    Private Sub DoListOrderEquipmentServiceView(ByVal p_modelState As ModelState)
        DoList(p_modelState, New Keys.OrderEquipmentServiceView.DisplayList, True)
    End Sub
#End Region ''region " ListOrderEquipmentServiceView"

#Region "Orders Bulk Actions"
    ''' <summary>
    ''' Puts each selected order on hold. For example, with orders A (open), B (already on hold) and
    ''' C (closed) selected, A is updated, B and C each add a warning, and no exception is thrown
    ''' because A succeeded.
    ''' </summary>
    Private Sub DoProjectHoldOrders(p_modelState As ModelState)
        ' The dictionary maps each order GUID to its order number. The GUID is used to load the
        ' order, and the number is used in warning text.
        Dim orderGuidToOrderNumber As Dictionary(Of Guid, String) = ProjectGetOrderGuidList(p_modelState)
        ' A single log message, holding the reason from the model state after a line break, is
        ' built once and shared by every order in the batch.
        Dim logMessage As String = " Workorder put on Hold. " & vbCrLf & StringManip.ObjectToCStr(p_modelState.HashTable("WorkOrder_ReasonForAction"))

        Dim atLeastOneSuccessfulUpdate As Boolean = False
        Dim lastError As Exception = Nothing

        ' One loader command serves the whole loop. Using disposes it when the loop ends, even if
        ' an exception escapes.
        Using commandLoadOrder As DAODataCommand.DataLoaderByGUID(Of Schema.WorkOrderMain) = CreateCommandLoadSingleOrderByGuid()
            For Each kvp As KeyValuePair(Of Guid, String) In orderGuidToOrderNumber
                Try
                    Dim workOrder As Helpers.Table.WorkOrder.Main = ForceLoadSingleOrderByGuid(kvp.Key, commandLoadOrder)
                    ' The closed/cancelled check runs first, so a closed order fails with that
                    ' error rather than the on-hold one.
                    ThrowErrorIfOrderAlreadyClosedOrCancelled(workOrder.Values)
                    If (workOrder.Values.CurrentStatus = DTO.Table.WorkOrderMain.CurrentStatus.OnHold) Then
                        Throw New ApplicationException("The order, " & workOrder.Values.OrderNumber & " is already on hold.")
                    End If
                    workOrder.Values.CurrentStatus = DTO.Table.WorkOrderMain.CurrentStatus.OnHold
                    CreateLogEntryForSingleOrder(workOrder.Values, logMessage, DTO.Table.WorkOrderActivity.LogSource.System)
                    SendStatusUpdateEmailToSubscriber(workOrder.Values.GUID, DTO.Table.WorkOrderMain.CurrentStatus.OnHold)
                    ' The record update is the last step, so the success flag is set only when
                    ' every step for this order finished without throwing.
                    MyBase.DoUpdateWithoutDisplay(workOrder.Table, Nothing)
                    atLeastOneSuccessfulUpdate = True
                Catch ex As Exception
                    lastError = ex
                    AddWarningToModelState(p_modelState, "An error occurred while putting order, " & kvp.Value & ", on hold due to the following error:  " & ex.Message)
                End Try
            Next
        End Using

        ' Also throws when the selection is empty, because the flag stays False; in that case the
        ' inner exception is Nothing.
        If Not atLeastOneSuccessfulUpdate Then
            Throw New ApplicationException("None of the selected orders could be put on hold successfully.", lastError)
        End If
    End Sub

    ''' <summary>
    ''' Releases orders from hold by setting them back to Open. It uses the same load, check, log,
    ''' email and update loop as the hold action, with a System log source.
    ''' </summary>
    Private Sub DoProjectReleaseOrders(p_modelState As ModelState)
        Dim orderGuidToOrderNumber As Dictionary(Of Guid, String) = ProjectGetOrderGuidList(p_modelState)
        Dim logMessage As String = " Workorder removed from Hold. " & vbCrLf & StringManip.ObjectToCStr(p_modelState.HashTable("WorkOrder_ReasonForAction"))

        Dim atLeastOneSuccessfulUpdate As Boolean = False

        Dim lastError As Exception = Nothing
        Using commandLoadOrder As DAODataCommand.DataLoaderByGUID(Of Schema.WorkOrderMain) = CreateCommandLoadSingleOrderByGuid()
            For Each kvp As KeyValuePair(Of Guid, String) In orderGuidToOrderNumber
                Try
                    Dim workOrder As Helpers.Table.WorkOrder.Main = ForceLoadSingleOrderByGuid(kvp.Key, commandLoadOrder)
                    ThrowErrorIfOrderAlreadyClosedOrCancelled(workOrder.Values)
                    ' Only orders currently on hold qualify. For example, an Open order throws
                    ' here, becomes a warning, and is left unchanged.
                    If (workOrder.Values.CurrentStatus <> DTO.Table.WorkOrderMain.CurrentStatus.OnHold) Then
                        Throw New ApplicationException("The order, " & workOrder.Values.OrderNumber & " is not on hold and does not need to be released.")
                    End If
                    workOrder.Values.CurrentStatus = DTO.Table.WorkOrderMain.CurrentStatus.Open
                    CreateLogEntryForSingleOrder(workOrder.Values, logMessage, DTO.Table.WorkOrderActivity.LogSource.System)
                    SendStatusUpdateEmailToSubscriber(workOrder.Values.GUID, DTO.Table.WorkOrderMain.CurrentStatus.Open)
                    MyBase.DoUpdateWithoutDisplay(workOrder.Table, Nothing)
                    atLeastOneSuccessfulUpdate = True
                Catch ex As Exception
                    ' Only the most recent failure is kept, and it becomes the inner exception if
                    ' the whole batch fails.
                    lastError = ex
                    AddWarningToModelState(p_modelState, "An error occurred while releasing order, " & kvp.Value & ", from hold due to the following error:  " & ex.Message)
                End Try
            Next
        End Using

        If Not atLeastOneSuccessfulUpdate Then
            Throw New ApplicationException("None of the selected orders could be removed from hold successfully.", lastError)
        End If
    End Sub

    ''' <summary>
    ''' Cancels each selected order. Unlike hold and release, it adds no status check beyond the
    ''' closed/cancelled one. It logs with the StatusChange source, sets the close dates, and calls
    ''' SingleOrderCloseRelatedPackages before the update.
    ''' </summary>
    Private Sub DoProjectCancelOrders(p_modelState As ModelState)
        Dim orderGuidToOrderNumber As Dictionary(Of Guid, String) = ProjectGetOrderGuidList(p_modelState)
        Dim logMessage As String = "Order Cancelled " & vbCrLf & StringManip.ObjectToCStr(p_modelState.HashTable("WorkOrder_ReasonForAction"))

        Dim atLeastOneSuccessfulUpdate As Boolean = False
        Dim lastError As Exception = Nothing
        Using commandLoadOrder As DAODataCommand.DataLoaderByGUID(Of Schema.WorkOrderMain) = CreateCommandLoadSingleOrderByGuid()
            For Each kvp As KeyValuePair(Of Guid, String) In orderGuidToOrderNumber
                Try
                    Dim workOrder As Helpers.Table.WorkOrder.Main = ForceLoadSingleOrderByGuid(kvp.Key, commandLoadOrder)
                    ThrowErrorIfOrderAlreadyClosedOrCancelled(workOrder.Values)
                    workOrder.Values.CurrentStatus = DTO.Table.WorkOrderMain.CurrentStatus.Cancelled
                    ' SystemCloseDate always gets the current time. CloseDate is filled only when
                    ' it has no value, so an order with no manual close date gets both set to the
                    ' same moment, and a manually set CloseDate is kept.
                    workOrder.Values.SystemCloseDate = Now
                    If Not workOrder.Values.CloseDate.HasValue Then
                        workOrder.Values.CloseDate = workOrder.Values.SystemCloseDate.Value      'if there is no manual CloseDate set CloseDate just like SystemCloseDate
                    End If
                    CreateLogEntryForSingleOrder(workOrder.Values, logMessage, DTO.Table.WorkOrderActivity.LogSource.StatusChange)
                    ' The related-packages call takes the order GUID and runs before the order
                    ' record is written.
                    SingleOrderCloseRelatedPackages(workOrder.Values.GUID)
                    SendStatusUpdateEmailToSubscriber(workOrder.Values.GUID, DTO.Table.WorkOrderMain.CurrentStatus.Cancelled)
                    MyBase.DoUpdateWithoutDisplay(workOrder.Table, Nothing)
                    atLeastOneSuccessfulUpdate = True
                Catch ex As Exception
                    lastError = ex
                    AddWarningToModelState(p_modelState, "An error occurred while cancelling order, " & kvp.Value & ", due to the following error:  " & ex.Message)
                End Try
            Next
        End Using

        ' As in the other bulk actions, the batch fails only when every order failed. The last
        ' error is attached as the inner exception.
        If Not atLeastOneSuccessfulUpdate Then
            Throw New ApplicationException("None of the selected orders could be cancelled successfully.", lastError)
        End If
    End Sub

#End Region

End Class
