' Hosts one work order or trouble ticket as an MDI parent form: it builds the ribbon of order,
' component and routing tools, then loads the order into a child frm_WorkOrderDetail that holds
' the data and performs save, cancel, hold and routing. Ribbon clicks reach ManageCustomActions,
' which dispatches on CustomKeys constants to helpers that open component editors, search or drop
' dialogs, logs and reports, most of which reload related records afterwards. An order counts as
' new while WorkOrderGUID is Guid.Empty; new orders gather picked components in a pending
' dictionary. RefreshRibbon runs after the data loads and enables tools by order status and active
' components.
Imports Unique
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.WorkOrders
Imports CAIRS.UIHelper.CustomReport
Imports ActionTypes = Unique.CAIRS.Common.Actions

Public Class FrmParent_WorkOrderMain

    ''' <summary>
    ''' Callback handed in by the creator; closeForm invokes it just before the form closes.
    ''' </summary>
    Private m_CloseCallBack As Callback
    ''' <summary>
    ''' Activity log child form, created on first use by ShowActivityLog and reused; it is set back
    ''' to Nothing when its data fails to load.
    ''' </summary>
    Private m_WorkOrderActivity As FrmWorkOrderActivityLog
    ''' <summary>
    ''' Package list child form, created once by ShowPackages and reloaded from the current order
    ''' every time it is shown.
    ''' </summary>
    Private m_ProjectPackages As FrmOrderRelatedPackageListDetail
    ''' <summary>
    ''' Time slip child form, created lazily by ListTimeSlips; SaveAll also saves it, but only after
    ''' the work order itself saved.
    ''' </summary>
    Private m_ListTimeSlips As FrmListTimeSlips
    ''' <summary>
    ''' Set to True by SaveAll and CloseParent just before closeForm runs.
    ''' </summary>
    Private m_closeRequest As Boolean = False
    ''' <summary>
    ''' Field initializers run after MyBase.New returns, so this captures the toolbar manager that
    ''' already holds the tools built by GetSettings; every Tools.Item lookup in RefreshRibbon and
    ''' RefreshRibbon_Components goes through it.
    ''' </summary>
    Public m_NewToolBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager = Me.ToolBarManager
#Region " Component Drop Down Values Declrations "
    ''' <summary>
    ''' Holds ten of the component objects below; the constructor adds them, and when no outside
    ''' component is given it clears the active, configured and count state of just those ten.
    ''' </summary>
    Public ComponentList As New List(Of ClsComponent)
    ''' <summary>
    ''' Each component object keeps an IsActive flag that ActivateComponentsInList sets from the
    ''' workflow and RefreshRibbon_Components reads to enable the matching ribbon popup.
    ''' </summary>
    Public dcAccount As New ClsComponent("Account")
    Public dcCircuit As New ClsComponent("Circuit")
    Public dcSetDevice As New ClsComponent("SetDevice")
    Public dcSubscriber As New ClsComponent("Subscriber")
    Public dcCellPhone As New ClsComponent("CellPhone")
    Public dcAuthCode As New ClsComponent("AuthCode")
    Public dcGeneral As New ClsComponent("General")
    Public dcLandRadio As New ClsComponent("LandRadio")
    Public dcAS5300Set As New ClsComponent("AS5300Set")
    Public dcCiscoSet As New ClsComponent("CiscoSet")
    Public dcHardware As New ClsComponent("Hardware")
    Public dcStandardSetDevice As New ClsComponent("StandardSetDevice")
    Public dcBulkImportProject As New ClsComponent("BulkImportProject")
#End Region

#Region " Objects that Manage Custom Actions "

    ''' <summary>
    ''' Private members that houses the Key values of the custom tools.  These values are usefull to
    ''' match against when managing custom actions in the ManageCustomActions 'routine.  Mapping the
    ''' name of the Key to the workflow component that it uses.
    ''' </summary>
    Friend Class CustomKeys
        ''' <summary>
        ''' These strings are toolbar tool keys, and a key can name only one tool, which is why
        ''' popup menus use keys such as "HardwarePopupMenu" while the plain "Hardware" key belongs
        ''' to the search item inside that popup. ManageCustomActions compares e.Tool.Key against
        ''' these exact values, so a change here must be made in both places.
        ''' </summary>
        Public Const ViewDetails As String = "ViewDetails"
        Public Const OrderLog As String = "OrderLog"
        Public Const CancelOrder As String = "CancelOrder"
        Public Const SendTo As String = "SendTo"
        Public Const SendBack As String = "SendBack"
        Public Const AssignTo As String = "AssignTo"
        Public Const PutOnHold As String = "PutOnHold"
        Public Const SwitchTicketType As String = "SwitchTicketType"
        Public Const TimeSlips As String = "TimeSlips"
        Public Const ListTimeSlips As String = "ListTimeSlips"
        Public Const AddTimeSlips As String = "AddTimeSlips"
        Public Const Subscriber As String = "Subscriber"
        Public Const AddSubscriber As String = "AddSubscriber"
        ''' <summary>
        ''' Some keys hold spaces or differ from the constant name; the tool is found by the string
        ''' value, not by the name.
        ''' </summary>
        Public Const SearchSubscribers As String = "Search Subscribers"
        Public Const DropSubscriber As String = "Drop Subscriber"
        ''' <summary>
        ''' Used both as the tool key and as its caption in GetSettings.
        ''' </summary>
        Public Const ViewContactInfo As String = "Contact Info"
        Public Const AuthCode As String = "AuthCode"
        Public Const AddAuthCode As String = "AddAuthCode"
        Public Const SearchAuthCode As String = "AuthCodes"
        Public Const DropAuthCode As String = "DropAuthCode"
        Public Const GeneralTask As String = "GeneralTask"
        Public Const AddGeneralTask As String = "AddGeneralTask"
        Public Const SearchGeneralTask As String = "General"
        Public Const DropGeneralTask As String = "DropGeneralTask"
        Public Const Circuit As String = "Circuit"
        Public Const AddCircuit As String = "Add Circuit"
        Public Const SearchCircuits As String = "Search Circuits"
        Public Const DropCircuit As String = "DropCircuit"
        Public Const LandRadio As String = "LandRadio"
        Public Const AddLandRadio As String = "Add Land Radio"
        Public Const SearchLandRadios As String = "LandRadios"
        Public Const DropLandRadio As String = "Drop Land Radio"
        ''' <summary>
        ''' Popup key for the hardware group; SearchHardware takes the plain "Hardware" key.
        ''' </summary>
        Public Const Hardware As String = "HardwarePopupMenu"
        Public Const AddHardware As String = "Add Hardware"
        Public Const SearchHardware As String = "Hardware"
        Public Const DropHardware As String = "Drop Hardware"
        Public Const StandardSetDevice As String = "StandardSetDevicePopupMenu"
        Public Const AddStandardSetDevice As String = "Add Standard Set Device"
        Public Const SearchStandardSetDevice As String = "StandardSetDevice"
        Public Const DropStandardSetDevice As String = "Drop Standard Set Device"
        ''' <summary>
        ''' The popup key ends in PopupMenu so it cannot clash with SearchBulkImportProject, which
        ''' uses "BulkImportProject".
        ''' </summary>
        Public Const BulkImportProject As String = "BulkImportProjectPopupMenu"
        Public Const AddBulkImportProject As String = "Add Bulk Import Project"
        Public Const SearchBulkImportProject As String = "BulkImportProject"
        Public Const DropBulkImportProject As String = "Drop Bulk Import Project"
        Public Const AS5300Set As String = "AS5300Set"
        Public Const AddAS5300Set As String = "Add AS5300 Set"
        Public Const SearchAS5300Sets As String = "AS5300Sets"
        Public Const DropAS5300Set As String = "Drop AS5300 Set"
        Public Const CiscoSet As String = "CiscoSet"
        Public Const AddCiscoSet As String = "Add Cisco Set"
        Public Const SearchCiscoSets As String = "CiscoSets"
        Public Const DropCiscoSet As String = "Drop Cisco Set"
        Public Const Account As String = "Account"
        Public Const AddAccount As String = "Add Account"
        Public Const SearchAccounts As String = "Search Accounts"
        Public Const DropAccount As String = "DropAccount"
        Public Const CellPhone As String = "Cell Phone"
        Public Const SearchCellPhones As String = "Search Cell Phones"
        Public Const AddCellPhone As String = "Add Cell Phone"
        Public Const DropCellPhone As String = "DropCellPhone"
        Public Const SetDevice As String = "Set Device"
        Public Const AddDevice As String = "Add Device"
        Public Const SearchDevices As String = "Search Devices"
        Public Const SearchDevicesDetails As String = "Search Devices Details"
        Public Const DropDevice As String = "DropDevice"
        ''' <summary>
        ''' Popup shown in place of SetDevice when SetupComponentGroup is called with an EWSD switch
        ''' type.
        ''' </summary>
        Public Const SetDeviceEWSD As String = "SetDevice(EWSD)"
        Public Const SearchEWSD As String = "Search EWSD"
        Public Const DropEWSD As String = "DropEWSD"
        Public Const MultiLineHuntGroup As String = "MultiLineHuntGroup"
        Public Const MultiLineHuntGroupMember As String = "MultiLineHuntGroupMember"
        Public Const SimpleReport As String = "Simple Report"
        Public Const Packages As String = "Packages"
        Public Const OptionalWorkCenters As String = "OptionalWorkCenters"
        Public Const WorkOrderCustomReport As String = "WorkOrderCustomReport"
        Public Const LaunchGeneralOrder As String = "LaunchGeneralOrder"
        Public Const UpdateWorkFlow As String = "UpdateWorkFlow"
    End Class
#End Region

