' Main edit window for a resource manager group, hosting the detail form plus Sites and
' Organizations sub-forms that are created on first use as MDI children. Ribbon clicks arrive in
' ManageCustomActions and are routed by the CustomKeys strings to the detail form or to the
' sub-form builders, and unknown keys go to the base class. The add and remove manager buttons
' work only through m_frmDetail, which CreateDetailsForm sets when the base asks for its detail
' form. SaveAll saves the detail form, then the organization and site lists, and stops at the
' first failure.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Helpers.Action
Imports Unique.CAIRS.Common.Schema.View

Public Class FrmResourceManagerMain
    Inherits CAIRS.FrmGenericEditMain
    ''' <summary>
    ''' Set by CreateDetailsForm; the typed reference lets the manager add and remove buttons call
    ''' methods that only FrmResourceManagerDetail has.
    ''' </summary>
    Private m_frmDetail As FrmResourceManagerDetail
    ''' <summary>
    ''' Nothing until ShowSites or ShowOrganization first builds it; the same instance is reused
    ''' afterwards.
    ''' </summary>
    Private m_frmSiteList As FrmGenericSiteListAssoc
    Private m_frmOrganizationList As FrmGenericOrgListAssoc


    ''' <summary>
    ''' Name to prefill in the new record's Resource_Manager field; the empty default means no
    ''' prefill.
    ''' </summary>
    Private m_mgrName As String = ""

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Int64, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        ' GetSettings is Shared because it runs inside the MyBase.New argument list, where
        ' instance members cannot be used yet.
        MyBase.New(p_callBack, New ResourceManager(), GetSettings(displayOption), deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Variant for callers that already know the manager name; the name is stored after
    ''' InitializeComponent and applied later in ShowForm_SetOtherDefaultFieldValues.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Int64, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, p_MgrName As String)

        MyBase.New(p_callBack, New ResourceManager(), GetSettings(displayOption), deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_mgrName = p_MgrName
    End Sub

    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()

        ' The empty default skips the assignment, so a form built with the first constructor
        ' leaves the field untouched.
        If m_mgrName <> "" Then

            m_frmDetails.amcDetails.CurrentFieldValue(ResourceManagerMain.Fields.Resource_Manager.ToString(), True, False, False) = m_mgrName
        End If

    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Int64) As ControlUtilities.UltraToolbar.ToolHelper

        ' Builds two ribbon groups. The "Show" group holds the three view toggles plus the shared
        ' history toggle, and the "Subscriber Association" group holds the add and remove buttons.
        ' The keys come from CustomKeys and must match the Select Case in ManageCustomActions.
        Dim _helper As New ControlUtilities.UltraToolbar.ToolHelper("Resource Manager Group", displayOption)

        _helper.BeginNewGroup()

        _helper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Subscriber_Information_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        _helper.AddStateButtonTool(CustomKeys.ViewSites, "Sites", My.Resources.Images.Sites_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        _helper.AddStateButtonTool(CustomKeys.ViewOrganizations, "Organizations", My.Resources.Images.Org_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        FrmGenericEditMain.AddHistoryStateButtonTool(_helper)

        _helper.FinishNewGroup("Show", "Show", False)
        _helper.BeginNewGroup()

        _helper.AddButtonTool(CustomKeys.AddManager, "Add Selected Manager", My.Resources.Images.Subscriber_Add_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, _
             False, "Adds the selected subscriber from the available subscribers list below to the list of subscribers managing this account.", False, True, -1)
        _helper.AddButtonTool(CustomKeys.RemoveManager, "Remove Selected Manager", My.Resources.Images.Subscriber_Delete_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, _
                              False, "Removes the selected subscriber from the list of subscribers managing this account.", False, True, -1)
        _helper.FinishNewGroup("Subscriber_Association", "Subscriber Association", False)
        ' Marks ViewDetails as the toggle that stands for the detail view.
        _helper.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return _helper

    End Function

    ''' <summary>
    ''' Tool keys shared by GetSettings and ManageCustomActions; changing one side only would send
    ''' that button's click to the base handler.
    ''' </summary>
    Private Class CustomKeys

        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewOrganizations As String = "ViewOrganizations"

        Public Const AddManager As String = "AddManager"
        Public Const RemoveManager As String = "RemoveManager"
        Public Const ViewSites As String = "ViewSites"
    End Class

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key

            Case CustomKeys.ViewDetails
                Me.ShowDetailsFromRibbon()
            Case CustomKeys.ViewSites
                ShowSites()

            Case CustomKeys.ViewOrganizations
                ShowOrganization()

            Case CustomKeys.AddManager
                AddSelectedSubscriberToManagerList()

            Case CustomKeys.RemoveManager
                RemoveSelectedSubscriberFromManagerList()

            ' Any other key, including whatever AddHistoryStateButtonTool registered, goes to the
            ' base class.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub
    ''' <summary>
    ''' Delegates to the detail form, which holds the available and assigned subscriber lists.
    ''' </summary>
    Private Sub AddSelectedSubscriberToManagerList()
        m_frmDetail.AddSelectedSubscriberToManagerList()

    End Sub
    Private Sub RemoveSelectedSubscriberFromManagerList()
        m_frmDetail.RemoveSelectedSubscriberFromManagerList()
    End Sub
    ''' <summary>
    ''' Called by the base to create its detail form; the instance is also kept in m_frmDetail.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
        m_frmDetail = New FrmResourceManagerDetail()
        Return m_frmDetail
    End Function

    Private Sub ShowOrganization()
        ' Built only once; later clicks just show the existing form.
        If m_frmOrganizationList Is Nothing Then
            ' The association is keyed on the organization RECORD_GUID field, and its schema
            ' supplies the field name passed to the list below.
            Dim actionAssoc As New Unique.CAIRS.Common.Helpers.Action.Organization.DirectActionAssociation(OrgData.Fields.RECORD_GUID)
            Dim recordGuidFieldName As String = actionAssoc.OrganizationAssociationSchema.RecordGuidFieldName

            m_frmOrganizationList = New FrmGenericOrgListAssoc(actionAssoc)

            Dim list As New System.Collections.Generic.List(Of UniqueModelStateItem)
            ' The current record's GUID goes in twice, as GUID and as Ambiguous_GUID, together
            ' with the field name, as the parameters for loading the organization list.
            Dim newGuid As Guid = Me.GuidFieldValue()
            list.Add(New UniqueModelStateItem("GUID", newGuid, DbType.Guid, False))
            list.Add(New UniqueModelStateItem("Ambiguous_GUID", newGuid, DbType.Guid, False))
            list.Add(New UniqueModelStateItem("Field_Name", recordGuidFieldName, DbType.String, False))
            ' On load failure the form is disposed and the field reset to Nothing, so the next
            ' click rebuilds it. ShowDetailsAltFormFailed is called and nothing is shown.
            If Not m_frmOrganizationList.LoadList(list) Then
                m_frmOrganizationList.Dispose()
                m_frmOrganizationList = Nothing
                Me.ShowDetailsAltFormFailed()
                Return
            End If
            m_frmOrganizationList.MdiParent = Me

        End If

        ShowSubForm(m_frmOrganizationList)

    End Sub
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        ' The detail record is saved first, and only when it has changes; then the organization
        ' and site sub-forms are saved. Any False returns here, so InitCallBack and the close run
        ' only after every save has succeeded.
        If m_frmDetails.HasChanges Then

            If Not m_frmDetails.SaveDetails(True, True) Then Return False

        End If

        If Not SaveStandardDataForm(m_frmOrganizationList) Then Return False
        If Not SaveStandardDataForm(m_frmSiteList) Then Return False

        InitCallBack()

        If closeAfterSave Then

            Me.Close()

        End If

        Return True

    End Function

    Private Sub ShowSites()
        If m_frmSiteList Is Nothing Then
            ' Sites are linked through the Site schema's ResourceManagerGUID field.
            Dim actionAssoc As New Unique.CAIRS.Common.Helpers.Action.Site.DirectActionAssociation(Unique.CAIRS.Common.Schema.Site.Fields.ResourceManagerGUID)


            m_frmSiteList = New FrmGenericSiteListAssoc(actionAssoc)
            m_frmSiteList.MdiParent = Me

            ' Unlike the organization list, sites load asynchronously from the detail form's GUID
            ' with no result checked, so the form is shown straight away.
            m_frmSiteList.LoadListAsync(Me.m_frmDetails.GuidFieldValue)
        End If

        ShowSubForm(m_frmSiteList)

    End Sub

End Class
