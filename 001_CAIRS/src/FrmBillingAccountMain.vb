' Hosts the billing account editor: a main MDI window whose ribbon, built for one account type,
' opens child forms for the account's addresses, balance, payments, adjustments, authorization
' codes, sites, organizations, status history, calls and settings. Ribbon clicks arrive in
' ManageCustomActions, which dispatches by tool key to Show* methods. Each of those creates its
' child form on first use, parents it to this window, loads it with the current record's GUID and
' then reuses it; a failed load usually disposes the child and clears its field so the next click
' retries. Data calls go through ModelState objects handed to WinController.TransferControl, with
' inputs and results exchanged in their HashTable. SaveAll saves the header record first and then
' each opened child form, and status-bar text is rebuilt from the account's balance and
' pending-status tables after load, refresh and status changes.
Imports Unique
Imports Unique.CoreBase.ActionBase
Imports Unique.Forms
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.Connector_Extensions
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Framework
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.SysSettings
Imports Unique.CAIRS.Common.SysSettings.ComponentSettings
Imports Infragistics.Win.UltraWinToolbars


''' <summary>
''' Builds on the base edit form for record loading and the details tab. This class adds the
''' account-specific child forms and keeps typed references to them so SaveAll and the refresh
''' routines can reach the ones that were opened.
''' </summary>
Public Class FrmBillingAccountMain
    Inherits FrmGenericEditMain

#Region "Form Variables"
    ''' <summary>
    ''' Child form fields below stay Nothing until their tool is first clicked;
    ''' ShowBilledHistory_LoadData and the address saves in SaveAll test for Nothing before using
    ''' them.
    ''' </summary>
    Dim m_frmSites As FrmGenericSiteListAssoc
    Dim m_frmOrganizationList As FrmGenericOrgListAssoc
    ''' <summary>
    ''' Same details form instance that CreateDetailsForm returns to the base class, kept with its
    ''' concrete type so address, funding and bill-selection members can be called on it; it is
    ''' Nothing until CreateDetailsForm runs.
    ''' </summary>
    Dim m_frmTabAccount As FrmBillingAccountDetail
    Dim m_frmAuthListDetails As FrmAuthListDetails
    Dim m_frmAdjustments As FrmAccountAdjustments
    Dim m_frmPayment As FrmFundingDeposit
    ''' <summary>
    ''' Declared with the generic list type but only ever created as FrmManageStatusList, so code
    ''' that needs the status-list members casts it back.
    ''' </summary>
    Dim m_frmAccountStatus As FrmGenericListDetails
    Dim m_frmAddressList As frmBillingAccountAddressListDetails
    ''' <summary>
    ''' Adding and editing keep separate instances of the same address form class; each is created
    ''' on first use and both are saved through SaveAndAssign in SaveAll.
    ''' </summary>
    Dim m_frmNewAddress As frmAddressEditDetails
    Dim m_frmEditAddress As frmAddressEditDetails
    Dim m_frmCallList As FrmActiveCallsSummaryTreeList
    Dim m_frmReimbursableTypeOverride As FrmBillingAccountTypeServiceOverride
    Dim m_frmBillingAccountSettings As FrmBillingAccountSettings
    Dim m_frmAccountManagementAssoc As FrmConfiguredItemAccountAssocDetail
    ''' <summary>
    ''' Shadows the base event. SaveAll raises it with the details record GUID each time the header
    ''' had changes and saved, not only for newly created accounts.
    ''' </summary>
    Public Shadows Event NewAccount(ByVal accountGUID As Guid)
    Dim m_frmCurrentBalance As FrmBillingAccountCurrentBalance
    ''' <summary>
    ''' Guid.Empty unless the four-argument constructor was used; CreateDetailsForm passes it to the
    ''' detail form only when it is non-empty.
    ''' </summary>
    Protected m_subscriberGUID As Guid          'The Subscriber that created this Account
    ''' <summary>
    ''' Set from the constructor's displayOption. The same value decides which ribbon tools exist
    ''' and is handed to the balance, payment and settings child forms.
    ''' </summary>
    Dim m_accountType As Schema.BillingAccount.Account_Type
    Dim m_frmTCOSubscribers As FrmGenericTCOSubscriberListDetail   'TCO subscribers in this account
    Dim m_frmOrderTroubleTask As FrmAccountRelatedOrderTroubleTaskDetail  'Order, trouble, task list
#End Region

#Region "Toolbar Keys"

    ''' <summary>
    ''' Tool keys matched in ManageCustomActions. GetSettings registers tools with string literals
    ''' rather than these constants, so each value here must stay equal to the literal used there.
    ''' Several constant names differ from their values, such as ShowSites being "ShowSite" and
    ''' CallDetails being "CallList".
    ''' </summary>
    Private Class CustomKeys

        Public Const ShowGeneral As String = "ShowGeneral"
        Public Const ShowOrganization As String = "ShowOrganization"
        Public Const ShowSites As String = "ShowSite"
        Public Const SelectAllSite As String = "SelectAllSite"
        Public Const NewAutoAuthCode As String = "NewAutoAuthCode"
        Public Const UnselectAllSite As String = "UnselectAllSite"
        Public Const ShowAuthCodes As String = "ShowAuthCodes"
        Public Const ShowCurrentBalance As String = "ShowCurrentBalance"
        Public Const BillingAdjustment As String = "BillingAdjustment"
        Public Const BillingExecution As String = "BillingExecution"
        Public Const BillingRollback As String = "BillingRollback"
        Public Const FundDeposit As String = "FundDeposit"
        Public Const FundPaymentType As String = "FundPaymentType"
        Public Const FundPaymentMethod As String = "FundPaymentMethod"
        Public Const FundPaymentLocation As String = "FundPaymentLocation"
        Public Const FundLatePaymentManagement As String = "FundLatePaymentManagement"
        Public Const DepositHistory As String = "DepositHistory"
        Public Const NewDeposit As String = "NewDeposit"
        Public Const Certification As String = "Certification"
        Public Const DeviceReview As String = "DeviceReview"
        Public Const AddressReview As String = "AddressReview"
        Public Const AddressAssign As String = "AddressAssign"
        Public Const NewAddress As String = "NewAddress"
        Public Const EditAddress As String = "EditAddress"
        Public Const CallDetails As String = "CallList"
        Public Const Settings As String = "Settings"
        Public Const ManageStatusAccount As String = "ManageStatusAccount"
        Public Const ManageStatusAccountNew As String = "ManageStatusAccountNew"
        Public Const ManageStatusType As String = "ManageStatusType"
        Public Const ManageStatusConfig As String = "ManageStatusConfig"
        Public Const ShowReimbursableTypeOverride As String = "ShowReimbursableTypeOverride"
        Public Const ShowOrderTroubleTask As String = "ShowOrderTroubleTask"
        Public Const ShowTCOSubscribers As String = "ShowTCOSubscribers"
        Public Const AccountManagementForAccount As String = "AccountManagementForAccount" 'Configured Item/Service/Account Management

    End Class

#End Region

#Region "Constructors"
    ''' <summary>
    ''' GetSettings is Shared, which lets it build the ribbon inside the MyBase.New call before any
    ''' instance field is set; the base also receives a fresh BillingAccount action set and the
    ''' delete callback.
    ''' </summary>
    Public Sub New(ByVal p_callBack As Callback, _
                   ByVal displayOption As Long, _
                   ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        MyBase.New(p_callBack, New Actions.BillingAccount, _
                   GetSettings(displayOption), _
                   deleteFunction)

        ' Implicit conversion from Long to the Account_Type enum, stored after the base
        ' constructor returns; CreateDetailsForm and the child forms read it later.
        m_accountType = displayOption
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Same as the first constructor but also records the subscriber that created the account,
    ''' which makes CreateDetailsForm use the detail-form overload that takes a subscriber GUID.
    ''' </summary>
    Public Sub New(ByVal p_callBack As Callback, _
                   ByVal displayOption As Long, _
                   ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, _
                   ByVal p_subscriberGUID As System.Guid)

        MyBase.New(p_callBack, New Actions.BillingAccount, _
                   GetSettings(displayOption), _
                   deleteFunction)

        m_accountType = displayOption
        m_subscriberGUID = p_subscriberGUID
        InitializeComponent()
    End Sub
#End Region

#Region "Details"

    ''' <summary>
    ''' Base field m_frmDetails viewed as the billing-account detail type so members such as
    ''' SaveDetails, LoadDetails and m_topPhoneNumber can be reached without a cast at each call.
    ''' </summary>
    Private ReadOnly Property FrmDetails() As FrmBillingAccountDetail
        Get
            Return m_frmDetails
        End Get
    End Property
#End Region

#Region "Menu Options"

#Region "ToolbarSettings"

    ''' <summary>
    ''' Read through the standard system-setting loader on each access, with True passed as the
    ''' default value. While True, the days-past-due count and the official standing and status
    ''' fields are kept off the status bar.
    ''' </summary>
    Shared ReadOnly Property DisableOfficialAccountStatus() As Boolean
        Get
            Return FrameWork.SystemSetting.LoadStandard.GetBoolean("Disable Official Account Status", True)
        End Get
    End Property

    ''' <summary>
    ''' Builds the ribbon definition for one account type, in groups captioned Show, Management and
    ''' Billing Tools, plus file attachments. For type 1 the Show group gains Organizations, Sites,
    ''' TCO Subscribers, Orders/Troubles/Tasks, Authorization Codes and Charge Type Override, and
    ''' the payment menu reads Funding. For type 0 those tools are absent, the menu reads Payment,
    ''' and Status Change Configuration and Late Payment Management are added.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper

        ' The Long display option serves both as the ToolHelper's display option and, after
        ' conversion, as the account type tested below.
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Accounts", displayOption) : Dim accountType As Schema.BillingAccount.Account_Type = displayOption

        settings.BeginNewGroup()
        settings.AddStateButtonTool("ShowGeneral", "Billing Account", My.Resources.Images.Accounts_32, 3, Nothing, "StaySelected", False)
        ' The Accounting Entries tool is added only when the official billing system helper
        ' reports that classic menus are shown.
        Dim vh As New ValueHelper.OfficialBillingSystem : If vh.ShowClassicMenus Then settings.AddStateButtonTool("AccountManagementForAccount", "Accounting Entries", My.Resources.Images.configured_Items_32, 3, Nothing, "StaySelected", False)
        settings.AddStateButtonTool("ShowCurrentBalance", "Current Balance", My.Resources.Images.billing_32, 3, Nothing, "StaySelected", False)
        If accountType = 1 Then
            settings.AddStateButtonTool("ShowOrganization", "Organizations", My.Resources.Images.Org_32, 3, Nothing, "StaySelected", False)
            ' Sites is a popup tool. Clicking its header opens the site list, and its two items
            ' select or clear every site after making sure the list is open.
            Dim mnuSites As PopupMenuTool = settings.AddPopupMenuTool("ShowSite", "Sites", My.Resources.Images.Sites_32, 3, Nothing, 4)
            settings.AddToolToPopupMenu(mnuSites, "SelectAllSite", "Select All Sites", My.Resources.Images.Select_All_Sites, Nothing)
            settings.AddToolToPopupMenu(mnuSites, "UnselectAllSite", "Unselect All Sites", My.Resources.Images.Unselect_All_Sites, Nothing)
            settings.AddStateButtonTool("ShowTCOSubscribers", "TCO Subscribers", My.Resources.Images.Subscriber_Manager_32, 3, Nothing, "StaySelected", False)
            settings.AddStateButtonTool("ShowOrderTroubleTask", "Orders / Troubles / Tasks", My.Resources.Images.Sub_Log_32, 3, Nothing, "StaySelected", False)
        End If

        ' In the address popup, the header shows the address list. Make Mailing Address and Edit
        ' Address act on the row selected in that list, so the list has to be opened first.
        Dim mnuAddresses As PopupMenuTool = settings.AddPopupMenuTool("AddressReview", "Addresses", _
                                 My.Resources.Images.Bill_Setup_32, 3, Nothing, 4)
        settings.AddToolToPopupMenu(mnuAddresses, "AddressAssign", "Make Mailing Address", My.Resources.Images.Bill_Setup_16, Nothing)
        settings.AddToolToPopupMenu(mnuAddresses, "NewAddress", "Add New Address", My.Resources.Images.Add16, Nothing)
        settings.AddToolToPopupMenu(mnuAddresses, "EditAddress", "Edit Address", My.Resources.Images.Bill_Setup_16, Nothing)

        settings.AddStateButtonTool("CallList", "Calls", My.Resources.Images.Active_Call_32, 3, Nothing, "StaySelected", False)

        If accountType = 1 Then

            Dim mnuAuthCode As PopupMenuTool = settings.AddPopupMenuTool("ShowAuthCodes", "Authorization Codes", _
                                               My.Resources.Images.Auth_Code_Security_32, 3, Nothing, 4)
            settings.AddToolToPopupMenu(mnuAuthCode, "NewAutoAuthCode", "New Auto Auth Code", My.Resources.Images.User_Configuration16, Nothing)
        End If

        If accountType = 1 Then
            settings.AddStateButtonTool("ShowReimbursableTypeOverride", "Charge Type Override", My.Resources.Images.Bill_Setup_32, 3, Nothing, "StaySelected", False)
        End If

        ' Adds the base form's history toggle into this Show group, before Settings.
        FrmGenericEditMain.AddHistoryStateButtonTool(settings)

        settings.AddStateButtonTool("Settings", "Settings", My.Resources.Images.System_Settings_24, 3, Nothing, "StaySelected", False)
        ' Closes the first group under the caption Show; every tool added since BeginNewGroup
        ' belongs to it.
        settings.FinishNewGroup("Show", "Show", False)

#Region "Billing"

        settings.BeginNewGroup()
        ' Account Status popup: its header shows the account's status history, and its items add a
        ' status change or open the status type list.
        Dim manageStatusMenu As PopupMenuTool = settings.AddPopupMenuTool("ManageStatusAccount", "Account Status", My.Resources.Images.Bill_Setup_32, 3, Nothing, 4)
        settings.AddToolToPopupMenu(manageStatusMenu, "ManageStatusAccountNew", "Change Account Status", My.Resources.Images.Accounts_Check_16, Nothing)
        settings.AddToolToPopupMenu(manageStatusMenu, "ManageStatusType", "Manage Status Types", My.Resources.Images.User_Configuration16, Nothing)

        If accountType = 0 Then
            settings.AddToolToPopupMenu(manageStatusMenu, "ManageStatusConfig", "Status Change Configuration", My.Resources.Images.System_Settings_24, Nothing)
        End If


        settings.FinishNewGroup("Management", "Management", False)


        settings.BeginNewGroup()
        settings.AddStateButtonTool("BillingAdjustment", "Adjustments", _
                     My.Resources.Images.Accounts_Configuration_24, 3, Nothing, "StaySelected", False)
        ' Create Bill and Rollback Last Bill are plain buttons rather than state buttons, so they
        ' run an action instead of switching the visible child form.
        settings.AddButtonTool("BillingExecution", "Create Bill", _
                               My.Resources.Images.billing_32, 3, False, Nothing, False, True, -1)

        settings.AddButtonTool("BillingRollback", "Rollback Last Bill", _
                               My.Resources.Images.Accounts_Delete_32, 3, False, Nothing, False, True, -1)


        ' The payment popup and its three manage items take their captions from PaymentName. Type
        ' 1 gives "Funding" and "Manage Funding Types"; any other type gives "Payment" and "Manage
        ' Payment Types".
        Dim pmtPopupMenu As PopupMenuTool = settings.AddPopupMenuTool("FundDeposit", PaymentName(accountType), _
                             My.Resources.Images.Accounts_Configuration_24, 3, Nothing, 4)

        settings.AddToolToPopupMenu(pmtPopupMenu, "FundPaymentType", "Manage " & PaymentName(accountType) & " Types", My.Resources.Images.Accounts_Check_16, Nothing)
        settings.AddToolToPopupMenu(pmtPopupMenu, "FundPaymentMethod", "Manage " & PaymentName(accountType) & " Methods", My.Resources.Images.Accounts_Check_16, Nothing)
        settings.AddToolToPopupMenu(pmtPopupMenu, "FundPaymentLocation", "Manage " & PaymentName(accountType) & " Locations", My.Resources.Images.Accounts_Check_16, Nothing)
        If accountType = 0 Then
            settings.AddToolToPopupMenu(pmtPopupMenu, "FundLatePaymentManagement", "Late Payment Management", My.Resources.Images.Accounts_Configuration_24, Nothing)
        End If
        settings.FinishNewGroup("Billing Tools", "Billing Tools", False)

        ' Marks ShowGeneral as the tool that stands for the details view.
        settings.ViewDetailsStateToolKey = CustomKeys.ShowGeneral
#End Region

        ' Enum ToString gives the member name when the value is defined and the number otherwise.
        settings.SubHelpKey = accountType.ToString


        FrmGenericEditMain.AddFileAttachmentsGroup(settings, New Actions.BillingAccount())

        Return settings

    End Function

    ''' <summary>
    ''' Returns "Funding" for type 1 and "Payment" for every other value, including values the enum
    ''' does not define.
    ''' </summary>
    Private Shared Function PaymentName(ByVal accountType As Schema.BillingAccount.Account_Type) As String
        If accountType = 1 Then
            Return "Funding"
        End If
        Return "Payment"
    End Function

#End Region

#Region "Custom Functionality"

    ''' <summary>
    ''' Routes ribbon clicks by tool key to the handlers below; any key not listed falls through to
    ''' the base class implementation.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, _
                                                ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' The click args are cast to ToolEventArgs to read the tool key, which is compared with
        ' the CustomKeys values.
        Select Case CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key

            Case CustomKeys.ShowGeneral
                ShowDetailsFromRibbon()

            Case CustomKeys.ShowCurrentBalance
                ShowCurrentBalance()

            Case CustomKeys.ShowOrganization
                ShowOrganization()

            Case CustomKeys.ShowSites
                ShowSites()

            Case CustomKeys.SelectAllSite
                ' ShowSites runs first so the site list exists, because SelectAllSites does
                ' nothing while that list is Nothing.
                ShowSites()
                SelectAllSites(True)

            Case CustomKeys.UnselectAllSite
                ShowSites()
                SelectAllSites(False)

            Case CustomKeys.BillingAdjustment
                ShowAdjustments()

            Case CustomKeys.ShowAuthCodes
                ShowAuthCodes()

            Case CustomKeys.NewAutoAuthCode
                AddNewAutoAuthCode()

            Case CustomKeys.BillingExecution
                ExecuteBilling()

            Case CustomKeys.BillingRollback
                RollbackBilling()

            Case CustomKeys.FundDeposit
                ShowPayment()

            Case CustomKeys.FundPaymentType
                ShowPaymentType()

            Case CustomKeys.FundPaymentMethod
                ShowPaymentMethod()

            Case CustomKeys.FundPaymentLocation
                ShowPaymentLocation()

            Case CustomKeys.FundLatePaymentManagement
                ShowLatePayment()

            Case CustomKeys.Certification
                Do_Test()

            Case CustomKeys.ManageStatusType
                ShowManageStatusType()

            Case CustomKeys.ManageStatusAccount
                ShowManageStatusAccount()

            Case CustomKeys.ManageStatusConfig
                ShowStatusConfiguration()

            Case CustomKeys.ManageStatusAccountNew
                AddNewStatus()

            Case CustomKeys.AccountManagementForAccount         'Configured Item/Service/Account Management
                ShowAccountManagementForAccount()

            Case CustomKeys.AddressReview
                ShowAddressList()

            Case CustomKeys.NewAddress
                showNewAddress()

            Case CustomKeys.EditAddress
                ShowEditAddress()

            Case CustomKeys.AddressAssign
                AssignAddress()

            Case CustomKeys.CallDetails
                ShowCalls()

            Case CustomKeys.ShowReimbursableTypeOverride
                ShowReimbursableTypeOverride()

            Case CustomKeys.Settings
                ShowSettings()

            Case CustomKeys.ShowTCOSubscribers
                ShowTCOSubscribers()

            Case CustomKeys.ShowOrderTroubleTask
                ShowOrderTroubleTask()

            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select

    End Sub

    ''' <summary>
    ''' Creates the TCO subscriber list once and starts an asynchronous load for this account before
    ''' showing it. Later clicks reuse the list without loading it again.
    ''' </summary>
    Private Sub ShowTCOSubscribers()
        If m_frmTCOSubscribers Is Nothing Then
            Dim usrActions As New UniqueActionSet("BillingAccount.LIST.TCOSubscribersForAccount", Nothing, Nothing, Nothing, Nothing, "TCO Subscriber")
            m_frmTCOSubscribers = New FrmGenericTCOSubscriberListDetail(usrActions)
            m_frmTCOSubscribers.MdiParent = Me
            m_frmTCOSubscribers.LoadListAsync(GuidFieldValue)
        End If
        ShowSubForm(m_frmTCOSubscribers)
    End Sub

    ''' <summary>
    ''' Built and loaded for the current GUID only on the first click; later clicks show the cached
    ''' form without reloading it.
    ''' </summary>
    Private Sub ShowOrderTroubleTask()
        If m_frmOrderTroubleTask Is Nothing Then
            m_frmOrderTroubleTask = New FrmAccountRelatedOrderTroubleTaskDetail()
            m_frmOrderTroubleTask.MdiParent = Me
            m_frmOrderTroubleTask.LoadData(GuidFieldValue)
        End If
        ShowSubForm(m_frmOrderTroubleTask)
    End Sub
    ''' <summary>
    ''' Needs an existing record before the configured-item association form is created; the form is
    ''' loaded once and then reused.
    ''' </summary>
    Private Sub ShowAccountManagementForAccount()
        If Not RecordExistsVerification() Then Exit Sub
        If m_frmAccountManagementAssoc Is Nothing Then
            m_frmAccountManagementAssoc = New FrmConfiguredItemAccountAssocDetail()
            m_frmAccountManagementAssoc.MdiParent = Me
            m_frmAccountManagementAssoc.LoadData(GuidFieldValue)
        End If
        ShowSubForm(m_frmAccountManagementAssoc)
    End Sub

    ''' <summary>
    ''' Unlike most child forms here, the call tree reloads on every click: it is created once, but
    ''' LoadList runs each time. A failed load discards the form, reverts the view and tells the
    ''' user.
    ''' </summary>
    Private Sub ShowCalls()

        If m_frmCallList Is Nothing Then

            m_frmCallList = New FrmActiveCallsSummaryTreeList()
            m_frmCallList.BillingAccountGUID = GuidFieldValue
            m_frmCallList.FormDisplayOption = FormDisplayOption
            m_frmCallList.MdiParent = Me

        End If

        If Not m_frmCallList.LoadList Then
            m_frmCallList.Dispose()
            m_frmCallList = Nothing
            ShowDetailsAltFormFailed()
            DisplayMessage.ShowMessage("Call tree failed to load, call support team", MsgBoxStyle.OkOnly, Nothing)
        Else
            ShowSubForm(m_frmCallList)
        End If


    End Sub

    ''' <summary>
    ''' Makes the address selected in the address list the account's default billing address, then
    ''' reloads the details so the header shows it. The address list must have been opened, because
    ''' the selection is read from it.
    ''' </summary>
    Friend Sub AssignAddress()

        If m_frmAddressList Is Nothing Then
            DisplayMessage.ShowMessage("You must select a current address before editing.", MsgBoxStyle.OkOnly, Nothing)
            Return
        End If

        Dim selAddressGUID As Guid = m_frmAddressList.CurrentAddressGUID
        m_frmTabAccount.ResetDefaultBillingAddress(GuidFieldValue, selAddressGUID)

        FrmDetails.LoadDetails(GuidFieldValue)

    End Sub

    ''' <summary>
    ''' When the address being removed is the current default, the replacement is the first row the
    ''' assigned-address list returns, or Guid.Empty when that list is empty. Removing any other
    ''' address leaves the default untouched.
    ''' </summary>
    Public Sub RemoveDefaultAddress(ByVal removeAddressGUID As Guid)
        If removeAddressGUID = m_frmTabAccount.AddressGUID Then
            Dim tmpAddressGUID As Guid = GetAGUIDFromAcctAddressAssoc(GuidFieldValue)
            m_frmTabAccount.ResetDefaultBillingAddress(GuidFieldValue, tmpAddressGUID)
        End If
    End Sub

    ''' <summary>
    ''' Only fills a missing default. If the account already has a default billing address, the new
    ''' one is just linked and does not become the default.
    ''' </summary>
    Public Sub FillDefaultAddress(ByVal newlyAssignedAddressGUID As Guid)
        If m_frmTabAccount.AddressGUID = System.Guid.Empty Then m_frmTabAccount.ResetDefaultBillingAddress(GuidFieldValue, newlyAssignedAddressGUID)
    End Sub


    ''' <summary>
    ''' Runs Address.LIST.ASSIGNED for the account and returns the AddressGUID of row 0, in whatever
    ''' order the list comes back. Returns Guid.Empty when no rows exist. Expects the call to leave
    ''' a DataSet with at least one table under "DataSet".
    ''' </summary>
    Private Function GetAGUIDFromAcctAddressAssoc(ByVal accountGUID As Guid) As Guid
        Dim ms As New ModelState("Address.LIST.ASSIGNED")
        Dim currentAddressGUID As Guid

        ms.HashTable.Item("BillingAccountGUID") = accountGUID
        WinController.TransferControl(ms)

        Dim dt As DataTable = CType(ms.HashTable.Item("DataSet"), DataSet).Tables(0)

        If dt.Rows.Count > 0 Then
            Dim schBillingAccountAddressView As New BillingAccountAddressView
            Dim fldAddressGUID As String = schBillingAccountAddressView.Fn(BillingAccountAddressView.Fields.AddressGUID)

            currentAddressGUID = Unique.Utilities.GuidHelper.ObjectToGuid(dt.Rows(0).Item(fldAddressGUID))

        Else
            currentAddressGUID = System.Guid.Empty
        End If


        Return currentAddressGUID
    End Function

    ''' <summary>
    ''' Public overload that makes a given address the default without reading the address list
    ''' selection, then reloads the details.
    ''' </summary>
    Public Sub AssignAddress(ByVal newAddressGUID As Guid)
        m_frmTabAccount.ResetDefaultBillingAddress(GuidFieldValue, newAddressGUID)

        FrmDetails.LoadDetails(GuidFieldValue)

    End Sub


    ''' <summary>
    ''' Reloads the details form for the current GUID, which is where the Address tab's list is
    ''' shown.
    ''' </summary>
    Public Sub RefreshAddressList()

        FrmDetails.LoadDetails(GuidFieldValue)

    End Sub

    ''' <summary>
    ''' Edits the address currently selected in the address list. If the list has not been opened,
    ''' the user is told to select an address instead.
    ''' </summary>
    Private Sub ShowEditAddress()

        If Not RecordExistsVerification() Then Exit Sub

        If m_frmAddressList Is Nothing Then
            DisplayMessage.ShowMessage("You must select a current address before editing.", MsgBoxStyle.OkOnly, Nothing)
            Return
        End If

        Dim selAddressGUID As Guid = m_frmAddressList.CurrentAddressGUID
        EditAddress(selAddressGUID)

    End Sub

    ''' <summary>
    ''' The edit form is created once with the account GUID and then reused; each call loads the
    ''' requested address into it. A failed load disposes the form and reverts the view.
    ''' </summary>
    Friend Sub EditAddress(ByVal addressGUID As Guid)
        If Not RecordExistsVerification() Then Exit Sub

        If m_frmEditAddress Is Nothing Then
            m_frmEditAddress = New frmAddressEditDetails(GuidFieldValue)
            m_frmEditAddress.FormDisplayOption = FormDisplayOption
            m_frmEditAddress.MdiParent = Me
        End If

        If Not m_frmEditAddress.LoadDetails(addressGUID) Then
            m_frmEditAddress.Dispose()
            m_frmEditAddress = Nothing
            ShowDetailsAltFormFailed()
        End If

        ShowSubForm(m_frmEditAddress)


    End Sub

    ''' <summary>
    ''' ForceLoadSync is set only on the new-address form. NewRecord(Guid.Empty) starts a blank
    ''' address, and the same form instance is reused for later new addresses.
    ''' </summary>
    Private Sub showNewAddress()
        If Not RecordExistsVerification() Then Exit Sub

        If m_frmNewAddress Is Nothing Then
            m_frmNewAddress = New frmAddressEditDetails(GuidFieldValue)
            m_frmNewAddress.ForceLoadSync = True
            m_frmNewAddress.FormDisplayOption = FormDisplayOption
            m_frmNewAddress.MdiParent = Me
        End If

        If Not m_frmNewAddress.NewRecord(Guid.Empty) Then
            m_frmNewAddress.Dispose()
            m_frmNewAddress = Nothing
            ShowDetailsAltFormFailed()
        End If

        ShowSubForm(m_frmNewAddress)

    End Sub

    ''' <summary>
    ''' The list receives this window and the account GUID. It is created once, but LoadDataGrids
    ''' runs on every click, so the grids are reloaded each time the list is shown.
    ''' </summary>
    Friend Sub ShowAddressList()
        If Not RecordExistsVerification() Then Exit Sub

        If m_frmAddressList Is Nothing Then
            m_frmAddressList = New frmBillingAccountAddressListDetails(Me, GuidFieldValue)
            m_frmAddressList.FormDisplayOption = FormDisplayOption
            m_frmAddressList.MdiParent = Me
        End If

        If Not m_frmAddressList.LoadDataGrids Then
            m_frmAddressList.Dispose()
            m_frmAddressList = Nothing
            ShowDetailsAltFormFailed()
        Else
            ShowSubForm(m_frmAddressList)
        End If

    End Sub

    ''' <summary>
    ''' The balance form gets the account type at construction and is loaded with Guid.Empty first
    ''' and the account GUID second. It loads only once, so later clicks show the balance as it was
    ''' first loaded.
    ''' </summary>
    Private Sub ShowCurrentBalance()
        If m_frmCurrentBalance Is Nothing Then
            m_frmCurrentBalance = New FrmBillingAccountCurrentBalance(m_accountType)
            m_frmCurrentBalance.MdiParent = Me
            If Not m_frmCurrentBalance.LoadDetails(System.Guid.Empty, GuidFieldValue) Then
                m_frmCurrentBalance.Dispose()
                m_frmCurrentBalance = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
        End If
        ShowSubForm(m_frmCurrentBalance)
    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default button, then sends BillExecution.DELETE
    ''' carrying the details record GUID. The open adjustment and payment forms and the billing tab
    ''' are reloaded only when that call succeeds.
    ''' </summary>
    Private Sub RollbackBilling()

        Dim dlgResult As MsgBoxResult = DisplayMessage.ShowMessage("Perform a rollback?" & vbCrLf & _
                "A rollback will delete the last bill, which will have to be run again.", vbYesNo + vbDefaultButton2, Nothing)
        If dlgResult = MsgBoxResult.No Then Exit Sub

        Dim deleteModelState As New ModelState("BillExecution.DELETE")
        deleteModelState.HashTable.Add("GUID", m_frmDetails.GuidFieldValue)

        Dim result As Boolean = WinController.TransferControl(deleteModelState, Me, True)

        If result Then
            ShowBilledHistory_LoadData()
        End If

    End Sub

    Private Sub Do_Test()

    End Sub

    ''' <summary>
    ''' Needs an existing record. Unsaved header changes must be saved first; declining, or a failed
    ''' save, cancels the bill run. After ShowRunBill returns, the billing views are reloaded
    ''' whatever the run produced.
    ''' </summary>
    Private Sub ExecuteBilling()

        If Not RecordExistsVerification() Then Exit Sub

        If m_frmDetails.HasChanges Then
            If DisplayMessage.Show("Before running a bill, your changes should be saved.  " & _
                    "Save changes now?", "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                    System.Windows.Forms.DialogResult.No Then Exit Sub

            If Not FrmDetails.SaveDetails(True, True) Then Exit Sub
        End If

        Dim runBill As New Frm_BillExecute

        runBill.ShowRunBill(Me, m_frmDetails.GuidFieldValue)
        ShowBilledHistory_LoadData()

    End Sub

    ''' <summary>
    ''' The organization list is created and loaded once, and MdiParent is assigned on every click
    ''' after loading. A failed load discards the list without reverting the view or showing a
    ''' message.
    ''' </summary>
    Private Sub ShowOrganization()

        If m_frmOrganizationList Is Nothing Then

            m_frmOrganizationList = New FrmGenericOrgListAssoc(New Actions.BillingAccountOrgAssoc)

            If Not m_frmOrganizationList.LoadData(GuidFieldValue) Then
                m_frmOrganizationList.Dispose()
                m_frmOrganizationList = Nothing
                Return
            End If
        End If

        m_frmOrganizationList.MdiParent = Me
        ShowSubForm(m_frmOrganizationList)

    End Sub

    ''' <summary>
    ''' Created and loaded only on the first click, then reused; SelectAllSites works on this same
    ''' instance.
    ''' </summary>
    Private Sub ShowSites()

        If m_frmSites Is Nothing Then
            m_frmSites = New FrmGenericSiteListAssoc(New Actions.BillingAccount)
            m_frmSites.MdiParent = Me
            m_frmSites.LoadData(GuidFieldValue)
        End If

        ShowSubForm(m_frmSites)

    End Sub

#Region "Auth Codes"

    ''' <summary>
    ''' Adds an auth code in steps: make sure the record is saved, check whether auto-numbering is
    ''' on for auth codes, fetch an empty insert template, add one row with a new GUID, this
    ''' account's GUID and the literal "Auto" in the code column, insert it, then refresh the list.
    ''' The list is shown at the end even when the record was not saved or auto-numbering is off.
    ''' </summary>
    Private Sub AddNewAutoAuthCode()

        Dim msAutoSettings As New ModelState("Maintenance.GetAutoNumberSetting")
        Dim msInsertDefault As New ModelState("AuthorizationCodes.INSERT.BEGIN")
        Dim msInsert As New ModelState("AuthorizationCodes.INSERT")

        Dim schAuthorizationCode As New AuthorizationCode


        'check record is saved
        If AddNewAutoAuthCode_RecordIsSaved() Then


            'get auto authorization status
            msAutoSettings.HashTable.Add("AutoNumberType", DTO.Table.AutoNumberSchema.Component.Auth_Code)
            WinController.TransferControl(msAutoSettings)

            ' ReturnValue holds the auto-number on/off flag. When it is False, the user is pointed
            ' at Auto Number Setup instead.
            If CBool(msAutoSettings.HashTable.Item("ReturnValue")) = True Then

                ' INSERT.BEGIN supplies a DataSet whose first table gives the column layout for
                ' the new row.
                WinController.TransferControl(msInsertDefault)

                Dim ds As DataSet = CType(msInsertDefault.HashTable.Item("DataSet"), DataSet)

                If IsDatasetWithTable(ds) Then

                    Dim row As DataRow = ds.Tables(0).NewRow

                    ' Only these three columns are filled; every other column keeps the
                    ' DataTable's column default.
                    row.Item(schAuthorizationCode.Fn(AuthorizationCode.Fields.GUID, False)) = Guid.NewGuid
                    row.Item(schAuthorizationCode.Fn(AuthorizationCode.Fields.BillingAccountGUID, False)) = GuidFieldValue
                    row.Item(schAuthorizationCode.Fn(AuthorizationCode.Fields.Authorization_Code, False)) = "Auto"

                    ds.Tables(0).Rows.Add(row)

                    msInsert.HashTable.Add("DataSet", ds)
                    WinController.TransferControl(msInsert)

                    ' If the list was never opened, ShowAuthCodes creates and loads it. LoadList
                    ' then runs in every case, so a list that was already open also picks up the
                    ' new row.
                    If m_frmAuthListDetails Is Nothing Then ShowAuthCodes()

                    If m_frmAuthListDetails IsNot Nothing Then m_frmAuthListDetails.LoadList()

                End If


            Else
                'AutoAuthCode is not active
                DisplayMessage.Show("Auth Codes are currently not setup to be automatic." & vbCrLf & vbCrLf & _
                                    "This setting can be changed in System Settings/Auto Number Setup", _
                                    "Auto Auth Code Not Enabled", MessageBoxButtons.OK)
            End If

        End If

        ShowAuthCodes()

    End Sub

    ''' <summary>
    ''' Only a new, never-saved record triggers the prompt, and SaveAll(False) saves everything
    ''' without closing the window. Existing records pass straight through even if they have pending
    ''' edits.
    ''' </summary>
    Private Function AddNewAutoAuthCode_RecordIsSaved() As Boolean

        If FrmDetails.IsNewRecord Then

            If DisplayMessage.Show("Before continuing, the current record must be saved. " & _
                    " Save changes now?", "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                    System.Windows.Forms.DialogResult.No Then Return False

            If Not SaveAll(False) Then Return False

        End If

        Return True

    End Function

#End Region

#End Region

#Region "Payment"

    ''' <summary>
    ''' Needs an existing record. The payment form gets the phone number from the details tab and
    ''' the account type. Its FormDataUpdated event is wired to FundingUpdated once, when the form
    ''' is created.
    ''' </summary>
    Private Sub ShowPayment()

        If Not RecordExistsVerification() Then
            ShowDetailsAltFormFailed() : Exit Sub
        End If

        If m_frmPayment Is Nothing Then

            m_frmPayment = New FrmFundingDeposit(FrmDetails.m_topPhoneNumber, m_accountType)
            m_frmPayment.MdiParent = Me
            AddHandler m_frmPayment.FormDataUpdated, AddressOf FundingUpdated

            ' The account GUID is passed as both the detail and the parent GUID.
            If Not m_frmPayment.LoadDetails(GuidFieldValue, GuidFieldValue) Then
                m_frmPayment.Dispose()
                m_frmPayment = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If

        End If

        ShowSubForm(m_frmPayment)

    End Sub


    ''' <summary>
    ''' Forwards to the details tab's FundingUpdated with the current account GUID.
    ''' </summary>
    Public Sub FundingUpdated()
        m_frmTabAccount.FundingUpdated(GuidFieldValue)
    End Sub

#End Region

    ''' <summary>
    ''' Loaded once with the details record GUID; a failed load discards the form and reverts the
    ''' view.
    ''' </summary>
    Private Sub ShowReimbursableTypeOverride()
        If m_frmReimbursableTypeOverride Is Nothing Then
            m_frmReimbursableTypeOverride = New FrmBillingAccountTypeServiceOverride
            m_frmReimbursableTypeOverride.MdiParent = Me
            If Not m_frmReimbursableTypeOverride.LoadData(FrmDetails.GuidFieldValue) Then
                m_frmReimbursableTypeOverride.Dispose()
                m_frmReimbursableTypeOverride = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
        End If
        ShowSubForm(m_frmReimbursableTypeOverride)
    End Sub

    Private Sub ShowSettings()
        If m_frmBillingAccountSettings Is Nothing Then
            m_frmBillingAccountSettings = New FrmBillingAccountSettings()
            m_frmBillingAccountSettings.MdiParent = Me
            ' AccountType is assigned before LoadData runs.
            m_frmBillingAccountSettings.AccountType = m_accountType
            If Not m_frmBillingAccountSettings.LoadData(FrmDetails.GuidFieldValue) Then
                m_frmBillingAccountSettings.Dispose()
                m_frmBillingAccountSettings = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
        End If
        ShowSubForm(m_frmBillingAccountSettings)
    End Sub

    ''' <summary>
    ''' Opens late payment management as its own form, not as a child of this window; if ShowForm
    ''' reports failure, the form is disposed.
    ''' </summary>
    Private Sub ShowLatePayment()

        Dim frm As New FrmLatePaymentManagementMain
        If Not frm.ShowForm Then
            frm.Dispose()
            frm = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Opens the type list as a separate generic list window with display option 0, creating a new
    ''' window on each click. ShowPaymentMethod, ShowPaymentLocation and ShowManageStatusType follow
    ''' the same pattern with a different action class and caption.
    ''' </summary>
    Private Sub ShowPaymentType()

        Dim ts As New ControlUtilities.UltraToolbar.ToolHelper("Payment and Funding Types", 0)
        Dim actions As New UniqueActionSet(New Unique.CAIRS.Common.Actions.BillingAccountFundingType, ts.FormCaption)
        Dim frm As New FrmGenericListMain(ts, actions)
        frm.ShowForm()

    End Sub

    Private Sub ShowPaymentMethod()

        Dim ts As New ControlUtilities.UltraToolbar.ToolHelper("Payment and Funding Methods", 0)
        Dim actions As New UniqueActionSet(New Unique.CAIRS.Common.Actions.BillingAccountFundingMethod, ts.FormCaption)
        Dim frm As New FrmGenericListMain(ts, actions)
        frm.ShowForm()

    End Sub

    Private Sub ShowPaymentLocation()

        Dim ts As New ControlUtilities.UltraToolbar.ToolHelper("Payment and Funding Locations", 0)
        Dim actions As New UniqueActionSet(New Unique.CAIRS.Common.Actions.BillingAccountFundingLocation, ts.FormCaption)
        Dim frm As New FrmGenericListMain(ts, actions)
        frm.ShowForm()

    End Sub

#Region "Account Status"

#Region "Status Initialization: Adding a Status"

    Private Sub ShowManageStatusType()

        Dim ts As New ControlUtilities.UltraToolbar.ToolHelper("Account Status Change Types", 0)
        Dim actions As New UniqueActionSet(New Unique.CAIRS.Common.Actions.AccountStatusChangeType, ts.FormCaption)
        Dim frm As New FrmGenericListMain(ts, actions)
        frm.ShowForm()

    End Sub

    ''' <summary>
    ''' Passes this window's ribbon display options to the configuration list, which opens as a
    ''' separate form and is disposed if ShowForm fails.
    ''' </summary>
    Private Sub ShowStatusConfiguration()

        Dim frm As New FrmAccountStatusConfigListMain(Me.m_Toolbar.SettingsToolHelper.FormDisplayOptions)
        If Not frm.ShowForm Then
            frm.Dispose()
            frm = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Created as FrmManageStatusList and loaded once for the account. The date-column formatting
    ''' is applied again on every click, and RefreshForm applies it again after the base refresh.
    ''' </summary>
    Private Sub ShowManageStatusAccount()

        If m_frmAccountStatus Is Nothing Then
            m_frmAccountStatus = New FrmManageStatusList
            m_frmAccountStatus.FormDisplayOption = FormDisplayOption
            m_frmAccountStatus.MdiParent = Me
            If Not m_frmAccountStatus.LoadData(GuidFieldValue) Then
                m_frmAccountStatus.Dispose()
                m_frmAccountStatus = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
        End If
        CType(m_frmAccountStatus, FrmManageStatusList).callDateColumnFormat()
        ShowSubForm(m_frmAccountStatus)

    End Sub
    ''' <summary>
    ''' Refresh order: rebuild the status bar from a fresh unlocked read, let the base refresh its
    ''' data, then format the status list's date column again.
    ''' </summary>
    Friend Overrides Sub RefreshForm()
        StatusDataUpdated()
        MyBase.RefreshForm()
        If m_frmAccountStatus IsNot Nothing Then CType(m_frmAccountStatus, FrmManageStatusList).callDateColumnFormat()
    End Sub

    ''' <summary>
    ''' A new status change needs the status list first, because the editor is given that list's
    ''' CloseCallBack; if the list fails to load, nothing opens. The editor starts a blank record
    ''' (Guid.Empty) whose AccountGUID parent comes from the details GUID field. The FormDataUpdated
    ''' handler is attached only after ShowForm succeeds.
    ''' </summary>
    Private Sub AddNewStatus()

        If Not MyBase.RecordExistsVerification() Then Exit Sub

        Dim detailHelp As New ControlUtilities.UltraToolbar.ToolHelper("New Account Status Change", 0)
        detailHelp.HideDefaultSaveAndNewAction = True
        detailHelp.HideRefreshAction = True
        ShowManageStatusAccount()
        If m_frmAccountStatus Is Nothing Then Exit Sub

        Dim frm As New FrmManageStatusMain(AddressOf m_frmAccountStatus.CloseCallBack)
        If Not frm.ShowForm(Guid.Empty, GuidHelper.ObjectToGuid(m_frmDetails("GUID", True, False)), Unique.CAIRS.Common.Schema.AccountStatusManagement.Fields.AccountGUID.ToString, False) Then
            frm.Dispose()
            frm = Nothing
            Exit Sub
        End If
        AddHandler frm.FormDataUpdated, AddressOf StatusDataUpdated

    End Sub

    ''' <summary>
    ''' Overload matching the FormDataUpdated event signature; the sender is ignored.
    ''' </summary>
    Private Sub StatusDataUpdated(ByVal sender As Object)
        StatusDataUpdated()
    End Sub

    ''' <summary>
    ''' Reads the account again with RecordLocking_DontLockRecord set, so the refresh does not take
    ''' a record lock, then rebuilds the status bar from the returned DataSet. If the call fails,
    ''' the bar is left as it was.
    ''' </summary>
    Private Sub StatusDataUpdated()

        Dim ms As New ModelState("BillingAccount.SELECT") : ms.HashTable.Item("RecordLocking_DontLockRecord") = True

        ms.HashTable.Item("GUID") = GuidFieldValue
        If WinController.TransferControl(ms, Me, True) Then
            UpdateStatusBarAfterLoad(CType(ms.HashTable.Item("DataSet"), DataSet))
        End If


    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Does nothing until the site list has been opened.
    ''' </summary>
    Private Sub SelectAllSites(ByVal selectAll As Boolean)
        If m_frmSites IsNot Nothing Then
            If selectAll Then
                m_frmSites.SelectAllSites()
            Else
                m_frmSites.UnselectAllSites()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created with the account GUID and loaded once; a failed load discards it and reverts the
    ''' view. AddNewAutoAuthCode calls this to make sure the list exists.
    ''' </summary>
    Private Sub ShowAuthCodes()

        If m_frmAuthListDetails Is Nothing Then

            m_frmAuthListDetails = New FrmAuthListDetails(GuidFieldValue)
            m_frmAuthListDetails.FormDisplayOption = FormDisplayOption
            m_frmAuthListDetails.MdiParent = Me

            If Not m_frmAuthListDetails.LoadList Then
                m_frmAuthListDetails.Dispose()
                m_frmAuthListDetails = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If

        End If

        ShowSubForm(m_frmAuthListDetails)

    End Sub

    ''' <summary>
    ''' Needs an existing record, or the view reverts. The form is loaded once, with the account
    ''' GUID as both detail and parent.
    ''' </summary>
    Private Sub ShowAdjustments()

        If Not RecordExistsVerification() Then
            ShowDetailsAltFormFailed() : Exit Sub
        End If

        If m_frmAdjustments Is Nothing Then
            m_frmAdjustments = New FrmAccountAdjustments
            m_frmAdjustments.MdiParent = Me
            If Not m_frmAdjustments.LoadDetails(GuidFieldValue, GuidFieldValue) Then
                m_frmAdjustments.Dispose()
                m_frmAdjustments = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
        End If

        ShowSubForm(m_frmAdjustments)

    End Sub

    ''' <summary>
    ''' Runs after a bill run or rollback. Reloads only the adjustment and payment forms that were
    ''' opened, using the base m_detailRecordGUID, and returns the result of the details tab's
    ''' billing reload.
    ''' </summary>
    Private Function ShowBilledHistory_LoadData() As Boolean

        If m_frmAdjustments IsNot Nothing Then m_frmAdjustments.LoadDetails(m_detailRecordGUID, m_detailRecordGUID)
        If m_frmPayment IsNot Nothing Then m_frmPayment.LoadDetails(m_detailRecordGUID, m_detailRecordGUID)

        Return m_frmTabAccount.ReloadBillingData()

    End Function

#End Region

    ''' <summary>
    ''' Creates the account-address link, makes the address the default if none exists, then reloads
    ''' the details. Any exception in these steps is replaced by a UniqueException with a fixed
    ''' support message, so the original error text is not passed on.
    ''' </summary>
    Friend Sub AddNewAddress(ByVal addressGUID As Guid)

        Try
            ' Create the address assignment record
            Dim msAssignAddress As New ModelState("Address.INSERT.ASSIGNTOACCOUNT")
            msAssignAddress.HashTable.Item("AddressGUID") = addressGUID
            msAssignAddress.HashTable.Item("BillingAccountGUID") = GuidFieldValue
            WinController.TransferControl(msAssignAddress)

            ' Fill in the default address if it hasn't been selected yet
            FillDefaultAddress(addressGUID)

            ' Refresh the list in the Address tab of Account Details
            RefreshAddressList()
        Catch ex As Exception
            Throw New UniqueException("DAO Failure to create address assignment, please contact support.")
        End Try


    End Sub


    ''' <summary>
    ''' Save order: copy the work-order GUID into the details, save the header (if it changed, or if
    ''' a work order is set), link any billing address chosen on the header, raise NewAccount, then
    ''' save each opened child form. The first child that fails stops the sequence and returns
    ''' False, leaving later children unsaved. On success the callback is reinitialized and the
    ''' window optionally closed.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        ' A work order GUID that is set is copied onto the details control before saving.
        If Not WorkOrderGUID = System.Guid.Empty Then
            m_frmDetails.amcDetails.WorkOrderGUID = WorkOrderGUID
        End If

        If Me.m_frmDetails.HasChanges Then
            If Me.m_frmDetails.SaveDetails(True, True) Then
                Dim sch As New Schema.BillingAccount
                Dim newAddressGUID As Guid
                ' After the save, the header's BillingAddressGUID is read back. A non-empty value
                ' is linked to the account through AddNewAddress, which can also make it the
                ' default.
                newAddressGUID = GuidHelper.ObjectToGuid(m_frmDetails.amcDetails.CurrentFieldValue(sch.Fn(Schema.BillingAccount.Fields.BillingAddressGUID, False), True, False, False))

                If newAddressGUID <> Guid.Empty Then
                    AddNewAddress(newAddressGUID)
                End If

            Else
                Return False   'did not save the changes to the header record
            End If

            RaiseEvent NewAccount(m_frmDetails.GuidFieldValue)
        Else
            ' With no header changes, a pending work order still forces a header save.
            If Not WorkOrderGUID = System.Guid.Empty Then
                If Not Me.m_frmDetails.SaveDetails(True, True) Then
                    Return False   'did not save the changes to the header record
                End If
            End If
        End If


        If Not SaveStandardDataForm(m_frmOrganizationList) Then Return False
        If Not SaveStandardDataForm(m_frmSites) Then Return False
        If Not SaveStandardDataForm(m_frmAuthListDetails) Then Return False
        If Not SaveStandardDataForm(m_frmPayment) Then Return False

        ' SaveAndAssign is called on whichever address forms exist; its outcome does not affect
        ' what SaveAll returns.
        If m_frmNewAddress IsNot Nothing Then m_frmNewAddress.SaveAndAssign()
        If m_frmEditAddress IsNot Nothing Then m_frmEditAddress.SaveAndAssign()
        If Not SaveStandardDataForm(m_frmReimbursableTypeOverride) Then Return False
        If Not SaveStandardDataForm(m_frmBillingAccountSettings) Then Return False
        InitCallBack()
        If closeAfterSave Then Me.Close()
        Return True

    End Function



#Region "Save and New"

    ''' <summary>
    ''' Defers entirely to the base implementation.
    ''' </summary>
    Protected Overrides Function SaveThenNew_AfterNew_ResetCustomFormType(ByVal frm As Form, ByVal newRecordGuid As Guid) As Boolean

        Return MyBase.SaveThenNew_AfterNew_ResetCustomFormType(frm, newRecordGuid)

    End Function

    ''' <summary>
    ''' After the base sets up the new record, defaults and the status bar are applied again through
    ''' ShowForm_SetOtherDefaultFieldValues.
    ''' </summary>
    Protected Overrides Sub SaveThenNew_AfterNew(ByVal newRecordGuid As Guid)

        MyBase.SaveThenNew_AfterNew(newRecordGuid)

        ShowForm_SetOtherDefaultFieldValues()

    End Sub