#Region " Pending Components "
    ''' <summary>
    ''' Pending components keyed by record GUID; stays Nothing until the first AddPendingComponent
    ''' call and is reset to Nothing by DestroyPendingComponentList.
    ''' </summary>
    Private m_lstPendingComponents As Dictionary(Of Guid, frm_ComponentSearch.OrderComponentItem)
    ''' <summary>
    ''' Only a new order, one whose WorkOrderGUID is still Guid.Empty, may collect pending
    ''' components; any other state throws ApplicationException before the list is touched.
    ''' </summary>
    Friend Sub AddPendingComponent(item As frm_ComponentSearch.OrderComponentItem)
        If Not IsNewWorkOrder Then Throw New ApplicationException("Unable to add pending components to an existing order or trouble.")
        ' The first call creates the dictionary and skips the duplicate test, since an empty
        ' dictionary cannot already hold the key.
        If m_lstPendingComponents Is Nothing Then
            m_lstPendingComponents = New Dictionary(Of Guid, frm_ComponentSearch.OrderComponentItem)
        ElseIf (m_lstPendingComponents.ContainsKey(item.RecordGuid)) Then
            Throw New Utilities.UniqueException("The selected record has already been added.")
        End If
        m_lstPendingComponents.Add(item.RecordGuid, item)
    End Sub
    ''' <summary>
    ''' Reports True only when a pending dictionary exists and the order is either new or was built
    ''' from outside data; the outside flag keeps pending items visible even after the order gains a
    ''' GUID.
    ''' </summary>
    Friend ReadOnly Property HasPendingComponents As Boolean
        Get
            ' For an existing order not built from outside data, any leftover dictionary is
            ' ignored and False is returned.
            If Not IsNewWorkOrder AndAlso Not m_BuildingNewFromOutside Then
                Return False
            ElseIf m_lstPendingComponents Is Nothing Then
                ' An empty dictionary still counts as pending here; only Nothing yields False.
                Return False
            Else
                Return True
            End If
        End Get
    End Property
    Friend ReadOnly Property PendingComponentList As Dictionary(Of Guid, frm_ComponentSearch.OrderComponentItem)
        Get
            Return m_lstPendingComponents
        End Get
    End Property
    ''' <summary>
    ''' Setting the field to Nothing makes HasPendingComponents return False again and lets the next
    ''' AddPendingComponent start a fresh dictionary.
    ''' </summary>
    Friend Sub DestroyPendingComponentList()
        m_lstPendingComponents = Nothing
    End Sub
#End Region

#Region " Componet Activate and Inactivate Methods "
    ''' <summary>
    ''' Activate set of component active states
    ''' </summary>
    ''' <param name="lstWorkFlowComponents">List of components that are active.</param>
    ''' <remarks>
    ''' The ClsComponent.ComponentType value and WorkOrders.woDataComponents.componentType are using
    ''' a one to one matching scheme.</remarks>
    Public Sub ActivateComponentsInList(lstWorkFlowComponents As List(Of woDataComponents.componentType))
        ' Every flag is recomputed from the list, so a component missing from it becomes inactive;
        ' an empty list deactivates all thirteen components.
        dcSetDevice.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Set_Device)
        dcCircuit.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Circuit)
        dcSubscriber.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Subscriber)
        dcHardware.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Hardware)
        dcStandardSetDevice.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Standard_Set_Device)
        dcBulkImportProject.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Bulk_Import_Project)
        dcAccount.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Account)
        dcCellPhone.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Cell_Phone)
        dcAuthCode.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Auth_Code)
        dcGeneral.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.General)
        dcLandRadio.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.Land_Radio)
        dcAS5300Set.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.AS5300Set)
        dcCiscoSet.IsActive = lstWorkFlowComponents.Contains(woDataComponents.componentType.CiscoSet)
        ' Passes Nothing for the switch type, so when Set Device is active both the plain and the
        ' EWSD set-device tools are enabled.
        RefreshRibbon_Components(Nothing)
    End Sub
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Copied onto each newly created detail form by AfterDetailFormCreated, so it must be assigned
    ''' before ShowForm to reach the detail form.
    ''' </summary>
    Public Property GeneralOrder As DTO.Table.WorkProject.DTOBasic
    Public ReadOnly Property IsTroubleTicket As Boolean
        Get
            Return m_IsTroubleTicket
        End Get
    End Property
    ''' <summary>
    ''' Reads and writes dcSetDevice.IsActive directly; the ribbon only reflects a change on the
    ''' next RefreshRibbon_Components call.
    ''' </summary>
    Public Property UseSetDevice As Boolean
        Get
            Return dcSetDevice.IsActive
        End Get
        Set(ByVal value As Boolean)
            dcSetDevice.IsActive = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing until LoadWorkOrder creates the detail form, and set back to Nothing when loading an
    ''' existing order fails.
    ''' </summary>
    Public ReadOnly Property DetailForm() As frm_WorkOrderDetail
        Get
            Return m_frmDetails
        End Get
    End Property
    Public Property WorkOrderGUID() As Guid
        Get
            Return m_WorkOrderGUID
        End Get
        Set(ByVal Value As Guid)
            m_WorkOrderGUID = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter's two branches both return the field, so it yields Nothing when no info has been
    ''' set.
    ''' </summary>
    Public Property WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo
        Get
            If m_WorkOrderInfo IsNot Nothing Then
                Return m_WorkOrderInfo
            Else
                Return Nothing
            End If
        End Get
        Set(value As Unique.CAIRS.Common.WorkOrderInfo)
            ' A non-null value also replaces WorkOrderGUID, which flips IsNewWorkOrder; assigning
            ' Nothing leaves the GUID unchanged.
            m_WorkOrderInfo = value
            If m_WorkOrderInfo IsNot Nothing Then
                WorkOrderGUID = m_WorkOrderInfo.WorkOrderGUID
            End If
        End Set
    End Property

    Public Property WorkOrderNumber As String
        Get
            Return m_WorkOrderNumber
        End Get
        Set(ByVal Value As String)
            m_WorkOrderNumber = Value
        End Set
    End Property
    Public Property FormCaption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal newValue As String)
            Me.Text = newValue
        End Set
    End Property
    ''' <summary>
    ''' Gives the base form and the custom report builder the order's GUID; it is Guid.Empty for an
    ''' order not yet saved.
    ''' </summary>
    Protected Overrides ReadOnly Property GuidFieldValue() As Guid
        Get
            Return m_WorkOrderGUID
        End Get
    End Property

