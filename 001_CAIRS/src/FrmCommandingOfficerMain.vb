' Hosts the commanding officer edit screen and adds three sub-forms for managed subscribers, sites
' and organizations next to the general details view. Settings builds the ribbon buttons, and
' ManageCustomActions sends each button click to the matching Show method by its key. Each
' sub-form is created and loaded the first time it is asked for, kept in a field, and reused on
' later clicks. On save, the site and organization lists are saved before the base class save
' runs.
Imports Unique.CAIRS

Public Class FrmCommandingOfficerMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' These keys are used both as the ribbon tool keys in Settings and as the cases in
    ''' ManageCustomActions, so a key changed in one place must match the other or its button falls
    ''' through to the base handler.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewSubscribers As String = "ViewSubscribers"
        Public Const ViewSites As String = "ViewSites"
        Public Const ViewOrganizations As String = "ViewOrganizations"
    End Class

    Private m_frmSubscribers As FrmGenericListDetails
    Private m_frmOrganizationList As FrmGenericOrgListAssoc
    Private m_frmSiteList As FrmGenericSiteListAssoc

#Region "Initialization"
    ''' <summary>
    ''' This is really designed as a top level form.  It's a child but it isn't dependent upon anything other 
    ''' than the guid seed from the parent form (menuform)
    ''' </summary>
    ''' <param name="p_callBack"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal p_callBack As Callback)
        ' Settings must be Shared because it is called in the MyBase.New argument list, where
        ' instance members cannot yet be used.
        MyBase.New(p_callBack, New Common.Actions.CommandingOfficer, Settings(), Nothing)
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' The parameterless constructor passes no callback, settings or delete function and uses a
    ''' bare ActionSetBase.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, New Common.ActionSetBase, Nothing, Nothing)
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sets up the custom controls and customizes toolbar
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Function Settings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim toolSettings As New ControlUtilities.UltraToolbar.ToolHelper("Commanding Officer", 0)
        toolSettings.BeginNewGroup()
        ' The four state buttons in this group all use the "StaySelected" option and are closed as
        ' one group named "Show" below.
        toolSettings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Subscriber_Manager_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        toolSettings.AddStateButtonTool(CustomKeys.ViewSubscribers, "Managed Subscribers", My.Resources.Images.Subscriber_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        toolSettings.AddStateButtonTool(CustomKeys.ViewSites, "Sites", My.Resources.Images.Sites_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        toolSettings.AddStateButtonTool(CustomKeys.ViewOrganizations, "Organizations", My.Resources.Images.Org_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        toolSettings.FinishNewGroup("Show", "Show", False)
        ' This marks the General button as the one that stands for the details view.
        toolSettings.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return toolSettings
    End Function
#End Region

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                Me.ShowDetailsFromRibbon()

            Case CustomKeys.ViewSubscribers
                Me.ShowSubscribers()
            Case CustomKeys.ViewSites
                Me.ShowSites()
            Case CustomKeys.ViewOrganizations
                Me.ShowOrganization()
            Case Else
                ' Keys not defined in CustomKeys are left to the base form's handling.
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub


    Private Sub ShowSubscribers()
        ' The list is built and loaded only once; later clicks show the cached form without
        ' reloading.
        If (Me.m_frmSubscribers Is Nothing) Then
            Me.m_frmSubscribers = New FrmGenericListDetails(New ControlUtilities.Generic.UniqueActionSet("CommandingOfficer.LIST.Managed", Nothing, Nothing, Nothing, Nothing, "Managed Subscribers"), False, True)

            Me.m_frmSubscribers.MdiParent = Me
            ' The subscriber list is keyed by this record's GUID, so it reflects the record as it
            ' was when the button was first clicked.
            Me.m_frmSubscribers.LoadData(Me.GuidFieldValue)
        End If
        Me.ShowSubForm(Me.m_frmSubscribers)
    End Sub

    Private Sub ShowOrganization()

        If (Me.m_frmOrganizationList Is Nothing) Then
            Dim helper As New Common.Helpers.Action.Organization.DirectActionAssociation(Common.Schema.OrgData.Fields.PhoneNumber)
            Dim associationKey As String = helper.OrganizationAssociationSchema.RecordGuidFieldName

            Me.m_frmOrganizationList = New FrmGenericOrgListAssoc(helper)

            ' The search keys pass the record GUID twice, as "GUID" and "Ambiguous_GUID", plus the
            ' association field name taken from the helper's schema.
            Dim nameCollection As New List(Of Unique.Utilities.UniqueModelStateItem)
            'Create a new item in the collection for each item that you wish to include in the search
            Dim v_guid As Guid = Me.GuidFieldValue
            nameCollection.Add(New Unique.Utilities.UniqueModelStateItem("GUID", v_guid, DbType.Guid, False))
            nameCollection.Add(New Unique.Utilities.UniqueModelStateItem("Ambiguous_GUID", v_guid, DbType.Guid, False))
            nameCollection.Add(New Unique.Utilities.UniqueModelStateItem("Field_Name", associationKey, DbType.String, False))


            ' If loading fails, the form is disposed and the field cleared, so the next click
            ' tries a fresh build instead of showing a broken list.
            If Not Me.m_frmOrganizationList.LoadList(nameCollection) Then
                Me.m_frmOrganizationList.Dispose()
                Me.m_frmOrganizationList = Nothing
                Me.ShowDetailsAltFormFailed()
                Return
            End If
            Me.m_frmOrganizationList.MdiParent = Me
        End If
        Me.ShowSubForm(Me.m_frmOrganizationList)
    End Sub

    Private Sub ShowSites()

        If (Me.m_frmSiteList Is Nothing) Then
            Dim helper As New Common.Helpers.Action.Site.DirectActionAssociation(Common.Schema.Site.Fields.CommandingOfficerGUID)

            Me.m_frmSiteList = New FrmGenericSiteListAssoc(helper)
            Me.m_frmSiteList.MdiParent = Me
            ' This list loads asynchronously using the GUID of the details sub-form, and it is
            ' shown before that load has to finish.
            Me.m_frmSiteList.LoadListAsync(Me.m_frmDetails.GuidFieldValue)

        End If
        Me.ShowSubForm(Me.m_frmSiteList)
    End Sub
#Region "Light saving"
    Protected Overrides Function SaveAll_AfterSave(ByRef formWillCloseAfterSuccessfulSave As Boolean) As Boolean
        ' The sub-forms are saved in order, sites then organizations, and the first failure
        ' returns False before the base save runs.
        If Not SaveStandardDataForm(Me.m_frmSiteList) Then Return False
        If Not SaveStandardDataForm(Me.m_frmOrganizationList) Then Return False

        ''It is possible our base class will have an error
        Return MyBase.SaveAll_AfterSave(formWillCloseAfterSuccessfulSave)
    End Function

#End Region

End Class
