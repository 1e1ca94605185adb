' Hosts the editing of one TCO record as an MDI parent built on FrmGenericEditMain with a TCOMain
' action set. Ribbon clicks from the tools built in GetSettings go through ManageCustomActions to
' methods that create child forms on first use, load each with the record's GuidFieldValue, cache
' it in a field and show it. The Add and Remove TCO buttons forward to the details form made by
' CreateDetailsForm; they are enabled when the details view shows and disabled when the managed
' subscribers list shows. SaveAll saves the details form first, then the open child forms, and
' stops at the first failure.
#Region " Namespaces "

Imports System.Windows.Forms
Imports Unique.CoreBase.ActionBase
Imports Infragistics.Win.UltraWinGrid
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports System.Windows.Forms.Form
Imports Unique.Utilities.ObjectHelper
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.UltraToolbar
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
Imports Infragistics.Win.UltraWinToolbars

#End Region

Public Class FrmSubscriberManagerMain : Inherits FrmGenericEditMain

#Region " Declarations "

    ''' <summary>
    ''' Set only by CreateDetailsForm; the Add and Remove TCO actions call through it, so they
    ''' depend on the base class having created the details form.
    ''' </summary>
    Private m_frmDetail As FrmSubscriberManagerDetail
    Private m_frmSubscribers As FrmGenericListDetails

    ''' <summary>
    ''' Stays empty unless the second constructor supplies a name;
    ''' ShowForm_SetOtherDefaultFieldValues reads it.
    ''' </summary>
    Private m_mgrName As String = ""
    Private m_frmCustomerCodes As FrmGenericListDetails
    Private m_frmUsers As FrmUsersForTcoGroup
    Private m_frmAccounts As FrmGenericAccountListAssoc
    Private m_frmCtrlNumBillingAssoc As FrmCtrlNumBillingAssoc
    Private m_frmOrganizationList As FrmGenericOrgListAssoc

#End Region

#Region " Constructors "

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared because it runs inside the MyBase.New argument list, before the
        ' instance exists.
        MyBase.new(p_callBack, New Unique.CAIRS.Common.Actions.TCOMain(), GetSettings(displayOption), deleteFunction)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal p_MgrName As String)
        MyBase.new(p_callBack, New Unique.CAIRS.Common.Actions.TCOMain(), GetSettings(displayOption), deleteFunction)

        InitializeComponent()

        m_mgrName = p_MgrName

    End Sub

#End Region

    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        ' When a manager name was passed in, it is written into the Managers field of the details
        ' form as a default value for the record.
        If m_mgrName IsNot "" Then
            m_frmDetails.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.TCOMain.Fields.Managers.ToString, True, False, False) = m_mgrName
        End If
    End Sub

    ''' <summary>
    ''' Builds three ribbon groups: Show, made of state buttons that stay selected, plus the history
    ''' button; Subscriber Association; and Toll Tickets. ViewDetailsStateToolKey tells the base
    ''' which state button stands for the details view.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ToolHelper

        Dim helper As New ToolHelper("TCO", displayOption)

#Region "Show Group"

        helper.BeginNewGroup()

        helper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Subscriber_Manager_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.ViewSubscribers, "Managed Subscribers", My.Resources.Images.Subscriber_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.ViewOrganizations, "Organizations", My.Resources.Images.Org_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.ViewAccounts, "Direct Accounts", My.Resources.Images.Accounts_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.ViewCustomerCodes, "Customer Codes", My.Resources.Images.DataFillApply32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.ViewUsers, "Users", My.Resources.Images.Subscriber_Information_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(helper)

        helper.FinishNewGroup("Show", "Show", False)

#End Region

