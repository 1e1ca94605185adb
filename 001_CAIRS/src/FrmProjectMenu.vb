' Shows portal requests (general orders) in a grid tree, as either current requests or request
' history. The shared GetSettings builds the MenuListHelper handed to the base constructor and
' picks the list action key from the caller's display option. That key is later read by
' AddIsClosedSearch to filter on the close date, and by DoViewGrouping to restore the mode.
' Choosing one of four extra views re-initialises the form with a view-specific list key, which
' LoadTreeDataAsync maps to a search builder ending in LoadTreeWithSearch. A custom action opens a
' package order wizard.
Option Strict On

Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports CAIRS.CAIRSMenuListForm
Imports Unique.CAIRS.ClientFacade
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Schema.View


Public Class FrmProjectMenu
    Inherits CAIRSMenuSummaryTreeForm

#Region " Constants "
    ''' <summary>
    ''' Used as both the action key and its caption in SetDefaultActions, and matched in
    ''' DoAction_ManageCustomActionKey, so editing the text changes both at once.
    ''' </summary>
    Private Const mc_AddPackageOrder As String = "New general order wizard"

    ''' <summary>
    ''' These view names are both the captions added to ViewList and the keys matched in
    ''' IsViewASummary, SetViews_ViewKeyNotInTable and DoViewGrouping, so all four places must keep
    ''' identical strings.
    ''' </summary>
    Private Const mc_ViewNotes As String = "Notes"
    Private Const mc_ViewNeedRMAcceptance As String = "Needs Resource Manager Approval"
    Private Const mc_ViewComponents As String = "Components"
    Private Const mc_ViewTCO As String = "TCO"

#End Region

#Region "Properties"

    ''' <summary>
    ''' The display option of the menu.
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared m_DisplayOption As FormDisplayOptions

    ''' <summary>
    ''' Set on every CreateTreeController call, so it refers to the most recently created
    ''' controller.
    ''' </summary>
    Friend WithEvents m_treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' My current options
    ''' </summary>
    ''' <remarks>These display options affect how the menu form behaves.</remarks>
    Public Enum FormDisplayOptions
        ''' <summary>
        ''' The caller's DisplayOptionForForm is cast straight to this enum in GetSettings, so these
        ''' numbers must match the ones the caller passes.
        ''' </summary>
        AllRequests = 0
        RequestHistory = 1
    End Enum

#End Region


#Region " Constructor "

    ''' <summary>
    ''' GetSettings is Shared because it must run before the base constructor, and therefore before
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(e), e)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Private, so it cannot be called outside this class; it gives the base class Nothing for both
    ''' settings and event args.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, Nothing)
        InitializeComponent()

    End Sub


#End Region