#End Region

    ''' <summary>
    ''' Called by the base to build the details tab. Uses the subscriber overload when a subscriber
    ''' GUID was given, and keeps the instance in m_frmTabAccount.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails

        If m_subscriberGUID <> System.Guid.Empty Then
            m_frmTabAccount = New FrmBillingAccountDetail(m_deleteFunction, m_accountType, m_subscriberGUID)
        Else
            m_frmTabAccount = New FrmBillingAccountDetail(m_deleteFunction, m_accountType)
        End If

        Return m_frmTabAccount

    End Function

#Region "ShowDetails"

    ''' <summary>
    ''' Security group for this form: the BillingAccount actions plus the related action classes
    ''' added below.
    ''' </summary>
    Public Shared Function RelatedActions() As ActionSecurityGroup

        Dim actionGroup As New ActionSecurityGroup(New Actions.BillingAccount)
        RelatedActions_AddOtherActions(actionGroup)
        Return actionGroup

    End Function

    ''' <summary>
    ''' Adds address, payment, adjustment, running-balance, billable-item, organization, subscriber,
    ''' report and activity-log actions to the group. Reports is added as one list-key item of the
    ''' special-actions type rather than as a whole action class.
    ''' </summary>
    Shared Sub RelatedActions_AddOtherActions(ByVal actionGroup As ActionSecurityGroup)

        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.Address, "Address")