#Region "Subscriber Group"
        ' Both buttons sit under the SubscriberGroup key, so EnableSubscriberActions can switch
        ' them on or off together.
        helper.BeginNewGroup()

        helper.AddButtonTool(CustomKeys.AddManager, "Add TCO", My.Resources.Images.Subscriber_Add_32, RibbonToolSize.Large, False, "Adds the selected subscriber from the available subscribers list below to the list of subscribers managing this account.", False, True, -1)
        helper.AddButtonTool(CustomKeys.RemoveManager, "Remove TCO", My.Resources.Images.Subscriber_Delete_32, RibbonToolSize.Large, False, "Removes the selected subscriber from the list of subscribers managing this account.", False, True, -1)

        helper.FinishNewGroup(CustomKeys.SubscriberGroup, "Subscriber Association", False)
#End Region

#Region "Toll Tickets"
        helper.BeginNewGroup()

        helper.AddButtonTool(CustomKeys.ControlNumbers, "Create Control Number Billing Information", My.Resources.Images.Toll_Tickets_Control___48, RibbonToolSize.Large, False, "Get Toll Ticket Control Number Information", False, True, -1)

        helper.FinishNewGroup(CustomKeys.TollTicketGroup, "Toll Tickets", False)
#End Region

        helper.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return helper

    End Function

    ''' <summary>
    ''' Tool and group keys shared by GetSettings and ManageCustomActions; a key changed in one
    ''' place must match the other or the click falls through to the base handler.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewSubscribers As String = "ViewSubscribers"
        Public Const ViewOrganizations As String = "ViewOrganizations"
        Public Const ViewAccounts As String = "ViewAccounts"
        Public Const ViewCustomerCodes As String = "ViewCustomerCodes"
        Public Const ViewUsers As String = "ViewUsers"

        Public Const SubscriberGroup As String = "SubscriberGroup"
        Public Const AddManager As String = "AddManager"
        Public Const RemoveManager As String = "RemoveManager"
        Public Const TollTicketGroup As String = "TollTicketGroup"
        Public Const ControlNumbers As String = "ControlNumbers"

        Public Const AddControlNumbers As String = "AddControlNumbers"
    End Class

    ''' <summary>
    ''' Routes ribbon clicks by tool key. Any key not listed here, such as the history button's, is
    ''' passed to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key

            Case CustomKeys.ViewDetails
                Me.ShowDetailsFromRibbon()

            Case CustomKeys.ViewSubscribers
                Me.ShowSubscribers()

            Case CustomKeys.ViewOrganizations
                Me.ShowOrganization()

            Case CustomKeys.ViewAccounts
                Me.ShowAccounts()

            Case CustomKeys.ViewCustomerCodes
                Me.ShowCustomerCodes()

            Case CustomKeys.ViewUsers
                Me.ShowUsers()

            Case CustomKeys.AddManager
                Me.AddSelectedSubscriberToManagerList()

            Case CustomKeys.RemoveManager
                Me.RemoveSelectedSubscriberFromManagerList()

            Case CustomKeys.ControlNumbers
                Me.CreateControlNumberBillingInformation()

            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select

    End Sub