#End Region
#Region " Private Properties "
    ''' <summary>
    ''' Set once in the constructor from the IsTrouble argument.
    ''' </summary>
    Private m_IsTroubleTicket As Boolean = False
    Private m_useSetDevice As Boolean

    Private m_WorkOrderGUID As Guid
    Private m_WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo
    Private m_WorkOrderNumber As String
    ''' <summary>
    ''' Set by BuildComponentFromOutsideData; HasPendingComponents uses it to keep pending items
    ''' visible for an order that is no longer new.
    ''' </summary>
    Private m_BuildingNewFromOutside As Boolean = False
    Private m_frmContactInfo As FrmContactInfoDetail

    ''' <summary>
    ''' Keeps each custom report builder created by SelectAndBuildWorkOrderCustomReport referenced
    ''' for the life of this form, including builders whose report selection was cancelled.
    ''' </summary>
    Private _bldrLst As New List(Of Builder)
#End Region

#Region " Constructors "

    ''' <summary>
    ''' The existingComponent argument seeds the new order with one pending component taken from
    ''' outside data; when it is Nothing, the component state in ComponentList is cleared instead.
    ''' </summary>
    Public Sub New(p_CallBack As Callback, Optional IsTrouble As Boolean = False, Optional existingComponent As BuildWoFromOutside = Nothing)
        ' GetSettings must be Shared because it runs while the base constructor arguments are
        ' evaluated, before this instance exists; the string arguments are the action keys the
        ' base form is given for insert, select and update.
        MyBase.New(p_CallBack, "WorkOrderMain.INSERT.BEGIN", "WorkOrderMain.INSERT", "WorkOrderMain.SELECT", "WorkOrderMain.UPDATE", Nothing, GetSettings(IsTrouble))
        ' Stored before InitializeComponent so the flag is already in place while the designer
        ' code runs.
        m_IsTroubleTicket = IsTrouble
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_CloseCallBack = p_CallBack

        ComponentList.Add(dcAccount)
        ComponentList.Add(dcCircuit)
        ComponentList.Add(dcSetDevice)
        ComponentList.Add(dcSubscriber)
        ComponentList.Add(dcCellPhone)
        ComponentList.Add(dcAuthCode)
        ComponentList.Add(dcGeneral)
        ComponentList.Add(dcLandRadio)
        ComponentList.Add(dcAS5300Set)
        ComponentList.Add(dcCiscoSet)
        Me.Icon = My.Resources.Images.order_icon_16
        ' BuildComponentFromOutsideData calls AddPendingComponent, which throws for existing
        ' orders; it succeeds here because WorkOrderGUID is still Guid.Empty during construction.
        If existingComponent IsNot Nothing Then
            BuildComponentFromOutsideData(existingComponent)
        Else
            For Each comp As ClsComponent In ComponentList
                comp.IsActive = False
                comp.IsConfigured = False
                comp.ComponentCount = 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the ribbon definition once per form; the tool keys added here must match the
    ''' CustomKeys values tested in ManageCustomActions and the Tools.Item lookups in RefreshRibbon,
    ''' or those lookups fail at run time.
    ''' </summary>
    Private Shared Function GetSettings(IsTrouble As Boolean) As ControlUtilities.UltraToolbar.ToolHelper
        Dim myTrouble As String
        ' The word chosen here feeds captions, so a trouble ticket shows "Trouble Log" and a
        ' "Troubles" toolbar while an order shows "Order Log" and "Orders".
        If IsTrouble Then myTrouble = "Trouble" Else myTrouble = "Order"

        Dim result As New ControlUtilities.UltraToolbar.ToolHelper(myTrouble & "s")
        ' The combined save-and-new action is hidden while the refresh action stays visible.
        result.HideDefaultSaveAndNewAction = True
        result.HideRefreshAction = False

        result.BeginNewGroup()
        result.AddStateButtonTool(CustomKeys.ViewDetails, myTrouble, My.Resources.Images.Order_32)
        result.AddStateButtonTool(CustomKeys.OrderLog, myTrouble & " Log", My.Resources.Images.Order_Log_32)
        ' The time slip list button and the workflow update group exist only when the application
        ' runs in debug mode; ManageCustomActions still handles their keys if they are clicked.
        If Main.DebugMode Then
            result.AddStateButtonTool(CustomKeys.ListTimeSlips, "List/Edit Time Slips", My.Resources.Images.Toll_Tickets_16)
        End If
        result.AddStateButtonTool(CustomKeys.ViewContactInfo, CustomKeys.ViewContactInfo, My.Resources.Images.Subscriber_32)
        ' The Packages tool is the one in this group given a tooltip text.
        result.AddStateButtonTool(CustomKeys.Packages, CustomKeys.Packages, My.Resources.Images.Work_Project_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, "General Order Packages")
        AddHistoryStateButtonTool(result)
        ' The group name "Show" is what RefreshRibbon passes to EnableRibbonActionsByGroup to
        ' enable or disable these view buttons together.
        result.FinishNewGroup("Show", "Show", False)

        result.BeginNewGroup()
        result.AddButtonTool(CustomKeys.LaunchGeneralOrder, "General Order", My.Resources.Images.Work_Project_32)
        result.FinishNewGroup("Launch", "Launch", False)

        result.BeginNewGroup()
        Dim tlsPopup As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        'Subscriber
        tlsPopup = result.AddPopupMenuTool(CustomKeys.Subscriber, "Subscriber", My.Resources.Images.Subscriber_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddSubscriber, "Add New Subscriber", My.Resources.Images.Subscriber_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchSubscribers, "Search Existing Subscribers", My.Resources.Images.Subscriber_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropSubscriber, "Drop Subscriber Component", My.Resources.Images.Subscriber_Delete_16)
        'AuthCode
        tlsPopup = result.AddPopupMenuTool(CustomKeys.AuthCode, "Authorization Code", My.Resources.Images.Auth_Code_Security_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddAuthCode, "Add New Authorization Code", My.Resources.Images.Security_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchAuthCode, "Search Existing Authorization Codes", My.Resources.Images.Security_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropAuthCode, "Drop Authorization Code Component", My.Resources.Images.Security_16)
        'Circuit
        tlsPopup = result.AddPopupMenuTool(CustomKeys.Circuit, "Circuit", My.Resources.Images.Circuit_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddCircuit, "Add New Circuit", My.Resources.Images.Circuit_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchCircuits, "Search Existing Circuits", My.Resources.Images.Circuit_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropCircuit, "Drop Circuit Component", My.Resources.Images.Circuit_delete_16)
        'LandRadio
        tlsPopup = result.AddPopupMenuTool(CustomKeys.LandRadio, "Land Radio", My.Resources.Images.LandRadio32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddLandRadio, "Add New Land Radio", My.Resources.Images.LandRadio16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchLandRadios, "Search Existing Land Radios", My.Resources.Images.LandRadio16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropLandRadio, "Drop Land Radio Component", My.Resources.Images.LandRadioDelete16)
        'Hardware
        tlsPopup = result.AddPopupMenuTool(CustomKeys.Hardware, "Hardware", My.Resources.Images.CellPhone_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddHardware, "Add New Hardware", My.Resources.Images.CellPhone_Add_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchHardware, "Search Existing Hardware", My.Resources.Images.CellPhone_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropHardware, "Drop Hardware Component", My.Resources.Images.CellPhone_Delete_16)
        'StandardSetDevice
        tlsPopup = result.AddPopupMenuTool(CustomKeys.StandardSetDevice, "Standard Set Device", My.Resources.Images.CellPhone_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddStandardSetDevice, "Add New Standard Set Device", My.Resources.Images.CellPhone_Add_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchStandardSetDevice, "Search Existing Standard Set Device", My.Resources.Images.CellPhone_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropStandardSetDevice, "Drop Standard Set Device Component", My.Resources.Images.CellPhone_Delete_16)
        'BulkImportProject
        tlsPopup = result.AddPopupMenuTool(CustomKeys.BulkImportProject, "Bulk Import Project", My.Resources.Images.CellPhone_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddBulkImportProject, "Add New Bulk Import Project", My.Resources.Images.CellPhone_Add_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchBulkImportProject, "Search Existing Bulk Import Project", My.Resources.Images.CellPhone_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropBulkImportProject, "Drop Bulk Import Project Component", My.Resources.Images.CellPhone_Delete_16)
        'Account
        tlsPopup = result.AddPopupMenuTool(CustomKeys.Account, "Account", My.Resources.Images.Accounts_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchAccounts, "Search Existing Accounts", My.Resources.Images.Accounts_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropAccount, "Drop Account Component", My.Resources.Images.Accounts_Delete_16)
        'General
        tlsPopup = result.AddPopupMenuTool(CustomKeys.GeneralTask, "General Task", My.Resources.Images.Task_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddGeneralTask, "Add New General Task", My.Resources.Images.Task_Add_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchGeneralTask, "Search General Tasks", My.Resources.Images.Task_Add_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropGeneralTask, "Drop General Task Component", My.Resources.Images.Task_Delete_16)
        'Cell Phone
        tlsPopup = result.AddPopupMenuTool(CustomKeys.CellPhone, "Cell Phone", My.Resources.Images.CellPhone_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddCellPhone, "Add Cell Phone", My.Resources.Images.CellPhone_Add_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchCellPhones, "Search Existing Cell Phones", My.Resources.Images.CellPhone_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropCellPhone, "Drop Cell Phone Component", My.Resources.Images.CellPhone_Delete_16)
        'Set Device
        tlsPopup = result.AddPopupMenuTool(CustomKeys.SetDevice, "Set Device", My.Resources.Images.Set_Device_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddDevice, "Add New Set Device", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchDevices, "Search Existing Primary Devices", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchDevicesDetails, "Search Existing Devices", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropDevice, "Drop Device Component", My.Resources.Images.Set_Device_delete_16)
        'AS5300 Set
        tlsPopup = result.AddPopupMenuTool(CustomKeys.AS5300Set, "AS5300 Sets", My.Resources.Images.Set_Device_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddAS5300Set, "Add AS5300 Set", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchAS5300Sets, "Search Existing AS5300 Sets", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropAS5300Set, "Drop AS5300 Set", My.Resources.Images.Set_Device_16)
        'Cisco Set
        tlsPopup = result.AddPopupMenuTool(CustomKeys.CiscoSet, "Cisco Sets", My.Resources.Images.Set_Device_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.AddCiscoSet, "Add Cisco Set", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchCiscoSets, "Search Existing Cisco Sets", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropCiscoSet, "Drop Cisco Set", My.Resources.Images.Set_Device_16)
        'Set Device Switch
        tlsPopup = result.AddPopupMenuTool(CustomKeys.SetDeviceEWSD, "Set Device (EWSD)", My.Resources.Images.Set_Device_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.MultiLineHuntGroup, "Add New Multiline Hunt Group", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.MultiLineHuntGroupMember, "Add New Multiline Hunt Group Member", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.SearchEWSD, "Search Existing Devices", My.Resources.Images.Set_Device_16)
        result.AddToolToPopupMenu(tlsPopup, CustomKeys.DropEWSD, "Drop Device Component", My.Resources.Images.Set_Device_delete_16)

        ' Named "DataGroup" so that SetupComponentGroup can find and rebuild it and RefreshRibbon
        ' can disable it for held or read-only orders.
        result.FinishNewGroup("DataGroup", "Data Components", False)

        result.BeginNewGroup()
        ' The Send To, Send Back and Assign To popups are created empty here; the tools clicked
        ' inside them are matched in the Case Else branch of ManageCustomActions by their owning
        ' menu.
        result.AddPopupMenuTool(CustomKeys.SendTo, "Send To:", My.Resources.Images.orders_sent_forward_16, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, "Assign Work Centers in future time frames.", Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Standard)
        result.AddPopupMenuTool(CustomKeys.SendBack, "Send Back:", My.Resources.Images.orders_sent_back_16, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, "Send back to Work Centers to earlier time frames.", Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Standard)
        result.AddPopupMenuTool(CustomKeys.AssignTo, "Assign To:", My.Resources.Images.assign_to_16, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, "Assign Work Center within current time frame.", Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Standard)
        result.AddStateButtonTool(CustomKeys.CancelOrder, "Cancel Order", My.Resources.Images.order_canceled_16, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default)
        result.AddStateButtonTool(CustomKeys.PutOnHold, "Put On Hold", My.Resources.Images.Hold_16, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default)
        result.AddStateButtonTool(CustomKeys.OptionalWorkCenters, "Optional Work Centers", My.Resources.Images.Work_Center_16, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default)
        result.AddStateButtonTool(CustomKeys.SwitchTicketType, "Switch Ticket Type", My.Resources.Images.new_work_order_16, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default)
        ' Group name "Order Actions" is the one RefreshRibbon enables for open orders.
        result.FinishNewGroup("Order Actions", "Order Actions", False)
        If Main.DebugMode Then
            result.BeginNewGroup()
            result.AddButtonTool(CustomKeys.UpdateWorkFlow, "Update Workflow", My.Resources.Images.Work_Flow_24)
            result.FinishNewGroup("Workflow Update", "Change", False)
        End If
        result.BeginNewGroup()
        result.AddButtonTool(CustomKeys.WorkOrderCustomReport, "Custom Report", My.Resources.Images.Report_Template_32)
        result.FinishNewGroup("Custom Reporting", "Reporting", False)

        ' The attachments group is added last, after every custom group.
        FrmGenericEditMain.AddFileAttachmentsGroup(result, New Unique.CAIRS.Common.Actions.WorkOrderMain())
        Return result
    End Function

#End Region

