' Runs an organization edit form on top of FrmGenericEditMain. It adds ribbon tools that open MDI
' sub-forms and change where the record sits in the organization hierarchy. GetSettings builds the
' ribbon before the base constructor runs, and ManageCustomActions routes each click by tool key.
' Sub-forms are created on first use with the current record's GUID and kept in fields, so later
' clicks show the same instance again. A parent change sets nullable flags; SaveAll copies them
' into the details model state and clears them, then the base save runs.
Imports System.ComponentModel

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ModelData
Imports Unique.CoreBase.ModelState
Imports Unique.CoreBase.Validation
Imports Unique.Utilities

Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.UltraToolbar
Imports CAIRS.ControlUtilities.UltraToolbar.ToolHelper
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports Unique.CoreBase.ActionBase.ActionCompleteEventArgs
Imports Unique.CoreBase.ModelBase
Imports Unique.CoreBase.ModelDescriptions
Imports Unique.Framework
Imports Unique.Meta

Public Class FrmBasicOrganizationMain
    Inherits FrmGenericEditMain

#Region " Windows Form Designer generated code "

#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Created only by CustomerCode, so it stays Nothing until that tool is clicked.
    ''' SaveAll_AfterSave passes it to SaveStandardDataForm either way.
    ''' </summary>
    Private m_frmCustomerCodeAssoc As FrmBasicOrganizationCustomerCodeEnhancedAssoc

    ''' <summary>
    ''' Nothing means no parent change is pending. Only SetRemoveParent sets this, and it always
    ''' sets True.
    ''' </summary>
    Private m_blnMakeMeRoot As Boolean?
    ''' <summary>
    ''' True means make a child and False means make a peer. Both values are written to the same
    ''' "SetAsChild" key.
    ''' </summary>
    Private m_blnMakeMeChild As Boolean?

    ''' <summary>
    ''' Typed handle to the same instance CreateDetailsForm returns, so the organization-only check
    ''' AllowChangePeerChildOrRoot can be called on it.
    ''' </summary>
    Private m_frmOrgDetail As FrmBasicOrganizationDetail

    Private m_frmCallList As FrmActiveCallsSummaryTreeList

    ''' <summary>
    ''' Each list form is bound to one list action name and loaded once with the record GUID.
    ''' </summary>
    Private FrmViewSets As FrmGenericListDetails
    Private FrmViewCircuits As FrmGenericListDetails
    Private FrmViewWorkOrders As FrmGenericListDetails
#End Region

#Region "Constructor"
    Public Sub New(ByVal p_callBack As Callback, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings must be Shared because it is evaluated in the MyBase.New argument list,
        ' before the instance exists.
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.Organization(), GetSettings(), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
#End Region

#Region "Overrides"
    ''' <summary>
    ''' ManageCustomActions matches on these string values, so each value must stay distinct from
    ''' the others and from base tool keys, or a click goes to the wrong branch.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewCalls As String = "ViewCalls"
        Public Const ViewSets As String = "ViewConfiguredSets"
        Public Const ViewCircuits As String = "ViewConfiguredCircuits"
        Public Const ViewWorkOrders As String = "ViewWorkOrders"

        Public Const MakeMePeer As String = "MakeMePeer"
        Public Const MakeMeChild As String = "MakeMeChild"
        Public Const MakeMeRoot As String = "MakeMeRoot"
        Public Const OpenParent As String = "Open Parent"

        Public Const CustomerCode as String = "Customer Code"
    End Class

    Private Shared Function GetSettings() As ToolHelper
        Dim objSettings As ToolHelper = New ToolHelper("Organization", 0L)

        'Must be called first
        objSettings.BeginNewGroup()

        objSettings.AddStateButtonTool(CustomKeys.ViewDetails, "Organization", My.Resources.Images.Org_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

        ' When the setting is absent it defaults to False. The Customer Code tool is then never
        ' added, so its Case branch cannot be reached.
        If SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            objSettings.AddStateButtonTool(CustomKeys.CustomerCode, CustomKeys.CustomerCode, My.Resources.Images.DataFillApply32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        End If

        objSettings.AddStateButtonTool(CustomKeys.ViewCalls, "Calls", My.Resources.Images.Active_Call_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

        objSettings.AddStateButtonTool(CustomKeys.ViewSets, "Sets", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

        objSettings.AddStateButtonTool(CustomKeys.ViewCircuits, "Circuits", My.Resources.Images.Circuit_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

        objSettings.AddStateButtonTool(CustomKeys.ViewWorkOrders, "Work Orders", My.Resources.Images.Check_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(objSettings)

        'Must be called last
        objSettings.FinishNewGroup("Show", "Show", False)

        '### Not treeview
        objSettings.BeginNewGroup()
        ' These three buttons all end in a forced save through SaveAll.
        objSettings.AddButtonTool(CustomKeys.MakeMeChild, "Make me a child", My.Resources.Images.Org_Insert_Child, RibbonToolSize.Large, False, Nothing, False, True, -1)
        objSettings.AddButtonTool(CustomKeys.MakeMePeer, "Make me a peer", My.Resources.Images.Org_Insert_Peer, RibbonToolSize.Large, False, Nothing, False, True, -1)
        objSettings.AddButtonTool(CustomKeys.MakeMeRoot, "Remove the parent", My.Resources.Images.Org_Select_16, RibbonToolSize.Large, False, Nothing, False, True, -1)
        objSettings.FinishNewGroup("Edit Parent", "Edit Parent", False)

        objSettings.BeginNewGroup()
        objSettings.AddButtonTool(CustomKeys.OpenParent, CustomKeys.OpenParent, My.Resources.Images.Move_up_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        objSettings.FinishNewGroup("Other Actions", "Other Actions", False)

        AddFileAttachmentsGroup(objSettings, New Unique.CAIRS.Common.Actions.Organization)
        objSettings.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return objSettings
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        ' Any key not listed, such as tools added by AddHistoryStateButtonTool or
        ' AddFileAttachmentsGroup, falls through to the base handler.
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()

            Case CustomKeys.ViewCalls
                ShowCalls()

            Case CustomKeys.ViewSets
                ViewSets()

            Case CustomKeys.ViewCircuits
                ViewCircuits()

            Case CustomKeys.ViewWorkOrders
                ViewWorkOrders()

                'Edit parentage
            Case CustomKeys.MakeMeChild
                SetMakeChild()

            Case CustomKeys.MakeMePeer
                SetMakePeer()

            Case CustomKeys.MakeMeRoot
                SetRemoveParent()

            Case CustomKeys.OpenParent
                OpenParent()

            Case CustomKeys.CustomerCode
                CustomerCode()

            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub CustomerCode()

        ' The list is loaded only when the form is first built. Later clicks just show the cached
        ' form and do not reload it.
        If (m_frmCustomerCodeAssoc Is Nothing) Then
            m_frmCustomerCodeAssoc = New FrmBasicOrganizationCustomerCodeEnhancedAssoc()
            m_frmCustomerCodeAssoc.LoadListAsync(GuidFieldValue)
            m_frmCustomerCodeAssoc.MdiParent = Me
        End If

        ShowSubForm(m_frmCustomerCodeAssoc)
    End Sub


    Private Sub OpenParent()
        Dim guidParentGUID As Guid

        'Read the parent guid from the details form
        guidParentGUID = GuidHelper.ObjectToGuid(m_frmDetails(OrgData.Fields.ParentGUID.ToString, True, False))
        If guidParentGUID = Guid.Empty Then
            DisplayMessage.Show("There is no parent for this organization.", "No parent found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim frmNewMain As FrmBasicOrganizationMain
            ' Opens a separate main form with no callback and no delete delegate. This form stays
            ' open as it is.
            frmNewMain = New FrmBasicOrganizationMain(Nothing, Nothing)
            'NOTE: Can't set the defaults as I don't know them
            'Show the new organization
            frmNewMain.ShowForm(guidParentGUID)
        End If
    End Sub

    Private Function AllowChangePeerChildOrRoot() As Boolean
        Return m_frmOrgDetail.AllowChangePeerChildOrRoot()
    End Function
    Private Sub SetRemoveParent()
        ' Each parentage action has the same shape: check the details form allows it, set the
        ' flag, mark the record dirty so the save goes ahead without any edited field, then save
        ' without closing.
        If Not AllowChangePeerChildOrRoot() Then Return
        m_blnMakeMeRoot = True
        'Tell it there are changes and then save it
        m_frmDetails.amcDetails.HasChanges = True
        SaveAll(False)
    End Sub

    Private Sub SetMakeChild()
        If Not AllowChangePeerChildOrRoot() Then Return
        m_blnMakeMeChild = True
        'Tell it there are changes and then save it
        m_frmDetails.amcDetails.HasChanges = True
        SaveAll(False)
    End Sub

    Private Sub SetMakePeer()
        If Not AllowChangePeerChildOrRoot() Then Return
        ' A peer is expressed as SetAsChild = False, not as a key of its own.
        m_blnMakeMeChild = False
        'Tell it there are changes and then save it
        m_frmDetails.amcDetails.HasChanges = True
        SaveAll(False)
    End Sub

    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        ' Worked example: after SetMakePeer, the hash table gets SetAsChild = False and SetAsRoot
        ' is removed. Both flags are then reset, so a later ordinary save removes both keys and
        ' does not repeat the change.
        If m_blnMakeMeChild.HasValue Then
            m_frmDetails.ModelState.HashTable("SetAsChild") = m_blnMakeMeChild.Value
        Else
            m_frmDetails.ModelState.HashTable.Remove("SetAsChild")
        End If

        If m_blnMakeMeRoot.HasValue Then
            m_frmDetails.ModelState.HashTable("SetAsRoot") = m_blnMakeMeRoot.Value
        Else
            m_frmDetails.ModelState.HashTable.Remove("SetAsRoot")
        End If

        ' The flags are cleared before the base save runs, so if that save fails the user must
        ' click the parent action again.
        m_blnMakeMeRoot = Nothing
        m_blnMakeMeChild = Nothing

        Return MyBase.SaveAll(closeAfterSave)

    End Function

    Protected Overrides Function SaveAll_AfterSave(ByRef formWillCloseAfterSuccessfulSave As Boolean) As Boolean
        ' The customer code sub-form is saved after the main record. A False result stops here,
        ' and the base after-save steps are skipped.
        If SaveStandardDataForm(m_frmCustomerCodeAssoc) = False Then Return False
        Return MyBase.SaveAll_AfterSave(formWillCloseAfterSuccessfulSave)
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Keeps the typed reference in m_frmOrgDetail as well as returning it to the base class.
        m_frmOrgDetail = New FrmBasicOrganizationDetail()
        Return m_frmOrgDetail
    End Function
#End Region

    'Custom Buttons
    Private Sub ShowCalls()
        ' The call list is configured once with the organization GUID and the current display
        ' option.
        If m_frmCallList Is Nothing Then
            m_frmCallList = New FrmActiveCallsSummaryTreeList()
            m_frmCallList.OrganizationGUID = GuidFieldValue
            m_frmCallList.FormDisplayOption = FormDisplayOption
            m_frmCallList.MdiParent = Me
        End If

        ' Unlike the async lists, LoadList runs on every click. On failure the form is disposed
        ' and the field cleared, so the next click builds it again from scratch.
        If Not m_frmCallList.LoadList() Then
            'This gives a failed res as it exited early
            m_frmCallList.Dispose()
            m_frmCallList = Nothing
            ShowDetailsAltFormFailed()
            DisplayMessage.ShowMessage("Call tree failed to load, call support team", MsgBoxStyle.OkOnly, Nothing)
        Else
            ShowSubForm(m_frmCallList)
        End If
    End Sub

    Private Sub ViewSets()
        ' Sets, circuits and work orders use the same pattern and differ only in the list action
        ' name and the field that caches the form.
        If FrmViewSets Is Nothing Then
            FrmViewSets = New FrmGenericListDetails(New UniqueActionSet("Organization.LIST.Sets", Nothing, Nothing, Nothing, Nothing, Nothing), True, True)
            FrmViewSets.MdiParent = Me
            ' The load starts only on creation, so a cached list is not refreshed by later clicks.
            FrmViewSets.LoadListAsync(GuidFieldValue)
        End If

        ShowSubForm(FrmViewSets)
    End Sub

    Private Sub ViewCircuits()
        If FrmViewCircuits Is Nothing Then
            FrmViewCircuits = New FrmGenericListDetails(New UniqueActionSet("Organization.LIST.Circuits", Nothing, Nothing, Nothing, Nothing, Nothing), True, True)
            FrmViewCircuits.MdiParent = Me
            ' Loaded once with the GUID current at creation, like the sets list.
            FrmViewCircuits.LoadListAsync(GuidFieldValue)
        End If

        ShowSubForm(FrmViewCircuits)
    End Sub

    Private Sub ViewWorkOrders()
        If FrmViewWorkOrders Is Nothing Then
            FrmViewWorkOrders = New FrmGenericListDetails(New UniqueActionSet("Organization.LIST.WorkOrders", Nothing, Nothing, Nothing, Nothing, Nothing), True, True)
            FrmViewWorkOrders.MdiParent = Me
            ' Same lazy load as the other lists; ShowSubForm below runs on every click.
            FrmViewWorkOrders.LoadListAsync(GuidFieldValue)
        End If

        ShowSubForm(FrmViewWorkOrders)
    End Sub


End Class
