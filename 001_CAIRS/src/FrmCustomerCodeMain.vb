' Main edit window for a billing customer code, built on the generic edit form with a custom
' ribbon. GetSettings builds the ribbon groups before the base constructor runs.
' ManageCustomActions routes clicks by tool key: detail, search-filter and sync actions go to the
' detail form made in CreateDetailsForm. The work-order and trouble-ticket buttons open child list
' windows that are created once and then reused. Keys not handled here fall through to the base
' class.
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.Utilities
Imports System.Data
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Document
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.Common

Public Class FrmCustomerCodeMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' These keys are shared by GetSettings and ManageCustomActions, so a tool is handled only when
    ''' its key matches a Case there.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const ShowAllItemTypes As String = "Show All Item Types"
        Public Const IncludeDeletedItems As String = "Include Deleted Items"
        Public Const SyncAccountingEntries As String = "Sync Accounting Entries"
        Public Const ViewWorkOrders As String = "Work Orders"
        Public Const ViewTroubleTickets As String = "Trouble Tickets"
    End Class
    ''' <summary>
    ''' Child list windows for work orders and trouble tickets, created on first click and reused
    ''' afterwards.
    ''' </summary>
    Private m_frmOrderDetail, m_frmTroubleDetail As FrmGenericListDetails
    ''' <summary>
    ''' Set by CreateDetailsForm and used by the filter and sync handlers below.
    ''' </summary>
    Private m_CustomDetailForm As FrmCustomerCodeDetail

    ''' <summary>
    ''' Shared so it can be evaluated in the MyBase.New argument list, before the instance exists.
    ''' </summary>
    Private Shared Function GetSettings(displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper

        Dim t As New ControlUtilities.UltraToolbar.ToolHelper("Customer Code", displayOption)

        t.BeginNewGroup()
        t.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.DataFillApply32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        FrmGenericEditMain.AddHistoryStateButtonTool(t)
        t.FinishNewGroup("Show", "Show", False)

        t.BeginNewGroup()
        ' These two toggles feed the unassigned-numbers search filters on the detail form through
        ' ManageCustomActions.
        t.AddStateButtonTool(CustomKeys.ShowAllItemTypes, CustomKeys.ShowAllItemTypes, Nothing, RibbonToolSize.Default, Nothing, String.Empty, True)
        t.AddStateButtonTool(CustomKeys.IncludeDeletedItems, CustomKeys.IncludeDeletedItems, Nothing, RibbonToolSize.Default, Nothing, String.Empty, True)
        t.FinishNewGroup("Unassigned Numbers Search", "Unassigned Numbers Search", False)

        t.BeginNewGroup()
        t.AddButtonTool(CustomKeys.SyncAccountingEntries, CustomKeys.SyncAccountingEntries, My.Resources.Images.Reprice_Calls_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        t.FinishNewGroup("Account Management", "Account Management", False)

        t.BeginNewGroup()
        t.AddStateButtonTool(CustomKeys.ViewWorkOrders, CustomKeys.ViewWorkOrders, My.Resources.Images.Order_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        t.AddStateButtonTool(CustomKeys.ViewTroubleTickets, CustomKeys.ViewTroubleTickets, My.Resources.Images.Troubles_Assigned_to_Me_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

        t.FinishNewGroup("Orders/Troubles", "Orders/Troubles", False)

        Return t
    End Function

    Public Sub New(p_callBack As Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Actions.BillingCustomerCode, GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Protected Overrides Sub ManageCustomActions(sender As System.Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetailsFromRibbon()
            Case CustomKeys.ShowAllItemTypes
                ' The tool's checked state after the click becomes the new filter value.
                m_CustomDetailForm.UpdateSearchShowAllItemTypes(m_Toolbar.GetToolCheckedState(e.Tool))
            Case CustomKeys.IncludeDeletedItems
                m_CustomDetailForm.UpdateSearchIncludeDeletedItems(m_Toolbar.GetToolCheckedState(e.Tool))
            Case CustomKeys.SyncAccountingEntries
                SyncAccountingEntries()
            Case CustomKeys.ViewWorkOrders
                ShowOrderTrouble(m_frmOrderDetail, False)
            Case CustomKeys.ViewTroubleTickets
                ShowOrderTrouble(m_frmTroubleDetail, True)

            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' frm is ByRef so a newly built form is stored back into the field passed in; on first use it
    ''' searches WorkOrderMain rows whose CustomerCodeGUID equals this record's GUID and whose
    ''' IsTroubleTicket equals isTrouble.
    ''' </summary>
    Private Sub ShowOrderTrouble(ByRef frm As FrmGenericListDetails, ByVal isTrouble As Boolean)
        If frm Is Nothing Then
            frm = New FrmGenericListDetails(New ControlUtilities.Generic.UniqueActionSet(New Actions.CustomerCodeRelatedOrderTrouble(), If(isTrouble, "Trouble", "Order")), True, True)
            frm.MdiParent = Me

            Dim m As New Unique.CAIRS.Common.Schema.WorkOrderMain
            Dim searchGroup As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)
            searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m.Fn(Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.CustomerCodeGUID), "=", Me.GuidFieldValue, DbType.Guid))
            searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m.Fn(Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.IsTroubleTicket), "=", isTrouble, DbType.Boolean))
            Dim stateItem As New List(Of Unique.Utilities.UniqueModelStateItem)
            ' The search group reaches the list form as a constant state item under the key
            ' SearchController_SearchGroup, consumed by the asynchronous load.
            stateItem.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", searchGroup))
            frm.LoadListAsync(stateItem)
        End If

        ShowSubForm(frm)
    End Sub

    Private Sub SyncAccountingEntries()
        ' With unsaved changes, a False result from the save prompt stops here without syncing.
        If HasChanges() AndAlso Not PromptSaveBeforeContinue(False) Then Return
        m_CustomDetailForm.SyncAccountingEntries()
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Keeps a typed reference to the details form the base class requests, so ribbon actions
        ' can call its customer-code methods.
        m_CustomDetailForm = New FrmCustomerCodeDetail
        Return m_CustomDetailForm
    End Function
End Class