#Region " Show Forms "

    Private Sub ShowCustomerCodes()
        If m_frmCustomerCodes Is Nothing Then
            ' Created once per form instance. The AfterRowAdded handler stamps each new row with
            ' this TCO's GUID. The TreeControllerCreated handler makes header clicks select
            ' columns instead of sorting.
            m_frmCustomerCodes = New FrmGenericListDetails(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.TCOCustomerCodeAssoc, Nothing), True, True)
            AddHandler m_frmCustomerCodes.AfterRowAdded, AddressOf AfterRowAdded_CustomerCode
            AddHandler m_frmCustomerCodes.TreeControllerCreated, AddressOf DisableSortOnTreeControllerCreated

            m_frmCustomerCodes.MdiParent = Me
            m_frmCustomerCodes.LoadListAsync(GuidFieldValue)
        End If
        ShowSubForm(m_frmCustomerCodes)

    End Sub

    Private Sub ShowUsers()

        If m_frmUsers Is Nothing Then
            m_frmUsers = New FrmUsersForTcoGroup
            ' If loading fails, the form is disposed and the field reset, so the next click tries
            ' again from scratch and nothing is shown this time.
            If Not m_frmUsers.LoadData(GuidFieldValue) Then
                'safe to assume that a warning was issued that no data was assigned to this TCO.
                m_frmUsers.Dispose()
                m_frmUsers = Nothing
                Exit Sub
            End If
        End If

        m_frmUsers.MdiParent = Me
        ShowSubForm(m_frmUsers)

    End Sub

    Private Sub DisableSortOnTreeControllerCreated(ByVal treeController As UniqueGridTreeController)

        ' Header clicks select the column rather than sorting the grid rows.
        treeController.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select

    End Sub

    ''' <summary>
    ''' Links each customer code row added in the grid to the TCO being edited. The field is set
    ''' only if the new row has a TCOGUID column.
    ''' </summary>
    Private Sub AfterRowAdded_CustomerCode(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs)
        'Set TCOGUID
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.TCOCustomerCodeAssoc.Fields.TCOGUID.ToString, GuidFieldValue)

    End Sub

    Private Sub ShowAccounts()
        If m_frmAccounts Is Nothing Then
            m_frmAccounts = New FrmGenericAccountListAssoc(New TCOAccountAssociation())
            m_frmAccounts.SkipReloadOnNew = True
            m_frmAccounts.MdiParent = Me
            If Not m_frmAccounts.LoadData(GuidFieldValue) Then
                'safe to assume that a warning was issued that no data was assigned to this TCO.
                m_frmAccounts.Dispose()
                m_frmAccounts = Nothing
                ' Unlike the users and organization views, a failed account load also switches
                ' back to the details view without saving the view preference.
                ShowDetails(False)
                Exit Sub
            End If
        End If
        ShowSubForm(m_frmAccounts)
    End Sub

    ''' <summary>
    ''' Unlike the other views, a second click only brings the existing billing form to the front
    ''' without calling ShowSubForm. Any exception while creating or loading the form clears the
    ''' field and is shown in an error form.
    ''' </summary>
    Private Sub CreateControlNumberBillingInformation()
        If m_frmCtrlNumBillingAssoc Is Nothing Then
            'Add ability to Add Control Number Billing information
            Try
                m_frmCtrlNumBillingAssoc = New FrmCtrlNumBillingAssoc()
                m_frmCtrlNumBillingAssoc.MdiParent = Me
                If Not m_frmCtrlNumBillingAssoc.LoadDetails(GuidFieldValue) Then
                    'safe to assume that a warning was issued that no data was assigned to this TCO.
                    m_frmCtrlNumBillingAssoc.Dispose()
                    m_frmCtrlNumBillingAssoc = Nothing
                    ShowDetails(False)
                    Exit Sub
                End If
            Catch ex As Exception
                m_frmCtrlNumBillingAssoc = Nothing
                DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                Exit Sub
            End Try

            ' The billing form's details control is made visible before the form is shown.
            m_frmCtrlNumBillingAssoc.amcDetails.Visible = True
            ShowSubForm(m_frmCtrlNumBillingAssoc)
        Else
            m_frmCtrlNumBillingAssoc.BringToFront()
        End If
    End Sub

#End Region

    Private Sub AddSelectedSubscriberToManagerList()
        m_frmDetail.AddSelectedSubscriberToManagerList()
    End Sub

    Private Sub RemoveSelectedSubscriberFromManagerList()
        m_frmDetail.RemoveSelectedSubscriberFromManagerList()
    End Sub

    ''' <summary>
    ''' Re-enables the Add and Remove TCO buttons whenever the details view is shown, undoing the
    ''' disable done by ShowSubscribers.
    ''' </summary>
    Protected Overrides Sub ShowDetails(ByVal savePreference As Boolean)
        MyBase.ShowDetails(savePreference)
        Me.EnableSubscriberActions(True)
    End Sub

    ''' <summary>
    ''' Keeps a typed reference so the Add and Remove TCO actions can reach
    ''' FrmSubscriberManagerDetail members that the base return type does not expose.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmDetail = New FrmSubscriberManagerDetail
        Return m_frmDetail
    End Function

    Private Sub ShowOrganization()

        If m_frmOrganizationList Is Nothing Then
            m_frmOrganizationList = New FrmGenericOrgListAssoc(New Unique.CAIRS.Common.Actions.OrgTCOAssoc)
            If Not m_frmOrganizationList.LoadData(GuidFieldValue) Then
                'safe to assume that a warning was issued that no data was assigned to this TCO.
                m_frmOrganizationList.Dispose()
                m_frmOrganizationList = Nothing
                Exit Sub
            End If
        End If

        m_frmOrganizationList.MdiParent = Me
        ShowSubForm(m_frmOrganizationList)

    End Sub

    Private Sub ShowSubscribers()

        If m_frmSubscribers Is Nothing Then
            ' Uses the named list action "TCOMain.LIST.Managed" with its own caption. The LoadData
            ' result is not checked, so the form is kept and shown whatever the load returns.
            m_frmSubscribers = New FrmGenericListDetails(New ControlUtilities.Generic.UniqueActionSet("TCOMain.LIST.Managed", Nothing, Nothing, Nothing, Nothing, "Managed Subscribers"), True, True)


            m_frmSubscribers.MdiParent = Me

            m_frmSubscribers.LoadData(GuidFieldValue)
        End If

        ShowSubForm(m_frmSubscribers)

        ' These buttons act on the details form, so they are disabled while the managed
        ' subscribers list is in front.
        Me.EnableSubscriberActions(False)
    End Sub

    ''' <summary>
    ''' Saves in a fixed order: details, control-number billing (if that form was opened and has
    ''' changes), organizations, accounts, customer codes, users. Any false result returns at once,
    ''' so later forms stay unsaved and the window stays open. The managed subscribers list is not
    ''' one of the forms saved here. Only after every save succeeds does InitCallBack run and, if
    ''' closeAfterSave is set, the form close.
    ''' </summary>
    Friend Overloads Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        If m_frmDetails.HasChanges Then
            If Not m_frmDetails.SaveDetails(True, True) Then
                Return False
            End If
        End If

        If m_frmCtrlNumBillingAssoc IsNot Nothing AndAlso m_frmCtrlNumBillingAssoc.HasChanges Then
            If Not m_frmCtrlNumBillingAssoc.SaveDetails(True, True) Then
                Return False
            End If
        End If

        If Not SaveStandardDataForm(m_frmOrganizationList) Then
            Return False

        ElseIf Not SaveStandardDataForm(m_frmAccounts) Then
            Return False

        ElseIf Not SaveStandardDataForm(m_frmCustomerCodes) Then
            Return False

        ElseIf Not SaveStandardDataForm(m_frmUsers) Then
            Return False

        Else
            Me.InitCallBack()
            If closeAfterSave = True Then
                Me.Close()
            End If
            Return True
        End If

    End Function

    ''' <summary>
    ''' Disposes and clears the account, organization and user forms so the next show rebuilds them
    ''' for the current record. The customer code, subscriber and billing forms are kept.
    ''' </summary>
    Protected Overrides Sub ListClearAttachedForms()

        DisposeExistingObject(m_frmAccounts)
        m_frmAccounts = Nothing
        DisposeExistingObject(m_frmOrganizationList)
        m_frmOrganizationList = Nothing
        DisposeExistingObject(m_frmUsers)
        m_frmUsers = Nothing
    End Sub

    Private Sub EnableSubscriberActions(ByVal doEnable As Boolean)

        ' Applies doEnable to the tools in the SubscriberGroup ribbon group.
        Me.EnableRibbonActionsByGroup(m_Toolbar.UltraToolbarsManager1, CustomKeys.SubscriberGroup, doEnable)

    End Sub

End Class
