' Provides the ribbon-driven edit form for a supervising manager record and the menu list form
' that opens it. The edit form builds a "Show" toolbar group of five state buttons.
' ManageCustomActions sends each button key to a method that creates its sub-form the first time,
' loads it for the current record's GUID and shows it. On save, the opened sub-forms are saved in
' a fixed order before the base save runs. The menu form supplies list images, creates edit forms
' bound to its callback, and lists the action classes grouped under this screen's security.
Imports Unique.Utilities.Menu
Imports CAIRS.Menu
Imports Unique.Cairs.Actions
Imports System.Xml.Serialization
Imports Unique.Cairs
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.Utilities


Public Class FrmSupervisingManagerMain


    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Each sub-form field stays Nothing until its button is first clicked, and is reused after
    ''' that.
    ''' </summary>
    Private m_frmSiteList As FrmGenericSiteListAssoc
    Private m_frmOrganizationList As FrmGenericOrgListAssoc
    Private m_frmAccounts As FrmGenericAccountListAssoc
    Private m_frmCustomerCodes As FrmGenericListDetails

    Public Sub New(ByVal p_callBack As Callback)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.SupervisingManager, Settings(), Nothing)
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Only reachable from inside the class: it passes no callback, toolbar settings or manager
    ''' actions.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.ActionSetBase, Nothing, Nothing)
        InitializeComponent()


    End Sub

    ''' <summary>
    ''' Each key here must match a case in ManageCustomActions, or the button falls through to the
    ''' base handler.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewSites As String = "ViewSites"
        Public Const ViewOrganizations As String = "ViewOrganizations"
        Public Const ViewAccounts As String = "ViewAccounts"
        Public Const ViewCustomerCodes As String = "ViewCustomerCodes"

    End Class

    ''' <summary>
    ''' The five buttons share the "StaySelected" option group, and ViewDetails is named as the
    ''' details state tool.
    ''' </summary>
    Private Shared Function Settings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim tools As New ControlUtilities.UltraToolbar.ToolHelper("Supervising Manager", 0L)

        tools.BeginNewGroup()

        Const showSection As String = "Show"
        tools.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Subscriber_Manager_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.AddStateButtonTool(CustomKeys.ViewSites, "Sites", My.Resources.Images.Sites_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.AddStateButtonTool(CustomKeys.ViewOrganizations, "Organizations", My.Resources.Images.Org_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.AddStateButtonTool(CustomKeys.ViewAccounts, "Direct Accounts", My.Resources.Images.Accounts_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tools.AddStateButtonTool(CustomKeys.ViewCustomerCodes, "Customer Codes", My.Resources.Images.DataFillApply32, RibbonToolSize.Large, Nothing, "StaySelected", False)

        tools.FinishNewGroup(showSection, showSection, False)
        tools.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return tools
    End Function


    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case CustomKeys.ViewSites
                ShowSites()
            Case CustomKeys.ViewOrganizations
                ShowOrganization()
            Case CustomKeys.ViewAccounts
                ShowAccounts()
            Case CustomKeys.ViewCustomerCodes
                ShowCustomerCodes()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Each sub-form is saved in turn and the first failure returns False at once, so later
    ''' sub-forms and the base save do not run; for example, a failed organization save leaves
    ''' accounts and customer codes unsaved.
    ''' </summary>
    Protected Overrides Function SaveAll_AfterSave(ByRef formWillCloseAfterSuccessfulSave As Boolean) As Boolean
        If Not SaveStandardDataForm(m_frmSiteList) Then
            Return False
        End If

        If Not SaveStandardDataForm(m_frmOrganizationList) Then
            Return False
        End If

        If Not SaveStandardDataForm(m_frmAccounts) Then
            Return False
        End If

        If Not SaveStandardDataForm(m_frmCustomerCodes) Then
            Return False
        End If

        Return MyBase.SaveAll_AfterSave(formWillCloseAfterSuccessfulSave)
    End Function

#Region "Sub Forms"

    Private Sub ShowCustomerCodes()
        ' The form is built, wired and loaded only once; later clicks just show it again without
        ' reloading the list.
        If m_frmCustomerCodes Is Nothing Then
            m_frmCustomerCodes = New FrmGenericListDetails(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.SupervisingManagerCustomerCodeAssoc, Nothing), True, True)
            ' The handler is attached only at creation, so it is never added twice to the same
            ' form.
            AddHandler m_frmCustomerCodes.AfterRowAdded, AddressOf AfterRowAdded_CustomerCode
            m_frmCustomerCodes.MdiParent = Me
            ' The list is filtered by the GUID of the record open when the form is first created.
            m_frmCustomerCodes.LoadListAsync(GuidFieldValue)
        End If
        ShowSubForm(m_frmCustomerCodes)
    End Sub

    ''' <summary>
    ''' Each new customer code row gets this manager's GUID in its SupervisingManagerGUID field, so
    ''' the association points back to the open record.
    ''' </summary>
    Private Sub AfterRowAdded_CustomerCode(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs)
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.SupervisingManagerCustomerCodeAssoc.Fields.SupervisingManagerGUID.ToString(), GuidFieldValue)

    End Sub


    Private Sub ShowSites()
        If m_frmSiteList Is Nothing Then
            m_frmSiteList = New FrmGenericSiteListAssoc(New Unique.CAIRS.Common.Actions.SupervisingManager)
            m_frmSiteList.MdiParent = Me
            m_frmSiteList.LoadListAsync(GuidFieldValue)
        End If
        ShowSubForm(m_frmSiteList)
    End Sub

    Private Sub ShowOrganization()
        ' Unlike sites and customer codes, creation and loading are left to the shared base
        ' helper.
        CreateAndShowSubForm(m_frmOrganizationList, Function() New FrmGenericOrgListAssoc(New Unique.CAIRS.Common.Actions.SupervisingManager))
    End Sub

    Private Sub ShowAccounts()
        CreateAndShowSubForm(m_frmAccounts, Function() New FrmGenericAccountListAssoc(New Unique.CAIRS.Common.Actions.SupervisingManagerAccountAssociation))
    End Sub

#End Region


End Class
Public Class FrmSupervisingManagerMenu
    Inherits CAIRSMenuListForm


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)
        InitializeComponent()
    End Sub


    Private Sub New()
        MyBase.New(Nothing, Nothing)
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Image indexes follow the order of Images.Add: "add" is index 0 and "delete" is index 1,
    ''' which the insert and delete actions use below.
    ''' </summary>
    Public Shared Function Settings() As MenuListHelper
        Dim set1 As New MenuListHelper(New Unique.CAIRS.Common.Actions.SupervisingManager)
        set1.BannerImage = My.Resources.Images.SM_24
        Dim imageList As New ImageList
        imageList.TransparentColor = Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.SM_Add_16)
        imageList.Images.Add("delete", My.Resources.Images.SM_Delete_16)
        set1.ImageList = imageList

        set1.ActionItems.InsertBegin.ImageIndex = 0
        set1.ActionItems.Delete.ImageIndex = 1


        Return set1
    End Function

    ''' <summary>
    ''' Every edit form opened from this menu reports back through this menu's CallBack.
    ''' </summary>
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmSupervisingManagerMain(AddressOf CallBack)
    End Function


    ''' <summary>
    ''' Groups the supervising manager actions with account association and the two form layout
    ''' action classes, both listed as "Form Layout".
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actionList As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SupervisingManager)
        actionList.AddActionClass(New Unique.CAIRS.Common.Actions.SupervisingManagerAccountAssociation, "Direct Account Association")
        actionList.AddActionClass(New Unique.CAIRS.Common.Actions.FormLayout(), "Form Layout")
        actionList.AddActionClass(New Unique.CAIRS.Common.Actions.FormSharedLayout(), "Form Layout")
        Return actionList

    End Function

End Class