#Region " MenuListHelper - Initialization "

    ''' <summary>
    ''' Fills in banner, caption, images and views, then chooses the list action from the display
    ''' option. A value outside the enum matches no Case, so the List action is not set here and the
    ''' Work_Project_24 banner stays.
    ''' </summary>
    Private Shared Function GetSettings(ByVal e As NewCAIRSMenuFormEventArgs) As MenuListHelper
        ' Description of actions performed:
        '   Creates an instance of MenuListHelper and sets all available views.
        '
        Dim setting As New MenuListHelper(New Actions.PortalRequest)
        setting.BannerImage = My.Resources.Images.Work_Project_24
        setting.Caption = e.MenuItem.Name

        Dim imgList As New ImageList
        imgList.TransparentColor = Color.Transparent
        ' Both image keys map to the same bitmap.
        imgList.Images.Add("add", My.Resources.Images.Work_Project_24)
        imgList.Images.Add("delete", My.Resources.Images.Work_Project_24)
        setting.ImageList = imgList

        ' ViewsList
        setting.ViewList.Add(mc_ViewNotes)
        setting.ViewList.Add(mc_ViewNeedRMAcceptance)
        setting.ViewList.Add(mc_ViewComponents)
        setting.ViewList.Add(mc_ViewTCO)
        ' Comes from the imported CAIRSMenuListForm; it only works together with
        ' HasCustomGroupByView returning True.
        setting.ViewList.Add(mc_DefaultCustomGroupByViewName)


        'Set the display options for this menu.
        m_DisplayOption = CType(e.DisplayOptionForForm, FormDisplayOptions)

        Select Case m_DisplayOption
            Case FormDisplayOptions.AllRequests

                setting.BannerImage = My.Resources.Images.Cart_1_Blue_Insert_24
                ' This key is compared in DoViewGrouping and AddIsClosedSearch; any other key is
                ' treated as history.
                setting.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("PortalRequest.LIST.Current", -1, Nothing)


            Case FormDisplayOptions.RequestHistory

                setting.BannerImage = My.Resources.Images.Work_History_24
                setting.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("PortalRequest.LIST.History", -1, Nothing)


        End Select

        ' Sets the same value as the earlier assignment, after the banner may have changed.
        setting.Caption = e.MenuItem.Name

        'Add new General Order Title
        setting.ActionItems.InsertBegin.CustomCaption = "Add New General Order"
        'Delete General Order Title
        setting.ActionItems.Delete.CustomCaption = "Delete General Order"

        Return setting
    End Function
#End Region

#Region " List Form / Grid Tree Controllers "

#Region " List Form "

#Region " View Methods  "

    ''' <summary>
    ''' Base list key without the Current/History suffix that GetSettings uses.
    ''' </summary>
    Protected Overrides Function GetListActionForBasicView() As String
        Return "PortalRequest.LIST"
    End Function

    Protected Overrides Sub AddCriteriaForBasicDisplay(ByVal lstParam As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.AddCriteriaForBasicDisplay(lstParam)
        Dim search As New Group(SearchOperator.And)
        ' The column name comes from the enum member's ToString, giving "Project_Close_Date",
        ' prefixed with the WorkProject table name and a dot.
        AddIsClosedSearch(search, New WorkProject().TableName, CType(WorkProject.Fields.Project_Close_Date, WorkProject.Fields).ToString)
        ' Same model state key that LoadTreeWithSearch uses, so both paths pass the search group
        ' in the same way.
        lstParam.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", search))
    End Sub

    ''' <summary>
    ''' The four custom views are reported as non-summary; every other name goes to the base class.
    ''' </summary>
    Protected Overrides Function IsViewASummary(ByVal viewName As String) As Boolean
        Select Case viewName
            Case mc_ViewNotes
                Return False
            Case mc_ViewNeedRMAcceptance
                Return False
            Case mc_ViewComponents
                Return False
            Case mc_ViewTCO
                Return False

        End Select
        Return MyBase.IsViewASummary(viewName)
    End Function
    ''' <summary>
    ''' This is called after the subclass has been given the opportunity to load special stuff, and
    ''' when it doesn't recognize a view key.
    ''' Subclass can override this to do further stuff.
    ''' </summary>
    ''' <param name="viewKey"></param>
    ''' <param name="dataIsAvailable"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetViews_ViewKeyNotInTable(ByVal viewKey As String, ByVal dataIsAvailable As Boolean)
        ' The four custom keys fall through to SetView with the key as both arguments; any other
        ' key is handled by the base and returns before SetView.
        Select Case viewKey
            Case mc_ViewNeedRMAcceptance, mc_ViewNotes, mc_ViewComponents, mc_ViewTCO

            Case Else
                MyBase.SetViews_ViewKeyNotInTable(viewKey, dataIsAvailable)
                Return
        End Select
        SetView(viewKey, viewKey)
    End Sub
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' Recomputes the shared display option from this form's own list key, since another
        ' instance may have changed it.
        If Me.m_Settings.ActionItems.List.Key = "PortalRequest.LIST.Current" Then
            m_DisplayOption = FormDisplayOptions.AllRequests
        Else
            m_DisplayOption = FormDisplayOptions.RequestHistory

        End If

        ' Each custom view reloads the form with its own list key, which LoadTreeDataAsync
        ' recognises later. Any other column first restores the mode's list key and then lets the
        ' base group it.
        Select Case columnName
            Case mc_ViewNeedRMAcceptance

                InitForm("WorkOrderProjectResourceApproval.LIST.Summary")
            Case mc_ViewNotes

                InitForm("PortalRequest.LIST.Notes")
            Case mc_ViewComponents
                InitForm("PortalRequest.LIST.Components")
            Case mc_ViewTCO
                InitForm("PortalRequest.LIST.TCO")
            Case Else

                Dim listActionKey As String = m_Settings.ActionItems.List.Key
                InitForm(listActionKey)
                MyBase.DoViewGrouping(columnName)
        End Select

    End Sub

    ''' <summary>
    ''' Enables the custom group-by view added to ViewList in GetSettings.
    ''' </summary>
    Protected Overrides ReadOnly Property HasCustomGroupByView() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Only forwards to the base implementation.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Return MyBase.ViewGroupRelatedColumn(viewGroupName)
    End Function

#End Region

#End Region

#Region " Load Tree Data "

    Protected Overrides Sub LoadTreeDataAsync(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        ' Dispatches on the list key set by InitForm; only unmatched keys reach the base loader.
        Select Case treeController.PrimaryBand.BandManager.ActionSet.ListActionKey
            Case "WorkOrderProjectResourceApproval.LIST.Summary"
                Dim vResourceApprovalStatus As New WorkProjectFullApprovalStatus
                ' Fn yields the column names as used in the search path for this view.
                Dim fnStatus As String = vResourceApprovalStatus.Fn(WorkProjectFullApprovalStatus.Fields.Resource_Approval_Status)
                Dim closeDate As String = vResourceApprovalStatus.Fn(WorkProjectFullApprovalStatus.Fields.Close_Date)
                LoadTreeData_DoNeedsApprovalSearch(treeController, vResourceApprovalStatus.ViewName, fnStatus, closeDate)
            Case "PortalRequest.LIST.Notes"
                LoadTreeData_DoNotesSearch(treeController)
            Case "PortalRequest.LIST.Components"
                LoadTreeData_DoComponentsSearch(treeController)
            Case "PortalRequest.LIST.TCO"
                LoadTreeData_DoTCOSearch(treeController)
            Case "PortalRequest.LIST.Summary"
                LoadTreeData_DoSummarySearch(treeController)
            Case Else
                MyBase.LoadTreeDataAsync(treeController)
                Return


        End Select
    End Sub

    ''' <summary>
    ''' Each of the next four loaders builds an And group holding only the close-date filter on its
    ''' own view's close-date column.
    ''' </summary>
    Private Sub LoadTreeData_DoNotesSearch(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        Dim Search As New Group(SearchOperator.And)
        Dim view As New WorkProjectNoteList
        AddIsClosedSearch(Search, view.ViewName, view.Fn(WorkProjectNoteList.Fields.CloseDate))
        LoadTreeWithSearch(treeController, Search)
    End Sub
    Private Sub LoadTreeData_DoComponentsSearch(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        Dim Search As New Group(SearchOperator.And)
        Dim view As New WorkProjectFullApprovalStatusComponents
        AddIsClosedSearch(Search, view.ViewName, view.Fn(WorkProjectFullApprovalStatusComponents.Fields.Close_Date))
        LoadTreeWithSearch(treeController, Search)
    End Sub
    Private Sub LoadTreeData_DoTCOSearch(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        Dim Search As New Group(SearchOperator.And)
        Dim view As New WorkProjectFullApprovalStatusTCO
        AddIsClosedSearch(Search, view.ViewName, view.Fn(WorkProjectFullApprovalStatusTCO.Fields.Close_Date))
        LoadTreeWithSearch(treeController, Search)
    End Sub
    Private Sub LoadTreeData_DoSummarySearch(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        Dim Search As New Group(SearchOperator.And)
        Dim view As New WorkProjectFullApprovalStatus
        AddIsClosedSearch(Search, view.ViewName, view.Fn(WorkProjectFullApprovalStatus.Fields.Close_Date))
        LoadTreeWithSearch(treeController, Search)
    End Sub
    ''' <summary>
    ''' For "PortalRequest.LIST.Current" the null-test flag is True, and for any other key it is
    ''' False, so the two modes split rows on whether the close date is null. For example, view "V"
    ''' and column "Close_Date" give the path "V.Close_Date".
    ''' </summary>
    Private Sub AddIsClosedSearch(ByVal searchGroup As Group, ByVal tableName As String, ByVal fnCloseDate As String)
        If m_Settings.ActionItems.List.Key = "PortalRequest.LIST.Current" Then
            searchGroup.AddItemToSearch(Item.NewIsNullSearch(tableName & "." & fnCloseDate, True))
        Else
            searchGroup.AddItemToSearch(Item.NewIsNullSearch(tableName & "." & fnCloseDate, False))
        End If
    End Sub
    ''' <summary>
    ''' Combines an equality test on the status column against Pending, typed as a byte, with the
    ''' close-date filter. Because the group is And, a row must meet both.
    ''' </summary>
    Private Sub LoadTreeData_DoNeedsApprovalSearch( _
        ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController,
        ByVal tableOrViewName As String, _
               ByVal fnStatus As String, _
               ByVal fnCloseDate As String)

        Dim searchGroup As New Group(SearchOperator.And)
        searchGroup.AddItemToSearch( _
        New Item(tableOrViewName & "." & fnStatus, "=", WorkProject.ProjectApprovalStatus.Pending, DbType.Byte))

        AddIsClosedSearch(searchGroup, tableOrViewName, fnCloseDate)

        LoadTreeWithSearch(treeController, searchGroup)
    End Sub

    Private Sub LoadTreeWithSearch(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal searchGroup As Group)
        Dim lst As New List(Of UniqueModelStateItem)
        ' Packs the group under the key the search controller reads, then lets the base add its
        ' own model state keys before the asynchronous load starts.
        lst.Add(New UniqueModelStateItem("SearchController_SearchGroup", searchGroup))
        LoadTreeData_AddModelStateKeys(lst)
        treeController.LoadDataAsync(lst)
    End Sub

#End Region

#End Region

#Region " Editing and support - used by Workorders or Tecos, but depended on currently selected value. "

#Region " Edit Form "
    '  By the basic edit, they intend the add, edit, and delete actions.

    Protected Overrides Sub EditSelectedRecord()
        ' A grid selection goes to the base edit. Without one, the active row is used, and
        ' non-data rows such as group rows are ignored without a message.
        If SelectedRowsInGrid > 0 Then
            MyBase.EditSelectedRecord()
        ElseIf TreeControllerForForm.ActiveRow Is Nothing Then
            DisplayMessage.ShowMessage("Please select a record to edit.", MsgBoxStyle.Information)
        Else
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = TreeControllerForForm.ActiveRow
            If row.IsDataRow Then
                EditSelectedRecord_CreateAndShowEditForm(row)
            End If
        End If
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        ' Passes this menu's CallBack and ExecuteDeleteRecord so the edit form can report saves
        ' and deletes back to it.
        Return New FrmProjectMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)

    End Function

    Public Overrides ReadOnly Property AddSupported() As Boolean
        Get
            ' Add is turned off by matching the caption text, which comes from the menu item name,
            ' so renaming that item changes this behaviour.
            If m_Settings.Caption = "General Order History" Then
                Return False
            End If
            Return MyBase.AddSupported
        End Get
    End Property
