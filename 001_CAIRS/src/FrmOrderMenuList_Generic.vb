' Builds the work-order and trouble-ticket list menu form, whose list, caption, icon, search
' filter and security limits all follow one display option chosen when the form is created. The
' shared Settings function turns that option into the menu configuration passed to the base
' constructor, and the constructor then caches the option and whether it is a trouble type.
' AddContextSpecificClientSearch builds the search groups for both the basic display and the tree
' load, and its isForBasic flag decides whether status and ownership filters are added.
' GetMenuSecurityMetadata adds ownership and work-center limits only for the "my", "my created"
' and "my work center" options.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display
Imports Unique.Cairs
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities.Search

''' <summary>
''' Every behaviour splits on the FormDisplayOptions value, which is stored in the base
''' DisplayOptionForForm and copied to m_OrderFormOption and m_IsTrouble in the constructor.
''' </summary>
Public Class FrmOrderMenuList_Generic
  Inherits CAIRSMenuSummaryTreeForm

  Public AddNewAction As Boolean = False
#Region "Constructors"
  ''' <summary>
  ''' Settings must be Shared because Visual Basic does not let arguments to MyBase.New use instance
  ''' members, and the object does not exist yet at that point.
  ''' </summary>
  Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
    MyBase.New(Settings(e), e)
    InitializeComponent()

    ' The base grid is held in a WithEvents field so this class can handle its events;
    ' InitForm_DoInit formats its columns through this reference.
    Me.m_grid = MyBase.m_UltraGrid

    ' The base value must be set before the next line, because the private DisplayOptionForForm
    ' property reads it back from MyBase and casts it to FormDisplayOptions.
    MyBase.DisplayOptionForForm = e.DisplayOptionForForm
    m_OrderFormOption = DisplayOptionForForm
    ' Computed once here and reused by NewRecordManager and CreateNewEditForm, so
    ' trouble-versus-order does not change after construction.
    m_IsTrouble = IsTroubleFormType(m_OrderFormOption)
  End Sub

  Protected Overrides Function GetListActionForBasicView() As String
    Return "WorkOrder.LIST"
  End Function

  ''' <summary>
  ''' The basic display passes column names from the WorkOrderMain table schema, and the tree load
  ''' passes names from the expanded list view. The True flag turns on the status and user or
  ''' work-center limits for the held and "my" options.
  ''' </summary>
  Protected Overrides Sub AddCriteriaForBasicDisplay(ByVal lstParam As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
    MyBase.AddCriteriaForBasicDisplay(lstParam)

    'Add client specific Client search satement

    Dim schema = New Unique.CAIRS.Common.Schema.WorkOrderMain
    AddContextSpecificClientSearch(True, lstParam, schema.Fn(Common.Schema.WorkOrderMain.Fields.Current_Status, False), schema.Fn(Common.Schema.WorkOrderMain.Fields.IsTroubleTicket, False))
  End Sub

  ''' <summary>
  ''' Returns a new helper on each call, built only from e, so it can run before the form instance
  ''' exists. If the display option is undefined, IsTroubleFormType throws an ApplicationException
  ''' before the list cases are reached.
  ''' </summary>
  Private Shared Function Settings(ByVal e As cairs.NewCAIRSMenuFormEventArgs) As MenuListHelper
    Dim icons As ImageList
    Dim s As MenuListHelper
    s = New MenuListHelper
    s.BannerImage = My.Resources.Images.Orders_16
    s.Caption = "Orders and Troubles"

    ' Image order matters: the integer passed to each ActionItem or ActionGroup below lines up
    ' with an image's position, so "add" is 0, "select" 1, "AddTrouble" 2, "Trouble" 3 and
    ' "ManageNoteCategory" 4.
    icons = New ImageList
    icons.TransparentColor = Drawing.Color.Transparent

    icons.Images.Add("add", My.Resources.Images.add_order_16)
    icons.Images.Add("select", My.Resources.Images.Orders_16)

    icons.Images.Add("AddTrouble", My.Resources.Images.Trouble_Add_16)
    icons.Images.Add("Trouble", My.Resources.Images.Trouble_16)
    icons.Images.Add("ManageNoteCategory", My.Resources.Images.Notepad_32)

    s.ImageList = icons

    'Manage Note Category action
    Dim cagADAct As UniqueActionSet
    ' The category-management group uses 4, the position of the "ManageNoteCategory" image added
    ' above.
    cagADAct = New UniqueActionSet(New Unique.CAIRS.Common.Actions.WorkOrderCategory, "Manage Work Order Categories")
    cagADAct.CustomCaption = "Manage Work Order Categories"
    cagADAct.ImageForBanner = My.Resources.Images.Order_32
    s.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(cagADAct, 4))

    Dim formType As FormDisplayOptions
    ' The raw Long from the event args is cast without checking; undefined values are handled by
    ' the throw inside IsTroubleFormType.
    formType = GetDisplayOption(e.DisplayOptionForForm)


    If IsTroubleFormType(formType) Then
      ' The ".TROUBLETICKET" suffix gives trouble forms their own insert key, which DoAction
      ' matches exactly. Image 2 is "AddTrouble", while the order branch uses 0, "add".
      s.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.Insert & ".TROUBLETICKET", 2, "Create New Trouble")
    Else
      s.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.Insert, 0, "Create New Work Order")
    End If

    ' Only AllOrders, OrderHistory, AllTroubles and TroubleHistory set this flag, so only those
    ' four lists offer the custom-field and notes views.
    Dim IncludeDefView As Boolean = False
    ' Each case replaces the default caption and banner set above and picks a list and a summary
    ' action key. For example, HeldTroubles yields WorkOrderMain.List & ".HOLDTROUBLES" and
    ' WorkOrderMain.List & ".HOLDTROUBLESSummary".
    Select Case formType
      Case FormDisplayOptions.AllOrders
        s.BannerImage = My.Resources.Images.Orders_16
        s.Caption = "Orders"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List, -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".Summary", -1, Nothing)
        IncludeDefView = True
      Case FormDisplayOptions.HeldOrders
        s.BannerImage = My.Resources.Images.orders_on_hold_16
        s.Caption = "Orders On Hold"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".HOLDLIST", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".HoldListSummary", -1, Nothing)
      Case FormDisplayOptions.OrderHistory
        s.BannerImage = My.Resources.Images.orders_history_folder_16
        s.Caption = "Order History"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".HISTORYLIST", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".HistoryListSummary", -1, Nothing)
        IncludeDefView = True


      Case FormDisplayOptions.MyOrders
        s.BannerImage = My.Resources.Images.my_orders_folder_16
        s.Caption = "Orders Assigned to Me"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYWORKORDERS", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYWORKORDERSSUMMARY", -1, Nothing)

      Case FormDisplayOptions.MyCreatedOrders
        s.BannerImage = My.Resources.Images.Orders_Created_By_Me_16
        s.Caption = "Orders Created by Me"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYCREATEDWORKORDERS", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYCREATEDWORKORDERSSummary", -1, Nothing)

      Case FormDisplayOptions.MyWorkCenterOrders
        s.BannerImage = My.Resources.Images.my_work_centers_order_folder_16
        s.Caption = "Orders in My Work Centers"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYWORKCENTERORDERS", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYWORKCENTERORDERSSummary", -1, Nothing)

      Case FormDisplayOptions.AllTroubles
        s.BannerImage = My.Resources.Images.Trouble_16
        s.Caption = "Troubles"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".TROUBLES", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".TroubleListSummary", -1, Nothing)
        IncludeDefView = True
      Case FormDisplayOptions.HeldTroubles
        s.BannerImage = My.Resources.Images.Held_Troubles_16
        s.Caption = "Troubles On Hold"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".HOLDTROUBLES", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".HOLDTROUBLESSummary", -1, Nothing)

      Case FormDisplayOptions.TroubleHistory
        s.BannerImage = My.Resources.Images.Trouble_History_16
        s.Caption = "Trouble History"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".TROUBLESHISTORY", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".TroubleHistoryListSummary", -1, Nothing)
        IncludeDefView = True

      Case FormDisplayOptions.MyWorkCenterTroubles
        s.BannerImage = My.Resources.Images.My_WC_Troubles_16
        s.Caption = "Troubles in My Work Centers"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYWORKCENTERTROUBLES", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYWORKCENTERTROUBLESSummary", -1, Nothing)

      Case FormDisplayOptions.MyTroubles
        s.BannerImage = My.Resources.Images.Troubles_Assigned_to_Me_16
        s.Caption = "Trouble Tickets"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYTROUBLES", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYTROUBLESSummary", -1, Nothing)
      Case FormDisplayOptions.MyCreatedTroubles
        s.BannerImage = My.Resources.Images.Troubles_Created_by_Me_16
        s.Caption = "Troubles Created by Me"
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYCREATEDTROUBLES", -1, Nothing)
        s.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.List & ".MYCREATEDTROUBLESSummary", -1, Nothing)
      Case Else
        ' All twelve enum members have a case above, and undefined values already throw in
        ' IsTroubleFormType, so this branch is reached only if a member is added to the enum
        ' without a matching case here.
        Throw New Exception("List type not yet implemented")
    End Select

    'Create views for menu
    s.ViewList.Add(mc_ViewIncludeCircuitName)
    s.ViewList.Add(mc_ViewIncludePhoneNumber)
    ' View names added here must match the constants tested in SetViews_ViewKeyNotInTable,
    ' IsViewASummary and LoadTreeData_AddModelStateKeysForParentAndChildBand, or those methods
    ' will not treat them as custom views.
    If IncludeDefView Then
      s.ViewList.Add(mc_ViewCustomFieldList)
      s.ViewList.Add(mc_ViewWorkOrderNotes)
    End If
    s.ViewList.Add(mc_ViewEquipmentAndServices)


    ' These entries are the ToString of field members of the expanded view schema, so each offers
    ' one column of that view as a selectable view.
    Dim myView As New WorkOrderListViewExpanded
    s.ViewList.Add(myView.WorkflowCode.ToString)
    s.ViewList.Add(myView.GeneralWorkflowBreed.ToString)
    s.ViewList.Add(myView.OrderDueDate.ToString)
    s.ViewList.Add(myView.CountOfHoldTransactions.ToString)
    s.ViewList.Add(myView.CountOfServiceLinks.ToString)
    s.ViewList.Add(myView.CountOfEquipmentItemAlarmConversionTransactions.ToString)
    s.ViewList.Add(myView.CountOfNotes.ToString)
    s.ViewList.Add(myView.Customer.ToString)
    s.ViewList.Add(myView.CurrentStatus.ToString)
    s.ViewList.Add(myView.Party.ToString)
    s.ViewList.Add(myView.CurrentFlatAssignment.ToString)
    ' Pairs with HasCustomGroupByView returning True.
    s.ViewList.Add(mc_DefaultCustomGroupByViewName)

    ' Index 1 is the "select" image.
    s.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem(Common.Actions.WorkOrderMain.[Select], 1, Nothing)
    Return s
  End Function

  Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As UniqueActionSet)
    MyBase.DoAction_ProcessActionGroup(actionSet)

  End Sub

  ''' <summary>
  ''' A plain cast: any Long converts, even values that match no enum member.
  ''' </summary>
  Private Shared Function GetDisplayOption(ByVal displayOption As Long) As FormDisplayOptions
    Return CType(displayOption, FormDisplayOptions)
  End Function

  ''' <summary>
  ''' The order of members fixes their numeric values, so reordering changes how stored or passed
  ''' display option numbers are read.
  ''' </summary>
  Public Enum FormDisplayOptions
    AllOrders
    MyWorkCenterOrders
    MyOrders
    HeldOrders
    OrderHistory
    AllTroubles
    MyWorkCenterTroubles
    MyTroubles
    HeldTroubles
    TroubleHistory
    MyCreatedOrders
    MyCreatedTroubles
  End Enum

#End Region


#Region "Constants"
  ''' <summary>
  ''' These five names are shown to the user and also used as keys in the Select Case blocks of
  ''' several methods, so changing a value changes every match.
  ''' </summary>
  Private Const mc_ViewIncludePhoneNumber As String = "Show Items with Phone Numbers"
  Private Const mc_ViewIncludeCircuitName As String = "Show Items with Circuit Names"
  Private Const mc_ViewCustomFieldList As String = "Work Flow Custom Fields"
  Private Const mc_ViewWorkOrderNotes As String = "Notes"
  Private Const mc_ViewEquipmentAndServices As String = "Equipment and Services"
  Private WithEvents m_grid As Infragistics.Win.UltraWinGrid.UltraGrid
  ''' <summary>
  ''' Set once in the constructor from IsTroubleFormType.
  ''' </summary>
  Private m_IsTrouble As Boolean