#Region " Custom Action Methods "
    ''' <summary>
    ''' Dispatches every ribbon click by the tool key; for the component popups, a click on a new
    ''' order opens a search for existing records, since the add forms need a saved order, while an
    ''' existing order opens the matching add form.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails : ShowWorkOrderDetails()
            Case CustomKeys.OrderLog : ShowActivityLog()
            Case CustomKeys.CancelOrder : CancelOrder()
            Case CustomKeys.PutOnHold : PutOnHold()
            Case CustomKeys.SwitchTicketType : SwitchTicketType()
            Case CustomKeys.OptionalWorkCenters : SelectOptionalWorkCenters()
            ' The TimeSlips key is not added to the ribbon by GetSettings; if it arrives it only
            ' shows a message.
            Case CustomKeys.TimeSlips : DisplayMessage.ShowMessage("time slips")
            Case CustomKeys.ListTimeSlips : ListTimeSlips()

            Case CustomKeys.AddSubscriber : ClickSubscriber()
            Case CustomKeys.SearchSubscribers : SearchComponent(e.Tool.Key)
            ' All drop keys go to RemoveComponent, which passes the key on to the removal dialog
            ' to pick the component type.
            Case CustomKeys.DropSubscriber, CustomKeys.DropAccount, CustomKeys.DropAuthCode, CustomKeys.DropCellPhone,
                 CustomKeys.DropCircuit, CustomKeys.DropDevice, CustomKeys.DropGeneralTask, CustomKeys.DropEWSD,
                 CustomKeys.DropLandRadio, CustomKeys.DropAS5300Set, CustomKeys.DropCiscoSet, CustomKeys.DropHardware,
                 CustomKeys.DropStandardSetDevice, CustomKeys.DropBulkImportProject
                RemoveComponent(e.Tool.Key)

            Case CustomKeys.AuthCode
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchAuthCode)
                Else
                    ClickAuthCode()
                End If
            Case CustomKeys.SearchAuthCode : SearchComponent(e.Tool.Key)
            Case CustomKeys.AddAuthCode : ClickAuthCode()

            Case CustomKeys.GeneralTask
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchGeneralTask)
                Else
                    ClickGeneralTask()
                End If
            Case CustomKeys.AddGeneralTask : ClickGeneralTask()
            Case CustomKeys.SearchGeneralTask : SearchComponent(e.Tool.Key)

            Case CustomKeys.AddCircuit : ClickCircuit()
            Case CustomKeys.SearchCircuits : SearchComponent(e.Tool.Key)

            Case CustomKeys.SearchAccounts : SearchComponent(e.Tool.Key)

            Case CustomKeys.CellPhone
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchCellPhones)
                Else
                    ClickCellPhone()
                End If
            Case CustomKeys.AddCellPhone : ClickCellPhone()
            Case CustomKeys.SearchCellPhones : SearchComponent(e.Tool.Key)

            Case CustomKeys.LandRadio
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchLandRadios)
                Else
                    ClickLandRadio()
                End If
            Case CustomKeys.AddLandRadio : ClickLandRadio()
            Case CustomKeys.SearchLandRadios : SearchComponent(e.Tool.Key)

            Case CustomKeys.SetDevice
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchDevices)
                Else
                    ClickSetDevice()
                End If
            Case CustomKeys.AddDevice : ClickSetDevice()
            Case CustomKeys.SearchDevices : SearchComponent(e.Tool.Key)
            Case CustomKeys.SearchDevicesDetails : SearchComponent(e.Tool.Key)

            Case CustomKeys.AS5300Set
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchAS5300Sets)
                Else
                    ClickAS5300Set()
                End If
            Case CustomKeys.SearchAS5300Sets : SearchComponent(e.Tool.Key)
            Case CustomKeys.AddAS5300Set : ClickAS5300Set()

            Case CustomKeys.CiscoSet
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchCiscoSets)
                Else
                    ClickCiscoSet()
                End If
            Case CustomKeys.SearchCiscoSets : SearchComponent(e.Tool.Key)
            Case CustomKeys.AddCiscoSet : ClickCiscoSet()

            Case CustomKeys.MultiLineHuntGroup : ClickMLHuntGroup()
            Case CustomKeys.MultiLineHuntGroupMember : ClickMLHuntGroupMember()
            ' A new order clicking the EWSD popup searches with the same SearchDevices key as the
            ' plain Set Device popup; an existing order opens the same set device add form.
            Case CustomKeys.SetDeviceEWSD
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchDevices)
                Else
                    ClickSetDevice()
                End If

            Case CustomKeys.Subscriber
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchSubscribers)
                Else
                    ClickSubscriber()
                End If

            Case CustomKeys.AddHardware : ClickHardware()
            Case CustomKeys.SearchHardware : SearchComponent(e.Tool.Key)
            Case CustomKeys.Hardware
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchHardware)
                Else
                    ClickHardware()
                End If

            Case CustomKeys.AddStandardSetDevice : ClickStandardSetDevice()
            Case CustomKeys.SearchStandardSetDevice : SearchComponent(e.Tool.Key)
            Case CustomKeys.StandardSetDevice
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchStandardSetDevice)
                Else
                    ClickStandardSetDevice()
                End If

            Case CustomKeys.AddBulkImportProject : ClickBulkImportProject()
            Case CustomKeys.SearchBulkImportProject : SearchComponent(e.Tool.Key)
            Case CustomKeys.BulkImportProject
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchBulkImportProject)
                Else
                    ClickBulkImportProject()
                End If

            ' Accounts have no add form, so the top-level click always searches, for new and
            ' existing orders alike.
            Case CustomKeys.Account : SearchComponent(e.Tool.Key)
            Case CustomKeys.Circuit
                If IsNewWorkOrder Then
                    SearchComponent(CustomKeys.SearchCircuits)
                Else
                    ClickCircuit()
                End If
            Case CustomKeys.SearchEWSD : SearchComponent(e.Tool.Key)

            Case CustomKeys.Packages : ShowPackages()
            Case CustomKeys.LaunchGeneralOrder : LaunchGeneralOrder()
            Case CustomKeys.WorkOrderCustomReport : SelectAndBuildWorkOrderCustomReport()
            Case CustomKeys.UpdateWorkFlow : UpdateWorkFlow()
            Case CustomKeys.ViewContactInfo : ShowContactInfo()
            Case Else
                ' A key not matched above and not inside a menu is reported to the user by its key
                ' text.
                If e.Tool.OwningMenu Is Nothing Then
                    DisplayMessage.ShowMessage("Don't know what to do with: " & e.Tool.Key.ToString)
                Else
                    ' Tools inside the routing popups are told apart by the owning popup's
                    ' ToString text, so the "[Key] - PopupMenuTool" format must stay as shown; the
                    ' clicked tool's key and caption are passed as user GUID and name, and the
                    ' popup's caption and key as work center name and key.
                    Select Case e.Tool.OwningMenu.Owner.ToString
                        Case "[AssignTo] - PopupMenuTool"
                            AssignWorkOrderTo(e.Tool.Key.ToString, e.Tool.CaptionResolved.ToString, e.Tool.OwningMenu.CaptionResolved.ToString, e.Tool.OwningMenu.Key.ToString)
                        Case "[SendBack] - PopupMenuTool"
                            SendWorkOrderBack(e.Tool.Key.ToString, e.Tool.CaptionResolved.ToString, e.Tool.OwningMenu.CaptionResolved.ToString, e.Tool.OwningMenu.Key.ToString)
                        Case "[SendTo] - PopupMenuTool"
                            SendWorkOrderTo(e.Tool.Key.ToString, e.Tool.CaptionResolved.ToString, e.Tool.OwningMenu.CaptionResolved.ToString, e.Tool.OwningMenu.Key.ToString)
                        Case "[ Order Actions ] - Order Actions"
                            Dim i As String = e.Tool.Owner.ToString
                            DisplayMessage.ShowMessage("Huh? " & e.Tool.Owner.ToString)
                        Case Else
                            ' Menu items from any other popup are handed to the base form.
                            MyBase.ManageCustomActions(sender, e)
                    End Select
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The contact form is created and its ReloadRequested handler attached only once, so repeated
    ''' clicks do not stack handlers; the data is reloaded every time before showing.
    ''' </summary>
    Private Sub ShowContactInfo()
        Try
            If (m_frmContactInfo Is Nothing) Then
                m_frmContactInfo = New FrmContactInfoDetail()
                AddHandler m_frmContactInfo.ReloadRequested, AddressOf ContactInfoReloadRequested
            End If
            LoadContactInfo()
            m_frmContactInfo.ShowDetail(Me)
        Catch ex As Exception
            ' Any failure while creating, loading or showing the contact form is shown in an error
            ' form instead of propagating.
            Call DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    Private Sub LoadContactInfo()
        ' Both GUIDs come from the current row held by AMC, using the WorkOrderAdjustable view
        ' field names, and are converted with GuidHelper.ObjectToGuid.
        Dim workOrderGuid As Guid = GuidHelper.ObjectToGuid(AMC.CurrentFieldValue(Unique.CAIRS.Common.Schema.View.WorkOrderAdjustable.Fields.GUID.ToString, True, False, False))
        Dim accountGuid As Guid = GuidHelper.ObjectToGuid(AMC.CurrentFieldValue(Unique.CAIRS.Common.Schema.View.WorkOrderAdjustable.Fields.AccountGUID.ToString, True, False, False))
        ' Loading is asynchronous, so ShowDetail may run before the data arrives.
        m_frmContactInfo.LoadDataAsync(workOrderGuid, accountGuid)
    End Sub

    ''' <summary>
    ''' Answers the contact form's reload request by starting a new load and reporting back through
    ''' e.IsReloaded that it was handled.
    ''' </summary>
    Private Sub ContactInfoReloadRequested(sender As Object, e As ReloadEventArgs)
        LoadContactInfo()
        e.IsReloaded = True
    End Sub

    ''' <summary>
    ''' True while WorkOrderGUID is Guid.Empty, which is the state before the order is first saved
    ''' or loaded; many menu routes and enablement rules depend on it.
    ''' </summary>
    Friend ReadOnly Property IsNewWorkOrder As Boolean
        Get
            Return (WorkOrderGUID = Guid.Empty)
        End Get
    End Property

    ''' <summary>
    ''' The report is generated asynchronously only when the user confirms a template; the builder
    ''' is stored either way.
    ''' </summary>
    Private Sub SelectAndBuildWorkOrderCustomReport()
        Try
            Dim templateMainBuilder As New Builder(CustomReportTemplateMain.SystemID.Orders_And_Troubles, GuidFieldValue)
            If templateMainBuilder.UserSelectReport(Me) Then
                templateMainBuilder.GenerateReportAsync()
            End If
            _bldrLst.Add(templateMainBuilder)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Records the GUID first because LoadWorkOrder and IsNewWorkOrder both read it; a failed load
    ''' closes the form and returns False so the caller knows nothing is shown.
    ''' </summary>
    Public Overrides Function ShowForm(p_workOrderGUID As System.Guid) As Boolean
        m_WorkOrderGUID = p_workOrderGUID
        ' Determine if the form was success, and if so, show form.
        If LoadWorkOrder() Then
            Me.Show()
            Main.PositionToMainForm(Me, True)
            ' Pending window messages are processed after positioning so the form is drawn before
            ' it is brought to the front.
            Application.DoEvents()
            Me.BringToFront()
            Return True
        Else
            Me.Close()
            Return False
        End If

    End Function

    ''' <summary>
    ''' The package list is parented to this form each time and refilled from the detail form's
    ''' order info, so DetailForm must exist before this runs.
    ''' </summary>
    Private Sub ShowPackages()
        If m_ProjectPackages Is Nothing Then m_ProjectPackages = New FrmOrderRelatedPackageListDetail("")
        m_ProjectPackages.MdiParent = Me
        m_ProjectPackages.LoadListByOrderInfo(DetailForm.WorkOrderClass.WorkOrderInfo)
        m_ProjectPackages.Show()
    End Sub

    Private Sub LaunchGeneralOrder()
        Dim genOrder As New FrmProjectMain(Nothing, 0, Nothing)
        ' The general order form is disposed when ShowForm reports it could not load the project
        ' for this order's GUID.
        If Not genOrder.ShowForm(DetailForm.WorkOrderClass.WorkOrderGUID, WorkPackage.Fields.WorkProjectGuid.ToString) Then
            genOrder.Dispose()
        End If
    End Sub
#End Region

