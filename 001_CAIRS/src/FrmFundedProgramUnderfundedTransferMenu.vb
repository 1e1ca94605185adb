' Lists underfunded funded-program cost transfers in two kinds of view: one row per transfer, or
' one summary row per billing account. GetSettings runs inside the constructor's MyBase.New call
' and sets the actions, icons and six view names. When a view is picked, DoViewGrouping loads one
' of two list keys. LoadTreeData_AddModelStateKeys then narrows that list with a filter chosen by
' m_lastViewLoaded. IsTransferViewSelected uses the same view name to decide whether editing a row
' opens a single transfer or that account's transfer list.
Option Explicit On
Option Infer Off

Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.Utilities.Search

Public Class FrmFundedProgramUnderfundedTransferMenu
    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' These transfer view names go into the view list and are also the keys matched in
    ''' DoViewGrouping, LoadTreeData_AddModelStateKeys and IsTransferViewSelected, so changing one
    ''' string changes all three decisions.
    ''' </summary>
    Private Const mc_ViewUnresolvedTransferredCharges As String = "Unresolved"
    Private Const mc_ViewTransferredCharges As String = "All"
    Private Const mc_ViewResolvedTransferredCharges As String = "Resolved"

    ''' <summary>
    ''' These summary view names list totals per account; picking any of them loads the by-account
    ''' list and makes row editing go through EditFromSummary.
    ''' </summary>
    Private Const mc_ViewSummaryByAccount As String = "Unresolved Summary - All Unresolved"
    Private Const mc_ViewResolvableByAccount As String = "Unresolved Summary - Funding Available"
    Private Const mc_ViewUnresolvableByAccount As String = "Unresolved Summary - Underfunded"


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        MyBase.New(GetSettings(), e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Shared because the constructor calls it inside MyBase.New, before the instance exists. The
    ''' default list action is the by-account summary, which matches the Funding Available filter
    ''' applied when no view has been loaded yet.
    ''' </summary>
    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim MenuSettings As New CAIRSMenuListForm.MenuListHelper(New Actions.BillingFundedProgramUnderfundedCostTransfer)

        MenuSettings.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BillingFundedProgramUnderfundedCostTransfer.LIST.FundedProgramUnderfundedTransfersByAccount", -1, Nothing)
        MenuSettings.BannerImage = My.Resources.Images.Accounts_24
        MenuSettings.Caption = "FB50 - Underfunded Cost Transfers"

        Dim il As New ImageList
        il.TransparentColor = System.Drawing.Color.Transparent
        il.Images.Add("add", My.Resources.Images.Accounts_Add_16)
        il.Images.Add("delete", My.Resources.Images.Accounts_Delete_16)
        il.Images.Add("CellPhoneType", My.Resources.Images.Accounts_Check_16)
        MenuSettings.ImageList = il

        ' Indexes 0 and 1 are the first two images in the order added above, so reordering the
        ' Images.Add calls changes which icon insert and delete show.
        MenuSettings.ActionItems.InsertBegin.ImageIndex = 0
        MenuSettings.ActionItems.Delete.ImageIndex = 1
        
        ' This key must match the Case in DoAction_ProcessActionGroup, or the action falls through
        ' to the base handler.
        Dim AdditionalMarkTransferredActionSet As New UniqueActionSet( _
            "BillingFundedProgramUnderfundedCostTransfer.UPDATE.PartiallyResolveTransfersWithAvailableFunding", _
            Nothing, Nothing, Nothing, Nothing, _
            "Resolve Transfers with any Available Funding")

        MenuSettings.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(AdditionalMarkTransferredActionSet, 2))
      
        MenuSettings.ShowAllViews = True
        MenuSettings.IncludeSimpleView = False
        MenuSettings.ViewList.Add(mc_ViewResolvableByAccount)
        MenuSettings.ViewList.Add(mc_ViewSummaryByAccount)
        MenuSettings.ViewList.Add(mc_ViewUnresolvableByAccount)
        MenuSettings.ViewList.Add(mc_ViewUnresolvedTransferredCharges)
        MenuSettings.ViewList.Add(mc_ViewResolvedTransferredCharges)
        MenuSettings.ViewList.Add(mc_ViewTransferredCharges)

        Return MenuSettings
    End Function


    ''' <summary>
    ''' Only the partial-resolve key is handled here, by handing off to
    ''' FundedProgramResolveTransferManager.UserResolveTransfer; every other action set goes to the
    ''' base class.
    ''' </summary>
    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As UniqueActionSet)
        Select Case actionSet.ListActionKey
            Case "BillingFundedProgramUnderfundedCostTransfer.UPDATE.PartiallyResolveTransfersWithAvailableFunding"
                FundedProgramResolveTransferManager.UserResolveTransfer()
            Case Else
                MyBase.DoAction_ProcessActionGroup(actionSet)
        End Select
    End Sub

    ''' <summary>
    ''' Transfer views have one transfer per row and use the base edit path; summary views have one
    ''' account per row and open that account's transfers instead.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        If IsTransferViewSelected() = True Then
            MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
        Else
            EditFromSummary(row)
        End If
    End Sub

    ''' <summary>
    ''' Reads the account GUID from the summary row and opens the transfer list for it, passing the
    ''' GUID as a constant model-state item named "GUID"; the list form is shown asynchronously and
    ''' reports back through CallBack.
    ''' </summary>
    Private Sub EditFromSummary(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim sc As New Schema.View.FundedProgramUnderfundedTransfersByAccount

        Dim accountGuid As Guid = GuidHelper.ObjectToGuid(row.Cells(sc.Fn(Schema.View.FundedProgramUnderfundedTransfersByAccount.Fields.BillingAccountGUID)).Value)

        Dim f As New FrmFundedProgramUnderfundedTransferListMain(AddressOf CallBack)
        Dim list As New List(Of UniqueModelStateItem)

        list.Add(UniqueModelStateItem.CreateForConstant("GUID", accountGuid))

        f.ShowFormAsync(list)

    End Sub
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form is given this menu's CallBack and ExecuteDeleteRecord delegates.
        Return New FrmFundedProgramUnderfundedTransferMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' The three transfer views share one list key and the three summary views share the by-account
    ''' key; views in the same group differ only by the filter added in
    ''' LoadTreeData_AddModelStateKeys.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case mc_ViewTransferredCharges
                InitForm("BillingFundedProgramUnderfundedCostTransfer.LIST")
            Case mc_ViewUnresolvedTransferredCharges
                InitForm("BillingFundedProgramUnderfundedCostTransfer.LIST")
            Case mc_ViewResolvedTransferredCharges
                InitForm("BillingFundedProgramUnderfundedCostTransfer.LIST")
            Case mc_ViewSummaryByAccount
                InitForm("BillingFundedProgramUnderfundedCostTransfer.LIST.FundedProgramUnderfundedTransfersByAccount")
            Case mc_ViewResolvableByAccount
                InitForm("BillingFundedProgramUnderfundedCostTransfer.LIST.FundedProgramUnderfundedTransfersByAccount")
            Case mc_ViewUnresolvableByAccount
                InitForm("BillingFundedProgramUnderfundedCostTransfer.LIST.FundedProgramUnderfundedTransfersByAccount")
            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select
    End Sub

    ''' <summary>
    ''' Adds at most one filter, chosen by the last loaded view, wrapped in an And group under
    ''' "SearchController_SearchGroup", before the base adds its own keys.
    ''' </summary>
    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))


        Dim tsc As New Schema.BillingFundedProgramNegativeBalanceTransfer
        Dim sc As New Schema.View.FundedProgramUnderfundedTransfersByAccount

        Dim item As Item
        Dim ResolvedField As String = tsc.Fn(Schema.BillingFundedProgramNegativeBalanceTransfer.Fields.Status)

        Select Case m_lastViewLoaded
            Case mc_ViewResolvedTransferredCharges

                ' The Resolved view keeps transfers whose Status byte is 1, and the Unresolved
                ' view keeps those whose Status is 0.
                item = New Search.Item(ResolvedField, "=", CByte(1), DbType.Byte)
            Case mc_ViewUnresolvedTransferredCharges

                item = New Search.Item(ResolvedField, "=", CByte(0), DbType.Byte)
            Case mc_ViewUnresolvableByAccount

                ' Example: an account with Remaining_Balance -50 shows only under Underfunded,
                ' while one at exactly 0 shows only under Funding Available, because 0 passes ">="
                ' and fails "<".
                item = New Search.Item(sc.Fn(Schema.View.FundedProgramUnderfundedTransfersByAccount.Fields.Remaining_Balance), "<", 0, DbType.Decimal)

            ' No view loaded yet (Nothing or an empty string) is treated like Funding Available.
            Case mc_ViewResolvableByAccount, Nothing, String.Empty

                item = New Search.Item(sc.Fn(Schema.View.FundedProgramUnderfundedTransfersByAccount.Fields.Remaining_Balance), ">=", 0, DbType.Decimal)

            ' The All and All Unresolved views land here and load with no extra filter.
            Case Else
                item = Nothing
        End Select

        If item IsNot Nothing Then
            Dim group As New Search.Group(SearchOperator.And)
            group.AddItemToSearch(item)
            customSearch.Add(New UniqueModelStateItem("SearchController_SearchGroup", group))
        End If

        MyBase.LoadTreeData_AddModelStateKeys(customSearch)

    End Sub

    ''' <summary>
    ''' True only for the three transfer views; the summary views, an empty name and any unknown
    ''' name return False, so their rows are edited through EditFromSummary.
    ''' </summary>
    Private Function IsTransferViewSelected() As Boolean
        Dim IsTransferView As Boolean = False

        Select Case m_lastViewLoaded

            Case mc_ViewResolvedTransferredCharges
                IsTransferView = True

            Case mc_ViewTransferredCharges
                IsTransferView = True

            Case mc_ViewUnresolvedTransferredCharges
                IsTransferView = True

        End Select

        Return IsTransferView
    End Function

    ''' <summary>
    ''' Builds the security group for this form's action class and adds that same class again under
    ''' the label "Dropdown Management".
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim actionsManaged As New Actions.ActionSecurityGroup(New Actions.BillingFundedProgramUnderfundedCostTransfer)

        actionsManaged.AddActionClass(New Actions.BillingFundedProgramUnderfundedCostTransfer, "Dropdown Management")

        Return actionsManaged
    End Function

End Class