#Region "Billing Related Form Actions"
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BillingAccountFunding, "Payment")
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BillingAccountAdjustment, "Billing Account Adjustment")
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.PortalRunningBalance, "Portal Running Balance")

        FrmGenericEditMain.RelatedBillableItemActionsAdd(actionGroup)

#End Region

        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BillingAccountOrgAssoc, "Organization")
        actionGroup.AddActionClass(New Subscribers, "Subscribers")
        actionGroup.AddActionItemKey(New BillingReportConfiguration, "Reports", DTO.Table.ActionSecurity.ActionTypes.ListKey, DTO.Table.ActionSecurity.ActionInterfaceTypes.Special_Actions)

        FrmActivityLogByRecord.RelatedActionsAdd(actionGroup)

    End Sub

    ''' <summary>
    ''' Bill to select once the account is loaded; it comes from the parentRecordGuid passed to
    ''' ShowForm_LoadData.
    ''' </summary>
    Dim m_billGuid As System.Guid

    ''' <summary>
    ''' The parent GUID slot carries a bill GUID here. It is saved in m_billGuid and replaced by
    ''' Guid.Empty before the base loads, so the account loads with no parent, and allowEditParent
    ''' is always passed as False. ShowForm_SetOtherDefaultFieldValues later selects that bill.
    ''' </summary>
    Protected Overrides Function ShowForm_LoadData(ByVal detailRecordGuid As System.Guid, _
                                                   ByVal parentRecordGuid As System.Guid, _
                                                   ByVal parentFieldName As String, Optional ByVal allowEditParent As Boolean = False) As Boolean
        m_billGuid = parentRecordGuid
        parentRecordGuid = System.Guid.Empty 'this one form takes two parent guids 

        Return MyBase.ShowForm_LoadData(detailRecordGuid, parentRecordGuid, parentFieldName, False)
    End Function
    ''' <summary>
    ''' Opens the account by GUID; the ShowForm result is kept only in a local.
    ''' </summary>
    Friend Sub showForm_FromGUID(ByVal recGUID As Guid)

        Dim blnCheck As Boolean = ShowForm(recGUID)

    End Sub

    ''' <summary>
    ''' Runs after load: base defaults first, then the status bar from the grid's display data,
    ''' then, when a bill GUID arrived through ShowForm_LoadData, that bill is selected on the
    ''' details tab.
    ''' </summary>
    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()

        MyBase.ShowForm_SetOtherDefaultFieldValues()

        UpdateStatusBarAfterLoad(AMC.DisplayData)

        If m_billGuid <> System.Guid.Empty Then m_frmTabAccount.SelectBillByGuid(m_billGuid)
    End Sub

    ''' <summary>
    ''' Looks the account up in BillingAccount.LIST by GUID through a search group and formats its
    ''' Created_Date as short date plus short time. No row, or a date equal to DateTime.MinValue,
    ''' gives an empty string, which callers treat as no created date.
    ''' </summary>
    Private Function GetCreationDate() As String
        Dim dateString As String

        Dim ms As New ModelState("BillingAccount.LIST")
        Dim schBillingAccountList As New BillingAccountList
        Dim fldAccountGUID As String = schBillingAccountList.Fn(BillingAccountList.Fields.GUID)
        Dim fldInitialCreateDate As String = schBillingAccountList.Fn(BillingAccountList.Fields.Created_Date)

        ' An OR group holding one item acts as a plain equality filter on the account GUID.
        Dim searchGroup As New Group(SearchOperator.OR)
        searchGroup.AddItemToSearch(New Item(fldAccountGUID, "=", GuidFieldValue, DbType.Guid, "", SimpleSqlFunctionType.None))

        ms.HashTable.Add("SearchController_SearchGroup", searchGroup)

        WinController.TransferControl(ms)

        Dim dt As DataTable = CType(ms.HashTable.Item("DataSet"), DataSet).Tables(0)

        If dt.Rows.Count > 0 Then
            Dim dateValue As Date = isItDBNull.GetDate(dt.Rows(0).Item(fldInitialCreateDate))

            If dateValue = DateTime.MinValue Then
                dateString = String.Empty
            Else
                dateString = dateValue.ToShortDateString & " " & dateValue.ToShortTimeString
            End If
        Else
            dateString = String.Empty
        End If

        Return dateString

    End Function

    ''' <summary>
    ''' Picks which balance table to show. The unofficial view is checked before the official one,
    ''' so when both are present the unofficial values are used. Without either, the pending-status
    ''' table is still used if present; with none at all, the bar shows only the account type from
    ''' grid row 0 plus the created date. Exits at once unless IsDatasetWithRows accepts the
    ''' DataSet.
    ''' </summary>
    Private Sub UpdateStatusBarAfterLoad(ByVal dsAccount As DataSet)             'called after billing account header data changed

        Dim accountBalanceUnofficial As New AccountBalanceUnofficialComplete
        Dim accountPendingStatusChange As New AccountsPendingStatusChange
        Dim accountDetailUnofficial As New AccountBalanceOfficialComplete
        Dim overdueBalanceComplete As DataTable

        If Not Unique.Utilities.ADOMod.IsDatasetWithRows(dsAccount) Then Exit Sub

        'get creation date
        Dim cleanDateString As String = GetCreationDate()

        'Different name balance views
        If dsAccount.Tables.Contains(accountBalanceUnofficial.ViewName) Then      'unofficial
            overdueBalanceComplete = dsAccount.Tables(accountBalanceUnofficial.ViewName)
            ' False tells the detailed overload to use the unofficial column names.
            UpdateStatusBarAfterLoad(overdueBalanceComplete, False, _
                dsAccount.Tables(accountPendingStatusChange.ViewName), accountPendingStatusChange, _
                cleanDateString)

        ElseIf dsAccount.Tables.Contains(accountDetailUnofficial.ViewName) Then      'official

            overdueBalanceComplete = dsAccount.Tables(accountDetailUnofficial.ViewName)
            ' True selects the official column names.
            UpdateStatusBarAfterLoad(overdueBalanceComplete, True, _
                dsAccount.Tables(accountPendingStatusChange.ViewName), accountPendingStatusChange, _
                cleanDateString)

        Else    'new account has no overdueBalanceComplete table

            If dsAccount.Tables.Contains(accountPendingStatusChange.ViewName) Then
                ' With no overdue table, Nothing is passed in its place, so only the pending
                ' status, the created date and the closed-date handling are applied.
                UpdateStatusBarAfterLoad(Nothing, False, _
                    dsAccount.Tables(accountPendingStatusChange.ViewName), accountPendingStatusChange, _
                    cleanDateString)
            Else
                ' A non-empty created date becomes " Created Date: " followed by the date,
                ' appended after the account type text; an empty string adds nothing.
                If cleanDateString <> String.Empty Then cleanDateString = " Created Date: " & cleanDateString
                StatusUpdateText("Account Type: " & _
                    Me.AMC.TheGrid.Rows(0).Cells(Schema.BillingAccount.Fields.Account_Type.ToString).Text & cleanDateString)
            End If
        End If

    End Sub

#Region "Status Update"

    ''' <summary>
    ''' Field names resolved once from the unofficial schema. They are used on whichever overdue row
    ''' is shown, for the Closed check and for the GUID passed to GetClosedDate.
    ''' </summary>
    Private schComplete As New AccountBalanceUnofficialComplete
    Private fldCurrStatus As String = schComplete.Fn(AccountDaysPastDue.Fields.Status, False)
    Private fldCurrGUID As String = schComplete.Fn(AccountDaysPastDue.Fields.GUID, False)

    ''' <summary>
    ''' Writes the status bar keys: phone, building and room from the details tab; balance, pending
    ''' payments, days past due and standing from row 0 of the overdue table; the pending status
    ''' with its date; the created date; and a closed date when the current status is Closed. Keys
    ''' for zero or absent values are removed, so text from an earlier load does not remain.
    ''' </summary>
    Private Sub UpdateStatusBarAfterLoad(ByVal dtOverdue As DataTable, ByVal officialBalance As Boolean, _
                                        ByVal dtPending As DataTable, ByVal schPending As AccountsPendingStatusChange, _
                                        ByVal createdDate As String)   'immediate change, flag for change
        Dim statusIsClosed As Boolean = False
        Dim closedDate As Date

        'Other Settings
        Dim schComplete As New AccountBalanceUnofficialComplete
        Dim schOfficial As New AccountBalanceOfficialComplete

        If Me.FrmDetails.m_topPhoneNumber IsNot Nothing Then StatusUpdateKey("PhoneNumber", "Number: " & Me.FrmDetails.m_topPhoneNumber, "Phone Number")
        ' Building and room keys are set only for non-empty values and are never removed here, so
        ' an earlier value stays shown when the new one is empty.
        If (Me.FrmDetails.m_bldgNumber IsNot Nothing) And (Me.FrmDetails.m_bldgNumber > String.Empty) Then StatusUpdateKey("Building", "Building: " & Me.FrmDetails.m_bldgNumber, "Building Number")
        If (Me.FrmDetails.m_roomNumber IsNot Nothing) And (Me.FrmDetails.m_roomNumber > String.Empty) Then StatusUpdateKey("Room", "Room: " & Me.FrmDetails.m_roomNumber, "Room Number")


        If IsDataTableWithRows(dtOverdue) Then
            Dim dr As DataRow = dtOverdue.Rows(0)
            Dim fldAccountStanding As String
            Dim accountStandingManagement As Integer

            ' Official and unofficial views name their columns differently, so each balance field
            ' name is built from the matching schema.
            If officialBalance Then     'different column names for official and unofficial
                StatusUpdateKey(schOfficial.FnOverdue(AccountOverdueBalance.AdditionalFields.OverdueBalance, False), _
                    dr, "Balance", False, "Last Statement Non-Reimbursable Balance: ", Nothing)
                StatusUpdateKey(schOfficial.FnOverdue(AccountOverdueBalance.AdditionalFields.PendingPayment, False), _
                    dr, "Pending Payments", False, "Pending Payments: ", Nothing)
                fldAccountStanding = schOfficial.Fn(AccountDaysPastDue.Fields.Days_Past_Due, False)
            Else
                StatusUpdateKey(schComplete.FnOverdue(AccountOverdueBalance.AdditionalFields.OverdueBalance, False), _
                    dr, "Balance", False, "Last Statement Non-Reimbursable Balance: ", Nothing)
                StatusUpdateKey(schComplete.FnOverdue(AccountOverdueBalance.AdditionalFields.PendingPayment, False), _
                    dr, "Pending Payments", False, "Pending Payments: ", Nothing)
                fldAccountStanding = schComplete.Fn(AccountDaysPastDue.Fields.Days_Past_Due, False)
            End If

            ' A Days_Past_Due of 45, for example, shows "45 Days Past Due", while 0 or less
            ' removes the key. The count is shown only while DisableOfficialAccountStatus is
            ' False.
            accountStandingManagement = dr.Item(fldAccountStanding)

            If Not DisableOfficialAccountStatus Then    'Suppress display of Account Status staggered delinquency calculation values
                If accountStandingManagement > 0 Then
                    StatusUpdateKey(fldAccountStanding, _
                        accountStandingManagement & " Days Past Due", "Days Past Due")
                Else
                    StatusRemoveKey(fldAccountStanding)
                End If
            End If


            If officialBalance Then
                If Not DisableOfficialAccountStatus Then 'Suppress display of Account Status staggered delinquency calculation values
                    StatusUpdateKey(schOfficial.FnAdditional(AccountBalanceOfficialComplete.AdditionalFields.Current_Account_Standing, False), _
                        dr, "Current Account Standing", False, Nothing, Nothing)

                    StatusUpdateKey(schOfficial.FnAdditional(AccountBalanceOfficialComplete.AdditionalFields.Current_Status, False), _
                        dr, "Current Status", False, Nothing, Nothing)
                End If
            Else
                ' A null Days_In_Paycheckage leaves days at 0, which removes the key; a value of
                ' 10 shows "10 Days In Paycheckage". For unofficial balances this and the standing
                ' and status fields are shown whatever the setting.
                Dim fldPaycheckageDays As String = schComplete.FnStanding(AccountBalanceWithStanding.AdditionalFields.Days_In_Paycheckage, False)
                Dim days As Integer

                If Not dr.IsNull(fldPaycheckageDays) Then
                    days = dr.Item(fldPaycheckageDays)
                End If

                If days > 0 Then
                    StatusUpdateKey(fldPaycheckageDays, _
                    days & " Days In Paycheckage", "Days In Paycheckage")
                Else
                    StatusRemoveKey(fldPaycheckageDays)
                End If

                StatusUpdateKey(schComplete.FnAdditional(AccountBalanceUnofficialComplete.AdditionalFields.Current_Account_Standing, False), _
                    dr, "Current Account Standing", False, Nothing, Nothing)

                StatusUpdateKey(schComplete.FnAdditional(AccountBalanceUnofficialComplete.AdditionalFields.Current_Status, False), _
                    dr, "Current Status", False, Nothing, Nothing)
            End If

            ' The status is read as a byte and compared with the Closed member; only a Closed
            ' account triggers the separate closed-date query.
            If CByte(dr.Item(fldCurrStatus)) = Schema.BillingAccount.Status.Closed Then
                statusIsClosed = True
                closedDate = GetClosedDate(dr)
            End If

        End If

        ' The field name is computed even when there are no pending rows, so that the key can be
        ' removed.
        Dim fldPendingStatus As String = schPending.FnAdditional(AccountsPendingStatusChange.AdditionalFields.Pending_Status, False)

        If IsDataTableWithRows(dtPending) Then

            Dim drPending As DataRow = dtPending.Rows(0)
            ' Labels by pending status: Open or Reopen shows "Reopen date: ", Suspend shows
            ' "Suspend date: ", Closed shows "Rotation date: ", and any other status shows its
            ' enum name followed by " date: ". Each label is followed by the requested date as a
            ' short date.
            Dim pendingStatus As Schema.BillingAccount.Status = CType(CByte(drPending.Item(fldPendingStatus)), Schema.BillingAccount.Status)
            Dim pendingStatusDate As DateTime = CDate(drPending.Item(schPending.FnAdditional(AccountsPendingStatusChange.AdditionalFields.Pending_Date_Requested, False)))

            Dim dateDescription As String

            Select Case pendingStatus
                Case Schema.BillingAccount.Status.Open, Schema.BillingAccount.Status.Reopen
                    dateDescription = "Reopen date: "

                Case Schema.BillingAccount.Status.Suspend
                    dateDescription = "Suspend date: "

                Case Schema.BillingAccount.Status.Closed
                    dateDescription = "Rotation date: "

                Case Else
                    dateDescription = pendingStatus.ToString & " date: "

            End Select

            StatusUpdateKey(fldPendingStatus, _
                dateDescription & pendingStatusDate.ToShortDateString, "Pending Status")
        Else
            StatusRemoveKey(fldPendingStatus)

        End If

        If createdDate <> String.Empty Then StatusUpdateKey("Created Date", createdDate, "Created Date")

        If statusIsClosed Then
            StatusUpdateKey("Closed Date", closedDate.ToShortDateString & " " & _
                                    closedDate.ToShortTimeString, "Closed Date")
        Else
            ' Clearing the text and then removing the key leaves no closed date shown for accounts
            ' that are not closed.
            StatusUpdateKey("Closed Date", String.Empty, String.Empty)
            StatusRemoveKey("Closed Date")

        End If


    End Sub

    ''' <summary>
    ''' Fetches the account's current status record, using the GUID from the overdue row, and
    ''' returns its FromDate. If FromDate cannot be converted, Nothing is returned, which for Date
    ''' is DateTime.MinValue.
    ''' </summary>
    Private Function GetClosedDate(ByVal drow As DataRow) As Date

        Dim accountGUID As Guid = GuidHelper.ObjectToGuid(drow.Item(fldCurrGUID))
        Dim ms As New ModelState("AccountStatusManagement.SELECT.AccountCurrentStatus")
        ms.HashTable.Add("GUID", accountGUID)

        WinController.TransferControl(ms)

        Try
            Return CDate(ms.HashTable.Item("FromDate"))
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Only calls the base behavior.
    ''' </summary>
    Protected Overrides Sub UnlockRecordOnClose()
        MyBase.UnlockRecordOnClose()
    End Sub

#End Region

End Class