#Region " Actions "
    ''' <summary>
    ''' Creates or reuses the detail form and loads it; the return value says whether the form
    ''' should be shown, and an asynchronous load returns True early, leaving the ribbon refresh to
    ''' AfterDataLoadedAsync.
    ''' </summary>
    Private Function LoadWorkOrder() As Boolean
        Dim success As Boolean = False

        If IsNewWorkOrder Then
            m_frmDetails = New frm_WorkOrderDetail(Me)
            AfterDetailFormCreated()
            ' For a new order, success is set only when NewWorkOrder returns False; otherwise
            ' success keeps its initial False.
            If Not DetailForm.NewWorkOrder(m_WorkOrderGUID) Then success = True
        Else
            ' The detail form is created only once for an existing order, so a reload such as the
            ' one after removing a hold reuses it.
            If m_frmDetails Is Nothing Then
                m_frmDetails = New frm_WorkOrderDetail(Me)
                AfterDetailFormCreated()
            End If

            ' The handler is attached before loading starts so a completion raised during the load
            ' is still received; AfterDataLoadedAsync detaches it again.
            AddHandler DetailForm.AfterWorkOrderDataLoadedAsync, AddressOf AfterDataLoadedAsync
            If Not DetailForm.LoadWorkOrder(m_WorkOrderGUID) Then
                ' On a failed load the detail form is disposed and cleared, so DetailForm is
                ' Nothing and the Click methods that check m_frmDetails do nothing.
                m_frmDetails.Dispose()
                m_frmDetails = Nothing
                success = False
            Else
                Me.IsMdiContainer = True
                ' When the detail form is still loading, the ribbon and status bar are refreshed
                ' later by AfterDataLoadedAsync instead of here.
                If DetailForm.IsLoadingAsync Then Return True
                success = True
                AfterDataLoadedSuccessfully()
            End If
        End If

        ' Runs for both new and synchronously loaded orders; UpdateStatusBar itself returns early
        ' when there is no detail form.
        UpdateStatusBar()

        Return success
    End Function

    ''' <summary>
    ''' Must run right after each detail form is created so the general order and the creation event
    ''' are in place before any load.
    ''' </summary>
    Private Sub AfterDetailFormCreated()
        DetailForm.GeneralOrder = GeneralOrder
        AddHandler DetailForm.AfterWorkOrderCreated, AddressOf OnAfterWorkOrderCreated
    End Sub

    Private Sub OnAfterWorkOrderCreated(sender As Object, e As EventArgs)
        RaiseEvent AfterWorkOrderCreated(sender, e)
    End Sub

    ''' <summary>
    ''' One-shot handler: it detaches itself, refreshes the ribbon only on a successful load and
    ''' updates the status bar in every case.
    ''' </summary>
    Private Sub AfterDataLoadedAsync(sender As Object, e As AfterDataLoadedAsyncEventArgs)
        RemoveHandler DetailForm.AfterWorkOrderDataLoadedAsync, AddressOf AfterDataLoadedAsync
        If e.Successful Then AfterDataLoadedSuccessfully()
        UpdateStatusBar()
    End Sub

    Private Sub AfterDataLoadedSuccessfully()
        ' Passes SwitchType.Unknown, which RefreshRibbon_Components treats as a non-EWSD switch
        ' and so enables only the plain Set Device tool.
        RefreshRibbon(DetailForm.WorkOrderClass.CurrentWOStatus, DTO.Table.Switch.SwitchType.Unknown)

    End Sub

    Public Sub GetRelatedRecords()
        ReloadRelatedRecords()
    End Sub

    ''' <summary>
    ''' Does nothing when no detail form exists, so the component helpers may call it at any time.
    ''' </summary>
    Private Sub ReloadRelatedRecords()
        If m_frmDetails IsNot Nothing Then
            DetailForm.ReloadRelatedRecords()
        End If
    End Sub

    ''' <summary>
    ''' Passes the model state on to the controller; any exception is shown in an error form and
    ''' reported as False rather than rethrown.
    ''' </summary>
    Public Function CallBackEnd(ByRef modelState As Utilities.ModelState) As Boolean
        ' Update Related Form
        Try
            WinController.TransferControl(modelState)
            Return True
        Catch ex As Exception
            Call DisplayMessage.ShowErrorForm(Me, ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Turns off the base form's unsaved changes prompt, then saves the order; time slips are saved
    ''' and the form closed only when the order save succeeded.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        Me.doesSaveChangesPrompt = False

        If UpdateWorkOrder() Then
            If m_ListTimeSlips IsNot Nothing Then
                m_ListTimeSlips.SaveData()
            End If
            If closeAfterSave Then
                m_closeRequest = True
                closeForm()
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Orders cannot be deleted here; answering Yes runs the normal cancel path, with its status
    ''' and permission checks.
    ''' </summary>
    Friend Overrides Sub Delete()
        Dim questionst As String = "Work orders can only be closed or cancelled.  Do you wish to cancel this order"
        Dim response As DialogResult = CType(DisplayMessage.ShowMessage(questionst, MsgBoxStyle.YesNo, "Can Not Delete"), DialogResult)
        If response = Windows.Forms.DialogResult.Yes Then
            CancelOrder()
        End If
    End Sub

    ''' <summary>
    ''' The order is saved before the work center is activated; the result of SaveAll is not
    ''' checked, so activation runs even when the save fails.
    ''' </summary>
    Private Sub ActivateOptionalWorkCenter(key As String, owner As String, menu As String)
        Dim question As String = "For the new optional work center to be added, this order should be saved.  Do you wish to save this order"
        Dim response As DialogResult = CType(DisplayMessage.ShowMessage(question, MsgBoxStyle.YesNo, "Must Save"), DialogResult)

        If response = Windows.Forms.DialogResult.Yes Then
            SaveAll(False)
            If m_frmDetails IsNot Nothing Then
                DetailForm.ActivateWorkCenter(key)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The search dialog is modal and is disposed right after it closes; related records are
    ''' reloaded whether or not anything was picked.
    ''' </summary>
    Private Sub SearchComponent(Key As String)
        Dim frm As New frm_ComponentSearch(Me, Key, False)
        frm.ShowDialog()
        frm.Dispose()
        ReloadRecords()
    End Sub

    ''' <summary>
    ''' The current work center GUID is taken only when the form is first created, so later work
    ''' center changes are not pushed to an existing time slip form.
    ''' </summary>
    Private Sub ListTimeSlips()
        If m_ListTimeSlips Is Nothing Then
            m_ListTimeSlips = New FrmListTimeSlips
            m_ListTimeSlips.MdiParent = Me
            m_ListTimeSlips.CurrentWorkCenterGUID = DetailForm.m_WorkOrder.ActiveWorkCenter.ControlKeyGUID
        End If
        ' When loading fails the form is disposed and cleared so the next click starts fresh, and
        ' the detail view is shown instead.
        If Not m_ListTimeSlips.LoadData(m_WorkOrderGUID) Then
            m_ListTimeSlips.Dispose()
            m_ListTimeSlips = Nothing
            ShowWorkOrderDetails()
            Exit Sub
        End If
        m_ListTimeSlips.Show()
    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' The removal dialog is shown only when the order has a component of the requested type;
    ''' otherwise the user sees the raw tool key, for example "No components of type DropCircuit".
    ''' Records are reloaded in both cases.
    ''' </summary>
    Private Sub RemoveComponent(key As String)
        Dim frm As New frm_ComponentRemove(Me, key)
        If frm.HasWorkOrderComponent Then
            frm.ShowDialog(Me)
            frm.Dispose()
        Else
            DisplayMessage.ShowMessage("No components of type " & key)
            frm.Dispose()
        End If
        ReloadRecords()
    End Sub

    ''' <summary>
    ''' Each Click method works only once the detail form exists and opens the matching editor tied
    ''' to this order, handing it ReloadRecords as its callback; this one opens set management for a
    ''' configured set device.
    ''' </summary>
    Private Sub ClickSetDevice()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmSetManagementNew(New Callback(AddressOf ReloadRecords), New ActionSetBase(New Actions.ConfiguredSetDevice), SetManagementDerived.ConfigurationType.ConfiguredSet) _
            With {
                .WorkOrderGUID = m_WorkOrderGUID,
                .WorkOrderNumber = m_WorkOrderNumber,
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo
            }
            AMB.ShowForm(Guid.Empty)
        End If
    End Sub

    Private Sub ClickAS5300Set()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmAS5300Main(New Callback(AddressOf ReloadRecords), 0) With _
                {.WorkOrderGUID = m_WorkOrderGUID, _
                .WorkOrderNumber = m_WorkOrderNumber, _
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            ' The package GUID is taken from this form's WorkOrderInfo, so that property must be
            ' set before this runs.
            AMB.WorkOrderInfo.PackageGUID = WorkOrderInfo.PackageGUID
            AMB.ShowAddNewForm()
        End If
    End Sub

    Private Sub ClickCiscoSet()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmCiscoPhoneMain(New Callback(AddressOf ReloadRecords), 0) With _
                {.WorkOrderGUID = m_WorkOrderGUID, _
                .WorkOrderNumber = m_WorkOrderNumber, _
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.WorkOrderInfo.PackageGUID = WorkOrderInfo.PackageGUID
            AMB.ShowAddNewForm()
        End If
    End Sub

    ''' <summary>
    ''' Same set management form as ClickSetDevice, but with the multiline hunt group action and the
    ''' member configuration type.
    ''' </summary>
    Private Sub ClickMLHuntGroupMember()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmSetManagementNew(New Callback(AddressOf ReloadRecords), New ActionSetBase(New Actions.MultilineHuntGroupManagment), SetManagementDerived.ConfigurationType.MultiLineHuntMember)
            AMB.WorkOrderGUID = m_WorkOrderGUID
            AMB.WorkOrderNumber = m_WorkOrderNumber
            AMB.WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo
            AMB.ShowForm(Guid.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Like ClickMLHuntGroupMember, but with the primary hunt group configuration type.
    ''' </summary>
    Private Sub ClickMLHuntGroup()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmSetManagementNew(New Callback(AddressOf ReloadRecords), New ActionSetBase(New Actions.MultilineHuntGroupManagment), SetManagementDerived.ConfigurationType.MultiLineHuntPrimary)
            AMB.WorkOrderGUID = m_WorkOrderGUID
            AMB.WorkOrderNumber = m_WorkOrderNumber
            AMB.WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo
            AMB.ShowForm(Guid.Empty)
        End If
    End Sub

    Private Sub ClickCircuit()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New Frm_SettingsCircuitMain(New Callback(AddressOf ReloadRecords), 2) With _
                    {.WorkOrderGUID = m_WorkOrderGUID, _
                    .WorkOrderNumber = m_WorkOrderNumber, _
                    .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.WorkOrderInfo.PackageGUID = WorkOrderInfo.PackageGUID
            AMB.ShowAddNewForm()
        End If
    End Sub

    Private Sub ClickCellPhone()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmCellPhoneMain(New Callback(AddressOf ReloadRecords), 2) With _
                    {.WorkOrderGUID = m_WorkOrderGUID, _
                    .WorkOrderNumber = m_WorkOrderNumber, _
                    .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.WorkOrderInfo.PackageGUID = WorkOrderInfo.PackageGUID
            AMB.ShowAddNewForm()
        End If
    End Sub
    Private Sub ClickLandRadio()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmLandRadioMain(New Callback(AddressOf ReloadRecords), 0) With _
                {.WorkOrderGUID = m_WorkOrderGUID, _
                .WorkOrderNumber = m_WorkOrderNumber, _
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.WorkOrderInfo.PackageGUID = WorkOrderInfo.PackageGUID
            AMB.ShowAddNewForm()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the circuit, cell phone, land radio and authorization code paths, the subscriber,
    ''' hardware, standard set, bulk import and general task paths do not copy a package GUID.
    ''' </summary>
    Private Sub ClickSubscriber()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmSubscriberMain(New Callback(AddressOf ReloadRecords), 2, Nothing) With _
                {.WorkOrderGUID = m_WorkOrderGUID, _
                .WorkOrderNumber = m_WorkOrderNumber, _
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.ShowAddNewForm()
        End If
    End Sub
    Private Sub ClickHardware()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmHardwareMain(New Callback(AddressOf ReloadRecords), 2) With {
                .WorkOrderGUID = m_WorkOrderGUID,
                .WorkOrderNumber = m_WorkOrderNumber,
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.ShowAddNewForm()
        End If
    End Sub

    Private Sub ClickStandardSetDevice()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmStandardSetMain(New Callback(AddressOf ReloadRecords), 0, Nothing) With {
                .WorkOrderGUID = m_WorkOrderGUID,
                .WorkOrderNumber = m_WorkOrderNumber,
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.ShowAddNewForm()
        End If
    End Sub

    Private Sub ClickBulkImportProject()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmBulkImportProjectMain(New Callback(AddressOf ReloadRecords), 0) With {
                .WorkOrderGUID = m_WorkOrderGUID,
                .WorkOrderNumber = m_WorkOrderNumber,
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.ShowAddNewForm()
        End If
    End Sub

    Private Sub ClickAuthCode()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New FrmAuthCodeMain(New Callback(AddressOf ReloadRecords), 2, Nothing, False) With _
                {.WorkOrderGUID = m_WorkOrderGUID, _
                .WorkOrderNumber = m_WorkOrderNumber, _
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.WorkOrderInfo.PackageGUID = WorkOrderInfo.PackageGUID
            AMB.ShowAddNewForm()
        End If
    End Sub

    Private Sub ClickGeneralTask()
        If m_frmDetails IsNot Nothing Then
            Dim AMB As New frmGeneralTaskMain(New Callback(AddressOf ReloadRecords), 2) With _
                {.WorkOrderGUID = m_WorkOrderGUID, _
                .WorkOrderNumber = m_WorkOrderNumber, _
                .WorkOrderInfo = DetailForm.WorkOrderClass.WorkOrderInfo}
            AMB.ShowAddNewForm()
        End If
    End Sub

    ''' <summary>
    ''' Passed as the callback to every component editor and also run after search and remove
    ''' dialogs.
    ''' </summary>
    Private Sub ReloadRecords()
        ReloadRelatedRecords()
    End Sub

    ''' <summary>
    ''' Same lazy create and reuse as ListTimeSlips; a failed load clears the log form and falls
    ''' back to the detail view.
    ''' </summary>
    Private Sub ShowActivityLog()
        If m_WorkOrderActivity Is Nothing Then
            m_WorkOrderActivity = New FrmWorkOrderActivityLog
            m_WorkOrderActivity.MdiParent = Me
        End If
        If Not m_WorkOrderActivity.LoadData(m_WorkOrderGUID) Then
            m_WorkOrderActivity.Dispose()
            m_WorkOrderActivity = Nothing
            ShowWorkOrderDetails()
            Exit Sub
        End If
        m_WorkOrderActivity.Show()

    End Sub

    ''' <summary>
    ''' Re-parents the detail form and by default refreshes the ribbon from the current status and
    ''' reloads related records before showing it; the Load handler passes False because
    ''' LoadWorkOrder already did that refresh.
    ''' </summary>
    Private Function ShowWorkOrderDetails(Optional ByVal refreshDataNeeded As Boolean = True) As Boolean
        m_frmDetails.MdiParent = Me
        If refreshDataNeeded Then
            RefreshRibbon(DetailForm.WorkOrderClass.CurrentWOStatus, DTO.Table.Switch.SwitchType.Unknown)
            ReloadRecords()
        End If
        ShowDetailsFromRibbon()
    End Function

    Private Sub ShowRequiredFields()
        If m_frmDetails IsNot Nothing Then
        End If
    End Sub

    Private Sub CancelOrder()
        ' Only an open order can be cancelled; in any other status the click does nothing, with no
        ' message.
        If DetailForm.WorkOrderClass.CurrentWOStatus = WorkOrderMain.CurrentStatus.Open Then
            ' The action key "WorkOrderCancel.UPDATE" is checked against the current user's
            ' privileges before any prompt appears.
            If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("WorkOrderCancel.UPDATE") Then
                DisplayMessage.Show("You do not have permission to cancel work orders.  (WorkOrderCancel.UPDATE permission)")
                Exit Sub
            End If
            If m_frmDetails IsNot Nothing Then
                ' When packages exist the user is warned that cancelling leaves component changes
                ' in place and must confirm with Yes; without packages the order is cancelled
                ' directly.
                If DetailForm.HasPackages Then
                    Dim question As String = "There are components configured for this Work Order.  Cancelling this order will not undo any changes you have made to existing components or remove newly added components. To remove or undo changes, open the component from the Components Pane and make required changes. To continue cancelling this order click YES."
                    Dim response As DialogResult = CType(DisplayMessage.ShowMessage(question, MsgBoxStyle.YesNo, "Configured Components"), DialogResult)
                    If response = Windows.Forms.DialogResult.Yes Then
                        DetailForm.CancelWorkOrder()
                    End If
                Else
                    DetailForm.CancelWorkOrder()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Routes the order to a user and work center inside the current time frame, logs it as a
    ''' send-to activity and saves through the detail form.
    ''' </summary>
    Private Sub AssignWorkOrderTo(userGUID As String, userName As String, WorkCenterName As String, workCenterGUID As String)
        If m_frmDetails IsNot Nothing Then
            Dim NBMsg As String
            ' InputBox returns an empty string when the user cancels or clears the text, and
            ' either case aborts with a message.
            NBMsg = InputBox("Key issues ", "Assign To:", "FYI")
            If NBMsg = "" Then
                DisplayMessage.ShowMessage("Assign To: Cancelled")
                Exit Sub
            End If
            ' Drops the last three characters of the popup key to get the work center GUID text;
            ' for a 39-character key the first 36 remain, the length of a hyphenated GUID string.
            ' The key must hold at least three characters, or the negative length makes Mid raise
            ' an error.
            workCenterGUID = Mid$(workCenterGUID, 1, Len(workCenterGUID) - 3)
            DetailForm.SendWorkOrderTo(userGUID, userName, workCenterGUID, NBMsg)

            Dim str As String = "Work Assigned to " & userName & " at Work Center " & WorkCenterName & ControlChars.NewLine & NBMsg
            DetailForm.WorkOrderClass.LogWorkOrderActivity(str, DTO.Table.WorkOrderActivity.LogSource.SendTo)

            DetailForm.SaveWorkOrder()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as AssignWorkOrderTo with different prompt and log text; both record the activity
    ''' with LogSource.SendTo.
    ''' </summary>
    Private Sub SendWorkOrderTo(userGUID As String, userName As String, WorkCenterName As String, workCenterGUID As String)
        If m_frmDetails IsNot Nothing Then
            Dim NBMsg As String
            NBMsg = InputBox("Key issues for next work center", "Send To:", "FYI")
            If NBMsg = "" Then
                DisplayMessage.ShowMessage("Send To: Cancelled")
                Exit Sub
            End If
            workCenterGUID = Mid$(workCenterGUID, 1, Len(workCenterGUID) - 3)
            DetailForm.SendWorkOrderTo(userGUID, userName, workCenterGUID, NBMsg)

            Dim str As String = "Work Sent to " & userName & " at Work Center " & WorkCenterName & ControlChars.NewLine & NBMsg
            DetailForm.WorkOrderClass.LogWorkOrderActivity(str, DTO.Table.WorkOrderActivity.LogSource.SendTo)

            DetailForm.SaveWorkOrder()
        End If
    End Sub

    ''' <summary>
    ''' Sends the order back to an earlier work center, logged with LogSource.ReturnTo; unlike the
    ''' other two routing paths it finishes with MoveWorkOrderBack rather than a direct save.
    ''' </summary>
    Private Sub SendWorkOrderBack(userGUID As String, userName As String, WorkCenterName As String, workCenterGUID As String)
        If m_frmDetails IsNot Nothing Then
            Dim NBMsg As String
            NBMsg = InputBox("Why are you sending this back?", "Send Back", "Incomplete")
            Dim resetActivities As Boolean = False
            If NBMsg = "" Then
                DisplayMessage.ShowMessage("Send Back: Cancelled")
                Exit Sub
            End If
            'Here we determine whether or not intermediate workcenters need to be reset
            Select Case MsgBox("Do you want to reopen all intermediate work centers?", MsgBoxStyle.YesNo, "Reset Work Centers")
                Case MsgBoxResult.Yes
                    resetActivities = True
            End Select
            workCenterGUID = Mid$(workCenterGUID, 1, Len(workCenterGUID) - 3)
            DetailForm.SendWorkOrderTo(userGUID, userName, workCenterGUID, NBMsg)

            Dim str As String = "Work Sent Back to " & userName & " at Work Center " & WorkCenterName & ControlChars.NewLine & NBMsg
            DetailForm.WorkOrderClass.LogWorkOrderActivity(str, DTO.Table.WorkOrderActivity.LogSource.ReturnTo)

            DetailForm.MoveWorkOrderBack(WorkCenterName, workCenterGUID, resetActivities)

        End If
    End Sub

    ''' <summary>
    ''' Sends a single-order workflow update request with the order GUID through the controller
    ''' asynchronously; UpdateWorkFlowCompleted handles the answer.
    ''' </summary>
    Private Sub UpdateWorkFlow()
        Dim MS As New Utilities.ModelState("WorkOrderMain.UPDATE.UPDATEWORKFLOWSINGLE")
        MS.HashTable.Add("WorkOrderGUID", Me.WorkOrderGUID)
        WinController.TransferControlAsync(MS, AddressOf UpdateWorkFlowCompleted, "Update Work Flow.")
    End Sub

    Private Sub UpdateWorkFlowCompleted(sender As Object, e As Utilities.ModelState)
        ' A missing or unconvertible "RecordUpdated" entry counts as False, so nothing is shown;
        ' the form itself is not refreshed, the message only asks the user to refresh.
        Dim updated As Boolean = Utilities.ConvHelper.TryBoolean(e.HashTable("RecordUpdated"), False)
        If updated Then
            MsgBox("Work centers and fields updated, refresh required.")
        End If
    End Sub

    ''' <summary>
    ''' The same button both places and lifts a hold: lifting a hold reloads the order in place so
    ''' the ribbon reflects the open status, while placing one saves and closes the form.
    ''' </summary>
    Private Sub PutOnHold()
        If m_frmDetails IsNot Nothing Then
            If DetailForm.WorkOrderClass.CurrentWOStatus = WorkOrderMain.CurrentStatus.OnHold Then
                If DetailForm.PutOnHold() Then LoadWorkOrder()
            Else
                If DetailForm.PutOnHold() Then SaveAll(True)
            End If

        End If
    End Sub

    ''' <summary>
    ''' The form is saved and closed after the switch; the return value of SwitchTicketType is not
    ''' consulted.
    ''' </summary>
    Private Sub SwitchTicketType()
        If m_frmDetails IsNot Nothing Then
            DetailForm.SwitchTicketType()
            SaveAll(True)
        End If
    End Sub

    Private Sub SelectOptionalWorkCenters()
        If m_frmDetails IsNot Nothing Then
            ' The order is saved without closing only when the selection dialog reports a change.
            If DetailForm.SetOptionalWorkCenters Then SaveAll(False)
        End If
    End Sub

    ''' <summary>
    ''' Runs the optional work center selection and then updates the status bar; its result is not
    ''' used to trigger a save.
    ''' </summary>
    Private Sub CompleteWorkCenter()
        If m_frmDetails IsNot Nothing Then
            DetailForm.SetOptionalWorkCenters()
        End If
        UpdateStatusBar()
    End Sub

#End Region

#Region "Instance Methods.."
    ''' <summary>
    ''' Enables ribbon tools by status after the component tools are set; it does nothing while the
    ''' detail form is initialising, so it is safe to call during setup.
    ''' </summary>
    Public Sub RefreshRibbon(p_statusCode As WorkOrderMain.CurrentStatus, p_switchType As DTO.Table.Switch.SwitchType)
        If DetailForm.InInitialize Then Exit Sub

        ' Component tools are refreshed first, so the per-status group changes below can override
        ' them, for example disabling DataGroup for held orders.
        RefreshRibbon_Components(p_switchType)

        Select Case p_statusCode
            ' A held order turns the hold button into "Remove From Hold" and blocks cancelling and
            ' data component changes.
            Case WorkOrderMain.CurrentStatus.OnHold
                m_NewToolBar.Tools.Item(CustomKeys.PutOnHold).SharedProps.Caption = "Remove From Hold"
                m_NewToolBar.Tools.Item(CustomKeys.PutOnHold).SharedProps.Enabled = True
                m_NewToolBar.Tools.Item(CustomKeys.CancelOrder).SharedProps.Enabled = False
                EnableRibbonActionsByGroup(m_NewToolBar, "DataGroup", False)
                EnableRibbonActionsByGroup(m_NewToolBar, "Action", True)
                EnableRibbonActionsByGroup(m_NewToolBar, "ViewGroup", True)
                EnableRibbonActionsByGroup(m_NewToolBar, "Show", True)
            ' An open order restores the hold caption and enables cancel and the order action
            ' groups; DataGroup is not enabled as a group here, so the component tools keep the
            ' state RefreshRibbon_Components gave them.
            Case WorkOrderMain.CurrentStatus.Open
                m_NewToolBar.Tools.Item(CustomKeys.PutOnHold).SharedProps.Caption = "Put On Hold"
                m_NewToolBar.Tools.Item(CustomKeys.PutOnHold).SharedProps.Enabled = True
                m_NewToolBar.Tools.Item(CustomKeys.CancelOrder).SharedProps.Enabled = True
                EnableRibbonActionsByGroup(m_NewToolBar, "WorkOrderGroup", True)
                EnableRibbonActionsByGroup(m_NewToolBar, "Action", True)
                EnableRibbonActionsByGroup(m_NewToolBar, "Order Actions", True)
                EnableRibbonActionsByGroup(m_NewToolBar, "ViewGroup", True)
                EnableRibbonActionsByGroup(m_NewToolBar, "Show", True)
            ' A read-only order disables every group handled here, including the view buttons.
            Case WorkOrderMain.CurrentStatus.ReadOnly
                m_NewToolBar.Tools.Item(CustomKeys.PutOnHold).SharedProps.Enabled = False
                EnableRibbonActionsByGroup(m_NewToolBar, "Action", False)
                m_NewToolBar.Tools.Item(CustomKeys.CancelOrder).SharedProps.Enabled = False
                EnableRibbonActionsByGroup(m_NewToolBar, "DataGroup", False)
                EnableRibbonActionsByGroup(m_NewToolBar, "WorkOrderGroup", False)
                EnableRibbonActionsByGroup(m_NewToolBar, "ViewGroup", False)
                EnableRibbonActionsByGroup(m_NewToolBar, "Show", False)
            ' Any other status only blocks hold and cancel and leaves the view buttons on.
            Case Else
                m_NewToolBar.Tools.Item(CustomKeys.PutOnHold).SharedProps.Enabled = False
                m_NewToolBar.Tools.Item(CustomKeys.CancelOrder).SharedProps.Enabled = False
                EnableRibbonActionsByGroup(m_NewToolBar, "Show", True)
        End Select
        ' Runs after every status branch so the attachment list matches the loaded order.
        ListFileAttachmentsIfAvailable()
    End Sub

    ''' <summary>
    ''' A null switch type enables both set-device popups when Set Device is active; an EWSD value
    ''' enables only the EWSD popup and any other value only the plain one, leaving the other
    ''' popup's state untouched.
    ''' </summary>
    Private Sub RefreshRibbon_Components(p_switchType As DTO.Table.Switch.SwitchType?)
        If dcSetDevice.IsActive Then
            If p_switchType.HasValue Then
                If p_switchType.Value = DTO.Table.Switch.SwitchType.EWSD Then
                    m_NewToolBar.Tools.Item(CustomKeys.SetDeviceEWSD).SharedProps.Enabled = True
                Else
                    m_NewToolBar.Tools.Item(CustomKeys.SetDevice).SharedProps.Enabled = True
                End If
            Else
                m_NewToolBar.Tools.Item(CustomKeys.SetDeviceEWSD).SharedProps.Enabled = True
                m_NewToolBar.Tools.Item(CustomKeys.SetDevice).SharedProps.Enabled = True
            End If
        Else
            m_NewToolBar.Tools.Item(CustomKeys.SetDeviceEWSD).SharedProps.Enabled = False
            m_NewToolBar.Tools.Item(CustomKeys.SetDevice).SharedProps.Enabled = False
        End If

        ' Each component popup is enabled exactly when its workflow component is active.
        m_NewToolBar.Tools.Item(CustomKeys.Circuit).SharedProps.Enabled = dcCircuit.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.CellPhone).SharedProps.Enabled = dcCellPhone.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.AuthCode).SharedProps.Enabled = dcAuthCode.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.GeneralTask).SharedProps.Enabled = dcGeneral.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.Account).SharedProps.Enabled = dcAccount.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.Subscriber).SharedProps.Enabled = dcSubscriber.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.LandRadio).SharedProps.Enabled = dcLandRadio.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.AS5300Set).SharedProps.Enabled = dcAS5300Set.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.CiscoSet).SharedProps.Enabled = dcCiscoSet.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.Hardware).SharedProps.Enabled = dcHardware.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.StandardSetDevice).SharedProps.Enabled = dcStandardSetDevice.IsActive
        m_NewToolBar.Tools.Item(CustomKeys.BulkImportProject).SharedProps.Enabled = dcBulkImportProject.IsActive

        ' Add tools need a saved order, so they are disabled while the GUID is empty;
        ' ManageCustomActions routes the top-level popup clicks of a new order to search instead.
        Dim isNewOrder = Me.IsNewWorkOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddAuthCode).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddCellPhone).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddCircuit).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddDevice).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddGeneralTask).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddSubscriber).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddLandRadio).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddAS5300Set).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddCiscoSet).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddHardware).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.MultiLineHuntGroup).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.MultiLineHuntGroupMember).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddStandardSetDevice).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.AddBulkImportProject).SharedProps.Enabled = Not isNewOrder

        ' The general order and custom report tools also need a saved order GUID.
        m_NewToolBar.Tools.Item(CustomKeys.LaunchGeneralOrder).SharedProps.Enabled = Not isNewOrder
        m_NewToolBar.Tools.Item(CustomKeys.WorkOrderCustomReport).SharedProps.Enabled = Not isNewOrder
    End Sub

    ''' <summary>
    ''' Rebuilds the Data Components group on the first ribbon tab so it shows either the EWSD or
    ''' the plain Set Device popup; the AddTool order below is the display order.
    ''' </summary>
    Public Sub SetupComponentGroup(p_switchType As DTO.Table.Switch.SwitchType)
        Dim ribbonGroup As Infragistics.Win.UltraWinToolbars.RibbonGroup
        Dim th As New ControlUtilities.UltraToolbar.ToolHelper(m_Toolbar.UltraToolbarsManager1)
        Dim groupName As String = "DataGroup"
        ' If the group is missing the user is shown an error and nothing is changed.
        If m_Toolbar.UltraToolbarsManager1.Ribbon.Tabs(0).Groups.Exists(groupName) Then
            ribbonGroup = m_Toolbar.UltraToolbarsManager1.Ribbon.Tabs(0).Groups.Item(groupName)
        Else
            DisplayMessage.ShowMessage("Ribbon error, please report DataGroup error.")
            Exit Sub
        End If
        ' Clearing first means that tools left out of the AddTool list below no longer appear in
        ' the group.
        ribbonGroup.Tools.Clear()

        If p_switchType = DTO.Table.Switch.SwitchType.EWSD Then
            ribbonGroup.Tools.AddTool(CustomKeys.SetDeviceEWSD).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        Else
            ribbonGroup.Tools.AddTool(CustomKeys.SetDevice).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        End If
        ribbonGroup.Tools.AddTool(CustomKeys.CellPhone).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.Account).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.Circuit).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.Subscriber).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.AuthCode).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.GeneralTask).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.LandRadio).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.AS5300Set).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.CiscoSet).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.Hardware).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.StandardSetDevice).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
        ribbonGroup.Tools.AddTool(CustomKeys.BulkImportProject).InstanceProps.PreferredSizeOnRibbon = Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large
    End Sub

    ''' <summary>
    ''' Returns False without a detail form, so SaveAll then neither saves time slips nor closes.
    ''' </summary>
    Private Function UpdateWorkOrder() As Boolean
        If m_frmDetails IsNot Nothing Then
            Return DetailForm.SaveWorkOrder
        Else
            Return False
        End If
    End Function
    Private Sub PrintCurrentProfile()
        Me.PrintChildDoc.Print()
    End Sub

    ''' <summary>
    ''' Runs the creator's callback before closing, so the caller is notified even if closing is
    ''' later cancelled.
    ''' </summary>
    Public Sub closeForm()
        If m_CloseCallBack IsNot Nothing Then
            m_CloseCallBack()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' A failed load leaves no detail form, so the Load handler does nothing; a new order shows its
    ''' detail form directly, while an existing order goes through ShowWorkOrderDetails without a
    ''' second data refresh.
    ''' </summary>
    Private Sub FrmParent_WorkOrderMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_frmDetails Is Nothing Then Exit Sub
        If IsNewWorkOrder Then
            m_frmDetails.MdiParent = Me
            m_frmDetails.Show()
        Else
            ShowWorkOrderDetails(False)
            Main.PositionToMainForm(Me, True)
        End If

    End Sub

    ''' <summary>
    ''' Lets outside code close this form through the same path as save and close.
    ''' </summary>
    Public Sub CloseParent()
        m_closeRequest = True
        closeForm()
    End Sub


#End Region
    ''' <summary>
    ''' Builds the security group of action classes and action item keys related to work orders,
    ''' labelling each entry with a heading string; the Subscribers and LandRadio actions appear
    ''' both as a class and as an item key.
    ''' </summary>
    Public Shared Function RelatedActions() As ActionTypes.ActionSecurityGroup
        Dim result As New ActionTypes.ActionSecurityGroup(New ActionTypes.WorkOrder)
        Dim subListName As String = "List Items"
        Dim setDerviceName As String = "Set Management Fields"
        Dim subscriber As String = "Subscriber"
        Dim circuit As String = "Circuit"
        Dim authorizationCodes As String = "Authorization Codes"
        Dim generalTask As String = "General"
        Dim landRadio As String = "Land Radio"
        Dim actionWorkOrderFields As String = "Work Order Fields"
        Dim AWOActivityLog As String = "Work Order Activity Log"
        Dim AWOComponents As String = "Work Order Components"

        result.AddActionClass(New ActionTypes.WorkOrderMain, "Work Order Main")
        result.AddActionClass(New ActionTypes.WorkOrder, AWOComponents)
        result.AddActionClass(New ActionTypes.WorkOrderActivity, AWOActivityLog)
        result.AddActionClass(New ActionTypes.SetManagement, setDerviceName)
        result.AddActionClass(New ActionTypes.Subscribers, subscriber)
        result.AddActionClass(New ActionTypes.Circuit, circuit)
        result.AddActionClass(New ActionTypes.AuthorizationCodes, authorizationCodes)
        result.AddActionClass(New ActionTypes.GeneralTask, generalTask)
        result.AddActionClass(New ActionTypes.LandRadio, landRadio)

        result.AddActionItemKey(New ActionTypes.WorkFlowCustomField, actionWorkOrderFields)
        result.AddActionItemKey(New ActionTypes.WorkFlowCustomDropDownValues, actionWorkOrderFields)
        result.AddActionItemKey(New ActionTypes.WorkCenter, actionWorkOrderFields)

        ' These four action types are grouped under the "List Items" heading.
        result.AddActionItemKey(New ActionTypes.Switch, subListName)
        result.AddActionItemKey(New ActionTypes.Subscribers, subListName)
        result.AddActionItemKey(New ActionTypes.BillingAccount, subListName)
        result.AddActionItemKey(New ActionTypes.WorkFlowMain, subListName)

        result.AddActionItemKey(New ActionTypes.LandRadio, landRadio)


        ' Added after the item keys, so it follows them in the group.
        result.AddActionClass(New ActionTypes.EquipmentServiceAssignedItem, "Equipment and Services")


        Return result
    End Function
    ''' <summary>
    ''' For a record not yet created, proceeding is allowed only after a successful save the user
    ''' agreed to; unchanged new records are refused with a message, and existing records always
    ''' pass.
    ''' </summary>
    Protected Overrides Function RecordExistsVerification() As Boolean
        If DetailForm.IsNewRecord Then
            If DetailForm.HasChanges Then
                If DisplayMessage.Show("Before continuing, the current record must be saved.  Save changes now?", "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Return False
                End If
                ' A failed save returns False, so the pending action is not carried out on an
                ' unsaved record.
                If Not SaveAll(False) Then
                    Return False
                End If
            Else
                DisplayMessage.ShowMessage("The current record has not yet been created.  Before proceeding, save the current record.", MsgBoxStyle.Information)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes the status, active work center and attention panels from the detail form; it returns
    ''' at once when there is no detail form.
    ''' </summary>
    Friend Sub UpdateStatusBar()
        If Me.DetailForm Is Nothing Then Exit Sub

        Dim comment As String = String.Empty
        If DetailForm.WorkOrderClass IsNot Nothing Then
            Select Case DetailForm.WorkOrderClass.CurrentWOStatus
                ' For held or cancelled orders only the text after the last carriage return is
                ' kept, skipping that character and the one after it; "Held" & vbCrLf & "Waiting
                ' parts" gives ", Waiting parts", while text without a carriage return is appended
                ' whole after ", ".
                Case WorkOrderMain.CurrentStatus.OnHold, WorkOrderMain.CurrentStatus.Cancelled
                    comment = DetailForm.WorkOrderClass.ExtraHoldCancelledInfo
                    Dim p As Integer = InStrRev(comment, ControlChars.Cr)
                    If p > 0 Then
                        comment = ", " & Mid(comment, p + 2)
                    Else
                        comment = ", " & comment
                    End If
            End Select

            StatusUpdateKey("Status", "Status: " & DetailForm.WorkOrderClass.CurrentWOStatus.ToString & comment, "Current WO Status")
        End If

        If DetailForm.m_WorkOrder IsNot Nothing Then
            If DetailForm.m_WorkOrder.ActiveWorkCenter IsNot Nothing Then
                StatusUpdateKey("WorkCenter", "Active Work Center: " & DetailForm.m_WorkOrder.ActiveWorkCenter.Name, "Active WC")
                ' The attention and note panels are updated only when a user is named; otherwise
                ' they keep whatever they showed before.
                If DetailForm.m_WorkOrder.ActiveWorkCenter.UserAttention IsNot Nothing Then
                    StatusUpdateKey("Attention", "Attn: " & DetailForm.m_WorkOrder.ActiveWorkCenter.UserAttention, "Attn User")
                    StatusUpdateKey("NB", "Note: " & DetailForm.m_WorkOrder.ActiveWorkCenter.AttnMsg, "Note")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised when the detail form reports a newly created work order, through
    ''' OnAfterWorkOrderCreated.
    ''' </summary>
    Public Event AfterWorkOrderCreated(sender As Object, e As EventArgs)

#Region "NewOrder built from outside data"
    ''' <summary>
    ''' Carries one existing record into a new work order: the table, its type, a display name and
    ''' the adjustable field values read from the first row.
    ''' </summary>
    Public Class BuildWoFromOutside
        Public DT As DataTable
        ''' <summary>
        ''' Not assigned by the constructor; BuildComponentFromOutsideData copies it into the
        ''' pending item's RecordGuid.
        ''' </summary>
        Public recGuid As Guid
        Public ComponentString As String
        Public ComponentName As String = String.Empty
        Public ComponentType As woDataComponents.componentType
        Public AdjustableFieldsDto As DTO.View.WorkOrderAdjustable.DTOBasic

        ''' <summary>
        ''' The table must hold at least one row, because both the name lookup and the DTO
        ''' conversion take the first row; the column read depends on the type, and a column missing
        ''' from the row raises an error.
        ''' </summary>
        Public Sub New(_dt As DataTable, _type As woDataComponents.componentType)
            DT = _dt
            ComponentType = _type
            Select Case _type
                Case woDataComponents.componentType.Set_Device
                    ComponentString = "SetDevices"
                    ComponentName = DT.Rows(0)(Unique.CAIRS.Common.Schema.View.SetManagementList.Fields.Set_Device.ToString).ToString
                Case woDataComponents.componentType.Circuit
                    ComponentString = "Circuits"
                    ComponentName = DT.Rows(0)(Circuit.Fields.CircuitNumber.ToString).ToString
                Case woDataComponents.componentType.Cell_Phone
                    ComponentString = "CellPhones"
                    ComponentName = DT.Rows(0)(CellPhoneMain.Fields.CellPhoneKey.ToString).ToString
                Case woDataComponents.componentType.CiscoSet
                    ComponentString = "CiscoSets"
                    ComponentName = DT.Rows(0)(CiscoDirectory.Fields.Directory_Number.ToString).ToString
                Case woDataComponents.componentType.AS5300Set
                    ComponentString = "AS5300Sets"
                    ComponentName = DT.Rows(0)(AS5300Phone.Fields.User_Directory_Number.ToString).ToString
                ' General and Subscriber records set only the component string, leaving
                ' ComponentName empty.
                Case woDataComponents.componentType.General
                    ComponentString = "General"
                Case woDataComponents.componentType.Subscriber
                    ComponentString = "Subscribers"
                Case woDataComponents.componentType.Land_Radio
                    ComponentString = "LandRadios"
                    ComponentName = DT.Rows(0)(LandRadio.Fields.Radio_Serial_Number.ToString).ToString
                Case woDataComponents.componentType.Hardware
                    ComponentString = "Hardware"
                    ComponentName = DT.Rows(0)(Hardware.Fields.HardwareKey.ToString).ToString
                Case woDataComponents.componentType.Standard_Set_Device
                    ComponentString = "StandardSetDevice"
                    ComponentName = DT.Rows(0)(StandardSetDevice.Fields.Set_Device_Identifier.ToString).ToString
                Case woDataComponents.componentType.Bulk_Import_Project
                    ComponentString = "BulkImportProject"
                    ComponentName = DT.Rows(0)(BulkImportProject.Fields.Import_Project_Identifier.ToString).ToString
                ' Types without a case, such as Account or Auth_Code, get an empty component
                ' string and an empty name.
                Case Else
                    ComponentString = String.Empty
            End Select
            ' Converts the whole table to adjustable field DTOs and keeps only the first.
            AdjustableFieldsDto = BuildAdjustableFieldsDto(DT).Item(0)
        End Sub

        Private Function BuildAdjustableFieldsDto(setListDt As DataTable) As List(Of DTO.View.WorkOrderAdjustable.DTOBasic)
            Return Unique.CoreBase.DTO.Transfer.From.DataTable(Of DTO.View.WorkOrderAdjustable.DTOBasic)(setListDt)
        End Function
    End Class
    ''' <summary>
    ''' Adjustable field values brought in with an outside component; Nothing for orders created
    ''' normally or after DestroyPendingAdjustableFields.
    ''' </summary>
    Friend ReadOnly Property PendingAdjustableFields As DTO.View.WorkOrderAdjustable.DTOBasic
        Get
            Return m_AdjustableFieldsFromOutside
        End Get
    End Property

    Friend Sub DestroyPendingAdjustableFields()
        m_AdjustableFieldsFromOutside = Nothing
    End Sub
    Private m_AdjustableFieldsFromOutside As DTO.View.WorkOrderAdjustable.DTOBasic = Nothing
    ''' <summary>
    ''' Marks the form as built from outside data, keeps the adjustable field values and queues the
    ''' record as the first pending component; this runs from the constructor, while the order is
    ''' still new.
    ''' </summary>
    Private Sub BuildComponentFromOutsideData(existingComponent As BuildWoFromOutside)
        m_BuildingNewFromOutside = True
        m_AdjustableFieldsFromOutside = existingComponent.AdjustableFieldsDto
        Dim componentitem As New frm_ComponentSearch.OrderComponentItem
        componentitem.RecordGuid = Utilities.GuidHelper.ObjectToGuid(existingComponent.recGuid)
        componentitem.ComponentString = existingComponent.ComponentString
        componentitem.KeyInfo = existingComponent.ComponentName
        Me.AddPendingComponent(componentitem)
    End Sub
#End Region

End Class