#End Region

#Region " Fixed Actions "

    ''' <summary>
    ''' This controls how UserActionBO shown as menu item.
    ''' </summary>
    '''  <remarks>These can be in various combinations. </remarks>
    Public Shared Function RelatedActions() As IActionSecurityGroup

        ' Two package action classes share the "Configuration Package" label, so they are grouped
        ' together beside "Resource Approval".
        Dim ac = New Actions.ActionSecurityGroup(New Actions.PortalRequest)

        ac.AddActionClass(New Actions.WorkOrderProjectPackage, "Configuration Package")
        ac.AddActionClass(New Actions.WorkProjectPackageFields, "Configuration Package")


        ac.AddActionClass(New Actions.WorkOrderProjectResourceApproval, "Resource Approval")
        Return ac
    End Function

#End Region

    Protected Overrides ReadOnly Property UseCommonFormDisplayOptions() As Boolean
        Get
            ' False, so this form uses its own FormDisplayOptions rather than the common ones.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Performs work that needs to be done when the grid is created.
    ''' </summary>
    Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As ControlUtilities.GridTreeController.UniqueGridTreeController
        ' The controller is kept in the field and set to search and load on demand before it is
        ' returned.
        m_treeController = MyBase.CreateTreeController(listActionKey)

        m_treeController.UseSearchOnDemand = True
        m_treeController.UseLoadOnDemand = True
        Return m_treeController
    End Function

#End Region

    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        ' Only the wizard key is handled here; every other key goes to the base class.
        Select Case actionKey
            Case mc_AddPackageOrder
                CreateOrderByPackage()
            Case Else
                MyBase.DoAction_ManageCustomActionKey(actionKey)
        End Select
    End Sub


    Public Overrides Sub SetDefaultActions()
        MyBase.SetDefaultActions()

        ' Registers the wizard action, with its name used as both key and caption.
        SetAction(mc_AddPackageOrder, True, 0, mc_AddPackageOrder)

    End Sub

    Private Sub CreateOrderByPackage()
        Dim wizard = New FrmCreateNewOrderByPackageWizard

        ' When ShowCreateNewOrder returns False the reference is cleared; otherwise the wizard is
        ' not used again here.
        If Not wizard.ShowCreateNewOrder Then
            wizard = Nothing
        End If

    End Sub


End Class