#End Region

  ''' <summary>
  ''' Typed view over the base class's option; it reads MyBase each time instead of the cached
  ''' m_OrderFormOption.
  ''' </summary>
  Private ReadOnly Property DisplayOptionForForm() As FormDisplayOptions
    Get
      Return CType(MyBase.DisplayOptionForForm, FormDisplayOptions)
    End Get
  End Property
  Private m_myDisplay As Interfaces.DisplayItemBase
  Private m_OrderFormOption As FormDisplayOptions

#Region "Search"
  ''' <summary>
  ''' Adds two entries to customSearch: the IsTroubleTicket constant and, last, the whole master AND
  ''' group under "SearchController_SearchGroup". Status choices are joined in an OR subgroup. For
  ''' TroubleHistory the result is IsTroubleTicket = True AND (status = Complete OR status =
  ''' Cancelled).
  ''' </summary>
  Private Sub AddContextSpecificClientSearch(ByVal isForBasic As Boolean, ByVal customSearch As List(Of Unique.Utilities.UniqueModelStateItem), ByVal fnStatus As String, ByVal fnIsTroubleTicket As String)
    Dim masterGroup As New Unique.Utilities.Search.Group(SearchOperator.AND)
    Dim subGroup As New Unique.Utilities.Search.Group(SearchOperator.OR)

    ' Throws for an undefined option, like the other IsTroubleFormType calls.
    Dim isTrouble As Boolean = IsTroubleFormType(Me.DisplayOptionForForm)

    customSearch.Add(UniqueModelStateItem.CreateForConstant(Common.Schema.WorkOrderMain.Fields.IsTroubleTicket.ToString, isTrouble))
    ' This filter is added whether or not isForBasic is set, so every search is limited to either
    ' troubles or orders, never both.
    masterGroup.AddItemToSearch(New Item(fnIsTroubleTicket, "=", IsTroubleFormType(Me.DisplayOptionForForm), DbType.Boolean, "", SimpleSqlFunctionType.None))

    Select Case Me.DisplayOptionForForm
      Case FormDisplayOptions.AllOrders, FormDisplayOptions.AllTroubles
        subGroup.AddItemToSearch(New Item(fnStatus, "=", Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open, DbType.Int32, "", SimpleSqlFunctionType.None))
      ' Two items in the OR subgroup, so completed and cancelled records both appear.
      Case FormDisplayOptions.OrderHistory, FormDisplayOptions.TroubleHistory
        subGroup.AddItemToSearch(New Item(fnStatus, "=", Unique.DTO.Table.WorkOrderMain.CurrentStatus.Complete, DbType.Int32, "", SimpleSqlFunctionType.None))
        subGroup.AddItemToSearch(New Item(fnStatus, "=", Unique.DTO.Table.WorkOrderMain.CurrentStatus.Cancelled, DbType.Int32, "", SimpleSqlFunctionType.None))
      Case FormDisplayOptions.HeldOrders, FormDisplayOptions.HeldTroubles
        ' When isForBasic is False, held and all "my" options add no status filter here. During
        ' the tree load they are filtered only by the trouble flag and whatever the base class
        ' adds.
        If isForBasic Then
          subGroup.AddItemToSearch(New Item(fnStatus, "=", Unique.DTO.Table.WorkOrderMain.CurrentStatus.OnHold, DbType.Int32, "", SimpleSqlFunctionType.None))
        End If
      Case FormDisplayOptions.MyCreatedOrders, FormDisplayOptions.MyCreatedTroubles
        'Add status of active, and ownership
        If isForBasic Then
          subGroup.AddItemToSearch(New Item(fnStatus, "=", Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open, DbType.Int32, "", SimpleSqlFunctionType.None))
          Me.ViewSearchForBasicLimitByUser(customSearch, masterGroup, True)

        End If
      Case FormDisplayOptions.MyOrders, FormDisplayOptions.MyTroubles
        If isForBasic Then
          subGroup.AddItemToSearch(New Item(fnStatus, "=", Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open, DbType.Int32, "", SimpleSqlFunctionType.None))
          Me.ViewSearchForBasicLimit(customSearch, masterGroup, True)
        End If
      Case FormDisplayOptions.MyWorkCenterOrders, FormDisplayOptions.MyWorkCenterTroubles
        'Add status of active, workcenter limit
        If isForBasic Then
          subGroup.AddItemToSearch(New Item(fnStatus, "=", Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open, DbType.Int32, "", SimpleSqlFunctionType.None))
          Me.ViewSearchForBasicLimit(customSearch, masterGroup, False)
        End If
    End Select

    ' An empty subgroup, as for held options in the tree load, is left out of the master group.
    If subGroup.HasItems Then
      masterGroup.AddGroupToSearch(subGroup)
    End If

    customSearch.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", masterGroup))
  End Sub

  ''' <summary>
  ''' Limits the master AND group to records whose Created_By_User_GUID equals the current user's
  ''' GUID taken from the application privileges.
  ''' </summary>
  Private Sub ViewSearchForBasicLimitByUser(ByVal customSearch As List(Of UniqueModelStateItem), ByVal masterGroup As Group, ByVal limitToUser As Boolean)
    'why are we doing this here, why not on the server?
    Dim schema As New Unique.CAIRS.Common.Schema.WorkOrderMain

    Dim createdBy As String
    createdBy = schema.Fn(Common.Schema.WorkOrderMain.Fields.Created_By_User_GUID, False)
    masterGroup.AddItemToSearch(New Item(createdBy, "=", Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
  End Sub

  ''' <summary>
  ''' Adds the basic display key for the expanded view, plus an Open-status item and the privileges'
  ''' work-center search group to the master AND group. When limitToUser is True it also requires
  ''' SentToUserGUID to equal the current user. MyOrders passes True and MyWorkCenterOrders passes
  ''' False.
  ''' </summary>
  Private Sub ViewSearchForBasicLimit(ByVal customSearch As List(Of UniqueModelStateItem), ByVal masterGroup As Group, ByVal limitToUser As Boolean)
    'why are we doing this here, why not on the server?
    Dim schema As New Unique.DTO.View.WorkOrderListViewExpanded.SchemaName

    'AddDisplayKey
    customSearch.Add(UniqueModelStateItem.CreateForConstant("BasicDisplay_Key", Common.Display.Keys.DisplayBasicMenuView.GetDisplayKey(schema.TableOrViewName)))


    masterGroup.AddItemToSearch(New Item(schema.FnCurrentStatus(False), "=", Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open, DbType.Int32, "", SimpleSqlFunctionType.None))
    ' The global privileges object is cast to the CAIRS Privileges type to reach
    ' BuildWorkCenterSearch; the cast throws if it holds another type.
    masterGroup.AddGroupToSearch(DirectCast(Unique.Framework.SystemSetting.Data.ApplicationData.Privileges, Unique.CAIRS.Common.Privileges).BuildWorkCenterSearch(schema.FnWorkCenterGUID(False)))


    If limitToUser Then
      masterGroup.AddItemToSearch(New Item(schema.FnSentToUserGUID(False), "=", Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
    End If
  End Sub
  ''' <summary>
  ''' Runs when the tree data loads: it adds the same trouble and status filters as the basic
  ''' display, with isForBasic False, then a "Display Option" entry chosen from the last view
  ''' loaded, and hands the list to the base class.
  ''' </summary>
  Protected Overrides Sub LoadTreeData_AddModelStateKeysForParentAndChildBand(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
    Dim mySchema = New Unique.CAIRS.Common.Schema.View.WorkOrderListViewExpanded
    AddContextSpecificClientSearch(False, customSearch, mySchema.Fn(mySchema.CurrentStatus, False), mySchema.Fn(mySchema.IsTroubleTicket, False))

    Dim DisplayOption As String = String.Empty
    ' Phone and circuit views pass their own names as the display option, while the other three
    ' map to fixed server-side names. Any other view, such as a column view or the group-by view,
    ' adds no display option.
    Select Case Me.m_lastViewLoaded
      Case mc_ViewIncludePhoneNumber, mc_ViewIncludeCircuitName
        DisplayOption = Me.m_lastViewLoaded
      Case mc_ViewCustomFieldList
        DisplayOption = "WorkOrderCustomFieldView"
      Case mc_ViewWorkOrderNotes
        DisplayOption = "WorkOrderNoteList"
      Case mc_ViewEquipmentAndServices
        DisplayOption = "OrderEquipmentServiceView"
    End Select

    If DisplayOption <> String.Empty Then
      customSearch.Add(New UniqueModelStateItem("Display Option", DisplayOption, DbType.String, False))
    End If
    MyBase.LoadTreeData_AddModelStateKeys(customSearch)
  End Sub
#End Region

  ''' <summary>
  ''' The list never offers delete, but it does offer add, which goes through DoAction and
  ''' CreateNewRecord.
  ''' </summary>
  Public Overrides ReadOnly Property DeleteSupported() As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property AddSupported() As Boolean
    Get
      Return True
    End Get
  End Property

  ''' <summary>
  ''' Delegates to the one-argument overload and only adjusts the grid if that succeeds, so on
  ''' failure the grid is left untouched and False is passed on.
  ''' </summary>
  Protected Overrides Function InitForm_DoInit(ByVal listActionKey As String, ByVal displayOption As String) As Boolean
    Dim schema = New Unique.CAIRS.Common.Schema.View.WorkOrderListViewExpanded
    If InitForm_DoInit(listActionKey) Then


      Dim scheduledStartDate = schema.Fn(schema.ScheduledStartDate, False)
      ' "g" is the .NET general short date and short time pattern, so scheduled start dates show a
      ' time as well as a date.
      Me.m_grid.DisplayLayout.Bands(0).Columns(scheduledStartDate).Format = "g"

      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Splits the twelve options into six order types returning False and six trouble types returning
  ''' True; any other value throws, naming the value in the message.
  ''' </summary>
  Private Shared Function IsTroubleFormType(ByVal myFormType As FormDisplayOptions) As Boolean
    Dim isTrouble As Boolean
    Select Case myFormType
      Case FormDisplayOptions.AllOrders, FormDisplayOptions.MyWorkCenterOrders, FormDisplayOptions.MyOrders, FormDisplayOptions.HeldOrders, FormDisplayOptions.OrderHistory, FormDisplayOptions.MyCreatedOrders
        isTrouble = False
      Case FormDisplayOptions.AllTroubles, FormDisplayOptions.MyWorkCenterTroubles, FormDisplayOptions.MyTroubles, FormDisplayOptions.HeldTroubles, FormDisplayOptions.TroubleHistory, FormDisplayOptions.MyCreatedTroubles
        isTrouble = True
      Case Else
        Throw New ApplicationException("Unable to determine if form type is order or trouble:  FormType=" & myFormType.ToString)
    End Select
    Return isTrouble
  End Function

  ''' <summary>
  ''' The five custom views are applied with the view key used as both arguments; every other key
  ''' falls through to the base handling.
  ''' </summary>
  Protected Overrides Sub SetViews_ViewKeyNotInTable(ByVal viewKey As String, ByVal dataIsAvailable As Boolean)
    Select Case viewKey
      Case mc_ViewIncludePhoneNumber, mc_ViewIncludeCircuitName, mc_ViewCustomFieldList, mc_ViewWorkOrderNotes, mc_ViewEquipmentAndServices
        Me.SetView(viewKey, viewKey)
      Case Else
        MyBase.SetViews_ViewKeyNotInTable(viewKey, dataIsAvailable)
    End Select
  End Sub

  ''' <summary>
  ''' A view counts as a summary only if the base class says so and it is not one of the five custom
  ''' views. For example, "Notes" returns False even when the base returns True.
  ''' </summary>
  Protected Overrides Function IsViewASummary(ByVal viewName As String) As Boolean
    Dim myret As Boolean
    myret = MyBase.IsViewASummary(viewName)
    If myret Then
      Select Case viewName
        Case mc_ViewIncludePhoneNumber, mc_ViewIncludeCircuitName, mc_ViewCustomFieldList, mc_ViewWorkOrderNotes, mc_ViewEquipmentAndServices
          Return False
        Case Else
          Return True
      End Select
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' True matches the default custom group-by view that Settings adds to the view list.
  ''' </summary>
  Protected Overrides ReadOnly Property HasCustomGroupByView() As Boolean
    Get
      Return True
    End Get
  End Property


  ''' <summary>
  ''' Both insert keys lead to the same CreateNewRecord. Whether the new record is a trouble comes
  ''' from m_IsTrouble in CreateNewEditForm, not from which key was used.
  ''' </summary>
  Public Overrides Sub DoAction(ByVal actionKey As String)
    Select Case actionKey
      Case Common.Actions.WorkOrderMain.Insert
        Me.CreateNewRecord()
      Case Common.Actions.WorkOrderMain.Insert & ".TROUBLETICKET"
        Me.CreateNewRecord()
      Case Else
        MyBase.DoAction(actionKey)
    End Select
  End Sub

  ''' <summary>
  ''' Caption and icon follow m_IsTrouble, so a trouble list offers "Trouble Ticket" and an order
  ''' list offers "Work Order".
  ''' </summary>
  Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
    If m_IsTrouble Then
      Return New CAIRSMenuActionHelper(My.Resources.Images.Trouble_16, "Trouble Ticket", AddressOf Me.CreateNewRecord)
    Else
      Return New CAIRSMenuActionHelper(My.Resources.Images.Orders_16, "Work Order", AddressOf Me.CreateNewRecord)
    End If
  End Function

  Public Overrides Sub SetDefaultActions()
    MyBase.SetDefaultActions()
  End Sub

  ''' <summary>
  ''' The edit form gets CallBack so it can report back to this list, and the m_IsTrouble flag fixed
  ''' at construction.
  ''' </summary>
  Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
    Return New FrmParent_WorkOrderMain(AddressOf Me.CallBack, m_IsTrouble, Nothing)
  End Function

  Protected Overrides ReadOnly Property UseCommonFormDisplayOptions() As Boolean
    Get
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Shared and Shadows, so callers get the security group without creating the form. It starts
  ''' from the edit form's related actions and adds the classes this list can also trigger.
  ''' </summary>
  Public Shared Shadows Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
    Dim ag As Unique.CAIRS.Common.Actions.ActionSecurityGroup
    ag = FrmParent_WorkOrderMain.RelatedActions

    ag.AddActionClass(New Unique.CAIRS.Common.Actions.WorkProjectPackageFields, "WorkProjectPackagesFields")

    ' Both layout classes are registered under the same "Form Layout" label.
    ag.AddActionClass(New Unique.CAIRS.Common.Actions.FormLayout, "Form Layout")
    ag.AddActionClass(New Unique.CAIRS.Common.Actions.FormSharedLayout, "Form Layout")


    ag.AddActionClass(New Unique.CAIRS.Common.Actions.WorkOrderHold, "Set Work Order On Hold")

    ag.AddActionClass(New Unique.CAIRS.Common.Actions.WorkOrderCancel, "Cancel Work Order")

    Return ag
  End Function

  ''' <summary>
  ''' Each schema key maps to its own column names for creator, assigned user and work center. For
  ''' "WorkOrderMain" the creator column comes from the main table while the other two come from
  ''' WorkOrderWorkCenterAssoc. "WorkOrderCategory" and unknown keys return Nothing, the same as the
  ''' default branch.
  ''' </summary>
  Public Overrides Function GetMenuSecurityMetadata(ByVal schemaKey As String) As System.Collections.Generic.List(Of Unique.Meta.Menu.SecurityMenuLimitAssociation)

    Select Case schemaKey
      Case "WorkOrderMain"
        Dim workorderSchema As New Unique.DTO.Table.WorkOrderMain.SchemaName
        Dim workCenterSchema As New Unique.DTO.Table.WorkOrderWorkCenterAssoc.SchemaName
        Return GetMenuSecurityMetadata_DoWork(schemaKey, workorderSchema.FnCreatedByUserGUID(False), workCenterSchema.TableOrViewName, workCenterSchema.FnSentToUserGUID(False), workCenterSchema.FnWorkCenterGUID(False))
      Case "WorkOrderMainWorkCenter"
        Dim schema As New Unique.DTO.View.WorkOrderMainWorkCenter.SchemaName
        Return GetMenuSecurityMetadata_DoWork(schemaKey, schema.FnCreatedbyUserGUID(False), schema.TableOrViewName, schema.FnSentToUserGUID(False), schema.FnWorkCenterGUID(False))
      Case "WorkOrderListViewWithCircuit"
        Dim schema As New Unique.DTO.View.WorkOrderListViewWithCircuit.SchemaName
        Return GetMenuSecurityMetadata_DoWork(schemaKey, schema.FnCreatedbyUserGUID(False), schema.TableOrViewName, schema.FnSentToUserGUID(False), schema.FnWorkCenterGUID(False))
      Case "WorkOrderListViewWithPhone"
        Dim schema As New Unique.DTO.View.WorkOrderListViewWithPhone.SchemaName
        Return GetMenuSecurityMetadata_DoWork(schemaKey, schema.FnCreatedbyUserGUID(False), schema.TableOrViewName, schema.FnSentToUserGUID(False), schema.FnWorkCenterGUID(False))
      Case "WorkOrderListViewExpanded"
        Dim schema As New Unique.DTO.View.WorkOrderListViewExpanded.SchemaName
        Return GetMenuSecurityMetadata_DoWork(schemaKey, schema.FnCreatedbyUserGUID(False), schema.TableOrViewName, schema.FnSentToUserGUID(False), schema.FnWorkCenterGUID(False))
      Case "WorkOrderCategory"
        Return Nothing
      Case Else
        Return Nothing
    End Select

  End Function

  ''' <summary>
  ''' Builds limits from m_OrderFormOption. For example, MyTroubles gives two always-applied items:
  ''' ownership on the work-center table's sent-to-user column, then a work-center limit on its
  ''' work-center column. MyWorkCenterOrders gives only the work-center item, and MyCreatedOrders
  ''' only ownership on the creator column.
  ''' </summary>
  Private Function GetMenuSecurityMetadata_DoWork(ByVal primarySchemaKey As String, ByVal fnCreatedByUserGuid As String, ByVal workCenterSchemaKey As String, ByVal fnSentToUserGuid As String, ByVal fnWorkCenterGuid As String) As System.Collections.Generic.List(Of Unique.Meta.Menu.SecurityMenuLimitAssociation)
    Dim lb As New Unique.Framework.MetaAssoc.LimitByDefinition
    Dim lstMenuSecl = CreateMenuSecurityMetadataList()

    Dim applyWorkCenterLimit As Boolean = False
    ' Uses the option cached at construction, not the base property.
    Select Case Me.m_OrderFormOption
      'Limit by Created by User
      Case FormDisplayOptions.MyCreatedOrders, FormDisplayOptions.MyCreatedTroubles
        Dim item As Unique.Meta.Menu.SecurityMenuLimitAssociation
        item = AddNewMenuSecurityMetadataItem(lstMenuSecl)
        item.AlwaysApply = True
        item.LimitBySecurityKey = lb.LimitByOwnership.Key
        item.RelatedTableName = primarySchemaKey
        item.RelatedFieldName = fnCreatedByUserGuid

        'Limit by Assigned user
      Case FormDisplayOptions.MyOrders, FormDisplayOptions.MyTroubles
        Dim item As Unique.Meta.Menu.SecurityMenuLimitAssociation
        item = AddNewMenuSecurityMetadataItem(lstMenuSecl)
        item.AlwaysApply = True
        item.LimitBySecurityKey = lb.LimitByOwnership.Key
        item.RelatedTableName = workCenterSchemaKey
        item.RelatedFieldName = fnSentToUserGuid
        ' Users assigned a record are limited by ownership and also by work center, so both items
        ' are added.
        applyWorkCenterLimit = True

        'Limit by WorkCenter
      Case FormDisplayOptions.MyWorkCenterOrders, FormDisplayOptions.MyWorkCenterTroubles
        'Add status of active, workcenter limit
        applyWorkCenterLimit = True
      ' All, held and history options return Nothing instead of an empty list, so callers get no
      ' list at all for them.
      Case Else
        'Do Nothing
        Return Nothing
    End Select

    ' Added last, so when ownership also applies, the ownership item comes before the work-center
    ' item in the list.
    If applyWorkCenterLimit Then
      Dim item As Unique.Meta.Menu.SecurityMenuLimitAssociation
      item = AddNewMenuSecurityMetadataItem(lstMenuSecl)
      item.AlwaysApply = True
      item.LimitBySecurityKey = lb.LimitByWorkCenter.Key
      item.RelatedTableName = workCenterSchemaKey
      item.RelatedFieldName = fnWorkCenterGuid
    End If

    Return lstMenuSecl
  End Function

  ''' <summary>
  ''' A new table schema object is created on every read.
  ''' </summary>
  Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
    Get
      Return New Unique.CAIRS.Common.Schema.WorkOrderMain
    End Get
  End Property
End Class
